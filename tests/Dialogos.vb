Imports System.Reflection

' Test helper: answers the modal dialogs that a step of the program opens.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
Module Dialogos

    ' Runs paso; every modal dialog that opens meanwhile has its texts kept and is handed, once, to respuesta
    ' (by default it is closed with its OK button). A Windows Forms timer ticks inside the dialogs' loops.
    Function Atiende(paso As Action, Optional respuesta As Action(Of Form) = Nothing) As List(Of String)
        Dim textos As New List(Of String)
        Dim vistos As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim reloj As New Timer With {.Interval = 100}
        AddHandler reloj.Tick, Sub()
                                   For Each dialogo As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If dialogo.Modal AndAlso dialogo.Visible AndAlso vistos.Add(dialogo) Then
                                           textos.Add(Textos_de(dialogo))
                                           AddHandler dialogo.VisibleChanged, Sub() vistos.Remove(dialogo)
                                           dialogo.BeginInvoke(If(respuesta, AddressOf Acepta), dialogo)
                                       End If
                                   Next
                               End Sub
        reloj.Start()
        Try
            paso()
        Finally
            reloj.Dispose()
        End Try
        Return textos
    End Function

    ' Types texto (if any) into the dialog's text box and presses its OK button, or closes it.
    Sub Acepta(dialogo As Form, Optional texto As String = Nothing)
        Dim controles = Todos(dialogo)
        If texto IsNot Nothing Then controles.OfType(Of TextBox).First().Text = texto
        Dim ok = controles.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "OK")
        If ok Is Nothing Then dialogo.Close() Else ok.PerformClick()
    End Sub

    Private Function Todos(control As Control) As List(Of Control)
        Dim lista As New List(Of Control)
        For Each hijo As Control In control.Controls
            lista.Add(hijo)
            lista.AddRange(Todos(hijo))
        Next
        Return lista
    End Function

    ' The dialog's title, the message a message box paints, and its controls' texts.
    Private Function Textos_de(dialogo As Form) As String
        Dim mensaje = dialogo.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim partes As New List(Of String) From {dialogo.Text}
        If mensaje IsNot Nothing Then partes.Add(CStr(mensaje.GetValue(dialogo)))
        partes.AddRange(Todos(dialogo).Select(Function(c) c.Text))
        Return String.Join("|", partes)
    End Function

    ' Sets the settings that Form1 and frm_settings read.
    Sub Configura(host As String, user As String, password As String, ruta As String)
        With validacion_3_0_draverel.My.MySettings.Default
            .host = host
            .user = user
            .password = password
            .ruta_envio = ruta
            .ruta_recepcion = ruta
            .password_validacion = ""
            .password_bancos = ""
            .prevalida_pec = False
        End With
    End Sub

    ' Today's julian day: the extension of the files that can be sent.
    ReadOnly Property Juliano As String = Date.Today.DayOfYear.ToString("000")

    ' The stand-in server's folder (tests/run starts it with the account prueba/clave).
    ReadOnly Property Servidor As String = Environment.GetEnvironmentVariable("VALIDACION_SERVIDOR")

    ' A new local folder, named in both folder settings, with the stand-in server's account (its password kept
    ' as the settings dialog keeps it).
    Function Conecta() As String
        Dim carpeta = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Configura("localhost", "prueba", frm_settings.protege_texto("clave"), carpeta)
        Return carpeta
    End Function

    ' Selects a file in Form1's local list and presses "Enviar >>>"; the dialogs are answered.
    Function Envia(principal As Form1, archivo As String, Optional respuesta As Action(Of Form) = Nothing) As List(Of String)
        principal.list_envio.SelectedItem = archivo
        Return Atiende(Sub() principal.MetroButton2.PerformClick(), respuesta)
    End Function

    ' Double-clicks a list as a user does.
    Sub Doble_clic(lista As ListBox)
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lista, {EventArgs.Empty})
    End Sub

    ' Shows Form1 as the program starts it; the dialogs of its start are answered.
    Function Abre_principal(Optional textos As List(Of String) = Nothing) As Form1
        Dim principal As New Form1
        Dim vistos = Atiende(Sub() principal.Show())
        If textos IsNot Nothing Then textos.AddRange(vistos)
        Return principal
    End Function

End Module
