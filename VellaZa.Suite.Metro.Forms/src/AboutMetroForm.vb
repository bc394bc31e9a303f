''' <summary>
''' Shows an About dialog built from an AppProxyAbout object, which the caller fills in and passes
''' to the constructor. All the display work happens in the Load handler, so the proxy's values must
''' be set before the form is shown. Load copies the title, scroll text, disclaimer, version and
''' release date into labels, and mirrors the main form's TopMost setting. It uses Logo256 as a
''' faint watermark and falls back to a built-in resource image. It then maps the first six entries
''' of Links onto six fixed link labels, and each label keeps its URL in Tag for the click handler
''' to open in the default browser.
''' </summary>
Public Class AboutMetroForm

#Region "Local Classes"

    ''' <summary>
    ''' Holds everything the dialog displays; the form only reads it during Load, so changes made
    ''' after the form has loaded are not picked up.
    ''' </summary>
    Public Class AppProxyAbout
        Public Property AppName As String = ""
        Public Property MainForm As Form
        <System.ComponentModel.Category("")>
        <System.ComponentModel.DefaultValue("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property Title As String = ""
        <System.ComponentModel.Category("")>
        <System.ComponentModel.DefaultValue("Application information and links...")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property TitleBody As String = "Application information and links..."
        <System.ComponentModel.Category("")>
        <System.ComponentModel.DefaultValue(GetType(Image), Nothing)>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property Logo48 As Image
        <System.ComponentModel.Category("")>
        <System.ComponentModel.DefaultValue(GetType(Image), Nothing)>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property Logo256 As Image
        <System.ComponentModel.Category("")>
        <System.ComponentModel.DefaultValue("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property Version As String = ""
        <System.ComponentModel.Category("")>
        <System.ComponentModel.DefaultValue(GetType(DateTime), Nothing)>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property ReleaseDate As DateTime
        <System.ComponentModel.Category("")>
        <System.ComponentModel.DefaultValue("")>
        <System.ComponentModel.Description("The text to display within the scroller part of the About form.")>
        <System.ComponentModel.Browsable(True)>
        Public Property ScrollText As String = ""
        <System.ComponentModel.Category("")>
        <System.ComponentModel.DefaultValue("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property Message As String = ""
        <System.ComponentModel.Category("")>
        <System.ComponentModel.DefaultValue("The software provided is provided 'as is' without any express or implied warranty of any kind. Under no circumstances will Sam Sample be held liable for any direct, indirect, incidental, special, exemplary or consequential damages.")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property Disclaimer As String = "The software provided is provided 'as is' without any express or implied warranty of any kind. Under no circumstances will Sam Sample be held liable for any direct, indirect, incidental, special, exemplary or consequential damages."
        ''' <summary>
        ''' Starts as an empty list, so PopulateLinks can read Count without a null check; only the
        ''' first six entries are ever displayed.
        ''' </summary>
        Public Property Links As New List(Of AboutLinkProxy)

    End Class

    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    Public Class AboutLinkProxy
        ''' <summary>
        ''' Describes one link; it appears on the form only if both Text and Url are non-empty.
        ''' </summary>
        Public Sub New(text As String, url As String, toolTip As String)
            Me.Text = text
            Me.Url = url
            Me.ToolTip = toolTip
        End Sub
        Public Property Text As String = ""
        Public Property Url As String = ""
        Public Property ToolTip As String = ""

        ''' <summary>
        ''' Returns the type's default name when Text is empty, so a list of these still shows
        ''' something for untitled entries.
        ''' </summary>
        Public Overrides Function ToString() As String
            If Me.Text.IsNotEmpty Then
                Return Me.Text
            Else
                Return MyBase.ToString()
            End If
        End Function

    End Class

#End Region

