' Lets the user draw and edit a signal on a ZedGraph chart, set its timing and scale, and save,
' export, send or fetch it. The signal is held twice: cnf.points stores integer steps per point
' index, and list1 shows the same points as milliseconds against steps times limite_Escala_Min.
' Mouse events pass through coor, which snaps and clamps the cursor, then go to Act_point or
' linea_guia according to the mode in t_sel that click_limpiar sets. Edits set guardar_cambio,
' guardar writes cnf back through ConfigInternas.taldavo, and most setting handlers then call
' Form1_Load to rebuild the chart. While no_accion is True, change handlers return at once.
Imports ZedGraph
Imports Taldavo
Public Class frmGenSegnal
    Public Anclar As Boolean                                'Para anclar la ventana
    Public Favori As Boolean                                'Modo favorito, muestra la ventana en recuadro

    ''' <summary>
    ''' CreateGraph binds these lists to curves: list1 in green is the signal, list2 in red holds
    ''' the temporary guide line or selection rectangle, list3 in dotted gray is only cleared, and
    ''' list4 in blue circles without a line shows the marks from the grid.
    ''' </summary>
    Dim list1 As New PointPairList
    Dim list2 As New PointPairList
    Dim list3 As New PointPairList
    Dim list4 As New PointPairList
    ''' <summary>
    ''' Filled by coor from the last cursor position: xx is whole milliseconds within limite_X_min
    ''' to limite_Periodo, and yy is a display value within limite_Escala_Min to limite_Escala_Max.
    ''' </summary>
    Dim xx, yy As Double
    Dim limites(5) As Double
    ''' <summary>
    ''' limite_X_max is the index of the last point, while limite_Periodo is the same span in
    ''' milliseconds. The Escala limits are the shown value range, and limite_Escala_Min is also the
    ''' value of one step.
    ''' </summary>
    Dim limite_X_min As Double = 0                          'Limites de zgc
    Dim limite_X_max As Double = 0
    Dim limite_Y_min As Double = 0
    Dim limite_Y_max As Double = 0
    Dim limite_Escala_Min As Double = 0
    Dim limite_Escala_Max As Double = 0
    Dim limite_Periodo As Double = 0
    Dim format_Y As String = ""                             'Para el formateo del eje (TiempoVelocidad)
    ''' <summary>
    ''' In line mode this is the fixed start of the segment. In shape mode it becomes the far corner
    ''' of the rectangle. X is kept as Integer and Y as a display value.
    ''' </summary>
    Dim punto_org_x As Integer                              'punto orgen del grafico
    Dim punto_org_y As Double
    ''' <summary>
    ''' The previous vertex in free and polyline modes. In shape mode it is the first corner, and
    ''' after MouseUp the lower left corner.
    ''' </summary>
    Dim punto_ant_x As Integer                              'punto anterior del grafico
    Dim punto_ant_y As Double
    ''' <summary>
    ''' True in line mode from the first left press until release, so that later presses keep the
    ''' original start.
    ''' </summary>
    Dim org As Boolean = False                              'Saber si se a iniciado o no
    ''' <summary>
    ''' Polyline mode: True between the opening and closing double click, and only then do single
    ''' clicks add segments.
    ''' </summary>
    Dim ultimo As Boolean = False                           'Punto de termino
    ''' <summary>
    ''' Starts True, so events raised before Form1_Load ends are ignored. obtener and the file
    ''' dialogs set it True again while they run.
    ''' </summary>
    Public no_accion As Boolean = True
    ''' <summary>
    ''' Dirty flag. guardar writes nothing unless it is True, and clears it when it finishes.
    ''' </summary>
    Dim guardar_cambio As Boolean = False

    ''' <summary>
    ''' Set when the form closes. The next call to Form1_Load clears it and returns without loading
    ''' anything.
    ''' </summary>
    Dim salir As Boolean = False
    ''' <summary>
    ''' Records which control drives the wave count: 1 after a click on txtCant_Ondas, 2 after a
    ''' press on the slider. print_cant_ondas branches on it.
    ''' </summary>
    Dim g_cant_onda As Integer = 0                          'Cantidad ondas

    ''' <summary>
    ''' Holds one of the mode constants below. Only click_limpiar changes it.
    ''' </summary>
    Dim t_sel As Integer = 0                                'Guarda el tipo de demanda
    Private Const t_libre As Integer = 0
    Private Const t_linea As Integer = 1
    Private Const t_ultim As Integer = 2
    Private Const t_grafi As Integer = 3
    Private Const t_inter As Integer = 4
    Private Const t_zoom As Integer = 5
    ''' <summary>
    ''' Chooses which shape Print_Onda draws. It is 0 until a shape button is pressed, and
    ''' Print_Onda draws nothing for 0.
    ''' </summary>
    Dim graf_sel As Integer = 0                             'Guarda el Ondas selecionada
    'Para la opcion de graficos basicos
    Private Const g_ondas As Integer = 1
    Private Const g_picos As Integer = 2
    Private Const g_cuadr As Integer = 3
    Private Const g_semi_onda As Integer = 4

    ''' <summary>
    ''' Holds the signal settings. points is indexed by point number and stores steps, marks stores
    ''' point indices, and period is milliseconds per point.
    ''' </summary>
    Dim cnf As Taldavo.valbezaGenSignal.GenSignalCnf = Nothing                                  'Estructura configuracion
    Private Sub frm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Passes the window state from VectorXML to CambiarXML before the last save.
        ConfigInternas.CambiarXML("", Me.Name.ToString, ConfigInternas.VectorXML(Me, Anclar, Favori))
        salir = True
        ' Forcing the flag makes guardar write the current text box values even if no handler
        ' flagged a change. It still writes nothing if no_accion is True.
        guardar_cambio = True
        guardar()

        zgc.Dispose()


    End Sub
    ''' <summary>
    ''' Also called directly by the edit handlers as a full reload. It reads the configuration back
    ''' from ConfigInternas.taldavo, rebuilds the chart and resets the drawing mode to free hand.
    ''' Handlers call guardar first so that the reload reads the new values.
    ''' </summary>
    Public Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Consumes the flag that the close handler sets, so this one call does nothing.
        If salir Then
            salir = False
            Exit Sub
        End If
        Me.Text = "Configuración de Señal - " & ConfigInternas.taldavo.name_cnf_gsignal
        txtcic.MaxLength = 5
        txtPunAct.MaxLength = 5

        ' Must come before CreateGraph, which returns at once while no_accion is True.
        no_accion = False

        ConfigInternas.frms_load(Me)
        ' cnf is refreshed first because CreateGraph derives every axis limit from n_points,
        ' period and v_conv.
        ConfigInternas.taldavo.GetConfigGSignal(cnf)

        CreateGraph()
        click_limpiar(0)
        obtener()
    End Sub
    '---------------------------------------------------------------------------------------------------------------------------
    Private Function CreateGraph()
        ' With 1000 points and a period of 2, limite_X_max becomes 1000 and limite_Periodo 2000
        ' ms.
        If no_accion Then Return Nothing
        limite_X_min = 0                        'horizontal
        ' A point count of 0 or 1 is treated as the full 2047. A count of 2048 is also capped at
        ' 2047, because obtener fills indices 0 through limite_X_max inclusive, which is 2048
        ' entries.
        If cnf.n_points <= 1 Then                          'numero de puntos dentro del periodo
            limite_X_max = 2047
            txtPunAct.Text = 2047 * cnf.period
        Else
            limite_X_max = cnf.n_points                        'numero de puntos dentro del periodo
            If limite_X_max = 2048 Then
                limite_X_max = 2047
            End If
            txtPunAct.Text = limite_X_max * cnf.period
        End If
        limite_Periodo = limite_X_max * cnf.period          'numero de puntos dentro del periodo

        limite_Y_min = 1                        'vertical
        limite_Y_max = 10000                    'vertical
        'limites de Zed
        limite_Escala_Max = cnf.v_conv                     'Valor de conversion
        ' Value of one step. Example: v_conv 500 gives 500 / 10000 = 0.05, so the Y axis runs from
        ' 0.05 to 500.
        limite_Escala_Min = limite_Escala_Max / limite_Y_max '10000 sobre la escala maxima

        'Definiendo el formato en el eje Y
        If limite_Escala_Min >= 1 Then      '00000
            format_Y = "00000"
        ElseIf limite_Escala_Min < 1 / 1000 Then  '0.0000
            format_Y = "0.0000"
        ElseIf limite_Escala_Min < 1 And limite_Escala_Min >= 1 / 10 Then '0000.0
            format_Y = "0000.0"
        ElseIf limite_Escala_Min < 1 / 10 And limite_Escala_Min >= 1 / 100 Then '000.00
            format_Y = "000.00"
        ElseIf limite_Escala_Min < 1 / 100 And limite_Escala_Min >= 1 / 1000 Then '00.000
            format_Y = "00.000"
        End If
        'Obtencion y resignacion de propiedades del graficos
        Dim myPane As GraphPane = zgc.GraphPane
        ' With zero grace, the X axis ends exactly at limite_Periodo, so every axis position maps
        ' to a real point.
        myPane.XAxis.Scale.MaxGrace = 0
        myPane.XAxis.Scale.MinGrace = 0
        myPane.XAxis.Scale.Max = limite_Periodo


        myPane.YAxis.Scale.MaxGrace = 0
        myPane.YAxis.Scale.Max = limite_Escala_Max
        myPane.YAxis.Scale.Min = limite_Escala_Min
        txtEscala.Text = cnf.v_conv
        myPane.Title.IsVisible = False
        myPane.XAxis.Title.Text = "milisegundos "

        myPane.XAxis.Title.FontSpec.Size = 10
        myPane.YAxis.Title.FontSpec.Size = 10

        list2.Clear()
        list3.Clear()

        ' Curves are added on each call. The red and gray lists are cleared first, so guide lines
        ' from an earlier mode disappear.
        myPane.AddCurve("", list2, Color.Red, SymbolType.Default)
        myPane.AddCurve("", list1, Color.Green, SymbolType.Default)
        Dim myCurve4 = myPane.AddCurve("", list4, Color.Blue, SymbolType.Circle)
        Dim myCurve3 = myPane.AddCurve("", list3, Color.Gray, SymbolType.Default)

        myCurve3.Line.Style = System.Drawing.Drawing2D.DashStyle.Dot
        ' Marks are drawn as circles only, so the drawn signal between them comes from list1.
        myCurve4.Line.IsVisible = False
        ' AxisChange applies the new limits before the repaint.
        zgc.AxisChange()
        zgc.Refresh()
        Return True
    End Function
    'Obtencion de valores
    Private Function obtener()
        ' Suppresses the TextChanged handlers while values are written, so loading does not mark
        ' the settings as changed.
        no_accion = True
        txtcic.BackColor = Color.White
        maskMilseg.BackColor = Color.White
        ' When both counts are zero, both inputs turn red and no option is changed. When both are
        ' non-zero, the current option stays selected.
        If cnf.ciclos = 0 And cnf.duration = 0 Then
            txtcic.BackColor = Color.Red
            maskMilseg.BackColor = Color.Red
        ElseIf cnf.ciclos = 0 Then
            ' Checking an option runs its CheckedChanged handler, which writes default texts. The
            ' values from cnf are written after this, so they replace those defaults.
            optTiempo.Checked = True
        ElseIf cnf.duration = 0 Then
            optCiclos.Checked = True
        End If

        txtcic.Text = cnf.ciclos
        modUnidad.uniLst(cnf.unidad, btnUnidad)
        Act_Unidad()
        maskMilseg.Text = int_TO_time(cnf.duration, 1)
        txtPeriodo.Text = cnf.period

        ' Total length in time is the last index times the period, converted from the text box.
        lblTotalCic.Text = int_TO_time(limite_X_max * txtPeriodo.Text, 1)

        'Quiero que todos los puntos vayan hasta el final

        list1.Clear()
        ' Builds list1 with exactly one entry per point index, 0 through limite_X_max. Example:
        ' with period 2, step 300 and a step value of 0.05, index 2 becomes (4, 15). Every drawing
        ' routine finds a point with Int(ms / period), so this one-to-one layout is required.
        For i = 0 To limite_X_max
            list1.Add(i * cnf.period, cnf.points(i) * limite_Escala_Min)
        Next
        'cargando la tabla
        grillaMarks.Rows.Clear()
        ' Marks load in order and stop at the first index past the signal, so later marks are
        ' dropped. Each row shows milliseconds and the display value at that point.
        If cnf.marks IsNot Nothing Then
            For i = 0 To (cnf.marks.Length - 1)
                If cnf.marks(i) >= list1.Count Then
                    Exit For
                End If
                grillaMarks.Rows.Add(Convert.ToInt32(cnf.marks(i)) * cnf.period, Convert.ToInt32(cnf.points(cnf.marks(i))) * limite_Escala_Min)
            Next

        End If
        ' Cleared before print_marks, so its redraw and the row insertion behave as user edits do.
        no_accion = False
        print_marks()
        ' Appends 50 empty rows for entering new marks.
        grillaMarks.Rows.Add(50)

        ' Form1_Load runs before the form is shown, so the repaint is skipped then.
        If Visible Then
            zgc.Refresh()
        End If
    End Function
    'Eventos del grafico
    Private Sub zgc_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles zgc.MouseDoubleClick
        If no_accion Then Exit Sub
        ' The opening double click sets both anchors at the clicked point and sets ultimo. The
        ' closing one only clears ultimo, which ends the polyline.
        If t_sel = t_ultim And e.Button = Windows.Forms.MouseButtons.Left Then
            coor(e.Location)
            If ultimo Then
                ultimo = False
                Exit Sub
            End If
            ultimo = True
            punto_ant_x = xx
            punto_ant_y = yy
            punto_org_x = xx
            punto_org_y = yy
            ' Because xx equals punto_ant_x, this writes only the single clicked point.
            Act_point()
            list2.Clear()
            zgc.Refresh()
        End If

    End Sub
    Private Function zgc_MouseDownEvent(ByVal sender As ZedGraphControl, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean Handles zgc.MouseDownEvent
        If no_accion Then Return False
        If e.Button() = Windows.Forms.MouseButtons.Left Then
            coor(e.Location)

            ' The start is taken only on the first press. org stays True until MouseUp draws the
            ' segment.
            If t_sel = t_linea Then                             'Seleccion del inicio linea recta
                If org Then
                    Exit Function
                End If
                org = True
                punto_org_x = xx
                punto_org_y = yy
            ElseIf t_sel = t_libre Then

                ' The press point becomes the start of the stroke and is written at once, so a
                ' click without dragging still sets one point.
                punto_ant_x = xx 'inicion del primer punto
                punto_ant_y = yy
                Act_point()
            ElseIf t_sel = t_grafi Then
                ' The first corner is the pressed point shifted one millisecond right and one step
                ' up.
                punto_ant_x = xx + 1
                punto_ant_y = yy + limite_Escala_Min
                guardar_cambio = False
            End If
        End If
    End Function
    Private Function zgc_MouseUpEvent(ByVal sender As ZedGraphControl, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean Handles zgc.MouseUpEvent
        If no_accion Then Exit Function
        ' Each mode commits its drawing on the left button release, except shape mode, which acts
        ' on any button.
        Select Case t_sel
            Case t_linea                                'Cargar ultima configuracion de puntos
                If e.Button() = Windows.Forms.MouseButtons.Left Then
                    ' Draws the straight segment from the stored start to the release point, then
                    ' clears the guide line.
                    Act_point()
                    org = False
                    list2.Clear()
                    zgc.Refresh()
                End If
            Case t_libre
                If e.Button() = Windows.Forms.MouseButtons.Left Then
                    Act_point()
                End If
            Case t_ultim
                ' Each single click while the polyline is open adds a segment from the previous
                ' vertex, and the clicked point becomes the next vertex.
                If ultimo And e.Button() = Windows.Forms.MouseButtons.Left Then
                    Act_point()
                    list2.Clear()
                    zgc.Refresh()
                    punto_ant_x = xx
                    punto_ant_y = yy
                End If
            Case t_grafi
                punto_org_x = xx
                punto_org_y = yy
                ' The two swaps leave punto_ant as the lower left corner and punto_org as the
                ' upper right. Print_Onda relies on that, running from punto_ant_x to punto_org_x
                ' and between the two heights.
                If punto_ant_y > punto_org_y Then
                    Dim ida As Double
                    ida = punto_org_y                       'Punto auxliar I
                    punto_org_y = punto_ant_y               'Punto origen
                    punto_ant_y = ida
                End If
                If punto_ant_x > punto_org_x Then
                    Dim ida As Integer
                    ida = punto_org_x                       'Punto auxliar1
                    punto_org_x = punto_ant_x               'Cambio de direcion y retroceso
                    punto_ant_x = ida
                End If
                list2.Clear()
                list2.Add(punto_ant_x, punto_ant_y)
                list2.Add(punto_org_x, punto_ant_y)
                list2.Add(punto_org_x, punto_org_y)
                list2.Add(punto_ant_x, punto_org_y)
                list2.Add(punto_ant_x, punto_ant_y)
                zgc.Refresh()
                ' Width of the rectangle in milliseconds. Example: a press at 100 and a release at
                ' 400 give 101 and 400, so the width is 299, and the slider spans 3 to 299 ms per
                ' wave.
                Dim cant_onda As Integer
                If punto_ant_x < punto_org_x Then
                    cant_onda = Int(punto_org_x - punto_ant_x)

                Else
                    cant_onda = Int(punto_ant_x - punto_org_x)
                End If

                barAmplitud.Minimum = 3
                barAmplitud.Maximum = cant_onda
        End Select
        ' Runs after every release, but writes only when drawing flagged a change.
        guardar()
    End Function
    Private Sub zgc_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles zgc.MouseMove
        ' coor runs on every move, so the cursor labels update in all modes, including zoom.
        coor(e.Location)                                'Coordenadas del Cursor
        Select Case t_sel
            Case t_linea
                If e.Button = Windows.Forms.MouseButtons.Left Then    'Dibuja solo si esta apretado
                    linea_guia(e.Location)
                End If
            ' In free mode, dragging paints the signal directly. In shape mode, Act_point only
            ' redraws the rectangle.
            Case t_libre, t_grafi
                If e.Button() = Windows.Forms.MouseButtons.Left Then
                    Act_point()
                End If
            Case t_ultim
                ' Once the polyline is open, the guide follows the cursor even with no button
                ' held.
                If ultimo Then
                    linea_guia(e.Location)
                End If
        End Select
    End Sub
    'Funciones del grafico
    Private Function coor(ByVal e As System.Drawing.Point)          'Obtencion de valores en pantalla
        ' Converts pixels to axis units. Int floors X to whole milliseconds, and both values are
        ' then clamped to the chart limits, so drawing stays within the points that exist.
        zgc.GraphPane.ReverseTransform(e, xx, yy)
        xx = Int(xx)
        If xx < limite_X_min Then xx = limite_X_min
        If xx > limite_Periodo Then xx = limite_Periodo
        If yy < limite_Escala_Min Then yy = limite_Escala_Min    'Evitar negativos
        If yy > limite_Escala_Max Then yy = limite_Escala_Max    'Evitar positivos
        ' An empty period box is set to 1 here as a side effect of moving the cursor.
        If txtPeriodo.Text = "" Then txtPeriodo.Text = 1
        lblTiempoX.Text = int_TO_time(xx, 1)

        ' Uses the format chosen in CreateGraph, so Y matches the step size.
        lblTiempoY.Text = yy.ToString(format_Y)
    End Function
    Private Function Act_point()
        If xx >= limite_Periodo Then xx = limite_Periodo
        Dim xx1 As Integer
        Dim yy1 As Double
        If xx1 >= limite_X_max * cnf.period Then xx1 = limite_X_max * cnf.period
        guardar_cambio = True
        ' Free, line and polyline modes share one interpolation. The ends are ordered so the loop
        ' runs left to right, and s is the absolute change per millisecond, with u giving its
        ' direction. Each millisecond writes b to list1 and to cnf.points as whole steps. Example:
        ' (10, 2.0) to (14, 4.0) gives s = 0.5 and the values 2.0, 2.5, 3.0, 3.5 and 4.0. With a
        ' period of 2, two milliseconds share an index, and the later value wins.
        Select Case t_sel
            Case t_libre
                If xx <> punto_ant_x Then

                    If (punto_ant_x > xx) Then
                        xx1 = punto_ant_x
                        punto_ant_x = xx
                        yy1 = punto_ant_y
                        punto_ant_y = yy
                    Else
                        xx1 = xx
                        yy1 = yy
                    End If
                    Dim j, z, s, b As Double
                    Dim u As Boolean = False

                    j = xx1 - punto_ant_x
                    z = yy1 - punto_ant_y
                    If punto_ant_y < yy1 Then
                        u = True
                    End If
                    s = z / j
                    If s < 0 Then
                        s = s * -1
                    End If
                    b = punto_ant_y
                    Try
                        For i = punto_ant_x To xx1
                            list1(Int(i / cnf.period)).Y = b
                            cnf.points(Int(i / cnf.period)) = Int(b / limite_Escala_Min)
                            If u Then
                                b = b + s
                            Else
                                b = b - s
                            End If
                        Next i
                    Catch ex As Exception

                    End Try
                Else
                    ' The same millisecond as before: only this point is overwritten, which avoids
                    ' a zero width.
                    list1(Int(xx / cnf.period)).Y = yy
                    cnf.points(Int(xx / cnf.period)) = Int(yy / limite_Escala_Min)
                End If

                ' The current point becomes the previous one, so the next move continues the
                ' stroke from here.
                punto_ant_x = xx
                punto_ant_y = yy
            Case t_linea
                ' If the release is left of the start, the ends are swapped, so punto_org can
                ' change here.
                If punto_org_x > xx Then
                    xx1 = punto_org_x
                    punto_org_x = xx
                    yy1 = punto_org_y
                    punto_org_y = yy
                Else
                    xx1 = xx
                    yy1 = yy
                End If
                Dim j, z, s, b As Double
                Dim u As Boolean = False

                j = xx1 - punto_org_x
                z = yy1 - punto_org_y
                If punto_org_y < yy1 Then
                    u = True
                End If
                s = z / j
                If s < 0 Then
                    s = s * -1
                End If
                b = punto_org_y

                For i = punto_org_x To xx1
                    list1(Int(i / cnf.period)).Y = b
                    cnf.points(Int(i / cnf.period)) = Int(b / limite_Escala_Min)
                    If u Then
                        b = b + s
                    Else
                        b = b - s
                    End If
                Next i
                ' Line mode saves after each finished segment.
                guardar()
            Case t_ultim
                If t_sel = t_ultim And Not ultimo Then Exit Function
                If punto_ant_x > xx Then
                    xx1 = punto_ant_x
                    punto_ant_x = xx
                    yy1 = punto_ant_y
                    punto_ant_y = yy

                Else

                    xx1 = xx
                    yy1 = yy
                End If
                Dim j, z, s, b As Double
                Dim u As Boolean = False

                j = xx1 - punto_ant_x
                z = yy1 - punto_ant_y
                If punto_ant_y < yy1 Then
                    u = True
                End If
                s = z / j
                If s < 0 Then
                    s = s * -1
                End If
                b = punto_ant_y

                For i = punto_ant_x To xx1
                    list1(Int(i / cnf.period)).Y = b
                    cnf.points(Int(i / cnf.period)) = Int(b / limite_Escala_Min)
                    If u Then
                        b = b + s
                    Else
                        b = b - s
                    End If
                Next i

            ' Shape mode only redraws the rectangle from the first corner to the cursor. The
            ' signal is not changed until Print_Onda runs.
            Case t_grafi
                list2.Clear()
                list2.Add(punto_ant_x, punto_ant_y)
                list2.Add(xx, punto_ant_y)
                list2.Add(xx, yy)
                list2.Add(punto_ant_x, yy)
                list2.Add(punto_ant_x, punto_ant_y)
                zgc.Refresh()
            ' In zoom mode nothing is drawn, and the method returns False without a repaint.
            Case Else
                Return False
        End Select
        zgc.Refresh()
        Return True
    End Function
    Private Function linea_guia(ByVal e As System.Drawing.Point)
        ' These locals hide the fields, so the guide follows the raw, unclamped cursor and leaves
        ' the stored cursor unchanged.
        Dim xx As Double
        Dim yy As Double
        zgc.GraphPane.ReverseTransform(e, xx, yy)
        Try
            list2.Clear()
        Catch ex As Exception

        End Try

        ' The guide starts at the last vertex while a polyline is open, and otherwise at the line
        ' start.
        If t_sel = t_ultim And ultimo Then
            list2.Add(punto_ant_x, punto_ant_y)
        Else
            list2.Add(punto_org_x, punto_org_y)
        End If
        list2.Add(xx, yy)
        zgc.Refresh()

        Return True
    End Function
    Private Function click_limpiar(ByVal tp As Integer)             'Cargar ultima configuracion de puntos
        ' Entering shape mode keeps the anchors and the rectangle, so another shape button can
        ' redraw the same area.
        If tp <> t_grafi Then
            punto_ant_x = 0
            punto_ant_y = 0
            ultimo = False
            org = False
            list2.Clear()
            zgc.Refresh()
        End If
        t_sel = tp

        ' All mode buttons are enabled, then the current one is disabled to show the active mode.
        ' Zoom is turned off here and turned back on only in zoom mode.
        btn_Libre.Enabled = True
        btn_line.Enabled = True
        btn_ultimo.Enabled = True

        btn_onda.Enabled = True
        btn_semionda.Enabled = True
        btn_picos.Enabled = True
        btn_cuadrada.Enabled = True

        btnZoom.Enabled = True
        zgc.IsEnableHZoom = False
        zgc.IsEnableVZoom = False

        Select Case tp
            Case t_grafi
                Select Case graf_sel
                    Case g_ondas    'Deshabilitado
                        btn_onda.Enabled = False
                    Case g_semi_onda    'Deshabilitado
                        btn_semionda.Enabled = False
                    Case g_picos   'Deshabilitado
                        btn_picos.Enabled = False
                    Case g_cuadr  'Deshabilitado
                        btn_cuadrada.Enabled = False
                End Select
                lblAyuda.Text = ".Click izquierdo y arrastrar para abrir cuadro, luego colocar cantida de Ondas."

            Case t_ultim
                btn_ultimo.Enabled = False
                lblAyuda.Text = ".Hacer doble click izquierdo, al inicuar y terminar, un click para cada punto intermedio."

            Case t_linea
                btn_line.Enabled = False
                lblAyuda.Text = ".Mantener presionado bóton izquierdo, para dibujar."

            Case t_libre
                btn_Libre.Enabled = False
                lblAyuda.Text = ".Mantener presionado bóton izquierdo, para dibujar."
            Case t_zoom
                zgc.IsEnableHZoom = True
                zgc.IsEnableVZoom = True
                btnZoom.Enabled = False

                lblAyuda.Text = ".Zoom habilitado."
        End Select

    End Function
    Private Function Print_Onda(ByVal tipo As Integer)
        ' cic_a_dibujar is half the slider value, so it is half a wave in milliseconds. The
        ' rectangle runs from punto_ant_x to punto_org_x, with punto_ant_y at the bottom and
        ' punto_org_y at the top.
        If t_sel <> t_grafi Then Exit Function
        Dim cic_a_dibujar As Double
        Dim insert As Boolean = True
        Dim acu As Integer
        cic_a_dibujar = barAmplitud.Value / 2
        Select Case tipo
            ' Square wave over the interior of the rectangle. Every cic_a_dibujar milliseconds it
            ' switches between the top and the bottom. Example: a slider value of 40 gives 20 ms
            ' high, then 20 ms low.
            Case g_cuadr
                For i = (punto_ant_x + 1) To (punto_org_x - 1)
                    If insert Then
                        list1(Int(i / cnf.period)).Y = punto_org_y
                        cnf.points(Int(i / cnf.period)) = CUShort(punto_org_y / limite_Escala_Min)
                    Else
                        list1(Int(i / cnf.period)).Y = punto_ant_y
                        cnf.points(Int(i / cnf.period)) = CUShort(punto_ant_y / limite_Escala_Min)
                    End If
                    acu = acu + 1
                    If acu >= cic_a_dibujar Then
                        acu = 0
                        If insert Then
                            insert = False
                        Else
                            insert = True
                        End If
                    End If
                Next i
            ' Triangle wave in steps: suba is the height in steps divided by the half wave, so
            ' each millisecond rises or falls by suba. Example: 100 steps over 20 ms gives 5 steps
            ' per millisecond. The whole shape stops once the right edge is reached.
            Case g_picos ' pico
                Dim suba As Double
                Dim eje As Double
                suba = (punto_org_y - punto_ant_y) / limite_Escala_Min / cic_a_dibujar
                If suba < 0 Then suba *= -1
                eje = punto_ant_y / limite_Escala_Min
                For i = punto_ant_x To punto_org_x - 1 Step cic_a_dibujar
                    For j As Integer = i To (i + cic_a_dibujar)
                        If eje >= 0 Then
                            list1(Int(j / cnf.period)).Y = eje * limite_Escala_Min
                            cnf.points(Int(j / cnf.period)) = Int(eje)
                            If punto_org_x <= j Then
                                Exit Select
                            End If
                            If insert Then
                                eje = eje + suba
                            Else
                                eje = eje - suba
                            End If
                        End If
                    Next j
                    If insert Then
                        insert = False
                    Else
                        insert = True
                    End If
                    If insert Then
                        eje = eje + suba
                    Else
                        eje = eje - suba
                    End If
                Next i
            Case g_ondas, g_semi_onda
                ' One parabolic arch is built in steps. z is its centre and k the negated height,
                ' so factor * (i - z)^2 - k is 0 at the left edge and equals the height at the
                ' centre. The wave doubles the span, so the arch returns to 0 after a full period.
                ' The half wave rises only, then adds a point at the bottom. Example: a height of
                ' 200 steps and a half wave of 20 ms peak at 200 after 20 ms.
                Dim yy As Double
                Dim j As Double, k As Double, z As Double, factor As Double
                Dim cicloOnda As PointPairList
                cicloOnda = New PointPairList
                z = punto_ant_x + cic_a_dibujar
                k = (-1) * (punto_org_y - punto_ant_y)
                k /= limite_Escala_Min
                j = punto_ant_x
                factor = k / ((j - z) ^ 2)
                If tipo = g_ondas Then cic_a_dibujar *= 2
                For i = punto_ant_x To (punto_ant_x + cic_a_dibujar)
                    yy = factor * ((i - z) ^ 2) + (k * (-1))
                    cicloOnda.Add(i, yy + punto_ant_y / limite_Escala_Min)
                Next i
                If tipo = g_semi_onda Then
                    cicloOnda.Add(punto_ant_x + cic_a_dibujar + 2, punto_ant_y / limite_Escala_Min)
                End If
                ' The shape in cicloOnda is repeated every cic_a_dibujar ms (doubled for the arch) and
                ' shifted up by the bottom of the rectangle.
                For i = punto_ant_x To punto_org_x Step cic_a_dibujar
                    For j = 0 To cicloOnda.Count - 1
                        ' Exit Select ends the whole shape at the right edge, not only the current
                        ' repeat.
                        If punto_org_x <= (j + i) Then Exit Select
                        list1(Int((j + i) / cnf.period)).Y = (cicloOnda(j).Y * limite_Escala_Min)
                        cnf.points(Int((j + i) / cnf.period)) = Int(cicloOnda(j).Y)
                    Next j
                Next i
        End Select

        ' Saves only when the caller has flagged a change. The slider and text handlers set the
        ' flag before calling.
        guardar()
        zgc.Refresh()

    End Function
    '---------------------------------------------------------------------------------------------------------------------------
    'Botones de la configuracion
    Private Sub btnLimpiar_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLimpiar.Click
        ' guardar rebuilds ciclos, duration, v_conv, period and n_points from the controls. So the
        ' stored conversion becomes 10000 from txtEscala, not the 0 set below, and n_points
        ' becomes 2048 / 1 = 2048.
        txtcic.Text = 1
        optCiclos.Checked = True
        txtPeriodo.Text = 1
        cnf.period = 1
        cnf.unidad = ""
        btnUnidad.Text = ""
        btnUnidad.Tag = ""
        txtEscala.Text = 10000
        maskMilseg.Text = ""
        cnf.duration = 1
        cnf.v_conv = 0
        grillaMarks.Rows.Clear()
        btnExportar.Enabled = True
        txtPunAct.Text = 2048
        limite_X_max = 2047
        list2.Clear()
        list1.Clear()
        ' All 2048 entries, indices 0 through 2047, are zeroed before the save, so the stored
        ' signal is flat.
        For k = 0 To limite_X_max
            cnf.points(k) = 0
        Next k
        cnf.marks = Nothing
        guardar_cambio = True
        guardar()
        zgc.Refresh()
        grillaMarks.Rows.Add(50)
        list4.Clear()
        ' Reloading rebuilds the limits, the curves and the empty grid from what was just saved.
        Form1_Load(Nothing, Nothing)
    End Sub
    Private Sub btnFavori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = ConfigInternas.CIFavorito(sender, Favori)
    End Sub

    Private Sub btnAnclar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = ConfigInternas.CIAnclar(sender, Anclar)
    End Sub

    Private Function guardar()
        If guardar_cambio = False Or no_accion Then Return Nothing 'Este if evita el bucle while
        ' Text boxes are compared with numbers through implicit conversion. The cycle count ends
        ' up between 1 and 65535, except that 0 is kept in time-only mode.
        If txtcic.Text = "" Then
            txtcic.Text = 1
        ElseIf txtcic.Text > 65535 Then
            txtcic.Text = 65535
        End If


        txtcic.BackColor = Color.White
        maskMilseg.BackColor = Color.White
        ' Each mode forces a non-zero value for the inputs it uses: both count and time for the
        ' combined mode, and only the count or only the time for the others.
        If optCicTim.Checked Then
            If txtcic.Text = 0 Then txtcic.Text = 1
            If time_TO_long(maskMilseg.Text) = 0 Then maskMilseg.Text = "000000001"
        ElseIf optCiclos.Checked Then
            If txtcic.Text = 0 Then txtcic.Text = 1
        ElseIf optTiempo.Checked Then
            If time_TO_long(maskMilseg.Text) = 0 Then maskMilseg.Text = "000000001"
        End If


        ' The period is kept between 1 and 1000 ms per point, and an empty or non-positive value
        ' becomes 1.
        If txtPeriodo.Text.ToString = "" Then
            txtPeriodo.Text = 1
        ElseIf txtPeriodo.Text > 1000 Then
            txtPeriodo.Text = 1000
        ElseIf txtPeriodo.Text <= 0 Then
            txtPeriodo.Text = 1
        End If

        ' Total time is capped at 2048 points times the period. Example: a period of 2 allows at
        ' most 4096 ms.
        If txtPunAct.Text.ToString = "" Then
            txtPunAct.Text = 1
        ElseIf txtPunAct.Text > (2048 * CSng(txtPeriodo.Text)) Then
            txtPunAct.Text = 2048 * CSng(txtPeriodo.Text)
        ElseIf txtPunAct.Text <= 0 Then
            txtPunAct.Text = 1
        End If

        cnf.ciclos = txtcic.Text                        'ciclos
        cnf.duration = time_TO_long(maskMilseg.Text)    'duracion dentro del tiempo

        cnf.unidad = btnUnidad.Tag                            'unidad de conversion
        If txtEscala.Text.ToString = "" Then txtEscala.Text = 1
        cnf.v_conv = txtEscala.Text                           'constante de conversion
        cnf.period = txtPeriodo.Text                    'periodo dentro de ciclo
        ' Points follow from total time divided by period. Example: 4096 / 2 = 2048, which
        ' CreateGraph later caps at 2047.
        cnf.n_points = CInt(txtPunAct.Text) / CInt(txtPeriodo.Text)
        If Not ConfigInternas.taldavo.SetConfigGSignal(cnf) Then
            Msg("error", False, "Error al guardar la señal. ", vbCritical)
        End If
        ' Reloads the dashboard form so it shows the saved settings.
        If frmDashboard_Funcion.Visible Then frmDashboard_Funcion.frmDashboard_Funcion_Load(Nothing, Nothing)
        ' The flag is cleared even when the library reports a failed save.
        guardar_cambio = False
    End Function

    ''' <summary>
    ''' Reads fixed positions of hh:mm:ss.fff and returns milliseconds. Blanks and # become 0, and
    ''' shorter text is padded with zeros to 12 characters. Hours are capped at 19, and minutes and
    ''' seconds at 59. Example: "01:02:03.004" gives (3600 + 120 + 3) * 1000 + 4 = 3723004.
    ''' </summary>
    Private Function time_TO_long(ByVal text As String) As UInteger
        Dim t As String = text
        Dim s_s As Long
        t = Replace(t, " ", "0")
        t = Replace(t, "#", "0")
        For i = t.Length - 9 To 2
            t = t + "0"
        Next i

        s_s = CLng(t.ToString.Substring(0, 2))
        If s_s > 19 Then s_s = 19
        Dim v_t As Long = s_s * 3600
        s_s = CLng(t.ToString.Substring(3, 2))
        If s_s > 59 Then s_s = 59
        v_t += s_s * 60
        s_s = CLng(t.ToString.Substring(6, 2))
        If s_s > 59 Then s_s = 59
        v_t += s_s

        v_t *= 1000
        s_s = CLng(t.ToString.Substring(9, 3))
        v_t += s_s

        Return v_t
    End Function

    Private Sub btnExportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportar.Click
        guardar_cambio = True
        ' Act_Marks copies the grid into cnf.marks first, so the forced save includes the current
        ' marks.
        Act_Marks()
        guardar()
        ' Blocks chart and change handlers while the dialog is open. The chosen path is handed to
        ' lst_cmd_new with the save command.
        no_accion = True
        SaveFileDialog1.Filter = "files (.gsl)|*.gsl"
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lst_cmd_new(102, talraRia.CmdRxCodes.SAVE_FILE_GEN_SIGNAL, SaveFileDialog1.FileName)
        End If
        no_accion = False
    End Sub

    Private Sub btnImportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportar.Click
        no_accion = True
        OpenFileDialog1.Filter = "files (*.gsl)|*.gsl"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The library loads the file at once and reports nothing, so the screen is reloaded here.
            If lst_cmd_new(102, talraRia.CmdRxCodes.LOAD_FILE_GEN_SIGNAL, OpenFileDialog1.FileName) Then Form1_Load(Nothing, Nothing)
        End If

        no_accion = False
    End Sub

    'Botones de grafico
    Private Sub btn_Libre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Libre.Click
        click_limpiar(t_libre)
    End Sub

    Private Sub btn_line_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_line.Click
        click_limpiar(t_linea)
    End Sub

    Private Sub btn_ultimo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ultimo.Click
        click_limpiar(t_ultim)
    End Sub

    Private Sub btn_onda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_onda.Click
        graf_sel = g_ondas
        click_limpiar(t_grafi)
    End Sub

    Private Sub btn_semionda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_semionda.Click
        graf_sel = g_semi_onda
        click_limpiar(t_grafi)
    End Sub

    Private Sub btn_picos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_picos.Click
        graf_sel = g_picos
        click_limpiar(t_grafi)
    End Sub

    Private Sub btrn_cuadrada_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cuadrada.Click
        graf_sel = g_cuadr
        click_limpiar(t_grafi)
    End Sub
    '---------------------------------------------------------------------------------------------------------------------------


    '-----------------------------------------------
    'Marcas

    Private Function tabla_cancelar(ByVal ide As Boolean, ByVal valor As Double) As Boolean
    End Function
    'Insercion de marcas
    Public REI_reintentos As Integer = 0
    Public REI_cmd As talraRia.ProcCodes
    ''' <summary>
    ''' Rebuilds the blue mark circles from the grid, up to the first incomplete row. Between each
    ''' pair of consecutive marks it draws a straight line into list1 and cnf.points. ancho is the
    ''' previous mark in milliseconds (-1 before the first) and eje its value.
    ''' </summary>
    Private Function print_marks()
        list4.Clear()
        Dim r As Boolean = False
        Dim ancho, eje, largo, altura As Double
        Dim acu As Integer = 0
        ancho = -1

        For i = 0 To (grillaMarks.Rows.Count - 1)
            If grillaMarks.Item(0, i).Value Is Nothing Or grillaMarks.Item(1, i).Value Is Nothing Then Exit For
            If grillaMarks.Item(0, i).Value.ToString = "" Or grillaMarks.Item(1, i).Value.ToString = "" Then Exit For

            list4.Add(grillaMarks.Item(0, i).Value, grillaMarks.Item(1, i).Value)

            largo = grillaMarks.Item(0, i).Value - ancho
            altura = grillaMarks.Item(1, i).Value - eje
            r = False
            If eje < grillaMarks.Item(1, i).Value Then
                r = True

            End If
            If altura < 0 Then
                altura *= -1
            End If
            Dim b As Double
            ' Change per millisecond. Example: marks (10 ms, 5.0) and (20 ms, 10.0) give 0.5, so
            ' the line rises from 5.0 to 10.0.
            b = altura / largo
            If b < 0 Then
                b *= -1
            End If

            Dim subida As Double
            subida = eje

            ' The first mark only sets the anchor. Lines start from the second mark.
            If ancho > -1 Then
                acu = 0
                For j = ancho To Int(grillaMarks.Item(0, i).Value) Step 1 ' paquete de grafico
                    ' Segments stop at the end of the signal, and values are floored at 0.
                    If j >= limite_X_max * cnf.period Then Exit For


                    list1(Int(j / cnf.period)).Y = subida

                    If Not (acu = Int(j / cnf.period)) Then 'para que no recalcule los mismos puntos
                        cnf.points(Int(j / cnf.period)) = Int(subida / limite_Escala_Min)
                        acu = Int(j / cnf.period)
                    End If

                    If r Then
                        subida += b
                    Else
                        subida -= b
                    End If
                    If subida < 0 Then
                        subida = 0
                    End If
                Next j
            End If


            ancho = grillaMarks.Item(0, i).Value
            eje = grillaMarks.Item(1, i).Value


        Next i
        zgc.Refresh()
    End Function
    '-----------------------------------------------
    'Botones de configuracion
    Private Sub btnUnidad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnidad.Click
        ' After the unit changes, the save and reload let Act_Unidad update the axis title, the
        ' grid header and the status label.
        UnidadEstado(btnUnidad)
        guardar_cambio = True
        guardar()
        Form1_Load(Nothing, Nothing)
    End Sub
    'Num de ciclos
    Private Sub txtcic_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcic.KeyPress, txtPeriodo.KeyPress
        ' Shared by txtcic and txtPeriodo. On Enter in txtPeriodo, the cycle length becomes 2048
        ' times the period; then the change already flagged by TextChanged is saved, and the form
        ' reloads.
        If Asc(e.KeyChar) = 13 Then
            If sender.Text.ToString = "" Then sender.Text = 0
            If sender Is txtPeriodo Then txtPunAct.Text = 2048 * CSng(sender.text)
            guardar()
            Form1_Load(Nothing, Nothing)
        Else
            e.KeyChar = soloNum(Asc(e.KeyChar))
        End If

    End Sub
    'Duracion en ms
    Private Sub maskMilseg_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles maskMilseg.KeyPress
        ' Enter forces a save of the duration. Other keys are left to the mask.
        If Asc(e.KeyChar) <> 13 Then Exit Sub
        guardar_cambio = True
        guardar()
        guardar_cambio = False
    End Sub
    Private Sub maskMilseg_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles maskMilseg.LostFocus
        ' Rewrites the box as hh:mm:ss.fff, using the same padding as time_TO_long. Hours above 19
        ' replace the whole text with 19:59:59.999 and skip the save. Minutes or seconds above 59
        ' become 59. Example: "07:75:08.120" becomes "07:59:08.120".
        Dim s_s As Long

        Dim s As String = sender.text
        Dim s2 As String = ""


        s = Replace(s, " ", "0")
        s = Replace(s, "#", "0")
        For i = s.Length - 9 To 2
            s = s + "0"
        Next i

        s_s = CLng(s.ToString.Substring(0, 2))
        If s_s > 19 Then
            s2 = "19:59:59.999"
            sender.text = s2
            Exit Sub
        ElseIf s_s >= 10 Then
            s2 = s2 & CStr(s_s)
        Else
            s2 = s2 & "0" & CStr(s_s)
        End If
        s2 = s2 & ":"
        s_s = CLng(s.ToString.Substring(3, 2))
        If s_s > 59 Then
            s2 = s2 & CStr(59)
        ElseIf s_s >= 10 Then
            s2 = s2 & CStr(s_s)
        Else
            s2 = s2 & "0" & CStr(s_s)
        End If
        s2 = s2 & ":"
        s_s = CLng(s.ToString.Substring(6, 2))
        If s_s > 59 Then
            s2 = s2 & CStr(59)
        ElseIf s_s >= 10 Then
            s2 = s2 & CStr(s_s)
        Else
            s2 = s2 & "0" & CStr(s_s)
        End If
        s2 = s2 & "." & s.ToString.Substring(9, 3)

        sender.text = s2
        ' The rewrite raises TextChanged, which flags the change that this save then writes.
        guardar()
    End Sub
    Private Sub txtcic_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcic.LostFocus
        ' Empty becomes 0 here. When guardar writes, it raises 0 to 1 unless time-only mode is
        ' selected.
        If sender.Text = "" Then
            sender.Text = 0
        ElseIf sender.Text > 65535 Then
            sender.Text = 65535
        End If
        guardar()
    End Sub
    'Mas lineas en el grafico
    Private Sub btnMarcas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarcas.Click

        ' Total rows never exceed limite_X_max. With 2000 rows and 2047 as the limit, only 47 are
        ' added, and none once the grid holds that many.
        If grillaMarks.Rows.Count + 50 > limite_X_max Then
            If grillaMarks.Rows.Count < limite_X_max Then grillaMarks.Rows.Add(CInt(limite_X_max - grillaMarks.Rows.Count))
        Else
            grillaMarks.Rows.Add(50)
        End If
    End Sub

    Private Sub btnZoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoom.Click
        click_limpiar(t_zoom)
    End Sub

    Private Sub txtEscala_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEscala.KeyPress
        ' Enter clamps the scale to 1 through limite_Y_max. A new integer part is saved and
        ' reloaded. Steps in cnf.points are kept, so displayed values scale by the same factor.
        ' Example: going from 500 to 1000 doubles every value and changes the format to "0000.0".
        If Asc(e.KeyChar) = 13 Then
            If sender.text = "" Then
                sender.Text = 1
            ElseIf sender.text < 1 Then
                sender.text = 1
            ElseIf sender.Text > limite_Y_max Then
                sender.Text = limite_Y_max
            End If

            If Int(cnf.v_conv) <> Int(sender.text) Then
                Escala_Cambios(sender.text)
                guardar_cambio = True
                guardar()
                Form1_Load(Nothing, Nothing)
            End If

        Else
            e.KeyChar = soloNum(Asc(e.KeyChar))
        End If

    End Sub

    Private Sub txtEscala_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEscala.LostFocus
        If sender.text = "" Then
            sender.Text = 1
        ElseIf sender.text < 1 Then
            sender.text = 1
        ElseIf sender.Text > limite_Y_max Then
            sender.Text = limite_Y_max
        End If

        ' Comparing whole parts against cnf.v_conv means an unchanged scale causes no reload.
        If Int(cnf.v_conv) <> Int(sender.text) Then
            cnf.v_conv = sender.Text
            guardar()
            Form1_Load(Nothing, Nothing)
        End If

    End Sub

    Private Function Escala_Cambios(ByVal escala_new As Integer)
    End Function

    Private Sub txtPeriodo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPeriodo.LostFocus
        ' Leaving the box always saves and reloads, so the axis uses the new period.
        guardar()
        Form1_Load(Nothing, Nothing)
    End Sub
    '--------------------------------------
    Private Sub txtPeiodo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPeriodo.TextChanged
        ' Each edit sets total time to 2048 times the new period. Example: a period of 2 gives
        ' 4096, so guardar computes 2048 points. The label still multiplies by the current
        ' limite_X_max, and non-numeric text is ignored there.
        If sender.Text.ToString = "" Or no_accion Then Exit Sub
        txtPunAct.Text = 2048 * CSng(sender.text)
        guardar_cambio = True
        Try
            lblTotalCic.Text = int_TO_time(sender.Text * limite_X_max, 1)
        Catch ex As Exception

        End Try

    End Sub
    'actualizar unidad
    Private Function Act_Unidad()
        ' The button text titles the Y axis, and its Tag labels the grid value column and the
        ' status field. Errors are shown through Msg.
        Try
            zgc.GraphPane.YAxis.Title.Text = btnUnidad.Text
            grillaMarks.Columns.Item(1).HeaderText = btnUnidad.Tag
            ToolStripStatusLabel3.Text = "| " & btnUnidad.Tag & " (Y):"
        Catch ex As Exception
            ConfigInternas.Msg("error", False, "generar señal=>act_unidad", vbCritical)
        End Try

    End Function


    Private Sub btnEnviar_Click(sender As Object, e As EventArgs) Handles btnEnviar.Click
        ' Sending needs a connected device. The forced save makes sure the library holds the
        ' current settings before SEND_GEN_SIGNAL.
        If Not EquipoConectado Then
            Msg("", True, texto(0, 2, False), MsgBoxStyle.Information)
            Exit Sub
        End If
        guardar_cambio = True
        guardar()
        Select Case ConfigInternas.taldavo.ProcessCmd(talraRia.CmdRxCodes.SEND_GEN_SIGNAL, Nothing)
            Case talraRia.ProcCodes.Err
                ConfigInternas.Msg("error", True, "Se produjo un error al enviar configuración." & vbCrLf & vbCrLf & _
                    "Intente nuevamente. Gracias.", MsgBoxStyle.Critical)
                ' On error, no retry is kept. On BUSY, the command is stored for cmd_reintentar.
                ' Other results change nothing.
                REI_cmd = 0
            Case talraRia.ProcCodes.BUSY
                REI_cmd = talraRia.CmdRxCodes.SEND_GEN_SIGNAL
                MsgBox("ocupado")
        End Select
        REI_reintentos = 0
    End Sub


    Private Sub btnObtener_Click(sender As Object, e As EventArgs) Handles btnObtener.Click
        If Not EquipoConectado Then
            Msg("", True, texto(0, 2, False), MsgBoxStyle.Information)
            Exit Sub
        End If
        ' Unlike sending, this saves only edits that are already flagged.
        guardar()
        Select Case ConfigInternas.taldavo.ProcessCmd(talraRia.CmdRxCodes.GET_GEN_SIGNAL, Nothing)
            Case talraRia.ProcCodes.Err
                ConfigInternas.Msg("error", True, "Se produjo un error al obtener la configuración." & vbCrLf & vbCrLf & _
                    "Intente nuevamente. Gracias.", MsgBoxStyle.Critical)
                REI_cmd = 0
            Case talraRia.ProcCodes.BUSY
                REI_cmd = talraRia.CmdRxCodes.GET_GEN_SIGNAL
        End Select
        REI_reintentos = 0
    End Sub


    ''' <summary>
    ''' Retries the command left in REI_cmd. Error, busy, queued and Ok all clear REI_cmd, so
    ''' there is at most one retry.
    ''' </summary>
    Public Function cmd_reintentar(ByVal cmd As talraRia.ProcCodes)
        Dim ret As talraRia.ProcCodes = ConfigInternas.taldavo.ProcessCmd(cmd, Nothing)
        Select Case ret
            Case talraRia.ProcCodes.Err
                ' The message depends on which command failed.
                If cmd = talraRia.CmdRxCodes.SEND_GEN_SIGNAL Then
                    ConfigInternas.Msg("error", True, "Se produjo un error al enviar configuración." & vbCrLf & vbCrLf & _
                    "Intente nuevamente. Gracias.", MsgBoxStyle.Critical)
                ElseIf cmd = talraRia.CmdRxCodes.GET_GEN_SIGNAL Then
                    ConfigInternas.Msg("error", True, "Se produjo un error al obtener la configuración." & vbCrLf & vbCrLf & _
                        "Intente nuevamente. Gracias.", MsgBoxStyle.Critical)
                End If
                REI_reintentos = 0
                REI_cmd = 0
            Case talraRia.ProcCodes.BUSY, talraRia.ProcCodes.WAIT
                REI_reintentos += 1
                If REI_reintentos >= 1 Then
                    REI_reintentos = 0
                    REI_cmd = 0
                End If
            Case talraRia.ProcCodes.Ok
                REI_reintentos = 0
                REI_cmd = 0
        End Select
    End Function


    Private Sub txtPunAct_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPunAct.KeyPress
        ' Enter saves the total time and reloads, so n_points becomes the text divided by the
        ' period.
        If Asc(e.KeyChar) = 13 Then
            guardar_cambio = True
            guardar()
            Form1_Load(Nothing, Nothing)
        Else
            e.KeyChar = soloNum(Asc(e.KeyChar))
        End If

    End Sub

    Private Sub txtPunAct_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPunAct.LostFocus
        ' An empty box becomes 1, and the value is capped at 2048 times the current period.
        ' Example: a period of 2 allows 4096.
        If sender.Text = "" Then
            sender.Text = 1
        ElseIf sender.Text > 2048 * cnf.period Then
            sender.Text = 2048 * cnf.period
        End If
        guardar()
        Form1_Load(Nothing, Nothing)
    End Sub

    Private Sub barAmplitud_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles barAmplitud.MouseDown
        ' Pressing the slider makes it the source of the wave count.
        g_cant_onda = 2
    End Sub

    Private Sub barAmplitud_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles barAmplitud.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' This code is for showing the values while sliding.
            txtCant_Ondas.Text = (barAmplitud.Maximum / barAmplitud.Value).ToString("f4")
        End If
    End Sub

    Private Sub barAmplitud_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles barAmplitud.MouseUp
        ' Release forces the flag, so the redrawn shape is saved.
        guardar_cambio = True
        print_cant_ondas()
    End Sub

    Private Sub barAmplitud_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles barAmplitud.Scroll
        ' Scrolling redraws unless the text box is the source.
        If Not (g_cant_onda = 1) Then
            print_cant_ondas()
        End If
    End Sub

    Private Sub txtCant_Ondas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCant_Ondas.Click
        ' Clicking the box makes typed counts drive the slider.
        g_cant_onda = 1

    End Sub

    Private Sub txtCant_Ondas_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCant_Ondas.KeyPress
        soloNumDec(Asc(e.KeyChar), sender)
    End Sub

    Private Sub txtCant_Ondas_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCant_Ondas.TextChanged
        If sender.text = "" Then sender.text = 1
        ' When the slider path writes this text, g_cant_onda is 2, so it does not loop back into
        ' the redraw.
        If g_cant_onda <> 1 Then Exit Sub

        guardar_cambio = True
        print_cant_ondas()

    End Sub
    Private Function print_cant_ondas()
        Select Case g_cant_onda
            Case 1
                ' From a typed count, the slider value is Int(Maximum / count), clamped to the
                ' slider range. Example: a width of 300 and a count of 4 give 75 ms per wave. A
                ' count above Maximum sets the slider to Maximum and rewrites the text as
                ' Int(Maximum / Minimum).
                If txtCant_Ondas.Text > barAmplitud.Maximum Then
                    barAmplitud.Value = barAmplitud.Maximum
                    txtCant_Ondas.Text = Int(barAmplitud.Maximum / barAmplitud.Minimum)
                Else
                    Dim num As Integer = Int(barAmplitud.Maximum / CDbl(txtCant_Ondas.Text))


                    If num = 0 Then
                        barAmplitud.Value = barAmplitud.Maximum
                    End If

                    If num < barAmplitud.Minimum Then
                        num = barAmplitud.Minimum
                    End If
                    If num > barAmplitud.Maximum Then
                        num = barAmplitud.Maximum
                    End If

                    If num < barAmplitud.Minimum Then
                        num = barAmplitud.Minimum
                    End If
                    barAmplitud.Value = (num)
                End If
            Case 2
                txtCant_Ondas.Text = (barAmplitud.Maximum / barAmplitud.Value).ToString("f4")
        End Select
        ' Redraws the selected shape with the new wave length in both cases.
        Print_Onda(graf_sel)
    End Function

    Private Sub grillaMarks_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grillaMarks.CellValueChanged
        If no_accion Then Exit Sub
        ' Only a filled value column flags a change. The redraw waits for CellEndEdit.
        If sender.Item(1, e.RowIndex).Value Is Nothing Then Exit Sub
        If sender.Item(1, e.RowIndex).Value.ToString = "" Then Exit Sub
        guardar_cambio = True

    End Sub

    ''' <summary>
    ''' Shared by four inputs: any edit made outside loading marks the settings as changed.
    ''' </summary>
    Private Sub txtcic_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtcic.TextChanged, txtPunAct.TextChanged, maskMilseg.TextChanged, txtEscala.TextChanged
        If no_accion Then Exit Sub
        guardar_cambio = True
    End Sub

    ''' <summary>
    ''' Cycle-count mode: the count starts at 1 and the duration is cleared and locked. This handler
    ''' does not check no_accion, so it also runs during obtener.
    ''' </summary>
    Private Sub optCiclos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCiclos.CheckedChanged
        txtcic.Text = "1"
        txtcic.Enabled = True

        maskMilseg.Text = "0"
        maskMilseg.Enabled = False
        maskMilseg.BackColor = Color.White

        txtcic.Focus()
    End Sub
    'opcion modo de operacion 2: tiempo
    Private Sub optTiempo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTiempo.CheckedChanged

        ' Time-only mode: the count is set to 0 and locked, and a minimal duration is entered.
        maskMilseg.Text = "000000001"

        txtcic.Text = "0"
        txtcic.BackColor = Color.White
        txtcic.Enabled = False

        maskMilseg.Enabled = True
        maskMilseg.Focus()
    End Sub
    ''' <summary>
    ''' Combined mode: both inputs are enabled and start from minimal values.
    ''' </summary>
    Private Sub optCicTim_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCicTim.CheckedChanged
        txtcic.Enabled = True
        txtcic.Text = "1"
        maskMilseg.Enabled = True
        maskMilseg.Text = "000000001"
        txtcic.Focus()
    End Sub

    Private Sub grillaMarks_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles grillaMarks.EditingControlShowing
        Dim textBoxTemp As TextBox
        textBoxTemp = CType(e.Control, TextBox)
        ' The grid reuses its editing control, so the handler is removed before being added again,
        ' which keeps a single subscription.
        RemoveHandler textBoxTemp.KeyPress, AddressOf textBoxCell_KeyPress
        AddHandler textBoxTemp.KeyPress, AddressOf textBoxCell_KeyPress

    End Sub
    Private Sub textBoxCell_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' Time cells pass through soloNum. Value cells accept digits, backspace and one decimal
        ' comma, with a period turned into a comma.
        If grillaMarks.CurrentCell.ColumnIndex = 0 Then
            'Only numbers.
            e.KeyChar = soloNum(Asc(e.KeyChar))
        Else
            Dim tecla As Short = Asc(e.KeyChar)

            If tecla = 46 Then
                tecla = 44
            End If
            If tecla = 44 And InStr(sender.text, Chr(tecla)) = 0 Then
                e.KeyChar = Chr(tecla)
            ElseIf tecla > 47 And tecla < 58 Then
                e.KeyChar = Chr(tecla)
            ElseIf tecla = 8 Then
                e.KeyChar = Chr(tecla)
            Else
                e.KeyChar = ""
            End If
        End If
        ' While a cell is being typed in, export is disabled. CellEndEdit enables it again after
        ' the marks are stored.
        If Not e.KeyChar = "" Then
            btnExportar.Enabled = False
        End If
    End Sub

    Private Sub grillaMarks_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grillaMarks.CellContentClick

    End Sub

    Private Sub grillaMarks_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grillaMarks.CellEndEdit
        If no_accion Then Exit Sub
        ' The marks and their point values go into cnf first, then print_marks redraws the lines
        ' between them.
        Act_Marks()
        print_marks()
        btnExportar.Enabled = True
    End Sub
    Private Function Act_Marks()
        ' Rebuilt from scratch, growing by one entry per complete row and stopping at the first
        ' incomplete row.
        cnf.marks = Nothing
        Dim ancho As Single = 0
        For i = 0 To (grillaMarks.RowCount - 1)
            If grillaMarks.Item(0, i).Value Is Nothing Or grillaMarks.Item(1, i).Value Is Nothing Then Exit For
            If (grillaMarks.Item(1, i).Value.ToString = "" OrElse grillaMarks.Item(0, i).Value.ToString = "") Then Exit For
            If cnf.marks Is Nothing Then
                ReDim cnf.marks(0)
            Else
                ReDim Preserve cnf.marks(cnf.marks.Length)
            End If
            ancho = grillaMarks.Item(0, i).Value
            ' Times past the end are clamped to the last index, and the cell is rewritten.
            ' Otherwise the time is converted to an index. Example: with a period of 2, 30 ms
            ' becomes index 15.
            If ancho > limite_X_max * cnf.period Then
                ancho = limite_X_max
                grillaMarks.Item(0, i).Value = limite_X_max * cnf.period
            Else
                ancho = ancho / cnf.period
            End If
            cnf.marks(i) = CInt(ancho)
            ancho = grillaMarks.Item(1, i).Value
            ' The value is clamped to the Y range and stored as steps at the mark's index.
            ' Example: 7.5 with a step value of 0.05 stores 150.
            If ancho > limite_Escala_Max Then
                grillaMarks.Item(1, i).Value = limite_Escala_Max
                ancho = limite_Escala_Max
            End If
            If ancho < limite_Escala_Min Then
                grillaMarks.Item(1, i).Value = limite_Escala_Min
                ancho = limite_Escala_Min
            End If
            cnf.points(cnf.marks(cnf.marks.Length - 1)) = ancho / limite_Escala_Min
        Next i
    End Function

End Class
