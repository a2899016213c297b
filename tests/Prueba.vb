' What every test shares: the program's saved settings are kept aside and put back afterwards, each test
' starts from none, in a folder of its own with its own ODBC ini files and stand-in SQL Server data.
<Apartment(Threading.ApartmentState.STA)>
Public MustInherit Class Prueba

    Private guardados As String(,)
    Protected carpeta, servidor As String

    Protected ReadOnly Property Hoy As String
        Get
            Return Now.Year & "/Mes-" & Now.Month & "/Dia-" & Now.Day
        End Get
    End Property

    <SetUp> Public Sub Preparar()
        guardados = GetAllSettings("CalleLor", "Configuraciones")
        BorraAjustes()
        carpeta = Path.Combine(Path.GetTempPath(), "callelor-" & Guid.NewGuid().ToString("N"))
        servidor = Path.Combine(carpeta, "servidor")
        Directory.CreateDirectory(servidor)
        Environment.SetEnvironmentVariable("ODBCINI", Path.Combine(carpeta, "usuario.ini"))
        Environment.SetEnvironmentVariable("ODBCSYSINI", carpeta)
    End Sub

    <TearDown> Public Sub Restaurar()
        My.MyProject.Forms.Frm_CalleLor = Nothing
        BorraAjustes()
        If guardados IsNot Nothing Then
            For i = 0 To guardados.GetUpperBound(0)
                SaveSetting("CalleLor", "Configuraciones", guardados(i, 0), guardados(i, 1))
            Next
        End If
        Directory.Delete(carpeta, True)
    End Sub

    Private Shared Sub BorraAjustes()
        If GetAllSettings("CalleLor", "Configuraciones") IsNot Nothing Then DeleteSetting("CalleLor", "Configuraciones")
    End Sub

    ' A DSN in the user (or system) ini file, whose database holds the given data.
    Protected Sub DeclaraBase(ByVal nombre As String, ByVal datos As String, Optional ByVal sistema As Boolean = False, Optional ByVal clave As String = "")
        File.AppendAllText(Path.Combine(carpeta, If(sistema, "odbc.ini", "usuario.ini")), "[" & nombre & "]" & vbLf & "Driver=SQL Server" & vbLf & "Server=" & servidor & vbLf & "Password=" & clave & vbLf)
        File.WriteAllText(Path.Combine(servidor, nombre & ".mdf"), datos)
    End Sub

    ' The main window as the program opens it, with the given settings saved before.
    Protected Function Abre(ParamArray ByVal ajustes() As String) As Frm_CalleLor
        For i = 0 To ajustes.Length - 1 Step 2
            SaveSetting("CalleLor", "Configuraciones", ajustes(i), ajustes(i + 1))
        Next
        Dim frm = My.MyProject.Forms.Frm_CalleLor
        frm.Show()
        Return frm
    End Function

End Class
