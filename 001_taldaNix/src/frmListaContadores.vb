' Lists every counter channel of kind "EVT_COUNT" in a grid, one row per channel with id, pin, a
' config icon, name, an enabled or disabled icon, unit and a checkbox. grillaCargar rebuilds the
' whole grid from the channel source, while grillaAct refreshes only the current row. ide_ant
' holds the row last opened for configuration and is shared by the cell click handler and the
' refresh button so the selection can be restored. The dock and favourite flags are saved through
' CambiarXML when the form closes.
Imports Taldavo
Public Class frmListaContadores
    Public Anclar As Boolean
    Public Favori As Boolean
    Public ide_ant As Integer
    Private Sub frmlistaContadores_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        CambiarXML("", Me.Name.ToString, VectorXML(Me, Anclar, Favori))
    End Sub

    Private Sub frmlistaContadores_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        frms_load(Me)
        grillaCargar()
        loadGrillas(dgvContadores)
    End Sub


    Private Sub grillaCargar()
        ' The count is reduced by one because the loop bound is inclusive: with 3 channels it runs
        ' i = 0 to 2, and with none the bound is -1 and the loop does not run.
        Dim cantContadores As Integer = taldavo.GetCantEventsCH("EVT_COUNT") - 1
        ' A single ChannelInfo is reused, and each GetInfoEventsCH call fills it for index i.
        Dim cnt As New valbezaBConfig.ChannelInfo
        ' Hiding the grid while rows are cleared and re-added avoids a redraw for each row.
        dgvContadores.Visible = False
        dgvContadores.Rows.Clear()


        For i As Integer = 0 To cantContadores
            taldavo.GetInfoEventsCH(i, "EVT_COUNT", cnt)
            If cnt.status Then
                ' The cell order must match the grid columns: 0 id, 2 config icon, 4 status icon,
                ' 5 unit and 6 checkbox (unchecked). Other methods address cells by these indices.
                dgvContadores.Rows.Add( _
                cnt.id, _
                cnt.pin.ToString, _
                My.Resources.config, _
                cnt.name.ToString, _
                My.Resources.botones_habilitado, _
                uniBuscarId(cnt.unidad), _
                False)
            Else
                dgvContadores.Rows.Add( _
                cnt.id, _
                cnt.pin.ToString, _
                My.Resources.config, _
                cnt.name.ToString, _
                My.Resources.botones_deshabilitado, _
                uniBuscarId(cnt.unidad), _
                False)
            End If

        Next
        dgvContadores.Visible = True
    End Sub 'lista contadores

    Function grillaAct(ByVal id As Integer)
        Dim cantContadores As Integer = taldavo.GetCantEventsCH("EVT_COUNT") - 1
        Dim cnt As New valbezaBConfig.ChannelInfo
        ' The row updated is always the current row, whatever id is passed in.
        id = dgvContadores.CurrentRow.Index

        For i As Integer = 0 To cantContadores
            taldavo.GetInfoEventsCH(i, "EVT_COUNT", cnt)
            ' The scan compares each channel id with the text in column 0 and stops at the first
            ' match.
            If cnt.id = dgvContadores.Item(0, id).Value.ToString Then
                If cnt.status Then
                    dgvContadores.Item(4, id).Value = My.Resources.botones_habilitado
                Else

                    dgvContadores.Item(4, id).Value = My.Resources.botones_deshabilitado
                End If
                dgvContadores.Item(3, id).Value = cnt.name.ToString
                dgvContadores.Item(5, id).Value = uniBuscarId(cnt.unidad)
                Exit For
            End If
        Next
    End Function 'grilla actualizar

    '//////////////////////////////////////////////////    botones    //////////////////////////////////////////////////////////

    Private Sub btnAnclar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = CIAnclar(sender, Anclar)
    End Sub
    Private Sub btnFavori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = CIFavorito(sender, Favori)
    End Sub

    Sub tsbActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbActualizar.Click 'actualizar lista
        grillaCargar()
        ' After the rebuild, the row last opened for configuration is selected again.
        frms_grilla_sel(ide_ant, dgvContadores)
    End Sub

    Private Sub dgvEventos_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvContadores.CellClick
        ' Only clicks on the config icon column open the editor, and header clicks (row -1) are
        ' ignored.
        If e.RowIndex <> -1 AndAlso e.ColumnIndex = 2 Then
            ' If the form opens, the clicked row becomes the remembered row. Otherwise the
            ' previous selection is restored and the clicked row is deselected.
            If frm_open(My.Forms.frmConfigContadores, dgvContadores.Rows(e.RowIndex).Cells(0).Value.ToString, ide_ant, dgvContadores, "EVT_COUNT", Me) Then
                ide_ant = e.RowIndex
            Else
                dgvContadores.Rows(ide_ant).Selected = True
                dgvContadores.Rows(e.RowIndex).Selected = False
            End If
        End If
    End Sub


    Private Sub dgvContadores_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvContadores.CellContentClick
        reset_sel(sender, e, 2)
    End Sub

    Private Sub change_grid_column()
        ' When the current cell is in the last column (the checkbox), it is moved one column left
        ' before the bulk actions change checkbox values.
        If dgvContadores.CurrentCell IsNot Nothing AndAlso dgvContadores.CurrentCell.ColumnIndex = dgvContadores.ColumnCount - 1 Then
            dgvContadores.CurrentCell = dgvContadores(dgvContadores.CurrentCell.ColumnIndex - 1, dgvContadores.CurrentCell.RowIndex)
        End If
    End Sub

    Private Sub tspTodo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tspTodo.Click
        change_grid_column()
        ' Every selected row gets its checkbox in column 6 ticked. tsbNada below clears them the
        ' same way.
        For i As Integer = 0 To dgvContadores.SelectedRows.Count - 1
            dgvContadores.SelectedRows(i).Cells(6).Value = True
        Next
    End Sub

    Private Sub tsbNada_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbNada.Click
        change_grid_column()
        For i As Integer = 0 To dgvContadores.SelectedRows.Count - 1
            dgvContadores.SelectedRows(i).Cells(6).Value = False
        Next
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        change_grid_column()
        resetMultipCH(dgvContadores, 29)
    End Sub

    Private Sub btnHabilitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHabilitar.Click
        ' Column 4 holds the status icon that estado_cambiar updates.
        estado_cambiar(dgvContadores, 4, True)
    End Sub

    Private Sub btnDeshabilitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeshabilitar.Click
        estado_cambiar(dgvContadores, 4, False)
    End Sub

End Class
