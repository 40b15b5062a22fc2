Imports taldaNix
Imports Taldavo

''' <summary>The start through frmMain, and every form of the program.</summary>
Public Class InicioTests

    ''' <summary>
    ''' Principal(False) clicks frmMain's Taldavo button, so the NG model is chosen and no unit is
    ''' plugged in.
    ''' </summary>
    <Fact>
    Public Sub Taldavo_abre_la_ventana_principal_con_el_modelo_NG_y_sin_equipo()
        Ui.Run(Sub()
                   Dim m = Ui.Principal(False)
                   Assert.True(m.Visible)
                   Assert.Equal(valbezaDevice.NAME_MODEL_TALDAVO_NG, ConfigInternas.taldavo.GetModel())
                   ' The status strip's device text is the program's text texto(15, 1).
                   Assert.Equal(texto(15, 1), m.tsslDispositivo.Text)
                   Assert.False(m.menuShitVALBEZA.Visible)
                   Ui.Cerrar(m)
               End Sub)
    End Sub

    <Fact>
    Public Sub Taldavo_Shift_da_el_modelo_Shift_VALBEZA_y_sus_menus()
        Ui.Run(Sub()
                   Dim m = Ui.Principal(True)
                   Assert.Equal(valbezaDevice.NAME_MODEL_TALDAVO_SHIFT_VALBEZA, ConfigInternas.taldavo.GetModel())
                   Assert.True(m.menuShitVALBEZA.Visible)
                   Assert.True(m.btnPaddleShift2.Visible)
                   Ui.Cerrar(m)
               End Sub)
    End Sub

    ''' <summary>Each form is shown in the main window of either model (some read channels only one model has).</summary>
    <Fact>
    Public Sub Cada_formulario_se_crea_y_se_muestra()
        ' These are every Form type in the program's assembly except the start form and the main
        ' window, which Ui.Principal opens for each pass.
        Dim tipos = GetType(frmMain).Assembly.GetTypes().Where(Function(x) GetType(Form).IsAssignableFrom(x) AndAlso x IsNot GetType(frmMain) AndAlso x IsNot GetType(frmMDIGeneral)).ToList()
        Dim fallos As New Dictionary(Of String, String)
        ' The test runs once per model. A form that passes is taken out of tipos and fallos, so
        ' the Shift pass retries only the forms that failed under NG, and a form fails the test
        ' only if it fails in both.
        For Each shift In {False, True}
            Ui.Run(Sub()
                       Dim m = Ui.Principal(shift)
                       Dim forms = taldaNix.My.MyProject.Forms
                       ' No answers each dialog that a form raises while it is shown or closed.
                       Ui.Respuesta = DialogResult.No
                       For Each t In tipos.ToList()
                           ' The count is taken before the form opens, so exceptions that reach
                           ' the message loop during Show or Close also count against it.
                           Dim n = Ui.Errores.Count
                           Try
                               ' My.Forms has one property named after each form type, and reading
                               ' it creates the default instance.
                               Dim f As Form = CType(forms.GetType().GetProperty(t.Name).GetValue(forms), Form)
                               f.Show()
                               f.Close()
                           Catch ex As Exception
                               Ui.Errores.Add(ex)
                           End Try
                           If Ui.Errores.Count = n Then
                               tipos.Remove(t)
                               fallos.Remove(t.Name)
                           Else
                               fallos(t.Name) = Ui.Errores.Last().ToString()
                           End If
                       Next
                       Ui.Cerrar(m)
                   End Sub)
        Next
        ' The list is shared, so it is emptied so that these errors do not carry over into later
        ' tests.
        Ui.Errores.Clear()
        Assert.Empty(fallos)
    End Sub

End Class
