' Implements a borderless, themed WinForms window that draws its own caption, border, gradient,
' watermark images and optional falling particles, and supplies the title-bar behaviour the
' removed native frame would give: dragging, edge snapping, system commands, caption buttons and
' resize grips. Painting goes through an off-screen back buffer. RecreateBuffers sizes the bitmap
' and gradient brush, RedrawBackBuffer composes the static background into it, and OnPaint copies
' it to the screen with particles and the border on top. Theme changes, activation and
' deactivation all recolour the caption controls and then call RecreateBuffers(True), so the
' colour fields must be set before that call. The particle animation runs on a one-shot
' thread-pool timer that moves the drops, marshals a Refresh to the UI thread and rearms itself
' until StopParticleTimer is set.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports FW.ExtensionMethods
Imports FW.Themes
Imports MetroBackend

Namespace Forms
Partial Public Class MetroForm

  ''' <summary>
  '''   Creates a new instance of the MetroForm class.
  ''' </summary>
  ''' <inheritdoc />
  Public Sub New()
    InitializeComponent()
    ' With UserPaint, AllPaintingInWmPaint and Opaque set, WinForms skips the background erase and
    ' OnPaint alone fills every pixel from the back buffer, so nothing shows between an erase and
    ' a paint; ResizeRedraw repaints the whole surface on each resize rather than only the newly
    ' exposed strip.
    SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or
             ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
             ControlStyles.Opaque, True)
    UpdateStyles()
    ' Allocates the back buffer and gradient brush at the size InitializeComponent left, without
    ' drawing; the theme handler call below does the first redraw into them.
    RecreateBuffers()
    ' The theme handler is run once by hand so the caption labels, busy block and buffers take the
    ' active theme's colours at once; Subscription is still Nothing at this point, so ThemeChanged
    ' listeners receive Nothing as the sender for this first call.
    Subscription_PropertyChanged(Me, New MetroBackend.PropertyChangedEventArgs())
    ' Assigning the WithEvents field attaches Subscription_PropertyChanged through its Handles
    ' clause, so later theme changes arrive there.
    Subscription = New MetroBackend.Subscription(Me)
    AddSubscription(Subscription)

    ' Replaces the accent pen the theme handler just chose: until Activated runs, the border is
    ' drawn with the grey pen unless FormBorderColor has been set.
    captionGradientStartColor = ActiveTheme.Colors.AccentDisabled
    formBorderPen = If(_formBorderColor.IsEmpty, ActiveTheme.Pens.ControlGreyText, _formBorderPen)

    ' Seeding lastWindowState here keeps OnResize from raising WindowStateChanged for the form's
    ' initial state.
    lastWindowState = WindowState
    ' The field's initializer keeps it True while InitializeComponent changes the size, so
    ' OnResize skips the buffer rebuild until the constructor has built them once above.
    isStartingUp = False
  End Sub


  ''' <summary>
  '''   Occurs when the user clicks the caption description text.
  ''' </summary>
  Public Event CaptionDescriptionClick(sender As Object, e As CaptionDescriptionEventArgs)

  ''' <summary>
  '''   Occurs when the <see cref="Form.WindowState" />  of the form changes.
  ''' </summary>
  Public Event WindowStateChanged(sender As Object, e As WindowStateChangedEventArgs)

  ''' <summary>
  '''   Occurs when the global theme color changes.
  ''' </summary>
  Public Event ThemeChanged(sender As Object, e As MetroBackend.PropertyChangedEventArgs)

  ''' <summary>
  '''   Occurs when the form is activated or deactivated.
  ''' </summary>
  Public Event WindowActivityChanged(sender As Object, e As WindowActivityChangedEventArgs)

  ''' <summary>
  '''   Occurs when the user begins dragging the form.
  ''' </summary>
  Public Event OnWindowDragBegin(sender As Object, e As OnWindowDragEventArgs)

  ''' <summary>
  '''   Occurs when the user stops dragging the form.
  ''' </summary>
  Public Event OnWindowDragEnd(sender As Object, e As EventArgs)

#Region "MetroBackend.Subscription"

  ''' <summary>
  ''' Source of theme changes; WithEvents lets the Handles clause on Subscription_PropertyChanged
  ''' follow whichever instance is assigned here.
  ''' </summary>
  Friend WithEvents Subscription As MetroBackend.Subscription

  ''' <summary>
  ''' ThemeChanged is raised before recolouring, so handlers see the new ActiveTheme while the
  ''' form's own controls still show the old colours. The handler always picks the accent border pen
  ''' and active label colours, whether or not the form is active or a FormBorderColor is set;
  ''' Activated and Deactivate reselect them on the next change. RecreateBuffers(True) rebuilds the
  ''' gradient brush when its colours no longer match and redraws the background.
  ''' </summary>
  Private Sub Subscription_PropertyChanged(sender As Object, e As MetroBackend.PropertyChangedEventArgs) Handles Subscription.PropertyChanged
    RaiseEvent ThemeChanged(Subscription, e)

    captionGradientStartColor = ActiveTheme.Colors.AccentDisabled
    formBorderPen = ActiveTheme.Pens.Accent

    labFormCaption.ForeColor = ActiveTheme.Colors.AccentDark
    labCaptionDescription.ForeColor = ActiveTheme.Colors.AccentLight

    busyAccentBlock.BackTheme = AccentedColor.Accent
    busyAccentBlock.BackColor = ActiveTheme.Colors.Accent
    busyAccentBlock.SegmentInactiveTheme = AccentedColor.Accent
    ' The busy block's active segment uses the lightest accent against an accent background and
    ' inactive segments.
    busyAccentBlock.SegmentActiveTheme = AccentedColor.AccentLightest

    RecreateBuffers(True)
  End Sub

  ''' <summary>
  ''' Disabling the timer first makes it fire once per enable; MetroForm_Load enables it only
  ''' outside design mode and when StartupUiRefreshDelay is above zero. Refresh invalidates and
  ''' repaints the form at once.
  ''' </summary>
  Private Sub tmrStartupRefreshUi_Tick(sender As Object, e As EventArgs) Handles tmrStartupRefreshUi.Tick
    tmrStartupRefreshUi.Enabled = False         'execute only once
    Refresh()
  End Sub

  ''' <summary>
  ''' Drives the watermark fade: Load sets the opacity field to 0 and enables this timer, and each
  ''' tick adds 0.02 through the property, which reprocesses the image and redraws the back buffer,
  ''' so full opacity takes about 50 ticks. The clamp leaves the property at exactly 1.0 rather than
  ''' an accumulated float sum before the timer stops.
  ''' </summary>
  Private Sub tmrWatermarkStartup_Tick(sender As Object, e As EventArgs) Handles tmrWatermarkStartup.Tick
    If WatermarkImageOpacity >= 1.0F Then
      WatermarkImageOpacity = 1.0F
      tmrWatermarkStartup.Enabled = False         'execute only the once
      Return
    End If

    Select Case _WatermarkStartup
      Case WatermarkStartups.FadeIn
        WatermarkImageOpacity += 0.02F
    End Select
  End Sub

  Private Sub tmrParticles_Tick(sender As Object, e As EventArgs)
    ' move the raindrops until they reach ground level
    For i As Integer = 0 To particleDrops.Count - 1
      Dim dr As RainDrop = particleDrops(i)

      If dr.Y < bitmapHeight Then
        dr.X -= 1
        dr.Y += dr.Speed
      Else                           ' we reached the bottom; respawn at top
        dr.Speed = rnd.Next(1, 8)
        dr.X = rnd.Next(-16, bitmapWidth + 160)
        dr.Y = rnd.Next(-80, -32)
      End If
    Next i

    Invalidate()
  End Sub

  ''' <summary>
  ''' Callback of the System.Threading.Timer created in the Particles setter, so it runs on a
  ''' thread-pool thread, not the UI thread. Each call moves the drops, marshals a Refresh to the UI
  ''' thread with Invoke and only then schedules the next single tick 16 ms later; because the timer
  ''' is one-shot, a tick never starts while the previous one is still painting. DebuggerNonUserCode
  ''' keeps the debugger from stepping into it.
  ''' </summary>
  <DebuggerNonUserCode>
  Private Sub timerParticles_Tick(state As Object)
    ' move the raindrops until they reach ground level
    For i As Integer = 0 To particleDrops.Count - 1
      ' RainDrop is a class, so dr refers to the list element itself and the changes below
      ' persist; as a Structure they would change only a local copy.
      Dim dr As RainDrop = particleDrops(i)

      ' A falling drop moves down by its speed and one pixel left per tick, e.g. speed 3 at Y 100
      ' goes to Y 103. Once Y reaches bitmapHeight it respawns with speed 1 to 7 (Random.Next
      ' excludes the upper bound), X from -16 to bitmapWidth + 159 so the leftward drift still
      ' covers the right edge, and Y from -80 to -33, above the top edge.
      If dr.Y < bitmapHeight Then
        dr.X -= 1
        dr.Y += dr.Speed
      Else                           ' we reached the bottom; respawn at top
        dr.Speed = rnd.Next(1, 8)
        dr.X = rnd.Next(-16, bitmapWidth + 160)
        dr.Y = rnd.Next(-80, -32)
      End If
    Next i

    ' The two StopParticleTimer checks narrow the window in which a closing form is touched; any
    ' exception, such as the handle going away between the check and Invoke, is discarded so it
    ' cannot escape the thread-pool callback.
    Try
      If StopParticleTimer Then Return

      If Not IsDisposed AndAlso IsHandleCreated Then
        If StopParticleTimer Then Return

        ' Invoke blocks this thread until Refresh has painted on the UI thread, so the next move
        ' waits for the current paint.
        Invoke(Sub()
                 Refresh()
               End Sub)
      End If
    Catch ex As Exception
    End Try

    Try
      ' Rearms one more 16 ms shot unless stopped or Particles is None; MetroForm_Disposed may
      ' dispose newTimer meanwhile, and the ObjectDisposedException Change then throws is
      ' swallowed so the chain simply ends.
      If Not StopParticleTimer AndAlso _particles <> ParticleTypes.None Then newTimer.Change(16, -1)
    Catch ex As ObjectDisposedException
    End Try
  End Sub

#End Region

#Region "'- .NET Overrides (CreateParams; WndProc; etc)"

  ''' <summary>
  ''' True only while the base class handles WM_WINDOWPOSCHANGED and while SetClientSizeCore runs,
  ''' both with LowLevelIntegration on; False at all other times.
  ''' </summary>
  Private createParamsHack As Boolean

  ''' <summary>
  ''' Window styles for the native handle: the thick frame and caption are removed so Windows draws
  ''' no border or title bar, while the minimise and maximise box bits follow MinimizeBox and
  ''' MaximizeBox so taskbar and system-menu commands still match the custom caption buttons.
  ''' </summary>
  Protected Overrides ReadOnly Property CreateParams As CreateParams
    Get
      Dim cp As CreateParams = MyBase.CreateParams

      ' Example: MinimizeBox True and MaximizeBox False adds only WS_MINIMIZEBOX, and the clearing
      ' lines below also remove any WS_MAXIMIZEBOX the base class had set.
      Dim addStyle As Integer = If(MinimizeBox, FW.Win32.Constants.WindowStyles.WS_MINIMIZEBOX, 0) Or
                                If(MaximizeBox, FW.Win32.Constants.WindowStyles.WS_MAXIMIZEBOX, 0)

      cp.Style = cp.Style Or addStyle

      cp.Style = cp.Style And Not FW.Win32.Constants.WindowStyles.WS_THICKFRAME          'WS_SIZEBOX
      cp.Style = cp.Style And Not FW.Win32.Constants.WindowStyles.WS_CAPTION

      If Not MaximizeBox Then cp.Style = cp.Style And Not FW.Win32.Constants.WindowStyles.WS_MAXIMIZEBOX
      If Not MinimizeBox Then cp.Style = cp.Style And Not FW.Win32.Constants.WindowStyles.WS_MINIMIZEBOX

      ' Keeps the double-click class style on the window class, which the form's double-click
      ' toggling depends on.
      cp.ClassStyle = cp.ClassStyle Or &H8         'CS_DBLCLKS

      Return cp
    End Get
  End Property

  ''' <summary>
  '''   Attempts to avoid width/height resizing issues of the MDI form.
  ''' </summary>
  Protected Overrides Sub CreateHandle()
    ' With ResizeFix and Sizable on, the size is recorded before the native window exists, and
    ' OnHandleCreated puts it back once if handle creation changed it. A failure in the base call
    ' is written to the console with the last Win32 error text and is not rethrown.
    If _ResizeFix Then
      If _sizable Then initialFormSize = Size
    End If

    Try
      MyBase.CreateHandle()
    Catch ex As Exception
      Console.WriteLine(New Win32Exception(Marshal.GetLastWin32Error()).Message)
    End Try
  End Sub

  ''' <summary>
  '''   Raises the HandleCreated event.
  ''' </summary>
  Protected Overrides Sub OnHandleCreated(e As EventArgs)
    If _ResizeFix Then
      ' initialFormSizeDone limits the restore to the first handle; a handle created later keeps
      ' whatever size the form has by then.
      If _sizable AndAlso Not initialFormSizeDone Then
        initialFormSizeDone = True

        If initialFormSize <> Size Then Size = initialFormSize
      End If
    End If

    MyBase.OnHandleCreated(e)
  End Sub

  ''' <summary>
  ''' In design mode every message goes straight to the base so the designer sees an ordinary form.
  ''' With LowLevelIntegration on, WM_NCCALCSIZE is swallowed, WM_WINDOWPOSCHANGING is edited by
  ''' SnapToDesktop before the base sees it, and WM_SYSCOMMAND saves or restores the pre-minimise
  ''' size; every message that falls out of the Select reaches MyBase.WndProc at the end.
  ''' </summary>
  Protected Overrides Sub WndProc(ByRef m As Message)
    If DesignMode Then
      MyBase.WndProc(m)
      Return
    End If

    If _LowLevelIntegration Then
      Select Case m.Msg
        ' Returning without the base call leaves m.Result at zero, so Windows treats the whole
        ' window rectangle as client area and no non-client frame remains around the custom-drawn
        ' surface.
        Case &H83     'WM_NCCALCSIZE
          Return
        Case &H46     'WM_WINDOWPOSCHANGING
          ' SnapToDesktop edits the WINDOWPOS that LParam points to in place; the Select then
          ' falls through to MyBase.WndProc, which acts on the edited position.
          If _DesktopSnapping Then SnapToDesktop(m.LParam)
        Case &H47     'WM_WINDOWPOSCHANGED
          ' The flag brackets only the base handling of this message; the early Return keeps the
          ' message from being passed to the base a second time below.
          createParamsHack = True
          MyBase.WndProc(m)
          createParamsHack = False
          Return
        Case FW.Win32.Constants.WinMessages.WM_SYSCOMMAND
          ' The command travels in WParam; on a 64-bit process it is read as a 64-bit value before
          ' narrowing to UInteger.
          Dim sc As UInteger = CUInt(If(IntPtr.Size = 4, m.WParam.ToInt32(), m.WParam.ToInt64()))
          ' Layout is suspended while Width and Height change, and ResumeLayout(False) does not
          ' force a layout pass afterwards.
          SuspendLayout()

          ' SC_RESTORE from the minimised state puts back the size saved at SC_MINIMIZE or by the
          ' WindowState setter. Both restore routes therefore return the form to the size it had
          ' before minimising.
          If (sc And &HFFF0UL) = &HF120UL AndAlso WindowState = FormWindowState.Minimized Then          'SC_RESTORE
            Height = heightBeforeMinimise
            Width = widthBeforeMinimise
          ElseIf (sc And &HFFF0UL) = &HF020UL Then      'SC_MINIMIZE
            heightBeforeMinimise = Height
            widthBeforeMinimise = Width
          End If

          ResumeLayout(False)
      End Select
    End If

    MyBase.WndProc(m)
  End Sub

  ''' <summary>
  ''' Text changed through the base Form property bypasses the shadowed Text setter; comparing with
  ''' textLastSet detects that and sends the value through the setter so the caption label follows.
  ''' </summary>
  Protected Overrides Sub OnTextChanged(e As EventArgs)
    MyBase.OnTextChanged(e)
    If textLastSet <> Text Then Text = Text
  End Sub

  ''' <summary>
  ''' Escape and Ctrl+W run their configured FormActions, and since PerformAction returns False in
  ''' every case, those keys are reported as not handled even after the action. The Apps key opens
  ''' the form menu at the mouse position whatever EnableSystemMenu is set to.
  ''' </summary>
  Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
    Dim handled As Boolean

    If keyData = Keys.Escape Then
      handled = PerformAction(EscapeKeyAction)
    ElseIf keyData = (Keys.W Or Keys.Control) Then
      handled = PerformAction(CtrlWAction)
    ElseIf keyData = Keys.Apps Then
      ctxForm.Show(MousePosition)
      handled = True
    Else
      handled = MyBase.ProcessCmdKey(msg, keyData)
    End If

    Return handled
  End Function

  ''' <summary>
  '''   This keeps <see cref="Form.ResizeBegin" />  and <see cref="Form.ResizeEnd" />  from being raised by
  '''   <see cref="Form.SetClientSizeCore(Integer, Integer)" />.
  ''' </summary>
  Protected Overrides Sub SetClientSizeCore(clientWidth As Integer, clientHeight As Integer)
    ' The flag is raised only for the duration of the base call and only with LowLevelIntegration
    ' on, as in the WM_WINDOWPOSCHANGED case.
    If _LowLevelIntegration Then createParamsHack = True
    MyBase.SetClientSizeCore(clientWidth, clientHeight)
    If _LowLevelIntegration Then createParamsHack = False
  End Sub

#End Region

#Region "WindowState"

  ''' <summary>
  ''' Last state seen by OnResize; WinForms raises no state-change event of its own, but a state
  ''' change resizes the form, so OnResize compares against this.
  ''' </summary>
  Private lastWindowState As FormWindowState

  ''' <summary>
  ''' A state change raises WindowStateChanged with the old and new state, e.g. Normal to Maximized,
  ''' and redraws the caption buttons. The buffers are rebuilt at the new size before
  ''' MyBase.OnResize raises Resize, so the MetroForm_Resize repositioning runs once the buffers
  ''' already match the form.
  ''' </summary>
  Protected Overrides Sub OnResize(e As EventArgs)
    If WindowState <> lastWindowState Then
      RaiseEvent WindowStateChanged(Me, New WindowStateChangedEventArgs(lastWindowState, WindowState))
      lastWindowState = WindowState

      WindowButtons.RedrawButtons()
    End If

    If Not isStartingUp Then RecreateBuffers(True)

    MyBase.OnResize(e)
  End Sub

#End Region

#Region "Paint"

  Private compositeBuffer As Bitmap
  ''' <summary>
  ''' Off-screen image of the static background (fill, gradient, watermarks), sized to the form by
  ''' RecreateBuffers and copied whole by OnPaint.
  ''' </summary>
  Private backBuffer As Bitmap
  ''' <summary>
  ''' Size the buffers were last built for; RecreateBuffers compares them with the form to decide
  ''' whether to reallocate, and the particle tick uses them as its bounds.
  ''' </summary>
  Private bitmapWidth, bitmapHeight As Integer
  Private _StopParticleTimer As Boolean
  ''' <summary>
  ''' One-shot particle timer; replaced by the Particles setter and disposed in MetroForm_Disposed.
  ''' </summary>
  Private newTimer As System.Threading.Timer
  ''' <summary>
  ''' Pen for the one-pixel border, chosen in the constructor, on theme changes and on activation
  ''' changes; OnPaint only reads it.
  ''' </summary>
  Private formBorderPen As Pen

  ''' <summary>
  ''' Draws three layers: the back buffer, the visible particles, then the border in Normal state
  ''' only, so a maximised form has no frame line. Slower drops use fainter copies: speed 1 draws
  ''' particle4, the 4% opacity copy, and speed 7 draws particle80.
  ''' </summary>
  Protected Overrides Sub OnPaint(e As PaintEventArgs)
    ' NearestNeighbor copies the opaque back buffer pixel for pixel, so the default SourceOver
    ' gives the same pixels as SourceCopy would; SourceCopy leaves children with transparent
    ' backgrounds undrawn under Mono. The particles then alpha-blend over it.
    e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor

    e.Graphics.DrawImage(backBuffer, 0, 0, bitmapWidth, bitmapHeight)

    ' Drops are culled against the buffer height; the -16 lower limit still draws a 16-pixel
    ' sprite entering from the top, e.g. one at Y -10 shows its bottom 6 rows.
    Dim bufferHeight As Integer = backBuffer.Height

    If _particles <> ParticleTypes.None AndAlso Not DesignMode Then
      For n As Integer = 0 To particleDrops.Count - 1
        Dim dr As RainDrop = particleDrops(n)

        If dr.Y < bufferHeight AndAlso dr.Y > -16 Then
          Select Case dr.Speed
            Case 1
              e.Graphics.DrawImage(particle4, dr.X, dr.Y, 16, 16)

            Case 2
              e.Graphics.DrawImage(particle8, dr.X, dr.Y, 16, 16)

            Case 3
              e.Graphics.DrawImage(particle16, dr.X, dr.Y, 16, 16)

            Case 4
              e.Graphics.DrawImage(particle24, dr.X, dr.Y, 16, 16)

            Case 5
              e.Graphics.DrawImage(particle30, dr.X, dr.Y, 16, 16)

            Case 6
              e.Graphics.DrawImage(particle50, dr.X, dr.Y, 16, 16)

            Case 7
              e.Graphics.DrawImage(particle80, dr.X, dr.Y, 16, 16)

            Case Else '8
              e.Graphics.DrawImage(particle100, dr.X, dr.Y, 16, 16)
          End Select
        End If
      Next n
    End If

    If WindowState = FormWindowState.Normal Then
      ' DrawRectangle with a one-pixel pen covers width + 1 pixels, so subtracting one keeps the
      ' right and bottom lines inside the bitmap.
      e.Graphics.DrawRectangle(formBorderPen, 0, 0, bitmapWidth - 1, bitmapHeight - 1)
    End If
  End Sub

#End Region

  <Browsable(False)>
  Public ReadOnly Property ToolRenderer As FW.Themes.Renderers.MetroToolStripRender

  Public ReadOnly Property X As Integer

#Region "FormWindowState"

  ''' <summary>
  '''   Gets or sets the form's window state.
  ''' </summary>
  <Category("Behavior")>
  <Browsable(True)>
  <Description("")>
  <DefaultValue(GetType(FormWindowState), "Normal")>
  Public Shadows Property WindowState As FormWindowState
    Get
      Return MyBase.WindowState
    End Get
    Set
      ' Records the size before minimising so the SC_RESTORE branch in WndProc can put it back.
      ' Because this Shadows rather than overrides the base property, code holding the form as a
      ' plain Form sets MyBase.WindowState directly and skips this; the SC_MINIMIZE branch covers
      ' the system-command route.
      If Value = FormWindowState.Minimized Then
        widthBeforeMinimise = Width
        heightBeforeMinimise = Height
      End If

      MyBase.WindowState = Value
    End Set
  End Property

  ''' <summary>
  ''' Size before the last minimise, written by the WindowState setter and by SC_MINIMIZE, and read
  ''' only by the SC_RESTORE branch.
  ''' </summary>
  Private heightBeforeMinimise As Integer
  Private widthBeforeMinimise As Integer

