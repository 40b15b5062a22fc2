' Edits the master CAN channel, whose id is fixed to "C00". On load it reads the channel's info
' and bus configuration from taldavo and fills the name, pin, unit and speed controls. Each name
' edit is checked against taldavo, and habilitar then decides the state button from that check and
' autoHab. Accept writes name, unit, speed and, when the button is enabled, status back, then sets
' EstadoAct and faltaGuardar before closing; cancel only clears EstadoAct.
Imports Taldavo
Public Class frmConfigMasterCAN
    Dim estado As Boolean = False 'false off true on
    Dim nombreRechazado As Boolean = True  'false ok true no
    ''' <summary>
    ''' Holds the state last loaded or chosen by the user, so habilitar can reapply it once the name
    ''' is accepted again.
    ''' </summary>
    Dim autoHab As Boolean
    Private Sub btnEstado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEstado.Click
        estado = ConfigInternas.btnEstado(btnEstado, estado, True)
        autoHab = estado
    End Sub

    Private Sub txtNombre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNombre.KeyPress
        ' Each typed character is replaced by what soloLetrasNum returns for its character code.
        e.KeyChar = soloLetrasNum(Asc(e.KeyChar))
    End Sub

    Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' Also fires when Load assigns the name, so nombreRechazado is already set before the user
        ' types.
        If Not taldavo.CheckNameCH(lblid.Text, txtNombre.Text) Then
            txtNombre.ForeColor = Color.Red
            nombreRechazado = True
        Else
            txtNombre.ForeColor = Color.Black
            nombreRechazado = False
        End If
        habilitar()
    End Sub
    ''' <summary>
    ''' A rejected name takes priority over autoHab; only when neither applies is the button
    ''' re-enabled with estado unchanged.
    ''' </summary>
    Private Sub habilitar()
        If nombreRechazado Then
            estado = ConfigInternas.btnEstado(btnEstado, False, False)
            Exit Sub
        End If
        If autoHab Then
            estado = ConfigInternas.btnEstado(btnEstado, True, False)
            Exit Sub
        End If
        btnEstado.Enabled = True
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Dim channel As New valbezaBConfig.CHCANBus
        Dim masterConfig As New valbezaBConfig.CHCANBus_Master
        ' A blank name skips this stop even when rejected, and the writes below still run.
        If Trim(txtNombre.Text) <> "" And nombreRechazado Then
            Msg("canalexi", True, "", MsgBoxStyle.Information)
            Exit Sub
        End If

        ' A failed setter only shows its message; the remaining settings are still written.
        If Not taldavo.SetNameCH(lblid.Text, txtNombre.Text) Then
            Msg("nombre", True, "", MsgBoxStyle.Information)
        End If
        If Not taldavo.SetUnityCH(lblid.Text, btnUnidad.Tag) Then
            Msg("unidad", True, "", MsgBoxStyle.Information)
        End If
        ' The current channel config is read first so its other fields are kept, and only config
        ' is replaced by a new master config carrying the chosen speed.
        taldavo.GetConfigCH(lblid.Text, channel)
        masterConfig.velocidad = cboVel.Text
        channel.config = masterConfig
        If Not taldavo.SetConfigCH(lblid.Text, channel) Then
            Msg("config", True, "", MsgBoxStyle.Information)
        End If
        ' When the button is disabled, the stored status is not written.
        If btnEstado.Enabled Then
            taldavo.SetStatusCH(lblid.Text, estado)
        End If
        EstadoAct = True
        faltaGuardar = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        EstadoAct = False
        Me.Close()
    End Sub

    Private Sub btnUnidad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnidad.Click
        UnidadEstado(btnUnidad)
    End Sub

    Private Sub frmConfigMasterCAN_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim channel As New valbezaBConfig.ChannelInfo
        Dim canSerie As New valbezaBConfig.CHCANBus
        Dim masterConfig As New valbezaBConfig.CHCANBus_Master
        lblid.Text = "C00"
        taldavo.GetInfoCH(lblid.Text, channel)

        taldavo.GetConfigCH(lblid.Text, canSerie)
        masterConfig = canSerie.config

        lblPin.Text = channel.pin
        txtNombre.MaxLength = 14
        txtNombre.Text = channel.name

        cboVel.Items.Clear()
        uniLst(channel.unidad, btnUnidad)

        ' Each entry is added with its index; the one equal to the stored speed is selected, and
        ' if none matches no item is selected.
        For i As Integer = 0 To valbezaBConfig.CAN_BPS.Length - 1
            cboVel.Items.Add(New Cls_lista(valbezaBConfig.CAN_BPS(i), i))
            If masterConfig.velocidad = valbezaBConfig.CAN_BPS(i) Then cboVel.SelectedIndex = cboVel.Items.Count - 1
        Next

        estado = ConfigInternas.btnEstado(btnEstado, channel.status, False)
        autoHab = estado
        habilitar()
    End Sub
End Class
