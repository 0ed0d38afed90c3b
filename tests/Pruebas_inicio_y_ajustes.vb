''' <summary>
''' Tests the start of Form1 with empty settings, and the settings dialog that MetroButton1 opens.
''' The first test checks the title, the version and the prompt to configure. The second drives
''' frm_settings through an incomplete save, a full save with a folder chosen, and a reopening that
''' must read every value back. Both write to the shared My.MySettings.Default, so they rely on the
''' assembly's disabled test parallelization.
''' </summary>
Public Class Pruebas_inicio_y_ajustes

    <Fact>
    Sub Inicio_con_ajustes_incompletos_pide_la_configuracion()
        ' Empty host, user, password and folders make the start-up settings incomplete.
        Configura("", "", "", "")
        Dim textos As New List(Of String)
        ' The start-up dialogs' texts are appended to textos, which is where the configuration
        ' prompt must appear.
        Using principal = Abre_principal(textos)
            Assert.Equal("Validación 3.0 DRAVEREL", principal.Text)
            Assert.Equal("Version: 3.0.0", principal.lbl_version.Text)
            Assert.Contains(textos, Function(t) t.Contains("ingresa todos los datos de la configuración"))
            ' With no folder configured, nothing is listed locally.
            Assert.Empty(principal.list_envio.Items)
        End Using
    End Sub

    <Fact>
    Sub Ajustes_avisa_guarda_elige_carpetas_y_recarga()
        ' A fixed name under the temp folder; CreateDirectory simply returns it if it is left from
        ' an earlier run.
        Dim carpeta = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "validacion_ajustes")).FullName
        Configura("", "", "", "")
        Using principal = Abre_principal()
            Dim textos = Atiende(Sub() principal.MetroButton1.PerformClick(),
                                 Sub(dialogo)
                                     Dim ajustes = TryCast(dialogo, frm_settings)
                                     ' Message boxes raised by the clicks below open while this
                                     ' handler runs. The timer keeps ticking inside them, so they
                                     ' reach this branch and are closed with OK.
                                     If ajustes Is Nothing Then Acepta(dialogo) : Return
                                     ajustes.txt_host.Text = "localhost"
                                     ajustes.txt_user.Text = "envio"
                                     ' Saving with only host and user filled must raise the
                                     ' "Teclea la información completa" warning.
                                     ajustes.MetroButton3.PerformClick()
                                     ajustes.txt_password.Text = "secreto"
                                     ajustes.txt_password_bancos.Text = "clave1"
                                     ' SelectedPath is preset before the two folder buttons are
                                     ' pressed; the asserts below expect both folder settings to
                                     ' equal carpeta.
                                     ajustes.FolderBrowserDialog1.SelectedPath = carpeta
                                     ajustes.MetroButton1.PerformClick()
                                     ajustes.MetroButton2.PerformClick()
                                     ' The second save has every field filled and must report
                                     ' success.
                                     ajustes.MetroButton3.PerformClick()
                                     ajustes.Close()
                                 End Sub)
            Assert.Contains(textos, Function(t) t.Contains("Teclea la información completa"))
            Assert.Contains(textos, Function(t) t.Contains("Configuración Guardada con Exito"))
            Dim guardados = validacion_3_0_draverel.My.MySettings.Default
            Assert.Equal(carpeta, guardados.ruta_envio)
            Assert.Equal(carpeta, guardados.ruta_recepcion)
            ' The bank password is stored in encoded form, and the login password must not be
            ' stored as typed.
            Assert.Equal("YwBsAGEAdgBlADEA", guardados.password_bancos)
            Assert.NotEqual("secreto", guardados.password)

            Dim leidos As String() = Nothing
            ' Reopening the dialog must show the stored values decoded back to what was typed.
            Atiende(Sub() principal.MetroButton1.PerformClick(),
                    Sub(dialogo)
                        Dim ajustes = DirectCast(dialogo, frm_settings)
                        leidos = {ajustes.txt_host.Text, ajustes.txt_user.Text, ajustes.txt_password.Text,
                                  ajustes.txt_ruta_envio.Text, ajustes.txt_password_bancos.Text}
                        ajustes.Close()
                    End Sub)
            Assert.Equal({"localhost", "envio", "secreto", carpeta, "clave1"}, leidos)
        End Using
    End Sub

End Class
