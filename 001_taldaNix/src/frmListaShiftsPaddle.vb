Imports Taldavo
''' <summary>
''' Shows either the shift channels or the valve channels in one grid, switched by tipo; a click on
''' a row's config cell opens frmConfigShifts or frmConfigValves for that channel, and
''' frmConfigShifts.Guardar calls grillaAct to refresh the edited row.
''' </summary>
Public Class frmListaShiftsPaddle
    ''' <summary>
    ''' Pin and favourite flags, saved with the window layout through VectorXML when the form
    ''' closes.
    ''' </summary>
    Public Anclar As Boolean
    Public Favori As Boolean
    ''' <summary>
    ''' True while the grid lists the shift channels (F01 to F04), False while it lists the valves.
    ''' </summary>
    Public tipo As Boolean = True
    ''' <summary>
    ''' Row indexes, not channel IDs, of the last row opened in each list.
    ''' </summary>
    Public ide_ant_shift As Integer
    Public ide_ant_valves As Integer

    Private Sub btnFavori_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = CIFavorito(sender, Favori)
    End Sub

    Private Sub btnAnclar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = CIAnclar(sender, Anclar)
    End Sub

    Private Sub frmListaShiftsPaddle_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CambiarXML("", Me.Name.ToString, VectorXML(Me, Anclar, Favori))
    End Sub

    Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub

    Public Sub frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        frms_load(Me)
        loadGrillas(grilla)
        ' Botones reloads the grid for the current tipo, so the form comes back on the list it
        ' last showed; on a first load tipo is True and the shifts are listed.
        Botones(tipo)
    End Sub

    ''' <summary>
    ''' Makes the shifts (True) or the valves (False) the current list; its button is disabled.
    ''' </summary>
    Private Sub Botones(ByVal shifts As Boolean)
        tipo = shifts
        btnShifts.Enabled = Not shifts
        btnValves.Enabled = shifts
        ' The grid is rebuilt on every call, even when the list shown did not change.
        tsbActualizar_Click(Nothing, Nothing)
    End Sub

    Private Sub cargaGrilla()
        Dim tipoCH As String
        If tipo Then
            tipoCH = valbezaBConfig.TYPE_CH_SHF_SHIFTS
        Else
            tipoCH = valbezaBConfig.TYPE_CH_SHF_VALVES
        End If
        ' cant is the last index, so a count of 3 loops over 0 to 2 and a count of 0 runs no
        ' iterations.
        Dim cant As Int32 = taldavo.GetCantPShiftCH(tipoCH) - 1
        Dim cha As New valbezaBConfig.ChannelInfo
        With Me.grilla
            ' Hidden while the rows are rebuilt and shown again once all are added.
            .Visible = False
            .Rows.Clear()
            For i As Int32 = 0 To cant
                ' An index that GetInfoPShiftCH rejects adds no row, so a grid row number need not
                ' match the channel index.
                If taldavo.GetInfoPShiftCH(i, tipoCH, cha) Then
                    ' Column order: ID, Pin, Config, Nombre, Estado, Unidad.
                    If cha.status = 1 Then
                        ' Only status 1 shows the enabled image; any other value shows the
                        ' disabled one.
                        .Rows.Add(cha.id, cha.pin, My.Resources.config, cha.name, My.Resources.botones_habilitado, uniBuscarId(cha.unidad))
                    Else
                        .Rows.Add(cha.id, cha.pin, My.Resources.config, cha.name, My.Resources.botones_deshabilitado, uniBuscarId(cha.unidad))
                    End If
                End If
            Next
            .Visible = True
        End With
    End Sub

    ''' <summary>
    ''' id is a grid row index, not a channel ID. The channel ID is read from cell 0 of that row.
    ''' </summary>
    Public Function grillaAct(ByVal id As Int32)
        With Me.grilla
            Dim chainfo As New valbezaBConfig.ChannelInfo
            ' Only the name, status and unit cells are refreshed; id must be a row of the grid
            ' currently shown, since Rows(id) is indexed directly.
            taldavo.GetInfoCH(.Rows(id).Cells(0).Value.ToString, chainfo)
            .Rows(id).Cells(3).Value = chainfo.name
            If chainfo.status = 1 Then
                .Rows(id).Cells(4).Value = My.Resources.botones_habilitado
            Else
                .Rows(id).Cells(4).Value = My.Resources.botones_deshabilitado
            End If
            .Rows(id).Cells(5).Value = uniBuscarId(chainfo.unidad)
        End With
        Return Nothing
    End Function

    Private Sub grilla_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grilla.CellClick
        ' Header clicks have RowIndex -1; only column 2, the config image, opens an editor.
        If e.RowIndex <> -1 AndAlso e.ColumnIndex = 2 Then
            If tipo Then
                ' When frm_open refuses, the selection goes back to the last opened row and the
                ' clicked row is unselected, so ide_ant_shift keeps its previous row.
                If frm_open(frmConfigShifts, grilla.Rows(e.RowIndex).Cells(0).Value.ToString, ide_ant_shift, grilla, Nothing, Me) Then
                    ide_ant_shift = e.RowIndex
                Else
                    grilla.Rows(ide_ant_shift).Selected = True
                    grilla.Rows(e.RowIndex).Selected = False
                End If
            Else
                ' Same handling for the valve list, tracked separately in ide_ant_valves.
                If frm_open(frmConfigValves, grilla.Rows(e.RowIndex).Cells(0).Value.ToString, ide_ant_valves, grilla, Nothing, Me) Then
                    ide_ant_valves = e.RowIndex
                Else
                    grilla.Rows(ide_ant_valves).Selected = True
                    grilla.Rows(e.RowIndex).Selected = False
                End If
            End If
        End If
    End Sub

    Public Sub tsbActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbActualizar.Click
        cargaGrilla()
        ' Rebuilding the rows loses the selection, so the last used row of this list is selected again.
        grilla.ClearSelection()
        ' Skipped on an empty grid; otherwise the remembered row of the list now shown is handed
        ' to frms_grilla_sel.
        If grilla.Rows.Count > 0 Then
            If tipo Then
                frms_grilla_sel(ide_ant_shift, grilla)
            Else
                frms_grilla_sel(ide_ant_valves, grilla)
            End If
        End If
    End Sub

    Private Sub btnHabilitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHabilitar.Click
        ' Column 4 holds the status image; True asks estado_cambiar to enable and False, below, to
        ' disable.
        estado_cambiar(grilla, 4, True)
    End Sub

    Private Sub btnDeshabilitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeshabilitar.Click
        estado_cambiar(grilla, 4, False)
    End Sub

    Private Sub btnShifts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShifts.Click
        Botones(True)
    End Sub

    Private Sub btnValves_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValves.Click
        Botones(False)
    End Sub

    Private Sub btnConfigOtro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfigOtro.Click
        ' Opened modally with this list as owner.
        frmConfigMasterPadleShif.ShowDialog(Me)
    End Sub
End Class
