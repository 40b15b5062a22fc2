' Builds the alarm chart on zgcGraph from the rows of gridAlarmItems, which are read as pairs: an
' "Activar" row at an even index followed by a "Desactivar" row at the next odd index. A first
' pass over every row sets the axis ranges, taking X from column 1 and Y from column 4 scaled by
' 1.5, and stores each pair's column 1 threshold in valor_y. A second pass walks rows 0 to 9 in a
' fixed order and fills point_list_1 to point_list_10, one list per row, each holding the outline
' of a region. Each region is bounded by that row's threshold, by an axis edge or the previous
' pair's threshold, and by the top or bottom of the Y axis as column 3 selects. The method depends
' on the form's myPane, print_grilla, check boxes and the ten point lists, and ends by having the
' chart control rescale and repaint.
Imports Taldavo
Imports Taldavo.CTypes
Imports Taldavo.Cmd
Imports ZedGraph

Partial Public Class frmConfigAlarmas
    Inherits Form

    ''' <summary>
    ''' Preconditions: every cell read here must hold a value, because ToString is called on it. The
    ''' first pass indexes valor_x by row number and valor_y by the count of even rows, so the grid
    ''' is expected to hold no more than ten rows. The second pass reads rows 0 through 9 without
    ''' any check, so it also needs at least ten.
    ''' </summary>
    Private Sub LoadGraphic1()
        'ARMA EL GRAFICO
        Dim x, y, x1, y1, maximo, x_anterior As Decimal
        ' valor_y(k) holds the column 1 threshold of even row 2k. Later blocks use it as the inner
        ' vertical edge of the next pair's regions.
        Dim valor_y(4), valor_x(9) As Decimal
        ' contador_graficos_interp counts even rows and so indexes valor_y; cmd_read is the row
        ' cursor for the second pass.
        Dim contador_graficos_interp, cmd_read As Integer
        'para que no arme el grafico sin que el chcek de la grilla este activado y el control myPane este inicializado
        If myPane Is Nothing Or Not print_grilla Then Exit Sub
        'Si no es true quita todos los puntos del grafico pero no deja de generar la grilla...
        If chkGraficar.Checked = False Then
            ' With graphing unchecked, the lists are emptied and the method returns before the
            ' visibility, scale and refresh steps, so nothing is rescaled or repainted here.
            point_list_1.Clear() : point_list_2.Clear() : point_list_3.Clear() : point_list_4.Clear() : point_list_5.Clear() : point_list_6.Clear() : point_list_7.Clear()
            point_list_8.Clear() : point_list_9.Clear() : point_list_10.Clear()
            Exit Sub
        End If
        ' The control is made visible only on the path that actually builds the points.
        zgcGraph.Visible = True
        ' All four extremes start at 0, so both axis ranges always include 0, whatever the grid
        ' holds.
        y1 = 0 : x1 = 0 : y = 0 : x = 0 : maximo = 0
        contador_graficos_interp = 0
        ' Add only appends, so clearing is needed before each rebuild; without it, repeated calls
        ' would stack old outlines onto the new ones.
        point_list_1.Clear() : point_list_2.Clear() : point_list_3.Clear() : point_list_4.Clear() : point_list_5.Clear() : point_list_6.Clear() : point_list_7.Clear()
        point_list_8.Clear() : point_list_9.Clear() : point_list_10.Clear()
        'primera parte, para definir las escalas del grafico (max y min)
        For i As Integer = 0 To gridAlarmItems.Rows.Count - 1 Step 1

            ' Even rows are the "Activar" rows, and each one advances the valor_y counter; odd
            ' rows only fill valor_x.
            If i Mod 2 = 0 Then
                If gridAlarmItems.Rows(i).Cells(2).Value = "Activar" Then
                    valor_x(i) = gridAlarmItems.Rows(i).Cells(4).Value 'este valor es un indice
                Else
                    ' When an even row is not "Activar", valor_x falls back to column 4 of the
                    ' even row two above, or 0 for row 0.
                    If i = 0 Then 'comienza a configurar el indice mas 2
                        valor_x(i) = 0
                    Else
                        valor_x(i) = gridAlarmItems.Rows(i - 2).Cells(4).Value 'este valor es un indice
                    End If

                End If

                ' An empty column 1 becomes contador_graficos_interp - 1. For example, an empty
                ' row 0 gives -1, and an empty row 4 (counter 2) gives 1.
                If (gridAlarmItems.Rows(i).Cells(1).Value.ToString = "") Then
                    valor_y(contador_graficos_interp) = contador_graficos_interp - 1 'para que quede centrado en 0.
                Else
                    valor_y(contador_graficos_interp) = gridAlarmItems.Rows(i).Cells(1).Value
                End If

                contador_graficos_interp = contador_graficos_interp + 1
            Else
                ' Odd rows mirror the even case: they take column 4 when marked "Desactivar", and
                ' otherwise take the value two rows up, or 0 for row 1.
                If gridAlarmItems.Rows(i).Cells(2).Value = "Desactivar" Then
                    valor_x(i) = gridAlarmItems.Rows(i).Cells(4).Value 'este valor es un indice
                Else
                    If (i = 1) Then 'comienza a configurar el indice mas 2
                        valor_x(i) = 0
                    Else
                        valor_x(i) = gridAlarmItems.Rows(i - 2).Cells(4).Value ' = indice -2
                    End If

                End If

            End If
            'comprueba el maximo valor y minimo valor que trae la escala (incluye x1, y1 e x, y). Solo si hay algun valor en las coordenadas y1
            If gridAlarmItems.Rows(i).Cells(1).Value.ToString <> "" Then
                ' x1 keeps the smallest column 1 value and y1 the largest. For values -5 and 10
                ' this gives x1 = -5 and y1 = 10.
                If x1 > gridAlarmItems.Rows(i).Cells(1).Value Then
                    x1 = gridAlarmItems.Rows(i).Cells(1).Value
                End If
                If y1 < gridAlarmItems.Rows(i).Cells(1).Value Then
                    y1 = gridAlarmItems.Rows(i).Cells(1).Value
                End If
            End If
            If gridAlarmItems.Rows(i).Cells(4).Value.ToString <> "" Then
                ' Column 4 is scaled by 1.5; x keeps the largest result and y the smallest. For
                ' values 20 and -4, maximo is 30 and then -6, leaving x = 30 and y = -6.
                maximo = gridAlarmItems.Rows(i).Cells(4).Value * 1.5 'proporciona el valor maximo
                If x < maximo Then
                    x = maximo
                End If
                If y > maximo Then
                    y = maximo
                End If
            End If
            '-----------
        Next
        ' A 20% margin is added on the right of the X range only, so y1 = 10 becomes 12; the X
        ' minimum gets no margin.
        y1 = y1 * 1.2
        ' The variable names cross over here: x1 and y1 bound the X axis, while y and x bound the
        ' Y axis. Later, y1 serves as the right edge, x as the top and y as the bottom of every
        ' outline.
        myPane.XAxis.Scale.Min = x1
        myPane.YAxis.Scale.Min = y
        myPane.XAxis.Scale.Max = y1
        myPane.YAxis.Scale.Max = x
        'segunda parte, leer hasta encontrar el primer evento activado
        cmd_read = 0
        x_anterior = 0 : maximo = 0
        ' The second pass is unrolled into ten blocks, one per row, with cmd_read advanced after
        ' each. Even-row blocks require "Activar". Odd-row blocks require "Desactivar" and take
        ' their X threshold and column 0 from the row just above.
        With gridAlarmItems
            'este bucle dara la escala del grafico...
            If (.Rows(cmd_read).Cells(1).Value.ToString <> "") And (.Rows(cmd_read).Cells(4).Value.ToString <> "") And (.Rows(cmd_read).Cells(2).Value.ToString = "Activar") Then
                'Si es gratar activado muestra en 1 eje, sino en el otro...
                If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                    maximo = x
                Else
                    maximo = y
                End If
                ' Column 0 equal to ">" places the outer vertical edge at the X maximum y1;
                ' otherwise it is placed at 0. Column 3 equal to ">" extends the region up to the
                ' Y maximum x; otherwise it extends down to the Y minimum y.
                If .Rows(cmd_read).Cells(0).Value.ToString = ">" Then 'cuando es alarma plus (up)
                    ' Example: with column 1 = 10, column 4 = 50, both ">" and axes X up to 12 and
                    ' Y up to 30, the outline is (10,50), (12,50), (12,30), (10,30).
                    point_list_1.Add(.Rows(cmd_read).Cells(1).Value, .Rows(cmd_read).Cells(4).Value) 'agrega el primer punto
                    point_list_1.Add(y1, .Rows(cmd_read).Cells(4).Value) 'agrega el segundo punto
                    If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                        point_list_1.Add(y1, x) 'agrega el tercer punto
                        point_list_1.Add(.Rows(cmd_read).Cells(1).Value, x) 'agrega el cuarto punto
                    Else
                        point_list_1.Add(y1, y) 'agrega el tercer punto
                        point_list_1.Add(.Rows(cmd_read).Cells(1).Value, y) 'agrega el cuarto punto
                    End If
                Else
                    ' Here the region runs from X = 0 to the threshold instead of reaching out to
                    ' the right edge.
                    point_list_1.Add(.Rows(cmd_read).Cells(1).Value, .Rows(cmd_read).Cells(4).Value) 'agrega el primer punto
                    point_list_1.Add(0, .Rows(cmd_read).Cells(4).Value) 'agrega el segundo punto
                    If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                        point_list_1.Add(0, x) 'agrega el tercer punto
                        point_list_1.Add(.Rows(cmd_read).Cells(1).Value, x) 'agrega el cuarto punto
                    Else
                        point_list_1.Add(0, y) 'agrega el tercer punto
                        point_list_1.Add(.Rows(cmd_read).Cells(1).Value, y) 'agrega el cuarto punto
                    End If
                End If
            Else
                ' A row that fails the test still gets a single (0,0) point, so the list never
                ' stays empty.
                point_list_1.Add(0, 0)
            End If

            cmd_read = cmd_read + 1

            ' The X threshold comes from column 1 of the preceding "Activar" row, while the Y
            ' level, the type check and column 3 come from this "Desactivar" row.
            If (.Rows(cmd_read - 1).Cells(1).Value.ToString <> "") And (.Rows(cmd_read).Cells(4).Value.ToString <> "") And (.Rows(cmd_read).Cells(2).Value.ToString = "Desactivar") Then 'si es dato
                If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                    maximo = x
                Else
                    maximo = y
                End If
                ' The ">" direction is read from the pair's "Activar" row, not from the current
                ' row.
                If .Rows(cmd_read - 1).Cells(0).Value.ToString = ">" Then
                    point_list_2.Add(.Rows(cmd_read - 1).Cells(1).Value, .Rows(cmd_read).Cells(4).Value) 'agrega el primer punto
                    point_list_2.Add(y1, .Rows(cmd_read).Cells(4).Value) 'agrega el segundo punto
                    If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                        point_list_2.Add(y1, x) 'agrega el tercer punto
                        point_list_2.Add(.Rows(cmd_read - 1).Cells(1).Value, x) 'agrega el cuarto punto
                    Else
                        point_list_2.Add(y1, y) 'agrega el tercer punto
                        point_list_2.Add(.Rows(cmd_read - 1).Cells(1).Value, y) 'agrega el cuarto punto
                    End If
                Else
                    point_list_2.Add(.Rows(cmd_read - 1).Cells(1).Value, .Rows(cmd_read).Cells(4).Value) 'agrega el primer punto
                    point_list_2.Add(0, .Rows(cmd_read).Cells(4).Value) 'agrega el segundo punto
                    If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                        point_list_2.Add(0, x) 'agrega el tercer punto
                        point_list_2.Add(.Rows(cmd_read - 1).Cells(1).Value, x) 'agrega el cuarto punto
                    Else
                        point_list_2.Add(0, y) 'agrega el tercer punto
                        point_list_2.Add(.Rows(cmd_read - 1).Cells(1).Value, y) 'agrega el cuarto punto
                    End If
                End If
            Else
                point_list_2.Add(0, 0)
            End If
            x_anterior = .Rows(cmd_read).Cells(4).Value
            cmd_read = cmd_read + 1

            ' From row 2 on, the inner vertical edge is the previous pair's threshold valor_y(0),
            ' which is row 0's column 1. Each region therefore spans from the previous threshold
            ' to this row's threshold.
            If (.Rows(cmd_read).Cells(1).Value.ToString <> "") And (.Rows(cmd_read).Cells(4).Value.ToString <> "") And (.Rows(cmd_read).Cells(2).Value.ToString = "Activar") Then 'si es dato
                If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                    maximo = x
                Else
                    maximo = y
                End If
                ' For these "Activar" rows, both column 0 branches produce the same points,
                ' because the inner test on column 2 is already guaranteed by the outer If.
                If .Rows(cmd_read).Cells(0).Value.ToString = ">" Then 'cuando es alarma plus (up)
                    point_list_3.Add(.Rows(cmd_read).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                    ' CheckState is combined with a Boolean through a bitwise And. True acts as
                    ' -1, so the test passes when the box is not Unchecked and the row condition
                    ' holds.
                    If chkAlarmCH_Interp.CheckState And .Rows(cmd_read).Cells(2).Value.ToString = "Activar" Then
                        ' Interpolation slants the lower edge toward the previous "Activar" row's
                        ' column 4. For example, with row 2 at (15,60), row 0's column 4 at 50 and
                        ' valor_y(0) at 10, the first two points become (15,60) and (10,50)
                        ' instead of (15,60) and (10,60).
                        point_list_3.Add(valor_y(0), .Rows(cmd_read - 2).Cells(4).Value)
                    Else
                        point_list_3.Add(valor_y(0), .Rows(cmd_read).Cells(4).Value)
                    End If
                    If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                        point_list_3.Add(valor_y(0), x)
                        point_list_3.Add(.Rows(cmd_read).Cells(1).Value, x)
                    Else
                        point_list_3.Add(valor_y(0), y)
                        point_list_3.Add(.Rows(cmd_read).Cells(1).Value, y)
                    End If
                Else
                    If chkAlarmCH_Interp.CheckState And .Rows(cmd_read).Cells(2).Value.ToString = "Activar" Then
                        point_list_3.Add(.Rows(cmd_read).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                        point_list_3.Add(valor_y(0), .Rows(cmd_read - 2).Cells(4).Value)
                    Else
                        point_list_3.Add(.Rows(cmd_read).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                        point_list_3.Add(valor_y(0), .Rows(cmd_read).Cells(4).Value)
                    End If
                    If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                        point_list_3.Add(valor_y(0), x)
                        point_list_3.Add(.Rows(cmd_read).Cells(1).Value, x)
                    Else
                        point_list_3.Add(valor_y(0), y)
                        point_list_3.Add(.Rows(cmd_read).Cells(1).Value, y)
                    End If
                End If
            Else
                ' The (0,0) placeholder for row 2 works as it does for row 0.
                point_list_3.Add(0, 0)
            End If

            cmd_read = cmd_read + 1

            ' Row 3 pairs with row 2: its X threshold comes from row 2's column 1, and its inner
            ' edge is again valor_y(0).
            If (.Rows(cmd_read - 1).Cells(1).Value.ToString <> "") And (.Rows(cmd_read).Cells(4).Value.ToString <> "") And (.Rows(cmd_read).Cells(2).Value.ToString = "Desactivar") Then
                If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                    maximo = x
                Else
                    maximo = y
                End If
                If .Rows(cmd_read - 1).Cells(0).Value.ToString = ">" Then 'cuando es alarma plus (up)
                    point_list_4.Add(.Rows(cmd_read - 1).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                    ' In the up case, interpolation requires the "Desactivar" row two above (row
                    ' 1). Its column 4 then becomes the Y value at the inner edge.
                    If chkAlarmCH_Interp.CheckState And .Rows(cmd_read - 2).Cells(2).Value.ToString = "Desactivar" Then
                        point_list_4.Add(valor_y(0), .Rows(cmd_read - 2).Cells(4).Value)
                    Else
                        point_list_4.Add(valor_y(0), .Rows(cmd_read).Cells(4).Value)
                    End If
                    If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                        point_list_4.Add(valor_y(0), x)
                        point_list_4.Add(.Rows(cmd_read - 1).Cells(1).Value, x)
                    Else
                        point_list_4.Add(valor_y(0), y)
                        point_list_4.Add(.Rows(cmd_read - 1).Cells(1).Value, y)
                    End If
                Else
                    ' In this branch, the interpolation test checks the current row's column 2,
                    ' which the outer If has already confirmed as "Desactivar".
                    If chkAlarmCH_Interp.CheckState And .Rows(cmd_read).Cells(2).Value.ToString = "Desactivar" Then
                        point_list_4.Add(.Rows(cmd_read - 1).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                        point_list_4.Add(valor_y(0), .Rows(cmd_read - 2).Cells(4).Value)
                    Else
                        point_list_4.Add(.Rows(cmd_read - 1).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                        point_list_4.Add(valor_y(0), .Rows(cmd_read).Cells(4).Value)
                    End If
                    If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                        point_list_4.Add(valor_y(0), x)
                        point_list_4.Add(.Rows(cmd_read - 1).Cells(1).Value, x)
                    Else
                        point_list_4.Add(valor_y(0), y)
                        point_list_4.Add(.Rows(cmd_read - 1).Cells(1).Value, y)
                    End If
                End If
            Else
                point_list_4.Add(0, 0)
            End If
            x_anterior = .Rows(cmd_read).Cells(4).Value
            cmd_read = cmd_read + 1

            ' Row 4 starts the third pair, with its inner edge at valor_y(1), which is row 2's
            ' column 1 threshold.
            If (.Rows(cmd_read).Cells(1).Value.ToString <> "") And (.Rows(cmd_read).Cells(4).Value.ToString <> "") And (.Rows(cmd_read).Cells(2).Value.ToString = "Activar") Then
                If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                    maximo = x
                Else
                    maximo = y
                End If
                If .Rows(cmd_read).Cells(0).Value.ToString = ">" Then 'cuando es alarma plus (up)
                    point_list_5.Add(.Rows(cmd_read).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                    If chkAlarmCH_Interp.CheckState And .Rows(cmd_read).Cells(2).Value.ToString = "Activar" Then
                        point_list_5.Add(valor_y(1), .Rows(cmd_read - 2).Cells(4).Value)
                    Else
                        point_list_5.Add(valor_y(1), .Rows(cmd_read).Cells(4).Value)
                    End If
                    If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                        point_list_5.Add(valor_y(1), x)
                        point_list_5.Add(.Rows(cmd_read).Cells(1).Value, x)
                        ' In the up case for this row, the fourth point is added twice in both
                        ' column 3 branches, so point_list_5 ends with a repeated vertex.
                        point_list_5.Add(.Rows(cmd_read).Cells(1).Value, x)
                    Else
                        point_list_5.Add(valor_y(1), y)
                        point_list_5.Add(.Rows(cmd_read).Cells(1).Value, y)
                        point_list_5.Add(.Rows(cmd_read).Cells(1).Value, y)
                    End If
                Else
                    If chkAlarmCH_Interp.CheckState And .Rows(cmd_read).Cells(2).Value.ToString = "Activar" Then
                        point_list_5.Add(.Rows(cmd_read).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                        point_list_5.Add(valor_y(1), .Rows(cmd_read - 2).Cells(4).Value)
                    Else
                        point_list_5.Add(.Rows(cmd_read).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                        point_list_5.Add(valor_y(1), .Rows(cmd_read).Cells(4).Value)
                    End If
                    If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                        point_list_5.Add(valor_y(1), x)
                        point_list_5.Add(.Rows(cmd_read).Cells(1).Value, x)
                    Else
                        point_list_5.Add(valor_y(1), y)
                        point_list_5.Add(.Rows(cmd_read).Cells(1).Value, y)
                    End If
                End If
            Else
                point_list_5.Add(0, 0)
            End If

            cmd_read = cmd_read + 1
            ' Row 5 pairs with row 4 and uses valor_y(1) as its inner edge. Interpolation reads
            ' column 4 from row 3.
            If (.Rows(cmd_read - 1).Cells(1).Value.ToString <> "") And (.Rows(cmd_read).Cells(4).Value.ToString <> "") And (.Rows(cmd_read).Cells(2).Value.ToString = "Desactivar") Then
                If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                    maximo = x
                Else
                    maximo = y
                End If
                If .Rows(cmd_read - 1).Cells(0).Value.ToString = ">" Then 'cuando es alarma plus (up)
                    point_list_6.Add(.Rows(cmd_read - 1).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                    ' This checks the earlier "Desactivar" row (row 3) before using its column 4
                    ' as the inner edge's Y value.
                    If chkAlarmCH_Interp.CheckState And .Rows(cmd_read - 2).Cells(2).Value.ToString = "Desactivar" Then
                        point_list_6.Add(valor_y(1), .Rows(cmd_read - 2).Cells(4).Value)
                    Else
                        point_list_6.Add(valor_y(1), .Rows(cmd_read).Cells(4).Value)
                    End If
                    If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                        point_list_6.Add(valor_y(1), x)
                        point_list_6.Add(.Rows(cmd_read - 1).Cells(1).Value, x)
                    Else
                        point_list_6.Add(valor_y(1), y)
                        point_list_6.Add(.Rows(cmd_read - 1).Cells(1).Value, y)
                    End If
                Else
                    If chkAlarmCH_Interp.CheckState And .Rows(cmd_read).Cells(2).Value.ToString = "Desactivar" Then
                        point_list_6.Add(.Rows(cmd_read - 1).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                        point_list_6.Add(valor_y(1), .Rows(cmd_read - 2).Cells(4).Value)
                    Else
                        point_list_6.Add(.Rows(cmd_read - 1).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                        point_list_6.Add(valor_y(1), .Rows(cmd_read).Cells(4).Value)
                    End If
                    If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                        point_list_6.Add(valor_y(1), x)
                        point_list_6.Add(.Rows(cmd_read - 1).Cells(1).Value, x)
                    Else
                        point_list_6.Add(valor_y(1), y)
                        point_list_6.Add(.Rows(cmd_read - 1).Cells(1).Value, y)
                    End If
                End If
            Else
                point_list_6.Add(0, 0)
            End If
            x_anterior = .Rows(cmd_read).Cells(4).Value
            cmd_read = cmd_read + 1

            ' Row 6 starts the fourth pair, with its inner edge at valor_y(2), which is row 4's
            ' threshold.
            If (.Rows(cmd_read).Cells(1).Value.ToString <> "") And (.Rows(cmd_read).Cells(4).Value.ToString <> "") And (.Rows(cmd_read).Cells(2).Value.ToString = "Activar") Then
                If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                    maximo = x
                Else
                    maximo = y
                End If
                If .Rows(cmd_read).Cells(0).Value.ToString = ">" Then 'cuando es alarma plus (up)
                    point_list_7.Add(.Rows(cmd_read).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                    If chkAlarmCH_Interp.CheckState And .Rows(cmd_read).Cells(2).Value.ToString = "Activar" Then
                        'si es interp. y es subida, busca los valores que estan a 2 pos anteriores.
                        point_list_7.Add(valor_y(2), .Rows(cmd_read - 2).Cells(4).Value)
                    Else
                        point_list_7.Add(valor_y(2), .Rows(cmd_read).Cells(4).Value)
                    End If
                    If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                        point_list_7.Add(valor_y(2), x)
                        point_list_7.Add(.Rows(cmd_read).Cells(1).Value, x)
                    Else
                        point_list_7.Add(valor_y(2), y)
                        point_list_7.Add(.Rows(cmd_read).Cells(1).Value, y)
                    End If
                Else
                    If chkAlarmCH_Interp.CheckState And .Rows(cmd_read).Cells(2).Value.ToString = "Activar" Then
                        point_list_7.Add(.Rows(cmd_read).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                        point_list_7.Add(valor_y(2), .Rows(cmd_read - 2).Cells(4).Value)
                    Else
                        point_list_7.Add(.Rows(cmd_read).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                        point_list_7.Add(valor_y(2), .Rows(cmd_read).Cells(4).Value)
                    End If
                    If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                        point_list_7.Add(valor_y(2), x)
                        point_list_7.Add(.Rows(cmd_read).Cells(1).Value, x)
                    Else
                        point_list_7.Add(valor_y(2), y)
                        point_list_7.Add(.Rows(cmd_read).Cells(1).Value, y)
                    End If
                End If
            Else
                point_list_7.Add(0, 0)
            End If

            cmd_read = cmd_read + 1
            ' Row 7 pairs with row 6, takes its X threshold from row 6 and reaches back to row 5
            ' when interpolating.
            If (.Rows(cmd_read - 1).Cells(1).Value.ToString <> "") And (.Rows(cmd_read).Cells(4).Value.ToString <> "") And (.Rows(cmd_read).Cells(2).Value.ToString = "Desactivar") Then
                If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                    maximo = x
                Else
                    maximo = y
                End If
                If .Rows(cmd_read - 1).Cells(0).Value.ToString = ">" Then 'cuando es alarma plus (up)
                    point_list_8.Add(.Rows(cmd_read - 1).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                    If chkAlarmCH_Interp.CheckState And .Rows(cmd_read - 2).Cells(2).Value.ToString = "Desactivar" Then
                        'si es interp. y es bajada, busca los valores que estan a 2 pos anteriores.
                        point_list_8.Add(valor_y(2), .Rows(cmd_read - 2).Cells(4).Value)
                    Else
                        point_list_8.Add(valor_y(2), .Rows(cmd_read).Cells(4).Value)
                    End If
                    If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                        point_list_8.Add(valor_y(2), x)
                        point_list_8.Add(.Rows(cmd_read - 1).Cells(1).Value, x)
                    Else
                        point_list_8.Add(valor_y(2), y)
                        point_list_8.Add(.Rows(cmd_read - 1).Cells(1).Value, y)
                    End If
                Else
                    If chkAlarmCH_Interp.CheckState And .Rows(cmd_read).Cells(2).Value.ToString = "Desactivar" Then
                        point_list_8.Add(.Rows(cmd_read - 1).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                        point_list_8.Add(valor_y(2), .Rows(cmd_read - 2).Cells(4).Value)
                    Else
                        point_list_8.Add(.Rows(cmd_read - 1).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                        point_list_8.Add(valor_y(2), .Rows(cmd_read).Cells(4).Value)
                    End If
                    If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                        point_list_8.Add(valor_y(2), x)
                        point_list_8.Add(.Rows(cmd_read - 1).Cells(1).Value, x)
                    Else
                        point_list_8.Add(valor_y(2), y)
                        point_list_8.Add(.Rows(cmd_read - 1).Cells(1).Value, y)
                    End If
                End If
            Else
                point_list_8.Add(0, 0)
            End If
            x_anterior = .Rows(cmd_read).Cells(4).Value
            cmd_read = cmd_read + 1


            ' Row 8 starts the last pair, with its inner edge at valor_y(3), which is row 6's
            ' threshold.
            If (.Rows(cmd_read).Cells(1).Value.ToString <> "") And (.Rows(cmd_read).Cells(4).Value.ToString <> "") And (.Rows(cmd_read).Cells(2).Value.ToString = "Activar") Then
                If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                    maximo = x
                Else
                    maximo = y
                End If
                If .Rows(cmd_read).Cells(0).Value.ToString = ">" Then 'cuando es alarma plus (up)
                    point_list_9.Add(.Rows(cmd_read).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                    If chkAlarmCH_Interp.CheckState And .Rows(cmd_read).Cells(2).Value.ToString = "Activar" Then
                        'si es interp. y es subida, busca los valores que estan a 2 pos anteriores.
                        point_list_9.Add(valor_y(3), .Rows(cmd_read - 2).Cells(4).Value)
                    Else
                        point_list_9.Add(valor_y(3), .Rows(cmd_read).Cells(4).Value)
                    End If
                    If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                        point_list_9.Add(valor_y(3), x)
                        point_list_9.Add(.Rows(cmd_read).Cells(1).Value, x)
                    Else
                        point_list_9.Add(valor_y(3), y)
                        point_list_9.Add(.Rows(cmd_read).Cells(1).Value, y)
                    End If
                Else
                    If chkAlarmCH_Interp.CheckState And .Rows(cmd_read).Cells(2).Value.ToString = "Activar" Then
                        point_list_9.Add(.Rows(cmd_read).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                        point_list_9.Add(valor_y(3), .Rows(cmd_read - 2).Cells(4).Value)
                    Else
                        point_list_9.Add(.Rows(cmd_read).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                        point_list_9.Add(valor_y(3), .Rows(cmd_read).Cells(4).Value)
                    End If
                    If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                        point_list_9.Add(valor_y(3), x)
                        point_list_9.Add(.Rows(cmd_read).Cells(1).Value, x)
                    Else
                        point_list_9.Add(valor_y(3), y)
                        point_list_9.Add(.Rows(cmd_read).Cells(1).Value, y)
                    End If
                End If
            Else
                point_list_9.Add(0, 0)
            End If
            cmd_read = cmd_read + 1

            ' Row 9 is the last row read; the X threshold comes from row 8, and interpolation
            ' looks at row 7.
            If (.Rows(cmd_read - 1).Cells(1).Value.ToString <> "") And (.Rows(cmd_read).Cells(4).Value.ToString <> "") And (.Rows(cmd_read).Cells(2).Value.ToString = "Desactivar") Then
                If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                    maximo = x
                Else
                    maximo = y
                End If
                If .Rows(cmd_read - 1).Cells(0).Value.ToString = ">" Then 'cuando es alarma plus (up)
                    point_list_10.Add(.Rows(cmd_read - 1).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                    If chkAlarmCH_Interp.CheckState And .Rows(cmd_read - 2).Cells(2).Value.ToString = "Desactivar" Then
                        point_list_10.Add(valor_y(3), .Rows(cmd_read - 2).Cells(4).Value)
                    Else
                        point_list_10.Add(valor_y(3), .Rows(cmd_read).Cells(4).Value)
                    End If
                    If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                        point_list_10.Add(valor_y(3), x)
                        point_list_10.Add(.Rows(cmd_read - 1).Cells(1).Value, x)
                    Else
                        point_list_10.Add(valor_y(3), y)
                        point_list_10.Add(.Rows(cmd_read - 1).Cells(1).Value, y)
                    End If
                    ' Only point_list_10 repeats its first point at the end, which closes its
                    ' outline back to the starting vertex.
                    point_list_10.Add(.Rows(cmd_read - 1).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                Else
                    If chkAlarmCH_Interp.CheckState And .Rows(cmd_read).Cells(2).Value.ToString = "Desactivar" Then
                        point_list_10.Add(.Rows(cmd_read - 1).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                        point_list_10.Add(valor_y(3), .Rows(cmd_read - 2).Cells(4).Value)
                    Else
                        point_list_10.Add(.Rows(cmd_read - 1).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                        point_list_10.Add(valor_y(3), .Rows(cmd_read).Cells(4).Value)
                    End If
                    If .Rows(cmd_read).Cells(3).Value.ToString = ">" Then
                        point_list_10.Add(valor_y(3), x)
                        point_list_10.Add(.Rows(cmd_read - 1).Cells(1).Value, x)
                    Else
                        point_list_10.Add(valor_y(3), y)
                        point_list_10.Add(.Rows(cmd_read - 1).Cells(1).Value, y)
                    End If
                    ' The outline is closed again by repeating the first point, this time in the
                    ' branch where column 0 is not ">".
                    point_list_10.Add(.Rows(cmd_read - 1).Cells(1).Value, .Rows(cmd_read).Cells(4).Value)
                End If
            Else
                ' This is the same single-point placeholder as in the other blocks when row 9 does
                ' not qualify.
                point_list_10.Add(0, 0)
            End If
            x_anterior = .Rows(cmd_read).Cells(4).Value
            cmd_read = cmd_read + 1
        End With
        ' AxisChange has the control recalculate the axes from the new points and scale settings.
        ' The chart's Refresh then repaints it, and Me.Refresh repaints the rest of the form.
        zgcGraph.AxisChange()  'para que se encuadre
        zgcGraph.Refresh()
        Me.Refresh()
    End Sub

End Class
