' Collects text from the user in a metro-styled dialog. Both constructors only store the title,
' description, default text, screen position and either flag options or a custom options object.
' Nothing reaches the controls until Load. Load pushes the stored values into the caption,
' description and text box, reapplies the chosen options through their property setter, and places
' the form. The footer's Okay and Cancel buttons set DialogResult, which the caller reads after
' the dialog closes.
Option Explicit On
Option Strict On
Option Infer Off

Imports FW.Forms.Common.Structures
Imports FW.Forms.Common.General
Imports FW.ExtensionMethods

Namespace Forms.Metro
<System.Xml.Serialization.XmlTypeAttribute("VellaZa.Framework.Forms.Metro.InputBox")>
Public Class InputBox
    Inherits FW.Forms.MetroForm

#Region "Variables"

    ''' <summary>
    ''' These are captured once at construction and only read in InputBox_Load, so changing them
    ''' after the form is shown has no effect.
    ''' </summary>
    Private ReadOnly title As String
    Private ReadOnly description As String
    Private ReadOnly defaultText As String
    Private ReadOnly position As FW.InputBox.Positions
    Private passwordSize As Size = New Size(570, 140)
    Private textSize As Size = New Size(570, 140)
    Private multiLineTextSize As Size = New Size(570, 140)
    Private _options As FW.InputBox.InputOptions = FW.InputBox.InputOptions.None
    ''' <summary>
    ''' This stays Nothing unless the custom-options constructor was used. Load treats a non-Nothing
    ''' value as the signal to take the custom path instead of Options.
    ''' </summary>
    Private _customOptions As FW.InputBox.BaseCustomOptions

#End Region ' Variables

#Region "Constructors"

    ''' <summary>
    ''' This constructor leaves _customOptions as Nothing, so Load applies the flag options.
    ''' </summary>
    Public Sub New(ByVal title As String, ByVal description As String, ByVal defaultText As String, ByVal options As FW.InputBox.InputOptions, ByVal position As FW.InputBox.Positions)
        InitializeComponent()
        Me.title = title
        Me.description = description
        Me.defaultText = defaultText
        Me._options = options
        Me.position = position
    End Sub

    ''' <summary>
    ''' Here _options stays None, and Load configures the text box from the custom object instead.
    ''' </summary>
    Public Sub New(ByVal title As String, ByVal description As String, ByVal defaultText As String, ByVal customOptions As FW.InputBox.BaseCustomOptions, ByVal position As FW.InputBox.Positions)
        InitializeComponent()
        Me.title = title
        Me.description = description
        Me.defaultText = defaultText
        Me._customOptions = customOptions
        Me.position = position
    End Sub

#End Region ' Constructors

#Region "Properties"

    Public Property Options As FW.InputBox.InputOptions
        Get
            Return Me._options
        End Get
        Set(ByVal value As FW.InputBox.InputOptions)
            Me._options = value

            ' A bitwise test, so Multiline still counts when combined with other flags. For
            ' example, (Multiline Or X) And Multiline equals Multiline.
            If (Me.Options And FW.InputBox.InputOptions.Multiline) = FW.InputBox.InputOptions.Multiline Then
                Me.txtInput.Multiline = True
                Me.txtInput.ScrollBars = ScrollBars.Vertical
            Else
                Me.Size = New Size(570, 140)
            End If
        End Set
    End Property

    Public Property CustomOptions As FW.InputBox.BaseCustomOptions
        Get
            Return Me._customOptions
        End Get
        Set(ByVal value As FW.InputBox.BaseCustomOptions)
            Me._customOptions = value

            ' The setter dispatches on the runtime type. Each Configure method DirectCasts to its
            ' own type, so only a matching object is passed to it.
            If TypeOf Me._customOptions Is FW.InputBox.CustomTextOptions Then
                Me.ConfigureInputBoxForCustomTextBoxOptions()
            ElseIf TypeOf Me._customOptions Is FW.InputBox.CustomPasswordOptions Then
                Me.ConfigureInputBoxForCustomPasswordOptions()
            Else
                MessageBox.Show(String.Format("Unknown custom options: {0}", TypeName(Me._customOptions)))
            End If
        End Set
    End Property

#End Region ' Properties

