<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AFIPToken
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
        Me.lblCuit = New System.Windows.Forms.Label()
        Me.txtCuit = New System.Windows.Forms.TextBox()
        Me.lblToken = New System.Windows.Forms.Label()
        Me.txtToken = New System.Windows.Forms.TextBox()
        Me.txtTokens = New System.Windows.Forms.TextBox()
        Me.btnConsultar = New FontAwesome.Sharp.IconButton()
        Me.btnRegistrar = New FontAwesome.Sharp.IconButton()
        Me.btnTomarToken = New FontAwesome.Sharp.IconButton()
        Me.lblResultado = New System.Windows.Forms.Label()
        Me.txtResultado = New System.Windows.Forms.TextBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'lblCuit
        '
        Me.lblCuit.AutoSize = True
        Me.lblCuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.lblCuit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.lblCuit.Location = New System.Drawing.Point(40, 43)
        Me.lblCuit.Name = "lblCuit"
        Me.lblCuit.TabIndex = 0
        Me.lblCuit.Text = "CUIT despachante"
        '
        'txtCuit
        '
        Me.txtCuit.MaxLength = 11
        Me.txtCuit.Location = New System.Drawing.Point(200, 40)
        Me.txtCuit.Name = "txtCuit"
        Me.txtCuit.Size = New System.Drawing.Size(300, 20)
        Me.txtCuit.TabIndex = 1
        '
        'lblToken
        '
        Me.lblToken.AutoSize = True
        Me.lblToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.lblToken.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.lblToken.Location = New System.Drawing.Point(40, 83)
        Me.lblToken.Name = "lblToken"
        Me.lblToken.TabIndex = 2
        Me.lblToken.Text = "Token"
        '
        'txtToken
        '
        Me.txtToken.Location = New System.Drawing.Point(200, 80)
        Me.txtToken.Name = "txtToken"
        Me.txtToken.Size = New System.Drawing.Size(300, 20)
        Me.txtToken.TabIndex = 3
        '
        'txtTokens
        '
        Me.txtTokens.Multiline = True
        Me.txtTokens.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTokens.Visible = False
        Me.txtTokens.Location = New System.Drawing.Point(200, 80)
        Me.txtTokens.Name = "txtTokens"
        Me.txtTokens.Size = New System.Drawing.Size(300, 200)
        Me.txtTokens.TabIndex = 4
        '
        'btnConsultar
        '
        Me.btnConsultar.BackColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnConsultar.FlatAppearance.BorderSize = 0
        Me.btnConsultar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnConsultar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.btnConsultar.ForeColor = System.Drawing.Color.White
        Me.btnConsultar.IconChar = FontAwesome.Sharp.IconChar.Search
        Me.btnConsultar.IconColor = System.Drawing.Color.White
        Me.btnConsultar.IconFont = FontAwesome.Sharp.IconFont.Auto
        Me.btnConsultar.IconSize = 28
        Me.btnConsultar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnConsultar.Location = New System.Drawing.Point(540, 33)
        Me.btnConsultar.Name = "btnConsultar"
        Me.btnConsultar.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.btnConsultar.Size = New System.Drawing.Size(160, 45)
        Me.btnConsultar.TabIndex = 5
        Me.btnConsultar.Text = "Consultar"
        Me.btnConsultar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnConsultar, "Consultar")
        Me.btnConsultar.UseVisualStyleBackColor = False
        '
        'btnRegistrar
        '
        Me.btnRegistrar.BackColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnRegistrar.FlatAppearance.BorderSize = 0
        Me.btnRegistrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRegistrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.btnRegistrar.ForeColor = System.Drawing.Color.White
        Me.btnRegistrar.IconChar = FontAwesome.Sharp.IconChar.Save
        Me.btnRegistrar.IconColor = System.Drawing.Color.White
        Me.btnRegistrar.IconFont = FontAwesome.Sharp.IconFont.Auto
        Me.btnRegistrar.IconSize = 28
        Me.btnRegistrar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRegistrar.Location = New System.Drawing.Point(540, 88)
        Me.btnRegistrar.Name = "btnRegistrar"
        Me.btnRegistrar.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.btnRegistrar.Size = New System.Drawing.Size(160, 45)
        Me.btnRegistrar.TabIndex = 6
        Me.btnRegistrar.Text = "Registrar"
        Me.btnRegistrar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnRegistrar, "Registrar")
        Me.btnRegistrar.UseVisualStyleBackColor = False
        '
        'btnTomarToken
        '
        Me.btnTomarToken.BackColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnTomarToken.FlatAppearance.BorderSize = 0
        Me.btnTomarToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTomarToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.btnTomarToken.ForeColor = System.Drawing.Color.White
        Me.btnTomarToken.IconChar = FontAwesome.Sharp.IconChar.Download
        Me.btnTomarToken.IconColor = System.Drawing.Color.White
        Me.btnTomarToken.IconFont = FontAwesome.Sharp.IconFont.Auto
        Me.btnTomarToken.IconSize = 28
        Me.btnTomarToken.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTomarToken.Location = New System.Drawing.Point(540, 143)
        Me.btnTomarToken.Name = "btnTomarToken"
        Me.btnTomarToken.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.btnTomarToken.Size = New System.Drawing.Size(160, 45)
        Me.btnTomarToken.TabIndex = 7
        Me.btnTomarToken.Text = "Tomar token"
        Me.btnTomarToken.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnTomarToken, "Tomar el próximo token para este puesto")
        Me.btnTomarToken.UseVisualStyleBackColor = False
        Me.btnTomarToken.Visible = False
        '
        'lblResultado
        '
        Me.lblResultado.AutoSize = True
        Me.lblResultado.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.lblResultado.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.lblResultado.Location = New System.Drawing.Point(40, 303)
        Me.lblResultado.Name = "lblResultado"
        Me.lblResultado.TabIndex = 8
        Me.lblResultado.Text = "Resultado"
        '
        'txtResultado
        '
        Me.txtResultado.Multiline = True
        Me.txtResultado.ReadOnly = True
        Me.txtResultado.Location = New System.Drawing.Point(200, 300)
        Me.txtResultado.Name = "txtResultado"
        Me.txtResultado.Size = New System.Drawing.Size(500, 60)
        Me.txtResultado.TabIndex = 9
        '
        'AFIPToken
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(749, 612)
        Me.Controls.Add(Me.txtResultado)
        Me.Controls.Add(Me.lblResultado)
        Me.Controls.Add(Me.btnTomarToken)
        Me.Controls.Add(Me.btnRegistrar)
        Me.Controls.Add(Me.btnConsultar)
        Me.Controls.Add(Me.txtTokens)
        Me.Controls.Add(Me.txtToken)
        Me.Controls.Add(Me.lblToken)
        Me.Controls.Add(Me.txtCuit)
        Me.Controls.Add(Me.lblCuit)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.ForeColor = System.Drawing.Color.Black
        Me.Name = "AFIPToken"
        Me.Text = "Software Token"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblCuit As Label
    Friend WithEvents txtCuit As TextBox
    Friend WithEvents lblToken As Label
    Friend WithEvents txtToken As TextBox
    Friend WithEvents txtTokens As TextBox
    Friend WithEvents btnConsultar As FontAwesome.Sharp.IconButton
    Friend WithEvents btnRegistrar As FontAwesome.Sharp.IconButton
    Friend WithEvents btnTomarToken As FontAwesome.Sharp.IconButton
    Friend WithEvents lblResultado As Label
    Friend WithEvents txtResultado As TextBox
    Friend WithEvents ToolTip As ToolTip

End Class
