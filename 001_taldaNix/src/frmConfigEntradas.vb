Imports Taldavo
Imports Taldavo.valbezaBConfig
''' <summary>
''' Edits one mixer input channel: frm_Load reads its ChannelInfo and CHMixerIN from taldavo and
''' fills the name, unit, type, polarity and resistor lists and the voltage-to-value table, and
''' Guardar validates these controls and writes them back. Each edit handler enables the save
''' button, and frm_Load disables it last. The fields estado, nombreRechazado and autoHab are shared
''' by the handlers, and Habilitar uses them to decide whether the state button is switched on, only
''' enabled, or turned off. Closing goes through ConfigInternas.frm_cerrar, and on close the anchor
''' and favourite flags are stored with the form's name.
''' </summary>
Public Class frmConfigEntradas
    Private estado As Boolean = False 'estado activo o no del canal
    ''' <summary>
    ''' Starts True, so until txtNombre_TextChanged has checked a name, Habilitar keeps the state
    ''' button off.
    ''' </summary>
    Private nombreRechazado As Boolean = True 'true = el nombre ya esxiste; false =  no esxiste (nombre disponible para el canal)
    ''' <summary>
    ''' Set from the stored status on load and from each state-button click; Habilitar switches the
    ''' button on only while this is True.
    ''' </summary>
    Dim autoHab As Boolean 'auto habilita el canal si toda su configuracion es buena
    Public frm_Cambio As Boolean
    Public Anclar As Boolean
    Public Favori As Boolean

    Private Sub btnEstado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEstado.Click
        estado = ConfigInternas.btnEstado(btnEstado, estado, True)
        ' Copying the user's choice here means a later Habilitar call leaves a channel the user
        ' turned off only enabled, not switched back on.
        autoHab = estado
        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub
    Private Sub frmConfigEntradas_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ConfigInternas.CambiarXML("", Me.Name.ToString, ConfigInternas.VectorXML(Me, Anclar, Favori))
    End Sub
    Private Sub btnAnclar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = ConfigInternas.CIAnclar(sender, Anclar)
    End Sub
    Private Sub btnFavori_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = ConfigInternas.CIFavorito(sender, Favori)
    End Sub
    Private Sub frmConfigEntradas_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing is cancelled whenever frm_cerrar returns False.
        e.Cancel = Not (ConfigInternas.frm_cerrar(frm_Cambio, Me))
    End Sub
    Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub
    Public Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ConfigInternas.frms_load(Me)
        Dim info As New ChannelInfo
        Dim infoc As New CHMixerIN

        ConfigInternas.taldavo.GetInfoCH(lblId.Text, info)
        Dim obj As Object = infoc
        ConfigInternas.taldavo.GetConfigCH(lblId.Text, obj)
        ' The configuration is taken back from obj, so the form works with whatever GetConfigCH
        ' left in that variable.
        infoc = CType(obj, CHMixerIN)

        lblPin.Text = info.pin
        lblValor.Text = ""
        txtNombre.MaxLength = 14
        txtNombre.Text = info.name
        If Trim(info.name) <> "" Then btnEstado.Enabled = True

        ' seleccionar de la lista
        modUnidad.uniLst(info.unidad, btnUnidad)

        cboTipo.Items.Clear()
        cboPolaridad.Items.Clear()
        cboResistor.Items.Clear()

        ' Each list holds display-text and value pairs, and the entry matching the stored value is
        ' selected; if none matches, the index stays -1 after Clear and Guardar refuses to save
        ' until one is chosen.
        For i = 0 To GRAL_CNF_POLARIDAD.Length - 1
            cboPolaridad.Items.Add(New Cls_lista(GRAL_CNF_POLARIDAD_STR(i), GRAL_CNF_POLARIDAD(i)))
            If infoc.polaridad = GRAL_CNF_POLARIDAD(i) Then _
                cboPolaridad.SelectedIndex = cboPolaridad.Items.Count - 1
        Next

        For i = 0 To MIXIN_RESISTOR.Length - 1
            cboResistor.Items.Add(New Cls_lista(MIXIN_RESISTOR_STR(i), MIXIN_RESISTOR(i)))
            If infoc.resistor = MIXIN_RESISTOR(i) Then _
                cboResistor.SelectedIndex = cboResistor.Items.Count - 1
        Next

        ' Tabla de conversión: voltaje de entrada (columna 0) y valor (columna 1).
        dgvTabla.Rows.Clear()
        ' A channel with no stored table shows an empty grid.
        If infoc.tabla IsNot Nothing Then
            For i = 0 To infoc.tabla.Length - 1
                dgvTabla.Rows.Add(infoc.tabla(i)(0), infoc.tabla(i)(1))
            Next
        End If

        ' Setting the index raises cboTipo_SelectedIndexChanged, which enables the table for the
        ' analog types.
        For i = 0 To MIXIN_TYPE.Length - 1
            cboTipo.Items.Add(New Cls_lista(MIXIN_TYPE_STR(i), MIXIN_TYPE(i)))
            If MIXIN_TYPE(i) = infoc.mode Then _
                cboTipo.SelectedIndex = cboTipo.Items.Count - 1
        Next

        ' Any non-zero stored status counts as active, and autoHab follows it, so Habilitar
        ' switches an active channel back on.
        estado = ConfigInternas.btnEstado(btnEstado, info.status <> 0, False)
        autoHab = estado

        Habilitar()
        ' Done last, because Habilitar and the SelectedIndexChanged handlers raised while filling
        ' the controls have already enabled save.
        ConfigInternas.frms_btnGuardar(Me, False)
    End Sub
    ''' <summary>
    ''' Live value of the channel, called on every channel read while the form is visible.
    ''' </summary>
    Public Sub ObtChEventMostrar()
        Dim infoCH As New ChannelInfo
        ConfigInternas.taldavo.GetInfoCHMonitor(lblId.Text, infoCH)
        ' When sts_mon is off the label is left unchanged, so it keeps the last value or stays
        ' empty after a load.
        If infoCH.sts_mon Then
            lblValor.Text = infoCH.value & " " & btnUnidad.Tag
        End If
    End Sub
    Private Sub cboTipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTipo.SelectedIndexChanged
        ' The conversion table is only used by the analog types; a logic input keeps its table.
        If cboTipo.Items(cboTipo.SelectedIndex).ItemData = CStr(MIXIN_TYPE_LOGIC) Then
            dgvTabla.Enabled = False
        Else
            dgvTabla.Enabled = True
        End If
        ' Habilitar also enables save, so a type change marks the form as changed.
        Habilitar()
    End Sub
    Private Sub cboPolaridad_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPolaridad.SelectedIndexChanged, cboResistor.SelectedIndexChanged
        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub
    Private Sub dgvTabla_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvTabla.CellValidating
        ' Only numbers are accepted; an empty cell is allowed and skipped when saving.
        If e.RowIndex >= 0 AndAlso e.FormattedValue.ToString <> "" Then
            If Not ValidateNumber(e.FormattedValue.ToString) Then e.Cancel = True
        End If
    End Sub
    Private Sub dgvTabla_Cambio(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvTabla.CellEndEdit, dgvTabla.UserDeletedRow
        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' A rejected name turns the state button off directly and does not enable save; an
        ' accepted one goes through Habilitar, which enables both.
        If ConfigInternas.taldavo.CheckNameCH(lblId.Text, txtNombre.Text) = False Then
            txtNombre.ForeColor = Color.Red
            nombreRechazado = True
            estado = ConfigInternas.btnEstado(btnEstado, False, False)
        Else
            txtNombre.ForeColor = Color.Black
            nombreRechazado = False
            Habilitar()
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, tsbActualizar.Click
        ConfigInternas.frms_btnGuardar(Me, False)
        frm_Load(Nothing, Nothing)
    End Sub
    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Guardar(False)
    End Sub
    ''' <summary>
    ''' Returns False without writing anything when a non-blank name is rejected, no polarity or
    ''' resistor is chosen, a table voltage is out of range, or a non-logic type has fewer than two
    ''' complete points. After these checks, a failed write only shows a message: the remaining
    ''' writes still run and True is returned.
    ''' </summary>
    Public Function Guardar(ByVal click_ As Boolean) As Boolean
        Dim info As New ChannelInfo, infoc As New CHMixerIN

        ConfigInternas.taldavo.GetInfoCH(lblId.Text, info)
        Dim obj As Object = infoc
        ConfigInternas.taldavo.GetConfigCH(lblId.Text, obj)
        infoc = CType(obj, CHMixerIN)

        ' A blank name passes even while rejected; SetNameCH is then called with the blank text.
        If Trim(txtNombre.Text) <> "" And nombreRechazado = True Then
            Msg("canalexi", True, "", MsgBoxStyle.Information)
            Return False
        End If
        If cboPolaridad.SelectedIndex = -1 Then
            Msg("", True, texto(8, 1), MsgBoxStyle.Information)
            Return False
        End If
        If cboResistor.SelectedIndex = -1 Then
            Msg("", True, texto(8, 2), MsgBoxStyle.Information)
            Return False
        End If

        ' Rows with an empty cell are left out; the points are stored in voltage order. More than
        ' MIXIN_MAX_TABLE points are refused by SetConfigCH.
        Dim puntos As New List(Of Single())
        For Each fila As DataGridViewRow In dgvTabla.Rows
            If Not fila.IsNewRow AndAlso fila.Cells(0).Value IsNot Nothing AndAlso fila.Cells(1).Value IsNot Nothing _
               AndAlso fila.Cells(0).Value.ToString <> "" AndAlso fila.Cells(1).Value.ToString <> "" Then
                ' The cells were checked as numbers by dgvTabla_CellValidating, so CSng reads them
                ' directly; the first out-of-range voltage stops the save with its limit in the
                ' message.
                Dim v As Single = CSng(fila.Cells(0).Value)
                If v > MIXIN_VIN_MAX Then
                    Msg("", True, texto(8, 3) & MIXIN_VIN_MAX & texto(0, 1), MsgBoxStyle.Information)
                    Return False
                End If
                If v < MIXIN_VIN_MIN Then
                    Msg("", True, texto(8, 4) & MIXIN_VIN_MIN & texto(0, 1), MsgBoxStyle.Information)
                    Return False
                End If
                puntos.Add(New Single() {v, CSng(fila.Cells(1).Value)})
            End If
        Next
        ' Only complete rows count here, so rows (1, 20) and (5, "") give one point and a
        ' non-logic type is refused.
        If cboTipo.Items(cboTipo.SelectedIndex).ItemData <> CStr(MIXIN_TYPE_LOGIC) And puntos.Count < 2 Then
            Msg("", True, texto(8, 7), MsgBoxStyle.Information)
            Return False
        End If
        ' Ascending by voltage, e.g. rows (5, 100), (1, 20) are stored as {1, 20}, {5, 100}; rows
        ' with equal voltages keep no guaranteed order.
        puntos.Sort(Function(a As Single(), b As Single()) a(0).CompareTo(b(0)))

        If ConfigInternas.taldavo.SetNameCH(lblId.Text, txtNombre.Text) = False Then Msg("nombre", True, "", MsgBoxStyle.Information)
        ' While the state button is disabled, the stored status is not written.
        If btnEstado.Enabled = True Then
            If ConfigInternas.taldavo.SetStatusCH(lblId.Text, estado) = False Then Msg("estado", False, "", MsgBoxStyle.Information)
        End If
        If ConfigInternas.taldavo.SetUnityCH(lblId.Text, btnUnidad.Tag) = False Then Msg("unidad", False, "", MsgBoxStyle.Information)

        With infoc
            ' Each combo keeps its value in ItemData, which is copied into the configuration
            ' record.
            .mode = cboTipo.Items(cboTipo.SelectedIndex).ItemData
            .polaridad = cboPolaridad.Items(cboPolaridad.SelectedIndex).ItemData
            .resistor = cboResistor.Items(cboResistor.SelectedIndex).ItemData
            ' A logic input with fewer than two points keeps its stored table.
            If puntos.Count >= 2 Then
                .n_tabla = puntos.Count
                .tabla = puntos.ToArray()
            End If
        End With
        If ConfigInternas.taldavo.SetConfigCH(lblId.Text, infoc) = False Then Msg("config", True, "", MsgBoxStyle.Information)
        faltaGuardar = True
        ConfigInternas.frms_btnGuardar(Me, False)
        ' When the inputs list is open, its previously selected row is refreshed from the new
        ' configuration.
        If frmListaEntradasSalidas.Visible Then _
            ConfigInternas.listaActualizar(frmListaEntradasSalidas.dgvEntradas, frmListaEntradasSalidas.dgvEntradas.Rows(frmListaEntradasSalidas.ide_ant_ent).Cells(0).Value.ToString, frmListaEntradasSalidas.ide_ant_ent, "MIXER_IN")
        Return True
    End Function
    Private Sub btnUnidad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnidad.Click
        UnidadEstado(btnUnidad)
        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub
    ''' <summary>
    ''' Always enables save and returns Nothing. An empty or rejected name or no selected type turns
    ''' the state button off; otherwise autoHab chooses between switching it on and only enabling
    ''' it.
    ''' </summary>
    Private Function Habilitar()
        Dim habilitar_ As Boolean = True

        ConfigInternas.frms_btnGuardar(Me, True)

        If txtNombre.Text = "" Or nombreRechazado = True Then habilitar_ = False
        If cboTipo.SelectedIndex = -1 Then habilitar_ = False

        If habilitar_ = True Then
            If autoHab Then
                estado = ConfigInternas.btnEstado(btnEstado, True, False)
            Else
                btnEstado.Enabled = True
            End If
        Else
            estado = ConfigInternas.btnEstado(btnEstado, False, False)
        End If
        Return Nothing
    End Function
    Private Sub btnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrar.Click
        ' Me.Close raises FormClosing, which asks frm_cerrar once more before the form closes.
        If ConfigInternas.frm_cerrar(frm_Cambio, Me) Then Me.Close()
    End Sub
End Class
