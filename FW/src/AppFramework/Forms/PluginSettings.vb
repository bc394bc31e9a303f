
' Form that stores the plugin it is constructed with and, when it loads, sets up the default
' buttons of its footer control.
Namespace AppFramework.Forms
Friend Class PluginSettings

    Private plugin As Plugins.Plugin
    Public Sub New(plugin As Plugins.Plugin)
        MyBase.New()
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.plugin = plugin
    End Sub
    Private Sub PluginSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        graFooter.SetupDefaultButtons()
    End Sub

    Private Sub PluginSettings_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub
End Class
End Namespace
