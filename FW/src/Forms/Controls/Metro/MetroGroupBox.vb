' Implements a group box that draws its own frame and caption in theme colours. The frame is drawn
' with a pen built by ThemeColor, and the caption is drawn with the theme's light accent.
' Recalculate measures the caption, and OnPaint uses that size to leave a gap in the top line. The
' box also hooks onto its MetroForm, to register as a form dragger and to repaint on activity
' changes. _formHooked keeps that hook in step across parent changes and handle recreation.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports Newtonsoft
Imports FW.ExtensionMethods

Namespace Forms.Controls.Metro
<ToolboxItem(True)>
<DefaultProperty("Text")>
<DefaultEvent("Click")>
<XmlType("VellaZa.Framework.Forms.Controls.Metro.MetroGroupBox")>
Public Partial Class MetroGroupBox : Inherits GroupBox
    Friend WithEvents Subscription As MetroBackend.Subscription

#Region " Constructors "

    Public Sub New()
        MyBase.New
        Me.InitializeComponent
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or
                    ControlStyles.ResizeRedraw Or
                    ControlStyles.UserPaint Or
                    ControlStyles.OptimizedDoubleBuffer Or
                    ControlStyles.SupportsTransparentBackColor, True)
        Me.Subscription = New MetroBackend.Subscription(Me)
        MetroBackend.AddSubscription(Me.Subscription)
        ' Assigning the field's own default through the property builds the pen and brush that
        ' OnPaint uses. Recalculate(False) only measures the caption, without invalidating during
        ' construction.
        Me.ThemeColor = Me._themeColor
        Me.Recalculate(False)
    End Sub

#End Region

#Region " Overridden Methods "

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        Me.Recalculate
    End Sub

    Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
        MyBase.OnFontChanged(e)
        Me.Recalculate
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' The caption starts at x = 7, and the frame's top line sits half the text height down.
        ' For example, a caption measuring 50 x 15 gives rightOfText 55 and middleOfText 8, so the
        ' top line runs from 0 to 7 and from 55 to the right edge, leaving the caption gap between
        ' them.
        Dim rightOfText As Integer = 7 + Me.textSize.Width - 2
        Dim middleOfText As Integer = Me.textSize.Height \ 2 + 1

        Me.InvokePaintBackground(Me, e)

        e.Graphics.DrawLine(Me._themeForeColorPen, 0, middleOfText, 7, middleOfText)
        e.Graphics.DrawLine(Me._themeForeColorPen, rightOfText, middleOfText, Me.ClientRectangle.Width - 1, middleOfText)
        e.Graphics.DrawLine(Me._themeForeColorPen, 0, middleOfText, 0, Me.ClientRectangle.Height - 1)
        e.Graphics.DrawLine(Me._themeForeColorPen, 0, Me.ClientRectangle.Height - 1, Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 1)
        e.Graphics.DrawLine(Me._themeForeColorPen, Me.ClientRectangle.Width - 1, middleOfText, Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 1)

        If Text.IsNotEmpty Then
            ' The caption colour comes directly from the active theme's AccentLight, so ThemeColor
            ' affects only the frame lines.
            TextRenderer.DrawText(e.Graphics, Me.Text, Me.Font, New Point(7, 0), MetroBackend.ActiveTheme.Colors.AccentLight)
        End If
    End Sub

#End Region

