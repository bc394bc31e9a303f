' Copies colors from the settings' theme onto forms and button panels, and Reset puts default
' colors back into those settings. Every member reads Startup.AppSettings.Theme, so none of them
' can run before Main has assigned AppSettings. Apply only changes controls and Reset only changes
' settings, so a reset becomes visible only after Apply runs again.
Option Explicit On
Option Strict On
Imports System.Xml.Serialization
Imports FS.Main.Common
Imports FS.Plugins.SettingsClasses
Imports FW.Forms.Controls

Namespace Theming
''' <summary>
''' Gives the type a fixed XML type name for XmlSerializer.
''' </summary>
<XmlType("FS.Main.Theming.Theme")>
Class Theme

  ''' <summary>
  ''' Returns the same theme object that Apply and Reset read and write directly through
  ''' Startup.AppSettings.
  ''' </summary>
  Friend Shared ReadOnly Property Active As FS.Plugins.SettingsClasses.Theme
    Get
      Return Startup.AppSettings.Theme
    End Get
  End Property

  Friend Shared Sub Apply(ByVal form As Form)
    ' The main form gets its menu and header gradients through its own fields and then returns
    ' early, so the generic scan below never runs for it; its background uses
    ' Main_Window_Background_Base instead of Window_Background_Base.
    If TypeOf form Is Forms.Main Then
      Dim mainForm As Forms.Main = CType(form, Forms.Main)

      form.BackColor = Startup.AppSettings.Theme.Main_Window_Background_Base
      mainForm.graMenu.StartColor = Startup.AppSettings.Theme.Window_Background_Start
      mainForm.graMenu.EndColor = Startup.AppSettings.Theme.Window_Background_End

      mainForm.graHeader.StartColor = Startup.AppSettings.Theme.Banner_Start
      mainForm.graHeader.MiddleColor = Startup.AppSettings.Theme.Banner_Middle
      mainForm.graHeader.EndColor = Startup.AppSettings.Theme.Banner_End
      mainForm.graHeader.GradientAngle = Startup.AppSettings.Theme.Banner_GradientAngle
      Return
    End If

    form.BackColor = Startup.AppSettings.Theme.Window_Background_Base
    ' Only the form's direct children are visited; controls nested inside panels keep their
    ' colors.
    For Each ctl As Object In form.Controls
      If TypeOf ctl Is GradientPanel Then
        Dim panel As GradientPanel = CType(ctl, GradientPanel)
        ' A GradientPanel receives banner colors only when it is named "graHeader"; any other
        ' GradientPanel is left unchanged.
        If panel.Name = "graHeader" Then
          panel.StartColor = Startup.AppSettings.Theme.Banner_Start
          panel.MiddleColor = Startup.AppSettings.Theme.Banner_Middle
          panel.EndColor = Startup.AppSettings.Theme.Banner_End
          panel.GradientAngle = Startup.AppSettings.Theme.Banner_GradientAngle
        End If
      End If

      If TypeOf ctl Is SimpleGradientPanel Then
        Dim panel As SimpleGradientPanel = CType(ctl, SimpleGradientPanel)
        ' Only the end color is set, and it gets the same base color as the form's background
        ' above.
        panel.EndColor = Startup.AppSettings.Theme.Window_Background_Base
      End If
    Next ctl
  End Sub

  ''' <summary>
  ''' Applies menu-button colors to the buttons directly inside a panel; TryCast skips every child
  ''' that is not the framework Button.
  ''' </summary>
  Friend Shared Sub Apply(ByVal parentContainer As Panel)
    For Each ctl As Object In parentContainer.Controls
      Dim button As FW.Forms.Controls.Button = TryCast(ctl, FW.Forms.Controls.Button)
      If button Is Nothing Then Continue For

      button.NormalStartColor = Startup.AppSettings.Theme.Menu_Button_Normal_Start
      button.NormalEndColor = Startup.AppSettings.Theme.Menu_Button_Normal_End
      button.HighlightStartColor = Startup.AppSettings.Theme.Menu_Button_Highlight_Start
      button.HighlightEndColor = Startup.AppSettings.Theme.Menu_Button_Highlight_End
      button.CheckedStartColor = Startup.AppSettings.Theme.Menu_Button_Checked_Start
      button.CheckedEndColor = Startup.AppSettings.Theme.Menu_Button_Checked_End
      button.BorderColor = Startup.AppSettings.Theme.Menu_Button_Border
      button.CheckedHighlightBorderColor = Startup.AppSettings.Theme.Menu_Button_Checked_Highlight_Border
      button.CheckedLowlightBorderColor = Startup.AppSettings.Theme.Menu_Button_Checked_Lowlight_Border
      button.CheckedLowlightBorderColor = Startup.AppSettings.Theme.Menu_Button_Checked_Lowlight_Border
    Next ctl
  End Sub

  ''' <summary>
  ''' Checked colors reuse the highlight RGB values with alpha 128, about half of 255, so a checked
  ''' button shows a translucent version of the highlight.
  ''' </summary>
  Friend Shared Sub Reset()
    Startup.AppSettings.Theme.Main_Window_Background_Base = Color.FromArgb(230, 230, 230)
    Startup.AppSettings.Theme.Window_Background_Base = SystemColors.Control
    Startup.AppSettings.Theme.Window_Background_Start = Color.White
    Startup.AppSettings.Theme.Window_Background_End = Color.FromArgb(230, 230, 230)

    Startup.AppSettings.Theme.Menu_Button_Normal_Start = Color.Transparent
    Startup.AppSettings.Theme.Menu_Button_Normal_End = Color.Transparent
    Startup.AppSettings.Theme.Menu_Button_Highlight_Start = Color.FromArgb(245, 185, 60)
    Startup.AppSettings.Theme.Menu_Button_Highlight_End = Color.FromArgb(255, 241, 155)
    Startup.AppSettings.Theme.Menu_Button_Border = Color.FromArgb(214, 181, 100)
    Startup.AppSettings.Theme.Menu_Button_Checked_Start = Color.FromArgb(128, 245, 185, 60)
    Startup.AppSettings.Theme.Menu_Button_Checked_End = Color.FromArgb(128, 255, 241, 155)
    Startup.AppSettings.Theme.Menu_Button_Checked_Highlight_Border = Color.FromArgb(215, 155, 30)
    Startup.AppSettings.Theme.Menu_Button_Checked_Lowlight_Border = Color.FromArgb(245, 185, 60)

    Startup.AppSettings.Theme.Banner_Start = Color.Gainsboro
    Startup.AppSettings.Theme.Banner_Middle = SystemColors.Info
    Startup.AppSettings.Theme.Banner_End = Color.Gainsboro
    Startup.AppSettings.Theme.Banner_GradientAngle = 0
  End Sub

End Class
End Namespace
