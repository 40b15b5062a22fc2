' Turns device events and command replies into changes on the main MDI window and the child forms
' open in it. VALBEZA_REMOVE, VALBEZA_DETECT and VALBEZA_INITIALIZATION move the window between
' its disconnected, detected and ready states by setting EquipoConectado and enabling or disabling
' the same groups of menus and toolbar buttons. VALBEZA_CHANGE_CONFIG and VALBEZA_PROCESS handle
' finished tasks: the first picks its branch from TAR_File_Save, the second from param.code, and
' both share faltaGuardar, frms_cant_open and paramStatus. Commands go out through
' taldavo.ProcessCmd in lst_cmd_new and resetMultipCH. Their immediate return code passes through
' resultProcessCmd, and VALBEZA_PROCESS handles replies that carry the same command codes.
#Region "Imports"

Imports System.Windows.Forms
Imports System.Drawing
Imports Taldavo
Imports Taldavo.talraRia

#End Region

''' <summary>
''' Every member is module level, so other files reach these constants, flags and handlers without
''' qualification, and all callers share one copy of the state.
''' </summary>
Module ConfigStatus

#Region "Constantes"

    Public Const GRAL_cnt_reintent As Int32 = 1
    Public Const GRAL_cnt_errores As Int32 = 1
    Public Const GRAL_cnt_ocupado As Int32 = 1


#End Region

#Region "Proceso carga de comando"

    ''' <summary>
    ''' Value type that groups a form code, a command code and its argument with three counters and
    ''' a done flag. Copies are independent, so a counter changed on a copy must be written back to
    ''' where the item is stored.
    ''' </summary>
    Structure Str_Lst_Cmd

        Dim frm As Int32
        Dim cmd As Int32
        Dim obj As System.Object
        Dim cnt_Reinten As Int32
        Dim cnt_Errores As Int32
        Dim cnt_Ocupado As Int32
        Dim ejecutado As Boolean

    End Structure

#End Region

#Region "Formularios"
    ''' <summary>
    ''' Form codes stored as Byte. resetMultipCH compares its Int32 resetType with several of them
    ''' in a Select Case, so any code used there must stay distinct. Value 20 and the ranges 35 to
    ''' 49 and 56 to 99 are not assigned.
    ''' </summary>
    Public Const frm_Gral As Byte = 0
    Public Const frm_AdminUsers As Byte = 1
    Public Const frm_Canales As Byte = 2
    Public Const frm_Calendario As Byte = 3
    Public Const frm_ConfigAlarmasas As Byte = 4
    Public Const frm_ConfigCAN As Byte = 5
    Public Const frm_ConfigContadores As Byte = 6
    Public Const frm_Diagnostico As Byte = 7
    Public Const frm_ConfigEntradas As Byte = 8
    Public Const frm_ConfigEventos As Byte = 9
    Public Const frm_SalidasPWM As Byte = 10
    Public Const frm_Control As Byte = 11
    Public Const frm_Firmware As Byte = 12
    Public Const frm_GPS As Byte = 13
    Public Const frm_UnidadConfig As Byte = 14
    Public Const frm_MDIGeneral As Byte = 15
    Public Const frm_ConfigOBD2 As Byte = 16
    Public Const frm_Funcionalidad As Byte = 17
    Public Const frm_Scoring As Byte = 18
    Public Const frm_AlarmasPrincipales As Byte = 19
    ''' <summary>
    ''' Differs by one letter from frm_ListaEntradaSalidas, which is 31.
    ''' </summary>
    Public Const frm_ListaEntradasSalidas As Byte = 21
    Public Const frm_Adquisicion As Byte = 22
    Public Const frm_Monitor1 As Byte = 23
    Public Const frm_Detalle As Byte = 24
    Public Const frm_Propiedades As Byte = 25
    Public Const frm_Login As Byte = 26

    Public Const frm_ListaAlarmas As Byte = 27
    Public Const frm_ListaCAN As Byte = 28
    Public Const frm_ListaContadores As Byte = 29
    Public Const frm_ListaDiagnostico As Byte = 30
    Public Const frm_ListaEntradaSalidas As Byte = 31
    Public Const frm_ListaEventos As Byte = 32
    Public Const frm_ListaEventosAva As Byte = 33
    Public Const frm_ListaOBD2 As Byte = 34

    Public Const frm_ConfigGear As Byte = 50
    Public Const frm_CondigMaster As Byte = 51
    Public Const frm_ConfigShift As Byte = 52
    Public Const frm_ConfigValves As Byte = 53
    Public Const frm_ListaShiftPaddle As Byte = 54
    Public Const frm_MonitorShift As Byte = 55

    Public Const frm_ConfigChInternoControl As Byte = 100
    Public Const frm_Dashboard_Funcion As Byte = 101

    Public Const frm_GenSignal As Byte = 102
#End Region

#Region "Tareas"
    ''' <summary>
    ''' Unlike the task codes below, this is a variable holding the current save task. Its start
    ''' value 0 matches no case in VALBEZA_CHANGE_CONFIG.
    ''' </summary>
    Public TAR_File_Save As Byte = 0
    ''' <summary>
    ''' These values must stay equal to the Case labels in VALBEZA_CHANGE_CONFIG.
    ''' </summary>
    Public Const File_Save As Int32 = 1
    Public Const File_Save_Abrir_41 As Int32 = 2
    Public Const File_Save_Abrir_42 As Int32 = 3
    Public Const File_Save_Nuevo As Int32 = 4
    Public Const File_Save_Como As Int32 = 5
    Public Const File_Save_Enviar As Int32 = 6

