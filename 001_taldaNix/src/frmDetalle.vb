Imports Taldavo
Public Class frmDetalle

    ''' <summary>
    ''' True when opened from the Detalle menu: the fields are sent to the unit (SEND_INFO_GRAL) and
    ''' its clock can be set. False when opened before a recordings download: the fields go into
    ''' the downloaded files' information block and the form returns DialogResult.OK to start the
    ''' download.
    ''' </summary>
    Public dedonde As Boolean
    ''' <summary>
    ''' Date of the recording to download, as listed; "" when several files are downloaded.
    ''' </summary>
    Private dt_file As String = ""

    Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub

    Public Sub SetDT_File(ByVal dt As String)
        dt_file = dt
    End Sub

    ''' <summary>
    ''' Fills the grid with the unit's general information, in the order of GetListParamID. The
    ''' identity fields (model, serial, firmware, protocol, configuration) are read-only.
    ''' </summary>
    Public Sub frmDetalle_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim item As New valbezaBInfo.InfoItem
        grilla.Rows.Clear()
        For Each id As String In taldavo.GetListParamID()
            If taldavo.GetInfoParam(id, item) Then
                grilla.Rows.Add(item.id, item.name, item.value)
                grilla.Rows(grilla.Rows.Count - 1).Cells(2).ReadOnly = Not item.write
                If Not item.write Then grilla.Rows(grilla.Rows.Count - 1).Cells(2).Style.BackColor = Color.LightGray
            End If
        Next

        ' Menu: clock group, sent to the unit. Download: recording date, when one file is downloaded.
        gbReloj.Visible = dedonde
        btnObtener.Visible = dedonde
        gbArchivo.Visible = Not dedonde And dt_file <> ""
        If dedonde Then
            lblRTC.Text = taldavo.dev_rtc.ToString("dd/MM/yyyy HH:mm:ss")
            lblPC.Text = DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss")
            btnRTC.Enabled = EquipoConectado
            btnObtener.Enabled = EquipoConectado
            btnAceptar.Enabled = EquipoConectado
        Else
            btnAceptar.Enabled = True
            If dt_file <> "" Then
                Try
                    dtpFecha.Value = Convert.ToDateTime(dt_file)
                Catch ex As Exception
                    dtpFecha.Value = DateTime.Now
                End Try
            End If
        End If
    End Sub

    Private Sub btnRTC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRTC.Click
        ' The unit takes this computer's time; the reply reloads the form.
        lst_cmd_new(frm_Detalle, talraRia.CmdRxCodes.SET_RTC, Nothing)
    End Sub

    Private Sub btnObtener_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnObtener.Click
        lst_cmd_new(frm_Detalle, talraRia.CmdRxCodes.GET_INFO_GRAL, Nothing)
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        grilla.EndEdit()
        If dedonde Then
            ' The form closes when the unit confirms SEND_INFO_GRAL.
            For Each fila As DataGridViewRow In grilla.Rows
                If Not fila.Cells(2).ReadOnly Then taldavo.SetInfoParam(fila.Cells(0).Value, fila.Cells(2).Value & "")
            Next
            lst_cmd_new(frm_Detalle, talraRia.CmdRxCodes.SEND_INFO_GRAL, Nothing)
        Else
            For Each fila As DataGridViewRow In grilla.Rows
                If Not fila.Cells(2).ReadOnly Then taldavo.SetInfoParamAdq(fila.Cells(0).Value, fila.Cells(2).Value & "")
            Next
            ' The recording's start date is replaced only for a single file.
            If dt_file <> "" Then
                taldavo.SetAdqFileDate(dtpFecha.Value.ToString("yyyy-MM-dd HH:mm:ss"))
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrar.Click
        Me.Close()
    End Sub
End Class
