' Edits one calendar channel: it loads the channel's name, input channel, comparison type and
' value, and list of dated events, and writes them back on save. Editing is locked until
' btnHabilitar turns habili on. Every editing handler returns early while it is off, and
' Botones(n) sets the controls for each mode (locked, editing, entering a date, idle list, row
' selected). Event times are held as seconds in a UShort, with 65535 meaning no time. int_hora and
' seg convert between that and "HH:MM:SS" text, so the grid's fourth cell round-trips through
' them. habilitar recomputes the enabled state after each change, and frms_btnGuardar marks
' whether a save is pending.
Imports Taldavo.valbezaBConfig

Public Class frmCalendario

#Region "General"
    ''' <summary>
    ''' estado is the enabled state sent on save. autoHab is the state habilitar restores, and nombreRechazado
    ''' is True while CheckNameCH rejects the name.
    ''' </summary>
    Dim estado As Boolean = False
    ''' <summary>
    ''' Pin and favourite flags, toggled by their buttons and written out by VectorXML when the form
    ''' closes.
    ''' </summary>
    Public Anclar, Favori As Boolean
    Dim nombreRechazado As Boolean
    ''' <summary>
    ''' Read by closing, locking and refresh to decide whether to ask about unsaved changes before
    ''' discarding them.
    ''' </summary>
    Public frm_cambio As Boolean = False
    Dim autoHab As Boolean
    ''' <summary>
    ''' Edit-mode flag set by btnHabilitar_Click; while False the editing handlers and key filters
    ''' ignore input.
    ''' </summary>
    Dim habili As Boolean

    ''' <summary>
    ''' Tag 1 on btnAgregar tells btnAgregar_Click to append a new row instead of overwriting the
    ''' current one.
    ''' </summary>
    Private Sub btnAddDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNueva.Click
        If habili = False Then Exit Sub

        btnAgregar.Tag = 1
        Botones(3)
        gridListDate.Tag = 1
    End Sub

    Private Sub btnRemoveDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminar.Click
        If habili = False Then Exit Sub

        ' The empty-grid and no-selection guard runs only after the user confirms, so a Yes with
        ' nothing selected exits without resetting the controls.
        If MessageBox.Show(texto(3, 1, False), "Administrador", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            If gridListDate.RowCount < 1 Or gridListDate.SelectedRows.Count < 1 Then Exit Sub
            gridListDate.Rows.Remove(gridListDate.SelectedRows(0))
            Botones(4)
        End If

        ' Deleting the last row makes habilitar force the channel disabled, because an empty date
        ' list cannot be enabled.
        SortListDate()
        habilitar()
        frms_btnGuardar(Me, True)
    End Sub

    ''' <summary>
    ''' Fills a hidden key column with zero-padded year, month and day and sorts on it, so text
    ''' order matches date order: day 7 becomes "07" and sorts before "12".
    ''' </summary>
    Private Sub SortListDate()
        If gridListDate.RowCount < 1 Then Exit Sub

        Dim fecha As DateTime
        Dim Sorting As String

        ' The Byte counter is enough here because btnAgregar_Click caps the grid at 60 rows.
        For i As Byte = 0 To gridListDate.RowCount - 1
            fecha = gridListDate.Rows(i).Cells("colDateDate").Value()
            Sorting = fecha.Year.ToString("####0000;####0000;####0000") & "/" & fecha.Month.ToString("##00;##00;##00") & "/" & fecha.Day.ToString("##00;##00;##00")
            gridListDate.Rows.Item(i).Cells("colDateSort").Value = Sorting
        Next
        gridListDate.Sort(gridListDate.Columns("colDateSort"), System.ComponentModel.ListSortDirection.Ascending)

    End Sub

    Private Sub gridListDate_CellClick1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridListDate.CellClick
        If habili = False Then Exit Sub
        ' Header clicks report row -1 and are ignored; for real rows the cells are read by
        ' position: 1 date, 3 time text, 4 event number.
        If e.RowIndex <> -1 Then 'El gridView al cargar siempre devuelve -1 de row
            mCalendarDate.SetDate(CDate(gridListDate.Rows(e.RowIndex).Cells(1).Value.ToString()))
            ' A single space in the time cell means no time was set, shown in the editor as
            ' midnight.
            If gridListDate.Rows(e.RowIndex).Cells(3).Value.ToString() = " " Then
                mtxtTimeCalendar.Text = "00:00:00"
            Else
                mtxtTimeCalendar.Text = gridListDate.Rows(e.RowIndex).Cells(3).Value.ToString()
            End If
            btnSelec.Text = gridListDate.Rows(e.RowIndex).Cells("colDateAction").Value.ToString()
            btnSelec.Tag = gridListDate.Rows(e.RowIndex).Cells(4).Value.ToString()
            Botones(6)
        End If
    End Sub
#End Region

#Region "General"
    ''' <summary>
    ''' Persists the window's layout flags only after closing was allowed by FormClosing.
    ''' </summary>
    Private Sub frmCalendario_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CambiarXML("", Me.Name.ToString(), VectorXML(Me, Anclar, Favori))
    End Sub
    Private Sub frmCalendario_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' frm_cerrar decides from frm_cambio whether the form may close; a False result cancels
        ' the close.
        e.Cancel = Not frm_cerrar(frm_cambio, Me)
    End Sub
    Private Sub frmCalendario_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' frm_cargar runs before habili and the save flag are reset, because filling cboCom and txtCom
    ''' raises their change handlers, which mark a pending save regardless of habili.
    ''' </summary>
    Public Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load 'Agregar a todos
        frms_load(Me)
        frm_cargar()
        habili = False
        frms_btnGuardar(Me, False)
    End Sub
    ''' <summary>
    ''' Reads channel info and calendar config for the id in lblId, then repopulates every control.
    ''' It is also the reload path used to discard edits.
    ''' </summary>
    Private Function frm_cargar()
        Dim canal As ChannelInfo
        Dim cfgcanal As CHCalendar
        Dim status As CHCalendarMon

        canal = New ChannelInfo
        cfgcanal = New CHCalendar

        taldavo.GetInfoCH(lblId.Text, canal)
        taldavo.GetConfigCH(lblId.Text, cfgcanal)

        ' Resets the controls to the locked layout first; this clears txtNombre and btnCanales,
        ' which are refilled just below.
        Botones(1)

        lblId.Text = canal.id
        txtNombre.MaxLength = 14
        txtNombre.Text = canal.name
        canalLoad(btnCanales, cfgcanal.ch_input)

        btnSelec.Tag = 0
        btnSelec.Text = "Ninguno"
        ' Only the first EVT_DATE event is used as the default action. Its id's two characters
        ' after the prefix become the tag, so an id such as "E05" gives "05".
        For i As Integer = 0 To taldavo.GetCantEventsCH("EVT_DATE") - 1
            Dim nChannel As ChannelInfo = New ChannelInfo
            taldavo.GetInfoEventsCH(i, "EVT_DATE", nChannel)
            btnSelec.Tag = nChannel.id.Substring(1, 2)
            btnSelec.Text = nChannel.name
            Exit For
        Next

        cboCom.Items.Clear()
        ' Items are shown with three leading spaces but matched on the unpadded value; Guardar
        ' trims them back off. With no match, the first item is selected.
        For i As Integer = 0 To GRAL_CNF_CMP.Length - 1
            cboCom.Items.Add("   " & GRAL_CNF_CMP(i).ToString)
            If GRAL_CNF_CMP(i).ToString = cfgcanal.type_comp Then cboCom.SelectedIndex = i
        Next
        If cboCom.SelectedIndex = -1 Then cboCom.SelectedIndex = 0

        txtCom.Text = cfgcanal.value_in

        gridListDate.Rows.Clear()

        ' Each row gets the date twice, the action label from Tipo, the time text from int_hora
        ' and the raw event number read later by Guardar.
        For i As Integer = 0 To cfgcanal.n_date - 1
            gridListDate.Rows.Add(cfgcanal.dias(i).fecha, cfgcanal.dias(i).fecha, Tipo(cfgcanal.dias(i).tipo), int_hora(cfgcanal.dias(i).time), cfgcanal.dias(i).tipo)
        Next
        loadGrillas(gridListDate)

        ' The loaded status becomes autoHab as well, so habilitar restores it once the required
        ' fields are valid again.
        estado = ConfigInternas.btnEstado(btnEstado, canal.status, False)
        autoHab = estado
        habilitar()

        lblActual.Text = New DateTime().ToString
        status = New CHCalendarMon
        taldavo.GetStatusCalendar(status)
        lblActual.Text = "Fecha: " & status.fecha.ToString
        lblEstablecido.Text = "Establecida: " & int_hora(status.time_set)
        lblDisponible.Text = "Disponible: " & int_hora(status.avail_time.ToString)

    End Function
    ''' <summary>
    ''' Builds a two-digit event id and returns "id: name": 7 looks up "E07", and 12 looks up "E12".
    ''' </summary>
    Private Function Tipo(ByVal nro As Integer) As String
        Dim canal As ChannelInfo
        canal = New ChannelInfo
        If nro > 9 Then
            taldavo.GetInfoCH("E" & nro, canal)
        Else
            taldavo.GetInfoCH("E0" & nro, canal)
        End If
        Tipo = canal.id & ": " & canal.name
    End Function
    ''' <summary>
    ''' Converts seconds to "HH:MM:SS", or to a single space for the 65535 no-time marker. Below
    ''' 3600 the hour is fixed at "00" and minutes and seconds come from the same fraction steps.
    ''' </summary>
    Public Function int_hora(ByVal nro As UShort) As String
        If nro = 65535 Then
            int_hora = " "
        ElseIf nro >= 3600 Then
            Dim h As Decimal
            ' Half a second is added so that Int does not drop a second to the rounding of the
            ' division.
            h = (nro + 0.5) / 3600
            ' Worked case 3725: h = 3725.5/3600 ≈ 1.0349, giving "01". The fraction times 60 ≈
            ' 2.09 gives "02", and the remaining 0.09×60 ≈ 5.5 gives "05", so the result is
            ' "01:02:05".
            int_hora = CStr(Int(h))
            h = h - Int(h)
            If int_hora.Length = 1 Then int_hora = "0" & int_hora
            h = h * 60
            If Int(h) < 10 Then
                int_hora = int_hora & ":0" & CStr(Int(h))
            Else
                int_hora = int_hora & ":" & CStr(Int(h))
            End If
            h = h - Int(h)
            h = h * 60
            If Int(h) < 10 Then
                int_hora = int_hora & ":0" & CStr(Int(h))
            Else
                int_hora = int_hora & ":" & CStr(Int(h))
            End If
        Else
            Dim h2 As Decimal
            ' Worked case 125: 125.5/60 ≈ 2.09 gives "00:02", and 0.09×60 ≈ 5.5 gives "05", so the
            ' result is "00:02:05".
            h2 = (nro + 0.5) / 60
            int_hora = "00"
            If Int(h2) < 10 Then
                int_hora = int_hora & ":0" & CStr(Int(h2))
            Else
                int_hora = int_hora & ":" & CStr(Int(h2))
            End If
            h2 = h2 - Int(h2)
            h2 = h2 * 60
            If Int(h2) < 10 Then
                int_hora = int_hora & ":0" & CStr(Int(h2))
            Else
                int_hora = int_hora & ":" & CStr(Int(h2))
            End If
        End If
    End Function
    ''' <summary>
    ''' Modes: 1 locked after load, 2 edit mode entered, 3 entering a new or modified date, 4 idle
    ''' list after add/remove/cancel, 5 edit mode left, 6 a row was clicked. Case 6 changes nothing
    ''' on an empty grid.
    ''' </summary>
    Private Sub Botones(ByVal tipo As Integer)
        Select Case tipo
            Case 1
                btnHabilitar.Image = My.Resources.open
                txtNombre.Text = ""
                btnCanales.Enabled = False
                btnModificar.Enabled = False
                btnEliminar.Enabled = False
                mCalendarDate.Enabled = False
                mtxtTimeCalendar.Enabled = False
                chkTiempo.Checked = False
                chkTiempo.Enabled = False
                btnSelec.Tag = ""
                btnSelec.Text = ""
                btnSelec.Enabled = False
                btnCanales.Text = ""
                btnCanales.Tag = ""

                GroupBox1.BackColor = SystemColors.ControlDark
                GroupBox2.BackColor = SystemColors.ControlDark
                mCalendarDate.BackColor = SystemColors.ControlDark
                Me.BackColor = SystemColors.ControlDark

                btnHabilitar.Text = "&Editar"
            Case 2
                GroupBox1.BackColor = Control.DefaultBackColor
                GroupBox2.BackColor = Control.DefaultBackColor
                mCalendarDate.BackColor = Control.DefaultBackColor
                Me.BackColor = Control.DefaultBackColor

                btnCanales.Enabled = True
                btnNueva.Enabled = True
                chkTiempo.Enabled = True
                btnModificar.Enabled = False
                btnEliminar.Enabled = False
                btnAgregar.Enabled = False
                btnHabilitar.Image = My.Resources.lock
                btnHabilitar.Text = "&Cancelar"
                ' Entering edit mode clears the chosen action, so an add requires picking one with
                ' btnSelec or by clicking a row.
                btnSelec.Tag = ""
                btnSelec.Text = ""
                btnSelec.Enabled = False
                mtxtTimeCalendar.Text = "00:00:00"
            Case 3
                btnNueva.Enabled = False
                btnModificar.Enabled = False
                btnEliminar.Enabled = False
                btnAgregar.Enabled = True
                ' With no time wanted, the time box stays disabled while the date is entered.
                If chkTiempo.Checked Then mtxtTimeCalendar.Enabled = False Else mtxtTimeCalendar.Enabled = True
                mCalendarDate.Enabled = True
                btnSelec.Enabled = True
                chkTiempo.Enabled = True
                mCalendarDate.BackColor = Color.White
            Case 4
                btnModificar.Enabled = False
                btnEliminar.Enabled = False
                btnAgregar.Enabled = False
                mCalendarDate.Enabled = False
                mtxtTimeCalendar.Text = "00:00:00"
                mtxtTimeCalendar.Enabled = False
                btnSelec.Tag = ""
                btnSelec.Text = ""
                btnSelec.Enabled = False
                btnNueva.Enabled = True
                chkTiempo.Checked = False
                chkTiempo.Enabled = False
                mCalendarDate.BackColor = Color.Gray
            Case 5
                btnHabilitar.Image = My.Resources.open
                btnHabilitar.Text = "&Editar"
                ' Case 5 clears habili itself; btnHabilitar_Click clears it again after calling
                ' this.
                habili = False

                GroupBox1.BackColor = SystemColors.ControlDark
                GroupBox2.BackColor = SystemColors.ControlDark
                mCalendarDate.BackColor = SystemColors.ControlDark
                Me.BackColor = SystemColors.ControlDark
            Case 6
                If gridListDate.Rows.Count > 0 Then
                    btnModificar.Enabled = True
                    btnEliminar.Enabled = True
                    btnNueva.Enabled = True
                    mCalendarDate.Enabled = False
                    mtxtTimeCalendar.Enabled = False
                    btnSelec.Enabled = False
                    chkTiempo.Enabled = False
                    mCalendarDate.BackColor = Color.Gray
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Validates, then either appends a row (btnAgregar.Tag 1) or overwrites the current row (Tag 2
    ''' from btnModificar), and re-sorts either way. A checked chkTiempo stores the single-space
    ''' no-time marker.
    ''' </summary>
    Private Sub btnAgregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAgregar.Click
        If habili = False Then Exit Sub

        ' 60 rows is the limit; reaching it shows a message and adds nothing.
        If gridListDate.Rows.Count = 60 Then
            MsgBox(texto(3, 3, False), MsgBoxStyle.Information, "Administrador")
            Exit Sub
        ElseIf btnSelec.Tag = "" Then
            MsgBox(texto(3, 4, False), MsgBoxStyle.Information, "Administrador")
            Exit Sub
        ElseIf btnAgregar.Tag = 1 Then
            gridListDate.Tag = 1
            gridListDate.Rows.Add()
            gridListDate.Rows.Item(gridListDate.RowCount - 1).Cells("colDateDate").Value = mCalendarDate.SelectionStart.ToShortDateString()
            gridListDate.Rows.Item(gridListDate.RowCount - 1).Cells("colDateAction").Value = btnSelec.Text
            gridListDate.Rows.Item(gridListDate.RowCount - 1).Cells(4).Value = btnSelec.Tag
            If Not chkTiempo.Checked Then gridListDate.Rows.Item(gridListDate.RowCount - 1).Cells("colDateTime").Value = mtxtTimeCalendar.Text Else gridListDate.Rows.Item(gridListDate.RowCount - 1).Cells("colDateTime").Value = " "
            SortListDate()
        Else
            gridListDate.Rows.Item(gridListDate.CurrentCell.RowIndex).Cells("colDateDate").Value = mCalendarDate.SelectionStart.ToShortDateString()
            gridListDate.Rows.Item(gridListDate.CurrentCell.RowIndex).Cells("colDateAction").Value = btnSelec.Text
            gridListDate.Rows.Item(gridListDate.CurrentCell.RowIndex).Cells(4).Value = btnSelec.Tag

            If Not chkTiempo.Checked Then gridListDate.Rows.Item(gridListDate.CurrentCell.RowIndex).Cells("colDateTime").Value = mtxtTimeCalendar.Text Else gridListDate.Rows.Item(gridListDate.CurrentCell.RowIndex).Cells("colDateTime").Value = " "
            SortListDate()

        End If
        ' Both tags return to 0 so the next add or modify must again start from btnNueva or
        ' btnModificar.
        btnAgregar.Tag = 0
        gridListDate.Tag = 0
        Botones(4)

        habilitar()
        frms_btnGuardar(Me, True)
    End Sub
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        If habili = False Then Exit Sub

        Botones(4)
    End Sub
    Private Sub btnModificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModificar.Click
        If habili = False Then Exit Sub

        gridListDate.Tag = 2

        btnAgregar.Tag = 2
        Botones(3)
    End Sub
    Private Sub btnEstado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEstado.Click
        If habili = False Then Exit Sub

        ' The user's choice is stored in autoHab so that habilitar keeps it after later edits.
        estado = ConfigInternas.btnEstado(btnEstado, estado, True)
        frms_btnGuardar(Me, True)
        autoHab = estado
    End Sub
    Private Sub btnHabilitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHabilitar.Click
        ' Leaving edit mode with pending changes asks to save. No discards the changes by clearing
        ' the save flag and reloading from the channel.
        If habili Then
            If frm_cambio Then
                If MessageBox.Show(texto(3, 5, False), "Administrador", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                    btnGuardar_Click(Nothing, Nothing)
                Else
                    frms_btnGuardar(Me, False)
                    frm_Load(Nothing, Nothing)
                End If
            End If
            Botones(5)
            habili = False
        Else
            Botones(2)
            habili = True
        End If
    End Sub
    ''' <summary>
    ''' Guardar's result is ignored here.
    ''' </summary>
    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click, btnAceptar.Click
        If habili = False Then Exit Sub

        Call Guardar(False)
    End Sub

    ''' <summary>
    ''' Aborts with False only when the name was rejected. Failures of the individual Set calls just
    ''' show a message, and the method still returns True.
    ''' </summary>
    Function Guardar(ByVal click_ As Boolean) As Boolean
        Dim cfgcanal As CHCalendar

        cfgcanal = New CHCalendar

        If nombreRechazado Then
            Msg("canalexi", True, "", MsgBoxStyle.Information)
            txtNombre.Focus()
            Return False
        End If

        ' A failed rename shows a message, but the rest of the config is still sent.
        If Not taldavo.SetNameCH(lblId.Text, txtNombre.Text) Then Msg("nombre", True, "", MsgBoxStyle.Information)

        cfgcanal.ch_id = lblId.Text
        cfgcanal.ch_input = btnCanales.Tag
        cfgcanal.n_date = gridListDate.Rows.Count
        cfgcanal.type_comp = Trim(cboCom.Text)
        ' An empty field or a lone "," is stored as 0, the same rule txtCom_LostFocus applies. A lone
        ' "-" is stored as 0 too.
        If txtCom.Text = "" Or txtCom.Text = "," Or txtCom.Text = "-" Then
            cfgcanal.value_in = 0
        Else
            cfgcanal.value_in = CSng(txtCom.Text)
        End If
        ' For an empty grid this gives a zero-length array, matching n_date 0.
        ReDim cfgcanal.dias(gridListDate.Rows.Count - 1)
        For i As Integer = 0 To gridListDate.Rows.Count - 1
            ' The date comes from the row's first cell, the time from its fourth cell via seg, and
            ' the event number from its fifth cell.
            cfgcanal.dias(i).fecha = CDate(gridListDate.Rows.Item(i).Cells(0).Value.ToString)
            cfgcanal.dias(i).time = seg(gridListDate.Rows.Item(i).Cells(3).Value.ToString)
            cfgcanal.dias(i).tipo = CByte(gridListDate.Rows.Item(i).Cells(4).Value.ToString)
        Next

        If Not taldavo.SetConfigCH(lblId.Text, cfgcanal) Then Msg("config", True, "", MsgBoxStyle.Information)
        ' The enabled state is sent only while btnHabilitar is enabled.
        If btnHabilitar.Enabled Then If Not taldavo.SetStatusCH(lblId.Text, estado) Then Msg("estado", False, "", MsgBoxStyle.Information)

        frms_btnGuardar(Me, False)
        faltaGuardar = True
        Guardar = True
    End Function

    ''' <summary>
    ''' Parses fixed positions of "HH:MM:SS": "01:02:05" gives 3600 + 120 + 5 = 3725. The
    ''' single-space marker maps back to 65535, which int_hora shows as a space.
    ''' </summary>
    Private Function seg(ByVal time As String) As UShort
        If time = " " Then Return 65535
        Return CUShort(CDbl(time.Substring(0, 2)) * 60 * 60) + CUShort(CDbl(time.Substring(3, 2)) * 60) + CUShort(time.Substring(6, 2))
    End Function
    Private Sub btnFavori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = CIFavorito(sender, Favori)
    End Sub
    Private Sub btnAnclar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = CIAnclar(sender, Anclar)
    End Sub
    Private Sub btnCanales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanales.Click
        If habili = False Then Exit Sub

        ' Lets the user pick the input channel; the result lands in btnCanales.Tag, which
        ' habilitar requires to be non-empty.
        canalEstado(btnCanales, False, 18, lblId.Text)
        frms_btnGuardar(Me, True)
        habilitar()
    End Sub
    Private Sub txtCom_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCom.KeyPress
        If Not habili Then
            ' Replacing the key with Chr(0) drops it, so the text cannot be typed into while
            ' locked.
            e.KeyChar = Chr(0)
        Else
            e.KeyChar = soloNumDecNeg(Asc(e.KeyChar), txtCom)
        End If

    End Sub
    Private Sub txtCom_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCom.LostFocus
        If habili = False Then Exit Sub
        ' Leaves at least "0" in the box when only a separator or nothing was typed.
        If txtCom.Text = "" Or txtCom.Text = "," Then
            txtCom.Text = 0
        End If
    End Sub
    Private Sub chkTiempo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTiempo.CheckedChanged
        If habili = False Then Exit Sub

        If chkTiempo.Checked Then
            mtxtTimeCalendar.Text = "00:00:00"
            mtxtTimeCalendar.Enabled = False
        Else
            mtxtTimeCalendar.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' An enabled channel needs a valid, non-empty name, an input channel and at least one date.
    ''' Missing any of these forces the state off. Otherwise autoHab turns it back on, or the button
    ''' is just made clickable again.
    ''' </summary>
    Private Function habilitar()
        If nombreRechazado Or txtNombre.Text = "" Or btnCanales.Tag = "" Or gridListDate.Rows.Count = 0 Then
            estado = ConfigInternas.btnEstado(btnEstado, False, False)
        ElseIf autoHab Then
            estado = ConfigInternas.btnEstado(btnEstado, True, False)
        Else
            btnEstado.Enabled = True
        End If
    End Function

    ''' <summary>
    ''' Handled blocks keys such as Delete that KeyPress does not see, for both text boxes while
    ''' locked.
    ''' </summary>
    Private Sub txtNombre_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNombre.KeyDown, txtCom.KeyDown
        If Not habili Then
            e.Handled = True
        End If

    End Sub
    Private Sub txtNombre_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNombre.KeyPress
        If Not habili Then e.KeyChar = Chr(0) : Exit Sub
        e.KeyChar = soloLetrasNum(Asc(e.KeyChar))
    End Sub
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If habili = False Then Exit Sub

        ' A rejected name turns red and blocks Guardar until it changes.
        If Not taldavo.CheckNameCH(lblId.Text, txtNombre.Text) Then
            txtNombre.ForeColor = Color.Red
            nombreRechazado = True
        Else
            txtNombre.ForeColor = Color.Black
            nombreRechazado = False
        End If
        frms_btnGuardar(Me, True)
        habilitar()
    End Sub

    ''' <summary>
    ''' Normalizes typed time on leaving the box: blanks and underscores become zeros, hours of 16
    ''' or more clamp to 15, and minutes or seconds over 59 clamp to 59. For example "2_:7_:__"
    ''' becomes "20:70:00" and then "15:59:00".
    ''' </summary>
    Private Sub mtxtTimeCalendar_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtxtTimeCalendar.LostFocus
        If habili = False Then Exit Sub

        Dim time As String
        time = mtxtTimeCalendar.Text

        time = Replace(time, " ", "0")
        time = Replace(time, "_", "0")
        ' Pads short text so the three Substring calls below stay in range.
        If time.Length < 8 Then
            time = time & "00"
        End If

        Dim time_final As String

        If CDbl(time.Substring(0, 2)) >= 16 Then
            time_final = "15:"
        Else
            time_final = time.Substring(0, 2)
        End If
        If CDbl(time.Substring(3, 2)) > 59 Then
            time_final = time_final & "59:"
        Else
            time_final = time_final & time.Substring(3, 2)
        End If
        If CDbl(time.Substring(6, 2)) > 59 Then
            time_final = time_final & "59"
        Else
            time_final = time_final & time.Substring(6, 2)
        End If

        mtxtTimeCalendar.Text = time_final
    End Sub
    ''' <summary>
    ''' Refreshes only when changes are pending; the offer to save comes first, then the channel is
    ''' reloaded either way.
    ''' </summary>
    Public Sub tsbActualizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbActualizar.Click
        If frm_cambio = True Then
            If MessageBox.Show(texto(3, 6, False), "Administrador", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                btnGuardar_Click(Nothing, Nothing)
            End If
            frm_cargar()
            frms_btnGuardar(Me, False)
        End If
    End Sub
#End Region
    

    ''' <summary>
    ''' Passes the current action to the selection dialog through its shared llamada field and reads
    ''' the answer back from the same field.
    ''' </summary>
    Private Sub btnSelec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelec.Click
        If habili = False Then Exit Sub
        frmCalendarioChSalida.llamada = btnSelec.Tag
        frmCalendarioChSalida.ShowDialog(Me)
        Select Case frmCalendarioChSalida.llamada
            ' "_c_" leaves the current selection as it was, and "_n_" sets it to none with tag
            ' "0".
            Case "_c_"
            Case "_n_"
                btnSelec.Tag = "0"
                btnSelec.Text = "Ninguno"
            Case Else
                Dim canal As ChannelInfo
                canal = New ChannelInfo
                btnSelec.Tag = frmCalendarioChSalida.llamada
                ' Any other answer is an event number, looked up with an "E" prefix to build the
                ' label.
                taldavo.GetInfoCH("E" & frmCalendarioChSalida.llamada, canal)
                btnSelec.Text = canal.id & ": " & canal.name
        End Select
    End Sub
    Private Sub btnSalir_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub

   
    Private Sub cboCom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCom.SelectedIndexChanged
        ' Any change to the comparison type or value marks a pending save, even while locked,
        ' which is why frm_Load clears the flag after loading.
        frms_btnGuardar(Me, True)
    End Sub
    Private Sub txtCom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCom.TextChanged
        frms_btnGuardar(Me, True)
    End Sub
End Class
