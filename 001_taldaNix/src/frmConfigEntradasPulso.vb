' Edits the configuration of one pulse-input channel, identified by the text of lblId. frm_Load
' reads the channel's general info and its pulse settings from ConfigInternas.taldavo and fills
' the controls. Each edit then calls Habilitar, which re-checks the whole form and decides whether
' the status button can be on. Guardar writes name, status, unit and pulse settings back through
' the same object. The fields estado, nombreRechazado and autoHab carry the state shared between
' these handlers.
Imports Taldavo.valbezaBConfig
Public Class frmConfigEntradasPulso
    Private estado As Boolean = False 'estado activo o no del canal
    ''' <summary>
    ''' Starts True, so Guardar refuses a non-empty name until txtNombre_TextChanged has checked it
    ''' at least once.
    ''' </summary>
    Private nombreRechazado As Boolean = True 'true = el nombre ya esxiste; false =  no esxiste (nombre disponible para el canal)
    ''' <summary>
    ''' Copied from estado on load and on each status click; when True, Habilitar switches the
    ''' channel back on as soon as the form becomes valid again.
    ''' </summary>
    Dim autoHab As Boolean 'auto habilita el canal si toda su configuracion es buena
    Public frm_Cambio As Boolean
    Public Anclar As Boolean
    Public Favori As Boolean

    Private Sub btnEstado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEstado.Click
        ' The returned value becomes the new status, and autoHab follows it so that a later valid
        ' edit keeps the user's choice.
        estado = ConfigInternas.btnEstado(btnEstado, estado, True)
        autoHab = estado
        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub
    Private Sub frmConfigEntradasPulso_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Runs after closing was allowed, and stores the current Anclar and Favori flags under
        ' this form's name.
        ConfigInternas.CambiarXML("", Me.Name.ToString, ConfigInternas.VectorXML(Me, Anclar, Favori))
    End Sub
    Private Sub btnAnclar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = ConfigInternas.CIAnclar(sender, Anclar)
    End Sub
    Private Sub btnFavori_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = ConfigInternas.CIFavorito(sender, Favori)
    End Sub
    Private Sub frmConfigEntradasPulso_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing is cancelled whenever frm_cerrar returns False.
        e.Cancel = Not (ConfigInternas.frm_cerrar(frm_Cambio, Me))
    End Sub
    Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub
    Public Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ConfigInternas.frms_load(Me)
        Dim info As New ChannelInfo
        Dim infoc As New CHPulseIN

        ConfigInternas.taldavo.GetInfoCH(lblId.Text, info)
        Dim obj As Object = infoc
        ' The configuration is read back from obj rather than from infoc, then cast to CHPulseIN.
        ConfigInternas.taldavo.GetConfigCH(lblId.Text, obj)
        infoc = CType(obj, CHPulseIN)


        lblPin.Text = info.pin
        txtNombre.MaxLength = 14
        ' Setting the text raises txtNombre_TextChanged, so the name is checked and Habilitar runs
        ' before the lists below are filled.
        txtNombre.Text = info.name
        If Trim(info.name) <> "" Then btnEstado.Enabled = True

        ' seleccionar de la lista
        modUnidad.uniLst(info.unidad, btnUnidad)

        ' The lists are cleared so that a reload from btnCancel does not add duplicate items.
        cboTipo.Items.Clear()
        cboPolaridad.Items.Clear()

        ' Two digits keep the pulse count at 99 or less, which CByte in Guardar can hold.
        txtPulsos.MaxLength = 2
        txtPulsos.Text = infoc.pvuelta.ToString

        txtDiametro.MaxLength = 5
        txtDiametro.Text = infoc.diametro.ToString

        cboPolaridad.Enabled = False
        txtPulsos.Enabled = False
        txtDiametro.Enabled = False

        For i = 0 To GRAL_CNF_POLARIDAD.Length - 1
            cboPolaridad.Items.Add(New Cls_lista(GRAL_CNF_POLARIDAD_STR(i), GRAL_CNF_POLARIDAD(i)))
            ' The item at position i is selected when the stored polarity equals
            ' MIXIN_RESISTOR(i); if nothing matches, no polarity is selected.
            If infoc.polarity = MIXIN_RESISTOR(i) Then _
                cboPolaridad.SelectedIndex = cboPolaridad.Items.Count - 1
        Next

        For i = 0 To PULSE_IN_TYPE.Length - 1
            cboTipo.Items.Add(New Cls_lista(PULSE_IN_TYPE_STR(i), PULSE_IN_TYPE(i)))
            ' Selecting the type raises cboTipo_SelectedIndexChanged, which sets which inputs are
            ' enabled for that type. If no type matches, the three inputs stay disabled.
            If PULSE_IN_TYPE(i) = infoc.type Then _
                cboTipo.SelectedIndex = cboTipo.Items.Count - 1
        Next

        estado = ConfigInternas.btnEstado(btnEstado, info.status <> 0, False)
        autoHab = estado

        Habilitar()
        ' Called last with False because Habilitar, run above, has just called it with True.
        ConfigInternas.frms_btnGuardar(Me, False)
    End Sub
    Private Sub cboTipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTipo.SelectedIndexChanged
        ' "L" enables only polarity, "V" enables pulses and diameter, and "R" enables pulses only.
        If cboTipo.Items(cboTipo.SelectedIndex).ItemData = "L" Then
            cboPolaridad.Enabled = True
            txtPulsos.Enabled = False
            txtDiametro.Enabled = False
        ElseIf cboTipo.Items(cboTipo.SelectedIndex).ItemData = "V" Then
            cboPolaridad.Enabled = False
            txtPulsos.Enabled = True
            txtDiametro.Enabled = True
        ElseIf cboTipo.Items(cboTipo.SelectedIndex).ItemData = "R" Then
            cboPolaridad.Enabled = False
            txtPulsos.Enabled = True
            txtDiametro.Enabled = False
        End If

        Habilitar()

    End Sub
    Private Sub txtPulsos_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPulsos.KeyPress, txtDiametro.KeyPress
        ' The key is replaced with the value soloNum returns for its character code, so only what
        ' soloNum lets through reaches both text boxes.
        e.KeyChar = ConfigInternas.soloNum(Asc(e.KeyChar))
    End Sub
    Private Sub txtPulsos_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPulsos.LostFocus
        ' An empty pulse box falls back to 1 and an empty diameter box to 0.
        If txtPulsos.Text = "" Then txtPulsos.Text = "1"
    End Sub
    Private Sub txtDiametro_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiametro.LostFocus
        If txtDiametro.Text = "" Then txtDiametro.Text = "0"
    End Sub
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' A False result means the name cannot be used, so nombreRechazado is set True and the channel is
        ' switched off.
        If ConfigInternas.taldavo.CheckNameCH(lblId.Text, txtNombre.Text) = False Then
            txtNombre.ForeColor = Color.Red
            nombreRechazado = True
            ' The channel is switched off here, but autoHab is left alone, so a later valid name
            ' can switch it back on.
            estado = ConfigInternas.btnEstado(btnEstado, False, False)
        Else
            txtNombre.ForeColor = Color.Black
            nombreRechazado = False
            Habilitar()
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, tsbActualizar.Click
        ConfigInternas.frms_btnGuardar(Me, False)
        ' Reloading from the stored channel discards every unsaved edit.
        frm_Load(Nothing, Nothing)
    End Sub
    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Guardar(False)
    End Sub
    Public Function Guardar(ByVal click_ As Boolean) As Boolean
        Dim info As New ChannelInfo, infoc As New CHPulseIN

        ' The current channel data is read again so that fields this form does not show keep their
        ' stored values.
        ConfigInternas.taldavo.GetInfoCH(lblId.Text, info)
        Dim obj As Object = infoc
        ConfigInternas.taldavo.GetConfigCH(lblId.Text, obj)
        infoc = CType(obj, CHPulseIN)

        ' An empty name passes this check and goes on to SetNameCH.
        If Trim(txtNombre.Text) <> "" And nombreRechazado = True Then
            Msg("canalexi", True, , MsgBoxStyle.Information)
            Return False
        End If
        If ConfigInternas.taldavo.SetNameCH(lblId.Text, txtNombre.Text) = False Then Msg("nombre", True, , MsgBoxStyle.Information)
        ' Status is written only when Habilitar has left the status button enabled.
        If btnEstado.Enabled = True Then
            If ConfigInternas.taldavo.SetStatusCH(lblId.Text, estado) = False Then Msg("estado", False, , MsgBoxStyle.Information)
        End If
        If ConfigInternas.taldavo.SetUnityCH(lblId.Text, btnUnidad.Tag) = False Then Msg("unidad", False, , MsgBoxStyle.Information)

        With infoc
            .type = cboTipo.Items(cboTipo.SelectedIndex).ItemData
            .polarity = cboPolaridad.Items(cboPolaridad.SelectedIndex).ItemData
            .pvuelta = CByte(txtPulsos.Text)
            ' A diameter above 65535 is capped to that value, so "70000" is saved as 65535. An
            ' empty box is saved as 0.
            If txtDiametro.Text = "" Then
                .diametro = "0"
            ElseIf CInt(txtDiametro.Text) > 65535 Then
                .diametro = 65535
            Else
                .diametro = CUShort(txtDiametro.Text)
            End If
        End With
        If ConfigInternas.taldavo.SetConfigCH(lblId.Text, infoc) = False Then Msg("config", True, , MsgBoxStyle.Information)
        ' Set True after each save attempt, even if some of the Set calls above failed.
        faltaGuardar = True
        ConfigInternas.frms_btnGuardar(Me, False)
        ' The row at ide_ant_ent_pul in the pulse-input grid is refreshed, using the identifier in
        ' its first cell.
        If frmListaEntradasSalidas.Visible Then _
            ConfigInternas.listaActualizar(frmListaEntradasSalidas.dgvEntradasPulso, frmListaEntradasSalidas.dgvEntradasPulso.Rows(frmListaEntradasSalidas.ide_ant_ent_pul).Cells(0).Value.ToString, frmListaEntradasSalidas.ide_ant_ent_pul, "COUNT")
        Return True
    End Function
    Private Sub btnUnidad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnidad.Click
        UnidadEstado(btnUnidad)
        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub
    ''' <summary>
    ''' The name must be non-empty and not rejected. Type "V" also needs non-zero pulses and
    ''' diameter, "R" needs non-zero pulses, and "L" needs nothing more. For example, with type V,
    ''' pulses 4 and diameter 0, the diameter turns red and the channel is switched off.
    ''' </summary>
    Private Function Habilitar()
        Dim habilitar_ As Boolean = True
        txtPulsos.ForeColor = Color.Black
        txtDiametro.ForeColor = Color.Black

        ConfigInternas.frms_btnGuardar(Me, True)

        If txtNombre.Text = "" Or nombreRechazado = True Then habilitar_ = False

        If cboTipo.SelectedIndex = -1 Then
            habilitar_ = False
        ElseIf cboTipo.Items(cboTipo.SelectedIndex).ItemData = "V" Then
            ' Writing "0" raises txtPulsos_TextChanged, which calls Habilitar again before this
            ' call finishes.
            If txtPulsos.Text = "" Then txtPulsos.Text = 0
            If CInt(txtPulsos.Text) = 0 Then
                habilitar_ = False
                txtPulsos.ForeColor = Color.Red
            End If
            If txtDiametro.Text = "" Then
                habilitar_ = False
            ElseIf CInt(txtDiametro.Text) = 0 Then
                habilitar_ = False
                txtDiametro.ForeColor = Color.Red
            End If
        ElseIf cboTipo.Items(cboTipo.SelectedIndex).ItemData = "R" Then
            If txtPulsos.Text = "" Then
                habilitar_ = False
            ElseIf CInt(txtPulsos.Text) = 0 Then
                txtPulsos.ForeColor = Color.Red
                habilitar_ = False
            End If
        End If

        If habilitar_ = True Then
            ' If autoHab is False, a valid form only enables the button and leaves estado
            ' unchanged.
            If autoHab Then
                estado = ConfigInternas.btnEstado(btnEstado, True, False)
            Else
                btnEstado.Enabled = True
            End If
        Else
            estado = ConfigInternas.btnEstado(btnEstado, False, False)
        End If
        Return Nothing
    End Function
    Private Sub txtPulsos_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPulsos.TextChanged, _
                                                                                                       txtDiametro.TextChanged
        ' Both numeric boxes re-check the whole form on every change.
        Habilitar()
    End Sub
    Private Sub btnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrar.Click
        ' Closes only when frm_cerrar returns True, the same check FormClosing applies.
        If ConfigInternas.frm_cerrar(frm_Cambio, Me) Then Me.Close()
    End Sub
    Private Sub cboPolaridad_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPolaridad.SelectedIndexChanged
        ' A polarity change is not checked by Habilitar, so only the save state is updated here.
        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub
End Class
