' Edits one CAN channel, identified by lblId, together with its groups of sub-channels. frm_Load
' reads the channel through taldavo into GinfoCAN and GcnfCAN, copies the group array into GSC,
' and fills the combos and both grids. It also records a snapshot in the _CC fields, which
' btnCancel_Click later writes back. Group and sub-channel edits change GSC and are pushed at once
' by Guardar2. The header fields (type, mode, alignment, device, rate, direction, timeout) are
' written only by Guardar. The flags cargando, llenandoSubCanal and revirtiendoCombo keep handlers
' raised by code from marking the form as changed or discarding data.
Imports Taldavo

Public Class frmConfigCAN
    ''' <summary>
    ''' Index 0 of each pair is the channel itself and index 1 is the sub-channel in the editor.
    ''' estado holds what btnEstado last showed. autoHab(0) keeps the user's own choice, so
    ''' habilitar can switch the channel back on once its name is accepted again.
    ''' </summary>
    Private estado(1) As Boolean, autoHab(1) As Boolean
    ''' <summary>
    ''' cantCom and cantSubCH are set in frm_Load to 4 and 16. They cap the rows of dgvCompuestos
    ''' and dgvCanSubCH. nombreRechazado uses the same 0 and 1 indexing as estado.
    ''' </summary>
    Private cantCom As Integer, cantSubCH As Integer, nombreRechazado(1) As Boolean
    ''' <summary>
    ''' cargando is True while frm_Load runs, so change handlers neither flag the form as changed nor
    ''' discard data. llenandoSubCanal is True while a sub-channel's values are put into the text boxes, so that
    ''' filling does not enable btnMod.
    ''' </summary>
    Private cargando As Boolean = True, llenandoSubCanal As Boolean = True
    ''' <summary>
    ''' Last accepted indices of cboAccion and cboTipo. When the user refuses a change that would
    ''' discard data, the combo is set back to these.
    ''' </summary>
    Private selAcc As Integer = 0, selTipo As Integer = 0
    ''' <summary>
    ''' Set just before a combo is put back to its previous index. The change handler sees it,
    ''' clears it and exits, so restoring the combo does not ask the user a second time.
    ''' </summary>
    Private revirtiendoCombo As Boolean = False

    ''' <summary>
    ''' Set by the caller before the form loads. When True, frm_Load selects the first direction
    ''' entry and locks cboAccion.
    ''' </summary>
    Public soloRecepcion As Boolean

    ''' <summary>
    ''' GinfoCAN is the whole channel record passed to and from taldavo. GcnfCAN is its config part,
    ''' edited here and copied back into GinfoCAN.config before every SetConfigCH.
    ''' </summary>
    Private GinfoCAN As valbezaBConfig.CHCANBus = New valbezaBConfig.CHCANBus
    Private GcnfCAN As valbezaBConfig.CHCANBus_SubCH
    ''' <summary>
    ''' Working list of groups. dgvCompuestos holds one row per element in the same order. Within
    ''' the selected group, row k of dgvCanSubCH is lst_ch(k), so grid indices and array indices can
    ''' be used interchangeably.
    ''' </summary>
    Private GSC() As valbezaBConfig.CHCANBus_SubCHList
    ''' <summary>
    ''' Points at the lst_ch of the group whose sub-channels were last put into dgvCanSubCH.
    ''' </summary>
    Private GcnfSubCH() As valbezaBConfig.CHCANBus_SID
    ''' <summary>
    ''' Becomes True only when btnCerrar_Click closes the form.
    ''' </summary>
    Private botonSalida As Boolean = False
    ''' <summary>
    ''' True from btnAgregar_Click until the next sub-channel fill or btnMod_Click. While set, the
    ''' editor shows mask FFFF and btnMod writes to the last row.
    ''' </summary>
    Private agregar As Boolean = False
    ''' <summary>
    ''' Index of the selected sub-channel in dgvCanSubCH and in the current group's lst_ch.
    ''' btnQuitar_Click and btnMod_Click act on this entry, and a negative value stops
    ''' btnQuitar_Click.
    ''' </summary>
    Private aselect As Integer = 0

    ''' <summary>
    ''' Header part of the Cancel snapshot. It mirrors the stored config fields plus the channel's
    ''' name, unit and status. The groups are kept separately, in CHCANBus_SubCHList_CC.
    ''' </summary>
    Private Structure CHCANBus_SubCH_C
        Public nom As String
        Public uni As String
        Public est As Boolean
        Public align As Byte
        Public cant_list As Byte
        Public ch_list As CHCANBus_SubCHList_C
        Public device As UInt32
        Public mask As UInt32
        Public modo As Byte
        Public timeout As UInt16
        Public tx_rate As Byte
        Public type As Byte
        Public type_dir As Byte
    End Structure

    ''' <summary>
    ''' Snapshot copy of one group: its offset, sub_id, mask, sub-channel count, and a copy of each
    ''' sub-channel.
    ''' </summary>
    Public Structure CHCANBus_SubCHList_C
        Public lst_ch() As CHCANBus_SID_C
        Public mask As UInt16
        Public n_ch As Byte
        Public offset As UInt16
        Public sub_id As UInt16
    End Structure
    ''' <summary>
    ''' Snapshot of one sub-channel. It holds the stored conversion fields plus the name, status and
    ''' unit read through taldavo.GetInfoCH, so Cancel can restore those as well.
    ''' </summary>
    Public Structure CHCANBus_SID_C
        Public nom As String
        Public est As Boolean
        Public uni As String
        Public adder As Int16
        Public ch_in As String
        Public divisor As Int16
        Public length As Byte
        Public mask As UInt16
        Public multiplier As Int16
        Public offset As Byte
    End Structure
    ''' <summary>
    ''' Last dgvCompuestos row that gained a cell. dgvCompuestos_CellEnter reloads the sub-channel
    ''' grid only when the row differs. It starts at 0, so entering row 0 first triggers no reload.
    ''' </summary>
    Dim grilla_comp_rows As Integer = 0

    Public Sub New()
        InitializeComponent()
        ' btnImportar_Click has no Handles clause, so its Click event is attached here when the
        ' form is built.
        AddHandler btnImportar.Click, AddressOf btnImportar_Click
    End Sub

    Private Sub frmConfigCAN_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' On close, the form's name and a vector built from Anclar and Favori are passed to
        ' CambiarXML, so those two flags outlive the form.
        CambiarXML("", Me.Name.ToString, VectorXML(Me, Anclar, Favori))
    End Sub
    Private Sub btnAnclar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = CIAnclar(sender, Anclar)
    End Sub
    Private Sub btnFavori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = CIFavorito(sender, Favori)
    End Sub

    Private Sub btnEstado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEstado0.Click
        ' btnEstado toggles the button and returns the new state. autoHab follows that choice so
        ' habilitar can restore it later, and the change enables the save button.
        estado(0) = btnEstado(btnEstado0, estado(0), True)
        autoHab(0) = estado(0)
        frms_btnGuardar(Me, True)
    End Sub
    Private Sub frmConfigCAN_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is cancelled whenever frm_cerrar, given frm_Cambio, returns False.
        e.Cancel = Not frm_cerrar(frm_Cambio, Me)
    End Sub
    Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub
    Public frm_Cambio As Boolean 'variable que indica que hay un cambio en el formulario esto se pasa al formulario madre
    Public Anclar As Boolean
    Public Favori As Boolean
    ''' <summary>
    ''' Builds the whole form from what taldavo holds for lblId. btnImportar_Click and
    ''' btnCancel_Click call it again to rebuild after the stored config changes. It runs in order:
    ''' reset the controls, read the channel, take the header snapshot, fill the combos, fill the
    ''' group and sub-channel grids with their snapshot, and finally clear cargando.
    ''' </summary>
    Public Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cargando = True

        frms_load(Me)

        botonSalida = False


        '*************************>combos<*********************************************
        cboTipo.Items.Clear()
        ' The designer's placeholder items are cleared from every combo, the type combo just above
        ' included, so each list comes only from the valbezaBConfig tables below.
        cboAccion.Items.Clear()
        cboAlineacion.Items.Clear()
        cboTrasmicion.Items.Clear()
        cboId.Items.Clear()


        '*************************>textbox<*********************************************
        txtNombre0.MaxLength = 14
        ' Lengths follow the ranges enforced later: a 14-character name, five digits for a timeout
        ' up to 65535, one digit for a size of 1 to 4, three for an offset up to 255, four hex
        ' digits for the mask, six for a sign plus five digits, and ten for a device number up to
        ' 4294967295.
        txtResepcion.MaxLength = 5
        txtNombre1.MaxLength = txtNombre0.MaxLength
        txtTamano.MaxLength = 1
        txtDesp.MaxLength = 3
        txtMas.MaxLength = 4
        txtMul.MaxLength = 6
        txtDiv.MaxLength = 6
        txtSum.MaxLength = 6
        txtDevice.MaxLength = 10

        cantCom = 4 'cantidad de Canales Compuestos
        cantSubCH = 16 'cantidad de Subcanales

        ' Clears both grids and puts the default sub-channel values into the editor, so nothing
        ' left from an earlier load survives a reload.
        limpiarCanalCAN()

        Dim info = New valbezaBConfig.ChannelInfo
        ' info is read right after this call, so GetInfoCH fills it with the channel's name, unit
        ' and status.
        taldavo.GetInfoCH(lblId.Text, info)
        txtNombre0.Text = info.name
        Call uniLst(info.unidad, Me.btnUnidad0)

        ' Replaces GinfoCAN with the stored record. GcnfCAN becomes the working copy of its
        ' config, including ch_list.
        taldavo.GetConfigCH(lblId.Text, GinfoCAN)
        GcnfCAN = GinfoCAN.config

        ' Header part of the Cancel snapshot, taken from the freshly read name, unit, status and
        ' config. Cancelar_Cargar takes it again after every save.
        CHCANBus_SubCH_CC.nom = info.name
        CHCANBus_SubCH_CC.uni = info.unidad
        CHCANBus_SubCH_CC.est = info.status
        CHCANBus_SubCH_CC.align = GcnfCAN.align
        CHCANBus_SubCH_CC.cant_list = GcnfCAN.cant_list
        CHCANBus_SubCH_CC.device = GcnfCAN.device
        CHCANBus_SubCH_CC.mask = GcnfCAN.mask
        CHCANBus_SubCH_CC.modo = GcnfCAN.modo
        CHCANBus_SubCH_CC.timeout = GcnfCAN.timeout
        CHCANBus_SubCH_CC.tx_rate = GcnfCAN.tx_rate
        CHCANBus_SubCH_CC.type = GcnfCAN.type
        CHCANBus_SubCH_CC.type_dir = GcnfCAN.type_dir

        ' Each entry pairs a label with its value from valbezaBConfig. The entry whose value
        ' equals the stored type is selected. selTipo is updated on every pass, so it ends holding
        ' the selected index.
        For i As Integer = 0 To valbezaBConfig.CAN_TDATA_STR.Length - 1
            cboTipo.Items.Add(New Cls_lista(valbezaBConfig.CAN_TDATA_STR(i), valbezaBConfig.CAN_TDATA(i)))
            ' Setting SelectedIndex here raises cboTipo_SelectedIndexChanged while cargando is True, so
            ' a non-composite type leaves the groups untouched.
            If GcnfCAN.type = valbezaBConfig.CAN_TDATA(i) Then
                cboTipo.SelectedIndex = i
            End If
            selTipo = cboTipo.SelectedIndex
        Next i

        ' Only types whose ItemData is 3 or 4 use groups. For those, the groups box is shown and
        ' the form grows to make room; otherwise the box is hidden and the form is shorter.
        If cboTipo.Items(cboTipo.SelectedIndex).ItemData = 3 Or cboTipo.Items(cboTipo.SelectedIndex).ItemData = 4 Then
            gbxCompuestos.Visible = True
            Me.Height = 641
        Else
            gbxCompuestos.Visible = False
            Me.Height = 451
        End If
        ' As with the type, each of these combos selects the entry whose value equals the stored
        ' field. If no value matches, the combo stays unselected.
        For i As Integer = 0 To valbezaBConfig.CAN_MODE_STR.Length - 1
            cboId.Items.Add(New Cls_lista(valbezaBConfig.CAN_MODE_STR(i), valbezaBConfig.CAN_MODE(i)))
            If GcnfCAN.modo = valbezaBConfig.CAN_MODE(i) Then
                cboId.SelectedIndex = i
            End If
        Next

        For i As Integer = 0 To valbezaBConfig.CAN_ALIGN.Length - 1
            cboAlineacion.Items.Add(New Cls_lista(valbezaBConfig.CAN_ALIGN_STR(i), valbezaBConfig.CAN_ALIGN(i)))
            If GcnfCAN.align = valbezaBConfig.CAN_ALIGN(i) Then
                cboAlineacion.SelectedIndex = i
            End If
        Next

        For i As Integer = 0 To valbezaBConfig.CAN_TX_HZ.Length - 1
            ' The rates are added as plain text. Guardar and btnExportar_Click read
            ' cboTrasmicion.Text straight back into tx_rate, so each rate's text is also its
            ' value.
            cboTrasmicion.Items.Add(valbezaBConfig.CAN_TX_HZ(i).ToString)
            If GcnfCAN.tx_rate = valbezaBConfig.CAN_TX_HZ(i) Then
                cboTrasmicion.SelectedIndex = i
            End If
        Next
        ' A stored rate that is not in the table falls back to the first rate rather than leaving
        ' the combo empty.
        If cboTrasmicion.SelectedIndex = -1 Then cboTrasmicion.SelectedIndex = 0

        For i As Integer = 0 To valbezaBConfig.CAN_DIR.Length - 1
            cboAccion.Items.Add(New Cls_lista(valbezaBConfig.CAN_DIR_STR(i), valbezaBConfig.CAN_DIR(i)))
            If GcnfCAN.type_dir = valbezaBConfig.CAN_DIR(i) Then
                cboAccion.SelectedIndex = i
            End If
            selAcc = cboAccion.SelectedIndex
        Next
        ' When soloRecepcion is set, the direction is fixed to the first entry and cannot be changed.
        ' Because cargando is still True, the change handler does not clear the sub-channels.
        If soloRecepcion Then
            cboAccion.Enabled = False
            cboAccion.SelectedIndex = 0
        Else
            cboAccion.Enabled = True
        End If

        ' Direction value 0 lets the user type a timeout and sub-channel names and locks the rate.
        ' Any other direction does the reverse: names then come from channels picked in
        ' frmCanales.
        If 0 = cboAccion.Items(cboAccion.SelectedIndex).ItemData Then

            txtResepcion.Enabled = True
            cboTrasmicion.Enabled = False
            txtNombre1.ReadOnly = False
        Else
            txtResepcion.Enabled = False
            cboTrasmicion.Enabled = True
            txtNombre1.ReadOnly = True
        End If
        txtResepcion.Text = GcnfCAN.timeout
        txtDevice.Text = Convert.ToString(GcnfCAN.device)
        dgvCompuestos.Rows.Clear()
        GSC = GcnfCAN.ch_list
        Dim infoSubCH = New valbezaBConfig.ChannelInfo
        CHCANBus_SubCHList_CC = Nothing
        If Not GSC Is Nothing Then

            ' Copies every group and sub-channel into the Cancel snapshot, reading each
            ' sub-channel's name, unit and status from the device.
            ReDim CHCANBus_SubCHList_CC(GSC.Length - 1)
            For i As Integer = 0 To GSC.Length - 1
                ' Each group row shows its label, offset, sub_id and uppercase hex mask; for
                ' example, mask 255 appears as "FF".
                dgvCompuestos.Rows.Add("Grupo " & i, GSC(i).offset, GSC(i).sub_id, UCase(Convert.ToString(GSC(i).mask, 16)))
                CHCANBus_SubCHList_CC(i).offset = GSC(i).offset
                CHCANBus_SubCHList_CC(i).mask = GSC(i).mask
                CHCANBus_SubCHList_CC(i).n_ch = GSC(i).n_ch
                CHCANBus_SubCHList_CC(i).sub_id = GSC(i).sub_id
                Dim ch_list = New CHCANBus_SID_C() {}
                ' A group with n_ch 0 gets an empty array, because the upper bound is -1, and the
                ' inner loop does not run.
                ReDim ch_list(GSC(i).n_ch - 1)
                For j As Integer = 0 To GSC(i).n_ch - 1
                    taldavo.GetInfoCH(GSC(i).lst_ch(j).ch_in, infoSubCH)
                    ch_list(j).nom = infoSubCH.name
                    ch_list(j).est = infoSubCH.status
                    ch_list(j).uni = infoSubCH.unidad
                    ch_list(j).adder = GSC(i).lst_ch(j).adder
                    ch_list(j).ch_in = GSC(i).lst_ch(j).ch_in
                    ch_list(j).divisor = GSC(i).lst_ch(j).divisor
                    ch_list(j).mask = GSC(i).lst_ch(j).mask
                    ch_list(j).length = GSC(i).lst_ch(j).length
                    ch_list(j).multiplier = GSC(i).lst_ch(j).multiplier
                    ch_list(j).offset = GSC(i).lst_ch(j).offset

                Next
                CHCANBus_SubCHList_CC(i).lst_ch = ch_list
            Next
            ' Shows group 0's sub-channels, then loads the last of them into the editor. If the
            ' group has none, the row index passed is -1 and dgvCanSubCH_CellClick does nothing.
            GcnfSubCH = GSC(0).lst_ch
            dgvCompuestos.Rows.Item(0).Selected = True
            dgvCompuestos_CellClick(Nothing, Nothing)
            Dim dge = New DataGridViewCellEventArgs(0, dgvCanSubCH.Rows.Count - 1)
            dgvCanSubCH_CellClick(dgvCanSubCH, dge)

        Else
            ' With no stored groups, the grid gets one zeroed row "Grupo 0" and GSC one default
            ' element without sub-channels. The group snapshot stays Nothing.
            dgvCompuestos.Rows.Add("Grupo " & dgvCompuestos.Rows.Count, "0", "0", "0")
            ReDim GSC(0)
            GSC(0).sub_id = 0
            GSC(0).offset = 0
            GSC(0).mask = 0
            btnAgregar.Enabled = True
        End If
        ' The fills above can enable btnMod through the change handlers; it starts disabled until
        ' the user edits a sub-channel.
        btnMod.Enabled = False

        loadGrillas(dgvCanSubCH)
        loadGrillas(dgvCompuestos)
        ' Shows the stored channel status without raising a change, and makes it the remembered
        ' automatic state.
        estado(0) = btnEstado(btnEstado0, info.status, False)
        autoHab(0) = estado(0)
        dgvCanSubCH.ClearSelection()

        habilitar(0)

        ' cargando is cleared only here so the handlers fired during load do not mark the form as
        ' changed.
        cargando = False
        ' The form now matches what taldavo holds, so the save button starts disabled.
        frms_btnGuardar(Me, False)
    End Sub

    ''' <summary>
    ''' Default sub-channel values: size 1, offset 0, mask FFFF, multiplier 1, divisor 1 and adder
    ''' 0. The divisor is never left at zero.
    ''' </summary>
    Private Sub limpiarCanalCAN()
        txtNombre0.Text = ""
        txtDevice.Text = "0"
        dgvCompuestos.Rows.Clear()
        txtNombre1.Text = ""
        txtTamano.Text = "1"
        txtDesp.Text = "0"
        txtMas.Text = "FFFF"
        txtMul.Text = "1"
        txtDiv.Text = "1"
        txtSum.Text = "0"
        dgvCanSubCH.Rows.Clear()
        btnQuitar.Enabled = False
        lblid1.Text = "Id:"
        txtNombre1.Text = ""
        btnMod.Enabled = False
    End Sub
    Dim CHCANBus_SubCH_CC As CHCANBus_SubCH_C
    Dim CHCANBus_SubCHList_CC() As CHCANBus_SubCHList_C
    ''' <summary>
    ''' Takes the Cancel snapshot again from the current GcnfCAN and GSC and from taldavo's names,
    ''' units and statuses. Guardar calls it after saving, so a later Cancel returns to the saved
    ''' state rather than the state at load.
    ''' </summary>
    Public Function Cancelar_Cargar()
        Dim infoSubCH = New valbezaBConfig.ChannelInfo
        taldavo.GetInfoCH(lblId.Text, infoSubCH)
        CHCANBus_SubCH_CC.nom = infoSubCH.name
        CHCANBus_SubCH_CC.uni = infoSubCH.unidad
        CHCANBus_SubCH_CC.est = infoSubCH.status
        CHCANBus_SubCH_CC.align = GcnfCAN.align
        CHCANBus_SubCH_CC.cant_list = GcnfCAN.cant_list
        CHCANBus_SubCH_CC.device = GcnfCAN.device
        CHCANBus_SubCH_CC.mask = GcnfCAN.mask
        CHCANBus_SubCH_CC.modo = GcnfCAN.modo
        CHCANBus_SubCH_CC.timeout = GcnfCAN.timeout
        CHCANBus_SubCH_CC.tx_rate = GcnfCAN.tx_rate
        CHCANBus_SubCH_CC.type = GcnfCAN.type
        CHCANBus_SubCH_CC.type_dir = GcnfCAN.type_dir

        Dim infoSubCHSub = New valbezaBConfig.ChannelInfo
        CHCANBus_SubCHList_CC = Nothing
        If Not GSC Is Nothing Then
            ReDim CHCANBus_SubCHList_CC(GSC.Length - 1)
            For i As Integer = 0 To GSC.Length - 1
                CHCANBus_SubCHList_CC(i).offset = GSC(i).offset
                CHCANBus_SubCHList_CC(i).mask = GSC(i).mask
                CHCANBus_SubCHList_CC(i).n_ch = GSC(i).n_ch
                CHCANBus_SubCHList_CC(i).sub_id = GSC(i).sub_id
                Dim ch_list = New CHCANBus_SID_C() {}
                ReDim ch_list(GSC(i).n_ch - 1)
                For j As Integer = 0 To GSC(i).n_ch - 1
                    taldavo.GetInfoCH(GSC(i).lst_ch(j).ch_in, infoSubCHSub)
                    ch_list(j).nom = infoSubCHSub.name
                    ch_list(j).est = infoSubCHSub.status
                    ch_list(j).uni = infoSubCHSub.unidad
                    ch_list(j).adder = GSC(i).lst_ch(j).adder
                    ch_list(j).ch_in = GSC(i).lst_ch(j).ch_in
                    ch_list(j).divisor = GSC(i).lst_ch(j).divisor
                    ch_list(j).mask = GSC(i).lst_ch(j).mask
                    ch_list(j).length = GSC(i).lst_ch(j).length
                    ch_list(j).multiplier = GSC(i).lst_ch(j).multiplier
                    ch_list(j).offset = GSC(i).lst_ch(j).offset

                Next
                CHCANBus_SubCHList_CC(i).lst_ch = ch_list
            Next

        End If
    End Function
    Private Sub Botones(ByVal tipo As Integer)
        Select Case tipo
            Case 1
            Case 2
            Case 3
        End Select
    End Sub
    Private Sub txtNombre0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre0.TextChanged
        ' nombreRechazado is True when the name is rejected, either because the name check fails or because
        ' it equals the sub-channel's name.
        If Not taldavo.CheckNameCH(lblId.Text, txtNombre0.Text) Or txtNombre0.Text = txtNombre1.Text Then
            txtNombre0.ForeColor = Color.Red
            nombreRechazado(0) = True
        Else
            txtNombre0.ForeColor = Color.Black
            nombreRechazado(0) = False
        End If
        ' A rejected name, or one equal to the sub-channel's name, turns the channel status off
        ' through habilitar.
        habilitar(0)
        frms_btnGuardar(Me, True)
    End Sub

    Private Sub txtNombre1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre1.TextChanged
        ' Same rule as for the channel name, checked against the sub-channel's id. Sub-channel
        ' edits are committed through btnMod, so that button is enabled rather than the save
        ' button.
        If Not taldavo.CheckNameCH(lblid1.Text, txtNombre1.Text) Or txtNombre0.Text = txtNombre1.Text Then
            txtNombre1.ForeColor = Color.Red
            nombreRechazado(1) = True
        Else
            txtNombre1.ForeColor = Color.Black
            nombreRechazado(1) = False
        End If
        habilitar(1)
        If btnMod.Enabled = False Then btnMod.Enabled = True
    End Sub
    Private Sub cboTipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTipo.SelectedIndexChanged
        ' The change came from putting the combo back, so the guard is consumed and nothing else
        ' runs.
        If revirtiendoCombo Then revirtiendoCombo = False : Exit Sub
        ' For value 4 the grid hides colId and colMask, leaving only the offset column editable.
        ' Value 3 shows all columns.
        If cboTipo.Items.Item(cboTipo.SelectedIndex).ItemData = 3 Or cboTipo.Items.Item(cboTipo.SelectedIndex).ItemData = 4 Then
            gbxCompuestos.Visible = True
            Me.Height = 641
            If cboTipo.Items(cboTipo.SelectedIndex).ItemData = 4 Then
                dgvCompuestos.Columns.Item("colId").Visible = False
                dgvCompuestos.Columns.Item("colMask").Visible = False
            Else
                dgvCompuestos.Columns.Item("colId").Visible = True
                dgvCompuestos.Columns.Item("colMask").Visible = True
            End If
        Else
            ' During load the type is only being displayed, so the groups must not be trimmed.
            If cargando Then Exit Sub
            If GSC.Length > 1 Then
                ' Leaving a grouped type would drop every group after the first. With more than
                ' one group the user is asked first; on No the previous type is restored under
                ' revirtiendoCombo.
                If MessageBox.Show(texto(5, 1, False), texto(0, 7, False), System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.No Then
                    revirtiendoCombo = True
                    cboTipo.SelectedIndex = selTipo
                    frms_btnGuardar(Me, True)
                    Exit Sub
                End If
            End If
            gbxCompuestos.Visible = False
            Me.Height = 451
            ' Keeps only group 0. For example, a GSC with three groups becomes one element
            ' carrying group 0's list, mask, count, offset and sub_id. The grids are rebuilt from
            ' it and Guardar2 pushes it at once.
            Dim nuevoGSC() As valbezaBConfig.CHCANBus_SubCHList
            nuevoGSC = Nothing
            ReDim nuevoGSC(0)
            nuevoGSC(0).lst_ch = GSC(0).lst_ch
            nuevoGSC(0).mask = GSC(0).mask
            nuevoGSC(0).n_ch = GSC(0).n_ch
            nuevoGSC(0).offset = GSC(0).offset
            nuevoGSC(0).sub_id = GSC(0).sub_id
            GSC = nuevoGSC
            dgvCompuestos.Rows.Clear()
            dgvCompuestos.Rows.Add("Grupo " & dgvCompuestos.Rows.Count, nuevoGSC(0).offset, nuevoGSC(0).sub_id, UCase(Convert.ToString(nuevoGSC(0).mask, 16)))
            dgvCanSubCH.Rows.Clear()
            dgvCompuestos_CellClick(Nothing, Nothing)
            Guardar2()
        End If
        selTipo = cboTipo.SelectedIndex
        frms_btnGuardar(Me, True)
    End Sub

    Private Sub cboAccion_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAccion.SelectedIndexChanged
        ' Ignored while loading, and when the combo has no selection.
        If cboAccion.SelectedIndex = -1 Or cargando Then Exit Sub

        If revirtiendoCombo Then revirtiendoCombo = False : Exit Sub
        ' A new direction invalidates the existing sub-channels. When any are shown, the user must
        ' confirm; otherwise the old direction is restored.
        If dgvCanSubCH.Rows.Count > 0 Then
            If MessageBox.Show(texto(5, 2, False), texto(0, 7, False), System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.No Then
                revirtiendoCombo = True
                cboAccion.SelectedIndex = selAcc
                frms_btnGuardar(Me, True)
                Exit Sub
            End If
        End If
        selAcc = cboAccion.SelectedIndex
        ' The editor is reset, with size "0" here rather than the "1" used by limpiarCanalCAN, and
        ' the sub-channel status is switched off.
        lblid1.Text = ""
        txtNombre1.Text = ""
        estado(1) = btnEstado(btnEstado1, False, False)
        txtTamano.Text = "0"
        txtDesp.Text = "0"
        txtMas.Text = "FFFF"
        txtMul.Text = "1"
        txtDiv.Text = "1"
        txtSum.Text = "0"
        btnMod.Enabled = False
        ' sender is cboAccion, so this reads the value of the newly selected direction.
        If cboAccion.Items(CInt(sender.selectedindex)).ItemData = 0 Then
            txtResepcion.Enabled = True
            cboTrasmicion.Enabled = False
            cboTrasmicion.SelectedIndex = 0
            txtNombre1.ReadOnly = False
        Else
            txtResepcion.Enabled = False
            cboTrasmicion.Enabled = True
            txtNombre1.ReadOnly = True
        End If

        If Not cargando Then
            ' All groups are discarded. Both grids are emptied, one zeroed group row is added, and
            ' GSC becomes a single default element. This is not pushed until a later Guardar2 or
            ' Guardar.
            dgvCanSubCH.Rows.Clear()
            dgvCompuestos.Rows.Clear()
            dgvCompuestos.Rows.Add("Grupo " & "0", "0", "0", "0")

            ReDim GSC(0)
        End If
        btnAgregar.Enabled = True
        frms_btnGuardar(Me, True)
    End Sub

    Private Sub txtTamano_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTamano.KeyPress, txtResepcion.KeyPress, txtDesp.KeyPress, txtDevice.KeyPress
        ' soloNum filters each key for unsigned fields. txtResepcion is also listed in
        ' txtmul_KeyPress, so both filters run on its keys.
        e.KeyChar = soloNum(Asc(e.KeyChar))
    End Sub
    Private Sub txtmul_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMul.KeyPress, txtResepcion.KeyPress, txtDiv.KeyPress, txtSum.KeyPress
        ' soloNumNeg filters keys for fields that accept a sign.
        e.KeyChar = soloNumNeg(Asc(e.KeyChar), sender)

    End Sub
    Private Sub txtmul_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMul.Validating
        ' Empty or a lone "-" becomes 1. Otherwise the value is clamped to ±32767; for example,
        ' 40000 becomes 32767 and -40000 becomes -32767.
        If sender.Text = "" Or sender.Text = "-" Then
            sender.Text = 1
        ElseIf CInt(sender.Text) > 32767 Then
            sender.Text = 32767
        ElseIf CInt(sender.Text) < -32767 Then
            sender.Text = -32767
        End If
    End Sub

    Private Sub txtResepcion_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtResepcion.Validating
        ' Empty becomes 0 and anything above 65535 is clamped to it; for example, 70000 becomes
        ' 65535.
        If sender.Text = "" Then
            sender.Text = 0
        ElseIf CInt(sender.Text) > 65535 Then
            sender.Text = 65535
        End If
    End Sub
    Private Sub txtTamano_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTamano.Validating
        ' Size is kept between 1 and 4: "0" or empty becomes 1 and "7" becomes 4.
        If txtTamano.Text = "" Or txtTamano.Text = "0" Then
            txtTamano.Text = 1
        ElseIf CInt(txtTamano.Text) > 4 Then
            txtTamano.Text = 4
        End If
    End Sub

    Private Sub btnEstado1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEstado1.Click
        ' Only direction value 0 lets the sub-channel status be toggled here. The change is
        ' committed by btnMod_Click.
        If cboAccion.Items(cboAccion.SelectedIndex).ItemData = 0 Then 'debe ser igual a lectura canal CAN
            estado(1) = btnEstado(btnEstado1, estado(1), True)
            If btnMod.Enabled = False Then btnMod.Enabled = True
        End If
    End Sub

    Private Sub btnAgregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAgregar.Click
        Dim NewSid, nomSub As String

        ' An empty id from GetCAN_SidRXFree, or a group already holding cantSubCH rows, refuses
        ' the add with a message.
        NewSid = taldavo.GetCAN_SidRXFree
        nomSub = ""
        If NewSid = "" Or cantSubCH = dgvCanSubCH.Rows.Count Then
            MsgBox(texto(5, 3, False))
        Else

            ' For direction 0, a new row with the free id, no name and the disabled icon is added.
            ' For other directions the id and name come from a channel chosen in frmCanales; a
            ' llama below 1 after the dialog means nothing was chosen.
            If cboAccion.Items(cboAccion.SelectedIndex).ItemData = 0 Then 'debe ser igual a lectura canal CAN
                dgvCanSubCH.Rows.Add(NewSid, "", My.Resources.botones_deshabilitado)
                nomSub = ""
                frms_btnGuardar(Me, True)
            Else
                frmCanales.llama = 16
                frmCanales.padre = ""
                frmCanales.ShowDialog()
                If frmCanales.llama < 1 Then Exit Sub

                frms_btnGuardar(Me, True)
                NewSid = frmCanales.lblId.Text
                nomSub = frmCanales.lblNombre.Text
                If frmCanales.estado Then
                    dgvCanSubCH.Rows.Add(NewSid, nomSub, My.Resources.botones_habilitado)
                Else
                    dgvCanSubCH.Rows.Add(NewSid, nomSub, My.Resources.botones_deshabilitado)
                End If
            End If

            agregar = True

            ' The new sub-channel goes into the group selected in dgvCompuestos, or group 0 when
            ' no row is current.
            Dim nCanal As Integer = 0
            If dgvCompuestos.CurrentRow Is Nothing Then
                nCanal = 0
                dgvCompuestos.Rows.Item(0).Selected = True
            Else
                nCanal = dgvCompuestos.CurrentRow.Index
            End If
            If GSC Is Nothing Then
                ReDim GSC(0)
            End If
            ' Appends to lst_ch and keeps n_ch equal to its length. For example, a group with 2
            ' entries gets n_ch 3 and indices 0 to 2. The new entry has divisor 1, length 1 and
            ' mask 65535, and its other fields are 0.
            If GSC(nCanal).lst_ch Is Nothing Then
                ReDim GSC(nCanal).lst_ch(0)
                GSC(nCanal).n_ch = 1
            Else
                GSC(nCanal).n_ch += 1
                ReDim Preserve GSC(nCanal).lst_ch(GSC(nCanal).n_ch - 1)
            End If
            GSC(nCanal).lst_ch(GSC(nCanal).n_ch - 1).ch_in = NewSid
            GSC(nCanal).lst_ch(GSC(nCanal).n_ch - 1).divisor = 1
            GSC(nCanal).lst_ch(GSC(nCanal).n_ch - 1).length = 1
            GSC(nCanal).lst_ch(GSC(nCanal).n_ch - 1).mask = Convert.ToUInt32("FFFF", 16)
            ' Pushes the enlarged group at once. The new last row is then selected and loaded into
            ' the editor, where agregar makes the mask show FFFF.
            Guardar2()
            dgvCanSubCH.Rows.Item(dgvCanSubCH.Rows.Count - 1).Selected = True
            aselect = dgvCanSubCH.Rows.Count - 1
            Dim dge = New DataGridViewCellEventArgs(0, dgvCanSubCH.Rows.Count - 1)
            dgvCanSubCH_CellClick(dgvCanSubCH, dge)
        End If
        ' Adding stops when the group reaches cantSubCH rows.
        If dgvCanSubCH.Rows.Count = cantSubCH Then
            btnAgregar.Enabled = False
        End If

        habilitar(0)
    End Sub

    Private Sub btnQuitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuitar.Click
        Dim subCanalesRestantes As valbezaBConfig.CHCANBus_SID()
        subCanalesRestantes = Nothing

        ' No valid selection, so there is nothing to remove.
        If aselect < 0 Then btnQuitar.Enabled = False : Exit Sub
        Dim nCanal As Integer = 0
        If dgvCompuestos.CurrentRow Is Nothing Then
            nCanal = 0
        Else
            nCanal = dgvCompuestos.CurrentRow.Index
        End If

        If dgvCanSubCH.Rows.Count > 0 Then
            frms_btnGuardar(Me, True)
            ' Rows mirror lst_ch, so every entry other than aselect is copied into a new array.
            ' For example, with three entries and aselect 1, entries 0 and 2 remain. Only config
            ' fields are copied; names and units stay with taldavo.
            For i As Integer = 0 To dgvCanSubCH.Rows.Count - 1
                If aselect <> i Then
                    If subCanalesRestantes Is Nothing Then
                        ReDim subCanalesRestantes(0)
                    Else
                        ReDim Preserve subCanalesRestantes(subCanalesRestantes.Length)
                    End If
                    subCanalesRestantes(subCanalesRestantes.Length - 1).adder = GSC(nCanal).lst_ch(i).adder
                    subCanalesRestantes(subCanalesRestantes.Length - 1).ch_in = GSC(nCanal).lst_ch(i).ch_in
                    subCanalesRestantes(subCanalesRestantes.Length - 1).divisor = GSC(nCanal).lst_ch(i).divisor
                    subCanalesRestantes(subCanalesRestantes.Length - 1).length = GSC(nCanal).lst_ch(i).length
                    subCanalesRestantes(subCanalesRestantes.Length - 1).mask = GSC(nCanal).lst_ch(i).mask
                    subCanalesRestantes(subCanalesRestantes.Length - 1).multiplier = GSC(nCanal).lst_ch(i).multiplier
                    subCanalesRestantes(subCanalesRestantes.Length - 1).offset = GSC(nCanal).lst_ch(i).offset
                End If
            Next
            dgvCanSubCH.Rows.Remove(dgvCanSubCH.Rows(aselect))
            ' Removing the last entry leaves the group with no list and n_ch 0. Otherwise the new
            ' last row is selected and loaded into the editor.
            If dgvCanSubCH.Rows.Count = 0 Then
                GSC(nCanal).lst_ch = Nothing
                GSC(nCanal).n_ch = 0
                dgvCanSubCH.ClearSelection()
                btnQuitar.Enabled = False
                lblid1.Text = ""
            Else
                GSC(nCanal).lst_ch = subCanalesRestantes
                GSC(nCanal).n_ch = subCanalesRestantes.Length
                dgvCanSubCH.Rows.Item(dgvCanSubCH.Rows.Count - 1).Selected = True
                Dim dge = New DataGridViewCellEventArgs(0, dgvCanSubCH.Rows.Count - 1)
                dgvCanSubCH_CellClick(dgvCanSubCH, dge)
            End If
            ' aselect follows the last row, and is -1 when the group is now empty.
            aselect = dgvCanSubCH.Rows.Count - 1
            ' The shortened group is pushed at once, and the group now has room for another
            ' sub-channel.
            Guardar2()

            btnAgregar.Enabled = True

            habilitar(0)
        End If
    End Sub
    Private Sub btnUnidad0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnidad0.Click
        ' UnidadEstado changes the unit kept on the button. Guardar passes btnUnidad0.Tag to
        ' SetUnityCH.
        UnidadEstado(sender)
        frms_btnGuardar(Me, True)
    End Sub

    Private Sub btnUnidad1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnidad1.Click
        ' The sub-channel unit is editable only for direction value 0. The change is committed by
        ' btnMod_Click.
        If cboAccion.Items(cboAccion.SelectedIndex).ItemData = 0 Then
            UnidadEstado(sender)
            If btnMod.Enabled = False Then btnMod.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Fills dgvCanSubCH from the chosen group. Each row shows the id, the name from taldavo and a
    ''' status icon. A Nothing e means group 0, which is how frm_Load and
    ''' cboTipo_SelectedIndexChanged call it.
    ''' </summary>
    Private Sub dgvCompuestos_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCompuestos.CellClick
        Dim ncanal As Integer
        Dim infoSubCHHead = New valbezaBConfig.ChannelInfo
        lblid1.Text = ""
        If GSC Is Nothing Then Exit Sub

        If e Is Nothing Then
            ncanal = 0
        Else
            ncanal = e.RowIndex
        End If

        If ncanal <> -1 Then
            dgvCanSubCH.Rows.Clear()
            ' A group with no sub-channels leaves the grid empty and stops before the buttons and
            ' caption are updated.
            If GSC(ncanal).lst_ch Is Nothing Then Exit Sub
            GcnfSubCH = GSC(ncanal).lst_ch
            For i As Integer = 0 To GcnfSubCH.Length - 1
                taldavo.GetInfoCH(GcnfSubCH(i).ch_in, infoSubCHHead)
                If infoSubCHHead.status Then
                    dgvCanSubCH.Rows.Add(GcnfSubCH(i).ch_in, infoSubCHHead.name, My.Resources.botones_habilitado)
                Else
                    dgvCanSubCH.Rows.Add(GcnfSubCH(i).ch_in, infoSubCHHead.name, My.Resources.botones_deshabilitado)
                End If
            Next
            ' The add button follows the group's fill level against cantSubCH.
            If dgvCanSubCH.Rows.Count >= cantSubCH Then
                btnAgregar.Enabled = False
            Else
                btnAgregar.Enabled = True
            End If
            aselect = 0
            btnQuitar.Enabled = False
            btnMod.Enabled = False
            ' The caption takes the group's label from column 0 of its row.
            GroupBox3.Text = "Sub-Canales del " & dgvCompuestos.Item(0, ncanal).Value.ToString
            ' Loads the last sub-channel into the editor, as frm_Load and btnQuitar_Click do.
            If dgvCanSubCH.Rows.Count > 0 Then
                Dim e2 As DataGridViewCellEventArgs
                dgvCanSubCH.Rows.Item(dgvCanSubCH.Rows.Count - 1).Selected = True
                e2 = New DataGridViewCellEventArgs(0, dgvCanSubCH.Rows.Count - 1)
                dgvCanSubCH_CellClick(dgvCanSubCH, e2)
            End If
            If btnAgregar.Enabled = False Then btnAgregar.Enabled = True
            dgvCompuestos.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Loads one sub-channel into the editor. Row index i is also its index in the current group's
    ''' lst_ch, so the config values come from GSC and the name, unit and status from taldavo.
    ''' RowIndex -1, such as a header click, is ignored.
    ''' </summary>
    Private Sub dgvCanSubCH_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCanSubCH.CellClick
        Dim infoSubCHs = New valbezaBConfig.ChannelInfo

        Dim nCanal As Integer = 0
        Dim i As Integer = 0

        If e.RowIndex <> -1 Then
            ' While set, the editor's TextChanged handlers do not enable btnMod, so loading values
            ' does not count as an edit.
            llenandoSubCanal = True
            If dgvCompuestos.CurrentRow Is Nothing Then
                nCanal = 0
            Else
                nCanal = dgvCompuestos.CurrentRow.Index
            End If
            i = e.RowIndex

            taldavo.GetInfoCH(GSC(nCanal).lst_ch(i).ch_in.ToString, infoSubCHs)
            lblid1.Text = infoSubCHs.id
            txtNombre1.Text = infoSubCHs.name
            Call uniLst(infoSubCHs.unidad, btnUnidad1)
            estado(1) = btnEstado(btnEstado1, infoSubCHs.status, False)
            ' The status button is enabled only for a sub-channel that has a name.
            If infoSubCHs.name <> "" Then btnEstado1.Enabled = True
            txtTamano.Text = GSC(nCanal).lst_ch(i).length
            txtDesp.Text = GSC(nCanal).lst_ch(i).offset
            txtMas.Text = UCase(Convert.ToString(GSC(nCanal).lst_ch(i).mask, 16))
            txtMul.Text = GSC(nCanal).lst_ch(i).multiplier
            ' Right after an add, the editor shows the full 16-bit mask.
            If agregar Then txtMas.Text = "FFFF"
            txtDiv.Text = GSC(nCanal).lst_ch(i).divisor
            txtSum.Text = GSC(nCanal).lst_ch(i).adder

            btnMod.Enabled = False
            llenandoSubCanal = False
            aselect = i
            txtNombre1.Focus()
            btnQuitar.Enabled = True
            agregar = False
        End If
    End Sub
    ''' <summary>
    ''' Commits the editor into the selected lst_ch entry and pushes the group with Guardar2. The
    ''' name, unit and status are written to taldavo for lblid1.
    ''' </summary>
    Private Sub btnMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMod.Click
        Dim nCanal As Integer = 0

        Dim fila As Integer = 0
        ' "Id:" and an empty label both mean no sub-channel is loaded.
        If lblid1.Text = "Id:" Or lblid1.Text = "" Or dgvCanSubCH.Rows.Count = 0 Then
            btnMod.Enabled = False
            Exit Sub
        End If

        ' A rejected name that is not empty blocks the commit with a message.
        If nombreRechazado(1) And txtNombre1.Text <> "" Then
            Msg("canalexi", True, "", MsgBoxStyle.Information)
            Exit Sub
        End If

        taldavo.SetNameCH(lblid1.Text, txtNombre1.Text)

        taldavo.SetUnityCH(lblid1.Text, btnUnidad1.Tag)

        If dgvCompuestos.CurrentRow Is Nothing Then
            nCanal = 0
        Else
            nCanal = dgvCompuestos.CurrentRow.Index
        End If
        ' After an add, the commit goes to the new last row; otherwise to the selected row.
        If agregar Then
            fila = dgvCanSubCH.Rows.Count - 1
            agregar = False
        Else
            fila = aselect
        End If

        ' Each field is clamped before conversion: size to at most 4, offset to 255, mask to
        ' 65535, multiplier, divisor and adder to ±32767, and a zero or empty divisor becomes 1.
        ' For example, mask text "1FFFF" is 131071 and is stored as 65535.
        If txtTamano.Text = "" Then
            txtTamano.Text = 0
        End If
        If txtTamano.Text > 4 Then txtTamano.Text = 4
        GSC(nCanal).lst_ch(fila).length = CByte(txtTamano.Text)
        If txtDesp.Text = "" Then
            txtDesp.Text = 0
        End If
        If txtDesp.Text > 255 Then txtDesp.Text = 255
        GSC(nCanal).lst_ch(fila).offset = CByte(txtDesp.Text)

        If txtMas.Text = "" Then
            txtMas.Text = 0
        End If
        Dim masc As Int64 = Convert.ToUInt32(txtMas.Text, 16)
        If masc > 65535 Then masc = 65535
        GSC(nCanal).lst_ch(fila).mask = masc
        If txtMul.Text = "" Or txtMul.Text = "-" Then
            txtMul.Text = 1
        ElseIf CInt(txtMul.Text) > 32767 Then
            txtMul.Text = 32767
        ElseIf CInt(txtMul.Text) < -32767 Then
            txtMul.Text = -32767
        End If
        GSC(nCanal).lst_ch(fila).multiplier = CShort(txtMul.Text)

        If txtDiv.Text = "" Or txtDiv.Text = "0" Then
            txtDiv.Text = 1
        ElseIf CInt(txtDiv.Text) > 32767 Then
            txtDiv.Text = 32767
        ElseIf txtDiv.Text < -32767 Then
            txtDiv.Text = -32767
        End If
        GSC(nCanal).lst_ch(fila).divisor = CShort(txtDiv.Text)

        If txtSum.Text = "" Then
            txtSum.Text = 0
        ElseIf CInt(txtSum.Text) > 32767 Then
            txtSum.Text = 32767
        ElseIf txtSum.Text < -32767 Then
            txtSum.Text = -32767
        End If
        GSC(nCanal).lst_ch(fila).adder = CShort(txtSum.Text)
        Guardar2()

        ' The status is written after the group is pushed. The icon is then read back from taldavo
        ' rather than taken from estado(1).
        taldavo.SetStatusCH(lblid1.Text, estado(1))
        Dim info = New valbezaBConfig.ChannelInfo
        dgvCanSubCH.Rows(aselect).Cells(1).Value = txtNombre1.Text
        taldavo.GetInfoCH(dgvCanSubCH.Rows.Item(fila).Cells(0).Value, info)
        If info.status Then
            dgvCanSubCH.Rows.Item(fila).Cells(2).Value = My.Resources.botones_habilitado
        Else
            dgvCanSubCH.Rows.Item(fila).Cells(2).Value = My.Resources.botones_deshabilitado
        End If
        btnMod.Enabled = False
        frms_btnGuardar(Me, True)
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' While saving, Cancelar_click makes dgvCompuestos_CellEndEdit ignore any edit end, so a
        ' cell edit cannot change GSC mid-save.
        Cancelar_click = True
        Guardar(False)
        Cancelar_click = False
    End Sub
    ''' <summary>
    ''' Checks the name and groups, writes the header fields from the controls, then pushes the
    ''' config, status, name and unit. Afterwards it retakes the Cancel snapshot and refreshes
    ''' frmListaCAN. It returns False only when a check fails; a failed SetConfigCH shows a message
    ''' but still returns True.
    ''' </summary>
    Public Function Guardar(ByVal click_ As Boolean) As Boolean
        '---verifica que exista el nombre
        If Trim(txtNombre0.Text) <> "" And nombreRechazado(0) Then
            Msg("canalexi", True, "", MsgBoxStyle.Information)
            Return False
        End If

        ' A single group without sub-channels is dropped and saved as no groups. With several
        ' groups, every group must have sub-channels, or the save is refused.
        If GcnfCAN.cant_list = 1 Then
            If GcnfCAN.ch_list(0).lst_ch Is Nothing Then
                GcnfCAN.ch_list(0) = Nothing
                GcnfCAN.cant_list = 0
            End If
        Else
            For nc As Integer = 0 To GcnfCAN.cant_list - 1
                If GcnfCAN.ch_list(nc).lst_ch Is Nothing Then
                    Msg("error", True, texto(5, 12, False), MsgBoxStyle.Critical)
                    Return False
                End If
            Next
        End If

        taldavo.SetNameCH(lblId.Text, txtNombre0.Text)

        taldavo.SetUnityCH(lblId.Text, btnUnidad0.Tag) 'cambio para solucionar problem unidad enter

        ' When the first group is empty, GcnfCAN is reset to defaults and saved with no groups;
        ' the header fields are refilled from the controls below.
        If GSC.Length > 0 Then
            If GSC(0).lst_ch Is Nothing Then
                GcnfCAN = Nothing
                GcnfCAN.cant_list = 0
            Else
                GcnfCAN.ch_list = GSC
                GcnfCAN.cant_list = GSC.Length
            End If
        End If
        GcnfCAN.type = cboTipo.Items(cboTipo.SelectedIndex).ItemData
        GcnfCAN.modo = cboId.Items(cboId.SelectedIndex).ItemData
        GcnfCAN.align = cboAlineacion.Items(cboAlineacion.SelectedIndex).ItemData
        ' Device numbers are clamped to the UInt32 maximum before conversion.
        If CLng(txtDevice.Text) > 4294967295 Then
            txtDevice.Text = 4294967295
        End If
        GcnfCAN.device = Convert.ToUInt32(txtDevice.Text)

        ' The rate's text is its value, as filled in frm_Load.
        GcnfCAN.tx_rate = cboTrasmicion.Text
        GcnfCAN.type_dir = cboAccion.Items(cboAccion.SelectedIndex).ItemData
        ' The timeout is clamped to 65535 before it is stored as UInt16.
        If CInt(txtResepcion.Text) > 65535 Then txtResepcion.Text = 65535
        GcnfCAN.timeout = txtResepcion.Text

        GinfoCAN.config = GcnfCAN
        GinfoCAN.ch_id = lblId.Text

        If Not taldavo.SetConfigCH(lblId.Text, GinfoCAN) Then
            MsgBox(texto(5, 4, False))
        End If
        taldavo.UpdateCANSubStatus()
        taldavo.SetStatusCH(lblId.Text, estado(0))
        frms_btnGuardar(Me, False)

        ' faltaGuardar is set after both Guardar and an import.
        faltaGuardar = True
        Cancelar_Cargar()
        frmListaCAN.grillaAct(frmListaCAN.ide_ant)

        Return True
    End Function

    Private Sub txtMas_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMas.Validating
        Dim mascara As Int64 = 0
        ' An empty mask becomes FFFFFFFF, which btnMod_Click later clamps to 65535. Other text is
        ' parsed as hex.
        If sender.Text = "" Then
            sender.Text = "FFFFFFFF"
            Exit Sub
        End If
        mascara = Convert.ToUInt32(sender.Text, 16)
    End Sub

    Private Sub btnMas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMas.Click
        ' Groups are capped at cantCom rows. A new group is allowed only when the last one already
        ' has sub-channels. It is appended as a default element, pushed by Guardar2, and shown as
        ' a zeroed row.
        If dgvCompuestos.Rows.Count = cantCom Then
            MsgBox(texto(5, 5, False), MsgBoxStyle.Information, texto(0, 7, False))
        Else
            If GSC(GSC.Length - 1).lst_ch Is Nothing Then Exit Sub
            ReDim Preserve GSC(GSC.Length)
            Guardar2()
            dgvCompuestos.Rows.Add("Grupo " & dgvCompuestos.Rows.Count, "0", "0", "0")
            btnAgregar.Enabled = True
            btnQuitar.Enabled = False
            aselect = 0
        End If

        frms_btnGuardar(Me, True)
    End Sub

    Private Sub btnMenos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenos.Click
        ' At least one group always remains.
        If dgvCompuestos.Rows.Count = 1 Then
            MsgBox(texto(5, 6, False), MsgBoxStyle.Information, texto(0, 7, False))
            Exit Sub
        End If
        Dim gruposRestantes() As valbezaBConfig.CHCANBus_SubCHList
        gruposRestantes = Nothing

        ' Copies every group except the current row into a new array, keeping the order, so GSC
        ' stays aligned with the grid once that row is removed.
        For i As Integer = 0 To dgvCompuestos.Rows.Count - 1
            If i <> dgvCompuestos.CurrentRow.Index Then
                If gruposRestantes Is Nothing Then
                    ReDim gruposRestantes(0)
                Else
                    ReDim Preserve gruposRestantes(gruposRestantes.Length)
                End If
                gruposRestantes(gruposRestantes.Length - 1).lst_ch = GSC(i).lst_ch
                gruposRestantes(gruposRestantes.Length - 1).mask = GSC(i).mask
                gruposRestantes(gruposRestantes.Length - 1).n_ch = GSC(i).n_ch
                gruposRestantes(gruposRestantes.Length - 1).offset = GSC(i).offset
                gruposRestantes(gruposRestantes.Length - 1).sub_id = GSC(i).sub_id
            End If
        Next
        GSC = gruposRestantes
        Guardar2()
        dgvCompuestos.Rows.Remove(dgvCompuestos.CurrentRow)
        ' No group is selected after a removal, so the sub-channel editor and add button are
        ' cleared until another group is chosen.
        dgvCompuestos.ClearSelection()
        dgvCanSubCH.Rows.Clear()
        lblid1.Text = ""
        txtNombre1.Text = ""
        btnMod.Enabled = False
        btnQuitar.Enabled = False
        aselect = 0
        GroupBox3.Text = "Sub-Canales "
        btnAgregar.Enabled = False
        frms_btnGuardar(Me, True)
    End Sub
    ''' <summary>
    ''' Pushes GSC as the channel's group list, with cant_list equal to its length or 0 when GSC is
    ''' Nothing. Group and sub-channel edits therefore reach taldavo before Aceptar, and Cancel must
    ''' write the snapshot back to undo them.
    ''' </summary>
    Private Sub Guardar2()
        GcnfCAN.ch_list = GSC
        If GSC Is Nothing Then
            GcnfCAN.cant_list = 0
        Else
            GcnfCAN.cant_list = GSC.Length
        End If
        GinfoCAN.config = GcnfCAN
        GinfoCAN.ch_id = lblId.Text
        taldavo.SetConfigCH(lblId.Text, GinfoCAN)
        taldavo.UpdateCANSubStatus()
    End Sub
    ''' <summary>
    ''' tipo 0 checks the channel and tipo 1 checks the sub-channel. The status is forced off when
    ''' the name is rejected, the two names are equal, or, for the channel, the current group has no
    ''' sub-channels. Otherwise the button is enabled, and the channel is also switched on when
    ''' autoHab(0) is set.
    ''' </summary>
    Private Sub habilitar(ByVal tipo As Integer)
        ' Does nothing while loading or when no group list exists.
        If GSC Is Nothing Or cargando Then Exit Sub
        Dim nCanal As Integer = 0
        If dgvCompuestos.CurrentRow Is Nothing Then
            nCanal = 0
        Else
            nCanal = dgvCompuestos.CurrentRow.Index
        End If

        If tipo = 0 Then
            If nombreRechazado(0) Or txtNombre0.Text = txtNombre1.Text Or GSC(nCanal).lst_ch Is Nothing Then
                estado(0) = btnEstado(btnEstado0, False, False)
            Else
                If autoHab(0) Then
                    estado(0) = btnEstado(btnEstado0, True, False)
                Else
                    btnEstado0.Enabled = True
                End If
            End If
        ElseIf tipo = 1 Then
            If nombreRechazado(1) Or txtNombre0.Text = txtNombre1.Text Then
                estado(1) = btnEstado(btnEstado1, False, False)
            Else
                btnEstado1.Enabled = True
            End If
        End If
    End Sub

    Private Sub txtDesp_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDesp.Validating
        ' The byte offset is kept between 0 and 255: empty, "-" or negative becomes 0, and 300
        ' becomes 255.
        If txtDesp.Text = "" Or txtDesp.Text = "-" Then
            txtDesp.Text = 0
        ElseIf txtDesp.Text < 0 Then
            txtDesp.Text = 0
        ElseIf CInt(txtDesp.Text) > 255 Then
            txtDesp.Text = 255
        End If
    End Sub
    Private Sub dgvCompuestos_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvCompuestos.EditingControlShowing
        ' The grid reuses its editing control, so the handler is removed before it is added,
        ' keeping exactly one filter attached.
        Dim tb As TextBox = CType(e.Control, TextBox)
        If Not tb Is Nothing Then

            RemoveHandler tb.KeyPress, AddressOf textBoxCell_KeyPress
            AddHandler tb.KeyPress, AddressOf textBoxCell_KeyPress
        End If
        Return

    End Sub
    Private Sub textBoxCell_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Columns 0 to 2 accept decimal digits; column 3, the mask, accepts hex.
        Dim col As Integer = dgvCompuestos.CurrentCell.ColumnIndex
        If col < 3 Then
            e.KeyChar = soloNumDec(Asc(e.KeyChar), sender)
        ElseIf col = 3 Then
            e.KeyChar = soloNumHex(e.KeyChar)
        End If
    End Sub
    Private Sub txt0x_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.KeyChar = soloNumHex(e.KeyChar)
    End Sub
    Private Sub txtMas_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMas.KeyPress
        e.KeyChar = soloNumHex(e.KeyChar)
    End Sub
    Private Sub txtTamano_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiv.TextChanged, _
                                                                                                    txtTamano.TextChanged, _
                                                                                                    txtMul.TextChanged, _
                                                                                                   txtDesp.TextChanged, _
                                                                                                   txtSum.TextChanged, _
                                                                                                   txtMas.TextChanged
        ' Only user edits count; values loaded by dgvCanSubCH_CellClick do not enable btnMod.
        If Not llenandoSubCanal Then
            If btnMod.Enabled = False Then btnMod.Enabled = True
        End If
    End Sub

    Private Sub btnExportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportar.Click
        ' The groups are checked as Guardar checks them, and a single empty group is dropped from
        ' the export.
        GcnfCAN.cant_list = GSC.Length
        GcnfCAN.ch_list = GSC
        If GcnfCAN.cant_list = 1 Then
            If GcnfCAN.ch_list(0).lst_ch Is Nothing Then
                GcnfCAN.ch_list(0) = Nothing
                GcnfCAN.cant_list = 0
            Else
                GcnfCAN.cant_list = GSC.Length
                GcnfCAN.ch_list = GSC
            End If
        Else
            For nc As Integer = 0 To GcnfCAN.cant_list - 1
                If GcnfCAN.ch_list(nc).lst_ch Is Nothing Then
                    Msg("error", True, texto(5, 12, False), MsgBoxStyle.Critical)
                    Exit Sub
                End If
            Next
        End If

        SaveFileDialog1.Filter = "files (.ccc)|*.ccc"
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            ' The stored record is read again to supply ch_id. GcnfCAN, with the header fields
            ' from the controls and the groups from GSC, replaces its config before it is written
            ' to the file.
            taldavo.GetConfigCH(lblId.Text, GinfoCAN)
            GcnfCAN.align = cboAlineacion.Items(cboAlineacion.SelectedIndex).ItemData
            GcnfCAN.device = txtDevice.Text
            GcnfCAN.modo = cboId.Items(cboId.SelectedIndex).ItemData
            GcnfCAN.timeout = txtResepcion.Text
            GcnfCAN.tx_rate = cboTrasmicion.Text
            GcnfCAN.type = cboTipo.Items(cboTipo.SelectedIndex).ItemData
            GcnfCAN.type_dir = cboAccion.Items(cboAccion.SelectedIndex).ItemData
            GinfoCAN.config = GcnfCAN
            If Not taldavo.SaveConfigCHFile(SaveFileDialog1.FileName, GinfoCAN.ch_id, btnUnidad0.Tag, GinfoCAN, Nothing) Then
                Msg("error", True, "Error al Exportar configuración del canal CAN. ", MsgBoxStyle.Information)
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' Counterpart of btnExportar_Click: the chosen .ccc file becomes this channel's configuration
    ''' and unit, and the form is loaded again from it.
    ''' </summary>
    Private Sub btnImportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim id As String = ""
        Dim unidad As String = ""
        Dim config As Object = New valbezaBConfig.CHCANBus

        OpenFileDialog1.Filter = "files (*.ccc)|*.ccc"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ' LoadConfigCHFile fills id, unit and config from the file. The file's id is replaced
            ' by this channel's id before the record and unit are stored, and the form is then
            ' rebuilt from them.
            If Not taldavo.LoadConfigCHFile(OpenFileDialog1.FileName, id, unidad, config) Then
                Msg("error", True, "Error al Importar configuración del canal CAN. ", MsgBoxStyle.Information)
                Exit Sub
            End If
            GinfoCAN = config
            GinfoCAN.ch_id = lblId.Text
            taldavo.SetConfigCH(lblId.Text, GinfoCAN)
            taldavo.SetUnityCH(lblId.Text, unidad)
            taldavo.UpdateCANSubStatus()
            faltaGuardar = True
            frm_Load(Nothing, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Set during Aceptar and Cancel so that dgvCompuestos_CellEndEdit ignores edit ends raised
    ''' meanwhile.
    ''' </summary>
    Dim Cancelar_click As Boolean = False
    Private Sub dgvCompuestos_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCompuestos.CellEndEdit
        'called when the edit session is committed to the cell. (not when we click ESCAPE).
        If Cancelar_click Then Exit Sub

        Try
            ' An empty cell becomes 0. Column 1 sets the group offset, column 2 its sub_id, and
            ' column 3 its mask. These changes stay in GSC until the next Guardar2 or Guardar.
            If dgvCompuestos.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString = "" Then
                dgvCompuestos.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 0
            End If
            Select Case e.ColumnIndex
                Case 1
                    GSC(e.RowIndex).offset = dgvCompuestos.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                Case 2
                    GSC(e.RowIndex).sub_id = dgvCompuestos.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                Case 3
                    Dim masc As Integer
                    ' The mask is cut to five hex characters, then clamped to 65535. For example,
                    ' "1FFFF" is 131071, so the cell shows "FFFF" and the mask is 65535. A
                    ' conversion that throws is swallowed, leaving GSC as it was.
                    If dgvCompuestos.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.Length > 5 Then
                        dgvCompuestos.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = dgvCompuestos.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.Substring(0, 5)
                    End If

                    masc = Convert.ToUInt32(dgvCompuestos.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, 16)
                    If masc > 65535 Then
                        masc = 65535
                        dgvCompuestos.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = UCase(Convert.ToString(masc, 16))
                    End If
                    GSC(e.RowIndex).mask = masc
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Also handles tsbActualizar. It rebuilds GcnfCAN's header and GSC from the snapshot and
    ''' restores every sub-channel's name, unit and status. It then pushes the config, restores the
    ''' channel's own name, unit and status, and reloads the form.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, tsbActualizar.Click
        Cancelar_click = True

        GcnfCAN.align = CHCANBus_SubCH_CC.align
        GcnfCAN.cant_list = CHCANBus_SubCH_CC.cant_list
        GcnfCAN.device = CHCANBus_SubCH_CC.device
        GcnfCAN.mask = CHCANBus_SubCH_CC.mask
        GcnfCAN.modo = CHCANBus_SubCH_CC.modo
        GcnfCAN.timeout = CHCANBus_SubCH_CC.timeout
        GcnfCAN.tx_rate = CHCANBus_SubCH_CC.tx_rate
        GcnfCAN.type = CHCANBus_SubCH_CC.type
        GcnfCAN.type_dir = CHCANBus_SubCH_CC.type_dir

        ' cant_list 0 gives an empty array and skips the loop. Otherwise, for example, a snapshot
        ' of two groups with 3 and 1 sub-channels gives two groups with lists of 3 and 1.
        ReDim GSC(CHCANBus_SubCH_CC.cant_list - 1)
        For i As Integer = 0 To CHCANBus_SubCH_CC.cant_list - 1
            GSC(i).mask = CHCANBus_SubCHList_CC(i).mask
            GSC(i).n_ch = CHCANBus_SubCHList_CC(i).n_ch
            GSC(i).offset = CHCANBus_SubCHList_CC(i).offset
            GSC(i).sub_id = CHCANBus_SubCHList_CC(i).sub_id
            ReDim GSC(i).lst_ch(CHCANBus_SubCHList_CC(i).n_ch - 1)
            For j As Integer = 0 To CHCANBus_SubCHList_CC(i).n_ch - 1
                ' A name or unit that was never read stays Nothing and is left untouched in
                ' taldavo. The status is always restored.
                If Not CHCANBus_SubCHList_CC(i).lst_ch(j).nom Is Nothing Then
                    taldavo.SetNameCH(CHCANBus_SubCHList_CC(i).lst_ch(j).ch_in, CHCANBus_SubCHList_CC(i).lst_ch(j).nom)
                End If
                If Not CHCANBus_SubCHList_CC(i).lst_ch(j).uni Is Nothing Then
                    taldavo.SetUnityCH(CHCANBus_SubCHList_CC(i).lst_ch(j).ch_in, CHCANBus_SubCHList_CC(i).lst_ch(j).uni)
                End If
                taldavo.SetStatusCH(CHCANBus_SubCHList_CC(i).lst_ch(j).ch_in, CHCANBus_SubCHList_CC(i).lst_ch(j).est)
                GSC(i).lst_ch(j).adder = CHCANBus_SubCHList_CC(i).lst_ch(j).adder
                GSC(i).lst_ch(j).divisor = CHCANBus_SubCHList_CC(i).lst_ch(j).divisor
                GSC(i).lst_ch(j).length = CHCANBus_SubCHList_CC(i).lst_ch(j).length
                GSC(i).lst_ch(j).mask = CHCANBus_SubCHList_CC(i).lst_ch(j).mask
                GSC(i).lst_ch(j).multiplier = CHCANBus_SubCHList_CC(i).lst_ch(j).multiplier
                GSC(i).lst_ch(j).offset = CHCANBus_SubCHList_CC(i).lst_ch(j).offset
                GSC(i).lst_ch(j).ch_in = CHCANBus_SubCHList_CC(i).lst_ch(j).ch_in
            Next
        Next
        GcnfCAN.ch_list = GSC

        GinfoCAN.config = GcnfCAN
        If Not taldavo.SetConfigCH(lblId.Text, GinfoCAN) Then
            Msg("error", False, "CAN: guardar original cnfCAN boton Cancelar.", MsgBoxStyle.Critical)
        End If
        taldavo.UpdateCANSubStatus()

        If CHCANBus_SubCH_CC.nom IsNot Nothing Then
            taldavo.SetNameCH(Me.lblId.Text, CHCANBus_SubCH_CC.nom)
        End If

        If CHCANBus_SubCH_CC.uni IsNot Nothing Then
            taldavo.SetUnityCH(Me.lblId.Text, CHCANBus_SubCH_CC.uni)
        End If
        taldavo.SetStatusCH(Me.lblId.Text, CHCANBus_SubCH_CC.est)
        frms_btnGuardar(Me, False)
        frm_Load(Nothing, Nothing)
        Cancelar_click = False
    End Sub
    Private Sub txtDevice_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDevice.Validating
        ' Empty becomes 0, and values above the UInt32 maximum are clamped to 4294967295.
        If sender.Text = "" Then
            sender.Text = 0
        ElseIf CLng(sender.Text) > 4294967295 Then
            sender.Text = 4294967295
        End If
    End Sub
    ''' <summary>
    ''' The divisor stays within ±32767 and never becomes zero; empty, 0 or a lone "-" becomes 1.
    ''' </summary>
    Private Sub txtDiv_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDiv.Validating
        If sender.Text = "" Or sender.Text = "0" Or sender.Text = "-" Then
            sender.Text = 1
        ElseIf CInt(sender.Text) > 32767 Then
            sender.Text = 32767
        ElseIf sender.Text < -32767 Then
            sender.Text = -32767
        End If
    End Sub

    Private Sub txtSum_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSum.Validating
        ' Empty or a lone "-" becomes 0. Otherwise the adder is clamped to ±32767; for example,
        ' -50000 becomes -32767.
        If sender.Text = "" Or sender.Text = "-" Then
            sender.Text = 0
        ElseIf CInt(sender.Text) > 32767 Then
            sender.Text = 32767
        ElseIf sender.Text < -32767 Then
            sender.Text = -32767
        End If
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrar.Click
        ' With unsaved changes: No undoes them through btnCancel_Click, Yes saves and keeps the
        ' form open if Guardar refuses, and Cancel keeps the form open.
        If frm_Cambio Then
            Select Case MessageBox.Show(texto(0, 11, False) & frms_name(Me.Name) & texto(0, 12, False), texto(0, 7, False) & " - Configuración CAN.", System.Windows.Forms.MessageBoxButtons.YesNoCancel, System.Windows.Forms.MessageBoxIcon.Question)
                Case System.Windows.Forms.DialogResult.No
                    btnCancel_Click(Nothing, Nothing)
                Case System.Windows.Forms.DialogResult.Yes
                    If Not Guardar(False) Then
                        Exit Sub
                    End If

                Case System.Windows.Forms.DialogResult.Cancel
                    Exit Sub
            End Select
        End If
        cerrar_ventanas(0)
        botonSalida = True
        Me.Close()
    End Sub

    Private Sub cboId_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboId.SelectedIndexChanged, cboTrasmicion.SelectedIndexChanged, cboAlineacion.SelectedIndexChanged, txtResepcion.TextChanged, txtDevice.TextChanged
        ' Header edits only enable the save button. They are written by Guardar.
        If Not cargando Then frms_btnGuardar(Me, True)
    End Sub
    Private Sub dgvCompuestos_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCompuestos.CellEnter
        ' Focus moving within the same row does not reload its sub-channels.
        If grilla_comp_rows <> e.RowIndex Then
            grilla_comp_rows = e.RowIndex
            dgvCompuestos_CellClick(sender, e)
        End If
    End Sub
    Private Sub dgvCompuestos_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCompuestos.CellValueChanged
        ' Group cell edits outside loading enable the save button.
        If Not cargando Then
            frms_btnGuardar(Me, True)
        End If
    End Sub

    Private Sub dgvCompuestos_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCompuestos.CellContentClick

    End Sub
End Class
