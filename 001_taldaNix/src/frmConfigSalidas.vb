''' <summary>
''' lblid.Text serves as the channel key for every taldavo call, so the caller must set it before the
''' form loads.
''' </summary>
Public Class frmConfigSalidas
    ''' <summary>
    ''' estado mirrors the status shown on btnEstado. nombreRechazado starts True, so the status
    ''' stays forced off until CheckNameCH accepts a name. autoHab keeps the last status chosen, so
    ''' habilitar can bring it back once the name and reference are valid again.
    ''' </summary>
    Dim estado As Boolean = False, nombreRechazado As Boolean = True, autoHab As Boolean
    Public frm_Cambio As Boolean
    Public Anclar, Favori As Boolean
    Private Sub btnAnclar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = CIAnclar(sender, Anclar)
    End Sub
    Private Sub btnFavori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = CIFavorito(sender, Favori)
    End Sub
    Private Sub frmConfigSalidas_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Saves the form's layout and its anchor and favorite flags, keyed by the form name, each
        ' time the form closes.
        CambiarXML("", Me.Name.ToString, VectorXML(Me, Anclar, Favori))
    End Sub
    Public Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        frms_load(Me)
        Dim Channel As New Taldavo.valbezaBConfig.ChannelInfo
        Dim ConfigCanal As New Taldavo.valbezaBConfig.CHOutLog
        ' Both reads are keyed by lblid.Text and fill the two new structures that the rest of the
        ' load reads from.
        taldavo.GetInfoCH(lblid.Text, Channel)
        taldavo.GetConfigCH(lblid.Text, ConfigCanal)
        lblPin.Text = Channel.pin
        txtNombre.MaxLength = 14
        ' If this changes the text, it raises TextChanged, which runs CheckNameCH and habilitar
        ' before estado and autoHab are loaded below.
        txtNombre.Text = Channel.name
        ' Needed because Cancel and Refresh run frm_Load again; without it the polarity entries
        ' would be added twice.
        cboPolaridad.Items.Clear()
        uniLst(Channel.unidad, btnUnidad)
        For i As Integer = 0 To Global.Taldavo.valbezaBConfig.GRAL_CNF_POLARIDAD.Length - 1
            cboPolaridad.Items.Add(New Cls_lista(Global.Taldavo.valbezaBConfig.GRAL_CNF_POLARIDAD_STR(i), Global.Taldavo.valbezaBConfig.GRAL_CNF_POLARIDAD(i)))
            ' Items are added in table order, so Items.Count - 1 equals i. If no entry matches,
            ' SelectedIndex stays at -1 after the Clear.
            If ConfigCanal.polarity = Global.Taldavo.valbezaBConfig.MIXIN_RESISTOR(i) Then cboPolaridad.SelectedIndex = cboPolaridad.Items.Count - 1
        Next


        canalLoad(btnCanales, ConfigCanal.ch_ref)
        ' With False as the last argument, the button is set to the stored channel status, and the
        ' value it returns becomes the working status.
        estado = ConfigInternas.btnEstado(btnEstado, Channel.status, False)
        autoHab = estado

        ' Runs habilitar again now that autoHab holds the real status, since the earlier run from
        ' TextChanged used the old value.
        habilitar()
        ' habilitar marks the form as changed, so this resets the Save state after a plain load.
        frms_btnGuardar(Me, False)
    End Sub
    Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub
    Private Sub btnEstado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEstado.Click
        estado = ConfigInternas.btnEstado(btnEstado, estado, True)
        autoHab = estado
        frms_btnGuardar(Me, True)
    End Sub
    Private Sub btnCanales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanales.Click
        ' canalEstado updates btnCanales.Tag, which holds the reference read by habilitar and
        ' Guardar, so the status rules are checked again afterward.
        canalEstado(btnCanales, False, 14, lblid.Text)
        habilitar()
    End Sub
    Private Sub txtNombre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNombre.KeyPress
        ' The typed character is replaced by what soloLetrasNum returns for its code.
        e.KeyChar = soloLetrasNum(Asc(e.KeyChar))
    End Sub
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' nombreRechazado is True when CheckNameCH rejects the name; the text turns red and Guardar refuses
        ' any non-blank name.
        If taldavo.CheckNameCH(lblid.Text, txtNombre.Text) = False Then
            txtNombre.ForeColor = Color.Red
            nombreRechazado = True
        Else
            txtNombre.ForeColor = Color.Black
            nombreRechazado = False
        End If
        habilitar()
    End Sub
    Private Sub habilitar()
        ' For example, with an accepted name but a Tag of " ", Trim gives "", so the status is
        ' forced off. autoHab is left unchanged, so the status comes back once a reference is
        ' chosen.
        If nombreRechazado = True Or Trim(btnCanales.Tag) = "" Then
            estado = ConfigInternas.btnEstado(btnEstado, False, False)
        ElseIf autoHab = True Then
            estado = ConfigInternas.btnEstado(btnEstado, True, False)
        Else
            btnEstado.Enabled = True
        End If
        frms_btnGuardar(Me, True)
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Guardar(False)
    End Sub
    Public Function Guardar(ByVal click_ As Boolean) As Boolean
        Dim ConfigCanal As New Taldavo.valbezaBConfig.CHOutLog
        ' A blank name passes this check even while nombreRechazado is True.
        If Trim(txtNombre.Text) <> "" And nombreRechazado Then
            Msg("canalexi", True, "", MsgBoxStyle.Information)
            Return False
        Else
            ' A failed setter only shows a message; saving goes on and the function still returns
            ' True.
            If taldavo.SetNameCH(lblid.Text, txtNombre.Text) = False Then Msg("nombre", True, "", MsgBoxStyle.Information)
            If taldavo.SetUnityCH(lblid.Text, btnUnidad.Tag) = False Then Msg("unidad", True, "", MsgBoxStyle.Information)
            ConfigCanal.ch_ref = Trim(btnCanales.Tag)
            ' Saves the ItemData value of the selected polarity entry, not its displayed text.
            ConfigCanal.polarity = cboPolaridad.Items(cboPolaridad.SelectedIndex).ItemData

            ConfigCanal.ch_id = lblid.Text

            If taldavo.SetConfigCH(lblid.Text, ConfigCanal) = False Then Msg("config", True, "", MsgBoxStyle.Information)
            ' The status is written only while btnEstado is enabled.
            If btnEstado.Enabled = True Then taldavo.SetStatusCH(lblid.Text, estado)
            faltaGuardar = True
            frms_btnGuardar(Me, False)

            If frmListaEntradasSalidas.Visible = True Then
                ' Refreshes the grid row at ide_ant_sal, passing that row's first cell value as
                ' its key.
                listaActualizar(frmListaEntradasSalidas.dgvSalidas, frmListaEntradasSalidas.dgvSalidas.Rows(frmListaEntradasSalidas.ide_ant_sal).Cells(0).Value.ToString(), frmListaEntradasSalidas.ide_ant_sal, "LOGICOS")
            End If
            Return True
        End If
    End Function
    ''' <summary>
    ''' Cancel and Refresh both reload the channel from taldavo, which discards unsaved edits.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, tsbActualizar.Click
        frms_btnGuardar(Me, False)
        frm_Load(Nothing, Nothing)

    End Sub
    Private Sub btnUnidad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnidad.Click
        UnidadEstado(btnUnidad)
        frms_btnGuardar(Me, True)
    End Sub

    Private Sub cboPolaridad_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPolaridad.SelectedIndexChanged
        frms_btnGuardar(Me, True)
    End Sub
    Private Sub btnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrar.Click
        ' Me.Close raises FormClosing, which calls frm_cerrar a second time.
        If frm_cerrar(Me.frm_Cambio, Me) Then Me.Close()
    End Sub
    Private Sub frmConfigSalidas_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is cancelled whenever frm_cerrar returns False.
        e.Cancel = (frm_cerrar(Me.frm_Cambio, Me) = False)
    End Sub
End Class
