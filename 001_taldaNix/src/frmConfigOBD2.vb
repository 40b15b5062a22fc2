' Edits one OBD2 channel, identified by lblId.Text, through the taldavo calls. frm_Load reads the
' channel's info and configuration into the controls. The input handlers filter keys and flag
' unsaved changes through frms_btnGuardar. Guardar validates the input, then writes the name,
' unit, configuration and status back. The fields estado, autoHab and nombreRechazado are shared
' by the load, the name check and habilitar, which together decide how btnEstado looks and whether
' it is enabled.
Imports Taldavo

Public Class frmConfigOBD2
    ''' <summary>
    ''' Status as returned by ConfigInternas.btnEstado, set on load and on each status click;
    ''' Guardar sends it to SetStatusCH.
    ''' </summary>
    Dim estado As Boolean
    ''' <summary>
    ''' True while CheckNameCH rejects the typed name; habilitar uses it to override the status
    ''' button.
    ''' </summary>
    Dim nombreRechazado As Boolean
    ''' <summary>
    ''' Mirror of estado that habilitar uses when the name is accepted.
    ''' </summary>
    Dim autoHab As Boolean

    ''' <summary>
    ''' Passed to frm_cerrar both when the form is closing and from btnCerrar.
    ''' </summary>
    Public frm_Cambio As Boolean = False
    Public Anclar As Boolean
    Public Favori As Boolean

#Region "BOTONES DE BOTMENU"

    Private Sub btnFavori_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = CIFavorito(sender, Favori)
    End Sub
    Private Sub btnAnclar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = CIAnclar(sender, Anclar)
    End Sub
