' Shows and edits a connected device's serial number and plate, and sends a calibration voltage,
' through the lst_cmd_new command queue. On load, edit rights depend on whether the equipment is
' connected and on the logged-in user name. The anchor and favorite toggles are kept in fields and
' written out with CambiarXML when the form closes. A hidden key sequence on the accept button
' shows paths and the error log.
Imports Taldavo.Data_Acquisition
Imports Taldavo.GPS
Imports System.IO

Public Class frmPropiedades

    Dim frmHeight As Integer
    Dim frmWidth As Integer

    ''' <summary>
    ''' Passes an empty folder name, the form's Name as file name and the VectorXML of the current
    ''' Anclar and Favori flags, so the toggle state is stored when the form closes.
    ''' </summary>
    Private Sub frmEventos_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim NombreCarpeta As String = "", NombreArchivo As String = Me.Name.ToString
        CambiarXML(NombreCarpeta, NombreArchivo, VectorXML(Me, Anclar, Favori))
    End Sub

    Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Toggled by the two buttons below and read only at close.
    ''' </summary>
    Dim Anclar As Boolean, Favori As Boolean
    Private Sub llenarGrilla()



    End Sub

    Private Sub btnAnclar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = CIAnclar(sender, Anclar)
    End Sub

    Private Sub btnFavori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = CIFavorito(sender, Favori)
    End Sub

    Private Sub frmPropiedades_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Without a connection nothing is read from the device, and every field and send button is
        ' locked.
        If Not EquipoConectado Then
            txtPlaca.ReadOnly = True : txtSerie.ReadOnly = True : txtVinCalib.ReadOnly = True
            btnguardar0.Enabled = False : btnguardar1.Enabled = False : btnCalib.Enabled = False
            Exit Sub
        End If
        Dim infoItem As New Taldavo.valbezaBInfo.InfoItem
        taldavo.GetInfoParam(6, infoItem)
        txtSerie.MaxLength = 8
        ' Assigning Text raises the TextChanged handlers, which enable the matching save button
        ' only when the value is exactly 8 characters long. The role block below then overrides
        ' those states.
        txtSerie.Text = infoItem.value
        txtPlaca.MaxLength = 8
        txtPlaca.Text = taldavo.info.nplaca

        ' LCase makes the check case-insensitive, so "Admin" and "SUPER" both get editing rights.
        ' Any other user gets everything locked.
        If LCase(taldavo.info.username) = "admin" Or LCase(taldavo.info.username) = "super" Then
            If LCase(taldavo.info.username) = "super" Then
                ' The right-hand sides here are comparisons, not chained assignments. Each
                ' property receives the Boolean result of comparing the other two controls'
                ' current states.
                txtPlaca.ReadOnly = txtSerie.ReadOnly <> txtVinCalib.ReadOnly
                btnguardar0.Enabled = btnguardar1.Enabled = btnCalib.Enabled
            Else
                txtPlaca.ReadOnly = txtVinCalib.ReadOnly
                txtSerie.ReadOnly = False
                btnguardar0.Enabled = True
                btnguardar1.Enabled = Not btnCalib.Enabled
            End If
        Else
            txtPlaca.ReadOnly = True : txtSerie.ReadOnly = True : txtVinCalib.ReadOnly = True
            btnguardar0.Enabled = False : btnguardar1.Enabled = False : btnCalib.Enabled = False
        End If
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Me.Close()
    End Sub

    Private Sub btnguardar0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnguardar0.Click
        lst_cmd_new(25, Global.Taldavo.talraRia.CmdRxCodes.SET_SERIAL, txtSerie.Text)
    End Sub

    Private Sub btnguardar1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnguardar1.Click
        lst_cmd_new(25, Global.Taldavo.talraRia.CmdRxCodes.SET_NPLACA, txtPlaca.Text)
    End Sub

    Private Sub txtSerie_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSerie.TextChanged
        ' sender is an untyped Object, so TextLength is late-bound. Only a full 8-character value,
        ' matching MaxLength, enables sending.
        If sender.TextLength = 8 Then
            btnguardar0.Enabled = True
        Else
            btnguardar0.Enabled = False
        End If

    End Sub

    Private Sub txtPlaca_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPlaca.TextChanged
        If sender.TextLength = 8 Then
            btnguardar1.Enabled = True
        Else
            btnguardar1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Counts progress through the key sequence d, s, h, 3. It is never reset, so after a full run
    ''' each further "3" appends the details again.
    ''' </summary>
    Dim mostrar As Integer = 0
    Private Sub btnAceptar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnAceptar.KeyPress
        ' A key that does not match the next expected one hides the details box but leaves the
        ' counter where it is.
        If mostrar = 0 And CStr(e.KeyChar) = "d" Then
            mostrar += 1
        ElseIf mostrar = 1 And CStr(e.KeyChar) = "s" Then
            mostrar += 1
        ElseIf mostrar = 2 And CStr(e.KeyChar) = "h" Then
            mostrar += 1
        ElseIf mostrar = 3 And CStr(e.KeyChar) = "3" Then
            txtDetalle.Visible = True
            txtDetalle.Text &= "--PersonalFolder: " & vbNewLine & "  " & PersonalFolder & vbNewLine
            txtDetalle.Text &= "-- " & vbNewLine


            Dim archivoxml As String = XMLvar("Unidades", "Archivo", "")
            txtDetalle.Text &= "--Unidades path: " & vbNewLine & "  " & archivoxml & vbNewLine
            txtDetalle.Text &= "--" & vbNewLine

            archivoxml = XMLvar("Aquisicion", "Descarga", "")
            txtDetalle.Text &= "--Adquisicion Descargas path: " & vbNewLine & "  " & archivoxml & vbNewLine
            txtDetalle.Text &= "--" & vbNewLine

            txtDetalle.Text &= "--Errores path: " & vbNewLine & My.Computer.FileSystem.CurrentDirectory & vbNewLine
            txtDetalle.Text &= "--" & vbNewLine

            txtDetalle.Text &= "--Errores: " & vbNewLine & leer_errores() & vbNewLine
            txtDetalle.Text &= "--" & vbNewLine
        Else
            txtDetalle.Visible = False
        End If


    End Sub

    Private Function leer_errores() As String
        ' Returns an empty string when errores.log is missing from the current directory.
        If Not File.Exists(My.Computer.FileSystem.CurrentDirectory & "\errores.log") Then Return ""
        ' Uses the system default encoding unless a byte-order mark says otherwise.
        Dim archivo As New StreamReader(My.Computer.FileSystem.CurrentDirectory & "\errores.log", System.Text.Encoding.Default, True)
        Dim s As String
        s = archivo.ReadToEnd
        archivo.Close()
        Return s
    End Function


    Private Sub btnCalib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalib.Click
        Try
            Dim Vin As Single
            ' Convert.ToSingle follows the current culture's decimal separator. Any text that
            ' fails to convert is replaced with 12 by the Catch.
            Vin = Convert.ToSingle(txtVinCalib.Text)
            lst_cmd_new(25, Global.Taldavo.talraRia.CmdRxCodes.VIN_CALIB, Vin)
        Catch ex As Exception
            txtVinCalib.Text = 12
        End Try

    End Sub

    Private Sub txtVinCalib_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVinCalib.TextChanged
        ' Any entry longer than one character enables sending, so values such as "12" or "9.5"
        ' qualify.
        If sender.TextLength > 1 Then
            btnCalib.Enabled = True
        Else
            btnCalib.Enabled = False
        End If
    End Sub
End Class
