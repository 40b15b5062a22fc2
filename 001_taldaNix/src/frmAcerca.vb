' Fills the about dialog when it loads. It shows the assembly name and product version, picks the
' logo and window icon from the MDI parent's config_selec value, and shows the version of the
' loaded Taldavo.dll. When General.EquipoConectado is true, it lists the first four entries of
' ConfigInternas.taldavo.functions with their state, one per label, and ConvertMinToHHMM formats
' their test time. The exit button only closes the form.
Imports System.Reflection

Public Class frmAcerca

    Sub frmAcerca_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblProName.Text = My.Application.Info.AssemblyName
        lblVersion.Text = Application.ProductVersion

        ' Values other than 1 to 4 keep the image and icon set in the designer.
        If My.Forms.frmMDIGeneral.config_selec = 1 Then
            Me.PictureBox1.Image = My.Resources.logo
            Me.Icon = My.Resources.logo6
        ElseIf My.Forms.frmMDIGeneral.config_selec = 2 Then
            Me.PictureBox1.Image = My.Resources.logo_Funcion
            Me.Icon = My.Resources.logo_funcion1
            lblFunc3.Visible = False
        ElseIf My.Forms.frmMDIGeneral.config_selec = 3 Then
            Me.PictureBox1.Image = My.Resources.Icon_logo_Shift
            Me.Icon = My.Resources.logo_Shift
        ElseIf My.Forms.frmMDIGeneral.config_selec = 4 Then
            Me.PictureBox1.Image = My.Resources.Taldavo_Shift_VALBEZA_fondo
            Me.Icon = My.Resources.Taldavo_Shift_VALBEZA_icon
        End If

        ' The version is read from the Taldavo.dll that is loaded, whatever the current directory.
        lblDll.Text = AssemblyName.GetAssemblyName(GetType(Global.Taldavo.talraRia).Assembly.Location).Version.ToString
        ' All four labels start hidden, so a label stays invisible when no device is connected or
        ' when there are fewer than four functions.
        lblFunc1.Visible = False
        lblFunc2.Visible = False
        lblFunc3.Visible = False
        lblFunc4.Visible = False
        If General.EquipoConectado Then
            For i = 0 To ConfigInternas.taldavo.functions.Length - 1
                Dim msg As String = ConfigInternas.taldavo.functions(i).description & ": "
                ' Test mode is checked before the active flag, so a function in test shows
                ' "Prueba" with its formatted timetest_min whatever its active flag is.
                If ConfigInternas.taldavo.functions(i).test_mode Then
                    msg += "Prueba (" + ConvertMinToHHMM(ConfigInternas.taldavo.functions(i).timetest_min) + ")"
                ElseIf ConfigInternas.taldavo.functions(i).active Then
                    msg += "Activado"
                Else
                    msg += "Desactivado"
                End If
                ' Only indices 0 to 3 have a label; later functions are formatted but not shown.
                If i = 0 Then
                    lblFunc1.Text = msg
                    lblFunc1.Visible = True
                ElseIf i = 1 Then
                    lblFunc2.Text = msg
                    lblFunc2.Visible = True
                ElseIf i = 2 Then
                    lblFunc3.Text = msg
                    lblFunc3.Visible = True
                ElseIf i = 3 Then
                    lblFunc4.Text = msg
                    lblFunc4.Visible = True
                End If
            Next
        End If
    End Sub
    Private Function ConvertMinToHHMM(ByVal min As Integer) As Object
        ' For example, 90 minutes gives 1 h 30 min and returns "01:30 hs"; whole days are dropped,
        ' so 1500 minutes gives "01:00 hs".
        Dim ts As New TimeSpan(0, min, 0)
        Return Format(ts.Hours, "00") & ":" & Format(ts.Minutes, "00") & " hs"
    End Function

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub
End Class
