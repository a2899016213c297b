''' <summary>
''' Exercises the main window's database list, saved as ODBC1, ODBC2 and so on, and its folder list,
''' saved as DIRECTORIO1 and so on, checking the list and the settings after each button. The two
''' DSN buttons read the test's own user or system ini file, where DeclaraBase declares the names,
''' and act only after a Yes. The other buttons take an input box, the folder browser or the current
''' selection.
''' </summary>
Public Class ListaTests
    Inherits Prueba

    <Test> Public Sub DnsUsrAgregaYGuardaLosDsnDelUsuarioYNingunoVacio()
        DeclaraBase("central", "", sistema:=True)
        Dim frm = Abre()
        ' Only a system DSN exists, so the user button adds nothing.
        Contesta(Sub() frm.btn_dns_usuario.PerformClick(), DialogResult.Yes)
        CollectionAssert.IsEmpty(frm.lst_bases.Items)

        DeclaraBase("ventas", "")
        DeclaraBase("nomina", "")
        ' The single box shows the found names, each preceded by a line break, and ends with one.
        StringAssert.EndsWith(vbNewLine & "ventas" & vbNewLine & "nomina" & vbNewLine, Contesta(Sub() frm.btn_dns_usuario.PerformClick(), DialogResult.Yes).Single())

        CollectionAssert.AreEqual({"ventas", "nomina"}, frm.lst_bases.Items)
        ' The last of two names is under ODBC2: entries are saved by list position, counting from
        ' 1.
        Assert.AreEqual("nomina", GetSetting("CalleLor", "Configuraciones", "ODBC2"))
    End Sub

    <Test> Public Sub DnsSisAgregaLosDsnDelSistemaYNadaSiNoHayOSeRechaza()
        DeclaraBase("ventas", "")
        DeclaraBase("nomina", "")
        Dim frm = Abre()
        Contesta(Sub() frm.btn_dsn_sistema.PerformClick(), DialogResult.Yes)
        CollectionAssert.IsEmpty(frm.lst_bases.Items)

        DeclaraBase("central", "", sistema:=True)
        ' Answering No adds nothing even with a system DSN declared.
        Contesta(Sub() frm.btn_dsn_sistema.PerformClick(), DialogResult.No)
        CollectionAssert.IsEmpty(frm.lst_bases.Items)

        Contesta(Sub() frm.btn_dsn_sistema.PerformClick(), DialogResult.Yes)
        CollectionAssert.AreEqual({"central"}, frm.lst_bases.Items)
        Assert.AreEqual("central", GetSetting("CalleLor", "Configuraciones", "ODBC1"))
    End Sub

    <Test> Public Sub AnadirBaseAgregaYGuardaElNombreYNadaSiSeCancela()
        Dim frm = Abre("ODBC1", "ventas")
        Contesta(Sub() frm.btn_agregar_base.PerformClick(), DialogResult.Cancel)
        CollectionAssert.AreEqual({"ventas"}, frm.lst_bases.Items)
        Contesta(Sub() frm.btn_agregar_base.PerformClick(), "nomina")
        CollectionAssert.AreEqual({"ventas", "nomina"}, frm.lst_bases.Items)
        Assert.AreEqual("nomina", GetSetting("CalleLor", "Configuraciones", "ODBC2"))
    End Sub

    <Test> Public Sub EliminarBasePideSeleccionYVuelveAGuardarLaLista()
        Dim frm = Abre("ODBC1", "ventas", "ODBC2", "nomina")
        Assert.AreEqual("Primero seleccione un ODBC...", Contesta(Sub() frm.btn_elimina_base.PerformClick()).Single())
        CollectionAssert.AreEqual({"ventas", "nomina"}, frm.lst_bases.Items)

        frm.lst_bases.SelectedIndex = 0
        CollectionAssert.IsEmpty(Contesta(Sub() frm.btn_elimina_base.PerformClick()))
        CollectionAssert.AreEqual({"nomina"}, frm.lst_bases.Items)
        ' Removing index 0 of {ventas, nomina} saves nomina as ODBC1 and empties ODBC2, so the
        ' saved entries move up with the items.
        Assert.AreEqual("nomina", GetSetting("CalleLor", "Configuraciones", "ODBC1"))
        Assert.AreEqual("", GetSetting("CalleLor", "Configuraciones", "ODBC2"))
    End Sub

    <Test> Public Sub VaciarBorraLaListaYLoGuardado()
        Dim frm = Abre("ODBC1", "ventas", "ODBC2", "nomina")
        frm.Button1.PerformClick()
        CollectionAssert.IsEmpty(frm.lst_bases.Items)
        Assert.AreEqual("", GetSetting("CalleLor", "Configuraciones", "ODBC1"))
    End Sub

    <Test> Public Sub AnadirDirectorioAgregaYGuardaLaCarpetaElegida()
        Dim frm = Abre()
        ' Set beforehand, so the OK answer to the browser hands back this path.
        frm.Folder_Browser.SelectedPath = servidor
        Contesta(Sub() frm.btn_anadir_directorio.PerformClick(), DialogResult.OK)
        CollectionAssert.AreEqual({servidor}, frm.lst_directorios.Items)
        Assert.AreEqual(servidor, GetSetting("CalleLor", "Configuraciones", "DIRECTORIO1"))
    End Sub

    <Test> Public Sub EliminarDirectorioPideSeleccionYVuelveAGuardarLaLista()
        Dim frm = Abre("DIRECTORIO1", "/datos", "DIRECTORIO2", "/fotos")
        Assert.AreEqual("Primero seleccione un Directorio...", Contesta(Sub() frm.btn_eliminar_directorio.PerformClick()).Single())

        frm.lst_directorios.SelectedIndex = 1
        ' Called without Contesta, so the test depends on no box opening once an item is selected;
        ' removing index 1 empties DIRECTORIO2.
        frm.btn_eliminar_directorio.PerformClick()
        CollectionAssert.AreEqual({"/datos"}, frm.lst_directorios.Items)
        Assert.AreEqual("", GetSetting("CalleLor", "Configuraciones", "DIRECTORIO2"))
    End Sub

End Class
