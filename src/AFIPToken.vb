''' <summary>
''' Token screen for the broker's CUIT. CodToken 0 is the software (virtual) token: query it and
''' register a new one. CodToken 1 is the hardware (physical) token: register a list, see how many
''' are left and take the next one for this workstation.
''' </summary>
Public Class AFIPToken

    ''' <summary>
    ''' Any value other than 0 sends the handlers down the hardware branch, but the constructor
    ''' reshapes the form only for exactly 1.
    ''' </summary>
    Private ReadOnly CodToken As Integer

    Public Sub New(CodToken As Integer)

        InitializeComponent()

        Me.CodToken = CodToken
        ' The designer's layout is the virtual one, so for 1 the single-token box is swapped for
        ' the multi-line list and the take button is shown.
        If CodToken = 1 Then
            Me.Text = "Hardware Token"
            lblToken.Text = "Tokens (uno por línea)"
            txtToken.Visible = False
            txtTokens.Visible = True
            btnTomarToken.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' The CUIT as typed; one that is empty or not 11 digits is refused with code 96.
    ''' </summary>
    Private Function ReadCuit() As String
        Dim cuit As String = txtCuit.Text.Trim()
        ' An empty box gives length 0 and is refused. For example, "2012345678" has 10 digits and
        ' is refused before any request is made.
        If cuit.Length <> 11 OrElse Not cuit.All(AddressOf Char.IsDigit) Then
            Throw New InteliSIMException("96", cuit)
        End If
        Return cuit
    End Function

    ''' <summary>
    ''' This is an Async Sub that no caller can await, so every failure must be caught here. Coded
    ''' refusals (InteliSIMException) show as information and anything else as a critical error.
    ''' </summary>
    Private Async Sub btnConsultar_Click(sender As Object, e As EventArgs) Handles btnConsultar.Click

        Try
            Dim cuit As String = ReadCuit()

            If CodToken = 0 Then
                Dim resp As jsonTokenVirtualConsultar = Await TokenService.ConsultarTKNAsync(cuit)
                ' The ?. turns a missing reply into the same code 116 as an empty Token.
                If String.IsNullOrEmpty(resp?.Token) Then Throw New InteliSIMException("116")
                txtResultado.Text = $"Token: {resp.Token}{vbCrLf}Vigencia: {resp.Vigencia}"
            Else
                Dim resp As jsonTokenFisicoCantidad = Await TokenService.ConsultarTKNFisicoCantidadAsync(cuit)
                txtResultado.Text = $"Tokens disponibles: {resp.Cantidad}"
            End If

        Catch exApp As InteliSIMException
            ScreenUtils.ShowMessageInfo(exApp.Message)
        Catch ex As Exception
            ScreenUtils.ShowCriticalError(ex)
        End Try

    End Sub

    Private Async Sub btnRegistrar_Click(sender As Object, e As EventArgs) Handles btnRegistrar.Click

        Try
            Dim cuit As String = ReadCuit()
            Dim resp As jsonGenericResponse

            If CodToken = 0 Then
                If String.IsNullOrWhiteSpace(txtToken.Text) Then Throw New InteliSIMException("118")
                resp = Await TokenService.RegisterTKNAsync(cuit, txtToken.Text.Trim())
            Else
                ' Lines are trimmed, but blank ones stay in the array and are sent. For example,
                ' "F-1", "", "F-2" goes as three entries.
                Dim tokens As String() = txtTokens.Lines.Select(Function(line) line.Trim()).ToArray()
                ' The list is refused only when every line is blank.
                If tokens.All(AddressOf String.IsNullOrEmpty) Then Throw New InteliSIMException("118")
                resp = Await TokenService.RegisterTKNFisicoAsync(cuit, tokens)
            End If

            ' Any Result other than "OK" is thrown with that Result text as the exception's code.
            If resp.Result <> "OK" Then Throw New InteliSIMException(resp.Result)
            ' Both boxes are cleared in either mode; the hidden one is already empty or unused.
            txtToken.Clear()
            txtTokens.Clear()
            ScreenUtils.ShowMessageInfo(MessagesCodes.ReturnMessage("00"))

        Catch exApp As InteliSIMException
            ScreenUtils.ShowMessageInfo(exApp.Message)
        Catch ex As Exception
            ScreenUtils.ShowCriticalError(ex)
        End Try

    End Sub

    Private Async Sub btnTomarToken_Click(sender As Object, e As EventArgs) Handles btnTomarToken.Click

        Try
            ' ReadCuit runs before the request, so a bad CUIT is never sent.
            Dim resp As jsonTokenFisicoConsultar = Await TokenService.ConsultarTKNFisicoAsync(ReadCuit())
            If String.IsNullOrEmpty(resp?.Token) Then Throw New InteliSIMException("124")
            txtResultado.Text = $"Token: {resp.Token}"

        Catch exApp As InteliSIMException
            ScreenUtils.ShowMessageInfo(exApp.Message)
        Catch ex As Exception
            ScreenUtils.ShowCriticalError(ex)
        End Try

    End Sub

End Class
