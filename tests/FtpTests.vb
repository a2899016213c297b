''' <summary>
''' Drives the FTP settings dialog that the main window's FTP button opens modally. Contesta is
''' given an Action(Of Form) that fills the dialog's boxes and presses its buttons, while Contesta
''' answers any box those presses open. The first test saves with one field missing at a time and
''' then with all of them, and checks the warnings and the stored settings. It also checks that the
''' password, stored otherwise than typed, loads back as typed. The second test checks that
''' cancelling leaves saved values alone and that deleting empties them.
''' </summary>
Public Class FtpTests
    Inherits Prueba

    <Test> Public Sub GuardarExigeFtpUsuarioYClaveYGuarda()
        Dim frm = Abre()
        Dim mensajes = Contesta(Sub() frm.btn_configuracion_ftp.PerformClick(),
                                New Action(Of Form)(Sub(f)
                                                        Dim ftp = CType(f, Frm_Configura_ftp)
                                                        ' Each of the first three saves lacks one field and
                                                        ' opens a warning that Contesta answers with OK, its
                                                        ' queue being empty; the call returns only once the
                                                        ' dialog closes, so the complete save must close it.
                                                        ftp.btn_guardar.PerformClick()
                                                        ftp.txt_ftp.Text = "ftp://127.0.0.1/"
                                                        ftp.btn_guardar.PerformClick()
                                                        ftp.txt_usuario.Text = "usuario"
                                                        ftp.btn_guardar.PerformClick()
                                                        ftp.txt_clave.Text = "clave"
                                                        ftp.txt_espera.Text = "0"
                                                        ftp.chk_mostrar_progreso.Checked = False
                                                        ftp.btn_guardar.PerformClick()
                                                    End Sub))

        ' Contesta records the dialog's own caption first, so Skip(1) leaves just the three
        ' warnings, in the order the fields were filled.
        CollectionAssert.AreEqual({"Falta FTP", "Falta Usuario", "Falta Clave"}, mensajes.Skip(1))
        Assert.AreEqual("ftp://127.0.0.1/", GetSetting("CalleLor", "Configuraciones", "ftp"))
        Assert.AreNotEqual("clave", GetSetting("CalleLor", "Configuraciones", "clave"))
        Dim cargada = ""
        Contesta(Sub() frm.btn_configuracion_ftp.PerformClick(),
                 New Action(Of Form)(Sub(f)
                                         cargada = CType(f, Frm_Configura_ftp).txt_clave.Text
                                         CType(f, Frm_Configura_ftp).btn_cancelar.PerformClick()
                                     End Sub))
        Assert.AreEqual("clave", cargada)
        ' The wait typed as 0 is stored as 500.
        Assert.AreEqual("500", GetSetting("CalleLor", "Configuraciones", "tiempo_milisegundos"))
        Assert.AreEqual("False", GetSetting("CalleLor", "Configuraciones", "mostrar_progreso"))
        Assert.AreEqual(Color.LightGreen, frm.btn_configuracion_ftp.BackColor)
    End Sub

    <Test> Public Sub CancelarNoCambiaNadaYBorrarLoVacia()
        Dim frm = Abre("ftp", "ftp://127.0.0.1/", "usuario", "usuario", "clave", "clave")
        Dim cargado = ""
        Contesta(Sub() frm.btn_configuracion_ftp.PerformClick(),
                 New Action(Of Form)(Sub(f)
                                         cargado = CType(f, Frm_Configura_ftp).txt_usuario.Text
                                         CType(f, Frm_Configura_ftp).txt_usuario.Text = "otro"
                                         CType(f, Frm_Configura_ftp).btn_cancelar.PerformClick()
                                     End Sub))
        Assert.AreEqual("usuario", cargado)
        Assert.AreEqual("usuario", GetSetting("CalleLor", "Configuraciones", "usuario"))

        Contesta(Sub() frm.btn_configuracion_ftp.PerformClick(), New Action(Of Form)(Sub(f) CType(f, Frm_Configura_ftp).btn_borrar.PerformClick()))
        Assert.AreEqual("", GetSetting("CalleLor", "Configuraciones", "ftp"))
        Assert.AreEqual(frm.btn_cerrar.BackColor, frm.btn_configuracion_ftp.BackColor)
    End Sub

End Class
