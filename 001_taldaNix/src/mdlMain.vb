''' <summary>
''' Names used by frmMDIGeneral and frmConfigAlarmas, each pointing at the talraRia command,
''' status or mask it stands for.
''' </summary>
Module mdlMain

#Region "Comandos"
    Public Const lstFrmAdminUsers As Global.Taldavo.talraRia.CmdRxCodes = Global.Taldavo.talraRia.CmdRxCodes.GET_LIST_USERS
    Public Const lstFrmUnidadOpen As Global.Taldavo.talraRia.CmdRxCodes = Global.Taldavo.talraRia.CmdRxCodes.LOAD_FILE_CONFIG
    Public Const GUARDAR_ARCHIVO As Global.Taldavo.talraRia.CmdRxCodes = Global.Taldavo.talraRia.CmdRxCodes.SAVE_FILE_CONFIG
    ''' <summary>
    ''' "No" to saving before an open: the unsaved configuration is dropped for a new one, then the
    ''' chosen file is loaded.
    ''' </summary>
    Public Const ABRIR_ARCHIVO As Global.Taldavo.talraRia.CmdRxCodes = Global.Taldavo.talraRia.CmdRxCodes.NEW_CONFIG
    Public Const ENVIAR_ARCHIVO As Global.Taldavo.talraRia.CmdRxCodes = Global.Taldavo.talraRia.CmdRxCodes.SEND_FILE_ENCRYPTED_CONFIG
    Public Const MONITOR_SET As Global.Taldavo.talraRia.CmdRxCodes = Global.Taldavo.talraRia.CmdRxCodes.SET_CH_VALUE
#End Region

#Region "Estados del reset"
    ''' <summary>
    ''' reset_estado holds the status of the last SET_CH_VALUE reply.
    ''' </summary>
    Public Const lstDenyAccess As Integer = Global.Taldavo.talraRia.ProcCodes.DENY_ACCESS
    Public Const lstError As Integer = Global.Taldavo.talraRia.ProcCodes.ERR
    Public Const lstDoReset As Integer = Global.Taldavo.talraRia.ProcCodes.PROCESSING
    Public Const lstSuccess As Integer = Global.Taldavo.talraRia.ProcCodes.BUSY
    Public Const lstNoRes As Integer = Global.Taldavo.talraRia.ProcCodes.WAIT
#End Region

#Region "Permisos y alarmas"
    Public Class diccionario
        Public Enum access As UInt32
            programar = Global.Taldavo.valbezaDef.AccessMask.CONFIG
        End Enum
    End Class

    Public Enum CHAlarm_Mode As Byte
        CHALARM_MODE_ACT = Global.Taldavo.valbezaBConfig.ALARM_MODE_ON_ACTIV_MASK
        CHALARM_MODE_DEACT = Global.Taldavo.valbezaBConfig.ALARM_MODE_ON_DEACT_MASK
    End Enum

    Public Enum CHAlarm_Type As Byte
        CH_ALARM_INTERP = Global.Taldavo.valbezaBConfig.ALARM_TYPE_INTERPOLAR_MASK
    End Enum
#End Region

#Region "Guardar ventanas"
    ''' <summary>
    ''' Asks once for every window with unsaved changes. Returns 0 on Cancel, 2 on Yes (frm_cerrar
    ''' then saves each one without asking) and 3 on No (the changes are dropped).
    ''' </summary>
    Public Function frms_guardar_pregunta() As Integer
        Dim nombres As String = ""
        For Each f As Form In frmMDIGeneral.MdiChildren
            If frm_con_cambio(f) Then nombres &= frms_name(f.Name)
        Next
        Select Case MessageBox.Show(texto(0, 11) & nombres & texto(0, 12), texto(0, 7), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            Case DialogResult.Yes
                Return 2
            Case DialogResult.No
                Return 3
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Saves (frms_resut 2) or drops (frms_resut 3) the changes of every window that has any, then
    ''' clears frms_resut.
    ''' </summary>
    Public Sub frms_guardar_todo()
        For Each f As Form In frmMDIGeneral.MdiChildren
            If frm_con_cambio(f) Then
                If frms_resut = 2 Then
                    frm_cerrar(True, f)
                Else
                    frms_btnGuardar(f, False)
                End If
            End If
        Next
        frms_resut = 0
    End Sub

    Private Function frm_con_cambio(ByVal f As Form) As Boolean
        Dim campo As System.Reflection.FieldInfo = f.GetType().GetField("frm_Cambio", System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
        Return campo IsNot Nothing AndAlso CBool(campo.GetValue(f))
    End Function
#End Region

End Module
