Imports System.Reflection
Imports taldaNix
Imports Taldavo
Imports Taldavo.valbezaBConfig

''' <summary>
''' Configuration screens worked offline from the Taldavo Shift main window: counters, events,
''' diagnostics, paddle shift, gear, shifts, panel control, control, scoring, acquisition channels,
''' units and the event viewer.
''' </summary>
Public Class ConfigScreensBTests
    Implements IDisposable
    ''' <summary>
    ''' xUnit builds a new instance for each test. This initializer opens a main window for that
    ''' test, and Dispose closes it.
    ''' </summary>
    Private m As frmMDIGeneral = Ui.Run(Function() Ui.Principal(True))
    Private F As taldaNix.My.MyProject.MyForms = Ui.Run(Function() taldaNix.My.MyProject.Forms)

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The dialog hook is cleared so that a later test does not answer dialogs with this test's
        ' handler.
        Ui.AntesDeCerrar = Nothing
        Ui.Run(Sub() Ui.Cerrar(m))
    End Sub

    ''' <summary>Clicks a cell as the user does (the lists open a channel's editor from column 2).</summary>
    Friend Shared Sub Clic(ByVal g As DataGridView, ByVal c As Integer, ByVal r As Integer)
        g.CurrentCell = g(c, r)
        ' Only CellClick is raised here, unlike the Clic that raises both events in
        ' ConfigScreensATests.
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(c, r)})
    End Sub

    ''' <summary>Nuevo asks to save the changes first (answered Cancel, so nothing is lost).</summary>
    Friend Shared Sub NuevoPregunta(ByVal m As frmMDIGeneral)
        ' Cancel is answered before the click. The prompt is only checked for, and the
        ' configuration is kept as it is.
        Ui.Respuesta = DialogResult.Cancel
        m.menuNuevo.PerformClick()
        ' The message must end with texto(15, 40, False).
        Assert.Contains(Ui.Vistos, Function(v) v.EndsWith(ConfigInternas.texto(15, 40, False)))
    End Sub

    ''' <summary>
    ''' Returns the whole ChannelInfo, so callers can check its name, unit or status as stored.
    ''' </summary>
    Friend Shared Function Canal(ByVal id As String) As ChannelInfo
        Dim ci As New ChannelInfo
        ConfigInternas.taldavo.GetInfoCH(id, ci)
        Return ci
    End Function

    ''' <summary>Opens row 0's editor from a list, renames the channel and saves with Aceptar.</summary>
    Private Sub Renombrar(ByVal menu As ToolStripItem, ByVal g As DataGridView, ByVal editor As Form, ByVal txt As Object, ByVal aceptar As Object, ByVal nombre As String)
        menu.PerformClick()
        Clic(g, 2, 0)
        ' The click on row 0 must have opened the editor.
        Assert.True(editor.Visible)
        txt.Text = nombre
        aceptar.PerformClick()
        ' The new name must show in the list's column 3 and be stored on the row 0 channel whose
        ' id is in column 0.
        Assert.Equal(nombre, g(3, 0).Value)
        Assert.Equal(nombre, Canal(g(0, 0).Value).name)
    End Sub

    <Fact>
    Public Sub Contadores_NombreGuardadoSeVeEnLista()
        Ui.Run(Sub() Renombrar(m.manuContadores, F.frmListaContadores.dgvContadores, F.frmConfigContadores, F.frmConfigContadores.txtNombre, F.frmConfigContadores.btnAceptar, "Cuenta1"))
    End Sub

    <Fact>
    Public Sub Contadores_CondicionSinCanalSeRechaza()
        Ui.Run(Sub()
                   m.manuContadores.PerformClick()
                   Clic(F.frmListaContadores.dgvContadores, 2, 0)
                   ' Agregar with no channel picked is refused with texto(6, 3), and cell 0 stays
                   ' empty.
                   F.frmConfigContadores.btnAgregar.PerformClick()
                   Assert.Contains(Ui.Vistos, Function(v) v.EndsWith(ConfigInternas.texto(6, 3, False)))
                   Assert.Equal("", F.frmConfigContadores.dgvContadores(0, 0).Value)
                   ' A channel-to-channel condition in cell 0 and a fixed-value one in cell 2.
                   Dim c = F.frmConfigContadores, g = c.dgvContadores, elegir = 0
                   Ui.AntesDeCerrar = Sub(d)
                                          ' Each channel picker that comes up is answered with
                                          ' entry elegir.
                                          If d Is F.frmCanales Then F.frmCanales.lstCanal.SelectedIndex = elegir : F.frmCanales.btnAceptar.PerformClick()
                                      End Sub
                   c.txtNombre.Text = "Cuenta1"
                   c.cboRelacion.SelectedIndex = 0
                   ' Cell 0 gets a channel-to-channel condition: channel 1 is picker entry 0 and
                   ' channel 2 is picker entry 1.
                   Clic(g, 0, 0) : c.btnCanal1.PerformClick() : elegir = 1 : c.btnCanal2.PerformClick() : c.btnAgregar.PerformClick()
                   ' Cell 2 gets a condition on picker entry 0 compared with the fixed value 5,
                   ' with the delay 0:09:30,0.
                   Clic(g, 2, 0) : c.btnCanal1.PerformClick() : c.txtValor.Text = "5" : c.maskMilseg.Text = "0:09:30,0" : c.btnAgregar.PerformClick()
                   ' Clicking the fixed-value cell after the two-channel one leaves no second channel.
                   Clic(g, 0, 0) : Clic(g, 2, 0)
                   Assert.Equal("", c.btnCanal2.Tag)
                   ' Saving it again does not count it twice: with both deleted the channel can't be enabled.
                   c.btnAgregar.PerformClick()
                   ' and keeps its delay as it was typed.
                   Assert.Contains("0:09:30", g(2, 0).Value)
                   ' Deletions ask for confirmation, answered Yes from here on.
                   Ui.Respuesta = DialogResult.Yes
                   ' Backspace after the arrow keys moved off the clicked cell deletes the cell moved to.
                   Clic(g, 0, 0) : g.CurrentCell = g(2, 0)
                   ' ChrW(8) is Backspace, raised through the grid's protected OnKeyPress.
                   GetType(DataGridView).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {New KeyPressEventArgs(ChrW(8))})
                   Assert.Equal("", g(2, 0).Value)
                   ' Cell 0 keeps its channel, so only the cell moved to was deleted.
                   Clic(g, 0, 0) : Assert.NotEqual("", c.btnCanal1.Tag)
                   c.btnDel.PerformClick() : Clic(g, 0, 0) : c.btnDel.PerformClick()
                   ' With no conditions left, the enable box is disabled.
                   Assert.False(c.chkHabilitado.Enabled)
                   ' Cancel drops the edits, so closing the window asks nothing more.
                   c.btnCancel.PerformClick()
               End Sub)
    End Sub

    ''' <summary>
    ''' In an event screen: deleting a condition keeps the AND beside it, also in the last column, and
    ''' Del after the arrow keys moved off the clicked condition deletes the cell moved to.
    ''' </summary>
    Private Shared Sub BorrarCondiciones(ByVal e As DataGridView, ByVal del As Object, ByVal canal1 As Object, ByVal valor As Object, ByVal agregar As Object)
        ' Deleting cell 0 and then the last column, 4, must leave the AND in column 1.
        Clic(e, 0, 0) : del.PerformClick()
        Clic(e, 4, 0) : del.PerformClick()
        Assert.Equal("AND", e(1, 0).Value)
        Ui.AntesDeCerrar = AddressOf ConfigScreensATests.PrimerCanal
        ' Cell 0 is filled again with the first channel and the value 5, so there is a condition
        ' to keep through the next deletion.
        Clic(e, 0, 0) : canal1.PerformClick() : valor.Text = "5" : agregar.PerformClick()
        Clic(e, 0, 0) : e.CurrentCell = e(2, 0) : del.PerformClick()
        ' Only cell 2 was deleted, so cell 0's channel remains.
        Clic(e, 0, 0) : Assert.NotEqual("", canal1.Tag)
    End Sub

    <Fact>
    Public Sub Eventos_CerrarPreguntaYGuarda()
        Ui.Run(Sub()
                   m.menuEventos.PerformClick()
                   Dim g = F.frmListaEventos.dgvEventos
                   Clic(g, 2, 0)
                   F.frmConfigEventos.txtNombre.Text = "Evento1"
                   ' Yes answers both the deletion confirms and the save prompt that Cerrar brings
                   ' up.
                   Ui.Respuesta = DialogResult.Yes
                   Dim c = F.frmConfigEventos, e = c.dgvEventos
                   BorrarCondiciones(e, c.btnDel, c.btnCanal1, c.txtValor, c.btnAgregar)
                   ' In math mode an operator can be picked in the cell right of a condition, and is saved.
                   c.cboModo.SelectedIndex = 3
                   ' BeginEdit returning True shows that the operator cell to the right of a
                   ' condition is editable in this mode.
                   Clic(e, 1, 0) : Assert.True(e.BeginEdit(False))
                   ' Ending the edit and clicking cell 0 commits operator index 1 to the cell.
                   CType(e.EditingControl, ComboBox).SelectedIndex = 1 : e.EndEdit() : Clic(e, 0, 0)
                   F.frmConfigEventos.btnCerrar.PerformClick()
                   Assert.Contains(Ui.Vistos, Function(v) v.Contains(ConfigInternas.frms_name("frmConfigEventos")))
                   Assert.False(F.frmConfigEventos.Visible)
                   Assert.Equal("Evento1", g(3, 0).Value)
                   Dim guardado As New CHEvent
                   ConfigInternas.taldavo.GetConfigCH(g(0, 0).Value, guardado)
                   ' The stored operator is EVENT_L_MATH_OP_ITEM(1), matching combo index 1.
                   Assert.Equal(EVENT_L_MATH_OP_ITEM(1), guardado.str.oper(0)(0).item_operl)
               End Sub)
    End Sub

    <Fact>
    Public Sub EventosAvanzados_NombreGuardadoSeVeEnLista()
        Ui.Run(Sub()
                   ' manuEventos opens the advanced events list used here.
                   Renombrar(m.manuEventos, F.frmListaEventosAva.dgvEventosAva, F.frmConfigEventosAva, F.frmConfigEventosAva.txtNombre, F.frmConfigEventosAva.btnAceptar, "Avanzado1")
                   ' Deleting conditions in logic mode.
                   Ui.Respuesta = DialogResult.Yes
                   Dim c = F.frmConfigEventosAva
                   BorrarCondiciones(c.dgvEventos, c.btnDel, c.btnCanal1, c.txtValor, c.btnAgregar)
                   F.frmConfigEventosAva.btnCancel.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub Diagnostico_NombreGuardadoSeVeEnLista()
        ' The hook is set before Ui.Run, so the channel picker that btnCanales opens is answered
        ' with its first channel.
        Ui.AntesDeCerrar = AddressOf ConfigScreensATests.PrimerCanal
        Ui.Run(Sub()
                   Dim g = F.frmListaDiagnostico.dgvDiagnostico
                   Renombrar(m.menuDiagnóstico, g, F.frmConfigDiagnostico, F.frmConfigDiagnostico.txtNombre, F.frmConfigDiagnostico.btnAceptar, "Diag1")
                   ' Once it watches a channel, Habilitar changes its Estado column (4) and leaves Unidad (5) as it was.
                   F.frmConfigDiagnostico.btnCanales.PerformClick()
                   F.frmConfigDiagnostico.chkLimitHigh.Checked = True
                   F.frmConfigDiagnostico.txtLimitHigh.Text = "5"
                   F.frmConfigDiagnostico.cboAlarmType.SelectedIndex = 3
                   F.frmConfigDiagnostico.btnAceptar.PerformClick()
                   ' The Estado and Unidad cells are read before Habilitar, to compare with the
                   ' values afterwards.
                   Dim estado = g(4, 0).Value, unidad = g(5, 0).Value
                   g.ClearSelection()
                   ' Row 0 alone is selected, so Habilitar acts on that channel.
                   g.Rows(0).Selected = True
                   F.frmListaDiagnostico.btnHabilitar.PerformClick()
                   Assert.Equal(1, CInt(Canal(g(0, 0).Value).status))
                   ' Assert.NotSame only shows that Estado now holds another object than before.
                   Assert.NotSame(estado, g(4, 0).Value)
                   Assert.Equal(unidad, g(5, 0).Value)
                   ' The third alarm type (&H30) comes back as itself when the channel is opened again.
                   Clic(g, 2, 0)
                   Assert.Equal(3, F.frmConfigDiagnostico.cboAlarmType.SelectedIndex)
               End Sub)
    End Sub

    <Fact>
    Public Sub ShiftDown_AbreF02YGuardaEnLaLista()
        Ui.Run(Sub()
                   m.menuPaddleShif.PerformClick()
                   m.menuShiftDOWN.PerformClick()
                   ' Shift down always opens channel F02, which the list shows in row 1.
                   Assert.Equal("F02", F.frmConfigShifts.lblId.Text)
                   F.frmConfigShifts.txtNombre.Text = "Baja"
                   F.frmConfigShifts.btnAceptar.PerformClick()
                   Assert.Equal("Baja", F.frmListaShiftsPaddle.grilla(3, 1).Value)
               End Sub)
    End Sub

    <Fact>
    Public Sub Valvulas_FuncionGuardada()
        Ui.Run(Sub()
                   m.menuPaddleShif.PerformClick()
                   F.frmListaShiftsPaddle.btnValves.PerformClick()
                   Dim g = F.frmListaShiftsPaddle.grilla
                   Clic(g, 2, 0)
                   Dim v = F.frmConfigValves
                   ' 1 minus the index swaps 0 and 1, so the function saved differs from the one
                   ' loaded.
                   v.cboFun.SelectedIndex = 1 - v.cboFun.SelectedIndex
                   v.btnAceptar.PerformClick()
                   Dim cnf As New CHPShift
                   ConfigInternas.taldavo.GetConfigCH(g(0, 0).Value, cnf)
                   ' The stored function is PSHF_VALVES_FUNC at the chosen index.
                   Assert.Equal(PSHF_VALVES_FUNC(v.cboFun.SelectedIndex), CType(cnf.config, CHPShift_Valves).function)
               End Sub)
    End Sub

    <Fact>
    Public Sub MaestroPaddleShift_NombreGuardado()
        ' The master dialog is modal, so it is filled and saved from the hook while it is shown.
        Ui.AntesDeCerrar = Sub(dlg)
                               If TypeOf dlg Is frmConfigMasterPadleShif Then
                                   F.frmConfigMasterPadleShif.txtNombre.Text = "Maestro"
                                   F.frmConfigMasterPadleShif.btnAceptar.PerformClick()
                               End If
                           End Sub
        Ui.Run(Sub()
                   m.menuPaddleShif.PerformClick()
                   F.frmListaShiftsPaddle.btnConfigOtro.PerformClick()
                   ' The master's name is stored on F00.
                   Assert.Equal("Maestro", Canal("F00").name)
               End Sub)
    End Sub

    <Fact>
    Public Sub Gear_CantidadDeMarchasGuardada()
        Ui.AntesDeCerrar = Sub(dlg)
                               If TypeOf dlg Is frmConfigGear Then
                                   F.frmConfigGear.cboMarchas.SelectedIndex = 2
                                   F.frmConfigGear.btnAceptar.PerformClick()
                               End If
                           End Sub
        Ui.Run(Sub()
                   m.menuGear.PerformClick()
                   Dim cnf As New CHSystem
                   ConfigInternas.taldavo.GetConfigCH("Y00", cnf)
                   ' Gear index 2 is asserted to store cant_gear 8 on Y00.
                   Assert.Equal(8, CInt(CType(cnf.config, CHSystem_Gear).cant_gear))
               End Sub)
    End Sub

    <Fact>
    Public Sub PanelControl_CerrarPreguntaYGuarda()
        Ui.Run(Sub()
                   m.menuPanelControl.PerformClick()
                   Dim p = F.frmConfigChInternoControl
                   p.btnHabilitar.PerformClick()
                   p.txtNombre1.Text = "Ctrl"
                   ' The emptied box is expected to be stored as 0 in value_ref1 of S12.
                   p.txtCom3.Text = ""
                   Ui.Respuesta = DialogResult.Yes
                   ' Closing asks to save, answered Yes. The window must then be hidden, and the
                   ' name stored.
                   p.Close()
                   Assert.False(p.Visible)
                   Assert.Equal("Ctrl", Canal("S12").name)
                   Dim cnf As New CHSpecial
                   ConfigInternas.taldavo.GetConfigCH("S12", cnf)
                   Assert.Equal(0.0F, cnf.value_ref1)
                   ' The configuration still counts as changed after the save.
                   NuevoPregunta(m)
               End Sub)
    End Sub

    <Fact>
    Public Sub PanelControl_NombreRepetidoGuardaCanalApagado()
        Ui.Run(Sub()
                   m.menuPanelControl.PerformClick()
                   Dim p = F.frmConfigChInternoControl
                   p.btnHabilitar.PerformClick()
                   p.txtNombre0.Text = "Uno"
                   p.txtNombre1.Text = "Dos"
                   p.btnAceptar.PerformClick()
                   p.txtNombre1.Text = "Uno"
                   ' The second save gives both channels the name "Uno". S12 must then be stored
                   ' with status 0.
                   p.btnAceptar.PerformClick()
                   Assert.Equal(0, CInt(Canal("S12").status))
               End Sub)
    End Sub

    <Fact>
    Public Sub Control_EditarYGuardar()
        Ui.Run(Sub()
                   m.manuControl.PerformClick()
                   F.frmControl.btnHabilitar.PerformClick()
                   F.frmControl.txtNombre1.Text = "Adq"
                   F.frmControl.btnAceptar.PerformClick()
                   Assert.Equal("Adq", Canal("S02").name)
               End Sub)
    End Sub

    <Fact>
    Public Sub Scoring_EditarSinEquipoSeNiega()
        Ui.Run(Sub()
                   m.manuScoring.PerformClick()
                   F.frmScoring.btnHabilitar.PerformClick()
                   ' After Habilitar, gb1 stays disabled and the button still reads "&Editar".
                   Assert.False(F.frmScoring.gb1.Enabled)
                   Assert.Equal("&Editar", F.frmScoring.btnHabilitar.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub CanalesAdquisicion_CambiarFrecuencia()
        Ui.Run(Sub()
                   m.menuCanales.PerformClick()
                   Dim c = F.frmCanalesAdquisicion
                   c.dgv.ClearSelection()
                   ' Row 0 alone is selected, so Cambiar applies the rate to the first acquisition
                   ' channel.
                   c.dgv.Rows(0).Selected = True
                   c.cboAdq.SelectedIndex = 3
                   c.btnCambiar.PerformClick()
                   ' Rate index 3 is stored as ADQ_SAMPLING(3) in list_ch_adq(0).
                   Assert.Equal(ADQ_SAMPLING(3), ConfigInternas.taldavo.list_ch_adq(0).f_muestreo)
                   NuevoPregunta(m)
               End Sub)
    End Sub

    <Fact>
    Public Sub Unidades_GuardaYRechazaUnidadVacia()
        Ui.Run(Sub()
                   m.menuUnidades.PerformClick()
                   Dim u = F.frmUnidadConfig
                   ' Edits one cell: it begins the edit, types into the editing control and
                   ' commits with EndEdit.
                   Dim editar = Sub(c As Integer, r As Integer, t As String)
                                    u.grilla.CurrentCell = u.grilla(c, r)
                                    u.grilla.BeginEdit(True)
                                    u.grilla.EditingControl.Text = t
                                    u.grilla.EndEdit()
                                End Sub
                   ' The units are written to unidades.xml in ConfigInternas.PersonalFolder, so
                   ' the file is read to see what was saved.
                   Dim archivo = ConfigInternas.PersonalFolder & "unidades.xml"
                   editar(2, 0, "Cambiada")
                   u.btnAceptar.PerformClick()
                   Assert.Contains("<Descripcion>Cambiada</Descripcion>", File.ReadAllText(archivo))
                   editar(1, 0, "")
                   u.btnAceptar.PerformClick()
                   Assert.Contains(Ui.Vistos, Function(v) v.Contains("Cada unidad debe tener Tipo y Unidad"))
                   ' The refused save leaves the file as the last good save wrote it.
                   Assert.Contains("<Descripcion>Cambiada</Descripcion>", File.ReadAllText(archivo))
               End Sub)
    End Sub

    <Fact>
    Public Sub VisorEventos_LimpiarVaciaLaLista()
        Ui.Run(Sub()
                   ' The viewer form is passed to ConfigInternas.ReadXML before its list is
                   ' filled.
                   ConfigInternas.ReadXML("", F.frmVisorEventos, True)
                   F.frmVisorEventos.lst1.Items.Add("evento")
                   F.frmVisorEventos.btnLimpiar.PerformClick()
                   Assert.Equal(0, F.frmVisorEventos.lst1.Items.Count)
               End Sub)
    End Sub
End Class

''' <summary>OBD2 screens, which the Taldavo (NG) configuration holds.</summary>
Public Class ConfigScreensBTaldavoTests
    Inherits ConPrincipal
    ''' <summary>
    ''' The default forms are read through Ui.Run, as in the other test class.
    ''' </summary>
    Private F As taldaNix.My.MyProject.MyForms = Ui.Run(Function() taldaNix.My.MyProject.Forms)

    <Fact>
    Public Sub OBD2_PidFueraDeRangoSeRechazaYValidoSeGuarda()
        Ui.Run(Sub()
                   m.menuOBD2.PerformClick()
                   Dim g = F.frmListaOBD2.dgvOBD2
                   ConfigScreensBTests.Clic(g, 2, 0)
                   Dim o = F.frmConfigOBD2
                   o.txtPid.Text = "70000"
                   ' Guardar(False) returns False for PID 70000 and shows texto(16, 1).
                   Assert.False(o.Guardar(False))
                   Assert.Contains(Ui.Vistos, Function(v) v.EndsWith(ConfigInternas.texto(16, 1, False)))
                   o.txtNombre.Text = "Rpm"
                   o.txtPid.Text = "12"
                   o.btnAceptar.PerformClick()
                   Dim cnf As New CHOBD2
                   ConfigInternas.taldavo.GetConfigCH(g(0, 0).Value, cnf)
                   ' PID 12 is stored on the row 0 OBD2 sub-channel.
                   Assert.Equal(12, CInt(CType(cnf.config, CHOBD2_SubCH).pid))
                   Assert.Equal("Rpm", g(3, 0).Value)
                   F.frmListaOBD2.btnHabilitar.PerformClick()
                   ' Habilitar in the list sets row 0's stored status to 1.
                   Assert.Equal(1, CInt(ConfigScreensBTests.Canal(g(0, 0).Value).status))
               End Sub)
    End Sub

    <Fact>
    Public Sub MaestroOBD2_GruposGuardados()
        Ui.AntesDeCerrar = Sub(dlg)
                               If TypeOf dlg Is frmConfigMasterOBD2 Then
                                   ' Checking cell (1, 0) in the master dialog is stored as 1 in
                                   ' bloques(0) of B00's KW1281 settings.
                                   F.frmConfigMasterOBD2.dgvOBD2(1, 0).Value = True
                                   F.frmConfigMasterOBD2.btnAceptar.PerformClick()
                               End If
                           End Sub
        Ui.Run(Sub()
                   m.menuOBD2.PerformClick()
                   F.frmListaOBD2.btnConfigOtro.PerformClick()
                   Dim cnf As New CHOBD2
                   ConfigInternas.taldavo.GetConfigCH("B00", cnf)
                   Assert.Equal(1, CInt(CType(CType(cnf.config, CHOBD2_Master).config, CHOBD2_KW1281).bloques(0)))
                   ConfigScreensBTests.NuevoPregunta(m)
               End Sub)
        ' The hook is cleared after the test so that the next test does not answer its dialogs
        ' with it.
        Ui.AntesDeCerrar = Nothing
    End Sub
End Class
