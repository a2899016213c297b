Imports System.IO.Compression
Imports System.Net.Sockets

Public Class RespaldoTests
    Inherits Prueba

    <Test> Public Sub RespaldarAhoraCopiaCadaBaseYCadaDirectorio()
        ' Both DSNs carry the password secreta, which the Clave_Sql setting below matches, so the
        ' stub's SA login succeeds.
        DeclaraBase("ventas", "datos de ventas", clave:="secreta")
        DeclaraBase("nomina", "datos de nomina", clave:="secreta")
        Dim origen = Path.Combine(carpeta, "Mis Datos")
        Directory.CreateDirectory(origen)
        File.WriteAllText(Path.Combine(origen, "a.txt"), "hola")
        Dim destino = Path.Combine(carpeta, "respaldos")
        Dim frm = Abre("Carpeta", destino, "ODBC1", "ventas", "ODBC2", "nomina", "DIRECTORIO1", origen, "Clave_Sql", "secreta")

        Dim mensajes = Contesta(Sub() frm.btn_respaldar_ahora.PerformClick())

        CollectionAssert.IsEmpty(mensajes)
        ' Each database is backed up as Resp-<name>.bak under the day folder Hoy; the stub copies
        ' the .mdf, so the contents match what DeclaraBase wrote.
        Assert.AreEqual("datos de ventas", File.ReadAllText(Path.Combine(destino, Hoy, "Resp-ventas.bak")))
        Assert.AreEqual("datos de nomina", File.ReadAllText(Path.Combine(destino, Hoy, "Resp-nomina.bak")))
        ' Folders are copied under Directorios, then the day folder, keeping their own name.
        Assert.AreEqual("hola", File.ReadAllText(Path.Combine(destino, "Directorios", Hoy, "Mis Datos", "a.txt")))
        ' One history entry per database and per folder: two plus one.
        Assert.AreEqual(3, frm.lst_historico.Items.Count)
    End Sub

    <Test> Public Sub RespaldoSinDsnOConClaveSaErroneaAvisaElError()
        DeclaraBase("ventas", "datos", clave:="secreta")
        ' fantasma is declared in neither ini file, so opening its DSN fails and the one box shows
        ' the driver's message.
        Dim frm = Abre("Carpeta", carpeta, "ODBC1", "fantasma")
        StringAssert.Contains("Data source name not found", Contesta(Sub() frm.btn_respaldar_ahora.PerformClick()).Single())

        frm.lst_bases.Items(0) = "ventas"
        frm.txt_clave_sql.Text = "otra"
        ' ventas now exists, but the password otra differs from secreta, so the login as SA fails.
        StringAssert.Contains("Login failed for user 'SA'", Contesta(Sub() frm.btn_respaldar_ahora.PerformClick()).Single())
        ' After a failed backup the countdown timer stays on and no history entry is added.
        Assert.IsTrue(frm.timer_contador.Enabled)
        CollectionAssert.IsEmpty(frm.lst_historico.Items)
    End Sub

    <Test> Public Sub RespaldoProgramadoComprimeYSubePorFtp()
        ' No password here and no Clave_Sql setting: the empty password matches the DSN's empty
        ' one.
        DeclaraBase("ventas", "datos de ventas")
        Dim origen = Path.Combine(carpeta, "Mis Datos")
        Directory.CreateDirectory(origen)
        Dim destino = Path.Combine(carpeta, "respaldos")
        Dim subidos = Directory.CreateDirectory(Path.Combine(carpeta, "ftp")).FullName
        ' Binding port 0 gets a free port from the system; it is released at once so the FTP
        ' server can take it.
        Dim libre As New TcpListener(Net.IPAddress.Loopback, 0)
        libre.Start()
        Dim puerto = CType(libre.LocalEndpoint, Net.IPEndPoint).Port
        libre.Stop()
        Using servidorFtp = Process.Start("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p " & puerto & " -w -u respaldo -P clave -d """ & subidos & """")
            Try
                ' Waits up to 100 tries of 100 ms, about 10 seconds, for the server to accept a
                ' connection.
                For intento = 1 To 100
                    Try
                        Using cliente As New TcpClient("127.0.0.1", puerto)
                        End Using
                        Exit For
                    Catch ex As SocketException
                        Threading.Thread.Sleep(100)
                    End Try
                Next
                Dim frm = Abre("Carpeta", destino, "ODBC1", "ventas", "DIRECTORIO1", origen)
                Contesta(Sub() frm.btn_configuracion_ftp.PerformClick(),
                         New Action(Of Form)(Sub(f)
                                                 Dim ftp = CType(f, Frm_Configura_ftp)
                                                 ftp.txt_ftp.Text = "ftp://127.0.0.1:" & puerto & "/"
                                                 ftp.txt_usuario.Text = "respaldo"
                                                 ftp.txt_clave.Text = "clave"
                                                 ftp.btn_guardar.PerformClick()
                                             End Sub))
                ' Scheduling for the current hour and minute makes the backup due on the next
                ' tick.
                frm.txt_hora.Text = Now.Hour
                frm.txt_minuto.Text = Now.Minute

                ' OnTick is invoked through reflection to raise Tick once, straight away, instead
                ' of waiting for the timer; no box may open.
                CollectionAssert.IsEmpty(Contesta(Sub() GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.timer_contador, {EventArgs.Empty})))

                ' The upload is named <database>-year-month-day.bak.gz, with unpadded numbers, and
                ' holds the backup gzipped.
                Using gz As New GZipStream(File.OpenRead(Path.Combine(subidos, "ventas-" & Now.Year & "-" & Now.Month & "-" & Now.Day & ".bak.gz")), CompressionMode.Decompress), texto As New StreamReader(gz)
                    Assert.AreEqual("datos de ventas", texto.ReadToEnd())
                End Using
                Assert.IsTrue(Directory.Exists(Path.Combine(destino, "Directorios", Hoy, "Mis Datos")))
                Assert.AreEqual("1", GetSetting("CalleLor", "Configuraciones", "RESPALDOS"))
            Finally
                ' Killed in Finally so the FTP server never outlives a failing test.
                servidorFtp.Kill()
            End Try
        End Using
    End Sub

End Class
