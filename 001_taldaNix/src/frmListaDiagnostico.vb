' Shows the general diagnostic channels in a grid with each channel's id, pin, name, enabled icon
' and unit, and lets the user open a channel's configuration, enable or disable rows, and anchor
' or favorite the window. Loading runs the shared form setup, fills the grid through the refresh
' handler, then calls loadGrillas on the grid. Closing saves the anchor and favorite flags.
' ide_ant keeps the row index of the last accepted open and is used to restore the selection.
Imports Taldavo

Public Class frmListaDiagnostico

    Public ide_ant As Integer
    Public Anclar As Boolean
    Public Favori As Boolean

    Private Sub btnFavori_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = CIFavorito(sender, Favori)
    End Sub

    Private Sub btnAnclar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = CIAnclar(sender, Anclar)
    End Sub

    Private Sub frmAlarmas_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call CambiarXML("", Me.Name.ToString, VectorXML(Me, Anclar, Favori))
    End Sub

    Private Sub frmAlarmas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call frms_load(Me)
        tsbActualizar_Click(Nothing, Nothing)
        Call loadGrillas(dgvDiagnostico)
    End Sub

    Private Sub dgvAlarmas_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDiagnostico.CellClick
        If e.RowIndex <> -1 Then
            ' Column 2 holds the config icon; the channel id in column 0 is passed to the
            ' configuration form.
            If e.ColumnIndex = 2 Then
                If frm_open(frmConfigDiagnostico, dgvDiagnostico.Rows(e.RowIndex).Cells(0).Value.ToString, ide_ant, dgvDiagnostico, "ERRORES", Nothing) Then
                    ide_ant = e.RowIndex
                Else
                    ' When frm_open returns False, the selection goes back to the previously
                    ' accepted row.
                    dgvDiagnostico.Rows(ide_ant).Selected = True
                    dgvDiagnostico.Rows(e.RowIndex).Selected = False
                End If
            End If
        End If
    End Sub

    Public Sub tsbActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbActualizar.Click
        ' With zero channels this is -1, so the loop below does not run.
        Dim cant As Integer = taldavo.GetCantDiagGralCH() - 1
        Dim Diag As New Taldavo.valbezaBConfig.ChannelInfo
        dgvDiagnostico.Visible = False
        dgvDiagnostico.Rows.Clear()
        For i = 0 To cant
            taldavo.GetInfoDiagGralCH(i, Diag)
            ' Any nonzero status shows the enabled icon; only zero shows the disabled one.
            If Diag.status <> 0 Then
                dgvDiagnostico.Rows.Add(Diag.id, Diag.pin.ToString, My.Resources.Resources.config, Diag.name.ToString, My.Resources.Resources.botones_habilitado, modUnidad.uniBuscarId(Diag.unidad))
            Else
                dgvDiagnostico.Rows.Add(Diag.id, Diag.pin.ToString, My.Resources.Resources.config, Diag.name.ToString, My.Resources.Resources.botones_deshabilitado, modUnidad.uniBuscarId(Diag.unidad))
            End If
        Next
        dgvDiagnostico.Visible = True
        ' Restores the earlier selection on the rebuilt rows.
        frms_grilla_sel(ide_ant, dgvDiagnostico)
    End Sub

    Private Sub btnHabilitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHabilitar.Click
        ' Column 4 is the enabled-icon column filled by the refresh.
        estado_cambiar(dgvDiagnostico, 4, True)

    End Sub

    Private Sub btnDeshabilitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeshabilitar.Click
        estado_cambiar(dgvDiagnostico, 4, False)

    End Sub
End Class
