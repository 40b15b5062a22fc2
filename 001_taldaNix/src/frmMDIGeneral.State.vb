' Holds the main form's public state fields and their starting values, and its constructor and
' disposal; the constructor builds the designer controls, and Dispose frees the component
' container before the base form cleans up.
Imports Taldavo.clsSerie
Imports Taldavo.clsD20MX
Imports Taldavo.Win32
Imports Taldavo.clases
Imports Taldavo.helper
Imports Taldavo.DataCom
Imports System.IO.File
Imports taldaNix.mdlMain

Partial Public Class frmMDIGeneral
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    'para la barra de avance
    Dim tag As String = "MDIGeneral"

    Public gral As Boolean = False
    Public config_selec As Integer = 1

    Public reset_fin As Boolean = False
    Public reset_i As Integer = 0
    Public reset_type As Integer = 0
    Public reset_estado As Integer = 0
    Public reset_err_count As Integer = 0
    Public reset_err_texto As String = ""
    Public actualizar As Boolean = False
    Public permi As UInt32 = 0
    Public Est_Con_Act As Boolean = False
    Public preguntar As Boolean = False
    Public Obtener_Act As Boolean = False
    Public Titulo As String = ""
    ''' <summary>
    ''' Typed Object, so it can hold values other than Boolean; it starts as a boxed False.
    ''' </summary>
    Public visorEventosEstado As Object = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are freed only on an explicit Dispose call, and only if the container
            ' exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally, so the base form is still disposed even if freeing components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