#End Region

    Private Sub btnEstado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEstado.Click
        ' The returned status is copied into autoHab so that later habilitar calls keep the button
        ' in this state.
        estado = ConfigInternas.btnEstado(btnEstado, estado, True)
        autoHab = estado
        frms_btnGuardar(Me, True)
    End Sub
    Private Sub frmConfigOBD2_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' After closing, the anchor and favourite flags are stored under the form's name.
        CambiarXML("", Name.ToString, VectorXML(Me, Anclar, Favori))
    End Sub
    Private Sub frmConfigOBD2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing goes ahead only when frm_cerrar returns True; otherwise it is cancelled.
        e.Cancel = Not frm_cerrar(frm_Cambio, Me)
    End Sub
    Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub
    Private Sub btnUnidad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnidad.Click
        UnidadEstado(btnUnidad)
        frms_btnGuardar(Me, True)
    End Sub
    Private Sub txtNombre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNombre.KeyPress
        e.KeyChar = soloLetrasNum(Asc(e.KeyChar))
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' A rejected name turns red, and habilitar then forces the status button through the False
        ' state.
        If Not (taldavo.CheckNameCH(lblId.Text, txtNombre.Text)) Then
            txtNombre.ForeColor = Color.Red
            nombreRechazado = True
        Else
            txtNombre.ForeColor = Color.Black
            nombreRechazado = False
        End If
        habilitar()
    End Sub

    ''' <summary>
    ''' Also runs from tsbActualizar and btnCancel, so it reloads stored values and discards any
    ''' edits.
    ''' </summary>
    Public Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load, tsbActualizar.Click
        Dim info As New valbezaBConfig.ChannelInfo
        Dim conf As New valbezaBConfig.CHOBD2
        ' The name box accepts at most 14 characters.
        txtNombre.MaxLength = 14

        taldavo.GetInfoCH(lblId.Text, info)
        taldavo.GetConfigCH(info.id, conf)
        ' Filling the text boxes below fires their TextChanged handlers, which flag changes; the
        ' frms_btnGuardar(Me, False) call at the end clears that flag again.
        frms_load(Me)
        txtNombre.Text = info.name
        uniLst(info.unidad, btnUnidad)

        Dim subConf As New valbezaBConfig.CHOBD2_SubCH
        subConf = conf.config
        txtAuxC.Text = subConf.aux_c
        txtAuxD.Text = subConf.aux_d
        txtPid.Text = subConf.pid
        txtTimeout.Text = subConf.timeout
        cboConv.Items.Clear()
        ' Adds each conversion name with its index. Because items are added in order, Items.Count
        ' - 1 equals i. If type_conv matches no index, SelectedIndex stays at -1 after Clear.
        For i As Integer = 0 To (valbezaBConfig.OBD2_TCONV_STR.Length - 1)
            cboConv.Items.Add(New Cls_lista(valbezaBConfig.OBD2_TCONV_STR(i), i))
            If (i = subConf.type_conv) Then
                cboConv.SelectedIndex = cboConv.Items.Count - 1
            End If
        Next
        estado = ConfigInternas.btnEstado(btnEstado, info.status, False)
        autoHab = estado
        habilitar()
        frms_btnGuardar(Me, False)
    End Sub

    ''' <summary>
    ''' Refreshes the status button and flags unsaved changes. The return value is always Nothing.
    ''' </summary>
    Private Function habilitar()
        frms_btnGuardar(Me, True)
        If nombreRechazado Then
            ' Enabled takes whatever btnEstado returns for the False state.
            btnEstado.Enabled = ConfigInternas.btnEstado(btnEstado, False, False)
        ElseIf autoHab Then
            btnEstado.Enabled = ConfigInternas.btnEstado(btnEstado, True, False)
        Else
            ' Neither override applies, so the user may toggle the status freely.
            btnEstado.Enabled = True
        End If

        Return Nothing
    End Function

    Private Sub txtAuxC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAuxC.KeyPress, txtAuxD.KeyPress
        ' The sender is passed along, presumably so the filter can inspect that box's current
        ' text.
        e.KeyChar = soloNumDecNeg(Asc(e.KeyChar), sender)
    End Sub
    Private Sub txtPid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPid.KeyPress, txtTimeout.KeyPress
        e.KeyChar = soloNum(Asc(e.KeyChar))
    End Sub

    Private Sub txtAuxC_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAuxC.LostFocus, txtAuxD.LostFocus, txtPid.LostFocus, txtTimeout.LostFocus
        ' An empty box, or a lone minus sign left from typing a negative number, becomes 0 so that
        ' Guardar's numeric comparisons and assignments receive a number.
        If sender.Text = "" Or sender.Text = "-" Then
            sender.Text = 0
        End If
    End Sub

    Private Sub txtPid_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPid.TextChanged, txtTimeout.TextChanged
        frms_btnGuardar(Me, True)
        If sender.Text <> "" Then
            ' Late-bound numeric comparison: "70000" turns red and "65535" stays black. Guardar
            ' enforces the same 16-bit limit.
            If sender.Text > 65535 Then
                sender.ForeColor = Color.Red
            Else
                sender.ForeColor = Color.Black
            End If
        End If
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Guardar(False)
    End Sub

    Public Function Guardar(ByVal click_ As Boolean) As Boolean
        ' nombreRechazado is True when CheckNameCH rejects the name. A blank name still passes this check.
        If (nombreRechazado And Trim(txtNombre.Text) <> "") Then
            Msg("canalexi", True, "", MsgBoxStyle.Information)
            txtNombre.Focus()
            Return False
        ElseIf (txtPid.Text > 65535) Then
            Msg("Error", True, texto(16, 1, False), MsgBoxStyle.Information)
            txtPid.SelectAll()
            txtPid.Focus()
            Return False
        ElseIf (txtTimeout.Text > 65535) Then
            Msg("", True, texto(16, 2, False), MsgBoxStyle.Information)
            txtTimeout.SelectAll()
            txtTimeout.Focus()
            Return False
        Else
            Dim info As New valbezaBConfig.ChannelInfo
            Dim conf As New valbezaBConfig.CHOBD2

            ' The current configuration is re-read so that fields not shown on the form keep their
            ' values when conf is written back.
            taldavo.GetInfoCH(lblId.Text, info)
            taldavo.GetConfigCH(info.id, conf)

            ' Each failed set shows its own message, but saving continues and the function still
            ' returns True.
            If Not (taldavo.SetNameCH(lblId.Text, txtNombre.Text)) Then
                Msg("nombre", True, "", MsgBoxStyle.Information)
            End If

            If Not (taldavo.SetUnityCH(lblId.Text, btnUnidad.Tag)) Then
                Msg("unidad", True, "", MsgBoxStyle.Information)
            End If

            Dim subConf As New valbezaBConfig.CHOBD2_SubCH
            subConf = conf.config
            subConf.aux_c = txtAuxC.Text
            subConf.aux_d = txtAuxD.Text
            subConf.pid = txtPid.Text
            subConf.timeout = txtTimeout.Text
            subConf.type_conv = cboConv.SelectedIndex
            conf.config = subConf
            If Not (taldavo.SetConfigCH(lblId.Text, conf)) Then
                Msg("config", True, "", MsgBoxStyle.Information)
            End If

            ' Status is written only while the status button is enabled.
            If btnEstado.Enabled Then
                Msg(taldavo.SetStatusCH(lblId.Text, estado), False, "", MsgBoxStyle.Information)
            End If

            faltaGuardar = True
            frms_btnGuardar(Me, False)
            ' A click_ caller refreshes the grid at ide_ant; otherwise the grid's current row is
            ' used.
            If frmListaOBD2.Visible Then
                If (click_) Then
                    frmListaOBD2.grillaAct(frmListaOBD2.ide_ant)
                Else
                    frmListaOBD2.grillaAct(frmListaOBD2.dgvOBD2.CurrentRow.Index)
                End If
            End If
            Return True
        End If
    End Function
    Private Sub btnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrar.Click
        If (frm_cerrar(frm_Cambio, Me)) Then
            Me.Close()
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        frms_btnGuardar(Me, False)
        ' Clears the pending-change flag and reloads the stored values.
        frm_Load(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Edits to the aux boxes or the conversion choice only flag unsaved changes.
    ''' </summary>
    Private Sub txtAuxC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAuxC.TextChanged, txtAuxD.TextChanged, cboConv.SelectedIndexChanged
        frms_btnGuardar(Me, True)
    End Sub

End Class
