' Tracks which Windows Forms windows the app manages, persisting their placement metrics, optional
' reopen markers and theming, and opens the framework's built-in dialogs and editors. Register
' records a form with its options, hooks its ResizeEnd and FormClosing events, applies the active
' theme and restores stored metrics. Those handlers then save metrics on each resize and on close,
' after which the form is dropped from the registry. The registry dictionary is the state every
' handler checks, and Update requires a form to be in it. Show methods build proxy data from the
' parent App's settings, notify any plugin host, and either show a modal dialog or reuse one
' modeless instance held on App.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports VellaZa.Suite.Core.ExtensionMethods


Namespace AppFramework.Settings

  <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
  <Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn)>
  Public Class AppForms


    ''' <summary>
    ''' Back-reference to the owning App, excluded from XML, JSON and data-contract serialization by
    ''' these attributes.
    ''' </summary>
    <Xml.Serialization.XmlIgnore>
    <Newtonsoft.Json.JsonIgnore>
    <System.Runtime.Serialization.IgnoreDataMember>
    Friend _parent As App

#Region "Fields"

    ''' <summary>
    ''' Registry of managed forms and the options each was registered with; the event handlers and
    ''' Update consult it, so a form absent from it is ignored on resize and close.
    ''' </summary>
    Private _registered As Dictionary(Of Windows.Forms.Form, RegisterFormOptions)
    ''' <summary>
    ''' Theme manager built for the same App; its Active theme is applied on registration and its
    ''' ControlCache holds per-form entries that Unregister clears.
    ''' </summary>
    Private _theming As AppFramework.Theming.Themes

#End Region

    Sub New(app As App)
      _parent = app
      _registered = New Dictionary(Of Windows.Forms.Form, RegisterFormOptions)
      _theming = New AppFramework.Theming.Themes(_parent)
    End Sub


    <Xml.Serialization.XmlIgnore>
    <System.Runtime.Serialization.IgnoreDataMember>
    <Newtonsoft.Json.JsonIgnore>
    Public ReadOnly Property Parent As App
      Get
        Return _parent
      End Get
    End Property


    ''' <summary>
    ''' Returns a new read-only wrapper on each call; the wrapper reflects later Register and
    ''' Unregister calls, but callers cannot add or remove entries through it.
    ''' </summary>
    <Browsable(True)>
    <DefaultValue(GetType(Dictionary(Of Windows.Forms.Form, RegisterFormOptions)), Nothing)>
    <Description("")>
    <Category("")>
    Public ReadOnly Property Registered As ReadOnlyDictionary(Of Windows.Forms.Form, RegisterFormOptions)
      Get
        Return New ReadOnlyDictionary(Of Windows.Forms.Form, RegisterFormOptions)(_registered)
      End Get
    End Property


    <Browsable(True)>
    <DefaultValue(GetType(AppFramework.Theming.Themes), Nothing)>
    <Description("")>
    <Category("")>
    Public Property Theming As AppFramework.Theming.Themes
      Get
        Return _theming
      End Get
      Set(value As AppFramework.Theming.Themes)
        _theming = value
      End Set
    End Property

