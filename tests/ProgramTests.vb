Imports System.IO

''' <summary>
''' The main window and the token screen, run as the program runs them, against the stand-in
''' server (which refuses every activation).
''' </summary>
Public Class ProgramTests

    <Fact>
    Public Sub MainOpensWithItsMenuClosedWhileTheActivationIsRefused()
        ' MessageBoxes is created first so its timer runs before Main shows any box. Using
        ' disposes in reverse order, so main goes first and boxes last.
        Using boxes As New MessageBoxes(), main As New Main()
            main.Show()
            boxes.WaitFor(Function() boxes.Texts.Count > 0)

            Assert.Equal({"Error 724"}, boxes.Texts)
            ' Without activation the token buttons stay disabled.
            Assert.False(main.btnSfToken.Enabled)
            Assert.False(main.btnHwToken.Enabled)
            ' This must match the version string that ServiceTests sends to the activation check.
            Assert.Equal("3.1.1.0", GetType(Main).Assembly.GetName().Version.ToString())
            Assert.StartsWith("Versión ", main.lblVerNumber.Text)
            Assert.NotNull(main.btnActivation.Image)

            ' Retrying activation shows one more box and still leaves the token buttons disabled.
            main.btnActivation.PerformClick()
            boxes.WaitFor(Function() boxes.Texts.Count > 1)
            Assert.Equal(2, boxes.Texts.Count)
            Assert.False(main.btnSfToken.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub MinimizeToTrayHidesTheWindowAndExitAsksFirst()
        ' DialogResult.No answers the exit question, so the window must remain visible afterwards.
        Using boxes As New MessageBoxes(DialogResult.No), main As New Main()
            main.Show()
            boxes.WaitFor(Function() boxes.Texts.Count > 0)

            main.btnMinimizeToTray.PerformClick()
            Assert.False(main.Visible)
            Assert.True(main.NotifyIcon1.Visible)

            ' The window is shown again directly; restoring it from the tray icon is not
            ' exercised.
            main.Visible = True
            main.btnExit.PerformClick()
            boxes.WaitFor(Function() boxes.Texts.Count > 1)
            Assert.Contains("Está seguro que desea salir de la aplicación?", boxes.Texts)
            Assert.True(main.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub UnexpectedErrorsAreLoggedAndShown()
        Using boxes As New MessageBoxes(), main As New Main()
            Dim text As String = "falla de prueba " & Guid.NewGuid().ToString()
            ' No wait is needed here. Each box is modal, and its own loop runs the timer that
            ' answers it before OnThreadException returns.
            Application.OnThreadException(New InteliSIMException("118"))
            Application.OnThreadException(New InvalidOperationException(text))

            Assert.Contains("Debe ingresar un token.", boxes.Texts)
            Assert.Contains("Se produjo un error inesperado: " & text, boxes.Texts)
            ' Only the unexpected exception is expected in the log, which lies next to the test
            ' binaries.
            Dim log As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "InteliSIMToken.log"))
            Assert.Contains("System.InvalidOperationException: " & text, log)
        End Using
    End Sub

    <Fact>
    Public Sub TokenScreenRefusesABadCuitAndAnEmptyListBeforeSending()
        Using boxes As New MessageBoxes(), screen As New AFIPToken(1)
            screen.Show()
            Assert.Equal("Hardware Token", screen.Text)

            ' The 10-digit CUIT is refused first, then a valid CUIT with an all-blank list. The
            ' order of the texts asserted below follows these clicks.
            screen.txtCuit.Text = "2012345678"
            screen.btnConsultar.PerformClick()
            screen.txtCuit.Text = "20123456789"
            screen.txtTokens.Text = vbCrLf & "  " & vbCrLf
            screen.btnRegistrar.PerformClick()

            Assert.Equal({"El cuit despachante '2012345678' informado es inválido.", "Debe ingresar un token."}, boxes.Texts)
        End Using
    End Sub

End Class
