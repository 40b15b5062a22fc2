Imports taldaNix
Imports Taldavo
Imports Taldavo.valbezaBConfig

''' <summary>
''' Configuration screens worked offline from the Taldavo main window: inputs and outputs, GPS,
''' CAN bus, alarms and calendar.
''' </summary>
Public Class ConfigScreensATests
    Inherits ConPrincipal

    ''' <summary>The default form instances belong to the thread that asks, so this is read on the UI thread.</summary>
    Private Shared ReadOnly Property F As taldaNix.My.MyProject.MyForms
        Get
            Return taldaNix.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>A click on a list's Config image (column 2): both the cell and its content are clicked.</summary>
    Private Shared Sub Clic(ByVal g As DataGridView, ByVal r As Integer)
        ' The handlers read CurrentCell, so it is moved to the target row before the click events
        ' are raised for it.
        g.CurrentCell = g(2, r)
        For Each evento As String In {"OnCellClick", "OnCellContentClick"}
            ' OnCellClick and OnCellContentClick are protected, so they are found by reflection
            ' and invoked on the grid. This raises the same CellClick and CellContentClick
            ' handlers a mouse click would.
            GetType(DataGridView).GetMethod(evento, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(2, r)})
        Next
    End Sub

    ''' <summary>
    ''' Reads the name stored in ConfigInternas.taldavo rather than the one a grid shows, so a test
    ''' can tell a saved name from one that was only typed; the tests below expect an empty string
    ''' for a channel with no name.
    ''' </summary>
    Private Shared Function Nombre(ByVal id As String) As String
        Dim ci As New ChannelInfo
        ConfigInternas.taldavo.GetInfoCH(id, ci)
        Return ci.name
    End Function

    ''' <summary>In the channel picker, chooses its first channel as a user does.</summary>
    Friend Shared Sub PrimerCanal(ByVal d As Form)
        ' Handed to Ui.AntesDeCerrar, so it is called for whichever dialog comes up; only the
        ' channel picker is answered, by reference to its default instance, and any other form is
        ' left untouched.
        If d Is F.frmCanales Then
            F.frmCanales.lstCanal.SelectedIndex = 0
            F.frmCanales.btnAceptar.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Gives each test a file name of its own in Ui.Carpeta, 32 hex digits from a new Guid plus the
    ''' extension, so no test reads a file another one wrote.
    ''' </summary>
    Private Shared Function Temporal(ByVal ext As String) As String
        Return Path.Combine(Ui.Carpeta, Guid.NewGuid().ToString("N") & ext)
    End Function

    <Fact>
    Public Sub Entradas_SalidaPwmCambiadaSeGuardaAlPasarAOtraFila()
        Ui.Run(Sub()
                   m.menuEntradas.PerformClick()
                   Dim g = F.frmListaEntradasSalidas.dgvSalidasPWM
                   F.frmListaEntradasSalidas.tsbSalidasPWM.PerformClick()
                   Clic(g, 1)
                   F.frmConfigSalidasPWM.txtNombre.Text = "Ventilador"
                   ' The prompt that comes when the edited row is left is answered Yes ahead of
                   ' time, so moving to row 0 saves row 1's PWM output.
                   Ui.Respuesta = DialogResult.Yes
                   Clic(g, 0)
                   ' The prompt must name the PWM editor by its display name from frms_name.
                   Assert.Contains(Ui.Vistos, Function(v) v.Contains(ConfigInternas.frms_name("frmConfigSalidasPWM")))
                   Assert.Equal("Ventilador", g(3, 1).Value)
                   ' The editor now shows row 0's id, so it followed the move instead of staying
                   ' on the saved row.
                   Assert.Equal(g(0, 0).Value, F.frmConfigSalidasPWM.lblId.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Entradas_SalidaPwmSignoMenosSoloVale0()
        Ui.Run(Sub()
                   m.menuEntradas.PerformClick()
                   F.frmListaEntradasSalidas.tsbSalidasPWM.PerformClick()
                   Clic(F.frmListaEntradasSalidas.dgvSalidasPWM, 0)
                   Dim p = F.frmConfigSalidasPWM
                   ' OnLostFocus is protected and the boxes never get real focus in the test, so
                   ' leaving each box is raised by reflection.
                   Dim salir = GetType(Control).GetMethod("OnLostFocus", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                   p.txtDiv.Text = "-"
                   salir.Invoke(p.txtDiv, {EventArgs.Empty})
                   p.txtSum.Text = "-"
                   salir.Invoke(p.txtSum, {EventArgs.Empty})
                   ' A box holding only "-" becomes "0" once it is left.
                   Assert.Equal({"0", "0"}, {p.txtDiv.Text, p.txtSum.Text})
                   ' Here the minus sign is not followed by a lost focus, so Aceptar itself must
                   ' store it as 0 in value_in.
                   p.txtCom.Text = "-"
                   p.btnAceptar.PerformClick()
                   Dim cnf As New CHOutPWM
                   ConfigInternas.taldavo.GetConfigCH(p.lblId.Text, cnf)
                   Assert.Equal(0.0F, cnf.value_in)
               End Sub)
    End Sub

    <Fact>
    Public Sub Entradas_NombreRepetidoSeRechaza()
        Ui.Run(Sub()
                   m.menuEntradas.PerformClick()
                   Dim g = F.frmListaEntradasSalidas.dgvSalidas
                   F.frmListaEntradasSalidas.tsbSalidas.PerformClick()
                   Clic(g, 1)
                   ' Row 0's name is copied into row 1 to force a duplicate.
                   F.frmConfigSalidas.txtNombre.Text = CStr(g(3, 0).Value)
                   F.frmConfigSalidas.btnAceptar.PerformClick()
                   Assert.Contains(Ui.Vistos, Function(v) v.Contains("El nombre del canal ya existe."))
                   ' Row 1's stored name is still empty, so the refused save wrote nothing.
                   Assert.Equal("", Nombre(CStr(g(0, 1).Value)))
               End Sub)
    End Sub

    <Fact>
    Public Sub Entradas_FavoritoDelEditorQuedaEnFormXml()
        Ui.Run(Sub()
                   m.menuEntradas.PerformClick()
                   F.frmListaEntradasSalidas.tsbEntradasPulso.PerformClick()
                   Clic(F.frmListaEntradasSalidas.dgvEntradasPulso, 0)
                   F.frmConfigEntradasPulso.btnFavori.PerformClick()
                   F.frmConfigEntradasPulso.Close()
                   Dim x As New Xml.XmlDocument
                   ' The favourite flag is kept per window in taldaNix/form.xml under Ui.Carpeta,
                   ' as the text "Si".
                   x.Load(Path.Combine(Ui.Carpeta, "taldaNix", "form.xml"))
                   Assert.Equal("Si", x.SelectSingleNode("/Inicio/Form[@id='frmConfigEntradasPulso']/Favorito").InnerText)
                   ' At the next start the favourite window opens by itself.
                   Ui.Cerrar(m)
                   ' Closing and opening the main window again stands for a restart of the
                   ' program.
                   m = Ui.Principal(False)
                   Assert.True(F.frmConfigEntradasPulso.Visible)
                   F.frmConfigEntradasPulso.btnFavori.PerformClick()
                   F.frmConfigEntradasPulso.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Entradas_PulsoGuardadoSinErrorEnElLog()
        ' The log is looked for in the working directory. Its length is taken before the run so
        ' that only the text appended by this test is searched afterwards; a missing log counts as
        ' length 0.
        Dim log = Path.Combine(Environment.CurrentDirectory, "errores.log")
        Dim antes = If(File.Exists(log), File.ReadAllText(log).Length, 0)
        Ui.Run(Sub()
                   m.menuEntradas.PerformClick()
                   F.frmListaEntradasSalidas.tsbEntradasPulso.PerformClick()
                   Clic(F.frmListaEntradasSalidas.dgvEntradasPulso, 0)
                   F.frmConfigEntradasPulso.txtNombre.Text = "Rueda"
                   F.frmConfigEntradasPulso.btnAceptar.PerformClick()
                   Assert.Equal("Rueda", F.frmListaEntradasSalidas.dgvEntradasPulso(3, 0).Value)
                   ' The saved edit must still leave the configuration marked as changed, so Nuevo
                   ' asks before discarding it.
                   ConfigScreensBTests.NuevoPregunta(m)
               End Sub)
        Assert.DoesNotContain("Error al guardar", If(File.Exists(log), File.ReadAllText(log).Substring(antes), ""))
    End Sub

    <Fact>
    Public Sub Gps_LineaDeLlegadaGuardada()
        Ui.Run(Sub()
                   m.MenuGPS.PerformClick()
                   Dim g = F.frmGps
                   ' Habilitar switches the screen into editing before any box is filled.
                   g.btnHabilitar.PerformClick()
                   ' The reference channel's picker is answered with its first entry, which the
                   ' assertion on ch_ref1 expects to be L00.
                   Ui.AntesDeCerrar = AddressOf PrimerCanal
                   g.btnCanalRef1.PerformClick()
                   g.txtNombre0.Text = "Receptor"
                   ' latitude and longitude as typed: the key filter turns "." into the decimal comma
                   g.txtCom0.Text = "-34,6"
                   g.txtCom1.Text = "-58,4"
                   g.txtCom2.Text = "12"
                   g.txtOrient.Text = "90"
                   g.btnAceptar.PerformClick()
                   Dim sp As New CHSpecial
                   ConfigInternas.taldavo.GetConfigCH("S01", sp)
                   ' The asserted 12090 matches radius 12 times 1000 plus heading 90. The later
                   ' 12000 fits the same rule with radius 12 and heading 0.
                   Assert.Equal(12090.0F, sp.value_ref3)
                   Assert.Equal("L00", sp.ch_ref1)
                   ' The name goes to R00, while the settings are read from S01.
                   Assert.Equal("Receptor", Nombre("R00"))
                   ' kept through Guardar Como, Nuevo and Abrir
                   Ui.Archivo = Temporal(".c5n")
                   m.GuardarComoToolStripMenuItem.PerformClick()
                   m.menuNuevo.PerformClick()
                   m.menuAbrir.PerformClick()
                   ConfigInternas.taldavo.GetConfigCH("S01", sp)
                   Assert.Equal({-34.6F, -58.4F}, {sp.value_ref1, sp.value_ref2})
                   ' a radius with decimals is kept in whole metres, and the heading comes back
                   g.txtCom2.Text = "12,57"
                   g.btnAceptar.PerformClick()
                   ' Two clicks on Habilitar leave editing and enter it again, which reloads the
                   ' boxes from the stored channel.
                   g.btnHabilitar.PerformClick()
                   g.btnHabilitar.PerformClick()
                   ' 12,57 comes back as "12,00", since only whole metres are stored. The heading
                   ' 90 from before comes back as "90,0".
                   Assert.Equal({"12,00", "90,0"}, {g.txtCom2.Text, g.txtOrient.Text})
                   ' a letter typed into the heading is refused, as in the other number boxes
                   Dim tecla As New KeyPressEventArgs("a"c)
                   ' OnKeyPress is raised by reflection. The box's handler refuses a key by
                   ' setting KeyChar to ChrW(0).
                   GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g.txtOrient, {tecla})
                   Assert.Equal(ChrW(0), tecla.KeyChar)
                   ' a box holding only a minus sign is saved as 0
                   g.txtCom0.Text = "-"
                   g.txtOrient.Text = "-"
                   g.btnAceptar.PerformClick()
                   ConfigInternas.taldavo.GetConfigCH("S01", sp)
                   ' value_ref1 is the latitude box, stored as 0. value_ref3 keeps radius 12 and
                   ' now takes heading 0, giving 12000.
                   Assert.Equal({0.0F, 12000.0F}, {sp.value_ref1, sp.value_ref3})
                   ' a cleared name is refused, and the saved one stays
                   g.txtNombre0.Text = ""
                   g.btnAceptar.PerformClick()
                   Assert.Equal("Receptor", Nombre("R00"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Can_ListaExportadaVuelveAlImportar()
        Ui.Run(Sub()
                   m.menuCANBus.PerformClick()
                   Dim l = F.frmListaCAN
                   Clic(l.dgvCan, 0)
                   ' The name and device number 291 are typed in the editor before saving.
                   F.frmConfigCAN.txtNombre0.Text = "Motor"
                   F.frmConfigCAN.txtDevice.Text = "291"
                   F.frmConfigCAN.btnAceptar.PerformClick()
                   Assert.Equal("Motor", l.dgvCan(3, 0).Value)
                   ' Exporting writes the whole CAN list to a fresh .ctl file.
                   Ui.Archivo = Temporal(".ctl")
                   l.btnExportar.PerformClick()
                   ' Eliminar asks for confirmation, answered Yes here. The empty name of C01
                   ' shows that row 0 is C01 and that it was deleted.
                   Ui.Respuesta = DialogResult.Yes
                   l.btnEliminar.PerformClick()
                   Assert.Equal("", Nombre("C01"))
                   ' Importing the file just written brings back both the name in the list and the
                   ' stored device number.
                   l.btnImportar.PerformClick()
                   Assert.Equal("Motor", l.dgvCan(3, 0).Value)
                   Dim c As New CHCANBus
                   ConfigInternas.taldavo.GetConfigCH("C01", c)
                   Assert.Equal(291UI, c.config.device)
                   ' A file that cannot be read leaves the channels as they were.
                   Ui.Archivo = Temporal(".ctl")
                   ' The file holds one character, which is not a valid list.
                   File.WriteAllText(Ui.Archivo, "x")
                   l.btnImportar.PerformClick()
                   Assert.Equal("Motor", Nombre("C01"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Can_CanalExportadoSeImportaEnOtro()
        Ui.Run(Sub()
                   m.menuCANBus.PerformClick()
                   Dim l = F.frmListaCAN
                   Dim e = F.frmConfigCAN
                   Clic(l.dgvCan, 0)
                   ' 512 is typed but never saved: Cancel follows the export.
                   e.txtDevice.Text = "512"
                   Ui.Archivo = Temporal(".ccc")
                   ' The export writes what the editor shows, even when it is unsaved.
                   e.btnExportar.PerformClick()
                   e.btnCancel.PerformClick()
                   Clic(l.dgvCan, 1)
                   ' Row 1 is opened and the .ccc file imported into it.
                   e.btnImportar.PerformClick()
                   Assert.Equal("512", e.txtDevice.Text)
                   Dim c As New CHCANBus
                   ConfigInternas.taldavo.GetConfigCH(CStr(l.dgvCan(0, 1).Value), c)
                   ' The import fills the editor and also stores the device in row 1's channel,
                   ' with no Aceptar.
                   Assert.Equal(512UI, c.config.device)
               End Sub)
    End Sub

    <Fact>
    Public Sub Can_CancelarVuelveALoGuardado()
        Ui.Run(Sub()
                   m.menuCANBus.PerformClick()
                   Dim l = F.frmListaCAN
                   Dim e = F.frmConfigCAN
                   ' Row 0's id, kept for reading the stored main channel before and after the
                   ' edits.
                   Dim id = CStr(l.dgvCan(0, 0).Value)
                   ' the main mask, which the editor does not show, is kept by Cancel
                   Dim c As New CHCANBus
                   ConfigInternas.taldavo.GetConfigCH(id, c)
                   ' The main configuration is cast to CHCANBus_SubCH to get the mask that is
                   ' compared after Cancel.
                   Dim mascara = CType(c.config, CHCANBus_SubCH).mask
                   Clic(l.dgvCan, 0)
                   e.btnCancel.PerformClick()
                   ConfigInternas.taldavo.GetConfigCH(id, c)
                   Assert.Equal(mascara, CType(c.config, CHCANBus_SubCH).mask)
                   ' a new sub-channel whose emptied mask box is filled with ones, and whose
                   ' divisor and adder are left holding only a minus sign
                   e.btnAgregar.PerformClick()
                   For Each t In {e.txtMas, e.txtDiv, e.txtSum}
                       t.Text = If(t Is e.txtMas, "", "-")
                       ' OnValidating is raised by reflection with a fresh CancelEventArgs, as
                       ' when the user leaves each box.
                       GetType(Control).GetMethod("OnValidating", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(t, {New ComponentModel.CancelEventArgs})
                   Next
                   Ui.AntesDeCerrar = Sub(d As Form)
                                          If d Is F.frmUnidad Then
                                              ' The unit picker is answered with its last unit, so
                                              ' the sub-channel gets a unit other than the main
                                              ' channel's.
                                              F.frmUnidad.lstunidad.SelectedIndex = F.frmUnidad.lstunidad.Items.Count - 1
                                              F.frmUnidad.btnAceptar.PerformClick()
                                          End If
                                      End Sub
                   e.btnUnidad1.PerformClick()
                   e.btnMod.PerformClick()
                   e.btnAceptar.PerformClick()
                   ' lblid1 holds the new sub-channel's id once it has been added and saved.
                   Dim subId = e.lblid1.Text
                   Dim unidad = ConfigScreensBTests.Canal(subId).unidad
                   Assert.NotEqual(ConfigScreensBTests.Canal(id).unidad, unidad)
                   ' Cancel after the save, and again after the reload it makes
                   e.btnCancel.PerformClick()
                   e.btnCancel.PerformClick()
                   ConfigInternas.taldavo.GetConfigCH(id, c)
                   Dim sc = CType(c.config, CHCANBus_SubCH).ch_list(0).lst_ch(0)
                   ' The emptied mask is stored as &HFFFF, the divisor holding "-" as 1, and the
                   ' adder holding "-" as 0.
                   Assert.Equal({&HFFFF, 1, 0}, {CInt(sc.mask), CInt(sc.divisor), CInt(sc.adder)})
                   Assert.Equal(unidad, ConfigScreensBTests.Canal(subId).unidad)
               End Sub)
    End Sub

    <Fact>
    Public Sub Can_MaestroConNombreRepetidoSigueAbierto()
        Ui.Run(Sub()
                   m.menuCANBus.PerformClick()
                   ' Puts the name "Motor" on C01, so typing it again in the master dialog is a
                   ' duplicate.
                   ConfigInternas.taldavo.SetNameCH("C01", "Motor")
                   Dim d = F.frmConfigMasterCAN
                   Dim pulsado As Boolean = False
                   ' Abort is the mark for "not yet recorded", since the dialog's result is never
                   ' expected to be Abort.
                   Dim enAviso As DialogResult = DialogResult.Abort
                   ' the dialog is kept open until Guardar is clicked from the message loop, as a user does
                   Ui.AntesDeCerrar = Sub(f As Form)
                                          ' The dialog stays open with Respuesta None until
                                          ' Guardar has been queued. After that, and for every
                                          ' other dialog, the answer is OK.
                                          Ui.Respuesta = If(f Is d AndAlso Not pulsado, DialogResult.None, DialogResult.OK)
                                          If f IsNot d Then Exit Sub
                                          If Not pulsado Then
                                              pulsado = True
                                              d.txtNombre.Text = "Motor"
                                              ' BeginInvoke queues the click on the message loop,
                                              ' so Guardar runs after the hook returns, while the
                                              ' dialog is still shown modally.
                                              d.BeginInvoke(New Action(AddressOf d.btnAceptar.PerformClick))
                                          ElseIf enAviso = DialogResult.Abort Then
                                              ' the dialog as it stands while the warning is shown
                                              enAviso = d.DialogResult
                                          End If
                                      End Sub
                   F.frmListaCAN.btnConfigMaster.PerformClick()
                   Assert.Contains(Ui.Vistos, Function(v) v.Contains("El nombre del canal ya existe."))
                   ' None means the duplicate name kept Guardar from closing the dialog.
                   Assert.Equal(DialogResult.None, enAviso)
               End Sub)
    End Sub

    <Fact>
    Public Sub Can_GrupoNuevoSinSubCanalesNoSeGuarda()
        Ui.Run(Sub()
                   m.menuCANBus.PerformClick()
                   Dim e = F.frmConfigCAN
                   Clic(F.frmListaCAN.dgvCan, 0)
                   For i As Integer = 0 To e.cboTipo.Items.Count - 1
                       ' The loop leaves selected the last type whose ItemData is 3.
                       If e.cboTipo.Items(i).ItemData = 3 Then e.cboTipo.SelectedIndex = i
                   Next
                   e.btnAgregar.PerformClick()
                   ' a second group added with the plus button and left empty
                   e.btnMas.PerformClick()
                   e.btnAceptar.PerformClick()
                   ' The refusal is the message texto(5, 12).
                   Assert.Contains(Ui.Vistos, Function(v) v.Contains(ConfigInternas.texto(5, 12)))
                   ' frm_Cambio is still set, so the changes were neither saved nor dropped.
                   Assert.True(e.frm_Cambio)
                   ' Cancel throws the unsaved changes away.
                   e.btnCancel.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub Alarmas_GuardadaSeVeEnListaYVuelveDelCca()
        Ui.Run(Sub()
                   m.menuAlarmas.PerformClick()
                   Dim l = F.frmListaAlarmas
                   Dim c = F.frmConfigAlarmas
                   Clic(l.dgvAlarmas, 0)
                   Ui.AntesDeCerrar = AddressOf PrimerCanal
                   ' The first channel in the picker becomes the alarm input. The assertion on
                   ' ch_input expects it to be L00.
                   c.btnCanales1.PerformClick()
                   c.txtNombre.Text = "Sobretemp"
                   ' In row 0, column 2 is the compare value and column 3 the delay in seconds.
                   c.gridAlarmItemsUnique(2, 0).Value = "90"
                   ' CStr(2.5) writes the number with the current culture's decimal separator,
                   ' which is how the grid expects it to be typed.
                   c.gridAlarmItemsUnique(3, 0).Value = CStr(2.5)
                   c.btnAceptar.PerformClick()
                   Assert.Equal("Sobretemp", l.dgvAlarmas(3, 0).Value)
                   Ui.Archivo = Temporal(".cca")
                   ' The saved alarm is exported to a fresh .cca file, then imported into row 1's
                   ' alarm. That copy is saved under another name.
                   c.btnExportar.PerformClick()
                   Clic(l.dgvAlarmas, 1)
                   c.btnImportar.PerformClick()
                   c.txtNombre.Text = "Copia"
                   c.btnAceptar.PerformClick()
                   Dim a As New CHAlarm
                   ConfigInternas.taldavo.GetConfigCH(CStr(l.dgvAlarmas(0, 1).Value), a)
                   Assert.Equal("L00", a.ch_input)
                   Assert.Equal(90.0F, a.items(0).vcomp_act)
                   ' The 2.5 s delay is stored as 2500 in tcomp_act, in thousandths of a second.
                   Assert.Equal(2500US, a.items(0).tcomp_act)
               End Sub)
    End Sub

    <Fact>
    Public Sub Alarmas_TiempoSobreElMaximoQuedaEnElMaximo()
        ' 70 s typed as the activation delay, then the next row entered: first with the input
        ' channel alone, then with a reference channel too
        Dim g As DataGridView = Nothing
        ' Types into the cell's editing control and then moves to row 1. Leaving the cell commits
        ' the typed value as a user's Enter or arrow key does.
        Dim teclear = Sub(col As Integer)
                          g.CurrentCell = g(col, 0)
                          g.BeginEdit(True)
                          g.EditingControl.Text = "70"
                          g.CurrentCell = g(col, 1)
                      End Sub
        Ui.Run(Sub()
                   m.menuAlarmas.PerformClick()
                   Dim c = F.frmConfigAlarmas
                   Clic(F.frmListaAlarmas.dgvAlarmas, 0)
                   Ui.AntesDeCerrar = AddressOf PrimerCanal
                   c.btnCanales1.PerformClick()
                   g = c.gridAlarmItemsUnique
                   ' Column 3 is the activation delay when only the input channel is set.
                   teclear(3)
               End Sub)
        Ui.Run(Sub()
                   ' 70 s is clamped to 65.535 s. On the 2.5 to 2500 scale that is 65535
                   ' thousandths, the largest UShort.
                   Assert.Equal(CStr(65.535), CStr(g(3, 0).Value))
                   Ui.AntesDeCerrar = Sub(d As Form)
                                          If d Is F.frmCanales Then
                                              ' The second channel in the picker is chosen as the
                                              ' reference channel.
                                              F.frmCanales.lstCanal.SelectedIndex = 1
                                              F.frmCanales.btnAceptar.PerformClick()
                                          End If
                                      End Sub
                   F.frmConfigAlarmas.btnCanal2.PerformClick()
                   ' With a reference channel the screen uses gridAlarmItems. There the delay is
                   ' in column 5.
                   g = F.frmConfigAlarmas.gridAlarmItems
                   teclear(5)
               End Sub)
        Ui.Run(Sub()
                   Assert.Equal(CStr(65.535), CStr(g(5, 0).Value))
                   F.frmConfigAlarmas.btnCancel.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub Calendario_FechaGuardada()
        Ui.Run(Sub()
                   m.manuCalendario.PerformClick()
                   Dim c = F.frmCalendario
                   ' Habilitar starts editing, so the name and the new date can be entered.
                   c.btnHabilitar.PerformClick()
                   c.txtNombre.Text = "Feriados"
                   c.btnNueva.PerformClick()
                   Ui.AntesDeCerrar = Sub(d As Form)
                                          If d Is F.frmCalendarioChSalida Then
                                              ' The output channel dialog is answered by naming
                                              ' the channel "Luces" and selecting it.
                                              F.frmCalendarioChSalida.txtNombre1.Text = "Luces"
                                              F.frmCalendarioChSalida.btnSelec1.PerformClick()
                                          End If
                                      End Sub
                   c.btnSelec.PerformClick()
                   ' The date selected in mCalendarDate is added as a row, then saved with
                   ' Aceptar.
                   c.btnAgregar.PerformClick()
                   c.btnAceptar.PerformClick()
                   Dim cal As New CHCalendar
                   ConfigInternas.taldavo.GetConfigCH(c.lblId.Text, cal)
                   Assert.Equal("Feriados", Nombre(c.lblId.Text))
                   Assert.Equal(1, cal.n_date)
                   ' The one stored date is the day that was selected in the month calendar.
                   Assert.Equal(c.mCalendarDate.SelectionStart.Date, cal.dias(0).fecha.Date)
                   ' the row modified to the next day, with no time
                   Clic(c.gridListDate, 0)
                   ' Modificar loads row 0 into the editing boxes. Agregar then writes the row
                   ' back instead of adding a new one.
                   c.btnModificar.PerformClick()
                   Dim nueva = c.mCalendarDate.SelectionStart.Date.AddDays(1)
                   c.mCalendarDate.SetDate(nueva)
                   ' With chkTiempo checked the row has no time. The stored time for such a row is
                   ' 65535.
                   c.chkTiempo.Checked = True
                   c.btnAgregar.PerformClick()
                   c.btnAceptar.PerformClick()
                   cal = New CHCalendar
                   ConfigInternas.taldavo.GetConfigCH(c.lblId.Text, cal)
                   Assert.Equal(nueva, cal.dias(0).fecha.Date)
                   Assert.Equal(65535US, cal.dias(0).time)
                   ' a time comes back to the screen as it was saved, to the second
                   For Each hora As String In {"01:01:01", "00:01:59"}
                       c = F.frmCalendario
                       Clic(c.gridListDate, 0)
                       c.btnModificar.PerformClick()
                       ' Unchecking chkTiempo lets the typed time through into the row.
                       c.chkTiempo.Checked = False
                       c.mtxtTimeCalendar.Text = hora
                       c.btnAgregar.PerformClick()
                       c.btnAceptar.PerformClick()
                       ' Closing and reopening the screen rebuilds the grid from the stored
                       ' channel. Column 3 must then show the time to the second.
                       c.Close()
                       m.manuCalendario.PerformClick()
                       Assert.Equal(hora, F.frmCalendario.gridListDate(3, 0).Value)
                       ' Habilitar returns the reopened screen to editing for the next pass; c is
                       ' taken again from the new default instance.
                       F.frmCalendario.btnHabilitar.PerformClick()
                   Next
                   ' a comparison value holding only a minus sign is saved as 0
                   c = F.frmCalendario
                   c.txtCom.Text = "-"
                   c.btnAceptar.PerformClick()
                   ConfigInternas.taldavo.GetConfigCH(c.lblId.Text, cal)
                   Assert.Equal(0.0F, cal.value_in)
               End Sub)
    End Sub

End Class
