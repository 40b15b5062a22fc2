' Main MDI window of the configuration program; it sets the device model and the user's data
' folder, and routes menu commands and device notices. At load it reads
' frmMain.SelectedConfigType, copies missing data files into PersonalFolder and builds a talraRia
' for the chosen model with taldavo_UpdateUI as its callback. It then starts it and opens the
' favourite windows. File and device commands set TAR_File_Save to tag the task and queue it
' through lst_cmd_new. Results come back through taldavo_UpdateUI into the VALBEZA_* handlers.
' Pending edits are settled through guardar_ventanas, guardar_pendientes and guardar_config before
' new, open, get, send, close-all and exit.
Imports Taldavo
Imports Taldavo.talraRia
Imports System.IO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMDIGeneral
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Part of the Shift-only button set that frmMDIGeneral_Load shows or hides according to
    ''' config_selec.
    ''' </summary>
    Friend WithEvents btnShiftReverse2 As Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Shares menuAlarmas_Click with btnAlarmas2, so both open the same alarm list as the main
    ''' alarm menu.
    ''' </summary>
    Friend WithEvents menuAlarmas2 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAlarmas2 As Windows.Forms.ToolStripButton
    Friend WithEvents menuVisorEventos As Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdDashToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuEnviarArchivo As Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnEnviarFile As Windows.Forms.ToolStripButton

