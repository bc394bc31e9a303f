' Provides a live theme editor: each colour swatch's ColorSelected event writes the chosen colour
' into AppSettings.Theme and at once pushes it onto the open Main window, and onto the Jobs window
' when that window exists. SetupGui copies the current theme into every control, with userFired
' held False so that the change events raised by those assignments do not write back into the
' theme or retouch the headers. Loading a file or resetting replaces the whole theme, then runs
' SetupGui and Theming.Theme.Apply so the editor and both windows match it. All nine menu button
' colours go through UpdateMenuButtons, which updates the theme and every Button directly inside
' the Main window's graMenu.
Imports VellaZa
Imports VellaZa.Suite.Controls
Imports VellaZa.Suite.Core
Imports VellaZa.Suite.Core.ExtensionMethods
Imports VellaZa.Suite.Core.ExtensionMethodsStringEmpty
Imports VellaZa.Suite.FileSystem.IO
Imports FS.Main.Common
Imports FS.Plugins.SettingsClasses

Namespace Forms
Partial Friend Class InterfaceEditor

#Region "Private Properties"

  Private WithEvents colorPicker As ColorPicker

#End Region

#Region "Private Events"

  ''' <summary>
  ''' The direction items carry their LinearGradientMode as item data, which the SelectedItemChanged
  ''' handler casts back and SetupGui matches with SelectItemByData, so the items must be added
  ''' before SetupGui runs.
  ''' </summary>
  Private Sub InterfaceEditor_Load(sender As Object, e As EventArgs) Handles Me.Load
    ' Registers this form with the application's form manager using its automatic options.
    App.Forms.Register(Me, AppFramework.Settings.AppForms.RegisterFormOptions.Auto)
    colorPicker = New ColorPicker()
    With cboWindowBanners_GradientDirection
      .BeginUpdate()
      .Items.Add(Drawing2D.LinearGradientMode.Vertical, "Vertical")
      .Items.Add(Drawing2D.LinearGradientMode.Horizontal, "Horizontal")
      .Items.Add(Drawing2D.LinearGradientMode.ForwardDiagonal, "Forward Diagonal")
      .Items.Add(Drawing2D.LinearGradientMode.BackwardDiagonal, "Backward Diagonal")
      .EndUpdate()
    End With

    ' Runs last, once the combo holds its items, so the stored banner direction can be found and
    ' selected.
    SetupGui()
  End Sub

  Private Sub InterfaceEditor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    ' Clears the shared reference to this editor as it closes, so Common.Forms.InterfaceEditor no
    ' longer points at the closed form.
    Common.Forms.InterfaceEditor = Nothing
  End Sub

  ''' <summary>
  ''' This handler and the eight below it differ only in the MenuButton_Colors value they pass,
  ''' which picks both the theme property and the Button property that UpdateMenuButtons sets.
  ''' </summary>
  Private Sub labMenuButtons_Normal_Start_ColorSelected(sender As Object, e As Suite.Controls.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labMenuButtons_Normal_Start.ColorSelected
    UpdateMenuButtons(MenuButton_Colors.Normal_Start, e.NewColor)
  End Sub

  Private Sub labMenuButtons_Normal_End_ColorSelected(sender As Object, e As Suite.Controls.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labMenuButtons_Normal_End.ColorSelected
    UpdateMenuButtons(MenuButton_Colors.Normal_End, e.NewColor)
  End Sub

  Private Sub labMenuButtons_Highlight_Start_ColorSelected(sender As Object, e As Suite.Controls.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labMenuButtons_Highlight_Start.ColorSelected
    UpdateMenuButtons(MenuButton_Colors.Highlight_Start, e.NewColor)
  End Sub

  Private Sub labMenuButtons_Highlight_End_ColorSelected(sender As Object, e As Suite.Controls.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labMenuButtons_Highlight_End.ColorSelected
    UpdateMenuButtons(MenuButton_Colors.Highlight_End, e.NewColor)
  End Sub

  Private Sub labMenuButtons_Checked_Start_ColorSelected(sender As Object, e As Suite.Controls.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labMenuButtons_Checked_Start.ColorSelected
    UpdateMenuButtons(MenuButton_Colors.Checked_Start, e.NewColor)
  End Sub

  Private Sub labMenuButtons_Checked_End_ColorSelected(sender As Object, e As Suite.Controls.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labMenuButtons_Checked_End.ColorSelected
    UpdateMenuButtons(MenuButton_Colors.Checked_End, e.NewColor)
  End Sub

  Private Sub labMenuButtons_Border_ColorSelected(sender As Object, e As Suite.Controls.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labMenuButtons_Border.ColorSelected
    UpdateMenuButtons(MenuButton_Colors.Border, e.NewColor)
  End Sub

  Private Sub labMenuButtons_Checked_Highlight_Border_ColorSelected(sender As Object, e As Suite.Controls.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labMenuButtons_Checked_Highlight_Border.ColorSelected
    UpdateMenuButtons(MenuButton_Colors.Checked_Highlight_Border, e.NewColor)
  End Sub

  Private Sub labMenuButtons_Checked_Lowlight_Border_ColorSelected(sender As Object, e As Suite.Controls.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labMenuButtons_Checked_Lowlight_Border.ColorSelected
    UpdateMenuButtons(MenuButton_Colors.Checked_Lowlight_Border, e.NewColor)
  End Sub

  ''' <summary>
  ''' The header shadow's end colour is set to the same value as the window background, so the two
  ''' stay equal whenever the background changes.
  ''' </summary>
  Private Sub labWindow_Main_Background_Base_ColorSelected(sender As Object, e As Suite.Controls.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labWindow_Main_Background_Base.ColorSelected
    Common.Forms.Main.BackColor = e.NewColor
    Common.Forms.Main.graHeaderShadow.EndColor = e.NewColor
    AppSettings.Theme.Main_Window_Background_Base = e.NewColor
  End Sub

  ''' <summary>
  ''' The theme is updated whether or not the Jobs window is open; Jobs is the only other window
  ''' this handler repaints, and it is skipped when it is Nothing.
  ''' </summary>
  Private Sub labWindow_Other_Background_Base_ColorSelected(sender As Object, e As Suite.Controls.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labWindow_Other_Background_Base.ColorSelected
    AppSettings.Theme.Window_Background_Base = e.NewColor
    If Not Common.Forms.Jobs Is Nothing Then
      Common.Forms.Jobs.BackColor = e.NewColor
      Common.Forms.Jobs.graHeaderShadow.EndColor = e.NewColor
    End If
  End Sub

  ''' <summary>
  ''' The menu panel gradient lives only on the Main window, so there is no Jobs check here.
  ''' </summary>
  Private Sub labWindow_Background_Start_ColorSelected(sender As Object, e As Suite.Controls.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labWindow_Background_Start.ColorSelected
    Common.Forms.Main.graMenu.StartColor = e.NewColor
    AppSettings.Theme.Window_Background_Start = e.NewColor

  End Sub

  Private Sub labWindow_Background_End_ColorSelected(sender As Object, e As Suite.Controls.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labWindow_Background_End.ColorSelected
    Common.Forms.Main.graMenu.EndColor = e.NewColor
    AppSettings.Theme.Window_Background_End = e.NewColor
  End Sub

  ''' <summary>
  ''' The three banner handlers always change Main's header, which is assumed to exist, and change
  ''' the Jobs header only when that window is open.
  ''' </summary>
  Private Sub labWindowBanners_Start_ColorSelected(sender As Object, e As Suite.Controls.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labWindowBanners_Start.ColorSelected
    Common.Forms.Main.graHeader.StartColor = e.NewColor
    AppSettings.Theme.Banner_Start = e.NewColor
    If Not Common.Forms.Jobs Is Nothing Then
      Common.Forms.Jobs.graHeader.StartColor = e.NewColor
    End If
  End Sub

  Private Sub labWindowBanners_Middle_ColorSelected(sender As Object, e As Suite.Controls.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labWindowBanners_Middle.ColorSelected
    Common.Forms.Main.graHeader.MiddleColor = e.NewColor
    AppSettings.Theme.Banner_Middle = e.NewColor
    If Not Common.Forms.Jobs Is Nothing Then
      Common.Forms.Jobs.graHeader.MiddleColor = e.NewColor
    End If
  End Sub

  Private Sub labWindowBanners_End_ColorSelected(sender As Object, e As Suite.Controls.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labWindowBanners_End.ColorSelected
    Common.Forms.Main.graHeader.EndColor = e.NewColor
    AppSettings.Theme.Banner_End = e.NewColor
    If Not Common.Forms.Jobs Is Nothing Then
      Common.Forms.Jobs.graHeader.EndColor = e.NewColor
    End If
  End Sub

  ''' <summary>
  ''' False only while SetupGui fills the controls, so the gradient angle and direction handlers
  ''' ignore changes made by code and act only on later user edits.
  ''' </summary>
  Private userFired As Boolean

  ''' <summary>
  ''' The header angle is derived from the direction alone: Vertical gives 0 and every other mode
  ''' gives 90, so both Forward Diagonal and Horizontal set 90. Banner_GradientAngle and the numeric
  ''' box are left unchanged.
  ''' </summary>
  Private Sub cboWindowBanners_GradientDirection_SelectedItemChanged(sender As Object, e As Suite.Controls.ComboBoxEx.SelectedItemChangedEventArgs) Handles cboWindowBanners_GradientDirection.SelectedItemChanged
    If userFired Then
      ' NewItem's Data is the LinearGradientMode stored when the items were added in the Load
      ' handler.
      AppSettings.Theme.Banner_GradientDirection = CType(CType(e.NewItem, Suite.Controls.ComboBoxEx.ComboBoxExBaseItem).Data, Drawing2D.LinearGradientMode)
      Common.Forms.Main.graHeader.GradientAngle = If(AppSettings.Theme.Banner_GradientDirection = Drawing2D.LinearGradientMode.Vertical, 0, 90)

      If Not Common.Forms.Jobs Is Nothing Then
        Common.Forms.Jobs.graHeader.GradientAngle = If(AppSettings.Theme.Banner_GradientDirection = Drawing2D.LinearGradientMode.Vertical, 0, 90)
      End If
    End If
  End Sub

  Private Sub numWindowBanners_GradientAngle_ValueChanged(sender As Object, e As EventArgs) Handles numWindowBanners_GradientAngle.ValueChanged
    If userFired Then
      ' CInt rounds a fractional Decimal to the nearest integer, sending halves to the even value,
      ' for example 44.5 to 44 and 45.5 to 46. The header then uses the stored integer, not the
      ' raw box value.
      AppSettings.Theme.Banner_GradientAngle = CInt(numWindowBanners_GradientAngle.Value)
      Common.Forms.Main.graHeader.GradientAngle = AppSettings.Theme.Banner_GradientAngle
      If Not Common.Forms.Jobs Is Nothing Then
        Common.Forms.Jobs.graHeader.GradientAngle = AppSettings.Theme.Banner_GradientAngle
      End If
    End If
  End Sub

  ''' <summary>
  ''' A loaded theme replaces AppSettings.Theme as a whole object. The new theme is assigned before
  ''' SetupGui and Apply run, because both of them read AppSettings.Theme.
  ''' </summary>
  Private Sub tbrMain_Load_Click(sender As Object, e As EventArgs) Handles tbrMain_Load.Click
    dlgOpen.Title = "Load an existing UI configuration..."
    ' The open dialog also offers All Files, while the save dialog allows only the .fui filter.
    dlgOpen.Filter = "FileSieve UI (*.fui)|*.fui|All Files (*.*)|*.*"
    If dlgOpen.ShowDialog(Me) = DialogResult.OK Then
      Dim res = File.Serializer.LoadJson(Of Theme)(dlgOpen.FileName)
      ' LoadJson returning Nothing is treated as an unreadable or invalid file, and the current
      ' theme is kept unchanged.
      If res Is Nothing Then
        App.Message("There was an error loading the specified file; is it a valid FileSieve 'theme' file?", , , MessageBoxIcon.Exclamation)
      Else
        AppSettings.Theme = res
        SetupGui()
        Theming.Theme.Apply(Common.Forms.Main)
        ' graMenu gets its own Apply call, separate from the call on the form that contains it.
        Theming.Theme.Apply(Common.Forms.Main.graMenu)
        If Not Common.Forms.Jobs Is Nothing Then
          Theming.Theme.Apply(Common.Forms.Jobs)
        End If

      End If
    End If
  End Sub

  Private Sub tbrMain_Save_Click(sender As Object, e As EventArgs) Handles tbrMain_Save.Click
    dlgSave.Title = "Save UI configuration to file..."
    dlgSave.Filter = "FileSieve UI (*.fui)|*.fui"
    If dlgSave.ShowDialog(Me) = DialogResult.OK Then
      ' SaveAsJson returns text: an empty result means success, and any other text is the error,
      ' shown after two line breaks and indented.
      Dim res = AppSettings.Theme.SaveAsJson(dlgSave.FileName)
      If res.IsEmpty Then
        App.Message("The 'theme' has been successfully saved to the specified file.", , , MessageBoxIcon.Information)
      Else
        App.Message($"Error saving the 'theme' to the specified file:{vbNewLine}{vbNewLine}    {res}", , , MessageBoxIcon.Error)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Resetting follows the same refresh order as loading: restore the theme values, copy them into
  ''' the editor's controls, then reapply them to Main, its menu panel, and Jobs when it is open.
  ''' </summary>
  Private Sub tbrMain_Reset_Click(sender As Object, e As EventArgs) Handles tbrMain_Reset.Click
    Theming.Theme.Reset()
    SetupGui()
    Theming.Theme.Apply(Common.Forms.Main)
    Theming.Theme.Apply(Common.Forms.Main.graMenu)
    If Not Common.Forms.Jobs Is Nothing Then
      Theming.Theme.Apply(Common.Forms.Jobs)
    End If
  End Sub

#End Region

#Region "Private Methods"

  ''' <summary>
  ''' Copies every theme value into its editor control. Each assignment can raise that control's
  ''' change event, and userFired stays False until the end so those events do not save anything or
  ''' repaint the windows.
  ''' </summary>
  Private Sub SetupGui()
    userFired = False
    With AppSettings.Theme
      labMenuButtons_Normal_Start.SwatchColor = .Menu_Button_Normal_Start
      labMenuButtons_Normal_End.SwatchColor = .Menu_Button_Normal_End
      labMenuButtons_Highlight_Start.SwatchColor = .Menu_Button_Highlight_Start
      labMenuButtons_Highlight_End.SwatchColor = .Menu_Button_Highlight_End
      labMenuButtons_Checked_Start.SwatchColor = .Menu_Button_Checked_Start
      labMenuButtons_Checked_End.SwatchColor = .Menu_Button_Checked_End
      labMenuButtons_Border.SwatchColor = .Menu_Button_Border
      labMenuButtons_Checked_Highlight_Border.SwatchColor = .Menu_Button_Checked_Highlight_Border
      labMenuButtons_Checked_Lowlight_Border.SwatchColor = .Menu_Button_Checked_Lowlight_Border
      labWindow_Main_Background_Base.SwatchColor = .Main_Window_Background_Base
      labWindow_Other_Background_Base.SwatchColor = .Window_Background_Base
      labWindow_Background_Start.SwatchColor = .Window_Background_Start
      labWindow_Background_End.SwatchColor = .Window_Background_End
      labWindowBanners_Start.SwatchColor = .Banner_Start
      labWindowBanners_Middle.SwatchColor = .Banner_Middle
      labWindowBanners_End.SwatchColor = .Banner_End
      ' NumericUpDown.Value throws ArgumentOutOfRangeException outside Minimum..Maximum (0 to 360
      ' here), so a loaded Banner_GradientAngle is clamped to that range.
      numWindowBanners_GradientAngle.Value = Math.Max(numWindowBanners_GradientAngle.Minimum, Math.Min(numWindowBanners_GradientAngle.Maximum, CDec(.Banner_GradientAngle)))
      ' This selection can raise SelectedItemChanged, but with userFired False the handler does
      ' not replace the header angle already set from the numeric box above.
      cboWindowBanners_GradientDirection.SelectItemByData(.Banner_GradientDirection, -1)
    End With
    ' From this point on, user edits to the angle and direction controls are written to the theme
    ' again.
    userFired = True
  End Sub

  ''' <summary>
  ''' Identifies which menu button colour UpdateMenuButtons should change; each of the nine
  ''' ColorSelected handlers passes the value that matches its own swatch.
  ''' </summary>
  <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
  Private Enum MenuButton_Colors As Integer
    Normal_Start
    Normal_End
    Highlight_Start
    Highlight_End
    Checked_Start
    Checked_End
    Border
    Checked_Highlight_Border
    Checked_Lowlight_Border
    All
  End Enum

  ''' <summary>
  ''' Each If/ElseIf chain stops at the first branch that matches, so one call sets exactly one
  ''' theme property and the one matching property on each button. The theme is written before the
  ''' buttons are repainted.
  ''' </summary>
  Private Sub UpdateMenuButtons(colorChanged As MenuButton_Colors, newColor As Color)
    If colorChanged = MenuButton_Colors.All OrElse colorChanged = MenuButton_Colors.Normal_Start Then
      AppSettings.Theme.Menu_Button_Normal_Start = newColor
    ElseIf colorChanged = MenuButton_Colors.All OrElse colorChanged = MenuButton_Colors.Normal_End Then
      AppSettings.Theme.Menu_Button_Normal_End = newColor
    ElseIf colorChanged = MenuButton_Colors.All OrElse colorChanged = MenuButton_Colors.Highlight_Start Then
      AppSettings.Theme.Menu_Button_Highlight_Start = newColor
    ElseIf colorChanged = MenuButton_Colors.All OrElse colorChanged = MenuButton_Colors.Highlight_End Then
      AppSettings.Theme.Menu_Button_Highlight_End = newColor
    ElseIf colorChanged = MenuButton_Colors.All OrElse colorChanged = MenuButton_Colors.Checked_Start Then
      AppSettings.Theme.Menu_Button_Checked_Start = newColor
    ElseIf colorChanged = MenuButton_Colors.All OrElse colorChanged = MenuButton_Colors.Checked_End Then
      AppSettings.Theme.Menu_Button_Checked_End = newColor
    ElseIf colorChanged = MenuButton_Colors.All OrElse colorChanged = MenuButton_Colors.Border Then
      AppSettings.Theme.Menu_Button_Border = newColor
    ElseIf colorChanged = MenuButton_Colors.All OrElse colorChanged = MenuButton_Colors.Checked_Highlight_Border Then
      AppSettings.Theme.Menu_Button_Checked_Highlight_Border = newColor
    ElseIf colorChanged = MenuButton_Colors.All OrElse colorChanged = MenuButton_Colors.Checked_Lowlight_Border Then
      AppSettings.Theme.Menu_Button_Checked_Lowlight_Border = newColor
    End If

    ' Only the direct children of graMenu are visited, and children that are not of type Button
    ' are skipped; controls nested inside other children are not reached.
    For Each obj In Common.Forms.Main.graMenu.Controls
      If TypeOf obj Is Button Then
        With CType(obj, Button)
          If colorChanged = MenuButton_Colors.All OrElse colorChanged = MenuButton_Colors.Normal_Start Then
            .NormalStartColor = newColor
          ElseIf colorChanged = MenuButton_Colors.All OrElse colorChanged = MenuButton_Colors.Normal_End Then
            .NormalEndColor = newColor
          ElseIf colorChanged = MenuButton_Colors.All OrElse colorChanged = MenuButton_Colors.Highlight_Start Then
            .HighlightStartColor = newColor
          ElseIf colorChanged = MenuButton_Colors.All OrElse colorChanged = MenuButton_Colors.Highlight_End Then
            .HighlightEndColor = newColor
          ElseIf colorChanged = MenuButton_Colors.All OrElse colorChanged = MenuButton_Colors.Checked_Start Then
            .CheckedStartColor = newColor
          ElseIf colorChanged = MenuButton_Colors.All OrElse colorChanged = MenuButton_Colors.Checked_End Then
            .CheckedEndColor = newColor
          ElseIf colorChanged = MenuButton_Colors.All OrElse colorChanged = MenuButton_Colors.Border Then
            .BorderColor = newColor
          ElseIf colorChanged = MenuButton_Colors.All OrElse colorChanged = MenuButton_Colors.Checked_Highlight_Border Then
            .CheckedHighlightBorderColor = newColor
          ElseIf colorChanged = MenuButton_Colors.All OrElse colorChanged = MenuButton_Colors.Checked_Lowlight_Border Then
            .CheckedLowlightBorderColor = newColor
          End If
        End With
      End If
    Next
  End Sub

#End Region

End Class
End Namespace