#End Region

#Region "File_Save"
    Public Procesando As Boolean = False
#End Region

#Region "Equipo Desconectado"

    ''' <summary>
    ''' Puts the main window into the disconnected state. It clears EquipoConectado, fills the
    ''' status labels from row 15 of texto and disables every transfer, login, file, user and
    ''' firmware control. It then cancels and resets the scoring form if it is showing, stops Timer2
    ''' with its reset fields set back to their start values, and refreshes the acquisition list if
    ''' that form is open.
    ''' </summary>
    Public Function VALBEZA_REMOVE()
        
        With frmMDIGeneral
            
            .barra(2)


            .tsslDispositivo.Text = texto(15, 1)
            .tsslDispositivo.Image = My.Resources.disconnect

            .tsslModo.Image = My.Resources.cancelar
            EquipoConectado = False

            .lblUser.Text = texto(15, 2)
            .tsslModo.Text = texto(15, 3)

            .lblNroSerie.Text = texto(15, 4)
            .lblmem.Text = texto(15, 5)
            .btnEnviar.Enabled = False
            .btnObtener.Enabled = False
            .btnEnviarFile.Enabled = False
            'menus
            .menuEnviarConfig.Enabled = False
            .menuObtenerConfig.Enabled = False
            .menuEnviarArchivo.Enabled = False
            .menuFirmware.Enabled = False
            .menuLogin.Enabled = False
            .btnLogin.Enabled = False
            .menuArchivos.Enabled = False
            .menuUsuarios.Enabled = False
            .btnusuarios.Enabled = False
            .btnfirmware.Enabled = False
            .btnarchivos.Enabled = False

            ' Only a visible scoring form is cancelled and reset. A hidden one keeps its state.
            If frmScoring.Visible Then
                frmScoring.Cancelar()
                frmScoring.resett()
            End If

             
            ' Timer2 is stopped before reset_canal, reset_fin and reset_i are reset, so the timer
            ' does not fire again while these fields hold partly reset values.
            .Timer2.Enabled = False
            .reset_canal = Nothing
            .reset_fin = False
            .reset_i = 0
            If frmAdquisicion.Visible Then
                frmAdquisicion.tsbActualizar_Click(Nothing, Nothing)
            End If

        End With


    End Function

#End Region

#Region "init with multyUI"

    ''' <summary>
    ''' With code 1 the device is treated as connected and ready. Every control is enabled, the
    ''' labels are filled from taldavo.info, the model, the serial number and free memory, and the
    ''' open forms are reloaded. Any other code only shows texto(15, 12), clears the mode image and
    ''' clears EquipoConectado. In that case the buttons keep whatever state they already had.
    ''' </summary>
    Public Function VALBEZA_INITIALIZATION(ByVal code As Int32)

        With frmMDIGeneral
            If code = 1 Then
                .tsslDispositivo.Text = texto(15, 6)
                EquipoConectado = True
                .tsslDispositivo.Image = My.Resources.connect

                ' The trailing spaces here and the " |" separators below help lay out the labels
                ' next to each other on the status strip.
                .lblUser.Text = texto(15, 7) & taldavo.info.username & "   "

                .lblNroSerie.Text = texto(15, 8) & taldavo.GetModel() & texto(15, 9) & _
                                    NroSerie() & texto(15, 10) & taldavo.info.nplaca & "   |"
                ' Free memory is tam_available divided by 1049016 and shown with two decimals. For
                ' example, 5245080 / 1049016 = 5 gives "5.00 Mb.". VALBEZA_UPDATE_LIST_FILES
                ' builds this label the same way.
                .lblmem.Text = texto(15, 11) & (taldavo.memory_sts.tam_available / 1049016).ToString("f2") & " Mb.   |"


                .tsslModo.Image = My.Resources.aceptar
                'menus
                'menu principal

                .btnEnviar.Enabled = True
                .btnObtener.Enabled = True
                .btnEnviarFile.Enabled = True
                'menus
                .menuEnviarConfig.Enabled = True
                .menuObtenerConfig.Enabled = True
                .menuEnviarArchivo.Enabled = True
                .menuFirmware.Enabled = True
                .menuLogin.Enabled = True
                .btnLogin.Enabled = True
                .menuArchivos.Enabled = True
                .menuUsuarios.Enabled = True
                .btnusuarios.Enabled = True
                .btnfirmware.Enabled = True
                .btnarchivos.Enabled = True
                .btncanales.Enabled = True

                'menu detalle
                .ActDetalle()
                ' Sets ingreso on the monitor form whether or not that form is visible.
                frmMonitor1.ingreso = True

                'menus
                .menuCANBus.Tag = False
                If taldavo.functions.Length > 0 Then
                    If taldavo.functions(0).active Then
                        .menuCANBus.Tag = True
                    End If
                End If
                ' The same rule as for the CAN bus menu, applied to the second functions entry.
                ' With a one-element array the GPS tag stays False.
                .MenuGPS.Tag = False
                If taldavo.functions.Length > 1 Then
                    If taldavo.functions(1).active Then
                        .MenuGPS.Tag = True
                    End If
                End If

                ' The visible forms are reloaded by calling their Load or click handlers directly
                ' with Nothing arguments. Any such handler must therefore not use its sender or
                ' event arguments.
                If frmFuncionalidad.Visible Then
                    frmFuncionalidad.frmFuncionalidad_Load(Nothing, Nothing)
                End If
                If frmFirmware.Visible Then
                    frmFirmware.frmFirmware_Load(Nothing, Nothing)
                End If
                If frmAdquisicion.Visible Then
                    frmAdquisicion.tsbActualizar_Click(Nothing, Nothing)
                End If

                If frmScoring.Validate() Then
                    frmScoring.print_porc_clear()
                End If

                .barra(2)
            Else
                If frmAdquisicion.Visible Then
                    frmAdquisicion.tsbActualizar_Click(Nothing, Nothing)
                End If
                .tsslDispositivo.Text = texto(15, 12)
                .tsslModo.Image = Nothing
                EquipoConectado = False
            End If

        End With

    End Function
#End Region

#Region "DETECT"
    ''' <summary>
    ''' Code 1 means the device was detected before initialization. Only firmware update is enabled,
    ''' and configuration transfer, login, files and users stay off until VALBEZA_INITIALIZATION.
    ''' </summary>
    Public Function VALBEZA_DETECT(ByVal code As Int32)

        With frmMDIGeneral
            If code = 1 Then
                ' Est_Con_Act follows the code: True on 1 and False on any other value. barra(1)
                ' then runs for both.
                .Est_Con_Act = True
                .tsslModo.Text = texto(15, 13)
                .tsslDispositivo.Text = texto(15, 6)
                .tsslDispositivo.Image = My.Resources.connect
                EquipoConectado = True
                .tsslModo.Image = My.Resources.usb

                'menus
                .menuFirmware.Enabled = True
                ' toolstrip
                .btnfirmware.Enabled = True

                .btnEnviar.Enabled = False
                .btnObtener.Enabled = False
                .btnEnviarFile.Enabled = False
                'menus
                .menuEnviarConfig.Enabled = False
                .menuObtenerConfig.Enabled = False
                .menuEnviarArchivo.Enabled = False
                .menuLogin.Enabled = False
                .btnLogin.Enabled = False
                .menuArchivos.Enabled = False
                .menuUsuarios.Enabled = False
            Else
                .Est_Con_Act = False
                .tsslModo.Text = texto(15, 14)
                .tsslModo.Image = My.Resources.aceptar
            End If
            .barra(1)
        End With
    End Function
#End Region

#Region "change CFG"

    ''' <summary>
    ''' The branch comes from the global TAR_File_Save, not from param, so the caller must set that
    ''' variable before the reply arrives. Nothing here resets it. param is late-bound, so any
    ''' object with a status member is accepted. flag stays True for Abrir, Nuevo and any unmatched
    ''' value such as the start value 0, and in those cases the full refresh runs.
    ''' </summary>
    Public Function VALBEZA_CHANGE_CONFIG(ByVal param As Object)
        Dim flag As Boolean = True
        With frmMDIGeneral

            Select Case TAR_File_Save
                Case File_Save '1
                    If param.status = talraRia.ProcCodes.OK Then
                        .tsslgral.Text = texto(15, 38)
                    End If
                    flag = False
                ' Both open tasks set their message whatever the status is, and they keep flag
                ' True so the views are reloaded.
                Case File_Save_Abrir_41, File_Save_Abrir_42     '2,3
                    If TAR_File_Save = File_Save_Abrir_41 Then
                        .tsslgral.Text = "Datos Guardados, Configuración selecionada abierta."
                    Else
                        .tsslgral.Text = texto(15, 42)
                    End If
                Case File_Save_Nuevo    '4
                    ' Nuevo clears fileOpen only on valbezaOK, but the refresh below still runs
                    ' whatever the status is.
                    If param.status = talraRia.ProcCodes.OK Then
                        .tsslgral.Text = texto(15, 42)
                        .fileOpen = ""
                    End If
                ' Save As sets the title here, and the OK check below sets the same title again.
                ' On failure the title goes back to Titulo with no file name.
                Case File_Save_Como '5
                    If param.status = talraRia.ProcCodes.OK Then
                        .tsslgral.Text = texto(15, 53)                  'ok
                        .Text = .Titulo & taldavo.name_config_full
                    Else
                        .Text = .Titulo
                    End If

                    flag = False

                Case File_Save_Enviar '6
                    If param.status = talraRia.ProcCodes.OK Then
                        .tsslgral.Text = texto(15, 56)                  'ok
                    End If
                    flag = False


            End Select


            If flag Then
                .estado.Text = texto(15, 15)
                .actTodo()
                .actConfig()
            End If

            ' The title is rebuilt and faltaGuardar cleared only when the task ended OK, so a
            ' failed save keeps its title and its unsaved changes. The other two steps run for
            ' every task and every status.
            If param.status = talraRia.ProcCodes.OK Then
                .Text = frmMDIGeneral.Titulo & taldavo.name_config_full
                faltaGuardar = False
            End If
            ' frms_cant_open is reset for every task and status, including failed ones.
            frms_cant_open = 0
            paramStatus(param)

        End With

    End Function
#End Region

#Region "read_channel"
    ''' <summary>
    ''' Runs only while EquipoConectado is True. Each visible form is then refreshed with the latest
    ''' channel data, in the order written. Hidden forms are skipped, so each form must refresh
    ''' itself when it is shown again.
    ''' </summary>
    Public Function VALBEZA_READ_CHANNELS()


        If EquipoConectado Then
            If frmCalendario.Visible Then
                ' st is passed to GetStatusCalendar, and its avail_time is then read and formatted
                ' by int_hora.
                Dim st As New valbezaBConfig.CHCalendarMon
                taldavo.GetStatusCalendar(st)
                frmCalendario.lblDisponible.Text = texto(15, 16) & frmCalendario.int_hora(st.avail_time)
            End If

            If frmMonitor1.Visible Then
                frmMonitor1.act_monitor()
            End If
            If frmConfigEntradas.Visible Then
                frmConfigEntradas.ObtChEventMostrar()
            End If

            If frmScoring.Visible Then
                frmScoring.ChgConfigScoring(frmScoring.lblId.Text)
            End If

            If frmDashboard.Visible Then
                frmDashboard.mostrar()
            End If
            If frmMonitorShift.Visible Then
                frmMonitorShift.print_graficar()
            End If
            If frmConfigGear.Visible Then
                frmConfigGear.mostrar_valor_actual()
            End If
            ' Cambiar_Value runs only while SET_activ is set. Actualizar_Todo runs on every pass
            ' while the form is visible.
            If frmDashboard_Funcion.Visible Then
                If frmDashboard_Funcion.SET_activ Then
                    frmDashboard_Funcion.Cambiar_Value()
                End If
                frmDashboard_Funcion.Actualizar_Todo()
            End If


            If frmGenSegnal.Visible Then
                ' The stored command is retried on every pass until REI_cmd becomes valbezaOK.
                If frmGenSegnal.REI_cmd <> talraRia.ProcCodes.OK Then
                    frmGenSegnal.cmd_reintentar(frmGenSegnal.REI_cmd)
                End If
            End If

        End If

    End Function
