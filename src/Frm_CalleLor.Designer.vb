<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_CalleLor
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_CalleLor))
        Me.btn_respaldar_ahora = New System.Windows.Forms.Button()
        Me.timer_contador = New System.Windows.Forms.Timer(Me.components)
        Me.lbl_dias = New System.Windows.Forms.Label()
        Me.lst_bases = New System.Windows.Forms.ListBox()
        Me.btn_agregar_base = New System.Windows.Forms.Button()
        Me.btn_elimina_base = New System.Windows.Forms.Button()
        Me.lbl_bases = New System.Windows.Forms.Label()
        Me.lbl_hora_y_minuto = New System.Windows.Forms.Label()
        Me.lbl_hora = New System.Windows.Forms.Label()
        Me.lbl_minuto = New System.Windows.Forms.Label()
        Me.txt_hora = New System.Windows.Forms.TextBox()
        Me.txt_minuto = New System.Windows.Forms.TextBox()
        Me.btn_minimizar = New System.Windows.Forms.Button()
        Me.btn_cerrar = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btn_seleccion_carpeta = New System.Windows.Forms.Button()
        Me.fbd_busca_carpeta = New System.Windows.Forms.FolderBrowserDialog()
        Me.lbl_carpeta = New System.Windows.Forms.Label()
        Me.lbl_carpeta_escogida = New System.Windows.Forms.Label()
        Me.chk_lunes = New System.Windows.Forms.CheckBox()
        Me.chk_martes = New System.Windows.Forms.CheckBox()
        Me.chk_miercoles = New System.Windows.Forms.CheckBox()
        Me.chk_jueves = New System.Windows.Forms.CheckBox()
        Me.chk_viernes = New System.Windows.Forms.CheckBox()
        Me.chk_sabado = New System.Windows.Forms.CheckBox()
        Me.chk_domingo = New System.Windows.Forms.CheckBox()
        Me.lst_historico = New System.Windows.Forms.ListBox()
        Me.lbl_historico = New System.Windows.Forms.Label()
        Me.btn_borrar_historial = New System.Windows.Forms.Button()
        Me.btn_ayuda = New System.Windows.Forms.Button()
        Me.chk_online = New System.Windows.Forms.CheckBox()
        Me.lbl_publicidad = New System.Windows.Forms.Label()
        Me.chk_impedir_apagar_pc = New System.Windows.Forms.CheckBox()
        Me.btn_dns_usuario = New System.Windows.Forms.Button()
        Me.btn_dsn_sistema = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lst_directorios = New System.Windows.Forms.ListBox()
        Me.lbl_directorios = New System.Windows.Forms.Label()
        Me.btn_anadir_directorio = New System.Windows.Forms.Button()
        Me.btn_eliminar_directorio = New System.Windows.Forms.Button()
        Me.Folder_Browser = New System.Windows.Forms.FolderBrowserDialog()
        Me.btn_startup_windows = New System.Windows.Forms.Button()
        Me.btn_activar = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lbl_licencia = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_clave_sql = New System.Windows.Forms.TextBox()
        Me.btn_configuracion_ftp = New System.Windows.Forms.Button()
        Me.btn_apagar_pc = New System.Windows.Forms.Button()
        Me.txt_hora_apagado = New System.Windows.Forms.TextBox()
        Me.chk_habiltar_apagado = New System.Windows.Forms.CheckBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_respaldar_ahora
        '
        Me.btn_respaldar_ahora.Location = New System.Drawing.Point(371, 513)
        Me.btn_respaldar_ahora.Name = "btn_respaldar_ahora"
        Me.btn_respaldar_ahora.Size = New System.Drawing.Size(143, 23)
        Me.btn_respaldar_ahora.TabIndex = 0
        Me.btn_respaldar_ahora.Text = "Respaldar ahora"
        Me.btn_respaldar_ahora.UseVisualStyleBackColor = True
        '
        'timer_contador
        '
        Me.timer_contador.Enabled = True
        Me.timer_contador.Interval = 1000
        '
        'lbl_dias
        '
        Me.lbl_dias.AutoSize = True
        Me.lbl_dias.BackColor = System.Drawing.Color.Transparent
        Me.lbl_dias.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_dias.Location = New System.Drawing.Point(21, 155)
        Me.lbl_dias.Name = "lbl_dias"
        Me.lbl_dias.Size = New System.Drawing.Size(316, 13)
        Me.lbl_dias.TabIndex = 2
        Me.lbl_dias.Text = "2. Días en los que se elaborara respaldos automáticos"
        '
        'lst_bases
        '
        Me.lst_bases.FormattingEnabled = True
        Me.lst_bases.Location = New System.Drawing.Point(24, 375)
        Me.lst_bases.Name = "lst_bases"
        Me.lst_bases.Size = New System.Drawing.Size(320, 69)
        Me.lst_bases.TabIndex = 3
        '
        'btn_agregar_base
        '
        Me.btn_agregar_base.Location = New System.Drawing.Point(152, 450)
        Me.btn_agregar_base.Name = "btn_agregar_base"
        Me.btn_agregar_base.Size = New System.Drawing.Size(64, 23)
        Me.btn_agregar_base.TabIndex = 4
        Me.btn_agregar_base.Text = "Añadir"
        Me.btn_agregar_base.UseVisualStyleBackColor = True
        '
        'btn_elimina_base
        '
        Me.btn_elimina_base.Location = New System.Drawing.Point(216, 450)
        Me.btn_elimina_base.Name = "btn_elimina_base"
        Me.btn_elimina_base.Size = New System.Drawing.Size(64, 23)
        Me.btn_elimina_base.TabIndex = 5
        Me.btn_elimina_base.Text = "Eliminar"
        Me.btn_elimina_base.UseVisualStyleBackColor = True
        '
        'lbl_bases
        '
        Me.lbl_bases.AutoSize = True
        Me.lbl_bases.BackColor = System.Drawing.Color.Transparent
        Me.lbl_bases.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_bases.Location = New System.Drawing.Point(21, 359)
        Me.lbl_bases.Name = "lbl_bases"
        Me.lbl_bases.Size = New System.Drawing.Size(290, 13)
        Me.lbl_bases.TabIndex = 6
        Me.lbl_bases.Text = "4. Bases de datos SQL a respaldar (ODBC) = (BD)"
        '
        'lbl_hora_y_minuto
        '
        Me.lbl_hora_y_minuto.AutoSize = True
        Me.lbl_hora_y_minuto.BackColor = System.Drawing.Color.Transparent
        Me.lbl_hora_y_minuto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_hora_y_minuto.Location = New System.Drawing.Point(21, 294)
        Me.lbl_hora_y_minuto.Name = "lbl_hora_y_minuto"
        Me.lbl_hora_y_minuto.Size = New System.Drawing.Size(301, 13)
        Me.lbl_hora_y_minuto.TabIndex = 7
        Me.lbl_hora_y_minuto.Text = "3. Hora y minuto para iniciar respaldos programados"
        '
        'lbl_hora
        '
        Me.lbl_hora.AutoSize = True
        Me.lbl_hora.Location = New System.Drawing.Point(31, 321)
        Me.lbl_hora.Name = "lbl_hora"
        Me.lbl_hora.Size = New System.Drawing.Size(30, 13)
        Me.lbl_hora.TabIndex = 8
        Me.lbl_hora.Text = "Hora"
        '
        'lbl_minuto
        '
        Me.lbl_minuto.AutoSize = True
        Me.lbl_minuto.Location = New System.Drawing.Point(104, 321)
        Me.lbl_minuto.Name = "lbl_minuto"
        Me.lbl_minuto.Size = New System.Drawing.Size(39, 13)
        Me.lbl_minuto.TabIndex = 9
        Me.lbl_minuto.Text = "Minuto"
        '
        'txt_hora
        '
        Me.txt_hora.Location = New System.Drawing.Point(67, 318)
        Me.txt_hora.Name = "txt_hora"
        Me.txt_hora.Size = New System.Drawing.Size(30, 20)
        Me.txt_hora.TabIndex = 10
        Me.txt_hora.Text = "14"
        '
        'txt_minuto
        '
        Me.txt_minuto.Location = New System.Drawing.Point(149, 318)
        Me.txt_minuto.Name = "txt_minuto"
        Me.txt_minuto.Size = New System.Drawing.Size(30, 20)
        Me.txt_minuto.TabIndex = 11
        Me.txt_minuto.Text = "30"
        '
        'btn_minimizar
        '
        Me.btn_minimizar.Location = New System.Drawing.Point(371, 540)
        Me.btn_minimizar.Name = "btn_minimizar"
        Me.btn_minimizar.Size = New System.Drawing.Size(143, 23)
        Me.btn_minimizar.TabIndex = 12
        Me.btn_minimizar.Text = "Minimizar"
        Me.btn_minimizar.UseVisualStyleBackColor = True
        '
        'btn_cerrar
        '
        Me.btn_cerrar.Location = New System.Drawing.Point(371, 567)
        Me.btn_cerrar.Name = "btn_cerrar"
        Me.btn_cerrar.Size = New System.Drawing.Size(143, 23)
        Me.btn_cerrar.TabIndex = 13
        Me.btn_cerrar.Text = "Cerrar"
        Me.btn_cerrar.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(21, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(361, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "1. Carpeta Local de RED o dispositivo externo para respaldos:"
        '
        'btn_seleccion_carpeta
        '
        Me.btn_seleccion_carpeta.Location = New System.Drawing.Point(24, 74)
        Me.btn_seleccion_carpeta.Name = "btn_seleccion_carpeta"
        Me.btn_seleccion_carpeta.Size = New System.Drawing.Size(166, 23)
        Me.btn_seleccion_carpeta.TabIndex = 15
        Me.btn_seleccion_carpeta.Text = "Seleccionar carpeta destino"
        Me.btn_seleccion_carpeta.UseVisualStyleBackColor = True
        '
        'lbl_carpeta
        '
        Me.lbl_carpeta.AutoSize = True
        Me.lbl_carpeta.Location = New System.Drawing.Point(25, 100)
        Me.lbl_carpeta.Name = "lbl_carpeta"
        Me.lbl_carpeta.Size = New System.Drawing.Size(47, 13)
        Me.lbl_carpeta.TabIndex = 16
        Me.lbl_carpeta.Text = "Carpeta:"
        '
        'lbl_carpeta_escogida
        '
        Me.lbl_carpeta_escogida.AutoSize = True
        Me.lbl_carpeta_escogida.Location = New System.Drawing.Point(71, 100)
        Me.lbl_carpeta_escogida.Name = "lbl_carpeta_escogida"
        Me.lbl_carpeta_escogida.Size = New System.Drawing.Size(77, 13)
        Me.lbl_carpeta_escogida.TabIndex = 17
        Me.lbl_carpeta_escogida.Text = "C:\CalleLor"
        '
        'chk_lunes
        '
        Me.chk_lunes.AutoSize = True
        Me.chk_lunes.Checked = True
        Me.chk_lunes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_lunes.Location = New System.Drawing.Point(34, 180)
        Me.chk_lunes.Name = "chk_lunes"
        Me.chk_lunes.Size = New System.Drawing.Size(55, 17)
        Me.chk_lunes.TabIndex = 20
        Me.chk_lunes.Text = "Lunes"
        Me.chk_lunes.UseVisualStyleBackColor = True
        '
        'chk_martes
        '
        Me.chk_martes.AutoSize = True
        Me.chk_martes.Checked = True
        Me.chk_martes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_martes.Location = New System.Drawing.Point(34, 201)
        Me.chk_martes.Name = "chk_martes"
        Me.chk_martes.Size = New System.Drawing.Size(58, 17)
        Me.chk_martes.TabIndex = 21
        Me.chk_martes.Text = "Martes"
        Me.chk_martes.UseVisualStyleBackColor = True
        '
        'chk_miercoles
        '
        Me.chk_miercoles.AutoSize = True
        Me.chk_miercoles.Checked = True
        Me.chk_miercoles.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_miercoles.Location = New System.Drawing.Point(34, 222)
        Me.chk_miercoles.Name = "chk_miercoles"
        Me.chk_miercoles.Size = New System.Drawing.Size(71, 17)
        Me.chk_miercoles.TabIndex = 22
        Me.chk_miercoles.Text = "Miércoles"
        Me.chk_miercoles.UseVisualStyleBackColor = True
        '
        'chk_jueves
        '
        Me.chk_jueves.AutoSize = True
        Me.chk_jueves.Checked = True
        Me.chk_jueves.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_jueves.Location = New System.Drawing.Point(34, 243)
        Me.chk_jueves.Name = "chk_jueves"
        Me.chk_jueves.Size = New System.Drawing.Size(60, 17)
        Me.chk_jueves.TabIndex = 23
        Me.chk_jueves.Text = "Jueves"
        Me.chk_jueves.UseVisualStyleBackColor = True
        '
        'chk_viernes
        '
        Me.chk_viernes.AutoSize = True
        Me.chk_viernes.Checked = True
        Me.chk_viernes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_viernes.Location = New System.Drawing.Point(34, 264)
        Me.chk_viernes.Name = "chk_viernes"
        Me.chk_viernes.Size = New System.Drawing.Size(61, 17)
        Me.chk_viernes.TabIndex = 24
        Me.chk_viernes.Text = "Viernes"
        Me.chk_viernes.UseVisualStyleBackColor = True
        '
        'chk_sabado
        '
        Me.chk_sabado.AutoSize = True
        Me.chk_sabado.Checked = True
        Me.chk_sabado.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_sabado.Location = New System.Drawing.Point(150, 180)
        Me.chk_sabado.Name = "chk_sabado"
        Me.chk_sabado.Size = New System.Drawing.Size(63, 17)
        Me.chk_sabado.TabIndex = 25
        Me.chk_sabado.Text = "Sábado"
        Me.chk_sabado.UseVisualStyleBackColor = True
        '
        'chk_domingo
        '
        Me.chk_domingo.AutoSize = True
        Me.chk_domingo.Checked = True
        Me.chk_domingo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_domingo.Location = New System.Drawing.Point(150, 201)
        Me.chk_domingo.Name = "chk_domingo"
        Me.chk_domingo.Size = New System.Drawing.Size(68, 17)
        Me.chk_domingo.TabIndex = 26
        Me.chk_domingo.Text = "Domingo"
        Me.chk_domingo.UseVisualStyleBackColor = True
        '
        'lst_historico
        '
        Me.lst_historico.FormattingEnabled = True
        Me.lst_historico.Location = New System.Drawing.Point(543, 105)
        Me.lst_historico.Name = "lst_historico"
        Me.lst_historico.Size = New System.Drawing.Size(282, 251)
        Me.lst_historico.TabIndex = 27
        '
        'lbl_historico
        '
        Me.lbl_historico.AutoSize = True
        Me.lbl_historico.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_historico.Location = New System.Drawing.Point(540, 55)
        Me.lbl_historico.Name = "lbl_historico"
        Me.lbl_historico.Size = New System.Drawing.Size(145, 13)
        Me.lbl_historico.TabIndex = 28
        Me.lbl_historico.Text = "Histórico de respaldos..."
        '
        'btn_borrar_historial
        '
        Me.btn_borrar_historial.Location = New System.Drawing.Point(543, 76)
        Me.btn_borrar_historial.Name = "btn_borrar_historial"
        Me.btn_borrar_historial.Size = New System.Drawing.Size(142, 22)
        Me.btn_borrar_historial.TabIndex = 29
        Me.btn_borrar_historial.Text = "Borrar historial"
        Me.btn_borrar_historial.UseVisualStyleBackColor = True
        '
        'btn_ayuda
        '
        Me.btn_ayuda.Location = New System.Drawing.Point(371, 486)
        Me.btn_ayuda.Name = "btn_ayuda"
        Me.btn_ayuda.Size = New System.Drawing.Size(143, 23)
        Me.btn_ayuda.TabIndex = 30
        Me.btn_ayuda.Text = "Ayuda"
        Me.btn_ayuda.UseVisualStyleBackColor = True
        '
        'chk_online
        '
        Me.chk_online.AutoSize = True
        Me.chk_online.BackColor = System.Drawing.Color.Transparent
        Me.chk_online.Enabled = False
        Me.chk_online.Location = New System.Drawing.Point(152, 129)
        Me.chk_online.Name = "chk_online"
        Me.chk_online.Size = New System.Drawing.Size(358, 17)
        Me.chk_online.TabIndex = 31
        Me.chk_online.Text = "Adicionalmente elaborar un respaldo CalleLor Online (Subscripción)"
        Me.chk_online.UseVisualStyleBackColor = False
        '
        'lbl_publicidad
        '
        Me.lbl_publicidad.AutoSize = True
        Me.lbl_publicidad.Location = New System.Drawing.Point(21, 9)
        Me.lbl_publicidad.Name = "lbl_publicidad"
        Me.lbl_publicidad.Size = New System.Drawing.Size(684, 13)
        Me.lbl_publicidad.TabIndex = 32
        Me.lbl_publicidad.Text = "www.cydatec.example :: Ing. Juan Pérez :: 0990000000 :: soporte@cydatec.example :: http://www.cydatec.example/CalleLor"
        '
        'chk_impedir_apagar_pc
        '
        Me.chk_impedir_apagar_pc.AutoSize = True
        Me.chk_impedir_apagar_pc.BackColor = System.Drawing.Color.Transparent
        Me.chk_impedir_apagar_pc.Location = New System.Drawing.Point(543, 365)
        Me.chk_impedir_apagar_pc.Name = "chk_impedir_apagar_pc"
        Me.chk_impedir_apagar_pc.Size = New System.Drawing.Size(282, 17)
        Me.chk_impedir_apagar_pc.TabIndex = 33
        Me.chk_impedir_apagar_pc.Text = "Advertir al salir de CalleLor (Inactivo=Sin respaldos)"
        Me.chk_impedir_apagar_pc.UseVisualStyleBackColor = False
        '
        'btn_dns_usuario
        '
        Me.btn_dns_usuario.Location = New System.Drawing.Point(24, 450)
        Me.btn_dns_usuario.Name = "btn_dns_usuario"
        Me.btn_dns_usuario.Size = New System.Drawing.Size(64, 23)
        Me.btn_dns_usuario.TabIndex = 34
        Me.btn_dns_usuario.Text = "DNS Usr"
        Me.btn_dns_usuario.UseVisualStyleBackColor = True
        '
        'btn_dsn_sistema
        '
        Me.btn_dsn_sistema.Location = New System.Drawing.Point(88, 450)
        Me.btn_dsn_sistema.Name = "btn_dsn_sistema"
        Me.btn_dsn_sistema.Size = New System.Drawing.Size(64, 23)
        Me.btn_dsn_sistema.TabIndex = 35
        Me.btn_dsn_sistema.Text = "DNS Sis"
        Me.btn_dsn_sistema.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(280, 450)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(64, 23)
        Me.Button1.TabIndex = 36
        Me.Button1.Text = "Vaciar"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lst_directorios
        '
        Me.lst_directorios.FormattingEnabled = True
        Me.lst_directorios.Location = New System.Drawing.Point(28, 509)
        Me.lst_directorios.Name = "lst_directorios"
        Me.lst_directorios.Size = New System.Drawing.Size(316, 69)
        Me.lst_directorios.TabIndex = 37
        '
        'lbl_directorios
        '
        Me.lbl_directorios.AutoSize = True
        Me.lbl_directorios.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_directorios.Location = New System.Drawing.Point(25, 493)
        Me.lbl_directorios.Name = "lbl_directorios"
        Me.lbl_directorios.Size = New System.Drawing.Size(174, 13)
        Me.lbl_directorios.TabIndex = 38
        Me.lbl_directorios.Text = "4. Directorios con BD Access"
        '
        'btn_anadir_directorio
        '
        Me.btn_anadir_directorio.Location = New System.Drawing.Point(28, 584)
        Me.btn_anadir_directorio.Name = "btn_anadir_directorio"
        Me.btn_anadir_directorio.Size = New System.Drawing.Size(113, 23)
        Me.btn_anadir_directorio.TabIndex = 39
        Me.btn_anadir_directorio.Text = "Añadir directorio"
        Me.btn_anadir_directorio.UseVisualStyleBackColor = True
        '
        'btn_eliminar_directorio
        '
        Me.btn_eliminar_directorio.Location = New System.Drawing.Point(147, 584)
        Me.btn_eliminar_directorio.Name = "btn_eliminar_directorio"
        Me.btn_eliminar_directorio.Size = New System.Drawing.Size(113, 23)
        Me.btn_eliminar_directorio.TabIndex = 40
        Me.btn_eliminar_directorio.Text = "Eliminar Directorio"
        Me.btn_eliminar_directorio.UseVisualStyleBackColor = True
        '
        'btn_startup_windows
        '
        Me.btn_startup_windows.Location = New System.Drawing.Point(543, 388)
        Me.btn_startup_windows.Name = "btn_startup_windows"
        Me.btn_startup_windows.Size = New System.Drawing.Size(282, 22)
        Me.btn_startup_windows.TabIndex = 41
        Me.btn_startup_windows.Text = "Iniciar CalleLor con Windows"
        Me.btn_startup_windows.UseVisualStyleBackColor = True
        '
        'btn_activar
        '
        Me.btn_activar.Location = New System.Drawing.Point(24, 124)
        Me.btn_activar.Name = "btn_activar"
        Me.btn_activar.Size = New System.Drawing.Size(122, 24)
        Me.btn_activar.TabIndex = 42
        Me.btn_activar.Text = "Activar :: Desactivar"
        Me.btn_activar.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(645, 493)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(180, 114)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 43
        Me.PictureBox1.TabStop = False
        '
        'lbl_licencia
        '
        Me.lbl_licencia.AutoSize = True
        Me.lbl_licencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_licencia.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lbl_licencia.Location = New System.Drawing.Point(31, 629)
        Me.lbl_licencia.Name = "lbl_licencia"
        Me.lbl_licencia.Size = New System.Drawing.Size(652, 16)
        Me.lbl_licencia.TabIndex = 44
        Me.lbl_licencia.Text = "CalleLor sin licencia por favor presione el botón Activar para registrar una licencia válida..."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(359, 455)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 13)
        Me.Label2.TabIndex = 45
        Me.Label2.Text = "Clave  SQL (SA)"
        '
        'txt_clave_sql
        '
        Me.txt_clave_sql.Location = New System.Drawing.Point(449, 452)
        Me.txt_clave_sql.Name = "txt_clave_sql"
        Me.txt_clave_sql.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_clave_sql.Size = New System.Drawing.Size(65, 20)
        Me.txt_clave_sql.TabIndex = 46
        '
        'btn_configuracion_ftp
        '
        Me.btn_configuracion_ftp.Location = New System.Drawing.Point(543, 416)
        Me.btn_configuracion_ftp.Name = "btn_configuracion_ftp"
        Me.btn_configuracion_ftp.Size = New System.Drawing.Size(282, 23)
        Me.btn_configuracion_ftp.TabIndex = 47
        Me.btn_configuracion_ftp.Text = "Configuración FTP externa (No de Cydatec)"
        Me.btn_configuracion_ftp.UseVisualStyleBackColor = True
        '
        'btn_apagar_pc
        '
        Me.btn_apagar_pc.BackColor = System.Drawing.Color.Red
        Me.btn_apagar_pc.ForeColor = System.Drawing.Color.White
        Me.btn_apagar_pc.Location = New System.Drawing.Point(371, 594)
        Me.btn_apagar_pc.Name = "btn_apagar_pc"
        Me.btn_apagar_pc.Size = New System.Drawing.Size(143, 23)
        Me.btn_apagar_pc.TabIndex = 48
        Me.btn_apagar_pc.Text = "Apagar PC"
        Me.btn_apagar_pc.UseVisualStyleBackColor = False
        '
        'txt_hora_apagado
        '
        Me.txt_hora_apagado.Enabled = False
        Me.txt_hora_apagado.Location = New System.Drawing.Point(517, 596)
        Me.txt_hora_apagado.Name = "txt_hora_apagado"
        Me.txt_hora_apagado.Size = New System.Drawing.Size(42, 20)
        Me.txt_hora_apagado.TabIndex = 49
        Me.txt_hora_apagado.Text = "22:30"
        '
        'chk_habiltar_apagado
        '
        Me.chk_habiltar_apagado.AutoSize = True
        Me.chk_habiltar_apagado.Location = New System.Drawing.Point(565, 598)
        Me.chk_habiltar_apagado.Name = "chk_habiltar_apagado"
        Me.chk_habiltar_apagado.Size = New System.Drawing.Size(48, 17)
        Me.chk_habiltar_apagado.TabIndex = 50
        Me.chk_habiltar_apagado.Text = "Auto"
        Me.chk_habiltar_apagado.UseVisualStyleBackColor = True
        '
        'Frm_CalleLor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(839, 675)
        Me.Controls.Add(Me.chk_habiltar_apagado)
        Me.Controls.Add(Me.txt_hora_apagado)
        Me.Controls.Add(Me.btn_apagar_pc)
        Me.Controls.Add(Me.btn_configuracion_ftp)
        Me.Controls.Add(Me.txt_clave_sql)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbl_licencia)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btn_activar)
        Me.Controls.Add(Me.btn_startup_windows)
        Me.Controls.Add(Me.btn_eliminar_directorio)
        Me.Controls.Add(Me.btn_anadir_directorio)
        Me.Controls.Add(Me.lbl_directorios)
        Me.Controls.Add(Me.lst_directorios)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btn_dsn_sistema)
        Me.Controls.Add(Me.btn_dns_usuario)
        Me.Controls.Add(Me.chk_impedir_apagar_pc)
        Me.Controls.Add(Me.lbl_publicidad)
        Me.Controls.Add(Me.chk_online)
        Me.Controls.Add(Me.btn_ayuda)
        Me.Controls.Add(Me.btn_borrar_historial)
        Me.Controls.Add(Me.lbl_historico)
        Me.Controls.Add(Me.lst_historico)
        Me.Controls.Add(Me.chk_domingo)
        Me.Controls.Add(Me.chk_sabado)
        Me.Controls.Add(Me.chk_viernes)
        Me.Controls.Add(Me.chk_jueves)
        Me.Controls.Add(Me.chk_miercoles)
        Me.Controls.Add(Me.chk_martes)
        Me.Controls.Add(Me.chk_lunes)
        Me.Controls.Add(Me.lbl_carpeta_escogida)
        Me.Controls.Add(Me.lbl_carpeta)
        Me.Controls.Add(Me.btn_seleccion_carpeta)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btn_cerrar)
        Me.Controls.Add(Me.btn_minimizar)
        Me.Controls.Add(Me.txt_minuto)
        Me.Controls.Add(Me.txt_hora)
        Me.Controls.Add(Me.lbl_minuto)
        Me.Controls.Add(Me.lbl_hora)
        Me.Controls.Add(Me.lbl_hora_y_minuto)
        Me.Controls.Add(Me.lbl_bases)
        Me.Controls.Add(Me.btn_elimina_base)
        Me.Controls.Add(Me.btn_agregar_base)
        Me.Controls.Add(Me.lst_bases)
        Me.Controls.Add(Me.lbl_dias)
        Me.Controls.Add(Me.btn_respaldar_ahora)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Frm_CalleLor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cydatec CalleLor..."
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_respaldar_ahora As System.Windows.Forms.Button
    Friend WithEvents timer_contador As System.Windows.Forms.Timer
    Friend WithEvents lbl_dias As System.Windows.Forms.Label
    Friend WithEvents lst_bases As System.Windows.Forms.ListBox
    Friend WithEvents btn_agregar_base As System.Windows.Forms.Button
    Friend WithEvents btn_elimina_base As System.Windows.Forms.Button
    Friend WithEvents lbl_bases As System.Windows.Forms.Label
    Friend WithEvents lbl_hora_y_minuto As System.Windows.Forms.Label
    Friend WithEvents lbl_hora As System.Windows.Forms.Label
    Friend WithEvents lbl_minuto As System.Windows.Forms.Label
    Friend WithEvents txt_hora As System.Windows.Forms.TextBox
    Friend WithEvents txt_minuto As System.Windows.Forms.TextBox
    Friend WithEvents btn_minimizar As System.Windows.Forms.Button
    Friend WithEvents btn_cerrar As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btn_seleccion_carpeta As System.Windows.Forms.Button
    Friend WithEvents fbd_busca_carpeta As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lbl_carpeta As System.Windows.Forms.Label
    Friend WithEvents lbl_carpeta_escogida As System.Windows.Forms.Label
    Friend WithEvents chk_lunes As System.Windows.Forms.CheckBox
    Friend WithEvents chk_martes As System.Windows.Forms.CheckBox
    Friend WithEvents chk_miercoles As System.Windows.Forms.CheckBox
    Friend WithEvents chk_jueves As System.Windows.Forms.CheckBox
    Friend WithEvents chk_viernes As System.Windows.Forms.CheckBox
    Friend WithEvents chk_sabado As System.Windows.Forms.CheckBox
    Friend WithEvents chk_domingo As System.Windows.Forms.CheckBox
    Friend WithEvents lst_historico As System.Windows.Forms.ListBox
    Friend WithEvents lbl_historico As System.Windows.Forms.Label
    Friend WithEvents btn_borrar_historial As System.Windows.Forms.Button
    Friend WithEvents btn_ayuda As System.Windows.Forms.Button
    Friend WithEvents chk_online As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_publicidad As System.Windows.Forms.Label
    Friend WithEvents chk_impedir_apagar_pc As System.Windows.Forms.CheckBox
    Friend WithEvents btn_dns_usuario As System.Windows.Forms.Button
    Friend WithEvents btn_dsn_sistema As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lst_directorios As System.Windows.Forms.ListBox
    Friend WithEvents lbl_directorios As System.Windows.Forms.Label
    Friend WithEvents btn_anadir_directorio As System.Windows.Forms.Button
    Friend WithEvents btn_eliminar_directorio As System.Windows.Forms.Button
    Friend WithEvents Folder_Browser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btn_startup_windows As System.Windows.Forms.Button
    Friend WithEvents btn_activar As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_licencia As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_clave_sql As System.Windows.Forms.TextBox
    Friend WithEvents btn_configuracion_ftp As System.Windows.Forms.Button
    Friend WithEvents btn_apagar_pc As System.Windows.Forms.Button
    Friend WithEvents txt_hora_apagado As System.Windows.Forms.TextBox
    Friend WithEvents chk_habiltar_apagado As System.Windows.Forms.CheckBox

End Class
