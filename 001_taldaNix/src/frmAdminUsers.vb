' Lets a user logged in to a connected device view and edit the device's user accounts. Cargar
' fills the user list from taldavo.users_list, and selecting a user loads that user's access bits
' into the checked permission list through Cargar_Permisos, while usuario decides which fields are
' editable. The cpass field, set by Cargar, carries into usuario whether the logged-in user holds
' access bit 8. On accept, the checked bits are summed into a mask and sent with the name,
' password and list index as a SET_USER command through lst_cmd_new. Cargar has to run before a
' selection, since both the list entries and cpass come from it.
Imports Taldavo

Public Class frmAdminUsers
    Inherits System.Windows.Forms.Form

    Private Sub frmAdminUsers_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        ' Forwards the title-bar help button to the MDI form's help menu handler, passing Nothing
        ' for both arguments.
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub

#Disable Warning BC42105 ' Function finishes without a value
#Disable Warning BC42105 ' Function finishes without a value
    Public Sub frmAdminUsers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With no device connected the form is left as designed: fields are not cleared and no
        ' edit rules are applied.
        If EquipoConectado = False Then

        Else

            txtPass.MaxLength = 11
            txtNom.MaxLength = 15
            txtNom.Text = ""
            txtPass.Text = ""
            txtconf.Text = ""
            ' If no user is selected yet, lstUsuarios.Text is empty, so usuario takes its early
            ' branch and locks the name, password and permission controls.
            usuario(ConfigInternas.taldavo.info.username, lstUsuarios.Text)


            lbllogin.Text = "Usuario: " & ConfigInternas.taldavo.info.username
        End If
    End Sub
#Enable Warning BC42105 ' Function finishes without a value
#Enable Warning BC42105 ' Function finishes without a value

#Disable Warning BC42105 ' Function finishes without a value
    ''' <summary>
    ''' Sets read-only and enabled states from the logged-in user (usu) and the selected user
    ''' (usu1), compared in lower case. The empty, "super" and admin-selected branches return early
    ''' and skip the final password rule. For example, "juan" selecting "juan" ends with the
    ''' password editable because usu = usu1, while "juan" selecting "pedro" with cpass False keeps
    ''' the name editable but locks the password and confirmation.
    ''' </summary>
    Public Function usuario(ByVal usu As String, ByVal usu1 As String)
        usu = LCase(usu)
        usu1 = LCase(usu1)

        ' This early return leaves txtconf in whatever state it already had.
        If usu = "" Or usu1 = "" Then
            txtNom.ReadOnly = True
            txtPass.ReadOnly = True
            lstPermisos.Enabled = False
            Return True
        End If
        Select Case usu
            Case "super"
                txtNom.ReadOnly = False
                txtPass.ReadOnly = False
                lstPermisos.Enabled = True
                txtNom.Focus()
                Return True
            Case "admin"
                ' An admin editing its own entry may change only the password, not the name or
                ' permissions.
                If usu1 = "admin" Then
                    txtNom.ReadOnly = True
                    txtPass.ReadOnly = False
                    lstPermisos.Enabled = False
                    txtconf.ReadOnly = False
                    txtPass.Focus()

                Else
                    txtNom.ReadOnly = False
                    txtPass.ReadOnly = False
                    txtconf.ReadOnly = False
                    lstPermisos.Enabled = True
                    txtNom.Focus()

                End If

            Case Else
                ' A user other than super or admin who selects the admin entry gets every text
                ' field locked.
                If usu1 = "admin" Then
                    txtNom.ReadOnly = True
                    txtPass.ReadOnly = True
                    txtconf.ReadOnly = True
                    lstPermisos.Focus()
                    Return True
                Else

                    txtNom.ReadOnly = False
                    txtPass.ReadOnly = False
                    txtconf.ReadOnly = False
                    txtNom.Focus()
                    lstPermisos.Enabled = False
                End If


        End Select

        ' For the admin and non-admin paths that reach here, the password stays editable only for
        ' one's own entry or when cpass is set; otherwise this overrides the editable state set
        ' above.
        If usu = usu1 Or cpass = True Then
            txtPass.ReadOnly = False
            txtconf.ReadOnly = False
        Else
            txtPass.ReadOnly = True
            txtconf.ReadOnly = True
        End If
        Return True
    End Function
#Enable Warning BC42105 ' Function finishes without a value
    ''' <summary>
    ''' True when the logged-in user's entry holds access bit 8, which Cargar_Permisos shows as
    ''' "Cambio de Password". It keeps its previous value if Cargar finds no matching entry.
    ''' </summary>
    Private cpass As Boolean = False

    ''' <summary>
    ''' Rebuilds the user list in users_list order, storing each access mask as the item's data.
    ''' btnAceptar sends the selected index as the user number, so this order must match the
    ''' device's. Returns False after clearing the list when users_list is Nothing.
    ''' </summary>
    Public Function Cargar()
        Dim I As Int32
        lstUsuarios.Items.Clear()
        If taldavo.users_list Is Nothing Then Return False
        For i = 0 To taldavo.users_list.Length - 1 'Carga el combo con los usuarios del equipo
            lstUsuarios.Items.Add(New ConfigInternas.Cls_lista(taldavo.users_list(I).username, taldavo.users_list(I).access))
            If taldavo.info.username = taldavo.users_list(I).username Then
                If (taldavo.users_list(I).access And 8) <> 0 Then
                    cpass = True
                Else
                    cpass = False
                End If
            End If

        Next i
        Return True
    End Function