#End Region

#Region "FormStyle"

  ''' <summary>
  '''   Determines how the top toolbar should appear : either in "normal" or "dialog" mode.
  ''' </summary>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.Forms.MetroForm.FormStyles")>
  Public Enum FormStyles
    None
    Normal
    Dialog
  End Enum

  ''' <summary>
  ''' Top colour of the caption gradient, changed on theme changes and activation changes;
  ''' RecreateBuffers rebuilds the brush once it no longer matches.
  ''' </summary>
  Private captionGradientStartColor As Color

  Private _formStyle As FormStyles = FormStyles.Normal

  ''' <summary>
  '''   Gets or sets the current form style, which determines how the top toolbar is rendered.
  ''' </summary>
  <Category("Appearance")>
  <DefaultValue(GetType(FormStyles), "Normal")>
  <Description("")>
  <Browsable(True)>
  Public Property FormStyle As FormStyles
    Get
      Return _formStyle
    End Get

    Set
      ' None only hides the caption and busy block and keeps the text edges and font of any
      ' earlier style. Normal uses edges 5 and -3 with a 19-pixel centred caption and applies
      ' TextTransform through SetText; Dialog uses edges 16 and 5, shows the busy block,
      ' lowercases the text directly whatever TextTransform says, sets a 225 by 67 minimum size
      ' and redraws the background.
      _formStyle = Value

      Select Case _formStyle
        Case FormStyles.None
          busyAccentBlock.Visible = False
          labFormCaption.Visible = False

        Case FormStyles.Normal
          ' Each edge setter calls PositionFormCaption, so the caption moves before its height
          ' changes below; the next PositionFormCaption, e.g. on resize, uses the new height.
          TextLeftEdge = 5
          TextTopEdge = -3
          busyAccentBlock.Visible = False

          labFormCaption.Height = 19
          labFormCaption.TextAlign = ContentAlignment.MiddleCenter
          labFormCaption.Font = ActiveTheme.Fonts.Caption
          labFormCaption.Visible = _textVisible
          SetText()

        Case FormStyles.Dialog
          TextLeftEdge = 16
          TextTopEdge = 5
          busyAccentBlock.Visible = True

          labFormCaption.Height = 38
          labFormCaption.TextAlign = ContentAlignment.MiddleLeft
          labFormCaption.Font = ActiveTheme.Fonts.Header3
          labFormCaption.Text = MyBase.Text.ToLower(CultureInfo.CurrentUICulture)

          MinimumSize = New Size(225, 67)
          RedrawBackBuffer()
      End Select
    End Set
  End Property

#End Region

#Region "ResizeFix; ActivationFix"

  ''' <summary>
  '''   If the form appears to lose width/height initially opening when Sizable is True, then set this to True to prevent
  '''   this.
  ''' </summary>
  <Category("Fixes")>
  <Description("If the form appears to lose width/height initially opening when Sizable is True, then set this to True to prevent this.")>
  <Browsable(True)>
  <DefaultValue(GetType(Boolean), "False")>
  Public Property ResizeFix As Boolean
  ''' <summary>
  ''' Size captured in CreateHandle and applied once in OnHandleCreated when ResizeFix and Sizable
  ''' are both on.
  ''' </summary>
  Private initialFormSize As Size
  Private initialFormSizeDone As Boolean

  ''' <summary>
  '''   Deactivating the form and then moving the cursor over it can result in a spurious Form_Activated() event. Enable
  '''   this to disable that (may have caveats?).
  ''' </summary>
  <Category("Fixes")>
  <Description("Deactivating the form and then moving the cursor over it can result in a spurious Form_Activated() event. Enable this to disable that (may have caveats?). Default: True")>
  <Browsable(True)>
  <DefaultValue(GetType(Boolean), "False")>
  Public Property ActivationFix As Boolean

#End Region

