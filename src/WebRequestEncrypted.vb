Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Text
Imports Newtonsoft.Json

''' <summary>
''' Sends a request to the company's services encrypted with Encryption's key, and reads the
''' encrypted reply (jsonGenericEncryptedResponse) back as TResponse. A failed request surfaces as
''' its WebException, or as an InteliSIMException with the text of a jsonErrorResponse reply.
''' </summary>
Public Class WebRequestEncrypted

    ''' <summary>
    ''' The encrypted request goes as the query parameter "data".
    ''' </summary>
    Public Shared Function WSgetAsync(Of TRequest, TResponse)(url As String, request As TRequest, timeoutMs As Integer) As Task(Of TResponse)
        Dim webRequest As HttpWebRequest = CreateRequest(url, "?data=" & EncryptSerializedObject(request), timeoutMs)
        Return Task.Run(Function() GetResponse(Of TResponse)(webRequest))
    End Function

    ''' <summary>
    ''' The encrypted request goes in GenericPost's Data, posted as JSON.
    ''' </summary>
    Public Shared Function WSpostJsonAsync(Of TRequest, TResponse)(url As String, request As TRequest, timeoutMs As Integer) As Task(Of TResponse)
        Dim webRequest As HttpWebRequest = CreateRequest(url, "", timeoutMs)
        webRequest.Method = "POST"
        webRequest.ContentType = "application/json"
        Dim body As Byte() = Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(New GenericPost With {.Data = EncryptSerializedObject(request, False)}))

        Return Task.Run(Function()
                            Using stream As Stream = webRequest.GetRequestStream()
                                stream.Write(body, 0, body.Length)
                            End Using
                            Return GetResponse(Of TResponse)(webRequest)
                        End Function)
    End Function

    ''' <summary>
    ''' Where the ServerUrl setting is set, it takes the place of the scheme, host and port of url.
    ''' </summary>
    Private Shared Function CreateRequest(url As String, query As String, timeoutMs As Integer) As HttpWebRequest
        Dim server As String = ConfigurationManager.AppSettings("ServerUrl")
        If Not String.IsNullOrEmpty(server) Then url = server.TrimEnd("/"c) & New Uri(url).AbsolutePath

        Dim webRequest As HttpWebRequest = DirectCast(Net.WebRequest.Create(url & query), HttpWebRequest)
        webRequest.Timeout = timeoutMs
        webRequest.ReadWriteTimeout = timeoutMs
        Return webRequest
    End Function

    Private Shared Function GetResponse(Of TResponse)(webRequest As HttpWebRequest) As TResponse
        Try
            Using response As WebResponse = webRequest.GetResponse(), reader As New StreamReader(response.GetResponseStream())
                Dim encrypted As jsonGenericEncryptedResponse = JsonConvert.DeserializeObject(Of jsonGenericEncryptedResponse)(reader.ReadToEnd())
                Return JsonConvert.DeserializeObject(Of TResponse)(AesDecrypt(encrypted.data))
            End Using
        Catch ex As WebException When ex.Response IsNot Nothing
            Dim errorResponse As jsonErrorResponse = ReadError(ex.Response)
            If String.IsNullOrEmpty(errorResponse?.ErrorDescription) Then Throw
            Throw New InteliSIMException(ex, errorResponse.ErrorDescription)
        End Try
    End Function

    ''' <summary>
    ''' The failed reply's body as a jsonErrorResponse, or Nothing where it is not one.
    ''' </summary>
    Private Shared Function ReadError(response As WebResponse) As jsonErrorResponse
        Try
            Using reader As New StreamReader(response.GetResponseStream())
                Return JsonConvert.DeserializeObject(Of jsonErrorResponse)(reader.ReadToEnd())
            End Using
        Catch ex As JsonException
            Return Nothing
        End Try
    End Function

End Class
