' Stand-in for the company's servers (activation, information and token services), which can't
' be had here. A small HTTP server on the loopback address and port given as its one argument,
' for example http://127.0.0.1:18085/. It reads requests as WebRequestEncrypted sends them and
' answers encrypted the same way, with the program's own Encryption module; it keeps its data in
' memory and prints one line for each request.
' Its own rules: the activation check always refuses (403), whatever it is sent; a virtual
' token's Vigencia is the seconds left of the 60 seconds it is valid for after it is registered
' (0 once they are over); a refused request gets a plain jsonErrorResponse with status 409.
Imports System.IO
Imports System.Net
Imports Newtonsoft.Json

Module Server

    Private Const VirtualTokenSeconds As Integer = 60

    Private ReadOnly information As New Dictionary(Of String, InformationRegistrar)
    Private ReadOnly virtualTokens As New Dictionary(Of String, TokenVirtualRegistrar)
    Private ReadOnly virtualTokenTimes As New Dictionary(Of String, Date)
    Private ReadOnly physicalTokens As New List(Of TokenFisicoRegistrar)
    Private ReadOnly sessions As New List(Of jsonSesionesActivas)

    Sub Main(args As String())
        Dim listener As New HttpListener()
        listener.Prefixes.Add(args(0))
        listener.Start()
        Console.WriteLine($"Listening on {args(0)}")

        While True
            Dim context As HttpListenerContext = listener.GetContext()
            Dim path As String = context.Request.Url.AbsolutePath
            Try
                Answer(context, path.Substring(path.IndexOf("/InteliSIMCoreEncrypt7/") + 23))
            Catch ex As Exception
                context.Response.StatusCode = 500
                Console.WriteLine(ex.ToString())
            End Try
            Console.WriteLine($"{Date.Now:s} {context.Request.HttpMethod} {path} -> {context.Response.StatusCode}")
            context.Response.Close()
        End While
    End Sub

    Private Sub Answer(context As HttpListenerContext, route As String)
        Select Case route
            Case "Activation/CheckActivation"
                context.Response.StatusCode = HttpStatusCode.Forbidden
                context.Response.Headers("Date") = Date.UtcNow.ToString("r")

            Case "Informacion/RegisterInfo"
                Dim info As InformationRegistrar = Read(Of InformationRegistrar)(context)
                information(info.IdentPuesto) = info
                Console.WriteLine($"Informacion: {JsonConvert.SerializeObject(info)}")
                Reply(context, New jsonGenericResponse With {.Result = "OK"})

            Case "Token/RegistrarToken"
                Dim token As TokenVirtualRegistrar = Read(Of TokenVirtualRegistrar)(context)
                virtualTokens(token.TokenCuitHabilitado) = token
                virtualTokenTimes(token.TokenCuitHabilitado) = Date.Now
                Reply(context, New jsonGenericResponse With {.Result = "OK"})

            Case "Token/ConsultarToken"
                Dim query As TokenVirtualConsultar = Read(Of TokenVirtualConsultar)(context)
                Dim answer As New jsonTokenVirtualConsultar With {.Cliente = query.Cliente, .CUITDespachante = query.CUITDespachante, .Token = ""}
                If virtualTokens.ContainsKey(query.CUITDespachante) Then
                    answer.Token = virtualTokens(query.CUITDespachante).Token
                    Dim elapsed As Long = CLng(Math.Floor((Date.Now - virtualTokenTimes(query.CUITDespachante)).TotalSeconds))
                    answer.Vigencia = Math.Max(0, VirtualTokenSeconds - elapsed)
                End If
                Reply(context, answer)

            Case "Token/RegistrarTokenFisico"
                Dim tokens As List(Of TokenFisicoRegistrar) = Read(Of List(Of TokenFisicoRegistrar))(context)
                For Each token As TokenFisicoRegistrar In tokens
                    If physicalTokens.Exists(Function(held) held.TokenCuitHabilitado = token.TokenCuitHabilitado AndAlso held.Token = token.Token) Then
                        Refuse(context, $"El token '{token.Token}' ya se encuentra registrado para el CUIT {token.TokenCuitHabilitado}.")
                        Return
                    End If
                Next
                For Each token As TokenFisicoRegistrar In tokens
                    token.Secuencia = physicalTokens.FindAll(Function(held) held.TokenCuitHabilitado = token.TokenCuitHabilitado).Count + 1
                    token.FechaHoraRegistroToken = Date.Now
                    token.IndicadorUso = "N"
                    physicalTokens.Add(token)
                Next
                Reply(context, New jsonGenericResponse With {.Result = "OK"})

            Case "Token/ConsultarCantidadTokenFisico"
                Dim query As TokenFisicoConsultarCantidad = Read(Of TokenFisicoConsultarCantidad)(context)
                Reply(context, New jsonTokenFisicoCantidad With {
                      .CUITDespachante = query.CUITDespachante,
                      .Cantidad = physicalTokens.FindAll(Function(held) held.TokenCuitHabilitado = query.CUITDespachante AndAlso held.IndicadorUso = "N").Count})

            Case "Token/ConsultarTokenFisico"
                Dim query As TokenFisicoConsultar = Read(Of TokenFisicoConsultar)(context)
                Dim unused As TokenFisicoRegistrar = physicalTokens.
                    Where(Function(held) held.TokenCuitHabilitado = query.CUITDespachante AndAlso held.IndicadorUso = "N").
                    OrderBy(Function(held) held.Secuencia).FirstOrDefault()
                If unused IsNot Nothing Then
                    unused.IndicadorUso = "S"
                    unused.IdentPuestoUso = query.IdentPuestoUso
                    unused.FechaHoraUsoToken = Date.Now
                End If
                Reply(context, New jsonTokenFisicoConsultar With {.CUITDespachante = query.CUITDespachante, .Token = If(unused?.Token, "")})

            Case "Token/LoginInAFIP"
                Dim login As AFIPRegistrarLogin = Read(Of AFIPRegistrarLogin)(context)
                sessions.Add(New jsonSesionesActivas With {
                             .NroCliente = login.Cliente,
                             .CUITDespachante = login.CUIT,
                             .IdentPuesto = login.IdentPuesto,
                             .TipoSesion = login.SessionFor,
                             .FechaUltimoUso = Date.Now})
                Reply(context, New jsonGenericResponse With {.Result = "OK"})

            Case "Token/GetSessionForPuesto"
                Dim query As AFIPConsultarLogin = Read(Of AFIPConsultarLogin)(context)
                Reply(context, sessions.FindAll(Function(session) session.IdentPuesto = query.IdentPuesto))

            Case Else
                context.Response.StatusCode = HttpStatusCode.NotFound
        End Select
    End Sub

    ''' <summary>
    ''' The request as WebRequestEncrypted sends it: encrypted in the query parameter "data" of a
    ''' GET, or in GenericPost's Data of a JSON POST.
    ''' </summary>
    Private Function Read(Of T)(context As HttpListenerContext) As T
        Dim data As String
        If context.Request.HttpMethod = "GET" Then
            data = context.Request.QueryString("data")
        Else
            Using reader As New StreamReader(context.Request.InputStream)
                data = JsonConvert.DeserializeObject(Of GenericPost)(reader.ReadToEnd()).Data
            End Using
        End If
        Return JsonConvert.DeserializeObject(Of T)(AesDecrypt(data))
    End Function

    Private Sub Reply(context As HttpListenerContext, answer As Object)
        Write(context, New jsonGenericEncryptedResponse With {.data = EncryptSerializedObject(answer, False)})
    End Sub

    Private Sub Refuse(context As HttpListenerContext, text As String)
        context.Response.StatusCode = HttpStatusCode.Conflict
        Write(context, New jsonErrorResponse With {.Result = "ERR", .ErrorDescription = text})
    End Sub

    Private Sub Write(context As HttpListenerContext, body As Object)
        Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(body))
        context.Response.ContentType = "application/json"
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
    End Sub

End Module
