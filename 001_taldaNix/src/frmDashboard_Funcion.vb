' Shows and drives a device's function-generator dashboard through the taldavo object: the signal
' source (S14), run control (S12), the virtual knob (S13) and the timer and cycle counters.
' Actualizar_Todo reads every channel, repaints the selector buttons and digit displays, and
' pushes the form's knob value if it differs from S13. User clicks only stage a request in the
' SET_ fields and then call Cambiar_Value, which sends one SET_CH_VALUE command. The selected
' source and control appear only after the next Actualizar_Todo reads them back from the device.
Imports Taldavo

Public Class frmDashboard_Funcion
    Public Anclar As Boolean
    Public Favori As Boolean
    Public ide_ant As Integer
    ''' <summary>
    ''' Last source code passed to click_origen; -1 until the first refresh.
    ''' </summary>
    Dim est_origen As Integer = -1
    ''' <summary>
    ''' Last control code passed to click_control (1 start, 2 pause, 0 stop); -1 until the first
    ''' refresh.
    ''' </summary>
    Dim est_control As Integer = -1
    Dim canal As New valbezaBConfig.ChannelInfo
    ''' <summary>
    ''' S14 configuration from the last refresh; its ch_ref1..3 fill the three internal-channel
    ''' buttons, and click_origen writes it back unchanged.
    ''' </summary>
    Dim cnf As New valbezaBConfig.CHSpecial

    Dim canal_con As New valbezaBConfig.ChannelInfo
    ''' <summary>
    ''' S12 configuration, which click_control writes back after repainting.
    ''' </summary>
    Dim cnf_con As New valbezaBConfig.CHSpecial

    Dim cnf_virt_pot As New valbezaBConfig.ChannelInfo
    Dim cnf_signal As New valbezaGenSignal.GenSignalCnf

    Dim angulo As Single = 0
    Dim img As Image = My.Resources.abrir

    ''' <summary>
    ''' Pending request for Cambiar_Value: 1 targets S14 (source), 2 targets S12 (control), 3
    ''' targets S13 (virtual knob).
    ''' </summary>
    Public SET_ide As Integer = 0
    Public SET_valor As Single = 0
    ''' <summary>
    ''' Count of consecutive Busy replies for the pending request; each handler resets it to 0
    ''' before its first send.
    ''' </summary>
    Public SET_reint As Integer = 0
    ''' <summary>
    ''' True while the last send got a Busy reply and has not yet reached the 10-attempt limit.
    ''' </summary>
    Public SET_activ As Boolean = False


    Private Sub btnAnclar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = CIAnclar(sender, Anclar)
    End Sub

    Private Sub btnFavori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = CIFavorito(sender, Favori)
    End Sub

    Private Sub frm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Persists the pin and favourite flags under this form's name when it closes.
        CambiarXML("", Me.Name.ToString, VectorXML(Me, Anclar, Favori))
    End Sub

    Public Sub frmDashboard_Funcion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        frms_load(Me)

        Dim param_m As valbezaGenSignal.paramGenSignal
        ' The source and control state is reset before Actualizar_Todo reads it again, so a
        ' refresh never keeps the state shown earlier.
        est_origen = -1
        est_control = -1

        Actualizar_Todo()

        taldavo.GetConfigGSignal(cnf_signal)
        taldavo.GetParamGSignal(param_m)

        lblTProgramada.Text = int_TO_time(param_m.duration, 1)
        lblCProgrado.Text = CStr(param_m.ciclos)

        ' Highlights the active mode button as flat and gray; Modo_btn repeats this check so the
        ' buttons can be repainted without a full reload.
        If taldavo.dev_mode_code = valbezaDef.ModeCodes.Normal Then
            btnModoNormal.FlatStyle = Windows.Forms.FlatStyle.Flat
            btnModoPrueba.FlatStyle = Windows.Forms.FlatStyle.Standard
            btnModoNormal.BackColor = Color.Gray
            btnModoPrueba.BackColor = Color.LightGray

        Else
            btnModoNormal.FlatStyle = Windows.Forms.FlatStyle.Standard
            btnModoPrueba.FlatStyle = Windows.Forms.FlatStyle.Flat
            btnModoNormal.BackColor = Color.LightGray
            btnModoPrueba.BackColor = Color.Gray

        End If

    End Sub

    Private Sub Ch_interno(ByVal id As String, ByVal nro As Integer, ByVal type As String, ByVal value As Single)
        Dim chInfo As New valbezaBConfig.ChannelInfo
        Dim item_cmb As Object = gbx1.Controls.Item("btnCanalInterno" & nro)
        Dim visible As Boolean = False


        ' An empty channel reference leaves the slot disabled and blank.
        If id = "" Then
            item_cmb.Text = ""
            item_cmb.Enabled = False
            item_cmb.BackColor = Color.LightGray
            item_cmb.FlatStyle = FlatStyle.Flat

        Else
            taldavo.GetInfoCH(id, chInfo)
            item_cmb.Text = chInfo.name & " " & "(" & chInfo.id & ")"
            item_cmb.BackColor = Color.LightGray

            ' A nonzero channel status enables the button in green; a zero status keeps it
            ' disabled in red, so click_origen's reset loop skips it.
            If chInfo.status <> 0 Then visible = True

            If visible Then
                item_cmb.Enabled = True
                item_cmb.FlatStyle = FlatStyle.Standard
                item_cmb.ForeColor = Color.Green
            Else
                item_cmb.Enabled = False
                item_cmb.FlatStyle = FlatStyle.Flat
                item_cmb.ForeColor = Color.Red
            End If


        End If
    End Sub

    ''' <summary>
    ''' Source codes are 0 (or 4) for none, 5 for the virtual knob, and 1 to 3 for the internal channels.
    ''' Any other code leaves every button unhighlighted and returns before SetConfigCH.
    ''' </summary>
    Private Sub click_origen(ByVal id As Integer)
        est_origen = id
        ' Code 4 is handled the same as 0, so the Case 4 branch below is never reached.
        If id = 4 Then id = 0

        'icono visibles
        btnNinguno.Image = Nothing
        btnPotenVirtual.Image = Nothing

        'color fondos
        btnNinguno.BackColor = Color.LightGray
        btnPotenVirtual.BackColor = Color.LightGray

        'color texto
        btnNinguno.ForeColor = Color.Black
        btnPotenVirtual.ForeColor = Color.Black

        Dim item_cmb As Object

        For nro As Integer = 1 To 3
            item_cmb = gbx1.Controls.Item("btnCanalInterno" & nro)

            ' Disabled slots keep the red text set by Ch_interno, so the reset only touches usable
            ' buttons.
            If item_cmb.Enabled = False Then Continue For

            item_cmb.Image = Nothing
            item_cmb.BackColor = Color.LightGray
            item_cmb.ForeColor = Color.Black
        Next

        ' The Select does not check Enabled, so a disabled internal button can still be marked
        ' when the device reports its code.
        Select Case id
            Case 0 : item_cmb = btnNinguno
            Case 5 : item_cmb = btnPotenVirtual
            Case 1 : item_cmb = btnCanalInterno1
            Case 2 : item_cmb = btnCanalInterno2
            Case 3 : item_cmb = btnCanalInterno3
            Case 4 'no se hace nada
            Case Else
                Exit Sub
        End Select

        item_cmb.Image = My.Resources.aceptar
        item_cmb.BackColor = Color.Gray
        item_cmb.ForeColor = Color.LightGray

        ' Writes back the S14 configuration read in Actualizar_Todo, so cnf must be loaded before
        ' this runs.
        taldavo.SetConfigCH("S14", cnf)

    End Sub
    Private Sub click_control(ByVal id As Integer)
        est_control = id
        btnInicio.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnPausa.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnParada.FlatStyle = Windows.Forms.FlatStyle.Standard

        btnInicio.BackColor = Color.LightGray
        btnPausa.BackColor = Color.LightGray
        btnParada.BackColor = Color.LightGray

        btnInicio.ForeColor = Color.Black
        btnPausa.ForeColor = Color.Black
        btnParada.ForeColor = Color.Black


        ' Any code other than 0, 1 or 2 leaves all three control buttons unhighlighted but still
        ' writes S12.
        Select Case est_control
            Case 1
                btnInicio.FlatStyle = Windows.Forms.FlatStyle.Flat
                btnInicio.BackColor = Color.Gray
                btnInicio.ForeColor = Color.LightGray

            Case 2
                btnPausa.FlatStyle = Windows.Forms.FlatStyle.Flat
                btnPausa.BackColor = Color.Gray
                btnPausa.ForeColor = Color.LightGray

            Case 0
                btnParada.FlatStyle = Windows.Forms.FlatStyle.Flat
                btnParada.BackColor = Color.Gray
                btnParada.ForeColor = Color.LightGray

        End Select

        taldavo.SetConfigCH("S12", cnf_con)

    End Sub

    Public Sub Cambiar_Value()
        Dim chmv As New valbezaBConfig.ChMonitorValue
        Dim dsc As String = ""

        ' If SET_ide is not 1, 2 or 3, chmv.id keeps its default and the status text has no
        ' description.
        If SET_ide = 1 Then
            chmv.id = "S14"
            dsc = "del Tipo Origen"
        ElseIf SET_ide = 2 Then
            chmv.id = "S12"
            dsc = "de Control"
        ElseIf SET_ide = 3 Then
            chmv.id = "S13"
            dsc = "del Potenciometro Virtual"
        End If

        chmv.value = SET_valor

        Select Case taldavo.ProcessCmd(talraRia.CmdRxCodes.SET_CH_VALUE, chmv)

            ' Any reply other than Busy counts as success. The method does not resend; it only
            ' updates the counter and flag, so a retry depends on a caller using SET_activ.
            Case Is <> talraRia.ProcCodes.Busy
                SET_reint = 0
                lblNot.Text = "Ultimo comando " & dsc & " enviado con exito."
                SET_activ = False
            Case Else
                SET_reint += 1
                lblNot.Text = "Dispositivo ocupado - Reintento nro.: " & CStr(SET_reint) & "/10 " & dsc
                SET_activ = True
        End Select

        ' For example, a ninth Busy reply shows "9/10". A tenth shows "10/10", then resets the
        ' counter, shows the error and clears the flag.
        If SET_reint >= 10 Then
            SET_reint = 0
            Msg("error", False, "Dashboard_Funcion: error" & dsc, MsgBoxStyle.Critical)
            SET_activ = False
        End If

    End Sub

    Public Sub Actualizar_Todo()
        Dim value As Single = 0
        Dim param_m As valbezaGenSignal.paramGenSignal

        ' The S14 configuration must be read before click_origen, which writes cnf back to the
        ' device.
        taldavo.GetInfoCH("S14", canal)
        taldavo.GetConfigCH("S14", cnf)
        Ch_interno(cnf.ch_ref1, 1, cnf.type_cmp1, cnf.value_ref1)
        Ch_interno(cnf.ch_ref2, 2, cnf.type_cmp2, cnf.value_ref2)
        Ch_interno(cnf.ch_ref3, 3, cnf.type_cmp3, cnf.value_ref3)

        taldavo.GetInfoCH("S12", canal_con) 'Modo de Control Equipo 1
        taldavo.GetConfigCH("S12", cnf_con) 'Modo de Control Equipo 1

        taldavo.GetValueCH("S14", value)
        ' The refreshed value drives the highlight, so button clicks show their effect only after
        ' the next refresh.
        click_origen(CInt(value))

        taldavo.GetValueCH("S12", value)
        click_control(CInt(value))

        'VALORES GENERADOR DE SEÑAL
        taldavo.GetParamGSignal(param_m)

        'PROGRAMADO
        taldavo.GetValueCH("H19", value)
        ' H19 is scaled by 1000 to match the units of param_m.duration. For example, duration
        ' 60000 and H19 = 45 give 45000 done and 15000 remaining.
        lblTProgramada.Text = int_TO_time(param_m.duration, 1)

        'REALIZADO
        lblTRealizado.Text = int_TO_time(CUInt(value * 1000), 1)

        'RESTANTE
        lblTRestante.Text = int_TO_time(CUInt(Math.Max(0, (param_m.duration) - (value * 1000))), 1)

        taldavo.GetValueCH("H18", value)

        lblCProgrado.Text = CStr(param_m.ciclos)
        lblCRealizado.Text = CStr(value)
        ' Remaining cycles are programmed minus done. For example, 10 programmed and H18 = 4 gives
        ' 6.
        lblCReales.Text = param_m.ciclos - value


        'POTENCIOMETRO Virtual
        Dim valor As Integer = 0
        taldavo.GetValueCH("O00", valor)

        ' Splits the knob percentage into hundreds, tens and units digits. For example, 57 gives
        ' 0, 5, 7; 100 gives 1, 0, 0; and 8 gives 0, 0, 8.
        If valor = 100 Then
            Numero(picCen, 1)
            Numero(picDec, 0)
            Numero(picUni, 0)
        Else
            Numero(picCen, 0)
            If valor > 9 Then
                Numero(picDec, CInt(valor.ToString.Substring(0, 1)))
                Numero(picUni, CInt(valor.ToString.Substring(1, 1)))
            Else
                Numero(picDec, 0)
                Numero(picUni, valor)
            End If
        End If

        taldavo.GetValueCH("S13", value)
        ' When the device knob differs from the form's NumericUpDown1, the form's value is sent to
        ' the device.
        If value <> Convert.ToSingle(NumericUpDown1.Value) Then
            SET_ide = 3
            SET_reint = 0
            SET_valor = Convert.ToSingle(NumericUpDown1.Value)
            Cambiar_Value()
        End If


    End Sub

    Private Sub btnInicio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInicio.Click
        If EquipoOn() Then
            SET_ide = 2
            SET_reint = 0
            ' Control codes sent to S12: 1 start, 2 pause, 0 stop. These match the cases in
            ' click_control.
            SET_valor = 1
            Cambiar_Value()
        End If
    End Sub

    Private Sub btnPausa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPausa.Click
        If EquipoOn() Then
            SET_ide = 2
            SET_reint = 0
            SET_valor = 2
            Cambiar_Value()
        End If
    End Sub

    Private Sub btnParada_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnParada.Click
        If EquipoOn() Then
            SET_ide = 2
            SET_reint = 0
            SET_valor = 0
            Cambiar_Value()
        End If
    End Sub


    ''' <summary>
    ''' Shows one digit image; a value outside 0 to 9 leaves the current image in place, and the
    ''' function returns True in every case.
    ''' </summary>
    Private Function Numero(ByVal pic As PictureBox, ByVal valor As Integer)
        Select Case valor
            Case 0 : pic.Image = My.Resources.Display0cero
            Case 1 : pic.Image = My.Resources.Display1uno
            Case 2 : pic.Image = My.Resources.Display2dos
            Case 3 : pic.Image = My.Resources.Display3tres
            Case 4 : pic.Image = My.Resources.Display4cuatro
            Case 5 : pic.Image = My.Resources.Display5cinco
            Case 6 : pic.Image = My.Resources.Display6seis
            Case 7 : pic.Image = My.Resources.Display7siete
            Case 8 : pic.Image = My.Resources.Display8ocho
            Case 9 : pic.Image = My.Resources.Display9nueve

        End Select
        Return True
    End Function

    Private Sub btnNinguno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNinguno.Click
        If EquipoOn() Then
            SET_ide = 1
            SET_reint = 0
            ' Source codes sent to S14: 0 none, 5 virtual knob, and 1 to 3 for the
            ' internal-channel slots. These match click_origen.
            SET_valor = 0
            Cambiar_Value()
        End If
    End Sub

    Private Sub btnPotenVirtual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPotenVirtual.Click
        If EquipoOn() Then
            SET_ide = 1
            SET_reint = 0
            SET_valor = 5
            Cambiar_Value()
        End If
    End Sub

    Private Sub btnCanalInterno1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanalInterno1.Click
        If EquipoOn() Then
            SET_ide = 1
            SET_reint = 0
            SET_valor = 1
            Cambiar_Value()
        End If
    End Sub

    Private Sub btnCanalInterno2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanalInterno2.Click
        If EquipoOn() Then
            SET_ide = 1
            SET_reint = 0
            SET_valor = 2
            Cambiar_Value()
        End If
    End Sub

    Private Sub btnCanalInterno3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanalInterno3.Click
        If EquipoOn() Then
            SET_ide = 1
            SET_reint = 0
            SET_valor = 3
            Cambiar_Value()
        End If
    End Sub


    Private Sub tsbActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbActualizar.Click
        ' A manual refresh reruns the whole load sequence, including frms_load, with no sender or
        ' event data.
        frmDashboard_Funcion_Load(Nothing, Nothing)
    End Sub

    Private Sub NumericUpDown1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles NumericUpDown1.Validating
        If sender.value.ToString = "" Then
            e.Cancel = True
        End If
        ' Values above 100 are refused before they are committed.
        If sender.value > 100 Then
            e.Cancel = True
        End If

    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        ' The scrollbar is inverted, so knob value 100 maps to scrollbar value 0. Unlike the
        ' buttons, this path sends to the device without checking EquipoOn.
        VScrollBar1.Value = 100 - sender.value
        SET_ide = 3
        SET_reint = 0
        SET_valor = CSng(sender.value)
        Cambiar_Value()

    End Sub

    Private Sub btnModoNormal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModoNormal.Click
        If EquipoOn() Then
            ' The mode buttons are not repainted here; Modo_btn or a reload shows the new
            ' dev_mode_code.
            Call lst_cmd_new(101, talraRia.CmdRxCodes.SET_MODE_TESTING, False) 'modo normal
        End If
    End Sub

    Private Sub btnModoPrueba_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModoPrueba.Click
        If EquipoOn() Then
            Call lst_cmd_new(101, talraRia.CmdRxCodes.SET_MODE_TESTING, True) 'modo test 
        End If
    End Sub

    Public Function Modo_btn()
        If taldavo.dev_mode_code = valbezaDef.ModeCodes.Normal Then
            btnModoNormal.FlatStyle = Windows.Forms.FlatStyle.Flat
            btnModoPrueba.FlatStyle = Windows.Forms.FlatStyle.Standard
            btnModoNormal.BackColor = Color.Gray
            btnModoPrueba.BackColor = Color.LightGray
        Else
            btnModoNormal.FlatStyle = Windows.Forms.FlatStyle.Standard
            btnModoPrueba.FlatStyle = Windows.Forms.FlatStyle.Flat
            btnModoNormal.BackColor = Color.LightGray
            btnModoPrueba.BackColor = Color.Gray
        End If

    End Function

    Private Sub VScrollBar1_Scroll_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        ' Setting NumericUpDown1 raises its ValueChanged handler, which sends the value to S13 and
        ' sets the scrollbar to the value it already holds.
        NumericUpDown1.Value = 100 - VScrollBar1.Value
    End Sub

    ''' <summary>
    ''' Guards every button action: when EquipoConectado is False it shows a notice and returns
    ''' False, so nothing is sent.
    ''' </summary>
    Private Function EquipoOn() As Boolean
        If EquipoConectado = True Then
            EquipoOn = True
        Else
            Msg("", True, texto(0, 2, False), MsgBoxStyle.Information)
            EquipoOn = False
        End If

    End Function

End Class
