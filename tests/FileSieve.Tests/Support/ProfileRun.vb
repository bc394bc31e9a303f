Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports FS.Main
Imports FS.Plugins
Imports Xunit

''' <summary>
''' A test class that runs profiles in the running program: its own temp folder (new for each test,
''' deleted after it) with a source folder and a destination, profiles over them as the Options
''' panel's windows set them up, and runs started with Review Settings -> Start Processing.
''' </summary>
Public MustInherit Class ProfileRunTests
  Inherits TestWithTempFolder

  Protected ReadOnly _source As String = Directory.CreateDirectory(Path.Combine(_folder, "source")).FullName
  Protected ReadOnly _destination As String = Path.Combine(_folder, "dest")

  ''' <summary>A file of this name in the source folder, holding <paramref name="content"/> or else its name.</summary>
  Protected Function MakeFile(name As String, Optional content As String = Nothing) As String
    Return PluginsB.MakeFile(_source, name, If(content, name))
  End Function

  Protected Sub MakeFiles(ParamArray names As String())
    For Each name As String In names
      MakeFile(name)
    Next
  End Sub

  ''' <summary>New settings of the loaded plugin's own type.</summary>
  Protected Shared Function NewSettings(assemblyName As String) As Object
    Return Activator.CreateInstance(TestApp.Plugin(assemblyName).IPluginFS.Settings.GetType)
  End Function

  ''' <summary>A profile over the source folder with the Method (new settings where none are given) and an optional Modifier.</summary>
  Protected Function NewProfile(Optional mode As Profile.CopyModes = Profile.CopyModes.Copy, Optional method As String = "Method.Extension", Optional methodSettings As Object = Nothing, Optional modifier As String = Nothing, Optional modifierSettings As Object = Nothing) As Profile
    Dim profile As Profile = Profile.CreateDefault(Path.Combine(_folder, "profiles"), "Run test")
    Dim source As New SourceItem(_source)
    source.RegexPatterns.Add(New RegexPattern())
    profile.SourceItems.Add(source)
    profile.Destination = _destination
    profile.CopyMode = mode

    Dim methodData As New ProfileMethodData With {.Method = TestApp.Plugin(method), .MethodSettings = If(methodSettings, NewSettings(method))}
    profile.Methods.Add(methodData)
    profile.ActiveMethod = methodData

    If modifier IsNot Nothing Then
      Dim modifierData As New ProfileModifierData With {.Modifier = TestApp.Plugin(modifier), .ModifierSettings = If(modifierSettings, NewSettings(modifier))}
      profile.Modifiers.Add(modifierData)
      profile.ActiveModifiers.Add(modifierData)
    End If
    Return profile
  End Function

  ''' <summary>Makes the profile active, presses Start Processing on the Review Settings panel and waits for the run to end; the previous profile is active again afterwards.</summary>
  Protected Sub Run(profile As Profile, Optional whileRunning As Action = Nothing)
    TestApp.Instance()
    Dim finished As New ManualResetEventSlim(False)
    Dim handler As New Core.Process.ProcessingFinishedEventHandler(Sub(s, e) finished.Set())
    AddHandler Core.Process.ProcessingFinished, handler
    Dim previous As Profile = Core.Profiles.Active
    Try
      TestApp.OnUi(Sub() PressStart(profile))
      If whileRunning IsNot Nothing Then whileRunning()
      Assert.True(finished.Wait(TimeSpan.FromSeconds(60)), "The run did not finish.")
      SpinWait.SpinUntil(Function() Not Core.Process.IsSieving, 5000)
    Finally
      RemoveHandler Core.Process.ProcessingFinished, handler
      TestApp.OnUi(Sub() Core.Profiles.Active = previous)
    End Try
  End Sub

  ''' <summary>Makes the profile active and shown (its plugins take its settings) and presses Start Processing on the Review Settings panel. Call on the UI thread (TestApp.OnUi).</summary>
  Protected Shared Sub PressStart(profile As Profile)
    Core.Profiles.Active = profile
    Core.Profiles.DisplayActive()
    Common.Gui.ShowPanel(Enumerations.Panels.ReviewSettings)
    Common.Forms.Main.cmdReviewSettings_Start.PerformClick()
  End Sub

  ''' <summary>The program tells the user that the Free edition stops here: waits for its message and answers No.</summary>
  Protected Shared Sub AnswerFreeEditionMessage(Optional timeoutMilliseconds As Integer = 60000)
    Dim message As Form = Nothing
    Assert.True(SpinWait.SpinUntil(Function()
                                     message = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Text = "Free Edition")
                                     Return message IsNot Nothing
                                   End Function, timeoutMilliseconds), "No Free edition message.")
    message.Invoke(Sub() message.DialogResult = DialogResult.No)
  End Sub

  ''' <summary>The files below the folder, relative and with "/", in order.</summary>
  Protected Shared Function Tree(folder As String) As String()
    If Not Directory.Exists(folder) Then Return {}
    Return Directory.GetFiles(folder, "*", SearchOption.AllDirectories).Select(Function(f) f.Substring(folder.Length + 1).Replace("\", "/")).OrderBy(Function(f) f, StringComparer.Ordinal).ToArray()
  End Function

End Class
