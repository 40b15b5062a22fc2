''' <summary>
''' Lists the event channels of kind "EVT_RESERV" in dgvEventosAva, one row per channel, and lets
''' the user open a channel's configuration, enable or disable channels, reset them, and set or
''' clear a column on the selected rows. On load it runs frms_load, fills the grid with grillaCargar
''' and turns on multiselection; grillaAct rewrites a single row after a channel changes. ide_ant
''' holds the last row whose editor opened, so selection can be restored after a failed open or a
''' refresh. On close the form's state, with the Anclar and Favori flags, is written through
''' CambiarXML.
''' </summary>
Public Class frmListaEventosAva

    ' llamado desde fuera del modulo de configuracion
    ' palabras claves:
    ' dgvEntradas, dgvSalidas, dgvCalculos, dgvTipoCalc, dgvUnidades
    ' dgvEventosAva
    Public Anclar, Favori As Boolean

    'control de objetos
    Public ide_ant As Integer

#Region "Eventos"

    Private Sub frmEventos_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The state is stored under the form's Name, together with the current Anclar and Favori
        ' flags.
        CambiarXML("", Me.Name.ToString, ConfigInternas.VectorXML(Me, Anclar, Favori))
    End Sub

    Private Sub frmEventos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        frms_load(Me)

        ' agregar grilla con ventos x-ch
        grillaCargar()

        ' multiseleccion de grilla
        loadGrillas(Me.dgvEventosAva)

    End Sub


    Private Sub grillaCargar()
        ' The count minus one is the last index: with 4 channels the loop runs 0 to 3, and with 0
        ' channels cantCh is -1 and no row is added.
        Dim cantCh As Integer = CInt(taldavo.GetCantEventsCH("EVT_RESERV")) - 1
        Dim info As New Taldavo.valbezaBConfig.ChannelInfo

        ' deshabilitar control mientras se carga en grilla
        dgvEventosAva.Visible = False
        ' Clearing first keeps a reload from tsbActualizar from adding duplicate rows.
        dgvEventosAva.Rows.Clear()
        For i As Integer = 0 To cantCh
            taldavo.GetInfoEventsCH(i, "EVT_RESERV", info)

            ' Any nonzero status counts as enabled.
            If info.status <> 0 Then
                ' Column order is 0 id, 1 pin, 2 config icon, 3 name, 4 result label, 5 status
                ' image, 6 unit; grillaAct and the click handlers depend on these indexes.
                dgvEventosAva.Rows.Add(info.id, info.pin.ToString, My.Resources.config, info.name.ToString, modo(info.id), My.Resources.botones_habilitado, uniBuscarId(info.unidad))
            Else
                dgvEventosAva.Rows.Add(info.id, info.pin.ToString, My.Resources.config, info.name.ToString, modo(info.id), My.Resources.botones_deshabilitado, uniBuscarId(info.unidad))
            End If
        Next

        ' fin de carga de grilla, quitar seleccion, se disparan varios trigger
        dgvEventosAva.Visible = True
        dgvEventosAva.ClearSelection()

    End Sub

    ''' <summary>
    ''' id is a grid row index, not a channel id. All channels are scanned for the one whose id
    ''' equals column 0 of that row, and columns 3 to 6 are rewritten; if none matches, the row is
    ''' left as it was.
    ''' </summary>
    Public Function grillaAct(ByVal id As Integer)
        Dim info As New Taldavo.valbezaBConfig.ChannelInfo
        Dim cantCh As Integer = CInt(taldavo.GetCantEventsCH("EVT_RESERV")) - 1

        For j As Integer = 0 To cantCh
            taldavo.GetInfoEventsCH(j, "EVT_RESERV", info)
            If info.id = dgvEventosAva.Item(0, id).Value.ToString Then
                If info.status <> 0 Then
                    dgvEventosAva.Item(5, id).Value = My.Resources.botones_habilitado
                Else
                    dgvEventosAva.Item(5, id).Value = My.Resources.botones_deshabilitado
                End If
                dgvEventosAva.Item(3, id).Value = info.name.ToString
                dgvEventosAva.Item(4, id).Value = modo(info.id)
                dgvEventosAva.Item(6, id).Value = uniBuscarId(info.unidad)
                Exit For
            End If
        Next
    End Function

#End Region

