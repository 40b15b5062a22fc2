Imports System.ComponentModel

Public Class frmFuncionalidad


#Region "--Botones--"
    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Me.Close()
    End Sub
#End Region

    Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from taldavo.functions, one row per function with a colored status, and
    ''' sets the Tag of the CAN bus and GPS menus from the first two entries.
    ''' </summary>
    Public Sub frmFuncionalidad_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Clearing first keeps the grid from duplicating rows, because this Public handler can run
        ' again after the form has loaded.
        dgv.Rows.Clear()

        ' With no connection or no function list, adding is disabled and the grid stays empty.
        If Not EquipoConectado Or taldavo.functions Is Nothing Then
            btnAgregar.Enabled = False
            Exit Sub
        End If

        btnAgregar.Enabled = True

        For i = 0 To taldavo.functions.Length - 1
            dgv.Rows.Add(taldavo.functions(i).description, "")
            If taldavo.functions(i).active Then
                If taldavo.functions(i).test_mode Then
                    ' Rows.Add appends, so Rows.Count - 1 is the row just added; test mode only
                    ' counts when the function is active.
                    dgv.Rows.Item(dgv.Rows.Count - 1).Cells(1).Value = "Prueba"
                    dgv.Rows.Item(dgv.Rows.Count - 1).Cells(1).Style.ForeColor = Color.Orange
                Else
                    dgv.Rows.Item(dgv.Rows.Count - 1).Cells(1).Value = "Activado"
                    dgv.Rows.Item(dgv.Rows.Count - 1).Cells(1).Style.ForeColor = Color.Green
                End If
            Else
                dgv.Rows.Item(dgv.Rows.Count - 1).Cells(1).Value = "Desactivado"
                dgv.Rows.Item(dgv.Rows.Count - 1).Cells(1).Style.ForeColor = Color.Red
            End If
        Next

        'barra desactivar
        frmMDIGeneral.menuCANBus.Tag = False
        ' The Tag stays False when the list has no entry at that index, for example GPS with a
        ' one-entry list.
        If taldavo.functions.Length > 0 Then
            If taldavo.functions(0).active Then frmMDIGeneral.menuCANBus.Tag = True
        End If

        frmMDIGeneral.MenuGPS.Tag = False
        If taldavo.functions.Length > 1 Then
            If taldavo.functions(1).active Then frmMDIGeneral.MenuGPS.Tag = True
        End If

    End Sub

    Private Sub btnAgregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAgregar.Click

        Try

            If Not EquipoConectado Then
                MsgBox(texto(0, 2, False), MsgBoxStyle.Information, texto(0, 7, False))
                Exit Sub
            End If

            ' An empty or whitespace-only code is ignored without a message.
            If Trim(txtCodigo.Text) = "" Then Exit Sub

            ' Parses the text as hexadecimal, so "1A" gives 26; bad or too-large text throws and
            ' the Catch below shows an error.
            Dim value As UInt32 = Convert.ToUInt32(txtCodigo.Text, 16)

            lst_cmd_new(12, Global.Taldavo.talraRia.CmdRxCodes.SET_CODE, value)

            ' The box is cleared only after the command call returns without an exception.
            txtCodigo.Text = ""

            frmMDIGeneral.barra(1)

        Catch ex As Exception
            MsgBox(texto(17, 1, False), MsgBoxStyle.Critical, texto(0, 7, False))
        End Try

    End Sub

End Class
