Imports FluentFTP
Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Data.SQLite
Imports MetroFramework

Partial Public Class Form1

    ''' <summary>
    ''' Day of the year for today, fixed once when the form is created. Every filter and the send
    ''' check compare against this value, so a session left open past midnight keeps using the
    ''' earlier day.
    ''' </summary>
    Dim dia_juliano As Integer = Date.Today.DayOfYear
    ''' <summary>
    ''' Zero-padded three-digit form of the day used as the file extension; for example, February 3
    ''' has DayOfYear 34, which gives "034" and the default filter "*.034".
    ''' </summary>
    Dim dia_juliano2 As String = dia_juliano.ToString("000")
    ''' <summary>
    ''' Last filter applied to the local list, kept so the refresh button (MetroButton5) can reapply
    ''' it without reading the combo again.
    ''' </summary>
    Dim filtro_archivos As String
    ''' <summary>
    ''' Text typed into MetroTextBox1 by MetroButton7; checa_password_bancos compares it with the
    ''' decoded password_bancos setting.
    ''' </summary>
    Dim password_bancario As String
    Dim password_correcto As Boolean

    ''' <summary>
    ''' Opens the settings form modally, owned by this form, so the main window waits until it
    ''' closes.
    ''' </summary>
    Private Sub MetroButton1_Click(sender As Object, e As EventArgs) Handles MetroButton1.Click
        Dim forma As New frm_settings
        forma.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Fills both lists on startup only when the host, user, password, send folder and receive
    ''' folder settings are all non-empty. Otherwise it shows a message and leaves both lists empty.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lbl_version.Text = "Version: " & Application.ProductVersion
        ' Or evaluates every operand without short-circuiting. That is harmless here because each
        ' operand is a plain string comparison.
        If My.Settings.host = "" Or My.Settings.user = "" Or My.Settings.password = "" Or My.Settings.ruta_envio = "" Or My.Settings.ruta_recepcion = "" Then
            MetroMessageBox.Show(Me, "Por favor, ingresa todos los datos de la configuración" & vbCrLf & "antes de utilizar el sistema. Gracias!", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' Assigning SelectedIndex raises combo_filtro_SelectedIndexChanged when the index
            ' actually changes, which may already fill the local list. The next two lines then
            ' force today's "all files" filter whatever the first combo entry is.
            combo_filtro.SelectedIndex = 0
            filtro_archivos = "*." & dia_juliano2
            llena_lista_local("*." & dia_juliano2)
            llena_lista_remota()
        End If
    End Sub

    ''' <summary>
    ''' Lists the files in the send folder (ruta_envio) that match filtro. For some filters it also
    ''' appends related response files. Any exception, such as a missing or invalid folder, is
    ''' reduced to a single message box.
    ''' </summary>
    Sub llena_lista_local(filtro As String)
        Try
            ' The list is cleared before the Nothing check, so a Nothing filter leaves an empty
            ' list behind its warning.
            list_envio.Items.Clear()
            If filtro Is Nothing Then
                MetroMessageBox.Show(Me, "Selecciona el Tipo de Archivo para desplegar en la lista", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Dim ruta_local As String = My.Settings.ruta_envio
            Dim Folder As New DirectoryInfo(ruta_local)
            Dim i As FileInfo
            ' GetFiles takes a wildcard pattern, such as "m*.034", and matches only in this
            ' folder, not in subfolders.
            Dim Archivos() As FileInfo = Folder.GetFiles(filtro)
            For Each i In Archivos
                list_envio.Items.Add(i.Name)
            Next
            ' Setting Sorted to True keeps the list sorted as later items are added, so the extra
            ' files appended below are inserted in order too.
            list_envio.Sorted = True
            ' For the "all" and "m" filters, every .err file in the folder is appended, whatever
            ' its day. Error responses therefore show up beside the files they answer.
            If filtro = "*." & dia_juliano2 Or filtro = "m*." & dia_juliano2 Then
                Dim Archivos_err() As FileInfo = Folder.GetFiles("*.err")
                For Each i In Archivos_err
                    list_envio.Items.Add(i.Name)
                Next
            End If

            ' For the "e" filters, today's "a" files are appended, which are the responses
            ' downloaded by the "e" branch of envia_archivo. For day 034, "e*.034" also lists
            ' "a*.034".
            If filtro = "e*." & dia_juliano2 Or filtro = "E*." & dia_juliano2 Then
                Dim Archivos_err() As FileInfo = Folder.GetFiles("a*." & dia_juliano2)
                For Each i In Archivos_err
                    list_envio.Items.Add(i.Name)
                Next
            End If

            list_envio.Sorted = True
            ' Resets the cursor on success only; when an exception occurs, the Catch shows its
            ' message without touching the cursor.
            Cursor = Cursors.Default
        Catch ex As Exception
            MetroMessageBox.Show(Me, "La ruta de archivos no existe o es incorrecta!, Favor de revisar", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces list_recepcion with the names in the FTP server's current directory, using the
    ''' stored host, user and decoded password. Only timeout and FTP command errors are caught here;
    ''' any other exception leaves this method.
    ''' </summary>
    Sub llena_lista_remota()
        list_recepcion.Items.Clear()
        ' The stored password is passed through frm_settings.desprotege_texto before use, so the
        ' setting holds it in the form that method reverses. The Using block disposes the client
        ' even if an uncaught exception leaves the method.
        Using cliente As New FluentFTP.FtpClient(My.Settings("host").ToString, My.Settings("user").ToString, frm_settings.desprotege_texto(My.Settings("password").ToString))
            Try
                cliente.Connect()

                ' GetListing with no path lists the directory the server puts the login in, and
                ' names are added as the server returns them.
                Dim archivos As FluentFTP.FtpListItem() = cliente.GetListing()
                For Each item As FluentFTP.FtpListItem In archivos
                    list_recepcion.Items.Add(item.Name)
                Next
                cliente.Disconnect()
                cliente.Dispose()
                ' Sorting is turned on after the items are added; the list then sorts its existing
                ' items.
                list_recepcion.Sorted = True
            Catch ex As TimeoutException
                ' Source is the name of the component that raised the error, shown here under the
                ' "error code" label.
                MetroMessageBox.Show(Me, ex.Message & vbCrLf & " Código de Error:" + ex.Source, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Catch e As FluentFTP.Exceptions.FtpCommandException
                MetroMessageBox.Show(Me, e.Message & vbCrLf & " Código de Error:" + e.CompletionCode, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
            Cursor = Cursors.Default
        End Using
    End Sub

    Private Sub combo_filtro_SelectedIndexChanged(sender As Object, e As EventArgs) Handles combo_filtro.SelectedIndexChanged
        Select Case combo_filtro.Text
            Case "Todos"
                filtro_archivos = "*." & dia_juliano2
                llena_lista_local("*." & dia_juliano2)
            Case "Validacion SAT"
                filtro_archivos = "m*." & dia_juliano2
                llena_lista_local("m*." & dia_juliano2)
            Case "Pago Electronico"
                filtro_archivos = "e*." & dia_juliano2
                llena_lista_local("e*." & dia_juliano2)
            Case "No-Pedimentos"
                filtro_archivos = "n*." & dia_juliano2
                llena_lista_local("n*." & dia_juliano2)
            Case "SAGARPA"
                filtro_archivos = "s*." & dia_juliano2
                llena_lista_local("s*." & dia_juliano2)
            Case "Cartas Cupo"
                filtro_archivos = "d*." & dia_juliano2
                llena_lista_local("d*." & dia_juliano2)
        End Select
    End Sub

    Private Sub MetroButton5_Click(sender As Object, e As EventArgs) Handles MetroButton5.Click
        llena_lista_local(filtro_archivos)
    End Sub

    Private Sub MetroButton6_Click(sender As Object, e As EventArgs) Handles MetroButton6.Click
        llena_lista_remota()
    End Sub

    ''' <summary>
    ''' A double-click sends the selected local file, the same path as MetroButton2. If nothing is
    ''' selected (index -1), it returns before anything is sent.
    ''' </summary>
    Private Sub list_envio_DoubleClick(sender As Object, e As EventArgs) Handles list_envio.DoubleClick
        password_correcto = False
        If list_envio.SelectedIndex = -1 Then Exit Sub
        envia_archivo(list_envio.SelectedItem.ToString)
    End Sub

    ''' <summary>
    ''' Uploads one file from the send folder to the FTP server, then polls the server for the
    ''' response files that match its type and downloads them into the receive folder. The type
    ''' comes from the first two, then the first one, characters of the name. Every wait runs on the
    ''' UI thread with Thread.Sleep, so each Refresh call is what lets the status label repaint
    ''' while the form is otherwise frozen.
    ''' </summary>
    Sub envia_archivo(archivo As String)
        Lbl_status.Text = ""
        Lbl_status.Refresh()

        ' Only names whose last three characters equal today's padded day are sent. With day 034,
        ' "m1234567.034" passes, while "m1234567.033" and "m1234567.err" are rejected here.
        If Microsoft.VisualBasic.Right(archivo, 3) <> dia_juliano2 Then
            MetroMessageBox.Show(Me, "El archivo debe ser del día de hoy" & vbCrLf & "y no debe ser un archivo .err para poderse enviar", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Using cliente As New FluentFTP.FtpClient(My.Settings("host").ToString, My.Settings("user").ToString, frm_settings.desprotege_texto(My.Settings("password").ToString))
                Try
                    cliente.Connect()

                    ' Two-letter prefixes EA/EB are checked before the one-letter switch because
                    ' they also start with "e". Without the Exit Sub at the end of this branch,
                    ' such a file would go on into the "e" payment branch and be uploaded again.
                    Dim tipo_archivo As String = Microsoft.VisualBasic.Left(archivo, 2)
                    Select Case tipo_archivo
                        Case "EA", "ea", "EB", "eb"
                            ' The expected response name is "r" plus the last 12 characters of the
                            ' sent name; for the 12-character name "ea345678.034" that is
                            ' "rea345678.034".
                            Dim archivo_boleta_r As String = "r" & Microsoft.VisualBasic.Right(archivo, 12)
                            Lbl_status.Style = MetroFramework.MetroColorStyle.Black
                            Lbl_status.UseStyleColors = True
                            Lbl_status.Text = "Enviando Archivo Validación de Aviso de Traslado..."
                            Lbl_status.Refresh()
                            ' Uploads from ruta_envio to the same name in the server's working
                            ' directory, replacing any remote file with that name.
                            cliente.UploadFile(My.Settings("ruta_envio") & "\" & archivo, archivo, FtpRemoteExists.Overwrite)
                            Lbl_status.Text = "Archivo Enviado..."
                            Lbl_status.Refresh()
                            ' A short pause after the upload gives the server time to start
                            ' processing before the first existence check.
                            Thread.Sleep(500)
                            Dim archivo_encontrado As Boolean = False
                            ' Polls up to 30 times, one second apart, so the form waits at most
                            ' about 30 seconds for the response before giving up with a message.
                            For i As Integer = 1 To 30 Step 1
                                Lbl_status.Text = "Buscando Archivo " & archivo_boleta_r & ", Intento: " & i
                                Lbl_status.Refresh()
                                If cliente.FileExists(archivo_boleta_r) = False Then
                                    Thread.Sleep(1000)
                                Else
                                    archivo_encontrado = True
                                    Exit For
                                End If
                            Next
                            If archivo_encontrado Then
                                ' Downloads the response into ruta_recepcion; the True argument
                                ' overwrites a local file of the same name.
                                cliente.DownloadFile(My.Settings("ruta_recepcion") & "\" & archivo_boleta_r, archivo_boleta_r, True)
                                Lbl_status.Style = MetroFramework.MetroColorStyle.Green
                                Lbl_status.UseStyleColors = True
                                Lbl_status.Text = "Archivo " & archivo_boleta_r & " Recibido..."
                                Lbl_status.Refresh()
                            Else
                                MetroMessageBox.Show(Me, "No se encontró el Archivo ERR intentar mas tarde...", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If
                            cliente.Disconnect()
                            cliente.Dispose()
                            Exit Sub
                    End Select

                    ' The one-letter prefix, in either case, selects the processing flow: m, e, d,
                    ' x and n each wait for their own response files. Any other prefix is refused
                    ' without uploading.
                    Select Case Microsoft.VisualBasic.Left(archivo, 1)
                        Case "m", "M"
                            If Microsoft.VisualBasic.Right(archivo, 3) = "err" Then
                                MetroMessageBox.Show(Me, "No se pueden enviar archivos de respuesta...", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                cliente.Disconnect()
                                cliente.Dispose()
                                Exit Sub
                            End If
                            ' Before uploading an "m" file, a separate query checks whether the
                            ' same name already sits in today's server day folders. If it does,
                            ' nothing is sent and the user is told to fetch the existing answer
                            ' instead.
                            If busca_archivo_enviado(archivo) = True Then
                                MetroMessageBox.Show(Me, "El archivo: " & archivo & " NO se envió, ya que lo habías mandado anteriormente. Busca tu respuesta con el boton Traer...", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                            ' Two responses are expected for an "m" file. With "m1234567.034", the
                            ' acknowledgement is "k" plus the last 11 characters, "k1234567.034",
                            ' and the error file is the first 9 characters plus "err",
                            ' "m1234567.err". Both derivations assume names of this 12-character
                            ' shape.
                            Dim archivo_list As String = "k" & Microsoft.VisualBasic.Right(archivo, 11)
                            Dim archivo_error As String = Microsoft.VisualBasic.Left(archivo, 9) & "err"
                            Lbl_status.Style = MetroFramework.MetroColorStyle.Black
                            Lbl_status.UseStyleColors = True
                            Lbl_status.Text = "Enviando Archivo Validación SAT..."
                            Lbl_status.Refresh()
                            cliente.UploadFile(My.Settings("ruta_envio") & "\" & archivo, archivo, FtpRemoteExists.Overwrite)
                            Lbl_status.Text = "Archivo Enviado..."
                            Lbl_status.Refresh()
                            ' After the upload, the k file is awaited first (up to about 30
                            ' seconds), then the err file (up to about 30 more). The second wait
                            ' runs even when the first one times out.
                            Thread.Sleep(500)
                            Dim archivo_encontrado As Boolean = False
                            For i As Integer = 1 To 30 Step 1
                                Lbl_status.Text = "Buscando Archivo " & archivo_list & ", Intento: " & i
                                Lbl_status.Refresh()
                                If cliente.FileExists(archivo_list) = False Then
                                    Thread.Sleep(1000)
                                Else
                                    archivo_encontrado = True
                                    Exit For
                                End If
                            Next
                            If archivo_encontrado Then
                                ' After the k download, the label keeps the black style set before
                                ' the upload; only the err file download below turns it green.
                                cliente.DownloadFile(My.Settings("ruta_recepcion") & "\" & archivo_list, archivo_list, True)
                                Lbl_status.UseStyleColors = True
                                Lbl_status.Text = "Archivo " & archivo_list & " Recibido..."
                                Lbl_status.Refresh()
                                Thread.Sleep(1000)
                            Else
                                MetroMessageBox.Show(Me, "No se encontró el Archivo K intentar mas tarde...", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If
                            Dim archivo_encontrado2 As Boolean = False
                            For i As Integer = 1 To 30 Step 1
                                Lbl_status.Text = "Buscando Archivo " & archivo_error & ", Intento: " & i
                                Lbl_status.Refresh()
                                If cliente.FileExists(archivo_error) = False Then
                                    Thread.Sleep(1000)
                                Else
                                    archivo_encontrado2 = True
                                    Exit For
                                End If
                            Next
                            If archivo_encontrado2 Then
                                cliente.DownloadFile(My.Settings("ruta_recepcion") & "\" & archivo_error, archivo_error, True)
                                Lbl_status.Style = MetroFramework.MetroColorStyle.Green
                                Lbl_status.UseStyleColors = True
                                Lbl_status.Text = "Archivo " & archivo_error & " Recibido..."
                                Lbl_status.Refresh()
                            Else
                                MetroMessageBox.Show(Me, "No se encontró el Archivo ERR intentar mas tarde...", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If
                        ' Payment files: an upload, an optional prevalidation response, then the
                        ' payment response.
                        Case "e", "E"
                            ' The bank password is asked for only when the password_bancos setting
                            ' is non-empty. A mismatch, including a cancelled InputBox (which
                            ' returns an empty string), leaves the Select with Exit Select, so
                            ' nothing is uploaded and control goes on to the disconnect after the
                            ' Try.
                            If My.Settings("password_bancos").ToString <> "" Then
                                Dim pass As String = InputBox("Teclee el password Bancario", "Atencion")
                                ' The stored value is decoded with desencripta_texto, which
                                ' reverses Base64 over UTF-16 text, before the plain comparison
                                ' with what was typed.
                                If pass <> desencripta_texto(My.Settings.password_bancos) Then
                                    MsgBox("Password Incorrecto...", MsgBoxStyle.Critical, "Atencion")
                                    Exit Select
                                End If
                            End If
                            Lbl_status.Style = MetroFramework.MetroColorStyle.Black
                            Lbl_status.UseStyleColors = True
                            Lbl_status.Text = "Enviando Archivo PECA..."
                            Lbl_status.Refresh()
                            cliente.UploadFile(My.Settings("ruta_envio") & "\" & archivo, archivo, FtpRemoteExists.Overwrite)
                            Lbl_status.Text = "Archivo Enviado..."
                            Lbl_status.Refresh()
                            Thread.Sleep(500)

                            ' When the prevalida_pec setting is True, a prevalidation response
                            ' named "k" plus the full sent name is awaited first, for example
                            ' "ke1234567.034" for "e1234567.034".
                            If My.Settings("prevalida_pec") = True Then
                                Dim archivo_prevalida_pec As String = "k" & archivo
                                Dim archivo_encontrado_prevalida_pec As Boolean = False
                                For i As Integer = 1 To 30 Step 1
                                    Lbl_status.Text = "Buscando Archivo " & archivo_prevalida_pec & ", Intento: " & i
                                    Lbl_status.Refresh()
                                    If cliente.FileExists(archivo_prevalida_pec) = False Then
                                        Thread.Sleep(1000)
                                    Else
                                        archivo_encontrado_prevalida_pec = True
                                        Exit For
                                    End If
                                Next
                                If archivo_encontrado_prevalida_pec = True Then
                                    cliente.DownloadFile(My.Settings("ruta_recepcion") & "\" & archivo_prevalida_pec, archivo_prevalida_pec, True)
                                    Lbl_status.Style = MetroFramework.MetroColorStyle.Green
                                    Lbl_status.UseStyleColors = True
                                    Lbl_status.Text = "Archivo " & archivo_prevalida_pec & " Recibido..."
                                    Lbl_status.Refresh()
                                Else
                                    MetroMessageBox.Show(Me, "No se encontró el Archivo de Respuesta de Prevalidación PEC, intentar mas tarde...", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                End If
                            End If

                            ' The payment response replaces the first character with "a", keeping
                            ' the last 11: "e1234567.034" becomes "a1234567.034". The server may
                            ' return it in lower or upper case, so both spellings are built.
                            Dim archivo_pec1 As String = "a" & Microsoft.VisualBasic.Right(archivo, 11)
                            Dim archivo_pec2 As String = "A" & Microsoft.VisualBasic.Right(archivo, 11)
                            Dim archivo_encontrado_pec As Boolean = False
                            ' Each attempt checks the lowercase name, then the uppercase name,
                            ' each followed by a half-second sleep on a miss. That keeps the worst
                            ' case near 30 seconds, the same as the other loops.
                            For i As Integer = 1 To 30 Step 1
                                Lbl_status.Text = "Buscando Archivo " & archivo_pec1 & ", Intento: " & i
                                Lbl_status.Refresh()
                                If cliente.FileExists(archivo_pec1) = False Then
                                    Thread.Sleep(500)
                                Else
                                    archivo_encontrado_pec = True
                                    Exit For
                                End If
                                If cliente.FileExists(archivo_pec2) = False Then
                                    Thread.Sleep(500)
                                Else
                                    ' When only the uppercase name exists, it is copied into
                                    ' archivo_pec1, so the single download below uses whichever
                                    ' spelling was found.
                                    archivo_pec1 = archivo_pec2
                                    archivo_encontrado_pec = True
                                    Exit For
                                End If
                            Next
                            If archivo_encontrado_pec = True Then
                                cliente.DownloadFile(My.Settings("ruta_recepcion") & "\" & archivo_pec1, archivo_pec1, True)
                                Lbl_status.Style = MetroFramework.MetroColorStyle.Green
                                Lbl_status.UseStyleColors = True
                                Lbl_status.Text = "Archivo " & archivo_pec1 & " Recibido..."
                                Lbl_status.Refresh()
                            Else
                                MetroMessageBox.Show(Me, "No se encontró el Archivo de Respuesta de PEC o la prevalidacion PEC tiene errores, intentar mas tarde...", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If

                        Case "d", "D"
                            If Microsoft.VisualBasic.Right(archivo, 3) = "err" Then
                                MetroMessageBox.Show(Me, "No se pueden enviar archivos de respuesta...", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                cliente.Disconnect()
                                cliente.Dispose()
                                Exit Sub
                            End If
                            ' For "d" files, the list response keeps the first 11 characters and
                            ' ends in "p", and the error response keeps the first 9 and ends in
                            ' "err". For example, "d1234567.034" gives "d1234567.03p" and
                            ' "d1234567.err".
                            Dim archivo_list_pec As String = Microsoft.VisualBasic.Left(archivo, 11) & "p"
                            Dim archivo_error_pec As String = Microsoft.VisualBasic.Left(archivo, 9) & "err"
                            Lbl_status.Style = MetroFramework.MetroColorStyle.Black
                            Lbl_status.UseStyleColors = True
                            Lbl_status.Text = "Enviando Archivo Validación Cartas Cupo..."
                            Lbl_status.Refresh()
                            cliente.UploadFile(My.Settings("ruta_envio") & "\" & archivo, archivo, FtpRemoteExists.Overwrite)
                            Lbl_status.Text = "Archivo Enviado..."
                            Lbl_status.Refresh()
                            Thread.Sleep(500)
                            Dim archivo_encontrado As Boolean = False
                            For i As Integer = 1 To 30 Step 1
                                Lbl_status.Text = "Buscando Archivo " & archivo_list_pec & ", Intento: " & i
                                Lbl_status.Refresh()
                                If cliente.FileExists(archivo_list_pec) = False Then
                                    Thread.Sleep(1000)
                                Else
                                    archivo_encontrado = True
                                    Exit For
                                End If
                            Next
                            If archivo_encontrado Then
                                ' This branch passes FtpLocalExists.Overwrite, where the other
                                ' branches pass True; both replace an existing local copy.
                                cliente.DownloadFile(My.Settings("ruta_recepcion") & "\" & archivo_list_pec, archivo_list_pec, FtpLocalExists.Overwrite)
                                Lbl_status.UseStyleColors = True
                                Lbl_status.Text = "Archivo " & archivo_list_pec & " Recibido..."
                                Lbl_status.Refresh()
                                Thread.Sleep(1000)
                            Else
                                MetroMessageBox.Show(Me, "No se encontró el Archivo K intentar mas tarde...", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If
                            Dim archivo_encontrado2 As Boolean = False
                            For i As Integer = 1 To 30 Step 1
                                Lbl_status.Text = "Buscando Archivo " & archivo_error_pec & ", Intento: " & i
                                Lbl_status.Refresh()
                                If cliente.FileExists(archivo_error_pec) = False Then
                                    Thread.Sleep(1000)
                                Else
                                    archivo_encontrado2 = True
                                    Exit For
                                End If
                            Next
                            If archivo_encontrado2 Then
                                cliente.DownloadFile(My.Settings("ruta_recepcion") & "\" & archivo_error_pec, archivo_error_pec, FtpLocalExists.Overwrite)
                                Lbl_status.Style = MetroFramework.MetroColorStyle.Green
                                Lbl_status.UseStyleColors = True
                                Lbl_status.Text = "Archivo " & archivo_error_pec & " Recibido..."
                                Lbl_status.Refresh()
                            Else
                                MetroMessageBox.Show(Me, "No se encontró el Archivo ERR intentar mas tarde...", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If

                        ' "x" files expect only an error response, named from the first 9
                        ' characters plus "err"; for example, "x1234567.034" gives "x1234567.err".
                        Case "x", "X"
                            If Microsoft.VisualBasic.Right(archivo, 3) = "err" Then
                                MetroMessageBox.Show(Me, "No se pueden enviar archivos de respuesta...", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                cliente.Disconnect()
                                cliente.Dispose()
                                Exit Sub
                            End If
                            Dim archivo_error_rfe As String = Microsoft.VisualBasic.Left(archivo, 9) & "err"
                            Lbl_status.Style = MetroFramework.MetroColorStyle.Black
                            Lbl_status.UseStyleColors = True
                            Lbl_status.Text = "Enviando Archivo Validación RFE..."
                            Lbl_status.Refresh()
                            cliente.UploadFile(My.Settings("ruta_envio") & "\" & archivo, archivo, FtpRemoteExists.Overwrite)
                            Lbl_status.Text = "Archivo Enviado..."
                            Lbl_status.Refresh()
                            Thread.Sleep(500)
                            Dim archivo_encontrado2 As Boolean = False
                            For i As Integer = 1 To 30 Step 1
                                Lbl_status.Text = "Buscando Archivo " & archivo_error_rfe & ", Intento: " & i
                                Lbl_status.Refresh()
                                If cliente.FileExists(archivo_error_rfe) = False Then
                                    Thread.Sleep(1000)
                                Else
                                    archivo_encontrado2 = True
                                    Exit For
                                End If
                            Next
                            If archivo_encontrado2 Then
                                cliente.DownloadFile(My.Settings("ruta_recepcion") & "\" & archivo_error_rfe, archivo_error_rfe, True)
                                Lbl_status.Style = MetroFramework.MetroColorStyle.Green
                                Lbl_status.UseStyleColors = True
                                Lbl_status.Text = "Archivo " & archivo_error_rfe & " Recibido..."
                                Lbl_status.Refresh()
                            Else
                                MetroMessageBox.Show(Me, "No se encontró el Archivo ERR intentar mas tarde...", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If
                        ' The "n" branch follows the "e" flow without the bank password prompt. It
                        ' uses the same optional "k" prevalidation response, and its final
                        ' response has "j"/"J" in place of "a"/"A".
                        Case "n", "N"
                            Lbl_status.Style = MetroFramework.MetroColorStyle.Black
                            Lbl_status.UseStyleColors = True
                            Lbl_status.Text = "Enviando Archivo PECA - No Pedimentos..."
                            Lbl_status.Refresh()
                            cliente.UploadFile(My.Settings("ruta_envio") & "\" & archivo, archivo, FtpRemoteExists.Overwrite)
                            Lbl_status.Text = "Archivo Enviado..."
                            Lbl_status.Refresh()
                            Thread.Sleep(500)

                            If My.Settings("prevalida_pec") = True Then
                                Dim archivo_prevalida_pec As String = "k" & archivo
                                Dim archivo_encontrado_prevalida_pec As Boolean = False
                                For i As Integer = 1 To 30 Step 1
                                    Lbl_status.Text = "Buscando Archivo " & archivo_prevalida_pec & ", Intento: " & i
                                    Lbl_status.Refresh()
                                    If cliente.FileExists(archivo_prevalida_pec) = False Then
                                        Thread.Sleep(1000)
                                    Else
                                        archivo_encontrado_prevalida_pec = True
                                        Exit For
                                    End If
                                Next
                                If archivo_encontrado_prevalida_pec = True Then
                                    cliente.DownloadFile(My.Settings("ruta_recepcion") & "\" & archivo_prevalida_pec, archivo_prevalida_pec, True)
                                    Lbl_status.Style = MetroFramework.MetroColorStyle.Green
                                    Lbl_status.UseStyleColors = True
                                    Lbl_status.Text = "Archivo " & archivo_prevalida_pec & " Recibido..."
                                    Lbl_status.Refresh()
                                Else
                                    MetroMessageBox.Show(Me, "No se encontró el Archivo de Respuesta de Prevalidación PEC, intentar mas tarde...", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                End If
                            End If

                            ' For "n1234567.034", the response is "j1234567.034" or
                            ' "J1234567.034"; whichever spelling is found first is downloaded.
                            Dim archivo_pec1 As String = "j" & Microsoft.VisualBasic.Right(archivo, 11)
                            Dim archivo_pec2 As String = "J" & Microsoft.VisualBasic.Right(archivo, 11)
                            Dim archivo_encontrado_pec As Boolean = False
                            For i As Integer = 1 To 30 Step 1
                                Lbl_status.Text = "Buscando Archivo " & archivo_pec1 & ", Intento: " & i
                                Lbl_status.Refresh()
                                If cliente.FileExists(archivo_pec1) = False Then
                                    Thread.Sleep(500)
                                Else
                                    archivo_encontrado_pec = True
                                    Exit For
                                End If
                                If cliente.FileExists(archivo_pec2) = False Then
                                    Thread.Sleep(500)
                                Else
                                    archivo_pec1 = archivo_pec2
                                    archivo_encontrado_pec = True
                                    Exit For
                                End If
                            Next
                            If archivo_encontrado_pec = True Then
                                cliente.DownloadFile(My.Settings("ruta_recepcion") & "\" & archivo_pec1, archivo_pec1, True)
                                Lbl_status.Style = MetroFramework.MetroColorStyle.Green
                                Lbl_status.UseStyleColors = True
                                Lbl_status.Text = "Archivo " & archivo_pec1 & " Recibido..."
                                Lbl_status.Refresh()
                            Else
                                MetroMessageBox.Show(Me, "No se encontró el Archivo de Respuesta de PEC o la prevalidacion PEC tiene errores, intentar mas tarde...", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If
                        ' Unrecognised prefixes are refused before any upload; the connection is
                        ' closed and the method returns at once.
                        Case Else
                            MetroMessageBox.Show(Me, "No se pueden enviar este tipo de archivos...", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            cliente.Disconnect()
                            cliente.Dispose()
                            Exit Sub
                    End Select
                Catch e As FluentFTP.Exceptions.FtpCommandException
                    MetroMessageBox.Show(Me, e.Message & vbCrLf & " Código de Error:" & e.CompletionCode, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Cursor = Cursors.Default
                Catch w32ex As Win32Exception
                    MetroMessageBox.Show(Me, w32ex.Message & vbCrLf & "Código de Error:" & vbCrLf & w32ex.ErrorCode.ToString & " Native Error:" &
                                      w32ex.NativeErrorCode.ToString, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Cursor = Cursors.Default
                End Try
                ' Reached after every branch that does not return early, including the bank
                ' password mismatch; the Using block disposes the client again at End Using.
                cliente.Disconnect()
                cliente.Dispose()
                Cursor = Cursors.Default
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Sends the selected local file, or warns when nothing is selected.
    ''' </summary>
    Private Sub MetroButton2_Click(sender As Object, e As EventArgs) Handles MetroButton2.Click
        If Not list_envio.SelectedIndex = -1 Then
            envia_archivo(list_envio.SelectedItem.ToString)
        Else
            MetroMessageBox.Show(Me, "Selecciona tu archivo primero...", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Opens the selected send-list item as a response report. Notepad is used for names starting
    ''' with k/K, the error parser for names ending in err/ERR, the payment parser for a/A and the
    ''' no-pedimento parser for j/J. More than one can apply to the same name, for example
    ''' "kxxx.err".
    ''' </summary>
    Private Sub MetroButton4_Click(sender As Object, e As EventArgs) Handles MetroButton4.Click
        ' When nothing is selected, SelectedItem is Nothing, which compares equal to vbNullString,
        ' so the warning branch runs.
        If list_envio.SelectedItem <> vbNullString Then
            Dim es_respuesta As Boolean = False
            If Microsoft.VisualBasic.Mid(list_envio.SelectedItem.ToString, 1, 1) = "k" Or Microsoft.VisualBasic.Mid(list_envio.SelectedItem.ToString, 1, 1) = "K" Then
                es_respuesta = True
                ' Notepad opens the file from ruta_envio. Passing True for Wait blocks this form
                ' until Notepad is closed.
                Shell("notepad.exe " & My.Settings("ruta_envio") & "\" & list_envio.SelectedItem.ToString, AppWinStyle.NormalFocus, True)
            End If
            If Microsoft.VisualBasic.Right(list_envio.SelectedItem.ToString, 3) = "err" Or Microsoft.VisualBasic.Right(list_envio.SelectedItem.ToString, 3) = "ERR" Then
                es_respuesta = True
                ' The parsers read the file from ruta_recepcion, not from the send folder the list
                ' shows, so the file must also exist in the receive folder.
                parsea_archivo(list_envio.SelectedItem.ToString)
            End If
            If Microsoft.VisualBasic.Left(list_envio.SelectedItem.ToString, 1) = "a" Or Microsoft.VisualBasic.Left(list_envio.SelectedItem.ToString, 1) = "A" Then
                es_respuesta = True
                parsea_archivo_peca(list_envio.SelectedItem.ToString)
            End If
            If Microsoft.VisualBasic.Left(list_envio.SelectedItem.ToString, 1) = "j" Or Microsoft.VisualBasic.Left(list_envio.SelectedItem.ToString, 1) = "J" Then
                es_respuesta = True
                parsea_archivo_peca_nopedimento(list_envio.SelectedItem.ToString)
            End If
            If es_respuesta = False Then
                MetroMessageBox.Show(Me, "El archivo no es de respuesta, favor de verificar!..", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Else
            MetroMessageBox.Show(Me, "Selecciona tu archivo primero...", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Downloads the selected remote file, or warns when nothing is selected.
    ''' </summary>
    Private Sub MetroButton3_Click(sender As Object, e As EventArgs) Handles MetroButton3.Click
        If Not list_recepcion.SelectedIndex = -1 Then
            recibe_archivo(list_recepcion.SelectedItem.ToString)
        Else
            MetroMessageBox.Show(Me, "Selecciona tu archivo primero...", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Downloads one named file from the server's working directory into ruta_recepcion,
    ''' overwriting a local copy, and shows a green confirmation. FTP, timeout and Win32 errors each
    ''' get their own message box.
    ''' </summary>
    Sub recibe_archivo(archivo As String)
        Lbl_status.Text = ""
        Lbl_status.Refresh()
        Using cliente As New FluentFTP.FtpClient(My.Settings("host").ToString, My.Settings("user").ToString, frm_settings.desprotege_texto(My.Settings("password").ToString))
            Try
                cliente.Connect()
                cliente.DownloadFile(My.Settings("ruta_recepcion").ToString & "\" & archivo, archivo, True)
                Lbl_status.Style = MetroFramework.MetroColorStyle.Green
                Lbl_status.UseStyleColors = True
                Lbl_status.Text = "Archivo " & archivo & " Recibido..."
                Lbl_status.Refresh()
            Catch e As FluentFTP.Exceptions.FtpException
                MetroMessageBox.Show(Me, e.Message & vbCrLf & " Código de Error:" & e.Source, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Catch ex As TimeoutException
                MetroMessageBox.Show(Me, ex.Message & vbCrLf & "Fuente: " & ex.Source, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Catch w32ex As Win32Exception
                MetroMessageBox.Show(Me, w32ex.Message & vbCrLf & "Código de Error:" & vbCrLf & w32ex.ErrorCode.ToString & " Native Error:" &
                                       w32ex.NativeErrorCode.ToString, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Cursor = Cursors.Default
            End Try
            cliente.Disconnect()
            cliente.Dispose()
        End Using
        ' Refresh only repaints list_envio; it does not read the folder again. Only
        ' llena_lista_local reloads the list.
        list_envio.Refresh()
    End Sub

    ''' <summary>
    ''' A double-click does the same as MetroButton3, and does nothing without a selection.
    ''' </summary>
    Private Sub list_recepcion_DoubleClick(sender As Object, e As EventArgs) Handles list_recepcion.DoubleClick
        If list_recepcion.SelectedIndex = -1 Then Exit Sub
        recibe_archivo(list_recepcion.SelectedItem.ToString)
    End Sub

    ''' <summary>
    ''' Reads a validation error file from ruta_recepcion line by line and builds a report in
    ''' mensaje. Each "E" line is looked up in the errores_m3 table of the errores_m3.db database in
    ''' the program folder, each "F" line reports a signature, and the report is then shown in a
    ''' modal frm_resultado. Any exception, including a failed number conversion, stops the whole
    ''' report and shows its message instead.
    ''' </summary>
    Sub parsea_archivo(archivo As String)
        Dim tr As StreamReader = Nothing
        Dim cn As SQLiteConnection = Nothing
        Try
            Dim ruta_local As String = My.Settings("ruta_recepcion") & "\" & archivo
            ' mensaje is overwritten, not appended, so each parse starts a fresh report.
            mensaje = "Sistema de Validación DRAVEREL" & vbCrLf
            mensaje &= "Fecha: " & Date.Now.ToString("dd/MM/yyyy hh:mm:ss zzz")
            mensaje &= " -- Respuesta de Archivo de Validación SAT: " & archivo & vbCrLf

            tr = File.OpenText(ruta_local)
            Dim linea As String
            cn = New SQLiteConnection("Data Source=" & Application.StartupPath & "\errores_m3.db")
            cn.Open()
            mensaje &= "Pedimento Registro Linea Campo Número Descripcion" & vbCrLf
            mensaje &= "--------------------------------------------------------------------" & vbCrLf

            While tr.Peek <> -1
                linea = tr.ReadLine()
                If Mid(linea, 1, 1) = "E" Then
                    Dim pedimento As String = Mid(linea, 2, 7)
                    ' Assigning Mid results to Integer converts the text, which drops leading
                    ' zeros ("001" becomes 1). Non-numeric text throws and ends the parse through
                    ' the outer Catch.
                    Dim registro As Integer = Mid(linea, 9, 3)
                    Dim linea_ As Integer = Mid(linea, 12, 4)
                    Dim tipo As Integer = Mid(linea, 16, 1)
                    Dim campo As Integer = Mid(linea, 17, 2)
                    Dim numero As Integer = Mid(linea, 19, 2)
                    Dim dbComando As New SQLiteCommand
                    ' A parameterised lookup keyed on registro, campo, tipo and the error number
                    ' (stored as consecutivo) returns the first matching description.
                    dbComando.CommandText = "SELECT descripcion FROM errores_m3 WHERE registro=@registro AND campo=@campo AND tipo=@tipo AND consecutivo=@consecutivo;"
                    dbComando.Parameters.AddWithValue("@registro", registro)
                    dbComando.Parameters.AddWithValue("@campo", campo)
                    dbComando.Parameters.AddWithValue("@tipo", tipo)
                    dbComando.Parameters.AddWithValue("@consecutivo", numero)
                    dbComando.Connection = cn
                    Dim error_descripcion As String = dbComando.ExecuteScalar()
                    ' For Strings, = Nothing is also true for an empty string, so a missing row
                    ' and an empty description both get the "not found in catalogue" text.
                    If error_descripcion = Nothing Then
                        error_descripcion = "Error no Encontrado en Catalogo"
                    End If
                    dbComando.Dispose()
                    mensaje &= pedimento & "    " & registro & "         " & linea_ & "       " & campo & "        " & numero & "         " & error_descripcion & "." & vbCrLf
                End If
                ' Lines starting with "F" carry the pedimento in positions 2-8 and an 8-character
                ' signature in positions 9-16.
                If Mid(linea, 1, 1) = "F" Then
                    Dim pedimento As String = Mid(linea, 2, 7)
                    Dim firma_electronica As String = Mid(linea, 9, 8)
                    mensaje &= "Pedimento: " & pedimento & " Firma Electronica: " & firma_electronica & vbCrLf
                End If
            End While
            ' The reader and connection are closed before the result window opens. The Finally
            ' block disposes them again so they are released on the error path as well.
            tr.Close()
            cn.Close()
            cn.Dispose()
            Dim ventana_resultados As New frm_resultado
            ventana_resultados.ShowDialog()
        Catch ex As Exception
            MetroMessageBox.Show(Me, ex.Message, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If tr IsNot Nothing Then tr.Dispose()
            If cn IsNot Nothing Then cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Parses a payment response file the same way. Lines starting "40" are errors looked up by
    ''' code in the errores_pec table of the same database, and lines starting "30" are reported as
    ''' paid.
    ''' </summary>
    Sub parsea_archivo_peca(archivo As String)
        Dim tr As StreamReader = Nothing
        Dim cn As SQLiteConnection = Nothing
        Try
            Dim ruta_local As String = My.Settings("ruta_recepcion") & "\" & archivo
            mensaje = "Sistema de Validación DRAVEREL" & vbCrLf
            mensaje &= "Fecha: " & Date.Now.ToString("dd/MM/yyyy hh:mm:ss zzz")
            mensaje &= " -- Respuesta de Archivo de Pago Electronico Centralizado Aduanero: " & archivo & vbCrLf

            tr = File.OpenText(ruta_local)
            Dim linea As String
            cn = New SQLiteConnection("Data Source=" & Application.StartupPath & "\errores_m3.db")
            cn.Open()
            mensaje &= "Aduana Patente Pedimento Error Descripcion" & vbCrLf
            mensaje &= "--------------------------------------------------------------------" & vbCrLf

            While tr.Peek <> -1
                linea = tr.ReadLine()
                ' Layout of "40" lines: positions 3-4 aduana, 5-8 patente, 9-15 pedimento and
                ' 16-18 error code. For example, "404712345000123105" gives aduana "47", patente
                ' 1234, pedimento 5000123 and code 105.
                If Mid(linea, 1, 2) = "40" Then
                    Dim aduana As String = Mid(linea, 3, 2)
                    Dim patente As Integer = Mid(linea, 5, 4)
                    Dim pedimento As Integer = Mid(linea, 9, 7)
                    Dim numero As Integer = Mid(linea, 16, 3)
                    Dim dbComando As New SQLiteCommand
                    dbComando.CommandText = "SELECT descripcion FROM errores_pec WHERE codigo=@codigo;"
                    dbComando.Parameters.AddWithValue("@codigo", numero)
                    dbComando.Connection = cn
                    Dim error_descripcion As String = dbComando.ExecuteScalar()
                    If error_descripcion = Nothing Then
                        error_descripcion = "Error no Encontrado en Catalogo"
                    End If
                    dbComando.Dispose()
                    mensaje &= aduana & " " & patente & "  " & pedimento & " " & numero & "   " & error_descripcion & "." & vbCrLf
                End If
                ' "30" lines take the pedimento from positions 9-15, the same columns as the "40"
                ' lines.
                If Mid(linea, 1, 2) = "30" Then
                    Dim pedimento As String = Mid(linea, 9, 7)
                    mensaje &= "Pedimento: " & pedimento & " pagado correctamente." & vbCrLf
                End If
            End While
            tr.Close()
            cn.Close()
            cn.Dispose()

            Dim ventana_resultados As New frm_resultado
            ventana_resultados.ShowDialog()
        Catch ex As Exception
            MetroMessageBox.Show(Me, ex.Message, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If tr IsNot Nothing Then tr.Dispose()
            If cn IsNot Nothing Then cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Parses a no-pedimento payment response. Lines starting "90" are errors looked up in
    ''' errores_pec, and lines starting "80" are reported as paid.
    ''' </summary>
    Sub parsea_archivo_peca_nopedimento(archivo As String)
        Dim tr As StreamReader = Nothing
        Dim cn As SQLiteConnection = Nothing
        Try
            Dim ruta_local As String = My.Settings("ruta_recepcion") & "\" & archivo
            mensaje = "Sistema de Validación DRAVEREL" & vbCrLf
            mensaje &= "Fecha: " & Date.Now.ToString("dd/MM/yyyy hh:mm:ss zzz")
            mensaje &= " -- Respuesta de Archivo de Pago Electronico Centralizado Aduanero: " & archivo & vbCrLf

            tr = File.OpenText(ruta_local)
            Dim linea As String
            cn = New SQLiteConnection("Data Source=" & Application.StartupPath & "\errores_m3.db")
            cn.Open()
            mensaje &= "Aduana Patente Pedimento Error Descripcion" & vbCrLf
            mensaje &= "--------------------------------------------------------------------" & vbCrLf
            While tr.Peek <> -1
                linea = tr.ReadLine()
                ' Layout of "90" lines: the pedimento text spans positions 3-17, patente is read
                ' from 4-7 (inside that span), aduana from 18-19 and the error code from 24-26.
                If Mid(linea, 1, 2) = "90" Then
                    Dim aduana As String = Mid(linea, 18, 2)
                    Dim patente As Integer = Mid(linea, 4, 4)
                    Dim pedimento As String = Mid(linea, 3, 15)
                    Dim numero As Integer = Mid(linea, 24, 3)
                    Dim dbComando As New SQLiteCommand
                    dbComando.CommandText = "SELECT descripcion FROM errores_pec WHERE codigo=@codigo;"
                    dbComando.Parameters.AddWithValue("@codigo", numero)
                    dbComando.Connection = cn
                    Dim error_descripcion As String = dbComando.ExecuteScalar()
                    If error_descripcion = Nothing Then
                        error_descripcion = "Error no Encontrado en Catalogo"
                    End If
                    dbComando.Dispose()
                    mensaje &= aduana & " " & patente & "  " & pedimento & " " & numero & "   " & error_descripcion & "." & vbCrLf
                End If
                ' "80" lines take the reported number from positions 9-15.
                If Mid(linea, 1, 2) = "80" Then
                    Dim pedimento As String = Mid(linea, 9, 7)
                    mensaje &= "No Pedimento: " & pedimento & " pagado correctamente." & vbCrLf
                End If
            End While
            tr.Close()
            cn.Close()
            cn.Dispose()

            Dim ventana_resultados As New frm_resultado
            ventana_resultados.ShowDialog()
        Catch ex As Exception
            MetroMessageBox.Show(Me, ex.Message, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If tr IsNot Nothing Then tr.Dispose()
            If cn IsNot Nothing Then cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Decodes a Base64 string into UTF-16 (Encoding.Unicode) text; no key is involved. Input that
    ''' is not valid Base64 throws FormatException to the caller.
    ''' </summary>
    Function desencripta_texto(cadena As String) As String
        Dim Buffer As Byte() = Convert.FromBase64String(cadena)
        Return Encoding.Unicode.GetString(Buffer)
    End Function

    ''' <summary>
    ''' Compares the typed password_bancario with the decoded password_bancos setting. It returns
    ''' False on a match and True, after a message box, on a mismatch, so callers must treat True as
    ''' "wrong password".
    ''' </summary>
    Public Function checa_password_bancos() As Boolean
        If password_bancario = desencripta_texto(My.Settings("password_bancos").ToString) Then
            Return False
        Else
            MsgBox("Ha tecleado un password incorrecto, favor de verificar", MsgBoxStyle.OkOnly, "Seguridad")
            Return True
        End If
    End Function

    ''' <summary>
    ''' Certificate callback for a FluentFTP client: it accepts the server certificate only when the
    ''' platform reported no SSL policy errors.
    ''' </summary>
    Public Sub OnValidateCertificate(ByVal control As FtpClient, ByVal e As FtpSslValidationEventArgs)
        e.Accept = (e.PolicyErrors = System.Net.Security.SslPolicyErrors.None)
    End Sub

    ''' <summary>
    ''' Stores the text from MetroTextBox1 for checa_password_bancos and hides the panel that holds
    ''' it.
    ''' </summary>
    Private Sub MetroButton7_Click(sender As Object, e As EventArgs) Handles MetroButton7.Click
        password_bancario = MetroTextBox1.Text
        MetroPanel2.Visible = False
    End Sub

    ''' <summary>
    ''' Reports whether the file was already sent today by checking two day folders on the same host
    ''' with a separate account. The function result starts as False and becomes True only when a
    ''' path exists; FTP command and Win32 errors are shown and leave it False.
    ''' </summary>
    Function busca_archivo_enviado(archivo As String) As Boolean
        busca_archivo_enviado = False
        Using cliente As New FluentFTP.FtpClient(My.Settings("host").ToString, "usuario_consulta", "<PASSWORD>")
            Try
                cliente.Connect()
                Dim year As Integer = Date.Today.Year
                ' The two-digit year is stored as an Integer, so a leading zero is not kept when
                ' it is joined into the folder name.
                Dim año As Integer = Format(Date.Today, "yy")
                Dim primero_de_año As Date = "#1/1/" & year & "#"
                ' The day of year is computed as the day count from January 1 plus one, then
                ' padded to three digits. For February 3 that is 33 + 1 = 34, which gives "034",
                ' the same value as dia_juliano2.
                Dim dia_juliano As String = Format(DateDiff("d", primero_de_año, Date.Today, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1, "000")
                ' Paths take the form "/Dia" + year + day + "/Aduana64/" + name, then the same
                ' under "/Aduana84/". For 2024 day 034, the first path is "/Dia24034/Aduana64/"
                ' followed by the file name.
                If cliente.FileExists("/Dia" & año & dia_juliano & "/Aduana64/" & archivo) Then
                    busca_archivo_enviado = True
                    cliente.Dispose()
                    Exit Function
                End If
                If cliente.FileExists("/Dia" & año & dia_juliano & "/Aduana84/" & archivo) Then
                    busca_archivo_enviado = True
                    cliente.Dispose()
                    Exit Function
                End If
            Catch e As FluentFTP.Exceptions.FtpCommandException
                MetroMessageBox.Show(Me, e.Message & vbCrLf & " Código de Error:" & e.CompletionCode, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Cursor = Cursors.Default
            Catch w32ex As Win32Exception
                MetroMessageBox.Show(Me, w32ex.Message & vbCrLf & "Código de Error:" & vbCrLf & w32ex.ErrorCode.ToString & " Native Error:" &
                                       w32ex.NativeErrorCode.ToString, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Cursor = Cursors.Default
            Finally
                cliente.Disconnect()
                cliente.Dispose()
                Cursor = Cursors.Default
            End Try
            cliente.Disconnect()
            cliente.Dispose()
            Cursor = Cursors.Default
        End Using
    End Function

End Class
