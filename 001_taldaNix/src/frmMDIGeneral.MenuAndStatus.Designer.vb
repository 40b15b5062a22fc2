Partial Class frmMDIGeneral
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents menuArchivo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuNuevo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuAbrir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuGuardar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSalir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuEditar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuCopiar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuCortar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPegar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ssGeneral As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslgral As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents menuMonitor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuAdquisicion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EquiposToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsslDispositivo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslModo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslProgreso As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents menuConfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ofdAbrir As System.Windows.Forms.OpenFileDialog
    Friend WithEvents menuEntradas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuMinimizar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuAlarmas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sfdGuardar As System.Windows.Forms.SaveFileDialog
    Friend WithEvents menuEventos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuCanales As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuGPS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuCANBus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents manuCalendario As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents manuContadores As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuDiagnóstico As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents manuScoring As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuAvanzado As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents manuEventos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents manuControl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuAcerca As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuCerrar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuDetalle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuDashboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuMonitor1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuEnviarConfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuObtenerConfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GuardarComoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents estado As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents menuArchivos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuAdministracion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuUsuarios As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuFirmware As System.Windows.Forms.ToolStripMenuItem

End Class
