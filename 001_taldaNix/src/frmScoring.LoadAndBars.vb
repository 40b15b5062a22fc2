' Loads, shows and live-draws the settings of a scoring event channel that splits into up to eight
' bands, each with a limit, a weight and a bar panel. On Load, frm_carga reads the stored config
' into cfg and fills the controls, and Load then resets the save state that control events set
' during loading. Shared fields tie the handlers together: canales holds the active band count,
' print_scoring caches the last drawn monitor value per band, autoHab keeps the user's enable
' choice and nombreRechazado records a rejected name. print_porc draws per-band vertical bars and
' a total horizontal bar, redrawing a band only when its monitor value changes.
Imports Taldavo.valbezaBConfig

Partial Public Class frmScoring
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each activation redraws the bars. print_porc_clear then sets every cache slot to -1, so the
    ''' next print_porc call redraws all active bands, and it blanks the panels of inactive bands.
    ''' </summary>
    Private Sub frmScoring_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ChgConfigScoring(lblId.Text)
        txtNombre.Focus()
        print_porc_clear()

    End Sub

    Private Sub frmScoring_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Window settings are stored under the form's name, together with the Anclar and Favori
        ' states set by btnAnclar_Click and btnFavori_Click.
        ConfigInternas.CambiarXML("", Me.Name.ToString, ConfigInternas.VectorXML(Me, Anclar, Favori))

    End Sub

    Private Sub frmScoring_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is cancelled whenever ConfigInternas.frm_cerrar returns False for the
        ' pending-change flag frm_cambio.
        e.Cancel = Not (ConfigInternas.frm_cerrar(frm_cambio, Me))

    End Sub

    Public Sub frmScoring_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ConfigInternas.frms_load(Me)
        Botones(1)
        Dim i As Integer
        frm_carga()

        ' Ticks chk0 through chk7, one box per band.
        For i = 0 To 7
            DirectCast(TableLayoutPanel5.Controls("chk" & i), Object).Checked = True
        Next

        ' Draws the bars for the config that frm_carga just put into cfg.
        ChgConfigScoring(lblId.Text)

        txtCom.Focus()

        ' Must come after frm_carga, because setting the band combo during loading fires its
        ' change handler, which marks the form as changed.
        ConfigInternas.frms_btnGuardar(Me, False)

        resett()


    End Sub
    ''' <summary>
    ''' Fills the controls from stored config while cargando is True and returns Nothing. rpm_limit
    ''' is value_ref1 of config S00 and is added to every band limit shown, so a limit of 500 with
    ''' rpm_limit 3000 shows as 3500.
    ''' </summary>
    Private Function frm_carga()
        Dim cf As New CHSpecial
        taldavo.GetConfigCH("S00", cf)
        rpm_limit = cf.value_ref1
        Dim ch As New ChannelInfo
        Dim i As Integer

        cargando = True

        ' Items 0 to 8 make each index equal the band count it names, so SelectedIndex =
        ' cfg.n_band below picks that count. Selecting index 0 here runs the change handler, which
        ' disables and zeroes all eight limit and count boxes before the stored values are
        ' written.
        cmbBoxScoring.Items.Clear()
        For i = 0 To 8
            cmbBoxScoring.Items.Add(i)
        Next
        cmbBoxScoring.SelectedIndex = 0

        ch = New ChannelInfo
        ' The name, unit and pin come from event channel EVT_SCOR at index 0, while the band
        ' config is read by the id in lblId.
        taldavo.GetInfoEventsCH(0, "EVT_SCOR", ch)
        txtNombre.Text = ch.name
        modUnidad.uniLst(ch.unidad, btnUnidad)
        lblPin.Text = "Pin: " & ch.pin

        Dim cfg1 As New CHEvent
        taldavo.GetConfigCH(lblId.Text, cfg1)
        cfg = cfg1.str

        ConfigInternas.canalLoad(btnCanales, cfg.ch_in)

        cboCom.Items.Clear()
        ' Each entry is padded with three spaces for display. The item whose value text equals
        ' cfg.type_cmp is selected, and index 0 is the fallback when none matches.
        For i = 0 To GRAL_CNF_CMP.Length - 1
            cboCom.Items.Add("   " + GRAL_CNF_CMP(i).ToString)
            If GRAL_CNF_CMP(i).ToString = CStr(cfg.type_cmp) Then
                cboCom.SelectedIndex = i
            End If
        Next
        If cboCom.SelectedIndex = -1 Then
            cboCom.SelectedIndex = 0
        End If

        txtCom.Text = cfg.value_in
        ' This also fires cmbBoxScoring_SelectedIndexChanged, which enables the first n_band rows
        ' and zeroes the rest.
        cmbBoxScoring.SelectedIndex = cfg.n_band
        canales = cfg.n_band

        ' autoHab starts from the stored status, so habilitar can turn the check back on once the
        ' inputs become valid.
        chkHabilitado.Checked = btnEstado(chkHabilitado, ch.status, False)
        autoHab = chkHabilitado.Checked

        print_porc_clear()

        ' Controls are found by built names: band i = 2 uses txtLimitScor3, lblRlimitScor3 and
        ' lblScBand3Name. The cast to Object makes the property access late-bound.
        If cfg.n_band > 0 Then
            For i = 0 To 7
                If i < cfg.n_band Then
                    ' The label uses the prefix already in txtScoringBandName, which this same
                    ' iteration may then replace from the band channel's name.
                    DirectCast(TableLayoutPanel4.Controls("lblScBand" & i + 1 & "Name"), Object).Text = txtScoringBandName.Text & " " & (cfg.bandas(i).limite + rpm_limit)
                    DirectCast(TableLayoutPanel1.Controls("txtLimitScor" & i + 1), Object).Text = cfg.bandas(i).limite
                    DirectCast(TableLayoutPanel7.Controls("lblRlimitScor" & i + 1), Object).Text = cfg.bandas(i).limite + rpm_limit
                    If cfg.bandas(i).peso > 0 Then
                        ' The count is 100 divided by the weight and rounded, so weight 25 gives 4
                        ' and weight 30 gives 3. A zero weight takes the branch below and shows 0.
                        DirectCast(TableLayoutPanel2.Controls("txtCantScor" & i + 1), Object).Text = CInt(Convert.ToInt16(100 / cfg.bandas(i).peso))
                    Else
                        DirectCast(TableLayoutPanel2.Controls("txtCantScor" & i + 1), Object).Text = "0"
                    End If
                    DirectCast(TableLayoutPanel3.Controls("lblPesoScor" & i + 1), Object).Text = cfg.bandas(i).peso

                    ' Only bands with a positive limit look up channel E0n to derive the name
                    ' prefix.
                    If cfg.bandas(i).limite > 0 Then
                        Dim chsb As New ChannelInfo
                        taldavo.GetInfoCH("E0" & i + 1, chsb)
                        DirectCast(TableLayoutPanel4.Controls("lblScBand" & i + 1 & "ID"), Object).Text = (i + 1) & " " & chsb.name
                        If chsb.name.Length > 0 Then
                            ' The band name prefix is the text before the first space in the
                            ' channel name, or the whole name when it has no space.
                            txtScoringBandName.Text = If(InStr(chsb.name, " ") > 0, chsb.name.Substring(0, InStr(chsb.name, " ") - 1), chsb.name)
                        Else
                            txtScoringBandName.Text = "ScorNam"
                        End If
                    End If
                Else
                    DirectCast(TableLayoutPanel4.Controls("lblScBand" & i + 1 & "Name"), Object).Text = (i + 1) & " " & txtScoringBandName.Text
                End If
                ' Every ID label ends up green and showing its channel id, E01 to E08, whichever
                ' branch ran above.
                DirectCast(TableLayoutPanel4.Controls("lblScBand" & i + 1 & "ID"), Object).ForeColor = Color.Green
                DirectCast(TableLayoutPanel4.Controls("lblScBand" & i + 1 & "ID"), Object).Text = "E0" & i + 1
            Next
        Else
            ' With no bands configured, every row falls back to the default prefix ScorNam.
            txtScoringBandName.Text = "ScorNam"
            For i = 0 To 7
                DirectCast(TableLayoutPanel4.Controls("lblScBand" & i + 1 & "Name"), Object).Text = (i + 1) & " ScorNam"
                DirectCast(TableLayoutPanel4.Controls("lblScBand" & i + 1 & "ID"), Object).ForeColor = Color.Green
                DirectCast(TableLayoutPanel4.Controls("lblScBand" & i + 1 & "ID"), Object).Text = "E0" & i + 1
            Next
        End If


        cargando = False
        Return Nothing
    End Function
    ''' <summary>
    ''' Enables group gb2 only when the access mask in taldavo.info has the bit of value 64 set.
    ''' </summary>
    Public Function resett()

        If (taldavo.info.access And 64UL) Then
            gb2.Enabled = True
        Else
            gb2.Enabled = False
        End If
    End Function

    Private Sub btnCanales_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCanales.Click
        ' Toggles the input channel through ConfigInternas for this channel's id and marks the
        ' form as changed.
        ConfigInternas.canalEstado(btnCanales, False, 14, lblId.Text)
        frms_btnGuardar(Me, True)

    End Sub
    Private Sub btnUnidad1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnidad.Click
        modUnidad.UnidadEstado(btnUnidad)
        frms_btnGuardar(Me, True)

    End Sub
    Private Sub txtNombre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNombre.KeyPress
        ' Each keystroke is replaced by the character soloLetrasNum returns for it.
        e.KeyChar = ConfigInternas.soloLetrasNum(Asc(e.KeyChar))
    End Sub
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ConfigInternas.frms_btnGuardar(Me, True)

        ' nombreRechazado becomes True when CheckNameCH rejects the name, and the text then turns red.
        If Not taldavo.CheckNameCH(lblId.Text, txtNombre.Text) Then
            nombreRechazado = True
            txtNombre.ForeColor = Color.Red
        Else
            nombreRechazado = False
            txtNombre.ForeColor = Color.Black
        End If
        habilitar()
    End Sub
    ''' <summary>
    ''' Decides whether the enable check may be on, and every path returns True. The check is forced
    ''' off when the name is rejected, the band count is 0, btnCanales.Tag is empty, band 1's count
    ''' is empty or 0 (0 also turns it red), or limitesInvalidos is set. Otherwise it is checked
    ''' again if autoHab is set, or only made enabled so the user decides.
    ''' </summary>
    Private Function habilitar()
        txtCantScor1.ForeColor = Color.Black

        If nombreRechazado = True Or cmbBoxScoring.Text = "0" Or btnCanales.Tag = "" Then
            chkHabilitado.Checked = btnEstado(chkHabilitado, False, False)
        Else
            If txtCantScor1.Text = "" Then
                chkHabilitado.Checked = btnEstado(chkHabilitado, False, False)
            ElseIf txtCantScor1.Text = 0 Then
                chkHabilitado.Checked = btnEstado(chkHabilitado, False, False)
                txtCantScor1.ForeColor = Color.Red
            Else
                If limitesInvalidos Then
                    chkHabilitado.Checked = btnEstado(chkHabilitado, False, False)
                Else
                    If autoHab Then
                        chkHabilitado.Checked = btnEstado(chkHabilitado, True, False)
                    Else
                        chkHabilitado.Enabled = True
                    End If
                End If
            End If
        End If

        Return True

    End Function
    ''' <summary>
    ''' Redraws all bars through print_porc. It runs on Load and on every activation.
    ''' </summary>
    Public Sub ChgConfigScoring(ByVal id As String)
        print_porc()

    End Sub
    ''' <summary>
    ''' Returns False when GetInfoCH does not find the id, and True otherwise. For E01 to E08 it
    ''' writes 0 into empty limit boxes and relabels the band: with real limit 3500 and prefix
    ''' ScorNam the label reads "ScorNam 3500", and with 0 it reads "1 ScorNam" for band 1. Other
    ''' ids change nothing.
    ''' </summary>
    Private Function SetStatusCH(ByVal id As String)
        Dim cf As New ChannelInfo
        If Not taldavo.GetInfoCH(id, cf) Then Return False
        Select Case id
            Case "E01"
                If txtLimitScor1.Text = "" Then txtLimitScor1.Text = 0
                If lblRlimitScor1.Text = "" Then lblRlimitScor1.Text = 0
                ' The label text is converted to a number for this comparison, which is why an
                ' empty label is first set to 0.
                If lblRlimitScor1.Text > 0 Then
                    lblScBand1Name.Text = txtScoringBandName.Text & " " & lblRlimitScor1.Text
                Else
                    lblScBand1Name.Text = "1 " & txtScoringBandName.Text
                End If
            Case "E02"
                If txtLimitScor2.Text = "" Then txtLimitScor2.Text = 0
                If lblRlimitScor2.Text = "" Then lblRlimitScor2.Text = 0
                If lblRlimitScor2.Text > 0 Then
                    lblScBand2Name.Text = txtScoringBandName.Text & " " & lblRlimitScor2.Text
                Else
                    lblScBand2Name.Text = "2 " & txtScoringBandName.Text
                End If
            Case "E03"
                If txtLimitScor3.Text = "" Then txtLimitScor3.Text = 0
                If lblRlimitScor3.Text = "" Then lblRlimitScor3.Text = 0
                If lblRlimitScor3.Text > 0 Then
                    lblScBand3Name.Text = txtScoringBandName.Text & " " & lblRlimitScor3.Text
                Else
                    lblScBand3Name.Text = "3 " & txtScoringBandName.Text
                End If
            Case "E04"
                If txtLimitScor4.Text = "" Then txtLimitScor4.Text = 0
                If lblRlimitScor4.Text = "" Then lblRlimitScor4.Text = 0
                If lblRlimitScor4.Text > 0 Then
                    lblScBand4Name.Text = txtScoringBandName.Text & " " & lblRlimitScor4.Text
                Else
                    lblScBand4Name.Text = "4 " & txtScoringBandName.Text
                End If
            Case "E05"
                If txtLimitScor5.Text = "" Then txtLimitScor5.Text = 0
                If lblRlimitScor5.Text = "" Then lblRlimitScor5.Text = 0
                If lblRlimitScor5.Text > 0 Then
                    lblScBand5Name.Text = txtScoringBandName.Text & " " & lblRlimitScor5.Text
                Else
                    lblScBand5Name.Text = "5 " & txtScoringBandName.Text
                End If
            Case "E06"
                If txtLimitScor6.Text = "" Then txtLimitScor6.Text = 0
                If lblRlimitScor6.Text = "" Then lblRlimitScor6.Text = 0
                If lblRlimitScor6.Text > 0 Then
                    lblScBand6Name.Text = txtScoringBandName.Text & " " & lblRlimitScor6.Text
                Else
                    lblScBand6Name.Text = "6 " & txtScoringBandName.Text
                End If
            Case "E07"
                If txtLimitScor7.Text = "" Then txtLimitScor7.Text = 0
                If lblRlimitScor7.Text = "" Then lblRlimitScor7.Text = 0
                If lblRlimitScor7.Text > 0 Then
                    lblScBand7Name.Text = txtScoringBandName.Text & " " & lblRlimitScor7.Text
                Else
                    lblScBand7Name.Text = "7 " & txtScoringBandName.Text
                End If
            Case "E08"
                If txtLimitScor8.Text = "" Then txtLimitScor8.Text = 0
                If lblRlimitScor8.Text = "" Then lblRlimitScor8.Text = 0
                If lblRlimitScor8.Text > 0 Then
                    lblScBand8Name.Text = txtScoringBandName.Text & " " & lblRlimitScor8.Text
                Else
                    lblScBand8Name.Text = "8 " & txtScoringBandName.Text
                End If
        End Select
        Return True

    End Function

    ''' <summary>
    ''' Draws straight onto the panels with CreateGraphics, so nothing is kept when a panel
    ''' repaints. A band is redrawn only when its monitor value differs from its print_scoring slot,
    ''' which print_porc_clear resets to -1.
    ''' </summary>
    Private Function print_porc()
        Dim chi As New ChannelInfo
        Dim pnl As Control = Nothing
        Dim p_brush As Brush
        Dim font_brush As Brush
        Dim porc As Integer = 0
        Dim cant_porc As Integer = 0
        Dim pstr As String = ""
        Dim larpanel As Integer
        Dim pos_x As Integer
        Dim peso As Single = 0
        Dim pval As Single
        For i As Integer = 0 To 7
            If i < cfg.n_band Then
                taldavo.GetInfoCHMonitor("E0" & i + 1, chi)
                ' lblcant shows the raw monitor value, while the bar uses the channel value times
                ' the weight.
                If chi.value <> print_scoring(i) Then
                    print_scoring(i) = chi.value
                    peso = cfg.bandas(i).peso
                    cant_porc = If(peso = 0, 0, Convert.ToInt16(100 / peso))
                    taldavo.GetValueCH("E0" & (i + 1), pval)
                    ' porc is the channel value times the band weight, rounded, so value 1.5 with
                    ' weight 25 gives 37.5, which rounds to 38.
                    porc = Convert.ToInt32(pval * peso)

                    cant_porc = porc
                    ' Band panels are named 7500 + (i + 1) * 300, so band 1 uses pnl7800 and band
                    ' 8 uses pnl9900.
                    pnl = gb1.Controls("pnl" & 7500 + (i + 1) * 300)
                    larpanel = pnl.Height
                    ' The fill height scales porc to the panel height: porc 45 on a 120-pixel
                    ' panel gives 5400 / 100 = 54 pixels, drawn up from the bottom starting at y =
                    ' 66.
                    cant_porc = porc * larpanel
                    cant_porc = cant_porc / 100

                    ' A zero weight forces an empty bar and 0 %.
                    If peso = 0 Then
                        cant_porc = 0
                        porc = 0
                    End If
                    font_brush = System.Drawing.Brushes.Black
                    DirectCast(TableLayoutPanel6.Controls("lblcant" & i), Object).Text = chi.value

                    ' Colours step at 30, 50, 70 and 100 percent, and from 70 upward the text is
                    ' drawn in white.
                    If porc < 30 Then
                        p_brush = System.Drawing.Brushes.Green
                    ElseIf porc < 50 Then
                        p_brush = System.Drawing.Brushes.Yellow
                    ElseIf porc < 70 Then
                        p_brush = System.Drawing.Brushes.Orange
                    ElseIf porc < 100 Then
                        font_brush = System.Drawing.Brushes.White
                        p_brush = System.Drawing.Brushes.OrangeRed
                    Else
                        font_brush = System.Drawing.Brushes.White
                        p_brush = System.Drawing.Brushes.Red
                    End If

                    Using g As Graphics = pnl.CreateGraphics
                    g.FillRectangle(System.Drawing.Brushes.White, 0, 0, pnl.Width, pnl.Height)
                    Dim larg As Integer = (pnl.Height - cant_porc)
                    g.FillRectangle(p_brush, 0, larg, pnl.Width, cant_porc)
                    pstr = porc.ToString & " %"

                    Using drawFont As New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
                    ' The text is roughly centred by allowing 4 pixels per character: "45 %" on a
                    ' 60-pixel-wide panel starts at 30 - 16 = 14, with its top 8 pixels above the
                    ' vertical middle.
                    pos_x = pnl.Width / 2 - ((pstr.Length * 4))
                    g.DrawString(pstr, drawFont, font_brush, pos_x, (pnl.Height / 2) - 8)
                    End Using
                    End Using
                End If
            End If
        Next

        ' scoring total
        taldavo.GetValueCH("E00", pval)
        ' A total of -1 is drawn as 0 %.
        If pval = -1 Then pval = 0
        pnl = pnlScoring
        Using g2 As Graphics = pnl.CreateGraphics
        g2.FillRectangle(System.Drawing.Brushes.White, 0, 0, pnl.Width, pnl.Height)

        ' The total is already a percentage and fills from the left, so 80 on a 200-pixel-wide
        ' panel fills 160 pixels in OrangeRed.
        porc = Convert.ToInt32(pval)
        cant_porc = porc * pnl.Width
        cant_porc = cant_porc / 100

        font_brush = System.Drawing.Brushes.Black

        If porc < 30 Then
            p_brush = System.Drawing.Brushes.Green
        ElseIf porc < 50 Then
            p_brush = System.Drawing.Brushes.Yellow
        ElseIf porc < 70 Then
            p_brush = System.Drawing.Brushes.Orange
        ElseIf porc < 100 Then
            font_brush = System.Drawing.Brushes.White
            p_brush = System.Drawing.Brushes.OrangeRed
        Else
            font_brush = System.Drawing.Brushes.White
            p_brush = System.Drawing.Brushes.Red
        End If

        pstr = porc.ToString & " %"

        g2.FillRectangle(p_brush, 0, 0, cant_porc, pnl.Height)

        ' Centring allows 5 pixels per character for the larger bold font.
        pos_x = pnl.Width / 2 - (pstr.Length * 5)
        Using drawFont2 As New Font("Microsoft Sans Serif", 12, FontStyle.Bold)
            g2.DrawString(pstr, drawFont2, font_brush, pos_x, (pnl.Height / 2) - 12)
        End Using
        End Using


    End Function
    ''' <summary>
    ''' Called on activation, at the end of loading and when the band count changes, so the next
    ''' print_porc redraws every active band even if its value is unchanged.
    ''' </summary>
    Public Function print_porc_clear()
        Dim pnl As Control = Nothing
        ' All nine cache slots are reset, but only panels for i greater than or equal to canales are blanked.
        ' The Nothing check covers names with no panel, such as i = 8, which gives "pnl10200".
        For i As Integer = 0 To 8
            print_scoring(i) = -1
            If i >= canales Then
                pnl = gb1.Controls("pnl" & 7500 + (i + 1) * 300)
                If Not pnl Is Nothing Then
                    pnl.CreateGraphics.FillRectangle(System.Drawing.Brushes.White, 0, 0, pnl.Width, pnl.Height)
                End If
            End If
        Next

    End Function
    ''' <summary>
    ''' Redraws through print_porc, the same as ChgConfigScoring.
    ''' </summary>
    Private Sub DrawScoring(ByVal cfg_evl As CHEventEval)

        print_porc()

    End Sub
    Private Sub btnFavori_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        ' CIFavorito returns the new favourite state, which FormClosed saves with the window
        ' settings.
        Favori = ConfigInternas.CIFavorito(sender, Favori)
    End Sub
    Private Sub btnAnclar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        ' CIAnclar returns the new anchored state, which FormClosed saves with the window
        ' settings.
        Anclar = ConfigInternas.CIAnclar(sender, Anclar)
    End Sub
    Private Sub txtCom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCom.KeyPress
        ' Unlike the band boxes, this filter also receives the text box itself.
        e.KeyChar = ConfigInternas.soloNumDecNeg(Asc(e.KeyChar), sender)

    End Sub
    ''' <summary>
    ''' All sixteen band limit and count boxes share this digit filter.
    ''' </summary>
    Private Sub FilterKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLimitScor4.KeyPress, txtLimitScor3.KeyPress, txtLimitScor2.KeyPress, txtLimitScor1.KeyPress, txtCantScor8.KeyPress, txtCantScor7.KeyPress, txtCantScor6.KeyPress, txtCantScor5.KeyPress, txtCantScor4.KeyPress, txtCantScor3.KeyPress, txtCantScor2.KeyPress, txtCantScor1.KeyPress, txtLimitScor8.KeyPress, txtLimitScor7.KeyPress, txtLimitScor6.KeyPress, txtLimitScor5.KeyPress
        e.KeyChar = ConfigInternas.soloNum(Asc(e.KeyChar))
    End Sub
    Private Sub chkHabilitado_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHabilitado.Click
        ' autoHab records the user's choice, so habilitar checks the box again only if the user
        ' left it on.
        chkHabilitado.Checked = ConfigInternas.btnEstado(chkHabilitado, chkHabilitado.Checked, True)
        autoHab = chkHabilitado.Checked
        ConfigInternas.frms_btnGuardar(Me, True)

    End Sub
    ''' <summary>
    ''' The combo text is converted to the band count. Bands at or past the count have their panel
    ''' and boxes disabled and both boxes reset to 0, so lowering the count drops the higher bands'
    ''' values. Limits are then checked again and the bar cache is reset.
    ''' </summary>
    Private Sub cmbBoxScoring_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBoxScoring.SelectedIndexChanged
        canales = cmbBoxScoring.Text
        For i = 0 To 7
            If i < canales Then
                DirectCast(gb1.Controls("pnl" & 7500 + (i + 1) * 300), Object).Enabled = True
                DirectCast(TableLayoutPanel2.Controls("txtCantScor" & i + 1), Object).Enabled = True
                DirectCast(TableLayoutPanel1.Controls("txtLimitScor" & i + 1), Object).Enabled = True
            Else
                DirectCast(gb1.Controls("pnl" & 7500 + (i + 1) * 300), Object).Enabled = False

                DirectCast(TableLayoutPanel2.Controls("txtCantScor" & i + 1), Object).Enabled = False
                DirectCast(TableLayoutPanel2.Controls("txtCantScor" & i + 1), Object).Text = 0
                DirectCast(TableLayoutPanel1.Controls("txtLimitScor" & i + 1), Object).Enabled = False
                DirectCast(TableLayoutPanel1.Controls("txtLimitScor" & i + 1), Object).Text = 0
            End If
        Next

        validarLimites()
        print_porc_clear()
        ConfigInternas.frms_btnGuardar(Me, True)

    End Sub

End Class
