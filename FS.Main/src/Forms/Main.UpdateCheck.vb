' Handles the main form's introduction link for checking updates: it awaits the app's update check
' and, unless the check reports a new version, tells the user that no update is required.
Imports VellaZa.Xml
Imports FS.Main.My.Resources
Imports FS.SMS
Imports FS.Elevation
Imports FS.Themes
Imports FS.Plugins
Imports FS.Errors
Imports FS.Events
Imports FS.Utilities
Imports System.Windows.Forms
Imports FS.Forms
Imports FS.Events.EventManager
Imports System.Resources
Imports System.Windows.Forms.ListView
Imports System.Windows.Forms.ToolStripStatusLabel
Imports FW.Bases.Types
Imports FW.Bases.Types.Appearance
Imports FW.Bases.Events
Imports FW.Controls.General
Imports FW.AppFramework.Firewall
Imports FW.AppFramework.Updates
Imports FW.LocalStorage
Imports FW.Bases.ComponentModel
Imports FW.Data.DbFactory
Imports FW.Bases.Operations
Imports FW.AppFramework.Nodes

Namespace Forms
Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "Generic Event Handlers"

    ''' <summary>
    ''' Because this is an Async Sub, the form stays responsive during the await and the handler
    ''' resumes on the UI thread.
    ''' </summary>
    Private Async Sub lnkIntroduction_CheckForUpdate_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkIntroduction_CheckForUpdate.LinkClicked
        Select Case (Await App.Updates.Check()) ' Run update check against settings server.
            ' This branch is empty, so the handler shows nothing when a new version is found.
            Case UpdateChecker.CheckResult.NewVersionAvailable ' There is a new update version available for download.
            ' Every result other than a new version leads to the message below, not only an
            ' explicit up-to-date result.
            Case Else
                ' The caption is built from App.Settings.About.Version, so a version of 2.1 gives
                ' "FileSieve 2.1".
                App.Message("You are currently using the latest version.|No update is required.", String.Format("FileSieve {0}", App.Settings.About.Version), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, "\t\", "|")
        End Select
    End Sub

#End Region

End Class
End Namespace
