' Menu and toolbar handlers on the MDI main window set the status-bar text and open the program's
' child windows, and they also drive a channel reset that runs one step per timer tick. reset
' collects the checked channel ids from a grid into reset_canal, and Timer2_Tick then sends one
' MONITOR_SET per channel. The tick reacts to reset_estado for a denied access or an error, and it
' clears all reset_* fields when the run ends. On a denied access Timer2 stops and TimerAcceso
' shows the login dialog, which resumes the run or drops the list. Timer1 animates the progress
' bar, tipo_shift opens one of the four shift codes and highlights it in the paddle list, and the
' recent-files submenu reopens up to five stored paths.
Imports Taldavo.talraRia.CmdRxCodes
Imports Taldavo.talraRia.CmdCodes
Imports Taldavo.valbezaBConfig
Imports Taldavo.talraRia
Imports System.IO


Partial Public Class frmMDIGeneral
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Both the menu entry and the toolbar button run this. Most handlers below follow the same
    ''' pattern: write a texto entry into tsslgral, then call ReadXML with an empty first argument,
    ''' the target form and True.
    ''' </summary>
    Private Sub menuArchivos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuArchivos.Click, btnarchivos.Click
        'Adquisicion de datos
        tsslgral.Text = texto(15, 64, False)
        ReadXML("", frmAdquisicion, True)
    End Sub


    Private Sub menuUsuarios_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuUsuarios.Click, btnusuarios.Click
        ' The command is queued before the modal dialog opens. ShowDialog blocks until the dialog
        ' closes, so the queued command is already pending while the dialog is up.
        lst_cmd_new(15, lstFrmAdminUsers, Nothing)
        frmAdminUsers.ShowDialog(Me)
    End Sub


    Private Sub menuFirmware_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuFirmware.Click, btnfirmware.Click
        frmFirmware.ShowDialog(Me)
    End Sub

    Private Sub menuLogin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuLogin.Click, btnLogin.Click
        ' ShowDialog is modal, so resett runs only after the login dialog closes, whatever its
        ' result, and only if the scoring window is open.
        frmLogin.ShowDialog(Me)
        If frmScoring.Visible Then
            frmScoring.resett()
        End If
    End Sub

    Private Sub menuPropiedades_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuPropiedades.Click
        tsslgral.Text = texto(15, 65, False)
        frmPropiedades.ShowDialog(Me)
    End Sub

    Private Sub menuUnidades_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuUnidades.Click, btnunidades.Click
        tsslgral.Text = texto(15, 66, False)
        ReadXML("", frmUnidadConfig, True)
    End Sub

    Private Sub menuFuncionalidades_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuFuncionalidades.Click
        frmFuncionalidad.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' 1 starts the activity bar (Timer1), 2 stops it and empties the bar.
    ''' </summary>
    Public Function barra(ByVal ac As Integer)
        ' Case 1 restarts the bar from zero with Timer1 ticking, and case 2 stops Timer1 and
        ' leaves the bar at zero. Any other value changes nothing.
        Select Case ac
            Case 1
                tsslProgreso.Value = 0
                Timer1.Enabled = True
            Case 2
                Timer1.Enabled = False
                tsslProgreso.Value = 0
        End Select
    End Function

    ''' <summary>
    ''' Reloads the visible lists after the configuration changed.
    ''' </summary>
    Public Sub actTodo()
        ' Each visible list gets its refresh handler called with Nothing for sender and args, so
        ' those handlers must not use either. Hidden lists are not touched.
        If frmListaEntradasSalidas.Visible Then frmListaEntradasSalidas.tsbActualizar_Click(Nothing, Nothing)
        If frmListaAlarmas.Visible Then frmListaAlarmas.tsbActualizar_Click(Nothing, Nothing)
        If frmListaCAN.Visible Then frmListaCAN.tsbActualizar_Click(Nothing, Nothing)
        If frmListaContadores.Visible Then frmListaContadores.tsbActualizar_Click(Nothing, Nothing)
        If frmListaEventos.Visible Then frmListaEventos.tsbActualizar_Click(Nothing, Nothing)
        If frmListaEventosAva.Visible Then frmListaEventosAva.tsbActualizar_Click(Nothing, Nothing)
        If frmListaDiagnostico.Visible Then frmListaDiagnostico.tsbActualizar_Click(Nothing, Nothing)
        If frmListaOBD2.Visible Then frmListaOBD2.tsbActualizar_Click(Nothing, Nothing)
        If frmCanalesAdquisicion.Visible Then frmCanalesAdquisicion.tsbActualizar_Click(Nothing, Nothing)
        If frmCalendario.Visible Then frmCalendario.tsbActualizar_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Reloads the visible channel editors from the new configuration.
    ''' </summary>
    Public Sub actConfig()
        ' Reruns frm_Load on each visible editor, passing Nothing arguments, so the editor
        ' rebuilds its fields. Hidden editors are left as they are.
        If frmConfigEntradas.Visible Then frmConfigEntradas.frm_Load(Nothing, Nothing)
        If frmConfigEntradasPulso.Visible Then frmConfigEntradasPulso.frm_Load(Nothing, Nothing)
        If frmConfigSalidas.Visible Then frmConfigSalidas.frm_Load(Nothing, Nothing)
        If frmConfigSalidasPWM.Visible Then frmConfigSalidasPWM.frm_Load(Nothing, Nothing)
        If frmConfigAlarmas.Visible Then frmConfigAlarmas.frm_Load(Nothing, Nothing)
        If frmConfigCAN.Visible Then frmConfigCAN.frm_Load(Nothing, Nothing)
        If frmConfigContadores.Visible Then frmConfigContadores.frm_Load(Nothing, Nothing)
        If frmConfigEventos.Visible Then frmConfigEventos.frm_Load(Nothing, Nothing)
        If frmConfigEventosAva.Visible Then frmConfigEventosAva.frm_Load(Nothing, Nothing)
        If frmConfigDiagnostico.Visible Then frmConfigDiagnostico.frm_Load(Nothing, Nothing)
        If frmConfigOBD2.Visible Then frmConfigOBD2.frm_Load(Nothing, Nothing)
        If frmConfigValves.Visible Then frmConfigValves.frm_Load(Nothing, Nothing)
        If frmConfigShifts.Visible Then frmConfigShifts.frm_Load(Nothing, Nothing)
        If frmConfigChInternoControl.Visible Then frmConfigChInternoControl.frm_Load(Nothing, Nothing)
        If frmControl.Visible Then frmControl.frm_Load(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The unit's general information has been read: a visible detail window shows it again.
    ''' </summary>
    Public Sub ActDetalle()
        If frmDetalle.Visible Then frmDetalle.frmDetalle_Load(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Funcion temporal que simula actividades
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The bar is frozen while the firmware window is visible. Otherwise it climbs by 10 per
        ' tick and wraps to 1 after reaching 100: 0, 10, …, 100, 1, 11, …, 91, then 100 (because
        ' 91+10 exceeds 100), then 1 again.
        If Not (frmFirmware.Visible) Then
            If (tsslProgreso.Value >= 100) Then
                tsslProgreso.Value = 1
            Else
                If tsslProgreso.Value + 10 > 100 Then
                    tsslProgreso.Value = 100
                Else
                    tsslProgreso.Value += 10
                End If
            End If
        End If
    End Sub



    Public Function reset(ByRef grilla As System.Windows.Forms.DataGridView, ByVal type As Integer)


        ' Resetting requires the programar bit in taldavo.info.access. Without it the login dialog
        ' is shown, Pausa(0) is called, and the bit is checked again. If it is still missing, the
        ' function leaves without setting a return value.
        If (taldavo.info.access And diccionario.access.programar) = 0 Then
            frmLogin.ShowDialog(Me)
            Pausa(0)
            If (taldavo.info.access And diccionario.access.programar) = 0 Then
                Exit Function
            End If
        End If


        ' Answering No returns False before any shared reset state is touched.
        If MessageBox.Show(texto(0, 3, False), texto(0, 4, False), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Return False
        End If


        ' Any running reset tick is stopped, and the status left over from an earlier run is
        ' cleared before the list is built.
        Timer2.Enabled = False
        reset_estado = 0


        ' This is the index of the check-box column: 7 by default, or 6 for type 2, the type whose
        ' completion refreshes frmListaContadores.
        Dim col As Byte = 7
        If type = 2 Then
            col = 6
        End If

        For k As Integer = 0 To grilla.Rows.Count - 1
            ' Each checked row appends its column-0 id, and the array grows by one for each
            ' append. For example, if rows 0 and 3 are checked, reset_canal ends with those two
            ' ids and Length 2.
            If grilla.Rows(k).Cells(col).Value = True Then

                If reset_canal Is Nothing Then
                    ReDim reset_canal(0)
                Else
                    ReDim Preserve reset_canal(reset_canal.Length)
                End If

                reset_canal(reset_canal.Length - 1) = grilla.Rows(k).Cells(0).Value

            End If
        Next


        ' With no checked rows, the function returns False and Timer2 stays off.
        If reset_canal Is Nothing Then
            Return False
        End If

        ' Maximum equals the channel count, so setting tsslProgreso.Value = reset_i in Timer2_Tick
        ' fills the bar exactly when every channel has been sent.
        tsslProgreso.Value = 0
        tsslProgreso.Step = 1
        tsslProgreso.Maximum = reset_canal.Length

        ' Timer2_Tick reads reset_type to pick the status text and, when the run ends, the list to
        ' refresh.
        reset_type = type
        Timer2.Enabled = True
        Return True
    End Function


    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        ' This is the completion branch. It clears every shared reset field so the next reset
        ' starts empty. By type, it refreshes alarms (1), counters (2), events (3) or advanced
        ' events (4); type 5 only adds text. Channel ids collected in reset_err_texto are reported
        ' together in one message.
        If (reset_fin Or reset_i >= reset_canal.Length) Then
            Timer2.Enabled = False
            reset_canal = Nothing
            reset_fin = False
            reset_i = 0
            tsslgral.Text = texto(15, 67)
            tsslProgreso.Value = 0
            reset_err_count = 0
            reset_estado = 0


            If reset_type = 1 Then
                frmListaAlarmas.tsbActualizar_Click(Nothing, Nothing)

                tsslgral.Text &= texto(15, 68)
            ElseIf reset_type = 2 Then
                frmListaContadores.tsbActualizar_Click(Nothing, Nothing)

                tsslgral.Text &= texto(15, 69)
            ElseIf reset_type = 3 Then
                frmListaEventos.tsbActualizar_Click(Nothing, Nothing)

                tsslgral.Text &= texto(15, 70)
            ElseIf reset_type = 4 Then
                frmListaEventosAva.tsbActualizar_Click(Nothing, Nothing)

                tsslgral.Text &= texto(15, 71)
            ElseIf reset_type = 5 Then
                'actualizar OBD2
                tsslgral.Text &= texto(15, 72)
            End If

            Log(tag, "RESET -> reset_type: " & reset_type & ", " & tsslgral.Text)


            If reset_err_texto.Length > 0 Then
                Msg("error", True, texto(15, 84) & reset_err_texto, MessageBoxIcon.Information)
            End If
            reset_err_texto = ""

            Exit Sub
        End If

        ' An index pushed below zero by the step-back on a denied access or an error ends the run
        ' here instead of reading the array.
        If (reset_i < 0) Then
            reset_fin = True
            Exit Sub
        End If

        Dim tmp_i As ChannelInfo = Nothing

        ' GetInfoCH fills tmp_i for the current channel. A channel with status 0 is skipped
        ' without sending, and the bar catches up at the next send because its value is set to
        ' reset_i.
        taldavo.GetInfoCH(reset_canal(reset_i), tmp_i)

        If tmp_i.status = 0 Then
            reset_i += 1
            Exit Sub
        End If


        ' A denied access steps the index back one so the refused channel is sent again later. For
        ' example, a refusal arriving when reset_i is 3 leaves reset_i at 2. Timer2 then stops and
        ' TimerAcceso takes over with the login dialog.
        If (reset_estado = lstDenyAccess) Then
            Log(tag, "RESET -> DENY_ACCESS ")
            reset_err_texto = ""
            reset_i -= 1
            Me.Timer2.Enabled = False
            Me.TimerAcceso.Enabled = True
            reset_err_count = 0
            reset_estado = 0
            Exit Sub
        End If


        ' While reset_estado holds lstDoReset, lstSuccess or lstNoRes, the tick sends nothing.
        If (reset_estado <> lstDoReset) And (reset_estado <> lstSuccess) And (reset_estado <> lstNoRes) Then

            ' The first error steps the index back so the failed channel is resent, and later
            ' errors keep resending it. For example, an error when reset_i is 5 moves it to 4 with
            ' count 1. On the tenth error, the id at index 4 goes into reset_err_texto, reset_i
            ' returns to 5, and this same tick goes on to send that next channel.
            If (reset_estado = lstError) Then
                Log(tag, "RESET -> ERROR")
                If reset_err_count = 0 Then
                    reset_i -= 1
                End If

                reset_err_count += 1

                If reset_err_count = 10 Then
                    reset_err_texto &= reset_canal(reset_i) & ", "
                    reset_err_count = 0
                    reset_estado = 0
                    reset_i += 1
                End If

            End If


            ' The reset command is a monitor write of value 0 to the channel id.
            Dim tmp_k As New ChMonitorValue
            tmp_k.id = reset_canal(reset_i)
            tmp_k.value = 0

            ' A return of WAIT (queued) counts as sent. Only then do the index and the progress bar
            ' move on. Any other result retries the same channel on the next tick.
            If (taldavo.ProcessCmd(MONITOR_SET, tmp_k) = ProcCodes.WAIT) Then
                reset_i += 1
                tsslProgreso.Value = reset_i

                ' After the last send, for example the third of 3 channels where reset_i equals
                ' Length, reset_fin is set and the next tick runs the completion branch.
                If reset_i = reset_canal.Length Then
                    reset_fin = True
                    Exit Sub
                End If


                ' The status text is rebuilt from scratch on each send: the texto(15, 73) prefix,
                ' the type text, then texto(15, 74) and a count such as "2 de 5".
                tsslgral.Text = ""


                tsslgral.Text = texto(15, 73) & tsslgral.Text


                If reset_type = 1 Then
                    tsslgral.Text &= texto(15, 68)
                ElseIf reset_type = 2 Then
                    tsslgral.Text &= texto(15, 69)
                ElseIf reset_type = 3 Then
                    tsslgral.Text &= texto(15, 70)
                ElseIf reset_type = 4 Then
                    tsslgral.Text &= texto(15, 71)
                ElseIf reset_type = 5 Then
                    tsslgral.Text &= texto(15, 72)
                End If


                tsslgral.Text &= texto(15, 74) & reset_i & " de " & reset_canal.Length
                Log(tag, "RESET -> ENVIADO , " & tsslgral.Text)
            End If

        End If


    End Sub

    Public Sub menuAyuda_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuAyuda.Click
        Try
            ' Process.Start hands this relative file name to the shell. Any exception, such as a
            ' missing file or no associated program, shows an information message instead.
            Process.Start("Manual ConfigVALBEZA.pdf")
        Catch ex As Exception
            MsgBox(texto(20, 0, False), MsgBoxStyle.Information, texto(0, 10, False))
        End Try
    End Sub

    Private Sub menuOBD2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuOBD2.Click, BtnOBD2.Click
        tsslgral.Text = texto(15, 83, False)
        ReadXML("", frmListaOBD2, True)
    End Sub


    Private Sub TimerAcceso_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAcceso.Tick

        ' The timer is disabled first, so each enable produces exactly one login attempt, and
        ' nothing happens if the login dialog is already open.
        TimerAcceso.Enabled = False

        If Not (frmLogin.Visible) Then


            frmLogin.ShowDialog(Me)

            ' A channel reset stopped by a denied access goes on from the refused channel once the
            ' user logs in. A cancelled login drops it, so the next reset starts with a new list.
            If reset_canal IsNot Nothing And Not Timer2.Enabled Then
                If frmLogin.DialogResult = Windows.Forms.DialogResult.OK Then
                    Timer2.Enabled = True
                Else
                    reset_canal = Nothing
                    reset_i = 0
                End If
            End If

            ' As in menuLogin_Click, an open scoring window is reset after the login dialog
            ' closes.
            If frmScoring.Visible Then
                frmScoring.resett()
            End If


        End If


    End Sub

    ''' <summary>
    ''' Four events, two menu entries and two buttons, share this handler.
    ''' </summary>
    Private Sub menuPadleShif_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuPaddleShif.Click, btnPaddleShift.Click, menuPaddleShift2.Click, btnPaddleShift2.Click
        tsslgral.Text = texto(15, 76, False)

        ReadXML("", frmListaShiftsPaddle, True)
    End Sub

    Private Sub menuGear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuGear.Click, btnGear.Click, menuGear2.Click, btnGear2.Click
        tsslgral.Text = texto(15, 77, False)
        frmConfigGear.ShowDialog(Me)
    End Sub


    ''' <summary>
    ''' If the shift editor has unsaved changes, Cancel aborts. Yes saves, and aborts if Guardar
    ''' fails. No clears the editor's save button through frms_btnGuardar and drops the changes.
    ''' Only after one of these does lblId get the new code.
    ''' </summary>
    Private Function tipo_shift(ByVal tipe As String, ByVal id As Integer)


        ' id selects the texto entry for the status bar; the four callers pass 78 to 81.
        tsslgral.Text = texto(15, id, False)
        Dim t As frmConfigShifts = frmConfigShifts

        If t.frm_Cambio Then
            Select Case MessageBox.Show(texto(0, 11, False) & frms_name(t.Name) & texto(0, 12, False), texto(0, 7, False), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                Case Windows.Forms.DialogResult.Cancel
                    Exit Function
                Case Windows.Forms.DialogResult.Yes
                    If Not (t.Guardar(True)) Then
                        Exit Function
                    End If

                Case Windows.Forms.DialogResult.No
                    frms_btnGuardar(frmConfigShifts, False)

            End Select
        End If

        t.lblId.Text = tipe

        ' frm_Load is called explicitly after ReadXML so that the editor reloads for the code just
        ' written into lblId.
        ReadXML("", frmConfigShifts, True)
        frmConfigShifts.frm_Load(Nothing, Nothing)


        ' This runs only when the paddle list is visible and its tipo is true. The first row whose
        ' column 0 equals the code gets the highlight. The row at ide_ant_shift has columns 0–2
        ' reset to black on white and is unselected. The new row's columns 0 and 2 turn white on
        ' green, the row is selected, and its index is stored for the next call. If no row
        ' matches, the old highlight stays.
        If frmListaShiftsPaddle.Visible And frmListaShiftsPaddle.tipo Then
            For k As Integer = 0 To frmListaShiftsPaddle.grilla.Rows.Count - 1
                If tipe = frmListaShiftsPaddle.grilla(0, k).Value Then

                    For j As Integer = 0 To 2
                        frmListaShiftsPaddle.grilla.Item(j, frmListaShiftsPaddle.ide_ant_shift).Style.ForeColor = Color.Black
                        frmListaShiftsPaddle.grilla.Item(j, frmListaShiftsPaddle.ide_ant_shift).Style.BackColor = Color.White
                    Next
                    ''deselecciono el id  
                    frmListaShiftsPaddle.grilla.Rows(frmListaShiftsPaddle.ide_ant_shift).Selected = False
                    ''la pongo el color que le corresponde 
                    frmListaShiftsPaddle.grilla.Item(0, k).Style.ForeColor = Color.White
                    frmListaShiftsPaddle.grilla.Item(0, k).Style.BackColor = Color.Green
                    frmListaShiftsPaddle.grilla.Item(2, k).Style.ForeColor = Color.White
                    frmListaShiftsPaddle.grilla.Item(2, k).Style.BackColor = Color.Green
                    'Marcando la nueva fila color verde y seleccióndola 
                    frmListaShiftsPaddle.grilla.Rows(k).Selected = True
                    frmListaShiftsPaddle.ide_ant_shift = k

                    Exit For
                End If
            Next
        End If

        t = Nothing


    End Function


    Private Sub menuShiftUP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuShiftUP.Click, btnShiftUp.Click, menuUPShift2.Click, btnShiftUp2.Click
        ' Each shift handler pairs a code with its status text: F01/78 here, and F02/79, F03/80,
        ' F04/81 below.
        tipo_shift("F01", 78)
    End Sub


    Private Sub menuShiftDOWN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuShiftDOWN.Click, btnShiftDown.Click, menuDownShift2.Click, btnShiftDown2.Click
        tipo_shift("F02", 79)
    End Sub


    Private Sub menuShiftNEUTRAL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuShiftNEUTRAL.Click, btnShiftNeutral.Click, menuNeutralShift2.Click, btnShiftNeutral2.Click
        tipo_shift("F03", 80)
    End Sub


    Private Sub menuShiftREVERSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuShiftREVERSE.Click, btnShiftReverse.Click, menuReverseShift2.Click, btnShiftReverse2.Click
        tipo_shift("F04", 81)
    End Sub


    Private Sub menuMonitorShift_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuMonitorShift.Click, btnMonitorShift.Click
        tsslgral.Text = texto(15, 82, False)
        ReadXML("", frmMonitorShift, True)
    End Sub


    Private Sub menuGenSignal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenSignal.Click, menuGenSignal.Click
        ReadXML("", frmGenSegnal, True)
    End Sub

#Region "Carga Reciente"
    Private Sub Reciente_click(ByVal sender As Object, ByVal e As EventArgs)

        ' The clicked menu item's Text is the file path, read late-bound through sender. If the
        ' file no longer exists, a message is shown and nothing else happens.
        If Not (File.Exists(sender.Text)) Then


            Msg("", True, texto(15, 87, False), MessageBoxIcon.Information)
            Exit Sub
        End If

        ' If the user cancels the question about the open windows, the file is not opened.
        If Not guardar_ventanas() Then Exit Sub

        ' Unsaved changes prompt a question. Yes with a known fileOpen queues a save to that file
        ' with TAR_File_Save 2. Yes without a known file shows Save As: Cancel aborts, and OK
        ' queues a save with TAR_File_Save 3. No sets TAR_File_Save to 0 and queues ABRIR_ARCHIVO
        ' with an empty path. With nothing unsaved, TAR_File_Save becomes File_Save_Abrir_42.
        If faltaGuardar Then
            Select Case MessageBox.Show(texto(15, 40, False), texto(0, 7, False), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
                Case Windows.Forms.DialogResult.Cancel
                    Exit Sub
                Case Windows.Forms.DialogResult.Yes

                    If fileOpen <> "" Then
                        'Guarda archivo existente
                        TAR_File_Save = 2
                        lst_cmd_new(15, GUARDAR_ARCHIVO, fileOpen)
                        Exit Select
                    Else
                        'No hay un archivo programado... Guarda como
                        sfdGuardar.FileName = ""
                        sfdGuardar.RestoreDirectory = True

                        Select Case sfdGuardar.ShowDialog

                            Case Windows.Forms.DialogResult.Cancel
                                Exit Sub
                            Case Windows.Forms.DialogResult.OK
                                'Guarda archivo existente
                                TAR_File_Save = 3
                                lst_cmd_new(15, GUARDAR_ARCHIVO, sfdGuardar.FileName)
                                Exit Select
                        End Select
                    End If
                Case Windows.Forms.DialogResult.No
                    TAR_File_Save = 0
                    lst_cmd_new(15, ABRIR_ARCHIVO, "")
            End Select


        Else
            TAR_File_Save = File_Save_Abrir_42
        End If

        'Pregutnar si guarda o no los cambios cargar archivo

        If Not lst_cmd_new(15, lstFrmUnidadOpen, sender.Text) Then Exit Sub

        ' fileOpen changes only after lst_cmd_new accepts the open command. A refused command
        ' leaves the previous path in place.
        fileOpen = ""
        fileOpen = sender.Text


    End Sub


    Private Sub Reciente_menu_carga()
        ' Clearing first keeps repeated calls from duplicating items. Keys Reciemtes_1 to
        ' Reciemtes_5 are read by their name attribute, and blank entries are skipped, so the
        ' submenu holds 0 to 5 paths that Reciente_click opens.
        menuRecientes.DropDownItems.Clear()
        For i As Integer = 1 To 5
            Dim itemReciente As New ToolStripMenuItem
            itemReciente.Name = "arc" + i.ToString
            itemReciente.Text = XMLvar("Reciemtes_" + i.ToString, "name", "")

            If itemReciente.Text <> "" Then
                menuRecientes.DropDownItems.Add(itemReciente)
                AddHandler itemReciente.Click, AddressOf Reciente_click
            End If
        Next
    End Sub
#End Region

    Private Sub menuDashboardFunción_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDashboardFuncion.Click, menuDashboardFunción.Click
        tsslgral.Text = texto(15, 88, False)
        ReadXML("", frmDashboard_Funcion, True)
    End Sub

    Private Sub menuPanelControl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuPanelControl.Click, btnPanelControl.Click
        ReadXML("", frmConfigChInternoControl, True)


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Sets ant back to 0 and empties the event viewer's list.
        ant = 0
        frmVisorEventos.lst1.Items.Clear()
        Return
    End Sub

    Private Sub menuVisorEventos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


        ' The viewer opens only when visorEventosEstado is true, and the menu entry is made
        ' visible at the same time.
        If visorEventosEstado Then
            menuVisorEventos.Visible = True
            ReadXML("", frmVisorEventos, True)

        End If

    End Sub

    Private Sub AdDashToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub EnviarArchivoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuEnviarArchivo.Click, btnEnviarFile.Click
        ' The dialog shows only files with the extension returned by GetEncConfigExtension. Any
        ' result other than Cancel queues ENVIAR_ARCHIVO with the chosen path.
        ofdAbrir.Filter = "Config Taldavo (*" + taldavo.GetEncConfigExtension + ")|*" + taldavo.GetEncConfigExtension

        ofdAbrir.RestoreDirectory = True
        If (ofdAbrir.ShowDialog() <> Windows.Forms.DialogResult.Cancel) Then
            lst_cmd_new(15, ENVIAR_ARCHIVO, ofdAbrir.FileName)
        End If
    End Sub

End Class
