' Pins the monitor form to a fixed screen position and width when it loads, and writes a closed
' notice to the main window's status label when it closes.
Imports Taldavo
Imports System.Threading
Public Class frmMonitor


    Private Sub frmMonitor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = 1
        Me.Top = 376
        Me.Width = 298

    End Sub

    Private Sub frmMonito_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmMDIGeneral.tsslgral.Text = "Información Monitor: Cerrada."
    End Sub
End Class