#Region "Declaraciones y tipos"

    ''' <summary>
    ''' Path of the configuration file in use; empty means none, which makes guardar_config ask for
    ''' a name before saving.
    ''' </summary>
    Public fileOpen As String


    ' Variables para impresión del reporte de información del disp
    Public bar_valor As Integer


    ' Mensajes de actualizacion de la confiuguracion
    Public reset_canal() As String


    'Acceso de usuario al programa

    ''Preguntar si se envió la configuracion al dispostivo. Si se trabaja offline, no se hace.

    ''Para mostrar un msg si obtuvo la configuracion del dispositivo o no

    ''Configuracion de Titulo
    ''' <summary>
    ''' This starts at 0 until it is assigned.
    ''' </summary>
    Public ant As Integer       ' Nuevo Inicio. Para habilitar estado en el sstrip

#End Region 'Tipos

#Region "Inicio y cierre"

    ''' <summary>
    ''' Archivos de datos que el programa necesita en PersonalFolder; se copian desde la carpeta
    ''' del programa cuando faltan.
    ''' </summary>
    Private ReadOnly archivos_datos() As String = {"form.xml", "valores1.xml", "unidades.xml"}

    Private Sub frmMDIGeneral_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Read first, because the device model, the window title and the visibility of the Shift
        ' menus all depend on it.
        config_selec = frmMain.SelectedConfigType

        ' The folder is created and the data files copied before anything reads them; form.xml is
        ' loaded at the end of this method and would throw if it were absent.
        PersonalFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "taldaNix") & Path.DirectorySeparatorChar
        Directory.CreateDirectory(PersonalFolder)
        For Each arc As String In archivos_datos
            If Not File.Exists(PersonalFolder & arc) Then
                ' Only missing files are copied, so a user's edited copies in PersonalFolder are
                ' never overwritten by the ones beside the program.
                File.Copy(Path.Combine(Application.StartupPath, arc), PersonalFolder & arc)
            End If
        Next

        ' Taldavo (1) trabaja con el modelo NG y Taldavo Shift (4) con el Shift VALBEZA.
        Dim modelo As valbezaDevice.DevCodes = valbezaDevice.DevCodes.TALDAVO_NG
        If config_selec = 4 Then modelo = valbezaDevice.DevCodes.TALDAVO_SHIFT_VALBEZA
        ' The UpdateUI delegate is the only way device notices reach this form; the form itself is
        ' passed along with it.
        taldavo = New Global.Taldavo.talraRia(modelo, Me, AddressOf taldavo_UpdateUI)

        If config_selec = 4 Then
            Titulo = texto(15, 86) & " "
        Else
            Titulo = texto(15, 85) & " "
        End If
        ' The title is the translated product text plus a space, followed by the configuration
        ' name that talraRia reports.
        Me.Text = Titulo & taldavo.name_config_full

        ' Menús y botones propios de Taldavo Shift.
        Dim shift As Boolean = (config_selec = 4)
        menuTaldavoVALBEZA.Visible = shift
        menuShitVALBEZA.Visible = shift
        ToolStripSeparator6.Visible = shift
        ToolStripSeparator7.Visible = shift
        ' The array lists every second-set toolbar button; any new Shift-only button must be added
        ' here or it stays visible in the NG model.
        For Each btn As ToolStripItem In New ToolStripItem() {btnAlarmas2, btnCalendario2, btnContadores2, btnScoring2, btnPaddleShift2, btnGear2, btnShiftUp2, btnShiftDown2, btnShiftNeutral2, btnShiftReverse2}
            btn.Visible = shift
        Next
        ssGeneral.Visible = True

        ' Estado sin equipo hasta que talraRia informe otro.
        VALBEZA_REMOVE()
        ' VALBEZA_REMOVE runs just before Start so the status bar already shows no device before
        ' the first notice can arrive.
        taldavo.Start()

        UniCargar("", frmUnidad.cboTypo, frmUnidad.lstunidad)
        file_error_del()
        Reciente_menu_carga()

        ' Las ventanas favoritas de form.xml se abren al inicio.
        Dim favoritos As New Xml.XmlDocument
        favoritos.Load(PersonalFolder & "form.xml")
        ' Selects each Form node whose Favorito child is "Si"; the id attribute must name a form
        ' in My.Forms, since CallByName raises an error for an unknown member.
        For Each nodo As Xml.XmlNode In favoritos.SelectNodes("/Inicio/Form[Favorito='Si']")
            ReadXML("", CallByName(My.Forms, nodo.Attributes("id").Value, CallType.Get), False)
        Next
    End Sub

    ''' <summary>
    ''' Recibe cada aviso de talraRia (ya en el hilo de la ventana) y lo pasa a las funciones
    ''' VALBEZA_* de ConfigStatus y a las barras de progreso.
    ''' </summary>
    Private Sub taldavo_UpdateUI(ByVal param As talraRia.UiUpdate)
        ' Every notice is logged, whatever its command, before it is dispatched.
        Log(tag, h_Cmd(param.cmd) & h_Status(param.status))
        Select Case param.cmd
            Case CmdCodes.VALBEZA_DETECT
                VALBEZA_DETECT(param.code)
            Case CmdCodes.VALBEZA_REMOVE
                VALBEZA_REMOVE()
            Case CmdCodes.VALBEZA_INITIALIZATION
                VALBEZA_INITIALIZATION(param.code)
            Case CmdCodes.VALBEZA_PROCESS
                ' El resultado del envío de la configuración cierra la tarea File_Save_Enviar.
                If param.code = CmdRxCodes.SEND_CONFIG Then
                    VALBEZA_CHANGE_CONFIG(param)
                Else
                    VALBEZA_PROCESS(param)
                End If
            Case CmdCodes.VALBEZA_CHANGE_CONFIG
                VALBEZA_CHANGE_CONFIG(param)
            Case CmdCodes.VALBEZA_READ_CHANNELS
                VALBEZA_READ_CHANNELS()
            Case CmdCodes.VALBEZA_GET_CONFIG_DEV
                VALBEZA_GET_CONFIG_DEV(param)
            Case CmdCodes.VALBEZA_UPDATE_LIST_FILES
                VALBEZA_UPDATE_LIST_FILES(param)
            Case CmdCodes.VALBEZA_UPGRADE_PROGRESS
                ' param.code is used directly as the progress value, so talraRia must send it
                ' within the bar's range.
                tsslProgreso.Value = param.code
                ' The firmware window is updated only while shown; when it is hidden only the
                ' status bar moves.
                If frmFirmware.Visible Then frmFirmware.UpgradeStatusReturn(1, param.code)
            Case CmdCodes.VALBEZA_DOWNLOAD_PROGRESS, CmdCodes.VALBEZA_UPLOAD_PROGRESS
                tsslProgreso.Value = param.code
                ' Download and upload share one bar, shown in both the status strip and the
                ' acquisition window.
                If frmAdquisicion.Visible Then frmAdquisicion.tsslBar.Value = param.code
            Case CmdCodes.VALBEZA_ERROR
                Msg("error", False, param.msg)
            Case CmdCodes.VALBEZA_REQUEST_DATA
                ' Recorrido de "Importar Circuito" leído de un .pla.
                If param.code = CmdRxCodes.GET_ACQFILE_GPS_DATA Then
                    ' Only GPS acquisition data is handled here; other REQUEST_DATA codes are
                    ' ignored.
                    frmGps.Mapa = param.d_object
                    frmGps.LoadGraphic()
                End If
        End Select
    End Sub

    Private Sub frmMDIGeneral_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Three outcomes: Cancel keeps the window open, Yes saves, No closes without saving; with
        ' nothing pending only a yes/no exit confirmation is shown.
        If faltaGuardar Or frms_cant_open > 0 Then
            Select Case MessageBox.Show(texto(15, 32), texto(0, 7), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
                Case Windows.Forms.DialogResult.Yes
                    If frms_cant_open > 0 Then
                        ' Sets frms_resut to 2 directly, without calling frms_guardar_pregunta as
                        ' guardar_ventanas does, and then calls frms_guardar_todo.
                        frms_resut = 2
                        frms_guardar_todo()
                    End If
                    ' A cancelled Save As dialog or a refused save command keeps the program open.
                    If faltaGuardar AndAlso Not guardar_config() Then e.Cancel = True
            End Select
        ElseIf MessageBox.Show(texto(15, 33), texto(0, 7), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            e.Cancel = True
        End If
    End Sub

    Private Sub frmMDIGeneral_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The device link is disposed before frmMain closes, so nothing is left running when the
        ' program ends.
        taldavo.Dispose()
        ' frmMain sigue oculta: al cerrarla termina el programa.
        frmMain.Close()
    End Sub

#End Region

#Region "Ventanas de configuración"

    Private Sub menuEntradas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuEntradas.Click, btnEntradasSalidas.Click
        tsslgral.Text = texto(15, 34, False)
        ReadXML("", frmListaEntradasSalidas, True)
    End Sub

    Private Sub menuAlarmas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuAlarmas.Click, btnAlarma.Click, menuAlarmas2.Click, btnAlarmas2.Click
        tsslgral.Text = texto(15, 35, False)
        ReadXML("", frmListaAlarmas, True)
    End Sub

    Private Sub menuCanales_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuCanales.Click, btncanales.Click
        tsslgral.Text = texto(15, 44, False)
        ReadXML("", frmCanalesAdquisicion, True)
    End Sub

    Private Sub menuMonitor1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuMonitor1.Click, btnMonitor.Click
        tsslgral.Text = texto(15, 45, False)
        ReadXML("", frmMonitor1, True)
    End Sub

    ''' <summary>
    ''' Con un equipo conectado que informa la función inactiva (Tag en False) la ventana no se abre.
    ''' Sin equipo la configuración se edita fuera de línea.
    ''' </summary>
    Private Function funcion_activa(ByVal menu As ToolStripMenuItem) As Boolean
        ' CBool of an unset Tag gives False, so a menu with no Tag is treated as inactive whenever
        ' a device is connected.
        If EquipoConectado AndAlso Not CBool(menu.Tag) Then
            Msg("", True, texto(15, 27, False), MsgBoxStyle.Information)
            Return False
        End If
        Return True
    End Function

    Private Sub menuCANBus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuCANBus.Click, btnCanBus.Click
        If Not funcion_activa(menuCANBus) Then Exit Sub
        tsslgral.Text = texto(15, 46, False)
        ReadXML("", frmListaCAN, True)
    End Sub

    Private Sub MenuGPS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuGPS.Click, btnGps.Click
        If Not funcion_activa(MenuGPS) Then Exit Sub
        tsslgral.Text = texto(15, 62, False)
        ReadXML("", frmGps, True)
    End Sub

    Private Sub manuCalendario_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles manuCalendario.Click, btnCalendario.Click, menuCalendario2.Click, btnCalendario2.Click
        tsslgral.Text = texto(15, 48, False)
        ReadXML("", frmCalendario, True)
    End Sub

    Private Sub manuContadores_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles manuContadores.Click, btnContadores.Click, menuContadores2.Click, btnContadores2.Click
        tsslgral.Text = texto(15, 49, False)
        ReadXML("", frmListaContadores, True)
    End Sub

    Private Sub manuScoring_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles manuScoring.Click, btnScoring.Click, menuScoring2.Click, btnScoring2.Click
        tsslgral.Text = texto(15, 50, False)
        ReadXML("", frmScoring, True)
    End Sub

    Private Sub menuEventos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuEventos.Click, btnEventosConf.Click
        tsslgral.Text = texto(15, 51, False)
        ReadXML("", frmListaEventos, True)
    End Sub

    Private Sub manuEventos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles manuEventos.Click, btneventos_avan.Click
        tsslgral.Text = texto(15, 60, False)
        ReadXML("", frmListaEventosAva, True)
    End Sub

    Private Sub manuControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles manuControl.Click, btncontrol.Click
        tsslgral.Text = texto(15, 61, False)
        ReadXML("", frmControl, True)
    End Sub

    Private Sub menuDashboard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuDashboard.Click, btnDashboard.Click
        tsslgral.Text = texto(15, 52, False)
        ReadXML("", frmDashboard, True)
    End Sub

    Private Sub menuDiagnostico_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuDiagnóstico.Click, btnDiagnostico.Click
        ReadXML("", frmListaDiagnostico, True)
    End Sub

    Private Sub menuDetalle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuDetalle.Click, btndetalle.Click
        ' dedonde is set before the modal show so frmDetalle knows it was opened from this menu.
        frmDetalle.dedonde = True
        frmDetalle.ShowDialog(Me)
    End Sub

#End Region

#Region "Archivos"

    ''' <summary>
    ''' Pregunta una vez por las ventanas con cambios sin guardar y los guarda o descarta. Devuelve
    ''' False si el usuario cancela.
    ''' </summary>
    Private Function guardar_ventanas() As Boolean
        If frms_cant_open > 0 Then
            ' A result of 0 means cancel; any other value is stored in frms_resut for
            ' frms_guardar_todo to act on.
            frms_resut = frms_guardar_pregunta()
            If frms_resut = 0 Then Return False
            frms_guardar_todo()
        End If
        Return True
    End Function

    ''' <summary>
    ''' Pregunta por los formularios y la configuración sin guardar. Devuelve False si el usuario
    ''' cancela.
    ''' </summary>
    Private Function guardar_pendientes(ByVal pregunta As String) As Boolean
        ' Open windows are settled first, so their changes are part of the configuration before it
        ' is offered for saving.
        If Not guardar_ventanas() Then Return False
        If faltaGuardar Then
            Select Case MessageBox.Show(pregunta, texto(0, 7, False), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
                Case Windows.Forms.DialogResult.Cancel
                    Return False
                Case Windows.Forms.DialogResult.Yes
                    ' Choosing Yes succeeds only if the save succeeds; No discards and returns
                    ' True.
                    Return guardar_config()
            End Select
        End If
        Return True
    End Function

    ''' <summary>
    ''' Guarda en el archivo abierto, o pide uno nuevo si no hay. Devuelve False si se cancela.
    ''' </summary>
    Private Function guardar_config() As Boolean
        If String.IsNullOrEmpty(fileOpen) Then
            ' Only the extension reported by talraRia is offered, so a save can't pick the .pla
            ' type that the Open dialog also accepts.
            sfdGuardar.Filter = "Config Taldavo (*" + taldavo.GetConfigExtension + ")|*" + taldavo.GetConfigExtension
            sfdGuardar.FileName = ""
            sfdGuardar.RestoreDirectory = True
            If sfdGuardar.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return False
            ' TAR_File_Save tells the queued SAVE_FILE_CONFIG task whether this is a first save or
            ' a save over the same file.
            TAR_File_Save = File_Save_Como
            fileOpen = sfdGuardar.FileName
        Else
            TAR_File_Save = File_Save
        End If
        ' When the command isn't queued the result is False and the recent list is left unchanged.
        If Not lst_cmd_new(15, CmdRxCodes.SAVE_FILE_CONFIG, fileOpen) Then Return False
        Reciente_agregar(fileOpen)
        Return True
    End Function

    Private Sub menuNuevo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuNuevo.Click, btnNuevo.Click
        ' The queued NEW_CONFIG result isn't checked, and fileOpen keeps its value here.
        If Not guardar_pendientes(texto(15, 40, False)) Then Exit Sub
        TAR_File_Save = File_Save_Nuevo
        lst_cmd_new(15, CmdRxCodes.NEW_CONFIG, Nothing)
    End Sub

    Private Sub menuAbrir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuAbrir.Click, btnAbrir.Click
        ofdAbrir.Filter = "Config Taldavo (*" + taldavo.GetConfigExtension + ";*.pla)|*" + taldavo.GetConfigExtension + ";*.pla"
        ofdAbrir.FileName = ""
        ofdAbrir.RestoreDirectory = True
        ' The file is chosen before pending changes are handled; cancelling that prompt afterwards
        ' drops the chosen file without loading it.
        If ofdAbrir.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        If Not guardar_pendientes(texto(15, 40, False)) Then Exit Sub
        TAR_File_Save = File_Save_Abrir_42
        If Not lst_cmd_new(15, CmdRxCodes.LOAD_FILE_CONFIG, ofdAbrir.FileName) Then Exit Sub
        ' fileOpen changes only after the load command is accepted, so a refused load keeps the
        ' previous file as current.
        fileOpen = ofdAbrir.FileName
        Reciente_agregar(fileOpen)
    End Sub

    Private Sub menuGuardar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuGuardar.Click, btnGuardar.Click
        guardar_config()
    End Sub

    Private Sub GuardarComoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GuardarComoToolStripMenuItem.Click
        Dim anterior As String = fileOpen
        ' Clearing fileOpen forces guardar_config to show the Save dialog; on cancel or failure
        ' the previous name is put back.
        fileOpen = ""
        If Not guardar_config() Then fileOpen = anterior
    End Sub

    ''' <summary>
    ''' Pone el archivo primero en la lista de recientes de valores1.xml (cinco como máximo) y
    ''' recarga el menú.
    ''' </summary>
    Private Sub Reciente_agregar(ByVal archivo As String)
        ' Example: with recent A,B,C,D,E, adding C gives C,A,B,D,E; adding a new F gives
        ' F,A,B,C,D,E and only the first five are written back, so E drops off.
        Dim lista As New List(Of String)
        lista.Add(archivo)
        For i As Integer = 1 To 5
            Dim nombre As String = XMLvar("Reciemtes_" + i.ToString, "name", "")
            ' Blank entries and the file being added are skipped, so the file appears once and
            ' empty slots close up.
            If nombre <> "" And nombre <> archivo Then lista.Add(nombre)
        Next
        For i As Integer = 1 To Math.Min(5, lista.Count)
            XMLvar("Reciemtes_" + i.ToString, "name", lista(i - 1))
        Next
        Reciente_menu_carga()
    End Sub

    Private Sub menuSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuSalir.Click
        Me.Close()
    End Sub

