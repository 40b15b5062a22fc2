' Stands in for NextUI's renderers (the gauge library NextUI is not served): the border and background
' settings of a frame, written from what frmDashboard sets.
Imports System.Drawing

Namespace NextUI.Renderer

    ''' <summary>
    ''' How a frame's border is drawn.
    ''' </summary>
    Public Class FrameRender

        <Flags()> _
        Public Enum FrameOutline
            None = 0
            ''' <summary>The outline of the frame's shape (circle, half circle or rectangle).</summary>
            DrawBorder = 1
            ''' <summary>A rectangle round the frame.</summary>
            DrawFrame = 2
            ''' <summary>Only a line under the frame.</summary>
            DrawBottomLine = 4
        End Enum

        Public Property Outline As FrameOutline = FrameOutline.DrawBorder
        Public Property FrameWidth As Integer = 2

        Friend Sub Pintar(ByVal g As Graphics, ByVal r As Rectangle, ByVal forma As Drawing2D.GraphicsPath)
            If Me.FrameWidth <= 0 Or Me.Outline = FrameOutline.None Then Exit Sub
            Using lapiz As New Pen(Color.DimGray, Me.FrameWidth)
                If (Me.Outline And FrameOutline.DrawBorder) <> 0 Then g.DrawPath(lapiz, forma)
                If (Me.Outline And FrameOutline.DrawFrame) <> 0 Then g.DrawRectangle(lapiz, r)
                If (Me.Outline And FrameOutline.DrawBottomLine) <> 0 Then g.DrawLine(lapiz, r.Left, r.Bottom, r.Right, r.Bottom)
            End Using
        End Sub
    End Class

    Public Class RendererGradient

        Public Enum GradientType
            ''' <summary>One colour.</summary>
            None = 0
            ''' <summary>From the centre colour in the middle to the end colour at the edge.</summary>
            FromCenter = 1
        End Enum
    End Class

    ''' <summary>
    ''' A frame's background: CenterColor, blended towards EndColor at the edge when FillGradientType
    ''' is FromCenter and an EndColor is set.
    ''' </summary>
    Public Class BackRender

        Public Property CenterColor As Color = Color.White
        Public Property EndColor As Color = Color.Empty
        Public Property FillGradientType As RendererGradient.GradientType = RendererGradient.GradientType.FromCenter

        Friend Sub Pintar(ByVal g As Graphics, ByVal forma As Drawing2D.GraphicsPath, ByVal centro As PointF)
            If Me.FillGradientType = RendererGradient.GradientType.FromCenter And Not Me.EndColor.IsEmpty Then
                Using pincel As New Drawing2D.PathGradientBrush(forma)
                    pincel.CenterPoint = centro
                    pincel.CenterColor = Me.CenterColor
                    pincel.SurroundColors = New Color() {Me.EndColor}
                    g.FillPath(pincel, forma)
                End Using
            Else
                Using pincel As New SolidBrush(Me.CenterColor)
                    g.FillPath(pincel, forma)
                End Using
            End If
        End Sub
    End Class

End Namespace
