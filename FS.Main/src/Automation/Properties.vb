' Applies automation SET commands to program settings. SetProperty maps a property name, compared
' without regard to case, to one private setter. Each setter parses the text value, writes it
' either into the shared AutoFileDepthLimit or into a field of Startup.AppSettings.Advanced or
' Startup.AppSettings.Processing, logs the change and returns an AutomationResults value. Integer
' settings accept 0 through Int32.MaxValue - 1, Boolean settings accept the text Boolean.TryParse
' allows, and ProcessingPriority accepts only ThreadPriority names. A rejected value is logged as
' a warning, leaves the setting untouched and yields SoftFail rather than an exception.
Imports FS.Plugins.Automation

Namespace Automation
    <System.Xml.Serialization.XmlType("FS.Main.Automation.Properties")>
    Friend Class Properties

        ''' <summary>
        ''' Unlike the other settings, this value lives in this class instead of
        ''' Startup.AppSettings, and it stays at 10 until a SET changes it.
        ''' </summary>
        Friend Shared Property AutoFileDepthLimit As Integer = 10

        ''' <summary>
        ''' Dispatches on the upper-cased name, so 'copybuffersize' and 'CopyBufferSize' reach the
        ''' same setter. prop must not be Nothing, because ToUpper is called on it. The value is
        ''' passed on unparsed, and each setter decides what counts as valid.
        ''' </summary>
        Friend Shared Function SetProperty(ByVal prop As String, ByVal value As String) As AutomationResults
            Select Case prop.ToUpper
                Case "AUTOFILEDEPTHLIMIT"
                    Return SetProperty_AutoFileDepthLimit(value)
                Case "COPYBUFFERSIZE"
                    Return SetProperty_Advanced_CopyBufferSize(value)
                Case "DIRECTORYWATCHERBUFFERSIZE"
                    Return SetProperty_Advanced_DirectoryWatcherBufferSize(value)
                Case "PROCESSINGPRIORITY"
                    Return SetProperty_Advanced_ProcessingPriority(value)
                Case "SOURCEITEMROOTDRIVECHECK"
                    Return SetProperty_Advanced_SourceItemRootDriveCheck(value)
                Case "PERFORMGARBAGECOLLECTIONAFTERPROCESSING"
                    Return SetProperty_Advanced_PerformGarbageCollectionAfterProcessing(value)
                Case "DELETEEMPTYSOURCEITEMSUBFOLDERSWHENPROCESSINGCOMPLETE"
                    Return SetProperty_Advanced_DeleteEmptySourceItemSubFoldersWhenProcessingComplete(value)
                Case "LOGSTATISTICS"
                    Return SetProperty_Processing_LogStatistics(value)
                Case "BEEPIFWINDOWINACTIVE"
                    Return SetProperty_Processing_BeepIfWindowInactive(value)
                ' An unrecognised name is only logged as a warning and is still reported as
                ' Success, so the caller gets the same result as for a real change even though
                ' nothing was written.
                Case Else
                    FS.Main.Automation.Handler.AddLog(FW.AppFramework.Logging.LogLevel.Warning, String.Format("Unknown SET property. Property: '{0}'  Value: '{1}'", prop, value))
                    Return AutomationResults.Success
            End Select
        End Function

        ''' <summary>
        ''' Follows the same three-way pattern as the other integer setters: parse and range-check
        ''' first, then tell a parse failure apart from an out-of-range number. The log reports only
        ''' the new value, because no previous value is captured here.
        ''' </summary>
        Private Shared Function SetProperty_AutoFileDepthLimit(ByVal value As String) As AutomationResults
            Dim NewValue As Integer
            ' The upper bound is Int32.MaxValue - 1, so '2147483647' parses but fails the range
            ' test and takes the out-of-range branch, and '-1' ends up there too through the lower
            ' bound.
            If Integer.TryParse(value, NewValue) AndAlso NewValue >= 0 AndAlso NewValue <= Int32.MaxValue - 1 Then
                AutoFileDepthLimit = NewValue
                FS.Main.Automation.Handler.AddLog(String.Format("[SET] Changed AutoFileDepthLimit to {0}.", NewValue))
                Return AutomationResults.Success
            ElseIf Not Integer.TryParse(value, NewValue) Then
                FS.Main.Automation.Handler.AddLog(FW.AppFramework.Logging.LogLevel.Warning, String.Format("[SET] Error trying to determine AutoFileDepthLimit value: {0}", value))
                Return AutomationResults.SoftFail
            Else
                FS.Main.Automation.Handler.AddLog(FW.AppFramework.Logging.LogLevel.Warning, String.Format("[SET] AutoFileDepthLimit value is out of range: {0}. Minimum is 0, maximum is {1}.", NewValue, (Int32.MaxValue - 1)))
                Return AutomationResults.SoftFail
            End If
        End Function

        Private Shared Function SetProperty_OverwriteRules_Compare(ByVal value As String) As AutomationResults

            Return AutomationResults.Success
        End Function

        ''' <summary>
        ''' OldValue is read before the assignment so the log can show the change from old to new.
        ''' Zero passes the range check and is stored as is.
        ''' </summary>
        Private Shared Function SetProperty_Advanced_CopyBufferSize(ByVal value As String) As AutomationResults
            Dim NewValue As Integer
            If Integer.TryParse(value, NewValue) AndAlso NewValue >= 0 AndAlso NewValue <= Int32.MaxValue - 1 Then
                Dim OldValue As Integer = Startup.AppSettings.Advanced.CopyBufferSize
                Startup.AppSettings.Advanced.CopyBufferSize = NewValue
                FS.Main.Automation.Handler.AddLog(String.Format("[SET] Changed CopyBufferSize from {0} to {1}.", OldValue, NewValue))
                Return AutomationResults.Success
            ElseIf Not Integer.TryParse(value, NewValue) Then
                FS.Main.Automation.Handler.AddLog(FW.AppFramework.Logging.LogLevel.Warning, String.Format("[SET] Error trying to determine CopyBufferSize value: {0}", value))
                Return AutomationResults.SoftFail
            Else
                FS.Main.Automation.Handler.AddLog(FW.AppFramework.Logging.LogLevel.Warning, String.Format("[SET] CopyBufferSize value is out of range: {0}. Minimum is 0, maximum is {1}.", NewValue, (Int32.MaxValue - 1)))
                Return AutomationResults.SoftFail
            End If
        End Function

        ''' <summary>
        ''' Uses the same validation as CopyBufferSize. For example, '65536' is stored and logged,
        ''' '-1' and '2147483647' are out of range, and 'x' is a parse error.
        ''' </summary>
        Private Shared Function SetProperty_Advanced_DirectoryWatcherBufferSize(ByVal value As String) As AutomationResults
            Dim NewValue As Integer
            If Integer.TryParse(value, NewValue) AndAlso NewValue >= 0 AndAlso NewValue <= Int32.MaxValue - 1 Then
                Dim OldValue As Integer = Startup.AppSettings.Advanced.DirectoryWatcherBufferSize
                Startup.AppSettings.Advanced.DirectoryWatcherBufferSize = NewValue
                FS.Main.Automation.Handler.AddLog(String.Format("[SET] Changed DirectoryWatcherBufferSize from {0} to {1}.", OldValue, NewValue))
                Return AutomationResults.Success
            ElseIf Not Integer.TryParse(value, NewValue) Then
                FS.Main.Automation.Handler.AddLog(FW.AppFramework.Logging.LogLevel.Warning, String.Format("[SET] Error trying to determine DirectoryWatcherBufferSize value: {0}", value))
                Return AutomationResults.SoftFail
            Else
                FS.Main.Automation.Handler.AddLog(FW.AppFramework.Logging.LogLevel.Warning, String.Format("[SET] DirectoryWatcherBufferSize value is out of range: {0}. Minimum is 0, maximum is {1}.", NewValue, (Int32.MaxValue - 1)))
                Return AutomationResults.SoftFail
            End If
        End Function

        ''' <summary>
        ''' Only the five ThreadPriority names are accepted, in any case. Numeric strings such as
        ''' "2" are rejected, and a Nothing value counts as empty.
        ''' </summary>
        Private Shared Function SetProperty_Advanced_ProcessingPriority(ByVal value As String) As AutomationResults
            ' Captured before the Select so the success log can show the previous priority. On the
            ' Case Else path the setting is never written, so it keeps this value.
            Dim OriginalValue As System.Threading.ThreadPriority = Startup.AppSettings.Advanced.ProcessingPriority

            ' Invariant upper-casing makes 'belownormal' and 'BelowNormal' match the same Case
            ' whatever the current culture is.
            Select Case If(value, "").ToUpperInvariant
                Case "LOWEST"
                    Startup.AppSettings.Advanced.ProcessingPriority = Threading.ThreadPriority.Lowest
                Case "BELOWNORMAL"
                    Startup.AppSettings.Advanced.ProcessingPriority = Threading.ThreadPriority.BelowNormal
                Case "NORMAL"
                    Startup.AppSettings.Advanced.ProcessingPriority = Threading.ThreadPriority.Normal
                Case "ABOVENORMAL"
                    Startup.AppSettings.Advanced.ProcessingPriority = Threading.ThreadPriority.AboveNormal
                Case "HIGHEST"
                    Startup.AppSettings.Advanced.ProcessingPriority = Threading.ThreadPriority.Highest
                Case Else
                    FS.Main.Automation.Handler.AddLog(FW.AppFramework.Logging.LogLevel.Warning, String.Format("[SET] ProcessingPriority value is out of range: {0}. Valid values: Lowest, BelowNormal, Normal, AboveNormal, Highest.", value))
                    Return AutomationResults.SoftFail
            End Select

            ' Both values are ThreadPriority members, so the log reads, for example, 'from Normal
            ' to Highest'.
            FS.Main.Automation.Handler.AddLog(String.Format("[SET] Changed ProcessingPriority from {0} to {1}.", OriginalValue, Startup.AppSettings.Advanced.ProcessingPriority))
            Return AutomationResults.Success
        End Function

        ''' <summary>
        ''' Boolean.TryParse accepts 'True' or 'False' in any case, with surrounding white space
        ''' allowed. '1', 'yes' or Nothing fail and give SoftFail, leaving the setting unchanged.
        ''' </summary>
        Private Shared Function SetProperty_Advanced_SourceItemRootDriveCheck(ByVal value As String) As AutomationResults
            Dim NewValue As Boolean

            If Boolean.TryParse(value, NewValue) Then
                Dim OldValue As Boolean = Startup.AppSettings.Advanced.SourceItemRootDriveCheck
                Startup.AppSettings.Advanced.SourceItemRootDriveCheck = NewValue
                FS.Main.Automation.Handler.AddLog(String.Format("[SET] Changed SourceItemRootDriveCheck from {0} to {1}.", OldValue, NewValue))
                Return AutomationResults.Success
            Else
                FS.Main.Automation.Handler.AddLog(FW.AppFramework.Logging.LogLevel.Warning, String.Format("[SET] Error trying to determine SourceItemRootDriveCheck value: {0}", value))
                Return AutomationResults.SoftFail
            End If
        End Function

        ''' <summary>
        ''' Uses the same Boolean pattern as SourceItemRootDriveCheck, logging both the old and the
        ''' new value.
        ''' </summary>
        Private Shared Function SetProperty_Advanced_PerformGarbageCollectionAfterProcessing(ByVal value As String) As AutomationResults
            Dim NewValue As Boolean

            If Boolean.TryParse(value, NewValue) Then
                Dim OldValue As Boolean = Startup.AppSettings.Advanced.PerformGarbageCollectionAfterProcessing
                Startup.AppSettings.Advanced.PerformGarbageCollectionAfterProcessing = NewValue
                FS.Main.Automation.Handler.AddLog(String.Format("[SET] Changed PerformGarbageCollectionAfterProcessing from {0} to {1}.", OldValue, NewValue))
                Return AutomationResults.Success
            Else
                FS.Main.Automation.Handler.AddLog(FW.AppFramework.Logging.LogLevel.Warning, String.Format("[SET] Error trying to determine PerformGarbageCollectionAfterProcessing value: {0}", value))
                Return AutomationResults.SoftFail
            End If
        End Function

        ''' <summary>
        ''' Uses the same Boolean pattern. A value such as 'TRUE' is accepted, and 'on' is rejected
        ''' with SoftFail.
        ''' </summary>
        Private Shared Function SetProperty_Advanced_DeleteEmptySourceItemSubFoldersWhenProcessingComplete(ByVal value As String) As AutomationResults
            Dim NewValue As Boolean

            If Boolean.TryParse(value, NewValue) Then
                Dim OldValue As Boolean = Startup.AppSettings.Advanced.DeleteEmptySourceItemSubFoldersWhenProcessingComplete
                Startup.AppSettings.Advanced.DeleteEmptySourceItemSubFoldersWhenProcessingComplete = NewValue
                FS.Main.Automation.Handler.AddLog(String.Format("[SET] Changed DeleteEmptySourceItemSubFoldersWhenProcessingComplete from {0} to {1}.", OldValue, NewValue))
                Return AutomationResults.Success
            Else
                FS.Main.Automation.Handler.AddLog(FW.AppFramework.Logging.LogLevel.Warning, String.Format("[SET] Error trying to determine DeleteEmptySourceItemSubFoldersWhenProcessingComplete value: {0}", value))
                Return AutomationResults.SoftFail
            End If
        End Function

        ''' <summary>
        ''' Writes to the Processing section of AppSettings rather than Advanced, but is otherwise
        ''' identical to the other Boolean setters.
        ''' </summary>
        Private Shared Function SetProperty_Processing_BeepIfWindowInactive(ByVal value As String) As AutomationResults
            Dim NewValue As Boolean

            If Boolean.TryParse(value, NewValue) Then
                Dim OldValue As Boolean = Startup.AppSettings.Processing.BeepIfWindowInactive
                Startup.AppSettings.Processing.BeepIfWindowInactive = NewValue
                FS.Main.Automation.Handler.AddLog(String.Format("[SET] Changed BeepIfWindowInactive from {0} to {1}.", OldValue, NewValue))
                Return AutomationResults.Success
            Else
                FS.Main.Automation.Handler.AddLog(FW.AppFramework.Logging.LogLevel.Warning, String.Format("[SET] Error trying to determine BeepIfWindowInactive value: {0}", value))
                Return AutomationResults.SoftFail
            End If
        End Function

        ''' <summary>
        ''' Also targets the Processing section. The old value is read before the write so the log
        ''' shows the transition.
        ''' </summary>
        Private Shared Function SetProperty_Processing_LogStatistics(ByVal value As String) As AutomationResults
            Dim NewValue As Boolean

            If Boolean.TryParse(value, NewValue) Then
                Dim OldValue As Boolean = Startup.AppSettings.Processing.LogStatistics
                Startup.AppSettings.Processing.LogStatistics = NewValue
                FS.Main.Automation.Handler.AddLog(String.Format("[SET] Changed LogStatistics from {0} to {1}.", OldValue, NewValue))
                Return AutomationResults.Success
            Else
                FS.Main.Automation.Handler.AddLog(FW.AppFramework.Logging.LogLevel.Warning, String.Format("[SET] Error trying to determine LogStatistics value: {0}", value))
                Return AutomationResults.SoftFail
            End If
        End Function

    End Class
End Namespace
