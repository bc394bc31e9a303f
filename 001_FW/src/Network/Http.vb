Imports System.Net
Imports System.IO

Namespace Network
    Friend Class HTTP
        Friend Enum RequestType
            [Post]
        End Enum

        ''' <summary>
        ''' Returns the reply body, or an error text when opening or writing the request stream
        ''' fails. The referrer default is also sent as the user agent.
        ''' </summary>
        Friend Shared Function SendRequest(server As String, request As String, Optional Referrer As String = "VellaZa.Network.HTTP") As String
            'Declarations
            Dim postData As String = request
            Dim ResponseData As String = ""
            Dim hwrequest As HttpWebRequest = DirectCast(WebRequest.Create(server), HttpWebRequest)
            hwrequest.AllowAutoRedirect = True
            hwrequest.Method = WebRequestMethods.Http.Post
            hwrequest.Referer = Referrer
            hwrequest.ContentLength = postData.Length
            hwrequest.ContentType = "application/x-www-form-urlencoded"
            hwrequest.UserAgent = hwrequest.Referer

            Dim pd As StreamWriter = Nothing

            ' Only opening and writing the request stream is guarded here, so a failure at this
            ' stage returns text instead of throwing.
            Try
                pd = New StreamWriter(hwrequest.GetRequestStream())
                pd.Write(postData)
            Catch exception As Exception
                If pd IsNot Nothing Then
                    pd.Close()
                End If
                Return "Couldn't not send: " & exception.Message
            Finally
                If pd IsNot Nothing Then
                    pd.Close()
                End If
            End Try

            ' Exceptions from GetResponse are not caught and reach the caller.
            Dim hwresponse As HttpWebResponse = DirectCast(hwrequest.GetResponse(), HttpWebResponse)
            Dim srresponse As StreamReader = New StreamReader(hwresponse.GetResponseStream())
            ' Peek returns -1 on an empty reply, which leaves ResponseData as the empty string.
            If srresponse.Peek() > 0 Then
                ResponseData = srresponse.ReadToEnd()
            End If
            If ResponseData Is Nothing Then
                ResponseData = ""
            End If
            Return ResponseData
        End Function
    End Class
End Namespace
