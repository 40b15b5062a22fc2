' Handles the editing and saving side of the scoring form. It resets the selected device channels,
' toggles the eight channel checkboxes, switches between view and edit mode, and writes the
' scoring configuration back through taldavo. Edits to limits, counts or names rebuild the band
' labels and weights, run validarLimites and show the save button through frms_btnGuardar. Guardar
' reads the channel's current configuration, overwrites it with the form's values, and then sends
' the name, unit, configuration and enabled status as separate calls. Reset and entering edit mode
' both require bit 64 of taldavo.info.access and open frmLogin to try to obtain it.
Imports Taldavo.valbezaBConfig ' Importa las clases de mensajes al datalogger

Partial Public Class frmScoring
    Inherits System.Windows.Forms.Form

#Region "check_todos"
    'Resetea los canales segun como esten cargados actualmente en el equipo
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        '16/09/2016
        If (taldavo.info.access And 64UL) = 0 Then
            ' When the access bit is clear, the login dialog is shown and the bit is checked
            ' again; if it is still clear, the reset is abandoned.
            frmLogin.ShowDialog(Me)
            Pausa(0)
            If (taldavo.info.access And 64UL) = 0 Then
                Exit Sub
            End If
        End If

        ' 7 is DialogResult.No, so any answer other than No goes ahead with the reset.
        If MessageBox.Show(texto(18, 2, False), texto(0, 4, False), MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> 7 Then
            Dim canal() As Taldavo.valbezaBConfig.ChMonitorValue
            For i As Integer = 0 To 7
                ' The checkboxes are found by name, "chk0" to "chk7"; CObj gives late-bound access
                ' to Checked.
                If CObj(Me.TableLayoutPanel5.Controls( _
                    "chk" & i)).Checked Then
                    Log("resetMultipCH", "btnReset_Click, ID: E0" & (i + 1))
                    ' canal grows by one element for each checked box; for example, with chk1 and
                    ' chk4 checked it ends with two entries, E02 and E05, both set to 0.
                    If canal Is Nothing Then
                        ReDim canal(0)
                    Else
                        ReDim Preserve canal(canal.Count)
                    End If
                    canal(canal.Count - 1).id = "E0" & (i + 1) 'canal a resetear
                    canal(canal.Count - 1).value = 0 'valor seteado
                End If
            Next
            ' All selected channels go in one SET_CH_VALUE_LIST command, and the checkboxes and
            ' btnCheck are cleared only when resultProcessCmd reports success.
            If resultProcessCmd(taldavo.ProcessCmd(Global.Taldavo.talraRia.CmdRxCodes.SET_CH_VALUE_LIST, canal)) Then
                Dim texto1 As String = "Reseteando canales "
                Log("resetMultipCH", texto1)
                frmMDIGeneral.tsslgral.Text = texto1 & texto(15, 72, False)
                ' Tag False puts the toggle back into the state where the next click checks every
                ' box.
                btnCheck.Tag = False
                btnCheck.Text = texto(0, 8, False)
                btnCheck.Image = My.Resources.checkmark
                For i As Integer = 0 To 7
                    CObj(Me.TableLayoutPanel5.Controls( _
                        "chk" & i)).Checked = False
                Next
            End If
        End If
    End Sub


    'Destilda todos los checks existentes
    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        ' btnCheck.Tag holds the toggle state; each click flips it and copies it to all eight
        ' checkboxes, so the label and image show what the next click will do.
        If btnCheck.Tag Then
            btnCheck.Tag = False
            btnCheck.Text = texto(0, 8, False)
            btnCheck.Image = My.Resources.checkmark
        Else
            btnCheck.Tag = True
            btnCheck.Text = texto(0, 9, False)
            btnCheck.Image = My.Resources.checkmark_no
        End If
        For i As Integer = 0 To 7
            CObj(Me.TableLayoutPanel5.Controls( _
                "chk" & i)).Checked = btnCheck.Tag
        Next
    End Sub
#End Region

    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click

        'armar estructuras y enviar
        Me.Guardar(False)
    End Sub
    ''' <summary>
    ''' Returns False only when nombreRechazado is set and the name is not blank; otherwise it
    ''' returns True even if a Set call fails, since those failures are only reported through Msg.
    ''' </summary>
    Public Function Guardar(Optional ByVal click_ As Boolean = False) As Boolean
        'Si los nombres estan ok
        If nombreRechazado And Not Trim(txtNombre.Text) = "" Then

            Msg("canalexi", True, "", MsgBoxStyle.Information)
            txtNombre.Focus()
            Return False

            '**nombre**
        Else
            If Not taldavo.SetNameCH(lblId.Text, txtNombre.Text) Then
                Msg("nombre", True, "", MsgBoxStyle.Information)
            End If
            '**unidad**
            If Not taldavo.SetUnityCH(lblId.Text, btnUnidad.Tag) Then
                Msg("unidad", True, "", MsgBoxStyle.Information)
            End If

            'Captura la configuración para luego modificarla
            Dim dta As New CHEvent
            ' dta is first filled from the device, so fields not assigned below keep their current
            ' values.
            taldavo.GetConfigCH(lblId.Text, dta)
            dta.ch_id = lblId.Text
            cfg.ch_in = btnCanales.Tag
            cfg.type_cmp = Trim(cboCom.Text)

            'Previene errores en el guardado al comparar contra canal analogico
            If txtCom.Text = "" Then txtCom.Text = 0

            ' txtCom was forced to 0 above when blank, so value_in always receives a number here.
            cfg.value_in = txtCom.Text

            'Agrego las bandas con sus respectivos limites y pesos
            cfg.n_band = canales
            ' bandas gets exactly canales zero-based entries, filled from 1-based control names;
            ' with canales=3, bandas(0..2) come from lblScBand1ID to lblScBand3ID.
            ReDim cfg.bandas(0 To canales - 1)
            For i As Integer = 1 To cfg.n_band
                cfg.bandas(i - 1).ch_out = TableLayoutPanel4.Controls("lblScBand" & i & "ID").Text

                ' Each band's output channel is also renamed on the device to the text of its name
                ' label.
                taldavo.SetNameCH(TableLayoutPanel4.Controls("lblScBand" & i & "ID").Text, TableLayoutPanel4.Controls("lblScBand" & i & "Name").Text)
                cfg.bandas(i - 1).limite = TableLayoutPanel1.Controls("txtLimitScor" & i).Text
                cfg.bandas(i - 1).peso = TableLayoutPanel3.Controls("lblPesoScor" & i).Text
            Next i
            dta.str = cfg
            'envio los datos
            If Not taldavo.SetConfigCH(lblId.Text, dta) Then
                Msg("config", True, "", MsgBoxStyle.Information)
            End If
            '**habilitado**
            If chkHabilitado.Enabled = True Then
                taldavo.SetStatusCH(lblId.Text, chkHabilitado.Checked)
            End If
            EstadoAct = True
            'Esto esconde el boton de guardar
            frms_btnGuardar(Me, False)
            faltaGuardar = True
            Return True

        End If
    End Function
#Region "HABILITAR"
    Private Sub btnHabilitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHabilitar.Click
        If Not EquipoConectado Then
            Cancelar()
            Exit Sub
        End If
        ' habili is True while the form is in edit mode; leaving edit mode offers to save when
        ' frm_cambio is set, and 6 is DialogResult.Yes.
        If habili Then
            If frm_cambio Then
                If MessageBox.Show(texto(18, 1, False), texto(0, 7, False), MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = 6 Then
                    btnGuardar_Click(Nothing, Nothing)
                End If
            End If
            Botones(1)
            habili = False
        Else
            '            ***16/09/2016**
            If (taldavo.info.access And 64UL) = 0 Then
                ' The same login gate applies before entering edit mode.
                frmLogin.ShowDialog(Me)
                Pausa(0)
                If (taldavo.info.access And 64UL) = 0 Then
                    Exit Sub
                End If
            End If
            Botones(2)
            habili = True

        End If
        ' resett runs after either transition.
        resett()
    End Sub
    'Habilita los botones segun el estado de la pantalla
    'tipo=1 Boton en modo editar
    'tipo=2 Boton en modo guardar
    'tipo=5 Cancela toda modificacion
    Private Sub Botones(ByVal tipo As Integer)

        ' Case 5 reloads the form through frmScoring_Load, which discards edits; print_porc_clear
        ' runs for every tipo.
        Select Case tipo
            Case 1 'Pasar a modo editar
                btnHabilitar.Image = My.Resources.open
                btnHabilitar.Text = "&Editar"
                gb1.Enabled = False
                ToolStrip2.Enabled = False
            Case 2 'Pasar a modo guardar
                btnHabilitar.Image = My.Resources.lock
                btnHabilitar.Text = "&Cancelar"
                gb1.Enabled = True
                ToolStrip2.Enabled = True
            Case 5
                Me.frmScoring_Load(Nothing, Nothing)

        End Select
        print_porc_clear()
    End Sub
#End Region
    Function Cancelar()
        habili = False
        Botones(5)
        Return True
    End Function
    Private Sub cboCom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtScoringBandName.TextChanged, txtCom.TextChanged, cboCom.SelectedIndexChanged
        ' Only the band name box rebuilds all eight labels. Bands below cfg.n_band get the name
        ' plus their lblRLimitScor text, and the rest get the name plus their 1-based index; with
        ' the name "Band" and n_band 2, the eighth label reads "Band 8".
        If sender.name = "txtScoringBandName" Then
            Dim st As String
            For i As Integer = 0 To 7
                If i < cfg.n_band Then
                    st = txtScoringBandName.Text & " " & TableLayoutPanel7.Controls("lblRLimitScor" & (i + 1)).Text
                Else
                    st = txtScoringBandName.Text & " " & (i + 1).ToString
                End If
                TableLayoutPanel4.Controls("lblScBand" & (i + 1) & "Name").Text = st
            Next
        End If
        frms_btnGuardar(Me, True)
    End Sub
#Region "limites"
    Private Sub txtLimitScor1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLimitScor1.TextChanged, txtLimitScor2.TextChanged, txtLimitScor3.TextChanged, txtLimitScor4.TextChanged, txtLimitScor5.TextChanged, txtLimitScor6.TextChanged, txtLimitScor7.TextChanged, txtLimitScor8.TextChanged

        ' cargando suppresses this handler while the form is being filled.
        If cargando Then Exit Sub
        Try
            ' The band number is the 13th character of the sender's name, so "txtLimitScor3" gives
            ' 3; only single-digit bands fit.
            Dim i As Integer = sender.name.ToString.Substring(12, 1)
            ' The label shows the band name plus the limit offset by rpm_limit; a limit of 500
            ' with rpm_limit 100 gives "Name 600". A non-numeric limit throws here, and the rest
            ' of the Try block is skipped.
            Dim txt As String = txtScoringBandName.Text & " " & (Convert.ToInt32(sender.Text) + rpm_limit).ToString
            If Not taldavo.CheckNameCH(TableLayoutPanel4.Controls("lblScBand" & i & "ID").Text, txt) Then
                TableLayoutPanel4.Controls("lblScBand" & i & "Name").ForeColor = Color.Red
            Else
                TableLayoutPanel4.Controls("lblScBand" & i & "Name").ForeColor = Color.Black
            End If
            TableLayoutPanel4.Controls("lblScBand" & i & "Name").Text = txt

            ' The weight is 100 divided by the band's count, so a count of 4 gives 25; a count of
            ' zero or empty throws, and the error is swallowed.
            TableLayoutPanel3.Controls( _
                "lblPesoScor" & i).Text = 100 / Int(TableLayoutPanel2.Controls( _
                "txtCantScor" & i).Text)

            habilitar()

        Catch ex As Exception

        End Try
        ' The save button and validation run even when the Try block failed.
        frms_btnGuardar(Me, True)

        validarLimites()
    End Sub
    ''' <summary>
    ''' Limits must be strictly increasing and above 0, because lim_act starts at 0 and advances
    ''' only on a valid entry. With 10, 5, 20, the 5 turns red since 5 &lt;= 10, while 20 still
    ''' passes against 10. Empty boxes are set to 0 and are therefore marked red.
    ''' </summary>
    Function validarLimites()
        Dim lim_act As Integer = 0
        Dim malo As Boolean = False
        For bandas As Integer = 0 To canales - 1
            If TableLayoutPanel1.Controls("txtLimitScor" & bandas + 1).Text.ToString = "" Then TableLayoutPanel1.Controls("txtLimitScor" & bandas + 1).Text = 0
            ' Int truncates, so "10.7" compares as 10.
            If Not IsNumeric(TableLayoutPanel1.Controls("txtLimitScor" & bandas + 1).Text) OrElse lim_act >= Int(TableLayoutPanel1.Controls("txtLimitScor" & bandas + 1).Text) Then
                TableLayoutPanel1.Controls("txtLimitScor" & bandas + 1).ForeColor = Color.Red
                malo = True
            Else
                TableLayoutPanel1.Controls("txtLimitScor" & bandas + 1).ForeColor = Color.Black
                lim_act = Int(TableLayoutPanel1.Controls("txtLimitScor" & bandas + 1).Text)
            End If
        Next
        ' limitesInvalidos ends up True when any limit is out of order.
        limitesInvalidos = malo
        habilitar()

    End Function
#End Region
    ''' <summary>
    ''' frm_carga reloads the data, and the save button is then hidden since nothing is pending.
    ''' </summary>
    Private Sub tsbActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbActualizar.Click
        frm_carga()
        frms_btnGuardar(Me, False)
    End Sub

    Private Sub txtCantScor1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCantScor1.TextChanged, txtCantScor2.TextChanged, txtCantScor3.TextChanged, txtCantScor4.TextChanged, txtCantScor5.TextChanged, txtCantScor6.TextChanged, txtCantScor7.TextChanged, txtCantScor8.TextChanged
        Try
            ' Substring(11,1) takes the band digit from "txtCantScorN"; the weight logic matches
            ' the limit handler.
            Dim i As Integer = sender.name.ToString.Substring(11, 1)
            TableLayoutPanel3.Controls( _
                "lblPesoScor" & i).Text = 100 / Int(TableLayoutPanel2.Controls( _
                "txtCantScor" & i).Text)

        Catch ex As Exception

        End Try
        frms_btnGuardar(Me, True)
        validarLimites()
    End Sub

    Private Sub cmbBoxScoring_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBoxScoring.Click

    End Sub

    Private Sub txtNombre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.Click

    End Sub
End Class
