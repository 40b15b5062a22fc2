''' <summary>
''' A WinForms dialog that edits one diagnostic channel, identified by lblId, through
''' ConfigInternas.taldavo: its name, unit, source channel, high/low limits, alarm type and on/off
''' status. frm_Load reads ChannelInfo and CHErrores into the controls. The change handlers feed
''' habilitar, which validates the form and drives the status button. Guardar writes everything back
''' and then updates frmListaDiagnostico and frmConfigAlarmas if they are open. When the chosen
''' source channel is of type "CHALARM", CH_ALARM_Option swaps the limit boxes for
''' activation/deactivation options, and the CH_Alarm flag locks the unit button.
''' </summary>
Public Class frmConfigDiagnostico
    ''' <summary>
    ''' Set by the name TextChanged handler when CheckNameCH refuses the current name; habilitar and
    ''' Guardar both read it.
    ''' </summary>
    Dim nombreRechazado As Boolean = False
    ''' <summary>
    ''' Current on/off status shown by btnEstado; Guardar sends it through SetStatusCH only while
    ''' the button is enabled.
    ''' </summary>
    Dim estado As Boolean = False
    ''' <summary>
    ''' Follows estado after load or a manual toggle; when true, habilitar switches the status back
    ''' on as soon as the form becomes valid again.
    ''' </summary>
    Private autoHab As Boolean
    Public frm_Cambio As Boolean
    Public Anclar As Boolean
    Public Favori As Boolean
    ''' <summary>
    ''' True while the source is an alarm channel; it blocks btnUnidad so the unit stays the one
    ''' copied from the alarm's input.
    ''' </summary>
    Private CH_Alarm As Boolean = False


    Private Sub btnAnclar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = ConfigInternas.CIAnclar(sender, Anclar)
    End Sub

    Private Sub btnFavori_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = ConfigInternas.CIFavorito(sender, Favori)
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Call Guardar(False)
    End Sub
    ''' <summary>
    ''' Returns False when validation stops the save, including the Exit Function path where a
    ''' Boolean function returns its default.
    ''' </summary>
    Function Guardar(ByVal clic_ As Boolean) As Boolean
        ' nombreRechazado is set when CheckNameCH rejects the text. An empty name skips this check.
        If Me.nombreRechazado = True And Trim(txtNombre.Text) <> "" Then
            ConfigInternas.Msg("canalexi", True, "", MsgBoxStyle.Information)
            txtNombre.Focus()
            Return False
        End If

        Dim chErrores As Taldavo.valbezaBConfig.CHErrores

        ' Both limits on: CSng fails on non-numeric text, which is why the LostFocus handlers turn
        ' an empty box into "0".
        If chkLimitHigh.Checked And chkLimitLow.Checked Then
            If CSng(txtLimitHigh.Text) < CSng(txtLimitLow.Text) Then
                MsgBox(ConfigInternas.texto(7, 1, False), MsgBoxStyle.Information, "Administrador")
                Me.txtLimitLow.Focus()
                Return False
            End If
        ElseIf chkLimitHigh.Visible = False Then
            Dim chk As String = ""
            If optActivo.Checked = True Then
                chk = ConfigInternas.taldavo.GetChDiagToAlarm(btnCanales.Tag, 2, True)
            Else
                chk = ConfigInternas.taldavo.GetChDiagToAlarm(btnCanales.Tag, 1, True)
            End If
            If lblId.Text = chk Then
                ConfigInternas.Msg("", True, ConfigInternas.texto(7, 2, False) & btnCanales.Tag, MsgBoxStyle.Information)
                Exit Function
            End If
        End If


        ' Name and unit failures only show a message and the save continues.
        If Not ConfigInternas.taldavo.SetNameCH(lblId.Text, txtNombre.Text) Then ConfigInternas.Msg("nombre", True, "", MsgBoxStyle.Information)

        If Not ConfigInternas.taldavo.SetUnityCH(lblId.Text, btnUnidad.Tag) Then
            ConfigInternas.Msg("unidad", True, "", MsgBoxStyle.Information)
        End If

        ' Loading the stored config first keeps any CHErrores fields not set below at their saved
        ' values.
        chErrores = New Taldavo.valbezaBConfig.CHErrores
        ConfigInternas.taldavo.GetConfigCH(lblId.Text, chErrores)

        chErrores.ch_id = lblId.Text
        chErrores.ch_input = btnCanales.Tag
        ' In alarm mode the limit holds only the mode, 2 for activation or 1 for deactivation, and
        ' the unused threshold is zeroed. An open alarm form showing this id gets the new name.
        If chkLimitHigh.Visible = False Then
            If optActivo.Checked = True Then
                chErrores.limit = 2
                chErrores.high_value = 0
                If frmConfigAlarmas.Visible AndAlso frmConfigAlarmas.lblIdAct.Text = lblId.Text Then
                    frmConfigAlarmas.txtNomActivacion.Text = txtNombre.Text
                End If
            Else
                chErrores.limit = 1
                chErrores.low_value = 0
                If frmConfigAlarmas.Visible AndAlso frmConfigAlarmas.lblIdDes.Text = lblId.Text Then
                    frmConfigAlarmas.txtNomDesactivacion.Text = txtNombre.Text
                End If
            End If
        Else

            If chkLimitHigh.Checked = False And chkLimitLow.Checked = False Then
                chErrores.limit = 0
                chErrores.high_value = 0
                chErrores.low_value = 0
            Else
                ' Low nibble bit flags: high adds 2 and low adds 1, so both checked gives 3. A
                ' Byte starts at 0, so low alone gives 1.
                Dim c As Byte
                If chkLimitHigh.Checked = True Then
                    c = 2
                    chErrores.high_value = CDec(txtLimitHigh.Text)
                End If
                If chkLimitLow.Checked = True Then
                    c = c + 1
                    chErrores.low_value = CDec(txtLimitLow.Text)
                End If
                chErrores.limit = c
            End If
        End If
        If cboAlarmType.SelectedIndex = -1 Then cboAlarmType.SelectedIndex = 0

        ' The alarm type sits in the high nibble. Example: both limits (3) plus the &H20 item
        ' gives &H23, which frm_Load splits back with And &HF0 and the bits 2 and 1.
        chErrores.limit += Convert.ToByte(cboAlarmType.Items(cboAlarmType.SelectedIndex).Itemdata)
        If Not ConfigInternas.taldavo.SetConfigCH(lblId.Text, chErrores) Then ConfigInternas.Msg("config", True, "", MsgBoxStyle.Information)

        ' SetStatusCH's result is passed straight to Msg as its first argument.
        If btnEstado.Enabled = True Then
            ConfigInternas.Msg(ConfigInternas.taldavo.SetStatusCH(lblId.Text, estado), False, "", MsgBoxStyle.Information)
        End If

        ' After saving, the save state is reset with False, and the list row at
        ' frmListaDiagnostico.ide_ant is refreshed if the list is open.
        faltaGuardar = True
        ConfigInternas.frms_btnGuardar(Me, False)
        If frmListaDiagnostico.Visible Then
            ConfigInternas.listaActualizar(frmListaDiagnostico.dgvDiagnostico, frmListaDiagnostico.dgvDiagnostico.Rows(frmListaDiagnostico.ide_ant).Cells(0).Value.ToString, frmListaDiagnostico.ide_ant, "ERRORES")
        End If
        ' If the alarm form shows the source channel, the low nibble decides the field: 2 fills
        ' the activation id and name, anything else fills deactivation.
        If chkLimitHigh.Visible = False And frmConfigAlarmas.Visible AndAlso frmConfigAlarmas.lblId.Text = btnCanales.Tag Then
            If (chErrores.limit And &HF) = 2 Then
                frmConfigAlarmas.lblIdAct.Text = btnCanales.Tag
                frmConfigAlarmas.txtNomActivacion.Text = txtNombre.Text
            Else
                frmConfigAlarmas.lblIdDes.Text = btnCanales.Tag
                frmConfigAlarmas.txtNomDesactivacion.Text = txtNombre.Text
            End If
        End If

        Return True

    End Function
    Private Sub frmConfigDiagnostico_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Stores this form's state, including the Anclar and Favori flags, under the form name via
        ' CambiarXML.
        CambiarXML("", Me.Name.ToString, VectorXML(Me, Anclar, Favori))
    End Sub
    Private Sub frmConfigDiagnostico_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is cancelled whenever frm_cerrar returns False for the current frm_Cambio state.
        e.Cancel = Not ConfigInternas.frm_cerrar(Me.frm_Cambio, Me)
    End Sub
    Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub
    Private Sub btnUnidad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnidad.Click
        If Me.CH_Alarm = False Then
            Call UnidadEstado(btnUnidad)
            ConfigInternas.frms_btnGuardar(Me, True)
        End If
    End Sub
    ''' <summary>
    ''' btnEstado toggles the status. autoHab takes the new value, so habilitar keeps this choice on
    ''' later revalidations.
    ''' </summary>
    Private Sub btnEstado_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEstado.Click
        estado = ConfigInternas.btnEstado(btnEstado, estado, True)
        Me.autoHab = estado
        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub
    ''' <summary>
    ''' Unchecking the last remaining limit forces the status off and shows the disabled image;
    ''' habilitar then revalidates.
    ''' </summary>
    Private Sub chkLimitHigh_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLimitHigh.CheckedChanged
        If chkLimitHigh.Checked = True Then
            txtLimitHigh.Enabled = True
        Else
            txtLimitHigh.Enabled = False
            If chkLimitLow.Checked = False Then
                estado = False
                btnEstado.Image = My.Resources.botones_deshabilitado
            End If
        End If
        Call habilitar()
    End Sub
    Private Sub chkLimitLow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLimitLow.CheckedChanged
        If chkLimitLow.Checked = True Then
            txtLimitLow.Enabled = True
        Else
            txtLimitLow.Enabled = False
            If chkLimitHigh.Checked = False Then
                estado = False
                btnEstado.Image = My.Resources.botones_deshabilitado
            End If
        End If
        Call habilitar()
    End Sub
    ''' <summary>
    ''' Called after every relevant edit. It marks the form as changed, resets the red limit colours
    ''' and works out validity. A valid form needs a non-empty, accepted name and a source channel
    ''' in btnCanales.Tag. With both limits on, both boxes must be filled and low must not exceed
    ''' high; Val reads "5" and "3" as valid and "3" and "5" as invalid.
    ''' </summary>
    Private Function habilitar()
        Dim habiliar As Boolean = True

        Call ConfigInternas.frms_btnGuardar(Me, True)
        txtLimitHigh.ForeColor = Color.Black
        txtLimitLow.ForeColor = Color.Black

        If txtNombre.Text = "" Then habiliar = False

        If Me.nombreRechazado = True Then habiliar = False

        If chkLimitHigh.Checked And chkLimitLow.Checked Then
            If txtLimitLow.Text = "" Or txtLimitHigh.Text = "" Then
                habiliar = False

            ElseIf Val(txtLimitHigh.Text) < 0 Then
                If Val(txtLimitLow.Text) > Val(txtLimitHigh.Text) Then
                    habiliar = False
                    txtLimitHigh.ForeColor = Color.Red
                    txtLimitLow.ForeColor = Color.Red
                End If

            Else
                If Val(txtLimitLow.Text) > Val(txtLimitHigh.Text) Then
                    habiliar = False
                    txtLimitHigh.ForeColor = Color.Red
                    txtLimitLow.ForeColor = Color.Red
                End If
            End If
        End If

        If btnCanales.Tag = "" Then habiliar = False

        ' Valid: the status returns on only if autoHab is set; otherwise the button is just
        ' enabled. Invalid: the status is forced off.
        If habiliar = True Then
            If Me.autoHab = True Then
                estado = ConfigInternas.btnEstado(btnEstado, True, False)
            Else
                btnEstado.Enabled = True
            End If
        Else
            estado = ConfigInternas.btnEstado(btnEstado, False, False)
        End If

    End Function
    Private Sub txtNombreCanalDiag_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNombre.KeyPress
        ' Each key is passed through ConfigInternas filters, letters and digits for the name and
        ' signed decimals for the limits.
        e.KeyChar = ConfigInternas.soloLetrasNum(Asc(e.KeyChar))
    End Sub
    Private Sub txtLimitHigh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLimitHigh.KeyPress, txtLimitLow.KeyPress
        e.KeyChar = ConfigInternas.soloNumDecNeg(Asc(e.KeyChar), sender)
    End Sub
    Private Sub txtLimitHigh_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLimitHigh.TextChanged
        ' An empty box or a lone "-" is skipped because CSng would throw on it.
        If txtLimitHigh.Text = "" Or txtLimitHigh.Text = "-" Then Exit Sub
        If CSng(txtLimitHigh.Text) >= 0 Then
            habilitar()
        Else
            habilitar()
        End If
    End Sub
    Private Sub txtLimitHigh_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLimitHigh.LostFocus
        ' Refilling an empty box with "0" keeps later CSng/CDec conversions in Guardar working.
        If txtLimitHigh.Text = "" Then txtLimitHigh.Text = "0"
    End Sub
    Private Sub txtLimitLow_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLimitLow.LostFocus
        If txtLimitLow.Text = "" Then txtLimitLow.Text = "0"
    End Sub
    ''' <summary>
    ''' Cancel drops the edits by rereading the stored config through frm_Load.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ConfigInternas.frms_btnGuardar(Me, False)
        Call frm_Load(Nothing, Nothing)
    End Sub
    Private Sub txtLimitLow_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLimitLow.TextChanged
        If txtLimitLow.Text = "" Or txtLimitLow.Text = "-" Then Exit Sub
        habilitar()
    End Sub
    Private Sub txtNombreCanalDiag_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' CheckNameCH is checked against this channel's id, and a rejected name also switches the
        ' status off at once.
        If ConfigInternas.taldavo.CheckNameCH(lblId.Text, txtNombre.Text) = False Then
            Me.nombreRechazado = True
            txtNombre.ForeColor = Color.Red
            estado = ConfigInternas.btnEstado(btnEstado, False, False)
        Else
            Me.nombreRechazado = False
            txtNombre.ForeColor = Color.Black
        End If
        habilitar()
    End Sub

    ''' <summary>
    ''' Also handles tsbActualizar. The controls are reset to defaults before the stored values are
    ''' applied, so a reload never keeps earlier checks. Setting the texts and checkboxes fires
    ''' their change handlers, so the last line clears the change state they leave behind.
    ''' </summary>
    Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load, tsbActualizar.Click
        Dim chInfo As New Taldavo.valbezaBConfig.ChannelInfo()
        Dim chErrores As New Taldavo.valbezaBConfig.CHErrores
        ConfigInternas.frms_load(Me)
        ConfigInternas.taldavo.GetInfoCH(lblId.Text, chInfo)
        ConfigInternas.taldavo.GetConfigCH(lblId.Text, chErrores)

        txtNombre.MaxLength = 14
        txtLimitHigh.Text = "0"
        txtLimitLow.Text = "0"

        txtLimitHigh.Enabled = False
        txtLimitLow.Enabled = False
        chkLimitHigh.Checked = False
        chkLimitLow.Checked = False

        Dim ch_id As Taldavo.valbezaBConfig.ChannelInfo = New Taldavo.valbezaBConfig.ChannelInfo()

        ' The alarm type list is "Ninguna" (0) plus the names of channels S07, S08 and S09 with
        ' data &H10, &H20 and &H30; one ChannelInfo object is reused for each lookup.
        cboAlarmType.Items.Clear()
        cboAlarmType.Items.Add(New ConfigInternas.Cls_lista("Ninguna", 0))
        ConfigInternas.taldavo.GetInfoCH("S07", ch_id)
        cboAlarmType.Items.Add(New ConfigInternas.Cls_lista(ch_id.name, &H10))
        ConfigInternas.taldavo.GetInfoCH("S08", ch_id)
        cboAlarmType.Items.Add(New ConfigInternas.Cls_lista(ch_id.name, &H20))
        ConfigInternas.taldavo.GetInfoCH("S09", ch_id)
        cboAlarmType.Items.Add(New ConfigInternas.Cls_lista(ch_id.name, &H30))

        txtNombre.Text = chInfo.name
        Call uniLst(chInfo.unidad, btnUnidad)
        ConfigInternas.canalLoad(btnCanales, chErrores.ch_input)

        ' Bit 2 of the stored limit turns on the high limit and bit 1 the low limit.
        If (chErrores.limit And 2) <> 0 Then
            chkLimitHigh.Checked = True
            txtLimitHigh.Text = chErrores.high_value
        End If
        If (chErrores.limit And 1) <> 0 Then
            chkLimitLow.Checked = True
            txtLimitLow.Text = chErrores.low_value
        End If

        For i As Integer = 0 To cboAlarmType.Items.Count - 1
            ' Only the high nibble of the stored limit is matched here. The "Ninguna" item has
            ' data 0 and matches a stored type of 0; any other value uses the fallback below.
            ' Example: &H23 And &HF0 equals &H20, which selects the &H20 item.
            If (chErrores.limit And &HF0) = Convert.ToByte(cboAlarmType.Items(i).Itemdata) Then
                cboAlarmType.SelectedIndex = i
                Exit For
            End If
        Next

        ' If no item matched, "Ninguna" is selected.
        If cboAlarmType.SelectedIndex = -1 Then cboAlarmType.SelectedIndex = 0

        ' This must run after the limit checkboxes are set, because it uses chkLimitHigh to choose
        ' the activation or deactivation option.
        Call CH_ALARM_Option()


        ' The status comes from the stored channel info, and autoHab copies it so habilitar keeps
        ' it on while the form is valid.
        estado = ConfigInternas.btnEstado(btnEstado, chInfo.status, False)
        autoHab = estado
        Call habilitar()
        ConfigInternas.frms_btnGuardar(Me, False)
    End Sub
    Private Sub btnCanales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanales.Click
        ' After the source channel changes, the alarm mode and validation are worked out again
        ' from the new btnCanales.Tag.
        ConfigInternas.canalEstado(btnCanales, False, 14, lblId.Text)
        Call CH_ALARM_Option()
        Call habilitar()
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrar.Click
        If ConfigInternas.frm_cerrar(Me.frm_Cambio, Me) Then Me.Close()
    End Sub

    ''' <summary>
    ''' In alarm mode the limit inputs are hidden and the options shown, with activation chosen when
    ''' the high limit was checked. The unit is taken from the alarm's own ch_input. CH_Alarm is
    ''' cleared around uniLst and set afterwards, which locks the unit button. Any other channel
    ''' type restores the limit inputs and unlocks the unit.
    ''' </summary>
    Private Sub CH_ALARM_Option()
        Dim chinfo As New Taldavo.valbezaBConfig.ChannelInfo()
        ConfigInternas.taldavo.GetInfoCH(btnCanales.Tag, chinfo)

        If chinfo.type_ch = "CHALARM" Then
            Dim unidadVar As String = ""
            Dim chAlarm As Taldavo.valbezaBConfig.CHAlarm
            chAlarm = New Taldavo.valbezaBConfig.CHAlarm
            ConfigInternas.taldavo.GetConfigCH(chinfo.id, chAlarm)

            chkLimitHigh.Visible = False
            chkLimitLow.Visible = False
            txtLimitHigh.Visible = False
            txtLimitLow.Visible = False
            optActivo.Visible = True
            optDesActivo.Visible = True

            If chkLimitHigh.Checked = True Then
                optActivo.Checked = True
            Else
                optDesActivo.Checked = True
            End If
            Me.CH_Alarm = False
            ConfigInternas.taldavo.GetCHUnity(chAlarm.ch_input, unidadVar)
            Call uniLst(unidadVar, btnUnidad)
            Me.CH_Alarm = True
        Else
            chkLimitHigh.Visible = True
            chkLimitLow.Visible = True
            txtLimitHigh.Visible = True
            txtLimitLow.Visible = True
            optActivo.Visible = False
            optDesActivo.Visible = False
            Me.CH_Alarm = False
        End If
    End Sub

    ''' <summary>
    ''' Changing either option or the alarm type only marks the form as changed; the values are read
    ''' in Guardar.
    ''' </summary>
    Private Sub optActivo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optActivo.CheckedChanged, optDesActivo.CheckedChanged
        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub
    Private Sub cboAlarmType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAlarmType.SelectedIndexChanged
        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub
End Class
