Imports taldaNix
Imports Taldavo

''' <summary>The main window's menu items, through its own handlers.</summary>
Public Class MenuTests
    Inherits ConPrincipal

    ''' <summary>The names of every channel of the configuration being edited.</summary>
    Private Shared Function Nombres() As List(Of String)
        Dim lista As New List(Of String)
        Dim info As New valbezaBConfig.ChannelInfo
        ' GetInfoCH fills info for index lista.Count, and the loop stops at the first index it
        ' does not fill; an empty configuration gives an empty list.
        While ConfigInternas.taldavo.GetInfoCH(lista.Count, info)
            lista.Add(info.name)
        End While
        Return lista
    End Function

    ''' <summary>New, then a channel renamed and saved (Save As dialog), then New and Open (Open dialog).</summary>
    <Fact>
    Public Sub Nuevo_guardar_y_abrir_devuelven_los_mismos_canales()
        Dim arc = Path.Combine(Ui.Carpeta, "nuevo.c5n")
        Ui.Run(Sub()
                   m.menuNuevo.PerformClick()
                   Dim info As New valbezaBConfig.ChannelInfo
                   ConfigInternas.taldavo.GetInfoCH(0, info)
                   ' Channel 0 gets a name that a fresh New does not give, so the later check can
                   ' tell that the reopened channels came from the file.
                   ConfigInternas.taldavo.SetNameCH(info.id, "PRUEBA1")
                   ' The file keeps 14 characters of a name; some default names are longer.
                   Dim guardados = Nombres().ConvertAll(Function(n) Left(n, 14))
                   ' No file is open yet, so Save opens the Save As dialog, and the harness types
                   ' this name into it.
                   Ui.Archivo = arc
                   m.menuGuardar.PerformClick()
                   Assert.True(File.Exists(arc))
                   m.menuNuevo.PerformClick()
                   Assert.DoesNotContain("PRUEBA1", Nombres())
                   Ui.Archivo = arc
                   m.menuAbrir.PerformClick()
                   Assert.Equal(guardados, Nombres())
                   ' fileOpen is the path that the window now treats as its open file.
                   Assert.Equal(arc, m.fileOpen)
               End Sub)
    End Sub

    <Fact>
    Public Sub Abrir_un_archivo_de_otro_modelo_se_rechaza_con_mensaje()
        Dim arc = Path.Combine(Ui.Carpeta, "shift.c5n")
        ' This writes a Shift-model file directly, outside the UI, so it belongs to a different
        ' model than the NG window.
        Assert.True(New valbezaBConfig(valbezaDevice.DevCodes.TALDAVO_SHIFT_VALBEZA).SaveFile(arc, 0))
        Ui.Run(Sub()
                   Dim antes = Nombres()
                   Ui.Archivo = arc
                   m.menuAbrir.PerformClick()
                   ' Vistos entries are "title|text", so EndsWith matches the message text
                   ' whatever the dialog title is.
                   Assert.Contains(Ui.Vistos, Function(v) v.EndsWith(texto(0, 15)))
                   ' The refused file leaves the loaded channels unchanged.
                   Assert.Equal(antes, Nombres())
               End Sub)
    End Sub

    <Fact>
    Public Sub La_lista_de_recientes_tiene_el_archivo_guardado_y_lo_reabre()
        Dim arc = Path.Combine(Ui.Carpeta, "reciente.c5n")
        Dim otro = Path.Combine(Ui.Carpeta, "reciente2.c5n")
        Ui.Run(Sub()
                   Ui.Archivo = arc
                   m.GuardarComoToolStripMenuItem.PerformClick()
                   ' The file just saved is first in the recent list.
                   Dim item = m.menuRecientes.DropDownItems(0)
                   Assert.Equal(arc, item.Text)
                   item.PerformClick()
                   Assert.Equal(arc, m.fileOpen)
                   Assert.Equal(texto(15, 42), m.tsslgral.Text)
                   ' A recent file that is refused (now another model's) does not become the open file.
                   Ui.Archivo = otro
                   m.GuardarComoToolStripMenuItem.PerformClick()
                   ' otro is saved after arc, so arc moves to index 1, and it is then overwritten
                   ' with a Shift file so that reopening it is refused.
                   Assert.True(New valbezaBConfig(valbezaDevice.DevCodes.TALDAVO_SHIFT_VALBEZA).SaveFile(arc, 0))
                   m.menuRecientes.DropDownItems(1).PerformClick()
                   Assert.Contains(Ui.Vistos, Function(v) v.EndsWith(texto(0, 15)))
                   Assert.Equal(otro, m.fileOpen)
               End Sub)
    End Sub

    <Fact>
    Public Sub Guardar_como_cancelado_deja_el_archivo_abierto()
        Dim arc = Path.Combine(Ui.Carpeta, "abierto.c5n")
        Ui.Run(Sub()
                   Ui.Archivo = arc
                   m.GuardarComoToolStripMenuItem.PerformClick()
                   ' With no file name set, the harness closes the Save As dialog with Respuesta,
                   ' here Cancel, instead of typing a name.
                   Ui.Archivo = Nothing
                   Ui.Respuesta = DialogResult.Cancel
                   m.GuardarComoToolStripMenuItem.PerformClick()
                   Assert.Equal(arc, m.fileOpen)
               End Sub)
    End Sub

    ''' <summary>A save that fails is not shown as done and keeps the changes marked as unsaved, so New still asks about them.</summary>
    <Fact>
    Public Sub Guardar_fallido_deja_los_cambios_sin_guardar()
        Dim carpeta = Path.Combine(Ui.Carpeta, "quitada")
        ' The folder exists for the first Save As and is deleted afterwards, so later saves into
        ' it fail.
        Directory.CreateDirectory(carpeta)
        Ui.Run(Sub()
                   Ui.Archivo = Path.Combine(carpeta, "quitada.c5n")
                   m.GuardarComoToolStripMenuItem.PerformClick()
                   ' the file's folder is removed, then a screen's changes are saved to it
                   Directory.Delete(carpeta, True)
                   ' This marks unsaved changes, as an edited screen would.
                   faltaGuardar = True
                   m.menuGuardar.PerformClick()
                   ' texto(15, 38) is the status text of a finished save, so its absence shows
                   ' that the failure was not reported as done.
                   Assert.NotEqual(texto(15, 38), m.tsslgral.Text)
                   ' and saved as a file in that missing folder
                   m.GuardarComoToolStripMenuItem.PerformClick()
                   ' Ui.Archivo still names the path inside the deleted folder.
                   Assert.False(File.Exists(Ui.Archivo))
                   ' The title stays m.Titulo, so the failed file name was not taken as the open
                   ' file.
                   Assert.Equal(m.Titulo, m.Text)
                   ' The name is cleared so that the dialogs raised by New are answered with
                   ' Respuesta instead of being given a file name.
                   Ui.Archivo = Nothing
                   ConfigScreensBTests.NuevoPregunta(m)
               End Sub)
    End Sub

    <Fact>
    Public Sub Cada_pantalla_se_abre_desde_su_menu()
        Ui.Run(Sub()
                   Dim forms = taldaNix.My.MyProject.Forms
                   ' Each menu item maps to the default form instance it is expected to show.
                   Dim pares As New Dictionary(Of ToolStripItem, Form) From {
                       {m.menuEntradas, forms.frmListaEntradasSalidas}, {m.menuAlarmas, forms.frmListaAlarmas},
                       {m.menuCanales, forms.frmCanalesAdquisicion}, {m.menuMonitor1, forms.frmMonitor1},
                       {m.menuCANBus, forms.frmListaCAN}, {m.MenuGPS, forms.frmGps},
                       {m.manuCalendario, forms.frmCalendario}, {m.manuContadores, forms.frmListaContadores},
                       {m.manuScoring, forms.frmScoring}, {m.menuEventos, forms.frmListaEventos},
                       {m.manuEventos, forms.frmListaEventosAva}, {m.manuControl, forms.frmControl},
                       {m.menuDashboard, forms.frmDashboard}, {m.menuDiagnóstico, forms.frmListaDiagnostico}}
                   For Each par In pares
                       par.Key.PerformClick()
                       Assert.True(par.Value.Visible, par.Key.Name)
                   Next
                   ' Opening these screens raises no dialog at all.
                   Assert.Empty(Ui.Vistos)
               End Sub)
    End Sub

    <Fact>
    Public Sub CAN_Bus_queda_cerrado_si_el_equipo_tiene_la_funcion_inactiva()
        Ui.Run(Sub()
                   ' A connected unit whose CAN function is off is shown as EquipoConectado with
                   ' Tag False; the shared flag is reset right after the click.
                   EquipoConectado = True
                   m.menuCANBus.Tag = False
                   m.menuCANBus.PerformClick()
                   EquipoConectado = False
                   Assert.False(taldaNix.My.MyProject.Forms.frmListaCAN.Visible)
                   ' Exactly one message is shown, titled Administrador, and no CAN window opens.
                   Assert.Equal({"Administrador|" & texto(15, 27)}, Ui.Vistos)
               End Sub)
    End Sub

    <Fact>
    Public Sub Cerrar_todo_pregunta_una_vez_y_guarda_las_ventanas_cambiadas()
        Ui.Run(Sub()
                   Dim forms = taldaNix.My.MyProject.Forms
                   Dim sal As New valbezaBConfig.ChannelInfo, pwm As New valbezaBConfig.ChannelInfo
                   ' This overload picks channel 0 within the LOGICOS and the PWM groups.
                   ConfigInternas.taldavo.GetInfoCH(0, "LOGICOS", sal)
                   ConfigInternas.taldavo.GetInfoCH(0, "PWM", pwm)
                   ' The channel id goes into lblid before ReadXML fills the screen for that
                   ' channel.
                   forms.frmConfigSalidas.lblid.Text = sal.id
                   ReadXML("", forms.frmConfigSalidas, True)
                   ' The name is typed after loading, so each screen holds an unsaved change.
                   forms.frmConfigSalidas.txtNombre.Text = "SAL1"
                   forms.frmConfigSalidasPWM.lblid.Text = pwm.id
                   ReadXML("", forms.frmConfigSalidasPWM, True)
                   forms.frmConfigSalidasPWM.txtNombre.Text = "PWM1"
                   ' Yes answers the save question that closing all windows asks.
                   Ui.Respuesta = DialogResult.Yes
                   m.menuCerrar.PerformClick()
                   ' Two changed windows still produce a single question.
                   Assert.Equal(1, Ui.Vistos.Count)
                   Assert.Empty(m.MdiChildren)
                   Dim nombre As String = ""
                   ' GetCHName returns the stored name through nombre, which shows that each
                   ' window's change was saved.
                   ConfigInternas.taldavo.GetCHName(sal.id, nombre)
                   Assert.Equal("SAL1", nombre)
                   ConfigInternas.taldavo.GetCHName(pwm.id, nombre)
                   Assert.Equal("PWM1", nombre)
               End Sub)
    End Sub

End Class
