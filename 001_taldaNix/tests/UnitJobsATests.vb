Imports taldaNix
Imports Taldavo

''' <summary>
''' The unit's jobs from the main window, with the stand-in unit (model NG) plugged in for
''' each test and pulled out after it, so the other tests keep working without a unit.
''' </summary>
Public Class UnitJobsATests
    Inherits ConUnidad

    Public Sub New()
        Conectar("NG")
    End Sub

    ''' <summary>No busy, denied or error answer of a command was shown (resultProcessCmd).</summary>
    Private Shared Sub SinRechazos()
        For Each t As String In {texto(0, 13), texto(0, 14), texto(0, 15)}
            Assert.DoesNotContain(Ui.Vistos, Function(v) v.EndsWith("|" & t))
        Next
    End Sub

    ''' <summary>The texts of the message boxes answered so far.</summary>
    Private Shared Function Mensajes() As List(Of String)
        Return Ui.Vistos.Where(Function(v) Not v.EndsWith("|")).ToList()
    End Function

    ''' <summary>
    ''' Properties and the connection: serial and plate written from frmPropiedades reach the unit and the
    ''' VIN calibration its battery channel; pulled out, the device menus go off; plugged in again, they
    ''' come back on and the status bar shows the user, model, new serial and plate, and free memory.
    ''' </summary>
    <Fact>
    Public Sub Propiedades_llegan_a_la_unidad_y_la_barra_las_muestra_al_reconectar()
        Entrar("admin", "admin")
        Dim p = Abrir(Of frmPropiedades)(m.menuPropiedades)
        Ui.Run(Sub()
                   Assert.Equal("00001234", p.txtSerie.Text)
                   p.txtSerie.Text = "SER00077"
                   p.btnguardar0.PerformClick()
               End Sub)
        Threading.Thread.Sleep(500)
        Ui.Run(Sub()
                   p.txtPlaca.Text = "AB123CD4"
                   p.btnguardar1.PerformClick()
               End Sub)
        Threading.Thread.Sleep(500)
        Ui.Run(Sub()
                   p.txtVinCalib.Text = "13"
                   p.btnCalib.PerformClick()
                   p.btnAceptar.PerformClick()
               End Sub)
        Dim vin As New valbezaBConfig.ChannelInfo
        Assert.True(Esperar(Function() taldavo.GetInfoCHMonitor("M00", vin) AndAlso vin.value = 13))

        Unidad(Nothing)
        Assert.True(Esperar(Function() Not m.menuEnviarConfig.Enabled AndAlso Not m.menuUsuarios.Enabled AndAlso m.lblmem.Text = texto(15, 5)))
        Unidad("NG")
        Assert.True(Esperar(Function() m.menuEnviarConfig.Enabled AndAlso m.menuFirmware.Enabled AndAlso m.menuArchivos.Enabled))
        Ui.Run(Sub()
                   Assert.Contains("admin", m.lblUser.Text)
                   Assert.Equal(texto(15, 8) & "TaldavoNG (r1)" & texto(15, 9) & "SER00077 |" & texto(15, 10) & "AB123CD4   |", m.lblNroSerie.Text)
                   Assert.NotEqual(texto(15, 5), m.lblmem.Text)
                   Assert.Empty(Mensajes())
               End Sub)
    End Sub

    ''' <summary>
    ''' Users and Login: in frmAdminUsers the admin gives a free slot of the unit a name, password and rights;
    ''' frmLogin then lists the new user read from the unit and logs in with them.
    ''' </summary>
    <Fact>
    Public Sub Un_usuario_agregado_entra_con_su_clave_y_sus_permisos()
        Entrar("admin", "admin")
        Dim u = Abrir(Of frmAdminUsers)(m.menuUsuarios)
        Assert.True(Esperar(Function() u.lstUsuarios.Items.Count > 1))
        Ui.Run(Sub()
                   u.lstUsuarios.SelectedIndex = 1
                   u.txtNom.Text = "pepe"
                   u.txtPass.Text = "clave1"
                   u.txtconf.Text = "clave1"
                   For i As Integer = 0 To u.lstPermisos.Items.Count - 1
                       u.lstPermisos.SetItemChecked(i, {"Configuración", "Actualizar firmware"}.Contains(u.lstPermisos.Items(i).ToString()))
                   Next
                   u.btnAceptar.PerformClick()
               End Sub)
        Assert.True(Esperar(Function() Not u.Visible))
        Entrar("pepe", "clave1")
        Assert.Equal(CUInt(valbezaDef.AccessMask.CONFIG Or valbezaDef.AccessMask.UPGRADE), Ui.Run(Function() taldavo.info.access))
        Assert.Empty(Mensajes())
    End Sub

    ''' <summary>
    ''' Send and Get configuration: a channel renamed on the PC is sent, a new configuration drops it, and
    ''' getting the unit's configuration brings it back. Between them an encrypted configuration file
    ''' (.x5n) that does not decrypt is refused: the unit keeps its configuration and its login.
    ''' </summary>
    <Fact>
    Public Sub La_configuracion_enviada_vuelve_y_un_archivo_cifrado_ilegible_se_rechaza()
        Entrar("admin", "admin")
        Dim info As New valbezaBConfig.ChannelInfo
        Ui.Run(Sub()
                   taldavo.GetInfoCH(0, info)
                   taldavo.SetNameCH(info.id, "ENVIADO1")
                   m.menuEnviarConfig.PerformClick()
               End Sub)
        Assert.True(Esperar(Function() m.tsslgral.Text = texto(15, 56)))

        Dim x5n = Path.Combine(Ui.Carpeta, "ilegible.x5n")
        File.WriteAllBytes(x5n, Enumerable.Repeat(CByte(&H5A), 512).ToArray())
        Ui.Archivo = x5n
        Ui.Run(Sub() m.menuEnviarArchivo.PerformClick())
        Ui.Archivo = Nothing
        Threading.Thread.Sleep(1000)

        Ui.Run(Sub()
                   m.menuNuevo.PerformClick()
                   Assert.True(taldavo.GetInfoCH(info.id, info))
                   Assert.NotEqual("ENVIADO1", info.name)
                   m.menuObtenerConfig.PerformClick()
               End Sub)
        Assert.True(Esperar(Function() taldavo.GetInfoCH(info.id, info) AndAlso info.name = "ENVIADO1"))
        Assert.Equal("admin", Ui.Run(Function() taldavo.info.username))
        SinRechazos()
    End Sub

    ''' <summary>
    ''' Detail (menu, dedonde = True): the unit's clock is set from the PC, a general-information field is
    ''' changed and sent (the form closes on the unit's answer), and read back from the unit it holds it.
    ''' </summary>
    <Fact>
    Public Sub El_detalle_cambiado_se_envia_y_se_lee_de_la_unidad()
        Entrar("admin", "admin")
        Dim d = Abrir(Of frmDetalle)(m.menuDetalle)
        Dim fila As Integer = -1
        Ui.Run(Sub()
                   Assert.True(d.gbReloj.Visible)
                   d.lblPC.Text = ""
                   d.btnRTC.PerformClick()
               End Sub)
        ' the unit's reply reloads the window, the PC's time too; only then is the unit free again
        Assert.True(Esperar(Function() d.lblPC.Text <> "" AndAlso Math.Abs((Date.ParseExact(d.lblRTC.Text, "dd/MM/yyyy HH:mm:ss", Nothing) - Date.Now).TotalSeconds) < 3))
        Ui.Run(Sub()
                   fila = d.grilla.Rows.Cast(Of DataGridViewRow)().First(Function(r) Not r.Cells(2).ReadOnly).Index
                   d.grilla(2, fila).Value = "Circuito 7"
                   d.btnAceptar.PerformClick()
               End Sub)
        ' closed by the unit's reply; the menu opens it again once its modal loop has ended
        Assert.True(Esperar(Function() Not d.Visible AndAlso Not d.Modal))
        d = Abrir(Of frmDetalle)(m.menuDetalle)
        Ui.Run(Sub()
                   taldavo.SetInfoParam(d.grilla(0, fila).Value, "")
                   d.btnObtener.PerformClick()
               End Sub)
        Assert.True(Esperar(Function() "Circuito 7".Equals(d.grilla(2, fila).Value)))
        Ui.Run(Sub() d.btnCerrar.PerformClick())
        Assert.Empty(Mensajes())
    End Sub

    ''' <summary>
    ''' Funcionalidades and About: the unit's functions are listed, none active; a text that is no hex
    ''' code is refused by the form, a hex activation code by the unit, and About shows the same state.
    ''' </summary>
    <Fact>
    Public Sub Las_funciones_siguen_inactivas_y_el_codigo_se_rechaza()
        Dim f = Abrir(Of frmFuncionalidad)(m.menuFuncionalidades)
        Ui.Run(Sub()
                   Assert.Equal(taldavo.functions.Length, f.dgv.Rows.Count)
                   Assert.All(f.dgv.Rows.Cast(Of DataGridViewRow)(), Sub(r) Assert.Equal("Desactivado", r.Cells(1).Value))
                   f.txtCodigo.Text = "XYZ"
                   f.btnAgregar.PerformClick()
               End Sub)
        Assert.Contains(texto(17, 1, False), Mensajes().Last())
        Ui.Run(Sub()
                   f.txtCodigo.Text = "1A2B3C4D"
                   f.btnAgregar.PerformClick()
               End Sub)
        Threading.Thread.Sleep(1000)
        Ui.Run(Sub()
                   f.frmFuncionalidad_Load(Nothing, Nothing)
                   Assert.All(f.dgv.Rows.Cast(Of DataGridViewRow)(), Sub(r) Assert.Equal("Desactivado", r.Cells(1).Value))
                   Assert.False(CBool(m.menuCANBus.Tag))
                   f.btnAceptar.PerformClick()
               End Sub)
        Dim a = Abrir(Of frmAcerca)(m.menuAcerca)
        Ui.Run(Sub()
                   Assert.Equal(taldavo.functions(0).description & ": Desactivado", a.lblFunc1.Text)
                   Assert.True(a.lblFunc1.Visible)
                   Assert.Equal(GetType(talraRia).Assembly.GetName().Version.ToString(), a.lblDll.Text)
                   a.btnSalir.PerformClick()
               End Sub)
        Assert.Single(Mensajes())
    End Sub

    ''' <summary>
    ''' Firmware: a file of the model's extension (the .cyacd text the bootloader host reads, with the stand-in's
    ''' silicon id: first row of the first flash array and last row of the last) is picked and sent; the unit
    ''' goes into its bootloader, the bar reaches 100 %, and the unit comes back with its menus.
    ''' </summary>
    <Fact>
    Public Sub El_firmware_se_graba_hasta_el_100_y_la_unidad_vuelve()
        Entrar("admin", "admin")
        Dim arc = Path.Combine(Ui.Carpeta, "nuevo" & Ui.Run(Function() taldavo.GetFirmwareExtension()))
        Dim lineas As New List(Of String) From {"2E1610690000"}
        For Each fila As Byte() In {New Byte() {0, 0, 0, 0, 4, 1, 2, 3, 4}, New Byte() {1, 0, &HFF, 0, 4, 5, 6, 7, 8}}
            lineas.Add(":" & String.Concat(fila.Select(Function(b) b.ToString("X2"))) & CByte((256 - fila.Sum(Function(b) CInt(b)) Mod 256) Mod 256).ToString("X2"))
        Next
        File.WriteAllLines(arc, lineas)

        Ui.Archivo = arc
        Dim fw = Abrir(Of frmFirmware)(m.menuFirmware)
        Dim maximo As Integer = 0
        Ui.Run(Sub()
                   AddHandler fw.barProgress.Invalidated, Sub() maximo = Math.Max(maximo, fw.barProgress.Value)
                   fw.btnSelectFile.PerformClick()
                   Assert.Equal(Path.GetFileName(arc), fw.txtFileName.Text)
                   fw.btnActualizar.PerformClick()
               End Sub)
        Assert.True(Esperar(Function() m.tsslModo.Text = texto(15, 13)))
        Assert.True(Esperar(Function() fw.lblEstado.Text = texto(15, 19)))
        Assert.Equal(100, maximo)
        Assert.True(Esperar(Function() m.tsslModo.Text = texto(15, 14) AndAlso m.menuEnviarConfig.Enabled))
        Ui.Run(Sub() fw.btnCancelar.PerformClick())
        SinRechazos()
    End Sub
End Class
