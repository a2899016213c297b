''' <summary>
''' Checks that opening the main window restores each saved setting, and what its buttons do to the
''' window and the settings. The minimise button checks hour and minute before saving anything, and
''' the folder choice builds the day's folders. Closing and licence activation depend on how their
''' boxes are answered.
''' </summary>
Public Class VentanaTests
    Inherits Prueba

    <Test> Public Sub AbrirRestauraCadaAjusteGuardado()
        ' Settings go in as name and value pairs; Domingo is not among them and comes out checked.
        Dim frm = Abre("Carpeta", carpeta, "Lunes", "False", "Hora", "3", "Minuto", "7", "ODBC1", "ventas", "ODBC2", "nomina", "DIRECTORIO1", "/datos",
                       "Clave_Sql", "x", "Advertir", "False", "Autoapagado", "True", "ftp", "ftp://127.0.0.1/")

        Assert.AreEqual(carpeta, frm.lbl_carpeta_escogida.Text)
        Assert.IsFalse(frm.chk_lunes.Checked)
        Assert.IsTrue(frm.chk_domingo.Checked)
        Assert.AreEqual("3", frm.txt_hora.Text)
        Assert.AreEqual("7", frm.txt_minuto.Text)
        CollectionAssert.AreEqual({"ventas", "nomina"}, frm.lst_bases.Items)
        CollectionAssert.AreEqual({"/datos"}, frm.lst_directorios.Items)
        Assert.AreEqual("x", frm.txt_clave_sql.Text)
        ' Advertir False shows as chk_impedir_apagar_pc unchecked.
        Assert.IsFalse(frm.chk_impedir_apagar_pc.Checked)
        ' Autoapagado True both checks the box and enables the power-off hour.
        Assert.IsTrue(frm.chk_habiltar_apagado.Checked)
        Assert.IsTrue(frm.txt_hora_apagado.Enabled)
        ' A saved ftp address turns the FTP button light green.
        Assert.AreEqual(Color.LightGreen, frm.btn_configuracion_ftp.BackColor)
        Assert.IsFalse(frm.chk_online.Checked)
        ' With no licence saved, online is off and the label reports no licence.
        StringAssert.StartsWith("CalleLor sin licencia", frm.lbl_licencia.Text)
    End Sub

    <Test> Public Sub HoraOMinutoFueraDeRangoSeCorrigeSinGuardar()
        Dim frm = Abre("Hora", "5", "Minuto", "10")
        frm.txt_hora.Text = "24"
        ' Hour 24 is out of range: a box warns, the hour box is set to 23 and nothing is saved, so
        ' Hora stays 5.
        StringAssert.StartsWith("Verifique la hora", Contesta(Sub() frm.btn_minimizar.PerformClick()).First())
        Assert.AreEqual("23", frm.txt_hora.Text)
        Assert.AreEqual("5", GetSetting("CalleLor", "Configuraciones", "Hora"))

        frm.txt_minuto.Text = "60"
        StringAssert.StartsWith("Verifique los minutos", Contesta(Sub() frm.btn_minimizar.PerformClick()).First())
        Assert.AreEqual("59", frm.txt_minuto.Text)
        ' Minute 60 becomes 59 and Hora is still 5, so one bad value stops the whole save.
        Assert.AreEqual("5", GetSetting("CalleLor", "Configuraciones", "Hora"))

        frm.chk_martes.Checked = False
        frm.txt_clave_sql.Text = "clave"
        ' With both values in range no box opens, and hour, minute, weekday boxes and SQL password
        ' are all saved.
        CollectionAssert.IsEmpty(Contesta(Sub() frm.btn_minimizar.PerformClick()))
        Assert.AreEqual("23", GetSetting("CalleLor", "Configuraciones", "Hora"))
        Assert.AreEqual("59", GetSetting("CalleLor", "Configuraciones", "Minuto"))
        Assert.AreEqual("False", GetSetting("CalleLor", "Configuraciones", "Martes"))
        Assert.AreEqual("clave", GetSetting("CalleLor", "Configuraciones", "Clave_Sql"))
    End Sub

    <Test> Public Sub SeleccionarCarpetaCreaElArbolDeHoyYLaGuarda()
        Dim frm = Abre()
        frm.fbd_busca_carpeta.SelectedPath = servidor
        Contesta(Sub() frm.btn_seleccion_carpeta.PerformClick(), DialogResult.Cancel)
        ' Cancel saves no folder; the default argument gives an empty string for a missing
        ' setting.
        Assert.AreEqual("", GetSetting("CalleLor", "Configuraciones", "Carpeta", ""))

        Contesta(Sub() frm.btn_seleccion_carpeta.PerformClick(), DialogResult.OK)
        Assert.AreEqual(servidor, frm.lbl_carpeta_escogida.Text)
        Assert.AreEqual(servidor, GetSetting("CalleLor", "Configuraciones", "Carpeta"))
        ' Besides saving, choosing the folder creates Temporales, the day folder Hoy, and
        ' Directorios with its own day folder.
        Assert.IsTrue(Directory.Exists(Path.Combine(servidor, "Temporales")))
        Assert.IsTrue(Directory.Exists(Path.Combine(servidor, Hoy)))
        Assert.IsTrue(Directory.Exists(Path.Combine(servidor, "Directorios", Hoy)))
    End Sub

    <Test> Public Sub BorrarHistorialVaciaLaLista()
        Dim frm = Abre()
        frm.lst_historico.Items.Add("ventas Fecha: 2026-12 Hora: 10:00")
        frm.btn_borrar_historial.PerformClick()
        CollectionAssert.IsEmpty(frm.lst_historico.Items)
    End Sub

    <Test> Public Sub AyudaMuestraLosPasos()
        Dim frm = Abre()
        StringAssert.StartsWith("Pasos a seguir:", Contesta(Sub() frm.btn_ayuda.PerformClick()).Single())
    End Sub

    <Test> Public Sub CerrarConAdvertirPreguntaYNoDejaElProgramaMinimizado()
        Dim frm = Abre()
        ' Advertir is unset, so closing asks first; No keeps the window open.
        StringAssert.StartsWith("¿Esta seguro de finalizar", Contesta(Sub() frm.btn_cerrar.PerformClick(), DialogResult.No).Single())
        Assert.IsTrue(frm.Visible)

        frm.chk_impedir_apagar_pc.Checked = False
        ' With the box unchecked, closing asks nothing, disposes the window and saves Advertir as
        ' False.
        CollectionAssert.IsEmpty(Contesta(Sub() frm.btn_cerrar.PerformClick()))
        Assert.IsTrue(frm.IsDisposed)
        Assert.AreEqual("False", GetSetting("CalleLor", "Configuraciones", "Advertir"))
    End Sub

    <Test> Public Sub ActivarConClaveErroneaAvisaYVaciaNoHaceNada()
        Dim frm = Abre()
        ' The key is typed into the input box; Last skips the input box's own text to reach the
        ' error shown after it.
        Assert.AreEqual("Licencia o Id erroneos, por favor intente nuevamente...", Contesta(Sub() frm.btn_activar.PerformClick(), "MME48-0000").Last())
        StringAssert.StartsWith("CalleLor sin licencia", frm.lbl_licencia.Text)
        Assert.IsFalse(frm.chk_online.Checked)
        ' An empty key shows only the input box, one entry in all, and activates nothing.
        Assert.AreEqual(1, Contesta(Sub() frm.btn_activar.PerformClick(), "").Count)
        Assert.AreEqual("", GetSetting("CalleLor", "Configuraciones", "Licencia_activa", ""))
    End Sub

End Class
