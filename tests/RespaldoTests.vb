Public Class RespaldoTests
    Inherits Prueba

    <Test> Public Sub RespaldarAhoraCopiaCadaBaseYCadaDirectorio()
        DeclaraBase("ventas", "datos de ventas", clave:="secreta")
        DeclaraBase("nomina", "datos de nomina", clave:="secreta")
        Dim origen = Path.Combine(carpeta, "Mis Datos")
        Directory.CreateDirectory(origen)
        File.WriteAllText(Path.Combine(origen, "a.txt"), "hola")
        Dim destino = Path.Combine(carpeta, "respaldos")
        Dim frm = Abre("Carpeta", destino, "ODBC1", "ventas", "ODBC2", "nomina", "DIRECTORIO1", origen, "Clave_Sql", "secreta")

        Dim mensajes = Contesta(Sub() frm.btn_respaldar_ahora.PerformClick())

        CollectionAssert.IsEmpty(mensajes)
        Assert.AreEqual("datos de ventas", File.ReadAllText(Path.Combine(destino, Hoy, "Resp-ventas.bak")))
        Assert.AreEqual("datos de nomina", File.ReadAllText(Path.Combine(destino, Hoy, "Resp-nomina.bak")))
        Assert.AreEqual("hola", File.ReadAllText(Path.Combine(destino, "Directorios", Hoy, "Mis Datos", "a.txt")))
        Assert.AreEqual(3, frm.lst_historico.Items.Count)
    End Sub

    <Test> Public Sub RespaldoSinDsnOConClaveSaErroneaAvisaElError()
        DeclaraBase("ventas", "datos", clave:="secreta")
        Dim frm = Abre("Carpeta", carpeta, "ODBC1", "fantasma")
        StringAssert.Contains("Data source name not found", Contesta(Sub() frm.btn_respaldar_ahora.PerformClick()).Single())

        frm.lst_bases.Items(0) = "ventas"
        frm.txt_clave_sql.Text = "otra"
        StringAssert.Contains("Login failed for user 'SA'", Contesta(Sub() frm.btn_respaldar_ahora.PerformClick()).Single())
        Assert.IsTrue(frm.timer_contador.Enabled)
        CollectionAssert.IsEmpty(frm.lst_historico.Items)
    End Sub

End Class