#Region "Events"

    Private Sub InputBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = Me.title
        Me.TextDescription = Me.description
        ' The default text is used only when the extension reports it non-empty; otherwise the box
        ' starts blank.
        Me.txtInput.Text = If(Me.defaultText.IsNotEmpty(), Me.defaultText, "")
        ' Assigning the field back to its own property reruns the setter, so the text box is
        ' configured after InitializeComponent has created it.
        If Me._customOptions IsNot Nothing Then
            Me.CustomOptions = Me._customOptions
        Else
            Me.Options = Me._options
        End If

        ' Each screen position except middle-center passes a margin built from 8.
        ' ParentMiddleCenter centres on Owner. A value not listed leaves the form where it already
        ' is.
        Select Case Me.position
            Case FW.InputBox.Positions.ParentMiddleCenter : Me.CenterWithinParent(Me.Owner)
            Case FW.InputBox.Positions.ScreenTopLeft : Me.SetPosition(ContentAlignment.TopLeft, New Margin(8))
            Case FW.InputBox.Positions.ScreenTopCenter : Me.SetPosition(ContentAlignment.TopCenter, New Margin(8))
            Case FW.InputBox.Positions.ScreenTopRight : Me.SetPosition(ContentAlignment.TopRight, New Margin(8))
            Case FW.InputBox.Positions.ScreenMiddleLeft : Me.SetPosition(ContentAlignment.MiddleLeft, New Margin(8))
            Case FW.InputBox.Positions.ScreenMiddleCenter : Me.SetPosition(ContentAlignment.MiddleCenter)
            Case FW.InputBox.Positions.ScreenMiddleRight : Me.SetPosition(ContentAlignment.MiddleRight, New Margin(8))
            Case FW.InputBox.Positions.ScreenBottomLeft : Me.SetPosition(ContentAlignment.BottomLeft, New Margin(8, 0, 0, 8))
            Case FW.InputBox.Positions.ScreenBottomCenter : Me.SetPosition(ContentAlignment.BottomCenter, New Margin(0, 8))
            Case FW.InputBox.Positions.ScreenBottomRight : Me.SetPosition(ContentAlignment.BottomRight, New Margin(8, 8))
        End Select
    End Sub

    Private Sub InputBox_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub GraFooter_OkayClicked(sender As Object, e As FW.Forms.Controls.Metro.MetroFooter.OkayClickedEventArgs) Handles graFooter.OkayClicked
        ' For a form shown with ShowDialog, setting DialogResult closes it and returns this value
        ' to the caller.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub graFooter_CancelClicked(sender As Object, e As FW.Forms.Controls.Metro.MetroFooter.CancelClickedEventArgs) Handles graFooter.CancelClicked
        Me.DialogResult = DialogResult.Cancel
    End Sub

#End Region ' Events

#Region "Methods"

    ''' <summary>
    ''' Both custom Configure methods call this first. It reads _customOptions directly, so that
    ''' field must be set before the call.
    ''' </summary>
    Public Sub ConfigureInputBoxForBaseOptions()
        With Me._customOptions
            Me.txtInput.ShortcutsEnabled = .ShortcutsEnabled
            Me.txtInput.ContextMenuStrip = .ContextMenuStrip
        End With
    End Sub

    Public Sub ConfigureInputBoxForCustomTextBoxOptions()

        Me.ConfigureInputBoxForBaseOptions()
        ' DirectCast throws if the object is not CustomTextOptions. The CustomOptions setter
        ' checks the type before calling here.
        With DirectCast(Me._customOptions, FW.InputBox.CustomTextOptions)
            Me.txtInput.MaxLength = .MaxTextLength
            Me.txtInput.Multiline = .MultiLine
            If .MultiLine Then
                Me.txtInput.ScrollBars = ScrollBars.Vertical
            Else
                Me.Size = New Size(570, 140)
            End If

            ' Brings the text panel to the top of the z-order so it shows above sibling panels.
            Me.panelTextInput.BringToFront()
        End With
    End Sub

    Public Sub ConfigureInputBoxForCustomPasswordOptions()
        Me.ConfigureInputBoxForBaseOptions()
        With DirectCast(Me._customOptions, FW.InputBox.CustomPasswordOptions)

            Me.txtInput.UseSystemPasswordChar = .UseSystemPasswordCharacter
            Me.txtInput.PasswordChar = .PasswordCharacter
            Me.panelTextInput.BringToFront()
        End With
        ' A password entry is always single-line here, so the form takes the fixed 570 by 140 size
        ' after the password settings are applied.
        Me.Size = New Size(570, 140)
    End Sub

#End Region ' Methods
End Class
End Namespace