#Region "Text"

  ''' <summary>
  ''' Value last assigned through the shadowed Text setter; OnTextChanged compares it with the
  ''' current text to spot changes made through the base property.
  ''' </summary>
  <XmlIgnore>
  <JsonIgnore>
  Private textLastSet As String

  ''' <summary>
  '''   The visible buttons in the caption bar of the form. You can add custom buttons programatically.
  ''' </summary>
  <Browsable(False)>
  <XmlIgnore>
  <JsonIgnore>
  Public ReadOnly Property WindowButtonsCollection As FW.Forms.Controls.Metro.WindowButtons
    Get
      Return WindowButtons
    End Get
  End Property

  ''' <summary>
  '''   Gets or sets the text associated with this form.
  ''' </summary>
  <Category("Appearance")>
  <DefaultValue("")>
  <Description("")>
  <Browsable(True)>
  Public Shadows Property Text As String
    Get
      Return MyBase.Text
    End Get
    Set
      ' When MyBase.Text raises TextChanged, textLastSet still holds the old value, so
      ' OnTextChanged re-enters this setter with the same text before the two lines below run.
      MyBase.Text = Value
      SetText()
      textLastSet = Value
    End Set
  End Property

  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.Forms.MetroForm.TextTransforms")>
  Public Enum TextTransforms
    Lowercase
    Uppercase
    AsIs
  End Enum

  ''' <summary>
  ''' Lowercase by default, so a Text of "Settings" shows as "settings" in the caption unless
  ''' TextTransform is changed; the form's Text itself keeps its casing.
  ''' </summary>
  Private _textTransform As TextTransforms = TextTransforms.Lowercase

  ''' <summary>
  '''   Determines how to Transform the Text property.
  ''' </summary>
  <Category("Appearance")>
  <Description("")>
  <Browsable(True)>
  <DefaultValue(GetType(TextTransforms), "Lowercase")>
  Public Property TextTransform As TextTransforms
    Get
      Return _textTransform
    End Get
    Set
      _textTransform = Value
      SetText()
    End Set
  End Property

  Private _textVisible As Boolean = True

  ''' <summary>
  '''   Gets or sets a value indicating whether you can see the text in the control.
  ''' </summary>
  <Category("Appearance")>
  <DefaultValue(True)>
  <Description("")>
  <Browsable(True)>
  Public Property TextVisible As Boolean
    Get
      Return _textVisible
    End Get
    Set
      _textVisible = Value
      ' Only the label's visibility changes here; switching FormStyle to Normal re-reads
      ' _textVisible, while None hides the label regardless of it.
      labFormCaption.Visible = _textVisible
    End Set
  End Property

  Private _textAlign As ContentAlignment = ContentAlignment.MiddleCenter

  ''' <summary>
  '''   Gets or sets the alignment of the Text property.
  ''' </summary>
  <Category("Appearance")>
  <DefaultValue(GetType(ContentAlignment), "MiddleCenter")>
  <Description("")>
  <Browsable(True)>
  Public Property TextAlign As ContentAlignment
    Get
      Return _textAlign
    End Get
    Set
      _textAlign = Value
      ' Applied straight to the label; a later FormStyle assignment overwrites the label's
      ' alignment without changing _textAlign.
      labFormCaption.TextAlign = _textAlign
    End Set
  End Property

  Private _textLeftEdge As Integer

  ''' <summary>
  '''   Gets or sets the distance, in pixels, between Text and the left edge of the form.
  ''' </summary>
  <Category("Appearance")>
  <DefaultValue(0)>
  <Description("")>
  <Browsable(True)>
  Public Property TextLeftEdge As Integer
    Get
      Return _textLeftEdge
    End Get
    Set
      _textLeftEdge = Value
      PositionFormCaption()
    End Set
  End Property

  Private _textTopEdge As Integer

  ''' <summary>
  '''   Gets or sets the distance, in pixels, between Text and the to of the form.
  ''' </summary>
  <Category("Appearance")>
  <DefaultValue(0)>
  <Description("")>
  <Browsable(True)>
  Public Property TextTopEdge As Integer
    Get
      Return _textTopEdge
    End Get
    Set
      _textTopEdge = Value
      PositionFormCaption()
    End Set
  End Property

  Private _textGradientHeight As Integer = 70

  ''' <summary>
  '''   Gets or sets the height of the caption gradient located behind the caption text.
  ''' </summary>
  <Category("Appearance")>
  <Description("")>
  <Browsable(True)>
  <DefaultValue(70)>
  Public Property TextGradientHeight As Integer
    Get
      Return _textGradientHeight
    End Get
    Set
      _textGradientHeight = Value
      ' RedrawBackBuffer paints with the brush RecreateBuffers last built; that method rebuilds it
      ' at the new height the next time it runs, e.g. on resize, activation or a theme change.
      RedrawBackBuffer()
    End Set
  End Property

  Private _textDescription As String = ""

  ''' <summary>
  '''   Gets or sets the text description.
  ''' </summary>
  <Category("Appearance")>
  <Description("A description that appears under Text.")>
  <Browsable(True)>
  <DefaultValue("")>
  Public Property TextDescription As String
    Get
      Return _textDescription
    End Get
    Set
      _textDescription = Value
      ' The description label is shown only when its text is not empty as judged by IsNotEmpty,
      ' and takes the hand cursor only when a TextDescriptionLink is also set. PositionFormCaption
      ' then lifts the caption from 8 to 2 pixels below TextTopEdge to make room.
      labCaptionDescription.Text = If(_textDescription.IsNotEmpty(), _textDescription, "")
      labCaptionDescription.Visible = _textDescription.IsNotEmpty()

      If labCaptionDescription.Visible Then labCaptionDescription.ForeColor = ActiveTheme.Colors.AccentLight

      labCaptionDescription.Cursor = If(labCaptionDescription.Visible AndAlso _textDescriptionLink.IsNotEmpty(), Cursors.Hand, Cursors.Default)
      PositionFormCaption()
    End Set
  End Property

  Private _textDescriptionLink As String = ""

  <Category("")>
  <Description("")>
  <Browsable(True)>
  <DefaultValue("")>
  Public Property TextDescriptionLink As String
    Get
      Return _textDescriptionLink
    End Get
    Set
      _textDescriptionLink = Value
      ' Sets the cursor even while the description label is hidden; a later TextDescriptionCursor
      ' assignment replaces this choice.
      labCaptionDescription.Cursor = If(_textDescriptionLink.IsNotEmpty(), Cursors.Hand, Cursors.Default)
    End Set
  End Property

  Private _textDescriptionCursor As Cursor = Cursors.Hand

  ''' <summary>
  '''   Gets or sets the mouse cursor to display when the mouse hovers over the Text Description text.
  ''' </summary>
  <Category("Appearance")>
  <Description("The mouse cursor to display when the mouse hovers over the Text Description text.")>
  <Browsable(True)>
  <DefaultValue(GetType(Cursors), "Hand")>
  Public Property TextDescriptionCursor As Cursor
    Get
      Return _textDescriptionCursor
    End Get
    Set
      _textDescriptionCursor = Value
      ' Overrides the cursor chosen by the TextDescription and TextDescriptionLink setters until
      ' either of them runs again.
      labCaptionDescription.Cursor = _textDescriptionCursor
    End Set
  End Property

  Private _textWatermarkImage As Image

  ''' <summary>
  '''   Gets or sets the image to draw in the lower-right corner of the Text.
  ''' </summary>
  <Category("")>
  <Description("")>
  <Browsable(True)>
  <DefaultValue(GetType(Image), Nothing)>
  Public Property TextWatermarkImage As Image
    Get
      Return _textWatermarkImage
    End Get
    Set
      _textWatermarkImage = Value
      ' Drawn last by RedrawBackBuffer, at its natural size and at TextWatermarkImageOffset, so it
      ' sits over the gradient and the main watermark.
      RedrawBackBuffer()
    End Set
  End Property

  Private _textWatermarkImageOffset As Point = New Point(20, 20)

  ''' <summary>
  '''   Gets or sets the location to draw the Text Watermark Image.
  ''' </summary>
  <Category("Appearance")>
  <DefaultValue(GetType(Point), "20,20")>
  <Description("")>
  <Browsable(True)>
  Public Property TextWatermarkImageOffset As Point
    Get
      Return _textWatermarkImageOffset
    End Get
    Set
      _textWatermarkImageOffset = Value
      RedrawBackBuffer()
    End Set
  End Property

#End Region

#Region "Particles"

  ''' <summary>
  '''   Determines the type of particles to display.
  ''' </summary>
  ''' <remarks>
  '''   For now, particles always move in the same direction.
  ''' </remarks>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.Forms.MetroForm.ParticleTypes")>
  Public Enum ParticleTypes
    None
    ''' <summary>
    '''   Display particles based on the current date.
    ''' </summary>
    Automatic
  End Enum

  Private _particles As ParticleTypes = ParticleTypes.None

  ''' <summary>
  '''   Determines the type of particle effects to display.
  ''' </summary>
  <Category("Appearance")>
  <Description("")>
  <Browsable(True)>
  <DefaultValue(GetType(ParticleTypes), "None")>
  Public Property Particles As ParticleTypes
    Get
      Return _particles
    End Get
    Set
      ' Outside design mode, a non-None value sizes the buffers, builds the particle images and
      ' drops, clears the stop flag and starts a fresh one-shot timer 16 ms out, disposing any
      ' earlier timer so its chain stops at its next reschedule. None only sets the stop flag; the
      ' running chain ends at its next tick and the next paint leaves the drops out.
      _particles = Value

      If Not DesignMode Then
        If _particles <> ParticleTypes.None Then
          RecreateBuffers(True)
          SetupParticles(_particles)
          StopParticleTimer = False
          newTimer?.Dispose()
          newTimer = New System.Threading.Timer(New System.Threading.TimerCallback(AddressOf timerParticles_Tick), Nothing, 16, -1)
        Else
          StopParticleTimer = True
        End If
      End If
    End Set
  End Property

#End Region

#Region "Busy"

  Private _busy As Boolean

  ''' <summary>
  '''   Determines the busy state of the form. Default: False
  ''' </summary>
  <Category("Appearance")>
  <Description("Determines the busy state of the form. Default: False")>
  <Browsable(True)>
  <DefaultValue(GetType(Boolean), "False")>
  Public Property Busy As Boolean
    Get
      Return _busy
    End Get
    Set
      ' Only the busy block reacts; it is visible in Dialog style alone, so Busy has no visible
      ' effect under Normal or None.
      _busy = Value

      If _busy Then
        busyAccentBlock.Start(True)
      Else
        busyAccentBlock.Stop(False)
      End If
    End Set
  End Property

#End Region

#Region "Sizing"

  Private _Movable As Boolean = True

  ''' <summary>
  '''   Determines if the form is capable of being moved.
  ''' </summary>
  <Category("Behavior")>
  <DefaultValue(GetType(Boolean), "True")>
  <Description("")>
  <Browsable(True)>
  Public Property Movable As Boolean
    Get
      Return _Movable
    End Get
    Set
      ' Checked only by MetroForm_MouseDown on the form's own surface; dragging through the
      ' caption labels and other AddFormDragger objects does not consult it.
      _Movable = Value
    End Set
  End Property

  Private _sizable As Boolean = True

  ''' <summary>
  '''   Determines whether the form is resizeable.
  ''' </summary>
  <Category("Behavior")>
  <DefaultValue(GetType(Boolean), "True")>
  <Description("")>
  <Browsable(True)>
  Public Property Sizable As Boolean
    Get
      Return _sizable
    End Get
    Set
      ' Shows or hides all five edge sizers together. Turning it off also clears MaximizeBox, and
      ' turning it back on does not restore it; double-click maximising needs both.
      _sizable = Value
      WindowSizerRight.Visible = _sizable
      WindowSizerBottomRight.Visible = _sizable
      WindowSizerBottom.Visible = _sizable
      WindowSizerBottomLeft.Visible = _sizable
      WindowSizerLeft.Visible = _sizable

      If Not _sizable AndAlso MaximizeBox Then MaximizeBox = False       ' enforce a non-resizable maximise button cannot exist
    End Set
  End Property

#End Region

#Region "WindowButtons"

  Private _closeBox As Boolean = True

  ''' <summary>
  '''   Determines whether a close button should be shown in the form's title bar.
  ''' </summary>
  <Category("Window Style")>
  <Description("Determines whether a close button should be shown in the form's title bar.")>
  <Browsable(True)>
  <DefaultValue(GetType(Boolean), "True")>
  Public Property CloseBox As Boolean
    Get
      Return _closeBox
    End Get
    Set
      Dim foundButton As Boolean

      ' Updates the first CloseButton among the caption buttons: its tooltip names the Escape key
      ' only when Escape is bound to Close, and the row is re-laid out only if such a button
      ' exists.
      _closeBox = Value

      For Each btn As FW.Forms.Controls.Metro.WindowButtons.Button In WindowButtons.Buttons
        If TypeOf btn Is FW.Forms.Controls.Metro.WindowButtons.CloseButton Then
          DirectCast(btn, FW.Forms.Controls.Metro.WindowButtons.CloseButton).ToolTip = If(CloseBox AndAlso EscapeKeyAction = FormActions.Close, "Close [Key: Escape]", "Close")
          btn.Visible = Value
          foundButton = True
          Exit For
        End If
      Next btn

      If foundButton Then
        WindowButtons.RecalculateButtons(True)
      End If
    End Set
  End Property

  ''' <summary>
  '''   Gets or sets a value indicating whether a maximize button is displayed in the caption bar of the form.
  ''' </summary>
  <Category("Appearence")>
  <Description("")>
  <Browsable(True)>
  <DefaultValue(GetType(Boolean), "True")>
  Public Shadows Property MaximizeBox As Boolean
    Get
      Return MyBase.MaximizeBox
    End Get
    Set
      Dim foundButton As Boolean

      ' The base property still sets the WS_MAXIMIZEBOX bit through CreateParams; the matching
      ' custom button is shown or hidden and the row re-laid out when one exists.
      MyBase.MaximizeBox = Value

      For Each btn As FW.Forms.Controls.Metro.WindowButtons.Button In WindowButtons.Buttons
        If TypeOf btn Is FW.Forms.Controls.Metro.WindowButtons.MaximizeButton Then
          btn.Visible = Value
          foundButton = True
          Exit For
        End If
      Next btn

      If foundButton Then
        WindowButtons.RecalculateButtons(True)
      End If
    End Set
  End Property

  ''' <summary>
  '''   Gets or sets a value indicating whether a minimize button is displayed in the caption bar of the form
  ''' </summary>
  <Category("Appearance")>
  <Description("")>
  <Browsable(True)>
  <DefaultValue(GetType(Boolean), "True")>
  Public Shadows Property MinimizeBox As Boolean
    Get
      Return MyBase.MinimizeBox
    End Get
    Set
      Dim foundButton As Boolean

      MyBase.MinimizeBox = Value

      For Each btn As FW.Forms.Controls.Metro.WindowButtons.Button In WindowButtons.Buttons
        If TypeOf btn Is FW.Forms.Controls.Metro.WindowButtons.MinimizeButton Then
          btn.Visible = Value
          foundButton = True
          Exit For
        End If
      Next btn

      If foundButton Then
        WindowButtons.RecalculateButtons(True)
      End If
    End Set
  End Property

  Private _menuButton As Boolean

  ''' <summary>
  '''   Gets or sets a value indicating whether a Menu button should be displayed in the caption box of the form.
  ''' </summary>
  <Category("Appearance")>
  <Description("Gets or sets a value indicating whether a Menu button should be displayed in the caption box of the form.")>
  <Browsable(True)>
  <DefaultValue(GetType(Boolean), "False")>
  Public Property MenuButton As Boolean
    Get
      Return _menuButton
    End Get
    Set
      Dim foundButton As Boolean

      ' Spacer buttons met before the SettingsButton are toggled along with it, so the gap beside
      ' the menu button comes and goes with it; spacers after it are untouched because the loop
      ' stops at the SettingsButton.
      _menuButton = Value

      For Each btn As FW.Forms.Controls.Metro.WindowButtons.Button In WindowButtons.Buttons
        If TypeOf btn Is FW.Forms.Controls.Metro.WindowButtons.SettingsButton Then
          btn.Visible = Value
          foundButton = True
          Exit For
        ElseIf TypeOf btn Is FW.Forms.Controls.Metro.WindowButtons.SpacerButton Then
          btn.Visible = Value
        End If
      Next btn

      If foundButton Then
        WindowButtons.RecalculateButtons(True)
      End If
    End Set
  End Property

  Private _menuButtonContextMenuStrip As ContextMenuStrip

  ''' <summary>
  '''   Gets or sets the associated context menu.
  ''' </summary>
  <Category("Appearance")>
  <Description("")>
  <Browsable(True)>
  <DefaultValue(GetType(ContextMenuStrip), Nothing)>
  Public Property MenuButtonContextMenuStrip As ContextMenuStrip
    Get
      Return _menuButtonContextMenuStrip
    End Get
    Set
      _menuButtonContextMenuStrip = Value

      ' ActiveTheme.Apply styles the strip once, on assignment, when IsAvailable is true for it;
      ' the strip is opened by RaiseOnMenuButtonClickedEvent.
      If _menuButtonContextMenuStrip.IsAvailable() Then ActiveTheme.Apply(_menuButtonContextMenuStrip)
    End Set
  End Property

  ''' <summary>
  '''   Gets or sets a value indicating whether a Help button should be displayed in the caption box of the form.
  ''' </summary>
  <Category("Window Style")>
  <Description("Gets or sets a value indicating whether a Help button should be displayed in the caption box of the form.")>
  <Browsable(True)>
  <DefaultValue(GetType(Boolean), "False")>
  Public Shadows Property HelpButton As Boolean
    Get
      Return MyBase.HelpButton
    End Get
    Set
      Dim foundButton As Boolean

      ' Same pattern as the other caption buttons, applied to the first HelpButton in the row.
      MyBase.HelpButton = Value

      For Each btn As FW.Forms.Controls.Metro.WindowButtons.Button In WindowButtons.Buttons
        If TypeOf btn Is FW.Forms.Controls.Metro.WindowButtons.HelpButton Then
          btn.Visible = Value
          foundButton = True
          Exit For
        End If
      Next btn

      If foundButton Then
        WindowButtons.RecalculateButtons(True)
      End If
    End Set
  End Property

#End Region

#Region "SystemMenu"

  ''' <summary>
  ''' Read on every WndProc call and in SetClientSizeCore, so a change takes effect with the next
  ''' message; it gates frame removal through WM_NCCALCSIZE, desktop snapping and the minimise size
  ''' bookkeeping.
  ''' </summary>
  Private _LowLevelIntegration As Boolean = True

  ''' <summary>
  '''   Determines whether the MetroForm should try to integrate with Windows at a lower level so it seems more like a
  '''   "real" form.
  ''' </summary>
  <Category("Behavior")>
  <Description("Determines whether the MetroForm should try to integrate with Windows at a lower level so it seems more like a 'real' form. Maybe not required for Windows 10? Default: False")>
  <Browsable(True)>
  <DefaultValue(GetType(Boolean), "True")>
  Public Property LowLevelIntegration As Boolean
    Get
      Return _LowLevelIntegration
    End Get
    Set
      _LowLevelIntegration = Value
    End Set
  End Property

  Private _enableSystemMenu As Boolean = True

  ''' <summary>
  '''   Determines if right-clicking on the caption bar displays the window's system menu.
  ''' </summary>
  <Category("Behavior")>
  <Description("Determines if right-clicking on the caption bar displays the window's system menu.")>
  <Browsable(True)>
  <DefaultValue(GetType(Boolean), "True")>
  Public Property EnableSystemMenu As Boolean
    Get
      Return _enableSystemMenu
    End Get
    Set
      _enableSystemMenu = Value
      ' Only the caption label's right-click menu depends on this; the Apps key in ProcessCmdKey
      ' opens ctxForm regardless.
      labFormCaption.ContextMenuStrip = If(_enableSystemMenu, ctxForm, Nothing)
    End Set
  End Property

#Region "CtrlWAction"

  ''' <summary>
  '''   Usually <code>FormAction.Close</code>, which is normally triggered by a "Ctrl+W" key press. Setting to
  '''   <code>FormAction.None</code> disables anything from occuring when Ctrl+W is pressed.
  ''' </summary>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.Forms.MetroForm.FormActions")>
  Public Enum FormActions
    None
    Close
  End Enum

  Private _CtrlWAction As FormActions = FormActions.None

  ''' <summary>
  '''   The action to perform when Ctrl+W is pressed on the keyboard. Default: None
  ''' </summary>
  <Category("Behavior")>
  <Description("The action to perform when Ctrl+W is pressed on the keyboard. Default: None")>
  <Browsable(True)>
  <DefaultValue(GetType(FormActions), "None")>
  Public Property CtrlWAction As FormActions
    Get
      Return _CtrlWAction
    End Get
    Set
      _CtrlWAction = Value
    End Set
  End Property

  Private _EscapeKeyAction As FormActions = FormActions.None

  ''' <summary>
  '''   The action to perform when the Escape key is pressed. Default: None
  ''' </summary>
  <Category("Behavior")>
  <Description("The action to perform when the Escape key is pressed. Default: None")>
  <Browsable(True)>
  <DefaultValue(GetType(FormActions), "None")>
  Public Property EscapeKeyAction As FormActions
    Get
      Return _EscapeKeyAction
    End Get
    Set
      ' The close button's tooltip mentions Escape only while Escape is bound to Close and
      ' CloseBox is on, so it is refreshed here; the CloseBox setter refreshes it the same way.
      _EscapeKeyAction = Value

      If Value = FormActions.Close OrElse Value = FormActions.None Then
        Dim btn As FW.Forms.Controls.Metro.WindowButtons.Button = FW.Forms.Controls.Metro.WindowButtons.FindButtonByType(WindowButtons, GetType(FW.Forms.Controls.Metro.WindowButtons.CloseButton))

        If btn IsNot Nothing Then
          DirectCast(btn, FW.Forms.Controls.Metro.WindowButtons.CloseButton).ToolTip = If(CloseBox AndAlso EscapeKeyAction = FormActions.Close, "Close [Key: Escape]", "Close")
        End If
      End If
    End Set
  End Property

#End Region

#End Region

#Region "SizeGripStyle"

  Private _sizeGripStyle As SizeGripStyle = SizeGripStyle.Auto

  ''' <summary>
  '''   Gets or sets the visibility of a size grip.
  ''' </summary>
  <Category("Appearence")>
  <Description("")>
  <Browsable(True)>
  <DefaultValue(GetType(SizeGripStyle), "Auto")>
  Public Shadows Property SizeGripStyle As SizeGripStyle
    Get
      Return _sizeGripStyle
    End Get
    Set
      ' Drives only the bottom-right sizer: Hide and Show change it only when its visibility
      ' differs, and Auto copies Sizable to both its visibility and its grip.
      _sizeGripStyle = Value
      MyBase.SizeGripStyle = Value

      Select Case _sizeGripStyle
        Case SizeGripStyle.Hide
          If WindowSizerBottomRight.Visible Then
            WindowSizerBottomRight.Visible = False
            WindowSizerBottomRight.ShowSizingGrip = False
          End If

        Case SizeGripStyle.Show
          If Not WindowSizerBottomRight.Visible Then
            WindowSizerBottomRight.Visible = True
            WindowSizerBottomRight.ShowSizingGrip = True
          End If

        Case SizeGripStyle.Auto
          WindowSizerBottomRight.Visible = _sizable
          WindowSizerBottomRight.ShowSizingGrip = WindowSizerBottomRight.Visible
      End Select
    End Set
  End Property

