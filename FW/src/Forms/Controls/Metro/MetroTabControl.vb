' Draws a custom tab strip: an accent-coloured band across the top, a white body below it, an
' optional faded watermark, then the tab captions over the band. When its handle is created or its
' parent changes, the control finds its hosting MetroForm and registers itself and the shown page
' as form draggers, so the window can be moved by them. It also hooks the form's activation events
' to swap the accent between the theme's active and grey colours. Selecting a tab moves the drag
' registration to the new page and remembers the prior one, which the extra mouse buttons return
' to; theme changes re-apply the accents.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports FW.ExtensionMethods

Namespace Forms.Controls.Metro
    ''' <summary>
    ''' The Metro tab control.
    ''' </summary>
    <DefaultEvent("Click"),
     DefaultProperty("SelectedTabChanged"),
     XmlType("VellaZa.Framework.Forms.Controls.Metro.MetroTabControl")>
    Partial Public Class MetroTabControl
        Inherits TabControl

        ''' <summary>
        ''' Fills the highlight behind the selected tab; each timer tick replaces it with white at a
        ''' rising alpha.
        ''' </summary>
        Private foregroundBrush As Brush = Brushes.White
        ''' <summary>
        ''' Set only when FindForm returns a MetroForm and stays Nothing otherwise, so the handlers
        ''' that use it check it first.
        ''' </summary>
        Protected Friend _metroForm As MetroForm

#Region "Watermark"

        Private _watermarkImage As Image
        ''' <summary>
        ''' The processed copy is what OnPaint draws; it is built once in the setter so painting
        ''' does not repeat the image pass.
        ''' </summary>
        Private _watermarkProcessedImage As Image
        Private _watermarkImageWidth As Integer
        Private _watermarkImageHeight As Integer
        ''' <summary>
        ''' Point.Empty counts as "not set", which makes the WatermarkImage setter centre a new
        ''' image.
        ''' </summary>
        Private _watermarkImageOffset As Point = Point.Empty

        Private accentColor As Color = MetroBackend.ActiveTheme.Colors.Accent
        Private accentBrush As Brush = MetroBackend.ActiveTheme.Brushes.Accent

#End Region

        ''' <summary>
        ''' The page currently registered as a form dragger; lastSelectedTab holds the page shown
        ''' before it, which the extra mouse buttons go back to.
        ''' </summary>
        Private previousActiveTab As TabPage
        Private lastSelectedTab As TabPage
        ''' <summary>
        ''' Alpha of foregroundBrush during the fade, kept in 0..255.
        ''' </summary>
        Private tabAlpha As Integer = 0
        ''' <summary>
        ''' Guards InitialiseForParent so the control is added as a dragger only once per instance.
        ''' </summary>
        Private handlersInstalled As Boolean

        Public Sub New()
            InitializeComponent()

            ' UserPaint with AllPaintingInWmPaint and OptimizedDoubleBuffer lets OnPaint draw the
            ' whole control into a buffer, and ResizeRedraw repaints on resize so the bands span
            ' the new width.
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)

            tmrAnimateTab = New Timer With {
                .Interval = 16
                }

            ' A height of 31 gives a 35-pixel accent band in OnPaint and in the CenterWatermark
            ' fallback.
            ItemSize = New Size(96, 31)

            If Not DesignMode Then
                ' The subscription raises PropertyChanged on theme changes, which
                ' Subscription_PropertyChanged answers.
                Subscription = New MetroBackend.Subscription(Me)
                MetroBackend.AddSubscription(Subscription)
            End If
        End Sub

        ''' <summary>
        ''' The parent MetroForm.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), XmlIgnore, Newtonsoft.Json.JsonIgnore>
        Public ReadOnly Property MetroForm As MetroForm
            Get
                Return _metroForm
            End Get
        End Property

        ''' <summary>
        ''' This should be a white background
        ''' </summary>
        <Category("Appearance"),
         Description(""),
         Browsable(True),
         DefaultValue(GetType(Image), Nothing)>
        Public Property WatermarkImage As Image
            Get
                Return _watermarkImage
            End Get
            Set(value As Image)
                _watermarkImage = value
                ' Caching the size lets OnPaint and CenterWatermark avoid reading the image, and
                ' gives 0 when the image is cleared.
                _watermarkImageWidth = If(_watermarkImage Is Nothing, 0, _watermarkImage?.Width)
                _watermarkImageHeight = If(_watermarkImage Is Nothing, 0, _watermarkImage?.Height)
                ' The opacity, saturation and brightness values go to the extension in the order
                ' its name lists; a cleared image leaves Nothing here.
                _watermarkProcessedImage = _watermarkImage?.SetOpacitySaturationBrightness(0.3F, 0F, 1F)

                ' An offset still at Point.Empty is treated as unset, so the new image is centred;
                ' any other offset is kept.
                If WatermarkImageOffset.Equals(Point.Empty) Then
                    CenterWatermark()
                End If

                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Offset relative to the tabs height
        ''' </summary>
        <Category("Appearance"),
         Description(""),
         Browsable(True),
         DefaultValue(GetType(Point), "0,0")>
        Public Overloads Property WatermarkImageOffset As Point
            Get
                Return _watermarkImageOffset
            End Get
            Set(value As Point)
                _watermarkImageOffset = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Paints in this order: background, accent band, white body starting one pixel below the
        ''' band, watermark, then the tabs. With ItemSize.Height 31, the band covers y 0 to 34 and
        ''' the body starts at y 36.
        ''' </summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            OnPaintBackground(e)
            Dim rectHeight = ItemSize.Height + 4

            e.Graphics.FillRectangle(accentBrush, 0, 0, Width, rectHeight)
            e.Graphics.FillRectangle(Brushes.White, 0, rectHeight + 1, Width, Height - rectHeight)

            If _watermarkImage IsNot Nothing Then
                ' Drawn at its cached size, not scaled to the control.
                e.Graphics.DrawImage(_watermarkProcessedImage, _watermarkImageOffset.X, _watermarkImageOffset.Y, _watermarkImageWidth, _watermarkImageHeight)
            End If

            PaintForeground(e)
        End Sub

        Private Sub MetroTabControl_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
            If Not DesignMode Then
                ' Runs the ParentChanged logic again because the control may have been parented
                ' before its handle existed.
                InitialiseForParent()
                MetroTabControl_ParentChanged(Me, EventArgs.Empty)

                ' The comparison stops the first page from being registered twice when
                ' ParentChanged has just done so.
                If TabPages.Count > 0 AndAlso MetroForm IsNot Nothing AndAlso TabPages(0) IsNot previousActiveTab Then
                    MetroForm.AddFormDragger(TabPages(0))
                    previousActiveTab = TabPages(0)
                End If
            End If
        End Sub

        Private Sub MetroTabControl_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
            If Not DesignMode Then
                Dim f As Form = FindForm()

                If TypeOf f Is MetroForm Then
                    _metroForm = DirectCast(f, MetroForm)

                    If MetroForm IsNot Nothing Then
                        AddHandler _metroForm.Activated, AddressOf Form_Activated
                        AddHandler _metroForm.Deactivate, AddressOf Form_Deactivated
                        AddHandler _metroForm.FormClosing, AddressOf Form_Closing
                        AddHandler _metroForm.FormClosed, AddressOf Form_Closed
                        ' Drag registration happens only on a movable form.
                        If MetroForm.Movable Then
                            _metroForm.AddFormDragger(Me)
                            If TabPages.Count > 0 Then
                                previousActiveTab = TabPages(0)
                                _metroForm.AddFormDragger(TabPages(0))
                            End If
                        End If
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Unregisters the control as a dragger and stops the timer, so no tick invalidates a
        ''' control without a handle.
        ''' </summary>
        Private Sub MetroTabControl_HandleDestroyed(sender As Object, e As EventArgs) Handles Me.HandleDestroyed
            If Not DesignMode Then
                If _metroForm IsNot Nothing Then
                    _metroForm.RemoveFormDragger(Me)
                End If
                tmrAnimateTab.Stop()
            End If
        End Sub

        ''' <summary>
        ''' Both extra buttons jump to lastSelectedTab. Selecting then records the page being left,
        ''' so pressing again swaps back: shown B after A, a press shows A and stores B. On a
        ''' non-movable form lastSelectedTab is Nothing and the buttons do nothing.
        ''' </summary>
        Private Sub MetroTabControl_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
            If Not DesignMode Then
                Select e.Button
                    Case MouseButtons.XButton1
                        If lastSelectedTab IsNot Nothing Then
                            SelectedTab = lastSelectedTab
                        End If
                    Case MouseButtons.XButton2
                        If lastSelectedTab IsNot Nothing Then
                            SelectedTab = lastSelectedTab
                        End If
                End Select
            End If
        End Sub

        Private Sub MetroTabControl_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel
            If Not DesignMode Then
                ' A negative delta selects the previous page; zero or a positive delta selects the
                ' next.
                If e.Delta < 0 Then
                    SelectPreviousTabPage()
                Else
                    SelectNextTabPage()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Fires before the selection changes, with e.TabPage as the incoming page. The dragger
        ''' moves from the old page to the new one, so only the shown page is registered.
        ''' </summary>
        Private Sub MetroTabControl_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles Me.Selecting
            If Not DesignMode AndAlso MetroForm IsNot Nothing AndAlso previousActiveTab IsNot e.TabPage Then
                If previousActiveTab IsNot Nothing Then
                    MetroForm.RemoveFormDragger(previousActiveTab)
                End If

                If MetroForm.Movable Then
                    MetroForm.AddFormDragger(e.TabPage)
                    lastSelectedTab = previousActiveTab
                    previousActiveTab = e.TabPage
                Else
                    lastSelectedTab = Nothing
                    previousActiveTab = Nothing
                End If
            End If
        End Sub

        Private Sub Form_Activated(sender As Object, e As EventArgs)
            SetAccents(True)
        End Sub

        Private Sub Form_Deactivated(sender As Object, e As EventArgs)
            SetAccents(False)
        End Sub

        Private Sub Form_Closing(sender As Object, e As FormClosingEventArgs)
            tmrAnimateTab.Stop()
        End Sub

        Private Sub Form_Closed(sender As Object, e As FormClosedEventArgs)
            ' Unhooking here stops the closed form's events from keeping this control referenced.
            RemoveHandler _metroForm.Activated, AddressOf Form_Activated
            RemoveHandler _metroForm.Deactivate, AddressOf Form_Deactivated
            RemoveHandler _metroForm.FormClosing, AddressOf Form_Closing
            RemoveHandler _metroForm.FormClosed, AddressOf Form_Closed
        End Sub

        Private Sub tmrAnimateTab_Tick(sender As Object, e As EventArgs) Handles tmrAnimateTab.Tick
            ' Each tick adds 20 until the clamp, e.g. 240 becomes 260, is clamped to 255, and the
            ' timer stops.
            tabAlpha += 20

            If tabAlpha >= 255 Then
                tmrAnimateTab.Stop()
                tabAlpha = 255
            End If

            ' A new brush is built on every tick, and Invalidate repaints the highlight at the new
            ' alpha.
            foregroundBrush = New SolidBrush(Color.FromArgb(tabAlpha, Color.White))
            Invalidate()
        End Sub

        Private Sub Subscription_PropertyChanged(sender As Object, e As MetroBackend.PropertyChangedEventArgs) Handles Subscription.PropertyChanged
            If _metroForm IsNot Nothing AndAlso TypeOf _metroForm Is MetroForm Then
                ' Re-applies the accents using the form's active state, so the active or grey
                ' choice survives a theme switch.
                SetAccents(_metroForm.IsActive)
            End If
        End Sub

        ''' <summary>
        ''' Call to keep the watermark centred when form is resized
        ''' </summary>
        ''' <param name="xPadding">Padding on the x axis. Can be negative.</param>
        ''' <param name="yPadding">Padding on the y axis. Can be negative.</param>
        Public Function CenterWatermark(Optional xPadding As Integer = 0, Optional yPadding As Integer = 0) As Point
            ' With no image, the offset is left unchanged and Point.Empty is returned.
            If _watermarkImage Is Nothing Then
                Return Point.Empty
            End If

            ' The tab height comes from the first tab's rectangle, or from ItemSize.Height + 4
            ' when there are no pages.
            Dim _tabHeight = If(TabPages.Count > 0, GetTabRect(0).Height, ItemSize.Height + 4)
            Dim x = ((Width \ 2) - (_watermarkImageWidth \ 2)) + xPadding
            Dim y = (_watermarkImageHeight \ 2) - (_tabHeight \ 2) + yPadding

            ' Example: Width 400, image 100x60, tab height 35, no padding gives x = 200 - 50 = 150
            ' and y = 30 - 17 = 13, so Y = -|13 - 35| = -22. Setting the property also repaints.
            WatermarkImageOffset = New Point(x, -System.Math.Abs(y - _tabHeight))
            Return WatermarkImageOffset
        End Function

        ''' <summary>
        ''' Requires MetroForm to be set, since it also colours the form's window buttons to match
        ''' the band.
        ''' </summary>
        Public Sub SetAccents(active As Boolean)
            accentColor = If(active, MetroBackend.ActiveTheme.Colors.Accent, MetroBackend.ActiveTheme.Colors.AccentGreyText)
            accentBrush = If(active, MetroBackend.ActiveTheme.Brushes.Accent, MetroBackend.ActiveTheme.Brushes.AccentGreyText)
            MetroForm.WindowButtonsBackColor = accentColor
            Invalidate()
        End Sub

        Public Function SelectPreviousTabPage() As TabPage
            ' No change at index 0 or with nothing selected; the current selection is returned
            ' either way.
            If SelectedIndex > 0 Then
                SelectedTab = TabPages(SelectedIndex - 1)
            End If
            Return SelectedTab
        End Function

        Public Function SelectNextTabPage() As TabPage
            ' No change on the last page; with no pages, -1 < -1 is false, so nothing is selected.
            If SelectedIndex < TabPages.Count - 1 Then
                SelectedTab = TabPages(SelectedIndex + 1)
            End If
            Return SelectedTab
        End Function

        Private Sub PaintForeground(e As PaintEventArgs)
            For i As Integer = 0 To TabPages.Count - 1
                If SelectedIndex = i Then
                    With GetTabRect(i)
                        ' The highlight extends 10 pixels below the selected tab's rectangle.
                        e.Graphics.FillRectangle(foregroundBrush, .Left, .Top, .Width, .Height + 10)
                    End With
                End If

                DrawTab(i, e.Graphics)
            Next
        End Sub

        Private Sub DrawTab(index As Integer, g As Graphics)
            Dim tab As TabPage = TabPages(index)
            Dim tabSpace As Rectangle = GetTabRect(index)
            Dim textColor As Color

            ' The selected caption is drawn in the accent colour on its white highlight, the
            ' others in white on the band; the transparent background lets the fill beneath show.
            If SelectedIndex = index Then
                textColor = accentColor

                TextRenderer.DrawText(g, tab.Text, MetroBackend.ActiveTheme.Fonts.Header4, tabSpace, textColor, Color.Transparent)
            Else
                textColor = Color.White
                TextRenderer.DrawText(g, tab.Text, MetroBackend.ActiveTheme.Fonts.Header4, tabSpace, textColor, Color.Transparent)
            End If
        End Sub

        ''' <summary>
        ''' Binds the form and adds the control as a dragger once; it does not hook form events,
        ''' which ParentChanged does.
        ''' </summary>
        Private Sub InitialiseForParent()
            Dim f = FindForm()

            If TypeOf f Is MetroForm Then
                _metroForm = DirectCast(f, MetroForm)

                If Not handlersInstalled Then
                    MetroForm.AddFormDragger(Me)
                    handlersInstalled = True
                End If
            End If
        End Sub
    End Class
End Namespace
