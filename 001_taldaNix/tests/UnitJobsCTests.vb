Imports System.Threading
Imports taldaNix
Imports Taldavo

''' <summary>
''' The rest of the unit's jobs from the Taldavo Shift main window (stand-in Shift VALBEZA)
''' and the calibration of the NG unit, as the user "super", the stand-in's first user here.
''' </summary>
Public Class UnitJobsCTests
    Inherits ConUnidad

    ''' <summary>The channel's last value read from the unit (NaN while none came).</summary>
    Private Shared Function Valor(ByVal id As String) As Single
        Dim info As New valbezaBConfig.ChannelInfo
        ConfigInternas.taldavo.GetInfoCHMonitor(id, info)
        Return If(info.sts_mon, info.value, Single.NaN)
    End Function

    ''' <summary>
    ''' Monitor Shift: the paddle-shift master is enabled in its "Configuración" dialog, and Up Shift given an
    ''' input and enabled in its window, left open; the configuration is sent (the window's changes saved
    ''' first) and got back. The graph's F00 and F01 curves then follow the unit's values.
    ''' </summary>
    <Fact>
    Public Sub MonitorShift_sigue_el_canal_enviado()
        Conectar("SHIFT_VALBEZA", "super", True)
        Dim curvas As ZedGraph.CurveList = Nothing
        Ui.Respuesta = DialogResult.Yes
        Ui.AntesDeCerrar = Sub(f)
                               If TypeOf f Is frmConfigMasterPadleShif Then
                                   Dim c = DirectCast(f, frmConfigMasterPadleShif)
                                   c.btnEstado.PerformClick()
                                   c.btnAceptar.PerformClick()
                               ElseIf TypeOf f Is frmCanales Then
                                   DirectCast(f, frmCanales).lstCanal.SelectedIndex = 0
                                   DirectCast(f, frmCanales).btnAceptar.PerformClick()
                               End If
                           End Sub
        Ui.Run(Sub()
                   m.btnPaddleShift2.PerformClick()
                   taldaNix.My.MyProject.Forms.frmListaShiftsPaddle.btnConfigOtro.PerformClick()
                   m.btnShiftUp2.PerformClick()
                   taldaNix.My.MyProject.Forms.frmConfigShifts.btnCanal1.PerformClick()
                   taldaNix.My.MyProject.Forms.frmConfigShifts.btnEstado.PerformClick()
                   m.btnEnviar.PerformClick()
               End Sub)
        Assert.True(Esperar(Function() m.tsslgral.Text = texto(15, 56)))
        Ui.Run(Sub()
                   m.btnObtener.PerformClick()
                   m.btnMonitorShift.PerformClick()
                   curvas = taldaNix.My.MyProject.Forms.frmMonitorShift.zgcShift.GraphPane.CurveList
                   Assert.StartsWith("F00", curvas(0).Label.Text)
                   Assert.StartsWith("F01", curvas(1).Label.Text)
               End Sub)
        Assert.True(Esperar(Function() {0, 1}.All(Function(i) curvas(i).Points.Count > 1 AndAlso curvas(i).Points(curvas(i).Points.Count - 1).Y = Valor("F0" & i))))
    End Sub

    ''' <summary>Scoring's own Reset writes 0 to the ticked bands E01-E08 on the unit.</summary>
    <Fact>
    Public Sub Scoring_reset_pone_las_bandas_a_cero()
        Conectar("SHIFT_VALBEZA", "super", True)
        Ui.Respuesta = DialogResult.Yes
        Ui.Run(Sub()
                   m.btnScoring2.PerformClick()
                   taldaNix.My.MyProject.Forms.frmScoring.btnReset.PerformClick()
               End Sub)
        Assert.True(Esperar(Function() Enumerable.Range(1, 8).All(Function(i) Valor("E0" & i) = 0)))
    End Sub

    ''' <summary>
    ''' Live buttons: Control's RPM limit changes in edit mode with the unit's rights and is saved;
    ''' Gear's Obtener copies the live value of the chosen input channel into the selected gear.
    ''' </summary>
    <Fact>
    Public Sub Control_y_Gear_usan_el_equipo()
        Conectar("SHIFT_VALBEZA", "super", True)
        Ui.Run(Sub()
                   m.btncontrol.PerformClick()
                   Dim c = taldaNix.My.MyProject.Forms.frmControl
                   c.btnHabilitar.PerformClick()
                   c.nupRpmLimit.Value += 500
                   c.btnAceptar.PerformClick()
                   Dim s As New valbezaBConfig.CHSpecial
                   ConfigInternas.taldavo.GetConfigCH("S00", s)
                   Assert.Equal(CSng(c.nupRpmLimit.Value), s.value_ref1)
               End Sub)
        Dim g As frmConfigGear = Nothing
        Ui.AntesDeCerrar = Sub(f)
                               If TypeOf f Is frmConfigGear Then
                                   g = f
                                   Ui.Respuesta = DialogResult.None
                               ElseIf TypeOf f Is frmCanales Then
                                   Dim l = DirectCast(f, frmCanales)
                                   l.lstCanal.SelectedIndex = Enumerable.Range(0, l.lstCanal.Items.Count).First(Function(i) l.lstCanal.Items(i).ItemData = "M00")
                                   l.btnAceptar.PerformClick()
                               End If
                           End Sub
        m.BeginInvoke(New Action(AddressOf m.btnGear2.PerformClick))
        Assert.True(Esperar(Function() g IsNot Nothing))
        Ui.Run(Sub() g.btnCanales1.PerformClick())
        Assert.True(Esperar(Function() g.lblValorActual.Text <> ""))
        Ui.Run(Sub()
                   ' a user's click on a gear's calibration cell
                   GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g.grilla, {New DataGridViewCellEventArgs(1, 2)})
                   g.btnObtener.PerformClick()
                   Assert.Equal(g.lblValorActual.Text, CStr(g.grilla(1, 2).Value))
                   Ui.AntesDeCerrar = Nothing
                   Ui.Respuesta = DialogResult.Cancel
               End Sub)
        Assert.True(Esperar(Function() Not g.Visible))
    End Sub

    ''' <summary>Signal generator, offline: the waveform exported to a .gsl file comes back on import.</summary>
    <Fact>
    Public Sub GenSenal_exporta_e_importa_gsl()
        m = Ui.Run(Function() Ui.Principal(True))
        Dim arc = Path.Combine(Ui.Carpeta, "senal.gsl")
        Ui.Run(Sub()
                   m.btnGenSignal.PerformClick()
                   Dim g = taldaNix.My.MyProject.Forms.frmGenSegnal
                   g.txtcic.Text = "7"
                   Ui.Archivo = arc
                   g.btnExportar.PerformClick()
                   Assert.True(File.Exists(arc))
                   g.txtcic.Text = "9"
                   g.btnImportar.PerformClick()
                   Assert.Equal("7", g.txtcic.Text)
                   ' Free hand at a 2 ms period: what is saved is what the chart shows.
                   Dim pane = g.zgc.GraphPane
                   Dim raton = Sub(ev As String, x As Double, y As Double)
                                   Dim pt = pane.GeneralTransform(x, y, ZedGraph.CoordType.AxisXYScale)
                                   GetType(Control).GetMethod(ev, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g.zgc, {New MouseEventArgs(MouseButtons.Left, 1, CInt(pt.X), CInt(pt.Y), 0)})
                               End Sub
                   g.txtPeriodo.Text = "2"
                   GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g.txtPeriodo, {New KeyPressEventArgs(ChrW(13))})
                   raton("OnMouseDown", 100, 1000)
                   raton("OnMouseMove", 140, 9000)
                   raton("OnMouseUp", 140, 9000)
                   Dim cnf As New valbezaGenSignal.GenSignalCnf
                   ConfigInternas.taldavo.GetConfigGSignal(cnf)
                   Dim curva = pane.CurveList(1).Points
                   Assert.Equal(Enumerable.Range(0, 200).Select(Function(k) CInt(Int(curva(k).Y))), Enumerable.Range(0, 200).Select(Function(k) CInt(cnf.points(k))))
               End Sub)
    End Sub

    ''' <summary>
    ''' Signal generator, offline, with a 60-point cycle: the add-rows button adds blank rows up to 60 and
    ''' then none, and Enter in the cycles box keeps the cycle's points.
    ''' </summary>
    <Fact>
    Public Sub GenSenal_ciclo_corto_filas_y_ciclos()
        m = Ui.Run(Function() Ui.Principal(True))
        Ui.Run(Sub()
                   m.btnGenSignal.PerformClick()
                   Dim g = taldaNix.My.MyProject.Forms.frmGenSegnal
                   Dim enter = Sub(t As TextBox) GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(t, {New KeyPressEventArgs(ChrW(13))})
                   g.btnLimpiar.PerformClick()
                   g.txtPunAct.Text = "60"
                   enter(g.txtPunAct)
                   g.btnMarcas.PerformClick()
                   g.btnMarcas.PerformClick()
                   Assert.Equal(60, g.grillaMarks.Rows.Count)
                   Assert.All(g.grillaMarks.Rows.Cast(Of DataGridViewRow)(), Sub(f) Assert.Null(f.Cells(0).Value))
                   g.txtcic.Text = "3"
                   enter(g.txtcic)
                   Dim cnf As New valbezaGenSignal.GenSignalCnf
                   ConfigInternas.taldavo.GetConfigGSignal(cnf)
                   Assert.Equal({3, 60}, {CInt(cnf.ciclos), CInt(cnf.n_points)})
               End Sub)
    End Sub

    ''' <summary>Inputs/outputs' Calib, shown only to "super", starts the NG unit's calibration.</summary>
    <Fact>
    Public Sub Calib_de_entradas_para_super()
        Conectar("NG", "super", True)
        Ui.Run(Sub()
                   m.btnEntradasSalidas.PerformClick()
                   Dim l = taldaNix.My.MyProject.Forms.frmListaEntradasSalidas
                   Assert.True(l.tsbCalib.Available)
                   l.tsbCalib.PerformClick()
               End Sub)
    End Sub
End Class