#End Region

#Region "DesktopSnap"

  ''' <summary>
  ''' Read on WM_WINDOWPOSCHANGING; the form menu's snap item also writes this field directly.
  ''' </summary>
  Private _DesktopSnapping As Boolean = True

  ''' <summary>
  '''   Determines whether moved form snaps to the edge of the screen. Default: True
  ''' </summary>
  <Category("Behavior")>
  <DefaultValue(GetType(Boolean), "True")>
  <Description("")>
  <Browsable(True)>
  Public Property DesktopSnapping As Boolean
    Get
      Return _DesktopSnapping
    End Get
    Set
      _DesktopSnapping = Value
    End Set
  End Property

  ''' <summary>
  ''' Distance in pixels from a working-area edge within which SnapToDesktop pulls the window onto
  ''' that edge; with 10, a left edge at X 7 on a working area starting at 0 moves to 0.
  ''' </summary>
  Private _DesktopSnapDistance As Integer = 10

  <Category("Behavior")>
  <DefaultValue(GetType(Integer), "10")>
  <Description("")>
  <Browsable(True)>
  Public Property DesktopSnapDistance As Integer
    Get
      Return _DesktopSnapDistance
    End Get
    Set
      _DesktopSnapDistance = Value
    End Set
  End Property

#End Region

#Region "StartupUiRefreshDelay"

  ''' <summary>
  ''' Load compares this with zero to decide whether the one-shot refresh timer starts; zero or less
  ''' disables that refresh.
  ''' </summary>
  Private _StartupUiRefreshDelay As Integer = 40

  ''' <summary>
  '''   How long to wait, in milliseconds, before refreshing the UI (to fix any corruption issues on eg. Windows 7). Set to
  '''   zero (0) to disable.
  ''' </summary>
  <Category("Behavior")>
  <Description("How long to wait, in milliseconds, before refreshing the UI (to fix any corruption issues on eg. Windows 7). Set to zero (0) to disable.")>
  <Browsable(True)>
  <DefaultValue(GetType(Integer), "40")>
  Public Property StartupUiRefreshDelay As Integer
    Get
      Return _StartupUiRefreshDelay
    End Get
    Set
      _StartupUiRefreshDelay = Value
    End Set
  End Property

#End Region

#Region "Theme"

  Private _showCaptionGradient As Boolean = True

  <Category("Appearance")>
  <Description("")>
  <Browsable(True)>
  <DefaultValue(True)>
  Public Property ShowCaptionGradient As Boolean
    Get
      Return _showCaptionGradient
    End Get
    Set
      ' RecreateBuffers(True) redraws the background so the gradient appears or vanishes at once.
      _showCaptionGradient = Value
      RecreateBuffers(True)
    End Set
  End Property

  ' We need this because Borders get disposed on theme change
  ''' <summary>
  '''   Set to a Color to override the default Metro-themed form border color. Default: Empty (0,0,0,0)
  ''' </summary>
  <Category("Appearance")>
  <Description("Set to a Color to override the default Metro-themed form border color. Default: Empty (0,0,0,0)")>
  <Browsable(True)>
  <DefaultValue("0,0,0,0")>        'TypeConverter for System.Drawing.Color
  Public Property FormBorderColor As Color
    Get
      Return _formBorderColor
    End Get
    Set
      ' A new pen is built on each set, but OnPaint draws with formBorderPen, which takes this pen
      ' only in the constructor and when Activated runs; an empty colour makes Activated choose
      ' the theme's accent pen instead.
      _formBorderColor = Value
      _formBorderPen = New Pen(_formBorderColor)
      RedrawBackBuffer()
    End Set
  End Property

  ''' <summary>
  ''' Color.Empty means no override; IsEmpty is true only for Color.Empty, not for black or a
  ''' transparent colour.
  ''' </summary>
  Private _formBorderColor As Color = Color.Empty
  Private _formBorderPen As Pen = New Pen(Color.Empty)

#End Region

#Region "Watermark Image"

  Private _watermarkImage As Image
  ''' <summary>
  ''' Image RedrawBackBuffer actually draws: the original when no factor is below 1, otherwise a
  ''' filtered copy made by ProcessImages.
  ''' </summary>
  Private _watermarkImageProcessed As Image
  ''' <summary>
  ''' Draw size, always taken from the original image, and 0 when there is no image.
  ''' </summary>
  Private _watermarkImageProcessedWidth As Integer
  Private _watermarkImageProcessedHeight As Integer
  ''' <summary>
  ''' True when _watermarkImageProcessed is a copy made by ProcessImages, which is the only case in
  ''' which ProcessImages disposes it.
  ''' </summary>
  Private _watermarkImageProcessedIsCopy As Boolean

  <Category("Appearance")>
  <DefaultValue(GetType(Image), Nothing)>
  <Description("")>
  <Browsable(True)>
  Public Property WatermarkImage As Image
    Get
      Return _watermarkImage
    End Get
    Set
      ' ProcessImages must run before RedrawBackBuffer, which draws only the processed image at
      ' its stored size; the opacity, saturation and brightness setters follow the same order.
      _watermarkImage = Value
      ProcessImages()
      RedrawBackBuffer()
    End Set
  End Property

  Private _watermarkImageOpacity As Single = 1.0F

  <Category("Appearance")>
  <Description("")>
  <Browsable(True)>
  <DefaultValue(1.0F)>
  Public Property WatermarkImageOpacity As Single
    Get
      Return _watermarkImageOpacity
    End Get
    Set
      ' Values from 0 up to below 1 fade the image; 1 or more draws the original unfiltered, and
      ' the same holds for saturation and brightness.
      _watermarkImageOpacity = Value
      ProcessImages()
      RedrawBackBuffer()
    End Set
  End Property

  Private _watermarkImageSaturation As Single = 1.0F

  <Category("Appearance")>
  <Description("")>
  <Browsable(True)>
  <DefaultValue(1.0F)>
  Public Property WatermarkImageSaturation As Single
    Get
      Return _watermarkImageSaturation
    End Get
    Set
      _watermarkImageSaturation = Value
      ProcessImages()
      RedrawBackBuffer()
    End Set
  End Property

  Private _watermarkImageBrightness As Single = 1.0F

  <Category("Appearance")>
  <DefaultValue(1.0F)>
  <Description("")>
  <Browsable(True)>
  Public Property WatermarkImageBrightness As Single
    Get
      Return _watermarkImageBrightness
    End Get
    Set
      _watermarkImageBrightness = Value
      ProcessImages()
      RedrawBackBuffer()
    End Set
  End Property

  Private _watermarkImageOffset As Point = Point.Empty

  <Category("Appearance")>
  <DefaultValue(GetType(Point), "0,0")>
  <Description("")>
  <Browsable(True)>
  Public Property WatermarkImageOffset As Point
    Get
      Return _watermarkImageOffset
    End Get
    Set
      _watermarkImageOffset = Value
      RedrawBackBuffer()
    End Set
  End Property

  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.Forms.MetroForm.ImageLayouts")>
  Public Enum ImageLayouts
    TopLeft
    TopRight
    BottomRight
  End Enum

  Private _watermarkImageLayout As ImageLayouts = ImageLayouts.BottomRight

  <Category("Appearance")>
  <DefaultValue(GetType(ImageLayouts), "BottomRight")>
  <Description("")>
  <Browsable(True)>
  Public Property WatermarkImageLayout As ImageLayouts
    Get
      Return _watermarkImageLayout
    End Get
    Set
      _watermarkImageLayout = Value
      RedrawBackBuffer()
    End Set
  End Property

#Region "Watermark Startup"

  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.Forms.MetroForm.WatermarkStartups")>
  Public Enum WatermarkStartups
    None
    FadeIn
  End Enum

  Private _WatermarkStartup As WatermarkStartups = WatermarkStartups.None

  <Category("Appearance")>
  <Description("")>
  <Browsable(True)>
  <DefaultValue(GetType(WatermarkStartups), "None")>
  Public Property WatermarkStartup As WatermarkStartups
    Get
      Return _WatermarkStartup
    End Get
    Set
      ' Read only in Load, so changing it afterwards neither starts nor stops a fade.
      _WatermarkStartup = Value
    End Set
  End Property

#End Region

#End Region

