Public Class frmMain
    ''' <summary>
    ''' Shared, so it keeps the last chosen type for other forms to read.
    ''' </summary>
    Public Shared SelectedConfigType As Integer = 1 ' 1: Taldavo, 4: Taldavo Shift

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' El programa trabaja en cultura española (coma decimal, fechas día/mes), también en los hilos de talraRia.
        Globalization.CultureInfo.DefaultThreadCurrentCulture = New Globalization.CultureInfo("es-ES")
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.DefaultThreadCurrentCulture
        ' Solo configuración GUI
        Me.lblInfo.Text = "Seleccione el tipo de dispositivo"
        Me.PictureBox1.Image = My.Resources.logo
    End Sub

    Private Sub btnTaldavo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaldavo.Click
        ' Set before the main window is shown, so it holds the chosen type when that window opens.
        SelectedConfigType = 1
        IniciarAplicacionPrincipal()
    End Sub

    Private Sub btnTaldavoShift_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaldavoShift.Click
        SelectedConfigType = 4
        IniciarAplicacionPrincipal()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    ''' <summary>
    ''' Hides rather than closes, so this form stays alive.
    ''' </summary>
    Private Sub IniciarAplicacionPrincipal()
        ' Ocultar esta ventana
        Me.Hide()

        ' Mostrar el formulario principal
        frmMDIGeneral.Show()
    End Sub

End Class
