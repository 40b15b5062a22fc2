' Stands in for NextUI's frames (the gauge library NextUI is not served): circular dials, the LED/label
' frame, the digital display frame and the text labels of frmDashboard, painted plainly. Written from
' what frmDashboard calls.
Imports System.Collections.ObjectModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports NextUI.Component
Imports NextUI.Renderer

Namespace NextUI.Frame

    ''' <summary>
    ''' What all frames share: their rectangle, border and background, the frames inside them and
    ''' their labels. Rect is relative to the container (the BaseUI or the outer frame).
    ''' </summary>
    Public MustInherit Class FrameBase

        Private _rect As Rectangle
        Private ReadOnly _frames As FrameCollection
        Private ReadOnly _labels As FrameItemCollection(Of FrameLabel)
        ''' <summary>The BaseUI or the frame this frame was added to.</summary>
        Friend Contenedor As Object

        Protected Sub New(ByVal rect As Rectangle)
            _rect = rect
            _frames = New FrameCollection(Me)
            _labels = New FrameItemCollection(Of FrameLabel)(Me)
            Me.FrameRenderer = New FrameRender()
            Me.BackRenderer = New BackRender()
        End Sub

        Public ReadOnly Property Rect As Rectangle
            Get
                Return _rect
            End Get
        End Property

        Public Property FrameRenderer As FrameRender
        Public Property BackRenderer As BackRender

        Public ReadOnly Property FrameCollection As FrameCollection
            Get
                Return _frames
            End Get
        End Property

        Public ReadOnly Property FrameLabelCollection As FrameItemCollection(Of FrameLabel)
            Get
                Return _labels
            End Get
        End Property

        ''' <summary>
        ''' Something in the frame changed: the control that shows it repaints.
        ''' </summary>
        Friend Sub Cambio()
            If TypeOf Me.Contenedor Is FrameBase Then
                DirectCast(Me.Contenedor, FrameBase).Cambio()
            ElseIf TypeOf Me.Contenedor Is Global.NextUI.BaseUI.BaseUI Then
                DirectCast(Me.Contenedor, Global.NextUI.BaseUI.BaseUI).Invalidate()
            End If
        End Sub

        ''' <summary>
        ''' Paints the frame with its rectangle moved by origen (the container's top-left corner).
        ''' </summary>
        Friend Sub Pintar(ByVal g As Graphics, ByVal origen As Point)
            Dim r As New Rectangle(origen.X + _rect.X, origen.Y + _rect.Y, _rect.Width, _rect.Height)
            Using forma As GraphicsPath = Me.Forma(r)
                Me.PintarFondo(g, r, forma)
                Me.PintarContenido(g, r)
                Me.FrameRenderer.Pintar(g, r, forma)
            End Using
            For Each f In _frames
                f.Pintar(g, r.Location)
            Next
            For Each l In _labels
                l.Pintar(g, r.Location)
            Next
            Me.PintarEncima(g, r)
        End Sub

        Protected Overridable Function Forma(ByVal r As Rectangle) As GraphicsPath
            Dim p As New GraphicsPath()
            p.AddRectangle(r)
            Return p
        End Function

        Protected Overridable Sub PintarFondo(ByVal g As Graphics, ByVal r As Rectangle, ByVal forma As GraphicsPath)
            Me.BackRenderer.Pintar(g, forma, New PointF(r.Left + r.Width / 2.0F, r.Top + r.Height / 2.0F))
        End Sub

        ''' <summary>What the frame shows under its inner frames and labels.</summary>
        Protected Overridable Sub PintarContenido(ByVal g As Graphics, ByVal r As Rectangle)
        End Sub

        ''' <summary>What the frame shows over its inner frames and labels.</summary>
        Protected Overridable Sub PintarEncima(ByVal g As Graphics, ByVal r As Rectangle)
        End Sub
    End Class

    ''' <summary>
    ''' The frames of a BaseUI or of a frame. Adding or removing one repaints.
    ''' </summary>
    Public Class FrameCollection
        Inherits Collection(Of FrameBase)

        Private ReadOnly _contenedor As Object

        Friend Sub New(ByVal contenedor As Object)
            _contenedor = contenedor
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As FrameBase)
            item.Contenedor = _contenedor
            MyBase.InsertItem(index, item)
            Me.Cambio()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As FrameBase)
            item.Contenedor = _contenedor
            MyBase.SetItem(index, item)
            Me.Cambio()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            Me.Cambio()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Me.Cambio()
        End Sub

        Private Sub Cambio()
            If TypeOf _contenedor Is FrameBase Then
                DirectCast(_contenedor, FrameBase).Cambio()
            Else
                DirectCast(_contenedor, Global.NextUI.BaseUI.BaseUI).FramesCambiados()
            End If
        End Sub
    End Class

    ''' <summary>
    ''' The labels, scales, ranges, pointers and panels of a frame. Adding or removing one repaints the
    ''' frame.
    ''' </summary>
    Public Class FrameItemCollection(Of T)
        Inherits Collection(Of T)

        Private ReadOnly _frame As FrameBase

        Friend Sub New(ByVal frame As FrameBase)
            _frame = frame
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            MyBase.InsertItem(index, item)
            _frame.Cambio()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As T)
            MyBase.SetItem(index, item)
            _frame.Cambio()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            _frame.Cambio()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            _frame.Cambio()
        End Sub
    End Class

    ''' <summary>
    ''' A text at Location inside its frame (it may reach beyond the frame's rectangle).
    ''' </summary>
    Public Class FrameLabel

        Private ReadOnly _frame As FrameBase
        Private _texto As String = ""
        Private _ubicacion As Point

        Public Sub New(ByVal location As Point, ByVal frame As FrameBase)
            _ubicacion = location
            _frame = frame
        End Sub

        Public Property LabelText As String
            Get
                Return _texto
            End Get
            Set(ByVal value As String)
                _texto = value
                _frame.Cambio()
            End Set
        End Property

        Public Property LabelFont As Font = Control.DefaultFont
        Public Property FontColor As Color = Color.Black

        Friend Sub Pintar(ByVal g As Graphics, ByVal origen As Point)
            If String.IsNullOrEmpty(_texto) Then Exit Sub
            Using pincel As New SolidBrush(Me.FontColor)
                g.DrawString(_texto, Me.LabelFont, pincel, origen.X + _ubicacion.X, origen.Y + _ubicacion.Y)
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' A round dial of the given diameter at location, or its upper half (Type SemiCircular), with its
    ''' scales.
    ''' </summary>
    Public Class CircularFrame
        Inherits FrameBase

        Public Enum FrameType
            Circular = 0
            SemiCircular = 1
        End Enum

        Private ReadOnly _escalas As FrameItemCollection(Of CircularScaleBar)
        Private _tipo As FrameType = FrameType.Circular

        Public Sub New(ByVal location As Point, ByVal diameter As Integer)
            MyBase.New(New Rectangle(location, New Size(diameter, diameter)))
            _escalas = New FrameItemCollection(Of CircularScaleBar)(Me)
        End Sub

        Public Property Type As FrameType
            Get
                Return _tipo
            End Get
            Set(ByVal value As FrameType)
                _tipo = value
                Me.Cambio()
            End Set
        End Property

        Public ReadOnly Property ScaleCollection As FrameItemCollection(Of CircularScaleBar)
            Get
                Return _escalas
            End Get
        End Property

        Protected Overrides Function Forma(ByVal r As Rectangle) As GraphicsPath
            Dim p As New GraphicsPath()
            If _tipo = FrameType.SemiCircular Then
                p.AddPie(r, 180, 180)
            Else
                p.AddEllipse(r)
            End If
            Return p
        End Function

        Protected Overrides Sub PintarContenido(ByVal g As Graphics, ByVal r As Rectangle)
            For Each e In _escalas
                e.Pintar(g, r)
            Next
        End Sub

        Protected Overrides Sub PintarEncima(ByVal g As Graphics, ByVal r As Rectangle)
            For Each e In _escalas
                e.PintarPunteros(g, r)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' A rectangular frame.
    ''' </summary>
    Public MustInherit Class RectangularFrame
        Inherits FrameBase

        Protected Sub New(ByVal rect As Rectangle)
            MyBase.New(rect)
        End Sub
    End Class

    ''' <summary>
    ''' A rectangle that shows BackImage stretched over it (the dashboard's LEDs), with its labels.
    ''' </summary>
    Public Class HorizontalFrame
        Inherits RectangularFrame

        Private _imagen As Image

        Public Sub New(ByVal rect As Rectangle)
            MyBase.New(rect)
        End Sub

        Public Property BackImage As Image
            Get
                Return _imagen
            End Get
            Set(ByVal value As Image)
                _imagen = value
                Me.Cambio()
            End Set
        End Property

        Protected Overrides Sub PintarFondo(ByVal g As Graphics, ByVal r As Rectangle, ByVal forma As GraphicsPath)
            If _imagen IsNot Nothing Then g.DrawImage(_imagen, r)
        End Sub
    End Class

    ''' <summary>
    ''' A digital display: its Indicator shows DisplayValue on the seven-segment panels.
    ''' </summary>
    Public Class NumericalFrame
        Inherits RectangularFrame

        Private ReadOnly _indicador As NumericalIndicator

        Public Sub New(ByVal rect As Rectangle)
            MyBase.New(rect)
            _indicador = New NumericalIndicator(Me)
        End Sub

        Public ReadOnly Property Indicator As NumericalIndicator
            Get
                Return _indicador
            End Get
        End Property

        Protected Overrides Sub PintarContenido(ByVal g As Graphics, ByVal r As Rectangle)
            _indicador.Pintar(g, r)
        End Sub
    End Class

End Namespace
