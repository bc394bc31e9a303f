Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports Newtonsoft.Json

Namespace AppFramework

  ''' <summary>
  ''' The program's icon in the system tray. While Enabled, the main window can be hidden to the
  ''' tray and shown again from it (double-click the icon).
  ''' </summary>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.AppFramework.AppSystray")>
  Public Class AppSystray
    Implements IDisposable

    Friend _parent As App
    Private _notifyIcon As NotifyIcon

    Public Sub New(app As App)
      _parent = app
    End Sub

    <XmlIgnore>
    <JsonIgnore>
    Public ReadOnly Property Parent As App
      Get
        Return _parent
      End Get
    End Property

    ''' <summary>
    ''' Shows or removes the tray icon. It takes the main window's icon and the application's
    ''' name. Nothing in the framework turns it on.
    ''' </summary>
    Public Property Enabled As Boolean
      Get
        Return _notifyIcon IsNot Nothing
      End Get
      Set(value As Boolean)
        If value = Enabled Then Exit Property
        If value Then
          _notifyIcon = New NotifyIcon() With {
            .Text = Strings.Left(_parent.Settings.Application.NameReadable, 63),
            .Icon = If(_parent.MainForm IsNot Nothing AndAlso _parent.MainForm.Icon IsNot Nothing, _parent.MainForm.Icon, Drawing.SystemIcons.Application),
            .Visible = True
          }
          AddHandler _notifyIcon.DoubleClick, AddressOf NotifyIcon_DoubleClick
        Else
          RemoveHandler _notifyIcon.DoubleClick, AddressOf NotifyIcon_DoubleClick
          _notifyIcon.Visible = False
          _notifyIcon.Dispose()
          _notifyIcon = Nothing
        End If
      End Set
    End Property

    ''' <summary>
    ''' Shows and restores the main window and brings it to the front. A location other than
    ''' 0, 0 moves the window there first.
    ''' </summary>
    Public Sub ShowWindow(x As Integer, y As Integer)
      Dim frm As Form = _parent.MainForm
      If frm Is Nothing OrElse frm.IsDisposed Then Exit Sub
      If x <> 0 OrElse y <> 0 Then frm.Location = New Drawing.Point(x, y)
      frm.ShowInTaskbar = True
      frm.Visible = True
      If frm.WindowState = FormWindowState.Minimized Then frm.WindowState = FormWindowState.Normal
      frm.BringToFront()
      frm.Activate()
    End Sub

    ''' <summary>
    ''' Hides the main window; the tray icon stays to show it again.
    ''' </summary>
    Public Sub HideWindow()
      Dim frm As Form = _parent.MainForm
      If frm Is Nothing OrElse frm.IsDisposed Then Exit Sub
      frm.Visible = False
      frm.ShowInTaskbar = False
    End Sub

    Private Sub NotifyIcon_DoubleClick(sender As Object, e As EventArgs)
      ShowWindow(0, 0)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
      Enabled = False
    End Sub

  End Class

End Namespace
