' Loads an RPM limit from channel S00 and four band values from the stored CAN config of channel
' idcan into spin boxes, and lets the user send them to a connected device. rpm_limit is the
' shared state: each band handler shows that band's distance below it, and changing the limit box
' re-runs all four handlers. btnConfig_Click packs the limit, the bands, four decimal text boxes
' and the backlight into a 48-byte packet of 8-byte tagged blocks and queues it with lst_cmd_new,
' while btnSend_Click queues raw text instead. save_data writes the limit and bands back as a
' three-group channel config whose offsets match that packet.
Imports Taldavo
Public Class frmAdDash
    ''' <summary>
    ''' Shared by load_data, the four band handlers and save_data; every band label is computed
    ''' against it, so it must be set before the band values change.
    ''' </summary>
    Private rpm_limit As Integer
    ''' <summary>
    ''' Channel id used for every config read and write and as the id of both queued commands.
    ''' </summary>
    Private Const idcan As String = "C08"
    Private info As New valbezaBConfig.ChannelInfo
    Private GCAN As valbezaBConfig.CHCANBus
    ''' <summary>
    ''' Working copy of GCAN.config; load_data reads groups 1 and 2 from it, and save_data rebuilds
    ''' it before writing it back.
    ''' </summary>
    Private GcnfCAN As valbezaBConfig.CHCANBus_SubCH
    Public Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        load_data()
    End Sub
    Private Sub load_data()
        '------------------------------------------------ RPM_Limit
        Dim cnf As New valbezaBConfig.CHSpecial
        taldavo.GetConfigCH("S00", cnf)
        ' value_ref1 of the S00 special channel holds the limit; Convert.ToInt32 throws if it is
        ' not numeric.
        rpm_limit = System.Convert.ToInt32(cnf.value_ref1)

        'aplicar Cnf
        taldavo.GetConfigCH(idcan, GCAN)
        Me.GcnfCAN = CType(GCAN.config, valbezaBConfig.CHCANBus_SubCH)
        lblRPMLimit.Text = rpm_limit
        ' A NumericUpDown throws when given a value outside its Minimum and Maximum, so the stored
        ' limit must fit this box; the assignment also raises nupRPMLimit_ValueChanged when the
        ' value changes.
        nupRPMLimit.Value = rpm_limit
        '------------------------
        lblBandRpm1.Text = "Disabled"
        lblBandRpm2.Text = "Disabled"
        lblBandRpm3.Text = "Disabled"
        lblBandRpm4.Text = "Disabled"
        'Band1
        nupBand1.Value = rpm_limit
        'Band2
        nupBand2.Value = rpm_limit
        'Band3
        nupBand3.Value = rpm_limit
        'Band4
        nupBand4.Value = rpm_limit

        'Aplicar rpm_limit origen
        If Me.GcnfCAN.cant_list >= 3 Then
            ' Bands default to the limit, which shows as Disabled, and are replaced only when the
            ' stored config has the layout save_data writes: group 1 with three band entries and
            ' group 2 with one.
            If Me.GcnfCAN.ch_list(1).n_ch >= 3 Then
                'Band1
                nupBand1.Value = Me.GcnfCAN.ch_list(1).lst_ch(0).adder
                'Band2
                nupBand2.Value = Me.GcnfCAN.ch_list(1).lst_ch(1).adder
                'Band3
                nupBand3.Value = Me.GcnfCAN.ch_list(1).lst_ch(2).adder
            End If
            'Bandend
            If Me.GcnfCAN.ch_list(2).n_ch >= 1 Then
                'Band4
                nupBand4.Value = Me.GcnfCAN.ch_list(2).lst_ch(0).adder
            End If

        End If

    End Sub
    Private Sub save_data()
        ' Builds the three-group layout that load_data reads back; each entry keeps its value in
        ' adder, and its offsets match the btnConfig_Click packet: limit at byte 2 of its block,
        ' bands at 2, 4 and 6, last band at 2.
        taldavo.GetInfoCH(idcan, info)
        taldavo.GetConfigCH(idcan, GCAN)
        Me.GcnfCAN = GCAN.config
        '------------------------
        info.name = "AdDashCfg"
        info.status = 1

        Me.GcnfCAN.align = 1
        Me.GcnfCAN.tx_rate = 5
        Me.GcnfCAN.modo = 0
        Me.GcnfCAN.timeout = 2000
        Me.GcnfCAN.type_dir = 1
        Me.GcnfCAN.type = 3
        Me.GcnfCAN.mask = &HFFFUI
        ' A device of 0 is replaced with 200; any other stored device is kept.
        If Me.GcnfCAN.device = 0 Then
            Me.GcnfCAN.device = 200
        End If
        'Rpm
        Me.GcnfCAN.cant_list = 3
        ' ReDim without Preserve discards the existing groups, so every field of all three groups
        ' has to be set below.
        ReDim Me.GcnfCAN.ch_list(2)
        'Ch Special
        '-----------------------------------------------
        Me.GcnfCAN.ch_list(0).mask = &HFF
        Me.GcnfCAN.ch_list(0).offset = 0
        Me.GcnfCAN.ch_list(0).sub_id = 1
        Me.GcnfCAN.ch_list(0).n_ch = 1
        ReDim Me.GcnfCAN.ch_list(0).lst_ch(0)
        'RPM Limit
        Me.GcnfCAN.ch_list(0).lst_ch(0).ch_in = "S00"
        Me.GcnfCAN.ch_list(0).lst_ch(0).divisor = 1
        Me.GcnfCAN.ch_list(0).lst_ch(0).multiplier = 0
        Me.GcnfCAN.ch_list(0).lst_ch(0).offset = 2
        Me.GcnfCAN.ch_list(0).lst_ch(0).mask = &HFFFF
        Me.GcnfCAN.ch_list(0).lst_ch(0).length = 2
        ' ToUInt16 throws OverflowException for a negative limit or one above 65535.
        Me.GcnfCAN.ch_list(0).lst_ch(0).adder = System.Convert.ToUInt16(rpm_limit)

        'Tacometro
        '-----------------------------------------------
        Me.GcnfCAN.ch_list(1).mask = &HFF
        Me.GcnfCAN.ch_list(1).offset = 0
        Me.GcnfCAN.ch_list(1).sub_id = 2
        Me.GcnfCAN.ch_list(1).n_ch = 3
        ReDim Me.GcnfCAN.ch_list(1).lst_ch(2)
        'Band1
        For i As Integer = 0 To 2
            Me.GcnfCAN.ch_list(1).lst_ch(i).ch_in = "S00"
            Me.GcnfCAN.ch_list(1).lst_ch(i).divisor = 1
            Me.GcnfCAN.ch_list(1).lst_ch(i).multiplier = 0
            ' Offsets step by two: i = 0, 1, 2 gives 2, 4, 6, consecutive 16-bit slots after the
            ' block's tag byte.
            Me.GcnfCAN.ch_list(1).lst_ch(i).offset = 2 * (i + 1)
            Me.GcnfCAN.ch_list(1).lst_ch(i).mask = &HFFFF
            Me.GcnfCAN.ch_list(1).lst_ch(i).length = 2
        Next
        Me.GcnfCAN.ch_list(1).lst_ch(0).adder = System.Convert.ToUInt16(nupBand1.Value)
        Me.GcnfCAN.ch_list(1).lst_ch(1).adder = System.Convert.ToUInt16(nupBand2.Value)
        Me.GcnfCAN.ch_list(1).lst_ch(2).adder = System.Convert.ToUInt16(nupBand3.Value)

        'Bandend
        '-----------------------------------------------
        Me.GcnfCAN.ch_list(2).mask = &HFF00
        Me.GcnfCAN.ch_list(2).offset = 0
        Me.GcnfCAN.ch_list(2).sub_id = 3
        Me.GcnfCAN.ch_list(2).n_ch = 1
        ReDim Me.GcnfCAN.ch_list(2).lst_ch(0)
        'Band4
        Me.GcnfCAN.ch_list(2).lst_ch(0).ch_in = "S00"
        Me.GcnfCAN.ch_list(2).lst_ch(0).divisor = 1
        Me.GcnfCAN.ch_list(2).lst_ch(0).multiplier = 0
        Me.GcnfCAN.ch_list(2).lst_ch(0).offset = 2
        Me.GcnfCAN.ch_list(2).lst_ch(0).mask = &HFFFF
        Me.GcnfCAN.ch_list(2).lst_ch(0).length = 2
        Me.GcnfCAN.ch_list(2).lst_ch(0).adder = System.Convert.ToUInt16(Me.nupBand4.Value)
        '------------------------
        taldavo.GetConfigCH(idcan, GCAN)
        GCAN.config = Me.GcnfCAN
        ' A failed write shows a message with the channel id, but the name and status are still
        ' set afterwards.
        If taldavo.SetConfigCH(idcan, GCAN) = False Then
            Msg("config", True, " Id: " & idcan, MsgBoxStyle.Information)
        End If
        taldavo.SetNameCH(idcan, info.name)
        taldavo.SetStatusCH(idcan, True)
    End Sub
    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Guardar()
    End Sub
    Public Sub Guardar()
    End Sub

    Private Sub nupBand1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nupBand1.ValueChanged
        ' sender.Value is late-bound; a band at or above the limit shows Disabled, otherwise the
        ' label shows how far below the limit it sits, e.g. limit 7000 and band 6500 give 500.
        If sender.Value >= rpm_limit Then
            lblBandRpm1.Text = "Disabled"
            Exit Sub
        End If
        lblBandRpm1.Text = CUInt(System.Convert.ToUInt16(rpm_limit - sender.Value))
    End Sub

    Private Sub nupBand2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nupBand2.ValueChanged
        If sender.Value >= rpm_limit Then
            lblBandRpm2.Text = "Disabled"
            Exit Sub
        End If
        lblBandRpm2.Text = CUInt(System.Convert.ToUInt16(rpm_limit - sender.Value))
    End Sub

    Private Sub nupBand3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nupBand3.ValueChanged
        If sender.Value >= rpm_limit Then
            lblBandRpm3.Text = "Disabled"
            Exit Sub
        End If
        lblBandRpm3.Text = CUInt(System.Convert.ToUInt16(rpm_limit - sender.Value))
    End Sub

    Private Sub nupBand4_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nupBand4.ValueChanged
        If sender.Value >= rpm_limit Then
            lblBandRpm4.Text = "Disabled"
            Exit Sub
        End If
        lblBandRpm4.Text = CUInt(System.Convert.ToUInt16(rpm_limit - sender.Value))
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        ' Both send buttons refuse to queue anything without a connected device, showing texto(0,
        ' 2, False) instead.
        If EquipoConectado = False Then
            MsgBox(texto(0, 2, False), MsgBoxStyle.Information, "Administrador.")
            Exit Sub
        End If
        Dim BArValue As valbezaBConfig.ChBArrayValue
        BArValue.id = idcan
        ' The text is queued exactly as typed, with type 0 and mask 0, unlike the Base64 packet of
        ' btnConfig_Click.
        BArValue.data = txtSendData.Text
        BArValue.type = 0
        BArValue.mask = 0
        lst_cmd_new(0, talraRia.CmdRxCodes.SEND_ADDASH, BArValue)
    End Sub

    Private Sub nupRPMLimit_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nupRPMLimit.ValueChanged
        rpm_limit = System.Convert.ToInt32(nupRPMLimit.Value)
        lblRPMLimit.Text = nupRPMLimit.Value
        ' The handlers are called directly, so all four labels are recomputed against the new
        ' limit even though no band value changed.
        nupBand1_ValueChanged(nupBand1, EventArgs.Empty)
        nupBand2_ValueChanged(nupBand2, EventArgs.Empty)
        nupBand3_ValueChanged(nupBand3, EventArgs.Empty)
        nupBand4_ValueChanged(nupBand4, EventArgs.Empty)
    End Sub

    Private Sub btnConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfig.Click
        If EquipoConectado = False Then
            MsgBox(texto(0, 2, False), MsgBoxStyle.Information, "Administrador.")
            Exit Sub
        End If

        ' Six 8-byte blocks: byte 0 of each is a tag from 1 to 6, byte 1 stays 0, and 16-bit
        ' values start at byte 2. BitConverter uses host byte order, low byte first on
        ' little-endian machines, so 7000 (&H1B58) is stored as &H58, &H1B.
        Dim send(0 To 47) As Byte
        Dim cnv() As Byte
        '-------------------- Rpm Limit
        send(0) = &H1S
        cnv = BitConverter.GetBytes(System.Convert.ToUInt16(Me.nupRPMLimit.Value))
        send(2) = cnv(0)
        send(3) = cnv(1)

        'Bandas
        '-------------------- Rpm 1
        send(8) = &H2S
        cnv = BitConverter.GetBytes(System.Convert.ToUInt16(Me.nupBand1.Value))
        send(10) = cnv(0)
        send(11) = cnv(1)
        '-------------------- Rpm 2
        cnv = BitConverter.GetBytes(System.Convert.ToUInt16(Me.nupBand2.Value))
        send(12) = cnv(0)
        send(13) = cnv(1)
        '-------------------- Rpm 3
        cnv = BitConverter.GetBytes(System.Convert.ToUInt16(Me.nupBand3.Value))
        send(14) = cnv(0)
        send(15) = cnv(1)

        '-------------------- Rpm 4
        send(16) = &H3S
        cnv = BitConverter.GetBytes(System.Convert.ToUInt16(Me.nupBand4.Value))
        send(18) = cnv(0)
        send(19) = cnv(1)

        'Lambda
        '--------------------
        send(24) = &H4S
        ' A box left empty, or holding only a minus sign, is sent as 0.
        'Low
        If Me.txtLow.Text = "" Or Me.txtLow.Text = "-" Then Me.txtLow.Text = 0
        ' The text is parsed as a double with the current culture and scaled by 1000 into a signed
        ' 16-bit value: 0.85 becomes 850 (&H0352), stored as &H52, &H03, and -0.2 becomes -200;
        ' anything beyond about ±32.767 overflows Int16 and throws.
        cnv = BitConverter.GetBytes(System.Convert.ToInt16(System.Convert.ToDouble(Me.txtLow.Text) * 1000))
        send(26) = cnv(0)
        send(27) = cnv(1)
        'Central
        If Me.txtCentral.Text = "" Or Me.txtCentral.Text = "-" Then Me.txtCentral.Text = 0
        cnv = BitConverter.GetBytes(System.Convert.ToInt16(System.Convert.ToDouble(Me.txtCentral.Text) * 1000))
        send(28) = cnv(0)
        send(29) = cnv(1)
        'High
        If Me.txtHigh.Text = "" Or Me.txtHigh.Text = "-" Then Me.txtHigh.Text = 0
        cnv = BitConverter.GetBytes(System.Convert.ToInt16(System.Convert.ToDouble(Me.txtHigh.Text) * 1000))
        send(30) = cnv(0)
        send(31) = cnv(1)
        '-------------------- Tolerance
        send(32) = &H5S
        If Me.txtTolerance.Text = "" Or Me.txtTolerance.Text = "-" Then Me.txtTolerance.Text = 0
        ' Tolerance uses the same times-1000 Int16 encoding, in block 5.
        cnv = BitConverter.GetBytes(System.Convert.ToInt16(System.Convert.ToDouble(Me.txtTolerance.Text) * 1000))
        send(34) = cnv(0)
        send(35) = cnv(1)

        '-------------------- Backlight
        send(40) = &H6S
        ' Backlight takes a single byte; Convert.ToByte throws for values outside 0 to 255.
        send(42) = System.Convert.ToByte(Me.nupBacklight.Value)

        Dim BArValue As valbezaBConfig.ChBArrayValue
        BArValue.id = idcan
        ' Queued as Base64 with type 1, where btnSend_Click uses raw text and type 0; mask &H3F
        ' has its six low bits set, as many as the tagged blocks.
        BArValue.data = System.Convert.ToBase64String(send)
        BArValue.type = 1
        BArValue.mask = &H3F
        lst_cmd_new(0, talraRia.CmdRxCodes.SEND_ADDASH, BArValue)
    End Sub

    Private Sub txtCentral_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCentral.KeyPress, txtHigh.KeyPress, txtLow.KeyPress, txtTolerance.KeyPress
        ' One handler serves all four decimal boxes; each key is replaced by whatever
        ' soloNumDecNeg returns for its code and the box.
        e.KeyChar = soloNumDecNeg(Asc(e.KeyChar), sender)
    End Sub
End Class
