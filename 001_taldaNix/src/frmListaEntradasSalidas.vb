''' <summary>
''' Lists a device's channels in four groups (plain inputs, pulse inputs, logic outputs and PWM
''' outputs), each in its own grid stacked at the same spot, with a toolbar that swaps which grid is
''' visible. Botones sets the visible grid and then calls tsbActualizar_Click, which reloads only
''' that grid through listasCargar using its group key ("MIXER_IN", "COUNT", "LOGICOS", "PWM").
''' Clicking the config column of a row opens that group's config form for the channel id in column
''' 0. The four ide_ant_* fields remember each grid's last accepted row, so refreshes can reselect
''' it and rejected opens can revert to it. Enable and disable buttons act on whichever grid is
''' visible, and the pin and favourite flags are written out through CambiarXML when the form
''' closes.
''' </summary>
Public Class frmListaEntradasSalidas

    ''' <summary>
    ''' Pin and favourite state, toggled by btnAnclar and btnFavori and saved together with the form
    ''' name on close.
    ''' </summary>
    Public Anclar As Boolean
    Public Favori As Boolean
    ''' <summary>
    ''' Row index of the last config form opened successfully in dgvEntradas; the other ide_ant_*
    ''' fields hold the same for the pulse, logic-output and PWM grids.
    ''' </summary>
    Public ide_ant_ent As Integer
    Public ide_ant_ent_pul As Integer
    Public ide_ant_sal As Integer
    Public ide_ant_sal_pwm As Integer
    ''' <summary>
    ''' Saves this form's state, including the current Anclar and Favori values, under the form name
    ''' so it can be restored later.
    ''' </summary>
    Private Sub frmConfigEntradasSalidas_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Actualizar XML: Del ulitmo desconectado
        Call CambiarXML("", Me.Name.ToString, VectorXML(Me, Anclar, Favori))
    End Sub
    ''' <summary>
    ''' All grids are hidden and emptied first, so that Botones(1) leaves only dgvEntradas visible;
    ''' Botones runs before the loadGrillas calls.
    ''' </summary>
    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        frms_load(Me)

        dgvEntradas.Visible = False
        dgvEntradasPulso.Visible = False
        dgvSalidas.Visible = False
        dgvSalidasPWM.Visible = False

        dgvEntradas.Rows.Clear()
        dgvEntradasPulso.Rows.Clear()
        dgvSalidas.Rows.Clear()
        dgvSalidasPWM.Rows.Clear()

        ' Places every grid on dgvEntradas' position so that switching visibility appears to swap
        ' one list in place.
        dgvEntradasPulso.Top = dgvEntradas.Top
        dgvSalidas.Top = dgvEntradas.Top
        dgvSalidasPWM.Top = dgvEntradas.Top

        dgvEntradasPulso.Left = dgvEntradas.Left
        dgvSalidas.Left = dgvEntradas.Left
        dgvSalidasPWM.Left = dgvEntradas.Left

        call Botones(1)
        loadGrillas(dgvEntradas)
        loadGrillas(dgvEntradasPulso)
        loadGrillas(dgvSalidas)
        loadGrillas(dgvSalidasPWM)
    End Sub
    ''' <summary>
    ''' Builds dgvEntradas rows directly from the device, one per MIXER_IN channel; Cant is a Byte,
    ''' so with 0 channels the loop 0 To -1 adds nothing.
    ''' </summary>
    Private Sub grillaEntradasCargar()
        'ENTRADAS.. PRIMERO..
        Dim Cant As Byte = taldavo.GetCantCH("MIXER_IN")

        Dim gch As New Taldavo.valbezaBConfig.ChannelInfo
        Dim ent As New Taldavo.valbezaBConfig.CHMixerIN

        taldavo.GetInfoCH(0, "MIXER_IN", gch)
        taldavo.GetConfigCH(gch.id, ent)

        For i As Integer = 0 To Cant - 1
            taldavo.GetInfoCH(i, "MIXER_IN", gch)
            taldavo.GetConfigCH(gch.id, ent)

            If gch.status Then 'SiHabilitado
                ' Row columns are id, pin, config icon (column 2, the one the click handlers react
                ' to), name, mode, inverted polarity, status icon (column 6, the one btnHabilitar
                ' edits for this grid) and unit.
                dgvEntradas.Rows.Add(gch.id, gch.pin.ToString, My.Resources.config, gch.name.ToString, ent.mode, NOT ent.polaridad, My.Resources.botones_habilitado, gch.unidad)
            Else
                dgvEntradas.Rows.Add(gch.id, gch.pin.ToString, My.Resources.config, gch.name.ToString, ent.mode, NOT ent.polaridad, My.Resources.botones_deshabilitado, gch.unidad)
            End If
        Next
    End Sub
    ''' <summary>
    ''' bot selects the view, where 1 is inputs, 2 pulse inputs, 3 logic outputs and 4 PWM outputs;
    ''' the current view's button is disabled so it cannot be reselected. For example, bot=3 shows
    ''' dgvSalidas with the salida icon and status text texto(21, 3, False), and the refresh then
    ''' loads "LOGICOS". Any other value changes nothing but still refreshes.
    ''' </summary>
    Private Sub Botones(ByVal bot As Integer)
        Select Case bot
            Case 1
                tsbEntradas.Enabled = False
                tsbEntradasPulso.Enabled = True
                tsbSalidas.Enabled = True
                tsbSalidasPWM.Enabled = True

                dgvEntradas.Visible = True
                dgvEntradasPulso.Visible = False
                dgvSalidas.Visible = False
                dgvSalidasPWM.Visible = False

                tsslInfo.Text = texto(21, 1, False)
                tsslInfo.Image = My.Resources.entrada
            Case 2
                tsbEntradas.Enabled = True
                tsbEntradasPulso.Enabled = False
                tsbSalidas.Enabled = True
                tsbSalidasPWM.Enabled = True

                dgvEntradas.Visible = False
                dgvEntradasPulso.Visible = True
                dgvSalidas.Visible = False
                dgvSalidasPWM.Visible = False

                tsslInfo.Text = texto(21, 2, False)
                tsslInfo.Image = My.Resources.entrada
            Case 3
                tsbEntradas.Enabled = True
                tsbEntradasPulso.Enabled = True
                tsbSalidas.Enabled = False
                tsbSalidasPWM.Enabled = True

                dgvEntradas.Visible = False
                dgvEntradasPulso.Visible = False
                dgvSalidas.Visible = True
                dgvSalidasPWM.Visible = False

                tsslInfo.Text = texto(21, 3, False)
                tsslInfo.Image = My.Resources.salida
            Case 4
                tsbEntradas.Enabled = True
                tsbEntradasPulso.Enabled = True
                tsbSalidas.Enabled = True
                tsbSalidasPWM.Enabled = False

                dgvEntradas.Visible = False
                dgvEntradasPulso.Visible = False
                dgvSalidas.Visible = False
                dgvSalidasPWM.Visible = True

                tsslInfo.Text = texto(21, 4, False)
                tsslInfo.Image = My.Resources.salida
        End Select
        ' The refresh works out the group from grid visibility, so it must come after the Visible
        ' flags are set.
        tsbActualizar_Click(Nothing, Nothing)
    End Sub

    Private Sub tsbEntradas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbEntradas.Click
        Call Botones(1)
    End Sub
    Private Sub tsbEntradasPulso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbEntradasPulso.Click
        Call Botones(2)
    End Sub
    Private Sub tsbSalidas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSalidas.Click
        Call Botones(3)
    End Sub
    Private Sub tsbSalidasPWM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSalidasPWM.Click
        Call Botones(4)
    End Sub
    ''' <summary>
    ''' Public so code outside this form can force a reload. The calibration button is shown only
    ''' for user "super", compared case-insensitively, so "Super" also qualifies. Grids are checked
    ''' in order and only the first visible one is reloaded before the method exits.
    ''' </summary>
    Public Sub tsbActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbActualizar.Click
        If LCase(taldavo.info.username) = "super" Then
            tsbCalib.Visible = True
        Else
            tsbCalib.Visible = False
        End If

        'Entradas
        If dgvEntradas.Visible Then
            listasCargar(dgvEntradas, "MIXER_IN")
            ' Reselects the row remembered for this grid after its rows are rebuilt.
            frms_grilla_sel(ide_ant_ent, dgvEntradas)
            Exit Sub
        End If

        'Entradas Pulso
        If dgvEntradasPulso.Visible Then
            listasCargar(dgvEntradasPulso, "COUNT")
            frms_grilla_sel(ide_ant_ent_pul, dgvEntradasPulso)
            Exit Sub
        End If

        'Salidas
        If dgvSalidas.Visible Then
            listasCargar(dgvSalidas, "LOGICOS")
            frms_grilla_sel(ide_ant_sal, dgvSalidas)
            Exit Sub
        End If

        'Salidas PWM
        If dgvSalidasPWM.Visible Then
            listasCargar(dgvSalidasPWM, "PWM")
            frms_grilla_sel(ide_ant_sal_pwm, dgvSalidasPWM)
        End If
    End Sub

    ''' <summary>
    ''' Row -1 is the header and column 2 is the config icon. frm_open gets the channel id from
    ''' column 0 together with the previous row. If it returns True, the clicked row becomes the
    ''' remembered one; otherwise the selection moves back to the previous row.
    ''' </summary>
    Private Sub dgvEntradas_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvEntradas.CellClick
        If e.RowIndex <> -1 AndAlso e.ColumnIndex = 2 Then
            If frm_open(frmConfigEntradas, dgvEntradas.Rows(e.RowIndex).Cells(0).Value.ToString, ide_ant_ent, dgvEntradas, "MIXER_IN", Nothing) Then
                ide_ant_ent = e.RowIndex 'Nuevo seleccionado bien..
            Else 'Cuelve al anterior
                dgvEntradas.Rows.Item(ide_ant_ent).Selected = True
                dgvEntradas.Rows.Item(e.RowIndex).Selected = False
            End If
        End If
    End Sub
    Private Sub dgvEntradasPulso_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvEntradasPulso.CellClick
        If e.RowIndex <> -1 AndAlso e.ColumnIndex = 2 Then
            If frm_open(frmConfigEntradasPulso, dgvEntradasPulso.Rows(e.RowIndex).Cells(0).Value.ToString, ide_ant_ent_pul, dgvEntradasPulso, "COUNT", Nothing) Then
                ide_ant_ent_pul = e.RowIndex 'Nuevo seleccionado bien..
            Else 'Cuelve al anterior
                dgvEntradasPulso.Rows.Item(ide_ant_ent_pul).Selected = True
                dgvEntradasPulso.Rows.Item(e.RowIndex).Selected = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' The output grids use CellContentClick, so they react only when the cell's content is
    ''' clicked, not anywhere in the cell.
    ''' </summary>
    Private Sub dgvSalidas_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSalidas.CellContentClick
        If e.RowIndex <> -1 AndAlso e.ColumnIndex = 2 Then
            If frm_open(frmConfigSalidas, dgvSalidas.Rows(e.RowIndex).Cells(0).Value.ToString, ide_ant_sal, dgvSalidas, "LOGICOS", Nothing) Then
                ide_ant_sal = e.RowIndex 'Nuevo seleccionado bien..
            Else 'Cuelve al anterior
                dgvSalidas.Rows.Item(ide_ant_sal).Selected = True
                dgvSalidas.Rows.Item(e.RowIndex).Selected = False
            End If
        End If
    End Sub
    Private Sub dgvSalidasPWM_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSalidasPWM.CellContentClick
        If e.RowIndex <> -1 AndAlso e.ColumnIndex = 2 Then
            If frm_open(frmConfigSalidasPWM, dgvSalidasPWM.Rows(e.RowIndex).Cells(0).Value.ToString, ide_ant_sal_pwm, dgvSalidasPWM, "PWM", Nothing) Then
                ide_ant_sal_pwm = e.RowIndex 'Nuevo seleccionado bien..
            Else 'Cuelve al anterior
                dgvSalidasPWM.Rows.Item(ide_ant_sal_pwm).Selected = True
                dgvSalidasPWM.Rows.Item(e.RowIndex).Selected = False
            End If
        End If
    End Sub

    Private Sub btnFavori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        ' CIFavorito gets the button and the current flag and returns the new flag, which is kept
        ' for the save on close.
        Favori = CIFavorito(sender, Favori)
    End Sub
    Private Sub btnAnclar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = CIAnclar(sender, Anclar)
    End Sub

    ''' <summary>
    ''' The column passed is where each grid keeps its status: 6 for inputs, 5 for pulse inputs and
    ''' 4 for both output grids. Only the visible grid is changed.
    ''' </summary>
    Private Sub btnHabilitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHabilitar.Click
        If dgvEntradas.Visible Then
            estado_cambiar(dgvEntradas, 6, True)
        ElseIf dgvEntradasPulso.Visible Then
            estado_cambiar(dgvEntradasPulso, 5, True)
        ElseIf dgvSalidas.Visible Then
            estado_cambiar(dgvSalidas, 4, True)
        ElseIf dgvSalidasPWM.Visible Then
            estado_cambiar(dgvSalidasPWM, 4, True)
        End If
    End Sub
    Private Sub btnDeshabilitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeshabilitar.Click
        If dgvEntradas.Visible Then
            estado_cambiar(dgvEntradas, 6, False)
        ElseIf dgvEntradasPulso.Visible = True Then
            estado_cambiar(dgvEntradasPulso, 5, False)
        ElseIf dgvSalidas.Visible = True Then
            estado_cambiar(dgvSalidas, 4, False)
        ElseIf dgvSalidasPWM.Visible = True Then
            estado_cambiar(dgvSalidasPWM, 4, False)
        End If
    End Sub

    Private Sub dgvEntradas_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvEntradas.CellContentClick
    End Sub

    ''' <summary>
    ''' Queues the SET_CALIB command with a data byte of 0; the button is visible only to the
    ''' "super" user.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCalib.Click
        Dim dt1 As Byte = 0
        lst_cmd_new(0, Global.Taldavo.talraRia.CmdRxCodes.SET_CALIB, dt1)
    End Sub
End Class
