' Edits one PWM output channel, whose id is read from lblId.Text. On load the form reads the
' channel's info and configuration through taldavo and fills the name, pin, unit, polarity and
' comparison lists, the linked-channel buttons and the numeric boxes. Each edit calls
' frms_btnGuardar, and the name, divisor, frequency and channel edits also call habilitar, which
' validates the fields and enables the status button or forces it off. Guardar reads the stored
' configuration again, overwrites it from the controls and writes the name, unit, configuration
' and status back. When the list form is visible, Guardar also refreshes that form's PWM row.
Imports Taldavo

Public Class frmConfigSalidasPWM
    ''' <summary>
    ''' estado is the on/off state shown on btnEstado, and autoHab is the state last chosen by the
    ''' user or by load, so habilitar can turn the status back on once the fields are valid again.
    ''' </summary>
    Dim estado As Boolean = False
    ''' <summary>
    ''' Starts True, so the name counts as rejected until txtNombre_TextChanged has checked it with
    ''' CheckNameCH.
    ''' </summary>
    Dim nombreRechazado As Boolean = True
    Dim autoHab As Boolean
    Public frm_cambio As Boolean
    Public Anclar As Boolean
    Public Favori As Boolean

    Private Sub btnAnclar_Click(sender As System.Object, e As System.EventArgs) Handles btnAnclar.Click
        Anclar = CIAnclar(sender, Anclar)
    End Sub
    Private Sub btnFavori_Click(sender As System.Object, e As System.EventArgs) Handles btnFavori.Click
        Favori = CIFavorito(sender, Favori)
    End Sub
    Private Sub btnEstado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEstado.Click
        ' The toggled state is also copied into autoHab, so the status comes back on its own after
        ' a validation failure is fixed.
        estado = ConfigInternas.btnEstado(btnEstado, estado, True)
        autoHab = estado
        frms_btnGuardar(Me)
    End Sub

    Private Sub frmConfigSalidasPWM_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Stores this form's anchor and favourite flags under its name through CambiarXML.
        CambiarXML("", Me.Name.ToString, VectorXML(Me, Anclar, Favori))
    End Sub

    Private Sub frmConfigSalidasPWM_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The close is cancelled whenever frm_cerrar returns False for the current frm_cambio.
        e.Cancel = Not frm_cerrar(frm_cambio, Me)
    End Sub

    Private Sub frm_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub

    Private Sub btnAct_Click(sender As System.Object, e As System.EventArgs) Handles btnAct.Click
        ' The string returned for the active-channel button is compared with the duty-cycle
        ' button's tag. If both are non-empty and equal, an information message is shown, but the
        ' selection stays as it is.
        Dim tag_act As String = canalEstado(btnAct, False, 13, lblId.Text)
        If tag_act <> "" And tag_act = btnCicTra.Tag Then
            MsgBox(texto(10, 1), MsgBoxStyle.Information, "Administrador")
        End If
        habilitar()
    End Sub

    Private Sub btnCicTra_Click(sender As System.Object, e As System.EventArgs) Handles btnCicTra.Click
        ' This mirrors btnAct_Click: a duty-cycle channel equal to the active channel only
        ' triggers a message.
        Dim tag_act As String = canalEstado(btnCicTra, False, 13, lblId.Text)
        If tag_act <> "" And tag_act = btnAct.Tag Then
            MsgBox(texto(10, 2), MsgBoxStyle.Information, "Administrador")
        End If
        habilitar()
    End Sub

    Sub frm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Both structures are filled by taldavo from lblId.Text, so lblId must hold the channel id
        ' before Load runs.
        Dim info As New valbezaBConfig.ChannelInfo, config As New valbezaBConfig.CHOutPWM
        frms_load(Me)
        taldavo.GetInfoCH(lblId.Text, info)
        taldavo.GetConfigCH(lblId.Text, config)
        cboPolaridad.Items.Clear()

        txtNombre.MaxLength = 14
        txtNombre.Text = info.name
        Me.lblPin.Text = info.pin
        uniLst(info.unidad, btnUnidad)

        ' The last polarity whose value equals config.polarity becomes the selection; if none
        ' matches, the list was just cleared and nothing is selected.
        For i As Integer = 0 To valbezaBConfig.GRAL_CNF_POLARIDAD.Length - 1
            cboPolaridad.Items.Add(New Cls_lista(valbezaBConfig.GRAL_CNF_POLARIDAD_STR(i), valbezaBConfig.GRAL_CNF_POLARIDAD(i)))
            If config.polarity = valbezaBConfig.GRAL_CNF_POLARIDAD(i) Then
                cboPolaridad.SelectedIndex = cboPolaridad.Items.Count - 1
            End If
        Next

        canalLoad(btnAct, config.ch_active)

        cboCom.Items.Clear()
        ' Items are padded with three spaces for display, and Guardar strips them with Trim before
        ' storing type_comp.
        For i As Integer = 0 To valbezaBConfig.GRAL_CNF_CMP.Length - 1
            cboCom.Items.Add("   " & valbezaBConfig.GRAL_CNF_CMP(i).ToString)
            If valbezaBConfig.GRAL_CNF_CMP(i).ToString = config.type_comp Then
                cboCom.SelectedIndex = i
            End If
        Next
        txtCom.Text = config.value_in

        canalLoad(btnCicTra, config.ch_duty)
        txtDiv.Text = config.divisor
        txtFre.Text = config.frecuency
        txtMul.Text = config.multiplier
        txtSum.Text = config.adder

        txtDiv.MaxLength = 5
        txtFre.MaxLength = 5
        txtMul.MaxLength = 5
        txtSum.MaxLength = 5

        ' The stored status seeds both estado and autoHab. habilitar may still force it off, and
        ' frms_btnGuardar is called with False only after all the control updates whose change
        ' events call frms_btnGuardar(Me).
        estado = ConfigInternas.btnEstado(btnEstado, (info.status), False)
        autoHab = estado
        habilitar()
        frms_btnGuardar(Me, False)
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Guardar(False)
    End Sub

    ''' <summary>
    ''' Returns False only when a non-empty name is still rejected. Failures to set the name, unit
    ''' or configuration show a message, but saving goes on and True is returned. The configuration
    ''' is read first, so fields not taken from controls keep their stored values.
    ''' </summary>
    Function Guardar(ByVal click_ As Boolean) As Boolean
        Dim info As New valbezaBConfig.ChannelInfo, config As New valbezaBConfig.CHOutPWM

        taldavo.GetInfoCH(lblId.Text, info)
        taldavo.GetConfigCH(lblId.Text, config)

        ' An empty name passes this check even while rejected; habilitar still keeps the status
        ' off for it.
        If txtNombre.Text <> "" And nombreRechazado Then
            Msg("canalexi", True,, MsgBoxStyle.Information)
            Guardar = False
            Exit Function
        End If

        If Not taldavo.SetNameCH(lblId.Text, txtNombre.Text) Then
            Msg("nombre", True,, MsgBoxStyle.Information)
        End If

        If Not taldavo.SetUnityCH(lblId.Text, btnUnidad.Tag) Then
            Msg("unidad", True,, MsgBoxStyle.Information)
        End If

        config.ch_active = btnAct.Tag
        config.ch_duty = btnCicTra.Tag
        config.ch_id = lblId.Text
        config.divisor = txtDiv.Text
        config.frecuency = txtFre.Text
        config.multiplier = txtMul.Text
        config.adder = txtSum.Text
        config.polarity = cboPolaridad.Items(cboPolaridad.SelectedIndex).ItemData
        config.type_comp = Trim(cboCom.Text)
        ' A lone comma or minus sign holds no digits, so it is stored as 0, the same as an empty box.
        If txtCom.Text = "" Or txtCom.Text = "," Or txtCom.Text = "-" Then
            config.value_in = 0
        Else
            config.value_in = txtCom.Text
        End If

        If Not taldavo.SetConfigCH(lblId.Text, config) Then
            Msg("config", True,, MsgBoxStyle.Information)
        End If

        ' The status is written only while btnEstado is enabled.
        If btnEstado.Enabled Then
            taldavo.SetStatusCH(lblId.Text, estado)
        End If

        faltaGuardar = True

        frms_btnGuardar(Me, False)

        ' Refreshes the row at ide_ant_sal_pwm in dgvSalidasPWM, passing its first cell's value.
        If frmListaEntradasSalidas.Visible Then
            listaActualizar(frmListaEntradasSalidas.dgvSalidasPWM, frmListaEntradasSalidas.dgvSalidasPWM.Rows(frmListaEntradasSalidas.ide_ant_sal_pwm).Cells(0).Value.ToString(), frmListaEntradasSalidas.ide_ant_sal_pwm, "PWM")
        End If
        Guardar = True
    End Function

    ''' <summary>
    ''' var becomes True when the name is rejected or empty, btnAct has no tag, the divisor or
    ''' frequency is empty, the divisor is 0, or the frequency is outside 0 to 50000. In that case
    ''' the status is forced off. Otherwise it is turned on if autoHab is set, or just enabled for
    ''' the user. For example, txtFre "60000" turns red and forces the status off.
    ''' </summary>
    Private Sub habilitar()
        Dim var As Boolean = False
        frms_btnGuardar(Me)
        txtDiv.ForeColor = Color.Black
        txtFre.ForeColor = Color.Black
        If nombreRechazado Or btnAct.Tag = "" Or txtNombre.Text = "" Or txtDiv.Text = "" Or txtFre.Text = "" Then
            var = True
        End If
        ' A lone "-" is skipped here because CInt cannot convert it.
        If txtDiv.Text <> "" And txtDiv.Text <> "-" Then
            If CInt(txtDiv.Text) = 0 Then
                txtDiv.ForeColor = Color.Red
                var = True
            End If
        End If
        If txtFre.Text <> "" Then
            If CInt(txtFre.Text) < 0 Or CInt(txtFre.Text) > 50000 Then
                txtFre.ForeColor = Color.Red
                var = True
            End If
        End If

        If Not var Then
            If autoHab Then
                estado = ConfigInternas.btnEstado(Me.btnEstado, True, False)
            Else
                Me.btnEstado.Enabled = True
            End If

        Else
            estado = ConfigInternas.btnEstado(Me.btnEstado, False, False)
        End If

    End Sub

    Private Sub txtNombre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNombre.KeyPress
        e.KeyChar = soloLetrasNum(Asc(e.KeyChar))
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' CheckNameCH returning False marks the name as rejected (nombreRechazado = True).
        If Not taldavo.CheckNameCH(lblId.Text, txtNombre.Text) Then
            txtNombre.ForeColor = Color.Red
            nombreRechazado = True
        Else
            txtNombre.ForeColor = Color.Black
            nombreRechazado = False
        End If
        habilitar()
    End Sub

    Private Sub txtFre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFre.KeyPress, txtMul.KeyPress
        e.KeyChar = soloNum(Asc(e.KeyChar))
    End Sub

    ''' <summary>
    ''' The divisor and adder go through soloNumNeg, which can leave a lone "-", so their LostFocus
    ''' handlers turn that into 0.
    ''' </summary>
    Private Sub txtDiv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiv.KeyPress, txtSum.KeyPress
        e.KeyChar = soloNumNeg(Asc(e.KeyChar), sender)
    End Sub

    Private Sub txtFre_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFre.LostFocus
        ' An empty box becomes 0 and anything above 65000 becomes 65000. habilitar's limit is
        ' 50000, so a value of 65000 still shows red.
        If txtFre.Text = "" Then txtFre.Text = 0 : Exit Sub
        If CInt(txtFre.Text) > 65000 Then txtFre.Text = 65000 : Exit Sub
    End Sub

    Private Sub txtSum_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSum.LostFocus
        ' Only an upper bound of 32767 is applied here; negative adders are kept.
        If txtSum.Text = "" Or txtSum.Text = "-" Then txtSum.Text = 0 : Exit Sub
        If CInt(txtSum.Text) > 32767 Then txtSum.Text = 32767 : Exit Sub
    End Sub

    Private Sub txtDiv_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDiv.LostFocus
        ' An empty divisor becomes "0", which fires TextChanged, so habilitar marks it red and
        ' forces the status off.
        If txtDiv.Text = "" Or txtDiv.Text = "-" Then txtDiv.Text = 0 : Exit Sub
        If CInt(txtDiv.Text) > 32767 Then txtDiv.Text = 32767 : Exit Sub
    End Sub

    Private Sub txtMul_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMul.LostFocus
        If txtMul.Text = "" Then txtMul.Text = 0 : Exit Sub
        If CInt(txtMul.Text) > 32767 Then txtMul.Text = 32767 : Exit Sub
    End Sub

    ''' <summary>
    ''' Cancel and the toolbar refresh discard edits by running frm_Load again, which reloads the
    ''' stored values from taldavo.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, tsbActualizar.Click
        frms_btnGuardar(Me, False)
        frm_Load(Nothing, Nothing)
    End Sub

    Private Sub btnUnidad_Click(sender As System.Object, e As System.EventArgs) Handles btnUnidad.Click
        UnidadEstado(btnUnidad)
        frms_btnGuardar(Me)
    End Sub

    Private Sub txtFre_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFre.TextChanged
        habilitar()
    End Sub

    Private Sub txtDiv_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDiv.TextChanged
        habilitar()
    End Sub

    Private Sub txtCom_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtCom.KeyPress
        e.KeyChar = soloNumDecNeg(Asc(e.KeyChar), txtCom)
    End Sub

    Private Sub txtCom_LostFocus(sender As Object, e As System.EventArgs) Handles txtCom.LostFocus
        ' A lone "-" is left as it is here; Guardar stores it as 0.
        If txtCom.Text = "" Or txtCom.Text = "," Then
            txtCom.Text = "0"
        End If
    End Sub

    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        ' Me.Close raises FormClosing, which calls frm_cerrar a second time before the form
        ' closes.
        If frm_cerrar(frm_cambio, Me) Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' These changes only update the save-button state and do not run habilitar.
    ''' </summary>
    Private Sub cboPolaridad_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPolaridad.SelectedIndexChanged, cboCom.SelectedIndexChanged, txtCom.TextChanged
        frms_btnGuardar(Me)
    End Sub

    Private Sub txtMul_TextChanged(sender As Object, e As EventArgs) Handles txtMul.TextChanged, txtSum.TextChanged
        frms_btnGuardar(Me)
    End Sub
End Class
