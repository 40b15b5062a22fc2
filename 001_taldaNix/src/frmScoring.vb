Imports Taldavo.valbezaBConfig

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmScoring
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base Form still releases its handle and child controls
        ' even if disposing the component container throws.
        Try
            ' Components are released only on an explicit Dispose call; when disposing is False
            ' the call comes from finalization and other managed objects must not be touched.
            ' components stays Nothing when the designer added no non-visual components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblRlimitScor4 As System.Windows.Forms.Label
    Friend WithEvents lblRlimitScor3 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label

    ''' <summary>
    ''' Dim at class level declares a Private field.
    ''' </summary>
    Dim nombreRechazado As Boolean = False
    Public Anclar As Boolean                'Bandera que indica la ventana esta anclada
    Public Favori As Boolean                'Bandera que indica la ventana esta en favoritos
    ''' <summary>
    ''' Nothing until assigned, so no member of cfg can be used before a configuration is set.
    ''' </summary>
    Private cfg As CHEventEval              'Clase para mostrar la configuracion de la banda
    ''' <summary>
    ''' This flag starts True, unlike the other flags here, which start False.
    ''' </summary>
    Private cargando As Boolean = True      'Lectura en curso
    Private canales As Integer = 0          'Canales disponibles
    Private autoHab As Boolean              'Bandera que indica el evento automatico y la habilitacion correspondiente.
    Private limitesInvalidos As Boolean = False 'Bandera por si existen limites de banda pasante
    Private habili As Boolean               'Variable que informa el cambio de una posible habilitacion independiente del evento
    ''' <summary>
    ''' Public, so code outside the form can read or set it.
    ''' </summary>
    Public frm_cambio As Boolean = False    'Bandera que ajusta una salida sin cambio
    Private In_Focus As Boolean = False     'Bandera que identifica si el foco esta o no en la ventana.
    ''' <summary>
    ''' The bound 8 gives nine elements, indices 0 to 8, so band numbers 1 to 8 can be used as
    ''' indices directly and index 0 is spare.
    ''' </summary>
    Private print_scoring(8) As Integer     'Depurador de Escritura en el cuadro de desactivación.

    ''' <summary>
    ''' Holds 0 until first assigned.
    ''' </summary>
    Private rpm_limit As Integer            'Almacena al ultimo valor del RPM limit

    ''' <summary>
    ''' InitializeComponent must run before anything else touches the form. Until it does, every
    ''' control field is Nothing and no Handles handler is attached.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
