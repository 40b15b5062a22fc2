' Edits two device channels, "S14" and "S12", through taldavo: each channel's name, status and
' unit, plus three reference channels. For "S12", each reference also has a comparison type and
' value. frm_Load reads both channels into the controls. btnHabilitar toggles the habili edit
' mode, and every input handler checks habili first and flags unsaved changes through
' frms_btnGuardar. Aceptar copies slots 0 to 5 into cnf and cnf_con with Guardar, writes both
' channels, then reloads. Slots 0–2 belong to group box gbx0 and slots 3–5 to gbx1, mapped by
' T_ID.
Imports Taldavo.valbezaBConfig
Public Class frmConfigChInternoControl


    Public Anclar As Boolean
    Public Favori As Boolean
    ''' <summary>
    ''' Only read here, as the first argument to frm_cerrar when the form is closing.
    ''' </summary>
    Public frm_cambio As Boolean

#Region "Botones de acceso"

    Private Sub btnFavori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        ' CIFavorito returns the toggled value, which is kept so FormClosed can write it to the
        ' XML.
        Favori = ConfigInternas.CIFavorito(sender, Favori)
    End Sub

    Private Sub btnAnclar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = ConfigInternas.CIAnclar(sender, Anclar)
    End Sub

#End Region

    Private Sub frmControl_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' The form's Name keys the entry, and the vector carries the current Anclar and Favori
        ' values.
        ConfigInternas.CambiarXML("", Me.Name.ToString, ConfigInternas.VectorXML(Me, Anclar, Favori))

    End Sub

    Private Sub frmControl_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' frm_cerrar returns whether the form may close, so False keeps it open.
        e.Cancel = Not ConfigInternas.frm_cerrar(frm_cambio, Me)

    End Sub

#Region "Barra Shortcut"


#End Region

#Region "Load"

    ''' <summary>
    ''' Index 0 to 5 matches the six channel slots. nombreRechazado, estado and autoHab only use 0 and 1.
    ''' </summary>
    Private nombreRechazado(5) As Boolean
    ''' <summary>
    ''' estado is the status written by SetStatusCH. autoHab keeps the status last chosen, so
    ''' Habilitar can restore it once a rejected name is fixed.
    ''' </summary>
    Private estado(5) As Boolean
    Private canalNom(5) As String
    Private autoHab(5) As Boolean

    ''' <summary>
    ''' Starts False, so the form opens read-only. Reloading does not reset it, so edit mode
    ''' survives Aceptar and tsbActualizar.
    ''' </summary>
    Private habili As Boolean = False
    ''' <summary>
    ''' canal and cnf are filled for "S14", canal_con and cnf_con for "S12". Aceptar writes cnf and
    ''' cnf_con back.
    ''' </summary>
    Private canal As ChannelInfo = Nothing
    Private canal_con As ChannelInfo = Nothing

    Private cnf As CHSpecial = Nothing
    Private cnf_con As CHSpecial = Nothing

    Public Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Shared form setup runs before this form's own controls are touched.
        ConfigInternas.frms_load(Me)

        ' Applies the colors and combo enabling that match the current habili before the values
        ' are filled in.
        Est_Cambio()

        ' Name boxes take up to 14 characters. The TextChanged checks run on these assignments
        ' only when habili is True.
        For i As Integer = 0 To 1
            Dim obj As Object = Me.Controls("gbx" & i).Controls("txtNombre" & i)
            obj.MaxLength = 14
            obj.Text = ""

            obj = Me.Controls("gbx" & i).Controls("btnEstado" & i)

        Next

        ' Each comparison item gets three leading spaces. Canales_Control adds the same prefix so
        ' the text matches an item, and Guardar trims it off.
        For i As Integer = 3 To 5
            Dim obj As Object = Me.Controls("gbx" & T_ID(i)).Controls("cboCom" & i)
            obj.Items.Clear()
            For j As Integer = 0 To GRAL_CNF_CMP.Length() - 1
                obj.Items.Add("   " & GRAL_CNF_CMP(j).ToString())
            Next j
        Next

        taldavo.GetInfoCH("S14", canal)
        taldavo.GetConfigCH("S14", cnf)
        taldavo.GetInfoCH("S12", canal_con)
        taldavo.GetConfigCH("S12", cnf_con)

        ' "S14" fills slot 0 in gbx0 and "S12" fills slot 1 in gbx1.
        lblId0.Text = canal.id
        txtNombre0.Text = canal.name
        ' The button shows the device status without toggling, so autoHab and estado start equal
        ' to it. Habilitar then applies any name rejection.
        autoHab(0) = ConfigInternas.btnEstado(btnEstado0, canal.status, False)
        estado(0) = autoHab(0)
        Habilitar(0)

        lblId1.Text = canal_con.id
        txtNombre1.Text = canal_con.name
        autoHab(1) = ConfigInternas.btnEstado(btnEstado1, canal_con.status, False)
        estado(1) = autoHab(1)
        Habilitar(1)

        ' Slots 0–2 show cnf's references, and slots 3–5 show cnf_con's references with their
        ' comparisons.
        For i As Integer = 0 To 5
            If i < 3 Then
                Canales_Load(i)
            Else
                Canales_Control(i)
            End If
        Next

        ' Filling the controls above must not count as an unsaved change, so the save flag is
        ' cleared last.
        ConfigInternas.frms_btnGuardar(Me, False)

    End Sub

    ''' <summary>
    ''' Slot 0, 1 or 2 maps to ch_ref1, ch_ref2 or ch_ref3 of cnf. Any other id does nothing.
    ''' </summary>
    Private Sub Canales_Load(ByVal id As Integer)

        If id = 0 Then
            ConfigInternas.canalLoad(btnCanal0, cnf.ch_ref1)

        ElseIf id = 1 Then
            ConfigInternas.canalLoad(btnCanal1, cnf.ch_ref2)

        ElseIf id = 2 Then
            ConfigInternas.canalLoad(btnCanal2, cnf.ch_ref3)
        End If

    End Sub

    ''' <summary>
    ''' Slot 3, 4 or 5 maps to field 1, 2 or 3 of cnf_con. For example, id 4 uses ch_ref2, type_cmp2
    ''' and value_ref2.
    ''' </summary>
    Private Sub Canales_Control(ByVal id As Integer)

        If id = 3 Then
            ConfigInternas.canalLoad(btnCanal3, cnf_con.ch_ref1)
            cboCom3.Text = "   " & cnf_con.type_cmp1

            txtCom3.Text = cnf_con.value_ref1

        ElseIf id = 4 Then
            ConfigInternas.canalLoad(btnCanal4, cnf_con.ch_ref2)
            cboCom4.Text = "   " & cnf_con.type_cmp2

            txtCom4.Text = cnf_con.value_ref2

        ElseIf id = 5 Then
            ConfigInternas.canalLoad(btnCanal5, cnf_con.ch_ref3)
            cboCom5.Text = "   " & cnf_con.type_cmp3

            txtCom5.Text = cnf_con.value_ref3

        End If

    End Sub

    Private Sub btnHabilitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHabilitar.Click

        If habili Then
            habili = False
        Else
            habili = True
        End If

        Est_Cambio()

    End Sub

    ''' <summary>
    ''' Leaving edit mode only changes the look and disables the combos and btnAceptar. Values
    ''' already typed stay in the controls until a reload.
    ''' </summary>
    Public Sub Est_Cambio()
        If habili Then
            gbx0.BackColor = Color.LightGray
            gbx1.BackColor = Color.LightGray
            For i As Integer = 3 To 5
                Me.Controls("gbx" & T_ID(i)).Controls("cboCom" & i).Enabled = True
            Next
            Me.BackColor = Color.LightGray
            btnHabilitar.Image = My.Resources.lock
            btnHabilitar.Text = "&Cancelar"
        Else
            gbx0.BackColor = Color.Gray
            gbx1.BackColor = Color.Gray
            For i As Integer = 3 To 5
                Me.Controls("gbx" & T_ID(i)).Controls("cboCom" & i).Enabled = False
            Next
            Me.BackColor = Color.Gray
            btnAceptar.Enabled = False
            btnHabilitar.Image = My.Resources.open
            btnHabilitar.Text = "&Editar"
        End If
    End Sub

    Private Sub txtNombre0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNombre1.KeyPress, txtNombre0.KeyPress

        If habili Then
            ' Outside edit mode the key is replaced with an empty value. The KeyDown handler also
            ' marks keys as handled then.
            e.KeyChar = ConfigInternas.soloLetrasNum(Asc(e.KeyChar))
        Else
            e.KeyChar = ""
        End If

    End Sub

    Private Sub txtNombre0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre0.TextChanged, txtNombre1.TextChanged

        If habili Then
            Dim Ok As Boolean = False

            ' The id is the last character of the control name, so "txtNombre1" gives 1. This
            ' works only for names ending in a single digit.
            Dim id As Integer = sender.name.ToString.Substring(Len(sender.name) - 1, 1)

            If id = 0 Then
                Ok = taldavo.CheckNameCH(lblId0.Text, sender.Text)
            Else
                Ok = taldavo.CheckNameCH(lblId1.Text, sender.Text)
            End If

            If Ok Then
                ' A name equal to the other box's text is also rejected. For example, if both read
                ' "Temp", the box being edited turns red. The name test skips the box itself.
                For i As Integer = 0 To 1
                    Dim otroTBX As Object = Me.Controls("gbx" & i).Controls("txtNombre" & i)
                    If Not sender.Name = otroTBX.Name And sender.Text = otroTBX.Text Then Ok = False : Exit For
                Next
            End If

            If Not Ok Then
                sender.ForeColor = Color.Red
                ' nombreRechazado is True when the name is rejected, either by the device check or because
                ' it matches the other channel's name.
                nombreRechazado(id) = True
            Else
                sender.ForeColor = Color.Black
                nombreRechazado(id) = False
            End If

            ConfigInternas.frms_btnGuardar(Me, True)

            ' Re-evaluates the status button after every accepted or rejected name.
            Habilitar(id)
        End If

    End Sub

    ''' <summary>
    ''' A rejected name forces estado off and locks the status button. Otherwise the button unlocks,
    ''' and estado is set on again if autoHab is True. Example: status on, then a duplicate name
    ''' turns estado False; fixing the name turns estado True again.
    ''' </summary>
    Private Sub Habilitar(ByVal id As Integer)

        If nombreRechazado(id) Then

            estado(id) = False

            Dim obj As Object = Me.Controls("gbx" & id).Controls("btnEstado" & id)

            obj.Enabled = False

        Else

            Dim obj As Object = Me.Controls("gbx" & id).Controls("btnEstado" & id)

            If autoHab(id) Then
                estado(id) = ConfigInternas.btnEstado(obj, True, False)
            Else
                obj.Enabled = True
            End If

        End If

    End Sub

    Private Sub btnEstado0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEstado0.Click, btnEstado1.Click

        If habili Then
            Dim id As Integer = sender.name.ToString.Substring(Len(sender.name) - 1, 1)

            Dim obj As Object = Me.Controls("gbx" & id).Controls("btnEstado" & id)

            ' The result becomes both estado and autoHab, so Habilitar restores this choice after
            ' a name error.
            estado(id) = ConfigInternas.btnEstado(obj, estado(id), True)
            autoHab(id) = estado(id)

            ConfigInternas.frms_btnGuardar(Me, True)
        End If

    End Sub

    Private Sub btnUnidad0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnidad0.Click, btnUnidad1.Click

        If habili Then
            Dim id As Integer = sender.name.ToString.Substring(Len(sender.name) - 1, 1)
            ' The unit button's Tag is what SetUnityCH writes in Aceptar.
            modUnidad.UnidadEstado(Me.Controls("gbx" & id).Controls("btnUnidad" & id))

            ConfigInternas.frms_btnGuardar(Me, True)
        End If

    End Sub

    Private Sub btnCanal0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanal0.Click, btnCanal1.Click, btnCanal2.Click, btnCanal3.Click, btnCanal4.Click, btnCanal5.Click

        If habili Then
            Dim id As Integer = sender.name.ToString.Substring(Len(sender.name) - 1, 1)

            ' T_ID picks the group box, so btnCanal4 is found in gbx1.
            Dim obj As Button = Me.Controls("gbx" & T_ID(id)).Controls("btnCanal" & id)

            ' The button's Tag, updated here, is read back by Guardar.
            ConfigInternas.canalEstado(obj, False, 14, canalNom(id))

            ' Slots 0–2 re-check status 0 and slots 3–5 re-check status 1.
            Habilitar(T_ID(id))

            ConfigInternas.frms_btnGuardar(Me, True)
        End If
    End Sub

    Private Sub cboCom0_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCom3.SelectedIndexChanged, cboCom4.SelectedIndexChanged, cboCom5.SelectedIndexChanged
        If habili Then
            ConfigInternas.frms_btnGuardar(Me, True)
        End If
    End Sub

    Private Sub cboCom0_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboCom3.Validating, cboCom4.Validating, cboCom5.Validating
        ' Cancelling validation outside edit mode keeps focus on the combo.
        If Not habili Then e.Cancel = True
    End Sub

    Private Sub txtCom0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCom5.KeyDown, txtCom4.KeyDown, txtCom3.KeyDown, txtNombre1.KeyDown, txtNombre0.KeyDown
        If Not habili Then e.Handled = True
    End Sub

    Private Sub txtCom0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCom5.KeyPress, txtCom4.KeyPress, txtCom3.KeyPress
        If habili Then
            ' Any key typed in edit mode flags unsaved changes, whether or not the filter keeps
            ' it.
            e.KeyChar = ConfigInternas.soloNumDecNeg(Asc(e.KeyChar), sender)
            ConfigInternas.frms_btnGuardar(Me, True)
        Else
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Copies slot c from the controls into cnf or cnf_con. Ids outside 0 to 5 change nothing.
    ''' </summary>
    Public Function Guardar(ByVal c As Integer)

        If c = 0 Then

            cnf.ch_ref1 = btnCanal0.Tag

        ElseIf c = 1 Then
            cnf.ch_ref2 = btnCanal1.Tag
        ElseIf c = 2 Then
            cnf.ch_ref3 = btnCanal2.Tag
        ElseIf c = 3 Then

            cnf_con.ch_ref1 = btnCanal3.Tag
            ' Trimming removes the three-space prefix first, so CChar takes the comparison's first
            ' real character.
            cnf_con.type_cmp1 = CChar(Trim(cboCom3.Text))
            ' CSng throws on an empty string or a lone minus sign. Both are allowed while typing, so
            ' they are stored as 0.
            If txtCom3.Text = "" Or txtCom3.Text = "-" Then txtCom3.Text = 0
            cnf_con.value_ref1 = CSng(txtCom3.Text)

        ElseIf c = 4 Then

            cnf_con.ch_ref2 = btnCanal4.Tag
            cnf_con.type_cmp2 = CChar(Trim(cboCom4.Text))
            If txtCom4.Text = "" Or txtCom4.Text = "-" Then txtCom4.Text = 0
            cnf_con.value_ref2 = CSng(txtCom4.Text)

        ElseIf c = 5 Then

            cnf_con.ch_ref3 = btnCanal5.Tag
            cnf_con.type_cmp3 = CChar(Trim(cboCom5.Text))
            If txtCom5.Text = "" Or txtCom5.Text = "-" Then txtCom5.Text = 0
            cnf_con.value_ref3 = CSng(txtCom5.Text)

        End If

    End Function

    ''' <summary>
    ''' Saves both channels as Aceptar does; frm_cerrar calls it when the form closes with changes.
    ''' </summary>
    Public Function Guardar(ByVal click_ As Boolean) As Boolean
        btnAceptar_Click(Nothing, Nothing)
        Return True
    End Function

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click

        ' All six slots are copied first, so each SetConfigCH sends a complete structure.
        For i As Integer = 0 To 5
            Guardar(i)
        Next

        taldavo.SetNameCH("S14", txtNombre0.Text)

        taldavo.SetConfigCH("S14", cnf)

        taldavo.SetStatusCH("S14", estado(0))

        taldavo.SetUnityCH("S14", btnUnidad0.Tag)

        taldavo.SetNameCH("S12", txtNombre1.Text)

        taldavo.SetConfigCH("S12", cnf_con)

        taldavo.SetStatusCH("S12", estado(1))

        taldavo.SetUnityCH("S12", btnUnidad1.Tag)

        ConfigInternas.frms_btnGuardar(Me, False)
        faltaGuardar = True

        ' Reloads from the device, so the controls show what was stored. For example, an empty
        ' value field shows 0.
        tsbActualizar_Click(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Slots 0–2 give 0 and slots 3–5 give 1. The result is concatenated after "gbx" or passed to
    ''' Habilitar as an index, so T_ID(5) means gbx1 or status 1.
    ''' </summary>
    Private Function T_ID(ByVal id As Integer) As String

        Return IIf(id < 3, 0, 1)

    End Function

    Private Sub tsbActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbActualizar.Click
        ' A full reload discards unsaved edits in the controls but keeps habili as it is.
        frm_Load(Nothing, Nothing)
    End Sub

#End Region

End Class