#Region "Windows Buttons"

  <Category("Appearance")>
  <Description("")>
  <Browsable(True)>
  <DefaultValue(GetType(Boolean), "True")>
  Public Property WindowButtonsVisible As Boolean
    Get
      Return WindowButtons.Visible
    End Get
    Set
      WindowButtons.Visible = Value
    End Set
  End Property

  <Category("Appearance")>
  <Description("")>
  <Browsable(True)>
  <DefaultValue(GetType(Color), "Transparent")>
  Public Property WindowButtonsBackColor As Color
    Get
      Return WindowButtons.BackColor
    End Get
    Set
      ' RedrawButtons repaints the row straight away with the new colour.
      WindowButtons.BackColor = Value
      WindowButtons.RedrawButtons()
    End Set
  End Property

  Private _windowButtonsBackColorAccented As Boolean

  <Category("Appearance")>
  <Description("")>
  <Browsable(True)>
  <DefaultValue(GetType(Boolean), "False")>
  Public Property WindowButtonsBackColorAccented As Boolean
    Get
      Return _windowButtonsBackColorAccented
    End Get
    Set
      _windowButtonsBackColorAccented = Value
      ' False leaves the current back colour in place rather than restoring an earlier one.
      WindowButtons.BackColor = If(Value, ActiveTheme.Colors.Accent, WindowButtons.BackColor)
    End Set
  End Property

#End Region

#Region "Working"

  ''' <summary>
  ''' Set by a left press on the form's own surface while Movable; cleared on mouse-up there and by
  ''' the dragger handlers.
  ''' </summary>
  Private _IsDragging As Boolean

  ''' <summary>
  '''   Determines whether the form is currently in the process of being dragged (moved) by the user.
  ''' </summary>
  <Category("Behavior")>
  <Description("Determines whether the form is currently in the process of being dragged (moved) by the user.")>
  <Browsable(False)>
  <DefaultValue(GetType(Boolean), "False")>
  Public ReadOnly Property IsDragging As Boolean
    Get
      Return _IsDragging
    End Get
  End Property

  ''' <summary>
  ''' Maintained by the Activated and Deactivate handlers; Deactivate re-reads it after DoEvents to
  ''' detect a re-activation.
  ''' </summary>
  Private _IsActive As Boolean

  <Browsable(False)>
  Public ReadOnly Property IsActive As Boolean
    Get
      Return _IsActive
    End Get
  End Property

#End Region

#Region "Form Events"

  ''' <summary>
  ''' Runs on every handle creation, so a recreated handle gets the shadow again; skipped in design
  ''' mode and when AeroEnabled reports false.
  ''' </summary>
  Private Sub MetroForm_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
    If Not DesignMode Then
      If DesktopWindowManager.AeroEnabled() Then DesktopWindowManager.DropShadow(Me)
    End If
  End Sub

  ''' <summary>
  ''' Hooks the caption labels for dragging, themes the form menu and, outside design mode, starts
  ''' the one-shot timers, then lays out the caption, sizers and buttons for the loaded size.
  ''' </summary>
  Private Sub MetroForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    AddFormDragger(labFormCaption, labCaptionDescription)

    ActiveTheme.Apply(ctxForm)

    ctxSizer_SizeToTop.Image = My.Resources.arrow_up_blue
    ctxSizer_SizeToRight.Image = My.Resources.arrow_right_blue
    ctxSizer_SizeToBottom.Image = My.Resources.arrow_down_blue
    ctxSizer_SizeToLeft.Image = My.Resources.arrow_left_blue

    If Not DesignMode Then
      If _StartupUiRefreshDelay > 0 Then tmrStartupRefreshUi.Enabled = True          ' refreshing the form then seems to fix everything

      If WatermarkImage IsNot Nothing AndAlso WatermarkStartup <> WatermarkStartups.None Then
        Select Case _WatermarkStartup
          Case WatermarkStartups.FadeIn
            ' The field is set directly, so nothing is reprocessed here; the first fade tick
            ' assigns 0.02 through the property, which processes and redraws.
            _watermarkImageOpacity = 0
        End Select

        tmrWatermarkStartup.Enabled = True
      End If
    End If

    PositionFormCaption()
    PositionWindowSizers()
    PositionWindowButtons()
  End Sub

  ''' <summary>
  ''' Stops the UI timers and detaches the drag handlers; the caption labels are also dropped from
  ''' the dragger list, while the remaining entries stay listed with their handlers removed.
  ''' </summary>
  Private Sub MetroForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    If tmrStartupRefreshUi.Enabled Then tmrStartupRefreshUi.Enabled = False
    If tmrWatermarkStartup.Enabled Then tmrWatermarkStartup.Enabled = False

    RemoveFormDragger(labFormCaption, labCaptionDescription)

    UnhookFormDraggers()
  End Sub

  ''' <summary>
  ''' The stop flag is set before the timer is disposed, so a callback already running either
  ''' returns early or hits the caught ObjectDisposedException on Change.
  ''' </summary>
  Private Sub MetroForm_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
    StopParticleTimer = True
    newTimer?.Dispose()
  End Sub

#End Region

#Region "Activation"

  ''' <summary>
  ''' With ActivationFix on, an activation is ignored while the cursor is over the form and
  ''' ActiveForm is another form. Otherwise every caption element takes accent colours, the accent
  ''' border pen is chosen unless FormBorderColor is set, the buffers are rebuilt (the brush too
  ''' when the gradient colour differs) and WindowActivityChanged is raised.
  ''' </summary>
  Private Sub MetroForm_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
    If _ActivationFix Then
      ' DisplayRectangle is in client coordinates, so it is converted to screen coordinates to
      ' compare with the cursor position.
      Dim formBounds As Rectangle = RectangleToScreen(DisplayRectangle)
      Dim containsCursor As Boolean = formBounds.Contains(System.Windows.Forms.Cursor.Position)
      Dim activeCheck As Boolean = ActiveForm IsNot Me

      If containsCursor AndAlso activeCheck Then Return
    End If

    _IsActive = True

    busyAccentBlock.BackColor = ActiveTheme.Colors.Accent
    busyAccentBlock.SegmentInactiveTheme = AccentedColor.Accent
    labFormCaption.ForeColor = ActiveTheme.Colors.AccentDark
    labCaptionDescription.ForeColor = ActiveTheme.Colors.AccentLight

    captionGradientStartColor = ActiveTheme.Colors.AccentDisabled
    WindowButtons.FormActivationChanged(_IsActive)
    formBorderPen = If(_formBorderColor.IsEmpty, ActiveTheme.Pens.Accent, _formBorderPen)

    RecreateBuffers(True)
    RaiseEvent WindowActivityChanged(Me, New WindowActivityChangedEventArgs(Me, _IsActive))
  End Sub

  ''' <summary>
  ''' Mirrors Activated with grey colours; the tool renderer, when one exists, updates its colours
  ''' too, and the border always gets the grey pen whatever FormBorderColor is.
  ''' </summary>
  Private Sub MetroForm_Deactivate(sender As Object, e As EventArgs) Handles MyBase.Deactivate
    _IsActive = False

    ActiveTheme.FinishAnimation()

    ' DoEvents pumps pending messages here, so other handlers, including Activated, can run before
    ' the grey colours below are applied. If the form became active again, they are skipped.
    Application.DoEvents()
    If _IsActive Then Return

    If _ToolRenderer IsNot Nothing Then _ToolRenderer.UpdateColors()
    labFormCaption.ForeColor = ActiveTheme.Colors.ControlGreyText
    labCaptionDescription.ForeColor = ActiveTheme.Colors.ControlGreyText
    captionGradientStartColor = ActiveTheme.Colors.ControlLight
    busyAccentBlock.SegmentInactiveTheme = AccentedColor.BackColor
    busyAccentBlock.BackColor = ActiveTheme.Colors.ControlGreyText
    WindowButtons.FormActivationChanged(_IsActive)
    formBorderPen = ActiveTheme.Pens.ControlGreyText

    RecreateBuffers(True)

    RaiseEvent WindowActivityChanged(Me, New WindowActivityChangedEventArgs(Me, _IsActive))
  End Sub

#End Region

  ''' <summary>
  ''' Keeps the caption, caption buttons and edge sizers tied to the new width and height.
  ''' </summary>
  Private Sub MetroForm_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
    PositionFormCaption()
    PositionWindowButtons()
    PositionWindowSizers()
  End Sub

#Region "MouseInput"

  ' Mouse Drag Detection
  Private startDragPoint As Point = Point.Empty
  ''' <summary>
  ''' Set by a press on any AddFormDragger object and cleared on release; DragControl_MouseMove
  ''' drags only while it is set.
  ''' </summary>
  Private isMouseDown As Boolean

  Private Sub MetroForm_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
    If Not _Movable Then Return
    If e.Button = MouseButtons.Left Then _IsDragging = True
  End Sub

  ''' <summary>
  ''' OnWindowDragBegin is raised on every mouse move while _IsDragging holds, not once per drag, so
  ''' a handler can cancel individual moves by setting Cancel.
  ''' </summary>
  Private Sub MetroForm_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove
    If _IsDragging Then
      Dim args As New OnWindowDragEventArgs
      RaiseEvent OnWindowDragBegin(Me, args)

      If args.Cancel = False Then Me.PerformDrag()
    End If
  End Sub

  ''' <summary>
  ''' Any button release ends the drag state and raises OnWindowDragEnd, even when no drag was in
  ''' progress.
  ''' </summary>
  Private Sub MetroForm_MouseUp(sender As Object, e As MouseEventArgs) Handles MyBase.MouseUp
    _IsDragging = False
    RaiseEvent OnWindowDragEnd(Me, New EventArgs)
  End Sub

  Private Sub MetroForm_DoubleClick(sender As Object, e As EventArgs) Handles MyBase.DoubleClick
    ' Toggles only when the form is both sizable and has a maximise box; every state other than
    ' Normal, Minimized included, goes to Normal.
    If _sizable AndAlso MaximizeBox Then WindowState = If(WindowState = FormWindowState.Normal, FormWindowState.Maximized, FormWindowState.Normal)
  End Sub

#End Region

#Region "ContextMenuStrips"

#Region "Form Context Menu Strip"

  Private Sub ctxForm_Opening(sender As Object, e As CancelEventArgs) Handles ctxForm.Opening
    ' Normal is 0, Minimized 1 and Maximized 2, so Restore is enabled in every state except
    ' Normal.
    ctxForm_Restore.Enabled = CUInt(WindowState) > 0
    ctxForm_Minimize.Enabled = MinimizeBox
    ctxForm_Maximize.Enabled = MaximizeBox
    ctxForm_AlwaysOnTop.Checked = TopMost
    ctxForm_SnapToDisplayEdge.Checked = _DesktopSnapping
  End Sub

  Private Sub ctxForm_Restore_Click(sender As Object, e As EventArgs) Handles ctxForm_Restore.Click
    WindowState = FormWindowState.Normal
  End Sub

  Private Sub ctxForm_Minimize_Click(sender As Object, e As EventArgs) Handles ctxForm_Minimize.Click
    WindowState = FormWindowState.Minimized
  End Sub

  Private Sub ctxForm_Maximize_Click(sender As Object, e As EventArgs) Handles ctxForm_Maximize.Click
    WindowState = FormWindowState.Maximized
  End Sub

  Private Sub ctxForm_SnapToDisplayEdge_Click(sender As Object, e As EventArgs) Handles ctxForm_SnapToDisplayEdge.Click
    ' The item's check mark decides the new value, which is written straight to the field rather
    ' than through DesktopSnapping.
    ctxForm_SnapToDisplayEdge.Checked = Not ctxForm_SnapToDisplayEdge.Checked
    _DesktopSnapping = ctxForm_SnapToDisplayEdge.Checked
  End Sub

  Private Sub ctxForm_AlwaysOnTop_Click(sender As Object, e As EventArgs) Handles ctxForm_AlwaysOnTop.Click
    ctxForm_AlwaysOnTop.Checked = Not ctxForm_AlwaysOnTop.Checked
    TopMost = ctxForm_AlwaysOnTop.Checked
  End Sub

  ''' <summary>
  ''' Shared by all five transparency items; each item's Tag holds a percentage, e.g. a Tag of 75
  ''' gives an Opacity of 0.75. Every entry in the drop-down must be a ToolStripMenuItem because the
  ''' For Each casts each one, and only the clicked item ends up checked.
  ''' </summary>
  Private Sub ctxForm_Transparency_100_Click(sender As Object, e As EventArgs) Handles ctxForm_Transparency_100.Click, ctxForm_Transparency_75.Click, ctxForm_Transparency_50.Click, ctxForm_Transparency_25.Click, ctxForm_Transparency_5.Click
    Dim transparency As Double = CDbl(DirectCast(sender, ToolStripMenuItem).Tag) / 100

    For Each trans As ToolStripMenuItem In ctxForm_Transparency.DropDownItems
      trans.Checked = (trans Is sender)
    Next trans

    Opacity = transparency
  End Sub

  ''' <summary>
  ''' Raised from the form menu; the form does nothing else in response.
  ''' </summary>
  Public Event ResetMetrics(sender As Object, e As EventArgs)

  Private Sub ctxForm_ResetMetrics_Click(sender As Object, e As EventArgs) Handles ctxForm_ResetMetrics.Click
    RaiseEvent ResetMetrics(Me, EventArgs.Empty)
  End Sub

  Private Sub ctxForm_Close_Click(sender As Object, e As EventArgs) Handles ctxForm_Close.Click
    Close()
  End Sub

#End Region

#Region "Window Sizer Context Menu Strip"

  ''' <summary>
  ''' Shows each directional item only for its own sizer; the size-to-top item is not touched here,
  ''' so it shows for every sizer.
  ''' </summary>
  Private Sub ctxSizer_Opening(sender As Object, e As CancelEventArgs) Handles ctxSizer.Opening
    Dim ctl As Control = DirectCast(sender, ContextMenuStrip).SourceControl
    ctxSizer_SizeToRight.Visible = ctl Is WindowSizerRight
    ctxSizer_SizeToBottom.Visible = ctl Is WindowSizerBottom
    ctxSizer_SizeToLeft.Visible = ctl Is WindowSizerLeft
  End Sub

  Private Sub ctxSizer_SizeToTop_Click(sender As Object, e As EventArgs) Handles ctxSizer_SizeToTop.Click
    Dim oldtop As Integer = Top
    Dim screenTop As Integer = Screen.FromControl(Me).Bounds.Top
    ' The top edge moves to the screen's top and the height grows by the old offset, so the bottom
    ' edge stays where it was. On a screen at 0, Top 120 with Height 400 becomes Top 0 with Height 520.
    Top = screenTop
    Height += oldtop - screenTop
  End Sub

  Private Sub ctxSizer_SizeToRight_Click(sender As Object, e As EventArgs) Handles ctxSizer_SizeToRight.Click
    ' Grows the form until its right edge reaches the screen's right edge. A screen from 0 to 1920
    ' with Right at 1500 adds 420.
    Width += Screen.FromControl(Me).Bounds.Right - Right
  End Sub

  Private Sub ctxSizer_SizeToBottom_Click(sender As Object, e As EventArgs) Handles ctxSizer_SizeToBottom.Click
    ' Grows the form until its bottom edge reaches the bottom of its screen's full bounds, not its
    ' working area; a screen bottom of 1080 with Bottom at 900 adds 180.
    Height += Screen.FromControl(Me).Bounds.Bottom - Bottom
  End Sub

  Private Sub ctxSizer_SizeToLeft_Click(sender As Object, e As EventArgs) Handles ctxSizer_SizeToLeft.Click
    Dim oldleft As Integer = Left
    Dim screenLeft As Integer = Screen.FromControl(Me).Bounds.Left
    ' The left edge moves to the screen's left and the width grows by the old offset, so the right
    ' edge stays put.
    Left = screenLeft
    Width += oldleft - screenLeft
  End Sub

