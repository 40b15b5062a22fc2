' Edits and stores a channel alarm for the channel whose id is in lblId. Two grids hold the alarm
' rules. gridAlarmItems is for an input channel plus a reference channel, with each item as an
' activation row followed by its deactivation row. gridAlarmItemsUnique is for a single input and
' has one activation row and one deactivation row. The click, validate and dirty-state handlers
' toggle cell texts, keep the paired rows sorted through the hidden colAlmOrden key, and redraw
' the graph. Guardar turns the grid contents into a CHAlarm record, writes it through taldavo, and
' then refreshes any open list or diagnostic forms.
Imports System.ComponentModel
Imports System.Windows.Forms

Imports Taldavo
Imports Taldavo.General
Imports System.Drawing.Drawing2D

Imports ZedGraph

Partial Public Class frmConfigAlarmas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False only when a non-empty name was rejected earlier, and in that case nothing is
    ''' written. When the name, unit or config setter fails, a message is shown and the save goes
    ''' on. The input channel is btnCanales1.Tag and the reference channel is btnCanal2.Tag. If the
    ''' input is empty, neither branch below runs, and the items loaded by GetConfigCH are stored
    ''' unchanged with nitems = 1.
    ''' </summary>
    Public Function Guardar(ByVal click_ As Boolean) As Boolean ' Guardar Alarma BEGIN
        Dim tmpCH As New valbezaBConfig.ChannelInfo
        Dim info As New valbezaBConfig.CHAlarm
        Dim tmp As Decimal
        taldavo.GetInfoCH(lblId.Text, tmpCH)
        ' info is loaded first, so fields this method does not set keep their stored values.
        taldavo.GetConfigCH(lblId.Text, info)

        EstadoAct = False

        If txtNombre.Text <> "" And nombreRechazado Then
            Msg("canalexi", True, "", MsgBoxStyle.Information)
            Return False
        End If
        If Not taldavo.SetNameCH(lblId.Text, txtNombre.Text) Then
            Msg("nombre", True, "", MsgBoxStyle.Information)
        End If
        If Not taldavo.SetUnityCH(lblId.Text, btnUnidad.Tag) Then
            Msg("unidad", True, "", MsgBoxStyle.Information)
        End If
        info.ch_id = lblId.Text
        info.ch_input = btnCanales1.Tag
        info.ch_ref = btnCanal2.Tag
        info.nitems = 1

        If cboTipo.SelectedIndex = -1 Then
            cboTipo.SelectedIndex = 0
        End If

        ' The base type comes from the selected entry's Itemdata. Flag bits are then added: &H20
        ' for interpolation and &H10 when the paired grid's first direction cell is ">". The &H10
        ' bit is read from gridAlarmItems even in single-input mode.
        info.type = cboTipo.Items(cboTipo.SelectedIndex).Itemdata
        If chkAlarmCH_Interp.Checked = True Then
            info.type += &H20
        End If

        If gridAlarmItems.Item(0, 0).Value = ">" Then
            info.type += &H10
        End If

        ' Item mode bits: &H1 means activate and &H10 means the activation compares with ">"; &H2
        ' means deactivate and &H20 means the deactivation compares with ">".
        Dim tipo_item As Byte = 0
        ' Single input: row 0 of gridAlarmItemsUnique is the activation and row 1 is the
        ' deactivation. Its columns are action text, comparator, value and time in seconds. For
        ' example, row 0 set to "Activar", ">", 10, 1.5 and row 1 set to "No Desactivar", "<"
        ' gives mode &H11, vcomp_act 10 and tcomp_act 1500.
        If btnCanales1.Tag <> "" And btnCanal2.Tag = "" Then
            Dim cont As Integer
            info.nitems = 1
            ' ReDim without Preserve clears the stored item, so only the values read from the grid
            ' remain.
            ReDim info.items(0)
            For cont = 0 To 1
                If cont Mod 2 Then
                    If gridAlarmItemsUnique.Item(0, cont).Value = "Desactivar" Then tipo_item += &H2
                    If gridAlarmItemsUnique.Item(1, cont).Value = ">" Then tipo_item += &H20
                    tmp = CDec(gridAlarmItemsUnique.Item(3, cont).Value)
                    info.items(0).tcomp_deact = segTOmseg(tmp)
                    info.items(0).vcomp_deact = CSng(gridAlarmItemsUnique.Item(2, cont).Value)
                Else
                    If gridAlarmItemsUnique.Item(0, cont).Value = "Activar" Then tipo_item += &H1
                    If gridAlarmItemsUnique.Item(1, cont).Value = ">" Then tipo_item += &H10
                    tmp = CDec(gridAlarmItemsUnique.Item(3, cont).Value)
                    info.items(0).tcomp_act = segTOmseg(tmp)
                    info.items(0).vcomp_act = CSng(gridAlarmItemsUnique.Item(2, cont).Value)
                End If
            Next
            info.items(0).mode = tipo_item
        ElseIf btnCanal2.Tag <> "" And btnCanales1.Tag <> "" Then
            Dim alm_index As Integer
            Dim cont As Integer
            info.nitems = 5
            ReDim info.items(4)
            alm_index = 0
            For cont = 0 To 9
                ' An empty reference cell leaves vref at the 0 it got from ReDim.
                If gridAlarmItems.Item(1, cont).Value.ToString <> "" Then
                    info.items(alm_index).vref = gridAlarmItems.Item(1, cont).Value
                End If
                If gridAlarmItems.Item(2, cont).Value.ToString = "Activar" Then
                    tipo_item += &H1
                End If
                If gridAlarmItems.Item(3, cont).Value.ToString = ">" Then
                    tipo_item += &H10
                End If
                info.items(alm_index).vcomp_act = gridAlarmItems.Item(4, cont).Value
                tmp = CDec(gridAlarmItems.Item(5, cont).Value)
                info.items(alm_index).tcomp_act = segTOmseg(tmp)

                ' The partner row cont + 1 supplies the deactivation half of the same item.
                If gridAlarmItems.Item(2, cont + 1).Value = "Desactivar" Then tipo_item += &H2
                If gridAlarmItems.Item(3, cont + 1).Value = ">" Then tipo_item += &H20
                info.items(alm_index).vcomp_deact = gridAlarmItems.Item(4, cont + 1).Value
                tmp = CDec(gridAlarmItems.Item(5, cont + 1).Value)
                info.items(alm_index).tcomp_deact = segTOmseg(tmp)

                info.items(alm_index).mode = tipo_item
                ' Together with the For increment, this advances two rows per item. cont takes 0,
                ' 2, 4, 6, 8 while alm_index takes 0 to 4. tipo_item is reset so that bits do not
                ' carry over into the next item.
                cont += 1
                alm_index += 1
                tipo_item = 0
            Next
        End If

        ' The config is read back right after the write, so info holds the stored values.
        If Not taldavo.SetConfigCH(lblId.Text, info) Then
            Msg("config", True, "", MsgBoxStyle.Information)
        End If
        taldavo.GetConfigCH(lblId.Text, info)

        ' The status is sent only while the state button is enabled; otherwise the stored status
        ' is left alone.
        If btnEstado.Enabled Then
            taldavo.SetStatusCH(lblId.Text, estado)

        End If

        faltaGuardar = True

        ' This is called with 1 and the lblIdAct id, then with 0 and the lblIdDes id.
        Guardar_CH_Diag(1, lblIdAct.Text)
        Guardar_CH_Diag(0, lblIdDes.Text)

        ' Passed False after a successful save, while the edit handlers pass True.
        frms_btnGuardar(Me, False)


        ' Open list and diagnostic forms are refreshed so they show the new config. The alarm list
        ' updates the row at its ide_ant index, using the id in that row's first cell.
        If frmListaAlarmas.Visible Then
            listaActualizar(frmListaAlarmas.dgvAlarmas, frmListaAlarmas.dgvAlarmas.Rows(frmListaAlarmas.ide_ant).Cells(0).Value.ToString, frmListaAlarmas.ide_ant, "CHALARM")
        End If
        If frmListaDiagnostico.Visible Then
            frmListaDiagnostico.tsbActualizar_Click(Nothing, Nothing)
        End If
        If frmConfigDiagnostico.Visible Then
            frmConfigDiagnostico.frm_Load(Nothing, Nothing)
        End If

        Return True
    End Function ' Guardar Alarma END

    'Combierte Decimales a Entero de 16 bits 65535
    Private Function segTOmseg(ByVal ctime As Decimal) As UInt16
        ' Converts seconds with a fraction to whole milliseconds, truncating below 1 ms and
        ' capping at the UInt16 maximum. For example, 1.5 gives Int(0.5 * 1000) + 1 * 1000 = 1500,
        ' 2 gives 2000, 0.0005 gives 0, and 70 gives 70000, which is capped to 65535.
        Dim prt1, prt2 As Decimal
        prt1 = 0
        prt2 = 0
        If ctime = 0 Then Return prt1
        prt1 = Int(ctime)
        If ctime > prt1 Then
            prt2 = ctime - Int(ctime)
            prt2 = Int(prt2 * 1000)
            prt1 = prt2 + (Int(ctime) * 1000)
        Else
            prt1 = prt1 * 1000
        End If
        If prt1 > 65535 Then prt1 = 65535
        Return prt1
    End Function

    Private Sub btnEstado_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEstado.Click
        'Habilita y Deshabilita Preguntar
        estado = ConfigInternas.btnEstado(btnEstado, estado, True)
        ' autoHab follows the toggled state, and the save button is enabled so the change can be
        ' stored.
        autoHab = estado
        frms_btnGuardar(Me, True)
    End Sub
    ' Alarma de Canales (Tercer Tap) BEGIN 
    Private Sub ModeCHAlarm(ByVal mode As Integer)
        ' Mode 0 clears both channels and resets all grid rows, then hides both grids. Mode 2
        ' shows the paired grid with interpolation. Any other non-zero mode shows the single-input
        ' grid and clears the reference channel, so Guardar takes its single-input branch.
        If mode = 0 Then
            btnCanales1.Tag = ""
            btnCanales1.Text = ""
            btnCanal2.Tag = ""
            btnCanal2.Text = ""
            TypeCHAlarm("<")
            ClearCHAlarm_Items()
            Reordenar_AlarmItems()
            btnCanal2.Enabled = False
            gridAlarmItems.Visible = False
            gridAlarmItemsUnique.Visible = False
            chkAlarmCH_Interp.Visible = False
            chkAlarmCH_Interp.Checked = False
        Else

            btnCanal2.Enabled = True
            Dim tmp As String = ""

            If mode = 2 Then
                gridAlarmItems.Visible = True
                gridAlarmItemsUnique.Visible = False
                chkAlarmCH_Interp.Visible = True

                gridAlarmItems.Columns("colValueCHEnt").HeaderText = "Valor Ent. (" & tmp & ")"
                tmp = ""
                gridAlarmItems.Columns("colValueCHRef").HeaderText = "Valor Ref. (" & tmp & ")"
            Else
                btnCanal2.Text = ""
                btnCanal2.Tag = ""
                gridAlarmItems.Visible = False
                gridAlarmItemsUnique.Visible = True
                chkAlarmCH_Interp.Visible = False
                chkAlarmCH_Interp.Checked = False

                gridAlarmItemsUnique.Columns("colAlmUniqueValue").HeaderText = "Valor Ent. (" & tmp & ")"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes the direction symbol only on even rows and blanks the odd rows. This keeps one symbol
    ''' per pair, in the row that holds the pair's activation.
    ''' </summary>
    Private Sub TypeCHAlarm(ByVal value As String)
        If gridAlarmItems.RowCount > 0 Then
            Dim i As Integer
            For i = 0 To gridAlarmItems.RowCount - 1
                If i Mod 2 Then
                    gridAlarmItems.Item(0, i).Value = ""
                Else
                    gridAlarmItems.Item(0, i).Value = value
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Resets every row to its inactive defaults. Even rows get "No Activar", "&lt;" and an
    ''' editable reference cell. Odd rows get "No Desactivar" and a read-only empty reference cell.
    ''' colAlmOrden is set to the row index so that a later sort keeps the current order.
    ''' </summary>
    Private Sub ClearCHAlarm_Items()

        If gridAlarmItems.RowCount > 0 Then
            Dim i As Integer
            For i = 0 To gridAlarmItems.RowCount - 1
                If i Mod 2 Then
                    gridAlarmItems.Item(2, i).Value = "No Desactivar"
                    gridAlarmItems.Item(2, i).Style.ForeColor = ColorDes ' MUY IMPORTANTE INGENIERO
                    gridAlarmItems.Item(1, i).Value = ""
                    gridAlarmItems.Item(1, i).ReadOnly = True
                Else
                    gridAlarmItems.Item(0, i).Value = "<"
                    gridAlarmItems.Item(2, i).Value = "No Activar"
                    gridAlarmItems.Item(2, i).Style.ForeColor = ColorAct ' MUY IMPORTANTE INGENIERO
                    gridAlarmItems.Item(1, i).Value = ""
                    gridAlarmItems.Item(1, i).ReadOnly = False
                End If

                gridAlarmItems.Item(3, i).Value = "<"
                gridAlarmItems.Item(4, i).Value = 0
                gridAlarmItems.Item(5, i).Value = 0

                gridAlarmItems.Item("colAlmOrden", i).Value = i

            Next
        End If
        If gridAlarmItemsUnique.RowCount > 0 Then
            Dim i As Integer
            For i = 0 To gridAlarmItemsUnique.RowCount - 1

                If i Mod 2 Then
                    gridAlarmItemsUnique.Item(0, i).Value = "No Desactivar"
                    gridAlarmItemsUnique.Item(0, i).Style.ForeColor = ColorDes ' MUY IMPORTANTE INGENIERO
                Else
                    gridAlarmItemsUnique.Item(0, i).Value = "No Activar"
                    gridAlarmItemsUnique.Item(0, i).Style.ForeColor = ColorAct ' MUY IMPORTANTE INGENIERO
                End If


                gridAlarmItemsUnique.Item(1, i).Value = "<"
                gridAlarmItemsUnique.Item(2, i).Value = 0
                gridAlarmItemsUnique.Item(3, i).Value = 0

            Next
        End If

    End Sub

    ''' <summary>
    ''' Header clicks (negative indexes) are ignored. A click on the direction column flips the
    ''' symbol for every pair and re-sorts. Clicks on the comparator or action columns toggle only
    ''' that cell. A click on an odd row's empty direction cell does nothing, because OrdenCHAlarm
    ''' exits on "".
    ''' </summary>
    Private Sub gridAlarmItems_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridAlarmItems.CellClick ' Alarmas de Canales BEGIN
        ' si estamos en un primer click hacemos nada
        If (e.RowIndex < 0) Or (e.ColumnIndex < 0) Then
            Exit Sub
        End If
        Dim tmp As String = gridAlarmItems.Item(e.ColumnIndex, e.RowIndex).Value

        'valida si se esta clickeando en el control comparativo
        If gridAlarmItems.Columns(e.ColumnIndex).Name = "colAlarmComp" Then
            ' print_grilla is cleared for the duration of the reorder and set back afterwards.
            print_grilla = False
            OrdenCHAlarm(tmp)
            Reordenar_AlarmItems()
            AlarmCH_Leave(sender, e)
            print_grilla = True
            frms_btnGuardar(Me, True)
            'validamos si se esta clickeando un control comparativo
        ElseIf gridAlarmItems.Columns(e.ColumnIndex).Name = "colAlarmItemComp" Then
            gridAlarmItems.Item(e.ColumnIndex, e.RowIndex).Value = OrdenCHAlarm_Items(tmp)
            AlarmCH_Leave(sender, e)
            frms_btnGuardar(Me, True)
            'validamos si hay un clic en activar
        ElseIf gridAlarmItems.Columns(e.ColumnIndex).Name = "colAlarmItemAct" Then
            gridAlarmItems.Item(e.ColumnIndex, e.RowIndex).Value = ActivCHAlarm_Items(tmp)
            AlarmCH_Leave(sender, e)
            Habilitar()
        End If
        LoadGraphic1()
    End Sub


    ''' <summary>
    ''' Any value other than "&lt;" or "&gt;" leaves the grid unchanged.
    ''' </summary>
    Private Sub OrdenCHAlarm(ByVal value As String)
        If value = "<" Then
            value = ">"
        ElseIf value = ">" Then
            value = "<"
        Else : Exit Sub
        End If
        TypeCHAlarm(value)
    End Sub

    ''' <summary>
    ''' Sorts the paired grid by rewriting colAlmOrden and calling Sort, while keeping each symbol
    ''' row directly above its partner row. Pairs are ordered by the reference value in the symbol
    ''' row: ascending for "&lt;" and descending for "&gt;". For example, references 5, 2 and 8
    ''' become 2, 5, 8 under "&lt;" and 8, 5, 2 under "&gt;". Pairs with an empty reference are
    ''' never chosen as a minimum or maximum.
    ''' </summary>
    Private Sub Reordenar_AlarmItems()
        print_grilla = False
        If gridAlarmItems.RowCount > 0 Then


            Dim cont As Integer

            'Se inicia el orden
            For cont = 0 To gridAlarmItems.RowCount - 1 Step 2

                ' The first pass gives each pair keys that, under this direction's sort order,
                ' place the row holding the symbol first. With "<" and a descending sort, the
                ' symbol row gets the larger key of its pair.
                If gridAlarmItems.Item(0, 0).Value = "<" Then
                    If gridAlarmItems.Item(0, cont).Value = "" Then
                        gridAlarmItems.Item("colAlmOrden", cont).Value = cont
                        gridAlarmItems.Item("colAlmOrden", cont + 1).Value = cont + 1
                    Else
                        gridAlarmItems.Item("colAlmOrden", cont).Value = cont + 1
                        gridAlarmItems.Item("colAlmOrden", cont + 1).Value = cont
                    End If

                Else


                    If gridAlarmItems.Item(0, cont).Value = "" Then
                        gridAlarmItems.Item("colAlmOrden", cont).Value = cont + 1
                        gridAlarmItems.Item("colAlmOrden", cont + 1).Value = cont
                    Else
                        gridAlarmItems.Item("colAlmOrden", cont).Value = cont
                        gridAlarmItems.Item("colAlmOrden", cont + 1).Value = cont + 1
                    End If
                End If
            Next
            ' After this sort, position k holds key k when ascending and key RowCount-1-k when
            ' descending. The swap step below relies on that.
            If gridAlarmItems.Item(0, 0).Value = "<" Then
                gridAlarmItems.Sort(gridAlarmItems.Columns("colAlmOrden"), System.ComponentModel.ListSortDirection.Descending)
            Else
                gridAlarmItems.Sort(gridAlarmItems.Columns("colAlmOrden"), System.ComponentModel.ListSortDirection.Ascending)
            End If

            'Aqui comienza el proceso de ordenar


            For cont = 0 To gridAlarmItems.RowCount - 1 Step 2


                ' Selection sort over pairs. Each pass looks for the smallest ("<") or largest
                ' (">") reference among the pairs from cont onward. The ±1e9 start value means a
                ' reference beyond it is never chosen.
                Dim py As Single = 0
                Dim valor As Single
                Dim index As Integer
                Dim i As Integer

                'inicializa el valor para comparar
                If gridAlarmItems.Item(0, 0).Value = ">" Then
                    py = -1000000000.0F
                Else
                    py = 1000000000.0F
                End If

                index = cont

                For i = cont To gridAlarmItems.RowCount - 1 Step 2

                    'valida si el item tiene un valor de aceptaci[on
                    If gridAlarmItems.Item(1, i).Value.ToString <> "" Then

                        valor = Convert.ToSingle(gridAlarmItems.Item(1, i).Value)

                        'compara el valor y lo guarda y el indice debe corresponder al menor de se;al
                        If gridAlarmItems.Item(0, 0).Value = ">" Then
                            'guarda el valor analizado por si es mayor y el index
                            If valor > py Then
                                py = valor
                                index = i
                            End If
                        Else
                            'guarda el valor analizado por si es menor y el index
                            If valor < py Then
                                py = valor
                                index = i
                            End If
                        End If
                    End If
                Next

                'hacemos el cambio ala inverso usando el index para hacer el cambio de names
                Dim t, t1 As Integer
                ' Swapping the two keys of pair cont with those of the chosen pair, then sorting
                ' again, moves the chosen pair to position cont. The larger key stays with the
                ' symbol row, so that row still comes first.
                t = gridAlarmItems.Item("colAlmOrden", cont).Value
                t1 = gridAlarmItems.Item("colAlmOrden", cont + 1).Value

                gridAlarmItems.Item("colAlmOrden", cont).Value = gridAlarmItems.Item("colAlmOrden", index).Value
                gridAlarmItems.Item("colAlmOrden", cont + 1).Value = gridAlarmItems.Item("colAlmOrden", index + 1).Value

                gridAlarmItems.Item("colAlmOrden", index).Value = t
                gridAlarmItems.Item("colAlmOrden", index + 1).Value = t1

                If gridAlarmItems.Item(0, 0).Value = ">" Then

                    gridAlarmItems.Sort(gridAlarmItems.Columns("colAlmOrden"), System.ComponentModel.ListSortDirection.Ascending)
                Else

                    gridAlarmItems.Sort(gridAlarmItems.Columns("colAlmOrden"), System.ComponentModel.ListSortDirection.Descending)
                End If

            Next
        End If
        print_grilla = True

    End Sub
    ''' <summary>
    ''' Swaps "&lt;" and "&gt;". Any other value, such as "", is returned unchanged.
    ''' </summary>
    Private Function OrdenCHAlarm_Items(ByVal value As String) As String
        If value = "<" Then
            value = ">"
        ElseIf value = ">" Then
            value = "<"

        End If
        Return value
    End Function

    ''' <summary>
    ''' Toggling interpolation marks the form as changed and redraws the graph.
    ''' </summary>
    Private Sub chkAlarmCH_Interp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAlarmCH_Interp.Click
        frms_btnGuardar(Me, True)
        LoadGraphic1()
    End Sub

    Private Sub AlarmCH_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAlarmCH_Interp.Leave


    End Sub

    ''' <summary>
    ''' Toggles within one family only. Activation texts switch between "Activar" and "No Activar",
    ''' and deactivation texts switch between "Desactivar" and "No Desactivar". Anything else is
    ''' returned unchanged.
    ''' </summary>
    Private Function ActivCHAlarm_Items(ByVal value As String) As String
        If value = "No Activar" Then
            value = "Activar"
        ElseIf value = "Activar" Then
            value = "No Activar"
        ElseIf value = "No Desactivar" Then
            value = "Desactivar"
        ElseIf value = "Desactivar" Then
            value = "No Desactivar"
        End If
        Return value
    End Function


    ''' <summary>
    ''' The hand cursor appears only over cells that CellClick acts on. On the direction column,
    ''' that means even rows only, since odd rows are blank there.
    ''' </summary>
    Private Sub gridAlarmItems_CellMouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles gridAlarmItems.CellMouseMove
        If (e.RowIndex >= 0) And (e.ColumnIndex >= 0) Then
            'Estamos sobre las celdas de la grilla

            If (e.ColumnIndex = gridAlarmItems.Columns("colAlarmItemComp").Index) Or (e.ColumnIndex = gridAlarmItems.Columns("colAlarmItemAct").Index) Then
                Me.Cursor = Cursors.Hand
            ElseIf (e.ColumnIndex = gridAlarmItems.Columns("colAlarmComp").Index) And (e.RowIndex Mod 2 = 0) Then
                Me.Cursor = Cursors.Hand
            Else
                Me.Cursor = Cursors.Default
            End If
        Else
            'Estamos fuera de las celdas
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Rejects non-numeric text in the reference, input value and time columns by cancelling the
    ''' edit. Empty text is accepted.
    ''' </summary>
    Private Sub gridAlarmItems_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles gridAlarmItems.CellValidating
        Dim tmp As Decimal

        If (e.RowIndex >= 0) And (e.ColumnIndex >= 0) Then 'Estamos sobre las celdas de la grilla

            Select Case e.ColumnIndex
                Case gridAlarmItems.Columns("colValueCHRef").Index, gridAlarmItems.Columns("colValueCHEnt").Index, gridAlarmItems.Columns("colAlarmItemTime").Index
                    If Not String.IsNullOrEmpty(e.FormattedValue.ToString) Then

                        Dim numero As String = e.FormattedValue.ToString
                        'Check for only Numeric values
                        If Not ValidateNumber(numero) Then
                            e.Cancel = True
                            Exit Sub
                        End If

                        If e.ColumnIndex = gridAlarmItems.Columns("colAlarmItemTime").Index Then
                            tmp = CDec(e.FormattedValue)

                            ' Rebuilds the time in milliseconds to check it against the UInt16
                            ' limit. The fraction is scaled by 100 and then by 10, so 1.5 gives
                            ' 0.5 → 50 → 500, plus 1 * 1000, which is 1500. A value of 70 gives
                            ' 70000, so the cell is set to 65.535 seconds.
                            tmp = tmp - Int(tmp)

                            If tmp < 10 Then
                                tmp = tmp * 100
                            End If

                            If tmp < 100 Then
                                tmp = tmp * 10
                            End If

                            tmp = tmp + (Int(e.FormattedValue.ToString) * 1000)

                            If tmp > 65535 Then
                                If gridAlarmItems.IsCurrentCellInEditMode Then
                                    gridAlarmItems.EditingControl.Text = CStr(65.535)
                                    ' The edit may still commit the text read before this
                                    ' event, so the cell is set again once the edit has ended.
                                    gridAlarmItems.BeginInvoke(New MethodInvoker(Sub() sender.item(e.ColumnIndex, e.RowIndex).value = 65.535))
                                Else
                                    sender.item(e.ColumnIndex, e.RowIndex).value = 65.535
                                End If
                            End If

                        End If

                        ' Column 1 is the reference value. On an even row, a blank old value is
                        ' set to 0 first, and a new value above 0 marks the pair's activation as
                        ' "Activar". On an odd row, a new reference sets "Desactivar".
                        If e.ColumnIndex = 1 Then
                            If e.RowIndex Mod 2 Then
                                gridAlarmItems.Item("colAlarmItemAct", e.RowIndex).Value = "Desactivar"
                            Else
                                If gridAlarmItems.Item(1, e.RowIndex).Value.ToString = "" Then
                                    gridAlarmItems.Item(1, e.RowIndex).Value = 0
                                End If

                                If CDec(e.FormattedValue) > 0 Then
                                    gridAlarmItems.Item("colAlarmItemAct", e.RowIndex).Value = "Activar"
                                End If
                            End If
                        End If

                    Else 'El int32 no puede ser NULL
                        If e.ColumnIndex = gridAlarmItems.Columns("colValueCHRef").Index Then
                        End If

                    End If

            End Select

        End If ' FIN GRILLA
    End Sub

    Private Sub gridAlarmItems_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridAlarmItems.CurrentCellDirtyStateChanged
        ' Static flag shared by every call. The reorder runs only on every second notification,
        ' which matches the dirty/clean pair raised by each edit. The graph is redrawn on every
        ' call.
        Static loPrimero As Boolean = False

        If (loPrimero = False) Then
            loPrimero = True
        Else

            loPrimero = False
            Reordenar_AlarmItems()
            AlarmCH_Leave(sender, e)
            Habilitar()

        End If
        LoadGraphic1()
    End Sub

    Private Sub gridAlarmItems_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles gridAlarmItems.EditingControlShowing
        'referencia al textbox control y le pasa el el objeto  
        Dim tb As TextBox = e.Control
        ' The editing TextBox is reused across cells, so the handler is removed before it is added
        ' to keep it from being attached more than once.
        If (tb IsNot Nothing) Then
            ' añadir un handle al textbox. 
            RemoveHandler tb.KeyPress, AddressOf textBoxCell_KeyPressFloat
            AddHandler tb.KeyPress, AddressOf textBoxCell_KeyPressFloat
        End If

    End Sub

    ''' <summary>
    ''' In the single-input grid, row 0 is the activation and row 1 is the deactivation. A
    ''' comparator click flips the symbol and stores "&gt;" as ta(row).operador = True. An action
    ''' click toggles the text and stores it in ta(0).estado for activation texts or ta(1).estado
    ''' for deactivation texts. Both kinds of click redraw the graph with LoadGraphic.
    ''' </summary>
    Private Sub gridAlarmItemsUnique_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridAlarmItemsUnique.CellClick ' NO BORRAR ESTE ESTA BIEN AMARRADO AL DESIGNER
        ' si estamos en un primer click hacemos nada
        If (e.RowIndex < 0) Or (e.ColumnIndex < 0) Then
            Exit Sub
        End If
        Dim tmp As String = gridAlarmItemsUnique.Item(e.ColumnIndex, e.RowIndex).Value

        'valida si se esta clickeando en el control comparativo
        If gridAlarmItemsUnique.Columns(e.ColumnIndex).Name = "colAlmUniqueCmp" Then
            gridAlarmItemsUnique.Item(e.ColumnIndex, e.RowIndex).Value = OrdenCHAlarm_Items(tmp)

            tmp = gridAlarmItemsUnique.Item(e.ColumnIndex, e.RowIndex).Value

            If tmp = ">" Then
                ta(e.RowIndex).operador = True
            Else
                ta(e.RowIndex).operador = False
            End If
            LoadGraphic()
            AlarmCH_Leave(sender, e)
            'validamos si hay un clic en activar
        ElseIf gridAlarmItemsUnique.Columns(e.ColumnIndex).Name = "colAlmUniqueActiv" Then
            gridAlarmItemsUnique.Item(e.ColumnIndex, e.RowIndex).Value = ActivCHAlarm_Items(tmp)
            tmp = gridAlarmItemsUnique.Item(e.ColumnIndex, e.RowIndex).Value

            If tmp = "Activar" Then
                ta(0).estado = True
            ElseIf tmp = "No Activar" Then
                ta(0).estado = False
            ElseIf tmp = "Desactivar" Then
                ta(1).estado = True
            ElseIf tmp = "No Desactivar" Then
                ta(1).estado = False
            End If
            AlarmCH_Leave(sender, e)
            Habilitar()
            LoadGraphic()
        End If
    End Sub
End Class ' Alarma de Canales (Tercer Tap) END
