' Provides a window for editing the application's colour theme while it is in use. Each swatch or
' control handler writes the chosen value into AppSettings.Theme and pushes it straight onto the
' matching controls of the main window and, when it is open, the jobs window. SetupGui copies the
' current theme into the editor's controls; it runs again after a theme file is loaded or the
' theme is reset, and Theming.Theme.Apply then repaints the open windows from the new settings.
' The userFired flag is cleared while SetupGui fills the controls, so the angle and direction
' handlers ignore those changes and react only to the user. Themes are saved and loaded as JSON
' files with a .fui extension.
Imports FS.Main.Common
Imports FW.IO.File
Imports FW.IO.File.Serializer
Imports FS.Plugins
Imports FW.ExtensionMethods
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace Forms.Extras
<XmlType("FS.Main.Forms.Extras.InterfaceEditor")>
Friend Class InterfaceEditor

    ''' <summary>
    ''' Names the menu button swatch whose colour changed. UpdateMenuButtons maps each member to one
    ''' theme setting and one button property, and the first nine members match the nine menu button
    ''' swatches one for one.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("FS.Main.Forms.Extras.InterfaceEditor.MenuButton_Colors")>
    Private Enum MenuButton_Colors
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

    Private WithEvents colorPicker As FW.Forms.Controls.ColorPicker
    ''' <summary>
    ''' This is False while SetupGui writes theme values into the controls and True otherwise. The
    ''' gradient angle and direction handlers check it, so filling the controls neither writes back
    ''' into the theme nor repaints the headers. Until SetupGui first runs it holds the Boolean
    ''' default, False.
    ''' </summary>
    Private userFired As Boolean

    ''' <summary>
    ''' Registers the form with the app framework, fills the gradient direction combo, then calls
    ''' SetupGui. The combo items must exist before SetupGui runs, because it selects the item whose
    ''' data equals the saved LinearGradientMode.
    ''' </summary>
    Private Sub InterfaceEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        App.Forms.Register(Me, FW.AppFramework.AppForms.RegisterFormOptions.Auto)

        tbrMain.RenderMode = ToolStripRenderMode.Professional

        colorPicker = New FW.Forms.Controls.ColorPicker

        With cboWindowBanners_GradientDirection
            .BeginUpdate()
            ' Each item carries a LinearGradientMode value as its data alongside the display text,
            ' and the SelectedItemChanged handler casts that data back to LinearGradientMode.
            .Items.Add(System.Drawing.Drawing2D.LinearGradientMode.Vertical, "Vertical")
            .Items.Add(System.Drawing.Drawing2D.LinearGradientMode.Horizontal, "Horizontal")
            .Items.Add(System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal, "Forward Diagonal")
            .Items.Add(System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal, "Backward Diagonal")
            .EndUpdate()
        End With

        SetupGui()

    End Sub

    Private Sub InterfaceEditor_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' Clears the shared reference kept in Common.Forms so that it no longer points at this
        ' closing instance.
        Common.Forms.InterfaceEditor = Nothing

    End Sub

    ''' <summary>
    ''' Each of the nine menu button swatch handlers passes its colour to UpdateMenuButtons,
    ''' together with the enum member that names its swatch; the handlers differ only in that
    ''' member.
    ''' </summary>
    Private Sub labMenuButtons_Normal_Start_ColorSelected(ByVal sender As Object, ByVal e As FW.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labMenuButtons_Normal_Start.ColorSelected

        UpdateMenuButtons(MenuButton_Colors.Normal_Start, e.NewColor)

    End Sub

    Private Sub labMenuButtons_Normal_End_ColorSelected(ByVal sender As Object, ByVal e As FW.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labMenuButtons_Normal_End.ColorSelected

        UpdateMenuButtons(MenuButton_Colors.Normal_End, e.NewColor)

    End Sub

    Private Sub labMenuButtons_Highlight_Start_ColorSelected(ByVal sender As Object, ByVal e As FW.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labMenuButtons_Highlight_Start.ColorSelected

        UpdateMenuButtons(MenuButton_Colors.Highlight_Start, e.NewColor)

    End Sub

    Private Sub labMenuButtons_Highlight_End_ColorSelected(ByVal sender As Object, ByVal e As FW.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labMenuButtons_Highlight_End.ColorSelected

        UpdateMenuButtons(MenuButton_Colors.Highlight_End, e.NewColor)

    End Sub

    Private Sub labMenuButtons_Checked_Start_ColorSelected(ByVal sender As Object, ByVal e As FW.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labMenuButtons_Checked_Start.ColorSelected

        UpdateMenuButtons(MenuButton_Colors.Checked_Start, e.NewColor)

    End Sub

    Private Sub labMenuButtons_Checked_End_ColorSelected(ByVal sender As Object, ByVal e As FW.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labMenuButtons_Checked_End.ColorSelected

        UpdateMenuButtons(MenuButton_Colors.Checked_End, e.NewColor)

    End Sub

    Private Sub labMenuButtons_Border_ColorSelected(ByVal sender As Object, ByVal e As FW.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labMenuButtons_Border.ColorSelected

        UpdateMenuButtons(MenuButton_Colors.Border, e.NewColor)

    End Sub

    Private Sub labMenuButtons_Checked_Highlight_Border_ColorSelected(ByVal sender As Object, ByVal e As FW.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labMenuButtons_Checked_Highlight_Border.ColorSelected

        UpdateMenuButtons(MenuButton_Colors.Checked_Highlight_Border, e.NewColor)

    End Sub

    Private Sub labMenuButtons_Checked_Lowlight_Border_ColorSelected(ByVal sender As Object, ByVal e As FW.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labMenuButtons_Checked_Lowlight_Border.ColorSelected

        UpdateMenuButtons(MenuButton_Colors.Checked_Lowlight_Border, e.NewColor)

    End Sub

    ''' <summary>
    ''' The main window's background and the end colour of its header shadow take the same colour,
    ''' so the shadow gradient runs into the window background. Common.Forms.Main is used here
    ''' without a null check, unlike Jobs.
    ''' </summary>
    Private Sub labWindow_Main_Background_Base_ColorSelected(ByVal sender As Object, ByVal e As FW.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labWindow_Main_Background_Base.ColorSelected

        Common.Forms.Main.BackColor = e.NewColor
        Common.Forms.Main.graHeaderShadow.EndColor = e.NewColor

        AppSettings.Theme.Main_Window_Background_Base = e.NewColor

    End Sub

    ''' <summary>
    ''' Changes only the jobs window, which is checked for Nothing because it may not be open. The
    ''' main window keeps the base colour set by the handler above.
    ''' </summary>
    Private Sub labWindow_Other_Background_Base_ColorSelected(ByVal sender As Object, ByVal e As FW.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labWindow_Other_Background_Base.ColorSelected

        AppSettings.Theme.Window_Background_Base = e.NewColor

        If Not Common.Forms.Jobs Is Nothing Then

            Common.Forms.Jobs.BackColor = e.NewColor
            Common.Forms.Jobs.graHeaderShadow.EndColor = e.NewColor

        End If

    End Sub

    ''' <summary>
    ''' The main window's menu panel gradient takes its start colour here and its end colour in the
    ''' next handler.
    ''' </summary>
    Private Sub labWindow_Background_Start_ColorSelected(ByVal sender As Object, ByVal e As FW.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labWindow_Background_Start.ColorSelected

        Common.Forms.Main.graMenu.StartColor = e.NewColor
        AppSettings.Theme.Window_Background_Start = e.NewColor

    End Sub

    Private Sub labWindow_Background_End_ColorSelected(ByVal sender As Object, ByVal e As FW.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labWindow_Background_End.ColorSelected

        Common.Forms.Main.graMenu.EndColor = e.NewColor
        AppSettings.Theme.Window_Background_End = e.NewColor

    End Sub

    ''' <summary>
    ''' Banner colours go to the header gradient of the main window and, if it exists, of the jobs
    ''' window. The start, middle and end handlers follow the same pattern.
    ''' </summary>
    Private Sub labWindowBanners_Start_ColorSelected(ByVal sender As Object, ByVal e As FW.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labWindowBanners_Start.ColorSelected

        Common.Forms.Main.graHeader.StartColor = e.NewColor
        AppSettings.Theme.Banner_Start = e.NewColor

        If Not Common.Forms.Jobs Is Nothing Then Common.Forms.Jobs.graHeader.StartColor = e.NewColor

    End Sub

    Private Sub labWindowBanners_Middle_ColorSelected(ByVal sender As Object, ByVal e As FW.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labWindowBanners_Middle.ColorSelected

        Common.Forms.Main.graHeader.MiddleColor = e.NewColor
        AppSettings.Theme.Banner_Middle = e.NewColor

        If Not Common.Forms.Jobs Is Nothing Then Common.Forms.Jobs.graHeader.MiddleColor = e.NewColor

    End Sub

    Private Sub labWindowBanners_End_ColorSelected(ByVal sender As Object, ByVal e As FW.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs) Handles labWindowBanners_End.ColorSelected

        Common.Forms.Main.graHeader.EndColor = e.NewColor
        AppSettings.Theme.Banner_End = e.NewColor

        If Not Common.Forms.Jobs Is Nothing Then Common.Forms.Jobs.graHeader.EndColor = e.NewColor

    End Sub

    ''' <summary>
    ''' Stores the chosen direction in the theme, then maps it to a header angle: Vertical gives 0,
    ''' and Horizontal, ForwardDiagonal and BackwardDiagonal all give 90. The numeric angle handler
    ''' writes the same GradientAngle property, so the header shows whichever of the two was changed
    ''' last; the numeric box itself is not updated here.
    ''' </summary>
    Private Sub cboWindowBanners_GradientDirection_SelectedItemChanged(ByVal sender As Object, ByVal e As FW.Forms.Controls.ComboBoxEx.SelectedItemChangedEventArgs) Handles cboWindowBanners_GradientDirection.SelectedItemChanged

        ' Skipped while SetupGui selects the saved item, so opening the form or loading a theme
        ' does not overwrite the header angle.
        If userFired Then

            AppSettings.Theme.Banner_GradientDirection = DirectCast(DirectCast(e.NewItem, FW.Forms.Controls.ComboBoxEx.ComboBoxExBaseItem).Data, System.Drawing.Drawing2D.LinearGradientMode)
            Common.Forms.Main.graHeader.GradientAngle = If(AppSettings.Theme.Banner_GradientDirection = System.Drawing.Drawing2D.LinearGradientMode.Vertical, 0, 90)

            If Not Common.Forms.Jobs Is Nothing Then Common.Forms.Jobs.graHeader.GradientAngle = If(AppSettings.Theme.Banner_GradientDirection = System.Drawing.Drawing2D.LinearGradientMode.Vertical, 0, 90)

        End If

    End Sub

    ''' <summary>
    ''' Copies the spinner value, converted to Integer, into the theme and onto both header
    ''' gradients. For example, entering 45 sets Banner_GradientAngle to 45 and sets the main and
    ''' jobs headers to 45.
    ''' </summary>
    Private Sub numWindowBanners_GradientAngle_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numWindowBanners_GradientAngle.ValueChanged

        If userFired Then

            AppSettings.Theme.Banner_GradientAngle = CInt(numWindowBanners_GradientAngle.Value)

            Common.Forms.Main.graHeader.GradientAngle = AppSettings.Theme.Banner_GradientAngle
            If Not Common.Forms.Jobs Is Nothing Then Common.Forms.Jobs.graHeader.GradientAngle = AppSettings.Theme.Banner_GradientAngle

        End If

    End Sub

    ''' <summary>
    ''' Reads the chosen file as JSON into a Theme object. A Nothing result is reported as an
    ''' invalid file and leaves the current theme untouched.
    ''' </summary>
    Private Sub tbrMain_Load_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbrMain_Load.Click

        dlgOpen.Title = "Load an existing UI configuration..."
        dlgOpen.Filter = "FileSieve UI (*.fui)|*.fui|All Files (*.*)|*.*"

        If dlgOpen.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Dim loadedTheme As FS.Plugins.SettingsClasses.Theme = LoadJson(Of FS.Plugins.SettingsClasses.Theme)(dlgOpen.FileName, SerializerOptions.None)

            If Not loadedTheme Is Nothing Then

                ' The new theme must be stored in AppSettings before SetupGui and Apply run, since
                ' both read from AppSettings.Theme.
                AppSettings.Theme = loadedTheme

                SetupGui()

                ' Apply is called separately for the main window and for its menu panel, and then
                ' for the jobs window only if that window is open.
                FS.Main.Theming.Theme.Apply(Common.Forms.Main)
                FS.Main.Theming.Theme.Apply(Common.Forms.Main.graMenu)

                If Not Common.Forms.Jobs Is Nothing Then FS.Main.Theming.Theme.Apply(Common.Forms.Jobs)

            Else

                App.Message("There was an error loading the specified file; is it a valid FileSieve 'theme' file?", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "\t\", "|")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Saves the current theme as indented JSON. SaveAsJson returns a success flag and an error
    ''' text, and on failure the error text is shown to the user.
    ''' </summary>
    Private Sub tbrMain_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbrMain_Save.Click

        dlgSave.Title = "Save UI configuration to file..."
        dlgSave.Filter = "FileSieve UI (*.fui)|*.fui"

        If dlgSave.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Dim result As (success As Boolean, ex As String) = AppSettings.Theme.SaveAsJson(dlgSave.FileName, SerializerOptions.Indented)

            If result.success Then

                App.Message("The 'theme' has been successfully saved to the specified file.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\", "|")

            Else

                App.Message($"Error saving the 'theme' to the specified file:{vbNewLine}{vbNewLine}    {result.ex}", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Restores the default theme through Theming.Theme.Reset, then refreshes the editor controls
    ''' and repaints the open windows in the same order as after loading a file.
    ''' </summary>
    Private Sub tbrMain_Reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbrMain_Reset.Click

        FS.Main.Theming.Theme.Reset()

        SetupGui()

        FS.Main.Theming.Theme.Apply(Common.Forms.Main)
        FS.Main.Theming.Theme.Apply(Common.Forms.Main.graMenu)

        If Not Common.Forms.Jobs Is Nothing Then FS.Main.Theming.Theme.Apply(Common.Forms.Jobs)

    End Sub

    ''' <summary>
    ''' Copies the values of AppSettings.Theme into the editor's swatches, angle box and direction
    ''' combo. userFired is set False first and True at the end, so handlers that check it ignore
    ''' these programmatic changes.
    ''' </summary>
    Private Sub SetupGui()

        userFired = False

        With AppSettings.Theme

            ' The swatches fall into three groups, menu buttons, window backgrounds and banners,
            ' and each swatch is paired with the ColorSelected handler of the same name above.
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

            ' The value must lie between 0 and 360 (designer Maximum, default Minimum).
            ' NumericUpDown throws on anything outside that range, so a loaded angle is clamped.
            numWindowBanners_GradientAngle.Value = Math.Max(numWindowBanners_GradientAngle.Minimum, Math.Min(numWindowBanners_GradientAngle.Maximum, CDec(.Banner_GradientAngle)))
            ' Selects the combo item whose data equals the saved LinearGradientMode; that item's
            ' data is the value the direction handler later casts back.
            cboWindowBanners_GradientDirection.SelectItemByData(.Banner_GradientDirection, -1)

        End With

        userFired = True

    End Sub

    ''' <summary>
    ''' Writes one menu button colour to the theme, then to each FW.Forms.Controls.Button held
    ''' directly in the main window's menu panel. The first ElseIf chain picks the theme property
    ''' and the second picks the button property for the same enum member; for example,
    ''' Highlight_End sets Menu_Button_Highlight_End and each button's HighlightEndColor.
    ''' </summary>
    Private Sub UpdateMenuButtons(ByVal colorChanged As MenuButton_Colors, ByVal newColor As Color)

        ' Save to settings...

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

        ' Update GUI...

        For Each o As Object In Common.Forms.Main.graMenu.Controls

            If TypeOf o Is FW.Forms.Controls.Button Then

                With DirectCast(o, FW.Forms.Controls.Button)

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

End Class
End Namespace
