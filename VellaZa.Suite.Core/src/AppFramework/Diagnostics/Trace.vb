' Keeps a shared registry of App instances that have trace attached, each paired with the
' TraceOptions given at attach time. Attach, Detach and IsAttached all find entries through
' GetAppTraceByApp. The list is created lazily on the first Attach, so before that every lookup
' returns Nothing and Detach does nothing.
Namespace AppFramework.Diagnostics

    Public NotInheritable Class Trace

        ''' <summary>
        ''' Pairs an app with its options; both are fixed by the constructor and exposed read-only.
        ''' </summary>
        Private Class AppTrace
            Private _app As App
            Private _options As TraceOptions = TraceOptions.None

            Public Sub New(ByVal app As App, ByVal options As TraceOptions)
                Me._app = app
                Me._options = options
            End Sub

            Public ReadOnly Property App As App
                Get
                    Return _app
                End Get
            End Property

            Public ReadOnly Property Options As TraceOptions
                Get
                    Return _options
                End Get
            End Property

        End Class

        <System.Flags()>
        <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
        Public Enum TraceOptions
            None = 0
            File = 1
            Directory = 2
            Registry = 3
        End Enum

        ' Declarations
        Private Shared _attachedApps As List(Of AppTrace)


        ''' <summary>
        ''' An app already in the list is ignored, so the file-system library's Trace.Attach call
        ''' and the new entry happen once per distinct app instance.
        ''' </summary>
        Public Shared Sub Attach(ByVal app As App, options As TraceOptions)
            If _attachedApps Is Nothing Then _attachedApps = New List(Of AppTrace)

            If IsAttached(app) = False Then
                VellaZa.Suite.FileSystem.Diagnostics.Trace.Attach()
                _attachedApps.Add(New AppTrace(app, options))
            End If

        End Sub

        Public Shared Sub Detach(ByVal app As App)
            If _attachedApps IsNot Nothing Then
                ' IsAttached is checked first, so Remove receives a real entry and not Nothing.
                If IsAttached(app) Then _attachedApps.Remove(GetAppTraceByApp(app))
            End If
        End Sub

        Public Shared Function IsAttached(ByVal app As App) As Boolean
            Return (GetAppTraceByApp(app) IsNot Nothing)
        End Function

        Private Shared Function GetAppTraceByApp(ByVal app As App) As AppTrace
            If _attachedApps Is Nothing Then Return Nothing

            For Each at In _attachedApps
                ' Reference comparison: two distinct App objects never match, even if their
                ' contents are equal.
                If at.App Is app Then Return at
            Next

            Return Nothing
        End Function

    End Class
End Namespace
