' Edits the gear setup stored in channel Y00 together with the RPM limit stored in channel Y01.
' Load reads both configurations into a grid, and accept writes the grid, tolerance, gear count,
' name, unit and status back through taldavo. The grid has two leading rows that hold only a
' number and a calibration value, then one row per gear with input, output, ratio, RPM drop from
' the limit and RPM reached from the limit. Three option buttons choose which column group the
' user may edit, and grilla_CellEndEdit derives the other columns from it and from the RPM limit.
' The load_ flag must stay True while Load fills the controls, because the combo, text box and
' option handlers it fires all call grilla_CellEndEdit.
Imports Taldavo
Imports Taldavo.valbeza
Public Class frmConfigGear

    ''' <summary>
    ''' Status shown on btnEstado; accept stores it only when that button is enabled.
    ''' </summary>
    Dim estado As Boolean
    ''' <summary>
    ''' True while CheckNameCH rejects the typed name; habilitar and accept both read it.
    ''' </summary>
    Dim nombreRechazado As Boolean
    ''' <summary>
    ''' Follows estado and tells habilitar whether to rebuild the status button from True or just
    ''' enable it.
    ''' </summary>
    Dim autoHab As Boolean
    ''' <summary>
    ''' Gear array read from the Y00 config on load; accept overwrites entry i from grid row i and
    ''' stores the array back, so entry indices match grid row indices.
    ''' </summary>
    Dim items_gear As valbezaBConfig.CHSystem_GearItem()
    ''' <summary>
    ''' Guard checked by grilla_CellEndEdit so that handlers fired while Load fills controls do no
    ''' recalculation.
    ''' </summary>
    Dim load_ As Boolean = False
    ''' <summary>
    ''' Grid row that btnObtener writes the live value into; -1 means no row is chosen.
    ''' </summary>
    Public gear_select As Integer = -1

    Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub

    Private Sub btnUnidad_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUnidad.Click
        UnidadEstado(btnUnidad)
    End Sub

    Private Sub frmConfigGear_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim nominalCH As valbezaBConfig.ChannelInfo = New valbezaBConfig.ChannelInfo


        Dim CHInit_ As valbezaBConfig.CHSystem = New valbezaBConfig.CHSystem
        Dim CHgear As valbezaBConfig.CHSystem_Gear = New valbezaBConfig.CHSystem_Gear
        Dim CHRpmLimt As valbezaBConfig.CHSystem = New valbezaBConfig.CHSystem
        Dim RpmLimt As valbezaBConfig.CHSystem_RPMLimit = New valbezaBConfig.CHSystem_RPMLimit

        ' Set before any control is filled, because the text and selection changes below raise
        ' handlers that would recalculate a half-built grid.
        load_ = True
        lblId.Text = "Y00"
        taldavo.GetInfoCH(lblId.Text, nominalCH)

        txtNombre.MaxLength = 14
        txtNombre.Text = nominalCH.name
        lbluni.Text = ""
        lblValorActual.Text = ""

        'llamada unidad
        uniLst(nominalCH.unidad, btnUnidad)

        'Inicializar encabezado calibracion
        Calibracion_Header()

        'Canal Gear
        taldavo.GetConfigCH(lblId.Text, CHInit_)
        ' The Y00 config is treated as a CHSystem_Gear; its gears array and gear count drive the
        ' grid.
        CHgear = CType(CHInit_.config, valbezaBConfig.CHSystem_Gear)

        'CargaMostrar canal conifg
        canalLoad(btnCanales1, CHgear.ch_in)
        unidad_cambiar()
        txtCalib.Text = CHgear.v_tolerance
        items_gear = CHgear.gears

        'Canal RPM Limit
        taldavo.GetConfigCH("Y01", CHRpmLimt)
        RpmLimt = CType(CHRpmLimt.config, valbezaBConfig.CHSystem_RPMLimit)

        ' Assigning this raises txtRPMLimit_TextChanged, which reaches grilla_CellEndEdit but does
        ' nothing while load_ is True.
        txtRPMLimit.Text = RpmLimt.value

        cboMarchas.Items.Clear()
        grilla.Rows.Clear()
        ' The combo offers gear counts 4 to 8, so combo index = gear count - 4.
        For i As Integer = 4 To 8
            cboMarchas.Items.Add(New Cls_lista(CStr(i), CStr(i)))
        Next i

        ' cant_gear includes the two leading rows (accept saves gears + 2), so cant_gear - 6 gives
        ' the combo index: 8 -> index 2 -> "6". Setting it raises cboMarchas_SelectedIndexChanged,
        ' which builds the cleared grid.
        cboMarchas.SelectedIndex = CByte(CHgear.cant_gear - 6)
        optdrop.Checked = True
        estado = ConfigInternas.btnEstado(btnEstado, nominalCH.status, False)
        autoHab = estado
        gear_select = -1
        Me.habilitar()


        gear_select = -1
        btnObtener.Enabled = False
        grilla.ClearSelection()

        load_ = False
    End Sub

    ''' <summary>
    ''' Builds the grid from items_gear when it is empty, otherwise adds or removes rows at the end
    ''' to match the chosen gear count.
    ''' </summary>
    Private Sub cboMarchas_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboMarchas.SelectedIndexChanged
        Dim rpmGear As Integer
        Dim rpmDeltaGear As Integer
        Dim nroMarcha As Integer
        Dim GearGrillaIndex As Integer = 0
        Dim iGear As Integer

        grilla.Visible = False
        nroMarcha = cboMarchas.Text
        ' Row count minus the two leading rows gives the number of gears shown; an empty grid
        ' gives a negative value and takes the full build.
        GearGrillaIndex = grilla.Rows.Count - 2
        iGear = 0
        rpmGear = 0
        rpmDeltaGear = 0
        If GearGrillaIndex <= -1 Then
            ' Runs from -1 to n, producing n + 2 rows whose row index equals iGear; rows -1 and 0
            ' carry only number and calibration value.
            For iMarchas As Integer = -1 To nroMarcha
                If iMarchas < 1 Then
                    grilla.Rows.Add(iMarchas, items_gear(iGear).value, "", "", "", "", "")
                Else
                    Try
                        ' RPM after the shift = limit * this ratio / previous ratio, drop = limit
                        ' - that. Limit 8000, ratios 2.0 then 1.5: 6000 RPM, drop 2000. A failing
                        ' conversion, or a zero previous ratio that makes the quotient infinite,
                        ' writes 0 instead.
                        rpmGear = Convert.ToInt32(Convert.ToInt32(txtRPMLimit.Text) * items_gear(iGear).ratio / items_gear(iGear - 1).ratio)
                        rpmDeltaGear = Convert.ToInt32(Convert.ToInt32(txtRPMLimit.Text) - rpmGear)
                    Catch ex As Exception
                        rpmGear = 0
                        rpmDeltaGear = 0
                    End Try
                    grilla.Rows.Add(iMarchas, items_gear(iGear).value, items_gear(iGear).vin, items_gear(iGear).vout, _
                                    String.Format("{0:F4}", items_gear(iGear).ratio), rpmDeltaGear, rpmGear)
                End If
                iGear += 1
            Next iMarchas
            ' Row 2 is gear 1, which has no lower gear, so its drop and RPM cells are blanked.
            grilla.Item(5, 2).Value = ""
            grilla.Item(6, 2).Value = ""
            ' Recalculates the derived columns, except during Load where load_ stops it.
            grilla_CellEndEdit(Nothing, Nothing)
        Else
            If nroMarcha > GearGrillaIndex Then
                For iMarchas As Integer = GearGrillaIndex + 1 To nroMarcha
                    ' New gear rows get "1" in every cell so later ratio divisions never meet
                    ' zero.
                    grilla.Rows.Add(iMarchas, "1", "1", "1", "1", "1", "1")
                Next iMarchas
            End If
            If nroMarcha < GearGrillaIndex Then
                ' Runs GearGrillaIndex - nroMarcha times, removing from the end; going from 8 to 5
                ' gears removes 3 rows.
                For iMarchas As Integer = 0 To GearGrillaIndex - (nroMarcha + 1)
                    grilla.Rows.Remove(grilla.Rows(grilla.Rows.Count - 1))
                Next iMarchas
            End If
        End If
        grilla.Visible = True
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Cancel leaves EstadoAct False, while accept sets it True.
        EstadoAct = False
        Me.Close()
    End Sub

    Private Sub btnEstado_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEstado.Click
        estado = ConfigInternas.btnEstado(btnEstado, estado, True)
        autoHab = estado
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtNombre.TextChanged
        ' Red text plus the flag make habilitar force the status off and make accept refuse a
        ' non-empty name.
        If Not taldavo.CheckNameCH(lblId.Text, txtNombre.Text) Then
            txtNombre.ForeColor = Color.Red
            nombreRechazado = True
        Else
            txtNombre.ForeColor = Color.Black
            nombreRechazado = False
        End If
        Me.habilitar()
    End Sub

    ''' <summary>
    ''' Status can be switched on only with an accepted name and a chosen input channel; otherwise
    ''' btnEstado is forced to off.
    ''' </summary>
    Private Function habilitar()
        If nombreRechazado Or btnCanales1.Tag = "" Then
            btnEstado.Enabled = ConfigInternas.btnEstado(btnEstado, False, False)
        Else
            If autoHab Then
                btnEstado.Enabled = ConfigInternas.btnEstado(btnEstado, True, False)
            Else
                btnEstado.Enabled = True
            End If
        End If
        Return Nothing
    End Function

    Private Sub btnCanales1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCanales1.Click
        ' Channel choice changes btnCanales1.Tag, which both the unit label and habilitar depend
        ' on, so both are refreshed afterwards.
        canalEstado(btnCanales1, False, 19, "")
        unidad_cambiar()
        Me.habilitar()
    End Sub

    Private Sub txtRPMLimit_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtRPMLimit.KeyPress
        e.KeyChar = soloNum(Asc(e.KeyChar))
    End Sub
    Private Sub txtRPMLimit_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRPMLimit.Validating
        ' Same limits as TextChanged: an empty value becomes 0 and anything above 16000 is clamped
        ' to 16000.
        If sender.text = "" Then sender.text = 0
        If CInt(sender.text) > 16000 Then sender.text = 16000
    End Sub

    Private Sub txtCalib_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtCalib.KeyPress
        e.KeyChar = soloNumDec(Asc(e.KeyChar), sender)
    End Sub

    Private Sub obtInOut_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optInOut.CheckedChanged
        Me.opciones(1)
    End Sub

    Private Sub optRadio_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optRatio.CheckedChanged
        Me.opciones(2)
    End Sub

    Private Sub optdrop_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optdrop.CheckedChanged
        Me.opciones(3)
    End Sub

    ''' <summary>
    ''' Locks columns 2 to 5, then unlocks one group and draws a thick divider around it: 1 = input
    ''' and output, 2 = ratio, 3 = RPM drop.
    ''' </summary>
    Private Function opciones(ByVal tipo As Integer)
        For i = 2 To 5
            grilla.Columns.Item(i).ReadOnly = True
            grilla.Columns.Item(i).DividerWidth = 0
        Next i
        grilla.Columns.Item(1).DividerWidth = 0

        Select Case tipo
            Case 1
                grilla.Columns.Item(2).ReadOnly = False
                grilla.Columns.Item(1).DividerWidth = 3
                grilla.Columns.Item(3).ReadOnly = False
                grilla.Columns.Item(3).DividerWidth = 3

            Case 2
                grilla.Columns.Item(3).DividerWidth = 3
                grilla.Columns.Item(4).ReadOnly = False
                grilla.Columns.Item(4).DividerWidth = 3

            Case 3
                grilla.Columns.Item(4).DividerWidth = 3
                grilla.Columns.Item(5).ReadOnly = False
                grilla.Columns.Item(5).DividerWidth = 3
        End Select
        ' Recalculates at once so the columns now locked reflect the newly editable ones.
        Me.grilla_CellEndEdit(Nothing, Nothing)
        Return True
    End Function

    Private Sub grilla_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grilla.CellClick
        If e.RowIndex <> -1 Then
            ' Only the calibration column arms btnObtener, and only while EquipoConectado is True;
            ' header clicks leave the choice unchanged.
            If e.ColumnIndex = 1 And EquipoConectado Then
                gear_select = e.RowIndex

                btnObtener.Enabled = True
            Else
                gear_select = -1

                btnObtener.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the derived grid columns from the editable group chosen by the option buttons and
    ''' from the RPM limit; also called directly with Nothing arguments.
    ''' </summary>
    Private Sub grilla_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grilla.CellEndEdit
        Dim ratioAux As Single

        If Not load_ Then
            If Not e Is Nothing Then
                If e.RowIndex = -1 Then
                    Exit Sub
                End If
            End If

            ' Only a real grid edit has sender and e; a non-numeric value typed there is replaced
            ' by 0 before recalculating.
            If (Not sender Is Nothing) And (Not e Is Nothing) Then
                If IsNumeric(sender.item(e.ColumnIndex, e.RowIndex).value) = False Then
                    sender.item(e.ColumnIndex, e.RowIndex).value = 0
                End If
            End If


            ratioAux = 0
            ' Any failed conversion or division ends the pass silently, keeping the rows already
            ' written.
            Try
                If optdrop.Checked Then
                    ' Drop mode works upward from the last gear, whose ratio is the fixed anchor.
                    Dim filaMax As Integer = grilla.Rows.Count - 1

                    ' Runs Count - 3 times, so filaMax goes from the last row down to row 3 and
                    ' writes ratios into rows Count - 2 down to 2.
                    For iMarcha As Integer = 2 To grilla.Rows.Count - 2
                        grilla.Item(6, filaMax).Value = Convert.ToInt32(txtRPMLimit.Text - grilla.Item(5, filaMax).Value)
                        ' Previous ratio = limit * this ratio / RPM after shift: limit 8000, ratio
                        ' 1.0, drop 2000 -> 6000 RPM -> previous ratio 1.3333.
                        ratioAux = Convert.ToSingle(Convert.ToInt32(txtRPMLimit.Text) * grilla.Item(4, filaMax).Value / grilla.Item(6, filaMax).Value)
                        grilla.Item(4, filaMax - 1).Value = String.Format("{0:F4}", ratioAux)
                        filaMax -= 1
                    Next iMarcha
                Else
                    For i As Integer = 2 To grilla.Rows.Count - 1

                        If optInOut.Checked Then
                            ' Empty or zero input and output become 1 so that the ratio division
                            ' output / input always has a non-zero divisor.
                            If grilla.Item(2, i).Value Is Nothing Then grilla.Item(2, i).Value = 1
                            If grilla.Item(2, i).Value.ToString = "" Then grilla.Item(2, i).Value = 1
                            If grilla.Item(2, i).Value = 0 Then grilla.Item(2, i).Value = 1
                            If grilla.Item(3, i).Value Is Nothing Then grilla.Item(3, i).Value = 1
                            If grilla.Item(3, i).Value.ToString = "" Then grilla.Item(3, i).Value = 1
                            If grilla.Item(3, i).Value = 0 Then grilla.Item(3, i).Value = 1
                            ratioAux = Convert.ToSingle(grilla.Item(3, i).Value / grilla.Item(2, i).Value)
                            grilla.Item(4, i).Value = String.Format("{0:F4}", ratioAux)
                        End If
                        ' Gear 1 (row 2) has no lower gear, so RPM and drop start at row 3, worked
                        ' forward from each pair of ratios.
                        If i > 2 Then
                            grilla.Item(6, i).Value = Convert.ToInt32(Convert.ToInt32(txtRPMLimit.Text) * grilla.Item(4, i).Value / grilla.Item(4, i - 1).Value)
                            grilla.Item(5, i).Value = Convert.ToInt32(Convert.ToInt32(txtRPMLimit.Text) - grilla.Item(6, i).Value)
                        End If
                    Next i
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub grilla_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles grilla.EditingControlShowing
        ' The grid can reuse its editing control, so removing first keeps exactly one KeyPress
        ' handler attached.
        RemoveHandler CType(e.Control, TextBox).KeyPress, AddressOf Me.textBoxCell_KeyPress
        AddHandler CType(e.Control, TextBox).KeyPress, AddressOf Me.textBoxCell_KeyPress
    End Sub

    Private Sub textBoxCell_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Blocks typing in input, output and ratio for the two leading rows, and in the drop for
        ' rows before gear 2, matching the cells the calculations leave empty.
        If grilla.CurrentCell.ColumnIndex > 1 And grilla.CurrentCell.ColumnIndex < 5 And grilla.CurrentCell.RowIndex < 2 Then
            e.KeyChar = ""
        ElseIf grilla.CurrentCell.ColumnIndex = 5 And grilla.CurrentCell.RowIndex < 3 Then
            e.KeyChar = ""
        Else
            Select Case grilla.CurrentCell.ColumnIndex
                Case 1
                    ' Calibration accepts decimals and a minus sign through soloNumDecNeg.
                    e.KeyChar = soloNumDecNeg(Asc(e.KeyChar), sender)
                Case 4
                    Dim keyAsc As Short = Asc(e.KeyChar)

                    ' A period (46) is turned into a comma (44); only one comma per cell is let
                    ' through, plus digits and backspace (8).
                    If keyAsc = 46 Then
                        keyAsc = 44
                    End If
                    If keyAsc = 44 And InStr(sender.text, Chr(keyAsc)) = 0 Then
                        e.KeyChar = Chr(keyAsc)
                    ElseIf keyAsc > 47 And keyAsc < 58 Then
                        e.KeyChar = Chr(keyAsc)
                    ElseIf keyAsc = 8 Then
                        e.KeyChar = Chr(keyAsc)
                    Else
                        e.KeyChar = ""
                    End If
                Case 2, 3, 5
                    ' Input, output and drop take digits only through soloNum; the number and RPM
                    ' columns fall through without a filter.
                    e.KeyChar = soloNum(Asc(e.KeyChar))

            End Select
        End If
    End Sub

    Private Sub txtRPMLimit_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtRPMLimit.TextChanged
        ' Writing sender.text raises this event again, and the second pass finds an in-range
        ' value; each accepted change then recalculates the grid.
        If sender.text = "" Then sender.text = 0
        If CInt(sender.text) > 16000 Then sender.text = 16000
        grilla_CellEndEdit(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Saves the gear config, the RPM limit, name, unit and status; a failed save shows a message,
    ''' but the remaining saves still run and the form closes.
    ''' </summary>
    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAceptar.Click
        Dim CHInit_ As valbezaBConfig.CHSystem = New valbezaBConfig.CHSystem
        Dim CHgear As valbezaBConfig.CHSystem_Gear = New valbezaBConfig.CHSystem_Gear
        Dim CHRpmLimt As valbezaBConfig.CHSystem = New valbezaBConfig.CHSystem
        Dim RpmLimt As valbezaBConfig.CHSystem_RPMLimit = New valbezaBConfig.CHSystem_RPMLimit

        ' nombreRechazado is True when CheckNameCH rejected the name, so saving stops only for a non-empty
        ' rejected name.
        If txtNombre.Text <> "" And nombreRechazado = True Then
            Msg("canalexi", True, "", MsgBoxStyle.Information)
            Exit Sub
        End If

        'Canal gear
        taldavo.GetConfigCH(lblId.Text, CHInit_)

        CHgear.ch_in = btnCanales1.Tag
        If txtCalib.Text = "" Then txtCalib.Text = 0
        CHgear.v_tolerance = CType(txtCalib.Text, [Single])
        ' Stores gears + 2 to include the two leading rows, the same offset Load subtracts from
        ' when it sets the combo.
        CHgear.cant_gear = (CInt(cboMarchas.Text) + 2)

        ' Rows 0 and 1 keep only number and calibration value, with input, output and ratio stored
        ' as 0; gear rows copy all five columns.
        For i = 0 To grilla.Rows.Count - 1
            If i > 1 Then
                items_gear(i).number = grilla.Item(0, i).Value
                items_gear(i).value = grilla.Item(1, i).Value
                items_gear(i).vin = grilla.Item(2, i).Value
                items_gear(i).vout = grilla.Item(3, i).Value
                items_gear(i).ratio = grilla.Item(4, i).Value
            Else
                items_gear(i).number = grilla.Item(0, i).Value
                items_gear(i).value = grilla.Item(1, i).Value
                items_gear(i).vin = 0
                items_gear(i).vout = 0
                items_gear(i).ratio = 0
            End If
        Next
        CHgear.gears = items_gear
        ' Only the gear fields set above go into CHInit_; the rest of CHInit_ comes from the
        ' config just read.
        CHInit_.config = CHgear

        'Canal RPM Limit
        taldavo.GetConfigCH("Y01", CHRpmLimt)
        RpmLimt.value = txtRPMLimit.Text
        CHRpmLimt.config = RpmLimt
        If Not taldavo.SetConfigCH("Y01", CHRpmLimt) Then
            Msg("error", True, "No se pudo guardar RPM Limites.", MsgBoxStyle.Information)
        End If

        If Not taldavo.SetNameCH(lblId.Text, txtNombre.Text) Then
            Msg("nombre", True, "", MsgBoxStyle.Information)
        End If

        If Not taldavo.SetUnityCH(lblId.Text, btnUnidad.Tag) Then
            Msg("unidad", True, "", MsgBoxStyle.Information)
        End If

        If Not taldavo.SetConfigCH(lblId.Text, CHInit_) Then
            Msg("config", True, "", MsgBoxStyle.Information)
        End If

        ' A disabled status button means habilitar forced the status off, so the stored status is
        ' left unchanged.
        If btnEstado.Enabled Then
            taldavo.SetStatusCH(lblId.Text, estado)
        End If

        EstadoAct = True
        ' Both flags are read outside this form; Cancel sets EstadoAct to False instead.
        faltaGuardar = True

        Me.Close()
    End Sub

    Private Function Calibracion_Header()

    End Function

    ''' <summary>
    ''' Reads the unit of the chosen input channel into lbluni and into the calibration column
    ''' header.
    ''' </summary>
    Private Function unidad_cambiar()
        Dim str_unidad As String = ""

        If Not btnCanales1.Tag Is Nothing Then

            taldavo.GetCHUnity(btnCanales1.Tag, str_unidad)
            lbluni.Text = str_unidad

            grilla.Columns(1).HeaderText = "Calibración (" & str_unidad & ")"
        End If

        Return Nothing
    End Function

    Private Sub btnObtener_Click(sender As System.Object, e As System.EventArgs) Handles btnObtener.Click

        ' Copies the live value into the calibration cell of the row chosen in grilla_CellClick;
        ' an empty live label leaves the cell unchanged.
        If gear_select <> -1 Then
            If lblValorActual.Text <> "" Then
                grilla.Item(1, gear_select).Value = lblValorActual.Text

            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows the live value of the input channel in lblValorActual, only when a channel is chosen
    ''' and its monitor status sts_mon is set.
    ''' </summary>
    Function mostrar_valor_actual()
        'Muestra valor en tiempo real del canal de entrada
        If Not btnCanales1.Tag Is Nothing Then
            If btnCanales1.Tag <> "" Then
                Dim infoCH As New valbezaBConfig.ChannelInfo
                taldavo.GetInfoCHMonitor(btnCanales1.Tag, infoCH)
                If infoCH.sts_mon Then
                    lblValorActual.Text = infoCH.value
                End If
            End If
        End If
        Return Nothing
    End Function

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click


    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick

    End Sub

    Private Sub grilla_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grilla.CellContentClick

    End Sub
End Class
