Imports System.IO
Imports FS.Main
Imports Xunit

''' <summary>
''' The source items list (Source items toolbar - Load list / Save list): saved to a file and
''' loaded back into the profile.
''' </summary>
Public Class SourceListTests

  <Fact>
  Public Sub TheSourceListIsSavedToAFileAndLoadedBack()
    Using scratch As New ScratchProfile("List Test")
      Dim list As String = Path.Combine(scratch.Folder, "sources.fss")
      Common.Features._sourceItemsImportExporting = True
      Try
        ' The licence would enable the menu items with the feature.
        TestApp.OnUi(Sub()
                       Common.Forms.Main.tbrSourceItems_IO_SaveList.Enabled = True
                       Common.Forms.Main.tbrSourceItems_IO_LoadList.Enabled = True
                     End Sub)
        TestApp.OnUi(Sub() PluginsA.ClickAnsweringDialogs(Common.Forms.Main.tbrSourceItems_IO_SaveList, list))
        Assert.Contains(scratch.Source.Replace("\", "\\"), File.ReadAllText(list))

        TestApp.OnUi(Sub() Common.Forms.Main.tbrSourceItems_Clear.PerformClick())
        Assert.Empty(scratch.Profile.SourceItems)

        TestApp.OnUi(Sub() PluginsA.ClickAnsweringDialogs(Common.Forms.Main.tbrSourceItems_IO_LoadList, list))

        Assert.Equal(scratch.Source, scratch.Profile.SourceItems.Single().Path)
        Assert.Equal(1, Common.Forms.Main.lvwSourceItems_List.Items.Count)
      Finally
        TestApp.OnUi(Sub()
                       Common.Forms.Main.tbrSourceItems_IO_SaveList.Enabled = False
                       Common.Forms.Main.tbrSourceItems_IO_LoadList.Enabled = False
                     End Sub)
        Common.Features._sourceItemsImportExporting = False
      End Try
    End Using
  End Sub

End Class