#Disable Warning BC42105 ' Function finishes without a value
#Disable Warning BC42105 ' Function finishes without a value
    ''' <summary>
    ''' Rebuilds the permission list, pairing each label with one access bit and checking it when
    ''' that bit is set in acc. For example, acc = 13 (8 + 4 + 1) checks Configuración, Descargar
    ''' archivos and Cambio de Password. Bits not listed here, such as 2048, are not shown and so
    ''' are lost when btnAceptar rebuilds the mask.
    ''' </summary>
    Private Function Cargar_Permisos(ByVal acc As UInt32)
        lstPermisos.Items.Clear()
        lstPermisos.Items.Add(New ConfigInternas.Cls_lista("Configuración", 4))
        If (acc And 4) <> 0 Then
            lstPermisos.SetItemChecked(lstPermisos.Items.Count - 1, True)
        Else
            lstPermisos.SetItemChecked(lstPermisos.Items.Count - 1, False)
        End If

        lstPermisos.Items.Add(New ConfigInternas.Cls_lista("Descargar archivos", 1))
        If (acc And 1) <> 0 Then
            lstPermisos.SetItemChecked(lstPermisos.Items.Count - 1, True)
        Else
            lstPermisos.SetItemChecked(lstPermisos.Items.Count - 1, False)
        End If

        lstPermisos.Items.Add(New ConfigInternas.Cls_lista("Actualizar firmware", 2))
        If (acc And 2) <> 0 Then
            lstPermisos.SetItemChecked(lstPermisos.Items.Count - 1, True)
        Else
            lstPermisos.SetItemChecked(lstPermisos.Items.Count - 1, False)
        End If

        lstPermisos.Items.Add(New ConfigInternas.Cls_lista("Administrar usuarios", 4096))
        If (acc And 4096) <> 0 Then
            lstPermisos.SetItemChecked(lstPermisos.Items.Count - 1, True)
        Else
            lstPermisos.SetItemChecked(lstPermisos.Items.Count - 1, False)
        End If

        lstPermisos.Items.Add(New ConfigInternas.Cls_lista("Administrar Nro Serie", 32))
        If (acc And 32) <> 0 Then
            lstPermisos.SetItemChecked(lstPermisos.Items.Count - 1, True)
        Else
            lstPermisos.SetItemChecked(lstPermisos.Items.Count - 1, False)
        End If

        lstPermisos.Items.Add(New ConfigInternas.Cls_lista("Cambio de Password", 8))
        If (acc And 8) <> 0 Then
            lstPermisos.SetItemChecked(lstPermisos.Items.Count - 1, True)
        Else
            lstPermisos.SetItemChecked(lstPermisos.Items.Count - 1, False)
        End If

        lstPermisos.Items.Add(New ConfigInternas.Cls_lista("Cambiar valor canal", 16))
        If (acc And 16) <> 0 Then
            lstPermisos.SetItemChecked(lstPermisos.Items.Count - 1, True)
        Else
            lstPermisos.SetItemChecked(lstPermisos.Items.Count - 1, False)
        End If

        lstPermisos.Items.Add(New ConfigInternas.Cls_lista("Scoring", 64))
        If (acc And 64) <> 0 Then
            lstPermisos.SetItemChecked(lstPermisos.Items.Count - 1, True)
        Else
            lstPermisos.SetItemChecked(lstPermisos.Items.Count - 1, False)
        End If

        lstPermisos.Items.Add(New ConfigInternas.Cls_lista("Borrar archivos", 128))
        If (acc And 128) <> 0 Then
            lstPermisos.SetItemChecked(lstPermisos.Items.Count - 1, True)
        Else
            lstPermisos.SetItemChecked(lstPermisos.Items.Count - 1, False)
        End If

        lstPermisos.Items.Add(New ConfigInternas.Cls_lista("RTC", 256))
        If (acc And 256) <> 0 Then
            lstPermisos.SetItemChecked(lstPermisos.Items.Count - 1, True)
        Else
            lstPermisos.SetItemChecked(lstPermisos.Items.Count - 1, False)
        End If

        lstPermisos.Items.Add(New ConfigInternas.Cls_lista("Detalle", 512))
        If (acc And 512) <> 0 Then
            lstPermisos.SetItemChecked(lstPermisos.Items.Count - 1, True)
        Else
            lstPermisos.SetItemChecked(lstPermisos.Items.Count - 1, False)
        End If

        lstPermisos.Items.Add(New ConfigInternas.Cls_lista("Config. AdDash", 1024))
        If (acc And 1024) <> 0 Then
            lstPermisos.SetItemChecked(lstPermisos.Items.Count - 1, True)
        Else
            lstPermisos.SetItemChecked(lstPermisos.Items.Count - 1, False)
        End If

        Return True
    End Function
