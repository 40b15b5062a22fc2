Imports System.ComponentModel
Imports Taldavo
Imports Taldavo.valbezaBConfig

''' <summary>
''' Edits one shift channel, the one whose id is in lblId.Text: frm_Load copies its channel info and
''' CHPShift config into the controls, edit handlers mark the form unsaved through frms_btnGuardar,
''' and Guardar writes the controls back over a freshly read copy of the stored config.
''' </summary>
Public Class frmConfigShifts
    ''' <summary>
    ''' Status picked with btnEstado; Guardar writes it with SetStatusCH only while btnEstado is
    ''' enabled.
    ''' </summary>
    Private estado As Boolean
    '--------------------------------------------------------------------------------
    Private nombreRechazado As Boolean
    ''' <summary>
    ''' Always set together with estado, in frm_Load and btnEstado_Click; habilitar reads it to
    ''' choose how btnEstado is redrawn once the name is non-empty and accepted.
    ''' </summary>
    Private autoHab As Boolean
    ''' <summary>
    ''' Read by frm_cerrar when closing, and by tipo_shift in the main window to offer saving before
    ''' another shift channel is loaded.
    ''' </summary>
    Public frm_Cambio As Boolean
    ''' <summary>
    ''' Pin and favourite flags, toggled by their buttons and stored with the form's layout through
    ''' VectorXML when it closes.
    ''' </summary>
    Public Anclar As Boolean
    Public Favori As Boolean

    '--------------------------------------------------------------------------------
    Private Sub frmConfigShifts_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        CambiarXML(String.Empty, Me.Name.ToString, VectorXML(Me, Anclar, Favori))
    End Sub
    Private Sub frmConfigShifts_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        e.Cancel = Not frm_cerrar(frm_Cambio, Me)
    End Sub
    Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Loads the shift channel named in lblId (F01 to F04), which the caller sets before the load.
    ''' </summary>
    Public Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load, tsbActualizar.Click
        Dim info As New ChannelInfo
        Dim cnf As New CHPShift
        Dim shf As CHPShift_Shifts
        frms_load(Me)

        ' Both calls fill the object passed in: the channel info supplies name, unit and status,
        ' and cnf.config supplies every other field shown.
        taldavo.GetInfoCH(lblId.Text, info)
        taldavo.GetConfigCH(lblId.Text, cnf)
        shf = cnf.config

        '  DI
        txtNombre.MaxLength = 14
        ' When the text changes this fires txtNombre_TextChanged, which checks the name with
        ' CheckNameCH and runs habilitar while autoHab still holds its previous value; habilitar
        ' runs again below once the status is known.
        txtNombre.Text = info.name
        uniLst(info.unidad, btnUnidad)

        '  Activación
        canalLoad(btnCanal1, shf.ch_in)
        ' Values that change below fire cambio, marking the form unsaved until the reset at the
        ' end of this method.
        cmpLoad(cboCmp1, shf.type_activ)
        txtValor1.Text = shf.value_activ
        txtRetencion1.Text = shf.retention
        canalLoad(btnCanal2, shf.ch_in2)
        cmpLoad(cboCmp2, shf.type_activ2)
        txtValor2.Text = shf.value_activ2
        txtRetencion2.Text = shf.retention2

        '  Inhibición (PSHF_SHIFTS_INH_CANT entradas)
        canalLoad(btnInh1, shf.inh(0).ch_in)
        cmpLoad(cboInh1, shf.inh(0).type_cmp)
        txtInhValor1.Text = shf.inh(0).value
        txtInhDemora1.Text = shf.inh(0).delay
        canalLoad(btnInh2, shf.inh(1).ch_in)
        cmpLoad(cboInh2, shf.inh(1).type_cmp)
        txtInhValor2.Text = shf.inh(1).value
        txtInhDemora2.Text = shf.inh(1).delay
        txtDemoraInh.Text = shf.delay_inh

        '  Reintentos
        nudReintUp.Maximum = PSHF_SHIFTS_REINT_MAX
        nudReintDown.Maximum = PSHF_SHIFTS_REINT_MAX
        nudReintUp.Value = Math.Min(shf.reint_up, PSHF_SHIFTS_REINT_MAX)
        nudReintDown.Value = Math.Min(shf.reint_down, PSHF_SHIFTS_REINT_MAX)

        '  Estados
        estado = ConfigInternas.btnEstado(btnEstado, info.status <> 0, False)
        autoHab = estado

        habilitar()
        ' Loading fills the controls, which fires the change handlers; this reset runs last so a
        ' freshly loaded form shows nothing to save.
        frms_btnGuardar(Me, False)
    End Sub

    ''' <summary>
    ''' Fills a comparison combo with GRAL_CNF_CMP and selects cmp, or the first entry when cmp is
    ''' not one of them.
    ''' </summary>
    Private Sub cmpLoad(ByVal cbo As ComboBox, ByVal cmp As Char)
        ' Clearing the items also resets SelectedIndex to -1, which the check after the loop
        ' relies on.
        cbo.Items.Clear()
        For i As Integer = 0 To GRAL_CNF_CMP.Length - 1
            cbo.Items.Add(GRAL_CNF_CMP(i).ToString)
            ' If the character appears more than once, the last match stays selected.
            If GRAL_CNF_CMP(i) = cmp Then cbo.SelectedIndex = i
        Next
        If cbo.SelectedIndex = -1 Then cbo.SelectedIndex = 0
    End Sub

    Private Sub btnUnidad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnidad.Click
        ' Guardar saves btnUnidad.Tag as the unit, so the Tag that UnidadEstado leaves on the
        ' button is what gets written.
        UnidadEstado(btnUnidad)
        frms_btnGuardar(Me, True)
    End Sub

    Private Sub btnEstado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEstado.Click
        estado = ConfigInternas.btnEstado(btnEstado, estado, True)
        autoHab = estado
        frms_btnGuardar(Me, True)
    End Sub

    Private Sub btnCanal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanal1.Click, btnCanal2.Click
        ' Activation buttons pass 19 and inhibition buttons pass 20; Guardar reads each chosen
        ' channel back from the button's Tag.
        canalEstado(sender, False, 19, lblId.Text)
        frms_btnGuardar(Me, True)
    End Sub

    Private Sub btnInh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInh1.Click, btnInh2.Click
        canalEstado(sender, False, 20, lblId.Text)
        frms_btnGuardar(Me, True)
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' A rejected name turns red and sets nombreRechazado, which makes Guardar refuse to save
        ' and habilitar disable the status button.
        If Not taldavo.CheckNameCH(lblId.Text, txtNombre.Text) Then
            txtNombre.ForeColor = Color.Red
            nombreRechazado = True
        Else
            txtNombre.ForeColor = Color.Black
            nombreRechazado = False
        End If
        habilitar()
        frms_btnGuardar(Me, True)
    End Sub

    Private Function habilitar()
        ' The Enabled value comes from what ConfigInternas.btnEstado returns for the state it is
        ' given; autoHab only matters once the name is non-empty and accepted.
        If nombreRechazado Or txtNombre.Text = "" Then
            btnEstado.Enabled = ConfigInternas.btnEstado(btnEstado, False, False)
        ElseIf autoHab Then
            btnEstado.Enabled = ConfigInternas.btnEstado(btnEstado, True, False)
        Else
            btnEstado.Enabled = True
        End If
        frms_btnGuardar(Me, True)
        Return Nothing
    End Function

    Private Sub txtvalor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValor1.KeyPress, txtValor2.KeyPress, txtInhValor1.KeyPress, txtInhValor2.KeyPress
        e.KeyChar = soloNumDecNeg(Asc(e.KeyChar), sender)
    End Sub

    Private Sub txtDemora_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRetencion1.KeyPress, txtRetencion2.KeyPress, txtInhDemora1.KeyPress, txtInhDemora2.KeyPress, txtDemoraInh.KeyPress
        e.KeyChar = soloNum(Asc(e.KeyChar))
    End Sub

    Private Sub txtDemora_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRetencion1.LostFocus, txtRetencion2.LostFocus, txtInhDemora1.LostFocus, txtInhDemora2.LostFocus, txtDemoraInh.LostFocus
        ' sender is an Object, so Text is late bound and compared as a number; empty text becomes
        ' 0 first, and a value such as 70000 is capped to 65535.
        If sender.Text = "" Then
            sender.Text = 0
        End If
        If sender.Text > 65535 Then
            sender.Text = 65535
        End If
    End Sub

    Private Sub txtvalor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValor1.LostFocus, txtValor2.LostFocus, txtInhValor1.LostFocus, txtInhValor2.LostFocus
        ' Same rule as numero, so a lone minus sign left in a value box is shown as 0.
        If sender.Text = "" Or sender.Text = "-" Then sender.Text = 0
    End Sub

    Private Sub cambio(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValor1.TextChanged, txtValor2.TextChanged, txtRetencion1.TextChanged, txtRetencion2.TextChanged, _
            txtInhValor1.TextChanged, txtInhValor2.TextChanged, txtInhDemora1.TextChanged, txtInhDemora2.TextChanged, txtDemoraInh.TextChanged, _
            cboCmp1.SelectedIndexChanged, cboCmp2.SelectedIndexChanged, cboInh1.SelectedIndexChanged, cboInh2.SelectedIndexChanged, _
            nudReintUp.ValueChanged, nudReintDown.ValueChanged
        ' One handler for the text box, combo and counter edits; the name, unit, status and
        ' channel buttons mark the form unsaved in their own handlers.
        frms_btnGuardar(Me, True)
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Guardar()
    End Sub

    ''' <summary>
    ''' Writes name, unit, the shift configuration and the status of the channel in lblId.
    ''' </summary>
    Public Function Guardar(Optional ByVal click_ As Boolean = False) As Boolean
        ' tipo_shift in the main window uses the result: False, returned only for a taken name,
        ' stops it from loading another channel, while failed writes below still return True.
        Dim cnf As New CHPShift
        Dim shf As CHPShift_Shifts

        ' A taken name blocks the whole save, but an empty name passes this check.
        If txtNombre.Text <> "" And nombreRechazado Then
            Msg("canalexi", True, "", MsgBoxStyle.Information) 'El canal ya existe.
            Guardar = False
            Exit Function
        End If

        '  DI
        If Not taldavo.SetNameCH(lblId.Text, txtNombre.Text) Then _
            Msg("nombre", True, "", MsgBoxStyle.Information)
        ' A failed name, unit or config write only shows a message; the remaining writes still
        ' run.
        If Not taldavo.SetUnityCH(lblId.Text, btnUnidad.Tag) Then _
            Msg("unidad", True, "", MsgBoxStyle.Information)

        ' The stored config is read again and only the fields of this form are replaced.
        taldavo.GetConfigCH(lblId.Text, cnf)
        shf = cnf.config
        shf.ch_in = btnCanal1.Tag
        ' Each comparison combo was filled with single GRAL_CNF_CMP characters, so its Text
        ' converts back to the Char that cmpLoad matched.
        shf.type_activ = cboCmp1.Text
        shf.value_activ = numero(txtValor1.Text)
        shf.retention = numero(txtRetencion1.Text)
        shf.ch_in2 = btnCanal2.Tag
        shf.type_activ2 = cboCmp2.Text
        shf.value_activ2 = numero(txtValor2.Text)
        shf.retention2 = numero(txtRetencion2.Text)
        shf.delay_inh = numero(txtDemoraInh.Text)
        shf.reint_up = nudReintUp.Value
        shf.reint_down = nudReintDown.Value
        ' A fresh array of PSHF_SHIFTS_INH_CANT items replaces the stored inh instead of being
        ' merged with it; indexes 0 and 1 are filled from the form.
        Dim inh(PSHF_SHIFTS_INH_CANT - 1) As CHPShift_ShiftsItem
        inh(0).ch_in = btnInh1.Tag
        inh(0).type_cmp = cboInh1.Text
        inh(0).value = numero(txtInhValor1.Text)
        inh(0).delay = numero(txtInhDemora1.Text)
        inh(1).ch_in = btnInh2.Tag
        inh(1).type_cmp = cboInh2.Text
        inh(1).value = numero(txtInhValor2.Text)
        inh(1).delay = numero(txtInhDemora2.Text)
        shf.inh = inh

        cnf.config = shf
        If Not taldavo.SetConfigCH(lblId.Text, cnf) Then
            Msg("config", True, "", MsgBoxStyle.Information)
        End If
        ' habilitar disables btnEstado when the name is empty or taken, and then the stored status
        ' is left unchanged.
        If btnEstado.Enabled Then taldavo.SetStatusCH(lblId.Text, estado)

        ' faltaGuardar tells the main window that the unit configuration as a whole has changes;
        ' Reciente_click asks about them before opening another file.
        faltaGuardar = True   'No se guardo la config actual.
        frms_btnGuardar(Me, False)
        ' The paddle list shows the shifts while tipo is True; ide_ant_shift is the row of this id.
        If frmListaShiftsPaddle.Visible AndAlso frmListaShiftsPaddle.tipo Then
            frmListaShiftsPaddle.grillaAct(frmListaShiftsPaddle.ide_ant_shift)
        End If
        If frmMonitorShift.Visible Then
            frmMonitorShift.frmMonitorShift_Load(Nothing, Nothing)
        End If
        Guardar = True
    End Function

    ''' <summary>
    ''' Empty text, or a lone "-", counts as 0.
    ''' </summary>
    Private Function numero(ByVal txt As String) As Single
        ' CSng parses with the current culture, so the decimal separator accepted is the system's.
        If txt = "" Or txt = "-" Then Return 0
        Return CSng(txt)
    End Function

    Private Sub btnAnclar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = CIAnclar(sender, Anclar)
    End Sub

    Private Sub btnFavori_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = CIFavorito(sender, Favori)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Reloading from the configuration discards any unsaved edits.
        frm_Load(Nothing, Nothing)
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrar.Click
        ' Me.Close then raises FormClosing, which asks frm_cerrar again.
        If frm_cerrar(frm_Cambio, Me) Then Me.Close()
    End Sub
End Class
