''' <summary>
''' Edits the three alarm channels S07, S08 and S09. On load it reads each channel's name, status
''' and unit from ConfigInternas.taldavo into numbered text boxes and buttons. While the user types,
''' each name is checked with taldavo.CheckNameCH. Aceptar writes everything back unless a name is
''' flagged invalid. The arrays estado, autoHab and nombreRechazado are shared, and channel n uses
''' index n-1. EstadoAct records whether the form closed through Aceptar or Cancel.
''' </summary>
Public Class frmAlarmasPrincipales

    Dim Anclar, Favori As Boolean
    ''' <summary>
    ''' Each array has three elements, indexes 0 to 2. autoHab keeps the status read at load so a
    ''' name that becomes valid again can restore it.
    ''' </summary>
    Dim estado(2), autoHab(2), nombreRechazado(2) As Boolean

    Private Sub frmAlarmasPrincipales_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim infoAlarma As New Taldavo.valbezaBConfig.ChannelInfo

        txtNombre1.MaxLength = 14
        txtNombre2.MaxLength = 14
        txtNombre3.MaxLength = 14

        ' These labels are the channel keys, and the loop finds controls by names such as "lblId"
        ' & iCh, so renaming a control breaks the lookup.
        lblId1.Text = "S07"
        lblId2.Text = "S08"
        lblId3.Text = "S09"

        For iCh = 1 To 3
            ConfigInternas.taldavo.GetInfoCH(Me.Controls("lblId" & iCh).Text, infoAlarma)

            ' Setting Text here raises TextChanged before autoHab is set on the next lines, so a
            ' valid name takes the Else branch there and only enables the button.
            Controls("txtNombre" & iCh).Text = infoAlarma.name
            estado(iCh - 1) = btnEstado(Controls("btnEstado" & iCh), infoAlarma.status, False)
            autoHab(iCh - 1) = estado(iCh - 1)

            ' With an empty name the status button keeps its designer Enabled state.
            If infoAlarma.name <> "" Then Controls("btnEstado" & iCh).Enabled = True

            uniLst(infoAlarma.unidad, Controls("btnUnidad" & iCh))
        Next
    End Sub


    Private Sub txtNombre1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre1.TextChanged       'CAMBIA EL NOMBRE 1
        ' An invalid name turns red, forces the status off and sets the flag that blocks Aceptar.
        If taldavo.CheckNameCH(lblId1.Text, txtNombre1.Text) = False Then
            txtNombre1.ForeColor = Color.Red
            estado(0) = btnEstado(btnEstado1, False)

            nombreRechazado(0) = True          'Verdadero cuando el nombre es inválido
            Exit Sub
        End If

        ' If the channel was active at load, a valid name switches it back on. Otherwise the
        ' button is only enabled and estado is unchanged.
        If autoHab(0) = True Then
            estado(0) = btnEstado(btnEstado1, True)
        Else
            btnEstado1.Enabled = True
        End If

        txtNombre1.ForeColor = Color.Black
        nombreRechazado(0) = False
    End Sub

    Private Sub txtNombre2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre2.TextChanged     'CAMBIA EL NOMBRE 2
        If taldavo.CheckNameCH(lblId2.Text, txtNombre2.Text) = False Then
            txtNombre2.ForeColor = Color.Red
            estado(1) = btnEstado(btnEstado2, False)

            nombreRechazado(1) = True
            Exit Sub
        End If

        If autoHab(1) = True Then
            estado(1) = btnEstado(btnEstado2, True)
        Else
            btnEstado2.Enabled = True
        End If

        txtNombre2.ForeColor = Color.Black
        nombreRechazado(1) = False
    End Sub

    Private Sub txtNombre3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre3.TextChanged    'CAMBIA EL NOMBRE 3
        If taldavo.CheckNameCH(lblId3.Text, txtNombre3.Text) = False Then
            txtNombre3.ForeColor = Color.Red
            estado(2) = btnEstado(btnEstado3, False)

            nombreRechazado(2) = True
            Exit Sub
        End If

        If autoHab(2) = True Then
            estado(2) = btnEstado(btnEstado3, True)
        Else
            btnEstado3.Enabled = True
        End If

        txtNombre3.ForeColor = Color.Black
        nombreRechazado(2) = False
    End Sub




    Private Sub btnEstado1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEstado1.Click
        ' The current estado goes in with True and the returned value replaces it.
        estado(0) = btnEstado(btnEstado1, estado(0), True)
    End Sub
    Private Sub btnEstado2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEstado2.Click
        estado(1) = btnEstado(btnEstado2, estado(1), True)
    End Sub
    Private Sub btnEstado3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEstado3.Click
        estado(2) = btnEstado(btnEstado3, estado(2), True)
    End Sub


    Private Sub txtNombre1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNombre1.KeyPress, txtNombre2.KeyPress, txtNombre3.KeyPress
        ' Asc gives the key's code, and the result of soloLetrasNum replaces the typed character.
        e.KeyChar = soloLetrasNum(Asc(e.KeyChar))
    End Sub      'SOLO DEJA COMBINAR LETRAS CON NÚMEROS


    Private Sub btnUnidad1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnidad1.Click, btnUnidad2.Click, btnUnidad3.Click
        UnidadEstado(sender)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Nothing is written to taldavo when the form is cancelled.
        EstadoAct = False
        Me.Close()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' A single rejected name stops the whole save before any setter runs.
        If nombreRechazado(0) = True Or nombreRechazado(1) = True Or nombreRechazado(2) = True Then
            Msg("", True, texto(15, 1, False), MsgBoxStyle.Information)
            Exit Sub
        End If
        For iCh = 1 To 3
            ' A failed setter only shows a message and the loop goes on, so some values can be
            ' saved while others are not.
            If taldavo.SetNameCH(Controls("lblId" & iCh).Text, Controls("txtNombre" & iCh).Text) = False Then
                Msg("nombre")
            End If
            If taldavo.SetUnityCH(Controls("lblId" & iCh).Text, CStr(Controls("btnUnidad" & iCh).Tag)) = False Then
                Msg("unidad")
            End If
            ' Status is written only for channels whose button is enabled.
            If Controls("btnEstado" & iCh).Enabled = True Then
                If taldavo.SetStatusCH(Controls("lblId" & iCh).Text, estado(iCh - 1)) = False Then
                    Msg("estado", False)
                End If
            End If
        Next
        EstadoAct = True
        ' faltaGuardar is set so other code can tell the settings changed and still need saving.
        faltaGuardar = True
        Me.Close()
    End Sub


End Class