#End Region

#Region "VALBEZA_PROCESS"

    ''' <summary>
    ''' Handles a finished command by its param.code. Each case updates the status strip and the
    ''' forms involved, then calls paramStatus for most codes. Codes with no case fall through to
    ''' the access-denied check at the end, and so do SET_RTC, SET_CH_VALUE, LOAD_FILE_GEN_SIGNAL,
    ''' LOAD_FILE_CONFIG and NEW_CONFIG, which skip paramStatus.
    ''' </summary>
    Public Function VALBEZA_PROCESS(ByVal param As talraRia.UiUpdate)

        With frmMDIGeneral           
            Select Case param.code
                Case talraRia.CmdRxCodes.AUTHENTICATE '11
                    If param.status = talraRia.ProcCodes.OK Then
                        ' A successful login shows the user name and closes the login form. The
                        ' scoring form is cancelled if it is open and the access mask lacks the
                        ' SCORING bit.
                        .lblUser.Text = texto(15, 7) & taldavo.info.username & "  "
                        .lblUser.Image = My.Resources.users
                        .tsslgral.Text = ""
                        'SCORING
                        If frmScoring.Visible AndAlso (taldavo.info.access And valbezaDef.AccessMask.SCORING) = 0 Then
                            frmScoring.Cancelar()
                        End If
                        frmLogin.Close()
                    Else
                        ' On a failed login the password box is cleared and focused, so the user
                        ' can retry on the still-open login form.
                        .tsslgral.Text = texto(15, 17)
                        frmLogin.txtPass.Focus()
                        frmLogin.txtPass.Text = ""
                    End If
                    ' preguntar is set True after both a successful and a failed login.
                    .preguntar = True
                    paramStatus(param)
                Case talraRia.CmdRxCodes.SEND_FIRMWARE 'nuevo firmware 10
                    If param.status = talraRia.ProcCodes.OK Then
                        ' actualizar alternates on each valbezaOK. The first OK shows texto(15, 18)
                        ' and refreshes the configuration views, the next one shows texto(15, 19)
                        ' and clears the progress bar, and so on.
                        If .actualizar = False Then
                            .tsslgral.Text = texto(15, 18)
                            frmFirmware.lblEstado.Text = texto(15, 18)
                            .actualizar = True
                            frmMDIGeneral.actTodo()
                            frmMDIGeneral.actConfig()
                        Else
                            .tsslgral.Text = texto(15, 19)
                            frmFirmware.lblEstado.Text = texto(15, 19)
                            .actualizar = False
                            frmFirmware.barProgress.Value = 0
                        End If
                        frmFirmware.lblEstado.ForeColor = Color.Green
                        frmFirmware.lblEstado.Visible = True
                        frmFirmware.barProgress.Value = 0
                    ElseIf param.status = talraRia.ProcCodes.ERR Then
                        .estado.Text = texto(15, 20)
                        .tsslgral.Text = texto(15, 20)
                        frmFirmware.lblEstado.Text = texto(15, 20)
                        frmFirmware.lblEstado.ForeColor = Color.Red
                        frmFirmware.lblEstado.Visible = True
                        frmFirmware.barProgress.Value = 0
                        frmFirmware.stsEndProgress = 1
                        frmFirmware.btnActualizar.Enabled = True
                    Else
                        .estado.Text = ""
                        .tsslgral.Text = ""
                    End If
                    ' The main progress bar is cleared for every firmware status.
                    .tsslProgreso.Value = 0

                Case talraRia.CmdRxCodes.GET_FILE
                    If param.status = talraRia.ProcCodes.OK Then
                        'muestra grilla
                        frmAdquisicion.lblEstado.Text = texto(15, 21)          'ok
                        .tsslgral.Text = texto(15, 21)

                        ' Success and failure take the same path. The last file in a batch calls
                        ' fin_download, and any earlier file only sets seg.
                        If frmAdquisicion.ultimo Then
                            frmAdquisicion.fin_download()
                        Else
                            frmAdquisicion.seg = True
                        End If

                    Else
                        frmAdquisicion.lblEstado.Text = texto(15, 22)
                        .tsslgral.Text = texto(15, 22)

                        If frmAdquisicion.ultimo Then
                            frmAdquisicion.fin_download()
                        Else
                            frmAdquisicion.seg = True
                        End If

                    End If
                    .tsslProgreso.Value = 0

                    ' After every GET_FILE reply the acquisition progress group is hidden and its
                    ' toolbar is enabled again.
                    frmAdquisicion.gb2.Visible = False
                    frmAdquisicion.tsslBar.Value = 0
                    frmAdquisicion.ToolStrip1.Enabled = True

                Case talraRia.CmdRxCodes.DEL_FILE
                    If param.status = talraRia.ProcCodes.OK Then
                        frmAdquisicion.lblEstado.Text = texto(15, 23)
                        .tsslgral.Text = texto(15, 23)
                        ' The deletion result uses the same last-or-continue rule as GET_FILE.
                        If frmAdquisicion.ultimo Then
                            frmAdquisicion.fin_download()
                        Else
                            frmAdquisicion.seg = True
                        End If
                    Else
                        frmAdquisicion.lblEstado.Text = texto(15, 24)
                        .tsslgral.Text = texto(15, 24)
                        'si fallo el envio 
                        If frmAdquisicion.ultimo Then
                            frmAdquisicion.fin_download()
                        Else
                            frmAdquisicion.seg = True
                        End If
                    End If
                    .tsslProgreso.Value = 0

                Case talraRia.CmdRxCodes.GET_LIST_USERS
                    If param.status = talraRia.ProcCodes.OK Then
                        .tsslgral.Text = texto(15, 25)
                        ' On success the user list is reloaded only into the forms that are open.
                        If (frmAdminUsers.Visible) Then
                            frmAdminUsers.Cargar()
                        End If
                        If (frmLogin.Visible) Then frmLogin.Login_Cargar()
                    Else
                        .tsslgral.Text = texto(15, 26)
                    End If
                    paramStatus(param)

                Case talraRia.CmdRxCodes.DEL_ALL_FILES
                    If param.status = talraRia.ProcCodes.OK Then
                        ' A full deletion reloads the acquisition form through its own Load
                        ' handler.
                        frmAdquisicion.frmAdquisicion_Load_1(Nothing, Nothing)
                        frmAdquisicion.lblEstado.Text = texto(15, 23)
                        .tsslgral.Text = texto(15, 23)
                    Else
                        frmAdquisicion.lblEstado.Text = texto(15, 24)
                        .tsslgral.Text = texto(15, 24)
                    End If
                    .tsslProgreso.Value = 0
                    paramStatus(param)

                'CONFIG
                Case talraRia.CmdRxCodes.SET_RTC
                    frmDetalle.frmDetalle_Load(Nothing, Nothing)
                Case talraRia.CmdRxCodes.SET_CH_VALUE
                    ' Only the status is stored in reset_estado. No message is shown and
                    ' paramStatus is not called.
                    .reset_estado = param.status

                Case talraRia.CmdRxCodes.LOAD_FILE_GEN_SIGNAL
                    frmGenSegnal.Form1_Load(Nothing, Nothing)
                Case talraRia.CmdRxCodes.LOAD_FILE_CONFIG
                    ' Follows the OK path of VALBEZA_CHANGE_CONFIG: title, faltaGuardar, views and
                    ' frms_cant_open. A failed load changes nothing.
                    If param.status = talraRia.ProcCodes.OK Then
                        .tsslgral.Text = texto(15, 36)
                        .Text = .Titulo & taldavo.name_config_full
                        faltaGuardar = False
                        .actTodo()
                        .actConfig()
                        frms_cant_open = 0
                    End If
             
                Case talraRia.CmdRxCodes.SEND_GEN_SIGNAL, talraRia.CmdRxCodes.GET_GEN_SIGNAL
                    ' Of this pair of codes, only GET_GEN_SIGNAL clears
                    ' no_accion and reloads frmGenSegnal. The other one only reaches paramStatus.
                    If param.code = talraRia.CmdRxCodes.GET_GEN_SIGNAL Then
                        frmGenSegnal.no_accion = False
                        If param.status = talraRia.ProcCodes.OK Then
                            frmGenSegnal.Form1_Load(Nothing, Nothing)
                        End If
                    End If
                    paramStatus(param)
                Case talraRia.CmdRxCodes.NEW_CONFIG
                    ' CInt turns the status into its numeric value for the log line.
                    Log("ConfigStatus", "NEW_CONFIG, status" & CInt(param.status))
                    If param.status = ProcCodes.OK Then
                        ' Unlike the other handlers, this title starts with texto(15, 75) instead
                        ' of Titulo. fileOpen is cleared, so the new configuration is not linked
                        ' to a file.
                        .Text = texto(15, 75) & ConfigInternas.taldavo.name_config_full & ""
                        .actTodo()
                        .actConfig()
                        .fileOpen = ""
                        faltaGuardar = False
                        frms_cant_open = 0
                        .tsslgral.Text = ConfigInternas.texto(15, 43)
                    End If
                Case talraRia.CmdRxCodes.SET_DEV_DEFAULT_CONFIG
                    paramStatus(param)

                Case talraRia.CmdRxCodes.SET_USER
                    ' Only valbezaOK closes the admin form and only valbezaERR shows the communication
                    ' message. Other statuses change nothing here.
                    If param.status = ProcCodes.OK Then
                        frmAdminUsers.Close()
                    ElseIf param.status = talraRia.ProcCodes.ERR Then
                        ' Error comunicacion
                        ConfigInternas.Msg("", True, ConfigInternas.texto(1, 3), MsgBoxStyle.Critical)
                    End If

                    paramStatus(param)
                Case talraRia.CmdRxCodes.SEND_INFO_GRAL
                    If param.status = ProcCodes.OK Then
                        ' dedonde is cleared before Close.
                        frmDetalle.dedonde = False
                        frmDetalle.Close()
                    End If
                    paramStatus(param)
                Case talraRia.CmdRxCodes.GET_CONFIG
                    paramStatus(param)
                Case talraRia.CmdRxCodes.SEND_CONFIG
                    paramStatus(param)
                Case talraRia.CmdRxCodes.GET_INFO_GRAL
                    If param.status = ProcCodes.OK Then
                        'recibio los datos de oscilografia
                        frmDetalle.frmDetalle_Load(Nothing, Nothing)
                    End If
                    paramStatus(param)

                Case talraRia.CmdRxCodes.SET_CODE
                    If param.status = talraRia.ProcCodes.OK Then
                        ' After a successful SET_CODE the code box is emptied and barra(1) runs.
                        frmFuncionalidad.txtCodigo.Text = ""
                        frmMDIGeneral.barra(1)
                    End If
                    paramStatus(param)

                Case talraRia.CmdRxCodes.SET_CH_VALUE_LIST
                    If param.status = talraRia.ProcCodes.OK Then
                        frmMDIGeneral.tsslgral.Text = "Se Resetearon todos los canales"
                    End If
                    paramStatus(param)
                Case talraRia.CmdRxCodes.DELETE_MULTIPLE_FILES
                    If param.status = talraRia.ProcCodes.OK Then
                        frmMDIGeneral.tsslgral.Text = "Eliminacion completa"
                    End If
                    If param.status = talraRia.ProcCodes.ERR Then
                        frmMDIGeneral.tsslgral.Text = ""
                    End If
                    ' lblEstado copies the status bar text. On valbezaERR both become empty, and on
                    ' any status other than valbezaOK or valbezaERR the previous text is kept.
                    frmAdquisicion.lblEstado.Text = frmMDIGeneral.tsslgral.Text
                    ' Whatever the status, the acquisition progress is cleared, its controls come
                    ' back, and the file list is refreshed.
                    frmAdquisicion.tsslBar.Value = 0
                    frmMDIGeneral.tsslProgreso.Value = 0
                    frmAdquisicion.gb2.Visible = False
                    frmAdquisicion.ToolStrip1.Enabled = True
                    frmAdquisicion.tsbActualizar_Click(Nothing, Nothing)
                    paramStatus(param)
                Case talraRia.CmdRxCodes.GET_MULTIPLE_FILES
                    If param.status = talraRia.ProcCodes.OK Then
                        frmMDIGeneral.tsslgral.Text = "Descarga completa"
                    End If
                    If param.status = talraRia.ProcCodes.ERR Then
                        frmMDIGeneral.tsslgral.Text = ""
                    End If
                    ' The same cleanup as DELETE_MULTIPLE_FILES, with the download message.
                    frmAdquisicion.lblEstado.Text = frmMDIGeneral.tsslgral.Text
                    frmAdquisicion.tsslBar.Value = 0
                    frmMDIGeneral.tsslProgreso.Value = 0
                    frmAdquisicion.gb2.Visible = False
                    frmAdquisicion.ToolStrip1.Enabled = True
                    frmAdquisicion.tsbActualizar_Click(Nothing, Nothing)
                    paramStatus(param)
            End Select
            ' This runs after every case, and also for codes that have no case, so any
            ' valbezaBUSY_DENY_ACCESS reply starts TimerAcceso.
            If (param.status = ProcCodes.DENY_ACCESS) Then
                .TimerAcceso.Enabled = True
            End If
        End With



    End Function
