''' <summary>
''' Form that lists alarms in dgvAlarmas, filling the grid through listasCargar with the "CHALARM"
''' key on load and again on refresh. Clicking column 2 of a row calls frm_open with
''' frmConfigAlarmas and that row's column 0 value. ide_ant holds the last row for which that call
''' returned True and is used to restore the selection. Toolbar buttons set column 7 on the selected
''' rows or pass the grid to shared helpers. On close, the Anclar and Favori flags are written out
''' through VectorXML and CambiarXML.
''' </summary>
Public Class frmListaAlarmas

    Public Anclar As Boolean
    Public Favori As Boolean

    ''' <summary>
    ''' Starts at 0, so a refused click before any accepted one reselects row 0.
    ''' </summary>
    Public ide_ant As Integer

    Private estado(2) As Boolean
    Private nombreRechazado(2) As Boolean

    Private Sub btnFavori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = CIFavorito(sender, Favori)
    End Sub

    Private Sub btnAnclar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = CIAnclar(sender, Anclar)
    End Sub

    Private Sub frmAlarmas_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        CambiarXML("", Me.Name.ToString, VectorXML(Me, Anclar, Favori))
    End Sub

    Private Sub frmAlarmas_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        frms_load(Me)

        listasCargar(dgvAlarmas, "CHALARM")

        loadGrillas(dgvAlarmas)

    End Sub

    Private Sub dgvAlarmas_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAlarmas.CellClick
        ' Header clicks report RowIndex -1, which would make the Rows lookups below fail.
        If e.RowIndex = -1 Then
            Exit Sub
        End If

        If e.ColumnIndex = 2 Then

            If frm_open(My.Forms.frmConfigAlarmas, dgvAlarmas.Rows(e.RowIndex).Cells(0).Value.ToString, ide_ant, dgvAlarmas, "CHALARM", Nothing) Then

                ide_ant = e.RowIndex
            Else
                ' When frm_open returns False, the selection goes back to the last accepted row
                ' and the clicked row is deselected.
                dgvAlarmas.Rows(ide_ant).Selected = True

                dgvAlarmas.Rows(e.RowIndex).Selected = False
            End If
        End If
    End Sub

    Private Sub dgvAlarmas_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAlarmas.CellContentClick

        reset_sel(sender, e, 1)

    End Sub

    Public Sub tsbActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbActualizar.Click

        listasCargar(dgvAlarmas, "CHALARM")

        ' The selection is cleared first so that frm_grilla_sel works from ide_ant on the reloaded
        ' rows.
        dgvAlarmas.ClearSelection()
        frms_grilla_sel(ide_ant, dgvAlarmas)


    End Sub

    Private Sub change_grid_column()

        ' A current cell in the last column moves one column left on the same row; with 9 columns,
        ' column 8 becomes column 7.
        If Me.dgvAlarmas.CurrentCell IsNot Nothing AndAlso Me.dgvAlarmas.CurrentCell.ColumnIndex = Me.dgvAlarmas.ColumnCount - 1 Then
            Me.dgvAlarmas.CurrentCell = Me.dgvAlarmas.Item(Me.dgvAlarmas.CurrentCell.ColumnIndex - 1, Me.dgvAlarmas.CurrentCell.RowIndex)
        End If
    End Sub

    Private Sub tspTodo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tspTodo.Click
        change_grid_column()

        ' Only SelectedRows are changed; a row that holds the current cell but is not selected
        ' keeps its column 7 value.
        For i As Integer = 0 To Me.dgvAlarmas.SelectedRows.Count - 1
            Me.dgvAlarmas.SelectedRows(i).Cells(7).Value = True
        Next
    End Sub

    Private Sub tsbNada_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbNada.Click
        change_grid_column()

        For i As Integer = 0 To Me.dgvAlarmas.SelectedRows.Count - 1
            Me.dgvAlarmas.SelectedRows(i).Cells(7).Value = False
        Next
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        change_grid_column()
        resetMultipCH(Me.dgvAlarmas, 27)
    End Sub

    Private Sub btnHabilitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHabilitar.Click
        ' Column 5 and True go to estado_cambiar; btnDeshabilitar passes the same column with
        ' False.
        estado_cambiar(Me.dgvAlarmas, 5, True)
    End Sub

    Private Sub btnDeshabilitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeshabilitar.Click
        estado_cambiar(Me.dgvAlarmas, 5, False)
    End Sub

    Private Sub btnConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfig.Click
        frmAlarmasPrincipales.ShowDialog(Me)
    End Sub
End Class
