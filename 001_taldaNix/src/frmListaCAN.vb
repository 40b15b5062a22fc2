' Shows the CAN channels held by taldavo in one grid and the subchannels of the selected channel
' in a second grid, and lets the user configure, enable, disable, clear, export and import them.
' On load the form restores its settings and fills the channel grid, transmit/receive channels
' first and receive-only channels after them. It then reselects the row kept in ide_ant. Cell
' events on the channel grid refill the subchannel grid through cargaGrilla2 and open frmConfigCAN
' from the configuration column. Clearing and import change channels through
' GetConfigCH/SetConfigCH, then rebuild the grids through tsbActualizar_Click.
Imports Taldavo

Public Class frmListaCAN
    ''' <summary>
    ''' Anclar and Favori are toggled by their buttons through ConfigInternas and are written to the
    ''' XML settings when the form closes.
    ''' </summary>
    Public Anclar As Boolean
    Public Favori As Boolean
    ''' <summary>
    ''' Row index of the last channel whose configuration window opened; it restores the selection
    ''' when opening is refused and after each refresh.
    ''' </summary>
    Public ide_ant As Integer
    ''' <summary>
    ''' Set when the form gains focus so that the next cell event on the channel grid is swallowed.
    ''' </summary>
    Private foco As Boolean

    Private Sub btnFavori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = ConfigInternas.CIFavorito(sender, Favori)
    End Sub
    Private Sub btnAnclar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = ConfigInternas.CIAnclar(sender, Anclar)
    End Sub
    Private Sub frmListaCAN_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
        foco = True
    End Sub
    Private Sub frmCAN_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Saves the form state, including both flags, under the form's name.
        Call ConfigInternas.CambiarXML("", Me.Name.ToString, ConfigInternas.VectorXML(Me, Anclar, Favori))
    End Sub
    Private Sub frmCAN_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call ConfigInternas.frms_load(Me)
        ' The handler ignores its arguments, so Nothing is passed; it rebuilds the channel list
        ' and reselects the ide_ant row.
        tsbActualizar_Click(Nothing, Nothing)
        Call ConfigInternas.loadGrillas(dgvCan)
        Call ConfigInternas.loadGrillas(dgvCanSubCH)
    End Sub

    Private Sub dgvCan_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCan.CellEnter, dgvCan.CellClick
        ' Mono raises CellEnter while Rows.Add is still filling the row, before its id is set.
        If e.RowIndex = -1 OrElse dgvCan.Rows(e.RowIndex).Cells(0).Value Is Nothing Then Exit Sub
        ' Only the first cell event after focus is consumed, and it clears foco, so entering the
        ' form neither reloads subchannels nor opens the configuration window.
        If foco Then foco = False : Exit Sub
        ' CellEnter and CellClick both land here, so moving through rows with the keyboard also
        ' refreshes the subchannel grid.
        Me.cargaGrilla2(dgvCan.Rows(e.RowIndex).Cells(0).Value.ToString)
        ' Column 2 holds the configuration icon; clicks in other columns only refresh subchannels.
        If e.ColumnIndex = 2 Then
            ' Column 4 holds the "TX/RX" or "RX" text written by cargaGrilla1. frmConfigCAN.soloRecepcion
            ' is True only for receive-only channels.
            If dgvCan.Rows(e.RowIndex).Cells(4).Value.ToString = "RX" Then
                frmConfigCAN.soloRecepcion = True
            Else
                frmConfigCAN.soloRecepcion = False
            End If
            ' On True the clicked row becomes ide_ant; otherwise the selection goes back to the
            ' ide_ant row and the clicked row is deselected.
            If ConfigInternas.frm_open(frmConfigCAN, dgvCan.Rows(e.RowIndex).Cells(0).Value.ToString, ide_ant, dgvCan, _
                                       Nothing, Me) Then
                ide_ant = e.RowIndex
            Else
                dgvCan.Rows(ide_ant).Selected = True
                dgvCan.Rows(e.RowIndex).Selected = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Refreshes the name, status icon and unit of one channel row from GetInfoCH, and reloads
    ''' subchannels when that row is the current one; it always returns True.
    ''' </summary>
    Function grillaAct(ByVal e As Integer)
        Dim cin As valbezaBConfig.ChannelInfo = Nothing
        taldavo.GetInfoCH(dgvCan.Rows(e).Cells(0).Value.ToString, cin)
        dgvCan.Rows(e).Cells(3).Value = cin.name     'nombre
        ' Status 1 shows the enabled icon; any other value shows the disabled icon.
        If cin.status = 1 Then
            dgvCan.Rows(e).Cells(5).Value = My.Resources.botones_habilitado
        Else
            dgvCan.Rows(e).Cells(5).Value = My.Resources.botones_deshabilitado
        End If
        dgvCan.Rows(e).Cells(6).Value = uniBuscarId(cin.unidad)
        If e = dgvCan.CurrentRow.Index Then cargaGrilla2(dgvCan.Rows(e).Cells(0).Value.ToString)
        Return True
    End Function
    Private Sub cargaGrilla1()
        ' count is the last index, so with no channels it is -1 and the loop does not run.
        Dim count As Integer = ConfigInternas.taldavo.GetCantCANCH(("CAN_DEVICE_TXRX")) - 1
        Dim cin As valbezaBConfig.ChannelInfo = Nothing

        ' The grid is hidden while it is cleared and refilled, and shown again at the end.
        dgvCan.Visible = False
        dgvCan.Rows.Clear()
        For i = 0 To count
            taldavo.GetInfoCANCH(i, "CAN_DEVICE_TXRX", cin)
            If cin.status = 1 Then
                ' Column layout: 0 id, 1 pin, 2 configuration icon, 3 name, 4 direction text, 5
                ' status icon, 6 unit.
                dgvCan.Rows.Add(cin.id, cin.pin, My.Resources.config, cin.name, "TX/RX", My.Resources.botones_habilitado, uniBuscarId(cin.unidad))
            Else
                dgvCan.Rows.Add(cin.id, cin.pin, My.Resources.config, cin.name, "TX/RX", My.Resources.botones_deshabilitado, uniBuscarId(cin.unidad))
            End If
        Next
        ' Receive-only channels are appended after all transmit/receive ones, marked "RX" so the
        ' click handler can detect them.
        count = ConfigInternas.taldavo.GetCantCANCH(("CAN_DEVICE_RX")) - 1
        For i = 0 To count
            taldavo.GetInfoCANCH(i, "CAN_DEVICE_RX", cin)
            If cin.status = 1 Then

                dgvCan.Rows.Add(cin.id, cin.pin, My.Resources.config, cin.name, "RX", My.Resources.botones_habilitado, uniBuscarId(cin.unidad))
            Else
                dgvCan.Rows.Add(cin.id, cin.pin, My.Resources.config, cin.name, "RX", My.Resources.botones_deshabilitado, uniBuscarId(cin.unidad))
            End If
        Next
        dgvCan.Visible = True
    End Sub

    Sub cargaGrilla2(ByVal id As String)
        Dim cCan As New valbezaBConfig.CHCANBus
        Dim cCanS As valbezaBConfig.CHCANBus_SubCH
        Dim listaCH() As valbezaBConfig.CHCANBus_SubCHList
        Dim ch() As valbezaBConfig.CHCANBus_SID

        dgvCanSubCH.Visible = False
        dgvCanSubCH.Rows.Clear()
        Dim cin As valbezaBConfig.ChannelInfo = Nothing

        taldavo.GetConfigCH(id, cCan)
        cCanS = cCan.config

        ' A channel without a subchannel list leaves the grid empty but visible again.
        If cCanS.ch_list Is Nothing Then dgvCanSubCH.Visible = True : Exit Sub
        listaCH = cCanS.ch_list
        cin = New valbezaBConfig.ChannelInfo
        For i = 0 To listaCH.Length - 1
            ch = listaCH(i).lst_ch
            ' Only the first n_ch entries of each lst_ch are read, not the whole array.
            For j = 0 To listaCH(i).n_ch - 1
                ' One ChannelInfo instance is reused and refilled for every subchannel.
                ConfigInternas.taldavo.GetInfoCH(ch(j).ch_in, cin)
                If cin.status = 1 Then
                    dgvCanSubCH.Rows.Add(cin.id, cin.pin, My.Resources.config, cin.name, _
                                         My.Resources.botones_habilitado, uniBuscarId(cin.unidad))
                Else
                    dgvCanSubCH.Rows.Add(cin.id, cin.pin, My.Resources.config, cin.name, _
                                         My.Resources.botones_deshabilitado, uniBuscarId(cin.unidad))
                End If
            Next
        Next
        dgvCanSubCH.Visible = True
    End Sub

    Public Sub tsbActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbActualizar.Click
        cargaGrilla1()
        ' The subchannel grid is emptied because the rebuilt channel grid may select a different
        ' row.
        dgvCanSubCH.Rows.Clear()
        Call ConfigInternas.frms_grilla_sel(ide_ant, dgvCan)
    End Sub
    Private Sub btnHabilitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHabilitar.Click
        ' Column 5 is the status icon column filled by cargaGrilla1.
        Call ConfigInternas.estado_cambiar(dgvCan, 5, True)
    End Sub
    Private Sub btnDeshabilitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeshabilitar.Click
        Call ConfigInternas.estado_cambiar(dgvCan, 5, False)
    End Sub
    Private Sub btnConfigMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfigMaster.Click
        frmConfigMasterCAN.ShowDialog(Me)
    End Sub

    Private Sub btnEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminar.Click
        If MessageBox.Show(ConfigInternas.texto(5, 13), ConfigInternas.texto(0, 7), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Call CAN_eliminar(dgvCan)
        End If
    End Sub
    Public Function CAN_eliminar(ByRef grilla As DataGridView)
        Dim cCan As New valbezaBConfig.CHCANBus
        Dim cCanS As valbezaBConfig.CHCANBus_SubCH
        Dim id As String = ""
        ' Each selected row is cleared on its own: name and unit are blanked and its configuration
        ' is reset.
        For i = 0 To grilla.SelectedRows.Count - 1
            id = grilla.Item(0, grilla.SelectedRows(i).Index).Value.ToString
            taldavo.SetNameCH(id, "")
            taldavo.SetUnityCH(id, "")
            ' GetConfigCH fills cCan, so its other fields are kept; only config is replaced by one
            ' with every field zero and no subchannel list, which detaches all subchannels.
            taldavo.GetConfigCH(id, cCan)
            cCanS.align = 0
            cCanS.device = 0
            cCanS.mask = 0
            cCanS.modo = 0
            cCanS.timeout = 0
            cCanS.tx_rate = 0
            cCanS.type_dir = 0
            cCanS.ch_list = Nothing
            cCanS.cant_list = 0
            cCan.config = cCanS
            cCan.ch_id = id
            ' A failed write shows a message, and the loop goes on with the remaining rows.
            If Not taldavo.SetConfigCH(id, cCan) Then
                MsgBox("Error al Eliminar")
            End If
            taldavo.UpdateCANSubStatus()
        Next
        Call tsbActualizar_Click(Nothing, Nothing)
        ' An open configuration window is reloaded so it does not keep showing the cleared
        ' settings.
        If frmConfigCAN.Visible Then Call frmConfigCAN.frm_Load(Nothing, Nothing)
        Return True
    End Function
    Private Sub btnExportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportar.Click
        'cargo todos los ch
        Dim archConf() As valbezaBConfig.ChannelCnf
        Dim cinfo As New valbezaBConfig.ChannelInfo
        Dim chcan As New valbezaBConfig.CHCANBus
        Dim sch As valbezaBConfig.CHCANBus_SubCH
        Dim ch() As valbezaBConfig.CHCANBus_SID
        Dim chBus() As valbezaBConfig.CHCANBus_SubCHList
        Dim g As Integer = 0

        SaveFileDialog1.Filter = "files (.ctl)|*.ctl"
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' archConf gets its first slot only when the grid has rows.
            If dgvCan.Rows.Count > 0 Then
                ReDim archConf(0)
            End If
            For i = 0 To dgvCan.Rows.Count - 1
                cinfo = Nothing
                chcan = Nothing
                taldavo.GetInfoCH(dgvCan.Rows(i).Cells(0).Value, cinfo)

                taldavo.GetConfigCH(dgvCan.Rows(i).Cells(0).Value, chcan)

                ' g is always the last index of archConf, so both index forms point to the same
                ' slot.
                archConf(archConf.Length - 1).ch_cfg = chcan
                archConf(g).id = cinfo.id
                archConf(g).name = cinfo.name
                archConf(g).status = cinfo.status
                archConf(g).unidad = cinfo.unidad
                sch = chcan.config
                chBus = sch.ch_list
                ' Each channel entry is followed by its subchannel entries, and one spare slot is
                ' always added for the next channel. Example: two channels, the first with 2
                ' subchannels: slots 0–2 hold the first channel and its subchannels, slot 3 holds
                ' the second channel, and slot 4 stays spare.
                If chBus Is Nothing Then
                    ReDim Preserve archConf(archConf.Length)
                    g = archConf.Length - 1
                Else
                    For j = 0 To chBus.Length - 1
                        ch = chBus(j).lst_ch
                        For z = 0 To chBus(j).n_ch - 1
                            ReDim Preserve archConf(archConf.Length)
                            g = archConf.Length - 1
                            cinfo = Nothing
                            ' Subchannel configurations are read into an Object rather than a
                            ' CHCANBus.
                            Dim chcfg As Object = Nothing
                            taldavo.GetInfoCH(ch(z).ch_in, cinfo)
                            taldavo.GetConfigCH(ch(z).ch_in, chcfg)

                            'cargo la configuracion
                            archConf(g).ch_cfg = chcfg
                            archConf(g).id = cinfo.id
                            archConf(g).name = cinfo.name
                            archConf(g).status = cinfo.status
                            archConf(g).unidad = cinfo.unidad

                        Next
                    Next
                    ReDim Preserve archConf(archConf.Length)
                    g = archConf.Length - 1
                End If
            Next
            ' Drops the trailing spare slot; in the example, five slots become four (indices 0 to
            ' 3).
            ReDim Preserve archConf(archConf.Length - 2)
            If taldavo.SaveListConfigCHFile(SaveFileDialog1.FileName, archConf) Then
                Call ConfigInternas.Msg("", True, ConfigInternas.texto(5, 14), MsgBoxStyle.Information)
            Else
                Call ConfigInternas.Msg("error", True, ConfigInternas.texto(5, 15), MsgBoxStyle.Information)
            End If

        End If
    End Sub

    Private Sub btnImportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportar.Click
        Dim cCan As New valbezaBConfig.CHCANBus
        Dim cCanS As valbezaBConfig.CHCANBus_SubCH
        Dim id As String = ""
        Dim archConf() As valbezaBConfig.ChannelCnf
        Try
            OpenFileDialog1.Filter = "files (*.ctl)|*.ctl"
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.RestoreDirectory = True
            If OpenFileDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
            ' A load failure is thrown so the Catch block shows the import error message.
            If Not taldavo.LoadListConfigCHFile(OpenFileDialog1.FileName, archConf) Then Throw New IO.InvalidDataException()
            'borro todos los ch y sus subch canbus
            For i = 0 To dgvCan.Rows.Count - 1
                id = dgvCan.Item(0, dgvCan.Rows(i).Index).Value.ToString
                taldavo.SetNameCH(id, "")
                taldavo.SetUnityCH(id, "")
                taldavo.GetConfigCH(id, cCan)
                cCanS.align = 0
                cCanS.device = 0
                cCanS.mask = 0
                cCanS.modo = 0
                cCanS.timeout = 0
                cCanS.tx_rate = 0
                cCanS.type_dir = 0
                cCanS.ch_list = Nothing
                cCanS.cant_list = 0
                cCan.config = cCanS
                cCan.ch_id = id
                taldavo.SetConfigCH(id, cCan)
                taldavo.UpdateCANSubStatus()

            Next
            'cargo la configuracion en la taldavo
            For i = 0 To archConf.Length - 1

                ' The name is made unique before the configuration, unit and status are written.
                Call Verificar_Name(archConf(i).id, archConf(i).name)
                taldavo.SetConfigCH(archConf(i).id, archConf(i).ch_cfg)
                taldavo.SetUnityCH(archConf(i).id, archConf(i).unidad)
                taldavo.SetStatusCH(archConf(i).id, archConf(i).status)
            Next
            ' The CAN subchannel status is updated once more after all entries are applied, then
            ' the grids are rebuilt.
            taldavo.UpdateCANSubStatus()
            Call tsbActualizar_Click(Nothing, Nothing)
            Call ConfigInternas.Msg("", True, ConfigInternas.texto(5, 16), MsgBoxStyle.Information)
        Catch ex As Exception
            Call ConfigInternas.Msg("error", True, ConfigInternas.texto(5, 17), MsgBoxStyle.Information)
        End Try
    End Sub
    ''' <summary>
    ''' When CheckNameCH rejects a non-empty name, a counter starting at 0 is appended until one is
    ''' accepted: if "Motor" and "Motor0" are taken, the channel becomes "Motor1". A Nothing or
    ''' empty name is written as "". Returns the result of SetNameCH.
    ''' </summary>
    Private Function Verificar_Name(ByVal id As String, ByVal name As String) As Boolean
        Dim t As Integer = 0
        If Not name Is Nothing And name <> "" Then
            If Not taldavo.CheckNameCH(id, name) Then
                While Not taldavo.CheckNameCH(id, name & t)
                    t = t + 1

                End While

                name = name & t
            End If
        Else
            name = ""
        End If
        Return taldavo.SetNameCH(id, name)
    End Function
End Class
