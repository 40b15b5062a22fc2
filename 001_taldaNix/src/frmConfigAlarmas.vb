' Partial designer form class that declares the alarm-configuration controls, per-instance state
' flags, ten ZedGraph point lists, a graph pane and mode constants. The constructor builds the
' controls through InitializeComponent, and Dispose releases the components container before the
' base form disposes itself.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmConfigAlarmas
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the container throws.
        Try
            ' With disposing False the call comes from finalization, so managed components are
            ' left alone; components stays Nothing when the form holds none.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents picAct As System.Windows.Forms.PictureBox
    Friend WithEvents picDes As System.Windows.Forms.PictureBox
    Friend WithEvents btnVinAct_clear As System.Windows.Forms.Button
    Friend WithEvents btnVinDes As System.Windows.Forms.Button
    Friend WithEvents btnVinAct As System.Windows.Forms.Button
    Friend WithEvents lblIdAct As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblIdDes As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label

    Private estado As Boolean
    Private nombreRechazado As Boolean

    ' Almacena la lista de puntos
    Dim point_list_1 = New ZedGraph.PointPairList
    ''' <summary>
    ''' Fields declared with Dim and no As clause are private and typed Object, so calls on these
    ''' PointPairList instances are late bound.
    ''' </summary>
    Dim point_list_2 = New ZedGraph.PointPairList
    Dim point_list_3 = New ZedGraph.PointPairList
    Dim point_list_4 = New ZedGraph.PointPairList
    Dim point_list_5 = New ZedGraph.PointPairList
    Dim point_list_6 = New ZedGraph.PointPairList
    Dim point_list_7 = New ZedGraph.PointPairList
    Dim point_list_8 = New ZedGraph.PointPairList
    Dim point_list_9 = New ZedGraph.PointPairList
    Dim point_list_10 = New ZedGraph.PointPairList

    ' Opciones del Modo
    Const CHALM_MODE_OFF = 0
    Const CHALM_MODE_CH_IN = 1
    Const CHALM_MODE_FULL = 2

    ''' <summary>
    ''' ta(1) allocates two elements, indices 0 and 1.
    ''' </summary>
    Private ta(1) As tablaSim
    Private myPane As ZedGraph.GraphPane

    Private autoHab As Boolean

    ' Color de Actualizacion
    Private ColorAct As Color
    Private ColorDes As Color

    Public frm_Cambio As Boolean
    Public Anclar As Boolean
    Public Favori As Boolean

    ''' <summary>
    ''' This flag starts True, unlike the other Boolean fields, which start False.
    ''' </summary>
    Private print_grilla As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
