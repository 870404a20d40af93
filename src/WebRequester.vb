Imports System.IO
Imports System.Net

''' <summary>
''' Plain HTTP requests for the licence and update checks. SendRequest never throws: a request
''' that cannot be made or answered leaves status 0 and the reason in errorText.
''' </summary>
Friend NotInheritable Class WebRequester

    ''' <summary>
    ''' GET of url (POST of postData when usePost). response gets the body decoded with encoding
    ''' (UTF-8 when Nothing), status the HTTP status code and headers the response headers as
    ''' text, also for error answers. A timeout of -1 waits without limit. useProxy False sends
    ''' the request directly.
    ''' </summary>
    Public Sub SendRequest(ByVal url As String, ByRef response As String, ByRef status As AppUtils.HttpStatus, _
                  Optional ByVal usePost As Boolean = False, Optional ByRef headers As String = "", _
                  Optional ByVal encoding As System.Text.Encoding = Nothing, Optional ByVal allowRedirect As Boolean = True, _
                  Optional ByVal timeout As Integer = 10000, Optional ByVal useProxy As Boolean = False, _
                  Optional ByRef errorText As String = "", Optional ByVal postData As String = "")
        response = String.Empty
        status = 0
        headers = String.Empty
        errorText = String.Empty
        If encoding Is Nothing Then encoding = System.Text.Encoding.UTF8

        Try
            Dim address As Uri = Nothing
            If url Is Nothing OrElse Not Uri.TryCreate(url, UriKind.Absolute, address) OrElse _
               (address.Scheme <> Uri.UriSchemeHttp AndAlso address.Scheme <> Uri.UriSchemeHttps) Then
                errorText = "Invalid URL: " & url
                Exit Sub
            End If

            Dim request As HttpWebRequest = CType(WebRequest.Create(address), HttpWebRequest)
            request.AllowAutoRedirect = allowRedirect
            If timeout < 0 Then
                request.Timeout = System.Threading.Timeout.Infinite
                request.ReadWriteTimeout = System.Threading.Timeout.Infinite
            Else
                request.Timeout = timeout
                request.ReadWriteTimeout = timeout
            End If
            If Not useProxy Then request.Proxy = Nothing

            If usePost Then
                Dim data() As Byte = encoding.GetBytes(If(postData, String.Empty))
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                request.ContentLength = data.Length
                Using body As Stream = request.GetRequestStream()
                    body.Write(data, 0, data.Length)
                End Using
            Else
                request.Method = "GET"
            End If

            Using answer As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
                ReadAnswer(answer, encoding, response, status, headers)
            End Using
        Catch ex As WebException
            errorText = ex.Message
            Dim answer As HttpWebResponse = TryCast(ex.Response, HttpWebResponse)
            If answer IsNot Nothing Then
                Try
                    ReadAnswer(answer, encoding, response, status, headers)
                Catch readEx As Exception
                    errorText = readEx.Message
                Finally
                    answer.Close()
                End Try
            End If
        Catch ex As Exception
            response = String.Empty
            status = 0
            headers = String.Empty
            errorText = ex.Message
        End Try
    End Sub

    Private Shared Sub ReadAnswer(ByVal answer As HttpWebResponse, ByVal encoding As System.Text.Encoding, ByRef response As String, ByRef status As AppUtils.HttpStatus, ByRef headers As String)
        status = CType(CInt(answer.StatusCode), AppUtils.HttpStatus)
        headers = answer.Headers.ToString()
        Using reader As New StreamReader(answer.GetResponseStream(), encoding)
            response = reader.ReadToEnd()
        End Using
    End Sub

End Class
