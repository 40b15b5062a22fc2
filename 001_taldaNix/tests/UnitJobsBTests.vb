Imports System.Threading
Imports taldaNix
Imports Taldavo

''' <summary>
''' The unit's live jobs from the Taldavo main window, with the stand-in NG unit attached
''' and the user "admin" logged in. The unit is pulled out again when each test ends.
''' </summary>
Public Class UnitJobsBTests
    Inherits ConUnidad

    Public Sub New()
        Conectar("NG", "admin")
    End Sub

    Private Shared Function Valor(ByVal id As String) As Single
        Dim v As Single = -1
        ConfigInternas.taldavo.GetValueCH(id, v)
        Return v
    End Function

    ''' <summary>
    ''' Recordings: the list and its date filter, the download folder chosen in the tree, a download
    ''' through frmDetalle into a .pla file, a cancelled download, an invalid .o5n refused, then the
    ''' recording deleted and "delete all" answered.
    ''' </summary>
    <Fact>
    Public Sub Grabaciones_se_listan_descargan_y_borran()
        Dim destino = Path.Combine(Ui.Carpeta, "descargas")
        Directory.CreateDirectory(destino)
        Dim a As frmAdquisicion = Nothing
        Dim nombre As String = "", fecha As String = ""
        Ui.Respuesta = DialogResult.OK
        Ui.Run(Sub()
                   m.btnarchivos.PerformClick()
                   a = taldaNix.My.MyProject.Forms.frmAdquisicion
                   Assert.Equal(1, a.gridListFile.Rows.Count)
                   nombre = CStr(a.gridListFile.Rows(0).Cells("colName").Value)
                   ' the recording's own date and time, from its name (yymmdd-hhmmss)
                   fecha = DateTime.ParseExact(Left(nombre, 13), "yyMMdd-HHmmss", Globalization.CultureInfo.InvariantCulture).ToString()
                   Assert.Equal(fecha, a.gridListFile.Rows(0).Cells("colFecha").Value)
                   a.dateFiles_First.Checked = True
                   a.dateFiles_First.Value = DateTime.Today.AddDays(1)
                   Assert.False(a.gridListFile.Rows(0).Visible)
                   a.dateFiles_First.Checked = False
                   a.dateFiles_First.Value = DateTime.Today
                   Assert.True(a.gridListFile.Rows(0).Visible)
                   ' the folder, as a user opens it in the tree
                   Dim nodo As TreeNode = a.treeSaveFile.Nodes(0)
                   For Each parte In destino.Split(Path.DirectorySeparatorChar).Where(Function(p) p <> "")
                       nodo.Expand()
                       nodo = nodo.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = parte)
                   Next
                   a.treeSaveFile.SelectedNode = nodo
                   a.tspTodo.PerformClick()
                   Ui.AntesDeCerrar = Sub(f) If TypeOf f Is frmDetalle Then DirectCast(f, frmDetalle).btnAceptar.PerformClick()
                   a.btnDownload.PerformClick()
               End Sub)
        Assert.True(Esperar(Function() a.ToolStrip1.Enabled AndAlso File.Exists(Path.Combine(destino, nombre & ".pla"))))
        Assert.Contains(Ui.Vistos, Function(v) v.StartsWith("Detalle"))
        Ui.Run(Sub()
                   ' a download cancelled at once
                   a.tspTodo.PerformClick()
                   a.btnDownload.PerformClick()
                   a.btnCancelarD.PerformClick()
                   Assert.True(a.ToolStrip1.Enabled)
                   ' an encrypted command file that is not valid is refused
                   Dim o5n = Path.Combine(Ui.Carpeta, "borrar.o5n")
                   File.WriteAllBytes(o5n, New Byte(255) {})
                   Ui.Archivo = o5n
                   a.btnDelAllEnc.PerformClick()
                   Ui.Archivo = Nothing
               End Sub)
        ' both end in the unit's reply, which refreshes the list: the recording is still there
        Thread.Sleep(1000)
        Assert.True(Esperar(Function() a.gridListFile.Rows.Count = 1))
        Assert.Equal(fecha, Ui.Run(Function() a.gridListFile.Rows(0).Cells("colFecha").Value))
        Ui.Respuesta = DialogResult.Yes
        Ui.Run(Sub()
                   a.tspTodo.PerformClick()
                   a.tsbEliminar.PerformClick()
               End Sub)
        Assert.True(Esperar(Function() a.ToolStrip1.Enabled AndAlso a.gridListFile.Rows.Count = 0))
        Ui.Run(Sub() a.btnEliminar.PerformClick())
        Assert.True(Esperar(Function() m.tsslgral.Text = ConfigInternas.texto(15, 23)))
    End Sub

    ''' <summary>
    ''' Monitor: the default boxes follow the unit's channels; a personal group is saved to
    ''' monitor.xml and comes back when the window is opened again.
    ''' </summary>
    <Fact>
    Public Sub Monitor_muestra_los_canales_y_guarda_el_grupo_personal()
        Ui.Run(Sub()
                   m.btnMonitor.PerformClick()
                   Dim mon = taldaNix.My.MyProject.Forms.frmMonitor1
                   mon.btnDefault.PerformClick()
                   Assert.NotEmpty(mon.Controls.OfType(Of PictureBox)())
                   mon.btnPersonal.PerformClick()
                   mon.btnLimpiar.PerformClick()
                   mon.cboBuscar.SelectedIndex = 0
                   mon.lstBuscar.Items(0).Selected = True
                   mon.btnAgregar.PerformClick()
                   mon.txtNomgru.Text = "Prueba"
                   mon.btnGuardar.PerformClick()
                   Assert.Contains("<Name>Prueba</Name>", File.ReadAllText(PersonalFolder & "monitor.xml"))
                   mon.Close()
                   m.btnMonitor.PerformClick()
                   mon = taldaNix.My.MyProject.Forms.frmMonitor1
                   Assert.Equal({"Prueba"}, mon.Controls.OfType(Of PictureBox)().Select(Function(p) p.Text).ToArray())
               End Sub)
    End Sub

    ''' <summary>Dashboard: a ticked channel's gauge shows the unit's value as it changes.</summary>
    <Fact>
    Public Sub Dashboard_sigue_los_valores_del_equipo()
        Dim d As frmDashboard = Nothing
        Dim id As String = ""
        Ui.Run(Sub()
                   m.btnDashboard.PerformClick()
                   d = taldaNix.My.MyProject.Forms.frmDashboard
                   d.lstDisp.SetItemChecked(0, True)
                   d.lstDisp.SelectedIndex = 0
                   id = d.lstDisp.Items(0).ItemData
               End Sub)
        Dim visto = Function() DirectCast(d.BaseUI2.Frame(0).FrameCollection(0), NextUI.Frame.NumericalFrame).Indicator.DisplayValue
        Dim antes As String = Ui.Run(visto)
        Assert.True(Esperar(Function() visto() <> antes AndAlso visto() = String.Format("{0:F2}", Valor(id)).Replace(",", ".")))
    End Sub

    ''' <summary>Reset on the alarm list writes 0 to the ticked alarm channel on the unit.</summary>
    <Fact>
    Public Sub Reset_de_la_lista_pone_el_canal_a_cero()
        Dim id As String = ""
        Ui.Respuesta = DialogResult.Yes
        Ui.Run(Sub()
                   m.btnAlarma.PerformClick()
                   Dim l = taldaNix.My.MyProject.Forms.frmListaAlarmas
                   Dim fila = l.dgvAlarmas.Rows(0)
                   id = CStr(fila.Cells(0).Value)
                   fila.Cells(l.dgvAlarmas.ColumnCount - 1).Value = True
                   l.btnReset.PerformClick()
               End Sub)
        Assert.True(Esperar(Function() Valor(id) = 0))
    End Sub

    ''' <summary>AdDash: its settings are sent with a lambda box left empty and the tolerance holding only a minus sign.</summary>
    <Fact>
    Public Sub AdDash_envia_con_una_casilla_vacia()
        Ui.Run(Sub()
                   Dim d = taldaNix.My.MyProject.Forms.frmAdDash
                   d.Show()
                   d.txtLow.Text = ""
                   d.txtTolerance.Text = "-"
                   d.btnConfig.PerformClick()
                   Assert.Equal({"0", "0"}, {d.txtLow.Text, d.txtTolerance.Text})
                   d.Close()
               End Sub)
    End Sub
End Class
