' Shows and edits the settings of three fixed channels, S00, S02 and S10, reading them from
' taldavo and writing them back through it. The form has two modes, kept in habili. In view mode
' every input handler returns early and the controls are painted dark. Edit mode is entered and
' left with btnHabilitar. Loading the form and leaving edit mode both go through botones(1), which
' reloads all three channels in LoadCh, so unsaved edits are dropped unless Guardar runs first.
' While editing, name checks and channel picks feed habilitar, which decides per channel whether
' its status may be used; Guardar then sends names, units, configuration and those statuses.
Imports Taldavo
Imports System.Convert
Public Class frmControl
    ''' <summary>
    ''' Flags toggled by btnAnclar and btnFavori through ConfigInternas and written with the window
    ''' settings in FormClosed.
    ''' </summary>
    Public Anclar, Favori As Boolean
    ''' <summary>
    ''' Indexed 0 to 2 like canalNom. nombreRechazado(i) is True while CheckNameCH rejects channel
    ''' i's name. estado(i) is the status Guardar sends while that channel's status button is
    ''' enabled.
    ''' </summary>
    Private nombreRechazado(2), estado(2) As Boolean
    ''' <summary>
    ''' Read by FormClosing and btnHabilitar_Click to tell whether changes are pending; nothing in
    ''' this class assigns it.
    ''' </summary>
    Public frm_cambio As Boolean
    ''' <summary>
    ''' Channel ids behind the three group boxes, index 0 to 2, set in frm_Load and passed to every
    ''' taldavo call.
    ''' </summary>
    Private canalNom(2) As String
    ''' <summary>
    ''' autoHab(i) mirrors the last status loaded or clicked. When it is True, habilitar switches
    ''' channel i's status back on as soon as the channel is complete again.
    ''' </summary>
    Private autoHab(2) As Boolean
    ''' <summary>
    ''' True only in edit mode; every input handler checks it first.
    ''' </summary>
    Private habili As Boolean
    ''' <summary>
    ''' RPM limit as last loaded by LoadCh; nupRpmLimit_ValueChanged reverts the box to it when the
    ''' permission check fails.
    ''' </summary>
    Private rpm_limit As Single
    ''' <summary>
    ''' Persists the window settings, with Anclar and Favori, under this form's name once it has
    ''' closed.
    ''' </summary>
    Private Sub frmControl_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ConfigInternas.CambiarXML("", Me.Name.ToString, ConfigInternas.VectorXML(Me, Anclar, Favori))
    End Sub

    ''' <summary>
    ''' Cancels the close whenever ConfigInternas.frm_cerrar, given the pending-change flag, returns
    ''' False.
    ''' </summary>
    Private Sub frmControl_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = Not ConfigInternas.frm_cerrar(frm_cambio, Me)
    End Sub

    ''' <summary>
    ''' Public so tsbActualizar can run it again. It runs with habili False, so the gated
    ''' TextChanged and click handlers stay inert while LoadCh fills the controls.
    ''' </summary>
    Public Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer


        ConfigInternas.frms_load(Me)

        canalNom(0) = "S00"
        canalNom(1) = "S02"
        canalNom(2) = "S10"

        gbx0.Text = "Id: " & canalNom(0) & " - RPM"
        gbx1.Text = "Id: " & canalNom(1) & " - Adquisición"
        gbx2.Text = "Id: " & canalNom(2) & " - Alarmas"


        ' Cleared first because a refresh runs frm_Load again, which would otherwise add the
        ' comparison list twice.
        cboCom0.Items.Clear()
        cboCom1.Items.Clear()
        cboCom2.Items.Clear()
        cboCom3.Items.Clear()
        cboCom4.Items.Clear()
        For i = 0 To valbezaBConfig.GRAL_CNF_CMP.Length - 1
            ' Items carry three leading spaces, so typeCom compares them through Trim and Guardar
            ' stores them trimmed.
            cboCom0.Items.Add("   " & valbezaBConfig.GRAL_CNF_CMP(i).ToString)
            cboCom1.Items.Add("   " & valbezaBConfig.GRAL_CNF_CMP(i).ToString)
            cboCom2.Items.Add("   " & valbezaBConfig.GRAL_CNF_CMP(i).ToString)
            cboCom3.Items.Add("   " & valbezaBConfig.GRAL_CNF_CMP(i).ToString)
            cboCom4.Items.Add("   " & valbezaBConfig.GRAL_CNF_CMP(i).ToString)
        Next i

        ' All three name boxes share the 14-character limit of txtNombre0.
        txtNombre0.MaxLength = 14
        txtNombre1.MaxLength = txtNombre0.MaxLength
        txtNombre2.MaxLength = txtNombre0.MaxLength
        ' botones(1) loads the channels and then resets the save button. The reset is needed
        ' because habilitar and the ungated TextChanged handler mark the form as changed during
        ' loading.
        botones(1)
        habili = False : habi()

        ConfigInternas.frms_btnGuardar(Me, False)


    End Sub

    ''' <summary>
    ''' Reads each channel's info and special configuration into the controls, reusing ch_i and
    ''' CHConfSpecific for all three. S00 uses ch_ref1 and value_ref1 for its reference and RPM
    ''' limit. S02 maps ref1 to ref3 onto btnCanal1 to btnCanal3, cboCom0 to cboCom2 and txtCom0 to
    ''' txtCom2. S10 maps ref2 onto btnCanal4/cboCom3/txtCom3, value_ref3 onto txtTime and ref1 onto
    ''' btnCanal5/cboCom4/txtCom4. Guardar writes back through the same mapping.
    ''' </summary>
    Private Sub LoadCh()


        Dim ch_i As valbezaBConfig.ChannelInfo
        Dim CHConfSpecific As valbezaBConfig.CHSpecial

        ' Blanks every control first, so anything the reads leave unset shows empty or zero
        ' instead of an earlier value.
        Limpiar(1)
        ch_i = Nothing
        CHConfSpecific = Nothing

        taldavo.GetInfoCH(canalNom(0), ch_i)
        taldavo.GetConfigCH(canalNom(0), CHConfSpecific)

        txtNombre0.Text = ch_i.name
        uniLst(ch_i.unidad, btnUnidad0)

        canalLoad(btnCanal0, CHConfSpecific.ch_ref1)
        ' rpm_limit is stored before the box is filled. If filling the box raises ValueChanged,
        ' the handler finds equal values and skips the permission prompt.
        rpm_limit = CHConfSpecific.value_ref1
        nupRpmLimit.Text = rpm_limit
        ' The loaded status becomes both the current status and autoHab; habilitar then checks the
        ' channel's name and references.
        estado(0) = btnEstado(btnEstado0, ch_i.status, False)
        autoHab(0) = estado(0)
        habilitar(0)
        taldavo.GetInfoCH(canalNom(1), ch_i)
        taldavo.GetConfigCH(canalNom(1), CHConfSpecific)

        txtNombre1.Text = ch_i.name
        uniLst(ch_i.unidad, btnUnidad1)

        canalLoad(btnCanal1, CHConfSpecific.ch_ref1)
        typeCom(cboCom0, CHConfSpecific.type_cmp1)
        txtCom0.Text = CHConfSpecific.value_ref1

        canalLoad(btnCanal2, CHConfSpecific.ch_ref2)
        typeCom(cboCom1, CHConfSpecific.type_cmp2)
        txtCom1.Text = CHConfSpecific.value_ref2

        canalLoad(btnCanal3, CHConfSpecific.ch_ref3)
        typeCom(cboCom2, CHConfSpecific.type_cmp3)
        txtCom2.Text = CHConfSpecific.value_ref3

        estado(1) = btnEstado(btnEstado1, ch_i.status, False)
        autoHab(1) = estado(1)
        habilitar(1)


        taldavo.GetInfoCH(canalNom(2), ch_i)
        taldavo.GetConfigCH(canalNom(2), CHConfSpecific)

        txtNombre2.Text = ch_i.name
        uniLst(ch_i.unidad, btnUnidad2)

        ' S10 keeps its first reference in the ref2 slots and its second in the ref1 slots;
        ' Guardar uses the same slots.
        canalLoad(btnCanal4, CHConfSpecific.ch_ref2)
        typeCom(cboCom3, CHConfSpecific.type_cmp2)
        txtCom3.Text = CHConfSpecific.value_ref2

        ' For S10, value_ref3 holds the time value, not a third comparison.
        txtTime.Text = CHConfSpecific.value_ref3

        canalLoad(btnCanal5, CHConfSpecific.ch_ref1)
        typeCom(cboCom4, CHConfSpecific.type_cmp1)
        txtCom4.Text = CHConfSpecific.value_ref1

        estado(2) = btnEstado(btnEstado2, ch_i.status, False)
        autoHab(2) = estado(2)
        habilitar(2)



    End Sub

    ''' <summary>
    ''' Swallows keys outside edit mode, so the boxes cannot be typed into while viewing.
    ''' </summary>
    Private Sub txtNombre0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNombre0.KeyDown, txtNombre1.KeyDown, txtNombre2.KeyDown, txtCom0.KeyDown, _
    txtCom2.KeyDown, txtCom3.KeyDown, txtCom4.KeyDown, txtTime.KeyDown
        If habili = False Then e.Handled = True : Exit Sub
    End Sub

    ''' <summary>
    ''' Selects the first item whose trimmed text equals id; with no match the previous selection
    ''' stays.
    ''' </summary>
    Private Sub typeCom(ByVal combo As ComboBox, ByVal id As String)
        Dim i As Integer
        For i = 0 To combo.Items.Count - 1
            If Trim(combo.Items(i).ToString) = id Then combo.SelectedIndex = i : Exit For
        Next i
    End Sub

    ''' <summary>
    ''' Keeps the flag ConfigInternas.CIFavorito returns for this click; FormClosed saves it.
    ''' </summary>
    Private Sub btnFavori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = ConfigInternas.CIFavorito(sender, Favori)
    End Sub

    ''' <summary>
    ''' Keeps the flag ConfigInternas.CIAnclar returns for this click; FormClosed saves it.
    ''' </summary>
    Private Sub btnAnclar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = ConfigInternas.CIAnclar(sender, Anclar)
    End Sub

    ''' <summary>
    ''' Lets ConfigInternas.canalEstado pick the reference for btnCanal0, then rechecks S00 so its
    ''' status follows the new reference.
    ''' </summary>
    Private Sub btnCanal1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCanal0.Click

        If habili = False Then Exit Sub


        ConfigInternas.canalEstado(btnCanal0, False, 14, canalNom(0))

        ConfigInternas.frms_btnGuardar(Me, True)
        habilitar(0)

    End Sub


    ''' <summary>
    ''' Lets UnidadEstado change btnUnidad0; Guardar later sends that button's Tag as the unit.
    ''' </summary>
    Private Sub btnUnidad0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnidad0.Click
        If habili = False Then Exit Sub
        UnidadEstado(btnUnidad0)
        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub


    ''' <summary>
    ''' Tipo 1 resets all three groups, while 2, 3 and 4 reset only S00, S02 and S10; any other
    ''' value changes nothing. An empty Tag is what habilitar reads as a missing channel reference.
    ''' Always returns True.
    ''' </summary>
    Public Function Limpiar(ByVal Tipo As Integer)

        Select Case Tipo
            Case 1  'para resetear el formulario
                txtNombre0.Text = ""
                txtNombre1.Text = ""
                txtNombre2.Text = ""
                btnUnidad0.Text = ""
                btnUnidad1.Text = ""
                btnUnidad2.Text = ""
                btnUnidad0.Tag = ""
                btnUnidad1.Tag = ""
                btnUnidad2.Tag = ""
                txtCom0.Text = "0"
                txtCom1.Text = "0"
                txtCom2.Text = "0"
                txtCom3.Text = "0"
                txtCom4.Text = "0"
                cboCom0.Text = "="
                cboCom1.Text = "="
                cboCom2.Text = "="
                cboCom3.Text = "="
                cboCom4.Text = "="
                btnCanal0.Text = ""
                btnCanal0.Tag = ""
                btnCanal1.Text = ""
                btnCanal1.Tag = ""
                btnCanal2.Text = ""
                btnCanal2.Tag = ""
                btnCanal3.Text = ""
                btnCanal3.Tag = ""
                btnCanal4.Text = ""
                btnCanal4.Tag = ""
                btnCanal5.Text = ""
                btnCanal5.Tag = ""
                nupRpmLimit.Text = "0"
                txtTime.Text = "0"
            Case 2
                txtNombre0.Text = ""
                nupRpmLimit.Text = ""
                btnCanal0.Text = ""
                btnCanal0.Tag = ""
                btnUnidad0.Text = ""
                btnUnidad0.Tag = ""

            Case 3
                txtNombre1.Text = ""
                btnUnidad1.Text = ""
                btnUnidad1.Tag = ""
                txtCom0.Text = "0"
                txtCom1.Text = "0"
                txtCom2.Text = "0"
                cboCom0.Text = "="
                cboCom1.Text = "="
                cboCom2.Text = "="
                btnCanal1.Text = ""
                btnCanal1.Tag = ""
                btnCanal2.Text = ""
                btnCanal2.Tag = ""
                btnCanal3.Text = ""
                btnCanal3.Tag = ""
            Case 4
                txtNombre2.Text = ""
                btnUnidad2.Text = ""
                btnUnidad2.Tag = ""
                txtTime.Text = "0"
                txtCom3.Text = "0"
                txtCom4.Text = "0"
                cboCom3.Text = "="
                cboCom4.Text = "="
                btnCanal4.Text = ""
                btnCanal4.Tag = ""
                btnCanal5.Text = ""
                btnCanal5.Tag = ""


        End Select

        Return True
    End Function

    ''' <summary>
    ''' Tipo 1 sets the view-mode caption and image and reloads every channel; tipo 2 only switches
    ''' to the edit-mode caption and image. The final frms_btnGuardar(Me, False) runs after LoadCh,
    ''' so change marks set while loading are cleared.
    ''' </summary>
    Private Sub botones(ByVal tipo As Integer)

        Select Case tipo
            Case 1
                btnHabilitar.Image = My.Resources.open
                btnHabilitar.Text = "&Editar"
                LoadCh()

            Case 2
                btnHabilitar.Image = My.Resources.lock
                btnHabilitar.Text = "&Cancelar"
        End Select
        ConfigInternas.frms_btnGuardar(Me, False)


    End Sub


    ''' <summary>
    ''' Outside edit mode the key becomes Chr(0), which drops it; otherwise soloLetrasNum decides
    ''' which character goes through.
    ''' </summary>
    Private Sub txtNombre0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNombre0.KeyPress, txtNombre1.KeyPress, txtNombre2.KeyPress
        If habili = False Then e.KeyChar = Chr(0) : Exit Sub
        e.KeyChar = ConfigInternas.soloLetrasNum(Asc(e.KeyChar))
    End Sub


    ''' <summary>
    ''' Each edit is checked by CheckNameCH at once. A rejected name turns red and makes both
    ''' habilitar and Guardar treat the channel as invalid.
    ''' </summary>
    Private Sub txtNombre0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre0.TextChanged
        If habili = False Then Exit Sub
        ConfigInternas.frms_btnGuardar(Me, True)
        If taldavo.CheckNameCH(canalNom(0), txtNombre0.Text) = False Then txtNombre0.ForeColor = Color.Red : nombreRechazado(0) = True Else txtNombre0.ForeColor = Color.Black : nombreRechazado(0) = False
        habilitar(0)
    End Sub
    Private Sub txtNombre1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre1.TextChanged
        If habili = False Then Exit Sub
        ConfigInternas.frms_btnGuardar(Me, True)
        If taldavo.CheckNameCH(canalNom(1), txtNombre1.Text) = False Then txtNombre1.ForeColor = Color.Red : nombreRechazado(1) = True Else txtNombre1.ForeColor = Color.Black : nombreRechazado(1) = False
        habilitar(1)
    End Sub

    Private Sub txtNombre2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre2.TextChanged
        If habili = False Then Exit Sub
        ConfigInternas.frms_btnGuardar(Me, True)
        If taldavo.CheckNameCH(canalNom(2), txtNombre2.Text) = False Then txtNombre2.ForeColor = Color.Red : nombreRechazado(2) = True Else txtNombre2.ForeColor = Color.Black : nombreRechazado(2) = False
        habilitar(2)
    End Sub

    ''' <summary>
    ''' Decides whether channel tipo is complete. Its name must be accepted, and a Tag must be set
    ''' on btnCanal0 for S00, on at least one of btnCanal1 to btnCanal3 for S02, and on both
    ''' btnCanal4 and btnCanal5 for S10. Example: S10 with btnCanal4 set but btnCanal5 empty fails,
    ''' so estado(2) takes nombreRechazado(2) and the result is False. A tipo outside 0 to 2 returns
    ''' True, and callers here ignore the result.
    ''' </summary>
    Public Function habilitar(ByVal tipo As Integer)
        Dim estado_mom As Boolean
        ' Marks the form changed on every call, loading included, which is why botones resets the
        ' save button afterwards.
        ConfigInternas.frms_btnGuardar(Me, True)
        estado_mom = True
        Select Case tipo
            Case 0
                If nombreRechazado(tipo) Or btnCanal0.Tag = "" Then

                    estado(tipo) = nombreRechazado(tipo)
                    estado_mom = False
                Else

                    ' With autoHab set the status is switched on again; otherwise the button only
                    ' becomes usable and estado keeps its value.
                    If autoHab(0) Then
                        estado(0) = btnEstado(btnEstado0, True, False)
                    Else
                        btnEstado0.Enabled = True
                    End If

                    estado_mom = True
                End If
            Case 1
                If nombreRechazado(tipo) Or (btnCanal1.Tag = "" And btnCanal2.Tag = "" And btnCanal3.Tag = "") Then
                    estado(tipo) = nombreRechazado(tipo)
                    estado_mom = False
                Else
                    If autoHab(1) Then
                        estado(1) = btnEstado(btnEstado1, True, False)
                    Else
                        btnEstado1.Enabled = True
                    End If
                    estado_mom = True
                End If
            Case 2
                If nombreRechazado(tipo) Or btnCanal4.Tag = "" Or btnCanal5.Tag = "" Then
                    estado(tipo) = nombreRechazado(tipo)
                    estado_mom = False
                Else
                    If autoHab(2) Then
                        estado(2) = btnEstado(btnEstado2, True, False)
                    Else
                        btnEstado2.Enabled = True
                    End If
                    estado_mom = True
                End If


            Case Else

        End Select

        habilitar = estado_mom
    End Function

    Private Sub btnUnidad1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If habili = False Then Exit Sub
        UnidadEstado(btnUnidad1)
        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub

    Private Sub btnUnidad2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnidad2.Click
        If habili = False Then Exit Sub
        UnidadEstado(btnUnidad2)
        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub

    ''' <summary>
    ''' Toggles edit mode. When leaving with pending changes it offers to save; a failed Guardar
    ''' keeps the form in edit mode, and declining clears the pending mark. Leaving then reloads
    ''' through botones(1), dropping unsaved values.
    ''' </summary>
    Private Sub btnHabilitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHabilitar.Click
        If habili = True Then
            If frm_cambio Then
                If MessageBox.Show(ConfigInternas.texto(11, 2, False), ConfigInternas.texto(0, 7, False), MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                    If Guardar(False) = False Then Exit Sub
                Else
                    ConfigInternas.frms_btnGuardar(Me, False)
                End If
            End If
            ' habili is cleared only after botones(1), so during this reload the name checks and
            ' habilitar still run on the loaded values.
            botones(1) : habili = False
        Else
            botones(2) : habili = True


        End If
        habi()
    End Sub

    ''' <summary>
    ''' Sends the names, then the units, then per channel the configuration and the status. Each
    ''' failed call shows a message and saving goes on; only a rejected name makes it return False.
    ''' A status is sent only while that channel's status button is enabled.
    ''' </summary>
    Function Guardar(ByVal click_ As Object) As Boolean
        Dim CHConfSpecific As valbezaBConfig.CHSpecial

        ' nombreRechazado(i) is True when CheckNameCH rejected the name. Saving stops at the first rejected
        ' name. By then the names of earlier channels have already been sent.
        If nombreRechazado(0) = True Then
            ConfigInternas.Msg("canalexi", True, "", vbInformation)

            txtNombre0.Focus() : Guardar = False : Exit Function
        Else

            If taldavo.SetNameCH(canalNom(0), txtNombre0.Text) = False Then
                ConfigInternas.Msg("nombre", True, " Id: " & canalNom(0), MsgBoxStyle.Information)
            End If
        End If

        If nombreRechazado(1) = True Then
            ConfigInternas.Msg("canalexi", True, "", vbInformation)

            txtNombre1.Focus() : Guardar = False : Exit Function
        Else

            If taldavo.SetNameCH(canalNom(1), txtNombre1.Text) = False Then
                ConfigInternas.Msg("nombre", True, " Id: " & canalNom(1), MsgBoxStyle.Information)
            End If
        End If

        If nombreRechazado(2) = True Then
            ConfigInternas.Msg("canalexi", True, "", vbInformation)

            txtNombre2.Focus() : Guardar = False : Exit Function
        Else

            If taldavo.SetNameCH(canalNom(2), txtNombre2.Text) = False Then
                ConfigInternas.Msg("nombre", True, " Id: " & canalNom(2), MsgBoxStyle.Information)
            End If
        End If

        ' Units are taken from the buttons' Tag, not their Text.
        If taldavo.SetUnityCH(canalNom(0), btnUnidad0.Tag) = False Then ConfigInternas.Msg("unidad", True, " Id: " & canalNom(0), MsgBoxStyle.Information)
        If taldavo.SetUnityCH(canalNom(1), btnUnidad1.Tag) = False Then ConfigInternas.Msg("unidad", True, " Id: " & canalNom(1), MsgBoxStyle.Information)
        If taldavo.SetUnityCH(canalNom(2), btnUnidad2.Tag) = False Then ConfigInternas.Msg("unidad", True, " Id: " & canalNom(2), MsgBoxStyle.Information)

        CHConfSpecific = Nothing

        ' Each SetConfigCH is preceded by GetConfigCH into the same structure, so fields this form
        ' does not set go back as GetConfigCH left them.
        taldavo.GetConfigCH(canalNom(0), CHConfSpecific)

        CHConfSpecific.ch_id = canalNom(0)
        CHConfSpecific.ch_ref1 = btnCanal0.Tag
        ' The RPM limit is read from the box's Text, not from rpm_limit.
        CHConfSpecific.value_ref1 = CSng(nupRpmLimit.Text)

        If taldavo.SetConfigCH(canalNom(0), CHConfSpecific) = False Then
            ConfigInternas.Msg("config", True, " Id: " & canalNom(0), MsgBoxStyle.Information)
        End If

        ' A channel whose status button is disabled skips SetStatusCH, so no status is sent for
        ' it.
        If btnEstado0.Enabled Then
            If taldavo.SetStatusCH(canalNom(0), estado(0)) = False Then
                ConfigInternas.Msg("estado", True, " Id: " & canalNom(0), MsgBoxStyle.Information)

            End If
        End If

        taldavo.GetConfigCH(canalNom(1), CHConfSpecific)

        CHConfSpecific.ch_id = canalNom(1)
        CHConfSpecific.ch_ref1 = btnCanal1.Tag
        CHConfSpecific.type_cmp1 = Trim(cboCom0.Text)
        ' An empty box or a lone minus sign is replaced by 0, also on screen, before CSng reads
        ' it; for example "-" is saved as 0.
        If txtCom0.Text = "" Or txtCom0.Text = "-" Then
            txtCom0.Text = 0
        End If
        CHConfSpecific.value_ref1 = CSng(txtCom0.Text)


        CHConfSpecific.ch_ref2 = btnCanal2.Tag
        CHConfSpecific.type_cmp2 = Trim(cboCom1.Text)
        If txtCom1.Text = "" Or txtCom1.Text = "-" Then
            txtCom1.Text = 0
        End If
        CHConfSpecific.value_ref2 = CSng(txtCom1.Text)


        CHConfSpecific.ch_ref3 = btnCanal3.Tag
        CHConfSpecific.type_cmp3 = Trim(cboCom2.Text)
        If txtCom2.Text = "" Or txtCom2.Text = "-" Then
            txtCom2.Text = 0
        End If
        CHConfSpecific.value_ref3 = CSng(txtCom2.Text)

        If taldavo.SetConfigCH(canalNom(1), CHConfSpecific) = False Then
            ConfigInternas.Msg("config", True, " Id: " & canalNom(1), MsgBoxStyle.Information)
        End If

        If btnEstado1.Enabled Then
            If taldavo.SetStatusCH(canalNom(1), estado(1)) = False Then
                ConfigInternas.Msg("estado", True, " Id: " & canalNom(1), MsgBoxStyle.Information)

            End If
        End If



        taldavo.GetConfigCH(canalNom(2), CHConfSpecific)

        CHConfSpecific.ch_id = canalNom(2)
        ' Same slots as LoadCh for S10: btnCanal4 to ref2, txtTime to value_ref3, btnCanal5 to
        ' ref1.
        CHConfSpecific.ch_ref2 = btnCanal4.Tag
        CHConfSpecific.type_cmp2 = Trim(cboCom3.Text)
        If txtCom3.Text = "" Or txtCom3.Text = "-" Then
            txtCom3.Text = 0
        End If
        CHConfSpecific.value_ref2 = CSng(txtCom3.Text)


        If txtTime.Text = "" Or txtTime.Text = "-" Then
            txtTime.Text = 0
        End If
        CHConfSpecific.value_ref3 = CSng(txtTime.Text)



        CHConfSpecific.ch_ref1 = btnCanal5.Tag
        CHConfSpecific.type_cmp1 = Trim(cboCom4.Text)
        If txtCom4.Text = "" Or txtCom4.Text = "-" Then
            txtCom4.Text = 0
        End If
        CHConfSpecific.value_ref1 = CSng(txtCom4.Text)

        If taldavo.SetConfigCH(canalNom(2), CHConfSpecific) = False Then
            ConfigInternas.Msg("config", True, " Id: " & canalNom(2), MsgBoxStyle.Information)
        End If

        If btnEstado2.Enabled Then
            If taldavo.SetStatusCH(canalNom(2), estado(2)) = False Then
                ConfigInternas.Msg("estado", True, " Id: " & canalNom(2), MsgBoxStyle.Information)

            End If
        End If


        ' Reached only when every name was accepted, so only then are faltaGuardar set and the
        ' save button reset.
        faltaGuardar = True
        ConfigInternas.frms_btnGuardar(Me, False)

        Guardar = True

    End Function


    ''' <summary>
    ''' Handles btnAceptar. frmScoring is reloaded and saved after this save, whatever Guardar
    ''' returned.
    ''' </summary>
    Private Sub btnGuardar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAceptar.Click

        If habili = False Then Exit Sub

        Guardar(False)
        frmScoring.frmScoring_Load(Nothing, Nothing)
        frmScoring.Guardar(False)
    End Sub

    ''' <summary>
    ''' Clearing in edit mode fires the name TextChanged handlers, which recheck the empty names and
    ''' rerun habilitar on the cleared references.
    ''' </summary>
    Private Sub btnLimpiar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLimpiar.Click
        If habili = False Then Exit Sub
        Limpiar(1)


    End Sub

    ''' <summary>
    ''' Same as btnUnidad0_Click, for S02.
    ''' </summary>
    Private Sub btnUnidad1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnidad1.Click
        If habili = False Then Exit Sub
        UnidadEstado(btnUnidad1)
        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub


    ''' <summary>
    ''' btnCanal1 to btnCanal3 all pick references for S02, so each one rechecks channel 1.
    ''' </summary>
    Private Sub btnCanal1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanal1.Click
        If habili = False Then Exit Sub
        ConfigInternas.canalEstado(btnCanal1, False, 14, canalNom(1))

        ConfigInternas.frms_btnGuardar(Me, True)
        habilitar(1)
    End Sub

    Private Sub btnCanal2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanal2.Click
        If habili = False Then Exit Sub
        ConfigInternas.canalEstado(btnCanal2, False, 14, canalNom(1))

        ConfigInternas.frms_btnGuardar(Me, True)
        habilitar(1)
    End Sub

    Private Sub btnCanal3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanal3.Click

        If habili = False Then Exit Sub
        ConfigInternas.canalEstado(btnCanal3, False, 14, canalNom(1))

        ConfigInternas.frms_btnGuardar(Me, True)
        habilitar(1)
    End Sub

    ''' <summary>
    ''' btnCanal4 and btnCanal5 both belong to S10, so each one rechecks channel 2.
    ''' </summary>
    Private Sub btnCanal4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanal4.Click
        If habili = False Then Exit Sub
        ConfigInternas.canalEstado(btnCanal4, False, 14, canalNom(2))

        ConfigInternas.frms_btnGuardar(Me, True)
        habilitar(2)
    End Sub

    Private Sub btnCanal5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanal5.Click
        If habili = False Then Exit Sub
        ConfigInternas.canalEstado(btnCanal5, False, 14, canalNom(2))

        ConfigInternas.frms_btnGuardar(Me, True)
        habilitar(2)
    End Sub

    ''' <summary>
    ''' One numeric filter covers every comparison value and txtTime. In edit mode any key marks the
    ''' form changed, even one the filter drops.
    ''' </summary>
    Private Sub txtCom0_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCom0.KeyPress, txtCom1.KeyPress, txtCom2.KeyPress, txtCom3.KeyPress, txtCom4.KeyPress, txtTime.KeyPress
        If habili = False Then e.KeyChar = Chr(0) : Exit Sub
        e.KeyChar = ConfigInternas.soloNumDecNeg(Asc(e.KeyChar), sender)
        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub

    ''' <summary>
    ''' A click flips the status through ConfigInternas.btnEstado and copies it to autoHab, so
    ''' habilitar keeps the user's choice when it rechecks the channel.
    ''' </summary>
    Private Sub btnEstado0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEstado0.Click
        If habili = False Then Exit Sub
        estado(0) = ConfigInternas.btnEstado(btnEstado0, estado(0), True)
        autoHab(0) = estado(0)
        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub
    Private Sub btnEstado1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEstado1.Click
        If habili = False Then Exit Sub
        estado(1) = ConfigInternas.btnEstado(btnEstado1, estado(1), True)
        autoHab(1) = estado(1)
        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub
    Private Sub btnEstado2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEstado2.Click
        If habili = False Then Exit Sub
        estado(2) = ConfigInternas.btnEstado(btnEstado2, estado(2), True)
        autoHab(2) = estado(2)
        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub

    ''' <summary>
    ''' One handler for all five comparison lists; it only marks the form changed, and only in edit
    ''' mode.
    ''' </summary>
    Private Sub cboCom0_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCom0.SelectedIndexChanged, cboCom3.SelectedIndexChanged, cboCom2.SelectedIndexChanged, cboCom1.SelectedIndexChanged, cboCom4.SelectedIndexChanged
        If habili = False Then Exit Sub
        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub

    ''' <summary>
    ''' Paints the group boxes and the form in the default colour in edit mode and in the darker
    ''' control colour in view mode, then returns habili.
    ''' </summary>
    Private Function habi()
        If habili = True Then
            gbx0.BackColor = Control.DefaultBackColor
            gbx1.BackColor = Control.DefaultBackColor
            gbx2.BackColor = Control.DefaultBackColor
            Me.BackColor = Control.DefaultBackColor


        Else

            gbx0.BackColor = SystemColors.ControlDark
            gbx1.BackColor = SystemColors.ControlDark
            gbx2.BackColor = SystemColors.ControlDark
            Me.BackColor = SystemColors.ControlDark
        End If

        Return habili
    End Function

    Private Sub tsbActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbActualizar.Click
        ' Refresh only works in edit mode. Edit mode is turned off while frm_Load reloads, so
        ' it is set back afterwards.
        If habi() = False Then Exit Sub
        habili = False
        frm_Load(Nothing, Nothing)

        habili = True
        habi()
        ' frm_Load left the view-mode caption and image from botones(1); botones(2) restores the
        ' edit-mode ones.
        botones(2)

    End Sub



    ''' <summary>
    ''' Not gated by habili, so it also fires while LoadCh fills the boxes; botones resets the save
    ''' button after that.
    ''' </summary>
    Private Sub txtLimiteVanda_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCom4.TextChanged, txtCom3.TextChanged, txtCom0.TextChanged, txtTime.TextChanged
        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub
    ''' <summary>
    ''' Allows an RPM limit change only when the equipment is connected, the form is in edit mode
    ''' and bit &amp;H40 is set in taldavo.info.access. Without the bit it shows frmLogin modally,
    ''' calls Pausa(0) and checks the bit once more.
    ''' </summary>
    Private Function rpmlimit_enable()

        If EquipoConectado = False Then
            rpmlimit_enable = False : Exit Function
        End If
        If habili = False Then rpmlimit_enable = False : Exit Function
        If (taldavo.info.access And &H40) = 0 Then
            frmLogin.ShowDialog(Me)
            Pausa(0)
            If (taldavo.info.access And &H40) = 0 Then rpmlimit_enable = False : Exit Function
        End If

        rpmlimit_enable = True
    End Function

    Private Sub nupRpmLimit_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nupRpmLimit.ValueChanged
        ' Assigning Value raises ValueChanged again. This equality check ends that second
        ' call before the permission check, so the revert does not loop.
        If Convert.ToSingle(nupRpmLimit.Value) = rpm_limit Then Exit Sub
        ' rpm_limit is not updated when a change is accepted. Every later change repeats the
        ' check, and a refused one puts back the loaded value: with 3000 loaded, a refused edit
        ' returns the box to 3000.
        If rpmlimit_enable() = True Then
            ConfigInternas.frms_btnGuardar(Me, True)
        Else
            nupRpmLimit.Value = rpm_limit
        End If
    End Sub

    ''' <summary>
    ''' Swallows keys outside edit mode; changes made with the arrows are still refused by
    ''' ValueChanged, because rpmlimit_enable returns False when not editing.
    ''' </summary>
    Private Sub nupRpmLimit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nupRpmLimit.KeyDown
        If habili = False Then e.Handled = True : Exit Sub
    End Sub
End Class
