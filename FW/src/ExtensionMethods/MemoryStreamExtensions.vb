Imports System.ComponentModel
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Text
Imports System.Xml.Serialization
Imports System.IO

Namespace ExtensionMethods

    <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.ExtensionMethods.MemoryStreamExtensions")>
    Public Module MemoryStreamExtensions

        ''' <summary>
        ''' Returns an encoded <see cref="String"/> of the <see cref="MemoryStream"/> content from its beginning up to the current <see cref="MemoryStream.Position"/> value.
        ''' </summary>
        ''' <param name="value">The <see cref="MemoryStream"/> to create a <see cref="String"/> from.</param>
        ''' <returns>A <see cref="String"/> value of the current <see cref="MemoryStream"/> encoded using ASCII.</returns>
        <DebuggerStepThrough()>
        <Runtime.CompilerServices.Extension()>
        Public Function ReadToEnd(ByVal value As System.IO.MemoryStream) As String

            If value Is Nothing Then Throw New ArgumentNullException(NameOf(value), String.Format("{0} cannot be null (Nothing in Visual Basic).", NameOf(value)))

            ' Only bytes before Position are read, not up to the end of the stream. After writing
            ' 5 bytes, Position is 5 and bytes 0 to 4 are returned. A Position above
            ' Integer.MaxValue makes CInt throw here, outside the Try.
            Dim pos As Integer = CInt(value.Position)
            ' With Position 0 the upper bound is -1, which gives an empty array and an empty
            ' string.
            Dim result(pos - 1) As Byte

            Try
                value.Seek(offset:=0, loc:=System.IO.SeekOrigin.Begin)
                value.Read(buffer:=result, offset:=0, count:=pos)
                ' Position is restored so the caller can continue writing where it left off.
                value.Seek(offset:=pos, loc:=System.IO.SeekOrigin.Begin)
                ' ASCII decodes any byte above 127 as "?".
                Return ASCIIEncoding.ASCII.GetString(bytes:=result)
            Catch ex As Exception
                ' Any failure here, such as a closed stream, returns Nothing rather than an empty
                ' string.
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' Returns an encoded <see cref="String"/> of the <see cref="MemoryStream"/> content from its beginning up to the current <see cref="MemoryStream.Position"/> value.
        ''' </summary>
        ''' <param name="value">The <see cref="MemoryStream"/> to create a <see cref="String"/> from.</param>
        ''' <returns>A <see cref="String"/> value of the current <see cref="MemoryStream"/> encoded using ASCII.</returns>
        <DebuggerStepThrough()>
        <Runtime.CompilerServices.Extension()>
        Public Async Function ReadToEndAsync(ByVal value As System.IO.MemoryStream) As Threading.Tasks.Task(Of String)
            ' The read moves Position to 0 and back on a pool thread. The stream must not be used
            ' elsewhere until the task completes.
            Return Await Task.Run(Function() value.ReadToEnd()) _
            .ConfigureAwait(continueOnCapturedContext:=True)
        End Function

    End Module

End Namespace
