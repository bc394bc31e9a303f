' Holds the counters and timings for a processing run as shared members, so every part of the
' processing reads and writes one set of values. Three setters have side effects: raising the
' error count sets LogHasError, and changing the current progress count or the status text pushes
' the change to the results controls at once. Reset assigns through those properties, so it also
' refreshes the progress bar and the status display.
Imports System.Xml.Serialization
Imports FS.Main.Common

Namespace Core

Partial Friend Class Process

    <XmlType("FileSieve4.Main.Core.Process.Statistics")>
    Friend Class Statistics

        Friend Shared FileProgressTotal As Long
        Friend Shared FileProgressPercentage As Long
        Friend Shared ProcessedInBytes As Long
        Friend Shared ProcessedInBytesTotal As Long
        ''' <summary>
        ''' Reset leaves StartedTime alone, so it keeps the previous run's value until it is
        ''' assigned again.
        ''' </summary>
        Friend Shared StartedTime As DateTime
        Friend Shared ElapsedTime As TimeSpan
        Friend Shared RemainingTime As TimeSpan
        Friend Shared CreatedFolders As Integer
        Friend Shared AddedItems As Long
        Friend Shared NonMatches As Long
        Friend Shared DeletedItems As Long
        Friend Shared SkippedItems As Long
        Private Shared _erroredItems As Long
        Friend Shared CurrentItem As String

        Friend Shared Property ErroredItems As Long
            Get
                Return _erroredItems
            End Get
            Set(value As Long)
                _erroredItems = value
                ' This only ever sets LogHasError; setting the count back to zero, as Reset does,
                ' never clears it.
                If _erroredItems > 0 Then LogHasError = True
            End Set
        End Property

        Private Shared _fileProgressCurrent As Long

        Public Shared Property FileProgressCurrent As Long
            Get
                Return _fileProgressCurrent
            End Get
            Set(value As Long)
                _fileProgressCurrent = value
                ' Every assignment, including each += 1 increment, triggers a progress bar update.
                Results.ResultsControls.UpdateProgressBar()
            End Set
        End Property

        Private Shared _status As String = ""
        Friend Shared Property Status As String
            Get
                Return _status
            End Get
            Set(value As String)
                _status = value
                Results.ResultsControls.SetItemStatus(_status)
            End Set
        End Property

        Friend Shared Sub Reset()
            FileProgressCurrent = 0
            FileProgressTotal = 0
            FileProgressPercentage = 0
            ProcessedInBytes = 0
            ProcessedInBytesTotal = 0
            ElapsedTime = TimeSpan.Zero
            RemainingTime = TimeSpan.Zero
            CreatedFolders = 0
            AddedItems = 0
            NonMatches = 0
            DeletedItems = 0
            SkippedItems = 0
            ErroredItems = 0
            CurrentItem = ""
            Status = ""
        End Sub

    End Class

End Class

End Namespace
