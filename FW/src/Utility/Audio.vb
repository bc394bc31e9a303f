Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Xml.Serialization

Namespace Utility
    ''' <summary>
    ''' A static class used to manipulate audio files.
    ''' </summary>
    <XmlType("Utility.Audio")> _
    Public NotInheritable Class Audio
        ''' <summary>
        ''' mciSendString returns an MCI error code, 0 on success; PlayMp3 discards all results.
        ''' Its calls share the alias Mp3File, and the file name is quoted so a path with spaces
        ''' stays one argument.
        ''' </summary>
        <DllImport("winmm.dll")> _
        Private Shared Function mciSendString(ByVal lpstrCommand As String, ByVal lpstrReturnString As StringBuilder, _
                                              ByVal uReturnLength As Integer, ByVal hwndCallback As Integer) As Long
        End Function

        ''' <summary>
        ''' Plays an MP3 audio file.
        ''' </summary>
        ''' <param name="fileName">The file name.</param>
        Public Shared Sub PlayMp3(ByVal fileName As String)
            ' Close any audio file previously opened under the alias
            mciSendString("close Mp3File", Nothing, 0, 0)

            ' Open audio file
            mciSendString("open """ + fileName + """ type MPEGVideo alias Mp3File", Nothing, 0, 0)

            ' Play audio file
            mciSendString("Play Mp3File", Nothing, 0, 0)
        End Sub

    End Class
End Namespace