#End Region

#Region "get config device with multyUI"

    ''' <summary>
    ''' On success it shows texto(15, 59) and sets ingreso on the monitor form only if that form is
    ''' visible. Every status then goes to paramStatus.
    ''' </summary>
    Public Function VALBEZA_GET_CONFIG_DEV(ByVal param As talraRia.UiUpdate)
        ' The message and frmMonitor1.ingreso are set only on valbezaOK.
        If param.status = talraRia.ProcCodes.OK Then
            frmMDIGeneral.tsslgral.Text = texto(15, 59)
            If frmMonitor1.Visible Then
                frmMonitor1.ingreso = True
            End If
        End If
        paramStatus(param)


    End Function
#End Region

    'retorna nro de serie
    Private Function NroSerie() As String
        ' The serial number is read from the info parameter with the serial id, and " |" is
        ' appended. texto(15, 10) follows it directly in the status label.
        Dim Item As New valbezaBInfo.InfoItem()
        taldavo.GetInfoParam(valbezaBInfo.INFO_GRAL_ID_N_SERIE, Item)
        NroSerie = Item.value & " |"
    End Function

    ''' <summary>
    ''' Recomputes the free memory label and refreshes the acquisition list if it is open.
    ''' </summary>
    Public Function VALBEZA_UPDATE_LIST_FILES(ByVal param As talraRia.UiUpdate) 'Timer5
        ' Same formula as in VALBEZA_INITIALIZATION; both labels must stay in step.
        frmMDIGeneral.lblmem.Text = texto(15, 11) & (taldavo.memory_sts.tam_available / 1049016).ToString("f2") & " Mb.   |"

        If frmAdquisicion.Visible Then
            frmAdquisicion.tsbActualizar_Click(Nothing, Nothing)
        End If

    End Function

    ''' <summary>
    ''' Adds a "tag -&gt; text" line to the event viewer only while visorEventosEstado is set.
    ''' Setting TopIndex to the last index scrolls the list so the newest line is in view. The
    ''' function has no Return, so it gives Nothing.
    ''' </summary>
    Public Function Log(ByVal tag As String, ByVal descrip As String) As System.Object
        If frmMDIGeneral.visorEventosEstado Then
            frmVisorEventos.lst1.Items.Add(tag & " -> " & descrip)
            frmVisorEventos.lst1.TopIndex = (frmVisorEventos.lst1.Items.Count - 1)
        End If
    End Function

