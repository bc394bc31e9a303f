Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Xml.Serialization

Namespace ExtensionMethods

  ''' <summary>
  ''' The <see cref="DateExtensions"/> module contains extension methods for the <see cref="Date"/> class.
  ''' </summary>
  ''' <remarks></remarks>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.ExtensionMethods.DateExtensions")>
  Public Module DateExtensions

#Region " Attributes "

    ''' <summary>
    ''' These thresholds are built on the first ToRelativeTimeString call. The integer keys 60, 24,
    ''' 30 and 365 are lookup keys, not counts of the stored span.
    ''' </summary>
    Private secondsTimeSpan As TimeSpan
    Private timeSpans As Dictionary(Of Integer, TimeSpan)
    Private ReadOnly timeSpansLock As New Object

#End Region

#Region " Methods "

    ''' <summary>
    ''' Clears and removes cached system resources used by extension methods from the <see cref="DateExtensions"/> namespace.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub CleanUpDateExtensions()
      SyncLock timeSpansLock
        If timeSpans IsNot Nothing Then
          secondsTimeSpan = Nothing
          timeSpans = Nothing
        End If
      End SyncLock
    End Sub

    ''' <summary>
    ''' (<see cref="Extension()"></see>) Returns the number of seconds, minutes, hours, or days that have elapsed since the specified
    ''' date and time.
    ''' </summary>
    ''' <param name="value">The date and time in local time.</param>
    ''' <returns>A span of time that represents the number of seconds, minutes, hours, or days  between the <see cref="Date.Now"/> and
    ''' the specified date and time.</returns>
    ''' <remarks>Similar to <see cref="ToRelativeTimeString(Date)"/>, except that no string values are
    ''' returned by this method.
    ''' </remarks>
    <Extension>
    Public Function Elapsed(value As Date) As TimeSpan
      ' value is compared with local Date.Now, so a future value gives a negative span.
      Return Date.Now.Subtract(value)
    End Function

    ''' <summary>
    ''' (<see cref="Extension()"/>) Returns a suffix for a standard date day value.
    ''' </summary>
    ''' <param name="value">The date value which suffix will be determined.</param>
    ''' <returns>The day suffix.</returns>
    ''' <remarks></remarks>
    <Extension>
    Public Function GetDaySuffix(value As Date) As String
      ' Days 11, 12 and 13 fall through to "th" because only the listed days get other suffixes.
      Dim day = value.Day
      Select Case day
        Case 1, 21, 31
          Return "st"
        Case 2, 22
          Return "nd"
        Case 3, 23
          Return "rd"
        Case Else
          Return "th"
      End Select
    End Function

    ''' <summary>
    ''' (<see cref="Extension()"/>) Returns a <see cref="String"/> that contains a full readable date (i.e. "October 20th, 2009").
    ''' </summary>
    ''' <param name="value">The date to represent in the return format.</param>
    ''' <returns>A <see cref="String"/> that contains a full readable date.</returns>
    ''' <remarks></remarks>
    <Extension>
    Public Function ToReadableDate(value As Date) As String
      ' This gives day-first output ending with a period, for example "20th October, 2009.". The
      ' month name comes from the current culture.
      Return String.Format("{0}{1} {2}, {3}.",
                         value.Day.ToString,
                         value.GetDaySuffix,
                         value.ToString("MMMM"),
                         value.ToString("yyyy"))
    End Function

    ''' <summary>
    ''' (<see cref="Extension()"/>) Returns a <see cref="String"/> with the date expressed in time elapsed.
    ''' </summary>
    ''' <param name="value">The date to represent in the return format.</param>
    ''' <returns>A <see cref="String"/> that contains time elapsed (i.e. "45 years ago")</returns>
    ''' <remarks></remarks>
    <Extension>
    Public Function ToRelativeTimeString(value As Date) As String

      ' Each threshold below is inclusive, checked from the smallest upward.
      Dim spans = timeSpans
      If spans Is Nothing Then
        SyncLock timeSpansLock
          If timeSpans Is Nothing Then
            Dim created = New Dictionary(Of Integer, TimeSpan)
            secondsTimeSpan = TimeSpan.FromSeconds(60)
            created.Add(60, TimeSpan.FromMinutes(60))
            created.Add(24, TimeSpan.FromHours(24))
            created.Add(30, TimeSpan.FromDays(30))
            created.Add(365, TimeSpan.FromDays(365))
            timeSpans = created
          End If
          spans = timeSpans
        End SyncLock
      End If

      ' A future value gives a negative span, which falls into the first branch.
      Dim time As TimeSpan = Date.Now.Subtract(value)

      If time <= secondsTimeSpan Then
        ' Each branch reports a component such as Seconds, Minutes or Hours, not a total. For
        ' example, 90 minutes passes the 60-minute test, and Hours = 1 gives "an hour ago".
        Return If(time.Seconds > 1, String.Format("{0} seconds ago", time.Seconds.ToString), "a second ago")
      ElseIf time <= spans(60) Then
        Return If(time.Minutes > 1, String.Format("{0} minutes ago", time.Minutes.ToString), "a minute ago")
      ElseIf time <= spans(24) Then
        Return If(time.Hours > 1, String.Format("{0} hours ago", time.Hours.ToString), "an hour ago")
      ElseIf time <= spans(30) Then
        Return If(time.Days > 1, String.Format("{0} days ago", time.Days.ToString), "a day ago")
      ElseIf time <= spans(365) Then
        ' Months are counted as 30 days, so 75 days gives 75 \ 30 = "2 months ago".
        Return If(time.Days > 30, String.Format("{0} months ago", (time.Days \ 30).ToString), "a month ago")
      Else
        ' Years are counted as 365 days, so 800 days gives "about 2 years ago".
        Return If(time.Days > 365, String.Format("about {0} years ago", (time.Days \ 365).ToString), "about a year ago")
      End If
    End Function

#End Region

  End Module
End Namespace
