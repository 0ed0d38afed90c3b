<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.MetroButton1 = New MetroFramework.Controls.MetroButton()
        Me.MetroPanel1 = New MetroFramework.Controls.MetroPanel()
        Me.MetroPanel2 = New MetroFramework.Controls.MetroPanel()
        Me.MetroLabel4 = New MetroFramework.Controls.MetroLabel()
        Me.MetroButton7 = New MetroFramework.Controls.MetroButton()
        Me.MetroTextBox1 = New MetroFramework.Controls.MetroTextBox()
        Me.MetroLabel3 = New MetroFramework.Controls.MetroLabel()
        Me.MetroButton6 = New MetroFramework.Controls.MetroButton()
        Me.combo_filtro = New MetroFramework.Controls.MetroComboBox()
        Me.MetroLabel2 = New MetroFramework.Controls.MetroLabel()
        Me.list_recepcion = New System.Windows.Forms.ListBox()
        Me.MetroButton5 = New MetroFramework.Controls.MetroButton()
        Me.MetroButton4 = New MetroFramework.Controls.MetroButton()
        Me.MetroButton3 = New MetroFramework.Controls.MetroButton()
        Me.MetroButton2 = New MetroFramework.Controls.MetroButton()
        Me.list_envio = New System.Windows.Forms.ListBox()
        Me.Lbl_status = New MetroFramework.Controls.MetroLabel()
        Me.MetroLabel1 = New MetroFramework.Controls.MetroLabel()
        Me.MetroStyleExtender1 = New MetroFramework.Components.MetroStyleExtender(Me.components)
        Me.MetroStyleManager1 = New MetroFramework.Components.MetroStyleManager(Me.components)
        Me.lbl_version = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.MetroPanel1.SuspendLayout()
        Me.MetroPanel2.SuspendLayout()
        CType(Me.MetroStyleManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MetroButton1
        '
        Me.MetroButton1.Location = New System.Drawing.Point(546, 37)
        Me.MetroButton1.Name = "MetroButton1"
        Me.MetroButton1.Size = New System.Drawing.Size(94, 41)
        Me.MetroButton1.Style = MetroFramework.MetroColorStyle.Purple
        Me.MetroButton1.TabIndex = 0
        Me.MetroButton1.TabStop = False
        Me.MetroButton1.Text = "Configuración"
        Me.MetroButton1.Theme = MetroFramework.MetroThemeStyle.Light
        Me.MetroButton1.UseSelectable = True
        Me.MetroButton1.UseStyleColors = True
        '
        'MetroPanel1
        '
        Me.MetroPanel1.Controls.Add(Me.MetroPanel2)
        Me.MetroPanel1.Controls.Add(Me.MetroLabel3)
        Me.MetroPanel1.Controls.Add(Me.MetroButton6)
        Me.MetroPanel1.Controls.Add(Me.combo_filtro)
        Me.MetroPanel1.Controls.Add(Me.MetroLabel2)
        Me.MetroPanel1.Controls.Add(Me.list_recepcion)
        Me.MetroPanel1.Controls.Add(Me.MetroButton5)
        Me.MetroPanel1.Controls.Add(Me.MetroButton4)
        Me.MetroPanel1.Controls.Add(Me.MetroButton3)
        Me.MetroPanel1.Controls.Add(Me.MetroButton2)
        Me.MetroPanel1.Controls.Add(Me.list_envio)
        Me.MetroPanel1.Controls.Add(Me.Lbl_status)
        Me.MetroPanel1.Controls.Add(Me.MetroLabel1)
        Me.MetroPanel1.HorizontalScrollbarBarColor = True
        Me.MetroPanel1.HorizontalScrollbarHighlightOnWheel = False
        Me.MetroPanel1.HorizontalScrollbarSize = 11
        Me.MetroPanel1.Location = New System.Drawing.Point(14, 84)
        Me.MetroPanel1.Name = "MetroPanel1"
        Me.MetroPanel1.Size = New System.Drawing.Size(626, 362)
        Me.MetroPanel1.Style = MetroFramework.MetroColorStyle.Blue
        Me.MetroPanel1.TabIndex = 1
        Me.MetroPanel1.UseStyleColors = True
        Me.MetroPanel1.VerticalScrollbarBarColor = True
        Me.MetroPanel1.VerticalScrollbarHighlightOnWheel = False
        Me.MetroPanel1.VerticalScrollbarSize = 10
        '
        'MetroPanel2
        '
        Me.MetroPanel2.Controls.Add(Me.MetroLabel4)
        Me.MetroPanel2.Controls.Add(Me.MetroButton7)
        Me.MetroPanel2.Controls.Add(Me.MetroTextBox1)
        Me.MetroPanel2.HorizontalScrollbarBarColor = True
        Me.MetroPanel2.HorizontalScrollbarHighlightOnWheel = False
        Me.MetroPanel2.HorizontalScrollbarSize = 10
        Me.MetroPanel2.Location = New System.Drawing.Point(216, 135)
        Me.MetroPanel2.Name = "MetroPanel2"
        Me.MetroPanel2.Size = New System.Drawing.Size(191, 70)
        Me.MetroPanel2.TabIndex = 27
        Me.MetroPanel2.VerticalScrollbarBarColor = True
        Me.MetroPanel2.VerticalScrollbarHighlightOnWheel = False
        Me.MetroPanel2.VerticalScrollbarSize = 10
        Me.MetroPanel2.Visible = False
        '
        'MetroLabel4
        '
        Me.MetroLabel4.AutoSize = True
        Me.MetroLabel4.Location = New System.Drawing.Point(37, 4)
        Me.MetroLabel4.Name = "MetroLabel4"
        Me.MetroLabel4.Size = New System.Drawing.Size(121, 19)
        Me.MetroLabel4.TabIndex = 4
        Me.MetroLabel4.Text = "Password Bancario:"
        '
        'MetroButton7
        '
        Me.MetroButton7.FontSize = MetroFramework.MetroButtonSize.Medium
        Me.MetroButton7.Location = New System.Drawing.Point(119, 49)
        Me.MetroButton7.Name = "MetroButton7"
        Me.MetroButton7.Size = New System.Drawing.Size(61, 18)
        Me.MetroButton7.Style = MetroFramework.MetroColorStyle.Brown
        Me.MetroButton7.TabIndex = 3
        Me.MetroButton7.Text = "OK"
        Me.MetroButton7.UseSelectable = True
        Me.MetroButton7.UseStyleColors = True
        '
        'MetroTextBox1
        '
        Me.MetroTextBox1.Lines = New String() {"MetroTextBox1"}
        Me.MetroTextBox1.Location = New System.Drawing.Point(5, 24)
        Me.MetroTextBox1.MaxLength = 32767
        Me.MetroTextBox1.Name = "MetroTextBox1"
        Me.MetroTextBox1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.MetroTextBox1.PromptText = "Teclee el password de bancos"
        Me.MetroTextBox1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.MetroTextBox1.SelectedText = ""
        Me.MetroTextBox1.Size = New System.Drawing.Size(175, 21)
        Me.MetroTextBox1.Style = MetroFramework.MetroColorStyle.Brown
        Me.MetroTextBox1.TabIndex = 2
        Me.MetroTextBox1.Text = "MetroTextBox1"
        Me.MetroTextBox1.UseSelectable = True
        Me.MetroTextBox1.UseStyleColors = True
        Me.MetroTextBox1.UseSystemPasswordChar = True
        '
        'MetroLabel3
        '
        Me.MetroLabel3.AutoSize = True
        Me.MetroLabel3.FontWeight = MetroFramework.MetroLabelWeight.Regular
        Me.MetroLabel3.Location = New System.Drawing.Point(8, 2)
        Me.MetroLabel3.Name = "MetroLabel3"
        Me.MetroLabel3.Size = New System.Drawing.Size(109, 19)
        Me.MetroLabel3.TabIndex = 26
        Me.MetroLabel3.Text = "Archivos Locales"
        Me.MetroLabel3.Theme = MetroFramework.MetroThemeStyle.Light
        '
        'MetroButton6
        '
        Me.MetroButton6.Highlight = True
        Me.MetroButton6.Location = New System.Drawing.Point(511, 29)
        Me.MetroButton6.Name = "MetroButton6"
        Me.MetroButton6.Size = New System.Drawing.Size(106, 25)
        Me.MetroButton6.Style = MetroFramework.MetroColorStyle.Green
        Me.MetroButton6.TabIndex = 25
        Me.MetroButton6.Text = "Actualizar Lista"
        Me.MetroButton6.UseSelectable = True
        Me.MetroButton6.UseStyleColors = True
        '
        'combo_filtro
        '
        Me.combo_filtro.FormattingEnabled = True
        Me.combo_filtro.ItemHeight = 23
        Me.combo_filtro.Items.AddRange(New Object() {"Todos", "Validacion SAT", "Pago Electronico", "No-Pedimentos", "SAGARPA", "Cartas Cupo"})
        Me.combo_filtro.Location = New System.Drawing.Point(9, 29)
        Me.combo_filtro.Name = "combo_filtro"
        Me.combo_filtro.Size = New System.Drawing.Size(116, 29)
        Me.combo_filtro.Style = MetroFramework.MetroColorStyle.Blue
        Me.combo_filtro.TabIndex = 24
        Me.combo_filtro.UseSelectable = True
        '
        'MetroLabel2
        '
        Me.MetroLabel2.AutoSize = True
        Me.MetroLabel2.FontWeight = MetroFramework.MetroLabelWeight.Regular
        Me.MetroLabel2.Location = New System.Drawing.Point(415, 2)
        Me.MetroLabel2.Name = "MetroLabel2"
        Me.MetroLabel2.Size = New System.Drawing.Size(116, 19)
        Me.MetroLabel2.TabIndex = 23
        Me.MetroLabel2.Text = "Servidor DRAVEREL"
        '
        'list_recepcion
        '
        Me.MetroStyleExtender1.SetApplyMetroTheme(Me.list_recepcion, True)
        Me.list_recepcion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.list_recepcion.FormattingEnabled = True
        Me.list_recepcion.ItemHeight = 14
        Me.list_recepcion.Location = New System.Drawing.Point(415, 62)
        Me.list_recepcion.Name = "list_recepcion"
        Me.list_recepcion.Size = New System.Drawing.Size(203, 296)
        Me.list_recepcion.TabIndex = 22
        '
        'MetroButton5
        '
        Me.MetroButton5.Highlight = True
        Me.MetroButton5.Location = New System.Drawing.Point(131, 29)
        Me.MetroButton5.Name = "MetroButton5"
        Me.MetroButton5.Size = New System.Drawing.Size(107, 25)
        Me.MetroButton5.Style = MetroFramework.MetroColorStyle.Blue
        Me.MetroButton5.TabIndex = 21
        Me.MetroButton5.Text = "Actualizar Lista"
        Me.MetroButton5.UseSelectable = True
        Me.MetroButton5.UseStyleColors = True
        '
        'MetroButton4
        '
        Me.MetroButton4.FontSize = MetroFramework.MetroButtonSize.Tall
        Me.MetroButton4.Highlight = True
        Me.MetroButton4.Location = New System.Drawing.Point(216, 320)
        Me.MetroButton4.Name = "MetroButton4"
        Me.MetroButton4.Size = New System.Drawing.Size(193, 36)
        Me.MetroButton4.Style = MetroFramework.MetroColorStyle.Orange
        Me.MetroButton4.TabIndex = 20
        Me.MetroButton4.Text = "Ver Contenido"
        Me.MetroButton4.UseSelectable = True
        Me.MetroButton4.UseStyleColors = True
        '
        'MetroButton3
        '
        Me.MetroButton3.FontSize = MetroFramework.MetroButtonSize.Medium
        Me.MetroButton3.Highlight = True
        Me.MetroButton3.Location = New System.Drawing.Point(216, 261)
        Me.MetroButton3.Name = "MetroButton3"
        Me.MetroButton3.Size = New System.Drawing.Size(193, 37)
        Me.MetroButton3.Style = MetroFramework.MetroColorStyle.Lime
        Me.MetroButton3.TabIndex = 19
        Me.MetroButton3.Text = "<<< Recibir"
        Me.MetroButton3.UseSelectable = True
        Me.MetroButton3.UseStyleColors = True
        '
        'MetroButton2
        '
        Me.MetroButton2.FontSize = MetroFramework.MetroButtonSize.Medium
        Me.MetroButton2.Highlight = True
        Me.MetroButton2.Location = New System.Drawing.Point(216, 215)
        Me.MetroButton2.Name = "MetroButton2"
        Me.MetroButton2.Size = New System.Drawing.Size(193, 37)
        Me.MetroButton2.Style = MetroFramework.MetroColorStyle.Blue
        Me.MetroButton2.TabIndex = 18
        Me.MetroButton2.Text = "Enviar >>>"
        Me.MetroButton2.UseSelectable = True
        Me.MetroButton2.UseStyleColors = True
        '
        'list_envio
        '
        Me.list_envio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.list_envio.FormattingEnabled = True
        Me.list_envio.ItemHeight = 14
        Me.list_envio.Location = New System.Drawing.Point(8, 62)
        Me.list_envio.Name = "list_envio"
        Me.list_envio.Size = New System.Drawing.Size(202, 296)
        Me.list_envio.TabIndex = 16
        '
        'Lbl_status
        '
        Me.Lbl_status.BackColor = System.Drawing.Color.SteelBlue
        Me.Lbl_status.FontWeight = MetroFramework.MetroLabelWeight.Regular
        Me.Lbl_status.ForeColor = System.Drawing.Color.White
        Me.Lbl_status.Location = New System.Drawing.Point(216, 77)
        Me.Lbl_status.Name = "Lbl_status"
        Me.Lbl_status.Size = New System.Drawing.Size(193, 55)
        Me.Lbl_status.Style = MetroFramework.MetroColorStyle.Blue
        Me.Lbl_status.TabIndex = 15
        Me.Lbl_status.Text = "Status..."
        Me.Lbl_status.UseCustomBackColor = True
        Me.Lbl_status.UseCustomForeColor = True
        Me.Lbl_status.UseStyleColors = True
        Me.Lbl_status.WrapToLine = True
        '
        'MetroLabel1
        '
        Me.MetroLabel1.AutoSize = True
        Me.MetroLabel1.Location = New System.Drawing.Point(243, 57)
        Me.MetroLabel1.Name = "MetroLabel1"
        Me.MetroLabel1.Size = New System.Drawing.Size(130, 19)
        Me.MetroLabel1.TabIndex = 14
        Me.MetroLabel1.Text = "Progreso de Archivo"
        '
        'MetroStyleManager1
        '
        Me.MetroStyleManager1.Owner = Me
        '
        'lbl_version
        '
        Me.lbl_version.AutoSize = True
        Me.lbl_version.Location = New System.Drawing.Point(25, 452)
        Me.lbl_version.Name = "lbl_version"
        Me.lbl_version.Size = New System.Drawing.Size(44, 14)
        Me.lbl_version.TabIndex = 2
        Me.lbl_version.Text = "Version"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(267, 15)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(46, 46)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = MetroFramework.Forms.MetroFormBorderStyle.FixedSingle
        Me.ClientSize = New System.Drawing.Size(664, 471)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lbl_version)
        Me.Controls.Add(Me.MetroPanel1)
        Me.Controls.Add(Me.MetroButton1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Opacity = 0.95R
        Me.Padding = New System.Windows.Forms.Padding(20, 65, 20, 22)
        Me.Resizable = False
        Me.ShadowType = MetroFramework.Forms.MetroFormShadowType.SystemShadow
        Me.Text = "Validación 3.0 DRAVEREL"
        Me.Theme = MetroFramework.MetroThemeStyle.Default
        Me.TransparencyKey = System.Drawing.Color.Empty
        Me.MetroPanel1.ResumeLayout(False)
        Me.MetroPanel1.PerformLayout()
        Me.MetroPanel2.ResumeLayout(False)
        Me.MetroPanel2.PerformLayout()
        CType(Me.MetroStyleManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MetroButton1 As MetroFramework.Controls.MetroButton
    Friend WithEvents MetroPanel1 As MetroFramework.Controls.MetroPanel
    Friend WithEvents MetroLabel2 As MetroFramework.Controls.MetroLabel
    Friend WithEvents list_recepcion As System.Windows.Forms.ListBox
    Friend WithEvents MetroButton5 As MetroFramework.Controls.MetroButton
    Friend WithEvents MetroButton4 As MetroFramework.Controls.MetroButton
    Friend WithEvents MetroButton3 As MetroFramework.Controls.MetroButton
    Friend WithEvents MetroButton2 As MetroFramework.Controls.MetroButton
    Friend WithEvents list_envio As System.Windows.Forms.ListBox
    Friend WithEvents Lbl_status As MetroFramework.Controls.MetroLabel
    Friend WithEvents MetroLabel1 As MetroFramework.Controls.MetroLabel
    Friend WithEvents MetroStyleExtender1 As MetroFramework.Components.MetroStyleExtender
    Friend WithEvents combo_filtro As MetroFramework.Controls.MetroComboBox
    Friend WithEvents MetroButton6 As MetroFramework.Controls.MetroButton
    Friend WithEvents MetroStyleManager1 As MetroFramework.Components.MetroStyleManager
    Friend WithEvents MetroLabel3 As MetroFramework.Controls.MetroLabel
    Friend WithEvents lbl_version As Label
    Friend WithEvents MetroPanel2 As MetroFramework.Controls.MetroPanel
    Friend WithEvents MetroLabel4 As MetroFramework.Controls.MetroLabel
    Friend WithEvents MetroButton7 As MetroFramework.Controls.MetroButton
    Friend WithEvents MetroTextBox1 As MetroFramework.Controls.MetroTextBox
    Friend WithEvents PictureBox1 As PictureBox
End Class
