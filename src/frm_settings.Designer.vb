<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_settings
    Inherits MetroFramework.Forms.MetroForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_settings))
        Me.MetroTile1 = New MetroFramework.Controls.MetroTile()
        Me.btn_verificar = New MetroFramework.Controls.MetroButton()
        Me.txt_password = New MetroFramework.Controls.MetroTextBox()
        Me.txt_user = New MetroFramework.Controls.MetroTextBox()
        Me.txt_host = New MetroFramework.Controls.MetroTextBox()
        Me.MetroLabel2 = New MetroFramework.Controls.MetroLabel()
        Me.MetroLabel1 = New MetroFramework.Controls.MetroLabel()
        Me.MetroLabel3 = New MetroFramework.Controls.MetroLabel()
        Me.MetroTile2 = New MetroFramework.Controls.MetroTile()
        Me.MetroButton2 = New MetroFramework.Controls.MetroButton()
        Me.MetroButton1 = New MetroFramework.Controls.MetroButton()
        Me.MetroLabel5 = New MetroFramework.Controls.MetroLabel()
        Me.MetroLabel4 = New MetroFramework.Controls.MetroLabel()
        Me.txt_ruta_recepcion = New MetroFramework.Controls.MetroTextBox()
        Me.txt_ruta_envio = New MetroFramework.Controls.MetroTextBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.MetroButton3 = New MetroFramework.Controls.MetroButton()
        Me.MetroStyleExtender1 = New MetroFramework.Components.MetroStyleExtender(Me.components)
        Me.MetroTile3 = New MetroFramework.Controls.MetroTile()
        Me.MetroLabel6 = New MetroFramework.Controls.MetroLabel()
        Me.chk_prevalida_pec = New MetroFramework.Controls.MetroToggle()
        Me.MetroTile4 = New MetroFramework.Controls.MetroTile()
        Me.MetroLabel9 = New MetroFramework.Controls.MetroLabel()
        Me.txt_password_bancos = New MetroFramework.Controls.MetroTextBox()
        Me.txt_password_validacion = New MetroFramework.Controls.MetroTextBox()
        Me.MetroLabel8 = New MetroFramework.Controls.MetroLabel()
        Me.MetroLabel7 = New MetroFramework.Controls.MetroLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.MetroTile1.SuspendLayout()
        Me.MetroTile2.SuspendLayout()
        Me.MetroTile3.SuspendLayout()
        Me.MetroTile4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MetroTile1
        '
        Me.MetroTile1.ActiveControl = Nothing
        Me.MetroTile1.Controls.Add(Me.btn_verificar)
        Me.MetroTile1.Controls.Add(Me.txt_password)
        Me.MetroTile1.Controls.Add(Me.txt_user)
        Me.MetroTile1.Controls.Add(Me.txt_host)
        Me.MetroTile1.Controls.Add(Me.MetroLabel2)
        Me.MetroTile1.Controls.Add(Me.MetroLabel1)
        Me.MetroTile1.Controls.Add(Me.MetroLabel3)
        Me.MetroTile1.Location = New System.Drawing.Point(23, 63)
        Me.MetroTile1.Name = "MetroTile1"
        Me.MetroTile1.Size = New System.Drawing.Size(248, 158)
        Me.MetroTile1.Style = MetroFramework.MetroColorStyle.Green
        Me.MetroTile1.TabIndex = 7
        Me.MetroTile1.Text = "Servidor"
        Me.MetroTile1.UseSelectable = True
        '
        'btn_verificar
        '
        Me.btn_verificar.Location = New System.Drawing.Point(105, 92)
        Me.btn_verificar.Name = "btn_verificar"
        Me.btn_verificar.Size = New System.Drawing.Size(129, 24)
        Me.btn_verificar.TabIndex = 3
        Me.btn_verificar.Text = "Verificar Conexión"
        Me.btn_verificar.UseSelectable = True
        '
        'txt_password
        '
        Me.txt_password.Lines = New String(-1) {}
        Me.txt_password.Location = New System.Drawing.Point(105, 66)
        Me.txt_password.MaxLength = 32767
        Me.txt_password.Name = "txt_password"
        Me.txt_password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txt_password.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txt_password.SelectedText = ""
        Me.txt_password.Size = New System.Drawing.Size(130, 20)
        Me.txt_password.Style = MetroFramework.MetroColorStyle.Green
        Me.txt_password.TabIndex = 2
        Me.txt_password.UseSelectable = True
        Me.txt_password.UseSystemPasswordChar = True
        '
        'txt_user
        '
        Me.txt_user.Lines = New String(-1) {}
        Me.txt_user.Location = New System.Drawing.Point(105, 38)
        Me.txt_user.MaxLength = 32767
        Me.txt_user.Name = "txt_user"
        Me.txt_user.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txt_user.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txt_user.SelectedText = ""
        Me.txt_user.Size = New System.Drawing.Size(130, 20)
        Me.txt_user.Style = MetroFramework.MetroColorStyle.Green
        Me.txt_user.TabIndex = 1
        Me.txt_user.UseSelectable = True
        '
        'txt_host
        '
        Me.txt_host.Lines = New String(-1) {}
        Me.txt_host.Location = New System.Drawing.Point(105, 11)
        Me.txt_host.MaxLength = 32767
        Me.txt_host.Name = "txt_host"
        Me.txt_host.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txt_host.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txt_host.SelectedText = ""
        Me.txt_host.Size = New System.Drawing.Size(130, 20)
        Me.txt_host.Style = MetroFramework.MetroColorStyle.Green
        Me.txt_host.TabIndex = 0
        Me.txt_host.UseSelectable = True
        '
        'MetroLabel2
        '
        Me.MetroLabel2.AutoSize = True
        Me.MetroLabel2.FontWeight = MetroFramework.MetroLabelWeight.Regular
        Me.MetroLabel2.Location = New System.Drawing.Point(3, 66)
        Me.MetroLabel2.Name = "MetroLabel2"
        Me.MetroLabel2.Size = New System.Drawing.Size(79, 19)
        Me.MetroLabel2.Style = MetroFramework.MetroColorStyle.Green
        Me.MetroLabel2.TabIndex = 8
        Me.MetroLabel2.Text = "Contraseña"
        '
        'MetroLabel1
        '
        Me.MetroLabel1.AutoSize = True
        Me.MetroLabel1.FontWeight = MetroFramework.MetroLabelWeight.Regular
        Me.MetroLabel1.Location = New System.Drawing.Point(3, 38)
        Me.MetroLabel1.Name = "MetroLabel1"
        Me.MetroLabel1.Size = New System.Drawing.Size(56, 19)
        Me.MetroLabel1.Style = MetroFramework.MetroColorStyle.Green
        Me.MetroLabel1.TabIndex = 7
        Me.MetroLabel1.Text = "Usuario"
        '
        'MetroLabel3
        '
        Me.MetroLabel3.AutoSize = True
        Me.MetroLabel3.FontWeight = MetroFramework.MetroLabelWeight.Regular
        Me.MetroLabel3.Location = New System.Drawing.Point(3, 11)
        Me.MetroLabel3.Name = "MetroLabel3"
        Me.MetroLabel3.Size = New System.Drawing.Size(81, 19)
        Me.MetroLabel3.Style = MetroFramework.MetroColorStyle.Green
        Me.MetroLabel3.TabIndex = 6
        Me.MetroLabel3.Text = "Dirección IP"
        '
        'MetroTile2
        '
        Me.MetroTile2.ActiveControl = Nothing
        Me.MetroTile2.Controls.Add(Me.MetroButton2)
        Me.MetroTile2.Controls.Add(Me.MetroButton1)
        Me.MetroTile2.Controls.Add(Me.MetroLabel5)
        Me.MetroTile2.Controls.Add(Me.MetroLabel4)
        Me.MetroTile2.Controls.Add(Me.txt_ruta_recepcion)
        Me.MetroTile2.Controls.Add(Me.txt_ruta_envio)
        Me.MetroTile2.Location = New System.Drawing.Point(277, 63)
        Me.MetroTile2.Name = "MetroTile2"
        Me.MetroTile2.Size = New System.Drawing.Size(359, 158)
        Me.MetroTile2.TabIndex = 8
        Me.MetroTile2.Text = "Rutas de Archivos"
        Me.MetroTile2.UseSelectable = True
        '
        'MetroButton2
        '
        Me.MetroButton2.Location = New System.Drawing.Point(296, 38)
        Me.MetroButton2.Name = "MetroButton2"
        Me.MetroButton2.Size = New System.Drawing.Size(61, 21)
        Me.MetroButton2.TabIndex = 5
        Me.MetroButton2.Text = "Selecciona"
        Me.MetroButton2.UseSelectable = True
        '
        'MetroButton1
        '
        Me.MetroButton1.Location = New System.Drawing.Point(295, 11)
        Me.MetroButton1.Name = "MetroButton1"
        Me.MetroButton1.Size = New System.Drawing.Size(62, 21)
        Me.MetroButton1.TabIndex = 4
        Me.MetroButton1.Text = "Selecciona"
        Me.MetroButton1.UseSelectable = True
        '
        'MetroLabel5
        '
        Me.MetroLabel5.AutoSize = True
        Me.MetroLabel5.FontWeight = MetroFramework.MetroLabelWeight.Regular
        Me.MetroLabel5.Location = New System.Drawing.Point(3, 42)
        Me.MetroLabel5.Name = "MetroLabel5"
        Me.MetroLabel5.Size = New System.Drawing.Size(70, 19)
        Me.MetroLabel5.TabIndex = 3
        Me.MetroLabel5.Text = "Recepción"
        '
        'MetroLabel4
        '
        Me.MetroLabel4.AutoSize = True
        Me.MetroLabel4.FontWeight = MetroFramework.MetroLabelWeight.Regular
        Me.MetroLabel4.Location = New System.Drawing.Point(3, 14)
        Me.MetroLabel4.Name = "MetroLabel4"
        Me.MetroLabel4.Size = New System.Drawing.Size(42, 19)
        Me.MetroLabel4.TabIndex = 2
        Me.MetroLabel4.Text = "Envío"
        '
        'txt_ruta_recepcion
        '
        Me.txt_ruta_recepcion.Lines = New String(-1) {}
        Me.txt_ruta_recepcion.Location = New System.Drawing.Point(78, 40)
        Me.txt_ruta_recepcion.MaxLength = 32767
        Me.txt_ruta_recepcion.Name = "txt_ruta_recepcion"
        Me.txt_ruta_recepcion.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txt_ruta_recepcion.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txt_ruta_recepcion.SelectedText = ""
        Me.txt_ruta_recepcion.Size = New System.Drawing.Size(213, 21)
        Me.txt_ruta_recepcion.TabIndex = 6
        Me.txt_ruta_recepcion.UseSelectable = True
        '
        'txt_ruta_envio
        '
        Me.txt_ruta_envio.Lines = New String(-1) {}
        Me.txt_ruta_envio.Location = New System.Drawing.Point(78, 10)
        Me.txt_ruta_envio.MaxLength = 32767
        Me.txt_ruta_envio.Name = "txt_ruta_envio"
        Me.txt_ruta_envio.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txt_ruta_envio.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txt_ruta_envio.SelectedText = ""
        Me.txt_ruta_envio.Size = New System.Drawing.Size(213, 23)
        Me.txt_ruta_envio.TabIndex = 5
        Me.txt_ruta_envio.UseSelectable = True
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.ShowNewFolderButton = False
        '
        'MetroButton3
        '
        Me.MetroButton3.Location = New System.Drawing.Point(532, 355)
        Me.MetroButton3.Name = "MetroButton3"
        Me.MetroButton3.Size = New System.Drawing.Size(104, 39)
        Me.MetroButton3.Style = MetroFramework.MetroColorStyle.Orange
        Me.MetroButton3.TabIndex = 9
        Me.MetroButton3.Text = "Guarda Opciones"
        Me.MetroButton3.Theme = MetroFramework.MetroThemeStyle.Light
        Me.MetroButton3.UseSelectable = True
        '
        'MetroTile3
        '
        Me.MetroTile3.ActiveControl = Nothing
        Me.MetroTile3.Controls.Add(Me.MetroLabel6)
        Me.MetroTile3.Controls.Add(Me.chk_prevalida_pec)
        Me.MetroTile3.Location = New System.Drawing.Point(23, 227)
        Me.MetroTile3.Name = "MetroTile3"
        Me.MetroTile3.Size = New System.Drawing.Size(248, 123)
        Me.MetroTile3.Style = MetroFramework.MetroColorStyle.Orange
        Me.MetroTile3.TabIndex = 10
        Me.MetroTile3.Text = "Otros Ajustes"
        Me.MetroTile3.UseSelectable = True
        '
        'MetroLabel6
        '
        Me.MetroLabel6.AutoSize = True
        Me.MetroLabel6.FontWeight = MetroFramework.MetroLabelWeight.Regular
        Me.MetroLabel6.Location = New System.Drawing.Point(3, 12)
        Me.MetroLabel6.Name = "MetroLabel6"
        Me.MetroLabel6.Size = New System.Drawing.Size(98, 19)
        Me.MetroLabel6.Style = MetroFramework.MetroColorStyle.Orange
        Me.MetroLabel6.TabIndex = 1
        Me.MetroLabel6.Text = "Prevalida PEC?"
        '
        'chk_prevalida_pec
        '
        Me.chk_prevalida_pec.AutoSize = True
        Me.chk_prevalida_pec.DisplayFocus = True
        Me.chk_prevalida_pec.Location = New System.Drawing.Point(105, 12)
        Me.chk_prevalida_pec.Name = "chk_prevalida_pec"
        Me.chk_prevalida_pec.Size = New System.Drawing.Size(80, 17)
        Me.chk_prevalida_pec.Style = MetroFramework.MetroColorStyle.Orange
        Me.chk_prevalida_pec.TabIndex = 4
        Me.chk_prevalida_pec.Text = "Off"
        Me.chk_prevalida_pec.UseSelectable = True
        '
        'MetroTile4
        '
        Me.MetroTile4.ActiveControl = Nothing
        Me.MetroTile4.Controls.Add(Me.MetroLabel9)
        Me.MetroTile4.Controls.Add(Me.txt_password_bancos)
        Me.MetroTile4.Controls.Add(Me.txt_password_validacion)
        Me.MetroTile4.Controls.Add(Me.MetroLabel8)
        Me.MetroTile4.Controls.Add(Me.MetroLabel7)
        Me.MetroTile4.Location = New System.Drawing.Point(277, 225)
        Me.MetroTile4.Name = "MetroTile4"
        Me.MetroTile4.Size = New System.Drawing.Size(359, 124)
        Me.MetroTile4.Style = MetroFramework.MetroColorStyle.Red
        Me.MetroTile4.TabIndex = 11
        Me.MetroTile4.Text = "Seguridad"
        Me.MetroTile4.UseSelectable = True
        '
        'MetroLabel9
        '
        Me.MetroLabel9.AutoSize = True
        Me.MetroLabel9.FontWeight = MetroFramework.MetroLabelWeight.Bold
        Me.MetroLabel9.Location = New System.Drawing.Point(3, 60)
        Me.MetroLabel9.Name = "MetroLabel9"
        Me.MetroLabel9.Size = New System.Drawing.Size(313, 19)
        Me.MetroLabel9.Style = MetroFramework.MetroColorStyle.Red
        Me.MetroLabel9.TabIndex = 4
        Me.MetroLabel9.Text = "Los passwords deben ser de 1 a 10 caracteres"
        '
        'txt_password_bancos
        '
        Me.txt_password_bancos.Lines = New String(-1) {}
        Me.txt_password_bancos.Location = New System.Drawing.Point(135, 37)
        Me.txt_password_bancos.MaxLength = 10
        Me.txt_password_bancos.Name = "txt_password_bancos"
        Me.txt_password_bancos.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txt_password_bancos.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txt_password_bancos.SelectedText = ""
        Me.txt_password_bancos.Size = New System.Drawing.Size(169, 20)
        Me.txt_password_bancos.Style = MetroFramework.MetroColorStyle.Red
        Me.txt_password_bancos.TabIndex = 8
        Me.txt_password_bancos.UseSelectable = True
        Me.txt_password_bancos.UseSystemPasswordChar = True
        '
        'txt_password_validacion
        '
        Me.txt_password_validacion.Enabled = False
        Me.txt_password_validacion.Lines = New String(-1) {}
        Me.txt_password_validacion.Location = New System.Drawing.Point(135, 11)
        Me.txt_password_validacion.MaxLength = 10
        Me.txt_password_validacion.Name = "txt_password_validacion"
        Me.txt_password_validacion.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txt_password_validacion.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txt_password_validacion.SelectedText = ""
        Me.txt_password_validacion.Size = New System.Drawing.Size(169, 20)
        Me.txt_password_validacion.Style = MetroFramework.MetroColorStyle.Red
        Me.txt_password_validacion.TabIndex = 7
        Me.txt_password_validacion.UseSelectable = True
        Me.txt_password_validacion.UseSystemPasswordChar = True
        '
        'MetroLabel8
        '
        Me.MetroLabel8.AutoSize = True
        Me.MetroLabel8.Location = New System.Drawing.Point(3, 38)
        Me.MetroLabel8.Name = "MetroLabel8"
        Me.MetroLabel8.Size = New System.Drawing.Size(108, 19)
        Me.MetroLabel8.Style = MetroFramework.MetroColorStyle.Red
        Me.MetroLabel8.TabIndex = 1
        Me.MetroLabel8.Text = "Password Bancos"
        '
        'MetroLabel7
        '
        Me.MetroLabel7.AutoSize = True
        Me.MetroLabel7.Enabled = False
        Me.MetroLabel7.Location = New System.Drawing.Point(3, 13)
        Me.MetroLabel7.Name = "MetroLabel7"
        Me.MetroLabel7.Size = New System.Drawing.Size(125, 19)
        Me.MetroLabel7.Style = MetroFramework.MetroColorStyle.Red
        Me.MetroLabel7.TabIndex = 0
        Me.MetroLabel7.Text = "Password Validacion"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(105, 11)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(46, 46)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 12
        Me.PictureBox1.TabStop = False
        '
        'frm_settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = MetroFramework.Forms.MetroFormBorderStyle.FixedSingle
        Me.ClientSize = New System.Drawing.Size(652, 405)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.MetroTile4)
        Me.Controls.Add(Me.MetroTile3)
        Me.Controls.Add(Me.MetroButton3)
        Me.Controls.Add(Me.MetroTile2)
        Me.Controls.Add(Me.MetroTile1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Movable = False
        Me.Name = "frm_settings"
        Me.ShadowType = MetroFramework.Forms.MetroFormShadowType.AeroShadow
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Style = MetroFramework.MetroColorStyle.Orange
        Me.Text = "Ajustes"
        Me.MetroTile1.ResumeLayout(False)
        Me.MetroTile1.PerformLayout()
        Me.MetroTile2.ResumeLayout(False)
        Me.MetroTile2.PerformLayout()
        Me.MetroTile3.ResumeLayout(False)
        Me.MetroTile3.PerformLayout()
        Me.MetroTile4.ResumeLayout(False)
        Me.MetroTile4.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MetroTile1 As MetroFramework.Controls.MetroTile
    Friend WithEvents txt_password As MetroFramework.Controls.MetroTextBox
    Friend WithEvents txt_user As MetroFramework.Controls.MetroTextBox
    Friend WithEvents txt_host As MetroFramework.Controls.MetroTextBox
    Friend WithEvents MetroLabel2 As MetroFramework.Controls.MetroLabel
    Friend WithEvents MetroLabel1 As MetroFramework.Controls.MetroLabel
    Friend WithEvents MetroLabel3 As MetroFramework.Controls.MetroLabel
    Friend WithEvents btn_verificar As MetroFramework.Controls.MetroButton
    Friend WithEvents MetroTile2 As MetroFramework.Controls.MetroTile
    Friend WithEvents MetroButton2 As MetroFramework.Controls.MetroButton
    Friend WithEvents MetroButton1 As MetroFramework.Controls.MetroButton
    Friend WithEvents MetroLabel5 As MetroFramework.Controls.MetroLabel
    Friend WithEvents MetroLabel4 As MetroFramework.Controls.MetroLabel
    Friend WithEvents txt_ruta_recepcion As MetroFramework.Controls.MetroTextBox
    Friend WithEvents txt_ruta_envio As MetroFramework.Controls.MetroTextBox
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents MetroButton3 As MetroFramework.Controls.MetroButton
    Friend WithEvents MetroStyleExtender1 As MetroFramework.Components.MetroStyleExtender
    Friend WithEvents MetroTile3 As MetroFramework.Controls.MetroTile
    Friend WithEvents chk_prevalida_pec As MetroFramework.Controls.MetroToggle
    Friend WithEvents MetroLabel6 As MetroFramework.Controls.MetroLabel
    Friend WithEvents MetroTile4 As MetroFramework.Controls.MetroTile
    Friend WithEvents txt_password_bancos As MetroFramework.Controls.MetroTextBox
    Friend WithEvents txt_password_validacion As MetroFramework.Controls.MetroTextBox
    Friend WithEvents MetroLabel8 As MetroFramework.Controls.MetroLabel
    Friend WithEvents MetroLabel7 As MetroFramework.Controls.MetroLabel
    Friend WithEvents MetroLabel9 As MetroFramework.Controls.MetroLabel
    Friend WithEvents PictureBox1 As PictureBox
End Class
