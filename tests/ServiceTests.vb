Imports System.Collections.Specialized
Imports System.Configuration
Imports System.IO
Imports System.Reflection
Imports Newtonsoft.Json

''' <summary>
''' The program's services against the running stand-in server (tests/run.sh starts it).
''' </summary>
Public Class ServiceTests

    <Fact>
    Public Async Function ActivationIsRefusedWithTheServersDate() As Task
        Dim resp As jsonActivacionResponse = Await RegisterService.IsAuthorizedAppAsync("INTELISIMTOKEN", "3.1.1.0", "")

        Assert.Equal("ERRCON", resp.Result)
        Assert.StartsWith("Uso de la herramienta no autorizado.", resp.errorMessage)
        Assert.InRange(resp.ServerDate, Date.Now.AddMinutes(-1), Date.Now.AddMinutes(1))
    End Function

    <Fact>
    Public Async Function ActivationWithNoServerListeningSaysItCouldNotReachIt() As Task
        Dim settings As NameValueCollection = ConfigurationManager.AppSettings
        ' AppSettings is read-only, so reflection clears NameObjectCollectionBase's private
        ' IsReadOnly flag to swap ServerUrl for a loopback port where nothing is expected to
        ' listen.
        Dim readOnlyFlag As PropertyInfo = GetType(NameObjectCollectionBase).GetProperty("IsReadOnly", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim server As String = settings("ServerUrl")
        readOnlyFlag.SetValue(settings, False)
        settings("ServerUrl") = "http://127.0.0.1:9"
        Try
            Dim resp As jsonActivacionResponse = Await RegisterService.IsAuthorizedAppAsync("INTELISIMTOKEN", "3.1.1.0", "")
            Assert.Equal("ERRCON", resp.Result)
            Assert.StartsWith("No se pudo acceder al servidor de validación", resp.errorMessage)
        Finally
            settings("ServerUrl") = server
        End Try
    End Function

    <Fact>
    Public Async Function VirtualTokenIsRegisteredThenQueried() As Task
        Assert.Equal("OK", (Await TokenService.RegisterTKNAsync("20111111112", "TKN-VIRTUAL")).Result)

        Dim resp As jsonTokenVirtualConsultar = Await TokenService.ConsultarTKNAsync("20111111112")
        Assert.Equal("TKN-VIRTUAL", resp.Token)
        ' Vigencia counts down from 60 in whole seconds after registering, so a query right away
        ' gives 60 and a few seconds later slightly less.
        Assert.InRange(resp.Vigencia.Value, 1L, 60L)
        ' An unregistered CUIT gives an empty Token, not an error.
        Assert.Equal("", (Await TokenService.ConsultarTKNAsync("20999999990")).Token)
    End Function

    <Fact>
    Public Async Function PhysicalTokensAreRegisteredCountedAndTakenInOrder() As Task
        ' The empty entry is sent but not counted, so 3 tokens are available.
        Assert.Equal("OK", (Await TokenService.RegisterTKNFisicoAsync("20222222223", {"F-1", "", "F-2", "F-3"})).Result)
        Assert.Equal(3, (Await TokenService.ConsultarTKNFisicoCantidadAsync("20222222223")).Cantidad)

        ' Tokens come out in registration order. After two are taken the count is 1, and once all
        ' three are used the Token is empty.
        Assert.Equal("F-1", (Await TokenService.ConsultarTKNFisicoAsync("20222222223")).Token)
        Assert.Equal("F-2", (Await TokenService.ConsultarTKNFisicoAsync("20222222223")).Token)
        Assert.Equal(1, (Await TokenService.ConsultarTKNFisicoCantidadAsync("20222222223")).Cantidad)
        Assert.Equal("F-3", (Await TokenService.ConsultarTKNFisicoAsync("20222222223")).Token)
        Assert.Equal("", (Await TokenService.ConsultarTKNFisicoAsync("20222222223")).Token)
    End Function

    <Fact>
    Public Async Function RepeatedPhysicalTokensAreRefused() As Task
        Dim repeated As InteliSIMException = Await Assert.ThrowsAsync(Of InteliSIMException)(Function() TokenService.RegisterTKNFisicoAsync("20333333334", {"R-1", "R-1"}))
        Assert.Equal("123", repeated.Source)
        Assert.Equal("El token 'R-1' se encuentra repetido.", repeated.Message)
        Assert.Equal(0, (Await TokenService.ConsultarTKNFisicoCantidadAsync("20333333334")).Cantidad)

        Await TokenService.RegisterTKNFisicoAsync("20333333334", {"R-1"})
        Dim refused As InteliSIMException = Await Assert.ThrowsAsync(Of InteliSIMException)(Function() TokenService.RegisterTKNFisicoAsync("20333333334", {"R-2", "R-1"}))
        Assert.Contains("R-1", refused.Message)
        Assert.Equal(1, (Await TokenService.ConsultarTKNFisicoCantidadAsync("20333333334")).Cantidad)
    End Function

    <Fact>
    Public Async Function LoginSessionIsListedForThisWorkstation() As Task
        Assert.Equal("OK", (Await TokenService.LoginInAfipAsync("20444444445", "clave", "TKN", "INTELISIM")).Result)

        ' Sessions are listed by workstation, and GetKITID in the stub is this machine's name in
        ' upper case.
        Dim session As jsonSesionesActivas = (Await TokenService.GetSessionActivesForKitIDAsync()).Single(Function(s) s.CUITDespachante = "20444444445")
        Assert.Equal("INTELISIM", session.TipoSesion)
        Assert.Equal(GetKitID.GetKITID(), session.IdentPuesto)
    End Function

    <Fact>
    Public Async Function WorkstationInformationReachesTheServer() As Task
        ' CODIGO, set before registering, must arrive as NroClienteSIF.
        Various.CODIGO = 4321
        Await InfoService.RegistrarInformacionAsync()

        Dim line As String = File.ReadAllLines(Environment.GetEnvironmentVariable("STANDIN_LOG")).Last(Function(l) l.StartsWith("Informacion: "))
        Dim received As InformationRegistrar = JsonConvert.DeserializeObject(Of InformationRegistrar)(line.Substring(13))
        Assert.Equal(GetKitID.GetKITID(), received.IdentPuesto)
        Assert.Equal(4321D, received.NroClienteSIF)
        ' NombreEquipo keeps the machine name as it is, while IdentPuesto is upper-cased.
        Assert.Equal(Environment.MachineName, received.NombreEquipo)
    End Function

End Class
