' Sends HTTP requests through HttpWebRequest in two ways. The Friend overload always POSTs the
' given string as a form-encoded body and returns the reply text. If writing the body fails, it
' returns a message string instead. Exceptions from reading the response reach the caller. The
' public overload builds a form-encoded string from a dictionary, appends it to the URL for GET or
' writes it as UTF-8 for POST, and returns the reply or the failure in a SendRequestResponse. The
' two overloads share no state.
Imports System.Net
Imports System.IO

Namespace Network
    Public NotInheritable Class Http

        ''' <summary>
        ''' The private constructor keeps the class from being created, so its members are used only
        ''' as Shared.
        ''' </summary>
        Private Sub New()
        End Sub

        Public Enum SendRequestType
            [GET]
            [POST]
        End Enum

        ''' <summary>
        ''' What SendRequest gives back: the reply body, or the error that stopped the request.
        ''' </summary>
        Public Class SendRequestResponse
            Public Property ResponseText As String
            Public Property StatusCode As HttpStatusCode
            ''' <summary>
            ''' Empty when the request succeeded.
            ''' </summary>
            Public Property ErrorText As String
            Public Property Exception As Exception
            Public Property WebException As WebException
        End Class

        ''' <summary>
        ''' The Referrer value is also sent as the User-Agent.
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

            Try
                pd = New StreamWriter(hwrequest.GetRequestStream())
                pd.Write(postData)
            Catch exception As Exception
                If pd IsNot Nothing Then
                    pd.Close()
                End If
                ' A failure while opening or writing the request stream ends the call here with a
                ' message string, so no response is requested.
                Return "Couldn't not send: " & exception.Message
            Finally
                If pd IsNot Nothing Then
                    pd.Close()
                End If
            End Try

            ' Exceptions from GetResponse, such as an HTTP error status, are not caught here.
            Dim hwresponse As HttpWebResponse = DirectCast(hwrequest.GetResponse(), HttpWebResponse)
            Dim srresponse As StreamReader = New StreamReader(hwresponse.GetResponseStream())
            ' Peek returns -1 on an empty stream, so an empty reply leaves ResponseData as "".
            If srresponse.Peek() > 0 Then
                ResponseData = srresponse.ReadToEnd()
            End If
            If ResponseData Is Nothing Then
                ResponseData = ""
            End If
            srresponse.Close()
            hwresponse.Close()
            Return ResponseData
        End Function

        ''' <summary>
        ''' Sends the values form-encoded (as the query for GET, as the body for POST) and returns
        ''' the reply. Failures come back in ErrorText/Exception/WebException, never as an exception.
        ''' </summary>
        ''' <param name="contentType">Empty or Nothing gives application/x-www-form-urlencoded.</param>
        Public Shared Function SendRequest(url As String, values As Dictionary(Of String, String), referrer As String, userAgent As String,
                                           requestType As SendRequestType, credentials As ICredentials, proxy As IWebProxy, contentType As String) As SendRequestResponse

            Dim result As New SendRequestResponse
            Dim data As String = String.Empty
            If values IsNot Nothing Then
                ' Keys and values are percent-escaped, and a Nothing value becomes an empty value.
                ' For example, {"a":"x y","b":Nothing} gives "a=x%20y&b=". A Nothing dictionary
                ' leaves data empty.
                data = String.Join("&", values.Select(Function(v) Uri.EscapeDataString(v.Key) & "=" & Uri.EscapeDataString(If(v.Value, String.Empty))))
            End If

            Try
                If requestType = SendRequestType.GET AndAlso data.Length > 0 Then
                    url &= If(url.Contains("?"), "&", "?") & data
                End If

                Dim request As HttpWebRequest = DirectCast(WebRequest.Create(url), HttpWebRequest)
                request.AllowAutoRedirect = True
                request.Method = If(requestType = SendRequestType.GET, WebRequestMethods.Http.Get, WebRequestMethods.Http.Post)
                ' Options left as Nothing keep the request's own defaults.
                If referrer IsNot Nothing Then request.Referer = referrer
                If userAgent IsNot Nothing Then request.UserAgent = userAgent
                If credentials IsNot Nothing Then request.Credentials = credentials
                If proxy IsNot Nothing Then request.Proxy = proxy

                If requestType = SendRequestType.POST Then
                    Dim body As Byte() = Text.Encoding.UTF8.GetBytes(data)
                    request.ContentType = If(String.IsNullOrEmpty(contentType), "application/x-www-form-urlencoded", contentType)
                    ' ContentLength is the UTF-8 byte count, so it matches what is written below.
                    request.ContentLength = body.Length
                    Using stream As Stream = request.GetRequestStream()
                        stream.Write(body, 0, body.Length)
                    End Using
                End If

                Using response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
                    result.StatusCode = response.StatusCode
                    Using reader As New StreamReader(response.GetResponseStream())
                        result.ResponseText = reader.ReadToEnd()
                    End Using
                End Using

            Catch ex As WebException
                ' For HTTP error statuses the WebException carries the server's response, so its
                ' status code is kept. ResponseText stays Nothing.
                result.WebException = ex
                result.Exception = ex
                result.ErrorText = ex.Message
                Dim response As HttpWebResponse = TryCast(ex.Response, HttpWebResponse)
                If response IsNot Nothing Then result.StatusCode = response.StatusCode
            Catch ex As Exception
                ' Other failures, such as a malformed URL, set only Exception and ErrorText.
                result.Exception = ex
                result.ErrorText = ex.Message
            End Try

            Return result

        End Function

    End Class
End Namespace
