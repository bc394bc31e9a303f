' Holds one Job that runs a Profile and mirrors its status into a WinForms ListView row.
' Initialize builds the row, with the name as its text and a status subitem, and tags it with the
' Job. Later Status assignments post an update to the list's thread through BeginInvoke, but only
' once Initialize has created the row. Guid, ProfileGuid and IsEnabled carry no ignore attributes,
' while the Profile object, status, validity and row are excluded from XML and JSON, so after
' loading, ProfileGuid is the only link back to a Profile.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports FW.ExtensionMethods
Imports Newtonsoft.Json
Imports System.Xml.Serialization
Imports System.Drawing

<XmlType("FS.Plugins.Job")> _
Public Class Job

#Region "Properties"
    Private _Guid As String = ""

    ''' <summary>The identifier that uniquely identifies the Job.</summary>
    <Category("Behavior")> _
    <Description("The identifier that uniquely identifies the Job.")> _
    <Browsable(True)> _
    <DefaultValue("")> _
    Public Property Guid As String
        Get
            Return _Guid
        End Get
        Set(ByVal value As String)
            _Guid = value
        End Set
    End Property

    Private _ProfileGuid As String = ""

    ''' <summary>The unique identifier for the Profile the Job will process when executed.</summary>
    <Category("Behavior")> _
    <Description("The unique identifier for the Profile the Job will process when executed.")> _
    <Browsable(True)> _
    <DefaultValue("")> _
    Public Property ProfileGuid As String
        Get
            Return _ProfileGuid
        End Get
        Set(ByVal value As String)
            _ProfileGuid = value
        End Set
    End Property

    <JsonIgnore()> _
    <XmlIgnore()> _
    Private _profile As Plugins.Profile
    ''' <summary>The Profile the Job will process when executed.</summary>
    <Category("Behavior")> _
    <Description("The Profile the Job will process when executed.")> _
    <Browsable(True)> _
    <DefaultValue("")> _
    <JsonIgnore()> _
    <XmlIgnore()> _
    Public Property Profile As Plugins.Profile
        Get
            Return _profile
        End Get
        Set(ByVal value As Plugins.Profile)
            _profile = value
            ' Keeps ProfileGuid in step with the object; assigning Nothing leaves ProfileGuid as
            ' Nothing rather than the empty-string default.
            _ProfileGuid = _profile?.Guid
        End Set
    End Property

    Private _IsEnabled As Boolean = True
    ''' <summary>Determines whether the Job is enabled and should be displayed within any pickable Jobs lists. Default: True</summary>
    <Category("Behavior")> _
    <Description("Determines whether the Job is enabled and should be displayed within any pickable Jobs lists. Default: True")> _
    <Browsable(True)> _
    <DefaultValue(True)> _
    Public Property IsEnabled As Boolean
        Get
            Return _IsEnabled
        End Get
        Set(ByVal value As Boolean)
            _IsEnabled = value
        End Set
    End Property

    Private _IsValid As Boolean
    ''' <summary>Determines whether the Profile is valid from its last processing.</summary>
    <Category("Behavior")> _
    <Description("Determines whether the Profile is valid from its last processing.")> _
    <Browsable(True)> _
    <DefaultValue(False)> _
    <JsonIgnore()> _
    <XmlIgnore()> _
    Public Property IsValid As Boolean
        Get
            Return _IsValid
        End Get
        Set(ByVal value As Boolean)
            _IsValid = value
        End Set
    End Property

    Private _status As String = ""
    ''' <summary>The status of the Job.</summary>
    <Category("Behavior")> _
    <Description("The status of the Job.")> _
    <Browsable(True)> _
    <DefaultValue("")> _
    <JsonIgnore()> _
    <XmlIgnore()> _
    Public Property Status As String
        Get
            Return _status
        End Get
        Set(ByVal value As String)
            _status = value

            ' No row exists until Initialize runs, so a status set before then only updates the
            ' field, and Initialize shows it later.
            If _ListViewItem IsNot Nothing Then
                If _ListViewItem.ListView.IsAvailable Then
                    ' BeginInvoke queues the update on the ListView's thread without blocking the
                    ' caller, so Status can be assigned from another thread.
                    _ListViewItem.ListView.BeginInvoke(New SetListViewItemTextDelegate(AddressOf SetListViewItemText), New Object() {_ListViewItem, _status})
                End If
            End If
        End Set
    End Property

    Private _ListViewItem As ListViewItem
    <JsonIgnore()> _
    <XmlIgnore()> _
    Public ReadOnly Property ListViewItem As ListViewItem
        Get
            Return _ListViewItem
        End Get
    End Property

#End Region

#Region "Initialize"
    Private Delegate Sub SetListViewItemTextDelegate(ByVal item As ListViewItem, ByVal status As String)

    ''' <summary>
    ''' Each constructor assigns a fresh GUID; setting the Profile through the property also fills
    ''' ProfileGuid.
    ''' </summary>
    Public Sub New(ByVal profile As Plugins.Profile)
        _Guid = System.Guid.NewGuid().ToString()
        Me.Profile = profile
    End Sub

    Public Sub New()
        _Guid = System.Guid.NewGuid().ToString()
    End Sub

    ''' <summary>
    ''' Builds the row once and returns that same instance on later calls, refreshing its name and
    ''' status text each time. Checked is taken from IsEnabled only when the row is first built.
    ''' Example: with no Profile and an empty status the row reads "-" and "Waiting.".
    ''' </summary>
    Public Function Initialize() As ListViewItem
        If _ListViewItem Is Nothing Then
            _ListViewItem = New ListViewItem(If(_profile IsNot Nothing, _profile.Name, "-")) With _
            {
                .Checked = _IsEnabled,
                .Tag = Me
            }
            ' This subitem becomes SubItems(1), which both this method and SetListViewItemText
            ' index.
            _ListViewItem.SubItems.Add(_status)
        End If

        _ListViewItem.Text = If(_profile IsNot Nothing, _profile.Name, "-")
        _ListViewItem.SubItems(1).Text = If(_status.IsNotEmpty, _status, "Waiting.")

        Return _ListViewItem
    End Function

    ''' <summary>
    ''' Reached through the Status setter on the ListView's thread. It writes the current _status
    ''' field into the status column, then refreshes the list while IsAvailable holds.
    ''' </summary>
    Private Sub SetListViewItemText(ByVal item As ListViewItem, ByVal status As String)
        item.SubItems(1).Text = _status

        If item.ListView.IsAvailable Then
            item.ListView.Refresh()
        End If
    End Sub
#End Region
End Class
