''' <summary>
''' Shows a list of events whose pinned and favourite flags are toggled by two buttons through
''' CIAnclar and CIFavorito; on close, both flags are saved under the form's name with CambiarXML.
''' </summary>
Public Class frmVisorEventos
    Public Anclar As Boolean
    Public Favori As Boolean
    Public ide_ant As Integer


    Private Sub frmEventos_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Runs on every close, so the flags stored are the ones left by the latest clicks.
        CambiarXML("", Me.Name.ToString, VectorXML(Me, Anclar, Favori))
    End Sub

    Private Sub frmEventos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        frms_load(Me)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLimpiar.Click
        ' Resets frmMDIGeneral.ant to zero together with emptying the list.
        frmMDIGeneral.ant = 0
        lst1.Items.Clear()
    End Sub

    Private Sub btnAnclar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = CIAnclar(sender, Anclar)
    End Sub

    Private Sub btnFavori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = CIFavorito(sender, Favori)
    End Sub
End Class
