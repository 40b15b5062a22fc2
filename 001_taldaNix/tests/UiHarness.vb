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
        ' The program takes its data files from beside its exe, which here is the test host's
        ' folder: the user folder starts with the copies that sit beside the tests.
        Directory.CreateDirectory(Path.Combine(Carpeta, "taldaNix"))
        For Each arc As String In {"form.xml", "valores1.xml", "unidades.xml"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, arc), Path.Combine(Carpeta, "taldaNix", arc))
        Next
        Dim listo As New ManualResetEvent(False)
        Dim ctl As Control = Nothing
        Dim t As New Thread(Sub()
                                ctl = New Control()
                                ctl.CreateControl()
                                Dim reloj As New Windows.Forms.Timer With {.Interval = 50}
                                AddHandler reloj.Tick, AddressOf Responder
                                reloj.Start()
                                AddHandler Application.ThreadException, Sub(o, ev) Errores.Add(ev.Exception)
                                listo.Set()
                                Application.Run()
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        listo.WaitOne()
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
