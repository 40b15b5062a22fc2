' Stands in for NextUI's components (the gauge library NextUI is not served): the scale of a dial with
' its ticks, labels, coloured ranges and needle, and the seven-segment panels of a digital display,
' painted plainly. Written from what frmDashboard calls.
' Angles are in degrees, 0 at the left of the dial (9 o'clock) and growing clockwise, so StartAngle 0
' with SweepAngle 180 is the upper half.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Globalization
Imports System.Windows.Forms
Imports NextUI.Frame
Imports NextUI.Renderer

Namespace NextUI.Component

    ''' <summary>
    ''' The value range of a scale.
    ''' </summary>
    Public MustInherit Class ScaleBase

        Protected ReadOnly _frame As FrameBase

        Protected Sub New(ByVal frame As FrameBase)
            _frame = frame
        End Sub

        Public Property StartValue As Single = 0
        Public Property EndValue As Single = 100

        ''' <summary>Where valor lies between StartValue (0) and EndValue (1), kept within the scale.</summary>
        Friend Function Fraccion(ByVal valor As Single) As Single
            If Me.EndValue = Me.StartValue Then Return 0
            Return Math.Max(0.0F, Math.Min(1.0F, (valor - Me.StartValue) / (Me.EndValue - Me.StartValue)))
        End Function
    End Class

    ''' <summary>
    ''' The scale of a dial: a bar on an arc with ticks, their labels, ranges and pointers.
    ''' </summary>
    Public Class CircularScaleBar
        Inherits ScaleBase

        Private ReadOnly _rangos As FrameItemCollection(Of CircularRange)
        Private ReadOnly _punteros As FrameItemCollection(Of CircularPointer)

        Public Sub New(ByVal frame As CircularFrame)
            MyBase.New(frame)
            _rangos = New FrameItemCollection(Of CircularRange)(frame)
            _punteros = New FrameItemCollection(Of CircularPointer)(frame)
            Me.TickMajor = New TickBase(10, 2)
            Me.TickMinor = New TickBase(5, 1)
            Me.TickLabel = New CircularLabel()
        End Sub

        Public Property StartAngle As Single = 0
        Public Property SweepAngle As Single = 180
        Public Property ScaleBarSize As Integer = 2
        Public Property FillColor As Color = Color.Black
        ''' <summary>Kept; the plain bar is drawn in FillColor alone.</summary>
        Public Property FillGradientType As RendererGradient.GradientType = RendererGradient.GradientType.None
        Public Property MajorTickNumber As Integer = 5
        ''' <summary>Minor ticks between two major ticks.</summary>
        Public Property MinorTickNumber As Integer = 0
        ''' <summary>Texts for the major ticks in order; without them the tick values are shown.</summary>
        Public Property CustomLabel As String()
        Public Property TickMajor As TickBase
        Public Property TickMinor As TickBase
        Public Property TickLabel As CircularLabel

        Public ReadOnly Property Range As FrameItemCollection(Of CircularRange)
            Get
                Return _rangos
            End Get
        End Property

        Public ReadOnly Property Pointer As FrameItemCollection(Of CircularPointer)
            Get
                Return _punteros
            End Get
        End Property

        Friend Shared Function Centro(ByVal r As Rectangle) As PointF
            Return New PointF(r.Left + r.Width / 2.0F, r.Top + r.Height / 2.0F)
        End Function

        ''' <summary>The radius of the scale bar: a little over half the dial's radius.</summary>
        Friend Shared Function Radio(ByVal r As Rectangle) As Single
            Return r.Width * 0.275F
        End Function

        ''' <summary>The angle of valor in GDI+ degrees (0 at 3 o'clock, clockwise).</summary>
        Friend Function Angulo(ByVal valor As Single) As Single
            Return 180 + Me.StartAngle + Me.Fraccion(valor) * Me.SweepAngle
        End Function

        Friend Shared Function Punto(ByVal c As PointF, ByVal radio As Single, ByVal angulo As Single) As PointF
            Dim a As Double = angulo * Math.PI / 180
            Return New PointF(CSng(c.X + radio * Math.Cos(a)), CSng(c.Y + radio * Math.Sin(a)))
        End Function

        Friend Sub Pintar(ByVal g As Graphics, ByVal r As Rectangle)
            Dim c As PointF = Centro(r)
            Dim radio As Single = CircularScaleBar.Radio(r)
            For Each rango In _rangos
                rango.Pintar(g, Me, c, radio)
            Next
            If Me.ScaleBarSize > 0 And Me.SweepAngle <> 0 Then
                Using lapiz As New Pen(Me.FillColor, Me.ScaleBarSize)
                    g.DrawArc(lapiz, c.X - radio, c.Y - radio, 2 * radio, 2 * radio, 180 + Me.StartAngle, Me.SweepAngle)
                End Using
            End If
            Dim n As Integer = Me.MajorTickNumber
            If n < 1 Then Exit Sub
            Dim paso As Single = If(n > 1, (Me.EndValue - Me.StartValue) / (n - 1), 0)
            For i As Integer = 0 To n - 1
                Dim valor As Single = Me.StartValue + i * paso
                Me.TickMajor.Pintar(g, c, radio, Me.Angulo(valor))
                If i < n - 1 Then
                    For j As Integer = 1 To Me.MinorTickNumber
                        Me.TickMinor.Pintar(g, c, radio, Me.Angulo(valor + j * paso / (Me.MinorTickNumber + 1)))
                    Next
                End If
                Dim texto As String
                If Me.CustomLabel IsNot Nothing AndAlso i < Me.CustomLabel.Length Then
                    texto = Me.CustomLabel(i)
                Else
                    texto = valor.ToString("0.##")
                End If
                Me.TickLabel.Pintar(g, c, radio, Me.Angulo(valor), texto)
            Next
        End Sub

        Friend Sub PintarPunteros(ByVal g As Graphics, ByVal r As Rectangle)
            For Each p In _punteros
                p.Pintar(g, Me, Centro(r), r.Width)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' The major or minor ticks of a scale: lines, or triangles pointing at the scale (Arrowhead),
    ''' Height long, inside or outside the scale bar.
    ''' </summary>
    Public Class TickBase

        Public Enum Position
            Inside = 0
            Outside = 1
        End Enum

        Public Enum TickType
            Line = 0
            Arrowhead = 1
        End Enum

        Friend Sub New(ByVal alto As Integer, ByVal ancho As Integer)
            Me.Height = alto
            Me.Width = ancho
        End Sub

        Public Property Height As Integer
        Public Property Width As Integer
        Public Property FillColor As Color = Color.Black
        ''' <summary>Kept; the plain ticks are drawn in FillColor alone.</summary>
        Public Property EnableGradient As Boolean = True
        ''' <summary>A dark outline round Arrowhead ticks.</summary>
        Public Property EnableBorder As Boolean = True
        Public Property TickPosition As Position = Position.Inside
        Public Property Type As TickType = TickType.Line

        Friend Sub Pintar(ByVal g As Graphics, ByVal c As PointF, ByVal radio As Single, ByVal angulo As Single)
            If Me.Height <= 0 Then Exit Sub
            Dim fin As Single = If(Me.TickPosition = Position.Outside, radio + Me.Height, radio - Me.Height)
            If Me.Type = TickType.Arrowhead Then
                ' Half the width, as an angle at the far end.
                Dim medio As Single = CSng(Me.Width / 2 / Math.Max(1, fin) * 180 / Math.PI)
                Dim puntos As PointF() = {CircularScaleBar.Punto(c, radio, angulo), _
                                          CircularScaleBar.Punto(c, fin, angulo - medio), _
                                          CircularScaleBar.Punto(c, fin, angulo + medio)}
                Using pincel As New SolidBrush(Me.FillColor)
                    g.FillPolygon(pincel, puntos)
                End Using
                If Me.EnableBorder Then g.DrawPolygon(Pens.DimGray, puntos)
            Else
                Using lapiz As New Pen(Me.FillColor, Math.Max(1, Me.Width))
                    g.DrawLine(lapiz, CircularScaleBar.Punto(c, radio, angulo), CircularScaleBar.Punto(c, fin, angulo))
                End Using
            End If
        End Sub
    End Class

    ''' <summary>
    ''' The labels of the major ticks, OffsetFromScale away from the scale bar, on the inside or the
    ''' outside.
    ''' </summary>
    Public Class CircularLabel

        Public Enum Direction
            Inside = 0
            Outside = 1
        End Enum

        Public Property TextDirection As Direction = Direction.Inside
        Public Property OffsetFromScale As Integer = 10
        Public Property LabelFont As Font = Control.DefaultFont
        Public Property FontColor As Color = Color.Black

        Friend Sub Pintar(ByVal g As Graphics, ByVal c As PointF, ByVal radio As Single, ByVal angulo As Single, ByVal texto As String)
            If String.IsNullOrEmpty(texto) Then Exit Sub
            Dim distancia As Single = If(Me.TextDirection = Direction.Outside, radio + Me.OffsetFromScale, radio - Me.OffsetFromScale)
            Dim p As PointF = CircularScaleBar.Punto(c, distancia, angulo)
            Dim tam As SizeF = g.MeasureString(texto, Me.LabelFont)
            Using pincel As New SolidBrush(Me.FontColor)
                g.DrawString(texto, Me.LabelFont, pincel, p.X - tam.Width / 2, p.Y - tam.Height / 2)
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' A band along the scale from StartValue to EndValue, widening from StartWidth to EndWidth.
    ''' </summary>
    Public MustInherit Class RangeBase

        Public Enum Position
            Inside = 0
            Outside = 1
        End Enum

        Protected ReadOnly _frame As FrameBase
        Private _fin As Single

        Protected Sub New(ByVal frame As FrameBase)
            _frame = frame
        End Sub

        Public Property StartValue As Single

        Public Property EndValue As Single
            Get
                Return _fin
            End Get
            Set(ByVal value As Single)
                _fin = value
                _frame.Cambio()
            End Set
        End Property

        Public Property StartWidth As Integer = 5
        Public Property EndWidth As Integer = 5
        Public Property FillColor As Color = Color.Red
        ''' <summary>With EnableGradient, the colour blends from FillColor at the start of the scale to
        ''' EndColor at its end.</summary>
        Public Property EndColor As Color = Color.Empty
        Public Property EnableGradient As Boolean = True
        ''' <summary>A dark outline round the band.</summary>
        Public Property EnableBorder As Boolean = True
        ''' <summary>The band's opacity, 0 to 255.</summary>
        Public Property Opaque As Integer = 255
        Public Property RangePosition As Position = Position.Inside
    End Class

    Public Class CircularRange
        Inherits RangeBase

        Public Sub New(ByVal frame As CircularFrame)
            MyBase.New(frame)
        End Sub

        Friend Sub Pintar(ByVal g As Graphics, ByVal escala As CircularScaleBar, ByVal c As PointF, ByVal radio As Single)
            Dim a0 As Single = escala.Angulo(Me.StartValue)
            Dim a1 As Single = escala.Angulo(Me.EndValue)
            If a0 = a1 Then Exit Sub
            Const PASOS As Integer = 24
            Dim afuera(PASOS) As PointF
            Dim adentro(PASOS) As PointF
            For k As Integer = 0 To PASOS
                Dim a As Single = a0 + (a1 - a0) * k / PASOS
                Dim ancho As Single = Me.StartWidth + (Me.EndWidth - Me.StartWidth) * k / PASOS
                If Me.RangePosition = Position.Outside Then
                    adentro(k) = CircularScaleBar.Punto(c, radio, a)
                    afuera(k) = CircularScaleBar.Punto(c, radio + ancho, a)
                Else
                    adentro(k) = CircularScaleBar.Punto(c, radio - ancho, a)
                    afuera(k) = CircularScaleBar.Punto(c, radio, a)
                End If
            Next
            Dim alfa As Integer = Math.Max(0, Math.Min(255, Me.Opaque))
            If Me.EnableGradient And Not Me.EndColor.IsEmpty Then
                ' Without smoothing the segments join without seams.
                Dim suavizado As SmoothingMode = g.SmoothingMode
                g.SmoothingMode = SmoothingMode.None
                For k As Integer = 0 To PASOS - 1
                    ' The colour of the segment's place on the whole scale.
                    Dim t As Single = escala.Fraccion(Me.StartValue + (Me.EndValue - Me.StartValue) * (k + 0.5F) / PASOS)
                    Dim color As Color = Color.FromArgb(alfa, _
                        CInt(Me.FillColor.R + (CInt(Me.EndColor.R) - Me.FillColor.R) * t), _
                        CInt(Me.FillColor.G + (CInt(Me.EndColor.G) - Me.FillColor.G) * t), _
                        CInt(Me.FillColor.B + (CInt(Me.EndColor.B) - Me.FillColor.B) * t))
                    Using pincel As New SolidBrush(color)
                        g.FillPolygon(pincel, New PointF() {adentro(k), afuera(k), afuera(k + 1), adentro(k + 1)})
                    End Using
                Next
                g.SmoothingMode = suavizado
            Else
                Using pincel As New SolidBrush(Color.FromArgb(alfa, Me.FillColor))
                    g.FillPolygon(pincel, Banda(afuera, adentro))
                End Using
            End If
            If Me.EnableBorder Then g.DrawPolygon(Pens.DimGray, Banda(afuera, adentro))
        End Sub

        Private Shared Function Banda(ByVal afuera As PointF(), ByVal adentro As PointF()) As PointF()
            Dim puntos As New List(Of PointF)(afuera)
            For k As Integer = adentro.Length - 1 To 0 Step -1
                puntos.Add(adentro(k))
            Next
            Return puntos.ToArray()
        End Function
    End Class

    ''' <summary>
    ''' The shape of a needle or marker: Length from OffsetFromCenter outwards, Width wide at its base.
    ''' </summary>
    Public Class PointerBase

        Public Enum PointerType
            Needle = 0
            MoveToCenter = 1
        End Enum

        Public Property Length As Integer = 50
        Public Property Width As Integer = 6
        Public Property FillColor As Color = Color.Red
        ''' <summary>Kept; the plain needle has one shape, starting OffsetFromCenter from the centre.</summary>
        Public Property PointerShapeType As PointerType = PointerType.Needle
        ''' <summary>Where the needle starts, from the centre along its direction (negative: behind the
        ''' centre).</summary>
        Public Property OffsetFromCenter As Integer = 0
    End Class

    ''' <summary>
    ''' The round cap over the centre of a needle.
    ''' </summary>
    Public Class PointerCap
        Public Property Visible As Boolean = True
    End Class

    ''' <summary>
    ''' A needle that points at Value on its scale.
    ''' </summary>
    Public Class CircularPointer

        Private ReadOnly _frame As FrameBase
        Private _valor As Single

        Public Sub New(ByVal frame As CircularFrame)
            _frame = frame
            Me.BasePointer = New PointerBase()
            Me.CapPointer = New PointerCap()
        End Sub

        Public Property Value As Single
            Get
                Return _valor
            End Get
            Set(ByVal value As Single)
                _valor = value
                _frame.Cambio()
            End Set
        End Property

        Public Property BasePointer As PointerBase
        Public Property CapPointer As PointerCap
        ''' <summary>Whether the cap is painted over the needle or under it.</summary>
        Public Property CapOnTop As Boolean = True

        Friend Sub Pintar(ByVal g As Graphics, ByVal escala As CircularScaleBar, ByVal c As PointF, ByVal diametro As Integer)
            If Me.CapPointer.Visible And Not Me.CapOnTop Then PintarCap(g, c, diametro)
            Dim a As Single = escala.Angulo(_valor)
            Dim base As PointF = CircularScaleBar.Punto(c, Me.BasePointer.OffsetFromCenter, a)
            Dim punta As PointF = CircularScaleBar.Punto(c, Me.BasePointer.OffsetFromCenter + Me.BasePointer.Length, a)
            Dim lado1 As PointF = CircularScaleBar.Punto(base, Me.BasePointer.Width / 2.0F, a - 90)
            Dim lado2 As PointF = CircularScaleBar.Punto(base, Me.BasePointer.Width / 2.0F, a + 90)
            Using pincel As New SolidBrush(Me.BasePointer.FillColor)
                g.FillPolygon(pincel, New PointF() {lado1, punta, lado2})
            End Using
            If Me.CapPointer.Visible And Me.CapOnTop Then PintarCap(g, c, diametro)
        End Sub

        Private Shared Sub PintarCap(ByVal g As Graphics, ByVal c As PointF, ByVal diametro As Integer)
            Dim d As Single = Math.Max(6, diametro / 10.0F)
            g.FillEllipse(Brushes.DimGray, c.X - d / 2, c.Y - d / 2, d, d)
        End Sub
    End Class

    ''' <summary>
    ''' A marker on a dial. frmDashboard makes these but adds none to a scale, so nothing paints them.
    ''' </summary>
    Public Class CircularMarker

        Public Enum Position
            Inside = 0
            Outside = 1
        End Enum

        Public Sub New(ByVal frame As CircularFrame)
            Me.BasePointer = New PointerBase()
        End Sub

        Public Property BasePointer As PointerBase
        Public Property PointerPosition As Position = Position.Inside
    End Class

    ''' <summary>
    ''' The value of a digital display, shown right-aligned on its panels, one digit each (a decimal
    ''' point goes with the digit before it). With RoundedOff a number is rounded to RoundedValue
    ''' decimals. When there are more digits than panels the first ones are shown.
    ''' </summary>
    Public Class NumericalIndicator

        Private ReadOnly _frame As NumericalFrame
        Private ReadOnly _paneles As FrameItemCollection(Of DigitalPanel7Segment)
        Private _valor As String = ""

        Friend Sub New(ByVal frame As NumericalFrame)
            _frame = frame
            _paneles = New FrameItemCollection(Of DigitalPanel7Segment)(frame)
        End Sub

        Public ReadOnly Property Panels As FrameItemCollection(Of DigitalPanel7Segment)
            Get
                Return _paneles
            End Get
        End Property

        Public Property RoundedOff As Boolean
        Public Property RoundedValue As Integer

        Public Property DisplayValue As String
            Get
                Return _valor
            End Get
            Set(ByVal value As String)
                _valor = If(value, "")
                _frame.Cambio()
            End Set
        End Property

        Friend Function Texto() As String
            Dim v As Double
            If Me.RoundedOff AndAlso Double.TryParse(_valor, NumberStyles.Float, CultureInfo.InvariantCulture, v) Then
                Dim decimales As Integer = Math.Max(0, Math.Min(15, Me.RoundedValue))
                Return Math.Round(v, decimales).ToString(If(decimales > 0, "0." & New String("#"c, decimales), "0"), CultureInfo.InvariantCulture)
            End If
            Return _valor
        End Function

        Friend Sub Pintar(ByVal g As Graphics, ByVal r As Rectangle)
            Dim n As Integer = _paneles.Count
            If n = 0 Then Exit Sub
            ' One cell per character: its segments and whether a point follows it.
            Dim segmentos As New List(Of Integer)
            Dim puntos As New List(Of Boolean)
            For Each ch As Char In Me.Texto()
                If ch = "."c Or ch = ","c Then
                    If segmentos.Count = 0 OrElse puntos(puntos.Count - 1) Then
                        segmentos.Add(0)
                        puntos.Add(False)
                    End If
                    puntos(puntos.Count - 1) = True
                Else
                    segmentos.Add(DigitalPanel7Segment.Segmentos(ch))
                    puntos.Add(False)
                End If
            Next
            Dim cuenta As Integer = Math.Min(n, segmentos.Count)
            Dim ancho As Single = r.Width / CSng(n)
            For i As Integer = 0 To n - 1
                Dim celda As New RectangleF(r.Left + i * ancho, r.Top, ancho, r.Height)
                Dim k As Integer = i - (n - cuenta)
                If k >= 0 Then
                    _paneles(i).Pintar(g, celda, segmentos(k), puntos(k))
                Else
                    _paneles(i).Pintar(g, celda, 0, False)
                End If
            Next
        End Sub
    End Class

    ''' <summary>
    ''' One seven-segment digit of a digital display.
    ''' </summary>
    Public Class DigitalPanel7Segment

        ' Segments a (top), b, c (right), d (bottom), e, f (left) and g (middle) as bits 0 to 6.
        Private Shared ReadOnly DIGITOS As Integer() = {63, 6, 91, 79, 102, 109, 125, 7, 127, 111}

        Public Sub New(ByVal frame As NumericalFrame)
        End Sub

        Public Property BackColor As Color = Color.Black
        Public Property MainColor As Color = Color.Red
        Public Property EnableBorder As Boolean = True
        ''' <summary>The width of the segments in pixels.</summary>
        Public Property FontThickness As Integer = 2

        Friend Shared Function Segmentos(ByVal ch As Char) As Integer
            If ch >= "0"c And ch <= "9"c Then Return DIGITOS(AscW(ch) - AscW("0"c))
            If ch = "-"c Then Return 64
            Return 0
        End Function

        Friend Sub Pintar(ByVal g As Graphics, ByVal celda As RectangleF, ByVal segmentos As Integer, ByVal punto As Boolean)
            Using pincel As New SolidBrush(Me.BackColor)
                g.FillRectangle(pincel, celda)
            End Using
            If Me.EnableBorder Then g.DrawRectangle(Pens.DimGray, celda.X, celda.Y, celda.Width, celda.Height)
            Dim m As Single = Math.Max(Me.FontThickness, celda.Width * 0.2F)
            ' Room for the decimal point at the right of the digit.
            Dim d As Single = Math.Max(2, Me.FontThickness)
            Dim x0 As Single = celda.Left + m
            Dim x1 As Single = celda.Right - m - d
            Dim y0 As Single = celda.Top + m * 0.8F
            Dim y2 As Single = celda.Bottom - m * 0.8F
            Dim y1 As Single = (y0 + y2) / 2
            Using lapiz As New Pen(Me.MainColor, Math.Max(1, Me.FontThickness))
                lapiz.StartCap = LineCap.Round
                lapiz.EndCap = LineCap.Round
                If (segmentos And 1) <> 0 Then g.DrawLine(lapiz, x0, y0, x1, y0)
                If (segmentos And 2) <> 0 Then g.DrawLine(lapiz, x1, y0, x1, y1)
                If (segmentos And 4) <> 0 Then g.DrawLine(lapiz, x1, y1, x1, y2)
                If (segmentos And 8) <> 0 Then g.DrawLine(lapiz, x0, y2, x1, y2)
                If (segmentos And 16) <> 0 Then g.DrawLine(lapiz, x0, y1, x0, y2)
                If (segmentos And 32) <> 0 Then g.DrawLine(lapiz, x0, y0, x0, y1)
                If (segmentos And 64) <> 0 Then g.DrawLine(lapiz, x0, y1, x1, y1)
            End Using
            If punto Then
                Using pincel As New SolidBrush(Me.MainColor)
                    g.FillEllipse(pincel, (x1 + celda.Right) / 2 - d / 2, y2 - d / 2, d, d)
                End Using
            End If
        End Sub
    End Class

End Namespace
