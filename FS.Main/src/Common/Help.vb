' Gives the rest of the program one place to open help pages and the purchase page in the browser.
' Each help address is a compile-time constant made by appending a relative page to a single base
' path, and some also add an in-page fragment after #, so changing BASE_PATH moves them all. Show
' falls back to that base path when it is given nothing. The XmlType attributes fix the type names
' XmlSerializer uses for these classes, whatever their CLR namespace.
Imports FW.ExtensionMethods

Namespace Common


    <Xml.Serialization.XmlType("FS.Main.Common.Help")> _
    Friend NotInheritable Class Help


#Region "Shortcut Methods"

        ''' <summary>
        ''' Callers normally pass one of the Locations constants; any other string goes to the
        ''' browser launcher unchanged.
        ''' </summary>
        Friend Shared Sub Show(Optional location As String = Nothing)
            ' A missing or blank location opens the documentation home page, so the browser is
            ' never launched with nothing.
            If location.IsEmpty(True) Then location = Help.Locations.BASE_PATH
            FW.Shell.LaunchBrowser(location)
        End Sub

        Friend Shared Sub Purchase()
            ' The purchase address is not among the Locations constants; it is looked up under
            ' this key in the application's custom web locations.
            Startup.App.Locations.Web.Custom("Application-Purchase").LaunchInBrowser()
        End Sub

#End Region


        <Xml.Serialization.XmlType("FS.Main.Common.Help.Locations")> _
        Public Class Locations


            ''' <summary>
            ''' Must end with a slash, because each constant below is appended with no separator,
            ''' e.g. base path plus usage/regex-tester.
            ''' </summary>
            Friend Const BASE_PATH As String = "https://product.example/documentation/"

            Friend Const Form_OverwriteRules As String = Help.Locations.BASE_PATH & "usage/overwrite-rules-editor"
            Friend Const Form_Methods As String = Help.Locations.BASE_PATH & "usage/methods-window"
            Friend Const Form_Modifiers As String = Help.Locations.BASE_PATH & "usage/modifiers-window"
            Friend Const Form_Triggers As String = Help.Locations.BASE_PATH & "usage/triggers-window"
            Friend Const Form_PluginDetails As String = Help.Locations.BASE_PATH & "usage/plugin-details"
            Friend Const Form_ProfileManager As String = Help.Locations.BASE_PATH & "usage/profile-manager"
            Friend Const Form_Destinations As String = Help.Locations.BASE_PATH & "usage/destination-window"
            Friend Const Form_RegExTester As String = Help.Locations.BASE_PATH & "usage/regex-tester"
            Friend Const Form_Settings As String = Help.Locations.BASE_PATH & "usage/settings-window"
            Friend Const Form_Simulation As String = Help.Locations.BASE_PATH & "usage/simulation-window"
            Friend Const Form_SourceItemEditor As String = Help.Locations.BASE_PATH & "usage/source-item-editor"
            ''' <summary>
            ''' The part after # selects a section within the editor's page rather than a separate
            ''' page.
            ''' </summary>
            Friend Const Form_SourceItemEditor_Advanced_Other As String = Help.Locations.BASE_PATH & "usage/source-item-editor#advanced_other"
            Friend Const Form_Jobs As String = Help.Locations.BASE_PATH & "usage/jobs-window"
            Friend Const Form_InvalidFilenameEditor As String = Help.Locations.BASE_PATH & "usage/invalid-filename-editor"

            Friend Const App_PortableMode As String = Help.Locations.BASE_PATH & "usage/commandline#appcore_portable"

            Friend Const Info_Contact As String = Help.Locations.BASE_PATH & "contact"

            ''' <summary>
            ''' Step 0 is the page itself; steps 1 to 5 are anchors within that same page.
            ''' </summary>
            Friend Const Section_Step0_Introduction As String = Help.Locations.BASE_PATH & "usage/main-window"
            Friend Const Section_Step1_SourceItems As String = Help.Locations.BASE_PATH & "usage/main-window#step1"
            Friend Const Section_Step2_Destination As String = Help.Locations.BASE_PATH & "usage/main-window#step2"
            Friend Const Section_Step3_Options As String = Help.Locations.BASE_PATH & "usage/main-window#step3"
            Friend Const Section_Step4_Review As String = Help.Locations.BASE_PATH & "usage/main-window#step4"
            Friend Const Section_Step5_Processing As String = Help.Locations.BASE_PATH & "usage/main-window#step5"


        End Class


    End Class


End Namespace
