' Stand-in for ADO's ADODB.Connection (a Windows COM library) with a SQL Server behind each ODBC DSN.
' The DSN's section in the ODBC ini files gives the server: Server is its data folder, where each database
' is the file <name>.mdf, and Password is the SA password. Only BACKUP DATABASE ... TO DISK is served.
Namespace ADODB

    ''' <summary>
    ''' Only adUseClient is defined in this stub, while ADO's CursorLocationEnum also has
    ''' adUseServer.
    ''' </summary>
    Public Enum CursorLocationEnum
        adUseClient = 3
    End Enum

    Public Class Connection

        ''' <summary>
        ''' Both timeouts are stored but never read in this stub, unlike ADO, which applies them to
        ''' connecting and to running commands.
        ''' </summary>
        Public Property ConnectionTimeout As Integer
        Public Property CommandTimeout As Integer
        Public Property CursorLocation As CursorLocationEnum

        Private servidor As String

        Public Sub Open(ByVal ConnectionString As String)
            Dim valores = ConnectionString.Split(";"c).Select(Function(p) p.Split({"="c}, 2)).Where(Function(p) p.Length = 2).ToDictionary(Function(p) p(0).Trim(), Function(p) p(1), StringComparer.OrdinalIgnoreCase)
            Dim dsn = valores("DSN")
            Dim seccion = BuscaDsn(dsn)
            If seccion Is Nothing Then Throw New InvalidOperationException("[Microsoft][ODBC Driver Manager] Data source name not found: " & dsn)
            Dim uid = If(valores.ContainsKey("uid"), valores("uid"), "")
            Dim pwd = If(valores.ContainsKey("pwd"), valores("pwd"), "")
            If uid <> "" AndAlso Not (uid.Equals("SA", StringComparison.OrdinalIgnoreCase) AndAlso pwd = If(seccion.ContainsKey("Password"), seccion("Password"), "")) Then
                Throw New InvalidOperationException("[Microsoft][ODBC SQL Server Driver][SQL Server]Login failed for user '" & uid & "'.")
            End If
            servidor = If(seccion.ContainsKey("Server"), seccion("Server"), "")
        End Sub

        ''' <summary>
        ''' Options is ignored, RecordsAffected is never set and Nothing is returned in this stub,
        ''' unlike ADO, whose Execute returns a Recordset.
        ''' </summary>
        Public Function Execute(ByVal CommandText As String, Optional ByRef RecordsAffected As Object = Nothing, Optional ByVal Options As Integer = -1) As Object
            If servidor Is Nothing Then Throw New InvalidOperationException("The connection is closed.")
            Dim m = Regex.Match(CommandText, "^\s*BACKUP\s+DATABASE\s+\[((?:[^\]]|\]\])+)\]\s+TO\s+DISK\s*=\s*'((?:[^']|'')*)'\s*$", RegexOptions.IgnoreCase)
            If Not m.Success Then Throw New InvalidOperationException("This server only takes BACKUP DATABASE [name] TO DISK='path': " & CommandText)
            Dim base = m.Groups(1).Value.Replace("]]", "]")
            Dim datos = Path.Combine(servidor, base & ".mdf")
            If Not File.Exists(datos) Then Throw New InvalidOperationException("Database '" & base & "' does not exist.")
            File.Copy(datos, m.Groups(2).Value.Replace("''", "'"), True)
            Return Nothing
        End Function

        Public Sub Close()
            servidor = Nothing
        End Sub

        ' The DSN's section, from the user ini file first, then the system one; Nothing when neither has it.
        Private Shared Function BuscaDsn(ByVal dsn As String) As Dictionary(Of String, String)
            For Each archivo In ArchivosOdbc()
                Dim seccion = LeeIni(archivo).FirstOrDefault(Function(s) s.Key.Equals(dsn, StringComparison.OrdinalIgnoreCase)).Value
                If seccion IsNot Nothing Then Return seccion
            Next
            Return Nothing
        End Function

        Private Shared Function ArchivosOdbc() As String()
            Dim usuario = Environment.GetEnvironmentVariable("ODBCINI")
            If String.IsNullOrEmpty(usuario) Then usuario = Path.Combine(Environment.GetEnvironmentVariable("HOME"), ".odbc.ini")
            Dim sistema = Environment.GetEnvironmentVariable("ODBCSYSINI")
            Return {usuario, Path.Combine(If(String.IsNullOrEmpty(sistema), "/etc", sistema), "odbc.ini")}
        End Function

        Private Shared Function LeeIni(ByVal archivo As String) As Dictionary(Of String, Dictionary(Of String, String))
            Dim secciones As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
            If Not File.Exists(archivo) Then Return secciones
            Dim actual As Dictionary(Of String, String) = Nothing
            For Each linea In File.ReadAllLines(archivo).Select(Function(l) l.Trim())
                If linea.StartsWith("[") AndAlso linea.EndsWith("]") Then
                    actual = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    secciones(linea.Substring(1, linea.Length - 2).Trim()) = actual
                ElseIf actual IsNot Nothing AndAlso linea.Contains("=") AndAlso Not linea.StartsWith(";") AndAlso Not linea.StartsWith("#") Then
                    actual(linea.Substring(0, linea.IndexOf("=")).Trim()) = linea.Substring(linea.IndexOf("=") + 1).Trim()
                End If
            Next
            Return secciones
        End Function

    End Class

End Namespace