#Region "Local Declarations"

    ''' <summary>
    ''' Stored by the constructor and read by the Load handler, PopulateLinks and SetLink.
    ''' </summary>
    Private appProxy As AppProxyAbout

#End Region

#Region "Constructor"

    Public Sub New(appProxy As AppProxyAbout)
        InitializeComponent()
        Me.appProxy = appProxy
    End Sub

#End Region

#Region "Form Methods"

    Private Sub AboutMetroForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Matches the main form's TopMost setting, so the dialog is not hidden behind an
        ' always-on-top main window; with no proxy or no main form it stays False.
        TopMost = (appProxy IsNot Nothing AndAlso appProxy.MainForm IsNot Nothing AndAlso appProxy.MainForm.TopMost)

        '  Set the form title so can appear in the titlebar
        Me.Text = appProxy.Title

        '  Pass the form the text to scroll
        labBlurb.Text = appProxy.ScrollText

        '  Pass the disclaimer through if it has been provided
        labDisclaimer.Text = appProxy.Disclaimer

        '  Set the version details
        labVersion_Value.Text = appProxy.Version

        '  If the release date has been provided then show the release date
        labReleased.Visible = appProxy.ReleaseDate.Year > 2000
        ' Visibility follows the Year > 2000 test above. An unset DateTime has year 1, so both
        ' labels are hidden; a 2015 date shows them. The date text is assigned either way.
        labReleased_Value.Visible = labReleased.Visible
        labReleased_Value.Text = appProxy.ReleaseDate.ToReadableDate

        '  Indicate what platform this new release was built for
        labTarget_Value.Text = "x86"
        ' The platform label is fixed at x86 whatever the proxy says.
        ToolTip.SetToolTip(labTarget_Value, "This build of the software has been specifically optimised for 32-BIT computers")

        '  Set the background image opacity
        Me.WatermarkImageOpacity = 0.2F

        '  Set the background image
        Me.WatermarkImage = If(appProxy.Logo256 IsNot Nothing, appProxy.Logo256, My.Resources.about)

        '  Set and enable the related optional links
        PopulateLinks()

    End Sub

    Private Sub AboutMetroForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub AboutMetroForm_WindowActivityChanged(sender As Object, e As MetroForm.WindowActivityChangedEventArgs) Handles Me.WindowActivityChanged
    End Sub

    ''' <summary>
    ''' If the target in Tag cannot be started, this copies it to the clipboard so the user can
    ''' paste it instead of losing it.
    ''' </summary>
    Private Sub lnkLinks_Link_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Dim lnkLink As LinkLabel = CType(sender, LinkLabel)
        If Not CStr(lnkLink.Tag).IsEmpty Then
            Try
                Process.Start(CStr(lnkLink.Tag))
            Catch ex As Exception
                Clipboard.SetText(CStr(lnkLink.Tag), TextDataFormat.Text)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shared by all six link labels, it reads the URL that SetLink stored in Tag. An empty Tag
    ''' does nothing, and a failed launch shows the URL in a message box.
    ''' </summary>
    Private Sub lnkLink_Click(sender As Object, e As EventArgs) Handles lnkLinks1.Click, lnkLinks2.Click, lnkLinks3.Click, lnkLinks4.Click, lnkLinks5.Click, lnkLinks6.Click
        Dim clickedLink As LinkLabel = CType(sender, LinkLabel)
        Dim url As String = CStr(clickedLink.Tag)
        If Not url.IsEmpty Then
            Try
                Process.Start(url)
            Catch ex As Exception
                MessageBox.Show("There was a problem launching the system's default browser. Please enter the below URL into a browser to visit it." +
                                vbCrLf + vbCrLf + "  Url: " + url, "View Website", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Each label is filled from the list position matching its number, or from Nothing when the
    ''' list is shorter. With two links, labels 1 and 2 are set and labels 3 to 6 are hidden. Extra
    ''' entries beyond six are ignored.
    ''' </summary>
    Private Sub PopulateLinks()
        Dim anyLinkShown As Boolean
        If SetLink(lnkLinks1, If(appProxy.Links.Count >= 1, appProxy.Links(0), Nothing)) Then anyLinkShown = True
        If SetLink(lnkLinks2, If(appProxy.Links.Count >= 2, appProxy.Links(1), Nothing)) Then anyLinkShown = True
        If SetLink(lnkLinks3, If(appProxy.Links.Count >= 3, appProxy.Links(2), Nothing)) Then anyLinkShown = True
        If SetLink(lnkLinks4, If(appProxy.Links.Count >= 4, appProxy.Links(3), Nothing)) Then anyLinkShown = True
        If SetLink(lnkLinks5, If(appProxy.Links.Count >= 5, appProxy.Links(4), Nothing)) Then anyLinkShown = True
        If SetLink(lnkLinks6, If(appProxy.Links.Count >= 6, appProxy.Links(5), Nothing)) Then anyLinkShown = True
        ' The Links heading is shown only when at least one label passed the check in SetLink.
        labLinks.Visible = anyLinkShown
    End Sub

    ''' <summary>
    ''' Writes the link's text and URL into the label, clearing both to empty for Nothing. It
    ''' reports whether the label ended up visible so that PopulateLinks can decide on the heading.
    ''' </summary>
    Private Function SetLink(lnkLabel As LinkLabel, link As AboutLinkProxy) As Boolean
        lnkLabel.Text = If(link IsNot Nothing, link.Text, "")
        lnkLabel.Tag = If(link IsNot Nothing, link.Url, "")
        If link IsNot Nothing AndAlso link.ToolTip.IsNotEmpty Then ToolTip.SetToolTip(lnkLabel, link.ToolTip)
        ' Text and Url must both be non-empty; a link with a URL but no text would give an
        ' invisible clickable label, so it is hidden instead.
        Dim isShown As Boolean = link IsNot Nothing AndAlso link.Text.IsNotEmpty AndAlso link.Url.IsNotEmpty
        lnkLabel.Visible = isShown
        Return isShown
    End Function

#End Region

End Class
