<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
    Inherits Form

    'Form remplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.TimerLicencia = New System.Windows.Forms.Timer(Me.components)
        Me.TimerPDF = New System.Windows.Forms.Timer(Me.components)
        Me.TimerBackup = New System.Windows.Forms.Timer(Me.components)
        Me.PanelDesktop = New System.Windows.Forms.Panel()
        Me.imgLogoPrincipal = New System.Windows.Forms.PictureBox()
        Me.PanelTitle = New System.Windows.Forms.Panel()
        Me.btnMinimizeToTray = New System.Windows.Forms.Button()
        Me.lblVerNumber = New System.Windows.Forms.Label()
        Me.btnMinimize = New System.Windows.Forms.Button()
        Me.btnMaximize = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.lblFormTitle = New System.Windows.Forms.Label()
        Me.IconCurrentForm = New FontAwesome.Sharp.IconPictureBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSalir = New FontAwesome.Sharp.IconButton()
        Me.btnDetener = New FontAwesome.Sharp.IconButton()
        Me.btnActivation = New FontAwesome.Sharp.IconButton()
        Me.btnHelp = New FontAwesome.Sharp.IconButton()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.TimerNotifications = New System.Windows.Forms.Timer(Me.components)
        Me.PanelLogo = New System.Windows.Forms.Panel()
        Me.lblBy = New System.Windows.Forms.Label()
        Me.imgLogoMenu = New System.Windows.Forms.PictureBox()
        Me.imgLogo = New System.Windows.Forms.PictureBox()
        Me.btnSfToken = New FontAwesome.Sharp.IconButton()
        Me.PanelLateralDown = New System.Windows.Forms.Panel()
        Me.btnHwToken = New FontAwesome.Sharp.IconButton()
        Me.PanelMenu = New System.Windows.Forms.Panel()
        Me.PanelDesktop.SuspendLayout()
        CType(Me.imgLogoPrincipal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTitle.SuspendLayout()
        CType(Me.IconCurrentForm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLogo.SuspendLayout()
        CType(Me.imgLogoMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLateralDown.SuspendLayout()
        Me.PanelMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'TimerLicencia
        '
        Me.TimerLicencia.Enabled = True
        '
        'TimerPDF
        '
        Me.TimerPDF.Interval = 1000
        '
        'TimerBackup
        '
        Me.TimerBackup.Interval = 900000
        '
        'PanelDesktop
        '
        Me.PanelDesktop.BackColor = System.Drawing.Color.White
        Me.PanelDesktop.Controls.Add(Me.imgLogoPrincipal)
        Me.PanelDesktop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDesktop.Location = New System.Drawing.Point(259, 49)
        Me.PanelDesktop.Margin = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.PanelDesktop.Name = "PanelDesktop"
        Me.PanelDesktop.Size = New System.Drawing.Size(749, 612)
        Me.PanelDesktop.TabIndex = 4
        '
        'imgLogoPrincipal
        '
        Me.imgLogoPrincipal.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.imgLogoPrincipal.Image = CType(resources.GetObject("imgLogoPrincipal.Image"), System.Drawing.Image)
        Me.imgLogoPrincipal.Location = New System.Drawing.Point(189, 129)
        Me.imgLogoPrincipal.Margin = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.imgLogoPrincipal.Name = "imgLogoPrincipal"
        Me.imgLogoPrincipal.Size = New System.Drawing.Size(357, 265)
        Me.imgLogoPrincipal.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgLogoPrincipal.TabIndex = 2
        Me.imgLogoPrincipal.TabStop = False
        '
        'PanelTitle
        '
        Me.PanelTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.PanelTitle.Controls.Add(Me.btnMinimizeToTray)
        Me.PanelTitle.Controls.Add(Me.lblVerNumber)
        Me.PanelTitle.Controls.Add(Me.btnMinimize)
        Me.PanelTitle.Controls.Add(Me.btnMaximize)
        Me.PanelTitle.Controls.Add(Me.btnExit)
        Me.PanelTitle.Controls.Add(Me.lblFormTitle)
        Me.PanelTitle.Controls.Add(Me.IconCurrentForm)
        Me.PanelTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTitle.Location = New System.Drawing.Point(259, 0)
        Me.PanelTitle.Margin = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.PanelTitle.Name = "PanelTitle"
        Me.PanelTitle.Size = New System.Drawing.Size(749, 49)
        Me.PanelTitle.TabIndex = 3
        '
        'btnMinimizeToTray
        '
        Me.btnMinimizeToTray.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMinimizeToTray.FlatAppearance.BorderSize = 0
        Me.btnMinimizeToTray.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMinimizeToTray.ForeColor = System.Drawing.Color.White
        Me.btnMinimizeToTray.Location = New System.Drawing.Point(631, 5)
        Me.btnMinimizeToTray.Margin = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.btnMinimizeToTray.Name = "btnMinimizeToTray"
        Me.btnMinimizeToTray.Size = New System.Drawing.Size(29, 25)
        Me.btnMinimizeToTray.TabIndex = 5
        Me.btnMinimizeToTray.Text = "_"
        Me.ToolTip.SetToolTip(Me.btnMinimizeToTray, "Minimize To Tray")
        Me.btnMinimizeToTray.UseVisualStyleBackColor = True
        '
        'lblVerNumber
        '
        Me.lblVerNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVerNumber.AutoSize = True
        Me.lblVerNumber.ForeColor = System.Drawing.Color.White
        Me.lblVerNumber.Location = New System.Drawing.Point(580, 31)
        Me.lblVerNumber.Margin = New System.Windows.Forms.Padding(0)
        Me.lblVerNumber.Name = "lblVerNumber"
        Me.lblVerNumber.Size = New System.Drawing.Size(78, 13)
        Me.lblVerNumber.TabIndex = 6
        Me.lblVerNumber.Text = "Versión 3.1.1.0"
        Me.lblVerNumber.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblVerNumber.Visible = False
        '
        'btnMinimize
        '
        Me.btnMinimize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMinimize.FlatAppearance.BorderSize = 0
        Me.btnMinimize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMinimize.ForeColor = System.Drawing.Color.White
        Me.btnMinimize.Location = New System.Drawing.Point(660, 5)
        Me.btnMinimize.Margin = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.btnMinimize.Name = "btnMinimize"
        Me.btnMinimize.Size = New System.Drawing.Size(29, 25)
        Me.btnMinimize.TabIndex = 4
        Me.btnMinimize.Text = "—"
        Me.btnMinimize.UseVisualStyleBackColor = True
        '
        'btnMaximize
        '
        Me.btnMaximize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMaximize.FlatAppearance.BorderSize = 0
        Me.btnMaximize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMaximize.ForeColor = System.Drawing.Color.White
        Me.btnMaximize.Location = New System.Drawing.Point(689, 5)
        Me.btnMaximize.Margin = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.btnMaximize.Name = "btnMaximize"
        Me.btnMaximize.Size = New System.Drawing.Size(38, 25)
        Me.btnMaximize.TabIndex = 3
        Me.btnMaximize.Text = "☐"
        Me.btnMaximize.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.FlatAppearance.BorderSize = 0
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.Location = New System.Drawing.Point(721, 5)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(28, 25)
        Me.btnExit.TabIndex = 2
        Me.btnExit.Text = "X"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'lblFormTitle
        '
        Me.lblFormTitle.AutoSize = True
        Me.lblFormTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.lblFormTitle.ForeColor = System.Drawing.Color.White
        Me.lblFormTitle.Location = New System.Drawing.Point(62, 17)
        Me.lblFormTitle.Margin = New System.Windows.Forms.Padding(0)
        Me.lblFormTitle.Name = "lblFormTitle"
        Me.lblFormTitle.Size = New System.Drawing.Size(45, 15)
        Me.lblFormTitle.TabIndex = 1
        Me.lblFormTitle.Text = "Home"
        '
        'IconCurrentForm
        '
        Me.IconCurrentForm.BackColor = System.Drawing.Color.Transparent
        Me.IconCurrentForm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(202, Byte), Integer), CType(CType(61, Byte), Integer))
        Me.IconCurrentForm.IconChar = FontAwesome.Sharp.IconChar.Home
        Me.IconCurrentForm.IconColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(202, Byte), Integer), CType(CType(61, Byte), Integer))
        Me.IconCurrentForm.IconFont = FontAwesome.Sharp.IconFont.Auto
        Me.IconCurrentForm.IconSize = 35
        Me.IconCurrentForm.Location = New System.Drawing.Point(20, 7)
        Me.IconCurrentForm.Margin = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.IconCurrentForm.Name = "IconCurrentForm"
        Me.IconCurrentForm.Size = New System.Drawing.Size(42, 35)
        Me.IconCurrentForm.TabIndex = 0
        Me.IconCurrentForm.TabStop = False
        '
        'btnSalir
        '
        Me.btnSalir.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnSalir.FlatAppearance.BorderSize = 0
        Me.btnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalir.ForeColor = System.Drawing.Color.White
        Me.btnSalir.IconChar = FontAwesome.Sharp.IconChar.PowerOff
        Me.btnSalir.IconColor = System.Drawing.Color.White
        Me.btnSalir.IconFont = FontAwesome.Sharp.IconFont.Auto
        Me.btnSalir.IconSize = 40
        Me.btnSalir.Location = New System.Drawing.Point(0, 0)
        Me.btnSalir.Margin = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Padding = New System.Windows.Forms.Padding(14, 0, 21, 0)
        Me.btnSalir.Size = New System.Drawing.Size(61, 40)
        Me.btnSalir.TabIndex = 35
        Me.btnSalir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnSalir, "Salir")
        Me.btnSalir.UseVisualStyleBackColor = True
        '
        'btnDetener
        '
        Me.btnDetener.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnDetener.FlatAppearance.BorderSize = 0
        Me.btnDetener.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDetener.ForeColor = System.Drawing.Color.White
        Me.btnDetener.IconChar = FontAwesome.Sharp.IconChar.StopCircle
        Me.btnDetener.IconColor = System.Drawing.Color.White
        Me.btnDetener.IconFont = FontAwesome.Sharp.IconFont.Auto
        Me.btnDetener.IconSize = 40
        Me.btnDetener.Location = New System.Drawing.Point(198, 0)
        Me.btnDetener.Margin = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.btnDetener.Name = "btnDetener"
        Me.btnDetener.Padding = New System.Windows.Forms.Padding(14, 0, 21, 0)
        Me.btnDetener.Size = New System.Drawing.Size(61, 40)
        Me.btnDetener.TabIndex = 38
        Me.btnDetener.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.btnDetener, "Detener Robot")
        Me.btnDetener.UseVisualStyleBackColor = True
        Me.btnDetener.Visible = False
        '
        'btnActivation
        '
        Me.btnActivation.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnActivation.FlatAppearance.BorderSize = 0
        Me.btnActivation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnActivation.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.btnActivation.ForeColor = System.Drawing.Color.White
        Me.btnActivation.IconChar = FontAwesome.Sharp.IconChar.SyncAlt
        Me.btnActivation.IconColor = System.Drawing.Color.White
        Me.btnActivation.IconFont = FontAwesome.Sharp.IconFont.Auto
        Me.btnActivation.IconSize = 40
        Me.btnActivation.Location = New System.Drawing.Point(61, 0)
        Me.btnActivation.Margin = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.btnActivation.Name = "btnActivation"
        Me.btnActivation.Padding = New System.Windows.Forms.Padding(14, 0, 21, 0)
        Me.btnActivation.Size = New System.Drawing.Size(61, 40)
        Me.btnActivation.TabIndex = 36
        Me.btnActivation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnActivation.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnActivation, "Chequear Activación")
        Me.btnActivation.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnHelp.FlatAppearance.BorderSize = 0
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.btnHelp.ForeColor = System.Drawing.Color.White
        Me.btnHelp.IconChar = FontAwesome.Sharp.IconChar.QuestionCircle
        Me.btnHelp.IconColor = System.Drawing.Color.White
        Me.btnHelp.IconFont = FontAwesome.Sharp.IconFont.Auto
        Me.btnHelp.IconSize = 40
        Me.btnHelp.Location = New System.Drawing.Point(122, 0)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Padding = New System.Windows.Forms.Padding(14, 0, 21, 0)
        Me.btnHelp.Size = New System.Drawing.Size(61, 40)
        Me.btnHelp.TabIndex = 37
        Me.btnHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnHelp, "Manual de Usuario")
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipTitle = "InteliSIM"
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "InteliSIM"
        '
        'PanelLogo
        '
        Me.PanelLogo.Controls.Add(Me.lblBy)
        Me.PanelLogo.Controls.Add(Me.imgLogoMenu)
        Me.PanelLogo.Controls.Add(Me.imgLogo)
        Me.PanelLogo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelLogo.Location = New System.Drawing.Point(0, 0)
        Me.PanelLogo.Margin = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.PanelLogo.Name = "PanelLogo"
        Me.PanelLogo.Size = New System.Drawing.Size(259, 114)
        Me.PanelLogo.TabIndex = 0
        '
        'lblBy
        '
        Me.lblBy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblBy.ForeColor = System.Drawing.Color.White
        Me.lblBy.Location = New System.Drawing.Point(50, 96)
        Me.lblBy.Margin = New System.Windows.Forms.Padding(0)
        Me.lblBy.Name = "lblBy"
        Me.lblBy.Size = New System.Drawing.Size(145, 13)
        Me.lblBy.TabIndex = 7
        Me.lblBy.Text = "powered by IXREVIO América S.A."
        '
        'imgLogoMenu
        '
        Me.imgLogoMenu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.imgLogoMenu.Image = CType(resources.GetObject("imgLogoMenu.Image"), System.Drawing.Image)
        Me.imgLogoMenu.Location = New System.Drawing.Point(0, 72)
        Me.imgLogoMenu.Margin = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.imgLogoMenu.Name = "imgLogoMenu"
        Me.imgLogoMenu.Size = New System.Drawing.Size(50, 42)
        Me.imgLogoMenu.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgLogoMenu.TabIndex = 1
        Me.imgLogoMenu.TabStop = False
        '
        'imgLogo
        '
        Me.imgLogo.Image = CType(resources.GetObject("imgLogo.Image"), System.Drawing.Image)
        Me.imgLogo.Location = New System.Drawing.Point(81, 5)
        Me.imgLogo.Margin = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.imgLogo.Name = "imgLogo"
        Me.imgLogo.Size = New System.Drawing.Size(75, 72)
        Me.imgLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgLogo.TabIndex = 0
        Me.imgLogo.TabStop = False
        '
        'btnSfToken
        '
        Me.btnSfToken.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnSfToken.Enabled = False
        Me.btnSfToken.FlatAppearance.BorderSize = 0
        Me.btnSfToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSfToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnSfToken.ForeColor = System.Drawing.Color.White
        Me.btnSfToken.IconChar = FontAwesome.Sharp.IconChar.Key
        Me.btnSfToken.IconColor = System.Drawing.Color.White
        Me.btnSfToken.IconFont = FontAwesome.Sharp.IconFont.Auto
        Me.btnSfToken.IconSize = 32
        Me.btnSfToken.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSfToken.Location = New System.Drawing.Point(0, 114)
        Me.btnSfToken.Margin = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.btnSfToken.Name = "btnSfToken"
        Me.btnSfToken.Padding = New System.Windows.Forms.Padding(14, 20, 21, 0)
        Me.btnSfToken.Size = New System.Drawing.Size(259, 65)
        Me.btnSfToken.TabIndex = 1
        Me.btnSfToken.Text = "Software Token"
        Me.btnSfToken.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSfToken.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSfToken.UseVisualStyleBackColor = True
        '
        'PanelLateralDown
        '
        Me.PanelLateralDown.Controls.Add(Me.btnHelp)
        Me.PanelLateralDown.Controls.Add(Me.btnActivation)
        Me.PanelLateralDown.Controls.Add(Me.btnDetener)
        Me.PanelLateralDown.Controls.Add(Me.btnSalir)
        Me.PanelLateralDown.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelLateralDown.Location = New System.Drawing.Point(0, 621)
        Me.PanelLateralDown.Name = "PanelLateralDown"
        Me.PanelLateralDown.Size = New System.Drawing.Size(259, 40)
        Me.PanelLateralDown.TabIndex = 15
        '
        'btnHwToken
        '
        Me.btnHwToken.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnHwToken.Enabled = False
        Me.btnHwToken.FlatAppearance.BorderSize = 0
        Me.btnHwToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHwToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnHwToken.ForeColor = System.Drawing.Color.White
        Me.btnHwToken.IconChar = FontAwesome.Sharp.IconChar.Key
        Me.btnHwToken.IconColor = System.Drawing.Color.White
        Me.btnHwToken.IconFont = FontAwesome.Sharp.IconFont.Auto
        Me.btnHwToken.IconSize = 32
        Me.btnHwToken.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHwToken.Location = New System.Drawing.Point(0, 179)
        Me.btnHwToken.Margin = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.btnHwToken.Name = "btnHwToken"
        Me.btnHwToken.Padding = New System.Windows.Forms.Padding(14, 0, 21, 0)
        Me.btnHwToken.Size = New System.Drawing.Size(259, 45)
        Me.btnHwToken.TabIndex = 16
        Me.btnHwToken.Text = "Hardware Token"
        Me.btnHwToken.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHwToken.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnHwToken.UseVisualStyleBackColor = True
        '
        'PanelMenu
        '
        Me.PanelMenu.AutoScroll = True
        Me.PanelMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PanelMenu.Controls.Add(Me.btnHwToken)
        Me.PanelMenu.Controls.Add(Me.PanelLateralDown)
        Me.PanelMenu.Controls.Add(Me.btnSfToken)
        Me.PanelMenu.Controls.Add(Me.PanelLogo)
        Me.PanelMenu.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelMenu.Location = New System.Drawing.Point(0, 0)
        Me.PanelMenu.Margin = New System.Windows.Forms.Padding(0, 55, 0, 5)
        Me.PanelMenu.Name = "PanelMenu"
        Me.PanelMenu.Size = New System.Drawing.Size(259, 661)
        Me.PanelMenu.TabIndex = 2
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(1008, 661)
        Me.Controls.Add(Me.PanelDesktop)
        Me.Controls.Add(Me.PanelTitle)
        Me.Controls.Add(Me.PanelMenu)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.ForeColor = System.Drawing.Color.White
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.MinimumSize = New System.Drawing.Size(857, 460)
        Me.Name = "Main"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "InteliSIM"
        Me.PanelDesktop.ResumeLayout(False)
        CType(Me.imgLogoPrincipal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTitle.ResumeLayout(False)
        Me.PanelTitle.PerformLayout()
        CType(Me.IconCurrentForm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLogo.ResumeLayout(False)
        CType(Me.imgLogoMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLateralDown.ResumeLayout(False)
        Me.PanelMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TimerLicencia As Timer
    Friend WithEvents TimerPDF As Timer
    Friend WithEvents TimerBackup As Timer
    Friend WithEvents PanelTitle As Panel
    Friend WithEvents IconCurrentForm As FontAwesome.Sharp.IconPictureBox
    Friend WithEvents PanelDesktop As Panel
    Friend WithEvents btnMinimize As Button
    Friend WithEvents btnMaximize As Button
    Friend WithEvents btnExit As Button
    Friend WithEvents lblFormTitle As Label
    Friend WithEvents lblVerNumber As Label
    Friend WithEvents ToolTip As ToolTip
    Friend WithEvents imgLogoPrincipal As PictureBox
    Friend WithEvents btnMinimizeToTray As Button
    Friend WithEvents NotifyIcon1 As NotifyIcon
    Friend WithEvents TimerNotifications As Timer
    Friend WithEvents PanelLogo As Panel
    Friend WithEvents lblBy As Label
    Friend WithEvents imgLogoMenu As PictureBox
    Friend WithEvents imgLogo As PictureBox
    Friend WithEvents btnSfToken As FontAwesome.Sharp.IconButton
    Friend WithEvents PanelLateralDown As Panel
    Friend WithEvents btnHelp As FontAwesome.Sharp.IconButton
    Friend WithEvents btnActivation As FontAwesome.Sharp.IconButton
    Friend WithEvents btnDetener As FontAwesome.Sharp.IconButton
    Friend WithEvents btnSalir As FontAwesome.Sharp.IconButton
    Friend WithEvents btnHwToken As FontAwesome.Sharp.IconButton
    Friend WithEvents PanelMenu As Panel

End Class
