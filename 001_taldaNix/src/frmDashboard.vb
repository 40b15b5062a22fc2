' Builds and refreshes a NextUI gauge dashboard on a Windows form with two frame containers.
' BaseUI1 holds an RPM gauge and one LED for each monitored alarm channel. BaseUI2 holds gauges or
' LEDs for the channels the user ticks in lstDisp. Load reads the Anclar and Favori bits from Tag,
' lists the device's monitor channels through ConfigInternas.taldavo, and calls CHpredef to
' rebuild BaseUI1, recording its channel ids in seleDef. Ticking an entry appends its id to sele
' and calls Cargar, which places one frame in BaseUI2 at the running posiX/posiY cursor; mostrar
' then writes values into frames by position, so seleDef(i) and sele(i) must stay aligned with
' Frame(i) of their container. A second path (UpdateMonitorGraph with ShowItemGraph, HideItemGraph
' and SetValueItemGraph) keys BaseUI1 frames by the GRH constants through list_graph_items.
Imports NextUI.Renderer.FrameRender
Imports NextUI.Renderer
Imports NextUI.Component.LinearMarker
Imports NextUI.Frame.CircularFrame
Imports NextUI.Frame.RectangularFrame
Imports NextUI.Frame
Imports NextUI.Component
Imports NextUI.Component.CircularScaleBar
Imports NextUI.Component.CircularCustomMarker
Imports NextUI.Component.ScaleBase
Imports NextUI.Renderer.RendererGradient
''' <summary>
''' Both frame containers are filled only through Frame.Add, and every value update finds its frame
''' by index rather than by reference, so the order of Add calls is part of the data model and must
''' be kept when adding or moving code.
''' </summary>
Public Class frmDashboard
#Region "contantes"
    ''' <summary>
    ''' The GRH values serve as ids stored in list_graph_items and chosen by Select Case. Several of
    ''' them are also used directly as pixel positions, tick heights, range widths and tick counts
    ''' further down, so renumbering a constant can also move or resize frames.
    ''' </summary>
    Const GRH_GAUGE_RPM = 0

    Const GRH_LED_OVER_REVS = 1

    Const GRH_NAME_OUTPUTS = 2

    Const GRH_LED_L00 = 4
    Const GRH_LED_L01 = 5
    Const GRH_LED_O00 = 6
    Const GRH_LED_O01 = 7
    Const GRH_NAME_L00 = 8
    Const GRH_NAME_L01 = 9
    Const GRH_NAME_O00 = 10
    Const GRH_NAME_O01 = 11
    Const GRH_LED_ALARMA_LEVE = 12
    Const GRH_LED_ALARMA_GRAVE = 13
    Const GRH_LED_ALARMA_MUY_GRAVE = 14

    Const GRH_NAME_ALARMA_LEVE = 15
    Const GRH_NAME_ALARMA_GRAVE = 16
    Const GRH_NAME_ALARMA_MUY_GRAVE = 17
    Const GRH_NAME_ALARMAS = 18


    Const GRH_GAUGE_MAD000 = 19
    Const GRH_GAUGE_MAD001 = 20
    Const GRH_GAUGE_MAD002 = 21
    Const GRH_GAUGE_MAD003 = 22
    Const GRH_GAUGE_MAD004 = 23
