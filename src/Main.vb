#Region "Imports"

Imports FontAwesome.Sharp
Imports System.Runtime.InteropServices
Imports log4net
Imports InteliSIMToken.Logging
Imports System.Web
Imports System.Net.Mail
Imports Newtonsoft.Json
Imports System.Runtime.CompilerServices
Imports System.Net.Http
Imports System.Diagnostics
Imports System.Text
Imports AutomationLib.WinAPI


#End Region

Public Class Main


#Region "Properties"

    ''' <summary>
    ''' UTF-8 bytes of this constant are the AES key for both writing and reading the last
    ''' successful check date in the registry, so changing it makes any stored date unreadable and
    ''' LastConection then throws.
    ''' </summary>
    Private Const encryptionKey As String = "<ENCRYPTION_KEY>"

    ''' <summary>
    ''' Grace period in days for failed activation checks. For example, if the last OK check was 3
    ''' days before the server date, 3 &lt; 7 keeps the menu enabled and the message reports 4
    ''' remaining days.
    ''' </summary>
    Private qDays As Integer = 7
    Private LoginUser As Boolean = True

    ''' <summary>
    ''' Highlighted menu button. It is Nothing until ActivateButton first runs, and DisableButton
    ''' restores its default look.
    ''' </summary>
    Private currentBtn As IconButton
    ''' <summary>
    ''' A 7x45 marker panel created once in the constructor; ActivateButton only recolours and moves
    ''' it, and Reset hides it.
    ''' </summary>
    Private leftBorderBtn As Panel
    ''' <summary>
    ''' The single child form embedded in PanelDesktop. OpenChildForm closes the previous one before
    ''' replacing it.
    ''' </summary>
    Private currentChildForm As Form

    ''' <summary>
    ''' Reads the "Local" registry value, decrypts it with the key and parses it as a date. Any
    ''' failure (missing value, wrong key, unparsable text) becomes "Error 724", which the catch in
    ''' CheckActivation turns into a disabled menu.
    ''' </summary>
    Private ReadOnly Property LastConection() As Date
        Get
            Try
                Return DateTime.Parse(Encryption.AesDecrypt((Regedit.RegGetString(Regedit.APL.INTELISIM, "Local", Nothing)), Encoding.UTF8.GetBytes(encryptionKey)))
            Catch ex As Exception
                Throw New InteliSIMException("Error 724")
            End Try

        End Get
    End Property
#End Region

    Public Sub New()

        InitializeComponent()
        ' Registered before the form is shown, so unhandled UI-thread exceptions from any later
        ' handler reach the logging handler below.
        AddHandler Application.ThreadException, AddressOf Application_ThreadException

        leftBorderBtn = New Panel
        leftBorderBtn.Size = New Size(7, 45)
        PanelMenu.Controls.Add(leftBorderBtn)

        'Form
        Me.Text = String.Empty
        Me.ControlBox = False
        Me.DoubleBuffered = True
        ' Limits maximizing to the working area; Main_Resize removes the border when maximized.
        Me.MaximizedBounds = Screen.PrimaryScreen.WorkingArea

    End Sub

#Region "Methods"

    ''' <summary>
    ''' Logs every unhandled UI-thread exception first, then shows application exceptions as plain
    ''' info messages and anything else as a critical error.
    ''' </summary>
    Private Sub Application_ThreadException(sender As Object, e As Threading.ThreadExceptionEventArgs)
        Dim log As ILogger = LogUtils.Logger(GetType(Main))
        log.LogError(e.Exception, e.ToString())

        If TypeOf e.Exception Is InteliSIMException Then
            ScreenUtils.ShowMessageInfo(e.Exception.Message)
        Else
            ScreenUtils.ShowCriticalError(e.Exception)
        End If

    End Sub

    Private Sub ActivateButton(ByVal senderBtn As Object)

        ' When called off the UI thread, re-runs itself through Invoke and returns, so the styling
        ' body only ever runs on the UI thread.
        If Me.InvokeRequired Then
            Me.Invoke(Sub() ActivateButton(senderBtn))
            Exit Sub
        End If

        If senderBtn IsNot Nothing Then
            ' The previous button's style must be reset before currentBtn is replaced, otherwise
            ' two buttons would stay highlighted.
            DisableButton()
            'Button
            currentBtn = DirectCast(senderBtn, IconButton)
            currentBtn.BackColor = Color.FromArgb(19, 135, 229)
            currentBtn.ForeColor = Color.FromArgb(252, 202, 61)
            currentBtn.IconColor = Color.FromArgb(252, 202, 61)
            currentBtn.TextAlign = ContentAlignment.MiddleCenter
            currentBtn.Font = New Font(currentBtn.Font, FontStyle.Bold Or FontStyle.Underline)
            currentBtn.ImageAlign = ContentAlignment.MiddleRight
            currentBtn.TextImageRelation = TextImageRelation.TextBeforeImage
            'leftBorderBtn
            leftBorderBtn.BackColor = Color.FromArgb(16, 0, 217)
            ' Only the form-relative Y is used; the marker is always pinned to X = 0.
            Dim currentLocation As Point = FindLocation(currentBtn)
            leftBorderBtn.Location = New Point(0, currentLocation.Y)
            leftBorderBtn.Visible = True
            leftBorderBtn.BringToFront()
            'CurrentIconForm
            IconCurrentForm.IconChar = currentBtn.IconChar
            IconCurrentForm.IconColor = Color.FromArgb(252, 202, 61)

            ' Lets the new styles paint before the caller goes on to build the child form.
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Adds up Location offsets along the parent chain until a control whose parent is a Form. For
    ''' example, a button at (0,90) inside a panel at (0,20) on the form gives (0,110). ctrl must
    ''' have a Form ancestor.
    ''' </summary>
    Private Function FindLocation(ByVal ctrl As Control) As Point
        If (TypeOf ctrl.Parent Is Form) Then
            Return ctrl.Location
        End If

        Dim location As Point = FindLocation(ctrl.Parent)
        location.X += ctrl.Location.X
        location.Y += ctrl.Location.Y

        Return location
    End Function

    Private Sub DisableButton()
        ' No-op before any button has been activated; Reset and the error path of OpenChildForm
        ' rely on this.
        If currentBtn IsNot Nothing Then
            currentBtn.BackColor = Color.FromArgb(22, 151, 255)
            currentBtn.ForeColor = Color.White
            currentBtn.IconColor = Color.White
            currentBtn.Font = New Font(currentBtn.Font, Nothing)
            currentBtn.TextAlign = ContentAlignment.MiddleLeft
            currentBtn.ImageAlign = ContentAlignment.MiddleLeft
            currentBtn.TextImageRelation = TextImageRelation.ImageBeforeText
        End If
    End Sub

    ''' <summary>
    ''' Embeds childForm as a borderless, docked child of PanelDesktop and sets the title to the
    ''' child's Text, or "Text - text" when text is given. Exceptions are shown here rather than
    ''' passed to the caller, and they un-highlight the active button.
    ''' </summary>
    Public Sub OpenChildForm(ByVal childForm As Form, Optional text As String = Nothing)

        Try
            If Me.InvokeRequired Then
                Me.Invoke(Sub() OpenChildForm(childForm, text))
                Exit Sub
            End If

            If currentChildForm IsNot Nothing Then
                'open only form
                currentChildForm.Close()
            End If
            currentChildForm = childForm
            'End
            childForm.TopLevel = False
            childForm.FormBorderStyle = FormBorderStyle.None
            childForm.Dock = DockStyle.Fill
            PanelDesktop.Controls.Add(childForm)
            PanelDesktop.Tag = childForm
            childForm.BringToFront()
            childForm.Show()

            If text Is Nothing Then
                lblFormTitle.Text = childForm.Text
            Else
                lblFormTitle.Text = childForm.Text + " - " + text
            End If

        Catch ex As Exception
            DisableButton()
            ScreenUtils.ShowCriticalError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the header to its home state. It does not close the child form, so imgLogo_Click
    ''' closes it first.
    ''' </summary>
    Private Sub Reset()
        DisableButton()
        leftBorderBtn.Visible = False
        IconCurrentForm.IconChar = IconChar.Home
        IconCurrentForm.IconColor = Color.FromArgb(255, 248, 102)
        lblFormTitle.Text = "Home"

    End Sub

#End Region

    ''' <summary>
    ''' CheckActivation is an Async Sub, so Load does not wait for it; the label set here is later
    ''' overwritten when a response arrives.
    ''' </summary>
    Private Sub Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            CheckActivation()
            lblVerNumber.Visible = True

            lblVerNumber.Text = $"Versión {My.Application.Info.Version.ToString()}"
        Catch ex As Exception
            ScreenUtils.ShowCriticalError(ex)
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Turns both token buttons on or off together.
    ''' </summary>
    Private Sub SetMenu(Optional activate As Boolean = True)
        btnSfToken.Enabled = activate
        btnHwToken.Enabled = activate
    End Sub

    ''' <summary>
    ''' Shared by all token buttons. The sender's Name picks the token code passed to the child form
    ''' (0, 1 or 2), and an unmatched name keeps 0. Application exceptions from building the child
    ''' form are shown as info.
    ''' </summary>
    Private Sub btnSfToken_Click(sender As Button, e As EventArgs) Handles btnSfToken.Click

        Try
            Dim CodToken As Integer = 0

            Select Case sender.Name
                Case "btnSfToken"
                    CodToken = 0
                Case "btnHwToken"
                    CodToken = 1
                Case "btnSessionToken"
                    CodToken = 2
            End Select

            ActivateButton(sender)
            OpenChildForm(New AFIPToken(CodToken), Nothing)
        Catch exApp As InteliSIMException
            ScreenUtils.ShowMessageInfo(exApp.Message)
        Catch ex As Exception
            ScreenUtils.ShowCriticalError(ex)
        End Try

    End Sub

    Private Sub btnHwToken_Click(sender As Object, e As EventArgs) Handles btnHwToken.Click
        ' Reuses the shared handler, which tells the buttons apart by sender.Name.
        btnSfToken_Click(sender, e)
    End Sub

    Private Sub btnSessionToken_Click(sender As Object, e As EventArgs)
        btnSfToken_Click(sender, e)
    End Sub

    Private Sub PanelTitleBar_MouseDown(sender As Object, e As MouseEventArgs) Handles PanelTitle.MouseDown

        ' Releasing the mouse capture before sending the system message lets a drag on the custom
        ' title panel move the borderless window.
        ReleaseCapture()
        SendMessage(Me.Handle, &H112&, &HF012&, 0)

    End Sub

    Private Sub Main_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize

        ' Removes the border while maximized and restores a sizable border otherwise.
        If (Me.WindowState = FormWindowState.Maximized) Then
            Me.FormBorderStyle = FormBorderStyle.None
        Else
            Me.FormBorderStyle = FormBorderStyle.Sizable
        End If

    End Sub

    Private Sub imgLogo_Click(sender As Object, e As EventArgs) Handles imgLogo.Click

        If currentChildForm IsNot Nothing Then
            currentChildForm.Close()
        End If

        Reset()

    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click

        ' The End statement after Application.Exit terminates the process immediately, even if
        ' other code is still pending.
        If ScreenUtils.ShowMessageQuestion("Está seguro que desea salir de la aplicación?") = MsgBoxResult.Yes Then
            Application.Exit()
            End
        End If

    End Sub

    Private Sub btnMaximize_Click(sender As Object, e As EventArgs) Handles btnMaximize.Click

        If Me.WindowState = FormWindowState.Normal Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If

    End Sub

    Private Sub btnMinimize_Click(sender As Object, e As EventArgs) Handles btnMinimize.Click

        Me.WindowState = FormWindowState.Minimized

    End Sub

    Private Sub btnSalir_Click(sender As Object, e As EventArgs) Handles btnSalir.Click

        If ScreenUtils.ShowMessageQuestion("Está seguro que desea salir de la aplicación?") = MsgBoxResult.Yes Then
            Application.Exit()
            End
        End If

    End Sub

    Private Sub btnActivation_Click(sender As Object, e As EventArgs) Handles btnActivation.Click
        CheckActivation()

    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        OpenWeb($"http://b2b.ixrevio.com.ar/servicios/manuales/UserTOIv{My.Application.Info.Version.ToString().Replace(".", "").Substring(0, 3)}.pdf?{DateTime.Now.ToString("yyyyMMddHHmmss")}")
    End Sub

    Private Sub OpenWeb(link As String)
        Try

            ' Shell execution opens the address in its default handler. Disposing releases only
            ' this Process object, not the opened program.
            Using process As Process = New Process
                process.StartInfo.FileName = link
                process.StartInfo.UseShellExecute = True
                process.Start()
            End Using
        Catch ex As Exception
            ScreenUtils.ShowCriticalError(ex)
        End Try
    End Sub


    Private Sub Main_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing the main form any other way ends the whole application. The check skips closes
        ' already caused by Application.Exit.
        If e.CloseReason <> CloseReason.ApplicationExitCall Then Application.Exit()
    End Sub

    Private Sub btnMinimizeToTray_Click(sender As Object, e As EventArgs) Handles btnMinimizeToTray.Click
        'The form will be invisible on screen and ALT+TAB.
        Me.ShowInTaskbar = False
        ' Hidden from both the screen and the taskbar; only the tray icon's double-click brings it
        ' back.
        Me.Visible = False
        'Show the Notify icon in the notification tray.
        NotifyIcon1.Visible = True
    End Sub

    Private Sub NotifyIcon1_DoubleClick(sender As Object, e As MouseEventArgs) Handles NotifyIcon1.DoubleClick
        Me.Visible = True
        NotifyIcon1.Visible = False
        Me.ShowInTaskbar = True
    End Sub

    ''' <summary>
    ''' Async Sub, so callers cannot await it and its errors are handled here. A Nothing response
    ''' changes nothing, leaving the menu as it was.
    ''' </summary>
    Private Async Sub CheckActivation()

        Try

            Dim resp As jsonActivacionResponse = Await New RegisterService().IsAuthorizedAppAsync(My.Application.Info.ProductName, My.Application.Info.Version.ToString(), "")

            If resp IsNot Nothing Then

                Me.lblVerNumber.Text = $"Versión {My.Application.Info.Version.ToString()} - {My.Application.Info.ProductName}"

                Select Case resp.Result
                    Case "OK"
                        ' On success, stores the client number, registers information, enables the
                        ' menu and saves the encrypted server date as the last good check.
                        Various.CODIGO = resp.NroCliente
                        'Registro en Services IXREVIO
                        Await InfoService.RegistrarInformacionAsync()
                        SetMenu()
                        ' Written with ServerDate.ToString() and read back with DateTime.Parse, so
                        ' both use the current culture.
                        Regedit.RegSetString(Regedit.APL.INTELISIM, "Local", Encryption.AesEncrypt(resp.ServerDate.ToString(), Encoding.UTF8.GetBytes(encryptionKey)))
                    Case "ERR"
                        SetMenu(False)
                        ScreenUtils.ShowMessageError(resp.errorMessage)
                    Case Else
                        ' Counts whole days from the last good check to the server date. A diff of
                        ' exactly 7 is not below qDays, so the menu is disabled. An unreadable
                        ' stored date throws and is caught below.
                        Dim diffValue As Long = DateDiff(DateInterval.Day, LastConection, resp.ServerDate)
                        If diffValue < qDays Then
                            SetMenu()
                            ScreenUtils.ShowMessageError(resp.errorMessage)
                            ScreenUtils.ShowMessageError($"Se produjo un error al validar el producto, pero podrá continuar operando por los proximos {qDays - diffValue} dias.")
                        Else
                            SetMenu(False)
                            ScreenUtils.ShowMessageError(resp.errorMessage)
                        End If
                End Select
            End If

        Catch exApp As InteliSIMException
            ' Application exceptions, including "Error 724", disable the menu; other exceptions
            ' leave it unchanged.
            SetMenu(False)
            ScreenUtils.ShowMessageError(exApp.Message)
        Catch ex As Exception
            ScreenUtils.ShowCriticalError(ex)
        End Try

    End Sub


End Class
