' Edits the stored settings of one channel whose id is fixed to "F00" and writes them back through
' taldavo. Load reads the channel's info and configuration and fills the name box, unit button,
' channel button, two combos, the delay boxes and the state button. btnAceptar writes the name,
' unit, configuration and status back, then refreshes frmMonitorShift if it is open. Three form
' fields (estado, autoHab, nombreRechazado) are shared by the handlers, and habilitar reconciles
' them whenever the name or channel selection changes.
Imports System.ComponentModel

Public Class frmConfigMasterPadleShif
    ''' <summary>
    ''' Holds the value last returned by ConfigInternas.btnEstado; btnAceptar sends it as the
    ''' channel status.
    ''' </summary>
    Dim estado As Boolean = False
    ''' <summary>
    ''' Starts True so habilitar keeps the state button forced off until CheckNameCH accepts a name.
    ''' </summary>
    Dim nombreRechazado As Boolean = True
    ''' <summary>
    ''' Remembers the state last set by the user or loaded from the channel, so habilitar can
    ''' restore it when a rejected name becomes valid again.
    ''' </summary>
    Dim autoHab As Boolean
    Private Sub btnEstado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEstado.Click
        estado = ConfigInternas.btnEstado(Me.btnEstado, estado, True)
        ' Copying into autoHab lets a user toggle survive a later name rejection and recovery.
        autoHab = estado
    End Sub

    Private Sub txtNombre_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNombre.KeyPress
        ' The returned character replaces the typed one.
        e.KeyChar = ConfigInternas.soloLetrasNum(Asc(e.KeyChar))
    End Sub
    Private Sub frm_HelpButtonClicked(ByVal sender As System.Object, ByVal e As CancelEventArgs) Handles Me.HelpButtonClicked
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' When CheckNameCH rejects the name, nombreRechazado becomes True and the text turns red. habilitar
    ''' relies on this: True forces the state button off.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If Not taldavo.CheckNameCH(lblid.Text, txtNombre.Text) Then
            txtNombre.ForeColor = Color.Red
            nombreRechazado = True
        Else
            txtNombre.ForeColor = Color.Black
            nombreRechazado = False
        End If

        habilitar()
    End Sub
    Private Sub habilitar()
        ' A rejected name forces the state off. A valid name with autoHab set forces it back on.
        ' Otherwise the button is only re-enabled and estado is left unchanged.
        If nombreRechazado Then
            estado = ConfigInternas.btnEstado(btnEstado, False, False)
        Else
            If autoHab Then
                estado = ConfigInternas.btnEstado(btnEstado, True, False)
            Else
                btnEstado.Enabled = True
            End If
        End If
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Dim config As New Taldavo.valbezaBConfig.CHPShift
        Dim ch As New Taldavo.valbezaBConfig.CHPShift_Master
        ' Reads the stored configuration first, so fields this form does not show are written back
        ' unchanged by SetConfigCH.
        taldavo.GetConfigCH(lblid.Text, config)
        ch = config.config


        ' An empty name passes even when rejected, so saving is blocked only for a non-blank name
        ' that CheckNameCH refused.
        If Trim(txtNombre.Text) <> "" And nombreRechazado = True Then
            Msg("canalexi", True, "", MsgBoxStyle.Information)
            Exit Sub
        End If

        ' A failed name, unit or config write shows a message but does not stop the writes after
        ' it.
        If taldavo.SetNameCH(lblid.Text, txtNombre.Text) = False Then
            Msg("nombre", True, "", MsgBoxStyle.Information)
        End If

        'coloca la unidad
        If taldavo.SetUnityCH(lblid.Text, btnUnidad.Tag) = False Then
            Msg("unidad", True, "", MsgBoxStyle.Information)

        End If


        ' Antes de hacer cualquier mensaje, guardo la configuracion!
        ch.ch_fault = btnCanales.Tag
        ch.cmp_fault = Trim(cboCom.Text)
        ch.delay_afault = txtfalla.Text
        ch.delay_inh = txtinhi.Text
        ' An empty diagnosis value is stored as 0, and the text box is set to "0" as well.
        If txtCom.Text = "" Then txtCom.Text = 0
        ch.value_fault = txtCom.Text
        ' With no mode selected, ch.modo keeps the value read by GetConfigCH.
        If cbomodo.SelectedIndex <> -1 Then ch.modo = cbomodo.Items(cbomodo.SelectedIndex).itemdata
        config.config = ch

        If taldavo.SetConfigCH(lblid.Text, config) = False Then
            Msg("config", True, "", MsgBoxStyle.Information)
        End If

        ' Status is sent only while btnEstado is enabled.
        If btnEstado.Enabled Then
            taldavo.SetStatusCH(lblid.Text, estado)
        End If
        If frmMonitorShift.Visible Then
            ' Re-runs the monitor's Load handler so an open monitor shows the saved values.
            frmMonitorShift.frmMonitorShift_Load(Nothing, Nothing)
        End If

        ' Cancel sets EstadoAct to False instead.
        EstadoAct = True
        faltaGuardar = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ConfigInternas.EstadoAct = False
        Me.Close()
    End Sub

    Private Sub btnUnidad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnidad.Click
        UnidadEstado(btnUnidad)
    End Sub

    Private Sub frmConfigMasterPadleShif_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim configNode As New Taldavo.valbezaBConfig.ChannelInfo
        Dim config As New Taldavo.valbezaBConfig.CHPShift
        Dim ch As New Taldavo.valbezaBConfig.CHPShift_Master

        Dim indice As Integer

        ' Busco el numero de nodo a configurar
        lblid.Text = "F00"

        taldavo.GetInfoCH(lblid.Text, configNode)
        taldavo.GetConfigCH(lblid.Text, config)
        ch = config.config

        'Interpreto el valor de diagnosis
        txtCom.Text = ch.value_fault
        txtNombre.MaxLength = 14
        txtNombre.Text = configNode.name

        uniLst(configNode.unidad, Me.btnUnidad)

        'Cargo el bton de canasles
        canalLoad(Me.btnCanales, ch.ch_fault)

        ' Pestanio general
        cboCom.Items.Clear()

        For indice = 0 To Global.Taldavo.valbezaBConfig.GRAL_CNF_CMP.Length - 1
            ' Items get three leading spaces, but the match below uses the unpadded string, and
            ' btnAceptar trims cboCom.Text before storing it.
            cboCom.Items.Add("   " + Global.Taldavo.valbezaBConfig.GRAL_CNF_CMP(indice).ToString)

            ' Selecciono el elemento del combo si esta conciderado
            If Global.Taldavo.valbezaBConfig.GRAL_CNF_CMP(indice).ToString = ch.cmp_fault Then

                cboCom.SelectedIndex = indice
            End If
        Next


        ' When no entry matches the stored value, the first entry is selected, so saving without
        ' changes stores it.
        If cboCom.SelectedIndex = -1 Then
            cboCom.SelectedIndex = 0
        End If


        cbomodo.Items.Clear()
        For indice = 0 To Global.Taldavo.valbezaBConfig.PSHF_MASTER_MODE.Length - 1
            ' Pairs each PSHF_MASTER_MODE_STR label with its PSHF_MASTER_MODE value, which
            ' btnAceptar reads back through itemdata. For example, the third pair added sits at
            ' index 2, which equals Count - 1 right after it is added.
            cbomodo.Items.Add(New Cls_lista(Global.Taldavo.valbezaBConfig.PSHF_MASTER_MODE_STR(indice), Global.Taldavo.valbezaBConfig.PSHF_MASTER_MODE(indice)))
            If Global.Taldavo.valbezaBConfig.PSHF_MASTER_MODE(indice) = ch.modo Then
                cbomodo.SelectedIndex = cbomodo.Items.Count - 1
            End If

        Next indice

        txtfalla.Text = ch.delay_afault
        txtinhi.Text = ch.delay_inh

        ' control de estado del nodo
        estado = ConfigInternas.btnEstado(Me.btnEstado, configNode.status, False)
        autoHab = estado
        habilitar()
    End Sub

    Private Sub btnCanales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanales.Click
        canalEstado(Me.btnCanales, False, 14, lblid.Text)
        ' The channel dialog may change the button, so the state is reconciled afterwards.
        habilitar()
    End Sub

    Private Sub txtCom_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCom.KeyPress
        e.KeyChar = soloNumDecNeg(Asc(e.KeyChar), sender)
    End Sub

    Private Sub txtfalla_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtinhi.KeyPress, txtfalla.KeyPress
        e.KeyChar = soloNum(Asc(e.KeyChar))
    End Sub

    Private Sub txtfalla_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtinhi.LostFocus, txtfalla.LostFocus
        ' Shared by both delay boxes. An empty value becomes "0", and values above &HFFFF are
        ' clamped, so "70000" becomes 65535.
        If sender.Text() = "" Then sender.Text = "0"
        If sender.Text() > &HFFFF Then sender.Text = 65535
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click

    End Sub
End Class
