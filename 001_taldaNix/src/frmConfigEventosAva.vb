''' <summary>
''' Edits the advanced event logic of the channel whose id is in lblId and writes it back through
''' ConfigInternas.taldavo. frm_Load reads the channel's info and CHEventLogic, fills the mode list,
''' and hands the logic to grillaCargar, which builds the ope array and a four-row grid with one
''' condition per even column. Clicking an even cell sets rr and cc and loads that condition into
''' the editor controls; btnAgregar writes the editor back into ope(rr)(cc / 2) and the cell text,
''' and btnDel blanks it. Result code "M" selects the math layout, which has operator combo columns
''' and a group combo; any other code selects the logic layout, which has AND columns and a time
''' field. Guardar sends the name, the unit, the whole ope array and the enabled state, while
''' Habilitar keeps the enabled check in step with the name and cantCondiciones.
''' </summary>
Public Class frmConfigEventosAva

    Private CanalAsignado(2, 5) As String
    ''' <summary>
    ''' Grid row and column that the editor writes to. -1 means no condition cell is selected, and
    ''' add then refuses to act; delete takes them from the current cell.
    ''' </summary>
    Private rr As Integer = -1
    ''' <summary>
    ''' Whenever cc is not -1 it is an even column, because CellClick, btnDel and frm_Load set only
    ''' even ones. So cc / 2 is a whole number that picks the condition within the row: column 4
    ''' gives ope(rr)(2).
    ''' </summary>
    Private cc As Integer = -1
    ''' <summary>
    ''' Set by txtNombre_TextChanged when CheckNameCH refuses the text. Guardar then refuses to save
    ''' a non-empty name, and Habilitar forces the channel off.
    ''' </summary>
    Private nombreRechazado As Boolean
    ''' <summary>
    ''' The first index is the grid row and the second is the condition within that row. Add and
    ''' delete edit the entries in place, and Guardar sends the whole array.
    ''' </summary>
    Private ope As Taldavo.valbezaBConfig.CHEventLogicOper()()
    ''' <summary>
    ''' Number of condition cells holding text. Habilitar forces the channel off while it is 0.
    ''' </summary>
    Private cantCondiciones As Integer = 0
    ''' <summary>
    ''' The last state of chkHabilitado, whether it came from the device or from the user. Habilitar
    ''' restores it once the name and conditions allow.
    ''' </summary>
    Private autoHab As Boolean
    ''' <summary>
    ''' True for the math layout. It is set only by cboModo_SelectedIndexChanged, and it decides the
    ''' grid columns, the blank type_comp, the validation in btnAgregar and the cell text.
    ''' </summary>
    Private type_m As Boolean
    Public [type] As Boolean
    ''' <summary>
    ''' Operator cell last clicked in math mode, or -1/-1 after a condition cell is clicked;
    ''' dgvEventos_SelectionChanged stores that cell's combo choice when the selection moves on.
    ''' </summary>
    Private cell_ant1 As cell_ant

    ''' <summary>
    ''' Passed to ConfigInternas.frm_cerrar, which decides whether the form may close.
    ''' </summary>
    Public frm_Cambio As Boolean
    ''' <summary>
    ''' Anclar and Favori are toggled by their buttons and handed to VectorXML when the form closes.
    ''' </summary>
    Public Anclar As Boolean
    Public Favori As Boolean
    ''' <summary>
    ''' Builds the form's stored settings from the form, Anclar and Favori through VectorXML, then
    ''' stores them with CambiarXML under the form's Name.
    ''' </summary>
    Private Sub frmConfigEventosAVA_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim resto As String() = ConfigInternas.VectorXML(Me, Anclar, Favori)
        ConfigInternas.CambiarXML("", Me.Name.ToString, resto)

    End Sub

    ''' <summary>
    ''' Also handles tsbActualizar and is called by btnCancel, so every call re-reads the device and
    ''' throws away unsaved edits in the grid, the editor and the name box.
    ''' </summary>
    Public Sub frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load, tsbActualizar.Click
        Dim Dato As New Taldavo.valbezaBConfig.ChannelInfo
        Dim info As New Taldavo.valbezaBConfig.CHEvent
        Dim logica As Taldavo.valbezaBConfig.CHEventLogic

        ConfigInternas.frms_load(Me)
        ' lblId.Text must already hold the channel id; both reads fill the objects passed
        ' ByRef-style, Dato and info.
        ConfigInternas.taldavo.GetInfoCH(lblId.Text, Dato)
        ConfigInternas.taldavo.GetConfigCH(lblId.Text, info)
        txtNombre.MaxLength = 14
        txtNombre.Text = Dato.name
        modUnidad.uniLst(Dato.unidad, btnUnidad1)

        cboModo.Items.Clear()
        logica = info.str
        type_m = False
        ' Setting SelectedIndex here raises cboModo_SelectedIndexChanged, which sets type_m, fills
        ' cboRelacion and cbogrupo and loads a blank grid. When no listed code matches,
        ' SelectedIndex stays -1 and type_m keeps the False set just above.
        For i As Integer = 0 To Global.Taldavo.valbezaBConfig.EVENT_LOGIC_ADV_RESULT.Length - 1
            cboModo.Items.Add(New ConfigInternas.Cls_lista(Global.Taldavo.valbezaBConfig.EVENT_LOGIC_ADV_RESULT_STR(i), Global.Taldavo.valbezaBConfig.EVENT_LOGIC_ADV_RESULT(i)))
            If Global.Taldavo.valbezaBConfig.EVENT_LOGIC_ADV_RESULT(i) = logica.result Then
                cboModo.SelectedIndex = cboModo.Items.Count - 1
            End If
        Next
        ' grillaCargar increments cantCondiciones per loaded condition, so reset it first to avoid counting
        ' the previous load.
        cantCondiciones = 0
        ' Runs after the mode handler above, so the stored conditions are drawn with the layout of
        ' the stored result code.
        grillaCargar(logica)

        ' The editor targets the top-left condition cell until another cell is clicked.
        rr = 0
        cc = 0

        chkHabilitado.Checked = ConfigInternas.btnEstado(chkHabilitado, Dato.status, False)
        ' Remember the device state so that Habilitar can restore it after forcing the check off.
        autoHab = chkHabilitado.Checked
        ConfigInternas.loadGrillas(dgvEventos)

        ' Habilitar marks the form as changed, so the final frms_btnGuardar(Me, False) below must
        ' come after it to leave a fresh load with nothing pending.
        Habilitar()
        btnCanal1.Text = ""
        btnCanal1.Tag = ""
        btnCanal2.Text = ""
        btnCanal2.Tag = ""
        maskMilseg.Text = "1"
        maskMilseg.Text = "0"
        ConfigInternas.frms_btnGuardar(Me, False)
    End Sub
    Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        taldaNix.frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Guardar(False)
    End Sub
    ''' <summary>
    ''' Returns False only when a non-empty name was rejected. A failed device write only shows a
    ''' message, and the method still goes on and returns True.
    ''' </summary>
    Public Function Guardar(Optional ByVal click_ As Boolean = False) As Boolean

        Dim info As New Taldavo.valbezaBConfig.CHEvent


        ' An empty name skips this refusal and is sent to SetNameCH as it is.
        If txtNombre.Text <> "" And nombreRechazado Then
            ConfigInternas.Msg("canalexi", True, "", MsgBoxStyle.Information)
            Return False
        End If

        ' The stored config is read first so that its result code can be kept when cboModo has no
        ' selection.
        ConfigInternas.taldavo.GetConfigCH(lblId.Text, info)


        If Not ConfigInternas.taldavo.SetNameCH(lblId.Text, txtNombre.Text) Then
            ConfigInternas.Msg("nombre", True, "", MsgBoxStyle.Information)
        End If
        If Not ConfigInternas.taldavo.SetUnityCH(lblId.Text, btnUnidad1.Tag) Then
            ConfigInternas.Msg("unidad", True, "", MsgBoxStyle.Information)
        End If


        info.ch_id = lblId.Text
        ' While no mode is selected (the stored code is none of the listed ones) that code is kept.
        ' n_oper is the grid row count, which is always 4. The whole ope array goes to the device,
        ' including empty conditions.
        info.str = New Taldavo.valbezaBConfig.CHEventLogic() With {.result = If(cboModo.SelectedIndex = -1, info.str.result, cboModo.Items(cboModo.SelectedIndex).ItemData), .n_oper = dgvEventos.Rows.Count, .oper = ope}
        If Not ConfigInternas.taldavo.SetConfigCH(lblId.Text, info) Then
            ConfigInternas.Msg("config", True, "", MsgBoxStyle.Information)
        End If

        ' The enabled state is written only while the check box is enabled; otherwise the device
        ' keeps its status.
        If chkHabilitado.Enabled Then
            ConfigInternas.taldavo.SetStatusCH(lblId.Text, chkHabilitado.Checked)

        End If

        General.faltaGuardar = True
        ConfigInternas.frms_btnGuardar(Me, False)

        ' With click_ True the list form refreshes the row kept in its ide_ant; otherwise it
        ' refreshes its current row. Both cases need the list to be visible.
        If frmListaEventosAva.Visible Then
            If click_ Then
                frmListaEventosAva.grillaAct(frmListaEventosAva.ide_ant)
            Else
                frmListaEventosAva.grillaAct(frmListaEventosAva.dgvEventosAva.CurrentRow.Index)
            End If

        End If


        Return True
    End Function

    ''' <summary>
    ''' A user toggle goes through btnEstado and is then recorded in autoHab, so Habilitar restores
    ''' this choice after it has forced the check off.
    ''' </summary>
    Private Sub chkHabilitado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHabilitado.Click


        chkHabilitado.Checked = ConfigInternas.btnEstado(chkHabilitado, chkHabilitado.Checked, True)
        autoHab = chkHabilitado.Checked

        ConfigInternas.frms_btnGuardar(Me, True)

    End Sub
    ''' <summary>
    ''' Rebuilds the columns, rows and ope from oper for the current type_m. Each shown condition
    ''' adds to cantCondiciones, so callers reset the count first when it matters.
    ''' </summary>
    Private Sub grillaCargar(ByVal oper As Taldavo.valbezaBConfig.CHEventLogic)
        Dim Default_a As Boolean = False, Info_m As New Taldavo.valbezaBConfig.ChannelInfo
        dgvEventos.Visible = False
        dgvEventos.Rows.Clear()
        ' ReDim without Preserve drops the old rows; ope ends with 4 empty rows, one for each grid
        ' row.
        ReDim ope(0)
        ReDim ope(3)

        If oper.oper Is Nothing Then
            Default_a = True
            For i As Integer = 0 To 3
                ' Three conditions per row, matching the condition columns 0, 2 and 4. A blank
                ' type_comp is Nothing in math mode and "=" in logic mode, the same blanks btnDel
                ' writes.
                ReDim ope(i)(2)

                For j As Integer = 0 To 2
                    ope(i)(j).ch_oper_1 = ""
                    ope(i)(j).ch_oper_2 = ""
                    ope(i)(j).time = 0
                    If type_m Then
                        ope(i)(j).type_comp = Nothing
                    Else
                        ope(i)(j).type_comp = "="
                    End If

                    ope(i)(j).value_2 = 0
                    ope(i)(j).group_operh = Nothing
                    ope(i)(j).item_operl = Nothing
                Next
            Next
        Else
            ' ope now refers to the same jagged array as oper.oper, so later edits change that
            ' array in place.
            ope = oper.oper
        End If

        ' c sets the last column index to 6 - c: math has columns 0 to 5 (c = 1), logic has 0 to 4
        ' (c = 2).
        Dim c As Integer = 0
        dgvEventos.Columns.Clear()
        If type_m Then
            ' Even columns hold read-only condition text. Odd columns are editable combos listing
            ' EVENT_L_MATH_OP_ITEM_STR and hold the operator after the condition to their left.
            For i As Integer = 0 To 5
                If i Mod 2 <> 0 Then

                    Dim combC As New System.Windows.Forms.DataGridViewComboBoxColumn()
                    For j As Integer = 0 To Global.Taldavo.valbezaBConfig.EVENT_L_MATH_OP_ITEM.Length - 1
                        combC.Items.Add(Global.Taldavo.valbezaBConfig.EVENT_L_MATH_OP_ITEM_STR(j))
                    Next

                    combC.Name = "name" + CStr(i)
                    combC.Width = 60
                    combC.ReadOnly = False
                    dgvEventos.Columns.Add(combC)
                Else
                    Dim d As New System.Windows.Forms.DataGridViewTextBoxColumn()
                    d.Width = 120
                    d.Name = "name" + CStr(i)
                    d.ReadOnly = True
                    dgvEventos.Columns.Add(d)

                End If
            Next
            dgvEventos.Rows.Add(4)
            c = 1
        Else
            ' Logic layout: conditions in columns 0, 2 and 4, and a fixed "AND" in columns 1 and
            ' 3.
            dgvEventos.ColumnCount = 5
            dgvEventos.Rows.Add(4)
            c = 2
        End If

        ' inc is the condition index within a row. It advances once per even column, so column i
        ' maps to ope(j)(i / 2).
        Dim inc As Integer = 0
        For i As Integer = 0 To 6 - c
            If i Mod 2 <> 0 Then
                If type_m Then
                    dgvEventos.Columns(i).Width = 60
                Else
                    dgvEventos.Columns(i).Width = 60
                    For j As Integer = 0 To dgvEventos.Rows.Count - 1
                        dgvEventos.Item(i, j).Value = "AND"
                    Next
                End If
            Else
                If type_m Then
                    dgvEventos.Columns(i).Width = 180
                Else
                    dgvEventos.Columns(i).Width = 200
                End If

                For j As Integer = 0 To dgvEventos.Rows.Count - 1
                    If Default_a = False Then
                        If type_m Then
                            Dim strop As String = ""
                            ' A group wraps the condition: with group text G, channel name A,
                            ' operator text op and value 5 the cell reads "G (A op 5 )".
                            If oper.oper(j)(inc).group_operh <> Nothing Then
                                For k As Integer = 0 To Global.Taldavo.valbezaBConfig.EVENT_L_MATH_OP_GROUP.Length - 1
                                    If oper.oper(j)(inc).group_operh = Global.Taldavo.valbezaBConfig.EVENT_L_MATH_OP_GROUP(k) Then
                                        strop = Global.Taldavo.valbezaBConfig.EVENT_L_MATH_OP_GROUP_STR(k) + " ("
                                        Exit For
                                    End If
                                Next
                            End If

                            If oper.oper(j)(inc).ch_oper_1 <> "" Then

                                ConfigInternas.taldavo.GetInfoCH(oper.oper(j)(inc).ch_oper_1, Info_m)
                                strop += Info_m.name
                            End If

                            If oper.oper(j)(inc).type_comp <> Nothing Then
                                For k As Integer = 0 To Global.Taldavo.valbezaBConfig.EVENT_L_MATH_OP_ITEM.Length - 1
                                    If oper.oper(j)(inc).type_comp = Global.Taldavo.valbezaBConfig.EVENT_L_MATH_OP_ITEM(k) Then
                                        strop += " " + Global.Taldavo.valbezaBConfig.EVENT_L_MATH_OP_ITEM_STR(k)
                                        Exit For
                                    End If
                                Next
                            End If

                            If oper.oper(j)(inc).ch_oper_2 <> "" Then
                                ConfigInternas.taldavo.GetInfoCH(oper.oper(j)(inc).ch_oper_2, Info_m)
                                strop += " " + Info_m.name
                            ElseIf oper.oper(j)(inc).value_2 > 0 Then
                                strop += " " + CStr(oper.oper(j)(inc).value_2)
                            End If

                            If oper.oper(j)(inc).group_operh <> Nothing Then
                                strop += " )"
                            End If

                            dgvEventos.Item(i, j).Value = strop

                            ' The stored trailing operator goes into the combo cell to the right,
                            ' column i + 1.
                            If oper.oper(j)(inc).item_operl <> Nothing Then
                                For k As Integer = 0 To Global.Taldavo.valbezaBConfig.EVENT_L_MATH_OP_ITEM.Length - 1
                                    If oper.oper(j)(inc).item_operl = Global.Taldavo.valbezaBConfig.EVENT_L_MATH_OP_ITEM(k) Then
                                        dgvEventos.Item(i + 1, j).Value = Global.Taldavo.valbezaBConfig.EVENT_L_MATH_OP_ITEM_STR(k)
                                        Exit For
                                    End If
                                Next

                            End If
                            cantCondiciones += 1
                        Else
                            ' In logic mode only entries with a first channel are shown and
                            ' counted. The time goes through textoTOnro and is followed by "00
                            ' ms".
                            If oper.oper(j)(inc).ch_oper_1 <> "" Then
                                If oper.oper(j)(inc).ch_oper_2 <> "" Then
                                    ConfigInternas.taldavo.GetInfoCH(oper.oper(j)(inc).ch_oper_1, Info_m)
                                    dgvEventos.Item(i, j).Value = Info_m.name + " " + oper.oper(j)(inc).type_comp + " "
                                    ConfigInternas.taldavo.GetInfoCH(oper.oper(j)(inc).ch_oper_2, Info_m)
                                    dgvEventos.Item(i, j).Value = dgvEventos.Item(i, j).Value & " " & Info_m.name & " " & frmConfigContadores.textoTOnro(oper.oper(j)(inc).time.ToString, False) & "00 ms"
                                Else
                                    ConfigInternas.taldavo.GetInfoCH(oper.oper(j)(inc).ch_oper_1, Info_m)
                                    dgvEventos.Item(i, j).Value = Info_m.name + " " + oper.oper(j)(inc).type_comp + " " + oper.oper(j)(inc).value_2.ToString + " " + frmConfigContadores.textoTOnro(oper.oper(j)(inc).time.ToString, False) + "00 ms"
                                End If
                                cantCondiciones += 1
                            Else
                                dgvEventos.Item(i, j).Value = ""
                            End If
                        End If
                    Else
                        dgvEventos.Item(i, j).Value = ""
                    End If

                Next
                inc += 1
            End If
        Next

        dgvEventos.Visible = True
    End Sub

    ''' <summary>
    ''' VB's And does not short-circuit, so canalEstado (the channel picker) runs on every click,
    ''' even when btnCanal1 is empty. Picking the same channel as btnCanal1 only shows a warning and
    ''' keeps the choice.
    ''' </summary>
    Private Sub btnCanal2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanal2.Click

        If btnCanal1.Tag <> "" And ConfigInternas.canalEstado(btnCanal2, False, 10, "") = btnCanal1.Tag Then
            MsgBox(ConfigInternas.texto(9, 1, False), MsgBoxStyle.Information)
        End If
        ' A condition compares against either a second channel or a constant, so the value box is
        ' usable only while no second channel is set.
        If btnCanal2.Tag = "" Then
            txtValor.Text = ""
            txtValor.Enabled = True
        Else
            txtValor.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Operator and AND columns cannot be deleted this way.
    ''' </summary>
    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click


        If dgvEventos.CurrentCell.ColumnIndex Mod 2 <> 0 Then
            Exit Sub

        End If
        ' The arrow keys move the current cell without a click, so it names the condition to delete.
        rr = dgvEventos.CurrentCell.RowIndex : cc = dgvEventos.CurrentCell.ColumnIndex


        If cc = -1 Or rr = -1 Then Exit Sub

        If MsgBox(ConfigInternas.texto(9, 2, False), MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
            Exit Sub
        End If
        ' cc is even here, so cc / 2 is exact: column 2 blanks ope(rr)(1). The blank values match
        ' those grillaCargar gives new conditions.
        ope(rr)(cc / 2).ch_oper_1 = ""
        ope(rr)(cc / 2).ch_oper_2 = ""
        ope(rr)(cc / 2).time = 0
        ope(rr)(cc / 2).group_operh = Nothing
        ope(rr)(cc / 2).item_operl = Nothing

        If type_m Then
            ope(rr)(cc / 2).type_comp = Nothing
        Else
            ope(rr)(cc / 2).type_comp = "="
        End If

        ope(rr)(cc / 2).value_2 = 0
        Dim ee As Int32 = Int(cc + 1)

        ' Only math mode has an operator cell right of each condition; logic mode shows a fixed
        ' AND there, and no column after the last condition.
        If type_m Then dgvEventos.Item(ee, rr).Value = ""
        ' The count drops only when the cell held text, so it is read before the cell is blanked.
        If dgvEventos.CurrentCell.Value <> "" Then cantCondiciones -= 1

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
    End Sub

    ''' <summary>
    ''' Validates the editor, writes it into ope(rr)(cc / 2), renders the cell text, then resets the
    ''' editor and marks the form changed.
    ''' </summary>
    Private Sub btnAgregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAgregar.Click

        ' An empty value or a lone minus sign is stored as 0.
        If txtValor.Text = "" Or txtValor.Text = "-" Then
            txtValor.Text = 0
        End If

        ' Logic mode needs a first channel, a relation, a selected condition cell and a time whose
        ' parsed value is at most 65535.
        If Not type_m Then
            If btnCanal1.Tag = "" Then
                MsgBox(ConfigInternas.texto(9, 3, False), MsgBoxStyle.Critical)
                Exit Sub
            End If
            If cboRelacion.SelectedIndex = -1 Then
                MsgBox(ConfigInternas.texto(9, 4, False), MsgBoxStyle.Critical)
                cboRelacion.Focus()
                Exit Sub
            End If
            If btnCanal2.Tag = "" And txtValor.Text = "" Then
                MsgBox(ConfigInternas.texto(9, 5, False), MsgBoxStyle.Critical)
                Exit Sub
            End If


            If rr = -1 Or cc = -1 Then
                MsgBox(ConfigInternas.texto(9, 6, False), MsgBoxStyle.Critical)
                Exit Sub
            End If

            If frmConfigContadores.textoTOnro(maskMilseg.Text, True) > 65535 Then
                MsgBox(ConfigInternas.texto(9, 7, False), MsgBoxStyle.Critical)
                maskMilseg.Focus()
                Exit Sub
            End If
        Else
            ' Math mode needs at least one channel or a non-zero constant. Any relation other than
            ' the first entry also needs a first channel.
            If btnCanal1.Tag = "" And btnCanal2.Tag = "" And txtValor.Text = "0" Then
                MsgBox(ConfigInternas.texto(9, 8, False), MsgBoxStyle.Critical)
                Exit Sub
            End If

            If btnCanal1.Tag = "" And cboRelacion.SelectedIndex <> 0 Then
                MsgBox(ConfigInternas.texto(9, 9, False), MsgBoxStyle.Critical)
                Exit Sub
            End If

            If rr = -1 Or cc = -1 Then
                MsgBox(ConfigInternas.texto(9, 6, False), MsgBoxStyle.Critical)
                Exit Sub
            End If

        End If

        ' Only a condition written into an empty cell adds to the count; editing one does not.
        Dim nueva As Boolean = dgvEventos.Item(cc, rr).Value = ""
        ope(rr)(cc / 2).ch_oper_1 = btnCanal1.Tag
        ope(rr)(cc / 2).time = frmConfigContadores.textoTOnro(maskMilseg.Text, True)
        ' In logic mode the stored codes are "<", ">", "!" and "="; the shown "!=" is stored as
        ' "!".
        ope(rr)(cc / 2).type_comp = cboRelacion.Items(cboRelacion.SelectedIndex).ItemData


        ' In math mode item_operl is left as it is, because dgvEventos_SelectionChanged sets it
        ' from the operator cell. Logic mode clears both group fields.
        If type_m Then
            ope(rr)(cc / 2).group_operh = cbogrupo.Items(cbogrupo.SelectedIndex).ItemData
        Else
            ope(rr)(cc / 2).group_operh = Nothing
            ope(rr)(cc / 2).item_operl = Nothing
        End If
        ope(rr)(cc / 2).ch_oper_2 = btnCanal2.Tag
        ope(rr)(cc / 2).value_2 = txtValor.Text
        Dim resp As String


        If type_m Then
            If cbogrupo.Text <> "" Then
                resp = cbogrupo.Text + " ( "
            End If
            If btnCanal2.Tag <> "" Then

                If btnCanal1.Tag <> "" Then
                    ' The channel name is the button text before its first "(". For "Temp (3)"
                    ' InStr gives 6, so Substring(0, 5) yields "Temp ". The text must contain "(".
                    resp += btnCanal1.Text.Substring(0, InStr(btnCanal1.Text, "(") - 1)
                End If

                resp += cboRelacion.Text + "  " + btnCanal2.Text.Substring(0, InStr(btnCanal2.Text, "(") - 1) + "  "
            Else
                If btnCanal1.Tag <> "" Then
                    resp += btnCanal1.Text.Substring(0, InStr(btnCanal1.Text, "(") - 1)
                End If
                ' A blank relation with value 0 adds only spacing, so a bare channel reads as just
                ' its name.
                If cboRelacion.Text = "" And txtValor.Text = "0" Then
                    resp += "  "
                Else
                    resp += cboRelacion.Text + "  " + txtValor.Text + "  "
                End If

            End If
            If cbogrupo.Text <> "" Then
                resp += " ) "
            End If
        Else

            If btnCanal2.Tag <> "" Then

                ' Logic text has the form name + relation + "  " + second channel or value + "  "
                ' + full time + "00 ms".
                resp = btnCanal1.Text.Substring(0, InStr(btnCanal1.Text, "(") - 1) + cboRelacion.Text + "  " + btnCanal2.Text.Substring(0, InStr(btnCanal2.Text, "(") - 1) + "  " + tie_completo(maskMilseg.Text) + "00 ms"
            Else

                resp = btnCanal1.Text.Substring(0, InStr(btnCanal1.Text, "(") - 1) + cboRelacion.Text + "  " + txtValor.Text + "  " + tie_completo(maskMilseg.Text) + "00 ms"
            End If
        End If

        dgvEventos.Item(cc, rr).Value = resp
        If nueva Then cantCondiciones += 1

        ' Habilitar reads cantCondiciones, so it runs after the increment above.
        Habilitar()
        ' Clears the editor for the next condition; the added cell stays selected in rr and cc.
        btnCanal1.Text = ""
        btnCanal2.Text = ""
        btnCanal1.Tag = ""
        btnCanal2.Tag = ""
        txtValor.Text = ""
        maskMilseg.Text = ""
        txtValor.Enabled = True
        cbogrupo.SelectedIndex = 0
        cboRelacion.SelectedIndex = 0
        ConfigInternas.frms_btnGuardar(Me, True)

    End Sub
    ''' <summary>
    ''' Fills the blanks of the masked time with zeros and adds a trailing "0" to 8-character text.
    ''' So "0: 1: 2." becomes "0:01:02.0".
    ''' </summary>
    Public Function tie_completo(ByVal nro As String) As String
        Dim tiempoCompleto As String
        tiempoCompleto = Replace(nro, " ", "0")
        If tiempoCompleto.Length = 8 Then
            tiempoCompleto += "0"
        End If

        Return tiempoCompleto
    End Function
    ''' <summary>
    ''' UnidadEstado updates the unit button, and the new unit is saved from btnUnidad1.Tag by
    ''' Guardar.
    ''' </summary>
    Private Sub btnUnidad1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnidad1.Click
        modUnidad.UnidadEstado(btnUnidad1)

        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub

    Private Sub btnCanal1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanal1.Click

        ' As with btnCanal2, the non-short-circuit And always runs the picker; a match with
        ' btnCanal2 only warns.
        If btnCanal2.Tag <> "" And ConfigInternas.canalEstado(btnCanal1, False, 10, "") = btnCanal2.Tag Then
            ConfigInternas.Msg("canalmismo", True, "", MsgBoxStyle.Information)
        End If

    End Sub
    ''' <summary>
    ''' Always returns False. When the name is empty or rejected, or there are no conditions, it
    ''' forces the check off without touching autoHab; otherwise it enables the check and re-applies
    ''' autoHab when autoHab is True.
    ''' </summary>
    Private Function Habilitar()

        ConfigInternas.frms_btnGuardar(Me, True)

        If txtNombre.Text = "" Or nombreRechazado Or cantCondiciones = 0 Then
            chkHabilitado.Checked = ConfigInternas.btnEstado(chkHabilitado, False, False)


        Else

            chkHabilitado.Enabled = True


            If autoHab Then
                chkHabilitado.Checked = ConfigInternas.btnEstado(chkHabilitado, True, False)
            Else
                ' When autoHab is False the check state is left as it is; only Enabled is set.
                chkHabilitado.Enabled = True
            End If

        End If

        Return False
    End Function

    Private Sub dgvEventos_CellClick1(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvEventos.CellClick

        ' A Nothing value becomes "" so that the comparisons with "" here and in btnAgregar work.
        If Me.dgvEventos.Item(e.ColumnIndex, e.RowIndex).Value Is Nothing Then
            Me.dgvEventos.Item(e.ColumnIndex, e.RowIndex).Value = ""
        End If
        rr = e.RowIndex
        cc = e.ColumnIndex


        ' The editor is reset on every click, so unsaved editor input is lost when another cell is
        ' clicked.
        btnCanal1.Text = ""
        btnCanal1.Tag = ""
        btnCanal2.Text = ""
        btnCanal2.Tag = ""
        maskMilseg.Text = ""
        txtValor.Text = "0"
        cbogrupo.SelectedIndex = 0
        cboRelacion.SelectedIndex = 0

        ' An operator column sets rr and cc to -1, so add refuses to act. In math mode it is also
        ' remembered in cell_ant1 so that its combo value can be stored when the selection moves.
        If e.ColumnIndex Mod 2 <> 0 Then
            If type_m Then
                cell_ant1.rr = rr
                cell_ant1.cc = cc
            End If

            rr = -1 : cc = -1
            Exit Sub
        Else
            cell_ant1.rr = -1
            cell_ant1.cc = -1
        End If


        ' A cell with text loads its condition into the editor: the second channel if one is set,
        ' otherwise the constant in txtValor.
        If dgvEventos.Item(e.ColumnIndex, e.RowIndex).Value <> "" Then
            ConfigInternas.canalLoad(btnCanal1, ope(rr)(cc / 2).ch_oper_1)
            If ope(rr)(cc / 2).ch_oper_2 = "" Then
                ope(rr)(cc / 2).ch_oper_2 = ""
                txtValor.Text = ope(rr)(cc / 2).value_2
            Else
                ConfigInternas.canalLoad(btnCanal2, ope(rr)(cc / 2).ch_oper_2)
                txtValor.Text = 0
            End If

            For j As Integer = 0 To cboRelacion.Items.Count - 1
                ' The relation is found by comparing each item's ItemData with the stored
                ' type_comp code.
                If cboRelacion.Items(j).ItemData = ope(rr)(cc / 2).type_comp.ToString Then
                    cboRelacion.SelectedIndex = j
                    Exit For
                End If
            Next

            maskMilseg.Text = frmConfigContadores.textoTOnro(ope(rr)(cc / 2).time, False)

            If type_m Then
                For j As Integer = 0 To cbogrupo.Items.Count - 1
                    If ope(rr)(cc / 2).group_operh = cbogrupo.Items(j).ItemData Then
                        cbogrupo.SelectedIndex = j
                        Exit For
                    End If
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' soloLetrasNum filters the typed key.
    ''' </summary>
    Private Sub txtNombre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNombre.KeyPress

        e.KeyChar = ConfigInternas.soloLetrasNum(Asc(e.KeyChar))
    End Sub
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged

        ' Each edit of the name is checked with CheckNameCH for this channel id. A refused name
        ' turns red and keeps the channel off through Habilitar.
        If Not ConfigInternas.taldavo.CheckNameCH(lblId.Text, txtNombre.Text) Then
            txtNombre.ForeColor = Color.Red
            nombreRechazado = True
        Else
            txtNombre.ForeColor = Color.Black
            nombreRechazado = False
        End If

        Habilitar()
    End Sub

    ''' <summary>
    ''' The save state is cleared first; frm_Load then reloads everything from the device.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ConfigInternas.frms_btnGuardar(Me, False)
        frm_Load(Nothing, Nothing)


    End Sub
    Private Sub txt100ms_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.KeyChar = ConfigInternas.soloNum(Asc(e.KeyChar))
    End Sub
    ''' <summary>
    ''' soloNumDecNeg filters keys with txtValor passed in as context.
    ''' </summary>
    Private Sub txtValor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
        e.KeyChar = ConfigInternas.soloNumDecNeg(Asc(e.KeyChar), txtValor)
    End Sub

    ''' <summary>
    ''' Normalises the masked text H:MM:SS.t by position: the digit at 0 is capped at 1, the minutes
    ''' at 2-3 and seconds at 5-6 are capped at 59, and the digit at 8 is kept. Example: "2:75:08.3"
    ''' becomes "1:59:08.3".
    ''' </summary>
    Private Sub maskMilseg_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles maskMilseg.Validating
        Dim valor_old As String = sender.text
        Dim nro As Long
        Dim valor_ As String = ""
        valor_old = Replace(valor_old, " ", "0")
        valor_old = Replace(valor_old, "#", "0")

        ' Eight characters means the last digit was left blank; a "0" is appended so that
        ' Substring(8, 1) has a digit to read.
        If valor_old.Length = 8 Then
            valor_old = valor_old + "0"
        End If
        nro = valor_old.ToString.Substring(0, 1)

        If nro > 1 Then
            valor_ = "1"
        Else
            valor_ = nro
        End If

        valor_ += ":"
        nro = valor_old.ToString.Substring(2, 2)
        If nro > 59 Then
            valor_ += "59"
        ElseIf nro >= 10 Then
            valor_ &= nro
        Else
            valor_ &= "0" & nro
        End If

        valor_ += ":"
        nro = valor_old.ToString.Substring(5, 2)
        If nro > 59 Then
            valor_ += "59"
        ElseIf nro >= 10 Then
            valor_ &= nro
        Else
            valor_ &= "0" & nro
        End If

        valor_ += "." + valor_old.ToString.Substring(8, 1)
        sender.text = valor_

    End Sub

    ''' <summary>
    ''' Code "M" switches to the math lists and the group combo and hides the time field. Any other
    ''' code restores the four logic relations and shows the time field.
    ''' </summary>
    Private Sub cboModo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboModo.SelectedIndexChanged

        If cboModo.Items(cboModo.SelectedIndex).ItemData = "M"c Then

            type_m = True
            cbogrupo.Items.Clear()
            For i As Integer = 0 To Global.Taldavo.valbezaBConfig.EVENT_L_MATH_OP_GROUP.Length - 1
                cbogrupo.Items.Add(New ConfigInternas.Cls_lista(Global.Taldavo.valbezaBConfig.EVENT_L_MATH_OP_GROUP_STR(i), Global.Taldavo.valbezaBConfig.EVENT_L_MATH_OP_GROUP(i)))

            Next
            cbogrupo.SelectedIndex = 0
            cboRelacion.Items.Clear()
            For i As Integer = 0 To Global.Taldavo.valbezaBConfig.EVENT_L_MATH_OP_ITEM.Length - 1
                cboRelacion.Items.Add(New ConfigInternas.Cls_lista(Global.Taldavo.valbezaBConfig.EVENT_L_MATH_OP_ITEM_STR(i), Global.Taldavo.valbezaBConfig.EVENT_L_MATH_OP_ITEM(i)))
            Next
            cboRelacion.SelectedIndex = 0
            lbloperh.Visible = True : cbogrupo.Visible = True
            lbltime.Visible = False : maskMilseg.Visible = False

        Else
            type_m = False
            cboRelacion.Items.Clear()
            cboRelacion.Items.Add(New ConfigInternas.Cls_lista("<", "<"))
            cboRelacion.Items.Add(New ConfigInternas.Cls_lista(">", ">"))
            cboRelacion.Items.Add(New ConfigInternas.Cls_lista("!=", "!"))
            cboRelacion.Items.Add(New ConfigInternas.Cls_lista("=", "="))
            cboRelacion.SelectedIndex = 0
            lbloperh.Visible = False : cbogrupo.Visible = False
            lbltime.Visible = True : maskMilseg.Visible = True
            maskMilseg.Text = ""

        End If
        ' Every mode change throws away the grid and ope and loads a freshly constructed
        ' CHEventLogic, so existing conditions are not carried over.
        dgvEventos.Rows.Clear()
        ope = Nothing
        grillaCargar(New Taldavo.valbezaBConfig.CHEventLogic())

    End Sub


    ''' <summary>
    ''' In math mode, once the selection leaves an operator cell, its text is matched against
    ''' EVENT_L_MATH_OP_ITEM_STR and the code is stored in item_operl of the condition to its left:
    ''' column 3 maps to ope(rr)(1).
    ''' </summary>
    Private Sub dgvEventos_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvEventos.SelectionChanged
        If type_m Then
            If cell_ant1.rr > -1 And cell_ant1.cc > -1 Then

                If Not dgvEventos.Item(cell_ant1.cc, cell_ant1.rr).Value Is Nothing Then

                    For j As Integer = 0 To Global.Taldavo.valbezaBConfig.EVENT_L_MATH_OP_ITEM.Length - 1
                        If dgvEventos.Item(cell_ant1.cc, cell_ant1.rr).Value.ToString = Global.Taldavo.valbezaBConfig.EVENT_L_MATH_OP_ITEM_STR(j) Then
                            ope(cell_ant1.rr)((cell_ant1.cc - 1) / 2).item_operl = Global.Taldavo.valbezaBConfig.EVENT_L_MATH_OP_ITEM(j)
                            Exit For
                        End If
                    Next
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Opening the mode list marks the form changed even if the choice stays the same.
    ''' </summary>
    Private Sub cboModo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboModo.Click
        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub


    ''' <summary>
    ''' Me.Close raises FormClosing, so frm_cerrar is consulted again there.
    ''' </summary>
    Private Sub btnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrar.Click
        If ConfigInternas.frm_cerrar(Me.frm_Cambio, Me) Then
            Me.Close()
        End If
    End Sub

    Private Sub btnAnclar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = ConfigInternas.CIAnclar(sender, Anclar)
    End Sub

    Private Sub btnFavori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = ConfigInternas.CIFavorito(sender, Favori)
    End Sub

    ''' <summary>
    ''' The form stays open whenever frm_cerrar returns False.
    ''' </summary>
    Private Sub frmConfigEventosAva_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = Not ConfigInternas.frm_cerrar(Me.frm_Cambio, Me)
    End Sub

    ''' <summary>
    ''' Every group choice puts lblValue back to "Valor" at (519, 31) and hides lblSampling.
    ''' </summary>
    Private Sub cbogrupo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbogrupo.SelectedIndexChanged
        lblValue.Text = "Valor"
        lblValue.Location = New Point(519, 31)
        lblSampling.Visible = False
        Select Case cbogrupo.SelectedIndex

        End Select
    End Sub


    ''' <summary>
    ''' Row and column of a grid cell; dgvEventos_SelectionChanged treats -1 in either as no cell.
    ''' </summary>
    Structure cell_ant
        Dim rr As Integer
        Dim cc As Integer
    End Structure
End Class
