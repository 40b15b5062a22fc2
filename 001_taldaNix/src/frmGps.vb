' Edits two device channels, an RS232 channel with a baud-rate choice and a special channel with
' two reference values and a packed radius and heading, and lets the user pick the lap-detection
' point and radius on a ZedGraph plot of a track. LoadCh reads both channels through taldavo into
' the controls, and Guardar writes the controls back. The habili flag, flipped by btnHabilitar,
' switches between a grey read-only view and edit mode, and almost every input handler checks it
' first. In point mode the mouse handlers move the origin marker, then size a ring around it, and
' fill the text boxes Guardar saves. Each edit calls ConfigInternas.frms_btnGuardar with True, and
' saving or reloading calls it with False.
Imports System.Drawing.Drawing2D
Imports ZedGraph
Imports Taldavo

Public Class frmGps
    ''' <summary>
    ''' Docking and favourite flags. They are toggled by their buttons and saved with the form's
    ''' layout in FormClosed.
    ''' </summary>
    Public Anclar, Favori As Boolean

    Public Sub New()
        InitializeComponent()
        ' zgcGraph_MouseMove has no Handles clause, so it is attached here once, when the form is
        ' built.
        AddHandler zgcGraph.MouseMove, AddressOf zgcGraph_MouseMove
    End Sub

    Private Sub frmControl_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ConfigInternas.CambiarXML("", Me.Name.ToString, ConfigInternas.VectorXML(Me, Anclar, Favori))
    End Sub

    Private Sub btnFavori_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFavori.Click
        Favori = ConfigInternas.CIFavorito(sender, Favori)
    End Sub

    Private Sub btnAnclar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAnclar.Click
        Anclar = ConfigInternas.CIAnclar(sender, Anclar)
    End Sub

#Region "Variables"

#Region "Publicas"
    Public frm_cambio As Boolean 'Varible que controla el cambio de los botones de guardar cuando sale el cuadro de dialogo
#End Region

#Region "Privadas"
    ''' <summary>
    ''' Each two-element array is indexed by channel: 0 is canalNom(0), the RS232 channel, and 1 is
    ''' canalNom(1), the special channel.
    ''' </summary>
    Private nombreRechazado(1) As Boolean
    Private estado(1) As Boolean, autoHab(1) As Boolean
    Private canalNom(1) As String
    ''' <summary>
    ''' Declared As Object, so Clear, Add, Count and item are late-bound calls on the PointPairList.
    ''' </summary>
    Private point_list_1 As Object = New PointPairList
    Private point_origin As Object = New PointPairList
    Private point_radio As Object = New PointPairList
    ''' <summary>
    ''' Screen pixel position of the origin, captured in MouseMove so the ring radius can be
    ''' measured in pixels rather than graph units.
    ''' </summary>
    Dim pointf_orig As PointF
    ''' <summary>
    ''' Ring curve drawn at the origin point. SetRadiusGraph changes its symbol size.
    ''' </summary>
    Dim circle As ZedGraph.LineItem
#End Region

#End Region

