' Shows the form modally after presetting its radio buttons from a mode number.
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D

Public Class frmPdf

    ''' <summary>
    ''' Shadows hides rather than overrides, so this runs only when called through a frmPdf-typed
    ''' reference.
    ''' </summary>
    Public Shadows Function ShowDialog(Modo As Integer) As DialogResult

        If Modo = 1 Then
            rbRecAviManual.Enabled = True
            rbRecAviManual.Checked = True
        Else
            rbRecAviTodos.Checked = True
            rbRecAviManual.Enabled = False
        End If

        Return MyBase.ShowDialog

    End Function

End Class
