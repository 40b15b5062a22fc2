' Draws the alarm threshold chart and loads an alarm configuration from a .cca file into the
' form's grids. The import handler reads the file through taldavo.LoadConfigCHFile. It fills the
' channel buttons, the type combo, and either the two-row single grid or the ten-row multi grid,
' and it records single-mode thresholds in the shared ta array. It then calls CreateGraph to
' rebuild the pane's curves over the shared point lists, and a plot routine to fill them.
' CreateGraph must run before LoadGraphic, because it sets myPane and clears the lists the curves
' draw from.
Imports ZedGraph
Imports System.Drawing.Drawing2D
Imports Taldavo

Partial Public Class frmConfigAlarmas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the Y range from the enabled thresholds and fills point_list_1 (activation) and
    ''' point_list_2 (deactivation) with closed rectangles across X 0 to 10. Each rectangle runs
    ''' from its threshold up to the top of the range when its operador is True, or down to the
    ''' bottom otherwise. Example: activation enabled at 20 with "&gt;" gives Y -30..30 and the
    ''' rectangle (0,20),(10,20),(10,30),(0,30).
    ''' </summary>
    Private Sub LoadGraphic()

        Dim temp_max As Decimal = 0
        Dim temp_min As Decimal = 0

        point_list_1.Clear()
        point_list_2.Clear()

        ' With no thresholds loaded, the chart is only redrawn with the emptied lists.
        If ta Is Nothing Then

            zgcGraph.AxisChange()
            zgcGraph.Refresh()
            Refresh()
            Exit Sub
        End If

        ' With both rules disabled, each list gets a single (0,0) point and the axis scale is left
        ' as it was.
        If ta(0).estado = False And ta(1).estado = False Then

            point_list_1.Add(0, 0)
            point_list_2.Add(0, 0)
            zgcGraph.AxisChange()
            zgcGraph.Refresh()
            Refresh()
            Exit Sub

        End If

        ' The activation threshold sets a range symmetric about zero, scaled by 1.5 so the line
        ' sits inside the plot.
        If ta(0).estado = True Then
            temp_max = CDec(ta(0).valor * 1.5)
            temp_min = temp_max * -1
        End If

        ' A negative activation value inverts the range; flipping both signs puts min back below
        ' max, e.g. -20 gives max -30 and min 30, flipped to -30..30.
        If temp_min > temp_max Then
            temp_min = temp_min * -1
            temp_max = temp_max * -1
        End If

        ' The deactivation threshold only widens the range: min drops to 1.5 times its value when
        ' that is lower, and max rises to 1.5 times it when the value is at or above the current
        ' max. With activation off and deactivation at 40, min stays 0 and max becomes 60.
        If ta(1).estado = True Then

            If temp_min > (ta(1).valor * 1.5) Then
                temp_min = (ta(1).valor * 1.5)
            End If

            If temp_max <= ta(1).valor Then
                temp_max = (ta(1).valor * 1.5)
            End If


        End If


        If temp_min > temp_max Then
            temp_min = temp_min * -1
            temp_max = temp_max * -1
        End If


        ' A bound still at zero defaults to -10 or 10 so the axis never collapses; the example
        ' with deactivation at 40 ends as -10..60.
        If temp_min = 0 Then
            temp_min = -10
        End If

        If temp_max = 0 Then
            temp_max = 10
        End If

        ' X is a fixed 0 to 10 span and every band covers its full width.
        myPane.XAxis.Scale.Min = 0
        myPane.XAxis.Scale.Max = 10

        ' These explicit bounds hold because CreateGraph switched off automatic scaling and grace.
        myPane.YAxis.Scale.Max = CDbl(temp_max)
        myPane.YAxis.Scale.Min = CDbl(temp_min)

        If ta(0).estado Then

            point_list_1.Add(0, ta(0).valor)
            point_list_1.Add(10, ta(0).valor)

            ' operador True means the rule fires above the value, so the band reaches up to
            ' temp_max; otherwise it reaches down to temp_min.
            If ta(0).operador Then
                point_list_1.Add(10, temp_max)
                point_list_1.Add(0, temp_max)

            Else
                point_list_1.Add(10, temp_min)
                point_list_1.Add(0, temp_min)
            End If

        End If

        If ta(1).estado Then

            point_list_2.Add(0, ta(1).valor)
            point_list_2.Add(10, ta(1).valor)
            If ta(1).operador Then
                point_list_2.Add(10, temp_max)
                point_list_2.Add(0, temp_max)
            Else
                point_list_2.Add(10, temp_min)
                point_list_2.Add(0, temp_min)

            End If

        End If

        ' AxisChange recomputes the pane layout before the control and the form repaint.
        zgcGraph.AxisChange()
        zgcGraph.Refresh()
        Refresh()

    End Sub


    ''' <summary>
    ''' Resets the pane to fixed axes with no grace, titles and a major grid, then empties all ten
    ''' point lists and binds them to new curves. Lists 1 and 2 are always bound; lists 3 to 10 are
    ''' bound only when tipo is True, for the five-item table. Odd-numbered lists use ColorAct and
    ''' even-numbered lists use ColorDes.
    ''' </summary>
    Private Sub CreateGraph(ByVal zgc As ZedGraphControl, ByVal tipo As Boolean)

        myPane = zgc.GraphPane

        myPane.Title.Text = ""
        myPane.Title.FontSpec.Size = 12
        myPane.Legend.IsVisible() = False

        myPane.XAxis.Title.FontSpec.Size = 12
        myPane.YAxis.Title.FontSpec.Size = 12

        myPane.XAxis.Scale.FontSpec.Size = 12
        myPane.YAxis.Scale.FontSpec.Size = 12

        ' Zero grace keeps ZedGraph from padding the range beyond the Min and Max that LoadGraphic
        ' sets.
        myPane.XAxis.Scale.MaxGrace = 0
        myPane.XAxis.Scale.MinGrace = 0

        myPane.YAxis.Scale.MaxGrace = 0
        myPane.YAxis.Scale.MinGrace = 0

        myPane.XAxis.Scale.MaxAuto = False
        myPane.XAxis.Scale.MinAuto = False

        myPane.YAxis.Scale.MaxAuto = False
        myPane.YAxis.Scale.MinAuto = False

        myPane.XAxis.MajorGrid.IsVisible = True
        myPane.YAxis.MajorGrid.IsVisible = True

        myPane.XAxis.Title.Text = "Valor Referencia"
        myPane.YAxis.Title.Text = "Valor Entrada "

        ' Clearing the curve list first stops repeated imports from stacking duplicate curves.
        myPane.CurveList.Clear()

        point_list_1.Clear()
        point_list_2.Clear()
        point_list_3.Clear()
        point_list_4.Clear()
        point_list_5.Clear()
        point_list_6.Clear()
        point_list_7.Clear()
        point_list_8.Clear()
        point_list_9.Clear()
        point_list_10.Clear()

        ' A Fill with the same start and end colour shades the polygon solidly; LoadGraphic
        ' refills point_list_1 and point_list_2 in place and relies on these curves drawing from
        ' those same lists.
        Dim curva1 As LineItem = myPane.AddCurve("Activado", point_list_1, ColorAct, SymbolType.Default)
        curva1.Line.Fill = New Fill(ColorAct, ColorAct, 90.0F)
        curva1.Line.Width = 2.0F

        Dim curva2 As LineItem = myPane.AddCurve("Desactivado", point_list_2, ColorDes, SymbolType.Default)
        curva2.Line.Fill = New Fill(ColorDes, ColorDes, 90.0F)
        curva2.Line.Width = 2.0F


        If tipo Then

            Dim curva3 As LineItem = myPane.AddCurve("Activado", point_list_3, ColorAct, SymbolType.Default)
            curva3.Line.Fill = New Fill(ColorAct, ColorAct, 90.0F)
            curva3.Line.Width = 2.0F

            Dim curva4 As LineItem = myPane.AddCurve("Desactivado", point_list_4, ColorDes, SymbolType.Default)
            curva4.Line.Fill = New Fill(ColorDes, ColorDes, 90.0F)
            curva4.Line.Width = 2.0F

            Dim curva5 As LineItem = myPane.AddCurve("Activado", point_list_5, ColorAct, SymbolType.Default)
            curva5.Line.Fill = New Fill(ColorAct, ColorAct, 90.0F)
            curva5.Line.Width = 2.0F

            Dim curva6 As LineItem = myPane.AddCurve("Desactivado", point_list_6, ColorDes, SymbolType.Default)
            curva6.Line.Fill = New Fill(ColorDes, ColorDes, 90.0F)
            curva6.Line.Width = 2.0F

            Dim curva7 As LineItem = myPane.AddCurve("Activado", point_list_7, ColorAct, SymbolType.Default)
            curva7.Line.Fill = New Fill(ColorAct, ColorAct, 90.0F)
            curva7.Line.Width = 2.0F

            Dim curva8 As LineItem = myPane.AddCurve("Desactivado", point_list_8, ColorDes, SymbolType.Default)
            curva8.Line.Fill = New Fill(ColorDes, ColorDes, 90.0F)
            curva8.Line.Width = 2.0F

            Dim curva9 As LineItem = myPane.AddCurve("Activado", point_list_9, ColorAct, SymbolType.Default)
            curva9.Line.Fill = New Fill(ColorAct, ColorAct, 90.0F)
            curva9.Line.Width = 2.0F

            Dim curva10 As LineItem = myPane.AddCurve("Desactivado", point_list_10, ColorDes, SymbolType.Default)
            curva10.Line.Fill = New Fill(ColorDes, ColorDes, 90.0F)
            curva10.Line.Width = 2.0F

        End If

        zgc.AxisChange()
        zgc.Refresh()

    End Sub

    ''' <summary>
    ''' Lets the user pick a .cca file, loads it with taldavo.LoadConfigCHFile and, on success,
    ''' fills the form; a cancelled dialog or a failed load leaves the form untouched.
    ''' </summary>
    Private Sub btnImportar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImportar.Click

        Dim ret As Boolean
        Dim tmp_cad As String = ""

        OpenFileDialog1.Filter = "files (*.cca)|*.cca"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Dim tiempop As Decimal
            Dim config As New valbezaBConfig.CHAlarm

            ' The load fills tmp_cad, which uniLst then uses to list the available units.
            ret = taldavo.LoadConfigCHFile(OpenFileDialog1.FileName, String.Empty, tmp_cad, config)
            If ret Then

                'Lista los tipos de unidades disponibles
                uniLst(tmp_cad, btnUnidad)
                'Transfiere el valor del combo si se encuentra entre los valores permitidos

                If config.ch_input <> "" Then
                    canalLoad(btnCanales1, config.ch_input)
                    cboTipo.Enabled = True
                Else
                    ' Without an input channel, both the type combo and the reference-channel
                    ' button are disabled.
                    btnCanales1.Text = ""
                    btnCanales1.Tag = ""
                    cboTipo.Enabled = False
                    btnCanal2.Enabled = False
                End If

                If config.ch_ref <> "" Then
                    canalLoad(btnCanal2, config.ch_ref)
                Else
                    btnCanal2.Text = ""
                    btnCanal2.Tag = ""
                End If

                ' Selects the type entry whose Itemdata equals config.type; with no match, the
                ' current selection stays.
                For i = 0 To cboTipo.Items.Count - 1
                    If cboTipo.Items(i).Itemdata = config.type Then
                        cboTipo.SelectedIndex = i
                        Exit For
                    End If
                Next


                ' Both grids are hidden, cleared and given fixed row counts (10 for five item
                ' pairs, 2 for the single item) before the item-count branch shows one of them.
                chkAlarmCH_Interp.Checked = False
                chkAlarmCH_Interp.Visible = False
                gridAlarmItemsUnique.Visible = False
                gridAlarmItems.Visible = False

                gridAlarmItemsUnique.Rows.Clear()
                gridAlarmItems.Rows.Clear()

                gridAlarmItems.Rows.Add(10)
                gridAlarmItemsUnique.Rows.Add(2)
                ClearCHAlarm_Items()

                'comienza cargando los valores del tipo unico
                ReDim ta(1)

                ' The ReDim just above gives two fresh entries with estado and operador False, so
                ' only bits set in mode turn them on. For a single item, row 0 holds the
                ' activation rule and row 1 the deactivation rule; mode bit 1 enables activation,
                ' bit 2 enables deactivation, and bits 16 and 32 pick ">" for each.
                If config.nitems = 1 Then

                    btnCanal2.Enabled = True

                    If (config.items(0).mode And 1) Then
                        gridAlarmItemsUnique.Item(0, 0).Value = "Activar"
                        ta(0).estado = True

                    Else
                        gridAlarmItemsUnique.Item(0, 0).Value = "No Activar"

                    End If

                    'Operador
                    If (config.items(0).mode And 16) Then
                        gridAlarmItemsUnique.Item(1, 0).Value = ">"
                        ta(0).operador = True
                    Else
                        gridAlarmItemsUnique.Item(1, 0).Value = "<"
                    End If

                    gridAlarmItemsUnique.Item(2, 0).Value = config.items(0).vcomp_act

                    ' ta mirrors the single item so LoadGraphic can plot it.
                    ta(0).valor = config.items(0).vcomp_act
                    ' Times are stored in milliseconds and shown in seconds, so 2500 ms shows 2.5.
                    tiempop = CType(config.items(0).tcomp_act / 1000, Decimal)
                    gridAlarmItemsUnique.Item(3, 0).Value = tiempop


                    'Desactivacion
                    If (config.items(0).mode And 2) Then
                        gridAlarmItemsUnique.Item(0, 1).Value = "Desactivar"
                        ta(1).estado = True
                    Else
                        gridAlarmItemsUnique.Item(0, 1).Value = "No Desactivar"
                    End If

                    'Operador
                    If (config.items(0).mode And 32) Then
                        gridAlarmItemsUnique.Item(1, 1).Value = ">"
                        ta(1).operador = True

                    Else
                        gridAlarmItemsUnique.Item(1, 1).Value = "<"
                    End If
                    gridAlarmItemsUnique.Item(2, 1).Value = config.items(0).vcomp_deact
                    ta(1).valor = config.items(0).vcomp_deact
                    'Tiempo
                    tiempop = CType(config.items(0).tcomp_deact / 1000, Decimal)
                    gridAlarmItemsUnique.Item(3, 1).Value = tiempop

                    gridAlarmItemsUnique.Visible = True
                    ' CreateGraph runs first to set myPane and bind the two lists that LoadGraphic
                    ' then fills.
                    CreateGraph(zgcGraph, False)
                    LoadGraphic()

                    'pasa los valores de la tabla al gridAlarmItems
                ElseIf config.nitems = 5 Then

                    Dim p As Integer = 0
                    btnCanal2.Enabled = True
                    ' The loop body adds one more to i, so i takes 0, 2, 4, 6 and 8 while p takes
                    ' 0 to 4; item p fills activation row i and deactivation row i+1.
                    For i = 0 To 9

                        ' Columns 0 (operator, from bit 16) and 1 (vref) are set on the activation
                        ' row only.
                        If (config.items(p).mode And 16) Then
                            gridAlarmItems.Item(0, i).Value = ">"
                        Else
                            gridAlarmItems.Item(0, i).Value = "<"
                        End If

                        gridAlarmItems.Item(1, i).Value = config.items(p).vref

                        If (config.items(p).mode And 1) Then
                            gridAlarmItems.Item(2, i).Value = "Activar"
                        Else
                            gridAlarmItems.Item(2, i).Value = "No Activar"
                        End If

                        If (config.items(p).mode And 16) Then
                            gridAlarmItems.Item(3, i).Value = ">"
                        Else
                            gridAlarmItems.Item(3, i).Value = "<"
                        End If

                        gridAlarmItems.Item(4, i).Value = config.items(p).vcomp_act
                        tiempop = CType(config.items(p).tcomp_act / 1000, Decimal)
                        gridAlarmItems.Item(5, i).Value = tiempop

                        If (config.items(p).mode And 2) Then
                            gridAlarmItems.Item(2, i + 1).Value = "Desactivar"
                        Else
                            gridAlarmItems.Item(2, i + 1).Value = "No Desactivar"
                        End If

                        If (config.items(p).mode And 32) Then
                            gridAlarmItems.Item(3, i + 1).Value = ">"
                        Else
                            gridAlarmItems.Item(3, i + 1).Value = "<"
                        End If

                        gridAlarmItems.Item(4, i + 1).Value = config.items(p).vcomp_deact
                        tiempop = CType(config.items(p).tcomp_deact / 1000, Decimal)
                        gridAlarmItems.Item(5, i + 1).Value = tiempop

                        i += 1
                        p += 1

                    Next

                    'DESPUES del for carga el check box de interpretacion
                    If config.type Then
                        chkAlarmCH_Interp.Checked = True
                    Else
                        chkAlarmCH_Interp.Checked = False
                    End If

                    ' The interpretation checkbox is set from bit 32 of config.type.
                    If (config.type And 32) Then
                        chkAlarmCH_Interp.Checked = True
                    Else
                        chkAlarmCH_Interp.Checked = False
                    End If

                    chkAlarmCH_Interp.Visible = True
                    gridAlarmItems.Visible = True
                    ' With tipo True all ten lists are bound for LoadGraphic1; ta keeps its fresh
                    ' defaults in this branch.
                    CreateGraph(zgcGraph, True)
                    LoadGraphic1()
                End If

                ' These calls run for any item count, including counts other than 1 and 5, where
                ' both grids stay hidden.
                LocGrafico()
                Habilitar()
                frms_btnGuardar(Me, True)

            End If


        End If

    End Sub


End Class