#End Region

#Region "Equipo"

    Private Sub menuEnviarConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuEnviarConfig.Click, btnEnviar.Click
        ' Los cambios de las ventanas abiertas se guardan o descartan antes de enviar la configuración.
        If Not guardar_ventanas() Then Exit Sub
        If MessageBox.Show(texto(15, 29, False), texto(15, 30, False), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Sub
        ' The programar bit of the access mask is checked; without it the login dialog is shown
        ' and the bit is checked again, and sending stops if it is still missing.
        If (taldavo.info.access And diccionario.access.programar) = 0 Then
            frmLogin.ShowDialog(Me)
            Pausa(0)
            If (taldavo.info.access And diccionario.access.programar) = 0 Then
                tsslgral.Text = texto(15, 27, False)
                Exit Sub
            End If
        End If
        ' File_Save_Enviar marks this as the send task, which the SEND_CONFIG result closes in
        ' taldavo_UpdateUI.
        TAR_File_Save = File_Save_Enviar
        tsslgral.Text = texto(15, 55, False)
        lst_cmd_new(15, CmdRxCodes.SEND_CONFIG, Nothing)
    End Sub

    Private Sub menuObtenerConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuObtenerConfig.Click, btnObtener.Click
        If Not guardar_pendientes(texto(15, 57, False)) Then Exit Sub
        ' TAR_File_Save is set to 0, so no save task is tagged while reading the configuration
        ' from the device.
        TAR_File_Save = 0
        tsslgral.Text = texto(15, 58, False)
        lst_cmd_new(15, CmdRxCodes.GET_CONFIG, Nothing)
    End Sub

#End Region

#Region "Ventanas"

    Private Sub menuMinimizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuMinimizar.Click
        For Each f As Form In Me.MdiChildren
            f.WindowState = FormWindowState.Minimized
        Next
    End Sub

    Private Sub menuCerrar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuCerrar.Click
        ' If the user cancels the save prompt, no child window is closed.
        If Not guardar_ventanas() Then Exit Sub
        For Each f As Form In Me.MdiChildren
            f.Close()
        Next
    End Sub

    Private Sub menuAcerca_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuAcerca.Click
        frmAcerca.ShowDialog(Me)
    End Sub

#End Region

End Class
