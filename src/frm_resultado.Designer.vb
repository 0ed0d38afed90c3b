<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_resultado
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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.txt_resultado = New MetroFramework.Controls.MetroTextBox()
        Me.SuspendLayout()
        '
        'txt_resultado
        '
        Me.txt_resultado.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.txt_resultado.Location = New System.Drawing.Point(23, 63)
        Me.txt_resultado.Multiline = True
        Me.txt_resultado.Name = "txt_resultado"
        Me.txt_resultado.ReadOnly = True
        Me.txt_resultado.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_resultado.Size = New System.Drawing.Size(754, 364)
        Me.txt_resultado.TabIndex = 0
        Me.txt_resultado.TabStop = False
        Me.txt_resultado.WordWrap = False
        '
        'frm_resultado
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = MetroFramework.Forms.MetroFormBorderStyle.FixedSingle
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.txt_resultado)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_resultado"
        Me.Resizable = False
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Resultado"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents txt_resultado As MetroFramework.Controls.MetroTextBox
End Class