#Region "cargar comandos"

    ''' <summary>
    ''' The immediate return code of ProcessCmd goes to resultProcessCmd, which shows a message for
    ''' busy, denied and error results; its answer is returned.
    ''' </summary>
    Public Function lst_cmd_new(ByVal frm As Int32, ByVal cmd As talraRia.CmdRxCodes, ByVal obj As Object)
        ' The command is logged before it is sent, so an attempt shows in the viewer even when
        ' ProcessCmd rejects it.
        Log("lst_cmd_new", "CMD: " & cmd.ToString())
        Dim st As talraRia.ProcCodes
        st = taldavo.ProcessCmd(cmd, obj)
        Return resultProcessCmd(st)

    End Function
#End Region


#Region "paramStatus"

    ''' <summary>
    ''' param is late-bound, and status is read only while EquipoConectado is True. An object
    ''' without a status member therefore fails at run time only when a device is connected.
    ''' </summary>
    Public Function paramStatus(ByVal param As Object)
        If EquipoConectado Then
            Select Case param.status
                Case talraRia.ProcCodes.OK
                Case talraRia.ProcCodes.BUSY
                Case talraRia.ProcCodes.DENY_ACCESS
                Case talraRia.ProcCodes.ERR
                Case talraRia.ProcCodes.PROCESSING
                Case talraRia.ProcCodes.WAIT
            End Select
        End If

    End Function
