<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMDIGeneral
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnShiftReverse2 As Windows.Forms.ToolStripButton
    Friend WithEvents menuAlarmas2 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAlarmas2 As Windows.Forms.ToolStripButton
    Friend WithEvents menuVisorEventos As Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdDashToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuEnviarArchivo As Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnEnviarFile As Windows.Forms.ToolStripButton

#Region "Declaraciones y tipos"

    ''' <summary>
    ''' This holds Nothing until it is assigned. String.IsNullOrEmpty covers both Nothing and an
    ''' empty path.
    ''' </summary>
    Public fileOpen As String


    ' Variables para impresión del reporte de información del disp
    Public bar_valor As Integer


    ' Mensajes de actualizacion de la confiuguracion
    Public reset_canal() As String


    'Acceso de usuario al programa

    ''Preguntar si se envió la configuracion al dispostivo. Si se trabaja offline, no se hace.

    ''Para mostrar un msg si obtuvo la configuracion del dispositivo o no

    ''Configuracion de Titulo
    ''' <summary>
    ''' This starts at 0 until it is assigned.
    ''' </summary>
    Public ant As Integer       ' Nuevo Inicio. Para habilitar estado en el sstrip

#End Region 'Tipos

End Class
