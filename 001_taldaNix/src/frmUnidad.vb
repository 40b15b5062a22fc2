''' <summary>
''' Dialog for picking a unit: typing in txtbuscar or changing cboTypo refills lstunidad through
''' uniBuscar, and each closing button records the outcome in selecunidad for the caller to read
''' once the form has closed.
''' </summary>
Public Class frmUnidad

    ''' <summary>
    ''' Dialog result: 0 means cancelled or no valid item chosen, 1 means a list item was accepted,
    ''' and 2 means the without-unit button was pressed.
    ''' </summary>
    Public selecunidad As Integer

    Private Sub txtbuscar_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtbuscar.TextChanged
        ' The text search passes type 0 and an uppercased wildcard pattern, so typing "kg"
        ' searches "*KG*".
        uniBuscar(UCase("*" & txtbuscar.Text & "*"), 0, cboTypo, lstunidad)
    End Sub

    Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub

    Private Sub cboTypo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTypo.SelectedIndexChanged
        ' Index 0 or no selection (-1) lists everything with "**"; any other index filters by that
        ' index with empty text.
        If Me.cboTypo.SelectedIndex < 1 Then
            uniBuscar("**", 0, cboTypo, lstunidad)
        Else
            uniBuscar("", Me.cboTypo.SelectedIndex, cboTypo, lstunidad)
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        selecunidad = 0
        Me.Close()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        selecunidad = 1
        ' No selection, or an item whose ItemData is "-", is reported as 0, the same as Cancel.
        If Me.lstunidad.SelectedIndex = -1 Then
            selecunidad = 0
        ElseIf lstunidad.Items(lstunidad.SelectedIndex).ItemData = "-" Then
            selecunidad = 0
        End If
        Me.Close()
    End Sub

    Private Sub btnSinUnidad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSinUnidad.Click
        selecunidad = 2
        Me.Close()
    End Sub

    Private Sub lstunidad_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstunidad.DoubleClick
        ' Double-clicking follows the same result rules as btnAceptar_Click.
        selecunidad = 1
        If Me.lstunidad.SelectedIndex = -1 Then
            selecunidad = 0
        ElseIf lstunidad.Items(lstunidad.SelectedIndex).ItemData = "-" Then
            selecunidad = 0
        End If
        Me.Close()
    End Sub

    Private Sub lstunidad_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstunidad.SelectedIndexChanged
        If Me.lstunidad.SelectedIndex = -1 Then
            Exit Sub
        End If
        If lstunidad.Items(lstunidad.SelectedIndex).ItemData = "-" Then
        End If
    End Sub

    Private Sub frmUnidad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtbuscar.Text = ""
        ' If this changes the index, it fires cboTypo_SelectedIndexChanged, which fills the list
        ' with every unit.
        cboTypo.SelectedIndex = 0
    End Sub
End Class
