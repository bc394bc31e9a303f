' Keeps one shared list of App instances, each paired with the TraceOptions flags it was attached
' with. Attach creates the list on first use and adds an entry only for an app not yet present.
' Detach and IsAttached both rely on GetAppTraceByApp, a linear scan matched by reference.
Imports System.Xml.Serialization
Imports System.ComponentModel

Namespace AppFramework.Diagnostics
    <XmlType(TypeName:="VellaZa.Framework.AppFramework.Diagnostics.Trace")> Public NotInheritable Class Trace
        ''' <summary>
        ''' Values are distinct bits, so they combine: File Or Registry gives 5.
        ''' </summary>
        <Flags> <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> <XmlType(TypeName:="VellaZa.Framework.AppFramework.Diagnostics.Trace.TraceOptions")> Public Enum TraceOptions
            None = 0
            File = 1
            Directory = 2
            Registry = 4
        End Enum

        <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> <XmlType(TypeName:="VellaZa.Framework.AppFramework.Diagnostics.Trace.AppTrace")> Private Class AppTrace
            Private _App As App
            Public ReadOnly Property App() As App
                Get
                    App = _App
                End Get
            End Property

            Private _Options As TraceOptions
            Public ReadOnly Property Options() As TraceOptions
                Get
                    Options = _Options
                End Get
            End Property

            Public Sub New(app As App, options As TraceOptions)
                _App = app
                _Options = options
            End Sub
        End Class

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Stays Nothing until the first Attach, so every reader checks for Nothing before use.
        ''' </summary>
        Private Shared _attachedApps As List(Of AppTrace)

        Public Shared Sub Attach(app As App, options As TraceOptions)
            If (_attachedApps Is Nothing) Then
                _attachedApps = New List(Of AppTrace)
            End If
            ' A second Attach for the same app is ignored, so the options from the first call are
            ' kept and are not updated.
            If (Not IsAttached(app)) Then
                _attachedApps.Add(New AppTrace(app, options))
            End If
        End Sub

        Public Shared Sub Detach(app As App)
            If Not (_attachedApps Is Nothing) Then
                If IsAttached(app) Then
                    ' Passes the exact entry the lookup returned, so Remove drops that entry.
                    _attachedApps.Remove(GetAppTraceByApp(app))
                End If
            End If
        End Sub

        Public Shared Function IsAttached(app As App) As Boolean
            IsAttached = (GetAppTraceByApp(app) IsNot Nothing)
        End Function

        Private Shared Function GetAppTraceByApp(app As App) As AppTrace
            If _attachedApps Is Nothing OrElse _attachedApps.Count = 0 Then
                GetAppTraceByApp = Nothing
                Exit Function
            Else
                For i As Integer = 0 To _attachedApps.Count - 1
                    ' Is compares references, so two distinct App objects never share an entry,
                    ' even if they hold equal data.
                    If _attachedApps(i).App Is app Then
                        GetAppTraceByApp = _attachedApps(i)
                        Exit Function
                    End If
                Next
            End If
            ' Reached when the list has entries but none holds this app.
            GetAppTraceByApp = Nothing
        End Function
    End Class
End Namespace
