' Edits one counter channel, identified by lblId: its name, unit, enabled state and a grid of
' conditions joined by AND. frm_Load reads the channel info and config through taldavo and keeps
' the condition array in ope, which grillaCargar renders into dgvContadores. Clicking a condition
' cell sets rr/cc and fills the editors; btnAgregar writes the editors back into ope(rr)(cc / 2)
' and into the cell, and btnDel clears that entry. Guardar sends the name, the unit, the whole ope
' array and the status back through taldavo, then refreshes the row in frmListaContadores.
' cantCondiciones, nombreRechazado and autoHab feed Habilitar, which sets the enable checkbox.
Imports System.Drawing.Color
Imports Taldavo
Imports Taldavo.valbezaBConfig

Public Class frmConfigContadores
    Dim CanalAsignado(2, 5) As String
    ''' <summary>
    ''' rr and cc hold the grid row and column of the condition being edited; -1 means no condition
    ''' cell is selected, and btnAgregar refuses to write then.
    ''' </summary>
    Dim rr As Integer = -1
    Dim cc As Integer = -1
    Dim nombreRechazado As Boolean
    ''' <summary>
    ''' Indexed as ope(row)(column / 2), so grid columns 0, 2 and 4 map to entries 0, 1 and 2 of
    ''' each row.
    ''' </summary>
    Dim ope()() As CHEventLogicOper
    Dim cantCondiciones As Integer = 0
    ''' <summary>
    ''' Read from the config in frm_Load and written back unchanged by Guardar.
    ''' </summary>
    Dim condicion As Char

    ''' <summary>
    ''' Snapshot of the enabled state at load; Habilitar re-checks the box automatically only when
    ''' this is True.
    ''' </summary>
    Dim autoHab As Boolean
    Dim topes(3) As Boolean
    Public Anclar As Boolean
    Public Favori As Boolean
    ''' <summary>
    ''' Passed to frm_cerrar by both close paths.
    ''' </summary>
    Public frm_Cambio As Boolean = False

    Private Sub btnFavori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = CIFavorito(sender, Favori)

    End Sub

    Private Sub btnAnclar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = CIAnclar(sender, Anclar)
    End Sub

    Private Sub frmConfigContadores_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        CambiarXML("", Me.Name.ToString, VectorXML(Me, Anclar, Favori))
    End Sub

    ''' <summary>
    ''' Also runs from tsbActualizar and btnCancel, so it rereads everything from taldavo and
    ''' discards unsaved edits in ope.
    ''' </summary>
    Public Sub frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load, tsbActualizar.Click


        Dim paramCh As New ChannelInfo
        Dim paramE As New CHEvent
        Dim paramOp As New CHEventLogic

        frms_load(Me)

        'obtiene info del canal
        taldavo.GetInfoCH(Me.lblId.Text, paramCh)
        taldavo.GetConfigCH(Me.lblId.Text, paramE)
        With Me
            .txtNombre.MaxLength = 14
            condicion = paramE.condicion
            .txtNombre.Text = paramCh.name

            modUnidad.uniLst(paramCh.unidad, .btnUnidad1) 'Tag : define la unidad en letras, Text: muestra la unidad en cuadrito
            paramOp = paramE.str
            ope = paramOp.oper
            ' Reset before grillaCargar because grillaCargar only adds to the count.
            cantCondiciones = 0
            grillaCargar()
            ' Cell (0, 0) is a condition column, so it is the default target before any click.
            .rr = 0
            .cc = 0

            .chkHabilitado.Checked = btnEstado(Me.chkHabilitado, paramCh.status <> 0, False)
            autoHab = .chkHabilitado.Checked
            loadGrillas(Me.dgvContadores)
            ' Must run after grillaCargar, since it depends on cantCondiciones.
            Habilitar()

            topes(0) = False
            topes(1) = False
            topes(2) = False
            topes(3) = False

            .dgvContadores.ClearSelection()

            ' Comes after Habilitar, which marks the form as changed, so a fresh load starts with
            ' nothing to save.
            frms_btnGuardar(Me, False)
        End With
    End Sub

    Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Guardar(False)
    End Sub

    ''' <summary>
    ''' Returns False only for a rejected name; a failed name, unit or config write shows a message
    ''' and saving continues. clik_ picks which list row is refreshed.
    ''' </summary>
    Public Function Guardar(Optional ByVal clik_ As Boolean = False) As Boolean
        Dim paramE As New CHEvent
        With Me
            ' nombreRechazado is True when CheckNameCH rejected the name, so saving stops here.
            If .txtNombre.Text <> "" And nombreRechazado Then
                Msg("canalexi", True, "", vbInformation)
                Return False
            End If

            If Not (taldavo.SetNameCH(Me.lblId.Text, .txtNombre.Text)) Then
                Msg("nombre", True, "", vbInformation)
            End If
            If Not (taldavo.SetUnityCH(Me.lblId.Text, .btnUnidad1.Tag)) Then
                Msg("unidad", True, "", vbInformation)
            End If

            ' Rereading the config keeps the CHEvent fields this form does not edit; only str,
            ' condicion and ch_id are replaced.
            taldavo.GetConfigCH(Me.lblId.Text, paramE)
            Dim paramOp As CHEventLogic = paramE.str
            ' The grid always has four rows after grillaCargar, so this count is 4.
            paramOp.n_oper = .dgvContadores.Rows.Count
            paramOp.oper = ope
            paramE.str = paramOp
            paramE.condicion = condicion
            paramE.ch_id = .lblId.Text
            If Not (taldavo.SetConfigCH(.lblId.Text, paramE)) Then
                Msg("config", True, "", vbInformation)
            End If

            ' The status is written only while the checkbox is clickable, and Habilitar can leave
            ' it disabled.
            If Me.chkHabilitado.Enabled Then
                taldavo.SetStatusCH(Me.lblId.Text, Me.chkHabilitado.Checked)
            End If
            faltaGuardar = True
            frms_btnGuardar(Me, False)
            ' True refreshes the list at its ide_ant row; False refreshes its current row.
            If clik_ Then
                frmListaContadores.grillaAct(frmListaContadores.ide_ant)
            Else
                frmListaContadores.grillaAct(frmListaContadores.dgvContadores.CurrentRow.Index)
            End If

        End With
        Return True
    End Function
    Private Sub chkHabilitado_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHabilitado.Click

        chkHabilitado.Checked = btnEstado(chkHabilitado, chkHabilitado.Checked, True)
        frms_btnGuardar(Me, True)
    End Sub
    ''' <summary>
    ''' Builds five columns. Even columns (0, 2, 4) are 200 wide and show conditions; odd columns
    ''' (1, 3) are 35 wide, read-only and show "AND". When no condition array exists yet, an empty 4
    ''' × 3 array is built, with "=" as the relation, and hecho leaves every cell blank.
    ''' </summary>
    Private Sub grillaCargar()
        Dim paramch As New ChannelInfo


        Dim hecho As Boolean = False
        dgvContadores.Visible = False
        dgvContadores.Rows.Clear()

        If ope Is Nothing Then
            ReDim ope(0)
            ReDim ope(3)
            hecho = True
            Dim r As Integer
            For r = 0 To 3
                ReDim ope(r)(2)
                Dim o As Integer
                For o = 0 To 2
                    ope(r)(o).ch_oper_1 = ""
                    ope(r)(o).ch_oper_2 = ""
                    ope(r)(o).time = 0
                    ope(r)(o).type_comp = "="c
                    ope(r)(o).value_2 = 0
                Next
            Next
        End If
        Me.dgvContadores.ColumnCount = 5
        ' Four rows are added to match the four rows of ope; reading ope(rowi)(operAux) expects
        ' the stored array to have at least 4 rows of 3 entries.
        Me.dgvContadores.Rows.Add(4)
        Dim operAux As Integer = 0
        Dim colum As Integer
        For colum = 0 To 4
            If colum Mod 2 = 0 Then
                Me.dgvContadores.Columns(colum).Name = ""
                Me.dgvContadores.Columns(colum).Width = 200



                Dim rowi As Integer
                For rowi = 0 To Me.dgvContadores.Rows.Count - 1
                    If Not hecho Then
                        If ope(rowi)(operAux).ch_oper_1 <> "" Then
                            ' cantCondiciones counts the non-empty conditions. Habilitar keeps the channel
                            ' disabled while it is 0.
                            cantCondiciones += 1
                            If ope(rowi)(operAux).ch_oper_2 <> "" Then

                                taldavo.GetInfoCH(ope(rowi)(operAux).ch_oper_1, paramch)
                                Me.dgvContadores(colum, rowi).Value = paramch.name & " " & ope(rowi)(operAux).type_comp & " "
                                taldavo.GetInfoCH(ope(rowi)(operAux).ch_oper_2, paramch)
                                ' time is in tenths of a second; textoTOnro formats it as
                                ' h:mm:ss.t before "00 ms" is appended.
                                dgvContadores(colum, rowi).Value = dgvContadores(colum, rowi).Value & " " & paramch.name & " " & textoTOnro(ope(rowi)(operAux).time.ToString, False) & "00 ms"
                            Else
                                taldavo.GetInfoCH(ope(rowi)(operAux).ch_oper_1, paramch)
                                Me.dgvContadores(colum, rowi).Value = paramch.name & " " & ope(rowi)(operAux).type_comp & " " & ope(rowi)(operAux).value_2.ToString & " " & textoTOnro(ope(rowi)(operAux).time.ToString, False) & "00 ms"
                            End If
                        Else
                            Me.dgvContadores(colum, rowi).Value = ""
                        End If
                    Else
                        Me.dgvContadores(colum, rowi).Value = ""
                    End If
                Next
                ' Advances only after an even column, so column 0 uses entry 0, column 2 entry 1
                ' and column 4 entry 2.
                operAux += 1
            Else
                Me.dgvContadores.Columns(colum).Name = ""
                Me.dgvContadores.Columns(colum).Width = 35
                Me.dgvContadores.Columns(colum).ReadOnly = True



                Dim rowi As Integer
                For rowi = 0 To Me.dgvContadores.Rows.Count - 1
                    Me.dgvContadores(colum, rowi).Value = "AND"
                Next
            End If

        Next

        dgvContadores.Visible = True
    End Sub

    Private Sub btnCanal2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanal2.Click
        ' The result of canalEstado for btnCanal2 is compared with btnCanal1.Tag; a match means
        ' both operands are the same channel, and only a message is shown.
        If btnCanal1.Tag <> "" And canalEstado(btnCanal2, False, 10, lblId.Text) = btnCanal1.Tag Then ' mismo canal
            MsgBox(texto(6, 1, False), vbInformation)

        End If
        ' With no second channel the condition compares against a constant, so the value box is
        ' cleared and opened; otherwise it is disabled.
        If btnCanal2.Tag = "" Then
            Me.txtValor.Text = ""
            Me.txtValor.Enabled = True
        Else
            Me.txtValor.Enabled = False
        End If
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        ' "AND" cells are separators, not conditions, so there is nothing to delete.
        If Me.dgvContadores.CurrentCell.Value = "AND" Then
            Exit Sub
        End If
        ' The arrow keys move the current cell without a click, so it names the condition to delete.
        rr = Me.dgvContadores.CurrentCell.RowIndex : cc = Me.dgvContadores.CurrentCell.ColumnIndex
        frms_btnGuardar(Me, True)
        If cc = -1 Or rr = -1 Then
            Exit Sub
        End If
        If MsgBox(texto(6, 2, False), vbYesNo) = vbYes Then
            ' cc is even here because odd columns hold "AND", so cc / 2 is a whole index: column 4
            ' gives entry 2.
            ope(rr)(cc / 2).ch_oper_1 = ""
            ope(rr)(cc / 2).ch_oper_2 = ""
            ope(rr)(cc / 2).time = 0
            ope(rr)(cc / 2).type_comp = "="c
            ope(rr)(cc / 2).value_2 = 0
            ' Decremented only for a non-empty cell, so cantCondiciones keeps matching the number of filled
            ' conditions.
            If Me.dgvContadores.CurrentCell.Value <> "" Then
                cantCondiciones -= 1
            End If
            Me.dgvContadores.CurrentCell.Value = ""
            Me.dgvContadores.CurrentCell.Tag = ""
            ' The editors are cleared so a following Agregar does not reuse the deleted condition.
            Me.btnCanal1.Text = "" : Me.btnCanal2.Text = ""
            btnCanal1.Tag = "" : btnCanal2.Tag = ""
            Me.txtValor.Text = ""
            maskMilseg.Text = ""
            Habilitar()
        End If
    End Sub

    ''' <summary>
    ''' With tipo True, parses mask text h:mm:ss.t into tenths of a second: "1:02:03.4" gives
    ''' 1*36000 + 2*600 + 3*10 + 4 = 37234. With tipo False, formats tenths back into that text.
    ''' </summary>
    Public Function textoTOnro(ByVal te As String, Optional ByVal tipo As Boolean = False) As String
        Dim num As Decimal
        If tipo Then ' convierte texto a numero

            If te Is Nothing Then
                Return 0
            End If
            If te = "" Then
                Return 0
            End If
            ' Unfilled mask positions show as spaces or "#"; reading them as zero lets the
            ' fixed-position substrings below parse.
            te = Replace(te, " ", "0")
            te = Replace(te, "#", "0")
            ' A text of length 8 lacks the tenths digit, so "0:00:05." becomes "0:00:05.0" and
            ' parses to 50.
            If te.Length = 8 Then
                te = te & "0"
            End If
            num = te.ToString.Substring(0, 1)
            textoTOnro = num * 36000 '1 hora
            num = te.ToString.Substring(2, 2)
            textoTOnro += num * 600 '1 min
            num = te.ToString.Substring(5, 2)
            textoTOnro += num * 10  '1 seg
            num = te.ToString.Substring(8, 1)
            textoTOnro += num  'decimas de seg
        Else  'convierte nro  a texto
            If te Is Nothing Then
                ' A missing value is formatted as zero, giving "0:00:00.0".
                te = 0
            End If
            num = te
            Dim resto As Decimal
            resto = 0
            textoTOnro = ""
            ' Each remainder is scaled by 60 to get the next unit. Half a tenth is added first, so a
            ' quotient a hair under a whole minute, second or tenth is not cut one unit short. For
            ' 37234: 1.03429… gives hours 1, 2.0575 gives minutes 02, 3.45 gives seconds 03 and
            ' tenths 4, so the result is "1:02:03.4".
            num = (num + 0.5D) / 36000
            textoTOnro = Int(num) & ":"
            resto = (num - Int(num)) * 60
            If resto >= 10 Then
                textoTOnro = textoTOnro & Int(resto)
            Else
                textoTOnro = textoTOnro & "0" & Int(resto)
            End If
            textoTOnro = textoTOnro & ":"
            num = resto - Int(resto)
            resto = (num - Int(num)) * 60
            If resto >= 10 Then
                textoTOnro = textoTOnro & Int(resto)
            Else
                textoTOnro = textoTOnro & "0" & Int(resto)
            End If
            textoTOnro = textoTOnro & "."
            num = resto - Int(resto)
            textoTOnro = textoTOnro & Int(num * 10)
        End If
        Return textoTOnro
    End Function

    Private Sub btnAgregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAgregar.Click
        ' An empty value or a bare minus sign is stored as 0.
        If Me.txtValor.Text = "" Or Me.txtValor.Text = "-" Then
            Me.txtValor.Text = 0
        End If


        If btnCanal1.Tag = "" Then
            MsgBox(texto(6, 3, False), MsgBoxStyle.Critical)
            Exit Sub
        End If
        If Me.cboRelacion.SelectedIndex = -1 Then
            MsgBox(texto(6, 4, False), MsgBoxStyle.Critical)
            Me.cboRelacion.Focus()
            Exit Sub
        End If
        If btnCanal2.Tag = "" And Me.txtValor.Text = "" Then
            MsgBox(texto(6, 5, False), MsgBoxStyle.Critical)


            Exit Sub
        End If

        If rr = -1 Or cc = -1 Then
            MsgBox(texto(6, 6, False), MsgBoxStyle.Critical)
            Exit Sub
        End If


        ' The mask allows up to 1:59:59.9, which is 71999 tenths, so the mask alone does not
        ' enforce this limit. "1:49:13.5" is 65535 and passes; "1:49:13.6" is rejected.
        If textoTOnro(Me.maskMilseg.Text, True) > 65535 Then
            MsgBox(texto(6, 7, False), MsgBoxStyle.Critical)
            Me.maskMilseg.Focus()
            Exit Sub
        End If
        ' Only a condition written into an empty cell adds to the count; editing one does not.
        Dim nueva As Boolean = Me.dgvContadores(cc, rr).Value = ""
        ope(rr)(cc / 2).ch_oper_1 = btnCanal1.Tag
        ope(rr)(cc / 2).time = textoTOnro(Me.maskMilseg.Text, True)
        ope(rr)(cc / 2).type_comp = Trim(Me.cboRelacion.Text)

        If btnCanal2.Tag <> "" Then


            ope(rr)(cc / 2).ch_oper_2 = btnCanal2.Tag
            ope(rr)(cc / 2).value_2 = 0
            ' Each channel button's text is cut just before its "(", so the cell shows only the
            ' channel name; this needs "(" in both button texts.
            Me.dgvContadores(cc, rr).Value = Me.btnCanal1.Text.Substring(0, InStr(Me.btnCanal1.Text, "(") - 1) & Me.cboRelacion.Text & "  " & Me.btnCanal2.Text.Substring(0, InStr(Me.btnCanal2.Text, "(") - 1) & "  " & frmConfigEventos.tie_completo(Me.maskMilseg.Text) & "00 ms"
        Else
            ope(rr)(cc / 2).ch_oper_2 = ""
            ' A constant comparison stores the value and leaves the second channel empty, which
            ' grillaCargar reads as the constant form.
            ope(rr)(cc / 2).value_2 = CSng(Me.txtValor.Text)
            Me.dgvContadores(cc, rr).Value = Me.btnCanal1.Text.Substring(0, InStr(Me.btnCanal1.Text, "(") - 1) & Me.cboRelacion.Text & "  " & Me.txtValor.Text & "  " & frmConfigEventos.tie_completo(Me.maskMilseg.Text) & "00 ms"
        End If
        If nueva Then cantCondiciones += 1
        ' Runs after the count update, so the first condition added can unlock the enable
        ' checkbox.
        Habilitar()
        btnCanal1.Text = "" : btnCanal2.Text = ""
        btnCanal1.Tag = "" : btnCanal2.Tag = ""
        Me.txtValor.Text = ""
        maskMilseg.Text = ""
        txtValor.Enabled = True
        frms_btnGuardar(Me, True)


    End Sub

    Private Sub btnUnidad1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnidad1.Click
        modUnidad.UnidadEstado(Me.btnUnidad1)
        frms_btnGuardar(Me, True)

    End Sub

    Private Sub btnCanal1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanal1.Click
        ' Same check as in btnCanal2_Click, the other way round: the first operand must differ
        ' from the second.
        If btnCanal2.Tag <> "" And canalEstado(btnCanal1, False, 10, lblId.Text) = btnCanal2.Tag Then ' mismo canal
            Msg("canalmismo", True, "", vbInformation)
            frms_btnGuardar(Me, True)
        End If
    End Sub
    ''' <summary>
    ''' Forces the checkbox off while the name is empty or rejected or there are no conditions.
    ''' Otherwise it re-checks the box only if the channel was enabled at load, and else just makes
    ''' it clickable.
    ''' </summary>
    Private Function Habilitar()
        If Me.txtNombre.Text = "" Or nombreRechazado Or cantCondiciones = 0 Then
            Me.chkHabilitado.Checked = btnEstado(Me.chkHabilitado, False, False)
        Else
            If autoHab Then
                Me.chkHabilitado.Checked = btnEstado(Me.chkHabilitado, True, False)
            Else
                Me.chkHabilitado.Enabled = True
            End If
        End If
        frms_btnGuardar(Me, True)
        Return False
    End Function


    Private Sub dgvContadores_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvContadores.CellClick
        ' A cell that was never set holds Nothing; setting it to "" lets the ToString comparison
        ' below run.
        If dgvContadores(e.ColumnIndex, e.RowIndex).Value Is Nothing Then
            dgvContadores(e.ColumnIndex, e.RowIndex).Value = ""
        End If
        If dgvContadores(e.ColumnIndex, e.RowIndex).Value.ToString = "AND" Then
            ' Clearing rr and cc makes btnAgregar refuse to write into a separator cell.
            Me.rr = -1 : Me.cc = -1
            Exit Sub
        End If
        rr = e.RowIndex
        cc = e.ColumnIndex
        If ope(rr)(cc / 2).ch_oper_1 <> "" Then
            canalLoad(btnCanal1, ope(rr)(cc / 2).ch_oper_1)
            ' A constant condition loads its value and clears the second channel; a two-channel
            ' condition loads both channels and sets the value to 0.
            If ope(rr)(cc / 2).ch_oper_2 = "" Then
                ope(rr)(cc / 2).ch_oper_2 = ""
                btnCanal2.Text = "" : btnCanal2.Tag = ""
                txtValor.Text = CStr(ope(rr)(cc / 2).value_2)
            Else
                canalLoad(btnCanal2, ope(rr)(cc / 2).ch_oper_2)
                txtValor.Text = 0
            End If
            Dim i As Integer
            ' The relation is matched by trimmed text, the same way btnAgregar stores it through
            ' Trim.
            For i = 0 To cboRelacion.Items.Count - 1
                If Trim(cboRelacion.Items(i).ToString) = ope(rr)(cc / 2).type_comp.ToString Then
                    cboRelacion.SelectedIndex = i
                End If
            Next

            ' The stored tenths go back into the mask as h:mm:ss.t, the format that textoTOnro
            ' parses again on Agregar.
            maskMilseg.Text = textoTOnro(ope(rr)(cc / 2).time, False)

        Else
            ' An empty cell clears the editors, so the new condition starts blank at this rr/cc.
            btnCanal1.Text = ""
            btnCanal1.Tag = ""
            btnCanal2.Text = ""
            btnCanal2.Tag = ""
            txtValor.Text = "0"
            maskMilseg.Text = ""
        End If


    End Sub

    Private Sub txtNombre_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.EnabledChanged
        frms_btnGuardar(Me, True)
    End Sub

    Private Sub txtNombre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNombre.KeyPress
        e.KeyChar = soloLetrasNum(Asc(e.KeyChar))
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' CheckNameCH is asked on every change; a rejected name turns red, and nombreRechazado
        ' then blocks both Guardar and enabling the channel.
        If taldavo.CheckNameCH(Me.lblId.Text, txtNombre.Text) = False Then
            Me.txtNombre.ForeColor = Red
            nombreRechazado = True
        Else
            Me.txtNombre.ForeColor = Black
            nombreRechazado = False
        End If
        Habilitar()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        frms_btnGuardar(Me, False)
        frm_Load(Nothing, Nothing)

    End Sub

    Private Sub txt100ms_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.KeyChar = soloNum(Asc(e.KeyChar))
    End Sub

    Private Sub txtValor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
        e.KeyChar = soloNumDecNeg(Asc(e.KeyChar), Me.txtValor)
    End Sub

    Private Sub dgvContadores_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgvContadores.KeyPress
        ' Backspace (character 8) deletes the current condition through btnDel_Click, including
        ' its confirmation prompt.
        If Asc(e.KeyChar) = 8 Then btnDel_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Clamps the typed time to h:mm:ss.t by fixed position: hours above 1 become 1, and minutes or
    ''' seconds above 59 become 59. For example, "3:75:08.2" becomes "1:59:08.2".
    ''' </summary>
    Private Sub maskMilseg_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles maskMilseg.Validating

        Dim ms As String = sender.text
        Dim teAUX As String = ""
        Dim nro As Long


        ms = Replace(ms, " ", "0")
        ms = Replace(ms, "#", "0")
        ' Same padding as textoTOnro, so the tenths digit at position 8 always exists.
        If ms.Length = 8 Then
            ms = ms & "0"
        End If

        nro = ms.ToString.Substring(0, 1)
        If nro > 1 Then
            teAUX = "1"
        Else
            teAUX = nro
        End If
        teAUX = teAUX & ":"
        nro = ms.ToString.Substring(2, 2)  'min
        If nro > 59 Then
            teAUX = teAUX & "59"
        ElseIf nro > 9 Then
            teAUX = teAUX & nro
        Else
            teAUX = teAUX & "0" & nro
        End If

        teAUX = teAUX & ":"
        nro = ms.ToString.Substring(5, 2)  'seg
        If nro > 59 Then
            teAUX = teAUX & "59"
        ElseIf nro > 9 Then
            teAUX = teAUX & nro
        Else
            teAUX = teAUX & "0" & nro
        End If
        teAUX = teAUX & "." & ms.ToString.Substring(8, 1)
        sender.text = teAUX
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrar.Click
        ' Me.Close raises FormClosing, which calls frm_cerrar again with the same flag.
        If frm_cerrar(Me.frm_Cambio, Me) Then
            Me.Close()
        End If
    End Sub

    Private Sub frmConfigContadores_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The close is cancelled whenever frm_cerrar returns False.
        e.Cancel = Not frm_cerrar(frm_Cambio, Me)
    End Sub

    Private Sub txtNombre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.Click

    End Sub

    Private Sub maskMilseg_MaskInputRejected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles maskMilseg.MaskInputRejected

    End Sub

    Private Sub dgvContadores_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvContadores.CellContentClick

    End Sub
End Class
