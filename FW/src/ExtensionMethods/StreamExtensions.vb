Imports System.IO
Imports System.Runtime.CompilerServices

Namespace ExtensionMethods
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
<System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.StreamExtensions")>
Public Module StreamExtensions

    <Extension()>
    Public Function ReadToEnd(ByVal stream As Stream) As Byte()
        ' The declared upper bound is 65536, so the buffer holds 65537 bytes.
        Dim buffer(65536) As Byte
        Try
            Dim read As Integer
            Using memory As New MemoryStream
                Do
                    ' Reads from the current position. The stream is neither rewound nor closed.
                    read = stream.Read(buffer, 0, buffer.Length)

                    ' Read returns 0 only at the end of the stream, which ends the loop.
                    If (read <= 0) Then
                        Return memory.ToArray
                    Else
                        memory.Write(buffer, 0, read)
                    End If
                Loop
            End Using
        Catch ex As Exception
            Throw
        End Try
        ' Not reached: the loop returns at the end of the stream, and an exception from Read or
        ' Write is passed on to the caller.
        Return Nothing
    End Function

    <Extension()>
    Public Async Function ReadToEndAsync(ByVal stream As Stream) As Task(Of Byte())
        ' Runs the synchronous read on a pool thread. ConfigureAwait(True) resumes on the caller's
        ' context.
        Return Await Task.Run(Function() ReadToEnd(stream)).ConfigureAwait(True)
    End Function

End Module
End Namespace