#End Region

    ''' <summary>
    ''' Entry i holds the GRH id of BaseUI1.Frame(i) for frames created by ShowItemGraph; Nothing
    ''' means no item is tracked. ShowItemGraph keeps the ids unique, which HideItemGraph relies on
    ''' when it removes a frame by index.
    ''' </summary>
    Private list_graph_items() As Integer
    ''' <summary>
    ''' Replaces Favori with whatever CIFavorito returns for the clicked button and the current
    ''' flag; the value is handed on when the form closes.
    ''' </summary>
    Private Sub btnFavori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Me.Favori = CIFavorito(sender, Me.Favori)
    End Sub
    ''' <summary>
    ''' Replaces Anclar with the result of CIAnclar for the clicked button and the current flag, in
    ''' the same way as the Favori button.
    ''' </summary>
    Private Sub btnAnclar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Me.Anclar = CIAnclar(sender, Me.Anclar)
    End Sub
    ''' <summary>
    ''' On close, VectorXML receives the form together with the current Anclar and Favori flags, and
    ''' CambiarXML stores the result under the form's Name, so changes made through the two buttons
    ''' are passed on before the form goes away.
    ''' </summary>
    Private Sub frmDashboard_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CambiarXML("", Me.Name.ToString, VectorXML(Me, Me.Anclar, Me.Favori))
    End Sub
    ''' <summary>
    ''' Cursor for the next frame Cargar places in BaseUI2, in pixels. Gauges advance it by 140 and
    ''' LEDs by 40, and it wraps to a new column 150 px to the right. Load and the untick path reset
    ''' it to (5, 0) before rebuilding.
    ''' </summary>
    Private posiY As Integer = 0, posiX As Integer = 0
    ''' <summary>
    ''' Handles both the form's Load and tsbActualizar clicks, so it must reset everything it
    ''' builds. It clears BaseUI2, sele and the channel list before refilling them, which means any
    ''' earlier ticks in lstDisp are lost on refresh.
    ''' </summary>
    Public Sub frmDashboard_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load, tsbActualizar.Click
        ' Tag is read as a number: bit value 1 selects Anclar and bit value 2 selects Favori. For
        ' example, Tag "3" sets both, "2" sets only Favori, and a non-numeric Tag gives 0 through
        ' Val, so both stay off.
        If (Val(Me.Tag) And 1) Then
            Me.Anclar = True
            btnAnclar.Image = My.Resources.anclar
            btnAnclar.ToolTipText = "Anclado"
        Else
            Me.Anclar = False
            btnAnclar.Image = My.Resources.anclar_no
            btnAnclar.ToolTipText = "Desanclado"
        End If
        If (Val(Me.Tag) And 2) Then
            Me.Favori = True
            btnFavori.Image = My.Resources.favorito
            btnFavori.ToolTipText = "Quitar Favori"
        Else
            Me.Favori = False
            btnFavori.Image = My.Resources.favorito_no
            btnFavori.ToolTipText = "Agregar Favorito"
        End If

        ' HideItemGraph acts only on ids already recorded in list_graph_items; when that array is
        ' Nothing these calls return without touching BaseUI1.
        Me.HideItemGraph(Me.GRH_LED_L00)
        Me.HideItemGraph(Me.GRH_LED_L01)
        Me.HideItemGraph(Me.GRH_LED_O00)
        Me.HideItemGraph(Me.GRH_LED_O01)

        Me.HideItemGraph(Me.GRH_NAME_L00)
        Me.HideItemGraph(Me.GRH_NAME_L01)
        Me.HideItemGraph(Me.GRH_NAME_O00)
        Me.HideItemGraph(Me.GRH_NAME_O01)

        Me.HideItemGraph(Me.GRH_GAUGE_MAD000)
        Me.HideItemGraph(Me.GRH_GAUGE_MAD001)
        Me.HideItemGraph(Me.GRH_GAUGE_MAD002)
        Me.HideItemGraph(Me.GRH_GAUGE_MAD003)

        ' BaseUI2 and sele are cleared together so that the pairing mostrar uses, sele(i) with
        ' BaseUI2.Frame(i), starts from an empty state on both sides.
        Me.BaseUI2.Frame.Clear()
        Me.sele = Nothing
        Me.lstDisp.Items.Clear()

        ' Without a connected device nothing is listed and CHpredef is not called, so BaseUI1 and
        ' seleDef keep whatever an earlier run left in them.
        If (General.EquipoConectado) Then

            ' ch_list starts as Nothing and the loop reads its Length, so the loop depends on
            ' GetListCHMonitor assigning the array through its ByRef argument.
            Dim ch_info As New Taldavo.valbezaBConfig.ChannelInfo, ch_list() As String = Nothing
            ConfigInternas.taldavo.GetListCHMonitor(ch_list)
            For i = 0 To ch_list.Length - 1
                ' Each listed id is passed back to GetInfoCHMonitor to fetch the ChannelInfo used
                ' for that list entry's caption.
                ConfigInternas.taldavo.GetInfoCHMonitor(ch_list(i).ToString, ch_info)
                ' Each entry shows as "(id) - name" and carries the channel id as ItemData. The
                ' tick handler stores that id in sele and passes it to Cargar; for example, id A02
                ' named Temp shows as "(A02) - Temp".
                Me.lstDisp.Items.Add(New Cls_lista("(" & ch_info.id & ") - " & ch_info.name, ch_info.id))
            Next
            ' The cursor starts at x 5, y 0, so the first frame Cargar adds sits at BaseUI2's
            ' top-left with a 5 px margin.
            posiY = 0
            posiX = 5
            CHpredef()
        End If
    End Sub
    ''' <summary>
    ''' Appends exactly one top-level frame to BaseUI2 for channel ide at the current cursor and
    ''' then advances the cursor. The tick handler relies on one frame per call to keep sele(i)
    ''' aligned with BaseUI2.Frame(i). It returns True on every path, and because it has no As
    ''' clause the result is an Object.
    ''' </summary>
    Private Function Cargar(ByVal ide As String)
        Dim ch_info As New Taldavo.valbezaBConfig.ChannelInfo
        ' Channel metadata (name and unidad) comes from GetInfoCH, but the Select below chooses
        ' the frame shape from the id string alone.
        ConfigInternas.taldavo.GetInfoCH(ide, ch_info)
        Select Case ide
            ' The four ids O00, O01, L00 and L01 become on/off LEDs; every other id gets a
            ' half-circle gauge.
            Case "O00", "O01", "L00", "L01"

                Dim LEDSALIDA As New HorizontalFrame(New Rectangle(Me.posiX, posiY, 25, 25))
                ' The cursor moves after the LED is placed, so the wrap test decides where the
                ' next frame goes, and it compares against the form's Height, not BaseUI2's. With
                ' Height 300, an LED at y 160 leaves posiY 200; since 200 + 140 > 300, the next
                ' frame starts a new column at posiX + 150, y 0.
                posiY += 40
                If posiY + 140 > Me.Height Then
                    posiX += 150
                    posiY = 0
                End If
                Me.BaseUI2.Frame.Add(LEDSALIDA)
                ' A FrameWidth and Outline of 0 hide the border so only the BackImage bitmap
                ' shows. mostrar later swaps that image between botblack and botred to show the
                ' channel value.
                LEDSALIDA.FrameRenderer.FrameWidth = 0
                LEDSALIDA.FrameRenderer.Outline = 0
                LEDSALIDA.BackImage = My.Resources.botblack

                ' The label sits at (25, 6) relative to the 25 px LED frame, which puts the
                ' channel name just to the right of the lamp.
                LEDSALIDA.FrameLabelCollection.Add(Me.Label(ch_info.name, 25, 6, Color.Black, LEDSALIDA))


            ' Any id not listed above is drawn as a 140 px semicircular gauge whose value is
            ' driven through its first range and first child display.
            Case Else

                Dim SCALA As New CircularFrame(New System.Drawing.Point(posiX, posiY), 140)
                ' Gauges take 140 px of height, so they stack 140 apart. For example, with Height
                ' 500, gauges land at y 0, 140 and 280; then posiY 420 + 140 > 500 moves the next
                ' one to a new column.
                posiY += 140
                If posiY + 140 > Me.Height Then
                    posiX += 150
                    posiY = 0
                End If
                Me.BaseUI2.Frame.Add(SCALA)
                SCALA.BackRenderer.CenterColor = Color.White
                SCALA.BackRenderer.EndColor = Color.Black
                SCALA.FrameRenderer.Outline = FrameOutline.DrawBorder
                SCALA.Type = FrameType.SemiCircular

                Dim MyScale As New CircularScaleBar(SCALA)
                MyScale.FillGradientType = GradientType.FromCenter
                MyScale.ScaleBarSize = 2
                MyScale.TickMajor.Height = 10
                MyScale.TickMinor.Height = 5
                MyScale.TickMajor.FillColor = Color.Black
                MyScale.TickMinor.FillColor = Color.Black
                MyScale.MajorTickNumber = 5
                MyScale.StartValue = 0
                ' The scale runs from 0 to 1. mostrar sets the range's EndValue to the raw channel
                ' value, so a value of 0.25 spans the range from 0 up to the 0.25 position on this
                ' scale.
                MyScale.EndValue = 1
                MyScale.SweepAngle = 180
                MyScale.StartAngle = 0
                ' There are five captions, matching MajorTickNumber 5, and only the first and last
                ' ticks get text.
                MyScale.CustomLabel = {"empty", "", "", "", "full"}
                MyScale.TickLabel.TextDirection = CircularLabel.Direction.Outside
                MyScale.TickLabel.OffsetFromScale = 20
                MyScale.TickLabel.LabelFont = New Font(Drawing.FontFamily.GenericMonospace, 8, FontStyle.Bold)
                MyScale.TickLabel.FontColor = Color.White
                SCALA.ScaleCollection.Add(MyScale)


                'Rango de Porcentaje
                Dim MyRange As New CircularRange(SCALA)
                MyRange.RangePosition = RangeBase.Position.Outside
                MyRange.StartWidth = 10
                MyRange.EndWidth = 10
                ' The range initially covers the whole scale, 0 to 1. It is the element mostrar
                ' moves through ScaleCollection(0).Range(0).EndValue, so it must remain the first
                ' range on the first scale.
                MyRange.StartValue = MyScale.StartValue
                MyRange.EndValue = MyScale.EndValue
                MyRange.FillColor = Color.Red
                MyRange.EndColor = Color.Green
                MyRange.EnableBorder = False
                MyRange.Opaque = 255
                MyScale.Range.Add(MyRange)
                'Puntero
                Dim MyPointer As New CircularMarker(SCALA)
                MyPointer.BasePointer.FillColor = Color.Red
                MyPointer.PointerPosition = CircularMarker.Position.Outside
                MyPointer.BasePointer.Length = 20
                MyPointer.BasePointer.Width = 20
                'Porcentaje
                Dim indi_graph = New FrameLabel(New Point(CInt(SCALA.Rect.Width / 2 - 13), SCALA.Rect.Height - 88), SCALA)
                indi_graph.LabelText = ""
                Dim ch_attr = ch_info
                ' The unit text from ChannelInfo.unidad is shown in the upper middle of the gauge;
                ' it is set once here and never refreshed by mostrar.
                indi_graph.LabelText = ch_attr.unidad
                indi_graph.LabelFont = New Font(FontFamily.GenericMonospace, 13, FontStyle.Bold)
                indi_graph.FontColor = Color.White
                SCALA.FrameLabelCollection.Add(indi_graph)
                'Indicador digital
                Dim myNumericalFrame1 As New NumericalFrame(New Rectangle(CInt(SCALA.Rect.Width / 2 - 28), SCALA.Rect.Height - 65, 60, 18))
                myNumericalFrame1.FrameRenderer.Outline = FrameOutline.DrawFrame
                myNumericalFrame1.FrameRenderer.FrameWidth = 1
                myNumericalFrame1.BackRenderer.CenterColor = Color.Black
                myNumericalFrame1.BackRenderer.FillGradientType = GradientType.FromCenter
                ''DEFINIR LOS DIGITOS ---DEFINIR EL ENTERO---
                Dim number_digit As Single = 0
                ' Digit count is one extra for a negative start, one each for an end above 99 and
                ' above 999, plus 3. With the 0 to 1 scale set above, none of the tests hold, so
                ' number_digit is 3 and the inclusive loop from 0 to 3 adds 4 panels.
                If MyScale.StartValue < 0 Then
                    number_digit = 1
                End If
                If MyScale.EndValue > 99 Then
                    number_digit += 1
                End If
                If MyScale.EndValue > 999 Then
                    number_digit += 1
                End If
                number_digit += 3
                '----CONDICIONAR LOS DIGITOS
                For i As Integer = 0 To number_digit Step 1
                    Dim myPanel As New DigitalPanel7Segment(myNumericalFrame1)
                    myPanel.BackColor = Color.Black
                    myPanel.FontThickness = 2
                    myPanel.MainColor = Color.Gold
                    myPanel.EnableBorder = False
                    myNumericalFrame1.Indicator.Panels.Add(myPanel)
                Next
                myNumericalFrame1.Indicator.RoundedOff = True
                myNumericalFrame1.Indicator.RoundedValue = 2
                SCALA.FrameCollection.Add(myNumericalFrame1)
                ' Channels whose name contains "Pres" (String.Contains is case-sensitive) get a
                ' second, one-digit orange display at the top right. It is added after the main
                ' one, so it is FrameCollection(1). Here it is set to 0, and mostrar does not
                ' update it.
                If ch_attr.name.Contains("Pres") Then
                    Dim myNumericalFrame3 As New NumericalFrame(New Rectangle(SCALA.Rect.Width - 15, 0, 22, 30))
                    myNumericalFrame3.FrameRenderer.Outline = FrameOutline.DrawBottomLine
                    myNumericalFrame3.FrameRenderer.FrameWidth = 1
                    myNumericalFrame3.BackRenderer.CenterColor = Color.Black
                    myNumericalFrame3.BackRenderer.FillGradientType = GradientType.FromCenter
                    Dim myPanel As New DigitalPanel7Segment(myNumericalFrame3)
                    myPanel.BackColor = Color.Black
                    myPanel.FontThickness = 2
                    myPanel.MainColor = Color.Orange
                    myPanel.EnableBorder = True
                    myNumericalFrame3.Indicator.Panels.Add(myPanel)
                    myNumericalFrame3.Indicator.RoundedOff = True
                    myNumericalFrame3.Indicator.RoundedValue = 2
                    myNumericalFrame3.Indicator.DisplayValue = 0
                    SCALA.FrameCollection.Add(myNumericalFrame3)
                End If

                'NOMBRE
                Dim titulo = New FrameLabel(New Point(5, SCALA.Rect.Height - 40), SCALA)
                titulo.LabelText = ""
                ' The title at the bottom left shows the channel name from ChannelInfo, drawn in
                ' black against the gauge background.
                titulo.LabelText = ch_info.name
                titulo.LabelFont = New Font(FontFamily.GenericMonospace, 15, FontStyle.Bold)
                titulo.FontColor = Color.Black
                SCALA.FrameLabelCollection.Add(titulo)


        End Select
        Return True
    End Function
    ''' <summary>
    ''' Channel ids behind BaseUI1's frames, in Add order. Element 0 is "N00" for the RPM gauge,
    ''' followed by one id for each alarm LED that CHpredef created.
    ''' </summary>
    Private seleDef() As String = Nothing
    ''' <summary>
    ''' Channel ids ticked in lstDisp, in the same order as BaseUI2's frames; Nothing when none are
    ''' shown. It holds at most 21 entries, because the tick handler stops growing it once Length
    ''' exceeds 20.
    ''' </summary>
    Private sele() As String = Nothing
    ''' <summary>
    ''' Rebuilds BaseUI1 from scratch: one RPM gauge for N00, then one LED for each of S07, S08 and
    ''' S09 whose sts_mon flag is set. seleDef grows in the same order the frames are added, so
    ''' mostrar can update frame i from seleDef(i). list_graph_items is dropped because these frames
    ''' are not tracked there.
    ''' </summary>
    Private Function CHpredef()
        Dim posi_Y As Integer = 0
        Me.BaseUI1.Frame.Clear()
        Me.list_graph_items = Nothing
        seleDef = New String() {"N00"}
        ' The value of GRH_NAME_O00 (10) is used as both coordinates here, placing the 220 px
        ' gauge at (10, 10) inside BaseUI1.
        Dim SCALA As New CircularFrame(New System.Drawing.Point(Me.GRH_NAME_O00, Me.GRH_NAME_O00), 220)
        Me.BaseUI1.Frame.Add(SCALA)
        SCALA.BackRenderer.CenterColor = Color.White
        SCALA.BackRenderer.EndColor = Color.Black
        SCALA.FrameRenderer.Outline = FrameOutline.DrawBorder
        Dim MyScale As New CircularScaleBar(SCALA)
        MyScale.FillGradientType = GradientType.FromCenter
        MyScale.ScaleBarSize = 4
        MyScale.FillColor = Color.White
        MyScale.StartValue = 0
        ' The scale runs from 0 to 12 with the value in thousands: mostrar divides N00 by 1000, so
        ' 3500 moves the pointer to 3.5. MajorTickNumber and the major tick height both take the
        ' value 13 from GRH_LED_ALARMA_GRAVE.
        MyScale.EndValue = 12
        MyScale.StartAngle = 50
        MyScale.SweepAngle = 80
        MyScale.MajorTickNumber = Me.GRH_LED_ALARMA_GRAVE
        MyScale.MinorTicknumber = 1
        MyScale.TickMajor.EnableGradient = False
        MyScale.TickMajor.EnableBorder = False
        MyScale.TickMajor.FillColor = Color.White
        MyScale.TickMajor.Height = Me.GRH_LED_ALARMA_GRAVE
        MyScale.TickMajor.Width = 8
        MyScale.TickMajor.Type = TickBase.TickType.Arrowhead
        MyScale.TickMinor.EnableGradient = False
        MyScale.TickMinor.EnableBorder = False
        MyScale.TickMinor.FillColor = Color.White
        MyScale.TickMajor.TickPosition = TickBase.Position.Outside
        MyScale.TickMinor.TickPosition = TickBase.Position.Outside
        MyScale.TickLabel.TextDirection = CircularLabel.Direction.Outside
        MyScale.TickLabel.OffsetFromScale = 25
        MyScale.TickLabel.LabelFont = New Font(Drawing.FontFamily.GenericMonospace, 11, FontStyle.Bold)
        MyScale.TickLabel.FontColor = Color.White
        SCALA.ScaleCollection.Add(MyScale)
        'Rango de Temperatura
        Dim MyRange As New CircularRange(SCALA)
        MyRange.EnableGradient = False
        ' The range runs from 8 to the scale end of 12, marking readings of 8000 and above on the
        ' dial. It widens from 2 px to 20 px along its length.
        MyRange.StartValue = 8
        MyRange.EndValue = MyScale.EndValue
        MyRange.StartWidth = 2
        MyRange.EndWidth = 20
        MyRange.RangePosition = RangeBase.Position.Outside
        MyScale.Range.Add(MyRange)
        'Puntero
        Dim MyPointer As New CircularPointer(SCALA)
        MyPointer.CapPointer.Visible = True
        MyPointer.CapOnTop = False
        MyPointer.BasePointer.Length = 110
        MyPointer.BasePointer.FillColor = Color.Red
        MyPointer.BasePointer.PointerShapeType = Pointerbase.PointerType.MoveToCenter
        MyPointer.BasePointer.OffsetFromCenter = -30
        ' This pointer is the only entry in the scale's Pointer list, which mostrar addresses as
        ' Pointer(0).
        MyScale.Pointer.Add(MyPointer)
        ''Indicador digital
        Dim myNumericalFrame1 As New NumericalFrame(New Rectangle(SCALA.Rect.Width / 2 - 40, SCALA.Rect.Height - 45, 80, 30))
        myNumericalFrame1.FrameRenderer.Outline = FrameOutline.DrawFrame
        myNumericalFrame1.FrameRenderer.FrameWidth = 1
        myNumericalFrame1.BackRenderer.CenterColor = Color.Black
        myNumericalFrame1.BackRenderer.FillGradientType = GradientType.FromCenter
        ''DEFINIR LOS DIGITOS ---DEFINIR EL ENTERO---

        '----CONDICIONAR LOS DIGITOS
        For i = 0 To 4 Step 1
            Dim myPanel As New DigitalPanel7Segment(myNumericalFrame1)
            myPanel.BackColor = Color.Black
            myPanel.FontThickness = 2
            myPanel.MainColor = Color.Red
            myPanel.EnableBorder = False
            myNumericalFrame1.Indicator.Panels.Add(myPanel)
        Next


        ' This display becomes FrameCollection(0) of the gauge, the slot mostrar writes the
        ' rounded reading into.
        SCALA.FrameCollection.Add(myNumericalFrame1)

        'ROTULOS
        Dim etiqueta As FrameLabel = New FrameLabel(New Point(SCALA.Rect.Width / 2 - 25, SCALA.Rect.Height - 92), SCALA)
        etiqueta.LabelText = "RPM"
        etiqueta.LabelFont = New Font(FontFamily.GenericMonospace, 22, FontStyle.Bold)
        etiqueta.FontColor = Color.White
        SCALA.FrameLabelCollection.Add(etiqueta)
        Dim etiqueta2 As FrameLabel = New FrameLabel(New Point(SCALA.Rect.Width / 2 - 26, SCALA.Rect.Height - 70), SCALA)
        etiqueta2.LabelText = "x1000"
        etiqueta2.LabelFont = New Font(FontFamily.GenericMonospace, 15, FontStyle.Bold)
        etiqueta2.FontColor = Color.White
        SCALA.FrameLabelCollection.Add(etiqueta2)
        'GRAFICOS DE LED Y NOMBRES
        Dim ch_attr As New Taldavo.valbezaBConfig.ChannelInfo
        ' Alarm LEDs start 250 px down at x 10 and stack 40 px apart. Only monitored channels get
        ' a slot, so the LEDs close up when one channel is off.
        posi_Y = 250
        ConfigInternas.taldavo.GetInfoCH("S07", ch_attr)
        ' Each monitored alarm grows seleDef by one before its frame is added, keeping seleDef(i)
        ' paired with BaseUI1.Frame(i). For example, with S07 and S09 on and S08 off, seleDef is
        ' {"N00", "S07", "S09"} and frames 1 and 2 are their LEDs.
        If ch_attr.sts_mon Then
            ' ReDim Preserve to the old Length raises the upper bound by one, so a 1-element array
            ' becomes 2 elements and the new last slot receives the id.
            ReDim Preserve seleDef(seleDef.Length)
            seleDef(seleDef.Length - 1) = "S07"
            Dim LED_ALARMA_LEVE As New HorizontalFrame(New Rectangle(Me.GRH_NAME_O00, posi_Y, 25, 25))
            Me.BaseUI1.Frame.Add(LED_ALARMA_LEVE)
            LED_ALARMA_LEVE.FrameRenderer.FrameWidth = 0
            LED_ALARMA_LEVE.FrameRenderer.Outline = 0
            LED_ALARMA_LEVE.BackImage = My.Resources.botblack
            LED_ALARMA_LEVE.FrameLabelCollection.Add(Me.Label(ch_attr.name, 25, 6, Color.Black, LED_ALARMA_LEVE))
            posi_Y += 40
        End If
        ' The same ch_attr instance is reused for each id; sts_mon is read right after each
        ' GetInfoCH call for that id.
        ConfigInternas.taldavo.GetInfoCH("S08", ch_attr)
        If ch_attr.sts_mon Then
            ReDim Preserve seleDef(seleDef.Length)
            seleDef(seleDef.Length - 1) = "S08"
            Dim LED_ALARMA_Grave As New HorizontalFrame(New Rectangle(Me.GRH_NAME_O00, posi_Y, 25, 25))
            Me.BaseUI1.Frame.Add(LED_ALARMA_Grave)
            LED_ALARMA_Grave.FrameRenderer.FrameWidth = 0
            LED_ALARMA_Grave.FrameRenderer.Outline = 0
            LED_ALARMA_Grave.BackImage = My.Resources.botblack
            LED_ALARMA_Grave.FrameLabelCollection.Add(Me.Label(ch_attr.name, 25, 6, Color.Black, LED_ALARMA_Grave))
            posi_Y += 40
        End If
        ' No posi_Y advance follows this last LED, since no further frame is placed below it.
        ConfigInternas.taldavo.GetInfoCH("S09", ch_attr)
        If ch_attr.sts_mon Then
            ReDim Preserve seleDef(seleDef.Length)
            seleDef(seleDef.Length - 1) = "S09"
            Dim LED_ALARMA_Muy_Grave As New HorizontalFrame(New Rectangle(Me.GRH_NAME_O00, posi_Y, 25, 25))
            Me.BaseUI1.Frame.Add(LED_ALARMA_Muy_Grave)
            LED_ALARMA_Muy_Grave.FrameRenderer.FrameWidth = 0
            LED_ALARMA_Muy_Grave.FrameRenderer.Outline = 0
            LED_ALARMA_Muy_Grave.BackImage = My.Resources.botblack
            LED_ALARMA_Muy_Grave.FrameLabelCollection.Add(Me.Label(ch_attr.name, 25, 6, Color.Black, LED_ALARMA_Muy_Grave))
        End If
        Return True
    End Function
    ''' <summary>
    ''' Builds a FrameLabel at (x, y) relative to frame, in bold 13 pt monospace and the given
    ''' colour. The caller must still add it to a FrameLabelCollection for it to be drawn.
    ''' </summary>
    Private Function Label(ByVal Data As String, ByVal x As Integer, ByVal y As Integer, ByVal color As Color, ByVal frame As Object) As FrameLabel
        Dim LEDNAMEA As New FrameLabel(New Point(x, y), frame)

        LEDNAMEA.LabelText = Data
        LEDNAMEA.LabelFont = New Font(FontFamily.GenericMonospace, 13, FontStyle.Bold)
        LEDNAMEA.FontColor = color
        Return LEDNAMEA
    End Function
    ''' <summary>
    ''' Pushes current channel values into both containers by position: first the RPM gauge and the
    ''' seleDef LEDs in BaseUI1, then each sele entry in BaseUI2. It returns False when nothing is
    ''' ticked, after BaseUI1 has already been updated, and True otherwise.
    ''' </summary>
    Public Function mostrar()
        Dim val As Single
        ConfigInternas.taldavo.GetValueCH("N00", val)
        ' N00 is shown in thousands on the 0 to 12 scale, so 7250 moves the pointer to 7.25, while
        ' the digital display below shows the whole number.
        DirectCast(Me.BaseUI1.Frame(0), CircularFrame).ScaleCollection(0).Pointer(0).Value = val / 1000
        ' Convert.ToInt16 rounds to the nearest integer with ties to even, so 7250.5 shows as
        ' 7250. It throws OverflowException for values above 32767 or below -32768.
        DirectCast(Me.BaseUI1.Frame(0).FrameCollection(0), NumericalFrame).Indicator.DisplayValue = Convert.ToInt16(val).ToString
        ' The loop starts at 1 because index 0 is the gauge handled above. Each remaining seleDef
        ' id drives the HorizontalFrame at the same index, a cast that holds as long as CHpredef
        ' adds only LEDs after the gauge.
        For i As Integer = 1 To Me.seleDef.Length - 1 Step 1
            ConfigInternas.taldavo.GetValueCH(Me.seleDef(i), val)
            Dim hframe As HorizontalFrame = DirectCast(Me.BaseUI1.Frame(i), HorizontalFrame)
            ' Any nonzero value lights the LED: exactly 0 shows botblack, while values such as
            ' 0.01 or -1 show botred.
            If val = 0 Then
                hframe.BackImage = My.Resources.botblack
            Else
                hframe.BackImage = My.Resources.botred
            End If
        Next
        ' Nothing here means no channel is ticked, so BaseUI2 has no frames to update.
        If Me.sele Is Nothing Then
            Return False
        End If
        ' sele(i) pairs with BaseUI2.Frame(i) because Cargar adds exactly one frame per id, in
        ' sele's order. The frame's type, chosen by Cargar from the id, decides between the LED
        ' update and the gauge update.
        For i As Integer = 0 To Me.sele.Length - 1 Step 1
            ConfigInternas.taldavo.GetValueCH(Me.sele(i), val)
            If TypeOf Me.BaseUI2.Frame(i) Is HorizontalFrame Then
                If val = 0 Then
                    DirectCast(Me.BaseUI2.Frame(i), HorizontalFrame).BackImage = My.Resources.botblack
                Else
                    DirectCast(Me.BaseUI2.Frame(i), HorizontalFrame).BackImage = My.Resources.botred
                End If
            Else
                ' The gauge range's end is set to the raw value on the 0 to 1 scale. The text uses
                ' two decimals with a dot: 0.456 becomes "0.46" in any culture, because a comma
                ' decimal separator is replaced.
                DirectCast(Me.BaseUI2.Frame(i), CircularFrame).ScaleCollection(0).Range(0).EndValue = val
                DirectCast(Me.BaseUI2.Frame(i).FrameCollection(0), NumericalFrame).Indicator.DisplayValue = String.Format("{0:F2}", val).Replace(",", ".")
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Keeps sele and BaseUI2 in step with lstDisp. A checked selected entry is appended and drawn
    ''' with Cargar. An unchecked one is removed, and BaseUI2 is rebuilt from the remaining ids in
    ''' order so Cargar lays them out again from (5, 0) with the running cursor.
    ''' </summary>
    Private Sub lstDisp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDisp.SelectedIndexChanged
        If Me.lstDisp.SelectedIndex < 0 Then
            Exit Sub
        End If
        ' GetItemCheckState returns a CheckState, and as a Boolean any nonzero state counts. So
        ' Checked and Indeterminate both take the add branch, and only Unchecked takes the remove
        ' branch.
        If Me.lstDisp.GetItemCheckState(Me.lstDisp.SelectedIndex) Then
            'AGREGAR SELECCION
            If Me.sele IsNot Nothing AndAlso Array.IndexOf(Me.sele, CStr(Me.lstDisp.Items(Me.lstDisp.SelectedIndex).ItemData)) >= 0 Then
                Exit Sub
            End If
            If Me.sele Is Nothing Then
                ReDim Me.sele(0)
            Else
                ' Growth stops once sele holds more than 20 ids. At Length 20 it still grows to
                ' 21; at 21 the tick is ignored and no frame is drawn.
                If (Me.sele.Length > 20) Then
                    Exit Sub
                End If
                ReDim Preserve Me.sele(Me.sele.Length)
            End If
            ' The id is stored before Cargar adds the frame, so both end up at the same last
            ' index.
            Me.sele(Me.sele.Length - 1) = Me.lstDisp.Items(Me.lstDisp.SelectedIndex).ItemData
            Me.Cargar(Me.lstDisp.Items(Me.lstDisp.SelectedIndex).ItemData)
        Else
            ' Unticking an id that is not in sele changes nothing.
            If Me.sele IsNot Nothing AndAlso Array.IndexOf(Me.sele, CStr(Me.lstDisp.Items(Me.lstDisp.SelectedIndex).ItemData)) < 0 Then
                Exit Sub
            End If
            ' The cursor is reset before any rebuild so the surviving frames are laid out again
            ' from the top-left.
            posiY = 0
            posiX = 5
            If Me.sele Is Nothing Then
                Exit Sub
            ElseIf (Me.sele.Length = 1) Then
                Me.BaseUI2.Frame.Clear()
                Me.sele = Nothing
            Else
                ' Copies every id except the unticked one into a new array, redrawing each
                ' survivor through Cargar in its old order. For example, sele {A00, A02, O00}
                ' minus A02 becomes {A00, O00}, with frames in the first two cursor slots.
                Dim sele_new() As String = Nothing
                Me.BaseUI2.Frame.Clear()
                For i As Integer = 0 To Me.sele.Length - 1 Step 1
                    If Me.lstDisp.Items(Me.lstDisp.SelectedIndex).ItemData = Me.sele(i) Then
                        'nothing
                    Else
                        If sele_new Is Nothing Then
                            ReDim sele_new(0)
                        Else
                            ReDim Preserve sele_new(sele_new.Length)
                        End If
                        sele_new(sele_new.Length - 1) = Me.sele(i)
                        Me.Cargar(Me.sele(i))
                    End If
                Next
                ' sele is replaced only after the loop, so comparisons inside the loop still run
                ' against the old array.
                Me.sele = sele_new
            End If


        End If
    End Sub


    ''' <summary>
    ''' Reads a fixed set of channels and passes each to SetValueItemGraph under a GRH id. Only the
    ''' calls with show_item True (RPM, MAD003 and MAD001) create their frame on demand through
    ''' ShowItemGraph. Every other id is updated only if it is already in list_graph_items, and is
    ''' skipped otherwise.
    ''' </summary>
    Sub UpdateMonitorGraph()

        Dim val As Single = 0
        ConfigInternas.taldavo.GetValueCH("S00", val)
        Me.SetValueItemGraph(Me.GRH_GAUGE_RPM, val, True)
        ' The same S00 value also feeds the over-revs LED, which lights only above 150.
        Me.SetValueItemGraph(Me.GRH_LED_OVER_REVS, val)

        val = 0
        ConfigInternas.taldavo.GetValueCH("A00", val)
        ' Channels map to gauges out of name order: A00 to MAD004, A01 to MAD003, A02 to MAD000,
        ' A03 to MAD002 and A04 to MAD001.
        Me.SetValueItemGraph(Me.GRH_GAUGE_MAD004, val)
        val = 0
        ConfigInternas.taldavo.GetValueCH("A01", val)
        Me.SetValueItemGraph(Me.GRH_GAUGE_MAD003, val, True)
        val = 0
        ConfigInternas.taldavo.GetValueCH("A02", val)
        Me.SetValueItemGraph(Me.GRH_GAUGE_MAD000, val)
        val = 0
        ConfigInternas.taldavo.GetValueCH("A03", val)
        Me.SetValueItemGraph(Me.GRH_GAUGE_MAD002, val)
        val = 0
        ConfigInternas.taldavo.GetValueCH("A04", val)
        Me.SetValueItemGraph(Me.GRH_GAUGE_MAD001, val, True)
        val = 0
        ConfigInternas.taldavo.GetValueCH("A02", val)

        val = 0
        ' The pairings are L00 to LED_L00, L01 to LED_O01, O00 to LED_O00 and O01 to LED_L01. The
        ' target id, not the channel, decides the colour in SetValueItemGraph: LED_L ids light red
        ' and LED_O ids light blue.
        ConfigInternas.taldavo.GetValueCH("L00", val)
        Me.SetValueItemGraph(Me.GRH_LED_L00, val)
        val = 0
        ConfigInternas.taldavo.GetValueCH("L01", val)
        Me.SetValueItemGraph(Me.GRH_LED_O01, val)
        val = 0
        ConfigInternas.taldavo.GetValueCH("O00", val)
        Me.SetValueItemGraph(Me.GRH_LED_O00, val)
        val = 0
        ConfigInternas.taldavo.GetValueCH("O01", val)
        Me.SetValueItemGraph(Me.GRH_LED_L01, val)


        ' Alarm channels map to severities: S07 to LEVE, which lights blue, and S08 to GRAVE and
        ' S09 to MUY_GRAVE, which both light red.
        val = 0
        ConfigInternas.taldavo.GetValueCH("S07", val)
        Me.SetValueItemGraph(Me.GRH_LED_ALARMA_LEVE, val)
        val = 0
        ConfigInternas.taldavo.GetValueCH("S08", val)
        Me.SetValueItemGraph(Me.GRH_LED_ALARMA_GRAVE, val)
        val = 0
        ConfigInternas.taldavo.GetValueCH("S09", val)
        Me.SetValueItemGraph(Me.GRH_LED_ALARMA_MUY_GRAVE, val)

    End Sub
    ''' <summary>
    ''' Removes item from list_graph_items and its frame from BaseUI1, rebuilding the id array
    ''' without it. This only works while the array and BaseUI1's frames are index-aligned.
    ''' </summary>
    Private Sub HideItemGraph(ByVal item As Integer)
        Dim list_len As Integer = 0
        If (Not Me.list_graph_items Is Nothing) Then
            list_len = Me.list_graph_items.Length
            ' An Integer used as a condition is True when nonzero, so an empty array is skipped.
            If (list_len) Then

                Dim newlist_graph_items() As Integer = Nothing, count As Integer = 0
                For i As Integer = 0 To list_len - 1 Step 1
                    If Me.list_graph_items(i) <> item Then

                        ' Survivors are copied in order with ReDim Preserve, so the new array
                        ' keeps the relative order of the remaining frames, matching BaseUI1 after
                        ' the removal.
                        ReDim Preserve newlist_graph_items(count)
                        newlist_graph_items(count) = Me.list_graph_items(i)
                        count += 1
                    Else
                        ' Frame(i) uses the index from the old array. This lines up because
                        ' ShowItemGraph never records an id twice, so at most one frame is removed
                        ' per call and no earlier removal shifts the index first.
                        Me.BaseUI1.Frame.Remove(Me.BaseUI1.Frame(i))
                    End If
                Next
                ' If the removed id was the only one, newlist_graph_items stays Nothing and the
                ' list returns to its empty state.
                Me.list_graph_items = newlist_graph_items
            End If
        End If
    End Sub
    ''' <summary>
    ''' Finds item's slot in list_graph_items and writes val_data into BaseUI1.Frame at that index,
    ''' with the update style chosen by the id. Ids not in the list are ignored unless show_item is
    ''' True, in which case ShowItemGraph creates the frame first. val_data arrives as an Object and
    ''' is converted implicitly to Single, or to String for name ids.
    ''' </summary>
    Private Sub SetValueItemGraph(ByVal item As Integer, ByVal val_data As Object, Optional ByVal show_item As Boolean = False)
        Dim list_len As Integer = 0
        If (show_item) Then
            'evitara el error cuando el velocimetro paso de ocultar a mostrar 
            Me.ShowItemGraph(item)
        End If
        If (Not Me.list_graph_items Is Nothing) Then
            list_len = Me.list_graph_items.Length

        End If
        ' Linear search that stops at the first match; that match is the only one because ids are
        ' kept unique.
        If (list_len) Then
            Dim item_index As Integer = -1
            For i As Integer = 0 To list_len - 1 Step 1
                If Me.list_graph_items(i) = item Then
                    item_index = i
                    Exit For
                End If
            Next

            If (item_index >= 0) Then
                Select Case item
                    Case Me.GRH_GAUGE_RPM
                        Dim val As Single = val_data
                        ' Uses the same division by 1000 as mostrar: 11000 puts the pointer at 11,
                        ' inside the 8 to 12 range.
                        DirectCast(Me.BaseUI1.Frame(item_index), CircularFrame).ScaleCollection(0).Pointer(0).Value = val / 1000
                        DirectCast(Me.BaseUI1.Frame(item_index).FrameCollection(0), NumericalFrame).Indicator.DisplayValue = Convert.ToInt16(val).ToString
                    Case Me.GRH_GAUGE_MAD000
                        Dim val As Single = val_data
                        DirectCast(Me.BaseUI1.Frame(item_index), CircularFrame).ScaleCollection(0).Range(0).EndValue = val
                        DirectCast(Me.BaseUI1.Frame(item_index).FrameCollection(0), NumericalFrame).Indicator.DisplayValue = String.Format("{0:F2}", val).Replace(",", ".")
                        ' Only gauges built with a "Pres" name have a second display at
                        ' FrameCollection(1). Otherwise the index or cast throws, and the empty
                        ' Catch drops the E25 update while the main value above stays written.
                        Try
                            Dim num_frame As NumericalFrame = DirectCast(Me.BaseUI1.Frame(item_index).FrameCollection(1), NumericalFrame)
                            val = 0
                            ConfigInternas.taldavo.GetValueCH("E25", val)
                            ' E25 is capped at 9 for the single digit panel, so 12 shows as 9 and
                            ' 4 shows as 4. Values below 0 pass through unchanged.
                            If (val > 9) Then
                                val = 9
                            End If
                            num_frame.Indicator.DisplayValue = val
                        Catch ex As Exception

                        End Try
                    Case Me.GRH_GAUGE_MAD001
                        Dim val As Single = val_data
                        DirectCast(Me.BaseUI1.Frame(item_index), CircularFrame).ScaleCollection(0).Range(0).EndValue = val
                        DirectCast(Me.BaseUI1.Frame(item_index).FrameCollection(0), NumericalFrame).Indicator.DisplayValue = String.Format("{0:F2}", val).Replace(",", ".")
                    Case Me.GRH_GAUGE_MAD002
                        Dim val As Single = val_data
                        DirectCast(Me.BaseUI1.Frame(item_index), CircularFrame).ScaleCollection(0).Range(0).EndValue = val
                        DirectCast(Me.BaseUI1.Frame(item_index).FrameCollection(0), NumericalFrame).Indicator.DisplayValue = String.Format("{0:F2}", val).Replace(",", ".")
                    Case Me.GRH_GAUGE_MAD003
                        Dim val As Single = val_data
                        DirectCast(Me.BaseUI1.Frame(item_index), CircularFrame).ScaleCollection(0).Range(0).EndValue = val
                        DirectCast(Me.BaseUI1.Frame(item_index).FrameCollection(0), NumericalFrame).Indicator.DisplayValue = String.Format("{0:F2}", val).Replace(",", ".")
                    Case Me.GRH_GAUGE_MAD004
                        Dim val As Single = val_data
                        DirectCast(Me.BaseUI1.Frame(item_index), CircularFrame).ScaleCollection(0).Range(0).EndValue = val
                        DirectCast(Me.BaseUI1.Frame(item_index).FrameCollection(0), NumericalFrame).Indicator.DisplayValue = String.Format("{0:F2}", val).Replace(",", ".")
                    Case Me.GRH_LED_OVER_REVS
                        Dim val As Single = val_data
                        ' The threshold is fixed at 150 and the comparison is strict: an S00 of
                        ' exactly 150 keeps the LED off, while 150.5 turns it on.
                        Dim umbral As Single = Convert.ToSingle(150)
                        Dim led As HorizontalFrame = DirectCast(Me.BaseUI1.Frame(item_index), HorizontalFrame)
                        If val > umbral Then
                            led.BackImage = My.Resources.led_red_control_th
                        Else
                            led.BackImage = My.Resources.red_led_off_th
                        End If

                    ' These ids, along with LED_ALARMA_GRAVE below, light red for any nonzero
                    ' value and black for exactly 0.
                    Case Me.GRH_LED_L00, Me.GRH_LED_L01, Me.GRH_LED_ALARMA_MUY_GRAVE
                        Dim val As Single = val_data
                        Dim led As HorizontalFrame = DirectCast(Me.BaseUI1.Frame(item_index), HorizontalFrame)
                        If val = 0 Then
                            led.BackImage = My.Resources.botblack
                        Else
                            led.BackImage = My.Resources.botred
                        End If
                    ' Name frames take a String and replace the text of their first label, which
                    ' ShowItemGraph created empty.
                    Case Me.GRH_NAME_L00, Me.GRH_NAME_L01, Me.GRH_NAME_O00, Me.GRH_NAME_O01, Me.GRH_NAME_ALARMA_LEVE, Me.GRH_NAME_ALARMA_GRAVE, Me.GRH_NAME_ALARMA_MUY_GRAVE
                        Dim val As String = val_data
                        Dim lbl_name As HorizontalFrame = DirectCast(Me.BaseUI1.Frame(item_index), HorizontalFrame)
                        Me.BaseUI1.Frame(item_index).FrameLabelCollection(0).LabelText = val
                    ' These ids light blue instead of red when the value is nonzero.
                    Case Me.GRH_LED_O00, Me.GRH_LED_O01, Me.GRH_LED_ALARMA_LEVE
                        Dim val As Single = val_data
                        Dim led As HorizontalFrame = DirectCast(Me.BaseUI1.Frame(item_index), HorizontalFrame)
                        If val = 0 Then
                            led.BackImage = My.Resources.botblack
                        Else
                            led.BackImage = My.Resources.botblue
                        End If
                    Case Me.GRH_LED_ALARMA_GRAVE
                        Dim val As Single = val_data
                        Dim led As HorizontalFrame = DirectCast(Me.BaseUI1.Frame(item_index), HorizontalFrame)
                        If val = 0 Then
                            led.BackImage = My.Resources.botblack
                        Else
                            led.BackImage = My.Resources.botred
                        End If
                    ' The SALIDAS heading is static text, so there is nothing to update.
                    Case Me.GRH_NAME_OUTPUTS
                        'DO NOTHING
                    Case Else

                End Select

            End If
        End If
    End Sub
    ''' <summary>
    ''' Creates the BaseUI1 frame for a GRH id unless the id is already recorded, appending the id
    ''' first so its array index matches the frame's position in BaseUI1. Each Case adds exactly one
    ''' frame, so a new constant needs its own Case with one Frame.Add or the two lists fall out of
    ''' step. param, when given, is a ChannelInfo whose unidad and name label the gauge cases.
    ''' </summary>
    Private Sub ShowItemGraph(ByVal item As Integer, Optional ByVal param As Object = Nothing)

        Dim list_len As Integer = 0

        If (Not Me.list_graph_items Is Nothing) Then

            list_len = Me.list_graph_items.Length
            If (list_len) Then
                For i As Integer = 0 To list_len - 1 Step 1
                    ' If the id is already shown, returning here keeps ids unique and avoids a
                    ' second frame.
                    If Me.list_graph_items(i) = item Then
                        Exit Sub
                    End If
                Next
            End If
        End If

        ' ReDim Preserve to list_len makes room for one more entry (length list_len + 1). From
        ' Nothing, with list_len 0, it creates a one-element array.
        ReDim Preserve Me.list_graph_items(list_len)
        Me.list_graph_items(list_len) = item

        Select Case item
            Case Me.GRH_GAUGE_RPM

                ' This is the same dial as the one CHpredef builds, but placed relative to the
                ' container: x is half of BaseUI1's width minus 325, and y is the value of
                ' GRH_NAME_O00 (10).
                Dim SCALA As New CircularFrame(New System.Drawing.Point(CInt(Me.BaseUI1.Width / 2 - 325), Me.GRH_NAME_O00), 220)
                Me.BaseUI1.Frame.Add(SCALA)
                SCALA.BackRenderer.CenterColor = Color.White
                SCALA.BackRenderer.EndColor = Color.Black
                SCALA.FrameRenderer.Outline = FrameOutline.DrawBorder
                Dim MyScale As New CircularScaleBar(SCALA)
                MyScale.FillGradientType = GradientType.FromCenter
                MyScale.ScaleBarSize = 4
                MyScale.FillColor = Color.White
                MyScale.StartValue = 0
                MyScale.EndValue = 12
                MyScale.StartAngle = 50
                MyScale.SweepAngle = 80
                MyScale.MajorTickNumber = Me.GRH_LED_ALARMA_GRAVE
                MyScale.MinorTicknumber = 1
                MyScale.TickMajor.EnableGradient = False
                MyScale.TickMajor.EnableBorder = False
                MyScale.TickMajor.FillColor = Color.White
                MyScale.TickMajor.Height = Me.GRH_LED_ALARMA_GRAVE
                MyScale.TickMajor.Width = 8
                MyScale.TickMajor.Type = TickBase.TickType.Arrowhead
                MyScale.TickMinor.EnableGradient = False
                MyScale.TickMinor.EnableBorder = False
                MyScale.TickMinor.FillColor = Color.White
                MyScale.TickMajor.TickPosition = TickBase.Position.Outside
                MyScale.TickMinor.TickPosition = TickBase.Position.Outside
                MyScale.TickLabel.TextDirection = CircularLabel.Direction.Outside
                MyScale.TickLabel.OffsetFromScale = 25
                MyScale.TickLabel.LabelFont = New Font(Drawing.FontFamily.GenericMonospace, 11, FontStyle.Bold)
                MyScale.TickLabel.FontColor = Color.White
                SCALA.ScaleCollection.Add(MyScale)
                'Rango de Temperatura
                Dim MyRange As New CircularRange(SCALA)
                MyRange.EnableGradient = False
                MyRange.StartValue = 8
                MyRange.EndValue = MyScale.EndValue
                MyRange.StartWidth = 2
                MyRange.EndWidth = 20
                MyRange.RangePosition = RangeBase.Position.Outside
                MyScale.Range.Add(MyRange)
                'Puntero
                Dim MyPointer As New CircularPointer(SCALA)
                MyPointer.CapPointer.Visible = True
                MyPointer.CapOnTop = False
                MyPointer.BasePointer.Length = 110
                MyPointer.BasePointer.FillColor = Color.Red
                MyPointer.BasePointer.PointerShapeType = Pointerbase.PointerType.MoveToCenter
                MyPointer.BasePointer.OffsetFromCenter = -30
                MyScale.Pointer.Add(MyPointer)
                ''Indicador digital
                Dim myNumericalFrame1 As New NumericalFrame(New Rectangle(CInt(SCALA.Rect.Width / 2 - 40), SCALA.Rect.Height - 45, 80, 30))
                myNumericalFrame1.FrameRenderer.Outline = FrameOutline.DrawFrame
                myNumericalFrame1.FrameRenderer.FrameWidth = 1
                myNumericalFrame1.BackRenderer.CenterColor = Color.Black
                myNumericalFrame1.BackRenderer.FillGradientType = GradientType.FromCenter
                ''DEFINIR LOS DIGITOS ---DEFINIR EL ENTERO---

                '----CONDICIONAR LOS DIGITOS
                For i As Integer = 0 To 4 Step 1

                    Dim myPanel As New DigitalPanel7Segment(myNumericalFrame1)
                    myPanel.BackColor = Color.Black
                    myPanel.FontThickness = 2
                    myPanel.MainColor = Color.Red
                    myPanel.EnableBorder = False
                    myNumericalFrame1.Indicator.Panels.Add(myPanel)
                Next


                SCALA.FrameCollection.Add(myNumericalFrame1)

                'ROTULOS
                Dim etiqueta As FrameLabel = New FrameLabel(New Point(SCALA.Rect.Width / 2 - 25, SCALA.Rect.Height - 92), SCALA)
                etiqueta.LabelText = "RPM"
                etiqueta.LabelFont = New Font(FontFamily.GenericMonospace, 22, FontStyle.Bold)
                etiqueta.FontColor = Color.White
                SCALA.FrameLabelCollection.Add(etiqueta)
                Dim etiqueta2 As FrameLabel = New FrameLabel(New Point(SCALA.Rect.Width / 2 - 26, SCALA.Rect.Height - 70), SCALA)
                etiqueta2.LabelText = "x1000"
                etiqueta2.LabelFont = New Font(FontFamily.GenericMonospace, 15, FontStyle.Bold)
                etiqueta2.FontColor = Color.White
                SCALA.FrameLabelCollection.Add(etiqueta2)
            Case Me.GRH_GAUGE_MAD000


                ' The small gauges form a grid relative to BaseUI1's centre. MAD000 is at half the
                ' width minus 80, y 10, and MAD001 at half plus 130 on the same row. MAD002 and
                ' MAD003 reuse those x positions at y 160, and MAD004 is at half plus 130, y 320.
                Dim SCALA As New CircularFrame(New Point(CInt(Me.BaseUI1.Width / 2 - 80), Me.GRH_NAME_O00), 140)

                Me.BaseUI1.Frame.Add(SCALA)
                SCALA.BackRenderer.CenterColor = Color.White
                SCALA.BackRenderer.EndColor = Color.Black
                SCALA.FrameRenderer.Outline = FrameOutline.DrawBorder
                SCALA.Type = FrameType.SemiCircular
                'NEEDLE CircularScaleBar

                Dim MyScale As New CircularScaleBar(SCALA)
                MyScale.FillGradientType = GradientType.FromCenter
                MyScale.ScaleBarSize = 2
                ' In several of these gauge cases, tick heights, range widths and pointer sizes
                ' take the value of GRH_NAME_O00 (10).
                MyScale.TickMajor.Height = Me.GRH_NAME_O00
                MyScale.TickMinor.Height = 5
                MyScale.TickMajor.FillColor = Color.White
                MyScale.TickMinor.FillColor = Color.White
                MyScale.MajorTickNumber = 5
                MyScale.StartValue = 0
                MyScale.EndValue = 1
                MyScale.SweepAngle = 180
                MyScale.StartAngle = 0
                MyScale.TickLabel.TextDirection = CircularLabel.Direction.Outside
                MyScale.TickLabel.OffsetFromScale = 16
                MyScale.TickLabel.LabelFont = New Font(Drawing.FontFamily.GenericMonospace, 8, FontStyle.Bold)
                MyScale.TickLabel.FontColor = Color.White
                SCALA.ScaleCollection.Add(MyScale)
                'Rango de Temperatura
                Dim MyRange As New CircularRange(SCALA)

                MyRange.RangePosition = RangeBase.Position.Outside
                MyRange.StartWidth = 8
                MyRange.EndWidth = 8
                MyRange.StartValue = MyScale.StartValue
                MyRange.EndValue = MyScale.EndValue
                MyRange.FillColor = Color.Red
                MyRange.EndColor = Color.Green
                MyRange.EnableBorder = False
                MyRange.Opaque = 255
                MyScale.Range.Add(MyRange)
                'Puntero
                Dim MyPointer As New CircularMarker(SCALA)
                MyPointer.BasePointer.FillColor = Color.Red
                MyPointer.PointerPosition = CircularMarker.Position.Outside
                MyPointer.BasePointer.Length = Me.GRH_NAME_O00
                MyPointer.BasePointer.Width = Me.GRH_NAME_O00
                '  Temperatura

                Dim etiqueta = New FrameLabel(New Point(CInt(SCALA.Rect.Width / 2 - 13), SCALA.Rect.Height - 88), SCALA)
                etiqueta.LabelText = ""
                ' Without param the unit label stays empty and the title below falls back to
                ' "Temperatura". With param, both show its unidad and name.
                If Not param Is Nothing Then
                    Dim ch_attr As Taldavo.valbezaBConfig.ChannelInfo = param
                    etiqueta.LabelText = ch_attr.unidad
                End If


                etiqueta.LabelFont = New Font(FontFamily.GenericMonospace, 13, FontStyle.Bold)
                etiqueta.FontColor = Color.White
                SCALA.FrameLabelCollection.Add(etiqueta)
                'Indicador digital
                Dim myNumericalFrame1 As New NumericalFrame(New Rectangle(CInt(SCALA.Rect.Width / 2 - 28), SCALA.Rect.Height - 65, 60, 18))

                myNumericalFrame1.FrameRenderer.Outline = FrameOutline.DrawFrame
                myNumericalFrame1.FrameRenderer.FrameWidth = 1
                myNumericalFrame1.BackRenderer.CenterColor = Color.Black
                myNumericalFrame1.BackRenderer.FillGradientType = GradientType.FromCenter
                ''DEFINIR LOS DIGITOS ---DEFINIR EL ENTERO---
                Dim number_digit As Single = 0
                ' The digit count follows the same rule as in Cargar: the 0 to 1 scale gives
                ' number_digit 3, so 4 gold panels are added.
                If MyScale.StartValue < 0 Then
                    number_digit = 1
                End If
                If MyScale.EndValue > 99 Then
                    number_digit += 1
                End If
                If MyScale.EndValue > 999 Then
                    number_digit += 1
                End If
                number_digit += 3
                '----CONDICIONAR LOS DIGITOS
                For i As Integer = 0 To number_digit Step 1

                    Dim myPanel As New DigitalPanel7Segment(myNumericalFrame1)
                    myPanel.BackColor = Color.Black
                    myPanel.FontThickness = 2
                    myPanel.MainColor = Color.Gold
                    myPanel.EnableBorder = False
                    myNumericalFrame1.Indicator.Panels.Add(myPanel)
                Next
                myNumericalFrame1.Indicator.RoundedOff = True
                myNumericalFrame1.Indicator.RoundedValue = 2

                SCALA.FrameCollection.Add(myNumericalFrame1)
                ' The extra one-digit display is built only when param's name contains "Pres". It
                ' becomes FrameCollection(1), which the MAD000 branch of SetValueItemGraph fills
                ' from E25, capped at 9.
                If Not param Is Nothing Then
                    Dim ch_attr As Taldavo.valbezaBConfig.ChannelInfo = param
                    If (ch_attr.name.Contains("Pres")) Then
                        Dim myNumericalFrame3 As New NumericalFrame(New Rectangle(SCALA.Rect.Width - 15, 0, 22, 30))

                        myNumericalFrame3.FrameRenderer.Outline = FrameOutline.DrawBottomLine
                        myNumericalFrame3.FrameRenderer.FrameWidth = 1
                        myNumericalFrame3.BackRenderer.CenterColor = Color.Black
                        myNumericalFrame3.BackRenderer.FillGradientType = GradientType.FromCenter


                        '----CONDICIONAR LOS DIGITOS


                        ''DEFINIR LOS DIGITOS ---DEFINIR EL ENTERO--
                        Dim myPanel As New DigitalPanel7Segment(myNumericalFrame3)

                        myPanel.BackColor = Color.Black
                        myPanel.FontThickness = 2
                        myPanel.MainColor = Color.Orange
                        myPanel.EnableBorder = True
                        myNumericalFrame3.Indicator.Panels.Add(myPanel)
                        myNumericalFrame3.Indicator.RoundedOff = True
                        myNumericalFrame3.Indicator.RoundedValue = 2
                        myNumericalFrame3.Indicator.DisplayValue = 0
                        SCALA.FrameCollection.Add(myNumericalFrame3)
                    End If
                End If



                'NOMBRE
                Dim titulo = New FrameLabel(New Point(5, SCALA.Rect.Height - 40), SCALA)
                ' MAD000 is the only gauge case with a default title; the other gauge cases leave
                ' the title empty when no param is given.
                titulo.LabelText = "Temperatura"
                If Not param Is Nothing Then
                    Dim ch_attr As Taldavo.valbezaBConfig.ChannelInfo = param
                    titulo.LabelText = ch_attr.name
                End If
                titulo.LabelFont = New Font(FontFamily.GenericMonospace, 15, FontStyle.Bold)
                titulo.FontColor = Color.Black
                SCALA.FrameLabelCollection.Add(titulo)

            Case Me.GRH_GAUGE_MAD001

                Dim SCALA As New CircularFrame(New System.Drawing.Point(CInt(Me.BaseUI1.Width / 2 + 130), Me.GRH_NAME_O00), 140)
                Me.BaseUI1.Frame.Add(SCALA)
                SCALA.BackRenderer.CenterColor = Color.White
                SCALA.BackRenderer.EndColor = Color.Black
                SCALA.FrameRenderer.Outline = FrameOutline.DrawBorder
                SCALA.Type = FrameType.SemiCircular

                Dim MyScale As New CircularScaleBar(SCALA)
                MyScale.FillGradientType = GradientType.FromCenter
                MyScale.ScaleBarSize = 2
                MyScale.TickMajor.Height = Me.GRH_NAME_O00
                MyScale.TickMinor.Height = 5
                MyScale.TickMajor.FillColor = Color.White
                MyScale.TickMinor.FillColor = Color.White
                MyScale.MajorTickNumber = 5
                MyScale.StartValue = 0
                MyScale.EndValue = 1
                MyScale.SweepAngle = 180
                MyScale.StartAngle = 0
                MyScale.TickLabel.TextDirection = CircularLabel.Direction.Outside
                MyScale.TickLabel.OffsetFromScale = 20
                MyScale.TickLabel.LabelFont = New Font(Drawing.FontFamily.GenericMonospace, 8, FontStyle.Bold)
                MyScale.TickLabel.FontColor = Color.White
                SCALA.ScaleCollection.Add(MyScale)
                'Rango de Temperatura
                Dim MyRange As New CircularRange(SCALA)
                MyRange.RangePosition = RangeBase.Position.Outside
                MyRange.StartWidth = Me.GRH_NAME_O00
                MyRange.EndWidth = Me.GRH_NAME_O00
                MyRange.StartValue = MyScale.StartValue
                MyRange.EndValue = MyScale.EndValue
                MyRange.FillColor = Color.Red
                MyRange.EndColor = Color.Green
                MyRange.EnableBorder = False
                MyRange.Opaque = 255
                MyScale.Range.Add(MyRange)
                'Puntero
                Dim MyPointer As New CircularMarker(SCALA)
                MyPointer.BasePointer.FillColor = Color.Red
                MyPointer.PointerPosition = CircularMarker.Position.Outside
                MyPointer.BasePointer.Length = 20
                MyPointer.BasePointer.Width = 20
                '  Temperatura
                Dim etiqueta = New FrameLabel(New Point(CInt(SCALA.Rect.Width / 2 - 13), SCALA.Rect.Height - 88), SCALA)
                etiqueta.LabelText = ""
                If Not param Is Nothing Then
                    Dim ch_attr As Taldavo.valbezaBConfig.ChannelInfo = param
                    etiqueta.LabelText = ch_attr.unidad
                End If
                etiqueta.LabelFont = New Font(FontFamily.GenericMonospace, 13, FontStyle.Bold)
                etiqueta.FontColor = Color.White
                SCALA.FrameLabelCollection.Add(etiqueta)
                'Indicador digital
                Dim myNumericalFrame1 As New NumericalFrame(New Rectangle(CInt(SCALA.Rect.Width / 2 - 28), SCALA.Rect.Height - 65, 60, 18))
                myNumericalFrame1.FrameRenderer.Outline = FrameOutline.DrawFrame
                myNumericalFrame1.FrameRenderer.FrameWidth = 1
                myNumericalFrame1.BackRenderer.CenterColor = Color.Black
                myNumericalFrame1.BackRenderer.FillGradientType = GradientType.FromCenter
                ''DEFINIR LOS DIGITOS ---DEFINIR EL ENTERO---
                Dim number_digit As Single = 0
                If MyScale.StartValue < 0 Then
                    number_digit = 1
                End If
                If MyScale.EndValue > 99 Then
                    number_digit += 1
                End If
                If MyScale.EndValue > 999 Then
                    number_digit += 1
                End If
                number_digit += 3
                '----CONDICIONAR LOS DIGITOS
                For i As Integer = 0 To number_digit Step 1
                    Dim myPanel As New DigitalPanel7Segment(myNumericalFrame1)
                    myPanel.BackColor = Color.Black
                    myPanel.FontThickness = 2
                    myPanel.MainColor = Color.Gold
                    myPanel.EnableBorder = False
                    myNumericalFrame1.Indicator.Panels.Add(myPanel)
                Next
                myNumericalFrame1.Indicator.RoundedOff = True
                myNumericalFrame1.Indicator.RoundedValue = 2
                SCALA.FrameCollection.Add(myNumericalFrame1)
                If Not param Is Nothing Then
                    Dim ch_attr As Taldavo.valbezaBConfig.ChannelInfo = param
                    If (ch_attr.name.Contains("Pres")) Then
                        Dim myNumericalFrame3 As New NumericalFrame(New Rectangle(SCALA.Rect.Width - 15, 0, 22, 30))
                        myNumericalFrame3.FrameRenderer.Outline = FrameOutline.DrawBottomLine
                        myNumericalFrame3.FrameRenderer.FrameWidth = 1
                        myNumericalFrame3.BackRenderer.CenterColor = Color.Black
                        myNumericalFrame3.BackRenderer.FillGradientType = GradientType.FromCenter
                        Dim myPanel As New DigitalPanel7Segment(myNumericalFrame3)
                        myPanel.BackColor = Color.Black
                        myPanel.FontThickness = 2
                        myPanel.MainColor = Color.Orange
                        myPanel.EnableBorder = True
                        myNumericalFrame3.Indicator.Panels.Add(myPanel)
                        myNumericalFrame3.Indicator.RoundedOff = True
                        myNumericalFrame3.Indicator.RoundedValue = 2
                        myNumericalFrame3.Indicator.DisplayValue = 0
                        SCALA.FrameCollection.Add(myNumericalFrame3)
                    End If
                End If

                'NOMBRE
                Dim titulo = New FrameLabel(New Point(5, SCALA.Rect.Height - 40), SCALA)
                titulo.LabelText = ""
                If Not param Is Nothing Then
                    Dim ch_attr As Taldavo.valbezaBConfig.ChannelInfo = param
                    titulo.LabelText = ch_attr.name
                End If
                titulo.LabelFont = New Font(FontFamily.GenericMonospace, 15, FontStyle.Bold)
                titulo.FontColor = Color.Black
                SCALA.FrameLabelCollection.Add(titulo)

            Case Me.GRH_GAUGE_MAD002

                ' Second row, left column. This is the only gauge in ShowItemGraph that carries
                ' the "empty"/"full" tick captions.
                Dim PRESION As New CircularFrame(New System.Drawing.Point(CInt(Me.BaseUI1.Width / 2 - 80), 160), 140)
                Me.BaseUI1.Frame.Add(PRESION)
                PRESION.BackRenderer.CenterColor = Color.White
                PRESION.BackRenderer.EndColor = Color.Black
                PRESION.FrameRenderer.Outline = FrameOutline.DrawBorder
                PRESION.Type = FrameType.SemiCircular

                Dim MyScale As New CircularScaleBar(PRESION)
                MyScale.FillGradientType = GradientType.FromCenter
                MyScale.ScaleBarSize = 2
                MyScale.TickMajor.Height = Me.GRH_NAME_O00
                MyScale.TickMinor.Height = 5
                MyScale.TickMajor.FillColor = Color.Black
                MyScale.TickMinor.FillColor = Color.Black
                MyScale.MajorTickNumber = 5
                MyScale.StartValue = 0
                MyScale.EndValue = 1
                MyScale.SweepAngle = 180
                MyScale.StartAngle = 0
                MyScale.CustomLabel = {"empty", "", "", "", "full"}
                MyScale.TickLabel.TextDirection = CircularLabel.Direction.Outside
                MyScale.TickLabel.OffsetFromScale = 20
                MyScale.TickLabel.LabelFont = New Font(Drawing.FontFamily.GenericMonospace, 8, FontStyle.Bold)
                MyScale.TickLabel.FontColor = Color.White
                PRESION.ScaleCollection.Add(MyScale)
                'Rango de Presion
                Dim MyRange As New CircularRange(PRESION)
                MyRange.RangePosition = RangeBase.Position.Outside
                MyRange.StartWidth = Me.GRH_NAME_O00
                MyRange.EndWidth = Me.GRH_NAME_O00
                MyRange.StartValue = MyScale.StartValue
                MyRange.EndValue = MyScale.EndValue
                MyRange.FillColor = Color.Red
                MyRange.EndColor = Color.Green
                MyRange.EnableBorder = False
                MyRange.Opaque = 255
                MyScale.Range.Add(MyRange)
                'Puntero
                Dim MyPointer As New CircularMarker(PRESION)
                MyPointer.BasePointer.FillColor = Color.Red
                MyPointer.PointerPosition = CircularMarker.Position.Outside
                MyPointer.BasePointer.Length = 20
                MyPointer.BasePointer.Width = 20
                ''Porcentaje

                Dim indi_graph = New FrameLabel(New Point(CInt(PRESION.Rect.Width / 2 - 13), PRESION.Rect.Height - 88), PRESION)
                indi_graph.LabelText = ""
                If Not param Is Nothing Then
                    Dim ch_attr As Taldavo.valbezaBConfig.ChannelInfo = param
                    indi_graph.LabelText = ch_attr.unidad
                End If

                indi_graph.LabelFont = New Font(FontFamily.GenericMonospace, 13, FontStyle.Bold)
                indi_graph.FontColor = Color.White
                PRESION.FrameLabelCollection.Add(indi_graph)
                'Indicador digital
                Dim myNumericalFrame1 As New NumericalFrame(New Rectangle(CInt(PRESION.Rect.Width / 2 - 28), PRESION.Rect.Height - 65, 60, 18))
                myNumericalFrame1.FrameRenderer.Outline = FrameOutline.DrawFrame
                myNumericalFrame1.FrameRenderer.FrameWidth = 1
                myNumericalFrame1.BackRenderer.CenterColor = Color.Black
                myNumericalFrame1.BackRenderer.FillGradientType = GradientType.FromCenter
                ''DEFINIR LOS DIGITOS ---DEFINIR EL ENTERO---
                Dim number_digit As Single = 0
                If MyScale.StartValue < 0 Then
                    number_digit = 1
                End If
                If MyScale.EndValue > 99 Then
                    number_digit += 1
                End If
                If MyScale.EndValue > 999 Then
                    number_digit += 1
                End If
                number_digit += 3
                '----CONDICIONAR LOS DIGITOS
                For i As Integer = 0 To number_digit Step 1
                    Dim myPanel As New DigitalPanel7Segment(myNumericalFrame1)
                    myPanel.BackColor = Color.Black
                    myPanel.FontThickness = 2
                    myPanel.MainColor = Color.Gold
                    myPanel.EnableBorder = False
                    myNumericalFrame1.Indicator.Panels.Add(myPanel)
                Next

                myNumericalFrame1.Indicator.RoundedOff = True
                myNumericalFrame1.Indicator.RoundedValue = 2
                PRESION.FrameCollection.Add(myNumericalFrame1)
                If Not param Is Nothing Then
                    Dim ch_attr As Taldavo.valbezaBConfig.ChannelInfo = param
                    If (ch_attr.name.Contains("Pres")) Then
                        Dim myNumericalFrame3 As New NumericalFrame(New Rectangle(PRESION.Rect.Width - 15, 0, 22, 30))
                        myNumericalFrame3.FrameRenderer.Outline = FrameOutline.DrawBottomLine
                        myNumericalFrame3.FrameRenderer.FrameWidth = 1
                        myNumericalFrame3.BackRenderer.CenterColor = Color.Black
                        myNumericalFrame3.BackRenderer.FillGradientType = GradientType.FromCenter
                        Dim myPanel As New DigitalPanel7Segment(myNumericalFrame3)
                        myPanel.BackColor = Color.Black
                        myPanel.FontThickness = 2
                        myPanel.MainColor = Color.Orange
                        myPanel.EnableBorder = True
                        myNumericalFrame3.Indicator.Panels.Add(myPanel)
                        myNumericalFrame3.Indicator.RoundedOff = True
                        myNumericalFrame3.Indicator.RoundedValue = 2
                        myNumericalFrame3.Indicator.DisplayValue = 0
                        PRESION.FrameCollection.Add(myNumericalFrame3)
                    End If
                End If

                'NOMBRE
                Dim titulo = New FrameLabel(New Point(5, PRESION.Rect.Height - 40), PRESION)
                titulo.LabelText = ""
                If Not param Is Nothing Then
                    Dim ch_attr As Taldavo.valbezaBConfig.ChannelInfo = param
                    titulo.LabelText = ch_attr.name
                End If
                titulo.LabelFont = New Font(FontFamily.GenericMonospace, 15, FontStyle.Bold)
                titulo.FontColor = Color.Black
                PRESION.FrameLabelCollection.Add(titulo)
            Case Me.GRH_GAUGE_MAD003

                ' Second row, right column; besides the unit label, this gauge also gets a fixed
                ' "TEMP" caption.
                Dim PRESION As New CircularFrame(New System.Drawing.Point(CInt(Me.BaseUI1.Width / 2 + 130), 160), 140)
                Me.BaseUI1.Frame.Add(PRESION)
                PRESION.BackRenderer.CenterColor = Color.White
                PRESION.BackRenderer.EndColor = Color.Black
                PRESION.FrameRenderer.Outline = FrameOutline.DrawBorder
                PRESION.Type = FrameType.SemiCircular

                Dim MyScale As New CircularScaleBar(PRESION)
                MyScale.FillGradientType = GradientType.FromCenter
                MyScale.ScaleBarSize = 2
                MyScale.TickMajor.Height = Me.GRH_NAME_O00
                MyScale.TickMinor.Height = 5
                MyScale.TickMajor.FillColor = Color.White
                MyScale.TickMinor.FillColor = Color.White
                MyScale.MajorTickNumber = 5
                MyScale.StartValue = 0
                MyScale.EndValue = 1
                MyScale.SweepAngle = 180
                MyScale.StartAngle = 0
                MyScale.TickLabel.TextDirection = CircularLabel.Direction.Outside
                MyScale.TickLabel.OffsetFromScale = 20
                MyScale.TickLabel.LabelFont = New Font(Drawing.FontFamily.GenericMonospace, 8, FontStyle.Bold)
                MyScale.TickLabel.FontColor = Color.White
                PRESION.ScaleCollection.Add(MyScale)
                'Rango de Presion
                Dim MyRange As New CircularRange(PRESION)
                MyRange.RangePosition = RangeBase.Position.Outside
                MyRange.StartWidth = Me.GRH_NAME_O00
                MyRange.EndWidth = Me.GRH_NAME_O00
                MyRange.StartValue = MyScale.StartValue
                MyRange.EndValue = MyScale.EndValue
                MyRange.FillColor = Color.Red
                MyRange.EndColor = Color.Green
                MyRange.EnableBorder = False
                MyRange.Opaque = 255
                MyScale.Range.Add(MyRange)
                'Puntero
                Dim MyPointer As New CircularMarker(PRESION)
                MyPointer.BasePointer.FillColor = Color.Red
                MyPointer.PointerPosition = CircularMarker.Position.Outside
                MyPointer.BasePointer.Length = 20
                MyPointer.BasePointer.Width = 20
                ''Presion
                Dim indi_graph = New FrameLabel(New Point(CInt(PRESION.Rect.Width / 2 - 13), PRESION.Rect.Height - 88), PRESION)
                indi_graph.LabelText = ""
                If Not param Is Nothing Then
                    Dim ch_attr As Taldavo.valbezaBConfig.ChannelInfo = param
                    indi_graph.LabelText = ch_attr.unidad
                End If
                indi_graph.LabelFont = New Font(FontFamily.GenericMonospace, 13, FontStyle.Bold)
                indi_graph.FontColor = Color.White
                PRESION.FrameLabelCollection.Add(indi_graph)
                'Indicador digital
                Dim myNumericalFrame1 As New NumericalFrame(New Rectangle(CInt(PRESION.Rect.Width / 2 - 28), PRESION.Rect.Height - 65, 60, 18))
                myNumericalFrame1.FrameRenderer.Outline = FrameOutline.DrawFrame
                myNumericalFrame1.FrameRenderer.FrameWidth = 1
                myNumericalFrame1.BackRenderer.CenterColor = Color.Black
                myNumericalFrame1.BackRenderer.FillGradientType = GradientType.FromCenter
                ''DEFINIR LOS DIGITOS ---DEFINIR EL ENTERO---
                Dim number_digit As Single = 0
                If MyScale.StartValue < 0 Then
                    number_digit = 1
                End If
                If MyScale.EndValue > 99 Then
                    number_digit += 1
                End If
                If MyScale.EndValue > 999 Then
                    number_digit += 1
                End If
                number_digit += 3
                '----CONDICIONAR LOS DIGITOS
                For i As Integer = 0 To number_digit Step 1
                    Dim myPanel As New DigitalPanel7Segment(myNumericalFrame1)
                    myPanel.BackColor = Color.Black
                    myPanel.FontThickness = 2
                    myPanel.MainColor = Color.Gold
                    myPanel.EnableBorder = False
                    myNumericalFrame1.Indicator.Panels.Add(myPanel)
                Next
                myNumericalFrame1.Indicator.RoundedOff = True
                myNumericalFrame1.Indicator.RoundedValue = 2
                PRESION.FrameCollection.Add(myNumericalFrame1)
                If Not param Is Nothing Then
                    Dim ch_attr As Taldavo.valbezaBConfig.ChannelInfo = param
                    If (ch_attr.name.Contains("Pres")) Then
                        Dim myNumericalFrame3 As New NumericalFrame(New Rectangle(PRESION.Rect.Width - 15, 0, 22, 30))
                        myNumericalFrame3.FrameRenderer.Outline = FrameOutline.DrawBottomLine
                        myNumericalFrame3.FrameRenderer.FrameWidth = 1
                        myNumericalFrame3.BackRenderer.CenterColor = Color.Black
                        myNumericalFrame3.BackRenderer.FillGradientType = GradientType.FromCenter
                        Dim myPanel As New DigitalPanel7Segment(myNumericalFrame3)
                        myPanel.BackColor = Color.Black
                        myPanel.FontThickness = 2
                        myPanel.MainColor = Color.Orange
                        myPanel.EnableBorder = True
                        myNumericalFrame3.Indicator.Panels.Add(myPanel)
                        myNumericalFrame3.Indicator.RoundedOff = True
                        myNumericalFrame3.Indicator.RoundedValue = 2
                        myNumericalFrame3.Indicator.DisplayValue = 0
                        PRESION.FrameCollection.Add(myNumericalFrame3)
                    End If
                End If
                'NOMBRE
                Dim titulo = New FrameLabel(New Point(5, PRESION.Rect.Height - 40), PRESION)
                titulo.LabelText = ""
                If Not param Is Nothing Then
                    Dim ch_attr As Taldavo.valbezaBConfig.ChannelInfo = param
                    titulo.LabelText = ch_attr.name
                End If
                titulo.LabelFont = New Font(FontFamily.GenericMonospace, 15, FontStyle.Bold)
                titulo.FontColor = Color.Black
                PRESION.FrameLabelCollection.Add(titulo)
                ' The red "TEMP" caption is drawn at Height - 85, three pixels below the unit
                ' label at Height - 88, and both are centred horizontally.
                Dim etiqueta_temp = New FrameLabel(New Point(CInt(PRESION.Rect.Width / 2 - 20), PRESION.Rect.Height - 85), PRESION)
                etiqueta_temp.LabelText = "TEMP"
                etiqueta_temp.LabelFont = New Font(FontFamily.GenericMonospace, 15, FontStyle.Bold)
                etiqueta_temp.FontColor = Color.Red
                PRESION.FrameLabelCollection.Add(etiqueta_temp)
            Case Me.GRH_GAUGE_MAD004

                ' Third row, right column; its tick heights keep the library defaults because they
                ' are not set here.
                Dim SCALA As New CircularFrame(New System.Drawing.Point(CInt(Me.BaseUI1.Width / 2 + 130), 320), 140)
                Me.BaseUI1.Frame.Add(SCALA)
                SCALA.BackRenderer.CenterColor = Color.White
                SCALA.BackRenderer.EndColor = Color.Black
                SCALA.FrameRenderer.Outline = FrameOutline.DrawBorder
                SCALA.Type = FrameType.SemiCircular

                Dim MyScale As New CircularScaleBar(SCALA)
                MyScale.FillGradientType = GradientType.FromCenter
                MyScale.ScaleBarSize = 2
                MyScale.TickMajor.FillColor = Color.White
                MyScale.TickMinor.FillColor = Color.White
                MyScale.MajorTickNumber = 5
                MyScale.StartValue = 0
                MyScale.EndValue = 1
                MyScale.SweepAngle = 180
                MyScale.StartAngle = 0
                MyScale.TickLabel.TextDirection = CircularLabel.Direction.Outside
                MyScale.TickLabel.OffsetFromScale = 20
                MyScale.TickLabel.LabelFont = New Font(Drawing.FontFamily.GenericMonospace, 8, FontStyle.Bold)
                MyScale.TickLabel.FontColor = Color.White
                SCALA.ScaleCollection.Add(MyScale)
                Dim MyRange As New CircularRange(SCALA)
                MyRange.RangePosition = RangeBase.Position.Outside
                MyRange.StartWidth = Me.GRH_NAME_O00
                MyRange.EndWidth = Me.GRH_NAME_O00
                MyRange.StartValue = MyScale.StartValue
                MyRange.EndValue = MyScale.EndValue
                MyRange.FillColor = Color.Red
                MyRange.EndColor = Color.Green
                MyRange.EnableBorder = False
                MyRange.Opaque = 255
                MyScale.Range.Add(MyRange)
                'Puntero
                Dim MyPointer As New CircularMarker(SCALA)
                MyPointer.BasePointer.FillColor = Color.Red
                MyPointer.PointerPosition = CircularMarker.Position.Outside
                MyPointer.BasePointer.Length = 20
                MyPointer.BasePointer.Width = 20
                Dim indi_graph = New FrameLabel(New Point(CInt(SCALA.Rect.Width / 2 - 13), SCALA.Rect.Height - 88), SCALA)
                indi_graph.LabelText = ""
                If Not param Is Nothing Then
                    Dim ch_attr As Taldavo.valbezaBConfig.ChannelInfo = param
                    indi_graph.LabelText = ch_attr.unidad
                End If
                indi_graph.LabelFont = New Font(FontFamily.GenericMonospace, 13, FontStyle.Bold)
                indi_graph.FontColor = Color.White
                SCALA.FrameLabelCollection.Add(indi_graph)
                'Indicador digital
                Dim myNumericalFrame1 As New NumericalFrame(New Rectangle(CInt(SCALA.Rect.Width / 2 - 33), SCALA.Rect.Height - 80, 70, 20))
                myNumericalFrame1.FrameRenderer.Outline = FrameOutline.DrawFrame
                myNumericalFrame1.FrameRenderer.FrameWidth = 1
                myNumericalFrame1.BackRenderer.CenterColor = Color.Black
                myNumericalFrame1.BackRenderer.FillGradientType = GradientType.FromCenter
                ''DEFINIR LOS DIGITOS ---DEFINIR EL ENTERO---
                Dim number_digit As Single = 0
                If MyScale.StartValue < 0 Then
                    number_digit = 1
                End If
                If MyScale.EndValue > 99 Then
                    number_digit += 1
                End If
                If MyScale.EndValue > 999 Then
                    number_digit += 1
                End If
                number_digit += 3
                '----CONDICIONAR LOS DIGITOS
                For i As Integer = 0 To number_digit Step 1
                    Dim myPanel As New DigitalPanel7Segment(myNumericalFrame1)
                    myPanel.BackColor = Color.Black
                    myPanel.FontThickness = 2
                    myPanel.MainColor = Color.Gold
                    myPanel.EnableBorder = False
                    myNumericalFrame1.Indicator.Panels.Add(myPanel)
                Next
                myNumericalFrame1.Indicator.RoundedOff = True
                myNumericalFrame1.Indicator.RoundedValue = 2
                SCALA.FrameCollection.Add(myNumericalFrame1)
                If Not param Is Nothing Then
                    Dim ch_attr As Taldavo.valbezaBConfig.ChannelInfo = param
                    If (ch_attr.name.Contains("Pres")) Then
                        Dim myNumericalFrame3 As New NumericalFrame(New Rectangle(SCALA.Rect.Width - 15, 0, 22, 30))
                        myNumericalFrame3.FrameRenderer.Outline = FrameOutline.DrawBottomLine
                        myNumericalFrame3.FrameRenderer.FrameWidth = 1
                        myNumericalFrame3.BackRenderer.CenterColor = Color.Black
                        myNumericalFrame3.BackRenderer.FillGradientType = GradientType.FromCenter
                        Dim myPanel As New DigitalPanel7Segment(myNumericalFrame3)
                        myPanel.BackColor = Color.Black
                        myPanel.FontThickness = 2
                        myPanel.MainColor = Color.Orange
                        myPanel.EnableBorder = True
                        myNumericalFrame3.Indicator.Panels.Add(myPanel)
                        myNumericalFrame3.Indicator.RoundedOff = True
                        myNumericalFrame3.Indicator.RoundedValue = 2
                        myNumericalFrame3.Indicator.DisplayValue = 0
                        SCALA.FrameCollection.Add(myNumericalFrame3)
                    End If
                End If
                'NOMBRE
                Dim titulo = New FrameLabel(New Point(5, SCALA.Rect.Height - 45), SCALA)
                titulo.LabelText = ""
                If Not param Is Nothing Then
                    Dim ch_attr As Taldavo.valbezaBConfig.ChannelInfo = param
                    titulo.LabelText = ch_attr.name
                End If
                titulo.LabelFont = New Font(FontFamily.GenericMonospace, 15, FontStyle.Bold)
                titulo.FontColor = Color.Black
                SCALA.FrameLabelCollection.Add(titulo)
            Case Me.GRH_LED_OVER_REVS

                ' A 45 px LED at BaseUI1's top-left corner. It starts with the off image, which
                ' SetValueItemGraph swaps once S00 exceeds 150.
                Dim LEDENTRADA1 As New HorizontalFrame(New Rectangle(0, 0, 45, 45))
                Me.BaseUI1.Frame.Add(LEDENTRADA1)
                LEDENTRADA1.FrameRenderer.FrameWidth = 0
                LEDENTRADA1.FrameRenderer.Outline = 0
                LEDENTRADA1.BackImage = My.Resources.red_led_off_th

            Case Me.GRH_LED_L00

                ' The four I/O LEDs share x = BaseUI1.Location.X + 220 and stack up from the
                ' bottom at Height - 125, - 95, - 65 and - 35. Their name frames use the same rows
                ' at x + 260. BaseUI1's position in its parent is added to coordinates that are
                ' drawn inside BaseUI1.
                Dim LEDSALIDA1 As New HorizontalFrame(New Rectangle(Me.BaseUI1.Location.X + 220, Me.BaseUI1.Location.Y + Me.BaseUI1.Height - 125, 25, 25))
                Me.BaseUI1.Frame.Add(LEDSALIDA1)
                LEDSALIDA1.FrameRenderer.FrameWidth = 0
                LEDSALIDA1.FrameRenderer.Outline = 0
                LEDSALIDA1.BackImage = My.Resources.botblack

            Case Me.GRH_LED_L01
                Dim LEDENTRADA2 As New HorizontalFrame(New Rectangle(Me.BaseUI1.Location.X + 220, Me.BaseUI1.Location.Y + Me.BaseUI1.Height - 95, 25, 25))
                Me.BaseUI1.Frame.Add(LEDENTRADA2)
                LEDENTRADA2.FrameRenderer.FrameWidth = 0
                LEDENTRADA2.FrameRenderer.Outline = 0
                LEDENTRADA2.BackImage = My.Resources.botblack

            Case Me.GRH_LED_O00

                Dim LEDSALIDA As New HorizontalFrame(New Rectangle(Me.BaseUI1.Location.X + 220, Me.BaseUI1.Location.Y + Me.BaseUI1.Height - 65, 25, 25))
                Me.BaseUI1.Frame.Add(LEDSALIDA)
                LEDSALIDA.FrameRenderer.FrameWidth = 0
                LEDSALIDA.FrameRenderer.Outline = 0
                LEDSALIDA.BackImage = My.Resources.botblack

            Case Me.GRH_LED_O01

                Dim NAME_LEDSALIDA As New HorizontalFrame(New Rectangle(Me.BaseUI1.Location.X + 220, Me.BaseUI1.Location.Y + Me.BaseUI1.Height - 35, 25, 25))
                Me.BaseUI1.Frame.Add(NAME_LEDSALIDA)
                NAME_LEDSALIDA.FrameRenderer.FrameWidth = 0
                NAME_LEDSALIDA.FrameRenderer.Outline = 0
                NAME_LEDSALIDA.BackImage = My.Resources.botblack

            Case Me.GRH_NAME_L00
                Dim LEDENTRADA As New HorizontalFrame(New Rectangle(Me.BaseUI1.Location.X + 260, Me.BaseUI1.Location.Y + Me.BaseUI1.Height - 125, 25, 25))

                Me.BaseUI1.Frame.Add(LEDENTRADA)
                LEDENTRADA.FrameRenderer.Outline = 0

                ' The label's y is half the frame's Rect height minus 10. With the 25 px height
                ' given, that is CInt(2.5) = 2, because CInt rounds ties to even.
                Dim titulo As FrameLabel = New FrameLabel(New System.Drawing.Point(0, CInt(LEDENTRADA.Rect.Height / 2 - 10)), LEDENTRADA)
                LEDENTRADA.FrameLabelCollection.Add(titulo)
                titulo.LabelText = ""
                titulo.LabelFont = New Font(FontFamily.GenericSansSerif, 15, FontStyle.Bold)

            Case Me.GRH_NAME_L01
                Dim LEDENTRADA As New HorizontalFrame(New Rectangle(Me.BaseUI1.Location.X + 260, Me.BaseUI1.Location.Y + Me.BaseUI1.Height - 95, 25, 25))

                Me.BaseUI1.Frame.Add(LEDENTRADA)
                LEDENTRADA.FrameRenderer.Outline = 0

                Dim titulo As FrameLabel = New FrameLabel(New System.Drawing.Point(0, CInt(LEDENTRADA.Rect.Height / 2 - 10)), LEDENTRADA)
                LEDENTRADA.FrameLabelCollection.Add(titulo)
                titulo.LabelText = ""
                titulo.LabelFont = New Font(FontFamily.GenericSansSerif, 15, FontStyle.Bold)

            Case Me.GRH_NAME_O00
                Dim LEDENTRADA As New HorizontalFrame(New Rectangle(Me.BaseUI1.Location.X + 260, Me.BaseUI1.Location.Y + Me.BaseUI1.Height - 65, 25, 25))

                Me.BaseUI1.Frame.Add(LEDENTRADA)
                LEDENTRADA.FrameRenderer.Outline = 0

                Dim titulo As FrameLabel = New FrameLabel(New System.Drawing.Point(0, CInt(LEDENTRADA.Rect.Height / 2 - 10)), LEDENTRADA)
                LEDENTRADA.FrameLabelCollection.Add(titulo)
                titulo.LabelText = ""
                titulo.LabelFont = New Font(FontFamily.GenericSansSerif, 15, FontStyle.Bold)

            Case Me.GRH_NAME_O01
                Dim LEDENTRADA As New HorizontalFrame(New Rectangle(Me.BaseUI1.Location.X + 260, Me.BaseUI1.Location.Y + Me.BaseUI1.Height - 35, 25, 25))

                Me.BaseUI1.Frame.Add(LEDENTRADA)
                LEDENTRADA.FrameRenderer.Outline = 0

                Dim titulo As FrameLabel = New FrameLabel(New System.Drawing.Point(0, CInt(LEDENTRADA.Rect.Height / 2 - 10)), LEDENTRADA)
                LEDENTRADA.FrameLabelCollection.Add(titulo)
                titulo.LabelText = ""
                titulo.LabelFont = New Font(FontFamily.GenericSansSerif, 15, FontStyle.Bold)


            Case Me.GRH_LED_ALARMA_MUY_GRAVE
                ' The alarm LEDs sit at x 10 (the value of GRH_NAME_O00) on the same bottom rows
                ' as the I/O LEDs: MUY_GRAVE at Height - 125, GRAVE at - 95 and LEVE at - 65.
                ' Their name frames sit at x 50 on matching rows.
                Dim LEDSALIDA As New HorizontalFrame(New Rectangle(Me.GRH_NAME_O00, Me.BaseUI1.Location.Y + Me.BaseUI1.Height - 125, 25, 25))
                Me.BaseUI1.Frame.Add(LEDSALIDA)
                LEDSALIDA.FrameRenderer.FrameWidth = 0
                LEDSALIDA.FrameRenderer.Outline = 0
                LEDSALIDA.BackImage = My.Resources.botblack
            Case Me.GRH_LED_ALARMA_GRAVE

                Dim LEDSALIDA2 As New HorizontalFrame(New Rectangle(Me.GRH_NAME_O00, Me.BaseUI1.Location.Y + Me.BaseUI1.Height - 95, 25, 25))
                Me.BaseUI1.Frame.Add(LEDSALIDA2)
                LEDSALIDA2.FrameRenderer.FrameWidth = 0
                LEDSALIDA2.FrameRenderer.Outline = 0
                LEDSALIDA2.BackImage = My.Resources.botblack

            Case Me.GRH_LED_ALARMA_LEVE

                Dim LEDSALIDA3 As New HorizontalFrame(New Rectangle(Me.GRH_NAME_O00, Me.BaseUI1.Location.Y + Me.BaseUI1.Height - 65, 25, 25))
                Me.BaseUI1.Frame.Add(LEDSALIDA3)
                LEDSALIDA3.FrameRenderer.FrameWidth = 0
                LEDSALIDA3.FrameRenderer.Outline = 0
                LEDSALIDA3.BackImage = My.Resources.botblack

            Case Me.GRH_NAME_ALARMA_MUY_GRAVE

                ' This empty label is filled later through SetValueItemGraph, which writes a
                ' String into FrameLabelCollection(0).
                Dim LEDSALIDA3 As New HorizontalFrame(New Rectangle(50, Me.BaseUI1.Location.Y + Me.BaseUI1.Height - 125, 25, 25))
                Me.BaseUI1.Frame.Add(LEDSALIDA3)

                LEDSALIDA3.FrameRenderer.Outline = 0

                Dim titulo = New FrameLabel(New System.Drawing.Point(0, CInt(LEDSALIDA3.Rect.Height / 2 - 10)), LEDSALIDA3)
                LEDSALIDA3.FrameLabelCollection.Add(titulo)
                titulo.LabelText = ""
                titulo.LabelFont = New Font(FontFamily.GenericSansSerif, 15, FontStyle.Bold)

            Case Me.GRH_NAME_ALARMA_GRAVE

                Dim LEDSALIDA4 As New HorizontalFrame(New Rectangle(50, Me.BaseUI1.Location.Y + Me.BaseUI1.Height - 95, 25, 25))
                Me.BaseUI1.Frame.Add(LEDSALIDA4)
                LEDSALIDA4.FrameRenderer.Outline = 0

                Dim titulo = New FrameLabel(New System.Drawing.Point(0, CInt(LEDSALIDA4.Rect.Height / 2 - 10)), LEDSALIDA4)
                LEDSALIDA4.FrameLabelCollection.Add(titulo)
                titulo.LabelText = ""
                titulo.LabelFont = New Font(FontFamily.GenericSansSerif, 15, FontStyle.Bold)
            Case Me.GRH_NAME_ALARMA_LEVE

                Dim LEDSALIDA5 As New HorizontalFrame(New Rectangle(50, Me.BaseUI1.Location.Y + Me.BaseUI1.Height - 65, 25, 25))
                Me.BaseUI1.Frame.Add(LEDSALIDA5)
                LEDSALIDA5.FrameRenderer.Outline = 0

                Dim titulo = New FrameLabel(New System.Drawing.Point(0, CInt(LEDSALIDA5.Rect.Height / 2 - 10)), LEDSALIDA5)
                LEDSALIDA5.FrameLabelCollection.Add(titulo)
                titulo.LabelText = ""
                titulo.LabelFont = New Font(FontFamily.GenericSansSerif, 15, FontStyle.Bold)
            Case Me.GRH_NAME_ALARMAS
                ' These zero-size frames carry only a heading label. "ALARMAS" and "SALIDAS" sit
                ' one row above their LED columns, at Height - 140.
                Dim ALARMA As New HorizontalFrame(New Rectangle(50, Me.BaseUI1.Location.Y + Me.BaseUI1.Height - 140, 0, 0))
                Me.BaseUI1.Frame.Add(ALARMA)

                ALARMA.FrameRenderer.Outline = 0

                ' With a 0 px frame height, the label's y works out to CInt(0 / 2 - 10) = -10,
                ' which lifts the heading above the frame's origin.
                Dim titulo = New FrameLabel(New System.Drawing.Point(0, CInt(ALARMA.Rect.Height / 2 - 10)), ALARMA)
                ALARMA.FrameLabelCollection.Add(titulo)
                titulo.LabelText = "ALARMAS"
                titulo.LabelFont = New Font(FontFamily.GenericSansSerif, 16, FontStyle.Bold Or FontStyle.Underline)

            Case Me.GRH_NAME_OUTPUTS

                Dim SALIDAS As New HorizontalFrame(New Rectangle(Me.BaseUI1.Location.X + 260, Me.BaseUI1.Location.Y + Me.BaseUI1.Height - 140, 0, 0))
                Me.BaseUI1.Frame.Add(SALIDAS)

                SALIDAS.FrameRenderer.Outline = 0

                Dim titulo3 As FrameLabel = New FrameLabel(New System.Drawing.Point(0, CInt(SALIDAS.Rect.Height / 2 - 10)), SALIDAS)

                SALIDAS.FrameLabelCollection.Add(titulo3)
                titulo3.LabelText = "SALIDAS"
                titulo3.LabelFont = New Font(FontFamily.GenericSansSerif, 16, FontStyle.Bold Or FontStyle.Underline)


        End Select

    End Sub

    ''' <summary>
    ''' Redraws BaseUI1 once the user finishes resizing; BaseUI2 is not refreshed here.
    ''' </summary>
    Private Sub frmDashboard_ResizeEnd(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        Me.BaseUI1.Refresh()
    End Sub

    ''' <summary>
    ''' Toggles lstDisp and gives its width to BaseUI2 or takes it back, so two toggles cancel out.
    ''' A 200 px list that is hidden widens BaseUI2 by 200, and showing it again narrows BaseUI2 by
    ''' 200. The button caption names the next action.
    ''' </summary>
    Private Sub btnLista_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLista.Click

        If (Me.lstDisp.Visible) Then

            Me.btnLista.Text = "Mostrar Lista"
            Me.lstDisp.Visible = False
            Me.BaseUI2.Width += Me.lstDisp.Width
        Else
            Me.btnLista.Text = "Ocultar Lista"
            Me.lstDisp.Visible = True
            Me.BaseUI2.Width -= Me.lstDisp.Width
        End If
        Me.BaseUI2.Refresh()

    End Sub

    ''' <summary>
    ''' These flags are set from the Tag bits in Load, replaced by the two button handlers, and
    ''' passed to VectorXML when the form closes.
    ''' </summary>
    Public Anclar As Boolean, Favori As Boolean
End Class
