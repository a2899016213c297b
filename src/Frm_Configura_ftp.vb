Imports System.Security.Cryptography
Imports System.Text

Public Class Frm_Configura_ftp

    ''' <summary>
    ''' Fills the fields from the CalleLor/Configuraciones settings; the password goes through
    ''' Desprotege, so text saved by Protege comes back readable.
    ''' </summary>
    Private Sub Frm_Configura_ftp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.txt_ftp.Text = GetSetting("CalleLor", "Configuraciones", "ftp", "")
        Me.txt_usuario.Text = GetSetting("CalleLor", "Configuraciones", "usuario", "")
        Me.txt_clave.Text = Desprotege(GetSetting("CalleLor", "Configuraciones", "clave", ""))

        'Mostrar progreso llena un checkbox con un valor booleano
        Me.chk_mostrar_progreso.Checked = GetSetting("CalleLor", "Configuraciones", "mostrar_progreso", True)

        'Milisegundos llena un textbox
        Me.txt_espera.Text = GetSetting("CalleLor", "Configuraciones", "tiempo_milisegundos", "500")


    End Sub

    Private Sub btn_guardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_guardar.Click
        'ValidacionesY guardado de configuraciones

        If Me.txt_ftp.Text = "" Then
            MsgBox("Falta FTP")
        ElseIf Me.txt_usuario.Text = "" Then
            MsgBox("Falta Usuario")
        ElseIf Me.txt_clave.Text = "" Then
            MsgBox("Falta Clave")
        Else

            ' Val reads only the leading number, so blank, non-numeric or "0" text gives 0 and is
            ' replaced by 500 ms; for example "abc" becomes 500, while "250ms" is saved as typed.
            If Val(Me.txt_espera.Text) = 0 Then
                Me.txt_espera.Text = 500
            End If

            'Guardar configuraciones
            SaveSetting("CalleLor", "Configuraciones", "ftp", Me.txt_ftp.Text)
            SaveSetting("CalleLor", "Configuraciones", "usuario", Me.txt_usuario.Text)
            ' Only the password is stored transformed, and the Load handler reverses it with
            ' Desprotege.
            SaveSetting("CalleLor", "Configuraciones", "clave", Protege(Me.txt_clave.Text))
            ' The Boolean is stored as text, which the Load handler turns back into a Boolean when
            ' it sets Checked.
            SaveSetting("CalleLor", "Configuraciones", "mostrar_progreso", Me.chk_mostrar_progreso.Checked)
            SaveSetting("CalleLor", "Configuraciones", "tiempo_milisegundos", Me.txt_espera.Text)

            ' Green marks a saved configuration on the main form; btn_borrar_Click restores the
            ' button's color.
            Frm_CalleLor.btn_configuracion_ftp.BackColor = System.Drawing.Color.LightGreen
            Me.Close()
            Me.Dispose()
        End If

    End Sub

    Private Sub btn_cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Resets each setting to the default Load uses when nothing is stored.
    ''' </summary>
    Private Sub btn_borrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_borrar.Click
        SaveSetting("CalleLor", "Configuraciones", "ftp", "")
        SaveSetting("CalleLor", "Configuraciones", "usuario", "")
        SaveSetting("CalleLor", "Configuraciones", "clave", "")
        SaveSetting("CalleLor", "Configuraciones", "mostrar_progreso", True)
        SaveSetting("CalleLor", "Configuraciones", "tiempo_milisegundos", "500")

        Frm_CalleLor.btn_configuracion_ftp.BackColor = Frm_CalleLor.btn_cerrar.BackColor
        Me.Close()
        Me.Dispose()
    End Sub

    'La clave se guarda cifrada para el usuario de Windows actual
    Public Shared Function Protege(ByVal clave As String) As String
        ' CurrentUser scope ties the result to the current Windows user; Base64 turns the bytes
        ' into a string for the settings store.
        Return Convert.ToBase64String(ProtectedData.Protect(Encoding.UTF8.GetBytes(clave), Nothing, DataProtectionScope.CurrentUser))
    End Function

    Public Shared Function Desprotege(ByVal guardada As String) As String
        Try
            Return Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(guardada), Nothing, DataProtectionScope.CurrentUser))
        Catch ex As Exception
            ' Empty text, text that is not Base64, or data this user cannot unprotect throws, and
            ' the stored value is returned unchanged.
            Return guardada 'Vacia o guardada sin cifrar
        End Try
    End Function
End Class