#Enable Warning BC42105 ' Function finishes without a value
#Enable Warning BC42105 ' Function finishes without a value

    Private Sub lstUsuarios_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstUsuarios.SelectedIndexChanged


        ' sender is late-bound, so SelectedIndex, Items and text are resolved at run time on the
        ' list control.
        If sender.SelectedIndex = -1 Then
            Exit Sub
        End If
        ' ItemData holds the access mask that Cargar stored for this user.
        Cargar_Permisos(sender.Items(sender.SelectedIndex).ItemData)


        txtNom.Text = sender.text
        ' Only the password is cleared; txtconf keeps its text, so the confirmation check can fail
        ' until it is cleared or retyped.
        txtPass.Text = ""
        usuario(taldavo.info.username, lstUsuarios.Text)
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        If EquipoConectado = False Then Exit Sub
        Dim UserSet As New talraRia.setUserTaldavo
        Dim permisos_ As UInt32 = 0
        If lstUsuarios.SelectedIndex = -1 Then Exit Sub
        ' Confirmation is checked only when usuario has left txtconf editable.
        If txtconf.ReadOnly = False Then
            If txtconf.Text <> txtPass.Text Then
                ConfigInternas.Msg("", True, texto(1, 1), MsgBoxStyle.Critical) 'Error de Password
                txtconf.Focus()

                Exit Sub
            End If
        End If
        ' Only super or admin may give an entry one of those two names, compared
        ' case-insensitively.
        If LCase(taldavo.info.username) <> "super" And LCase(taldavo.info.username) <> "admin" Then

            If LCase(txtNom.Text) = "super" Or LCase(txtNom.Text) = "admin" Then

                ConfigInternas.Msg("", True, texto(1, 2) & txtNom.Text, MsgBoxStyle.Information)
                txtNom.SelectAll()
                txtNom.Focus()

                Exit Sub
            End If
        End If
        ' Any CheckState other than Unchecked counts as set. Each item carries a distinct single
        ' bit, so the sum equals a bitwise Or; for example, Configuración and RTC give 4 + 256 =
        ' 260.
        For i = 0 To lstPermisos.Items.Count - 1
            If lstPermisos.GetItemCheckState(i) Then
                permisos_ += lstPermisos.Items(i).ItemData
            End If
        Next
        With UserSet
            ' The list index is used as the device's user number.
            .num = lstUsuarios.SelectedIndex
            .info.username = txtNom.Text
            .info.password = txtPass.Text
            .info.access = permisos_
        End With
        lst_cmd_new(1, talraRia.CmdRxCodes.SET_USER, UserSet)
    End Sub

    ''' <summary>
    ''' Unlike btnAceptar, this needs no selection and sends the fixed number 254 with an empty
    ''' name, an empty password and a zero access mask. It still applies the confirmation check when
    ''' txtconf is editable.
    ''' </summary>
    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        If EquipoConectado = False Then Exit Sub
        Dim UserSet As New talraRia.setUserTaldavo
        If txtconf.ReadOnly = False Then
            If txtconf.Text <> txtPass.Text Then
                ConfigInternas.Msg("", True, texto(1, 1), MsgBoxStyle.Critical) 'Error de Password
                txtconf.Focus()

                Exit Sub
            End If
        End If

        With UserSet
            .num = 254
            .info.username = ""
            .info.password = ""
            .info.access = 0
        End With
        lst_cmd_new(1, talraRia.CmdRxCodes.SET_USER, UserSet)
    End Sub
End Class