#End Region


    ''' <summary>
    ''' Turns a callback id from 1 to 15 into a readable name for logs. Any other id gives "IDE: "
    ''' plus the number, so h_Cmd(6) gives "CmdCodes.VALBEZA_CHANGE_CONFIG" and h_Cmd(20) gives
    ''' "IDE: 20". The name for 4 ends with a space.
    ''' </summary>
    Function h_Cmd(ByVal ide As Int32)

        Select Case ide

            Case 1
                Return "CmdCodes.VALBEZA_REMOVE"
            Case 2
                Return "CmdCodes.VALBEZA_ERROR"
            Case 3
                Return "CmdCodes.VALBEZA_INITIALIZATION"
            Case 4
                Return "CmdCodes.VALBEZA_PROCESS "
            Case 5
                Return "CmdCodes.VALBEZA_BOOT_MODE"
            Case 6
                Return "CmdCodes.VALBEZA_CHANGE_CONFIG"
            Case 7
                Return "CmdCodes.VALBEZA_READ_CHANNELS"
            Case 8
                Return "CmdCodes.VALBEZA_RTC"
            Case 9
                Return "CmdCodes.VALBEZA_UPGRADE_PROGRESS"
            Case 10
                Return "CmdCodes.VALBEZA_UPDATE_LIST_FILES"
            Case 11
                Return "CmdCodes.VALBEZA_DOWNLOAD_PROGRESS"
            Case 12
                Return "CmdCodes.VALBEZA_GET_CONFIG_DEV"
            Case 13
                Return "CmdCodes.VALBEZA_REQUEST_DATA"
            Case 14
                Return "CmdCodes.VALBEZA_READ_CHANNEL"
            Case 15
                Return "CmdCodes.VALBEZA_CHANGE_MODE"

            Case Else
                Return "IDE: " & ide
        End Select

    End Function

    ''' <summary>
    ''' Maps a status number to a label with a leading space, ready to append to other text. For
    ''' example, h_Status(2) gives " OCUPADO". Numbers outside 0 to 5 give an empty string.
    ''' </summary>
    Public Function h_Status(ByVal param As Int32)
        Dim text As String = ""
        Select Case param
            Case 0
                text = " OK"
            Case 2
                text = " OCUPADO"
            Case 5
                text = " DENY_ACCESS"
            Case 1
                text = " ERROR"
            Case 4
                text = " PROCESSING"
            Case 3
                text = " WAIT"
        End Select
        Return (text)
    End Function



    ''' <summary>
    ''' Resets the ticked channels in a grid to 0. The user must have CONFIG access, and a login
    ''' dialog gives them one more chance to get it. After a Yes/No confirmation, each row whose
    ''' last column is ticked adds its column-0 id to LstCh, and one SET_CH_VALUE_LIST command is
    ''' sent. If no row is ticked, LstCh stays Nothing and is still sent.
    ''' </summary>
    Public Function resetMultipCH(ByVal grid As DataGridView, ByVal resetType As Int32)
        Dim str As String = "Reseteando canales "
        If (taldavo.info.access And valbezaDef.AccessMask.CONFIG) = 0 Then
            frmLogin.ShowDialog(frmMDIGeneral)
            Pausa(0)
            ' Access is checked again after the modal login closes. Without CONFIG access the
            ' function ends before anything is sent.
            If (taldavo.info.access And valbezaDef.AccessMask.CONFIG) = 0 Then
                Exit Function
            End If
        End If
        If System.Windows.Forms.MessageBox.Show(texto(0, 3), texto(0, 4), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Return False
        End If
        Dim LstCh() As valbezaBConfig.ChMonitorValue


        ' The reset type only picks the status text; the command sent below is always
        ' SET_CH_VALUE_LIST. The four paddle-shift cases add no text, so the bar then shows just
        ' "Reseteando canales ".
        Select Case resetType
            Case frm_ListaAlarmas
                str = str & texto(15, 68)
            Case frm_ListaContadores
                str = str & texto(15, 69)
            Case frm_ListaEventos
                str = str & texto(15, 70)
            Case frm_ListaEventosAva
                str = str & texto(15, 71)

            Case frm_CondigMaster
            Case frm_ConfigShift
            Case frm_ConfigValves
            Case frm_ListaShiftPaddle
        End Select


        Log("resetMultipCH", str)
        frmMDIGeneral.tsslgral.Text = str

        LstCh = Nothing

        For i As Int32 = 0 To grid.RowCount - 1
            ' The last column holds the tick box. Convert.ToBoolean turns an empty (Nothing) cell
            ' into False, so such rows are skipped.
            If Convert.ToBoolean(grid.Rows(i).Cells(grid.ColumnCount - 1).Value) Then

                Log("resetMultipCH", "btnReset_Click, ID: " & grid.Rows(i).Cells(0).Value.ToString())
                ' The array grows by one for each ticked row. Count is the current length n, so
                ' ReDim Preserve LstCh(n) gives n + 1 slots: after two ticks LstCh(1) is filled
                ' and the length is 2.
                If LstCh Is Nothing Then
                    ReDim LstCh(0)
                Else
                    ReDim Preserve LstCh(LstCh.Count)
                End If
                LstCh(LstCh.Count - 1).id = grid.Rows(i).Cells(0).Value.ToString()
                LstCh(LstCh.Count - 1).value = 0.0F
            End If
        Next
        ' The ticks are cleared only when resultProcessCmd accepts the immediate code, so after a
        ' busy, denied or error result the same rows can be sent again.
        If resultProcessCmd(taldavo.ProcessCmd(talraRia.CmdRxCodes.SET_CH_VALUE_LIST, LstCh)) Then
            For i As Int32 = 0 To grid.RowCount - 1
                grid.Rows(i).Cells(grid.ColumnCount - 1).Value = False
            Next
        End If
    End Function

    ''' <summary>
    ''' Returns False only for DENY_ACCESS, BUSY or ERR, and for those it shows and logs the
    ''' matching texto(0, ...) message. Every other value, OK, PROCESSING and WAIT included, returns
    ''' True with no message.
    ''' </summary>
    Public Function resultProcessCmd(ByVal Val As Int32) As Boolean
        Dim txt As String = ""
        Select Case Val
            Case CInt(talraRia.ProcCodes.DENY_ACCESS)
                txt = texto(0, 13)
            Case CInt(talraRia.ProcCodes.BUSY)
                txt = texto(0, 14)
            Case CInt(talraRia.ProcCodes.ERR)
                txt = texto(0, 15)
        End Select
        If txt <> "" Then
            MsgBox(txt, MsgBoxStyle.Information, texto(0, 7))
            Log("resultProcessCmd", txt)
            Return (False)
        End If
        Return (True)
    End Function
End Module
