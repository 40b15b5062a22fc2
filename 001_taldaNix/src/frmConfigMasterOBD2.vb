' Edits the OBD2 master channel "B00": its name, unit, enabled state, protocol and a table of
' per-group bit masks. Load reads the channel info and the nested configuration (a CHOBD2 holding
' a CHOBD2_Master holding a CHOBD2_KW1281) and spreads each bloques byte across eight checkbox
' columns. Accept reads the configuration again, folds the checkboxes back into bytes and writes
' it through taldavo. The name state in nombreRechazado and the remembered check state in autoHab
' are kept by the text and checkbox handlers, and habilitar uses them to decide whether the
' channel can be enabled.
Option Explicit On

Imports taldaNix.modUnidad
Imports taldaNix.ConfigInternas
Imports Taldavo.valbezaBConfig
Public Class frmConfigMasterOBD2
    ''' <summary>
    ''' Set by the name check in TextChanged; while True, accept refuses a non-blank name and
    ''' habilitar forces the enabled box off.
    ''' </summary>
    Dim nombreRechazado As Boolean

    ''' <summary>
    ''' Last checked state, loaded or chosen by the user, so that habilitar can check the box again
    ''' once a rejected name becomes valid.
    ''' </summary>
    Dim autoHab As Boolean

    Private Sub frmConfigOtraOBD2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim canal As ChannelInfo
        Dim J As Integer
        canal = New ChannelInfo


        taldavo.GetInfoCH("B00", canal)
        lblId.Text = canal.id

        txtNombre.MaxLength = 14
        txtNombre.Text = canal.name


        ' Any nonzero status counts as enabled; the box shows whatever btnEstado returns.
        chkHabilitado.Checked = btnEstado(chkHabilitado, canal.status <> 0, False)
        autoHab = chkHabilitado.Checked
        habilitar()
        uniLst(canal.unidad, btnUnidad1)


        Dim config As New CHOBD2()
        taldavo.GetConfigCH("B00", config)

        Dim cm2 As New CHOBD2_Master
        Dim c1 As New CHOBD2_KW1281
        ' The master configuration wraps the KW1281 configuration, whose bloques array drives the
        ' grid rows built below.
        cm2 = CType(config.config, CHOBD2_Master)

        c1 = CType(cm2.config, CHOBD2_KW1281)

        cboProt.Items.Clear()
        For J = 0 To OBD2_PROT.Length - 1
            cboProt.Items.Add(New Cls_lista(OBD2_PROT_STR(J), OBD2_PROT(J)))
            ' Selects the entry whose code matches the stored protocol; if none matches, the combo
            ' stays unselected and accept keeps the stored protocol.
            If OBD2_PROT(J) = cm2.protocol Then cboProt.SelectedIndex = cboProt.Items.Count - 1
        Next


        ' Hidden while columns and rows are rebuilt, and shown again at the end.
        dgvOBD2.Visible = False
        dgvOBD2.Rows.Clear()
        dgvOBD2.Columns.Clear()

        Dim grupo = New DataGridViewTextBoxColumn()
        grupo.HeaderText = "Grupo"
        grupo.Name = "name"
        grupo.Width = 120
        grupo.SortMode = DataGridViewColumnSortMode.NotSortable

        dgvOBD2.Columns.Add(grupo)

        For J = 0 To 7
            Dim selgr As New System.Windows.Forms.DataGridViewCheckBoxColumn
            ' Column J stands for bit J, so its header is that bit's value: 1, 2, 4 and so on up
            ' to 128. Grid column J+1 holds bit J because column 0 holds the name.
            If J <> 0 Then selgr.HeaderText = CStr(2 ^ J) Else selgr.HeaderText = CStr(1)

            selgr.Name = "G" & CStr(J)
            selgr.Width = 60
            dgvOBD2.Columns.Add(selgr)
        Next


        ' Starts at -8 so the first row shows 0; row n shows n*8, so row 3 shows 24.
        Dim Beg As Integer = -8

        For index = 0 To c1.bloques.Length - 1
            Beg = Beg + 8
            ' Indexes below 10 get extra spaces so that one-digit and two-digit labels line up.
            If index < 10 Then
                dgvOBD2.Rows.Add("Grupo   " & CStr(index) & "  ( " & CStr(Beg) & " )")


            Else
                dgvOBD2.Rows.Add("Grupo " & CStr(index) & "  ( " & CStr(Beg) & " )")

            End If
            ' Each set bit checks its column; for example, a byte of 5 (1+4) checks the columns
            ' headed 1 and 4.
            If c1.bloques(index) <> 0 Then
                If c1.bloques(index) And 1 Then dgvOBD2(1, index).Value = True
                If c1.bloques(index) And 2 Then dgvOBD2(2, index).Value = True
                If c1.bloques(index) And 4 Then dgvOBD2(3, index).Value = True
                If c1.bloques(index) And 8 Then dgvOBD2(4, index).Value = True

                If c1.bloques(index) And 16 Then dgvOBD2(5, index).Value = True
                If c1.bloques(index) And 32 Then dgvOBD2(6, index).Value = True
                If c1.bloques(index) And 64 Then dgvOBD2(7, index).Value = True
                If c1.bloques(index) And 128 Then dgvOBD2(8, index).Value = True
            End If
        Next
        dgvOBD2.Visible = True

    End Sub

    Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel. _
    CancelEventArgs) Handles Me.HelpButtonClicked
        ' Opens the same help as the main window's help menu.
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' A name that is rejected but blank is let through here.
        If nombreRechazado And Trim(txtNombre.Text) <> "" Then
            Msg("canalexi", True, "", MsgBoxStyle.Information)
            txtNombre.Focus()
            Exit Sub
        End If
        ' A failed name or unit write only shows a message; saving continues with the
        ' configuration.
        If Not taldavo.SetNameCH(lblId.Text, txtNombre.Text) Then Msg("nombre", True, "", MsgBoxStyle.Information)
        If Not taldavo.SetUnityCH(lblId.Text, CStr(btnUnidad1.Tag)) Then Msg("unidad", True, "", MsgBoxStyle.Information)

        Dim config As New CHOBD2()
        ' The configuration is read again so that fields this form does not edit are written back
        ' unchanged.
        taldavo.GetConfigCH("B00".ToString, config)

        Dim cm2 As New CHOBD2_Master
        Dim c1 As CHOBD2_KW1281
        Dim sumaBits As Byte

        If cboProt.SelectedIndex >= 0 Then cm2.protocol = CByte(cboProt.Items.Item(cboProt.SelectedIndex).ItemData)


        c1 = New CHOBD2_KW1281

        cm2 = CType(config.config, CHOBD2_Master)

        c1 = CType(cm2.config, CHOBD2_KW1281)

        ' Applied after cm2 refers to the loaded master configuration, so the chosen protocol is
        ' the one that gets saved.
        If cboProt.SelectedIndex >= 0 Then cm2.protocol = CByte(cboProt.Items.Item(cboProt.SelectedIndex).ItemData)

        sumaBits = 0

        ' Each row is rebuilt as a byte from its eight boxes, with each checked box adding its
        ' header value. Boxes checked under 2 and 16 give 18, and all eight give 255, which still
        ' fits a Byte. Row indexes match bloques indexes as they were built in Load.
        For index = 0 To dgvOBD2.Rows.Count - 1
            If CBool(dgvOBD2(1, index).Value) Then
                sumaBits = CByte(sumaBits + CByte(1))
            End If
            If CBool(dgvOBD2(2, index).Value) Then
                sumaBits = CByte(sumaBits + CByte(2))
            End If
            If CBool(dgvOBD2(3, index).Value) Then
                sumaBits = CByte(sumaBits + CByte(4))
            End If
            If CBool(dgvOBD2(4, index).Value) Then
                sumaBits = CByte(sumaBits + CByte(8))
            End If
            If CBool(dgvOBD2(5, index).Value) Then
                sumaBits = CByte(sumaBits + CByte(16))
            End If
            If CBool(dgvOBD2(6, index).Value) Then
                sumaBits = CByte(sumaBits + CByte(32))
            End If
            If CBool(dgvOBD2(7, index).Value) Then
                sumaBits = CByte(sumaBits + CByte(64))
            End If
            If CBool(dgvOBD2(8, index).Value) Then
                sumaBits = CByte(sumaBits + CByte(128))
            End If
            c1.bloques(index) = sumaBits
            sumaBits = 0
        Next


        ' The edited inner configuration goes back into the master, and the master into the
        ' channel configuration, before writing.
        cm2.config = c1
        config.config = cm2

        If Not taldavo.SetConfigCH("B00", config) Then Msg("config", True, "", MsgBoxStyle.Information)
        ' The enabled state is written only while the box is enabled.
        If (chkHabilitado.Enabled) Then taldavo.SetStatusCH(lblId.Text, chkHabilitado.Checked)
        ' This shared flag is set after every accept, whether or not the writes succeeded.
        faltaGuardar = True

    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cleared before closing; cancel writes nothing.
        EstadoAct = False
        Me.Close()
    End Sub

    Private Sub txtNombre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNombre.KeyPress
        ' The typed character is replaced with whatever soloLetrasNum returns for its code.
        e.KeyChar = soloLetrasNum(CShort(Asc(e.KeyChar)))
    End Sub


    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' Runs on every edit, including the name set in Load, so the color and the enabled state
        ' follow the current text.
        If Not taldavo.CheckNameCH(lblId.Text, txtNombre.Text) Then
            nombreRechazado = True
            txtNombre.ForeColor = Color.Red
        Else
            nombreRechazado = False
            txtNombre.ForeColor = Color.Black
        End If
        habilitar()
    End Sub

    Private Sub chkHabilitado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHabilitado.Click
        ' A rejected or empty name forces the box off before btnEstado applies the final state,
        ' which autoHab then records.
        If nombreRechazado Or txtNombre.Text = "" Then chkHabilitado.Checked = btnEstado(chkHabilitado, False, False)
        chkHabilitado.Checked = btnEstado(chkHabilitado, chkHabilitado.Checked, True)
        autoHab = chkHabilitado.Checked
    End Sub

    Private Sub btnUnidad1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnidad1.Click
        UnidadEstado(btnUnidad1)
    End Sub


    ''' <summary>
    ''' A rejected name forces the box off; otherwise a remembered check turns it back on; with
    ''' neither, the box is only made enabled.
    ''' </summary>
    Private Function habilitar()
        If nombreRechazado Then
            chkHabilitado.Checked = btnEstado(chkHabilitado, False, False)
        ElseIf autoHab Then
            chkHabilitado.Checked = btnEstado(chkHabilitado, True, False)
        Else
            chkHabilitado.Enabled = True
        End If
    End Function

    Private Sub dgvOBD2_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvOBD2.CellClick


    End Sub

    Private Sub dgvOBD2_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvOBD2.CellContentClick

    End Sub

    Private Sub btnSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSel.Click
        Sel_Des(True)
    End Sub

    Private Function Sel_Des(ByVal Tipo As Boolean)
        For J = 0 To dgvOBD2.SelectedCells.Count - 1
            ' Column 0 holds the group label, so only checkbox cells are set; both the select and
            ' the deselect buttons use this.
            If dgvOBD2.SelectedCells(J).ColumnIndex > 0 Then dgvOBD2.SelectedCells(J).Value = Tipo
        Next
    End Function

    Private Sub btnDesel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDesel.Click
        Sel_Des(False)
    End Sub

End Class