#Region " Functions "

    ''' <summary>
    ''' Returns False and changes nothing when the form is already registered. Otherwise it derives
    ''' metric store flags from options, optionally writes an open marker, hooks resize and close
    ''' handlers, records the form, applies the theme and finally restores stored metrics for the
    ''' chosen flags.
    ''' </summary>
    Public Function Register(form As Windows.Forms.Form, Optional options As RegisterFormOptions = RegisterFormOptions.Auto) As Boolean

      If _registered.ContainsKey(form) Then
        Return False
      End If

      ' Starts at the enum's zero value, so explicit options that name no Metrics bits restore no
      ' metrics.
      Dim flags As Metric.StoreFlags

      ' When Auto is set, any explicit Metrics bits are ignored and the flags come from the form
      ' itself instead.
      If Not options.HasFlag(RegisterFormOptions.Auto) Then

        If options.HasFlag(RegisterFormOptions.MetricsLocation) Then flags = flags Or Metric.StoreFlags.Location
        If options.HasFlag(RegisterFormOptions.MetricsSize) Then flags = flags Or Metric.StoreFlags.Size
        If options.HasFlag(RegisterFormOptions.MetricsState) Then flags = flags Or Metric.StoreFlags.State

      Else

        ' Auto always keeps location and window state and adds size only for resizable forms; for
        ' example, a FixedDialog form gets Location|State, while a Sizable form or a MetroForm
        ' whose Sizable is True also gets Size.
        flags = flags Or Metric.StoreFlags.Location Or Metric.StoreFlags.State

        If form.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable OrElse
           form.FormBorderStyle = Windows.Forms.FormBorderStyle.SizableToolWindow OrElse
           TypeOf form Is Metro.Forms.MetroForm AndAlso DirectCast(form, Metro.Forms.MetroForm).Sizable Then

          flags = flags Or Metric.StoreFlags.Size

        End If

      End If

      ' The marker key is the form's Name plus ".IsOpen"; OpenAutoForms and ShouldAutoOpen read it
      ' back, and the closing handler removes it when the user closes the form.
      If options.HasFlag(RegisterFormOptions.OpenState) Then
        Parent.Settings.System.Properties.Add($"{form.Name}.IsOpen", True)
      End If

      ' These handlers keep stored metrics current; Unregister detaches the same delegates.
      AddHandler form.ResizeEnd, AddressOf Form_ResizeEnd
      AddHandler form.FormClosing, AddressOf Form_FormClosing

      _registered.Add(form, options)

      ' Theming needs the application switch on, an active theme, and either Auto or Theming in
      ' options; the theme cache is refreshed before the theme is applied to this form.
      If _parent.Settings.Application.EnableTheming Then
        If _theming.Active IsNot Nothing Then
          If options.HasFlag(RegisterFormOptions.Auto) OrElse options.HasFlag(RegisterFormOptions.Theming) Then
            _theming.RefreshCache(False)
            _theming.Active.Apply(form, True)
          End If
        End If
      End If

      ' Restores only the aspects selected in flags, and runs after theming has been applied.
      _parent.Settings.System.Metrics.Apply(form, flags)

      Return True

    End Function


    ''' <summary>
    ''' Returns False for forms that were never registered; otherwise drops the form's theme cache
    ''' entry, detaches both handlers and removes it from the registry.
    ''' </summary>
    Public Function Unregister(form As Windows.Forms.Form) As Boolean

      If Not _registered.ContainsKey(form) Then
        Return False
      End If

      If _theming.ControlCache.ContainsKey(form) Then _theming.ControlCache.Remove(form)

      RemoveHandler form.FormClosing, AddressOf Form_FormClosing
      RemoveHandler form.ResizeEnd, AddressOf Form_ResizeEnd

      Return _registered.Remove(form)

    End Function

    ''' <exception cref="System.InvalidOperationException">The specified form must be registered with Forms.Register in order for Update to be called upon it.</exception>
    Public Sub Update(form As Windows.Forms.Form)

      If Not _registered.ContainsKey(form) Then
        Throw New InvalidOperationException("The specified form must be registered with Forms.Register() before Update() can be called upon it.")
      End If

      ' Stores the form's current metrics; the resize and closing handlers both call this.
      _parent.Settings.System.Metrics.Update(form)

    End Sub


    ''' <summary>
    ''' Scans every stored property key and returns the form-name part of each key that
    ''' ContainsField matches for the IsOpen field. For example, a marker written as
    ''' "MainForm.IsOpen" yields "MainForm". Only key presence is checked, not the stored value.
    ''' </summary>
    Public Function OpenAutoForms() As List(Of String)

      Dim ret As New List(Of String)

      For Each kv In _parent.Settings.System.Properties.GetList
        If kv.Key.ContainsField(".", "IsOpen", 1, StringSplitOptions.RemoveEmptyEntries) Then
          Dim parts = kv.Key.Split("."c)
          ' The returned name is everything before the first dot in the key.
          ret.Add(parts(0))
        End If
      Next

      Return ret

    End Function


    ''' <summary>
    ''' Both overloads read the same "&lt;name&gt;.IsOpen" Boolean property; this one uses
    ''' form.Name.
    ''' </summary>
    Public Function ShouldAutoOpen(form As Windows.Forms.Form) As Boolean
      Return Parent.Settings.System.Properties.Item(Of Boolean)($"{form.Name}.IsOpen")
    End Function

    Public Function ShouldAutoOpen(formName As String) As Boolean
      Return Parent.Settings.System.Properties.Item(Of Boolean)($"{formName}.IsOpen")
    End Function

#End Region

