Option Compare Text

Imports System.Security.Principal
Imports VellaZa.Pique.Utilities
Imports VellaZa.Pique.Network

''' <summary>
''' Crash-report dialog. It reads the error and settings from PiqueHandler and writes
''' SystemInformation back to it, so the text sent later matches what was shown.
''' </summary>
Public Class ExceptionDetails
    Private _PiqueHandler As PiqueExceptionHandler
    ''' <summary>
    ''' Sent as the pv field of the submitted report.
    ''' </summary>
    Private PiqueVersion As String = "100"

    ''' <summary>
    ''' The pique exception handler class this form can hook into.
    ''' </summary>
    Public Property PiqueHandler() As PiqueExceptionHandler
        Get
            Return _PiqueHandler
        End Get
        Set(ByVal value As PiqueExceptionHandler)
            _PiqueHandler = value
        End Set
    End Property

    ''' <summary>
    ''' New instance of the ExceptionDetails window with a reference to a PiqueExceptionHandler class.
    ''' </summary>
    Public Sub New(ByVal handler As PiqueExceptionHandler)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        PiqueHandler = handler
    End Sub

    ''' <summary>
    ''' Perform any set up before showing the form to the user.
    ''' </summary>
    Private Sub Exception_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim exReport As String = ""
        Dim otherInformation As String = "None."
        Dim applicationName As String = ""
        Dim applicationCompany As String = ""

        If PiqueHandler IsNot Nothing Then
            ' An empty SubmissionURL turns off reporting: the checkbox is disabled, the privacy
            ' link is hidden, and comments are cleared and made read-only.
            Me.chkReportError.Enabled = PiqueHandler.SubmissionURL.Length > 0
            Me.lnkWhatIsSent.Visible = PiqueHandler.SubmissionURL.Length > 0
            Me.picWhatIsSent.Visible = PiqueHandler.SubmissionURL.Length > 0
            If PiqueHandler.SubmissionURL.Length = 0 Then Me.txtComments.Clear()

            Me.txtComments.ReadOnly = PiqueHandler.SubmissionURL.Length = 0

            If PiqueHandler.OtherInformation.Length > 0 Then otherInformation = PiqueHandler.OtherInformation

            applicationName = PiqueHandler.ApplicationName
            applicationCompany = PiqueHandler.ApplicationCompany
        End If

        ' Set the description to the user
        exReport = "An error seems to have occurred within " & applicationName & ". Below is information "
        exReport &= "on what happened; please send this information to us at " & applicationCompany & " so "
        exReport &= "we can try to prevent this happening in the future. Please accept our apologies for this inconvience."
        Me.labBody.Text = exReport

        '  Set a couple of presets
        Me.chkReportError.Checked = PiqueHandler.PrecheckSubmitError
        ' Only ExitImmediately selects Exit. Any other default leaves the designer's Continue
        ' option checked.
        Me.optActionExit.Checked = PiqueHandler.DefaultAction = Enumerations.Action.ExitImmediately

        ' Get the exception message
        exReport = "EXCEPTION MESSAGE" & vbNewLine
        ' The Windows Forms thread exception wins. The AppDomain exception is used only when the
        ' first is absent.
        If PiqueHandler.ThreadException IsNot Nothing AndAlso PiqueHandler.ThreadException.Exception IsNot Nothing Then
            exReport &= "   " & PiqueHandler.ThreadException.Exception.Message & vbNewLine & vbNewLine
        Else
            If PiqueHandler.ThreadExceptionAppDomain IsNot Nothing Then
                exReport &= "   " & PiqueHandler.ThreadExceptionAppDomain.Message & vbNewLine & vbNewLine
            Else
                exReport &= "   Could not obtain exception message." & vbNewLine & vbNewLine
            End If
        End If

        ' Get the source details
        Dim exSource As String = ""
        Dim exTargetSite As String = ""
        Dim exStackTrace As String = ""

        If PiqueHandler.ThreadException IsNot Nothing Then
            If PiqueHandler.ThreadException.Exception IsNot Nothing Then
                ' Only one level of inner exception is examined. When it exists, its source,
                ' target site and stack replace the outer ones.
                If PiqueHandler.ThreadException.Exception.InnerException IsNot Nothing Then
                    exReport &= "INNER EXCEPTION MESSAGE" & vbNewLine
                    exReport &= "   " & PiqueHandler.ThreadException.Exception.InnerException.Message & vbNewLine & vbNewLine

                    exSource = PiqueHandler.ThreadException.Exception.InnerException.Source
                    exTargetSite = PiqueHandler.ThreadException.Exception.InnerException.TargetSite.Name
                    exStackTrace = PiqueHandler.ThreadException.Exception.InnerException.StackTrace
                Else
                    exSource = PiqueHandler.ThreadException.Exception.Source
                    exTargetSite = PiqueHandler.ThreadException.Exception.TargetSite.Name
                    exStackTrace = PiqueHandler.ThreadException.Exception.StackTrace
                End If
            End If
        Else
            If PiqueHandler.ThreadExceptionAppDomain IsNot Nothing Then
                If PiqueHandler.ThreadExceptionAppDomain.InnerException IsNot Nothing Then
                    exReport &= "INNER EXCEPTION MESSAGE" & vbNewLine
                    exReport &= "   " & PiqueHandler.ThreadExceptionAppDomain.InnerException.Message & vbNewLine & vbNewLine

                    exSource = PiqueHandler.ThreadExceptionAppDomain.InnerException.Source
                    exTargetSite = PiqueHandler.ThreadExceptionAppDomain.InnerException.TargetSite.Name
                    exStackTrace = PiqueHandler.ThreadExceptionAppDomain.InnerException.StackTrace
                Else
                    exSource = PiqueHandler.ThreadExceptionAppDomain.Source
                    exTargetSite = PiqueHandler.ThreadExceptionAppDomain.TargetSite.Name
                    exStackTrace = PiqueHandler.ThreadExceptionAppDomain.StackTrace
                End If
            End If
        End If

        ' Add the technical information to the report
        exReport &= "EXCEPTION INFORMATION" & vbNewLine
        exReport &= "   Source: " & exSource & vbNewLine
        exReport &= "   TargetSite: " & exTargetSite & vbNewLine & vbNewLine
        exReport &= "EXCEPTION STACKTRACE" & vbNewLine
        exReport &= exStackTrace & vbNewLine & vbNewLine

        ' Add other information to the report
        exReport &= "OTHER INFORMATION" & vbNewLine
        exReport &= "   " & otherInformation & vbNewLine & vbNewLine

        ' And the system's information
        exReport &= "SYSTEM INFORMATION" & vbNewLine

        ' Stays "Unknown" if the identity or role lookup throws.
        Dim nlAsAdministrator As String = "Unknown"

        Try
            Dim nlIdentity As WindowsIdentity = WindowsIdentity.GetCurrent()
            Dim nlPrincipal As New WindowsPrincipal(nlIdentity)

            If nlPrincipal.IsInRole(WindowsBuiltInRole.Administrator) Then
                nlAsAdministrator = "Yes"
            Else
                nlAsAdministrator = "No"
            End If
        Catch ex As Exception
        End Try

        ' Built here, in Load, because SendReport reads this same text. Changing the order would
        ' send an empty or stale block.
        PiqueHandler.SystemInformation = "   Windows: " & System.Environment.OSVersion.ToString & vbNewLine
        PiqueHandler.SystemInformation &= "   UI Culture: " & System.Globalization.CultureInfo.CurrentCulture.EnglishName & vbNewLine
        PiqueHandler.SystemInformation &= "   Screen Dimensions: " & My.Computer.Screen.Bounds.Width.ToString & "x" & My.Computer.Screen.Bounds.Height.ToString & "x" & My.Computer.Screen.BitsPerPixel.ToString & vbNewLine
        PiqueHandler.SystemInformation &= "   Application Uptime: " & PiqueHandler.ApplicationUptime.ToString & " seconds" & vbNewLine
        PiqueHandler.SystemInformation &= "   Is Administrator: " & nlAsAdministrator & vbNewLine
        PiqueHandler.SystemInformation &= "   CPU Count: " & System.Environment.ProcessorCount.ToString & " (" & My.Computer.Name & ")" & vbNewLine
        ' Integer division rounds down to whole MB, e.g. 8,589,934,592 bytes \ 1024 \ 1024 = 8192.
        ' The total adds 1, so it prints 8,193.
        PiqueHandler.SystemInformation &= "   Physical Memory: " & Format((My.Computer.Info.AvailablePhysicalMemory \ 1024) \ 1024, "###,###,###") & "MB of " & Format((My.Computer.Info.TotalPhysicalMemory \ 1024) \ 1024 + 1, "###,###,###") & "MB free" & vbNewLine
        PiqueHandler.SystemInformation &= "   Virtual Memory: " & Format((My.Computer.Info.AvailableVirtualMemory \ 1024) \ 1024, "###,###,###") & "MB of " & Format((My.Computer.Info.TotalVirtualMemory \ 1024) \ 1024 + 1, "###,###,###") & "MB free" & vbNewLine
        ' The "##0" pattern prints at least one digit. The "#" patterns above print nothing for
        ' zero.
        PiqueHandler.SystemInformation &= "   Working Set: " & Format((Environment.WorkingSet \ 1024) \ 1024 + 1, "###,###,##0") & "MB"

        exReport &= PiqueHandler.SystemInformation
        Me.txtReport.Text = exReport

        ' If a user invoked exception then don't show everything
        If PiqueHandler.ThreadException IsNot Nothing AndAlso
           PiqueHandler.ThreadException.Exception IsNot Nothing AndAlso
           PiqueHandler.ThreadException.Exception.Message.ToLowerInvariant = "user_invoked_exception" Then
            ' Option Compare Text makes this match case-insensitive as well. A self-raised test
            ' error can never be submitted.
            chkReportError.Checked = False
            chkReportError.Enabled = False
        End If

        '  Set a timer that's actually going to focus the comment box
        Me.tmrSetFocus.Enabled = True
    End Sub

    ''' <summary>
    ''' Handle keypresses
    ''' </summary>
    Private Sub txtComments_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtComments.KeyUp
        ' Escape closes without sending or exiting. F1 shows the privacy note; that handler
        ' ignores its event args, so Nothing is passed.
        Select Case e.KeyCode
            ' Exit point for ESC
            Case Keys.Escape
                Me.Close()
            Case Keys.F1
                lnkWhatIsSent_LinkClicked(sender, Nothing)
        End Select
    End Sub

    ''' <summary>
    ''' Click handler for the okay button.
    ''' </summary>
    Private Sub cmdOkay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOkay.Click
        '
        ' Ensure the email address if valid
        '
        If chkReportError.Checked AndAlso txtEmail.TextLength > 0 AndAlso txtEmail.Text.Contains("@") = False Then
            ' Runs only when reporting with a non-empty address; an empty address is allowed. The
            ' only check is for an "@".
            MessageBox.Show("The entered email address does not appear to be valid.", "Send Report", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            tabMain.SelectedTab = pagFeedback
            txtEmail.SelectionStart = 0
            txtEmail.SelectionLength = txtEmail.TextLength
            txtEmail.Focus()
            Exit Sub
        End If

        If chkReportError.Checked Then ' Send Report
            ' SendReport is modal and returns before the exit choice is applied, so the user sees
            ' the result first.
            SendReport()
        End If

        If optActionExit.Checked Then ' Exit
            Application.Exit()
        End If

        Me.Close()
    End Sub

    Private Sub lnkWhatIsSent_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWhatIsSent.LinkClicked
        MessageBox.Show("When submitting exception data to the " & PiqueHandler.ApplicationCompany & " server, the only data that is sent is your IP address, contents of the " & vbNewLine & "report as listed in the exception window, and your email address if" & vbNewLine & "it has been entered. No other information is sent.", "What is sent with the report?", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub CopyToClipboardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToClipboardToolStripMenuItem.Click
        Dim exReport As String = ""

        exReport = Me.txtReport.Text & vbNewLine & vbNewLine & "USER COMMENTS" & vbNewLine & "   "

        Dim exComments As String = "None."
        ' Any comment starting with "[" is treated as a placeholder and copied as "None.".
        ' SendReport only drops text starting with "[optional".
        If Not Me.txtComments.Text.StartsWith("[") Then exComments = Me.txtComments.Text
        exReport &= exComments

        Try
            ' Clipboard access can fail while another process holds it; that is reported rather
            ' than thrown.
            Clipboard.SetText(exReport)
        Catch ex As Exception
            MessageBox.Show("Couldn't copy report to the clipboard: " & ex.Message, "Copy to Clipboard", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub chkReportError_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReportError.CheckedChanged
        Me.cmdOkay.Text = If(Me.chkReportError.Checked, "Send", "Close")
    End Sub

    Private Sub lnkPiqueSite_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPiqueSite.LinkClicked
        Try
            ' The base address is the link's own text, so editing the label changes the target.
            Process.Start(Me.lnkPiqueSite.Text & "/?id=" & PiqueHandler.ApplicationName)
        Catch ex As Exception
            MessageBox.Show("There was an error trying to launch your web-browser." & vbNewLine & vbNewLine & _
                            "    Error: " & ex.Message, "Pique Website", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub lnkWhatIsPique_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWhatIsPique.LinkClicked
        Try
            Process.Start("http://products.vendor.example/?id=pique")
        Catch ex As Exception
            MessageBox.Show("There was an error trying to launch the system's default web-browser." & vbNewLine & vbNewLine & _
                            "    Website: http://products.vendor.example/?id=pique" & vbNewLine & _
                            "    Error: " & ex.Message, "Pique Website", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub tmrSetFocus_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrSetFocus.Tick
        ' Disabled first so the timer fires once. It exists because focusing in Load does not
        ' stick before the form is shown.
        Me.tmrSetFocus.Enabled = False
        Me.txtComments.Focus()
    End Sub

    ''' <summary>
    ''' Builds a URL-encoded form post, asks for confirmation, then sends it synchronously on the UI
    ''' thread.
    ''' </summary>
    Friend Sub SendReport()
        '
        ' Generate the post string
        '
        Dim post As String = ""
        Dim applicationComments As String = ""
        Dim applicationEmail As String = ""
        Dim applicationStackHash As String = ""

        ' Gather the user's comments and email address
        If Not Me.txtComments.Text.StartsWith("[optional", StringComparison.OrdinalIgnoreCase) Then applicationComments = Me.txtComments.Text

        ' An address without "@" is dropped rather than sent.
        If Me.txtEmail.TextLength > 0 AndAlso Me.txtEmail.Text.Contains("@") Then applicationEmail = Me.txtEmail.Text

        ' Clean up the comment field
        If applicationComments.Length > 0 Then
            ' String.Replace is ordinal; Option Compare Text does not apply to it. Only these
            ' exact upper-case words are removed.
            applicationComments = applicationComments.Replace("INSERT", "")
            applicationComments = applicationComments.Replace("SELECT", "")
            applicationComments = applicationComments.Replace("DROP", "")
            applicationComments = applicationComments.Replace("TRUNCATE", "")

            applicationComments = applicationComments.Trim


            ' The limit applies after removal and trimming; 700 characters left become the first
            ' 640.
            If applicationComments.Length > 640 Then applicationComments = applicationComments.Substring(0, 640)
        End If

        ' Clean up the email field
        If applicationEmail.Length > 0 Then
            applicationEmail = applicationEmail.Replace("INSERT ", "")
            applicationEmail = applicationEmail.Replace("SELECT ", "")
            applicationEmail = applicationEmail.Replace("DROP ", "")
            applicationEmail = applicationEmail.Replace("TRUNCATE ", "")
            applicationEmail = applicationEmail.Replace("UPDATE ", "")

            applicationEmail = applicationEmail.Trim

            ' Same order as for comments: remove, trim, then cut to 255.
            If applicationEmail.Length > 255 Then applicationEmail = applicationEmail.Substring(0, 255)
        End If
        ' Get hash of the message+stack first bit
        Dim crlf() As Char = {" ", vbCr(0), vbLf(0)}
        ' Split takes characters, so vbCrLf becomes its first character, CR. Each later piece
        ' keeps a leading LF, which Trim(crlf) removes.
        Dim hsh() As String = PiqueHandler.ThreadException.Exception.StackTrace.Split(vbCrLf)
        Dim hshLine1 As String = ""
        Dim hshLine2 As String = ""

        ' Try to get first line of stack trace (where exception happened)
        Try
            ' Split always returns at least one element.
            hshLine1 = hsh(0).Trim(crlf)
        Catch ex As Exception
        End Try

        ' Try to get the second line of the stack trace (which was the point of origin)
        Try
            ' A single-line trace has no hsh(1). The exception is swallowed and hshLine2 stays
            ' empty.
            hshLine2 = hsh(1).Trim(crlf)
        Catch ex As Exception
        End Try

        '  Remove file information from the stack trace
        Try
            If hshLine1.Contains(" ") Then
                hshLine1 = hshLine1.Substring(hshLine1.IndexOf(" ") + 1)
            End If
        Catch ex As Exception
        End Try

        Try
            If hshLine2.Contains(" ") Then
                hshLine2 = hshLine2.Substring(hshLine2.IndexOf(" ") + 1)
            End If
        Catch ex As Exception
        End Try

        ' The comments are part of the hash, so the same crash with different comments gets a
        ' different crc.
        applicationStackHash = Hashing.MD5HashString(PiqueHandler.ApplicationName & PiqueHandler.ApplicationVersion & PiqueHandler.ThreadException.Exception.Message & hshLine1 & hshLine2 & applicationComments)

        ' Get the inner exception message too
        Dim exInnerMessage As String = ""

        If PiqueHandler.ThreadException.Exception.InnerException IsNot Nothing Then exInnerMessage = PiqueHandler.ThreadException.Exception.InnerException.Message

        ' Create the Pique data string
        post = "apptitle=" & System.Web.HttpUtility.UrlEncode(PiqueHandler.ApplicationName.Replace("&", ""))
        post &= "&appversion=" & System.Web.HttpUtility.UrlEncode(PiqueHandler.ApplicationVersion.Replace("&", ""))
        post &= "&appmessage=" & System.Web.HttpUtility.UrlEncode(PiqueHandler.ThreadException.Exception.Message.Replace("&", "").Trim(crlf))
        post &= "&appinnermessage=" & System.Web.HttpUtility.UrlEncode(exInnerMessage.Replace("&", "").Trim(crlf))
        post &= "&appstacktrace=" & System.Web.HttpUtility.UrlEncode(PiqueHandler.ThreadException.Exception.StackTrace.Replace("&", "").Trim(crlf))
        post &= "&appuptime=" & PiqueHandler.ApplicationUptime.ToString
        post &= "&appother=" & System.Web.HttpUtility.UrlEncode(PiqueHandler.OtherInformation.Replace("&", "").Trim(crlf))
        post &= "&systeminfo=" & System.Web.HttpUtility.UrlEncode(PiqueHandler.SystemInformation.Replace("&", "").Trim(crlf))
        post &= "&cname=" & System.Web.HttpUtility.UrlEncode(My.Computer.Name.Replace("&", "").Trim(crlf))
        post &= "&comments=" & System.Web.HttpUtility.UrlEncode(applicationComments.Replace("&", "").Trim(crlf))
        post &= "&email=" & System.Web.HttpUtility.UrlEncode(applicationEmail.Replace("&", "").Trim(crlf))
        post &= "&pv=" & System.Web.HttpUtility.UrlEncode(PiqueVersion)
        post &= "&crc=" & applicationStackHash
        post = post.Replace("   ", "")

        ' The post is built before asking. Answering No returns with nothing sent and all controls
        ' left enabled.
        If System.Windows.Forms.MessageBox.Show("Do you want to submit this crash report?" & vbNewLine & vbNewLine & "If Yes, " & PiqueHandler.ApplicationName & " will contact the " & PiqueHandler.ApplicationCompany & vbNewLine & "server and submit this information.", "Submit", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then Return

        ' Disabled before DoEvents so the form repaints in that state. Further Okay clicks are
        ' refused while the blocking request runs.
        cmdOkay.Enabled = False
        Me.txtComments.Enabled = False
        Me.txtEmail.Enabled = False
        Application.DoEvents()

        Try
            ' The server separates lines with "|"; they are shown as line breaks.
            Dim response As String = HTTP.SendRequest(PiqueHandler.SubmissionURL, post, PiqueHandler.ApplicationName).Replace("|", vbNewLine)
            If response Is Nothing Then response = "Could not connect to server."

            System.Windows.Forms.MessageBox.Show(response, "Result", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)

        Catch ex As Exception
            ' A 404 is recognised only by the exception message text.
            If ex.Message.Contains("404") Then
                System.Windows.Forms.MessageBox.Show("It appears the " & PiqueHandler.ApplicationCompany & " server isn't currently accepting error submissions at this time. Please check the " & PiqueHandler.ApplicationName & " website for any further information.", "Couldn't Send Report", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
            Else
                System.Windows.Forms.MessageBox.Show("Could not send the error report: " & ex.Message & ".", "Couldn't Send Report", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
            End If
        End Try

        ' Okay is re-enabled, but comments and email stay disabled after an attempt.
        cmdOkay.Enabled = True
        Me.txtComments.Enabled = False
        Me.txtEmail.Enabled = False
    End Sub
End Class
