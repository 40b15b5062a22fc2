' Lets the user pick a firmware file and sends it to the connected device. The chosen file is kept
' in f_name, and btnActualizar_Click passes its full path to lst_cmd_new with SEND_FIRMWARE.
' Status comes back through UpgradeStatusReturn, which moves the progress bar and may re-enable
' the update button. stsEndProgress is set to 1 once a send is queued.
Imports Taldavo

Public Class frmFirmware

  Private f_name As System.IO.FileInfo = Nothing
  Public stsEndProgress As Byte = 0

  Private Sub btnSelectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectFile.Click
    ' The filter's label and pattern both use the extension from GetFirmwareExtension, so the
    ' dialog lists only those files.
    OpenFileDialog.Filter = "Archivos (*" + taldavo.GetFirmwareExtension + ")|*" + taldavo.GetFirmwareExtension
    OpenFileDialog.FileName = ""
    OpenFileDialog.RestoreDirectory = True
    If OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
      btnActualizar.Enabled = True
      f_name = New System.IO.FileInfo(OpenFileDialog.FileName)
      txtFileName.Text = f_name.Name
    End If
  End Sub

  Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
    frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)

  End Sub

  Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
    frmMDIGeneral.tsslgral.Text = ""
    Me.Close()
  End Sub

  Private Sub btnActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActualizar.Click
    If Not EquipoConectado Then
      MsgBox(texto(0, 2, False), MsgBoxStyle.Information, texto(0, 7, False))
      Exit Sub
    End If
    If Not frmMDIGeneral.Est_Con_Act Then
      ' Bit 2 of the access mask is required. If it is clear, the login dialog gets one chance to
      ' set it. The update stops if the bit is still clear.
      If (taldavo.info.access And 2UL) = 0UL Then
        frmLogin.ShowDialog(Me)
        Pausa(0)
        If (taldavo.info.access And 2UL) = 0UL Then Exit Sub
      End If
    End If
    ' The form's load enables btnActualizar, so a click can arrive before any file was chosen.
    If f_name Is Nothing Then Exit Sub
    lblEstado.Visible = False
    If MsgBox(texto(12, 1, False), MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, texto(0, 4, False)) = MsgBoxResult.No Then Exit Sub
    btnActualizar.Enabled = False
    lst_cmd_new(12, talraRia.CmdRxCodes.SEND_FIRMWARE, f_name.FullName)
    stsEndProgress = 1
  End Sub

  Public Sub UpgradeStatusReturn(ByVal cmd As Integer, ByVal value As Integer)

    Select Case cmd
      Case 0			  '0 = end
        ' While stsEndProgress is 1, an end report leaves the button disabled.
        If txtFileName.Text <> "" And stsEndProgress <> 1 Then
          btnActualizar.Enabled = True
        End If
      Case 1			  '1 = barra de progreso
        barProgress.Value = value
    End Select

  End Sub

  Public Sub frmFirmware_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    lblEstado.Visible = False
    Dim item As Taldavo.valbezaBInfo.InfoItem = Nothing
    taldavo.GetInfoParam("FIRMWARE", item)
    lblVersion.Text = "Version Actual: " + item.value
    barProgress.Value = 0
    btnActualizar.Enabled = True

  End Sub

End Class
