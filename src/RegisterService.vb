Imports System.Globalization
Imports System.Net
Imports System.Net.Http
Imports System.Net.WebRequestMethods

Public Class RegisterService

    ''' <summary>
    ''' Base address for the activation service; IsAuthorizedAppAsync appends "CheckActivation" to
    ''' it by concatenation.
    ''' </summary>
    Private Const AUTH_URL As String = "https://api.example/InteliSIMCoreEncrypt7/Activation/"
    ''' <summary>
    ''' These codes are compared with each entry's Code in the returned applications list to set
    ''' IsPremium, PreMaria and Reflex.
    ''' </summary>
    Private Const INTELISIM_APP_KEY As String = "ITP"
    Private Const INTELISIM_PREMARIA_APP_KEY As String = "PPM"
    Private Const REFLEX_APP_KEY As String = "TRF"

    ''' <summary>
    ''' First turns double quotes into single quotes and collapses doubled backslashes, then XORs
    ''' each character code with 7; for example, code 72 becomes 72 Xor 7 = 79. After that, every
    ''' space from the first "Password" onward is replaced by "%", or from the first "PWD" when
    ''' "Password" is absent, and the text before that point is left unchanged.
    ''' </summary>
    Private Shared Function Decrypt(data As String) As String
        data = data.Replace("""", "'").Replace("\\", "\")
        Dim iCharChar As Integer
        Dim local As String = ""

        For i As Integer = 1 To Len(data)
            iCharChar = Asc(Mid(data, i, 1))
            local += Chr(iCharChar Xor 7)
        Next

        Dim clean As String

        ' InStr is 1-based, so subtracting 1 gives the 0-based Substring index where the keyword
        ' starts.
        If InStr(local, "Password") > 0 Then
            clean = local.Substring(0, InStr(local, "Password") - 1) + local.Substring(InStr(local, "Password") - 1).Replace(" ", "%")
        Else
            clean = local.Substring(0, InStr(local, "PWD") - 1) + local.Substring(InStr(local, "PWD") - 1).Replace(" ", "%")
        End If

        Return clean
    End Function

    Private Shared Function ReadKit() As String
        Return GetKitID.GetKITID()
    End Function

    ''' <summary>
    ''' Sends the product, version, kit identifier and extra text, then returns the reply with its
    ''' tokens decoded and the three application flags set. A WebException becomes an error reply
    ''' with Result "ERRCON" instead of being thrown, while other exception types propagate to the
    ''' caller.
    ''' </summary>
    Public Shared Async Function IsAuthorizedAppAsync(appName As String, appVersion As String, extra As String) As Task(Of jsonActivacionResponse)

        Try

            Dim param As New ActivacionRegistrar() With {
                .Producto = appName,
                .Version = appVersion,
                .IdentPuesto = ReadKit(),
                .InformacionExtra = extra
            }

            Dim result As jsonActivacionResponse = Await WebRequestEncrypted.WSgetAsync(Of ActivacionRegistrar, jsonActivacionResponse)(AUTH_URL + "CheckActivation", param, 300000)

            With result
                ' Result is set locally to "OK" whenever the request completes without a
                ' WebException, replacing whatever the server returned in that field.
                .Result = "OK"

                ' Desencriptamos los token
                .TokenA = Decrypt(.TokenA)
                .TokenB = Decrypt(.TokenB)
                .TokenC = Decrypt(.TokenC)
                .TokenAA = Decrypt(.TokenAA)
                .TokenAB = Decrypt(.TokenAB)
                .TokenAC = Decrypt(.TokenAC)
                ' Exists runs only when applications is not Nothing; otherwise the flag receives
                ' Nothing.
                .IsPremium = .applications?.Exists(Function(o) INTELISIM_APP_KEY.Equals(o.Code))
                .PreMaria = .applications?.Exists(Function(o) INTELISIM_PREMARIA_APP_KEY.Equals(o.Code))
                .Reflex = .applications?.Exists(Function(o) REFLEX_APP_KEY.Equals(o.Code))
            End With

            Return result

        Catch ex As WebException
            Dim response As HttpWebResponse = TryCast(ex.Response, HttpWebResponse)
            Dim errorFound As String

            ' A missing response means the server was never reached, so the exception message is
            ' shown. A 403 gets its own not-authorized message, and any other status code is
            ' reported as it is.
            If response Is Nothing Then
                errorFound = $"No se pudo acceder al servidor de validación: ({ex.Message}). Comuníquese con su representante de Soluciones Ejemplo S. A."
            ElseIf HttpStatusCode.Forbidden.Equals(response?.StatusCode) Then
                errorFound = "Uso de la herramienta no autorizado. Comuníquese con su representante de Soluciones Ejemplo S. A."
            Else
                errorFound = $"No se pudo acceder al servidor de validación: ({response.StatusCode}). Comuníquese con su representante de Soluciones Ejemplo S. A."
            End If

            ' ServerDate comes from the response's Date header, parsed with the invariant culture,
            ' or from the local clock when there is no response; TokenC and TokenAC are not set in
            ' this reply.
            Return New jsonActivacionResponse() With {
                .ServerDate = DateTime.Parse(If(response Is Nothing, Now, DateTime.Parse(response.Headers("Date"), CultureInfo.InvariantCulture))),
                .Result = "ERRCON",
                .errorMessage = errorFound,
                .TokenA = "",
                .TokenB = "",
                .TokenAA = "",
                .TokenAB = ""
            }
        End Try

    End Function


End Class
