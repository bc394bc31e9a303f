' Two wrappers over the Windows Forms NativeWindow. NativeWindow subclasses an existing form's
' handle and, when disposed, detaches from that handle instead of destroying it.
' NativeWindowIncomplete.ExtNativeWindow hands each window message to an IWndProcProvider and
' passes itself along, so the provider can reach its public members such as DefWndProc.
Imports System.Xml.Serialization

Namespace Utility

''' <summary>
''' Wraps the handle of a form so that its window messages can be processed.
''' </summary>
<XmlType("VellaZa.Framework.Utility.NativeWindow")>
Public Class NativeWindow
    Inherits System.Windows.Forms.NativeWindow
    Implements IDisposable

    Private _Form As System.Windows.Forms.Form
    Private disposedValue As Boolean

    Public Sub New(form As System.Windows.Forms.Form)
        _Form = form
        ' Reading form.Handle creates the form's handle if it doesn't exist yet. After this call,
        ' messages for the form pass through WndProc below.
        AssignHandle(form.Handle)
    End Sub

    ''' <summary>
    ''' Leaves Form as Nothing, so Dispose takes the DestroyHandle path.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Gets the form whose handle is assigned to this window.
    ''' </summary>
    Public ReadOnly Property Form As System.Windows.Forms.Form
        Get
            Return _Form
        End Get
    End Property

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)
    End Sub

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
            If disposing Then
                ' The handle belongs to the form. Releasing it only detaches this wrapper, while
                ' destroying it would close the form's window.
                If _Form IsNot Nothing Then
                    ReleaseHandle()
                Else
                    DestroyHandle()
                End If
            End If
        End If
        ' This is set outside the check, so any Dispose call after the first does nothing.
        disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
End Class

<XmlType("VellaZa.Framework.Utility.NativeWindowIncomplete")>
Public NotInheritable Class NativeWindowIncomplete

    <XmlType("VellaZa.Framework.Utility.NativeWindowIncomplete.ExtNativeWindow")>
    Public Class ExtNativeWindow
        Inherits System.Windows.Forms.NativeWindow

        Private _provider As IWndProcProvider

        Public Sub New(wpp As IWndProcProvider)
            _provider = wpp
        End Sub

        Protected Sub New()
        End Sub

        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            ' MyBase.WndProc is not called here, so the provider alone decides whether default
            ' handling runs. It can do so through defWndProcProvider.
            _provider.WndProc(m, Me)
        End Sub
    End Class

    <XmlType("VellaZa.Framework.Utility.NativeWindowIncomplete.IWndProcProvider")>
    Public Interface IWndProcProvider
        Sub WndProc(ByRef m As System.Windows.Forms.Message, defWndProcProvider As ExtNativeWindow)
    End Interface
End Class
End Namespace
