Partial Class frmMDIGeneral
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMDIGeneral))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.menuArchivo = New System.Windows.Forms.ToolStripMenuItem
        Me.menuNuevo = New System.Windows.Forms.ToolStripMenuItem
        Me.menuAbrir = New System.Windows.Forms.ToolStripMenuItem
        Me.menuGuardar = New System.Windows.Forms.ToolStripMenuItem
        Me.menuRecientes = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.GuardarComoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.menuSalir = New System.Windows.Forms.ToolStripMenuItem
        Me.menuEditar = New System.Windows.Forms.ToolStripMenuItem
        Me.menuCopiar = New System.Windows.Forms.ToolStripMenuItem
        Me.menuCortar = New System.Windows.Forms.ToolStripMenuItem
        Me.menuPegar = New System.Windows.Forms.ToolStripMenuItem
        Me.EquiposToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuDetalle = New System.Windows.Forms.ToolStripMenuItem
        Me.menuDashboard = New System.Windows.Forms.ToolStripMenuItem
        Me.menuDashboardFunción = New System.Windows.Forms.ToolStripMenuItem
        Me.menuMonitor1 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuMonitorShift = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.menuEnviarConfig = New System.Windows.Forms.ToolStripMenuItem
        Me.menuObtenerConfig = New System.Windows.Forms.ToolStripMenuItem
        Me.menuEnviarArchivo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.menuFirmware = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.menuGenSignal = New System.Windows.Forms.ToolStripMenuItem
        Me.menuConfig = New System.Windows.Forms.ToolStripMenuItem
        Me.menuEntradas = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuGPS = New System.Windows.Forms.ToolStripMenuItem
        Me.menuCANBus = New System.Windows.Forms.ToolStripMenuItem
        Me.menuAlarmas = New System.Windows.Forms.ToolStripMenuItem
        Me.manuCalendario = New System.Windows.Forms.ToolStripMenuItem
        Me.manuContadores = New System.Windows.Forms.ToolStripMenuItem
        Me.menuEventos = New System.Windows.Forms.ToolStripMenuItem
        Me.manuScoring = New System.Windows.Forms.ToolStripMenuItem
        Me.menuDiagnóstico = New System.Windows.Forms.ToolStripMenuItem
        Me.menuOBD2 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuPaddleShif = New System.Windows.Forms.ToolStripMenuItem
        Me.menuGear = New System.Windows.Forms.ToolStripMenuItem
        Me.menuShiftUP = New System.Windows.Forms.ToolStripMenuItem
        Me.menuShiftDOWN = New System.Windows.Forms.ToolStripMenuItem
        Me.menuShiftNEUTRAL = New System.Windows.Forms.ToolStripMenuItem
        Me.menuShiftREVERSE = New System.Windows.Forms.ToolStripMenuItem
        Me.menuPanelControl = New System.Windows.Forms.ToolStripMenuItem
        Me.menuTaldavoVALBEZA = New System.Windows.Forms.ToolStripMenuItem
        Me.menuAlarmas2 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuCalendario2 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuContadores2 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuScoring2 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuShitVALBEZA = New System.Windows.Forms.ToolStripMenuItem
        Me.menuPaddleShift2 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuGear2 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuUPShift2 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuDownShift2 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuNeutralShift2 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuReverseShift2 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuAvanzado = New System.Windows.Forms.ToolStripMenuItem
        Me.manuEventos = New System.Windows.Forms.ToolStripMenuItem
        Me.manuControl = New System.Windows.Forms.ToolStripMenuItem
        Me.AdDashToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuAdquisicion = New System.Windows.Forms.ToolStripMenuItem
        Me.menuArchivos = New System.Windows.Forms.ToolStripMenuItem
        Me.menuCanales = New System.Windows.Forms.ToolStripMenuItem
        Me.menuAdministracion = New System.Windows.Forms.ToolStripMenuItem
        Me.menuLogin = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.menuUsuarios = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.menuUnidades = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.menuPropiedades = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator
        Me.menuFuncionalidades = New System.Windows.Forms.ToolStripMenuItem
        Me.menuMonitor = New System.Windows.Forms.ToolStripMenuItem
        Me.menuMinimizar = New System.Windows.Forms.ToolStripMenuItem
        Me.menuCerrar = New System.Windows.Forms.ToolStripMenuItem
        Me.menuVisorEventos = New System.Windows.Forms.ToolStripMenuItem
        Me.menuAyuda = New System.Windows.Forms.ToolStripMenuItem
        Me.menuAcerca = New System.Windows.Forms.ToolStripMenuItem
        Me.ssGeneral = New System.Windows.Forms.StatusStrip
        Me.tsslgral = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsslProgreso = New System.Windows.Forms.ToolStripProgressBar
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsslModo = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblObtenido = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsslDispositivo = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblUser = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblNroSerie = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblmem = New System.Windows.Forms.ToolStripStatusLabel
        Me.ofdAbrir = New System.Windows.Forms.OpenFileDialog
        Me.sfdGuardar = New System.Windows.Forms.SaveFileDialog
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.estado = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.btnNuevo = New System.Windows.Forms.ToolStripButton
        Me.btnAbrir = New System.Windows.Forms.ToolStripButton
        Me.btnGuardar = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btndetalle = New System.Windows.Forms.ToolStripButton
        Me.btnMonitor = New System.Windows.Forms.ToolStripButton
        Me.btnMonitorShift = New System.Windows.Forms.ToolStripButton
        Me.btnDashboard = New System.Windows.Forms.ToolStripButton
        Me.btnDashboardFuncion = New System.Windows.Forms.ToolStripButton
        Me.btnEnviar = New System.Windows.Forms.ToolStripButton
        Me.btnObtener = New System.Windows.Forms.ToolStripButton
        Me.btnfirmware = New System.Windows.Forms.ToolStripButton
        Me.btnGenSignal = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnEntradasSalidas = New System.Windows.Forms.ToolStripButton
        Me.btnGps = New System.Windows.Forms.ToolStripButton
        Me.btnCanBus = New System.Windows.Forms.ToolStripButton
        Me.btnAlarma = New System.Windows.Forms.ToolStripButton
        Me.btnCalendario = New System.Windows.Forms.ToolStripButton
        Me.btnContadores = New System.Windows.Forms.ToolStripButton
        Me.btnEventosConf = New System.Windows.Forms.ToolStripButton
        Me.btnScoring = New System.Windows.Forms.ToolStripButton
        Me.btnDiagnostico = New System.Windows.Forms.ToolStripButton
        Me.BtnOBD2 = New System.Windows.Forms.ToolStripButton
        Me.btnPaddleShift = New System.Windows.Forms.ToolStripButton
        Me.btnGear = New System.Windows.Forms.ToolStripButton
        Me.btnShiftUp = New System.Windows.Forms.ToolStripButton
        Me.btnShiftDown = New System.Windows.Forms.ToolStripButton
        Me.btnShiftNeutral = New System.Windows.Forms.ToolStripButton
        Me.btnShiftReverse = New System.Windows.Forms.ToolStripButton
        Me.btnPanelControl = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.btnAlarmas2 = New System.Windows.Forms.ToolStripButton
        Me.btnCalendario2 = New System.Windows.Forms.ToolStripButton
        Me.btnContadores2 = New System.Windows.Forms.ToolStripButton
        Me.btnScoring2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.btnPaddleShift2 = New System.Windows.Forms.ToolStripButton
        Me.btnGear2 = New System.Windows.Forms.ToolStripButton
        Me.btnShiftUp2 = New System.Windows.Forms.ToolStripButton
        Me.btnShiftDown2 = New System.Windows.Forms.ToolStripButton
        Me.btnShiftNeutral2 = New System.Windows.Forms.ToolStripButton
        Me.btnShiftReverse2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btneventos_avan = New System.Windows.Forms.ToolStripButton
        Me.btncontrol = New System.Windows.Forms.ToolStripButton
        Me.btnunidades = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.btnarchivos = New System.Windows.Forms.ToolStripButton
        Me.btncanales = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.btnLogin = New System.Windows.Forms.ToolStripButton
        Me.btnusuarios = New System.Windows.Forms.ToolStripButton
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.TimerAcceso = New System.Windows.Forms.Timer(Me.components)
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.btnEnviarFile = New System.Windows.Forms.ToolStripButton
        Me.MenuStrip1.SuspendLayout()
        Me.ssGeneral.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuArchivo, Me.menuEditar, Me.EquiposToolStripMenuItem, Me.menuConfig, Me.menuTaldavoVALBEZA, Me.menuShitVALBEZA, Me.menuAvanzado, Me.menuAdquisicion, Me.menuAdministracion, Me.menuMonitor, Me.menuAyuda, Me.menuAcerca})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1126, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'menuArchivo
        '
        Me.menuArchivo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuNuevo, Me.menuAbrir, Me.menuGuardar, Me.menuRecientes, Me.ToolStripMenuItem4, Me.GuardarComoToolStripMenuItem, Me.ToolStripMenuItem3, Me.menuSalir})
        Me.menuArchivo.Name = "menuArchivo"
        Me.menuArchivo.RightToLeftAutoMirrorImage = True
        Me.menuArchivo.Size = New System.Drawing.Size(60, 20)
        Me.menuArchivo.Text = "&Archivo"
        '
        'menuNuevo
        '
        Me.menuNuevo.Image = My.Resources.Resources.document
        Me.menuNuevo.Name = "menuNuevo"
        Me.menuNuevo.Size = New System.Drawing.Size(164, 22)
        Me.menuNuevo.Text = "&Nuevo"
        '
        'menuAbrir
        '
        Me.menuAbrir.Image = My.Resources.Resources.file
        Me.menuAbrir.Name = "menuAbrir"
        Me.menuAbrir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.menuAbrir.Size = New System.Drawing.Size(164, 22)
        Me.menuAbrir.Text = "A&brir"
        '
        'menuGuardar
        '
        Me.menuGuardar.Image = My.Resources.Resources.diskette
        Me.menuGuardar.Name = "menuGuardar"
        Me.menuGuardar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.menuGuardar.Size = New System.Drawing.Size(164, 22)
        Me.menuGuardar.Text = "&Guardar ..."
        '
        'menuRecientes
        '
        Me.menuRecientes.Name = "menuRecientes"
        Me.menuRecientes.Size = New System.Drawing.Size(164, 22)
        Me.menuRecientes.Text = "Recientes"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(161, 6)
        '
        'GuardarComoToolStripMenuItem
        '
        Me.GuardarComoToolStripMenuItem.Name = "GuardarComoToolStripMenuItem"
        Me.GuardarComoToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.GuardarComoToolStripMenuItem.Text = "Guardar &Como ..."
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(161, 6)
        '
        'menuSalir
        '
        Me.menuSalir.Image = My.Resources.Resources.close
        Me.menuSalir.Name = "menuSalir"
        Me.menuSalir.Size = New System.Drawing.Size(164, 22)
        Me.menuSalir.Text = "&Salir"
        '
        'menuEditar
        '
        Me.menuEditar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuCopiar, Me.menuCortar, Me.menuPegar})
        Me.menuEditar.Name = "menuEditar"
        Me.menuEditar.Size = New System.Drawing.Size(49, 20)
        Me.menuEditar.Text = "E&ditar"
        Me.menuEditar.Visible = False
        '
        'menuCopiar
        '
        Me.menuCopiar.Image = My.Resources.Resources.copy
        Me.menuCopiar.Name = "menuCopiar"
        Me.menuCopiar.Size = New System.Drawing.Size(109, 22)
        Me.menuCopiar.Text = "Copiar"
        '
        'menuCortar
        '
        Me.menuCortar.Image = My.Resources.Resources.scissors
        Me.menuCortar.Name = "menuCortar"
        Me.menuCortar.Size = New System.Drawing.Size(109, 22)
        Me.menuCortar.Text = "Cortar"
        '
        'menuPegar
        '
        Me.menuPegar.Image = My.Resources.Resources.paste
        Me.menuPegar.Name = "menuPegar"
        Me.menuPegar.Size = New System.Drawing.Size(109, 22)
        Me.menuPegar.Text = "Pegar"
        '
        'EquiposToolStripMenuItem
        '
        Me.EquiposToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuDetalle, Me.menuDashboard, Me.menuDashboardFunción, Me.menuMonitor1, Me.menuMonitorShift, Me.ToolStripMenuItem1, Me.menuEnviarConfig, Me.menuObtenerConfig, Me.menuEnviarArchivo, Me.ToolStripMenuItem6, Me.menuFirmware, Me.ToolStripMenuItem5, Me.menuGenSignal})
        Me.EquiposToolStripMenuItem.Name = "EquiposToolStripMenuItem"
        Me.EquiposToolStripMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.EquiposToolStripMenuItem.Text = "E&quipo"
        '
        'menuDetalle
        '
        Me.menuDetalle.Image = My.Resources.Resources.notepad1
        Me.menuDetalle.Name = "menuDetalle"
        Me.menuDetalle.Size = New System.Drawing.Size(194, 22)
        Me.menuDetalle.Text = "&Detalle"
        '
        'menuDashboard
        '
        Me.menuDashboard.Image = My.Resources.Resources.eye
        Me.menuDashboard.Name = "menuDashboard"
        Me.menuDashboard.Size = New System.Drawing.Size(194, 22)
        Me.menuDashboard.Text = "D&ashboard"
        '
        'menuDashboardFunción
        '
        Me.menuDashboardFunción.Image = My.Resources.Resources.eye_red
        Me.menuDashboardFunción.Name = "menuDashboardFunción"
        Me.menuDashboardFunción.Size = New System.Drawing.Size(194, 22)
        Me.menuDashboardFunción.Text = "Dashboard Función"
        '
        'menuMonitor1
        '
        Me.menuMonitor1.Image = My.Resources.Resources.monitor
        Me.menuMonitor1.Name = "menuMonitor1"
        Me.menuMonitor1.Size = New System.Drawing.Size(194, 22)
        Me.menuMonitor1.Text = "&Monitor"
        '
        'menuMonitorShift
        '
        Me.menuMonitorShift.Image = My.Resources.Resources.monitor_shift
        Me.menuMonitorShift.Name = "menuMonitorShift"
        Me.menuMonitorShift.Size = New System.Drawing.Size(194, 22)
        Me.menuMonitorShift.Text = "Monitor Shift"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(191, 6)
        '
        'menuEnviarConfig
        '
        Me.menuEnviarConfig.Image = My.Resources.Resources.enviar
        Me.menuEnviarConfig.Name = "menuEnviarConfig"
        Me.menuEnviarConfig.Size = New System.Drawing.Size(194, 22)
        Me.menuEnviarConfig.Text = "E&nviar configuración"
        '
        'menuObtenerConfig
        '
        Me.menuObtenerConfig.Image = My.Resources.Resources.obtener
        Me.menuObtenerConfig.Name = "menuObtenerConfig"
        Me.menuObtenerConfig.Size = New System.Drawing.Size(194, 22)
        Me.menuObtenerConfig.Text = "&Obtener configuración"
        '
        'menuEnviarArchivo
        '
        Me.menuEnviarArchivo.Image = CType(resources.GetObject("menuEnviarArchivo.Image"), System.Drawing.Image)
        Me.menuEnviarArchivo.Name = "menuEnviarArchivo"
        Me.menuEnviarArchivo.Size = New System.Drawing.Size(194, 22)
        Me.menuEnviarArchivo.Text = "Enviar Archivo"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(191, 6)
        '
        'menuFirmware
        '
        Me.menuFirmware.Image = My.Resources.Resources.usb
        Me.menuFirmware.Name = "menuFirmware"
        Me.menuFirmware.Size = New System.Drawing.Size(194, 22)
        Me.menuFirmware.Text = "&Firmware"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(191, 6)
        '
        'menuGenSignal
        '
        Me.menuGenSignal.Image = My.Resources.Resources.g_mano_23x23
        Me.menuGenSignal.Name = "menuGenSignal"
        Me.menuGenSignal.Size = New System.Drawing.Size(194, 22)
        Me.menuGenSignal.Text = "Generador de Señal"
        '
        'menuConfig
        '
        Me.menuConfig.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuEntradas, Me.MenuGPS, Me.menuCANBus, Me.menuAlarmas, Me.manuCalendario, Me.manuContadores, Me.menuEventos, Me.manuScoring, Me.menuDiagnóstico, Me.menuOBD2, Me.menuPaddleShif, Me.menuGear, Me.menuShiftUP, Me.menuShiftDOWN, Me.menuShiftNEUTRAL, Me.menuShiftREVERSE, Me.menuPanelControl})
        Me.menuConfig.Name = "menuConfig"
        Me.menuConfig.Size = New System.Drawing.Size(95, 20)
        Me.menuConfig.Text = "&Configuración"
        '
        'menuEntradas
        '
        Me.menuEntradas.Image = My.Resources.Resources.entrada_salida
        Me.menuEntradas.Name = "menuEntradas"
        Me.menuEntradas.Size = New System.Drawing.Size(166, 22)
        Me.menuEntradas.Text = "&Entradas / Salidas"
        '
        'MenuGPS
        '
        Me.MenuGPS.Image = My.Resources.Resources.location
        Me.MenuGPS.Name = "MenuGPS"
        Me.MenuGPS.Size = New System.Drawing.Size(166, 22)
        Me.MenuGPS.Text = "&GPS"
        '
        'menuCANBus
        '
        Me.menuCANBus.Image = My.Resources.Resources.canbus
        Me.menuCANBus.Name = "menuCANBus"
        Me.menuCANBus.Size = New System.Drawing.Size(166, 22)
        Me.menuCANBus.Text = "CAN &Bus"
        '
        'menuAlarmas
        '
        Me.menuAlarmas.Image = My.Resources.Resources.alarm
        Me.menuAlarmas.Name = "menuAlarmas"
        Me.menuAlarmas.Size = New System.Drawing.Size(166, 22)
        Me.menuAlarmas.Text = "&Alarmas"
        '
        'manuCalendario
        '
        Me.manuCalendario.Image = My.Resources.Resources.calendar
        Me.manuCalendario.Name = "manuCalendario"
        Me.manuCalendario.Size = New System.Drawing.Size(166, 22)
        Me.manuCalendario.Text = "&Calendario"
        '
        'manuContadores
        '
        Me.manuContadores.Image = My.Resources.Resources.calculator
        Me.manuContadores.Name = "manuContadores"
        Me.manuContadores.Size = New System.Drawing.Size(166, 22)
        Me.manuContadores.Text = "C&ontadores"
        '
        'menuEventos
        '
        Me.menuEventos.Image = My.Resources.Resources.spreadsheet
        Me.menuEventos.Name = "menuEventos"
        Me.menuEventos.Size = New System.Drawing.Size(166, 22)
        Me.menuEventos.Text = "E&ventos"
        '
        'manuScoring
        '
        Me.manuScoring.Image = My.Resources.Resources.scoring
        Me.manuScoring.Name = "manuScoring"
        Me.manuScoring.Size = New System.Drawing.Size(166, 22)
        Me.manuScoring.Text = "&Scoring"
        '
        'menuDiagnóstico
        '
        Me.menuDiagnóstico.Image = My.Resources.Resources.checkmark
        Me.menuDiagnóstico.Name = "menuDiagnóstico"
        Me.menuDiagnóstico.Size = New System.Drawing.Size(166, 22)
        Me.menuDiagnóstico.Text = "&Diagnóstico"
        '
        'menuOBD2
        '
        Me.menuOBD2.Image = My.Resources.Resources.OBD2
        Me.menuOBD2.Name = "menuOBD2"
        Me.menuOBD2.Size = New System.Drawing.Size(166, 22)
        Me.menuOBD2.Text = "OBD2"
        '
        'menuPaddleShif
        '
        Me.menuPaddleShif.Image = My.Resources.Resources.PaddleShift
        Me.menuPaddleShif.Name = "menuPaddleShif"
        Me.menuPaddleShif.Size = New System.Drawing.Size(166, 22)
        Me.menuPaddleShif.Text = "PaddleShift"
        '
        'menuGear
        '
        Me.menuGear.Image = My.Resources.Resources.gear_shift
        Me.menuGear.Name = "menuGear"
        Me.menuGear.Size = New System.Drawing.Size(166, 22)
        Me.menuGear.Text = "Gear"
        '
        'menuShiftUP
        '
        Me.menuShiftUP.Image = My.Resources.Resources.Shifts_up
        Me.menuShiftUP.Name = "menuShiftUP"
        Me.menuShiftUP.Size = New System.Drawing.Size(166, 22)
        Me.menuShiftUP.Text = "UP Shift"
        '
        'menuShiftDOWN
        '
        Me.menuShiftDOWN.Image = My.Resources.Resources.Shifts_down
        Me.menuShiftDOWN.Name = "menuShiftDOWN"
        Me.menuShiftDOWN.Size = New System.Drawing.Size(166, 22)
        Me.menuShiftDOWN.Text = "DOWN Shift"
        '
        'menuShiftNEUTRAL
        '
        Me.menuShiftNEUTRAL.Image = My.Resources.Resources.Shifts_neutral
        Me.menuShiftNEUTRAL.Name = "menuShiftNEUTRAL"
        Me.menuShiftNEUTRAL.Size = New System.Drawing.Size(166, 22)
        Me.menuShiftNEUTRAL.Text = "NEUTRAL Shift"
        '
        'menuShiftREVERSE
        '
        Me.menuShiftREVERSE.Image = My.Resources.Resources.Shifts_reverse
        Me.menuShiftREVERSE.Name = "menuShiftREVERSE"
        Me.menuShiftREVERSE.Size = New System.Drawing.Size(166, 22)
        Me.menuShiftREVERSE.Text = "REVERSE Shift"
        '
        'menuPanelControl
        '
        Me.menuPanelControl.Image = My.Resources.Resources.control
        Me.menuPanelControl.Name = "menuPanelControl"
        Me.menuPanelControl.Size = New System.Drawing.Size(166, 22)
        Me.menuPanelControl.Text = "Panel Control"
        '
        'menuTaldavoVALBEZA
        '
        Me.menuTaldavoVALBEZA.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuAlarmas2, Me.menuCalendario2, Me.menuContadores2, Me.menuScoring2})
        Me.menuTaldavoVALBEZA.Name = "menuTaldavoVALBEZA"
        Me.menuTaldavoVALBEZA.Size = New System.Drawing.Size(53, 20)
        Me.menuTaldavoVALBEZA.Text = "&Taldavo"
        Me.menuTaldavoVALBEZA.Visible = False
        '
        'menuAlarmas2
        '
        Me.menuAlarmas2.Image = My.Resources.Resources.alarm
        Me.menuAlarmas2.Name = "menuAlarmas2"
        Me.menuAlarmas2.Size = New System.Drawing.Size(135, 22)
        Me.menuAlarmas2.Text = "&Alarmas"
        '
        'menuCalendario2
        '
        Me.menuCalendario2.Image = My.Resources.Resources.calendar
        Me.menuCalendario2.Name = "menuCalendario2"
        Me.menuCalendario2.Size = New System.Drawing.Size(135, 22)
        Me.menuCalendario2.Text = "Calendario"
        '
        'menuContadores2
        '
        Me.menuContadores2.Image = My.Resources.Resources.calculator
        Me.menuContadores2.Name = "menuContadores2"
        Me.menuContadores2.Size = New System.Drawing.Size(135, 22)
        Me.menuContadores2.Text = "C&ontadores"
        '
        'menuScoring2
        '
        Me.menuScoring2.Image = My.Resources.Resources.scoring
        Me.menuScoring2.Name = "menuScoring2"
        Me.menuScoring2.Size = New System.Drawing.Size(135, 22)
        Me.menuScoring2.Text = "&Scoring"
        '
        'menuShitVALBEZA
        '
        Me.menuShitVALBEZA.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuPaddleShift2, Me.menuGear2, Me.menuUPShift2, Me.menuDownShift2, Me.menuNeutralShift2, Me.menuReverseShift2})
        Me.menuShitVALBEZA.Name = "menuShitVALBEZA"
        Me.menuShitVALBEZA.Size = New System.Drawing.Size(43, 20)
        Me.menuShitVALBEZA.Text = "&Shift"
        Me.menuShitVALBEZA.Visible = False
        '
        'menuPaddleShift2
        '
        Me.menuPaddleShift2.Image = My.Resources.Resources.PaddleShift
        Me.menuPaddleShift2.Name = "menuPaddleShift2"
        Me.menuPaddleShift2.Size = New System.Drawing.Size(141, 22)
        Me.menuPaddleShift2.Text = "Pa&ddle Shift"
        '
        'menuGear2
        '
        Me.menuGear2.Image = My.Resources.Resources.gear_shift
        Me.menuGear2.Name = "menuGear2"
        Me.menuGear2.Size = New System.Drawing.Size(141, 22)
        Me.menuGear2.Text = "&Gear"
        '
        'menuUPShift2
        '
        Me.menuUPShift2.Image = My.Resources.Resources.Shifts_up
        Me.menuUPShift2.Name = "menuUPShift2"
        Me.menuUPShift2.Size = New System.Drawing.Size(141, 22)
        Me.menuUPShift2.Text = "&UP Shift"
        '
        'menuDownShift2
        '
        Me.menuDownShift2.Image = My.Resources.Resources.Shifts_down
        Me.menuDownShift2.Name = "menuDownShift2"
        Me.menuDownShift2.Size = New System.Drawing.Size(141, 22)
        Me.menuDownShift2.Text = "&Down Shift"
        '
        'menuNeutralShift2
        '
        Me.menuNeutralShift2.Image = My.Resources.Resources.Shifts_neutral
        Me.menuNeutralShift2.Name = "menuNeutralShift2"
        Me.menuNeutralShift2.Size = New System.Drawing.Size(141, 22)
        Me.menuNeutralShift2.Text = "&Neutral Shift"
        '
        'menuReverseShift2
        '
        Me.menuReverseShift2.Image = My.Resources.Resources.Shifts_reverse
        Me.menuReverseShift2.Name = "menuReverseShift2"
        Me.menuReverseShift2.Size = New System.Drawing.Size(141, 22)
        Me.menuReverseShift2.Text = "&Reverse Shift"
        '
        'menuAvanzado
        '
        Me.menuAvanzado.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.manuEventos, Me.manuControl, Me.AdDashToolStripMenuItem})
        Me.menuAvanzado.Name = "menuAvanzado"
        Me.menuAvanzado.Size = New System.Drawing.Size(71, 20)
        Me.menuAvanzado.Text = "A&vanzado"
        '
        'manuEventos
        '
        Me.manuEventos.Image = My.Resources.Resources.spreadsheet2
        Me.manuEventos.Name = "manuEventos"
        Me.manuEventos.Size = New System.Drawing.Size(115, 22)
        Me.manuEventos.Text = "&Eventos"
        '
        'manuControl
        '
        Me.manuControl.Image = My.Resources.Resources.game_control
        Me.manuControl.Name = "manuControl"
        Me.manuControl.Size = New System.Drawing.Size(115, 22)
        Me.manuControl.Text = "&Control"
        '
        'AdDashToolStripMenuItem
        '
        Me.AdDashToolStripMenuItem.Image = My.Resources.Resources.ad_dash
        Me.AdDashToolStripMenuItem.Name = "AdDashToolStripMenuItem"
        Me.AdDashToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.AdDashToolStripMenuItem.Text = "AdDash"
        Me.AdDashToolStripMenuItem.Visible = False
        '
        'menuAdquisicion
        '
        Me.menuAdquisicion.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuArchivos, Me.menuCanales})
        Me.menuAdquisicion.Name = "menuAdquisicion"
        Me.menuAdquisicion.Size = New System.Drawing.Size(82, 20)
        Me.menuAdquisicion.Text = "A&dquisición"
        '
        'menuArchivos
        '
        Me.menuArchivos.Image = My.Resources.Resources.archivos
        Me.menuArchivos.Name = "menuArchivos"
        Me.menuArchivos.Size = New System.Drawing.Size(120, 22)
        Me.menuArchivos.Text = "&Archivos"
        '
        'menuCanales
        '
        Me.menuCanales.Image = My.Resources.Resources.dial
        Me.menuCanales.Name = "menuCanales"
        Me.menuCanales.Size = New System.Drawing.Size(120, 22)
        Me.menuCanales.Text = "&Canales"
        '
        'menuAdministracion
        '
        Me.menuAdministracion.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuLogin, Me.ToolStripMenuItem2, Me.menuUsuarios, Me.ToolStripMenuItem7, Me.menuUnidades, Me.ToolStripMenuItem8, Me.menuPropiedades, Me.ToolStripMenuItem9, Me.menuFuncionalidades})
        Me.menuAdministracion.Name = "menuAdministracion"
        Me.menuAdministracion.Size = New System.Drawing.Size(100, 20)
        Me.menuAdministracion.Text = "Ad&ministración"
        '
        'menuLogin
        '
        Me.menuLogin.Image = My.Resources.Resources.users
        Me.menuLogin.Name = "menuLogin"
        Me.menuLogin.Size = New System.Drawing.Size(160, 22)
        Me.menuLogin.Text = "&Login"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(157, 6)
        '
        'menuUsuarios
        '
        Me.menuUsuarios.Image = My.Resources.Resources.group
        Me.menuUsuarios.Name = "menuUsuarios"
        Me.menuUsuarios.Size = New System.Drawing.Size(160, 22)
        Me.menuUsuarios.Text = "&Usuarios"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(157, 6)
        '
        'menuUnidades
        '
        Me.menuUnidades.Image = My.Resources.Resources.gear
        Me.menuUnidades.Name = "menuUnidades"
        Me.menuUnidades.Size = New System.Drawing.Size(160, 22)
        Me.menuUnidades.Text = "U&nidades"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(157, 6)
        '
        'menuPropiedades
        '
        Me.menuPropiedades.Image = My.Resources.Resources.propiedad
        Me.menuPropiedades.Name = "menuPropiedades"
        Me.menuPropiedades.Size = New System.Drawing.Size(160, 22)
        Me.menuPropiedades.Text = "&Propiedades"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(157, 6)
        '
        'menuFuncionalidades
        '
        Me.menuFuncionalidades.Image = My.Resources.Resources.key
        Me.menuFuncionalidades.Name = "menuFuncionalidades"
        Me.menuFuncionalidades.Size = New System.Drawing.Size(160, 22)
        Me.menuFuncionalidades.Text = "&Funcionalidades"
        '
        'menuMonitor
        '
        Me.menuMonitor.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuMinimizar, Me.menuCerrar, Me.menuVisorEventos})
        Me.menuMonitor.Name = "menuMonitor"
        Me.menuMonitor.Size = New System.Drawing.Size(67, 20)
        Me.menuMonitor.Text = "&Ventanas"
        '
        'menuMinimizar
        '
        Me.menuMinimizar.Image = My.Resources.Resources.winmini
        Me.menuMinimizar.Name = "menuMinimizar"
        Me.menuMinimizar.Size = New System.Drawing.Size(159, 22)
        Me.menuMinimizar.Text = "&Minimizar todas"
        '
        'menuCerrar
        '
        Me.menuCerrar.Image = My.Resources.Resources.winclose
        Me.menuCerrar.Name = "menuCerrar"
        Me.menuCerrar.Size = New System.Drawing.Size(159, 22)
        Me.menuCerrar.Text = "&Cerrar todas"
        '
        'menuVisorEventos
        '
        Me.menuVisorEventos.Name = "menuVisorEventos"
        Me.menuVisorEventos.Size = New System.Drawing.Size(159, 22)
        Me.menuVisorEventos.Text = "Visor Eventos"
        Me.menuVisorEventos.Visible = False
        '
        'menuAyuda
        '
        Me.menuAyuda.Name = "menuAyuda"
        Me.menuAyuda.Size = New System.Drawing.Size(53, 20)
        Me.menuAyuda.Text = "A&yuda"
        '
        'menuAcerca
        '
        Me.menuAcerca.Name = "menuAcerca"
        Me.menuAcerca.Size = New System.Drawing.Size(83, 20)
        Me.menuAcerca.Text = "Acerca &de ..."
        '
        'ssGeneral
        '
        Me.ssGeneral.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslgral, Me.ToolStripStatusLabel2, Me.tsslProgreso, Me.ToolStripStatusLabel1, Me.tsslModo, Me.lblObtenido, Me.tsslDispositivo, Me.lblUser, Me.lblNroSerie, Me.lblmem})
        Me.ssGeneral.Location = New System.Drawing.Point(0, 448)
        Me.ssGeneral.Name = "ssGeneral"
        Me.ssGeneral.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ssGeneral.Size = New System.Drawing.Size(1126, 22)
        Me.ssGeneral.TabIndex = 3
        Me.ssGeneral.Visible = False
        '
        'tsslgral
        '
        Me.tsslgral.Name = "tsslgral"
        Me.tsslgral.Size = New System.Drawing.Size(451, 17)
        Me.tsslgral.Spring = True
        Me.tsslgral.Text = "Acción:"
        Me.tsslgral.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(72, 17)
        Me.ToolStripStatusLabel2.Text = "|    Progreso:"
        '
        'tsslProgreso
        '
        Me.tsslProgreso.Name = "tsslProgreso"
        Me.tsslProgreso.Size = New System.Drawing.Size(100, 16)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(19, 17)
        Me.ToolStripStatusLabel1.Text = "   |"
        '
        'tsslModo
        '
        Me.tsslModo.Name = "tsslModo"
        Me.tsslModo.Size = New System.Drawing.Size(63, 17)
        Me.tsslModo.Text = "   Modo:   |"
        '
        'lblObtenido
        '
        Me.lblObtenido.Name = "lblObtenido"
        Me.lblObtenido.Size = New System.Drawing.Size(70, 17)
        Me.lblObtenido.Text = "lblObtenido"
        '
        'tsslDispositivo
        '
        Me.tsslDispositivo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsslDispositivo.Name = "tsslDispositivo"
        Me.tsslDispositivo.Size = New System.Drawing.Size(89, 17)
        Me.tsslDispositivo.Text = "   Dispositivo:   |"
        '
        'lblUser
        '
        Me.lblUser.Image = My.Resources.Resources.users
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(87, 17)
        Me.lblUser.Text = "   Usuario:   |"
        '
        'lblNroSerie
        '
        Me.lblNroSerie.Name = "lblNroSerie"
        Me.lblNroSerie.Size = New System.Drawing.Size(79, 17)
        Me.lblNroSerie.Text = "   Nro Serie:   |"
        '
        'lblmem
        '
        Me.lblmem.Name = "lblmem"
        Me.lblmem.Size = New System.Drawing.Size(79, 17)
        Me.lblmem.Text = "   Memoria:   |"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.estado})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 448)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1126, 22)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        Me.StatusStrip1.Visible = False
        '
        'estado
        '
        Me.estado.Name = "estado"
        Me.estado.Size = New System.Drawing.Size(42, 17)
        Me.estado.Text = "Estado"
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(1126, 2)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(1126, 27)
        Me.ToolStripContainer1.TabIndex = 10
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip2)
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip2.GripMargin = New System.Windows.Forms.Padding(0)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuevo, Me.btnAbrir, Me.btnGuardar, Me.ToolStripSeparator3, Me.btndetalle, Me.btnMonitor, Me.btnMonitorShift, Me.btnDashboard, Me.btnDashboardFuncion, Me.btnEnviar, Me.btnObtener, Me.btnEnviarFile, Me.btnfirmware, Me.btnGenSignal, Me.ToolStripSeparator2, Me.btnEntradasSalidas, Me.btnGps, Me.btnCanBus, Me.btnAlarma, Me.btnCalendario, Me.btnContadores, Me.btnEventosConf, Me.btnScoring, Me.btnDiagnostico, Me.BtnOBD2, Me.btnPaddleShift, Me.btnGear, Me.btnShiftUp, Me.btnShiftDown, Me.btnShiftNeutral, Me.btnShiftReverse, Me.btnPanelControl, Me.ToolStripSeparator6, Me.btnAlarmas2, Me.btnCalendario2, Me.btnContadores2, Me.btnScoring2, Me.ToolStripSeparator7, Me.btnPaddleShift2, Me.btnGear2, Me.btnShiftUp2, Me.btnShiftDown2, Me.btnShiftNeutral2, Me.btnShiftReverse2, Me.ToolStripSeparator1, Me.btneventos_avan, Me.btncontrol, Me.btnunidades, Me.ToolStripSeparator5, Me.btnarchivos, Me.btncanales, Me.ToolStripSeparator4, Me.btnLogin, Me.btnusuarios})
        Me.ToolStrip2.Location = New System.Drawing.Point(3, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(1123, 25)
        Me.ToolStrip2.TabIndex = 10
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'btnNuevo
        '
        Me.btnNuevo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNuevo.Image = My.Resources.Resources.document1
        Me.btnNuevo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNuevo.Name = "btnNuevo"
        Me.btnNuevo.Size = New System.Drawing.Size(23, 22)
        Me.btnNuevo.Text = "Nuevo"
        '
        'btnAbrir
        '
        Me.btnAbrir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAbrir.Image = My.Resources.Resources.abrir
        Me.btnAbrir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAbrir.Name = "btnAbrir"
        Me.btnAbrir.Size = New System.Drawing.Size(23, 22)
        Me.btnAbrir.Text = "Abrir"
        '
        'btnGuardar
        '
        Me.btnGuardar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnGuardar.Image = My.Resources.Resources.guardar
        Me.btnGuardar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(23, 22)
        Me.btnGuardar.Text = "Guardar"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'btndetalle
        '
        Me.btndetalle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btndetalle.Image = My.Resources.Resources.notepad1
        Me.btndetalle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btndetalle.Name = "btndetalle"
        Me.btndetalle.Size = New System.Drawing.Size(23, 22)
        Me.btndetalle.Text = "Detalle"
        '
        'btnMonitor
        '
        Me.btnMonitor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnMonitor.Image = My.Resources.Resources.monitor
        Me.btnMonitor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMonitor.Name = "btnMonitor"
        Me.btnMonitor.Size = New System.Drawing.Size(23, 22)
        Me.btnMonitor.Text = "Monitor"
        '
        'btnMonitorShift
        '
        Me.btnMonitorShift.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnMonitorShift.Image = My.Resources.Resources.monitor_shift
        Me.btnMonitorShift.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMonitorShift.Name = "btnMonitorShift"
        Me.btnMonitorShift.Size = New System.Drawing.Size(23, 22)
        Me.btnMonitorShift.Text = "Monitor Shift"
        '
        'btnDashboard
        '
        Me.btnDashboard.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDashboard.Image = My.Resources.Resources.eye
        Me.btnDashboard.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDashboard.Name = "btnDashboard"
        Me.btnDashboard.Size = New System.Drawing.Size(23, 22)
        Me.btnDashboard.Text = "Dashboard"
        '
        'btnDashboardFuncion
        '
        Me.btnDashboardFuncion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDashboardFuncion.Image = My.Resources.Resources.eye_red
        Me.btnDashboardFuncion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDashboardFuncion.Name = "btnDashboardFuncion"
        Me.btnDashboardFuncion.Size = New System.Drawing.Size(23, 22)
        Me.btnDashboardFuncion.Text = "Dashboard Función"
        '
        'btnEnviar
        '
        Me.btnEnviar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnEnviar.Image = My.Resources.Resources.enviar
        Me.btnEnviar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEnviar.Name = "btnEnviar"
        Me.btnEnviar.Size = New System.Drawing.Size(23, 22)
        Me.btnEnviar.Text = "Enviar"
        '
        'btnObtener
        '
        Me.btnObtener.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnObtener.Image = My.Resources.Resources.obtener
        Me.btnObtener.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnObtener.Name = "btnObtener"
        Me.btnObtener.Size = New System.Drawing.Size(23, 22)
        Me.btnObtener.Text = "Obtener"
        '
        'btnfirmware
        '
        Me.btnfirmware.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnfirmware.Image = My.Resources.Resources.usb
        Me.btnfirmware.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnfirmware.Name = "btnfirmware"
        Me.btnfirmware.Size = New System.Drawing.Size(23, 22)
        Me.btnfirmware.Text = "Firmware"
        '
        'btnGenSignal
        '
        Me.btnGenSignal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnGenSignal.Image = My.Resources.Resources.g_mano_23x23
        Me.btnGenSignal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGenSignal.Name = "btnGenSignal"
        Me.btnGenSignal.Size = New System.Drawing.Size(23, 22)
        Me.btnGenSignal.Text = "Generador de Señal"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnEntradasSalidas
        '
        Me.btnEntradasSalidas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnEntradasSalidas.Image = My.Resources.Resources.entrada_salida
        Me.btnEntradasSalidas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEntradasSalidas.Name = "btnEntradasSalidas"
        Me.btnEntradasSalidas.Size = New System.Drawing.Size(23, 22)
        Me.btnEntradasSalidas.Text = "Entradas Salidas"
        '
        'btnGps
        '
        Me.btnGps.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnGps.Image = My.Resources.Resources.location
        Me.btnGps.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGps.Name = "btnGps"
        Me.btnGps.Size = New System.Drawing.Size(23, 22)
        Me.btnGps.Text = "GPS"
        '
        'btnCanBus
        '
        Me.btnCanBus.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCanBus.Image = My.Resources.Resources.canbus
        Me.btnCanBus.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCanBus.Name = "btnCanBus"
        Me.btnCanBus.Size = New System.Drawing.Size(23, 22)
        Me.btnCanBus.Text = "CAN Bus"
        '
        'btnAlarma
        '
        Me.btnAlarma.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAlarma.Image = My.Resources.Resources.alarm
        Me.btnAlarma.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAlarma.Name = "btnAlarma"
        Me.btnAlarma.Size = New System.Drawing.Size(23, 22)
        Me.btnAlarma.Text = "Alarmas"
        '
        'btnCalendario
        '
        Me.btnCalendario.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCalendario.Image = My.Resources.Resources.calendar
        Me.btnCalendario.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCalendario.Name = "btnCalendario"
        Me.btnCalendario.Size = New System.Drawing.Size(23, 22)
        Me.btnCalendario.Text = "Calendario"
        '
        'btnContadores
        '
        Me.btnContadores.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnContadores.Image = My.Resources.Resources.calculator
        Me.btnContadores.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnContadores.Name = "btnContadores"
        Me.btnContadores.Size = New System.Drawing.Size(23, 22)
        Me.btnContadores.Text = "Contadores"
        '
        'btnEventosConf
        '
        Me.btnEventosConf.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnEventosConf.Image = My.Resources.Resources.spreadsheet
        Me.btnEventosConf.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEventosConf.Name = "btnEventosConf"
        Me.btnEventosConf.Size = New System.Drawing.Size(23, 22)
        Me.btnEventosConf.Text = "Eventos"
        '
        'btnScoring
        '
        Me.btnScoring.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnScoring.Image = My.Resources.Resources.scoring
        Me.btnScoring.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnScoring.Name = "btnScoring"
        Me.btnScoring.Size = New System.Drawing.Size(23, 22)
        Me.btnScoring.Text = "Scoring"
        '
        'btnDiagnostico
        '
        Me.btnDiagnostico.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDiagnostico.Image = My.Resources.Resources.checkmark
        Me.btnDiagnostico.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDiagnostico.Name = "btnDiagnostico"
        Me.btnDiagnostico.Size = New System.Drawing.Size(23, 22)
        Me.btnDiagnostico.Text = "Diagnostico"
        '
        'BtnOBD2
        '
        Me.BtnOBD2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnOBD2.Image = My.Resources.Resources.OBD2
        Me.BtnOBD2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnOBD2.Name = "BtnOBD2"
        Me.BtnOBD2.Size = New System.Drawing.Size(23, 22)
        Me.BtnOBD2.Text = "OBD2"
        '
        'btnPaddleShift
        '
        Me.btnPaddleShift.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPaddleShift.Image = My.Resources.Resources.PaddleShift
        Me.btnPaddleShift.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPaddleShift.Name = "btnPaddleShift"
        Me.btnPaddleShift.Size = New System.Drawing.Size(23, 22)
        Me.btnPaddleShift.Text = "Paddle Shift"
        '
        'btnGear
        '
        Me.btnGear.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnGear.Image = My.Resources.Resources.gear_shift
        Me.btnGear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGear.Name = "btnGear"
        Me.btnGear.Size = New System.Drawing.Size(23, 22)
        Me.btnGear.Text = "Gear"
        '
        'btnShiftUp
        '
        Me.btnShiftUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnShiftUp.Image = My.Resources.Resources.Shifts_up
        Me.btnShiftUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnShiftUp.Name = "btnShiftUp"
        Me.btnShiftUp.Size = New System.Drawing.Size(23, 22)
        Me.btnShiftUp.Text = "UP Shift"
        '
        'btnShiftDown
        '
        Me.btnShiftDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnShiftDown.Image = My.Resources.Resources.Shifts_down
        Me.btnShiftDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnShiftDown.Name = "btnShiftDown"
        Me.btnShiftDown.Size = New System.Drawing.Size(23, 22)
        Me.btnShiftDown.Text = "Down Shift"
        '
        'btnShiftNeutral
        '
        Me.btnShiftNeutral.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnShiftNeutral.Image = My.Resources.Resources.Shifts_neutral
        Me.btnShiftNeutral.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnShiftNeutral.Name = "btnShiftNeutral"
        Me.btnShiftNeutral.Size = New System.Drawing.Size(23, 22)
        Me.btnShiftNeutral.Text = "NEUTRAL Shift"
        '
        'btnShiftReverse
        '
        Me.btnShiftReverse.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnShiftReverse.Image = My.Resources.Resources.Shifts_reverse
        Me.btnShiftReverse.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnShiftReverse.Name = "btnShiftReverse"
        Me.btnShiftReverse.Size = New System.Drawing.Size(23, 22)
        Me.btnShiftReverse.Text = "REVERSE Shift"
        '
        'btnPanelControl
        '
        Me.btnPanelControl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPanelControl.Image = My.Resources.Resources.control
        Me.btnPanelControl.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPanelControl.Name = "btnPanelControl"
        Me.btnPanelControl.Size = New System.Drawing.Size(23, 22)
        Me.btnPanelControl.Text = "Panel Control"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator6.Visible = False
        '
        'btnAlarmas2
        '
        Me.btnAlarmas2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAlarmas2.Image = My.Resources.Resources.alarm
        Me.btnAlarmas2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAlarmas2.Name = "btnAlarmas2"
        Me.btnAlarmas2.Size = New System.Drawing.Size(23, 22)
        Me.btnAlarmas2.Text = "Alarmas"
        Me.btnAlarmas2.Visible = False
        '
        'btnCalendario2
        '
        Me.btnCalendario2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCalendario2.Image = My.Resources.Resources.calendar
        Me.btnCalendario2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCalendario2.Name = "btnCalendario2"
        Me.btnCalendario2.Size = New System.Drawing.Size(23, 22)
        Me.btnCalendario2.Text = "Calendario"
        Me.btnCalendario2.Visible = False
        '
        'btnContadores2
        '
        Me.btnContadores2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnContadores2.Image = My.Resources.Resources.calculator
        Me.btnContadores2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnContadores2.Name = "btnContadores2"
        Me.btnContadores2.Size = New System.Drawing.Size(23, 22)
        Me.btnContadores2.Text = "Contadores"
        Me.btnContadores2.Visible = False
        '
        'btnScoring2
        '
        Me.btnScoring2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnScoring2.Image = My.Resources.Resources.scoring
        Me.btnScoring2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnScoring2.Name = "btnScoring2"
        Me.btnScoring2.Size = New System.Drawing.Size(23, 22)
        Me.btnScoring2.Text = "Scoring"
        Me.btnScoring2.Visible = False
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator7.Visible = False
        '
        'btnPaddleShift2
        '
        Me.btnPaddleShift2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPaddleShift2.Image = My.Resources.Resources.PaddleShift
        Me.btnPaddleShift2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPaddleShift2.Name = "btnPaddleShift2"
        Me.btnPaddleShift2.Size = New System.Drawing.Size(23, 22)
        Me.btnPaddleShift2.Text = "Paddle Shift"
        Me.btnPaddleShift2.Visible = False
        '
        'btnGear2
        '
        Me.btnGear2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnGear2.Image = My.Resources.Resources.gear_shift
        Me.btnGear2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGear2.Name = "btnGear2"
        Me.btnGear2.Size = New System.Drawing.Size(23, 22)
        Me.btnGear2.Text = "Gear"
        Me.btnGear2.Visible = False
        '
        'btnShiftUp2
        '
        Me.btnShiftUp2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnShiftUp2.Image = My.Resources.Resources.Shifts_up
        Me.btnShiftUp2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnShiftUp2.Name = "btnShiftUp2"
        Me.btnShiftUp2.Size = New System.Drawing.Size(23, 22)
        Me.btnShiftUp2.Text = "Shift Up"
        Me.btnShiftUp2.Visible = False
        '
        'btnShiftDown2
        '
        Me.btnShiftDown2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnShiftDown2.Image = My.Resources.Resources.Shifts_down
        Me.btnShiftDown2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnShiftDown2.Name = "btnShiftDown2"
        Me.btnShiftDown2.Size = New System.Drawing.Size(23, 22)
        Me.btnShiftDown2.Text = "Shift Down"
        Me.btnShiftDown2.Visible = False
        '
        'btnShiftNeutral2
        '
        Me.btnShiftNeutral2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnShiftNeutral2.Image = My.Resources.Resources.Shifts_neutral
        Me.btnShiftNeutral2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnShiftNeutral2.Name = "btnShiftNeutral2"
        Me.btnShiftNeutral2.Size = New System.Drawing.Size(23, 22)
        Me.btnShiftNeutral2.Text = "Shift Neutral"
        Me.btnShiftNeutral2.Visible = False
        '
        'btnShiftReverse2
        '
        Me.btnShiftReverse2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnShiftReverse2.Image = My.Resources.Resources.Shifts_reverse
        Me.btnShiftReverse2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnShiftReverse2.Name = "btnShiftReverse2"
        Me.btnShiftReverse2.Size = New System.Drawing.Size(23, 22)
        Me.btnShiftReverse2.Text = "Shift Reverse"
        Me.btnShiftReverse2.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btneventos_avan
        '
        Me.btneventos_avan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btneventos_avan.Image = My.Resources.Resources.spreadsheet2
        Me.btneventos_avan.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btneventos_avan.Name = "btneventos_avan"
        Me.btneventos_avan.Size = New System.Drawing.Size(23, 22)
        Me.btneventos_avan.Text = "Eventos Avanzado"
        '
        'btncontrol
        '
        Me.btncontrol.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btncontrol.Image = My.Resources.Resources.game_control
        Me.btncontrol.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btncontrol.Name = "btncontrol"
        Me.btncontrol.Size = New System.Drawing.Size(23, 22)
        Me.btncontrol.Text = "Control"
        '
        'btnunidades
        '
        Me.btnunidades.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnunidades.Image = My.Resources.Resources.gear
        Me.btnunidades.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnunidades.Name = "btnunidades"
        Me.btnunidades.Size = New System.Drawing.Size(23, 22)
        Me.btnunidades.Text = "Administración Unidades"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'btnarchivos
        '
        Me.btnarchivos.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnarchivos.Image = My.Resources.Resources.archivos
        Me.btnarchivos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnarchivos.Name = "btnarchivos"
        Me.btnarchivos.Size = New System.Drawing.Size(23, 22)
        Me.btnarchivos.Text = "Archivos"
        '
        'btncanales
        '
        Me.btncanales.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btncanales.Image = My.Resources.Resources.dial
        Me.btncanales.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btncanales.Name = "btncanales"
        Me.btncanales.Size = New System.Drawing.Size(23, 22)
        Me.btncanales.Text = "Canales"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'btnLogin
        '
        Me.btnLogin.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLogin.Image = My.Resources.Resources.users
        Me.btnLogin.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Size = New System.Drawing.Size(23, 22)
        Me.btnLogin.Text = "Login"
        '
        'btnusuarios
        '
        Me.btnusuarios.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnusuarios.Image = My.Resources.Resources.group
        Me.btnusuarios.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnusuarios.Name = "btnusuarios"
        Me.btnusuarios.Size = New System.Drawing.Size(23, 20)
        Me.btnusuarios.Text = "Usuarios"
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(1085, 51)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(41, 20)
        Me.TextBox1.TabIndex = 12
        Me.TextBox1.Visible = False
        '
        'btnEnviarFile
        '
        Me.btnEnviarFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnEnviarFile.Image = My.Resources.Resources.eenviar
        Me.btnEnviarFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEnviarFile.Name = "btnEnviarFile"
        Me.btnEnviarFile.Size = New System.Drawing.Size(23, 22)
        Me.btnEnviarFile.Text = "Enviar"
        '
        'frmMDIGeneral
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.ClientSize = New System.Drawing.Size(1126, 470)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Controls.Add(Me.ssGeneral)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMDIGeneral"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Config Valbeza"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ssGeneral.ResumeLayout(False)
        Me.ssGeneral.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
