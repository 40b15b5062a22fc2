''' <summary>
''' Shows the channel entries taldavo reports under "EVT_DATE" in numbered rows, lets the user
''' rename each one, and returns a chosen channel through llamada. Load builds control names from an
''' index, storing the channel id in the label Tag and a two-character slice of it in the text box
''' Tag. Each name edit is checked as it is typed, and a rejected name disables that row's save and
''' select buttons. Select runs the same save as the save button and closes only when it returns
''' True.
''' </summary>
Public Class frmCalendarioChSalida

    ''' <summary>
    ''' Read after the dialog closes: "_n_" for none, "_c_" for cancel, otherwise the text box Tag
    ''' of the selected row. It stays Nothing if the form is closed any other way.
    ''' </summary>
    Public llamada As String
    Private nombresRechazados As Integer = 0

    Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub

    Private Sub frmCalendarioChSalida_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' cantE is the last zero-based index, so a count of 3 loops over 0..2 and fills rows 1 to
        ' 3, while a count of 0 gives -1 and the loop does not run. One ChannelInfo instance is
        ' reused for every row.
        Dim cantE As Integer = taldavo.GetCantEventsCH("EVT_DATE") - 1, iCH As Taldavo.valbezaBConfig.ChannelInfo

        ' inicializacion
        iCH = New Taldavo.valbezaBConfig.ChannelInfo
        ' The 14-character limit is set once here and copied so all four boxes share it.
        txtNombre1.MaxLength = 14
        txtNombre2.MaxLength = txtNombre1.MaxLength
        txtNombre3.MaxLength = txtNombre1.MaxLength
        txtNombre4.MaxLength = txtNombre1.MaxLength

        ' carga la lista ch a vista.
        For i As Integer = 0 To cantE
            taldavo.GetInfoEventsCH(i, "EVT_DATE", iCH)
            ' Index i maps to controls suffixed i + 1; the label Tag keeps the full id, which the
            ' later name check and save calls receive.
            Controls("lblNombre" & CStr(i + 1)).Text = "Id: " & iCH.id & " Nombre: "
            Controls("lblNombre" & CStr(i + 1)).Tag = iCH.id
            Controls("txtNombre" & CStr(i + 1)).Text = iCH.name
            ' Substring(1, 2) takes the second and third characters, so an id of "X12" gives "12",
            ' the value the select buttons hand back in llamada. The id needs at least three
            ' characters, or Substring throws.
            Controls("txtNombre" & CStr(i + 1)).Tag = iCH.id.Substring(1, 2)
        Next
    End Sub

    ' Caja de nombre salida 1
    ' --------------------- -
    Private Sub txtNombre1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre1.TextChanged
        ' And does not short-circuit, so CheckNameCH runs even for empty text, but an empty box
        ' always takes the Else branch and re-enables both buttons. The other three handlers
        ' repeat this for their own row.
        If taldavo.CheckNameCH(lblNombre1.Tag, txtNombre1.Text) = False And txtNombre1.Text <> "" Then
            txtNombre1.ForeColor = Color.Red
            btnGuardar1.Enabled = False
            btnSelec1.Enabled = False
        Else
            btnGuardar1.Enabled = True
            btnSelec1.Enabled = True
            txtNombre1.ForeColor = Color.Black
        End If
    End Sub

    ' Caja de nombre salida 2
    ' --------------------- -
    Private Sub txtNombre2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre2.TextChanged
        If taldavo.CheckNameCH(lblNombre2.Tag, txtNombre2.Text) = False And txtNombre2.Text <> "" Then
            txtNombre2.ForeColor = Color.Red
            btnGuardar2.Enabled = False
            btnSelec2.Enabled = False
        Else
            txtNombre2.ForeColor = Color.Black
            btnGuardar2.Enabled = True
            btnSelec2.Enabled = True
        End If
    End Sub

    ' Caja de nombre salida 3
    ' --------------------- -
    Private Sub txtNombre3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre3.TextChanged
        If taldavo.CheckNameCH(lblNombre3.Tag, txtNombre3.Text) = False And txtNombre3.Text <> "" Then
            txtNombre3.ForeColor = Color.Red
            btnGuardar3.Enabled = False
            btnSelec3.Enabled = False
        Else
            txtNombre3.ForeColor = Color.Black
            btnGuardar3.Enabled = True
            btnSelec3.Enabled = True
        End If
    End Sub

    ' Caja de nombre salida 4
    ' --------------------- -
    Private Sub txtNombre4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre4.TextChanged
        If taldavo.CheckNameCH(lblNombre4.Tag, txtNombre4.Text) = False And txtNombre4.Text <> "" Then
            txtNombre4.ForeColor = Color.Red
            btnGuardar4.Enabled = False
            btnSelec4.Enabled = False
        Else
            txtNombre4.ForeColor = Color.Black
            btnGuardar4.Enabled = True
            btnSelec4.Enabled = True
        End If
    End Sub

    ' Boton guardar 1
    ' ------------
    Private Sub btnGuardar1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar1.Click
        btnGuardar(1)
    End Sub

    ' Boton guardar 2
    ' ------------
    Private Sub btnGuardar2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar2.Click
        btnGuardar(2)
    End Sub

    ' Boton guardar 3
    ' ------------
    Private Sub btnGuardar3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar3.Click
        btnGuardar(3)
    End Sub

    ' Boton guardar 4
    ' ------------
    Private Sub btnGuardar4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar4.Click
        btnGuardar(4)
    End Sub

    ''' <summary>
    ''' id picks the row by control-name suffix and must be 1 to 4.
    ''' </summary>
    Private Function btnGuardar(ByVal id As Integer) As Boolean
        ' Any positive nombresRechazados blocks every save. Returning False also keeps the select handlers
        ' from closing the dialog.
        If nombresRechazados > 0 Then
            Msg("canalselect", True, , MsgBoxStyle.Critical)
            Return False
        End If
        ' A rejected name only shows a notice. The method still marks the channel active, sets
        ' faltaGuardar and returns True, so select still closes the dialog.
        If taldavo.SetNameCH(Controls("lblNombre" & id).Tag, Controls("txtNombre" & id).Text) = False Then
            Msg("nombre", True, , MsgBoxStyle.Information)
        End If
        taldavo.SetStatusCH(Controls("lblNombre" & id).Tag, True)
        faltaGuardar = True
        Return True
    End Function

    ' Botones de seleccionar
    ' --------------------
    Private Sub btnNinguno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNinguno.Click
        ' Fixed markers keep "none" and "cancel" apart from a row choice, which is always a
        ' two-character id slice.
        llamada = "_n_"
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        llamada = "_c_"
        Me.Close()
    End Sub

    Private Sub btnSelec1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelec1.Click
        If btnGuardar(1) = True Then
            llamada = Controls("txtNombre" & 1).Tag
            Me.Close()
        End If
    End Sub

    Private Sub btnSelec2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelec2.Click
        If btnGuardar(2) = True Then
            llamada = Controls("txtNombre" & 2).Tag
            Me.Close()
        End If
    End Sub

    Private Sub btnSelec3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelec3.Click
        If btnGuardar(3) = True Then
            llamada = Controls("txtNombre" & 3).Tag
            Me.Close()
        End If
    End Sub

    Private Sub btnSelec4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelec4.Click
        If btnGuardar(4) = True Then
            llamada = Controls("txtNombre" & 4).Tag
            Me.Close()
        End If
    End Sub

End Class
