' Edits one event channel, named by lblId: its name, unit, enabled state, result mode and a
' four-row grid of up to three conditions per row, all read from and written back through the
' taldavo module. frm_Load reads the channel, fills the mode list, and builds the grid and the
' jagged array ope from the stored logic. Grid clicks load a condition into the editor controls,
' and btnAgregar and btnDel write into ope and the grid together. Guardar sends ope back as the
' channel's logic. The flag type_m (math or plain mode) decides the grid layout and which
' operators and fields apply.
Imports Taldavo
Imports Taldavo.valbezaBConfig
Public Class frmConfigEventos
    ''' <summary>
    ''' Remembers the operator cell last clicked in math mode, or -1 in both fields when none is
    ''' pending, so that dgvEventos_SelectionChanged can copy its chosen operator into ope.
    ''' </summary>
    Public Structure cell_ant
        Dim rr As Integer
        Dim cc As Integer
    End Structure
    '-----------------------------------------------------variables y constantes-------------------------------------------------------------
    Dim CanalAsignado(2, 5) As String
    ''' <summary>
    ''' Row and column of the grid cell that btnAgregar writes to. Every path that sets them leaves
    ''' either -1 (no target) or an even column, which is a condition cell. The index of the
    ''' condition inside the row is cc / 2.
    ''' </summary>
    Dim rr As Integer = -1
    Dim cc As Integer = -1
    Dim nombreRechazado As Boolean
    ''' <summary>
    ''' Four rows of three conditions. Condition k of row r sits in grid column 2k of row r, so the
    ''' array and the grid must be kept in step.
    ''' </summary>
    Dim ope As Taldavo.valbezaBConfig.CHEventLogicOper()()
    ''' <summary>
    ''' Number of filled condition cells. Habilitar needs it above zero before the channel may be
    ''' enabled.
    ''' </summary>
    Dim cantCondiciones As Integer = 0
    ''' <summary>
    ''' Last enabled state chosen by the user or read from the channel. Habilitar restores it once
    ''' the form is valid again.
    ''' </summary>
    Dim autoHab As Boolean
    Dim cell_ant1 As New cell_ant
    '------------------------------------------------------metodos y sub-------------------------------------------------------------------
    Private Sub frmConfigEventos_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Saves the form's pin and favourite flags when it closes.
        CambiarXML("", Me.Name.ToString, VectorXML(Me, Anclar, Favori))
    End Sub


    ''' <summary>
    ''' Also handles the refresh button, so a refresh rereads everything from the channel and drops
    ''' unsaved edits.
    ''' </summary>
    Sub frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load, tsbActualizar.Click
        Dim info As New Taldavo.valbezaBConfig.ChannelInfo
        Dim cmd As New Taldavo.valbezaBConfig.CHEvent
        Dim cmdLogica As Taldavo.valbezaBConfig.CHEventLogic


        frms_load(Me)
        taldavo.GetInfoCH(lblId.Text, info)
        taldavo.GetConfigCH(lblId.Text, cmd)

        txtNombre.MaxLength = 14
        txtNombre.Text = info.name
        modUnidad.uniLst(info.unidad, btnUnidad1)
        modUnidad.uniLst(info.unidad, btnUnidad1)

        cboModo.Items.Clear()
        cmdLogica = cmd.str

        ' Reset before filling cboModo, because selecting the stored mode below fires
        ' cboModo_SelectedIndexChanged, which sets type_m. grillaCargar(cmdLogica) must run after
        ' that so the grid is laid out for the right mode. If no listed code matches, type_m stays
        ' False.
        type_m = False


        ' type chooses between the advanced and the basic result lists. Each entry pairs display
        ' text with its code, and the entry whose code matches the stored result is selected.
        If type Then
            For i As Integer = 0 To EVENT_LOGIC_ADV_RESULT.Length - 1
                cboModo.Items.Add(New Cls_lista(EVENT_LOGIC_ADV_RESULT_STR(i), EVENT_LOGIC_ADV_RESULT(i)))
                If EVENT_LOGIC_ADV_RESULT(i) = cmdLogica.result Then
                    Me.cboModo.SelectedIndex = cboModo.Items.Count - 1
                End If
            Next
        Else
            For i As Integer = 0 To EVENT_LOGIC_RESULT.Length - 1
                cboModo.Items.Add(New Cls_lista(EVENT_LOGIC_RESULT_STR(i), EVENT_LOGIC_RESULT(i)))
                If EVENT_LOGIC_RESULT(i) = cmdLogica.result Then
                    Me.cboModo.SelectedIndex = cboModo.Items.Count - 1
                End If
            Next
        End If
        ' grillaCargar adds to this count as it fills cells, so it starts from zero on each load.
        cantCondiciones = 0
        grillaCargar(cmdLogica)
        ' Makes the first condition cell the default target, so a condition can be added without
        ' clicking the grid first.
        rr = 0
        cc = 0


        chkHabilitado.Checked = btnEstado(chkHabilitado, info.status <> 0, False)
        autoHab = chkHabilitado.Checked

        loadGrillas(dgvEventos)

        ' Habilitar marks the form as changed, so the frms_btnGuardar(Me, False) call at the end
        ' of the load must come after it.
        Habilitar()


        btnCanal1.Text = ""
        btnCanal1.Tag = ""
        btnCanal2.Text = ""
        btnCanal2.Tag = ""
        maskMilseg.Text = "1"
        maskMilseg.Text = "0"

        frms_btnGuardar(Me, False)
    End Sub

    Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Guardar(False)
    End Sub
    ''' <summary>
    ''' Saves the form to the channel and refreshes the event list if it is open. Failures of the
    ''' name, unit and config setters each show a message but do not stop the save, and the function
    ''' still returns True. It returns False only when a non-empty name was rejected. clik_ picks
    ''' which row of frmListaEventos to refresh: ide_ant when True, the list's current row
    ''' otherwise.
    ''' </summary>
    Function Guardar(ByVal clik_ As Boolean) As Boolean
        Dim cmd As New Taldavo.valbezaBConfig.CHEvent
        If txtNombre.Text <> "" And nombreRechazado = True Then
            Msg("canalexi", True, "", MsgBoxStyle.Information)
            Return False
        End If
        'hace lo siguiente (guarda)
        taldavo.GetConfigCH(lblId.Text, cmd)
        If Not taldavo.SetNameCH(lblId.Text, txtNombre.Text) Then
            Msg("nombre", True, "", MsgBoxStyle.Information)
        End If
        If Not taldavo.SetUnityCH(lblId.Text, btnUnidad1.Tag) Then
            Msg("unidad", True, "", MsgBoxStyle.Information)
        End If
        cmd.ch_id = lblId.Text
        ' result takes the first character of the mode code, or keeps the stored code while no mode
        ' is selected (it is none of the listed ones). n_oper is the grid's row count, which
        ' grillaCargar always sets to 4.
        cmd.str = New Taldavo.valbezaBConfig.CHEventLogic() With {.result = If(cboModo.SelectedIndex = -1, cmd.str.result, CChar(cboModo.Items.Item(cboModo.SelectedIndex).ItemData)), .n_oper = CByte(dgvEventos.Rows.Count), .oper = ope}
        If Not taldavo.SetConfigCH(lblId.Text, cmd) Then
            Msg("config", True, "", MsgBoxStyle.Information)
        End If


        ' The status is written only while the checkbox is enabled.
        If chkHabilitado.Enabled Then
            taldavo.SetStatusCH(lblId.Text, chkHabilitado.Checked)
        End If
        faltaGuardar = True

        frms_btnGuardar(Me, False)

        If frmListaEventos.Visible Then
            If clik_ Then
                frmListaEventos.grillaAct(frmListaEventos.ide_ant)
            Else
                ' This reads the list's current row, so that list must have a current row whenever
                ' Guardar is called with False while it is visible.
                frmListaEventos.grillaAct(frmListaEventos.dgvEventos.CurrentRow.Index)
            End If
        End If

        Return True
    End Function
    Private Sub chkHabilitado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHabilitado.Click
        chkHabilitado.Checked = btnEstado(chkHabilitado, chkHabilitado.Checked, True)
        autoHab = chkHabilitado.Checked
        frms_btnGuardar(Me, True)
    End Sub

    ''' <summary>
    ''' Rebuilds the grid and ope from a stored logic. With no stored operations, ope becomes four
    ''' rows of three empty conditions. Otherwise ope refers to the same array as oper.oper, which
    ''' must then have at least four rows of three. Plain mode uses five columns (condition, AND,
    ''' condition, AND, condition). Math mode adds a sixth, and its odd columns are editable
    ''' operator combos. Each filled condition is rendered as text and counted in cantCondiciones.
    ''' </summary>
    Private Sub grillaCargar(ByVal oper As Taldavo.valbezaBConfig.CHEventLogic)
        Dim vacio As Boolean = False
        Dim infoCanal As New Taldavo.valbezaBConfig.ChannelInfo
        dgvEventos.Visible = False
        dgvEventos.Rows.Clear()


        ' ReDim without Preserve discards the old rows, and the final size gives indices 0 to 3.
        ReDim ope(0)
        ReDim ope(3)

        Dim col As Integer = 0, col2 As Integer = 0
        If oper.oper Is Nothing Then
            vacio = True
            For i As Integer = 0 To 3
                ReDim ope(i)(2)
                For j As Integer = 0 To 2
                    ope(i)(j).ch_oper_1 = ""
                    ope(i)(j).ch_oper_2 = ""
                    ope(i)(j).time = 0
                    ' An empty condition has no operator in math mode and "=" in plain mode.
                    ' btnDel resets conditions to the same values.
                    If type_m Then
                        ope(i)(j).type_comp = ChrW(0)
                    Else
                        ope(i)(j).type_comp = "="c
                    End If

                    ope(i)(j).value_2 = 0
                    ope(i)(j).group_operh = ChrW(0)
                    ope(i)(j).item_operl = ChrW(0)
                Next
            Next
        Else
            ' Arrays are references, so later edits to ope also change oper.oper.
            ope = oper.oper
        End If


        col = 0

        dgvEventos.Columns.Clear()


        If type_m Then
            For i As Integer = 0 To 5

                If (i Mod 2) <> 0 Then
                    Dim temp As New DataGridViewComboBoxColumn

                    For j As Integer = 0 To EVENT_L_MATH_OP_ITEM.Length - 1
                        temp.Items.Add(EVENT_L_MATH_OP_ITEM_STR(j))
                    Next
                    temp.Name = "name" & i
                    temp.Width = 60
                    temp.ReadOnly = False
                    dgvEventos.Columns.Add(temp)
                Else
                    Dim temp As New DataGridViewTextBoxColumn
                    temp.Width = 120
                    temp.Name = "name" & i
                    temp.ReadOnly = True
                    dgvEventos.Columns.Add(temp)
                End If

            Next
            dgvEventos.Rows.Add(4)
            col = 1
        Else
            dgvEventos.ColumnCount = 5
            dgvEventos.Rows.Add(4)
            col = 2
        End If


        col2 = 0

        ' The last index is 5 in math mode (col = 1) and 4 in plain mode (col = 2). col2 counts
        ' the condition columns seen so far, giving the condition index 0, 1 or 2.
        For i As Integer = 0 To 6 - col
            If (i Mod 2) <> 0 Then
                If type_m Then
                    dgvEventos.Columns(i).Width = 60

                Else
                    dgvEventos.Columns(i).Width = 60
                    For f As Integer = 0 To dgvEventos.Rows.Count - 1

                        dgvEventos.Item(i, f).Value = "AND"
                    Next
                End If

                ' Operator cells can be edited only in math mode. In plain mode they always show
                ' AND.
                dgvEventos.Columns(i).ReadOnly = Not type_m

            Else

                dgvEventos.Columns(i).ReadOnly = True
                If type_m Then
                    dgvEventos.Columns(i).Width = 180
                Else
                    dgvEventos.Columns(i).Width = 200
                End If

                For f As Integer = 0 To dgvEventos.Rows.Count - 1

                    If Not vacio Then
                        ' A math cell reads as group name and "(", first channel, operator, then
                        ' either the second channel or value_2 when positive, then ")". Example:
                        ' group G, channel A, operator +, value 5 gives "G (A + 5 )". The
                        ' condition's item_operl goes into the operator cell to its right.
                        If type_m Then
                            Dim mostrar As String = ""
                            If oper.oper(f)(col2).group_operh <> ChrW(0) Then
                                For j As Integer = 0 To EVENT_L_MATH_OP_GROUP.Length - 1
                                    If oper.oper(f)(col2).group_operh = EVENT_L_MATH_OP_GROUP(j) Then
                                        mostrar = EVENT_L_MATH_OP_GROUP_STR(j) & " ("
                                        Exit For
                                    End If
                                Next

                            End If

                            If oper.oper(f)(col2).ch_oper_1 <> "" Then
                                taldavo.GetInfoCH(oper.oper(f)(col2).ch_oper_1, infoCanal)
                                mostrar = mostrar & infoCanal.name
                            End If


                            If oper.oper(f)(col2).type_comp <> ChrW(0) Then
                                For j As Integer = 0 To EVENT_L_MATH_OP_ITEM.Length - 1
                                    If oper.oper(f)(col2).type_comp = EVENT_L_MATH_OP_ITEM(j) Then
                                        mostrar = mostrar & " " & EVENT_L_MATH_OP_ITEM_STR(j)
                                        Exit For

                                    End If
                                Next


                            End If
                            If oper.oper(f)(col2).ch_oper_2 <> "" Then
                                taldavo.GetInfoCH(oper.oper(f)(col2).ch_oper_2, infoCanal)
                                mostrar = mostrar & " " & infoCanal.name

                            ElseIf oper.oper(f)(col2).value_2 > 0 Then
                                mostrar = mostrar & " " & oper.oper(f)(col2).value_2
                            End If


                            If oper.oper(f)(col2).group_operh <> ChrW(0) Then
                                mostrar = mostrar & " )"
                            End If

                            dgvEventos.Item(i, f).Value = mostrar

                            If oper.oper(f)(col2).item_operl <> ChrW(0) Then
                                For j As Integer = 0 To EVENT_L_MATH_OP_ITEM.Length - 1
                                    If oper.oper(f)(col2).item_operl = EVENT_L_MATH_OP_ITEM(j) Then
                                        dgvEventos.Item(i + 1, f).Value = EVENT_L_MATH_OP_ITEM_STR(j)
                                        Exit For


                                    End If
                                Next
                            End If

                            ' In math mode this runs for each cell of a stored logic, filled or
                            ' not.
                            cantCondiciones += 1

                        Else
                            ' Plain cells read "name op name time00 ms", or "name op value time00
                            ' ms" when there is no second channel. The time is formatted by
                            ' textoTOnro. A cell with no first channel counts as empty.
                            If oper.oper(f)(col2).ch_oper_1 <> "" Then
                                If oper.oper(f)(col2).ch_oper_2 <> "" Then
                                    taldavo.GetInfoCH(oper.oper(f)(col2).ch_oper_1, infoCanal)
                                    dgvEventos.Item(i, f).Value = infoCanal.name & " " & oper.oper(f)(col2).type_comp & " "
                                    taldavo.GetInfoCH(oper.oper(f)(col2).ch_oper_2, infoCanal)
                                    dgvEventos.Item(i, f).Value &= " " & infoCanal.name & " " & frmConfigContadores.textoTOnro(oper.oper(f)(col2).time.ToString, False) & "00 ms"
                                Else
                                    taldavo.GetInfoCH(oper.oper(f)(col2).ch_oper_1, infoCanal)
                                    dgvEventos.Item(i, f).Value = infoCanal.name & " " & oper.oper(f)(col2).type_comp & " " & oper.oper(f)(col2).value_2.ToString _
                                     & " " & frmConfigContadores.textoTOnro(oper.oper(f)(col2).time.ToString, False) & "00 ms"

                                End If
                                cantCondiciones += 1


                            Else
                                dgvEventos.Item(i, f).Value = ""
                            End If

                        End If

                    Else
                        dgvEventos.Item(i, f).Value = ""
                    End If
                Next
                col2 += 1


            End If
        Next
        dgvEventos.Visible = True

    End Sub

    ''' <summary>
    ''' Picks the second operand channel. And does not short-circuit, so canalEstado runs on every
    ''' click even when the first channel is unset. A condition compares against either a second
    ''' channel or a constant, so the value box is usable only while no second channel is chosen.
    ''' </summary>
    Private Sub btnCanal2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanal2.Click
        If btnCanal1.Tag <> "" And canalEstado(btnCanal2, False, 10, "") = btnCanal1.Tag Then
            MsgBox(texto(9, 1, False), MsgBoxStyle.Information)

        End If
        If btnCanal2.Tag = "" Then
            txtValor.Text = ""
            txtValor.Enabled = True
        Else
            txtValor.Enabled = False
        End If
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        ' Deleting acts only on condition cells, which are the even columns. The arrow keys move the
        ' current cell without a click, so it names the condition to delete.
        If dgvEventos.CurrentCell.ColumnIndex Mod 2 = 0 Then
            ' The condition index used below is cc / 2, which is exact because cc is even here.
            rr = dgvEventos.CurrentCell.RowIndex : cc = dgvEventos.CurrentCell.ColumnIndex
            frms_btnGuardar(Me, True)


            If Not (cc = -1 Or rr = -1) Then

                If MsgBox(texto(9, 2, False), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ope(rr)(CInt(cc / 2)).ch_oper_1 = ""
                    ope(rr)(CInt(cc / 2)).ch_oper_2 = ""
                    ope(rr)(CInt(cc / 2)).time = 0
                    ope(rr)(CInt(cc / 2)).group_operh = ChrW(0)
                    ope(rr)(CInt(cc / 2)).item_operl = ChrW(0)
                    If type_m Then
                        ope(rr)(CInt(cc / 2)).type_comp = ChrW(0)
                    Else
                        ope(rr)(CInt(cc / 2)).type_comp = "="c
                    End If

                    ope(rr)(CInt(cc / 2)).value_2 = 0
                    Dim col As Integer = Int(cc + 1)
                    ' Only math mode has an operator cell right of each condition; plain mode shows
                    ' a fixed AND there, and no column after the last condition.
                    If type_m Then dgvEventos.Item(col, rr).Value = ""
                    ' The count goes down only if the cell held a condition, so deleting an empty
                    ' cell leaves it unchanged.
                    If dgvEventos.CurrentCell.Value <> "" Then
                        cantCondiciones -= 1
                    End If
                    dgvEventos.CurrentCell.Value = ""
                    dgvEventos.CurrentCell.Tag = ""

                    btnCanal1.Text = ""
                    btnCanal2.Text = ""
                    btnCanal1.Tag = ""
                    btnCanal2.Tag = ""

                    txtValor.Text = ""
                    maskMilseg.Text = ""
                    cbogrupo.SelectedIndex = 0
                    cboRelacion.SelectedIndex = 0
                    Habilitar()
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Validates the editor fields for the current mode, writes them into ope at the target cell,
    ''' and shows the condition as text in that cell. Both the array and the grid must change
    ''' together. In math mode, a condition with no channel and value 0 is rejected, and without a
    ''' first channel only the first relation entry is allowed. Plain mode needs a first channel and
    ''' a relation, and a time of at most 65535.
    ''' </summary>
    Private Sub btnAgregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAgregar.Click

        ' Empty or a lone minus sign becomes "0", so the numeric assignment to value_2 below has a
        ' number to convert.
        If txtValor.Text = "" Or txtValor.Text = "-" Then
            txtValor.Text = 0
        End If

        If type_m = False Then
            If btnCanal1.Tag = "" Then
                MsgBox(texto(9, 3, False), MsgBoxStyle.Critical)
                Exit Sub
            ElseIf cboRelacion.SelectedIndex = -1 Then
                MsgBox(texto(9, 4, False), MsgBoxStyle.Critical)
                cboRelacion.Focus()
                Exit Sub
            ElseIf btnCanal2.Tag = "" And txtValor.Text = "" Then
                MsgBox(texto(9, 5, False), MsgBoxStyle.Critical)

                Exit Sub
            ElseIf rr = -1 Or cc = -1 Then
                MsgBox(texto(9, 6, False), MsgBoxStyle.Critical)
                Exit Sub
            ElseIf frmConfigContadores.textoTOnro(maskMilseg.Text, True) > 65535 Then
                MsgBox(texto(9, 7, False), MsgBoxStyle.Critical)
                maskMilseg.Focus()
                Exit Sub
            End If
        Else


            If btnCanal1.Tag = "" And btnCanal2.Tag = "" And txtValor.Text = "0" Then
                MsgBox(texto(9, 8, False), MsgBoxStyle.Critical)
                Exit Sub
            ElseIf btnCanal1.Tag = "" And cboRelacion.SelectedIndex <> 0 Then
                MsgBox(texto(9, 9, False), MsgBoxStyle.Critical)
                Exit Sub
            ElseIf rr = -1 Or cc = -1 Then
                MsgBox(texto(9, 6, False), MsgBoxStyle.Critical)
                Exit Sub

            End If


        End If

        ' Only a condition written into an empty cell adds to the count; editing one does not.
        Dim nueva As Boolean = dgvEventos.Item(cc, rr).Value = ""
        ope(rr)(CInt(cc / 2)).ch_oper_1 = btnCanal1.Tag
        ope(rr)(CInt(cc / 2)).time = frmConfigContadores.textoTOnro(maskMilseg.Text, True)
        ' cboRelacion holds Cls_lista entries whose ItemData is the one-character operator code,
        ' for example "!" for the "!=" entry in plain mode.
        ope(rr)(CInt(cc / 2)).type_comp = CChar(cboRelacion.Items.Item(cboRelacion.SelectedIndex).ItemData)

        If type_m Then
            ope(rr)(CInt(cc / 2)).group_operh = CChar(cbogrupo.Items.Item(cbogrupo.SelectedIndex).ItemData)


        Else

            ope(rr)(CInt(cc / 2)).group_operh = ChrW(0)
            ope(rr)(CInt(cc / 2)).item_operl = ChrW(0)
        End If

        ope(rr)(CInt(cc / 2)).ch_oper_2 = btnCanal2.Tag
        ope(rr)(CInt(cc / 2)).value_2 = txtValor.Text


        ' mostrar may begin as Nothing. VB's & treats that as an empty string, so the math branch
        ' can start by appending.
        Dim mostrar As String

        If type_m Then


            If cbogrupo.Text <> "" Then
                mostrar = cbogrupo.Text & " ( "
            End If
            If btnCanal2.Tag <> "" Then

                If btnCanal1.Tag <> "" Then
                    ' A channel button's text must contain "(". Only the part before it is shown:
                    ' for "Tank (3)", InStr gives 6, so Substring(0, 5) yields "Tank ".
                    mostrar = mostrar & btnCanal1.Text.Substring(0, InStr(btnCanal1.Text, "(") - 1)
                End If
                mostrar = mostrar & cboRelacion.Text & "  " & btnCanal2.Text.Substring(0, InStr(btnCanal2.Text, "(") - 1) & "  "
            Else

                If btnCanal1.Tag <> "" Then
                    mostrar = mostrar & btnCanal1.Text.Substring(0, InStr(btnCanal1.Text, "(") - 1)
                End If
                If cboRelacion.Text = "" And txtValor.Text = "0" Then
                    mostrar = mostrar & "  "
                Else
                    mostrar = mostrar & cboRelacion.Text & "  " & txtValor.Text & "  "
                End If

            End If

            If cbogrupo.Text <> "" Then
                mostrar = mostrar & " ) "
            End If


        Else
            If btnCanal2.Tag <> "" Then
                mostrar = btnCanal1.Text.Substring(0, InStr(btnCanal1.Text, "(") - 1) & cboRelacion.Text & "  " & btnCanal2.Text.Substring(0, InStr(btnCanal2.Text, "(") - 1) & "  " & tie_completo(maskMilseg.Text) & "00 ms"

            Else
                mostrar = btnCanal1.Text.Substring(0, InStr(btnCanal1.Text, "(") - 1) & cboRelacion.Text & "  " & txtValor.Text & "  " & tie_completo(maskMilseg.Text) & "00 ms"


            End If
        End If
        dgvEventos.Item(cc, rr).Value = mostrar


        ' This counts toward cantCondiciones, which Habilitar needs above zero before the channel can be
        ' enabled.
        If nueva Then cantCondiciones += 1

        ' Habilitar runs after the count is updated, so the first added condition can make the
        ' channel eligible for enabling.
        Habilitar()
        btnCanal1.Text = ""
        btnCanal2.Text = ""
        btnCanal1.Tag = ""
        btnCanal2.Tag = ""


        txtValor.Text = ""
        maskMilseg.Text = ""
        txtValor.Enabled = True
        cbogrupo.SelectedIndex = 0
        cboRelacion.SelectedIndex = 0


        frms_btnGuardar(Me, True)
    End Sub
    ''' <summary>
    ''' Turns the masked time text into full digits. Spaces become zeros, and an 8-character result
    ''' gets a trailing zero. Example: "0:05: 3." becomes "0:05:03." and then "0:05:03.0".
    ''' </summary>
    Function tie_completo(ByVal nro As String) As String
        Dim salida As String = Replace(nro, " ", "0")
        If salida.Length = 8 Then
            salida = salida & "0"
        End If
        Return salida
    End Function


    Private Sub btnUnidad1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnidad1.Click
        UnidadEstado(btnUnidad1)
        frms_btnGuardar(Me, True)
    End Sub

    Private Sub btnCanal1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanal1.Click
        ' Same check as btnCanal2_Click: both operands must not be the same channel, and the
        ' picker runs on every click.
        If btnCanal2.Tag <> "" And canalEstado(btnCanal1, False, 10, "") = btnCanal2.Tag Then
            Msg("canalmismo", True, "", MsgBoxStyle.Information)
        End If

    End Sub
    ''' <summary>
    ''' Decides whether the enabled checkbox may be on. An empty or rejected name, or no conditions,
    ''' forces it off through btnEstado. Otherwise it is made clickable and, when autoHab is set,
    ''' turned back on. It also marks the form as changed. The return value is always False and
    ''' callers ignore it.
    ''' </summary>
    Private Function Habilitar()
        frms_btnGuardar(Me, True)
        If txtNombre.Text = "" Or nombreRechazado = True Or cantCondiciones = 0 Then
            chkHabilitado.Checked = btnEstado(chkHabilitado, False, False)

        Else
            chkHabilitado.Enabled = True
            If autoHab Then
                chkHabilitado.Checked = btnEstado(chkHabilitado, True, False)

            Else
                chkHabilitado.Enabled = True
            End If
        End If


        Return False
    End Function

    ''' <summary>
    ''' Makes the clicked cell the editing target and resets the editor. A Nothing value becomes ""
    ''' so that the string comparisons here and in btnAgregar and btnDel work. On an operator (odd)
    ''' column, rr and cc become -1, so btnAgregar refuses. In math mode the cell is also remembered
    ''' for dgvEventos_SelectionChanged. On a filled condition cell, the stored condition is loaded
    ''' into the editor.
    ''' </summary>
    Private Sub dgvEventos_CellClick1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvEventos.CellClick
        If dgvEventos.Item(e.ColumnIndex, e.RowIndex).Value Is Nothing Then
            dgvEventos.Item(e.ColumnIndex, e.RowIndex).Value = ""
        End If


        rr = e.RowIndex
        cc = e.ColumnIndex


        btnCanal1.Text = ""
        btnCanal1.Tag = ""
        btnCanal2.Text = ""
        btnCanal2.Tag = ""
        maskMilseg.Text = ""
        txtValor.Text = "0"
        cbogrupo.SelectedIndex = 0
        cboRelacion.SelectedIndex = 0


        If e.ColumnIndex Mod 2 <> 0 Then
            If type_m Then

                cell_ant1.rr = rr
                cell_ant1.cc = cc


            End If
            rr = -1
            cc = -1

        Else
            cell_ant1.rr = -1
            cell_ant1.cc = -1


            If dgvEventos.Item(e.ColumnIndex, e.RowIndex).Value <> "" Then
                canalLoad(btnCanal1, ope(rr)(CInt(cc / 2)).ch_oper_1)

                ' The value box is filled only when there is no second channel, matching
                ' btnCanal2_Click, where a second channel replaces the constant.
                If ope(rr)(CInt(cc / 2)).ch_oper_2 = "" Then
                    ope(rr)(CInt(cc / 2)).ch_oper_2 = ""


                    txtValor.Text = ope(rr)(CInt(cc / 2)).value_2


                Else
                    canalLoad(btnCanal2, ope(rr)(CInt(cc / 2)).ch_oper_2)
                    txtValor.Text = 0
                End If

                For i As Integer = 0 To cboRelacion.Items.Count - 1

                    ' The relation is found by comparing each entry's code with type_comp. If none
                    ' matches, the first entry chosen above stays selected.
                    If cboRelacion.Items.Item(i).ItemData = ope(rr)(CInt(cc / 2)).type_comp.ToString Then
                        cboRelacion.SelectedIndex = i
                        Exit For
                    End If


                Next


                maskMilseg.Text = frmConfigContadores.textoTOnro(CStr(CUInt(ope(rr)(CInt(cc / 2)).time)), False)


                If type_m Then
                    For i As Integer = 0 To Me.cbogrupo.Items.Count - 1
                        If ope(rr)(CInt(cc / 2)).group_operh = cbogrupo.Items.Item(i).ItemData Then
                            cbogrupo.SelectedIndex = i
                            Exit For
                        End If
                    Next

                End If
            End If


        End If
    End Sub

    Private Sub txtNombre_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNombre.KeyPress
        e.KeyChar = soloLetrasNum(Asc(e.KeyChar))
    End Sub
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' nombreRechazado is True when the name is rejected, not when it is valid. Guardar refuses to save
        ' in that case.
        If Not (taldavo.CheckNameCH(lblId.Text, txtNombre.Text)) Then
            txtNombre.ForeColor = Color.Red
            nombreRechazado = True

        Else
            txtNombre.ForeColor = Color.Black
            nombreRechazado = False
        End If
        Habilitar()

    End Sub

    ''' <summary>
    ''' Discards edits by reloading the channel from its stored config.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        frms_btnGuardar(Me, False)
        frm_Load(Nothing, Nothing)
    End Sub
    Private Sub txt100ms_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.KeyChar = soloNum(Asc(e.KeyChar))
    End Sub

    Private Sub txtValor_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
        e.KeyChar = soloNumDecNeg(Asc(e.KeyChar), txtValor)
    End Sub

    ''' <summary>
    ''' Normalises the time box to h:mm:ss.t. It reads fixed positions 0, 2-3, 5-6 and 8, so the
    ''' text must be 9 characters after padding. Spaces and "#" become zeros. The hour is capped at
    ''' 1, and minutes and seconds are capped at 59. Example: "3:75:08.4" becomes "1:59:08.4".
    ''' </summary>
    Private Sub maskMilseg_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles maskMilseg.Validating
        Dim valor As Long
        Dim nuevo_valor As String = sender.text
        Dim salida As String = ""
        nuevo_valor = Replace(nuevo_valor, " ", "0")
        nuevo_valor = Replace(nuevo_valor, "#", "0")
        If nuevo_valor.Length = 8 Then
            nuevo_valor = nuevo_valor & "0"
        End If
        valor = CLng(nuevo_valor.ToString.Substring(0, 1))
        If valor > 1 Then
            salida = "1"
        Else
            salida = valor
        End If
        salida = salida & ":"

        valor = CLng(nuevo_valor.ToString.Substring(2, 2))
        If valor > 59 Then
            salida = salida & "59"
        ElseIf valor >= 10 Then
            salida = salida & valor
        Else
            salida = salida & "0" & valor
        End If
        salida = salida & ":"


        valor = CLng(nuevo_valor.ToString.Substring(5, 2))
        If valor > 59 Then
            salida = salida & "59"
        ElseIf valor >= 10 Then
            salida = salida & valor
        Else
            salida = salida & "0" & valor
        End If
        salida = salida & "." & nuevo_valor.ToString.Substring(8, 1)
        sender.text = salida
    End Sub

    ''' <summary>
    ''' Switches between math mode (code "M") and plain mode. Math mode offers group and
    ''' math-operator lists and hides the time box. Plain mode offers four comparisons and shows the
    ''' time box. Either way the grid is rebuilt empty, so conditions entered before the switch are
    ''' lost from ope.
    ''' </summary>
    Private Sub cboModo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboModo.SelectedIndexChanged

        If cboModo.Items.Item(cboModo.SelectedIndex).ItemData = "M"c Then
            type_m = True
            cbogrupo.Items.Clear()
            For i As Integer = 0 To EVENT_L_MATH_OP_GROUP.Length - 1
                cbogrupo.Items.Add(New Cls_lista(EVENT_L_MATH_OP_GROUP_STR(i), EVENT_L_MATH_OP_GROUP(i)))
            Next
            cbogrupo.SelectedIndex = 0


            cboRelacion.Items.Clear()
            For i As Integer = 0 To EVENT_L_MATH_OP_ITEM.Length - 1
                cboRelacion.Items.Add(New Cls_lista(EVENT_L_MATH_OP_ITEM_STR(i), EVENT_L_MATH_OP_ITEM(i)))
            Next
            cboRelacion.SelectedIndex = 0
            lbloperh.Visible = True
            cbogrupo.Visible = True
            lbltime.Visible = False
            maskMilseg.Visible = False
        Else
            type_m = False
            cboRelacion.Items.Clear()
            cboRelacion.Items.Add(New Cls_lista("<", "<"))
            cboRelacion.Items.Add(New Cls_lista(">", ">"))
            cboRelacion.Items.Add(New Cls_lista("!=", "!"))
            cboRelacion.Items.Add(New Cls_lista("=", "="))
            cboRelacion.SelectedIndex = 0
            lbloperh.Visible = False
            cbogrupo.Visible = False
            lbltime.Visible = True
            maskMilseg.Visible = True
            maskMilseg.Text = ""
        End If


        dgvEventos.Rows.Clear()
        ope = Nothing
        ' ope is cleared first so that grillaCargar rebuilds it from scratch.
        grillaCargar(Nothing)

    End Sub

    ''' <summary>
    ''' True in math mode. It decides the grid layout, the empty-condition defaults and which editor
    ''' fields are used.
    ''' </summary>
    Dim type_m As Boolean = False

    ''' <summary>
    ''' In math mode, copies the operator shown in the remembered operator cell into item_operl. The
    ''' operator belongs to the condition on its left: column 1, 3 or 5 maps to condition (cc - 1) /
    ''' 2, which is 0, 1 or 2. cell_ant1 stays set until a condition cell is clicked, so each
    ''' selection change rewrites the same entry.
    ''' </summary>
    Private Sub dgvEventos_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvEventos.SelectionChanged
        If type_m Then
            If cell_ant1.rr > -1 And cell_ant1.cc > -1 Then
                If dgvEventos.Item(cell_ant1.cc, cell_ant1.rr).Value Is Nothing Then
                    Exit Sub
                End If

                For i As Integer = 0 To EVENT_L_MATH_OP_ITEM.Length - 1
                    If dgvEventos.Item(cell_ant1.cc, cell_ant1.rr).Value.ToString = EVENT_L_MATH_OP_ITEM_STR(i) Then
                        ope(cell_ant1.rr)(CInt((cell_ant1.cc - 1) / 2)).item_operl = EVENT_L_MATH_OP_ITEM(i)
                        Exit For
                    End If
                Next

            End If


        End If

    End Sub


    Private Sub cboModo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboModo.Click
        frms_btnGuardar(Me, True)
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrar.Click
        ' Me.Close raises FormClosing, which calls frm_cerrar again, so this path runs it twice.
        If frm_cerrar(frm_Cambio, Me) Then
            Me.Close()
        End If
    End Sub


    Private Sub btnAnclar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = CIAnclar(sender, Anclar)
    End Sub

    Private Sub btnFavori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = CIFavorito(sender, Favori)
    End Sub

    Private Sub frmConfigEventos_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The form closes only when frm_cerrar allows it, given frm_Cambio.
        e.Cancel = Not frm_cerrar(frm_Cambio, Me)


    End Sub

    Private Sub txtNombre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.Click

    End Sub

    ''' <summary>
    ''' Chooses the advanced result list in frm_Load. It is set from outside the form.
    ''' </summary>
    Public type As Boolean


    Public frm_Cambio As Boolean
    Public Anclar As Boolean
    Public Favori As Boolean
End Class
