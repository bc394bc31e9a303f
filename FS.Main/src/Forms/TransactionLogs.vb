' Transaction log window that, on load, registers with the application's form manager for saved
' location, window state and theming, then fills its profile list; on closing it clears the shared
' reference to itself.
Namespace Forms

    <System.Xml.Serialization.XmlType("FS.Main.Forms.TransactionLogs")> _
    Public Class TransactionLogs

        Public Sub New()

            ' This call is required by the Windows Form Designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.

        End Sub

        Private Sub TransactionLogs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
            Startup.App.Forms.Register(Me, FW.AppFramework.AppForms.RegisterFormOptions.MetricsLocation Or FW.AppFramework.AppForms.RegisterFormOptions.MetricsState Or FW.AppFramework.AppForms.RegisterFormOptions.Theming)
            PopulateProfiles()
        End Sub

        Private Sub TransactionLogs_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
            ' Dropping the shared reference once the form closes keeps Common.Forms from pointing
            ' at a closed window.
            Common.Forms.TransactionLogs = Nothing
        End Sub

        Private Sub PopulateProfiles()
            With Me.cboProfiles
                .BeginUpdate()
                .Items.Clear()
                .EndUpdate()
            End With
        End Sub

    End Class

End Namespace
