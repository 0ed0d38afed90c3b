Imports System.Threading

''' <summary>
''' Tests of "Ver Contenido" (MetroButton4). Each test writes one file into a fresh local folder and
''' then checks the report that the program leaves in mensaje, or the dialog that refuses the file.
''' </summary>
Public Class Pruebas_contenido

    ' Selects a file in the local list and presses "Ver Contenido"; returns the report's lines.
    Private Function Ver_contenido(archivo As String, ParamArray lineas As String()) As String()
        ' Conecta makes a new random temp folder and names it in both folder settings. The Form1
        ' opened next therefore has this file available to select in list_envio.
        File.WriteAllLines(Path.Combine(Conecta(), archivo), lineas)
        Using principal = Abre_principal()
            principal.list_envio.SelectedItem = archivo
            ' Textos_de joins a dialog's title and its control texts with "|". The assert below
            ' therefore means a window titled Resultado opened and its last control showed the
            ' whole report, as frm_resultado's Load does.
            Dim textos = Atiende(Sub() principal.MetroButton4.PerformClick())
            Assert.Contains(textos, Function(t) t.StartsWith("Resultado|") AndAlso t.EndsWith(mensaje))
        End Using
        ' The report separates its lines with CRLF. Empty entries are kept, so the indexes the
        ' tests use match the report's rows.
        Return mensaje.Split({vbCrLf}, StringSplitOptions.None)
    End Function

    <Fact>
    Sub Reporte_SAT_describe_errores_del_catalogo_y_firmas()
        ' The two E lines differ in a single digit: the first maps to a catalogue message about
        ' the patente, the second to the catalogue's not-found text. The F line is reported as a
        ' pedimento with its firma.
        Dim lineas = Ver_contenido("m1234567.err", "E1234567501000210301", "E1234567501000210901", "F7654321A018FAA2")
        Assert.Equal("Sistema de Validación DRAVEREL", lineas(0))
        Assert.EndsWith("Respuesta de Archivo de Validación SAT: m1234567.err", lineas(1))
        Assert.Equal("1234567    501         2       3        1         La patente del registro de datos generales es obligatoria.", lineas(4))
        Assert.Equal("1234567    501         2       9        1         Error no Encontrado en Catalogo.", lineas(5))
        Assert.Equal("Pedimento: 7654321 Firma Electronica: A018FAA2", lineas(6))
    End Sub

    <Fact>
    Sub Reporte_PECA_describe_rechazos_y_pagos()
        ' In an a-file, a line starting with 4 is shown as a rejection with its pedimento and
        ' message. A line starting with 3 reports its last seven digits, 3333333, as paid. Rows
        ' 0–3 are the report's header.
        Dim lineas = Ver_contenido("a2222222." & Juliano, "400000002222222003", "304734703333333")
        Assert.Equal({"00 0  2222222 3   Falta la patente.", "Pedimento: 3333333 pagado correctamente."}, lineas.Skip(4).Take(2))
    End Sub

    <Fact>
    Sub Reporte_no_pedimentos_describe_rechazos_y_pagos()
        ' j-files follow the same scheme with 9 for a rejection and 8 for a payment, which is
        ' reported as "No Pedimento".
        Dim lineas = Ver_contenido("j5555555." & Juliano, "90634705555555000470000005", "804734706666666")
        Assert.Equal({"47 3470  634705555555000 5   Falta la aduana.", "No Pedimento: 6666666 pagado correctamente."}, lineas.Skip(4).Take(2))
    End Sub

    <Fact>
    Sub Acuse_se_abre_en_el_bloc_de_notas_y_el_programa_espera()
        Dim carpeta = Conecta()
        Dim archivo = "k1234567." & Juliano
        File.WriteAllText(Path.Combine(carpeta, archivo), "Archivo recibido")
        ' Filled by the background task and read only after it has completed.
        Dim orden As String = Nothing
        ' Polls every 100 ms, up to 100 times (about 10 s), for a process named xmessage. Once it
        ' appears, the task records every process's command line and kills the viewer, which is
        ' what lets the program go on.
        Dim cierra = Tasks.Task.Run(Sub()
                                        For intento = 1 To 100
                                            Thread.Sleep(100)
                                            Dim visor = Process.GetProcessesByName("xmessage")
                                            If visor.Any() Then
                                                For Each proceso In Directory.GetDirectories("/proc")
                                                    Try
                                                        ' /proc cmdline holds NUL-separated arguments, hence
                                                        ' the vbNullChar in the final assert. A process can
                                                        ' exit between listing and reading, so IOException
                                                        ' is skipped.
                                                        orden &= File.ReadAllText(proceso & "/cmdline") & vbLf
                                                    Catch ex As IOException
                                                    End Try
                                                Next
                                                visor.First().Kill()
                                                Exit For
                                            End If
                                        Next
                                    End Sub)
        Using principal = Abre_principal()
            principal.list_envio.SelectedItem = archivo
            principal.MetroButton4.PerformClick()
            ' PerformClick returns only after the viewer was killed, which shows the click waits
            ' for the process it launched.
            Assert.True(cierra.IsCompleted)
        End Using
        ' The program builds the path with a backslash after the folder and passes it as
        ' notepad.exe's first argument.
        Assert.Contains("notepad.exe" & vbNullChar & carpeta & "\" & archivo, orden)
    End Sub

    <Fact>
    Sub Ver_contenido_rechaza_lo_que_no_es_respuesta_y_la_falta_de_eleccion()
        Dim archivo = "m1234567." & Juliano
        ' Today's julian extension passes the date check, but the name and content are not those
        ' of an answer, so the file is refused.
        File.WriteAllText(Path.Combine(Conecta(), archivo), "500|1")
        Using principal = Abre_principal()
            principal.list_envio.SelectedItem = archivo
            Assert.Contains(Atiende(Sub() principal.MetroButton4.PerformClick()), Function(t) t.Contains("El archivo no es de respuesta"))
            ' With nothing selected, the same button asks for a selection instead.
            principal.list_envio.SelectedIndex = -1
            Assert.Contains(Atiende(Sub() principal.MetroButton4.PerformClick()), Function(t) t.Contains("Selecciona tu archivo primero"))
        End Using
    End Sub

End Class
