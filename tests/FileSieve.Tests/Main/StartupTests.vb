Imports System.IO
Imports System.Windows.Forms
Imports FS.Main
Imports Xunit

Namespace MainProgram

  ''' <summary>
  ''' The program's own start (Startup.Main, as FileSieve4.exe starts): profiles scanned from the
  ''' profiles folder, plugins loaded from the Plugins folder and listed on the introduction panel.
  ''' </summary>
  Public Class StartupTests

    <Fact>
    Public Sub TheProgramStartsWithAScannedProfileAndTheLoadedPluginsListed()
      ' Starting the test application runs the program's start-up, so profiles and plugins are
      ' loaded by the time it returns.
      Dim app = TestApp.Instance()

      Assert.NotEmpty(Core.Profiles.List)
      Assert.Contains(Core.Profiles.Active, Core.Profiles.List)
      Dim folder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Settings", "Profiles")
      ' At least one listed profile has to come from a file that exists in the program's
      ' Settings\Profiles folder.
      Assert.Contains(Core.Profiles.List, Function(p) p.FileName IsNot Nothing AndAlso Path.GetDirectoryName(p.FileName) = folder AndAlso File.Exists(p.FileName))

      ' Only DLLs named Method.* or Modifier.* are counted as plugins; other DLLs in the folder
      ' are left out.
      Dim loaded As String() = Directory.GetFiles(TestApp.PluginsFolder, "*.dll").Select(Function(f) Path.GetFileNameWithoutExtension(f)).
                                 Where(Function(n) n.StartsWith("Method.") OrElse n.StartsWith("Modifier.")).ToArray()
      Assert.NotEmpty(loaded)
      For Each name As String In loaded
        Assert.NotNull(TestApp.Plugin(name).IPluginFS)
      Next

      Dim listed As String() = Nothing
      TestApp.OnUi(Sub() listed = Common.Forms.Main.lvwIntroduction_InstalledPremiumPlugins.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
      ' Both sides are sorted, so the list view has to show every loaded plugin by name, whatever
      ' its order.
      Assert.Equal(app.Plugins.List.Select(Function(p) p.Name).OrderBy(Function(n) n), listed.OrderBy(Function(n) n))
      Assert.Contains(TestApp.Plugin("Method.Extension").Name, listed)
    End Sub

  End Class

End Namespace