#Region "Form"
    Private Sub frmGps_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The close is cancelled when frm_cerrar returns False for the current change flag.
        e.Cancel = Not ConfigInternas.frm_cerrar(Me.frm_cambio, Me)
    End Sub

    ''' <summary>
    ''' Edit-mode flag. When False, the key, click and mouse handlers return early and habi greys
    ''' the form.
    ''' </summary>
    Private habili As Boolean
    Public Mapa As Taldavo.valbezaBAdq.gpsData
    Public Sub frmGps_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ConfigInternas.frms_load(Me)

        Dim i As Integer
        CboVelocidad.Items.Clear()
        ' Each baud rate is added with three leading spaces. typeCom trims item text before
        ' comparing.
        For i = 0 To valbezaBConfig.RS232_BPS.Length - 1
            CboVelocidad.Items.Add("   " & valbezaBConfig.RS232_BPS(i).ToString)
        Next

        txtNombre0.MaxLength = 14
        txtNombre1.MaxLength = txtNombre0.MaxLength

        canalNom(0) = "R00"
        canalNom(1) = "S01"

        ' habili is still False while LoadCh fills the boxes, so the name TextChanged handlers
        ' skip CheckNameCH. botones(1) below calls LoadCh a second time.
        LoadCh()
        habili = False
        habi()
        botones(1)

        ' CreateGraph must run here, before habili can become True, because the mouse handlers use
        ' myPane and the curve lists it sets up.
        CreateGraph(zgcGraph)
        cboZoomPor.SelectedIndex = 4
        p_z(True)

        ' Filling the boxes fires TextChanged handlers and habilitar, which call frms_btnGuardar
        ' with True. This call resets the form to unchanged after loading.
        ConfigInternas.frms_btnGuardar(Me, False)
    End Sub

    Private Function habi()
        ' Colours the form by mode and returns the same flag: default colours in edit mode,
        ' ControlDark when read-only.
        If habili Then
            gbx0.BackColor = DefaultBackColor
            gbx1.BackColor = DefaultBackColor
            Me.BackColor = DefaultBackColor
        Else
            gbx0.BackColor = SystemColors.ControlDark
            gbx1.BackColor = SystemColors.ControlDark
            Me.BackColor = SystemColors.ControlDark
        End If

        Return habili
    End Function

    Private Sub typeCom(ByVal combo As ComboBox, ByVal id As String)
        Dim i As Integer
        ' Selects the first item whose trimmed text equals id. If nothing matches, the current
        ' selection is left unchanged.
        For i = 0 To combo.Items.Count - 1
            If Trim(combo.Items.Item(i).ToString) = id Then
                combo.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

    Private Sub LoadCh()
        Limpiar(1)

        Dim chInfo As Taldavo.valbezaBConfig.ChannelInfo : chInfo = New Taldavo.valbezaBConfig.ChannelInfo

        '1.a Canales Gps
        Dim ChRS232 As valbezaBConfig.CHRS232 : ChRS232 = New valbezaBConfig.CHRS232
        taldavo.GetInfoCH(canalNom(0), chInfo)
        taldavo.GetConfigCH(canalNom(0), ChRS232)
        With ChRS232
            Dim config As valbezaBConfig.CHRS232_Master = .config

            txtNombre0.Text = chInfo.name
            ' A stored name is not checked while the form is read-only, so an earlier rejection is cleared.
            nombreRechazado(0) = False

            Dim i As Integer

            ' No Exit For here, so if several items match, the last matching index is selected.
            For i = 0 To CboVelocidad.Items.Count - 1
                If CboVelocidad.Items(i) = config.velocidad Then
                    CboVelocidad.SelectedIndex = i
                End If
            Next

            ' estado holds the status being edited, and autoHab holds the status the user last
            ' chose. habilitar uses autoHab to restore the status after a rejected name is
            ' corrected.
            estado(0) = ConfigInternas.btnEstado(btnEstado0, chInfo.status, False)
            autoHab(0) = estado(0)
            habilitar(0)
        End With

        '2.a Canales Gps
        Dim CH As Taldavo.valbezaBConfig.CHSpecial : CH = New Taldavo.valbezaBConfig.CHSpecial
        taldavo.GetInfoCH(canalNom(1), chInfo)
        taldavo.GetConfigCH(canalNom(1), CH)
        With CH
            txtNombre1.Text = chInfo.name
            nombreRechazado(1) = False
            modUnidad.uniLst(chInfo.unidad, btnUnidad1)
            txtCom0.Text = CH.value_ref1
            txtCom1.Text = CH.value_ref2

            ' value_ref3 packs radius and heading as radius * 1000 + heading. For 12090,
            ' CInt(12.09) gives 12 metres, shown as "12.00", and 12090 - 12000 leaves a heading of
            ' 90, shown as "90.0".
            Dim RadioMetro As Integer = CInt(CH.value_ref3 / 1000.0)
            txtCom2.Text = RadioMetro.ToString("F2")
            txtOrient.Text = (CH.value_ref3 - (RadioMetro * 1000)).ToString("F1")

            ConfigInternas.canalLoad(btnCanalRef1, CH.ch_ref1)
            ConfigInternas.canalLoad(btnCanalRef2, CH.ch_ref2)

            Convertion.MeterToDegreeDegree(Convertion.DegreeDegreeToMeter(0.0003))
        End With

        Dim ch_Tipo As Taldavo.valbezaBConfig.CHSpecial : ch_Tipo = New Taldavo.valbezaBConfig.CHSpecial
        taldavo.GetConfigCH("S03", ch_Tipo)
        ConfigInternas.canalLoad(btnCanalVel, ch_Tipo.ch_ref1)
        ' chInfo still holds the info for canalNom(1), because the "S03" call above fills only
        ' ch_Tipo.
        estado(1) = ConfigInternas.btnEstado(btnEstado1, chInfo.status, False)
        autoHab(1) = estado(1)
        habilitar(1)
    End Sub
    Public Function Limpiar(ByVal Tipo As Integer) As Object
        ' Clears the names, the unit and the three numeric fields. txtOrient and the baud-rate
        ' combo are left as they were.
        txtNombre0.Text = ""
        txtNombre1.Text = ""
        btnUnidad1.Text = "" : btnUnidad1.Tag = ""
        txtCom0.Text = "0"
        txtCom1.Text = "0"
        txtCom2.Text = "0"

        Return True
    End Function

    Private Sub btnHabilitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHabilitar.Click


        ' Leaving edit mode with unsaved changes offers to save. Either way, botones(1) then
        ' reloads from the device, which discards any unsaved edits.
        If habili Then
            If Me.frm_cambio Then
                If MessageBox.Show(ConfigInternas.texto(13, 2, False), ConfigInternas.texto(0, 7, False), MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                    btnGuardar_Click(Nothing, Nothing)
                Else
                    ConfigInternas.frms_btnGuardar(Me, False)
                End If
            End If
            habili = False
            botones(1)
        Else

            ' Entering edit mode reloads first and sets habili afterwards, so the reload does not
            ' run name checks.
            LoadCh()
            botones(2)
            habili = True
        End If
        habi()

    End Sub

    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Guardar(False)
    End Sub
    Public Function Guardar(ByVal click_ As Boolean) As Boolean
        ' Saves only when gbx0 is enabled and returns False otherwise. Validation failures return
        ' True, the same as a completed save.
        If gbx0.Enabled Then
            ' The three reference-channel buttons keep their channel id in Tag. An empty Tag means
            ' no channel is chosen, and the save stops before anything is written.
            If btnCanalRef1.Tag = "" Or btnCanalRef2.Tag = "" Or btnCanalVel.Tag = "" Then
                ConfigInternas.Msg("", True, ConfigInternas.texto(13, 3, False), MsgBoxStyle.Critical)
                Return True
            End If

            ' nombreRechazado(i) True means CheckNameCH rejected the name, so nothing is saved. Name 0 is
            ' written before name 1 is checked, so a rejected name 1 still leaves name 0 saved.
            If nombreRechazado(0) Then
                ConfigInternas.Msg("canalexi", True, "", MsgBoxStyle.Information)
                txtNombre0.Focus()
                Return True
            Else
                ' A failed write only shows a message, and the save continues with the next item.
                If Not taldavo.SetNameCH(canalNom(0), txtNombre0.Text) Then
                    ConfigInternas.Msg("nombre", True, " Id: " & canalNom(0), MsgBoxStyle.Information)
                End If
            
                If nombreRechazado(1) Then
                    ConfigInternas.Msg("canalexi", True, "", MsgBoxStyle.Information)
                    txtNombre1.Focus()
                    Return True
                Else
                    If Not taldavo.SetNameCH(canalNom(1), txtNombre1.Text) Then
                        ConfigInternas.Msg("nombre", True, " Id: " & canalNom(1), MsgBoxStyle.Information)
                    End If

                    If Not taldavo.SetUnityCH(canalNom(1), btnUnidad1.Tag) Then
                        ConfigInternas.Msg("unidad", True, " Id: " & canalNom(1), MsgBoxStyle.Information)
                    End If

                    If Not taldavo.SetReferenceCH_Gps(btnCanalRef1.Tag, btnCanalRef2.Tag, btnCanalVel.Tag) Then
                        ConfigInternas.Msg("", True, ConfigInternas.texto(13, 4, False), MsgBoxStyle.Information)
                    End If

                    Dim ChRS232 As Taldavo.valbezaBConfig.CHRS232 : ChRS232 = New Taldavo.valbezaBConfig.CHRS232
                    taldavo.GetConfigCH(canalNom(0), ChRS232)
                    With ChRS232
                        Dim config As valbezaBConfig.CHRS232_Master : config = .config
                        config.velocidad = CboVelocidad.Text
                        .ch_id = canalNom(0)
                        .config = config

                        If Not taldavo.SetConfigCH(canalNom(0), ChRS232) Then
                            ConfigInternas.Msg("config", True, " Id: " & canalNom(0), MsgBoxStyle.Information)
                        End If
                        ' These status writes run whenever btnEstado0 is enabled, whatever the
                        ' value of estado(0).
                        If btnEstado0.Enabled Then
                            If Not taldavo.SetStatusCH(canalNom(0), estado(0)) Then
                                ConfigInternas.Msg("estado", True, " Id: " & canalNom(0), MsgBoxStyle.Information)
                            End If
                        End If
                        If btnEstado0.Enabled Then
                            'Si es un conjunto de canales del gps
                            taldavo.SetStatusCH("S03", True)
                            taldavo.SetStatusCH("S04", True)
                            taldavo.SetNameCH("S13", "Valbeza LapDist")
                            taldavo.SetUnityCH("S13", "m")
                            taldavo.SetStatusCH("S13", True)
                            taldavo.SetNameCH("S14", "Valbeza LapSpeed")
                            taldavo.SetUnityCH("S14", "km/h")
                            taldavo.SetStatusCH("S14", True)
                            taldavo.SetStatusCH("S05", True)
                            taldavo.SetStatusCH("S06", True)
                            taldavo.SetStatusCH("R01", True)
                            taldavo.SetStatusCH("R02", True)
                            taldavo.SetStatusCH("R03", True)
                            taldavo.SetStatusCH("R05", True)
                            taldavo.SetStatusCH("R08", True)

                            taldavo.SetStatusCH("R04", True)
                            taldavo.SetStatusCH("R06", True)
                            taldavo.SetStatusCH("R07", True)

                        End If

                    End With

                    Dim CH As Taldavo.valbezaBConfig.CHSpecial : CH = New Taldavo.valbezaBConfig.CHSpecial
                    taldavo.GetConfigCH(canalNom(1), CH)
                    With CH

                        .ch_id = canalNom(1)

                        ' Empty fields, and fields holding only a minus sign, are written back as 0
                        ' first. Convert.ToSingle throws on either.
                        If txtCom0.Text = "" Or txtCom0.Text = "-" Then txtCom0.Text = 0
                        If txtCom1.Text = "" Or txtCom1.Text = "-" Then txtCom1.Text = 0
                        If txtCom2.Text = "" Or txtCom2.Text = "-" Then txtCom2.Text = 0
                        If txtOrient.Text = "" Or txtOrient.Text = "-" Then txtOrient.Text = 0

                        .value_ref1 = txtCom0.Text
                        .value_ref2 = txtCom1.Text
                        ' This is the save side of the radius and heading packing. "12" and "90"
                        ' give 12 * 1000 + 90 = 12090. LoadCh splits the value again the same way,
                        ' so the radius is packed in whole metres: "12,57" is kept as 12.
                        .value_ref3 = Int(Convert.ToSingle(txtCom2.Text))

                        .value_ref3 = .value_ref3 * 1000

                        .value_ref3 = .value_ref3 + Convert.ToSingle(txtOrient.Text)

                        If Not taldavo.SetConfigCH(canalNom(1), CH) Then
                            ConfigInternas.Msg("config", True, " Id: " & canalNom(1), MsgBoxStyle.Information)
                        End If
                        If btnEstado1.Enabled Then
                            If Not taldavo.SetStatusCH(canalNom(1), estado(1)) Then
                                ConfigInternas.Msg("estado", True, " Id: " & canalNom(1), MsgBoxStyle.Information)
                            End If
                        End If

                        ' Reads channel "S03" and then writes it back with the fixed comparison
                        ' operators and reference values set below.
                        Dim ch_Tipo As Taldavo.valbezaBConfig.CHSpecial : ch_Tipo = CH
                        taldavo.GetConfigCH("S03", ch_Tipo)
                        With ch_Tipo
                            .type_cmp1 = ">"
                            .value_ref1 = 5
                            .type_cmp2 = ">"
                            .value_ref2 = 3
                            taldavo.SetConfigCH("S03", ch_Tipo)
                        End With
                    End With

                    ' Marks that the device configuration has unsaved changes elsewhere in the
                    ' program, then resets this form's save buttons.
                    General.faltaGuardar = True
                    ConfigInternas.frms_btnGuardar(Me, False)
                    Return True
                End If
            End If
        End If
        Return False
    End Function

#End Region
#Region "KeyPress"
    Private Sub txtCom1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCom0.KeyPress, txtCom1.KeyPress, txtCom2.KeyPress, txtOrient.KeyPress

        ' While read-only, the key is replaced with ChrW(0) and discarded. Otherwise soloNumDecNeg
        ' filters it to what a signed decimal allows.
        If Not habili Then e.KeyChar = ChrW(0) : Exit Sub
        e.KeyChar = ConfigInternas.soloNumDecNeg(Asc(e.KeyChar), sender)

        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub

    Private Sub txtNombre0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles txtNombre1.KeyDown, txtNombre0.KeyDown, txtCom0.KeyDown, txtCom1.KeyDown, txtCom2.KeyDown, txtOrient.KeyDown
        ' Marks key events as handled while the form is read-only.
        If Not habili Then e.Handled = True : Exit Sub
    End Sub
    Private Sub txtNombre0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNombre1.KeyPress, txtNombre0.KeyPress
        If Not habili Then e.KeyChar = ChrW(0) : Exit Sub
        e.KeyChar = ConfigInternas.soloLetrasNum(Asc(e.KeyChar))
    End Sub

    Private Sub txtNombre0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre0.TextChanged
        If habili Then
            ConfigInternas.frms_btnGuardar(Me, True)
            ' Each edited name is checked as it changes. A rejected name turns red, sets
            ' nombreRechazado, and habilitar then forces that channel's status off.
            If taldavo.CheckNameCH(canalNom(0), txtNombre0.Text) Then
                txtNombre0.ForeColor = Color.Black : nombreRechazado(0) = False
            Else
                txtNombre0.ForeColor = Color.Red : nombreRechazado(0) = True
            End If
            habilitar(0)
        End If
    End Sub

    Private Sub txtNombre1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre1.TextChanged
        If habili Then
            ConfigInternas.frms_btnGuardar(Me, True)
            If taldavo.CheckNameCH(canalNom(1), txtNombre1.Text) Then
                txtNombre1.ForeColor = Color.Black : nombreRechazado(1) = False
            Else
                txtNombre1.ForeColor = Color.Red : nombreRechazado(1) = True
            End If
            habilitar(1)
        End If
    End Sub

    Public Function habilitar(ByVal tipo As Integer)
        ' Keeps the status button in line with the name check. A rejected name forces the status
        ' off. A valid one restores it if autoHab is set, or only re-enables the button. Example:
        ' status on, a rejected name turns it off, and correcting the name turns it back on
        ' because autoHab(0) stayed True.
        ConfigInternas.frms_btnGuardar(Me, True)
        Select Case tipo
            Case 0
                If nombreRechazado(tipo) Then
                    estado(tipo) = ConfigInternas.btnEstado(btnEstado0, False, False)
                    Return False
                Else
                    If autoHab(0) Then
                        estado(0) = ConfigInternas.btnEstado(btnEstado0, True, False)
                    Else
                        btnEstado0.Enabled = True
                    End If
                    Return True
                End If

            Case 1
                If nombreRechazado(tipo) Then
                    estado(tipo) = ConfigInternas.btnEstado(btnEstado1, False, False)
                    Return False
                Else
                    If autoHab(1) Then
                        estado(1) = ConfigInternas.btnEstado(btnEstado1, True, False)
                    Else
                        btnEstado1.Enabled = True
                    End If
                    Return True
                End If
        End Select

        Return True
    End Function

    Private Sub btnUnidad1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnidad1.Click
        If habili Then modUnidad.UnidadEstado(btnUnidad1) : ConfigInternas.frms_btnGuardar(Me, True)
    End Sub
    Private Sub btnEstado0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEstado0.Click
        ' Toggles the status and records it in autoHab, so habilitar restores the user's choice
        ' later.
        If habili Then estado(0) = ConfigInternas.btnEstado(btnEstado0, estado(0), True) : autoHab(0) = estado(0) : ConfigInternas.frms_btnGuardar(Me, True)
    End Sub
    Private Sub btnEstado1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEstado1.Click
        If habili Then estado(1) = ConfigInternas.btnEstado(btnEstado1, estado(1), True) : autoHab(1) = estado(1) : ConfigInternas.frms_btnGuardar(Me, True)
    End Sub
    ''' <summary>
    ''' Case 1 is read-only: Editar caption, btnObtener disabled and a reload from the device. Case
    ''' 2 is edit mode: Cancelar caption and btnObtener enabled.
    ''' </summary>
    Private Sub botones(ByVal tipo As Integer)
        Select Case tipo
            Case 1
                btnHabilitar.Image = My.Resources.open : btnHabilitar.Text = "&Editar"
                btnObtener.Enabled = False
                LoadCh()
            Case 2
                btnHabilitar.Image = My.Resources.lock : btnHabilitar.Text = "&Cancelar"
                btnObtener.Enabled = True
        End Select
    End Sub
#End Region

#Region "Graph y Graficas"
    Dim myPane As GraphPane
    Private Sub CreateGraph(ByVal zgc As ZedGraph.ZedGraphControl)
        myPane = zgc.GraphPane
        myPane.Title.Text = ""

        'Tamaño Pagina
        myPane.XAxis.Title.FontSpec.Size = 1
        ' Axis titles get size 1, and zero grace with auto min and max makes each scale fit the
        ' plotted data exactly.
        myPane.YAxis.Title.FontSpec.Size = 1
        myPane.XAxis.Scale.FontSpec.Size = 12
        myPane.YAxis.Scale.FontSpec.Size = 12

        myPane.XAxis.Scale.MaxGrace = 0
        myPane.XAxis.Scale.MinGrace = 0
        myPane.YAxis.Scale.MaxGrace = 0
        myPane.YAxis.Scale.MinGrace = 0

        myPane.XAxis.Scale.MaxAuto = True
        myPane.XAxis.Scale.MinAuto = True
        myPane.YAxis.Scale.MaxAuto = True
        myPane.YAxis.Scale.MinAuto = True

        myPane.XAxis.MajorGrid.IsVisible = True
        myPane.YAxis.MajorGrid.IsVisible = True

        ' Removes old curves and points and resets the pick state, so a recreated graph starts a
        ' new origin pick.
        myPane.CurveList.Clear()
        point_list_1.Clear()
        point_origin.Clear()
        point_radio.Clear()
        set_heading = SET_HEADING_NONE

        Dim curve As LineItem

        curve = myPane.AddCurve("Circuito", point_list_1, Color.Black, SymbolType.Default)
        curve.Label.IsVisible = True
        curve.Line.Width = 1
        curve.Line.Color = Color.Black

        curve = myPane.AddCurve("Detección Vuelta", point_origin, Color.Red, SymbolType.Circle)
        curve.Symbol.Fill = New Fill(Color.Red)
        curve.Symbol.Fill.Type = FillType.Solid
        curve.Symbol.Size = 10
        curve.Label.IsVisible = True
        curve.Line.Width = 2
        curve.Line.Color = Color.Red

        ' The ring uses the same point_origin list as the marker curve, so it is always drawn
        ' centred on the origin marker.
        circle = myPane.AddCurve("Radio", point_origin, Color.Red, SymbolType.Circle)
        circle.Symbol.Size = 20
        circle.Line.Width = 2
        circle.Symbol.Fill = New Fill(Color.Transparent)
        circle.Label.IsVisible = False

        myPane.Chart.Fill = New Fill(Color.White, Color.White, 0.0F)
        myPane.Fill = New Fill(Color.White, Color.White, 0.0F)

        zgc.AxisChange()
        zgc.Refresh()
    End Sub

    Public Sub LoadGraphic()
        point_list_1.Clear()
        point_origin.Clear()
        point_radio.Clear()

        Dim i As Integer
        ' Points go in as (longitude, latitude), so X is longitude and Y is latitude.
        ' longitude.values must be at least as long as latitude.values. A point is skipped when
        ' either coordinate is exactly 0.
        For i = 0 To Mapa.latitude.values.Length - 1
            ' Add a point
            If Mapa.longitude.values(i) <> 0 AndAlso Mapa.latitude.values(i) <> 0 Then point_list_1.add(Mapa.longitude.values(i), Mapa.latitude.values(i))
        Next
        zgcGraph.AxisChange()
        zgcGraph.Refresh()
        Me.Refresh()
    End Sub

    Private Sub btnObtener_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnObtener.Click
        If habili Then
            ofdAbrir.Filter = "Config TalraRia (*.pla)|*.pla"
            ofdAbrir.RestoreDirectory = True

            ' Any result other than Cancel clears the graph and passes the chosen file path to
            ' ConfigStatus.lst_cmd_new.
            If ofdAbrir.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                CreateGraph(zgcGraph)
                ConfigStatus.lst_cmd_new(13, 24, ofdAbrir.FileName)
            End If
        End If

    End Sub
#End Region

    Private Sub tsbActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbActualizar.Click
        ConfigInternas.frms_btnGuardar(Me, False)
        ' Reruns the whole Load: it refills the baud rates, reloads both channels, recreates the
        ' graph and returns to read-only.
        frmGps_Load(Nothing, Nothing)
    End Sub

#Region "ModoAvanzado"
    Private Sub btnCanalRef1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanalRef1.Click
        If habili Then
            ' All three channel buttons pass the same arguments to canalEstado and differ only in
            ' the button whose Tag receives the choice.
            ConfigInternas.canalEstado(btnCanalRef1, False, 17, "") : ConfigInternas.frms_btnGuardar(Me, True)
        End If

    End Sub
    Private Sub btnCanalVel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanalVel.Click
        If habili Then
            ConfigInternas.canalEstado(btnCanalVel, False, 17, "") : ConfigInternas.frms_btnGuardar(Me, True)
        End If

    End Sub
    Private Sub btnCanalRef2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanalRef2.Click
        If habili Then
            ConfigInternas.canalEstado(btnCanalRef2, False, 17, "") : ConfigInternas.frms_btnGuardar(Me, True)
        End If

    End Sub

    Private Sub btnObtener1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnObtener1.Click
        If habili Then
            Dim chInfo As Taldavo.valbezaBConfig.ChannelInfo : chInfo = New Taldavo.valbezaBConfig.ChannelInfo

            ' Copies the current monitored values of the two reference channels into the two
            ' reference fields.
            taldavo.GetInfoCHMonitor(btnCanalRef1.Tag, chInfo)
            txtCom0.Text = chInfo.value

            taldavo.GetInfoCHMonitor(btnCanalRef2.Tag, chInfo)
            txtCom1.Text = chInfo.value

            ConfigInternas.frms_btnGuardar(Me, True)
        End If
    End Sub
#End Region

#Region "Zoom"
    ''' <summary>
    ''' Pick state used by the mouse handlers: NONE while the origin follows the cursor, ORIGIN once
    ''' it is fixed and the radius follows the cursor, END once both are fixed.
    ''' </summary>
    Private set_heading As Integer
    Private punto_zoom As Boolean = True

    Private Const SET_HEADING_NONE As Integer = 0
    Private Const SET_HEADING_ORIGIN As Integer = 1
    Private Const SET_HEADING_END As Integer = 2

    Private Sub zgcGraph_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles zgcGraph.MouseClick
        If Not habili Then Exit Sub
        If Not punto_zoom Then Exit Sub

        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' A left click in NONE fixes the origin and writes its latitude (Y) to txtCom0 and its
            ' longitude (X) to txtCom1. In ORIGIN it computes the radius and heading. In END it
            ' starts the pick over.
            If set_heading = SET_HEADING_NONE Then
                If point_origin.Count = 1 Then
                    set_heading = SET_HEADING_ORIGIN
                    txtCom0.Text = point_origin.item(0).Y.ToString
                    txtCom1.Text = point_origin.item(0).X.ToString
                    txtCom0.Refresh()
                    txtCom1.Refresh()
                End If
            ElseIf set_heading = SET_HEADING_ORIGIN Then
                SetRadio(CDbl(point_origin.item(0).X), CDbl(point_origin.item(0).Y), CDbl(point_radio.item(0).X), CDbl(point_radio.item(0).Y))
                set_heading = SET_HEADING_END
            Else
                set_heading = SET_HEADING_NONE
            End If
        End If
    End Sub

    ''' <summary>
    ''' In point mode the cursor places the pick: before the origin click it moves the lap
    ''' detection point, after it the radius point, and the ring is drawn to the cursor.
    ''' </summary>
    Private Sub zgcGraph_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If Not habili Then Exit Sub
        If Not punto_zoom Then Exit Sub

        Dim x, y As Double
        myPane.ReverseTransform(e.Location, x, y)
        ' In END neither branch runs, so both picked points stay fixed until the next click.
        If set_heading = SET_HEADING_NONE Then
            point_origin.Clear()
            point_origin.Add(x, y)
            pointf_orig = New PointF(e.X, e.Y)
            zgcGraph.Refresh()
        ElseIf set_heading = SET_HEADING_ORIGIN Then
            point_radio.Clear()
            point_radio.Add(x, y)
            SetRadiusGraph(pointf_orig, New PointF(e.X, e.Y))
        End If
    End Sub

    Private Sub SetRadiusGraph(ByVal porig As PointF, ByVal prad As PointF)
        ' The ring symbol gets twice the pixel distance, taken as a diameter. Example: origin
        ' (100,100) and cursor (130,140) give 30² + 40² = 2500, a root of 50, and a size of 100.
        Dim l_x As Single = prad.X - porig.X
        Dim l_y As Single = prad.Y - porig.Y

        l_x *= l_x
        l_y *= l_y

        circle.Symbol.Size = Math.Sqrt(l_x + l_y) * 2
        zgcGraph.Refresh()
    End Sub

    Private Sub SetRadio(ByVal orig_x As Double, ByVal orig_y As Double, ByVal dest_x As Double, ByVal dest_y As Double)
        If habili Then
            ' Distance is passed with X before Y, and bearing with Y (latitude) before X. The
            ' results go to the radius field with two decimals and the heading field with one.
            ' Guardar then packs them together.
            txtCom2.Text = Convertion.PointsToMeter(orig_x, orig_y, dest_x, dest_y).ToString("F2")
            txtCom2.Refresh()

            txtOrient.Text = Convertion.PointsToBearing(orig_y, orig_x, dest_y, dest_x).ToString("F1")
            txtOrient.Refresh()
        End If

    End Sub

    Private Sub btnZoomIni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomIni.Click
        If habili Then
            ' Undoes every zoom step and restores the automatic full scale.
            zgcGraph.ZoomOut(myPane)
            zgcGraph.ZoomOutAll(myPane)
            zgcGraph.RestoreScale(myPane)
        End If

    End Sub

    Private Sub zgcGraph_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles zgcGraph.MouseDoubleClick
        If Not habili Then Exit Sub
        ' Double-click zoom works only in zoom mode. Left halves the visible range around the
        ' cursor, and right doubles it.
        If punto_zoom Then Exit Sub

        If e.Button = Windows.Forms.MouseButtons.Left Then
            zgcGraph.ZoomPane(myPane, 0.5, New PointF(e.X, e.Y), True)
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            zgcGraph.ZoomPane(myPane, 2, New PointF(e.X, e.Y), True)
        End If

    End Sub

    Private Function p_z(ByVal tipo As Boolean)
        ' True selects point mode: ZedGraph drag zoom is off and the click and move handlers are
        ' active. False selects zoom mode, which enables drag zoom and double-click zoom.
        punto_zoom = tipo
        If tipo Then
            zgcGraph.IsEnableHZoom = False
            zgcGraph.IsEnableVZoom = False

            btnZoom.Image = My.Resources.zoom_off
            btnZoom.BackColor = SystemColors.Control

            btnPunto.Image = My.Resources.punto_on
            btnPunto.BackColor = SystemColors.ButtonHighlight
        Else
            zgcGraph.IsEnableHZoom = True
            zgcGraph.IsEnableVZoom = True

            btnZoom.Image = My.Resources.zoom_on
            btnZoom.BackColor = SystemColors.ButtonHighlight

            btnPunto.Image = My.Resources.punto_off
            btnPunto.BackColor = SystemColors.Control

        End If
    End Function

    Private Sub btnZoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoom.Click
        p_z(False)
    End Sub

    Private Sub btnPunto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPunto.Click
        p_z(True)
    End Sub

#End Region

    Private Sub CboVelocidad_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboVelocidad.TextChanged
        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub

    Private Sub CboVelocidad_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboVelocidad.SelectedIndexChanged
        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub

    Private Sub txtCom0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCom0.TextChanged, txtCom1.TextChanged, txtCom2.TextChanged, txtOrient.TextChanged
        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub

    Private Sub zgcGraph_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles zgcGraph.Load

    End Sub
End Class
