''' <summary>
''' Loads, edits and saves FTP connection settings and folder paths kept in My.Settings, and first
''' asks for the stored validation password when one exists. Load reads each setting into the form's
''' controls and reverses the matching transform: Base64 for the two secondary passwords, and
''' per-user data protection for the server password. The verify button opens an explicit-TLS FTP
''' connection with the current text box values. The save button writes every field back with the
''' same transforms and then calls Save. Stored values must round-trip through these paired
''' functions, so changing one side means changing its partner.
''' </summary>
Public Class frm_settings
    Private Sub frm_settings_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The prompt runs before any field is filled, so a wrong entry closes the form with
        ' nothing shown; with no stored value the check is skipped.
        If My.Settings.Item("password_validacion") <> Nothing Then
            Dim pass As String
            ' Decoded with desencripta_texto because the save handler writes this value with
            ' encripta_texto.
            pass = desencripta_texto(My.Settings.Item("password_validacion").ToString)
            Dim valor As String
            valor = InputBox("Teclea el password de validacion", "Atencion")
            ' InputBox returns an empty string when cancelled, so cancelling counts as a wrong
            ' entry unless the stored password is itself empty.
            If valor <> pass Then
                MsgBox("Debes teclear el password de validacion correctamente", vbOKOnly, "Aviso")
                Me.Close()
                Exit Sub
            End If
        End If

        If My.Settings.Item("host") <> Nothing Then
            txt_host.Text = My.Settings.Item("host").ToString
        End If

        If My.Settings.Item("user") <> Nothing Then
            txt_user.Text = My.Settings.Item("user").ToString
        End If

        If My.Settings.Item("password") <> Nothing Then
            ' desprotege_texto hands back the raw text when the stored value cannot be
            ' unprotected.
            txt_password.Text = desprotege_texto(My.Settings.Item("password").ToString)
        End If

        If My.Settings.Item("ruta_envio") <> Nothing Then
            txt_ruta_envio.Text = My.Settings.Item("ruta_envio").ToString
        End If

        If My.Settings.Item("ruta_recepcion") <> Nothing Then
            txt_ruta_recepcion.Text = My.Settings.Item("ruta_recepcion").ToString
        End If

        ' Only a value equal to "1" checks the box; any other non-empty value clears it.
        If My.Settings.Item("prevalida_pec") <> Nothing Then
            If My.Settings.Item("prevalida_pec") = "1" Then
                chk_prevalida_pec.Checked = True
            Else
                chk_prevalida_pec.Checked = False
            End If
        End If

        If My.Settings.Item("password_validacion") <> Nothing Then
            txt_password_validacion.Text = desencripta_texto(My.Settings.Item("password_validacion").ToString)
        End If

        If My.Settings.Item("password_bancos") <> Nothing Then
            txt_password_bancos.Text = desencripta_texto(My.Settings.Item("password_bancos").ToString)
        End If
    End Sub

    Private Sub btn_verificar_Click(sender As Object, e As EventArgs) Handles btn_verificar.Click
        Try
            ' The client is built from the unsaved text box values, so a connection can be tested
            ' before saving; port 0 is passed as the port argument.
            Using ftpClientSSL As New FluentFTP.FtpClient(txt_host.Text, txt_user.Text, txt_password.Text, 0, Nothing, Nothing)
                ftpClientSSL.Config.EncryptionMode = FluentFTP.FtpEncryptionMode.Explicit
                ' The handler is attached before Connect because the TLS handshake raises
                ' ValidateCertificate during the connection.
                AddHandler ftpClientSSL.ValidateCertificate, AddressOf OnValidateCertificate

                ' Only timeout, FTP command and Win32 exceptions are caught below; any other
                ' exception leaves this handler.
                ftpClientSSL.Connect()

                MetroFramework.MetroMessageBox.Show(Me, "Conexión al Servidor DRAVEREL via SSL Exitosa! en el directorio: " & ftpClientSSL.GetWorkingDirectory & vbCrLf & "Tipo de Server: " & ftpClientSSL.SystemType & vbCrLf &
                                                "Encriptación: " & ftpClientSSL.Config.SslProtocols.ToString(), "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ftpClientSSL.Disconnect()
                ftpClientSSL.Dispose()
            End Using
        Catch ex As System.TimeoutException
            MetroFramework.MetroMessageBox.Show(Me, ex.Message & vbCrLf & "Fuente: " & ex.Source, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch fx As FluentFTP.Exceptions.FtpCommandException
            MetroFramework.MetroMessageBox.Show(Me, fx.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch wx As System.ComponentModel.Win32Exception
            MetroFramework.MetroMessageBox.Show(Me, wx.Message & vbCrLf & "Código de Error:" & vbCrLf & wx.ErrorCode.ToString & " Native Error:" & wx.NativeErrorCode.ToString, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Public Sub OnValidateCertificate(control As FluentFTP.FtpClient, e As FluentFTP.FtpSslValidationEventArgs)
        ' A server certificate is accepted only when the platform reports no policy errors. A name
        ' mismatch, an untrusted chain or a missing certificate each rejects it.
        e.Accept = (e.PolicyErrors = System.Net.Security.SslPolicyErrors.None)
    End Sub

    ''' <summary>
    ''' Both browse buttons share one dialog, and the chosen path is copied only when the user
    ''' confirms with OK.
    ''' </summary>
    Private Sub MetroButton1_Click(sender As Object, e As EventArgs) Handles MetroButton1.Click
        Dim result As DialogResult = FolderBrowserDialog1.ShowDialog()
        If result = DialogResult.OK Then
            txt_ruta_envio.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub MetroButton2_Click(sender As Object, e As EventArgs) Handles MetroButton2.Click
        Dim result As DialogResult = FolderBrowserDialog1.ShowDialog()
        If result = DialogResult.OK Then
            txt_ruta_recepcion.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub MetroButton3_Click(sender As Object, e As EventArgs) Handles MetroButton3.Click
        ' Every field except the checkbox and the two secondary passwords must be non-empty. VB's
        ' Or evaluates all five tests.
        If txt_host.Text = "" Or txt_user.Text = "" Or txt_password.Text = "" Or txt_ruta_envio.Text = "" Or txt_ruta_recepcion.Text = "" Then
            MetroFramework.MetroMessageBox.Show(Me, "Teclea la información completa antes de guardar las configuraciones", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Try
                My.Settings.Item("host") = txt_host.Text
                My.Settings.Item("user") = txt_user.Text
                My.Settings.Item("password") = protege_texto(txt_password.Text)
                My.Settings.Item("ruta_envio") = txt_ruta_envio.Text
                My.Settings.Item("ruta_recepcion") = txt_ruta_recepcion.Text
                If chk_prevalida_pec.Checked = True Then
                    My.Settings.Item("prevalida_pec") = True
                Else
                    My.Settings.Item("prevalida_pec") = False
                End If
                ' Both secondary passwords are stored as Base64 of their UTF-16 bytes, the form
                ' Load decodes with desencripta_texto.
                My.Settings.Item("password_validacion") = encripta_texto(txt_password_validacion.Text)
                My.Settings.Item("password_bancos") = encripta_texto(txt_password_bancos.Text)
                ' The assignments above only change values in memory. If one throws, Save is not
                ' reached and nothing is written.
                My.Settings.Save()

                MetroFramework.MetroMessageBox.Show(Me, "Configuración Guardada con Exito!", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MetroFramework.MetroMessageBox.Show(Me, "Error al guardar la configuración. " & vbCrLf & ex.Message, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try

        End If
    End Sub

    Function encripta_texto(ByVal cadena As String) As String
        ' Example: "ab" becomes the four UTF-16LE bytes 61 00 62 00, which encode as "YQBiAA==".
        Dim Buffer As Byte() = System.Text.Encoding.Unicode.GetBytes(cadena)
        Return Convert.ToBase64String(Buffer)
    End Function

    Function desencripta_texto(ByVal cadena As String) As String
        ' Text that is not valid Base64 makes FromBase64String throw a FormatException.
        Dim Buffer As Byte() = Convert.FromBase64String(cadena)
        Return System.Text.Encoding.Unicode.GetString(Buffer)
    End Function

    ' The server password is kept protected for the user of this machine (DPAPI).
    Shared Function protege_texto(ByVal cadena As String) As String
        ' With CurrentUser scope, only the same Windows user account can unprotect the result.
        Dim Buffer As Byte() = System.Security.Cryptography.ProtectedData.Protect(System.Text.Encoding.Unicode.GetBytes(cadena), Nothing, System.Security.Cryptography.DataProtectionScope.CurrentUser)
        Return Convert.ToBase64String(Buffer)
    End Function

    ' A password saved before in clear text is read as it is.
    Shared Function desprotege_texto(ByVal cadena As String) As String
        Try
            ' A FormatException means the value is not Base64. A CryptographicException means it
            ' is Base64 but not data this user protected.
            Dim Buffer As Byte() = System.Security.Cryptography.ProtectedData.Unprotect(Convert.FromBase64String(cadena), Nothing, System.Security.Cryptography.DataProtectionScope.CurrentUser)
            Return System.Text.Encoding.Unicode.GetString(Buffer)
        Catch ex As FormatException
            Return cadena
        Catch ex As System.Security.Cryptography.CryptographicException
            Return cadena
        End Try
    End Function
End Class
