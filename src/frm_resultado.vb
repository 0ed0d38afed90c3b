''' <summary>
''' Fills its text box with the shared mensaje report each time the form loads.
''' </summary>
Public Class frm_resultado
    Private Sub frm_resultado_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txt_resultado.Text = mensaje
    End Sub
End Class
