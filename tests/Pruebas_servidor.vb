Public Class Pruebas_servidor

    <Fact>
    Sub Lista_del_servidor_al_inicio_y_al_actualizar()
        ' Only the settings matter here; the local folder is not used.
        Conecta()
        File.WriteAllText(Path.Combine(Servidor, "lista_a.txt"), "a")
        Using principal = Abre_principal()
            ' The server's list is filled while Form1 starts.
            Assert.Contains("lista_a.txt", principal.list_recepcion.Items.Cast(Of String))
            File.WriteAllText(Path.Combine(Servidor, "lista_b.txt"), "b")
            ' MetroButton6 reloads the server list, so a file added later shows up.
            principal.MetroButton6.PerformClick()
            Assert.Contains("lista_b.txt", principal.list_recepcion.Items.Cast(Of String))
        End Using
    End Sub

    <Fact>
    Sub Validacion_SAT_envia_recibe_y_rechaza_el_reenvio()
        Dim carpeta = Conecta()
        Dim archivo = "m1111111." & Juliano
        ' The 501 line leaves a field empty. The server's .err answer holds a single E line for
        ' it.
        File.WriteAllText(Path.Combine(carpeta, archivo), "500|1|3470|1111111|470" & vbCrLf & "501|1111111||3" & vbCrLf)
        Using principal = Abre_principal()
            Envia(principal, archivo)
            ' The acuse is named "k" plus the sent file's name.
            Assert.True(File.Exists(Path.Combine(carpeta, "k1111111." & Juliano)))
            Assert.Equal({"E1111111501000210301"}, File.ReadAllLines(Path.Combine(carpeta, "m1111111.err")))
            Assert.Equal("Archivo m1111111.err Recibido...", principal.Lbl_status.Text)
            ' A received answer turns the status label green.
            Assert.Equal(MetroFramework.MetroColorStyle.Green, principal.Lbl_status.Style)

            principal.list_envio.SelectedItem = archivo
            ' Sending the same file again by double click is refused because it was already sent.
            Dim textos = Atiende(Sub() Doble_clic(principal.list_envio))
            Assert.Contains(textos, Function(t) t.Contains("NO se envió, ya que lo habías mandado"))
        End Using
    End Sub

    <Fact>
    Sub Pago_electronico_pide_el_password_bancario()
        Dim carpeta = Conecta()
        With validacion_3_0_draverel.My.MySettings.Default
            ' Stored as base64 of the password's UTF-16 bytes.
            .password_bancos = Convert.ToBase64String(Text.Encoding.Unicode.GetBytes("banco"))
            .prevalida_pec = True
        End With
        Dim archivo = "e2222222." & Juliano
        File.WriteAllText(Path.Combine(carpeta, archivo), "500|1|3470|2222222|470" & vbCrLf)
        File.WriteAllText(Path.Combine(carpeta, "E8888888." & Juliano), "500|1|3470|8888888|470" & vbCrLf)
        Using principal = Abre_principal()
            ' Only the password prompt has a TextBox among its direct controls, so it gets "mala".
            ' Every other dialog is closed with OK.
            Dim textos = Envia(principal, archivo, Sub(d) Acepta(d, If(d.Controls.OfType(Of TextBox).Any(), "mala", Nothing)))
            Assert.Contains(textos, Function(t) t.Contains("Password Incorrecto"))
            ' A wrong bank password stops the file before it reaches the server.
            Assert.False(File.Exists(Path.Combine(Servidor, archivo)))

            Envia(principal, archivo, Sub(d) Acepta(d, If(d.Controls.OfType(Of TextBox).Any(), "banco", Nothing)))
            ' The a-file answer carries the payment line for pedimento 2222222.
            Assert.Equal({"304734702222222"}, File.ReadAllLines(Path.Combine(carpeta, "a2222222." & Juliano)))
            Assert.True(File.Exists(Path.Combine(carpeta, "k" & archivo)))

            ' the server names the answer to an upper-case file A…
            Envia(principal, "E8888888." & Juliano, Sub(d) Acepta(d, If(d.Controls.OfType(Of TextBox).Any(), "banco", Nothing)))
            Assert.Equal({"304734708888888"}, File.ReadAllLines(Path.Combine(carpeta, "A8888888." & Juliano)))
        End Using
    End Sub

    <Fact>
    Sub Aviso_de_traslado_baja_la_boleta_y_termina()
        Dim carpeta = Conecta()
        ' An "ea" file is answered with "ra" plus the rest of the name.
        Dim archivo = "ea3333333." & Juliano
        File.WriteAllText(Path.Combine(carpeta, archivo), "500|1|3470|3333333|470" & vbCrLf)
        Using principal = Abre_principal()
            ' No dialog at all opens for this send.
            Assert.Empty(Envia(principal, archivo))
            Assert.Equal({"3333333 ACEPTADO"}, File.ReadAllLines(Path.Combine(carpeta, "ra3333333." & Juliano)))
            Assert.Equal("Archivo ra3333333." & Juliano & " Recibido...", principal.Lbl_status.Text)
        End Using
    End Sub

    <Fact>
    Sub Cartas_cupo_RFE_y_no_pedimentos_bajan_sus_respuestas()
        Dim carpeta = Conecta()
        validacion_3_0_draverel.My.MySettings.Default.prevalida_pec = True
        ' Four types with the same content: d, x, lower-case n and upper-case N.
        For Each archivo In {"d4444444.", "x5555555.", "n6666666.", "N9999999."}
            File.WriteAllText(Path.Combine(carpeta, archivo & Juliano), "500|1|3470|4444444|470|" & vbCrLf)
        Next
        Using principal = Abre_principal()
            Envia(principal, "d4444444." & Juliano)
            Envia(principal, "x5555555." & Juliano)
            Envia(principal, "n6666666." & Juliano)
            Envia(principal, "N9999999." & Juliano)
        End Using
        ' The d answer's extension is the first two digits of the julian day plus "p"; for
        ' example, day 045 gives d4444444.04p.
        Assert.True(File.Exists(Path.Combine(carpeta, "d4444444." & Juliano.Substring(0, 2) & "p")))
        Assert.True(File.Exists(Path.Combine(carpeta, "d4444444.err")))
        Assert.Equal({"E4444444500000110601"}, File.ReadAllLines(Path.Combine(carpeta, "x5555555.err")))
        Dim rechazo = File.ReadAllLines(Path.Combine(carpeta, "j6666666." & Juliano)).Single()
        ' The rejection is checked at fixed columns 0–1, 3–6, 17–18 and 23–25.
        Assert.Equal({"90", "3470", "47", "006"}, {rechazo.Substring(0, 2), rechazo.Substring(3, 4), rechazo.Substring(17, 2), rechazo.Substring(23, 3)})
        ' As with other types, the acuse is "k" plus the whole file name.
        Assert.True(File.Exists(Path.Combine(carpeta, "kn6666666." & Juliano)))
        ' An upper-case N is answered with an upper-case J.
        Assert.StartsWith("90", File.ReadAllText(Path.Combine(carpeta, "J9999999." & Juliano)))
    End Sub

    <Fact>
    Sub Envio_rechaza_otro_dia_respuestas_tipos_ajenos_y_nada_elegido()
        Dim carpeta = Conecta()
        Dim ajeno = "s7777777." & Juliano
        ' DayOfYear runs from 1 to 366, so a ".000" extension is never today's. An .err file is an
        ' answer, not a sendable file, and an s-file is of a type the program refuses.
        For Each archivo In {"m7777777.000", "m7777777.err", ajeno}
            File.WriteAllText(Path.Combine(carpeta, archivo), "500|1" & vbCrLf)
        Next
        Using principal = Abre_principal()
            principal.combo_filtro.SelectedIndex = 0
            ' Filter index 0 and "*" make the list show every file, including those with other
            ' extensions, so they can be selected.
            principal.llena_lista_local("*")
            Assert.Contains(Envia(principal, "m7777777.000"), Function(t) t.Contains("El archivo debe ser del día de hoy"))
            Assert.Contains(Envia(principal, "m7777777.err"), Function(t) t.Contains("El archivo debe ser del día de hoy"))
            Assert.Contains(Envia(principal, ajeno), Function(t) t.Contains("No se pueden enviar este tipo de archivos"))
            principal.list_envio.SelectedIndex = -1
            Assert.Contains(Atiende(Sub() principal.MetroButton2.PerformClick()), Function(t) t.Contains("Selecciona tu archivo primero"))
        End Using
        ' None of the refused files reached the server.
        Assert.Empty(Directory.GetFiles(Servidor, "*7777777*"))
    End Sub

    <Fact>
    Sub Recibir_baja_el_archivo_elegido_del_servidor()
        Dim carpeta = Conecta()
        File.WriteAllText(Path.Combine(Servidor, "recibe_a.txt"), "a")
        File.WriteAllText(Path.Combine(Servidor, "recibe_b.txt"), "b")
        Using principal = Abre_principal()
            principal.list_recepcion.SelectedItem = "recibe_a.txt"
            ' MetroButton3 and a double click on the server list each download the selected file
            ' into the local folder.
            principal.MetroButton3.PerformClick()
            principal.list_recepcion.SelectedItem = "recibe_b.txt"
            Doble_clic(principal.list_recepcion)
        End Using
        Assert.Equal("a", File.ReadAllText(Path.Combine(carpeta, "recibe_a.txt")))
        Assert.Equal("b", File.ReadAllText(Path.Combine(carpeta, "recibe_b.txt")))
    End Sub

    <Fact>
    Sub Verificar_conexion_muestra_el_servidor_o_su_error()
        Conecta()
        Using principal = Abre_principal()
            Dim textos = Atiende(Sub() principal.MetroButton1.PerformClick(),
                                 Sub(dialogo)
                                     Dim ajustes = TryCast(dialogo, frm_settings)
                                     If ajustes Is Nothing Then Acepta(dialogo) : Return
                                     ' The first check uses the stored credentials and must show
                                     ' the server's directory and type. The second uses "mala"
                                     ' typed into the dialog, and must show an Error dialog that
                                     ' reports the failed authentication.
                                     ajustes.btn_verificar.PerformClick()
                                     ajustes.txt_password.Text = "mala"
                                     ajustes.btn_verificar.PerformClick()
                                     ajustes.Close()
                                 End Sub)
            Assert.Contains(textos, Function(t) t.Contains("en el directorio: /" & vbCrLf & "Tipo de Server: UNIX"))
            Assert.Contains(textos, Function(t) t.StartsWith("Error|") AndAlso t.Contains("Authentication failed"))
            ' the password went over TLS
            Assert.EndsWith("login prueba over TLS", File.ReadAllLines(Servidor & ".log").Last(Function(l) l.StartsWith("login ")))
        End Using
    End Sub

End Class
