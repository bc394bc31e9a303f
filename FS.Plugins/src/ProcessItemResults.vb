' Carries the outcome of processing one item: a result code and an optional reason, both fixed at
' construction. Without arguments, Result stays OK and Reason stays Nothing.
Imports System.ComponentModel
Imports System.Xml.Serialization

<XmlType("FS.Plugins.ProcessItemResults")> _
Public Class ProcessItemResults
    Private _Result As Results = Results.OK
    Private _Reason As String

    Public Sub New(ByVal result As Results, ByVal reason As String)
        Me._Result = result
        _Reason = reason
    End Sub

    Public Sub New(ByVal result As Results)
        Me._Result = result
    End Sub

    Public Sub New()
        ' Deserialization
    End Sub

    ''' <summary>
    ''' Read-only, so XmlSerializer does not write it back, and a deserialized instance keeps OK.
    ''' </summary>
    <Category("Behavior")> _
    <Description("The outcome of an Item being processed. Default: OK")> _
    <Browsable(True)> _
    <DefaultValue(GetType(Results), "OK")> _
    Public ReadOnly Property Result As Results
        Get
            Return _Result
        End Get
    End Property

    <Category("Behavior")> _
    <Description("")> _
    <Browsable(True)> _
    Public ReadOnly Property Reason As String
        Get
            Return _Reason
        End Get
    End Property

    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    <Xml.Serialization.XmlType("FS.Plugins.ProcessItemResults.Results")> _
    Public Enum Results
        OK
        Skipped
        [Error]
    End Enum

End Class
