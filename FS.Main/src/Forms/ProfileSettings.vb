' Dialog that edits a profile's pre-scan thread count. On load it fills the combo with "Automatic"
' (data 0) and counts 1 to the feature maximum, applies the theme, then reassigns Profile so the
' setter sets the title and selection. Button2 writes the selection into the profile and closes
' with OK; Button1 closes with Cancel without writing.
Imports FS.Plugins

Namespace Forms
<System.Xml.Serialization.XmlTypeAttribute("FS.Main.Forms.ProfileSettings")> _
Friend Class ProfileSettings

    Private _profile As Profile

    Public Sub New(profile As Profile)
        InitializeComponent()
        _profile = profile
    End Sub

    Friend Property Profile As Profile
        Get
            Return _profile
        End Get
        Set(value As Profile)
            _profile = value
            Me.Text = $"Profile: {If(_profile Is Nothing, "- none -", _profile.Name)}"
            ' A null profile selects the item with data 0, the Automatic entry added at load.
            cboPreScanThreads.SelectItemByData(If(_profile Is Nothing, 0, _profile.PreScanThreads), 0)
        End Set
    End Property

    Private Sub ProfileSettings_Load(sender As Object, e As EventArgs) Handles Me.Load
        With cboPreScanThreads
            .BeginUpdate()
            .Items.Clear()
            .Items.Add(0, "Automatic")
            For i As Integer = 1 To Common.Features.MaximumPreScanThreads
                .Items.Add(i, i.ToString)
            Next
            .EndUpdate()
        End With

        'theme
        Theming.Theme.Apply(Me)

        'load GUI
        Profile = _profile
    End Sub

    Private Sub graFooter_Button2Clicked(sender As Object, e As EventArgs) Handles graFooter.Button2Clicked
        'update _profile
        GuiToSettings()

        'complete OK
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub graFooter_Button1Clicked(sender As Object, e As EventArgs) Handles graFooter.Button1Clicked
        'complete cancel
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub GuiToSettings()
        ' Only the OK path calls this, so Cancel leaves the profile unchanged.
        Profile.PreScanThreads = DirectCast(cboPreScanThreads.SelectedItemData, Integer)
    End Sub

End Class
End Namespace