#End Region

#End Region

#Region "MetroFormHelpers"

#Region "ControlEvents"

  ''' <summary>
  ''' Same toggle as MetroForm_DoubleClick, because a double-click on the label is raised on the
  ''' label rather than on the form.
  ''' </summary>
  Private Sub labFormCaption_DoubleClick(sender As Object, e As EventArgs) Handles labFormCaption.DoubleClick
    If _sizable AndAlso MaximizeBox Then WindowState = If(WindowState = FormWindowState.Normal, FormWindowState.Maximized, FormWindowState.Normal)
  End Sub

  ''' <summary>
  '''   Raises the <see cref="CaptionDescriptionClick" />  event.
  ''' </summary>
  ''' <param name="sender">Sent by</param>
  ''' <param name="e"></param>
  Private Sub labCaptionDescription_Click(sender As Object, e As EventArgs) Handles labCaptionDescription.Click
    ' The link, when set, is passed to Shell.LaunchBrowser before the event is raised.
    If TextDescriptionLink.IsNotEmpty() Then Shell.LaunchBrowser(TextDescriptionLink)
    RaiseEvent CaptionDescriptionClick(Me, New CaptionDescriptionEventArgs())
  End Sub

  Private Sub labCaptionDescription_MouseEnter(sender As Object, e As EventArgs) Handles labCaptionDescription.MouseEnter
    ' Hover colouring is skipped during a theme animation and when no link is set, so a
    ' description without a link never changes colour on hover.
    If ActiveTheme.IsAnimating Then Return
    If labCaptionDescription.Visible = False Then Return
    If _textDescriptionLink.IsEmpty(True) Then Return
    labCaptionDescription.ForeColor = ActiveTheme.Colors.AccentDark
  End Sub

  Private Sub labCaptionDescription_MouseLeave(sender As Object, e As EventArgs) Handles labCaptionDescription.MouseLeave
    If ActiveTheme.IsAnimating Then Return
    If labCaptionDescription.Visible = False Then Return
    If _textDescriptionLink.IsEmpty(True) Then Return
    labCaptionDescription.ForeColor = ActiveTheme.Colors.AccentLight
  End Sub

#End Region

#Region "Events"

#Region "MenuButtonClicked"

  ''' <summary>
  '''   Occurs when the user clicks the Menu button in the from caption.
  ''' </summary>
  Public Event OnMenuButtonClicked(sender As Object, e As EventArgs)

  ''' <param name="sender">The settings button that triggered the event.</param>
  ''' <param name="args">Arguments</param>
  Public Sub RaiseOnMenuButtonClickedEvent(sender As Object, args As EventArgs)
    ' Handlers run before the menu opens. When a menu strip is set, sender must be the
    ' SettingsButton, whose bottom-left point places the strip; any other sender type makes the
    ' DirectCast throw.
    RaiseEvent OnMenuButtonClicked(Me, args)

    If _menuButtonContextMenuStrip IsNot Nothing Then
      _menuButtonContextMenuStrip.Show(DirectCast(sender, FW.Forms.Controls.Metro.WindowButtons.SettingsButton).GetButtonPoint(FW.Forms.Controls.Metro.WindowButtons.ButtonLocation.BottomLeft, 0, 1, 0, 0))
    End If
  End Sub

#End Region

#Region "MinimizeButtonClicked"

  ''' <summary>
  '''   Occurs when the user clicks the Minimize button.
  ''' </summary>
  Public Event OnMinimizeButtonClicked(sender As Object, e As FW.Forms.Controls.Metro.WindowButtons.MinimizeButton.OnMinimizeEventArgs)

  ''' <summary>
  '''   Called when the Minimize button is clicked.
  ''' </summary>
  ''' <param name="args">Arguments</param>
  Public Function RaiseOnMinimizeButtonClickedEvent(args As FW.Forms.Controls.Metro.WindowButtons.MinimizeButton.OnMinimizeEventArgs) _
    As FW.Forms.Controls.Metro.WindowButtons.MinimizeButton.OnMinimizeEventArgs
    ' Returns the same args instance after every handler has run, so the caller reads whatever
    ' values they set on it.
    RaiseEvent OnMinimizeButtonClicked(Me, args)

    Return args
  End Function

  Public Sub RaiseOnHelpButtonClickedEvent(sender As Object, e As CancelEventArgs)
    ' Form.OnHelpButtonClicked raises the form's HelpButtonClicked event with these args; the
    ' sender is not passed on.
    OnHelpButtonClicked(e)
  End Sub

#End Region

#End Region

  ''' <summary>
  ''' Controls.Find with True searches every nested level by Name; among the matches only the first
  ''' TabberPanel is brought to the front, and a key without a TabberPanel match does nothing.
  ''' </summary>
  Public Sub ActivateControlByName(key As String)
    Dim ctrls As Control() = Controls.Find(key, True)

    If ctrls IsNot Nothing AndAlso ctrls.Length <> 0 Then
      For Each p As Control In ctrls
        If TypeOf p Is FW.Forms.Controls.Metro.TabberPanel Then
          p.BringToFront()
          Exit For
        End If
      Next p
    End If
  End Sub

  ''' <summary>
  '''   Use after each BringToFront() call to the parent container this MetroForm is a child of, to ensure
  '''   WindowButtons can always be clicked on.
  ''' </summary>
  Public Sub BringWindowButtonsToFront()
    WindowButtons.BringToFront()
  End Sub

  ''' <summary>
  ''' Adding WindowButtons to another control removes it from its current parent, since a control
  ''' has a single parent; the layout helpers then run, still sizing from this form's Width.
  ''' </summary>
  Public Sub SetWindowButtonsParent(newParent As Control)
    newParent.Controls.Add(WindowButtons)

    PositionFormCaption()
    PositionWindowButtons()
    PositionWindowSizers()
    WindowButtons.RedrawButtons()
  End Sub

#Region "Dragger"

  Private ReadOnly dragControls As New List(Of FormDragObject)

  ''' <summary>
  ''' Accepts Controls and ToolStripItems and ignores anything else; an object already in
  ''' dragControls is skipped, so calling this twice never attaches its handlers twice. In design
  ''' mode nothing is hooked.
  ''' </summary>
  Public Sub AddFormDragger(ParamArray ctrls As Object())
    If DesignMode Then Return

    For Each o As Object In ctrls
      If TypeOf o Is Control Then
        Dim ctrl As Control = DirectCast(o, Control)

        If GetFormDraggerControl(ctrl) Is Nothing Then
          AddHandler ctrl.MouseDown, AddressOf DragControl_MouseDown
          AddHandler ctrl.MouseMove, AddressOf DragControl_MouseMove
          AddHandler ctrl.MouseUp, AddressOf DragControl_MouseUp
          dragControls.Add(New FormDragObject(ctrl))
        End If
      End If

      If TypeOf o Is ToolStripItem Then
        Dim item As ToolStripItem = DirectCast(o, ToolStripItem)

        If GetFormDraggerControl(item) Is Nothing Then
          AddHandler item.MouseDown, AddressOf DragControl_MouseDown
          AddHandler item.MouseMove, AddressOf DragControl_MouseMove
          AddHandler item.MouseUp, AddressOf DragControl_MouseUp
          dragControls.Add(New FormDragObject(item))
        End If
      End If
    Next o
  End Sub

  ''' <summary>
  ''' Detaches and forgets only objects that AddFormDragger registered; unknown objects are ignored.
  ''' </summary>
  Public Sub RemoveFormDragger(ParamArray controlsToRemove As Object())
    If DesignMode Then Return

    For Each o As Object In controlsToRemove
      Dim dco As FormDragObject = GetFormDraggerControl(o)

      If dco IsNot Nothing Then
        If TypeOf o Is Control Then
          RemoveHandler CType(o, Control).MouseDown, AddressOf DragControl_MouseDown
          RemoveHandler CType(o, Control).MouseMove, AddressOf DragControl_MouseMove
          RemoveHandler CType(o, Control).MouseUp, AddressOf DragControl_MouseUp
        ElseIf TypeOf o Is ToolStripItem Then
          RemoveHandler CType(o, ToolStripItem).MouseDown, AddressOf DragControl_MouseDown
          RemoveHandler CType(o, ToolStripItem).MouseMove, AddressOf DragControl_MouseMove
          RemoveHandler CType(o, ToolStripItem).MouseUp, AddressOf DragControl_MouseUp
        End If

        dragControls.Remove(dco)
      End If
    Next o
  End Sub

#End Region

#Region "MinimiseClose"

  Public Sub MinimiseAfter(milliSeconds As Integer)
    If milliSeconds <= 0 Then Throw New ArgumentOutOfRangeException("milliSeconds", $"{NameOf(milliSeconds)} must be a positive number.")
    ' A Windows Forms timer ticks on the UI thread, so setting WindowState there needs no
    ' marshalling, and disabling it in the first tick makes it fire once; e.g. 500 minimises the
    ' form about half a second later. Zero or negative values throw.
    Dim timer As New Timer With {.Interval = milliSeconds}
    AddHandler timer.Tick, Sub(o, ea)
                             timer.Enabled = False
                             WindowState = FormWindowState.Minimized
                           End Sub
    timer.Start()
  End Sub

  Public Sub CloseAfter(milliSeconds As Integer)
    If milliSeconds <= 0 Then Throw New ArgumentOutOfRangeException("milliSeconds", $"{NameOf(milliSeconds)} must be a positive number.")
    ' Same one-shot pattern as MinimiseAfter, ending in Close.
    Dim timer As New Timer With {.Interval = milliSeconds}
    AddHandler timer.Tick, Sub(o, ea)
                             timer.Enabled = False
                             Close()
                           End Sub
    timer.Start()
  End Sub

#End Region

#Region "LayoutHelpers"

  ''' <summary>
  ''' The caption sits 8 pixels below TextTopEdge, or 2 with a visible description, which overlaps
  ''' the caption's bottom by 7 pixels: with Normal style (edge -3, height 19) and a description,
  ''' the caption top is -1 and the description top 11. The caption width runs 20 pixels under the
  ''' caption buttons, so Width 800, left 5 and buttons 120 wide give 695.
  ''' </summary>
  Public Sub PositionFormCaption()
    labFormCaption.Top = If(labCaptionDescription.Visible, _textTopEdge + 2, _textTopEdge + 8)
    labFormCaption.Left = _textLeftEdge
    labFormCaption.Width = Width - labFormCaption.Left - WindowButtons.Width + 20
    labCaptionDescription.Top = labFormCaption.Top + labFormCaption.Height - 7
  End Sub

  ''' <summary>
  ''' Right-aligns the caption buttons and raises them above other controls so they stay clickable.
  ''' </summary>
  Public Sub PositionWindowButtons()
    WindowButtons.BringToFront()
    WindowButtons.Left = Width - WindowButtons.Width
  End Sub

  ''' <summary>
  ''' The side sizers stop short of the bottom-right grip and, when visible, the caption-button
  ''' height: Height 600, a 16-pixel grip and 30-pixel buttons give sizers 554 high. The bottom
  ''' sizer spans from 2 pixels right of the bottom-left sizer to the start of the bottom-right one.
  ''' </summary>
  Public Sub PositionWindowSizers()
    WindowSizerRight.Left = Width - WindowSizerRight.Width
    WindowSizerRight.Height = Height - WindowSizerBottomRight.Height - (If(WindowButtons.Visible, WindowButtons.Height, 0))
    WindowSizerLeft.Height = WindowSizerRight.Height

    WindowSizerBottomRight.Left = Width - WindowSizerBottomRight.Width + 1
    WindowSizerBottomRight.Top = Height - WindowSizerBottomRight.Height - 1

    WindowSizerBottom.Top = Height - WindowSizerBottom.Height - 1

    WindowSizerBottomLeft.Left = 0
    WindowSizerBottomLeft.Top = Height - WindowSizerBottomLeft.Height

    WindowSizerBottom.Left = WindowSizerBottomLeft.Left + 2
    WindowSizerBottom.Width = Width - WindowSizerBottom.Left - WindowSizerBottomRight.Width
  End Sub

#End Region

#Region "Drag Handling"

  ''' <summary>
  ''' Removes the handlers of every registered object but leaves the list itself unchanged.
  ''' </summary>
  Private Sub UnhookFormDraggers()
    If DesignMode Then Return

    For Each dragControl As FormDragObject In dragControls
      If TypeOf dragControl.Control Is Control Then
        RemoveHandler CType(dragControl.Control, Control).MouseDown, AddressOf DragControl_MouseDown
        RemoveHandler CType(dragControl.Control, Control).MouseMove, AddressOf DragControl_MouseMove
        RemoveHandler CType(dragControl.Control, Control).MouseUp, AddressOf DragControl_MouseUp
      ElseIf TypeOf dragControl.Control Is ToolStripItem Then
        RemoveHandler CType(dragControl.Control, ToolStripItem).MouseDown, AddressOf DragControl_MouseDown
        RemoveHandler CType(dragControl.Control, ToolStripItem).MouseMove, AddressOf DragControl_MouseMove
        RemoveHandler CType(dragControl.Control, ToolStripItem).MouseUp, AddressOf DragControl_MouseUp
      End If
    Next dragControl
  End Sub

  ''' <summary>
  ''' Records the press point in the pressed control's own coordinates; DragControl_MouseMove
  ''' compares later positions with it.
  ''' </summary>
  Private Sub DragControl_MouseDown(sender As Object, e As MouseEventArgs)
    startDragPoint = e.Location
    isMouseDown = True
  End Sub

  ''' <summary>
  ''' The MouseEventHandler subscriptions bind to this overload because its signature matches
  ''' exactly. A move with the left button away from the press point calls PerformDrag; a move with
  ''' any other button state clears both drag flags.
  ''' </summary>
  Private Sub DragControl_MouseMove(sender As Object, e As MouseEventArgs)
    If Not isMouseDown Then Return
    If e.Button = MouseButtons.Left Then
      If Not e.Location.Equals(startDragPoint) Then Me.PerformDrag()
    Else
      _IsDragging = False
      isMouseDown = False
    End If
  End Sub

  Private Sub DragControl_MouseMove(sender As Object, e As EventArgs)
    If Not isMouseDown Then Return
    If Not System.Windows.Forms.Cursor.Position.Equals(startDragPoint) Then Me.PerformDrag()
  End Sub

  ''' <summary>
  ''' Bound to MouseUp through relaxed delegate conversion, since it takes EventArgs; any release
  ''' clears both flags.
  ''' </summary>
  Private Sub DragControl_MouseUp(sender As Object, e As EventArgs)
    If _IsDragging Then _IsDragging = False
    If isMouseDown Then isMouseDown = False
  End Sub

#End Region

#Region "NativeMethods"

#Region "DesktopSnapping"

  ''' <summary>
  ''' Acts only when the pending change moves or resizes the window. Horizontal and vertical edges
  ''' are checked independently, left before right and top before bottom, against the working area
  ''' of the form's current screen: with distance 10 and a working area from 0 to 1920, x 7 becomes
  ''' 0, and a window 400 wide at x 1515 (right edge 1915) becomes x 1520. The structure is written
  ''' back only when a coordinate changed.
  ''' </summary>
  Private Sub SnapToDesktop(LParam As IntPtr)
    Dim pos As FW.Win32.Structures.WindowPos = DirectCast(Marshal.PtrToStructure(LParam, GetType(FW.Win32.Structures.WindowPos)), FW.Win32.Structures.WindowPos)

    If (pos.flags And FW.Win32.Constants.SetWindowPosFlags.SWP_NOSIZE) = 0 OrElse (pos.flags And FW.Win32.Constants.SetWindowPosFlags.SWP_NOMOVE) = 0 Then
      Dim area As Rectangle = Screen.FromControl(Me).WorkingArea
      Dim dirty As Boolean

      If System.Math.Abs(pos.x - area.X) <= _DesktopSnapDistance Then
        ' snap to left
        pos.x = area.X
        dirty = True
      ElseIf System.Math.Abs((pos.x + pos.cx) - area.Right) <= _DesktopSnapDistance Then
        ' snap to right
        pos.x = area.Right - pos.cx
        dirty = True
      End If

      If System.Math.Abs(pos.y - area.Y) <= _DesktopSnapDistance Then
        ' snap to top
        pos.y = area.Y
        dirty = True
      ElseIf System.Math.Abs((pos.y + pos.cy) - area.Bottom) <= _DesktopSnapDistance Then
        ' snap to bottom
        pos.y = area.Bottom - pos.cy
        dirty = True
      End If

      If dirty Then Marshal.StructureToPtr(pos, LParam, True)
    End If
  End Sub

