Public Class ListaTests
    Inherits Prueba

    <Test> Public Sub DnsUsrAgregaYGuardaLosDsnDelUsuario()
        DeclaraBase("ventas", "")
        DeclaraBase("nomina", "")
        DeclaraBase("central", "", sistema:=True)
        Dim frm = Abre()

        StringAssert.EndsWith(vbNewLine & "ventas" & vbNewLine & "nomina" & vbNewLine, Contesta(Sub() frm.btn_dns_usuario.PerformClick(), DialogResult.Yes).Single())

        CollectionAssert.AreEqual({"ventas", "nomina"}, frm.lst_bases.Items)
        Assert.AreEqual("nomina", GetSetting("CalleLor", "Configuraciones", "ODBC2"))
    End Sub

    <Test> Public Sub DnsSisAgregaLosDsnDelSistemaYNoNadaSiSeRechaza()
        DeclaraBase("ventas", "")
        DeclaraBase("central", "", sistema:=True)
        Dim frm = Abre()

        Contesta(Sub() frm.btn_dsn_sistema.PerformClick(), DialogResult.No)
        CollectionAssert.IsEmpty(frm.lst_bases.Items)

        Contesta(Sub() frm.btn_dsn_sistema.PerformClick(), DialogResult.Yes)
        CollectionAssert.AreEqual({"central"}, frm.lst_bases.Items)
        Assert.AreEqual("central", GetSetting("CalleLor", "Configuraciones", "ODBC1"))
    End Sub

End Class
