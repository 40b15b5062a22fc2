' Exports the alarm channel edited in this form to a .cca file, keeps the activation and
' deactivation colours and the graph option in the XML settings, and links or unlinks the
' diagnostic channels that follow an alarm's activation and deactivation. Export reads the
' channel's stored configuration first, then overwrites its items from the single-input grid or
' the ten-row reference grid. Both grids keep activation and deactivation data in alternating
' rows, and ColorCambiar paints those rows the same way. The link and unlink handlers use code 2
' for activation and code 1 for deactivation, while Guardar_CH_Diag uses tipo 1 for activation and
' tipo 0 for deactivation.
Imports Taldavo.valbezaBConfig

Partial Public Class frmConfigAlarmas
    Inherits System.Windows.Forms.Form

    Structure tablaCom
        Dim vref As Integer   'box1
        Dim esta As Boolean   'box2
        Dim oper As Boolean   'box3
        Dim vent As Decimal   'box4
    End Structure

    Structure tablaSim
        Dim estado As Boolean 'ch1
        Dim operador As Boolean 'box1
        Dim valor As Decimal    'box2
    End Structure

    Private Sub btnExportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportar.Click

        ' Only .cca files are offered, and the name is cleared so no earlier export is suggested.
        SaveFileDialog1.Filter = "files (.cca)|*.cca"
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.RestoreDirectory = True
        If (SaveFileDialog1.ShowDialog() = DialogResult.OK) Then

            Dim hora As Decimal
            Dim ch As New CHAlarm

            ' The stored configuration is loaded first, so any field not set below keeps its saved
            ' value.
            taldavo.GetConfigCH(lblId.Text, ch)

            ch.ch_id = lblId.Text
            ch.ch_input = btnCanales1.Tag
            ch.ch_ref = btnCanal2.Tag
            ' If the input button has no tag, neither branch below runs: items stay as GetConfigCH
            ' returned them, but nitems is still forced to 1.
            ch.nitems = 1        'alarma simples
            ch.type = cboTipo.Items(cboTipo.SelectedIndex).Itemdata

            If chkAlarmCH_Interp.Checked Then
                ' The interpolation option is added as a flag to the type code, so type 3 is
                ' exported as 35.
                ch.type += 32
            End If

            ' The mode byte is built from bit flags: 1 activate, 2 deactivate, 16 activation
            ' compares with ">", 32 deactivation compares with ">". For example, Activar with ">"
            ' plus Desactivar with "<" gives 1+16+2 = 19.
            Dim mod1 As Byte = 0

            If btnCanales1.Tag <> "" And btnCanal2.Tag = "" Then

                ch.nitems = 1
                ReDim ch.items(0)

                ' Row 0 holds the activation data and row 1 holds the deactivation data for the
                ' single item.
                For i = 0 To 1

                    If i Mod 2 <> 0 Then

                        If gridAlarmItemsUnique.Item(0, i).Value = "Desactivar" Then mod1 += 2
                        If gridAlarmItemsUnique.Item(1, i).Value = ">" Then mod1 += 32

                        ' The grid value is read as seconds and then scaled by 1000, so 2.5 is
                        ' stored as 2500 and the largest delay, 65.535, as 65535.
                        hora = gridAlarmItemsUnique.Item(3, i).Value
                        ch.items(0).tcomp_deact = hora * 1000
                        ch.items(0).vcomp_deact = gridAlarmItemsUnique.Item(2, i).Value

                    Else

                        If gridAlarmItemsUnique.Item(0, i).Value = "Activar" Then mod1 += 1
                        If gridAlarmItemsUnique.Item(1, i).Value = ">" Then mod1 += 16

                        hora = gridAlarmItemsUnique.Item(3, i).Value
                        ch.items(0).tcomp_act = hora * 1000
                        ch.items(0).vcomp_act = gridAlarmItemsUnique.Item(2, i).Value

                    End If

                Next

                ch.items(0).mode = mod1

            ElseIf btnCanal2.Tag <> "" And btnCanales1.Tag <> "" Then

                ' With a reference channel, the ten grid rows form five activation/deactivation
                ' pairs, one per item.
                ch.nitems = 5
                ReDim ch.items(4)

                ' Only the first item can pick up this flag, because mod1 is reset to 0 after each
                ' item.
                If gridAlarmItemsUnique.Item(0, 0).Value = ">" Then mod1 += 16
                Dim j As Integer = 0

                For i = 0 To 9

                    ' The reference value is set only when the cell is not empty. Otherwise the
                    ' item keeps its default.
                    If gridAlarmItems.Item(1, i).Value.ToString <> "" Then ch.items(j).vref = gridAlarmItems.Item(1, i).Value

                    If gridAlarmItems.Item(2, i).Value = "Activar" Then mod1 += 1
                    If gridAlarmItems.Item(3, i).Value = ">" Then mod1 += 16
                    ch.items(j).vcomp_act = gridAlarmItems.Item(4, i).Value
                    hora = gridAlarmItems.Item(5, i).Value
                    ch.items(j).tcomp_act = hora * 1000

                    ' Row i+1 is the deactivation row that pairs with activation row i.
                    If gridAlarmItems.Item(2, i + 1).Value = "Desactivar" Then mod1 += 2
                    If gridAlarmItems.Item(3, i + 1).Value = ">" Then mod1 += 32
                    ch.items(j).vcomp_deact = gridAlarmItems.Item(4, i + 1).Value
                    hora = gridAlarmItems.Item(5, i + 1).Value
                    ch.items(j).tcomp_deact = hora * 1000
                    ch.items(j).mode = mod1
                    j += 1
                    mod1 = 0
                    ' Together with Next, this moves i forward by two. Rows 0–1 fill item 0, rows
                    ' 2–3 fill item 1, and rows 8–9 fill item 4.
                    i += 1

                Next
            End If

            ' The file is written only when the dialog returned OK. The unit comes from the unit
            ' button's tag.
            taldavo.SaveConfigCHFile(SaveFileDialog1.FileName, ch.ch_id, btnUnidad.Tag, ch, Nothing)

        End If

    End Sub

    '                                                                   Dibujar grafica

    Private Sub chkGraficar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGraficar.Click

        If chkGraficar.Checked = True Then
            ' The choice is stored as 1 or 0 under Alarmas/Graficar before the graph is
            ' repositioned and redrawn.
            XMLvar("Alarmas", "Graficar", 1)
        Else
            XMLvar("Alarmas", "Graficar", 0)
        End If

        LocGrafico()
        LoadGraphic1()

    End Sub

    Private Sub btnColorAct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColorAct.Click

        Dim dlg1 As New ColorDialog

        dlg1.AllowFullOpen = True
        dlg1.ShowHelp = False
        dlg1.Color = btnColorAct.ForeColor
        If dlg1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ColorAct = dlg1.Color
            btnColorAct.ForeColor = dlg1.Color
            picAct.BackColor = ColorAct

            ' The colour is stored as an HTML colour string, so it can be read back as text.
            XMLvar("Alarmas", "ColorAct", ColorTranslator.ToHtml(ColorAct))

        End If
        ' Runs even when the dialog is cancelled, repainting with the current colours.
        ColorCambiar()

    End Sub

    Private Sub btnColorDes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColorDes.Click

        Dim dlg1 As New ColorDialog

        dlg1.AllowFullOpen = True
        dlg1.ShowHelp = False
        dlg1.Color = btnColorDes.ForeColor
        If dlg1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            btnColorDes.ForeColor = dlg1.Color
            ColorDes = dlg1.Color
            picDes.BackColor = ColorDes

            XMLvar("Alarmas", "ColorDes", ColorTranslator.ToHtml(ColorDes))

        End If
        ColorCambiar()

    End Sub

    ''' <summary>
    ''' Rows 0 and 1 of the single grid, and the even and odd rows of the reference grid, get the
    ''' activation and deactivation colours. This matches the row pairing used by export. The graph
    ''' is then rebuilt for whichever grid is visible, and the function returns 0.
    ''' </summary>
    Private Function ColorCambiar()

        gridAlarmItemsUnique.Item(0, 0).Style.ForeColor = ColorAct
        gridAlarmItemsUnique.Item(0, 1).Style.ForeColor = ColorDes

        Dim x As Integer
        For x = 0 To 9
            If x Mod 2 <> 0 Then
                gridAlarmItems.Item(2, x).Style.ForeColor = ColorDes
            Else
                gridAlarmItems.Item(2, x).Style.ForeColor = ColorAct
            End If
        Next

        CreateGraph(zgcGraph, gridAlarmItems.Visible)
        If gridAlarmItems.Visible Then
            LoadGraphic1()
        Else
            LoadGraphic()
        End If
        Return (0)

    End Function

    Private Sub btnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrar.Click

        ' The form closes only when frm_cerrar allows it.
        If frm_cerrar(frm_Cambio, Me) Then Me.Close()

    End Sub

    Private Sub cboTipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTipo.SelectedIndexChanged

        ' Any change of alarm type marks the form as needing to be saved.
        frms_btnGuardar(Me, True)

    End Sub

    Private Sub btnVinAct_clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVinAct_clear.Click

        '1. Desvincular canal id-act de canal activación 
        taldavo.FreeChDiagToAlarm(lblId.Text, 2)

        '2. Quitar canal CH_id activación 
        lblIdAct.Text = ""
        txtNomActivacion.Text = ""

        '3.  poner en modo guardar en la ventana
        frms_btnGuardar(Me, True)
        ' Unlinking is saved at once, not left pending.
        Guardar(True)


    End Sub

    Private Sub btnVinDesact_clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVinDesact_clear.Click

        '1.  Desvincular canal id-desact de canal activación 
        taldavo.FreeChDiagToAlarm(lblId.Text, 1)

        '2.  Desvincular canal CH_id activación 
        lblIdDes.Text = ""
        txtNomDesactivacion.Text = ""

        '3.  poner en modo guardar en la ventana
        frms_btnGuardar(Me, True)
        Guardar(True)


    End Sub

    Private Sub txtNomActivacion_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNomActivacion.TextChanged

        ' An invalid name is shown in red but does not turn off saving. A valid name turns black
        ' and marks the form as needing to be saved.
        If Not (taldavo.CheckNameCH(lblIdAct.Text, sender.Text)) Then
            sender.ForeColor = Color.Red
        Else
            sender.ForeColor = Color.Black
            frms_btnGuardar(Me, True)
        End If

    End Sub

    Private Sub txtNomDesactivacion_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNomDesactivacion.TextChanged

        If Not (taldavo.CheckNameCH(lblIdDes.Text, sender.Text)) Then
            sender.ForeColor = Color.Red
        Else
            sender.ForeColor = Color.Black
            frms_btnGuardar(Me, True)
        End If

    End Sub

    ''' <summary>
    ''' Writes the configuration of diagnostic channel id: tipo 0 is the deactivation channel and
    ''' tipo 1 is the activation channel. It returns False early when the matching label is empty.
    ''' Any other tipo skips the name and limit steps but still copies the unit, the input and the
    ''' status. Each failed step shows a message and the rest still run.
    ''' </summary>
    Private Function Guardar_CH_Diag(Optional ByVal tipo As Integer = 1, Optional ByVal id As String = "") 'alarma simple

        Dim unidad As String

        Dim chalarm As New CHErrores
        taldavo.GetConfigCH(id, chalarm)    'lectura de config

        Select Case tipo
            Case 0 'desact
                'proteccion
                If lblIdDes.Text = "" Then Return (False)

                '2.1 asigna nombre al canal id al canal simple (desactivado)

                If Not (taldavo.SetNameCH(lblIdDes.Text, txtNomDesactivacion.Text)) Then Msg("nombre", False, "", MsgBoxStyle.Information)

                ' 2.3   Unidad:  buscar configuracion
                chalarm.limit = 1                       'cambia esto depende que si es superior o inferior
                ' Deactivation uses limit 1 with a low value of 0, and activation uses limit 2
                ' with a high value of 0.
                chalarm.low_value = 0

            Case 1  'act
                'proteccion
                If lblIdAct.Text = "" Then
                    Return (False)
                End If

                '2.1 asigna nombre al canal id
                If Not (taldavo.SetNameCH(lblIdAct.Text, txtNomActivacion.Text)) Then Msg("nombre", False, "", MsgBoxStyle.Information)

                chalarm.limit = 2                       'cambia esto depende de si es superior o inferior
                chalarm.high_value = 0

        End Select

        '2.2 obtiene unidades del canal medido
        unidad = ""
        ' The diagnostic channel takes the unit of the measured input channel.
        taldavo.GetCHUnity(btnCanales1.Tag, unidad)
        If Not (taldavo.SetUnityCH(id, unidad)) Then Msg("unidad", False, "", MsgBoxStyle.Information)

        '2.4 configurar limites (ya no tienen limites una vez que pasan a alarma interna)

        chalarm.ch_id = id                      'nombre del canal alarma

        ' The alarm channel edited in this form becomes the trigger input of the diagnostic
        ' channel.
        chalarm.ch_input = lblId.Text           'canal de disparo

        '2.5.  Salva la configuracion

        If Not (taldavo.SetConfigCH(id, chalarm)) Then Msg("config", False, "", MsgBoxStyle.Information)

        '3. Poner canal en estado "activado"
        If Not taldavo.SetStatusCH(id, True) Then Msg("estado", False, "", MsgBoxStyle.Information)

    End Function

    Private Sub btnVinAct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVinAct.Click

        '1.  Buscar canal poner en cuadro txt
        lblIdAct.Text = taldavo.GetChDiagToAlarm(lblId.Text, 2, False)
        ' Code 2 is the activation link, the same code that btnVinAct_clear releases.
        taldavo.GetCHName(lblIdAct.Text, txtNomActivacion.Text)

        ' If the channel has no name, its id is shown instead. Setting the text also raises the
        ' name check in TextChanged.
        If txtNomActivacion.Text = "" Then txtNomActivacion.Text = lblIdAct.Text

        '3.  poner en modo guardar en la ventana
        frms_btnGuardar(Me, True)
        Guardar(True)


    End Sub

    Private Sub btnVinDes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVinDes.Click

        '1.  Buscar canal poner en cuadro txt
        lblIdDes.Text = taldavo.GetChDiagToAlarm(lblId.Text, 1, False)

        ' Code 1 is the deactivation link, the same code that btnVinDesact_clear releases.
        taldavo.GetCHName(lblIdDes.Text, txtNomDesactivacion.Text)

        If txtNomDesactivacion.Text = "" Then txtNomDesactivacion.Text = lblIdDes.Text

        '3.  poner en modo guardar en la ventana
        frms_btnGuardar(Me, True)
        ' As with activation, the new link is saved at once.
        Guardar(True)

    End Sub

    Private Sub gridAlarmItems_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridAlarmItems.CellContentClick

    End Sub

End Class
