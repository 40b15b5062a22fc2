''' <summary>
''' Lists the public event channels in a grid, one row per channel read through taldavo: id, pin,
''' config icon, name, logic result text, enabled icon, unit and a checkbox. Loading and the refresh
''' button rebuild the grid with grillaCargar, and refresh then reselects the row held in ide_ant;
''' grillaAct rewrites a single row in place. Clicking the config cell opens frmConfigEventos for
''' that row's id, and the toolbar buttons tick or untick the checkbox column of the selected rows
''' or pass the grid to shared reset and enable/disable helpers. On close, the form's settings, with
''' the Anclar and Favori flags, are saved through CambiarXML.
''' </summary>
Public Class frmListaEventos
    Public Anclar, Favori As Boolean
    ''' <summary>
    ''' Row index of the last row whose config window opened; it is reselected when opening fails
    ''' and after a refresh, and starts at 0.
    ''' </summary>
    Public ide_ant As Integer

    Private Sub frmEventos_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        CambiarXML("", Me.Name.ToString, VectorXML(Me, Anclar, Favori))
    End Sub

    Private Sub frmEventos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        frms_load(Me)

        grillaCargar()
        loadGrillas(dgvEventos)
    End Sub

    Private Sub grillaCargar()
        Dim i, cant As Integer
        Dim info As Taldavo.valbezaBConfig.ChannelInfo

        ' Count minus one makes the loop cover indexes 0 to count-1; with no events cant is -1 and
        ' the grid is left empty.
        cant = taldavo.GetCantEventsCH("EVT_PUBLIC") - 1
        info = Nothing

        ' The grid stays hidden while it is cleared and refilled, and is shown again only once
        ' every row is added.
        dgvEventos.Visible = False
        dgvEventos.Rows.Clear()
        For i = 0 To cant
            taldavo.GetInfoEventsCH(i, "EVT_PUBLIC", info)
            ' Status chooses the enabled or disabled icon for column 5; the last value is False,
            ' so each reload clears every checkbox.
            If info.status <> False Then
                dgvEventos.Rows.Add(info.id, info.pin.ToString, My.Resources.config, info.name.ToString, modo(info.id), My.Resources.botones_habilitado, uniBuscarId(info.unidad), False)
            Else
                dgvEventos.Rows.Add(info.id, info.pin.ToString, My.Resources.config, info.name.ToString, modo(info.id), My.Resources.botones_deshabilitado, uniBuscarId(info.unidad), False)
            End If
        Next
        dgvEventos.Visible = True
    End Sub

    ''' <summary>
    ''' The id argument is a grid row index. The method finds the channel whose id equals that row's
    ''' column 0 value, rewrites columns 3 to 6 from it, and stops at the first match; if no channel
    ''' matches, the row is left as it was.
    ''' </summary>
    Public Function grillaAct(ByVal id As Integer)
        Dim i, cant As Integer
        Dim info As Taldavo.valbezaBConfig.ChannelInfo
        cant = taldavo.GetCantEventsCH("EVT_PUBLIC") - 1
        For i = 0 To cant
            taldavo.GetInfoEventsCH(i, "EVT_PUBLIC", info)
            If info.id = dgvEventos.Item(0, id).Value.ToString Then
                If info.status <> False Then
                    dgvEventos.Item(5, id).Value = My.Resources.botones_habilitado
                Else
                    dgvEventos.Item(5, id).Value = My.Resources.botones_deshabilitado
                End If

                dgvEventos.Item(3, id).Value = info.name
                dgvEventos.Item(4, id).Value = modo(info.id)
                dgvEventos.Item(6, id).Value = uniBuscarId(info.unidad)
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Reads the channel's config and finds the position of its result in EVENT_LOGIC_RESULT,
    ''' returning the label at that same position in EVENT_LOGIC_RESULT_STR; a result equal to the
    ''' third entry gives the third label, and no match gives "".
    ''' </summary>
    Private Function modo(ByVal id As String) As String
        Dim cfg As New Taldavo.valbezaBConfig.CHEvent
        Dim evento As New Taldavo.valbezaBConfig.CHEventLogic
        taldavo.GetConfigCH(id, cfg)
        evento = cfg.str
        Dim i As Integer
        For i = 0 To Global.Taldavo.valbezaBConfig.EVENT_LOGIC_RESULT.Length - 1
            If (Global.Taldavo.valbezaBConfig.EVENT_LOGIC_RESULT(i) = evento.result) Then
                Return Global.Taldavo.valbezaBConfig.EVENT_LOGIC_RESULT_STR(i)
            End If
        Next
        Return ""
    End Function

    Private Sub dgvEventos_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvEventos.CellClick
        ' Header clicks report RowIndex -1 and are ignored.
        If e.RowIndex <> -1 Then
            If e.ColumnIndex = 2 Then
                ' On success the clicked row becomes ide_ant; on failure the selection goes back
                ' to the previous row.
                If frm_open(frmConfigEventos, dgvEventos.Rows(e.RowIndex).Cells(0).Value.ToString, ide_ant, dgvEventos, Nothing, Me) Then
                    ide_ant = e.RowIndex
                Else
                    dgvEventos.Rows(ide_ant).Selected = True
                    dgvEventos.Rows(e.RowIndex).Selected = False
                End If
            End If
        End If
    End Sub

    Private Sub dgvEventos_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvEventos.CellContentClick
        ' Only the last, checkbox column is handled, and only an unchecked box is set to True
        ' here.
        If e.ColumnIndex = dgvEventos.ColumnCount - 1 AndAlso e.RowIndex <> -1 Then
            If Not Convert.ToBoolean(dgvEventos.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                dgvEventos.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = True
                dgvEventos.Refresh()
            End If
        End If
    End Sub

    Private Sub btnAnclar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = CIAnclar(sender, Anclar)
    End Sub

    Private Sub btnFavori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = CIFavorito(sender, Favori)
    End Sub

    Sub tsbActualizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbActualizar.Click
        grillaCargar()
        frms_grilla_sel(ide_ant, dgvEventos)
    End Sub

    ''' <summary>
    ''' Moves the current cell one column left when it sits on the checkbox column, before the
    ''' buttons below write to that column.
    ''' </summary>
    Private Sub change_grid_column()
        If dgvEventos.CurrentCell IsNot Nothing AndAlso dgvEventos.CurrentCell.ColumnIndex = dgvEventos.ColumnCount - 1 Then
            dgvEventos.CurrentCell = dgvEventos.Item(dgvEventos.CurrentCell.ColumnIndex - 1, dgvEventos.CurrentCell.RowIndex)
        End If
    End Sub

    Private Sub tspTodo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tspTodo.Click
        Dim i As Integer
        change_grid_column()
        For i = 0 To dgvEventos.SelectedRows.Count - 1
            ' Column 7 is the checkbox column, the eighth value added per row.
            dgvEventos.SelectedRows.Item(i).Cells(7).Value = True
        Next
    End Sub

    Private Sub tsbNada_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbNada.Click
        Dim i As Integer
        change_grid_column()
        For i = 0 To dgvEventos.SelectedRows.Count - 1
            dgvEventos.SelectedRows.Item(i).Cells(7).Value = False
        Next
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        change_grid_column()
        resetMultipCH(dgvEventos, frm_ListaEventos)
    End Sub

    Private Sub btnHabilitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHabilitar.Click
        ' Column 5 holds the enabled/disabled icon.
        estado_cambiar(dgvEventos, 5, True)
    End Sub

    Private Sub btnDeshabilitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeshabilitar.Click
        estado_cambiar(dgvEventos, 5, False)
    End Sub


End Class
