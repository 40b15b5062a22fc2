' Handles input on an alarm configuration form: the single-channel alarm item grid, the name boxes
' and the unit, cancel and refresh buttons. Grid edits are filtered key by key through a handler
' attached to each editing text box, then checked on validation. One column is clamped, the value
' and time columns must pass ValidateNumber, and value edits are copied into ta before the graph
' is redrawn. Accepted edits, name changes and unit clicks call frms_btnGuardar with True, while
' cancel calls it with False and reloads the form. Each name change runs Habilitar, which reads
' both grids, the channel button tags, nombreRechazado and autoHab to set the state button.
Imports System.Globalization
Partial Public Class frmConfigAlarmas
    Inherits System.Windows.Forms.Form

    Private Sub gridAlarmItemsUnique_CellMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles gridAlarmItemsUnique.CellMouseMove
        If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then
            ' Only these two columns get the hand cursor, and headers (index -1) fall to the
            ' default.
            If e.ColumnIndex = gridAlarmItemsUnique.Columns.Item("colAlmUniqueCmp").Index Or e.ColumnIndex = gridAlarmItemsUnique.Columns.Item("colAlmUniqueActiv").Index Then
                Cursor = Cursors.Hand
            Else
                Cursor = Cursors.Default
            End If
        Else
            Cursor = Cursors.Default
        End If

    End Sub

    Private Sub gridAlarmItemsUnique_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles gridAlarmItemsUnique.CellValidating
        Dim valor As Decimal

        If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then
            If e.ColumnIndex = 3 Then
                If Not Decimal.TryParse(e.FormattedValue.ToString, valor) Then Exit Sub
                ' Keeps only the fractional part, since Int floors, so valor is in [0, 1) and the
                ' next test always scales it by 100.
                valor = valor - Int(valor)
                If valor < 10 Then
                    valor = valor * 100
                End If
                ' Trace with '.' as decimal separator: "65.536" gives 0.536, then 53.6, then 536,
                ' and adding 65 * 1000 gives 65536, which is above the limit and is clamped.
                If valor < 100 Then
                    valor = valor * 10
                End If
                valor = valor + Int(e.FormattedValue.ToString) * 1000

                If valor > 65535 Then
                    ' An oversized value is clamped rather than rejected, so the cell is never
                    ' held in edit.
                    If e.Cancel Then
                        e.Cancel = False
                    End If
                    If gridAlarmItemsUnique.IsCurrentCellInEditMode Then
                        gridAlarmItemsUnique.EditingControl.Text = CStr(65.535)
                        ' The edit may still commit the text read before this event, so the cell
                        ' is set again once the edit has ended.
                        gridAlarmItemsUnique.BeginInvoke(New MethodInvoker(Sub() sender.item(e.ColumnIndex, e.RowIndex).value = 65.535))
                    Else
                        ' Outside edit mode no pending edit can overwrite the cell, so the value
                        ' is set at once.
                        sender.item(e.ColumnIndex, e.RowIndex).value = 65.535
                    End If
                End If
            ElseIf e.ColumnIndex = gridAlarmItemsUnique.Columns.Item("colAlmUniqueValue").Index Or e.ColumnIndex = gridAlarmItemsUnique.Columns.Item("colAlmUniqueTime").Index Then
                ' An empty entry skips the number check and does not call frms_btnGuardar.
                If Not String.IsNullOrEmpty(e.FormattedValue.ToString) Then
                    Dim s As String = e.FormattedValue.ToString
                    If Not ConfigInternas.ValidateNumber(s) Then
                        ' Cancelling keeps the user in the cell until the text passes
                        ' ValidateNumber.
                        e.Cancel = True
                        Exit Sub
                    End If
                    ' Only column 2 feeds ta, whose entry is indexed by grid row, so the graph is
                    ' redrawn only for that column.
                    If e.ColumnIndex = 2 Then
                        ta(e.RowIndex).valor = e.FormattedValue
                        LoadGraphic()
                    End If
                    ConfigInternas.frms_btnGuardar(Me, True)
                End If
            End If
        End If
    End Sub

    Private Sub gridAlarmItemsUnique_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As system.EventArgs) Handles _
    gridAlarmItemsUnique.CurrentCellDirtyStateChanged
        ' Static keeps the flag across raises, so AlarmCH_Leave runs only on every second raise of
        ' this event.
        Static changeIt As Boolean = False

        If Not changeIt Then
            changeIt = True
        Else
            changeIt = False
            AlarmCH_Leave(sender, e)
        End If
    End Sub

    Private Sub gridAlarmItemsUnique_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles gridAlarmItemsUnique.EditingControlShowing
        Dim tb As TextBox
        tb = CType(e.Control, TextBox)
        If tb IsNot Nothing Then
            ' The grid reuses its editing text box, so removing first stops a handler from being
            ' attached once per edit.
            RemoveHandler tb.KeyPress, AddressOf textBoxCell_KeyPressFloat
            AddHandler tb.KeyPress, AddressOf textBoxCell_KeyPressFloat
        End If
    End Sub

    Private Sub textBoxCell_KeyPressFloat(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim sep() As Char = CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator.ToCharArray
        ' A typed '.' (code 46) is turned into ',' before the filter below runs.
        If Asc(e.KeyChar) = 46 Then
            e.KeyChar = ","
        End If

        ' Allowed keys are digits, the first char of the culture's currency decimal separator,
        ' backspace and '-'. Any other key is swallowed.
        If Not Char.IsDigit(e.KeyChar) And e.KeyChar <> Convert.ToChar(sep(0)) And e.KeyChar <> vbBack And e.KeyChar <> "-" Then
            e.Handled = True
        End If
    End Sub

    Private Sub btnUnidad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnidad.Click
        modUnidad.UnidadEstado(btnUnidad)
        ConfigInternas.frms_btnGuardar(Me, True)
    End Sub

    Private Sub txtNombre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNombre.KeyPress, txtNomActivacion.KeyPress, txtNomDesactivacion.KeyPress
        ' Each typed char in the three name boxes is replaced by what soloLetrasNum returns for
        ' its code.
        e.KeyChar = ConfigInternas.soloLetrasNum(Asc(e.KeyChar))
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' nombreRechazado is True when CheckNameCH rejects the name, shown in red, and Habilitar then keeps
        ' the state button off.
        If Not ConfigInternas.taldavo.CheckNameCH(lblId.Text, txtNombre.Text) Then
            txtNombre.ForeColor = Drawing.Color.Red
            nombreRechazado = True
        Else
            txtNombre.ForeColor = Drawing.Color.Black
            nombreRechazado = False
        End If
        Habilitar()
    End Sub

    ''' <summary>
    ''' Every path returns False, and callers in this file ignore the result. Only the state button
    ''' and estado are what it changes.
    ''' </summary>
    Private Function Habilitar()
        ConfigInternas.frms_btnGuardar(Me, True)
        ' One channel: when column 0 holds "No Activar" in row 0 and "No Desactivar" in row 1, the
        ' alarm has no trigger, so the state is forced off.
        If btnCanales1.Tag <> "" And btnCanal2.Tag = "" Then
            If gridAlarmItemsUnique(0, 0).Value.ToString = "No Activar" And gridAlarmItemsUnique(0, 1).Value.ToString = "No Desactivar" Then
                estado = ConfigInternas.btnEstado(btnEstado, False, False)
                Return False
            End If
        End If
        ' Two channels: the same check uses column 2 of gridAlarmItems, and an empty column 1 in
        ' row 0 also forces the state off.
        If btnCanales1.Tag <> "" And btnCanal2.Tag <> "" Then
            If gridAlarmItems(2, 0).Value.ToString = "No Activar" And gridAlarmItems(2, 1).Value.ToString = "No Desactivar" Then
                estado = ConfigInternas.btnEstado(btnEstado, False, False)
                Return False
            End If
            If gridAlarmItems(1, 0).Value.ToString = "" Then
                estado = ConfigInternas.btnEstado(btnEstado, False, False)
                Return False
            End If
        End If

        If nombreRechazado Or txtNombre.Text = "" Or btnCanales1.Tag = "" Then
            estado = ConfigInternas.btnEstado(btnEstado, False, False)
        Else
            ' Without autoHab the button is only enabled and estado is left as it was.
            If autoHab Then
                estado = ConfigInternas.btnEstado(btnEstado, True, False)
            Else
                btnEstado.Enabled = True
            End If
        End If
        Return False
    End Function

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click, tsbActualizar.Click
        ConfigInternas.frms_btnGuardar(Me, False)
        ' Runs after the call with False, so the load handler refills the controls.
        frm_Load(Nothing, Nothing)
    End Sub
End Class
