Imports System.IO
Imports Xunit

Namespace ModifierPlugins

  ''' <summary>
  ''' Modifier.DateStamp: the new file's created/accessed/written times are left to processing,
  ''' preserved from the original, or overridden with fixed dates.
  ''' </summary>
  Public Class ModifierDateStampTests

    Private Const Name As String = "Modifier.DateStamp"
    ''' <summary>
    ''' The source file's last-write time, so a preserved date can be compared exactly; Fixed is a
    ''' different date used for overriding.
    ''' </summary>
    Private Shared ReadOnly Original As New Date(2001, 2, 3, 4, 5, 6)
    Private Shared ReadOnly Fixed As New Date(2020, 12, 24, 18, 0, 0)

    ''' <summary>
    ''' Sets the date mode by name and lets configure adjust the late-bound settings. It returns the
    ''' items for the photo and for an extensionless file the method skips, in that order.
    ''' </summary>
    Private Shared Function Run(mode As String, configure As Action(Of Object)) As List(Of FS.Plugins.Item)
      Dim source = TempFolder(), dest = TempFolder()
      Dim file = MakeFile(source, "photo.jpg")
      System.IO.File.SetLastWriteTime(file, Original)
      Dim settings = PluginRun.Fresh(Name).Settings
      settings.DateTimeMode = EnumMember(settings.DateTimeMode, mode)
      configure(settings)
      Return MethodThenModifier(Name, dest, source, {file, MakeFile(source, "skipped")}, ignoreExtensionless:=True)
    End Function

    <Fact>
    Public Sub PreserveCopiesTheTickedOriginalDates()
      ' Preserve with creation unticked: the write time is copied, the access time is set, and no
      ' creation time is set.
      Dim items = Run("PreserveDateTime", Sub(s) s.PreserveDateTime_LastCreated = False)

      Assert.Equal(Original, items(0).NewFile.SetLastWriteTime.Value)
      ' Only HasValue is checked, because the test does not fix the source file's access time.
      Assert.True(items(0).NewFile.SetLastAccessedTime.HasValue)
      Assert.False(items(0).NewFile.SetCreationTime.HasValue)
      ' The skipped item gets no write time.
      Assert.False(items(1).NewFile.SetLastWriteTime.HasValue)
    End Sub

    <Fact>
    Public Sub OverrideSetsTheTickedFixedDates()
      Dim items = Run("OverrideDateTime", Sub(s)
                                              s.ChangeDateTime_LastCreatedValue = Fixed
                                              s.ChangeDateTime_LastWrittenValue = Fixed
                                              ' Created and written get Fixed; accessed is
                                              ' unticked, so it stays unset.
                                              s.ChangeDateTime_LastAccessed = False
                                            End Sub)

      Assert.Equal(Fixed, items(0).NewFile.SetCreationTime.Value)
      Assert.Equal(Fixed, items(0).NewFile.SetLastWriteTime.Value)
      Assert.False(items(0).NewFile.SetLastAccessedTime.HasValue)
      Assert.False(items(1).NewFile.SetCreationTime.HasValue)
    End Sub

    <Fact>
    Public Sub TimeOfProcessingSetsNoDate()
      ' The configure step does nothing, so the settings stay at their defaults apart from the
      ' mode.
      Dim item = Run("DateTimeOfProcessing", Sub(s) Return).First()

      Assert.False(item.NewFile.SetCreationTime.HasValue OrElse item.NewFile.SetLastAccessedTime.HasValue OrElse item.NewFile.SetLastWriteTime.HasValue)
    End Sub

  End Class

End Namespace
