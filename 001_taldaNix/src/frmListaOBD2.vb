' Shows the OBD2 channels whose configuration type is "C" in a grid, one row each with id, pin, a
' config icon, name, an enabled or disabled icon and unit. The grid is built on load and rebuilt
' on refresh. Clicking the config column opens a configuration form for that row, and ide_ant
' remembers the last row opened so selection can return to it. The Anclar and Favori flags are
' toggled by their buttons and saved under the form's name when it closes.
Imports Taldavo
Public Class frmListaOBD2
    Public Anclar As Boolean
    Public Favori As Boolean
    Public ide_ant As Int32

    Private Sub btnFavori_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        ' The current flag value and the clicked button are passed in, and whatever comes back
        ' becomes the new flag.
        Favori = CIFavorito(sender, Favori)
    End Sub

    Private Sub btnAnclar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = CIAnclar(sender, Anclar)
    End Sub

    Private Sub frmAlarmas_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Persists the current Anclar and Favori values, so they must be up to date before
        ' closing.
        CambiarXML("", Me.Name.ToString, VectorXML(Me, Anclar, Favori))
    End Sub

    Public Sub frmListaOBD2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        frms_load(Me)
        Me.cargaGrilla1()
        loadGrillas(Me.dgvOBD2)
    End Sub

    Private Sub cargaGrilla1()
        ' One is subtracted so the loop covers indices 0 to count-1; a count of zero gives -1 and
        ' the loop never runs.
        Dim cant As Int32 = taldavo.GetCantCH("OBD2") - 1
        Dim cha As valbezaBConfig.ChannelInfo
        Dim cho As New valbezaBConfig.CHOBD2
        With Me.dgvOBD2
            ' The grid stays hidden while rows are cleared and re-added, and is shown again once
            ' the loop ends.
            .Visible = False
            Me.dgvOBD2.Rows.Clear()
            For i As Int32 = 0 To cant
                taldavo.GetInfoCH(i, "OBD2", cha)
                taldavo.GetConfigCH(cha.id, cho)
                ' Channels of other types are skipped, so a grid row index need not match the
                ' channel index i; cell 0 keeps the real id.
                If cho.type = "C" Then
                ' Only status 1 shows the enabled icon; any other value shows the disabled one.
                If cha.status = 1 Then
                        .Rows.Add(cha.id,
                                  cha.pin,
                                  My.Resources.config,
                                  cha.name,
                                  My.Resources.botones_habilitado,
                                  uniBuscarId(cha.unidad))
                Else
                        .Rows.Add(cha.id,
                                  cha.pin,
                                  My.Resources.config,
                                  cha.name,
                                  My.Resources.botones_deshabilitado,
                                      uniBuscarId(cha.unidad))
                    End If
            End If
            Next
            .Visible = True
        End With
    End Sub

    ''' <summary>
    ''' id is a grid row index, not a channel id: the channel id is read from cell 0, then the name,
    ''' status icon and unit cells are refreshed. Nothing is returned.
    ''' </summary>
    Public Function grillaAct(ByVal id As Int32)
        With Me.dgvOBD2
            Dim chainfo As New valbezaBConfig.ChannelInfo
            taldavo.GetInfoCH(.Rows(id).Cells(0).Value.ToString, chainfo)
            .Rows(id).Cells(3).Value = chainfo.name
            If chainfo.status = 1 Then
                .Rows(id).Cells(4).Value = My.Resources.botones_habilitado
            Else
                .Rows(id).Cells(4).Value = My.Resources.botones_deshabilitado
            End If
            .Rows(id).Cells(5).Value = uniBuscarId(chainfo.unidad)
        End With
    End Function

    Private Sub dgvOBD2_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvOBD2.CellClick
        ' Header clicks arrive with RowIndex -1 and are ignored.
        If e.RowIndex <> -1 Then
            If e.ColumnIndex = 2 Then
                ' On success this row becomes the remembered one; otherwise selection moves back
                ' to the previously remembered row.
                If frm_open(frmConfigOBD2, Me.dgvOBD2.Rows(e.RowIndex).Cells(0).Value.ToString, ide_ant, Me.dgvOBD2, Nothing, Me) Then
                    ide_ant = e.RowIndex
                Else
                    Me.dgvOBD2.Rows(ide_ant).Selected = True
                    Me.dgvOBD2.Rows(e.RowIndex).Selected = False
                End If

            End If
        End If
    End Sub

    Private Sub dgvAlarmas_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvOBD2.CellContentClick
    End Sub

    Public Sub tsbActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbActualizar.Click
        Me.cargaGrilla1()
        Me.dgvOBD2.ClearSelection()
        ' Rebuilding drops the selection, so the remembered row is selected again.
        frms_grilla_sel(Me.ide_ant, Me.dgvOBD2)
    End Sub

    Private Sub btnHabilitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHabilitar.Click
        ' Column 4 is the status icon column filled by cargaGrilla1.
        estado_cambiar(Me.dgvOBD2, 4, True)
    End Sub
    Private Sub btnDeshabilitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeshabilitar.Click
        estado_cambiar(Me.dgvOBD2, 4, False)
    End Sub

    Private Sub btnConfigOtro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfigOtro.Click
        frmConfigMasterOBD2.ShowDialog(Me)
    End Sub
End Class
