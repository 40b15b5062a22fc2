''' <summary>
''' Handles login against the connected device. On load, if General.EquipoConectado is True, it
''' resets the password box and requests the user list via lst_cmd_new. Login_Cargar fills the name
''' combo from ConfigInternas.taldavo.users_list. Accept sends the chosen name and password as an
''' AUTHENTICATE command.
''' </summary>
Public Class frmLogin
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        frmMDIGeneral.preguntar = False
        If General.EquipoConectado = True Then
            txtPass.MaxLength = 11
            txtPass.Text = ""

            lst_cmd_new(frm_Login, Global.Taldavo.talraRia.CmdRxCodes.GET_LIST_USERS, Nothing)
            cboNombre.Focus()

        End If
    End Sub
    ''' <summary>
    ''' Clears the combo first, then returns True after listing each user, or False with an empty
    ''' combo when users_list is Nothing.
    ''' </summary>
    Function Login_Cargar()
        Dim count As Integer
        Dim i As Integer
        cboNombre.Items.Clear()
        If ConfigInternas.taldavo.users_list IsNot Nothing Then
            count = ConfigInternas.taldavo.users_list.Length
            For i = 0 To count - 1
                cboNombre.Items.Add(New Cls_lista(ConfigInternas.taldavo.users_list(i).username, ConfigInternas.taldavo.users_list(i).access))
            Next
            Return True
        End If
        Return False
    End Function

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Dim login As New Taldavo.talraRia.userTaldavo
        login.password = txtPass.Text
        ' Uses the combo text, so a typed name not in the list is also sent.
        login.username = cboNombre.Text.ToString
        lst_cmd_new(frm_Login, Global.Taldavo.talraRia.CmdRxCodes.AUTHENTICATE, login)
    End Sub
End Class