#Region " Forms "


    ''' <summary>
    ''' Copies backup and restore settings into the dialog's proxy data and shows it modally with
    ''' Auto registration so its metrics persist. A restart is flagged when the dialog reports a
    ''' restore.
    ''' </summary>
    Public Sub ShowBackupRestore(Optional parent As Windows.Forms.Form = Nothing)

      If Me.Parent.PluginHost IsNot Nothing Then
        Me.Parent.PluginHost.OnShowingBackupRestore(EventArgs.Empty)
      End If

      Dim _data As New Metro.Forms.BackupRestoreMetroForm.AppProxyBackupRestore(_parent.Locations.File.Archiver) With {
        .ApplicationName = _parent.Settings.Application.Name,
        .LocationsPathUpdates = _parent.Locations.Path._updates}

      ' Only LocationPath and LocationFile entries are copied; any other location type is skipped.
      For Each l In _parent.Settings.BackupRestore.Locations

        If TypeOf l Is BackupRestoreSettings.LocationPath Then

          Dim lx As New Metro.Forms.BackupRestoreMetroForm.LocationPath(l.Group, l.Image, l.Name, l.Description) With {.IsChecked = l.IsChecked}

          For Each i In l.Items
            lx.Items.Add(i)
          Next

          _data.Locations.Add(lx)

        ElseIf TypeOf l Is BackupRestoreSettings.LocationFile Then

          Dim lx As New Metro.Forms.BackupRestoreMetroForm.LocationFile(l.Group, l.Image, l.Name, l.Description) With {.IsChecked = l.IsChecked}

          For Each i In l.Items
            lx.Items.Add(i)
          Next

          _data.Locations.Add(lx)

        End If

      Next

      Using f As New Metro.Forms.BackupRestoreMetroForm(_data)
        ' Closing the dialog fires the registered FormClosing handler, which saves its metrics and
        ' unregisters it before the Using block disposes it.
        _parent.Forms.Register(f, RegisterFormOptions.Auto)
        f.ShowDialog(parent)
        If f.BackupRestoreResult = Metro.Forms.BackupRestoreMetroForm.BackupRestoreResults.Restored Then
          _parent.Settings.System.RestartRequired = True
        End If
      End Using

    End Sub


    ''' <summary>
    ''' Keeps one modeless log window on App. A new one is built only when none exists or the old
    ''' one was disposed; otherwise the existing window is brought to the front and returned.
    ''' </summary>
    Public Function ShowLog(Optional parent As Windows.Forms.Form = Nothing) As Metro.Forms.LogMetroForm

      If Me.Parent.LoggingForm Is Nothing OrElse Me.Parent.LoggingForm.IsDisposed Then

        If Me.Parent.PluginHost IsNot Nothing Then
          Me.Parent.PluginHost.OnShowingLog(EventArgs.Empty)
        End If

        Dim _log As New Metro.Forms.LogMetroForm.AppProxyLog With {.AppName = _parent.Settings.Application._name, .MainForm = _parent.MainForm, .EnableUserLogSaving = _parent.Settings.Logging.EnableUserSaving}

        ' Entries are copied once at creation, so the window holds a snapshot of the log at that
        ' moment.
        For Each l In _parent._logging.Entries
          _log.LogEntries.Add(New Metro.Forms.LogMetroForm.LogEntryProxy(l.Text, l.Level, l.Category, l.Time))
        Next

        Me.Parent.LoggingForm = New Metro.Forms.LogMetroForm(_log)

        ' Registered here by hand rather than through Register, so no theme is applied. Metrics
        ' are restored and the same handlers attached, so closing the window saves its metrics and
        ' unregisters it.
        _parent.Settings.System.Metrics.Apply(Me.Parent.LoggingForm)
        AddHandler Me.Parent.LoggingForm.ResizeEnd, AddressOf Form_ResizeEnd
        AddHandler Me.Parent.LoggingForm.FormClosing, AddressOf Form_FormClosing

        _registered.Add(Me.Parent.LoggingForm, RegisterFormOptions.Auto)

        Me.Parent.LoggingForm.Show(parent)

      Else
        Me.Parent.LoggingForm.BringToFront()
      End If

      Return Me.Parent.LoggingForm

    End Function

    ''' <summary>
    ''' Builds the about data from About settings and notifies any plugin host after the dialog is
    ''' created. It then shows the dialog modally, and the dialog is disposed on return.
    ''' </summary>
    Public Sub ShowAbout(Optional parent As Windows.Forms.Form = Nothing)

      Dim _about As New Metro.Forms.AboutMetroForm.AppProxyAbout With {.AppName = _parent.Settings.Application._name, .MainForm = _parent.MainForm,
        .Disclaimer = _parent.Settings.About.Disclaimer,
        .Logo256 = _parent.Settings.About.Logo256,
        .Logo48 = _parent.Settings.About.Logo48,
        .Message = _parent.Settings.About.Message,
        .ReleaseDate = _parent.Settings.About.ReleaseDate,
        .ScrollText = _parent.Settings.About.ScrollText,
        .Title = _parent.Settings.About.Title,
        .TitleBody = _parent.Settings.About.TitleBody,
        .Version = _parent.Settings.About.Version}

      For Each l In _parent.Settings.About.Links
        _about.Links.Add(New Metro.Forms.AboutMetroForm.AboutLinkProxy(l.Text, l.Url, l.ToolTip))
      Next

      Using f As New Metro.Forms.AboutMetroForm(_about)
        If Me.Parent.PluginHost IsNot Nothing Then
          Me.Parent.PluginHost.OnShowingAbout(EventArgs.Empty)
        End If
        f.ShowDialog(parent)
      End Using

    End Sub


    ''' <summary>
    ''' Reuses the editor held on App while that reference is set; the plugin host is notified only
    ''' when a new editor is created.
    ''' </summary>
    Public Function ShowThemeEditor(Optional parent As Windows.Forms.Form = Nothing) As AppFramework.Forms.Editors.ThemeEditor

      If Me.Parent.ThemeEditorForm Is Nothing Then
        If Me.Parent.PluginHost IsNot Nothing Then
          Me.Parent.PluginHost.OnShowingThemeEditor(EventArgs.Empty)
        End If
        Me.Parent.ThemeEditorForm = New AppFramework.Forms.Editors.ThemeEditor(Me.Parent)
        Me.Parent.ThemeEditorForm.Show(parent)
      Else
        Me.Parent.ThemeEditorForm.BringToFront()
      End If

      Return Me.Parent.ThemeEditorForm

    End Function


    ''' <summary>
    ''' Follows the same single-instance pattern as ShowThemeEditor; options take effect only when a
    ''' new editor is created.
    ''' </summary>
    Public Function ShowLanguageEditor(options As AppFramework.Forms.Editors.LanguageEditor.LanguageOptions, Optional parent As Windows.Forms.Form = Nothing) As AppFramework.Forms.Editors.LanguageEditor

      If Me.Parent.LanguageEditorForm Is Nothing Then
        If Me.Parent.PluginHost IsNot Nothing Then
          Me.Parent.PluginHost.OnShowingLanguageEditor(EventArgs.Empty)
        End If
        Me.Parent.LanguageEditorForm = New AppFramework.Forms.Editors.LanguageEditor(Me.Parent, options)
        Me.Parent.LanguageEditorForm.Show(parent)
      Else
        Me.Parent.LanguageEditorForm.BringToFront()
      End If

      Return Me.Parent.LanguageEditorForm

    End Function


    ''' <summary>
    ''' Shown modally over the main form; returns True only when the dialog ends with
    ''' DialogResult.Yes.
    ''' </summary>
    Public Function ShowComponentManager() As Boolean

      Using f As New AppFramework.Forms.ComponentManager(Me.Parent)
        Return (f.ShowDialog(Me.Parent.MainForm) = Windows.Forms.DialogResult.Yes)
      End Using

    End Function


    ''' <summary>
    ''' Returns True only when the update manager dialog, shown modally over the main form, closes
    ''' with DialogResult.Yes.
    ''' </summary>
    Public Function ShowUpdateManager() As Boolean

      Using f As New AppFramework.Forms.UpdateManager(Me.Parent)
        Return (f.ShowDialog(Me.Parent.MainForm) = Windows.Forms.DialogResult.Yes)
      End Using

    End Function


#End Region

    ''' <summary>
    ''' The registry check comes first because Update throws for unregistered forms.
    ''' </summary>
    Private Sub Form_ResizeEnd(sender As Object, e As EventArgs)
      If _registered.ContainsKey(DirectCast(sender, Windows.Forms.Form)) Then
        Update(DirectCast(sender, Windows.Forms.Form))
      End If
    End Sub


    Private Sub Form_FormClosing(sender As Object, e As Windows.Forms.FormClosingEventArgs)
      Dim form As Windows.Forms.Form = DirectCast(sender, Windows.Forms.Form)
      If _registered.ContainsKey(form) Then
        If _registered(form).HasFlag(RegisterFormOptions.OpenState) Then
          ' Application exit, Windows shutdown and owner closing keep
          ' the marker so the form reopens.
          If e.CloseReason = System.Windows.Forms.CloseReason.None OrElse e.CloseReason = System.Windows.Forms.CloseReason.UserClosing Then
            Parent.Settings.System.Properties.Remove($"{form.Name}.IsOpen")
          End If
        End If
        ' Update must run before Unregister, because Update throws once the form has left the
        ' registry.
        Update(form)
        Unregister(form)
      End If
    End Sub


#Region " Enumerations "

    ''' <summary>
    ''' Bit flags for Register: MetricsAll is 7 and All is 31. Auto is a separate high bit that
    ''' neither includes; when set, it overrides the Metrics bits and enables theming on its own.
    ''' </summary>
    <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <Flags>
    Public Enum RegisterFormOptions As Integer
      None = 0
      MetricsLocation = 1
      MetricsSize = 2
      MetricsState = 4
      Theming = 8
      OpenState = 16

      Auto = 65536

      MetricsAll = MetricsLocation Or MetricsSize Or MetricsState
      All = MetricsAll Or Theming Or OpenState
    End Enum

#End Region

  End Class

End Namespace
