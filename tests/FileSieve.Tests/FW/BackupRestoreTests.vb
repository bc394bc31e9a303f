Imports System.IO
Imports FW.AppFramework
Imports FW.AppFramework.Settings
Imports Xunit

''' <summary>
''' Backup/Restore: the settings folder archived with 7-Zip, and a staged restore completed as the
''' next start completes it.
''' </summary>
Public Class BackupRestoreTests

  <Fact>
  Public Sub ABackupOfTheSettingsFolderComesBackWhenRestored()
    Dim app As App = TestApp.Instance()
    Dim backup As String = Path.Combine(Path.GetTempPath(), $"fs-backup-{Guid.NewGuid():N}.afb")
    Dim marker As String = Path.Combine(app.Locations.Path.ApplicationData, "BackupRestoreTests.txt")
    Try
      File.WriteAllText(marker, "original")

      ' As the Backup/Restore window does: its checked locations (the settings folder) archived
      ' with 7-Zip, then the chosen backup staged as Updates/Restore.afb.
      Dim archiver As New FW.IO.File.Archive(app.Locations.File.Archiver) With {.Archiver = FW.IO.File.Archive.ArchiveType.SevenZipLzma2, .MultiThreaded = True, .SolidArchive = True, .Filename = backup}
      For Each location As BackupRestoreSettings.LocationBase In app.Settings.BackupRestore.Locations
        For Each item As String In location.Items
          archiver.Items.Add(item)
        Next
      Next
      Assert.True(archiver.Compress().Successful, archiver.OutputError)
      File.WriteAllText(marker, "changed")
      Dim restoreFile As String = Path.Combine(app.Locations.Path.Updates, "Restore.afb")
      Assert.True(FW.IO.File.Copy(backup, restoreFile, 1048576, FW.IO.File.CopyOptions.PreallocateDestinationSpace).Successful)

      app.RestoreBackup()

      Assert.Equal("original", File.ReadAllText(marker))
      Assert.False(File.Exists(restoreFile))
    Finally
      File.Delete(marker)
      File.Delete(backup)
    End Try
  End Sub

End Class
