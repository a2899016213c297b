Imports System.IO.Compression
Imports System.IO

Public Class Frm_CalleLor

    ''' <summary>
    ''' Writes FilePath as a value named Description under the machine-wide Run key, whose entries
    ''' Windows starts at logon. Opening HKLM for writing normally needs elevated rights. Any
    ''' exception becomes False, including the NullReferenceException that SetValue raises when
    ''' OpenSubKey returns Nothing, and the caller turns False into the run-as-administrator
    ''' message.
    ''' </summary>
    Public Shared Function AddStartUpApplication(ByVal FilePath As String, ByVal Description As String) As Boolean
        Try
            Dim key = "SOFTWARE\Microsoft\Windows\CurrentVersion\Run"
            Microsoft.Win32.Registry.LocalMachine.OpenSubKey(key, True).SetValue(Description, FilePath)
            Return True 'Done successfully
        Catch ex As Exception
            Return False 'An error occured
        End Try
    End Function

    ''' <summary>
    ''' Runs the database and folder backups immediately. Databases are skipped when lst_historico
    ''' already has an entry for them in the current minute; folders are copied without that check.
    ''' Unlike the timer path, this handler does not compress, upload or increment the backup
    ''' counter.
    ''' </summary>
    Private Sub btn_respaldar_ahora_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_respaldar_ahora.Click

        Try

            ' The day folders must exist before CopyFile and CopyDirectory write into them, so
            ' they are created first.
            crea_directorios_en_carpeta()

            ' The timer stays off for the whole run and is turned back on both at the end and in
            ' the Catch, so scheduling resumes whether or not the run fails.
            timer_contador.Enabled = False

            Dim cons As New ADODB.Connection
            ' In ADO, zero means no time limit, so a long BACKUP DATABASE is never cut off by a
            ' timeout.
            cons.ConnectionTimeout = 0
            cons.CommandTimeout = 0
            cons.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            ' One connection object is reused: it is opened with each item's DSN and closed in the
            ' Finally before the next item.
            For i = 0 To lst_bases.Items.Count - 1 Step 1

                Me.Text = "Cydatec CalleLor " & Now() & " Respaldando..."

                ' For example, an entry ending in "Hora: 09:07" blocks the same DSN only while the
                ' clock still reads 09:07.
                If busca_en_historico(lst_bases.Items.Item(i).ToString) = False Then

                    ' An empty password box connects with a blank user, which relies on the DSN's
                    ' own authentication. Otherwise the connection uses the SA login with the
                    ' typed password.
                    If txt_clave_sql.Text = "" Then
                        cons.Open("Provider=MSDataShape;DSN=" & lst_bases.Items.Item(i) & ";uid=;pwd=")
                    Else
                        cons.Open("Provider=MSDataShape;DSN=" & lst_bases.Items.Item(i) & ";uid=SA;pwd=" & txt_clave_sql.Text)
                    End If

                    Try
                        ' Dir returns an empty string when no file matches. BACKUP TO DISK without
                        ' INIT appends a new backup set to an existing file, so deleting the old
                        ' temporary file keeps it to a single backup.
                        If Dir(lbl_carpeta_escogida.Text & "\Temporales\Temp_" & lst_bases.Items.Item(i) & ".bak", FileAttribute.Archive) <> "" Then
                            Kill(lbl_carpeta_escogida.Text & "\Temporales\Temp_" & lst_bases.Items.Item(i) & ".bak")
                        End If

                        ' The DSN name is used as the database name. Doubling "]" inside the
                        ' brackets and "'" inside the quoted path keeps names containing those
                        ' characters valid T-SQL. SQL Server resolves the path on its own machine,
                        ' so the chosen folder must be reachable from the server.
                        cons.Execute("BACKUP DATABASE [" & lst_bases.Items.Item(i).ToString.Replace("]", "]]") & "] TO DISK='" & (lbl_carpeta_escogida.Text & "\Temporales\Temp_" & lst_bases.Items.Item(i).ToString & ".bak").Replace("'", "''") & "'", , -1)

                    Finally
                        ' Closing in Finally leaves the connection closed even when BACKUP fails,
                        ' but the exception still reaches the outer Catch, which ends the whole
                        ' run.
                        cons.Close()
                    End Try

                    ' Overwrite is True, so a second run on the same day replaces that day's
                    ' Resp-name.bak. Windows accepts the mix of "\" and "/" in the path.
                    My.Computer.FileSystem.CopyFile("" & lbl_carpeta_escogida.Text & "\Temporales\Temp_" & lst_bases.Items.Item(i).ToString & ".bak", "" & lbl_carpeta_escogida.Text & "/" & Year(Now) & "/Mes-" & Month(Now) & "/Dia-" & Now.Day & "/Resp-" & lst_bases.Items.Item(i).ToString & ".bak", True)
                    ' This text must match exactly what busca_en_historico rebuilds, otherwise the
                    ' duplicate check never matches.
                    lst_historico.Items.Add(lst_bases.Items.Item(i) & " Fecha: " & Now.Year & "-" & Now.Month & " Hora: " & Now.ToString("HH") & ":" & Now.ToString("mm"))
                End If

            Next

            For i = 0 To lst_directorios.Items.Count - 1 Step 1
                Me.Text = "Cydatec CalleLor " & Now() & " Copiando directorios..."
                Dim datos = ""
                ' Scans backwards for the last "\" or "/" and keeps it plus up to 100 following
                ' characters as the destination subfolder. For example, "C:\Datos\Proyectos" gives
                ' "\Proyectos", which is copied into Directorios\Y/Mes-M/Dia-D\Proyectos.
                For j = Len(lst_directorios.Items.Item(i)) To 1 Step -1
                    If Mid(lst_directorios.Items.Item(i), j, 1) = "\" Or Mid(lst_directorios.Items.Item(i), j, 1) = "/" Then
                        datos = Mid(lst_directorios.Items.Item(i), j, 100)
                        Exit For
                    End If
                Next

                ' Overwrite True merges the folder into an existing copy from earlier that day,
                ' replacing files with the same names.
                My.Computer.FileSystem.CopyDirectory("" & lst_directorios.Items.Item(i) & "", "" & lbl_carpeta_escogida.Text & "\Directorios\" & Year(Now) & "/Mes-" & Month(Now) & "/Dia-" & Now.Day & "" & datos & "", True)
                lst_historico.Items.Add(lst_directorios.Items.Item(i) & " Fecha: " & Now.Year & "-" & Now.Month & " Hora: " & Now.ToString("HH") & ":" & Now.ToString("mm"))
            Next

            timer_contador.Enabled = True

        Catch ex As Exception

            ' The first error ends the remaining items; the user only sees the exception message.
            MsgBox("Ocurrio un error inesperado: " & ex.Message, MsgBoxStyle.Critical, "Error...")
            timer_contador.Enabled = True

        End Try


    End Sub

    ''' <summary>
    ''' Cancelling the dialog leaves the current folder unchanged and saves nothing. Otherwise the
    ''' new root gets its folder tree immediately and is persisted, together with the schedule
    ''' settings.
    ''' </summary>
    Private Sub btn_seleccion_carpeta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_seleccion_carpeta.Click

        If fbd_busca_carpeta.ShowDialog = Windows.Forms.DialogResult.OK Then
            lbl_carpeta_escogida.Text = fbd_busca_carpeta.SelectedPath
        Else

            Exit Sub
        End If

        crea_directorios_en_carpeta()

        SaveSetting("CalleLor", "Configuraciones", "Carpeta", lbl_carpeta_escogida.Text)
        guardar_hora_minuto()
    End Sub

    ''' <summary>
    ''' Creates Temporales plus Year/Mes-M/Dia-D under both the root and Directorios. MkDir makes
    ''' only one level and raises if the folder already exists, so each level is tested with Dir and
    ''' created parent-first. Month and day are not zero-padded: the fifth day of March gives
    ''' Mes-3/Dia-5.
    ''' </summary>
    Public Sub crea_directorios_en_carpeta()

        ' Dir with the Directory attribute returns an empty string when nothing matches, which is
        ' what triggers creation.
        If Dir(lbl_carpeta_escogida.Text, FileAttribute.Directory) = "" Then
            MkDir(lbl_carpeta_escogida.Text)
        End If
        If Dir(lbl_carpeta_escogida.Text & "/Temporales", FileAttribute.Directory) = "" Then
            MkDir(lbl_carpeta_escogida.Text & "/Temporales")
        End If

        If Dir(lbl_carpeta_escogida.Text & "/" & Year(Now), FileAttribute.Directory) = "" Then
            MkDir(lbl_carpeta_escogida.Text & "/" & Year(Now))
        End If
        If Dir(lbl_carpeta_escogida.Text & "/" & Year(Now) & "/Mes-" & Month(Now), FileAttribute.Directory) = "" Then
            MkDir(lbl_carpeta_escogida.Text & "/" & Year(Now) & "/Mes-" & Month(Now))
        End If
        If Dir(lbl_carpeta_escogida.Text & "/" & Year(Now) & "/Mes-" & Month(Now) & "/Dia-" & Now.Day, FileAttribute.Directory) = "" Then
            MkDir(lbl_carpeta_escogida.Text & "/" & Year(Now) & "/Mes-" & Month(Now) & "/Dia-" & Now.Day)
        End If

        If Dir(lbl_carpeta_escogida.Text & "/Directorios", FileAttribute.Directory) = "" Then
            MkDir(lbl_carpeta_escogida.Text & "/Directorios")
        End If
        If Dir(lbl_carpeta_escogida.Text & "/Directorios/" & Year(Now), FileAttribute.Directory) = "" Then
            MkDir(lbl_carpeta_escogida.Text & "/Directorios/" & Year(Now))
        End If
        If Dir(lbl_carpeta_escogida.Text & "/Directorios/" & Year(Now) & "/Mes-" & Month(Now), FileAttribute.Directory) = "" Then
            MkDir(lbl_carpeta_escogida.Text & "/Directorios/" & Year(Now) & "/Mes-" & Month(Now))
        End If
        If Dir(lbl_carpeta_escogida.Text & "/Directorios/" & Year(Now) & "/Mes-" & Month(Now) & "/Dia-" & Now.Day, FileAttribute.Directory) = "" Then
            MkDir(lbl_carpeta_escogida.Text & "/Directorios/" & Year(Now) & "/Mes-" & Month(Now) & "/Dia-" & Now.Day)
        End If

    End Sub


    Private Sub btn_minimizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_minimizar.Click
        Me.WindowState = FormWindowState.Minimized
        guardar_hora_minuto()
    End Sub

    Private Sub btn_cerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cerrar.Click
        guardar_hora_minuto()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Validates hour and minute with Val, which reads leading digits, so "7a" becomes 7 and an
    ''' empty box becomes 0. An out-of-range value is clamped in the textbox and the method returns
    ''' without saving anything. In that case day flags and the password from the same call are not
    ''' stored either.
    ''' </summary>
    Public Sub guardar_hora_minuto()

        If Val(txt_hora.Text) > 23 Then
            MsgBox("Verifique la hora no puede ser mayor a 23 horas", MsgBoxStyle.Information, "Configuración erronea...")
            txt_hora.Text = "23"
            Exit Sub
        ElseIf Val(txt_minuto.Text) > 59 Then
            MsgBox("Verifique los minutos no pueden ser mayor a 59 minutos", MsgBoxStyle.Information, "Configuración erronea...")
            txt_minuto.Text = "59"
            Exit Sub
        End If

        ' Values are stored as text, and Load converts them back: Val for the numbers, implicit
        ' Boolean conversion for the "True"/"False" flags.
        SaveSetting("CalleLor", "Configuraciones", "Hora", Val(txt_hora.Text))
        SaveSetting("CalleLor", "Configuraciones", "Minuto", Val(txt_minuto.Text))
        SaveSetting("CalleLor", "Configuraciones", "Lunes", chk_lunes.Checked)
        SaveSetting("CalleLor", "Configuraciones", "Martes", chk_martes.Checked)
        SaveSetting("CalleLor", "Configuraciones", "Miercoles", chk_miercoles.Checked)
        SaveSetting("CalleLor", "Configuraciones", "Jueves", chk_jueves.Checked)
        SaveSetting("CalleLor", "Configuraciones", "Viernes", chk_viernes.Checked)
        SaveSetting("CalleLor", "Configuraciones", "Sabado", chk_sabado.Checked)
        SaveSetting("CalleLor", "Configuraciones", "Domingo", chk_domingo.Checked)
        SaveSetting("CalleLor", "Configuraciones", "Advertir", chk_impedir_apagar_pc.Checked)
        SaveSetting("CalleLor", "Configuraciones", "Clave_Sql", txt_clave_sql.Text)

    End Sub

    ''' <summary>
    ''' Rebuilds the history key from the current clock and compares whole strings. A match
    ''' therefore means the DSN was recorded in this same hour and minute. The key carries year and
    ''' month but not the day, so an entry left from an earlier day at the same time also matches.
    ''' </summary>
    Public Function busca_en_historico(ByVal ODBC_base As String) As Boolean

        For i = 0 To lst_historico.Items.Count - 1 Step 1
            Dim datos = lst_historico.Items.Item(i).ToString

            If datos = ODBC_base & " Fecha: " & Now.Year & "-" & Now.Month & " Hora: " & Now.ToString("HH") & ":" & Now.ToString("mm") Then
                Return True
            End If
        Next

        Return False
    End Function
    ''' <summary>
    ''' Same comparison as busca_en_historico, applied to folder paths; only the timer path uses it.
    ''' </summary>
    Public Function busca_directorio_en_historico(ByVal Directorio As String) As Boolean

        For i = 0 To lst_historico.Items.Count - 1 Step 1
            Dim datos = lst_historico.Items.Item(i).ToString

            If datos = Directorio & " Fecha: " & Now.Year & "-" & Now.Month & " Hora: " & Now.ToString("HH") & ":" & Now.ToString("mm") Then
                Return True
            End If
        Next

        Return False
    End Function

    Private Sub timer_contador_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer_contador.Tick

        ' The title is rewritten on every tick, which also replaces the progress text a run sets.
        Me.Text = "Cydatec CalleLor Versión 1.1 :: Ahora " & Now()

        Try

            ' The shutdown time only counts while its textbox is enabled, and Load and
            ' chk_habiltar_apagado keep that tied to the checkbox. The text is read as HH:mm by
            ' position: "22:45" gives hour 22 (chars 1-2) and minute 45 (chars 4-5).
            If txt_hora_apagado.Enabled = True Then
                Dim hora, minuto As String
                hora = Mid(txt_hora_apagado.Text, 1, 2)
                minuto = Mid(txt_hora_apagado.Text, 4, 2)

                If Val(Now.ToString("HH")) = Val(hora) And Val(Now.ToString("mm")) = Val(minuto) Then
                    ' APAGAR_PC ends the process itself, so nothing after it in this handler runs.
                    APAGAR_PC()
                    End
                End If

            End If

        Catch ex As Exception

        End Try

        ' The shutdown check above runs every day, but on a weekday whose box is unchecked the
        ' handler returns here, skipping both the history clear and the scheduled backup.
        If Now.DayOfWeek = DayOfWeek.Monday And chk_lunes.Checked = False Then
            Exit Sub
        ElseIf Now.DayOfWeek = DayOfWeek.Tuesday And chk_martes.Checked = False Then
            Exit Sub
        ElseIf Now.DayOfWeek = DayOfWeek.Wednesday And chk_miercoles.Checked = False Then
            Exit Sub
        ElseIf Now.DayOfWeek = DayOfWeek.Thursday And chk_jueves.Checked = False Then
            Exit Sub
        ElseIf Now.DayOfWeek = DayOfWeek.Friday And chk_viernes.Checked = False Then
            Exit Sub
        ElseIf Now.DayOfWeek = DayOfWeek.Saturday And chk_sabado.Checked = False Then
            Exit Sub
        ElseIf Now.DayOfWeek = DayOfWeek.Sunday And chk_domingo.Checked = False Then
            Exit Sub

        End If


        ' Clearing at 00:18 removes the previous day's entries. Because entries carry no day,
        ' yesterday's 14:30 entry would otherwise block today's 14:30 run.
        If Val(Now.ToString("HH")) = 0 And Val(Now.ToString("mm")) = 18 Then
            lst_historico.Items.Clear()
        End If


        Try

            ' The condition stays true for every tick during the configured minute, for example
            ' throughout 14:30 with hour 14 and minute 30. The history checks are what stop
            ' repeated backups within that minute. Nothing runs when both lists are empty.
            If Val(Now.ToString("HH")) = Val(txt_hora.Text) And Val(Now.ToString("mm")) = Val(txt_minuto.Text) And (lst_bases.Items.Count > 0 Or lst_directorios.Items.Count > 0) Then

                crea_directorios_en_carpeta()

                timer_contador.Enabled = False

                Dim cons As New ADODB.Connection
                cons.ConnectionTimeout = 0
                cons.CommandTimeout = 0
                cons.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                Dim ruta_archivo_comprimir As String
                Dim nombre_destino As String

                For i = 0 To lst_bases.Items.Count - 1 Step 1

                    If busca_en_historico(lst_bases.Items.Item(i).ToString) = False Then

                        Me.Text = "Cydatec CalleLor " & Now() & " Respaldando..."

                        If txt_clave_sql.Text = "" Then
                            cons.Open("Provider=MSDataShape;DSN=" & lst_bases.Items.Item(i) & ";uid=;pwd=")
                        Else
                            cons.Open("Provider=MSDataShape;DSN=" & lst_bases.Items.Item(i) & ";uid=SA;pwd=" & txt_clave_sql.Text)
                        End If

                        Try
                            If Dir(lbl_carpeta_escogida.Text & "\Temporales\Temp_" & lst_bases.Items.Item(i) & ".bak", FileAttribute.Archive) <> "" Then
                                Kill(lbl_carpeta_escogida.Text & "\Temporales\Temp_" & lst_bases.Items.Item(i) & ".bak")
                            End If

                            cons.Execute("BACKUP DATABASE [" & lst_bases.Items.Item(i).ToString.Replace("]", "]]") & "] TO DISK='" & (lbl_carpeta_escogida.Text & "\Temporales\Temp_" & lst_bases.Items.Item(i).ToString & ".bak").Replace("'", "''") & "'", , -1)

                        Finally
                            cons.Close()
                        End Try


                        My.Computer.FileSystem.CopyFile("" & lbl_carpeta_escogida.Text & "\Temporales\Temp_" & lst_bases.Items.Item(i).ToString & ".bak", "" & lbl_carpeta_escogida.Text & "/" & Year(Now) & "/Mes-" & Month(Now) & "/Dia-" & Now.Day & "/Resp-" & lst_bases.Items.Item(i).ToString & ".bak", True)
                        lst_historico.Items.Add(lst_bases.Items.Item(i) & " Fecha: " & Now.Year & "-" & Now.Month & " Hora: " & Now.ToString("HH") & ":" & Now.ToString("mm"))


                        ' GetSetting returns the stored text, defaulting to 0, which is converted
                        ' to Integer; the count rises once per database backed up.
                        Dim valor As Integer = GetSetting("CalleLor", "Configuraciones", "RESPALDOS", 0)
                        SaveSetting("CalleLor", "Configuraciones", "RESPALDOS", valor + 1)

                        ' chk_online is only turned on through btn_activar or a saved setting read
                        ' at load.
                        If chk_online.Checked = True Then


                            Try
                                ' The same day folder the backup was just copied into, written
                                ' with backslashes.
                                Dim dia_carpeta = "" & lbl_carpeta_escogida.Text & "\" & Year(Now) & "\Mes-" & Month(Now) & "\Dia-" & Now.Day
                                Dim carpeta_del_dia As New DirectoryInfo(dia_carpeta)
                                ' Compress writes Resp-name.bak.gz next to the .bak; hidden files
                                ' and files already ending in .gz are left alone.
                                For Each fil In carpeta_del_dia.GetFiles()

                                    If fil.Name = "Resp-" & lst_bases.Items.Item(i).ToString & ".bak" Then
                                        Me.Compress(fil, "" & lbl_carpeta_escogida.Text & "\" & Year(Now) & "\Mes-" & Month(Now) & "\Dia-" & Now.Day & "\")
                                    End If

                                Next

                            Catch ex As Exception
                                MsgBox("Ocurrio un error al comprimir archivo error:" & ex.Message)
                            End Try

                            ' This is the file Compress should have produced. If compression
                            ' failed, the upload below fails and shows its own message.
                            ruta_archivo_comprimir = "" & lbl_carpeta_escogida.Text & "\" & Year(Now) & "\Mes-" & Month(Now) & "\Dia-" & Now.Day & "\Resp-" & lst_bases.Items.Item(i).ToString & ".bak.gz"

                            ' The remote name has no folder part. For example, DSN "Ventas" on the
                            ' fifth day of March becomes "Ventas-Y-3-5.bak.gz", where Y is the
                            ' four-digit year.
                            nombre_destino = "" & lst_bases.Items.Item(i) & "-" & Year(Now) & "-" & Month(Now) & "-" & Now.Day & ".bak.gz"

                            Try
                                ' The two trailing arguments show the progress dialog and set a
                                ' 500 ms connection timeout. A failed upload is reported without
                                ' stopping the loop.
                                My.Computer.Network.UploadFile(ruta_archivo_comprimir, "ftp://ftp.backup-server.example/" & nombre_destino, "ftpuser@backup-server.example", "<FTP_PASSWORD>", True, 500)
                            Catch ex As Exception
                                MsgBox("Ocurrio un error al subir respaldo a la nube error:" & ex.Message)
                            End Try

                        End If

                        ' The button colour serves as the flag for a configured external server;
                        ' Load sets it green when the "ftp" setting is non-empty.
                        If btn_configuracion_ftp.BackColor = Color.LightGreen Then
                            Dim valor_servidor_ftp = GetSetting("CalleLor", "Configuraciones", "ftp", "")
                            Dim valor_servidor_usuario = GetSetting("CalleLor", "Configuraciones", "usuario", "")
                            Dim valor_servidor_password = Frm_Configura_ftp.Desprotege(GetSetting("CalleLor", "Configuraciones", "clave", ""))
                            ' GetSetting returns text, so these lines rely on implicit conversion
                            ' to Boolean and Integer; the defaults are True and 500.
                            Dim valor_servidor_progreso As Boolean = GetSetting("CalleLor", "Configuraciones", "mostrar_progreso", True)
                            Dim valor_servidor_tiempo_milisegundos As Integer = GetSetting("CalleLor", "Configuraciones", "tiempo_milisegundos", "500")


                            ' If online backup also ran, File.Create in Compress overwrites the
                            ' existing .gz with an identical file.
                            Try

                                Dim dia_carpeta = "" & lbl_carpeta_escogida.Text & "\" & Year(Now) & "\Mes-" & Month(Now) & "\Dia-" & Now.Day
                                Dim carpeta_del_dia As New DirectoryInfo(dia_carpeta)
                                For Each fil In carpeta_del_dia.GetFiles()

                                    If fil.Name = "Resp-" & lst_bases.Items.Item(i).ToString & ".bak" Then
                                        Me.Compress(fil, "" & lbl_carpeta_escogida.Text & "\" & Year(Now) & "\Mes-" & Month(Now) & "\Dia-" & Now.Day & "\")
                                    End If

                                Next
                            Catch ex As Exception
                                MsgBox("Ocurrio un error al comprimir archivo error:" & ex.Message)
                            End Try

                            ruta_archivo_comprimir = "" & lbl_carpeta_escogida.Text & "\" & Year(Now) & "\Mes-" & Month(Now) & "\Dia-" & Now.Day & "\Resp-" & lst_bases.Items.Item(i).ToString & ".bak.gz"

                            nombre_destino = "" & lst_bases.Items.Item(i) & "-" & Year(Now) & "-" & Month(Now) & "-" & Now.Day & ".bak.gz"

                            Try
                                ' The stored server value is concatenated directly with the file
                                ' name, so it must already end with the path separator.
                                My.Computer.Network.UploadFile(ruta_archivo_comprimir, valor_servidor_ftp & nombre_destino, valor_servidor_usuario, valor_servidor_password, valor_servidor_progreso, valor_servidor_tiempo_milisegundos)
                            Catch ex As Exception
                                MsgBox("Ocurrio un error al subir respaldo a la nube externa error:" & ex.Message)
                            End Try

                        End If

                    End If


                Next

                For i = 0 To lst_directorios.Items.Count - 1 Step 1
                    ' Unlike the manual path, folders here are skipped when they were already
                    ' copied in this minute.
                    If busca_directorio_en_historico(lst_directorios.Items.Item(i).ToString) = False Then

                        Me.Text = "Cydatec CalleLor " & Now() & " Copiando directorios..."
                        Dim datos = ""
                        For j = Len(lst_directorios.Items.Item(i)) To 1 Step -1
                            If Mid(lst_directorios.Items.Item(i), j, 1) = "\" Or Mid(lst_directorios.Items.Item(i), j, 1) = "/" Then
                                datos = Mid(lst_directorios.Items.Item(i), j, 100)
                                Exit For
                            End If
                        Next

                        My.Computer.FileSystem.CopyDirectory("" & lst_directorios.Items.Item(i) & "", "" & lbl_carpeta_escogida.Text & "\Directorios\" & Year(Now) & "/Mes-" & Month(Now) & "/Dia-" & Now.Day & "" & datos & "", True)
                        lst_historico.Items.Add(lst_directorios.Items.Item(i) & " Fecha: " & Now.Year & "-" & Now.Month & " Hora: " & Now.ToString("HH") & ":" & Now.ToString("mm"))

                    End If
                Next

                ' Re-enabled only when the scheduled branch ran; on other ticks the timer was
                ' never turned off.
                timer_contador.Enabled = True

            End If

        Catch ex As Exception

            ' The Catch re-enables the timer, so the next tick in the same minute can retry the
            ' items that have no history entry yet.
            MsgBox("Ocurrio un error inesperado: " & ex.Message, MsgBoxStyle.Critical, "Error...")
            timer_contador.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Gzips one file to directorio_destino plus its name plus ".gz", so the destination must end
    ''' with a separator. The source stream is opened before the hidden/extension test, so even
    ''' skipped files are briefly opened. File.Create truncates any existing archive. The Console
    ''' line is visible only when a console is attached.
    ''' </summary>
    Private Sub Compress(ByVal fileToCompress As FileInfo, ByVal directorio_destino As String)
        Using originalFileStream As FileStream = fileToCompress.OpenRead()
            If (File.GetAttributes(fileToCompress.FullName) And FileAttributes.Hidden) <> FileAttributes.Hidden And fileToCompress.Extension <> ".gz" Then
                Using compressedFileStream As FileStream = File.Create(directorio_destino & fileToCompress.Name & ".gz")
                    Using compressionStream As GZipStream = New GZipStream(compressedFileStream, CompressionMode.Compress)
                        originalFileStream.CopyTo(compressionStream)
                        Console.WriteLine("Compressed {0} from {1} to {2} bytes.", fileToCompress.Name, _
                        fileToCompress.Length.ToString(), compressedFileStream.Length.ToString())
                    End Using
                End Using
            End If
        End Using
    End Sub


    ''' <summary>
    ''' Adds one DSN typed by the user; Cancel or blank input returns an empty string and adds
    ''' nothing.
    ''' </summary>
    Private Sub btn_agregar_base_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_agregar_base.Click

        guardar_hora_minuto()

        If lst_bases.Items.Count > 99 Then
            MsgBox("Esta versión de CalleLor soporta un máximo de 99 bases de datos...", MsgBoxStyle.Information, "Restricción alcanzada...")
            Exit Sub
        End If

        Dim base As String
        base = InputBox("Por favor ingrese el nombre ODBC que apunta a la base de datos a respaldar...", "Nombre ODBC", "")
        If Trim(base) = "" Then
            Exit Sub
        End If

        lst_bases.Items.Add(base)


        ' Every slot is blanked before the current list is written to ODBC1..ODBCn, so a removed
        ' or shifted entry does not linger and the saved order matches the list.
        For i = 0 To 99 Step 1
            SaveSetting("CalleLor", "Configuraciones", "ODBC" & i + 1, "")
        Next

        For i = 0 To lst_bases.Items.Count - 1 Step 1
            SaveSetting("CalleLor", "Configuraciones", "ODBC" & i + 1, lst_bases.Items.Item(i))
        Next


    End Sub

    ''' <summary>
    ''' Saving whenever the form loses focus lets schedule edits persist without a save button; it
    ''' can also show the range warning.
    ''' </summary>
    Private Sub Frm_CalleLor_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        guardar_hora_minuto()
    End Sub


    Private Sub Frm_CalleLor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The checkbox is saved and then read back, so the decision below always uses the current
        ' checkbox value.
        SaveSetting("CalleLor", "Configuraciones", "Advertir", chk_impedir_apagar_pc.Checked)

        If GetSetting("CalleLor", "Configuraciones", "Advertir", False) = False Then
            Exit Sub
        End If
        ' When automatic shutdown is enabled, closing is never questioned, so the close issued by
        ' APAGAR_PC is not interrupted by the prompt.
        If txt_hora_apagado.Enabled = True Then
            Exit Sub
        End If

        Dim r As MsgBoxResult
        r = MsgBox("¿Esta seguro de finalizar el sistema CalleLor? , Si CalleLor no esta activo no podra elaboraran los respaldos programados...", MsgBoxStyle.YesNo)

        If r = MsgBoxResult.Yes Then
            e.Cancel = False
        Else
            ' Cancel the Closing event from closing the form.
            e.Cancel = True
            ' Declining keeps the form running minimized, so scheduled backups still happen.
            Me.WindowState = FormWindowState.Minimized
        End If


    End Sub

    Private Sub Frm_CalleLor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The textbox's Enabled state is what the timer and FormClosing test, so it is set to
        ' follow the saved checkbox value.
        chk_habiltar_apagado.Checked = GetSetting("CalleLor", "Configuraciones", "Autoapagado", False)
        If chk_habiltar_apagado.Checked = False Then
            Me.txt_hora_apagado.Enabled = False
        End If


        If GetSetting("CalleLor", "Configuraciones", "ftp", "") <> "" Then
            btn_configuracion_ftp.BackColor = Color.LightGreen
        End If

        'Avoid Multiple Instance
        Dim am As Boolean = System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName).Length > 1

        ' GetUpperBound(0) > 0 is the same test as Length > 1: more than one process has this
        ' executable's name.
        am = System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName).GetUpperBound(0) > 0

        ' End terminates at once, without raising FormClosing.
        If am = True Then
            MsgBox("Ya existe otra instancia del sistema corriendo en este momento, no se puede tener dos instancias activas al mismo tiempo")
            End
        End If


        ' The licence flag only changes the label text and colour.
        If GetSetting("CalleLor", "Configuraciones", "Licencia_activa", False) = True Then
            lbl_licencia.Text = "Licencia Activada MME48---43D7"
            lbl_licencia.ForeColor = Color.Green
        End If

        lbl_carpeta_escogida.Text = GetSetting("CalleLor", "Configuraciones", "Carpeta", "C:\CalleLor")

        chk_lunes.Checked = GetSetting("CalleLor", "Configuraciones", "Lunes", True)
        chk_martes.Checked = GetSetting("CalleLor", "Configuraciones", "Martes", True)
        chk_miercoles.Checked = GetSetting("CalleLor", "Configuraciones", "Miercoles", True)
        chk_jueves.Checked = GetSetting("CalleLor", "Configuraciones", "Jueves", True)
        chk_viernes.Checked = GetSetting("CalleLor", "Configuraciones", "Viernes", True)
        chk_sabado.Checked = GetSetting("CalleLor", "Configuraciones", "Sabado", True)
        chk_domingo.Checked = GetSetting("CalleLor", "Configuraciones", "Domingo", True)
        ' Defaults give a schedule of 14:30 when nothing has been saved yet.
        txt_hora.Text = Val(GetSetting("CalleLor", "Configuraciones", "Hora", "14"))
        txt_minuto.Text = Val(GetSetting("CalleLor", "Configuraciones", "Minuto", "30"))

        ' Slots 1 to 99 are read and blank ones skipped, so gaps in the stored slots disappear
        ' from the list.
        For i = 1 To 99 Step 1
            If GetSetting("CalleLor", "Configuraciones", "ODBC" & i, "") <> "" Then
                lst_bases.Items.Add(GetSetting("CalleLor", "Configuraciones", "ODBC" & i, ""))
            End If
        Next


        For i = 1 To 99 Step 1
            If GetSetting("CalleLor", "Configuraciones", "DIRECTORIO" & i, "") <> "" Then
                lst_directorios.Items.Add(GetSetting("CalleLor", "Configuraciones", "DIRECTORIO" & i, ""))
            End If
        Next


        chk_impedir_apagar_pc.Checked = GetSetting("CalleLor", "Configuraciones", "Advertir", True)
        chk_online.Checked = GetSetting("CalleLor", "Configuraciones", "Respaldo_on_line", False)
        txt_clave_sql.Text = GetSetting("CalleLor", "Configuraciones", "Clave_Sql", "")

    End Sub

    ''' <summary>
    ''' SelectedIndex is -1 when nothing is selected. After removal the slots are rewritten from the
    ''' list, so later entries shift down one slot.
    ''' </summary>
    Private Sub btn_elimina_base_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_elimina_base.Click

        guardar_hora_minuto()

        If lst_bases.SelectedIndex = -1 Then
            MsgBox("Primero seleccione un ODBC...")
            Exit Sub
        End If
        lst_bases.Items.RemoveAt(lst_bases.SelectedIndex)

        For i = 0 To 99 Step 1
            SaveSetting("CalleLor", "Configuraciones", "ODBC" & i + 1, "")
        Next

        For i = 0 To lst_bases.Items.Count - 1 Step 1
            SaveSetting("CalleLor", "Configuraciones", "ODBC" & i + 1, lst_bases.Items.Item(i))
        Next

    End Sub

    ''' <summary>
    ''' Clearing the history allows items processed in the current minute to run again.
    ''' </summary>
    Private Sub btn_borrar_historial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_borrar_historial.Click
        guardar_hora_minuto()
        lst_historico.Items.Clear()
    End Sub

    Private Sub btn_ayuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ayuda.Click
        ' Step order matches what the backup needs: each DSN must carry the same name as its
        ' database, because BACKUP DATABASE uses the DSN name as the database name.
        Dim datos = "Pasos a seguir:" & vbNewLine
        datos = datos & " " & vbNewLine
        datos = datos & "1. Seleccione una carpeta local o de red para los respaldos" & vbNewLine
        datos = datos & "2. Indique los días para respaldos programados" & vbNewLine
        datos = datos & "3. Indique la hora y minuto de inicio de respaldos programados" & vbNewLine
        datos = datos & "4. Cree un ODBC para cada base de datos SQL a respaldar con el mismo nombre de la BD" & vbNewLine
        datos = datos & "4. Añada en CalleLor los nombres de los ODBCs creados para cada BD " & vbNewLine
        datos = datos & " " & vbNewLine
        datos = datos & "Recuerde que CalleLor debe estar instalado únicamente en el servidor en donde está instalado SQL Server. " & vbNewLine
        datos = datos & "Cualquier duda comentario o sugerencia callelor@cydatec.example " & vbNewLine
        datos = datos & "www.cydatec.example soporte@cydatec.example " & vbNewLine
        MsgBox(datos, MsgBoxStyle.Information, "Información")
    End Sub


    Private Sub chk_online_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_online.CheckedChanged

    End Sub

    Private Sub btn_dns_usuario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_dns_usuario.Click
        ' The clipboard is cleared first so that only text placed there while the helper runs is
        ' read. Wait is True, so reading starts only after ODBCs.exe exits.
        Clipboard.Clear()
        Shell(Application.StartupPath & "\ODBCs.exe Usuario", AppWinStyle.MinimizedFocus, True)

        Dim textoX = Trim(Clipboard.GetText)

        ' Removal order matters: "MS Access Database Nomina" loses "Database " and then "MS ", and
        ' the resulting "Access Nomina" loses "Access ", leaving "Nomina". DSN names containing
        ' spaces are split into separate entries.
        textoX = textoX.Replace("Visual FoxPro ", "")
        textoX = textoX.Replace("Database ", "")
        textoX = textoX.Replace("dBASE ", "")
        textoX = textoX.Replace("Files ", "")
        textoX = textoX.Replace("Excel ", "")
        textoX = textoX.Replace("MS ", "")
        textoX = textoX.Replace("Access Database ", "")
        textoX = textoX.Replace("Tables ", "")
        textoX = textoX.Replace("Access ", "")

        Dim divisor As Char
        divisor = " "
        Dim Cadena = ""

        ' This split keeps empty entries and serves only the preview. The second split drops them,
        ' so double spaces show as blank preview lines but are never added.
        Dim words As String() = textoX.Split(divisor)
        For Each word In words
            Cadena = Cadena + word + vbNewLine
        Next

        Dim r As MsgBoxResult
        r = MsgBox("¿Desea agregar los siguientes ODBCs al listado de respaldos? " & vbNewLine & vbNewLine & Cadena, MsgBoxStyle.YesNo)

        If r = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim words2 As String() = textoX.Split(New Char() {divisor}, StringSplitOptions.RemoveEmptyEntries)

        guardar_hora_minuto()


        ' The whole batch is rejected when it would take the list past 99; nothing is partially
        ' added.
        If lst_bases.Items.Count + words2.Length > 99 Then
            MsgBox("Esta versión de CalleLor soporta un máximo de 30 bases de datos...", MsgBoxStyle.Information, "Restricción alcanzada...")
            Exit Sub
        End If

        For Each word In words2
            lst_bases.Items.Add(word)
        Next


        For i = 0 To 99 Step 1
            SaveSetting("CalleLor", "Configuraciones", "ODBC" & i + 1, "")
        Next

        For i = 0 To lst_bases.Items.Count - 1 Step 1
            SaveSetting("CalleLor", "Configuraciones", "ODBC" & i + 1, lst_bases.Items.Item(i))
        Next

    End Sub

    Private Sub btn_dsn_sistema_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_dsn_sistema.Click

        Clipboard.Clear()
        ' Same flow as btn_dns_usuario, with "Sistema" passed to the helper instead of "Usuario".
        Shell(Application.StartupPath & "\ODBCs.exe Sistema", AppWinStyle.MinimizedFocus, True)

        Dim textoX = Trim(Clipboard.GetText)

        textoX = textoX.Replace("Visual FoxPro ", "")
        textoX = textoX.Replace("Database ", "")
        textoX = textoX.Replace("dBASE ", "")
        textoX = textoX.Replace("Files ", "")
        textoX = textoX.Replace("Excel ", "")
        textoX = textoX.Replace("MS ", "")
        textoX = textoX.Replace("Access Database ", "")
        textoX = textoX.Replace("Tables ", "")
        textoX = textoX.Replace("Access ", "")

        Dim divisor As Char
        divisor = " "
        Dim Cadena = ""

        Dim words As String() = textoX.Split(divisor)
        For Each word In words
            Cadena = Cadena + word + vbNewLine
        Next

        Dim r As MsgBoxResult
        r = MsgBox("¿Desea agregar los siguientes ODBCs al listado de respaldos? " & vbNewLine & vbNewLine & Cadena, MsgBoxStyle.YesNo)

        If r = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim words2 As String() = textoX.Split(New Char() {divisor}, StringSplitOptions.RemoveEmptyEntries)

        guardar_hora_minuto()


        If lst_bases.Items.Count + words2.Length > 99 Then
            MsgBox("Esta versión de CalleLor soporta un máximo de 30 bases de datos...", MsgBoxStyle.Information, "Restricción alcanzada...")
            Exit Sub
        End If

        For Each word In words2
            lst_bases.Items.Add(word)
        Next

        For i = 0 To 99 Step 1
            SaveSetting("CalleLor", "Configuraciones", "ODBC" & i + 1, "")
        Next

        For i = 0 To lst_bases.Items.Count - 1 Step 1
            SaveSetting("CalleLor", "Configuraciones", "ODBC" & i + 1, lst_bases.Items.Item(i))
        Next

    End Sub


    ''' <summary>
    ''' Empties the database list and every stored slot at once, with no confirmation.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        lst_bases.Items.Clear()

        For i = 0 To 99 Step 1
            SaveSetting("CalleLor", "Configuraciones", "ODBC" & i + 1, "")
        Next
    End Sub

    Private Sub btn_anadir_directorio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_anadir_directorio.Click


        guardar_hora_minuto()

        If lst_directorios.Items.Count > 99 Then
            MsgBox("Esta versión de CalleLor soporta un máximo de 99 directorios...", MsgBoxStyle.Information, "Restricción alcanzada...")
            Exit Sub
        End If

        ' The dialog result is ignored, and an empty SelectedPath signals a cancel; resetting it
        ' at the end keeps a later cancel from re-adding the previous folder.
        Folder_Browser.ShowDialog()
        If Folder_Browser.SelectedPath = "" Then
            Exit Sub
        End If

        ' A length of 3 matches a drive root such as "C:\".
        If Len(Folder_Browser.SelectedPath) = 3 Then
            MsgBox("No se puede respaldar una unidad completa ejemplo C:\ unicamente directorios individuales dentro de estos ejemplo C:\mis datos  D:\mis proyectos  etc...   ", MsgBoxStyle.Information)
            Exit Sub
        End If

        lst_directorios.Items.Add(Folder_Browser.SelectedPath)

        For i = 0 To 99 Step 1
            SaveSetting("CalleLor", "Configuraciones", "DIRECTORIO" & i + 1, "")
        Next

        For i = 0 To lst_directorios.Items.Count - 1 Step 1
            SaveSetting("CalleLor", "Configuraciones", "DIRECTORIO" & i + 1, lst_directorios.Items.Item(i))
        Next

        ' Without this reset, cancelling the next dialog would return the previous path and add it
        ' again.
        Folder_Browser.SelectedPath = ""

    End Sub

    Private Sub btn_eliminar_directorio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_eliminar_directorio.Click

        guardar_hora_minuto()

        If lst_directorios.SelectedIndex = -1 Then
            MsgBox("Primero seleccione un Directorio...")
            Exit Sub
        End If
        lst_directorios.Items.RemoveAt(lst_directorios.SelectedIndex)

        For i = 0 To 99 Step 1
            SaveSetting("CalleLor", "Configuraciones", "DIRECTORIO" & i + 1, "")
        Next

        For i = 0 To lst_directorios.Items.Count - 1 Step 1
            SaveSetting("CalleLor", "Configuraciones", "DIRECTORIO" & i + 1, lst_directorios.Items.Item(i))
        Next

    End Sub

    Private Sub btn_startup_windows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_startup_windows.Click

        ' Registers the running executable's path, so moving the program later leaves a stale
        ' startup entry.
        If AddStartUpApplication(Application.ExecutablePath, "CalleLor") = True Then
            MsgBox("Se añadio al registro del sistema el inicio de CalleLor...")
            MsgBox("Path: " & Application.ExecutablePath & vbNewLine & "Descripcion: CalleLor")
        Else
            MsgBox("Para utilizar esta opcion inicie CalleLor como administrador....")
        End If

    End Sub


    Private Sub fbd_busca_carpeta_HelpRequest(ByVal sender As Object, ByVal e As System.EventArgs) Handles fbd_busca_carpeta.HelpRequest

    End Sub

    Private Sub lbl_carpeta_escogida_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_carpeta_escogida.Click

    End Sub

    ''' <summary>
    ''' When online backup is on, this button turns it off and saves that. Otherwise it asks for a
    ''' code: one value marks the licence active, another turns online backup on, and a blank entry
    ''' or Cancel changes nothing.
    ''' </summary>
    Private Sub btn_activar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_activar.Click

        Dim Licencia As String
        If chk_online.Checked = True Then
            SaveSetting("CalleLor", "Configuraciones", "Respaldo_on_line", False)
            chk_online.Checked = False
        ElseIf chk_online.Checked = False Then
            Licencia = InputBox("Ingrese el número de la licencia MME-------D7 o su licencia de subscripcion, recuerde que para el respaldo online automático se necesita de una subscripcion anual, para esto por favor Ingrese el ID del vendedor:", "", "")

            If Licencia = "<LICENSE_KEY>" Then
                MsgBox("Su licencia fue activada correctamente, cualquier duda comentario o sugerencia no dude en comunicarse...", MsgBoxStyle.Information)
                lbl_licencia.Text = "Licencia Activada MME48---43D7"
                lbl_licencia.ForeColor = Color.Green
                SaveSetting("CalleLor", "Configuraciones", "Licencia_activa", True)
            ElseIf Trim(Licencia) = "" Then
            ElseIf Licencia = "<SELLER_ID>" Then
                SaveSetting("CalleLor", "Configuraciones", "Respaldo_on_line", True)
                chk_online.Checked = True
            Else
                MsgBox("Licencia o Id erroneos, por favor intente nuevamente...")
                chk_online.Checked = False
            End If

        End If

    End Sub

    Private Sub chk_impedir_apagar_pc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_impedir_apagar_pc.CheckedChanged

    End Sub

    Private Sub btn_configuracion_ftp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_configuracion_ftp.Click
        ' Shown modally through the default form instance; this form does not recolour its button
        ' afterwards.
        Frm_Configura_ftp.ShowDialog()
    End Sub

    Private Sub btn_apagar_pc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_apagar_pc.Click
        APAGAR_PC()
    End Sub

    ''' <summary>
    ''' Starts a system shutdown delayed by 45 seconds without waiting for shutdown.exe, closes the
    ''' form and ends the process. End runs even if FormClosing cancels the close. During the delay
    ''' the shutdown can still be aborted with "shutdown -a".
    ''' </summary>
    Public Sub APAGAR_PC()
        Shell("shutdown -s -t 45", AppWinStyle.MinimizedFocus, False)
        Me.Close()
        End
    End Sub

    Private Sub chk_habiltar_apagado_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_habiltar_apagado.CheckedChanged
        ' Toggles rather than copying Checked, so textbox and checkbox stay in step only because
        ' Load makes them consistent at start.
        txt_hora_apagado.Enabled = Not txt_hora_apagado.Enabled
        SaveSetting("CalleLor", "Configuraciones", "Autoapagado", chk_habiltar_apagado.Checked)
    End Sub

End Class
