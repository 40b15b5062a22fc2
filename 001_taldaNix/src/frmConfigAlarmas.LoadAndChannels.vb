' Edits the alarm settings of one channel: it loads the channel's info and alarm configuration,
' fills a type list and one of two grids, and draws a graph beside or below the grid. Each channel
' button keeps its selected channel in Tag, and an empty Tag means no channel. A single alarm item
' fills the two-row grid and five items fill the ten-row grid, which is the one shown when a
' second (reference) channel is set. Both channel handlers reject picking the same channel twice,
' switch grid and graph mode, then call LocGrafico and Habilitar to redo layout and enabled
' states. Closing can be cancelled, and after closing the window settings are saved.
Imports Taldavo.valbezaBConfig
Imports System.ComponentModel
Partial Public Class frmConfigAlarmas
    Inherits System.Windows.Forms.Form

    Private Sub btnFavori_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        ' The returned value replaces the stored flag, which FormClosed later passes to VectorXML
        ' together with Anclar.
        Favori = CIFavorito(sender, Favori)
    End Sub
    Private Sub btnAnclar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = CIAnclar(sender, Anclar)
    End Sub
    Private Sub btnCanales1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCanales1.Click
        ' The checks below read btnCanales1.Tag as canalEstado leaves it.
        canalEstado(btnCanales1, 0, 15, lblId.Text)
        ' The same channel in both buttons is refused: the second channel is cleared and the save
        ' button state is set with 1, unlike the 0 used at the end of frm_Load.
        If (btnCanales1.Tag <> "" And btnCanal2.Tag <> "" And btnCanales1.Tag = btnCanal2.Tag) Then
            Msg("", 0, texto(4, 1, False), MsgBoxStyle.Information)
            btnCanal2.Tag = ""
            btnCanal2.Text = ""
            frms_btnGuardar(Me, 1)
        ElseIf Not (btnCanales1.Tag <> "" And btnCanal2.Tag <> "") Then
            ' Only the input channel is set, so the single-item grid and graph mode 0 are used,
            ' and the reference channel may now be picked.
            If (btnCanales1.Tag <> "") Then
                btnCanal2.Enabled = 1
                gridAlarmItems.Visible = 0
                gridAlarmItemsUnique.Visible = 1
                chkAlarmCH_Interp.Checked = 0
                chkAlarmCH_Interp.Visible = 0
                CreateGraph(zgcGraph, 0)
                LoadGraphic()
            Else
                ' With no input channel, the reference channel is cleared and disabled as well,
                ' and the graph is emptied.
                btnCanal2.Enabled = 0
                btnCanal2.Text = ""
                btnCanal2.Tag = ""
                gridAlarmItems.Visible = 0
                gridAlarmItemsUnique.Visible = 0
                chkAlarmCH_Interp.Visible = 0
                limpiar_gra()
            End If
            LocGrafico()
            Habilitar()
        End If


    End Sub
    Private Sub frmConfigAlarmas_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Window settings, including the anchor and favourite flags, are written under the form's
        ' Name.
        CambiarXML("", Name.ToString, VectorXML(Me, Anclar, Favori))
    End Sub
    Private Sub frmConfigAlarmas_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is cancelled whenever frm_cerrar returns False for the current frm_Cambio value.
        e.Cancel = Not frm_cerrar(frm_Cambio, Me)
    End Sub
    Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Places and sizes the graph from the channel state: it goes right of the ten-row grid when
    ''' both channels are set, and below the two-row grid otherwise.
    ''' </summary>
    Private Sub LocGrafico()
        zgcGraph.Visible = 0
        ' The graph stretches vertically with the form, but its width is set by hand at the end of
        ' this method.
        zgcGraph.Anchor = AnchorStyles.Top + AnchorStyles.Left + AnchorStyles.Bottom
        cboTipo.Enabled = 1
        If (btnCanales1.Tag <> "" And btnCanal2.Tag <> "") Then
            zgcGraph.Left = gridAlarmItems.Left + gridAlarmItems.Width + 30
            zgcGraph.Top = gridAlarmItems.Top
            zgcGraph.Height = btnAceptar.Top - (gridAlarmItems.Top + 30)
            If (chkGraficar.Checked) Then
                Width = 1187
            Else
                ' With graphing off, the form ends 30 past the grid's right edge, while the graph
                ' starts 10 past it, so the width computed below is (right+30) - (right+10+20) =
                ' 0.
                Width = gridAlarmItems.Left + gridAlarmItems.Width + 30
            End If
            zgcGraph.Left = gridAlarmItems.Left + gridAlarmItems.Width + 10
            chkGraficar.Visible = 1
            If (chkGraficar.Checked) Then
                zgcGraph.Visible = 1
            Else
                zgcGraph.Visible = 0
            End If
        Else
            Width = 800
            zgcGraph.Left = gridAlarmItemsUnique.Left
            zgcGraph.Top = gridAlarmItemsUnique.Top + gridAlarmItemsUnique.Height + 10
            zgcGraph.Height = btnAceptar.Top - (gridAlarmItemsUnique.Height + gridAlarmItemsUnique.Top + 30)
            ' The type list is disabled only when neither channel is set; a lone reference channel
            ' leaves it enabled.
            If (btnCanales1.Tag = "" And btnCanal2.Tag = "") Then cboTipo.Enabled = 0
            chkGraficar.Visible = 0
            zgcGraph.Visible = 1
        End If
        ' Example: with Width 800 and the graph's Left at 12, the graph is 768 wide, leaving a
        ' 20-pixel margin.
        zgcGraph.Width = Width - (zgcGraph.Left + 20)
        zgcGraph.Visible = 1
    End Sub


    Private Sub btnCanal2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCanal2.Click
        canalEstado(btnCanal2, 0, 15, lblId.Text)
        If (btnCanales1.Tag <> "" And btnCanal2.Tag <> "" And btnCanales1.Tag = btnCanal2.Tag) Then
            Msg("", 0, texto(4, 2, False), MsgBoxStyle.Information)
            btnCanal2.Tag = ""
            btnCanal2.Text = ""
            frms_btnGuardar(Me, 1)
        ElseIf btnCanal2.Tag = "" Then
            gridAlarmItems.Visible = 0
            gridAlarmItemsUnique.Visible = 1
            chkAlarmCH_Interp.Visible = 0
            chkAlarmCH_Interp.Checked = 0
            CreateGraph(zgcGraph, 0)
            LoadGraphic()
        Else
            gridAlarmItems.Visible = 1
            gridAlarmItemsUnique.Visible = 0
            chkAlarmCH_Interp.Visible = 1
            chkAlarmCH_Interp.Checked = 0
            CreateGraph(zgcGraph, 1)
            LoadGraphic1()
        End If
        LocGrafico()
        Habilitar()
    End Sub

    Public Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load 'Cargando archivo en la Ventana
        Dim ch_info As New ChannelInfo
        Dim ch_info_2 As New ChannelInfo
        Dim config As New CHAlarm
        Dim interval As Decimal

        frms_load(Me)
        print_grilla = 0

        ' Channel info and alarm configuration are read for the id in lblId, so that label must be
        ' filled before the form loads.
        taldavo.GetInfoCH(lblId.Text, ch_info)
        taldavo.GetConfigCH(lblId.Text, config)
        txtNombre.MaxLength = 14
        txtNomActivacion.MaxLength = 14
        txtNomDesactivacion.MaxLength = 14
        frm_Cambio = 1

        txtNombre.Text = ch_info.name
        uniLst(ch_info.unidad, btnUnidad)
        ' The type list and the reference button are usable only when an input channel exists; the
        ' reference channel itself is loaded separately below.
        If (config.ch_input <> "") Then
            canalLoad(btnCanales1, config.ch_input)
            cboTipo.Enabled = 1
            btnCanal2.Enabled = 1
        Else
            btnCanales1.Text = ""
            btnCanales1.Tag = ""
            cboTipo.Enabled = 0
            btnCanal2.Enabled = 0
        End If
        If (config.ch_ref <> "") Then
            canalLoad(btnCanal2, config.ch_ref)
        Else
            btnCanal2.Text = ""
            btnCanal2.Tag = ""
        End If

        ' Entry 0 means no type, and the next three carry bit values 1, 2 and 4, each labelled
        ' with the name of channel S07, S08 or S09.
        cboTipo.Items.Clear()
        cboTipo.Items.Add(New Cls_lista("Ninguna", 0))
        taldavo.GetInfoCH("S07", ch_info_2)
        cboTipo.Items.Add(New Cls_lista(ch_info_2.name, &H1))
        taldavo.GetInfoCH("S08", ch_info_2)
        cboTipo.Items.Add(New Cls_lista(ch_info_2.name, &H2))
        taldavo.GetInfoCH("S09", ch_info_2)
        cboTipo.Items.Add(New Cls_lista(ch_info_2.name, &H4))

        ' Selects the first entry whose bit is set in config.type; entry 0 has value 0 and never
        ' matches. Example: type &H12 skips &H1 and selects index 2 because &H12 And &H2 is
        ' nonzero.
        For i = 0 To cboTipo.Items.Count - 1
            If (cboTipo.Items(i).Itemdata And config.type) Then
                cboTipo.SelectedIndex = i
                Exit For
            End If
        Next

        If (cboTipo.SelectedIndex = -1) Then
            cboTipo.SelectedIndex = 0
        End If

        chkAlarmCH_Interp.Checked = 0
        chkAlarmCH_Interp.Visible = 0
        gridAlarmItemsUnique.Visible = 0
        gridAlarmItems.Visible = 0
        gridAlarmItemsUnique.Rows.Clear()
        gridAlarmItems.Rows.Clear()

        ' Five items take two rows each (activation, then deactivation), so the multi grid gets 10
        ' rows and the single grid 2.
        gridAlarmItems.Rows.Add(10)
        gridAlarmItemsUnique.Rows.Add(2)
        ClearCHAlarm_Items()

        ' Colors are kept as HTML color strings in the settings; when a value is missing, the
        ' default is written back so later loads find it.
        If XMLvar("Alarmas", "ColorAct", "") = "" Then
            Me.ColorAct = Color.Red
            XMLvar("Alarmas", "ColorAct", Drawing.ColorTranslator.ToHtml(Me.ColorAct))
        Else
            Me.ColorAct = Drawing.ColorTranslator.FromHtml(XMLvar("Alarmas", "ColorAct", ""))
        End If
        btnColorAct.ForeColor = ColorAct
        picAct.BackColor = ColorAct

        If XMLvar("Alarmas", "ColorDes", "") = "" Then
            Me.ColorDes = Color.Green
            XMLvar("Alarmas", "ColorDes", Drawing.ColorTranslator.ToHtml(Me.ColorDes))
        Else
            Me.ColorDes = Drawing.ColorTranslator.FromHtml(XMLvar("Alarmas", "ColorDes", ""))
        End If
        btnColorDes.ForeColor = ColorDes
        picDes.BackColor = ColorDes

        Dim graficar As String = XMLvar("Alarmas", "Graficar", "")
        ' An empty setting means unchecked; CBool throws if the stored text is not convertible to
        ' Boolean.
        chkGraficar.Checked = (graficar <> "" AndAlso CBool(graficar))
        ' ta gets two elements, index 0 for the activation row and index 1 for the deactivation
        ' row of the single item.
        ReDim ta(1)
        print_grilla = 0

        If (config.nitems = 1) Then
            If (config.items(0).mode And CHAlarm_Mode.CHALARM_MODE_ACT) Then
                gridAlarmItemsUnique.Columns(0).Width = gridAlarmItemsUnique.Size.Width * 0.12
                gridAlarmItemsUnique.Columns(1).Width = gridAlarmItemsUnique.Size.Width * 0.12
                gridAlarmItemsUnique.Columns(2).Width = gridAlarmItemsUnique.Size.Width * 0.25
                gridAlarmItemsUnique.Columns(3).Width = gridAlarmItemsUnique.Size.Width * 0.5
                gridAlarmItemsUnique(0, 0).Value = "Activar"
                gridAlarmItemsUnique(0, 0).Style.ForeColor = ColorAct
                ta(0).estado = 1
            Else
                gridAlarmItemsUnique(0, 0).Value = "No Activar"
                gridAlarmItemsUnique(0, 0).Style.ForeColor = ColorAct
            End If
            ' Mode bit 16 selects ">" for the activation comparison, and bit 32 does the same for
            ' deactivation below.
            If config.items(0).mode And 16 Then
                gridAlarmItemsUnique(1, 0).Value = ">"
                ta(0).operador = 1
            Else
                gridAlarmItemsUnique(1, 0).Value = "<"
            End If

            gridAlarmItemsUnique(2, 0).Value = config.items(0).vcomp_act
            ta(0).valor = config.items(0).vcomp_act
            ' Times are stored in milliseconds and shown in seconds, so 2500 is displayed as 2.5.
            interval = config.items(0).tcomp_act / 1000
            gridAlarmItemsUnique(3, 0).Value = interval
            If (config.items(0).mode And CHAlarm_Mode.CHALARM_MODE_DEACT) Then
                gridAlarmItemsUnique(0, 1).Value = "Desactivar"
                gridAlarmItemsUnique(0, 1).Style.ForeColor = ColorDes
                ta(1).estado = 1
            Else
                gridAlarmItemsUnique(0, 1).Value = "No Desactivar"
                gridAlarmItemsUnique(0, 1).Style.ForeColor = ColorDes
            End If

            If (config.items(0).mode And 32) Then
                gridAlarmItemsUnique(1, 1).Value = ">"
                ta(1).operador = 1
            Else
                gridAlarmItemsUnique(1, 1).Value = "<"
            End If

            gridAlarmItemsUnique(2, 1).Value = config.items(0).vcomp_deact
            ta(1).valor = config.items(0).vcomp_deact
            interval = config.items(0).tcomp_deact / 1000
            gridAlarmItemsUnique(3, 1).Value = interval
            gridAlarmItemsUnique.Visible = 1
            CreateGraph(zgcGraph, 0)
            print_grilla = 1
            LoadGraphic()
        ElseIf config.nitems = 5 Then
            Dim k, j As Integer
            j = 0
            k = 0
            Do Until k > 9
                ' Bit &H10 of config.type sets the operator in column 0, and only the activation
                ' row of each pair gets it.
                If (config.type And &H10) Then
                    gridAlarmItems(0, k).Value = ">"
                Else
                    gridAlarmItems(0, k).Value = "<"
                End If

                gridAlarmItems(1, k).Value = config.items(j).vref

                If (config.items(j).mode And CHAlarm_Mode.CHALARM_MODE_ACT) Then
                    gridAlarmItems(2, k).Value = "Activar"
                    gridAlarmItems(2, k).Style.ForeColor = ColorAct
                Else
                    gridAlarmItems(2, k).Value = "No Activar"
                    gridAlarmItems(2, k).Style.ForeColor = ColorAct
                End If

                If (config.items(j).mode And 16) Then
                    gridAlarmItems(3, k).Value = ">"
                Else
                    gridAlarmItems(3, k).Value = "<"
                End If

                gridAlarmItems(4, k).Value = config.items(j).vcomp_act
                interval = config.items(j).tcomp_act / 1000
                gridAlarmItems(5, k).Value = interval

                If (config.items(j).mode And CHAlarm_Mode.CHALARM_MODE_DEACT) Then
                    gridAlarmItems(2, k + 1).Value = "Desactivar"
                    gridAlarmItems(2, k + 1).Style.ForeColor = ColorDes
                Else
                    gridAlarmItems(2, k + 1).Value = "No Desactivar"
                    gridAlarmItems(2, k + 1).Style.ForeColor = ColorDes
                End If

                If (config.items(j).mode And 32) Then
                    gridAlarmItems(3, k + 1).Value = ">"
                Else
                    gridAlarmItems(3, k + 1).Value = "<"
                End If

                gridAlarmItems(4, k + 1).Value = config.items(j).vcomp_deact
                interval = config.items(j).tcomp_deact / 1000
                gridAlarmItems(5, k + 1).Value = interval
                k = k + 1

                j = j + 1
                k = k + 1
            Loop
            chkAlarmCH_Interp.Checked = config.type

            ' The checkbox follows the CH_ALARM_INTERP flag, replacing the value set on the line
            ' before.
            If (config.type And CHAlarm_Type.CH_ALARM_INTERP) Then
                chkAlarmCH_Interp.Checked = 1
            Else
                chkAlarmCH_Interp.Checked = 0
            End If
            CreateGraph(zgcGraph, 1)
            chkAlarmCH_Interp.Visible = 1
            gridAlarmItems.Visible = 1
            print_grilla = 1
            LoadGraphic1()
        Else
            ' Any other item count leaves both grids hidden and the graph cleared.
            limpiar_gra()
        End If
        ' The channel's status, as returned by btnEstado, is kept in both estado and autoHab.
        estado = ConfigInternas.btnEstado(btnEstado, ch_info.status, 0)
        autoHab = estado
        ' Grid loading follows the reference channel: the single grid when none is set, the
        ' ten-row grid otherwise.
        If (btnCanal2.Tag = "") Then
            loadGrillas(gridAlarmItemsUnique)
        Else
            If (btnCanal2.Tag = "") Then CreateGraph(zgcGraph, 0)
            loadGrillas(gridAlarmItems)
        End If

        print_grilla = 1
        LocGrafico()

        lblIdAct.Text = ""
        lblIdDes.Text = ""
        txtNomActivacion.Text = ""
        txtNomDesactivacion.Text = ""

        ' Argument 2 looks up the channel linked for activation and 1 the one for deactivation;
        ' each id goes to a label and its name to the matching text box.
        lblIdAct.Text = taldavo.GetChDiagToAlarm(lblId.Text, 2, True)
        taldavo.GetCHName(lblIdAct.Text, txtNomActivacion.Text)

        lblIdDes.Text = taldavo.GetChDiagToAlarm(lblId.Text, 1, True)
        taldavo.GetCHName(lblIdDes.Text, txtNomDesactivacion.Text)

        ' The save button state is set with 0 only after all the values have been filled in during
        ' loading.
        Habilitar()
        frms_btnGuardar(Me, 0)
    End Sub
    ''' <summary>
    ''' Empties all ten point lists and seeds the first two with a single (0,0) point; AxisChange
    ''' then recomputes the axis ranges before the control and form are repainted.
    ''' </summary>
    Private Sub limpiar_gra()
        point_list_1.Clear()
        point_list_2.Clear()
        point_list_3.Clear()
        point_list_4.Clear()
        point_list_5.Clear()
        point_list_6.Clear()
        point_list_7.Clear()
        point_list_8.Clear()
        point_list_9.Clear()
        point_list_10.Clear()

        point_list_1.Add(0, 0)
        point_list_2.Add(0, 0)
        zgcGraph.AxisChange()
        zgcGraph.Refresh()
        Me.Refresh()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' Saving is started with Nothing as its argument.
        Guardar(Nothing)
    End Sub
End Class