#End Region

#End Region

#Region "KeyboardActions"

  ''' <summary>
  ''' Returns False for every action, so callers see the key as not handled even after the form has
  ''' been closed.
  ''' </summary>
  Private Function PerformAction(action As FormActions) As Boolean
    Select Case action
      Case FormActions.Close
        Close()
    End Select

    Return False
  End Function

#End Region

#Region "Particles"

#Region "Raindrop Class"

  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.Forms.MetroForm.RainDrop")>
  Private Class RainDrop
    ''' <summary>
    ''' Speed doubles as the drawing tier: OnPaint maps speeds onto the faded copies, slower drops
    ''' fainter.
    ''' </summary>
    Friend Speed As Integer
    Friend X As Integer
    Friend Y As Integer

    Public Sub New(initialSpeed As Integer, initialX As Integer, initialY As Integer)
      Speed = initialSpeed
      X = initialX
      Y = initialY
    End Sub

    <MethodImpl(MethodImplOptions.AggressiveInlining)>
    Friend Sub Update()
      Throw New NotImplementedException("Update the RainDrop's location manually; not sure if that provides a speed boost, but might as well do it anyway!")
    End Sub

  End Class

#End Region

  ''' <summary>
  ''' Description of the date entry that chose the particle image, set by SetupParticles and shown
  ''' in the busy block's tooltip.
  ''' </summary>
  <Browsable(False)>
  Public ReadOnly Property ParticleReason As String
  ''' <summary>
  ''' particle100 is the chosen image at full opacity; the others are copies at the opacity their
  ''' names give, 80% down to 4%.
  ''' </summary>
  Private particle100 As Bitmap, particle80 As Bitmap, particle50 As Bitmap, particle30 As Bitmap
  Private particle24 As Bitmap, particle16 As Bitmap, particle8 As Bitmap, particle4 As Bitmap
  ''' <summary>
  ''' Shared by the thread-pool tick, which moves the drops, and OnPaint on the UI thread, which
  ''' draws them.
  ''' </summary>
  Private particleDrops As List(Of RainDrop)
  Private particleDates As Dictionary(Of ParticleDate, Bitmap)
  Private rnd As Random
  ''' <summary>
  ''' True until the constructor's last line; VB lets a ReadOnly field be assigned in a constructor.
  ''' </summary>
  Private ReadOnly isStartingUp As Boolean = True
  ''' <summary>
  ''' Number of drops SetupParticles creates on each call.
  ''' </summary>
  Private Const PARTICLE_COUNT As Integer = 320

  ''' <summary>
  '''   Create and add the particle data based on the <see cref="ParticleTypes" />  provided.
  ''' </summary>
  ''' <param name="particleType">The type of <see cref="ParticleTypes" />  to display.</param>
  Private Sub SetupParticles(particleType As ParticleTypes)
    ' None only raises the stop flag and keeps the existing images and drops.
    If particleType = ParticleTypes.None Then
      StopParticleTimer = True
      Return
    End If

    ' Create a Dictionary for the particle types
    If particleDates Is Nothing Then
      ' The table is rebuilt on each call, cleared rather than replaced when it already exists.
      particleDates = New Dictionary(Of ParticleDate, Bitmap)
    Else
      particleDates.Clear()
    End If

    ' Add particle date type and image
    If particleType = ParticleTypes.Automatic Then
      ' Entries use two ParticleDate forms: month and day, matching that one day in any year, and
      ' month alone, matching every day of that month. A day entry and a month entry can both
      ' match the same day, and the loop below takes whichever it reaches first.
      With particleDates
        .Add(New ParticleDate(1, 1, "New Year"), My.Resources.particle_champagne_bottle)
        .Add(New ParticleDate(1, "Winter [UK]"), My.Resources.particle_snowflake)
        .Add(New ParticleDate(2, 19, "Author got his cat, Sprite"), My.Resources.maneki_neko)
        .Add(New ParticleDate(2, 21, "Mira's birthday"), My.Resources.particle_cake_slice)
        .Add(New ParticleDate(2, 22, "Tom Fielding's birthday"), My.Resources.particle_cake_slice)
        .Add(New ParticleDate(2, 25, "The author's birthday, yay!"), My.Resources.particle_cake_slice)
        .Add(New ParticleDate(2, 29, $"Oh my, it's a leap year!{vbCrLf}{vbCrLf}Why ice cubes? Erm, I dunno, really. Thought it would look... cool, and because I don't think any of the other particles are white(ish) like the cubes."), My.Resources.particle_icecube)
        .Add(New ParticleDate(2, "Valentine's Day"), My.Resources.particle_heart)
        .Add(New ParticleDate(3, 3, "Clara's birthday"), My.Resources.particle_cake_slice)
        .Add(New ParticleDate(3, 17, "Saint Patrick's Day [USA; doesn't seem to be a thing in the UK?]"), My.Resources.particle_flag_ireland)
        .Add(New ParticleDate(3, 25, "Daylight Savings Time starts. Lucky, lucky us."), My.Resources.particle_clock_add)
        .Add(New ParticleDate(3, 30, "Good Friday [UK]"), My.Resources.particle_christian_cross)
        .Add(New ParticleDate(3, "Spring [UK]"), My.Resources.particle_flower_white)
        .Add(New ParticleDate(4, 1, "Easter Sunday [UK]"), My.Resources.particle_breakfast_egg)
        .Add(New ParticleDate(4, 2, "Easter Monday [UK]"), My.Resources.particle_breakfast_egg)
        .Add(New ParticleDate(5, 8, "Properly hot! [UK]"), My.Resources.particle_fire)
        .Add(New ParticleDate(5, "Spring"), My.Resources.particle_flower_white)
        .Add(New ParticleDate(6, 5, "Ned's birthday"), My.Resources.particle_cake_slice)
        .Add(New ParticleDate(6, 9, "Queen's birthday. Like anyone in the UK cares. [UK]"), My.Resources.particle_crown)
        .Add(New ParticleDate(6, 18, "Rory's birthday. The bloody goon."), My.Resources.particle_cake_slice)
        .Add(New ParticleDate(6, "Summer [UK]"), My.Resources.particle_sun)
        .Add(New ParticleDate(7, 1, "Author's mother's birthday"), My.Resources.particle_cake_slice)
        .Add(New ParticleDate(7, 6, "Author's mother died"), My.Resources.particle_emoticon_sad)
        .Add(New ParticleDate(7, "Summer [UK]"), My.Resources.particle_sun)
        .Add(New ParticleDate(9, 27, "Hal's birthday"), My.Resources.particle_cake_slice)
        .Add(New ParticleDate(10, 7, "Otto's birthday"), My.Resources.particle_cake_slice)
        .Add(New ParticleDate(10, 8, "Ben's birthday"), My.Resources.particle_cake_slice)
        .Add(New ParticleDate(10, 10, "Daylight Savings Time ends [UK]"), My.Resources.particle_clock_delete)
        .Add(New ParticleDate(10, "Halloween"), My.Resources.particle_ghost)
        .Add(New ParticleDate(11, 6, "Author got his first car, hurrah! [2018/11/06]"), My.Resources.particle_car_sedan_blue)
        .Add(New ParticleDate(11, 12, "Remembrance Sunday [UK]"), My.Resources.particle_flower_red)
        .Add(New ParticleDate(11, 21, "Author's cat's (Sprite's) birthday"), My.Resources.maneki_neko)
        .Add(New ParticleDate(11, "Bonfire night [UK]"), My.Resources.particle_fire)
        .Add(New ParticleDate(12, 11, "Skye's birthday"), My.Resources.particle_cake_slice)
        .Add(New ParticleDate(12, 24, "Christmas Eve"), My.Resources.particle_gift)
        .Add(New ParticleDate(12, 25, "Christmas Day"), My.Resources.particle_gift)
        .Add(New ParticleDate(12, 26, "Christmas Boxing Day"), My.Resources.particle_boxing_gloves_red)
      End With
    End If

    ' Cycle through all pairs in the Dictionary, checking if there's a particle for today's date
    For Each pair As KeyValuePair(Of ParticleDate, Bitmap) In particleDates
      ' IsMatch compares with the current local date at the time of this call, so the chosen image
      ' stays until Particles is set again.
      If pair.Key.IsMatch() Then
        particle100 = pair.Value
        _ParticleReason = pair.Key.EventDescription
        ToolTipEx.SetToolTip(busyAccentBlock, $"Reason for the Active Particles|{ParticleReason}")
        Exit For
      End If
    Next pair

    ' No particles added for today; use a rain drop instead
    If particle100 Is Nothing Then particle100 = My.Resources.particle_rain_drop

    ' Seven faded copies are made from the chosen image at full saturation and brightness; OnPaint
    ' draws every copy at 16 by 16 whatever the source size.
    particle80 = DirectCast(FW.Utility.Image.SetOpacitySaturationBrightness(particle100, 0.8F, 1.0F, 1.0F), Bitmap)
    particle50 = DirectCast(FW.Utility.Image.SetOpacitySaturationBrightness(particle100, 0.5F, 1.0F, 1.0F), Bitmap)
    particle30 = DirectCast(FW.Utility.Image.SetOpacitySaturationBrightness(particle100, 0.3F, 1.0F, 1.0F), Bitmap)
    particle24 = DirectCast(FW.Utility.Image.SetOpacitySaturationBrightness(particle100, 0.24F, 1.0F, 1.0F), Bitmap)
    particle16 = DirectCast(FW.Utility.Image.SetOpacitySaturationBrightness(particle100, 0.16F, 1.0F, 1.0F), Bitmap)
    particle8 = DirectCast(FW.Utility.Image.SetOpacitySaturationBrightness(particle100, 0.08F, 1.0F, 1.0F), Bitmap)
    particle4 = DirectCast(FW.Utility.Image.SetOpacitySaturationBrightness(particle100, 0.04F, 1.0F, 1.0F), Bitmap)

    particleDrops = New List(Of RainDrop)()
    rnd = New Random()
    For i As Integer = 1 To PARTICLE_COUNT
      ' Every drop starts above the top edge, at Y -120 to -31, and OnPaint shows it only once Y
      ' passes -16, so a speed-1 drop at -120 appears after 105 ticks. X is spread over Width,
      ' which matches bitmapWidth because the setter has just rebuilt the buffers.
      particleDrops.Add(New RainDrop(rnd.Next(1, 8), rnd.Next(-16, Width + 160), rnd.Next(-120, -30)))
    Next i
  End Sub

  ''' <summary>
  ''' Written by the Particles setter, SetupParticles and MetroForm_Disposed, and read by the
  ''' thread-pool tick to end its rearm chain.
  ''' </summary>
  Friend Property StopParticleTimer As Boolean
    Get
      Return _StopParticleTimer
    End Get
    Set
      _StopParticleTimer = Value
    End Set
  End Property

#End Region

