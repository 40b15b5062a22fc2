Imports System.Threading
Imports taldaNix

' The program's default form instances (My.Forms) belong to the thread that makes them, so every
' test runs its UI work on this one thread, and xunit runs the classes one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One UI thread with a message loop for all tests, a temporary user folder, and an answerer that
''' closes every modal message box or dialog with the chosen result and keeps its text.
''' </summary>
Public NotInheritable Class Ui
    Private Shared ReadOnly hilo As Control = Iniciar()

    ''' <summary>Result given to the next dialogs.</summary>
    Public Shared Respuesta As DialogResult = DialogResult.OK
    ''' <summary>Runs on each dialog before it is answered.</summary>
    Public Shared AntesDeCerrar As Action(Of Form)
    ''' <summary>File name typed into the next file dialogs (Nothing: they are answered with Respuesta).</summary>
    Public Shared Archivo As String
    ''' <summary>Texts of the dialogs closed so far.</summary>
    Public Shared ReadOnly Vistos As New List(Of String)
    ''' <summary>Exceptions that reached the UI thread's message loop (from events the program handles).</summary>
    Public Shared ReadOnly Errores As New List(Of Exception)
    ''' <summary>The user folder of this run.</summary>
    Public Shared Carpeta As String

    Private Shared Function Iniciar() As Control
        Carpeta = Path.Combine(Path.GetTempPath(), "taldaNix.Tests." & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Carpeta)
        AddHandler AppDomain.CurrentDomain.DomainUnload, Sub(o, ev) Directory.Delete(Carpeta, True)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Carpeta)
        ' Mono's file dialogs start on the desktop when the last folder they kept in ~/.mono is gone, and
        ' refuse every name while that desktop folder is missing: the desktop is the user folder too.
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", Carpeta)
        ' The program takes its data files from beside its exe, which here is the test host's
        ' folder: the user folder starts with the copies that sit beside the tests.
        Directory.CreateDirectory(Path.Combine(Carpeta, "taldaNix"))
        For Each arc As String In {"form.xml", "valores1.xml", "unidades.xml"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, arc), Path.Combine(Carpeta, "taldaNix", arc))
        Next
        Dim listo As New ManualResetEvent(False)
        Dim ctl As Control = Nothing
        Dim fallo As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    ctl = New Control()
                                    ctl.CreateControl()
                                    Dim reloj As New Windows.Forms.Timer With {.Interval = 50}
                                    AddHandler reloj.Tick, AddressOf Responder
                                    reloj.Start()
                                    AddHandler Application.ThreadException, Sub(o, ev) Errores.Add(ev.Exception)
                                Catch ex As Exception
                                    fallo = ex
                                End Try
                                listo.Set()
                                If fallo Is Nothing Then Application.Run()
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        listo.WaitOne()
        If fallo IsNot Nothing Then Throw New InvalidOperationException("The UI thread did not start", fallo)
        Return ctl
    End Function

    ''' <summary>Runs the action on the UI thread and waits for it (a minute at most, so a dialog
    ''' left open fails the test instead of stopping the run).</summary>
    Public Shared Sub Run(ByVal accion As Action)
        Run(Function()
                accion()
                Return True
            End Function)
    End Sub

    Public Shared Function Run(Of T)(ByVal funcion As Func(Of T)) As T
        Dim r = hilo.BeginInvoke(funcion)
        If Not r.AsyncWaitHandle.WaitOne(60000) Then Throw New TimeoutException("UI thread busy: " & String.Join(" / ", Vistos))
        Return DirectCast(hilo.EndInvoke(r), T)
    End Function

    Private Shared Sub Responder(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Modal AndAlso f.Visible Then
                Vistos.Add(f.Text & "|" & CStr(Campo(f, f.GetType(), "msgbox_text")))
                If AntesDeCerrar IsNot Nothing Then AntesDeCerrar(f)
                Dim dialogo = TryCast(Campo(f, f.GetType(), "owner"), FileDialog)
                If dialogo IsNot Nothing AndAlso Archivo IsNot Nothing Then
                    ' As a user does: types the file name and presses Open or Save.
                    CType(Campo(dialogo, GetType(FileDialog), "fileNameComboBox"), ComboBox).Text = Archivo
                    CType(Campo(dialogo, GetType(FileDialog), "openSaveButton"), Button).PerformClick()
                Else
                    f.DialogResult = Respuesta
                End If
            End If
        Next
    End Sub

    ''' <summary>Mono keeps a message box's text, and a file dialog's owner and controls, in private fields.</summary>
    Private Shared Function Campo(ByVal obj As Object, ByVal tipo As Type, ByVal nombre As String) As Object
        Dim c = tipo.GetField(nombre, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(c Is Nothing, Nothing, c.GetValue(obj))
    End Function

    ''' <summary>Opens the main window as a user does, with frmMain's Taldavo or Taldavo Shift button.</summary>
    Public Shared Function Principal(ByVal shift As Boolean) As frmMDIGeneral
        Dim f = taldaNix.My.MyProject.Forms
        f.frmMain.Show()
        If shift Then f.frmMain.btnTaldavoShift.PerformClick() Else f.frmMain.btnTaldavo.PerformClick()
        Vistos.Clear()
        Return f.frmMDIGeneral
    End Function

    ''' <summary>Closes the main window, dropping unsaved work and answering Yes to its question.</summary>
    Public Shared Sub Cerrar(ByVal m As frmMDIGeneral)
        faltaGuardar = False
        frms_cant_open = 0
        Respuesta = DialogResult.Yes
        AntesDeCerrar = Nothing
        Archivo = Nothing
        m.Close()
        frms_cant_open = 0
        Vistos.Clear()
    End Sub
End Class

''' <summary>A test class that works in the Taldavo main window, opened before each test and closed after.</summary>
Public MustInherit Class ConPrincipal
    Implements IDisposable
    Protected m As frmMDIGeneral = Ui.Run(Function() Ui.Principal(False))

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Run(Sub() Ui.Cerrar(m))
    End Sub
End Class

''' <summary>A test class that works in a main window with a stand-in unit; each test ends with the window closed and the unit pulled out.</summary>
Public MustInherit Class ConUnidad
    Implements IDisposable
    Protected m As frmMDIGeneral
    Private unidadNueva As Boolean

    ''' <summary>
    ''' Plugs in the stand-in of the model (nueva: a new one, whose first user is usuario with the same
    ''' password), opens its main window (Taldavo Shift but for NG), waits for the connection and, given
    ''' usuario, logs in with it.
    ''' </summary>
    Protected Sub Conectar(ByVal modelo As String, Optional ByVal usuario As String = Nothing, Optional ByVal nueva As Boolean = False)
        unidadNueva = nueva
        If nueva Then
            Environment.SetEnvironmentVariable("TALDAVO_STANDIN_USER", usuario)
            Environment.SetEnvironmentVariable("TALDAVO_STANDIN_PASS", usuario)
            Unidad("BT")
        End If
        Unidad(modelo)
        m = Ui.Run(Function() Ui.Principal(modelo <> "NG"))
        If Not Esperar(Function() m.menuUsuarios.Enabled) Then
            Dispose()
            Assert.Fail("The stand-in unit did not connect.")
        End If
        If usuario IsNot Nothing Then Entrar(usuario, usuario)
    End Sub

    ''' <summary>Closes the window and pulls the unit out; after a new unit, the next one starts anew with its usual user.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            If m IsNot Nothing Then Ui.Run(Sub() Ui.Cerrar(m))
            m = Nothing
        Finally
            If unidadNueva Then
                Environment.SetEnvironmentVariable("TALDAVO_STANDIN_USER", Nothing)
                Environment.SetEnvironmentVariable("TALDAVO_STANDIN_PASS", Nothing)
                Unidad("BT")
            End If
            Unidad(Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Clicks a main window item as a user does and gives the dialog it opens, kept open for the
    ''' test; every other dialog is answered OK (a file dialog with Ui.Archivo, if set).
    ''' </summary>
    Protected Function Abrir(Of T As Form)(ByVal item As ToolStripItem) As T
        Ui.AntesDeCerrar = Sub(d) Ui.Respuesta = If(TypeOf d Is T, DialogResult.None, DialogResult.OK)
        m.BeginInvoke(New Action(AddressOf item.PerformClick))
        Dim f As T = Nothing
        Assert.True(Esperar(Function()
                                f = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                Return f IsNot Nothing AndAlso f.Visible
                            End Function))
        Return f
    End Function

    ''' <summary>In frmLogin: the user picked from the list read from the unit, the password, Aceptar.</summary>
    Protected Shared Sub Identificarse(ByVal l As frmLogin, ByVal usuario As String, ByVal clave As String)
        Assert.True(Esperar(Function() l.cboNombre.FindStringExact(usuario) >= 0))
        Ui.Run(Sub()
                   l.cboNombre.SelectedIndex = l.cboNombre.FindStringExact(usuario)
                   l.txtPass.Text = clave
                   l.btnAceptar.PerformClick()
               End Sub)
        Assert.True(Esperar(Function() Not l.Visible))
    End Sub

    ''' <summary>Login from the main window's Login button.</summary>
    Protected Sub Entrar(ByVal usuario As String, ByVal clave As String)
        Identificarse(Abrir(Of frmLogin)(m.btnLogin), usuario, clave)
        Assert.True(Esperar(Function() m.lblUser.Text.Contains(usuario)))
        Ui.AntesDeCerrar = Nothing
        Ui.Respuesta = DialogResult.OK
    End Sub

    ''' <summary>Names the stand-in unit's model (Nothing: none); a starting USB layer plugs it in or pulls it out.</summary>
    Protected Shared Sub Unidad(ByVal modelo As String)
        Environment.SetEnvironmentVariable("TALDAVO_STANDIN", modelo)
        Using l As New CyUSB.USBDeviceList(0)
        End Using
    End Sub

    ''' <summary>Waits (up to 15 s) until the condition, checked on the UI thread, holds.</summary>
    Protected Shared Function Esperar(ByVal cond As Func(Of Boolean)) As Boolean
        For i As Integer = 1 To 150
            If Ui.Run(cond) Then Return True
            Thread.Sleep(100)
        Next
        Return False
    End Function
End Class