#Region "Funciones"

    ' La etiqueta de event deve contener el resultado del evento 
    ' (prendido: Triggered, apagado: Clear).
    Private Function modo(ByVal id As String) As String

        Dim cheventdigi As New Taldavo.valbezaBConfig.CHEvent
        Dim cheventlogic As New Taldavo.valbezaBConfig.CHEventLogic

        ' id del adv
        taldavo.GetConfigCH(id, cheventdigi)
        ' The channel's str payload is cast to CHEventLogic to read its result code.
        cheventlogic = CType(cheventdigi.str, Taldavo.valbezaBConfig.CHEventLogic)

        'Etiquetas del evento (solo 2 estados)
        For i As Integer = 0 To Global.Taldavo.valbezaBConfig.EVENT_LOGIC_ADV_RESULT.Length - 1
            ' EVENT_LOGIC_ADV_RESULT and EVENT_LOGIC_ADV_RESULT_STR are read as parallel arrays,
            ' so the label is taken from the same index as the matching code.
            If Global.Taldavo.valbezaBConfig.EVENT_LOGIC_ADV_RESULT(i) = cheventlogic.result Then
                Return Global.Taldavo.valbezaBConfig.EVENT_LOGIC_ADV_RESULT_STR(i)
            End If
        Next

        ' An unknown result code yields an empty label in column 4.
        Return ""
    End Function

#End Region

#Region "Objetos de formulario"

    Private Sub dgvEventos_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvEventosAva.CellClick
        ' RowIndex -1 is the header row; only the config icon column opens the editor.
        If e.RowIndex <> -1 AndAlso e.ColumnIndex = 2 Then
            If frm_open(frmConfigEventosAva, dgvEventosAva.Rows(e.RowIndex).Cells(0).Value.ToString, ide_ant, dgvEventosAva, Nothing, Me) Then
                ide_ant = e.RowIndex
            Else
                ' When the editor does not open, the selection moves back to the last opened row
                ' and the clicked row is deselected.
                dgvEventosAva.Rows(ide_ant).Selected = True
                dgvEventosAva.Rows(e.RowIndex).Selected = False
            End If
        End If
    End Sub

    Private Sub btnAnclar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = CIAnclar(sender, Anclar)
    End Sub

    Private Sub btnFavori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = CIFavorito(sender, Favori)
    End Sub

    Public Sub tsbActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbActualizar.Click
        grillaCargar()
        dgvEventosAva.ClearSelection()
        ' After the reload the previously opened row is selected again.
        frms_grilla_sel(ide_ant, dgvEventosAva)
    End Sub

    ' Asegura que el usuario al editar el valor de una celda de una columna de tipo "opcion"
    ' no lo puede modificar y que solo puede clickear sobre el ComboBox que aparece
    ' para valores standard
    Private Sub change_grid_column()
        ' When the current cell is in the last column it moves one column left, so an edit open in
        ' that column ends before its values are set by code.
        If dgvEventosAva.CurrentCell IsNot Nothing AndAlso (dgvEventosAva.CurrentCell.ColumnIndex = dgvEventosAva.ColumnCount - 1) Then
            dgvEventosAva.CurrentCell = dgvEventosAva(dgvEventosAva.CurrentCell.ColumnIndex - 1, dgvEventosAva.CurrentCell.RowIndex)
        End If
    End Sub

    Private Sub tspTodo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tspTodo.Click
        change_grid_column()

        For i As Integer = 0 To dgvEventosAva.SelectedRows.Count - 1
            ' Column 7 of every selected row is set to True; tsbNada sets it to False.
            dgvEventosAva.SelectedRows.Item(i).Cells.Item(7).Value = True
        Next

    End Sub


    Private Sub tsbNada_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbNada.Click
        change_grid_column()

        For i As Integer = 0 To dgvEventosAva.SelectedRows.Count - 1
            dgvEventosAva.SelectedRows.Item(i).Cells.Item(7).Value = False
        Next
    End Sub


    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        change_grid_column()
        ConfigStatus.resetMultipCH(dgvEventosAva, frm_ListaEventosAva)
    End Sub

    Private Sub btnHabilitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHabilitar.Click
        ' Column 5 is the status image column filled by grillaCargar.
        estado_cambiar(Me.dgvEventosAva, 5, True)
    End Sub

    Private Sub btnDeshabilitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeshabilitar.Click
        'habilita o no la config del canal
        estado_cambiar(Me.dgvEventosAva, 5, False)
    End Sub

    Private Sub dgvEventosAva_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvEventosAva.CellContentClick

        reset_sel(sender, e, 4)

        ConfigStatus.Log("dgvEventosAva", "CellContentClick")

        If e.RowIndex <> -1 AndAlso e.ColumnIndex = dgvEventosAva.ColumnCount - 1 Then
            ' A cleared cell in the last column is set back to True and the grid repainted; a
            ' checked cell is left unchanged here.
            If Not Convert.ToBoolean(dgvEventosAva.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                ConfigStatus.Log("dgvEventosAva", "Estado: FALSE")

                dgvEventosAva.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = True
                dgvEventosAva.Refresh()
            End If
        End If
    End Sub
#End Region

End Class