#Region "RecreateBuffers (Mainly for the form's background)"

  ''' <summary>
  ''' Vertical brush from captionGradientStartColor at the top to BackColor at _textGradientHeight;
  ''' owned by RecreateBuffers, which disposes it before replacing it.
  ''' </summary>
  Private lgbCaptionGradient As Drawing2D.LinearGradientBrush

  Private Sub RecreateBuffers(Optional redrawBackBuffer As Boolean = False)
    ' A form being disposed skips the rebuild, so no new bitmap or brush is created during
    ' teardown.
    If Disposing Then Return

    ' The bitmap is reallocated only when the form size changed, e.g. from 800x600 to 900x600;
    ' colour-only changes reuse it. A zero width or height makes the Bitmap constructor throw.
    If backBuffer Is Nothing OrElse bitmapWidth <> Width OrElse bitmapHeight <> Height Then
      bitmapWidth = Width
      bitmapHeight = Height

      backBuffer?.Dispose()
      backBuffer = New Bitmap(bitmapWidth, bitmapHeight, Imaging.PixelFormat.Format32bppPArgb)
    End If

    ' The brush is built with height _textGradientHeight and rebuilt whenever its size or colours
    ' differ, so it picks up the current captionGradientStartColor. The old brush is disposed.
    If lgbCaptionGradient Is Nothing OrElse lgbCaptionGradient.Rectangle.Width <> bitmapWidth OrElse lgbCaptionGradient.Rectangle.Height <> _textGradientHeight OrElse
       lgbCaptionGradient.LinearColors(0).ToArgb() <> captionGradientStartColor.ToArgb() OrElse lgbCaptionGradient.LinearColors(1).ToArgb() <> BackColor.ToArgb() Then
      lgbCaptionGradient?.Dispose()
      ' A zero TextGradientHeight or zero form width makes this constructor throw, because a
      ' LinearGradientBrush rectangle must have a non-zero size.
      lgbCaptionGradient = New Drawing2D.LinearGradientBrush(New Rectangle(0, 0, bitmapWidth, _textGradientHeight), captionGradientStartColor, BackColor, Drawing2D.LinearGradientMode.Vertical)
    End If

    ' Redraws only on request; the constructor's first call passes False and leaves the first
    ' drawing to the theme handler.
    If redrawBackBuffer Then Me.RedrawBackBuffer()
  End Sub

  ''' <summary>
  ''' Needs RecreateBuffers to have created backBuffer and the brush, since both are used without
  ''' checks. Layers are painted in order, BackColor fill, gradient, main watermark at its layout
  ''' corner, text watermark, each covering the earlier ones; Invalidate then schedules the OnPaint
  ''' that copies the result.
  ''' </summary>
  Private Sub RedrawBackBuffer()
    Using g As Graphics = Graphics.FromImage(backBuffer)
      g.Clear(BackColor)

      If _showCaptionGradient Then g.FillRectangle(lgbCaptionGradient, 0.0F, 0.0F, lgbCaptionGradient.Rectangle.Width, lgbCaptionGradient.Rectangle.Height)

      If _watermarkImageProcessed IsNot Nothing Then        ' a null image silently throws a GDI+ exception and then there's no background
        ' TopRight and BottomRight add the offset to the right-aligned position: Width 800, an
        ' image 200 wide and offset X -10 place it at X 590; BottomRight does the same vertically
        ' with Height.
        Select Case _watermarkImageLayout
          Case ImageLayouts.TopLeft
            g.DrawImage(_watermarkImageProcessed, _watermarkImageOffset.X, _watermarkImageOffset.Y, _watermarkImageProcessedWidth, _watermarkImageProcessedHeight)
          Case ImageLayouts.TopRight
            g.DrawImage(_watermarkImageProcessed, Width - _watermarkImageProcessedWidth + _watermarkImageOffset.X, _watermarkImageOffset.Y, _watermarkImageProcessedWidth, _watermarkImageProcessedHeight)
          Case ImageLayouts.BottomRight
            g.DrawImage(_watermarkImageProcessed, Width - _watermarkImageProcessedWidth + _watermarkImageOffset.X, Height - _watermarkImageProcessedHeight + _watermarkImageOffset.Y, _watermarkImageProcessedWidth, _watermarkImageProcessedHeight)
        End Select
      End If

      If _textWatermarkImage IsNot Nothing Then g.DrawImage(_textWatermarkImage, _textWatermarkImageOffset.X, _textWatermarkImageOffset.Y, _textWatermarkImage.Width, _textWatermarkImage.Height)
    End Using

    Invalidate()
  End Sub

#End Region

#Region "HelperMethods"

  ''' <summary>
  ''' From another thread it queues itself on the UI thread with BeginInvoke and returns before the
  ''' label changes. On the UI thread it copies Text to the caption label, lowercased or uppercased
  ''' with the current UI culture, or unchanged for AsIs.
  ''' </summary>
  Private Sub SetText()
    If InvokeRequired Then
      Dim d As New SetTextDelegate(AddressOf SetText)
      BeginInvoke(d)

    Else
      Dim newText As String = Text
      Select Case _textTransform
        Case TextTransforms.Lowercase
          newText = Text.ToLower(CultureInfo.CurrentUICulture)

        Case TextTransforms.Uppercase
          newText = Text.ToUpper(CultureInfo.CurrentUICulture)
      End Select

      labFormCaption.Text = newText
    End If
  End Sub

  Private Delegate Sub SetTextDelegate()

  Private Sub SetTextOnUiThread(newText As String)
    Text = newText
  End Sub

#Region "ControlDraggers"

  ''' <summary>
  ''' Linear search by reference; returns Nothing when the object was never registered.
  ''' </summary>
  Private Function GetFormDraggerControl(ctrl As Object) As FormDragObject
    For Each dco As FormDragObject In dragControls
      If dco.Control Is ctrl Then Return dco
    Next dco

    Return Nothing
  End Function

  ''' <summary>
  '''   When the user drags the form, then add a little margin to the MetroForm to make it easier to grab (Fitt's law!).
  ''' </summary>
  ''' <param name="bounds"></param>
  Private Sub OnNonClientAreaCalcSize(ByRef bounds As Rectangle)
    Dim edgePadding As New Padding(5)
    bounds = New Rectangle(bounds.Left + edgePadding.Left, bounds.Top + edgePadding.Top, bounds.Width - edgePadding.Horizontal, bounds.Height - edgePadding.Vertical)
  End Sub

  Private Sub oldWmNCCalcSize(ByRef m As Message)
    If m.WParam.ToInt32() = 0 Then
      Dim rc As FW.Win32.Structures.RECT = CType(Marshal.PtrToStructure(m.LParam, GetType(FW.Win32.Structures.RECT)), FW.Win32.Structures.RECT)
      rc.left += 10
      rc.top += 10
      rc.right += 10
      rc.bottom += 10
      Marshal.StructureToPtr(rc, m.LParam, False)
      m.Result = IntPtr.Zero
    Else
      ' If m.WParam = 1, then m.Result must be one of the WVR_* flags, which Windows uses to determine what area in the LParam RECT has changed.
      Dim rectFlag As Integer = m.WParam.ToInt32()
    End If
  End Sub

#End Region

  ''' <summary>
  ''' Produces the image RedrawBackBuffer draws. A filtered copy is made only when opacity,
  ''' saturation or brightness is below 1, otherwise the original is used directly; the previous
  ''' copy is disposed when replaced, and a failing filter leaves the previous processed image in
  ''' place. The draw size always comes from the original image, and is 0 by 0 when there is none.
  ''' </summary>
  Private Sub ProcessImages()
    If _watermarkImage IsNot Nothing Then
      If _watermarkImageOpacity < 1.0F OrElse _watermarkImageSaturation < 1.0F OrElse _watermarkImageBrightness < 1.0F Then
        Try
          Dim filtered As Image = _watermarkImage.SetOpacitySaturationBrightness(_watermarkImageOpacity, _watermarkImageSaturation, _watermarkImageBrightness)
          ' The old copy is disposed only when it was made here and is not the very object the
          ' filter just returned.
          If _watermarkImageProcessedIsCopy AndAlso _watermarkImageProcessed IsNot filtered Then _watermarkImageProcessed.Dispose()
          _watermarkImageProcessed = filtered
          _watermarkImageProcessedIsCopy = filtered IsNot _watermarkImage
        Catch ex As Exception
        End Try
      Else
        If _watermarkImageProcessedIsCopy Then _watermarkImageProcessed.Dispose()
        _watermarkImageProcessed = _watermarkImage
        _watermarkImageProcessedIsCopy = False
      End If
    Else
      If _watermarkImageProcessedIsCopy Then _watermarkImageProcessed.Dispose()
      _watermarkImageProcessed = _watermarkImage
      _watermarkImageProcessedIsCopy = False
    End If

    _watermarkImageProcessedWidth = If(_watermarkImage IsNot Nothing, _watermarkImage.Width, 0)
    _watermarkImageProcessedHeight = If(_watermarkImage IsNot Nothing, _watermarkImage.Height, 0)
  End Sub

#End Region

#Region "Classes"

  ''' <summary>
  '''   Provides data for the <see cref="WindowStateChanged" />  event.
  ''' </summary>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.Forms.MetroForm.WindowStateChangedEventArgs")>
  Public Class WindowStateChangedEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Protected Friend, so code in this assembly or in a derived args class can adjust the states
    ''' after construction.
    ''' </summary>
    Protected Friend _oldState As FormWindowState = FormWindowState.Normal

    Protected Friend _newState As FormWindowState = FormWindowState.Normal

    ''' <summary>
    '''   Creates a new instance of the WindowStateChangedEventArgs class.
    ''' </summary>
    ''' <param name="previousState"></param>
    ''' <param name="currentState"></param>
    Public Sub New(previousState As FormWindowState, currentState As FormWindowState)
      _oldState = previousState
      _newState = currentState
    End Sub

    Public ReadOnly Property OldState As FormWindowState
      Get
        Return _oldState
      End Get
    End Property

    Public ReadOnly Property NewState As FormWindowState
      Get
        Return _newState
      End Get
    End Property
  End Class

  ''' <summary>
  '''   Provides data for the WindowActivityChanged event.
  ''' </summary>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.Forms.MetroForm.WindowActivityChangedEventArgs")>
  Public Class WindowActivityChangedEventArgs
    Inherits EventArgs

    ''' <summary>
    '''   Creates a new instance of the WindowActivityChangedEventArgs class.
    ''' </summary>
    ''' <param name="ownerForm"></param>
    ''' <param name="active"></param>
    Public Sub New(ownerForm As MetroForm, active As Boolean)
      _form = ownerForm
      _isActive = active
    End Sub

    Private _form As MetroForm

    ''' <summary>
    '''   Specifies the form whose activity has changed.
    ''' </summary>
    Public ReadOnly Property Form As MetroForm
      Get
        Return _form
      End Get
    End Property

    Private _isActive As Boolean

    ''' <summary>
    '''   Gets a value indicating whether the form is active.
    ''' </summary>
    Public ReadOnly Property IsActive As Boolean
      Get
        Return _isActive
      End Get
    End Property
  End Class

  ''' <summary>
  '''   Provides data for the CaptionDescriptionClick event.
  ''' </summary>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.Forms.MetroForm.CaptionDescriptionEventArgs")>
  Public Class CaptionDescriptionEventArgs
    Inherits EventArgs

  End Class

  ''' <summary>
  '''   Provides data for the CloseButtonClicked event.
  ''' </summary>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.Forms.MetroForm.CloseButtonClickedEventArgs")>
  Public Class CloseButtonClickedEventArgs
    Inherits EventArgs

  End Class

  ''' <summary>
  ''' Passed to OnWindowDragBegin on each move; MetroForm_MouseMove reads Cancel afterwards and
  ''' skips that move's drag when it is True.
  ''' </summary>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.Forms.MetroForm.OnWindowDragEventArgs")>
  Public Class OnWindowDragEventArgs
    Inherits EventArgs

    ''' <summary>
    '''   Gets or sets a value indicating whether to cancel the drag operation.
    ''' </summary>
    ''' <returns><c> true </c>  if cancel; otherwise, <c> false </c> .</returns>
    Public Property Cancel As Boolean
      Get
        Return _cancel
      End Get
      Set
        _cancel = Value
      End Set
    End Property

    ''' <summary>The cancel field.</summary>
    Private _cancel As Boolean
  End Class

  ''' <summary>
  ''' One dragger registration; the wrapped object is a Control or a ToolStripItem and is compared
  ''' by reference in GetFormDraggerControl.
  ''' </summary>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.Forms.MetroForm.FormDragObject")>
  Private Class FormDragObject

    Public Sub New(dragControl As Object)
      _control = dragControl
    End Sub

    Public ReadOnly Property Control As Object
      Get
        Return _control
      End Get
    End Property

    Public ReadOnly Property DragStartPoint As Point
      Get
        Return _dragStartPoint
      End Get
    End Property

    Private Sub Control_MouseDown(sender As Object, e As MouseEventArgs)
    End Sub

    Private Sub Control_MouseUp(sender As Object, e As MouseEventArgs)
    End Sub

    Private ReadOnly _control As Object
    Private _dragStartPoint As Point = Point.Empty
  End Class

#Region "ParticleDate"

  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.Forms.MetroForm.ParticleDate")>
  Friend Class ParticleDate
    Public Sub New(yearValue As Integer, monthValue As Integer, dayValue As Integer, description As String)
      _year = New Integer?(yearValue)
      _month = New Integer?(monthValue)
      _day = New Integer?(dayValue)
      _EventDescription = description
    End Sub

    ''' <summary>
    ''' Month-and-day form used by the particle table; the year stays Nothing, so it matches in any
    ''' year.
    ''' </summary>
    Public Sub New(monthValue As Integer, dayValue As Integer, description As String)
      _month = New Integer?(monthValue)
      _day = New Integer?(dayValue)
      _EventDescription = description
    End Sub

    ''' <summary>
    ''' Month-only form; it matches every day of that month.
    ''' </summary>
    Public Sub New(monthValue As Integer, description As String)
      _month = New Integer?(monthValue)
      _EventDescription = description
    End Sub

    Public ReadOnly Property Year As Integer?
      Get
        Return _year
      End Get
    End Property

    Public ReadOnly Property Month As Integer?
      Get
        Return _month
      End Get
    End Property

    Public ReadOnly Property Day As Integer?
      Get
        Return _day
      End Get
    End Property

    Public ReadOnly Property EventDescription As String
      Get
        Return _EventDescription
      End Get
    End Property

    ''' <summary>
    ''' Compares only the parts that were given, in the ElseIf order, with DateTime.Now; a part left
    ''' Nothing matches anything, and an entry with no parts never matches.
    ''' </summary>
    Public Function IsMatch() As Boolean
      If _year.HasValue AndAlso _month.HasValue AndAlso _day.HasValue Then
        Return _year.Value = DateTime.Now.Year AndAlso _month.Value = DateTime.Now.Month AndAlso _day.Value = DateTime.Now.Day
      ElseIf _year.HasValue AndAlso _month.HasValue Then
        Return _year.Value = DateTime.Now.Year AndAlso _month.Value = DateTime.Now.Month
      ElseIf _year.HasValue AndAlso _day.HasValue Then
        Return _year.Value = DateTime.Now.Year AndAlso _day.Value = DateTime.Now.Day
      ElseIf _year.HasValue Then
        Return _year.Value = DateTime.Now.Year
      ElseIf _month.HasValue AndAlso _day.HasValue Then
        Return _month.Value = DateTime.Now.Month AndAlso _day.Value = DateTime.Now.Day
      ElseIf _month.HasValue Then
        Return _month.Value = DateTime.Now.Month
      ElseIf _day.HasValue Then
        Return _day.Value = DateTime.Now.Day
      Else
        Return False
      End If
    End Function

    Private _year As Integer?
    Private _month As Integer?
    Private _day As Integer?

    ''' <summary>
    '''   Particles should always correspond to a reason for them being, in the user interface.
    ''' </summary>
    Private _EventDescription As String = "Unknown reason for this date's significance"
  End Class

#End Region
#End Region

#End Region

End Class
End Namespace
