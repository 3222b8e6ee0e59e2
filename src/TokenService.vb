' Wraps the remote token endpoints: each shared method fills a request object with the despachante
' CUIT, the client CODIGO and/or the station ID from GetKitID.GetKITID, then awaits
' WebRequestEncrypted with URL_API plus an endpoint name and the same 300000 argument. The methods
' share no mutable state and need no call order; callers pick the register, query or login call
' they need.
Imports System.Runtime.InteropServices
Imports AutomationLib

Public Class TokenService
    ''' <summary>
    ''' Base address that every method concatenates with its endpoint name, so it must keep its
    ''' trailing slash.
    ''' </summary>
    Const URL_API As String = "https://services.example/InteliSIMCoreEncrypt7/Token/"


    ''' <summary>
    ''' Registers one virtual token for the CUIT, tagged with this machine's name and station ID,
    ''' via a JSON POST.
    ''' </summary>
    Public Shared Async Function RegisterTKNAsync(CuitDesp As String, tkn As String) As Task(Of jsonGenericResponse)
        Dim request As New TokenVirtualRegistrar
        request.TokenCuitHabilitado = CuitDesp
        request.IdentPuesto = GetKitID.GetKITID()
        request.NombreEquipo = Environment.MachineName
        request.Token = tkn

        Return Await WebRequestEncrypted.WSpostJsonAsync(Of TokenVirtualRegistrar, jsonGenericResponse)(URL_API & "RegistrarToken", request, 300000)
    End Function


    Public Shared Async Function ConsultarTKNAsync(CuitDesp As String) As Task(Of jsonTokenVirtualConsultar)
        Dim request As New TokenVirtualConsultar
        request.CUITDespachante = CuitDesp
        request.Cliente = CODIGO

        Return Await WebRequestEncrypted.WSgetAsync(Of TokenVirtualConsultar, jsonTokenVirtualConsultar)(URL_API & "ConsultarToken", request, 300000)

    End Function

    ''' <summary>
    ''' Unlike the virtual-token query, this one also sends the station ID, so the answer is tied to
    ''' this workstation.
    ''' </summary>
    Public Shared Async Function ConsultarTKNFisicoAsync(CuitDesp As String) As Task(Of jsonTokenFisicoConsultar)
        Dim request As New TokenFisicoConsultar
        request.CUITDespachante = CuitDesp
        request.Cliente = CODIGO
        request.IdentPuestoUso = GetKitID.GetKITID()
        Return Await WebRequestEncrypted.WSgetAsync(Of TokenFisicoConsultar, jsonTokenFisicoConsultar)(URL_API & "ConsultarTokenFisico", request, 300000)
    End Function

    Public Shared Async Function ConsultarTKNFisicoCantidadAsync(CuitDesp As String) As Task(Of jsonTokenFisicoCantidad)
        Dim request As New TokenFisicoConsultarCantidad
        request.CUITDespachante = CuitDesp
        request.Cliente = CODIGO
        Return Await WebRequestEncrypted.WSgetAsync(Of TokenFisicoConsultarCantidad, jsonTokenFisicoCantidad)(URL_API & "ConsultarCantidadTokenFisico", request, 300000)
    End Function

    ''' <summary>
    ''' Builds the whole list locally before any network call, so a duplicate aborts the operation
    ''' with nothing sent.
    ''' </summary>
    Public Shared Async Function RegisterTKNFisicoAsync(ByVal CuitDesp As String, tkn As String()) As Task(Of jsonGenericResponse)
        ' Read once and reused for every item rather than queried per token.
        Dim IdentifPuesto As String = GetKitID.GetKITID()
        Dim Lista As New List(Of TokenFisicoRegistrar)
        ' Null or empty entries are skipped, so {"A","","A"} keeps the first "A", ignores the
        ' blank, then throws on the second "A"; an array of only blanks posts an empty list.
        For Each tokenValue As String In tkn
            If Not String.IsNullOrEmpty(tokenValue) Then

                If (Lista.Exists(Function(item) item.Token = tokenValue)) Then
                    Throw New InteliSIMException("123", tokenValue)
                Else
                    Lista.Add(New TokenFisicoRegistrar With {
                              .TokenCuitHabilitado = CuitDesp,
                              .IdentPuesto = IdentifPuesto,
                              .Token = tokenValue})

                End If

            End If
        Next

        Return Await WebRequestEncrypted.WSpostJsonAsync(Of List(Of TokenFisicoRegistrar), jsonGenericResponse)(URL_API & "RegistrarTokenFisico", Lista, 300000)
    End Function


    ''' <summary>
    ''' Posts the AFIP login for the CUIT with the key, token and session target, tagged with client
    ''' code and station ID.
    ''' </summary>
    Public Shared Async Function LoginInAfipAsync(ByVal cuit As String, clave As String, token As String, ByVal sesionFor As String) As Task(Of jsonGenericResponse)
        Dim request As New AFIPRegistrarLogin
        request.CUIT = cuit
        request.Cliente = CODIGO
        request.IdentPuesto = GetKitID.GetKITID()
        request.Token = token
        request.Clave = clave
        request.SessionFor = sesionFor
        Return Await WebRequestEncrypted.WSpostJsonAsync(Of AFIPRegistrarLogin, jsonGenericResponse)(URL_API & "LoginInAFIP", request, 300000)
    End Function
    ''' <summary>
    ''' Takes no input; the station ID alone selects which active sessions the server returns.
    ''' </summary>
    Public Async Shared Function GetSessionActivesForKitIDAsync() As Task(Of List(Of jsonSesionesActivas))
        Dim request As New AFIPConsultarLogin
        request.IdentPuesto = GetKitID.GetKITID()
        Return Await WebRequestEncrypted.WSgetAsync(Of AFIPConsultarLogin, List(Of jsonSesionesActivas))(URL_API & "GetSessionForPuesto", request, 300000)
    End Function


End Class