#Region " Properties & Fields "

    Private textSize As Size
    Private _metroForm As MetroForm
    ''' <summary>
    ''' True while this control is registered as a dragger on _metroForm and subscribed to its
    ''' WindowActivityChanged; it stops a second subscription or a second removal.
    ''' </summary>
    Private _formHooked As Boolean

    ''' <summary>
    ''' Gets the form this control is drawn on top of.
    ''' </summary>
    ''' <value>The containing form.</value>
    ''' <remarks>For internal use only!</remarks>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <XmlIgnore>
    <Json.JsonIgnore>
    Public ReadOnly Property MetroForm() As MetroForm
        Get
            Return Me._metroForm
        End Get
    End Property

    ''' <summary>
    ''' The initial _themeForeColor comes from the theme that is active when the instance is
    ''' created; the constructor then recomputes it through ThemeColor.
    ''' </summary>
    Protected Friend _themeColor As FW.Themes.AccentedColor = FW.Themes.AccentedColor.AccentLightest
    Protected Friend _themeForeColor As Color = MetroBackend.ActiveTheme.Colors.AccentLightest
    Protected Friend _themeForeColorPen As Pen
    Protected Friend _themeForeColorBrush As SolidBrush

    ''' <summary>
    ''' Gets or sets the font color of this control.
    ''' </summary>
    <Category("Appearance")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(FW.Themes.AccentedColor), "AccentLightest")>
    Public Property ThemeColor As FW.Themes.AccentedColor
        Get
            Return Me._themeColor
        End Get
        Set(ByVal value As FW.Themes.AccentedColor)
            Me._themeColor = value
            Me._themeForeColor = MetroBackend.GetThemedColor(Me._themeColor, Me.BackColor, Me.ForeColor)
            ' The old brush and pen are disposed before being replaced, so that theme
            ' reapplication does not leak GDI objects; Recalculate then remeasures and repaints.
            If Me._themeForeColorBrush IsNot Nothing Then Me._themeForeColorBrush.Dispose
            If Me._themeForeColorPen IsNot Nothing Then Me._themeForeColorPen.Dispose
            Me._themeForeColorBrush = New SolidBrush(Me._themeForeColor)
            Me._themeForeColorPen = New Pen(Me._themeForeColor)
            Me.Recalculate
        End Set
    End Property

#End Region

#Region " Method Handles "

    Private Sub MetroGroupBox_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
        ' Any hook on the previous form is undone before the new parent's form is looked up, so
        ' moving the box between forms leaves no stale subscription behind.
        If Me._metroForm IsNot Nothing AndAlso Me._formHooked Then
            RemoveHandler Me._metroForm.WindowActivityChanged, AddressOf Me.MetroGroupBox_WindowActivityChanged
            Me._metroForm.RemoveFormDragger(Me)
            Me._formHooked = False
        End If
        Me._metroForm = Nothing
        If TypeOf Me.FindForm Is MetroForm Then
            Me._metroForm = DirectCast(Me.FindForm, MetroForm)
            Me.MetroForm.AddFormDragger(Me)
            AddHandler Me._metroForm.WindowActivityChanged, AddressOf Me.MetroGroupBox_WindowActivityChanged
            Me._formHooked = True
        End If
    End Sub

    Private Sub MetroGroupBox_HandleDestroyed(sender As Object, e As EventArgs) Handles Me.HandleDestroyed
        ' _metroForm is kept here, so that HandleCreated can hook onto the same form again if the
        ' handle is recreated.
        If Me._metroForm IsNot Nothing AndAlso Me._formHooked Then
            RemoveHandler Me._metroForm.WindowActivityChanged, AddressOf Me.MetroGroupBox_WindowActivityChanged
            Me._metroForm.RemoveFormDragger(Me)
            Me._formHooked = False
        End If
    End Sub

    Private Sub MetroGroupBox_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
        If Me._metroForm IsNot Nothing AndAlso Not Me._formHooked Then
            Me._metroForm.AddFormDragger(Me)
            AddHandler Me._metroForm.WindowActivityChanged, AddressOf Me.MetroGroupBox_WindowActivityChanged
            Me._formHooked = True
        End If
    End Sub

    Private Sub MetroGroupBox_WindowActivityChanged(ByVal sender As Object, ByVal e As MetroForm.WindowActivityChangedEventArgs)
        ' An activity change remeasures the caption and forces a repaint.
        Me.Recalculate
    End Sub

    Private Sub Subscription_PropertyChanged(ByVal sender As Object, ByVal e As MetroBackend.PropertyChangedEventArgs) Handles Subscription.PropertyChanged
        ' Reapplying the stored accent resolves it against the newly active theme and rebuilds the
        ' pen and brush.
        Me.ThemeColor = Me._themeColor
        Me.Invalidate
    End Sub

    Private Sub MetroGroupBox_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        If Me._themeForeColorBrush IsNot Nothing Then Me._themeForeColorBrush.Dispose
        If Me._themeForeColorPen IsNot Nothing Then Me._themeForeColorPen.Dispose
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' CreateGraphics provides a device context for TextRenderer.MeasureText, and Using releases it
    ''' at once. Callers pass False when they will repaint anyway.
    ''' </summary>
    Private Sub Recalculate(Optional ByVal forceInvalidate As Boolean = True)
        Using g As Graphics = Me.CreateGraphics
            Me.textSize = TextRenderer.MeasureText(g, Me.Text, Me.Font)
        End Using
        If forceInvalidate Then Me.Invalidate
    End Sub

#End Region

End Class
End Namespace
