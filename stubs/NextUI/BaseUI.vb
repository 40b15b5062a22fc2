' Stands in for NextUI's BaseUI control (the gauge library NextUI is not served): the panel that holds
' the frames of frmDashboard and paints them, written from what frmDashboard calls.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace NextUI.BaseUI

    Public Class BaseUI
        Inherits UserControl

        Private ReadOnly _frames As Global.NextUI.Frame.FrameCollection

        Public Sub New()
            Me.DoubleBuffered = True
            _frames = New Global.NextUI.Frame.FrameCollection(Me)
        End Sub

        ''' <summary>
        ''' Whether the user may move the pointers with the mouse. The dashboard leaves it False and the
        ''' plain frames take no mouse input.
        ''' </summary>
        Public Property Interact As Boolean

        ''' <summary>
        ''' The frames, painted in the order they were added.
        ''' </summary>
        Public ReadOnly Property Frame As Global.NextUI.Frame.FrameCollection
            Get
                Return _frames
            End Get
        End Property

        ''' <summary>
        ''' A frame was added or removed: the scroll area follows the frames, then all is repainted.
        ''' </summary>
        Friend Sub FramesCambiados()
            Dim ancho As Integer = 0
            Dim alto As Integer = 0
            For Each f In _frames
                ancho = Math.Max(ancho, f.Rect.Right)
                alto = Math.Max(alto, f.Rect.Bottom)
            Next
            Me.AutoScrollMinSize = New Size(ancho, alto)
            Me.Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            Dim origen As Point = Me.AutoScrollPosition
            For Each f In _frames
                f.Pintar(e.Graphics, origen)
            Next
        End Sub
    End Class

End Namespace
