' Shared captions for switching alarms on or off, the greater/less comparison signs, and two
' application-wide Boolean flags that start as False.
Imports Taldavo

Module General

    Public Const ALM_ACTIV_ON_T As String = "Activar"
    Public Const ALM_ACTIV_OFF_T As String = "No Activar"
    Public Const ALM_DEACTIV_ON_T As String = "Desactivar"
    Public Const ALM_DEACTIV_OFF_T As String = "No Desactivar"

    Public Const CMP_MAYOR As String = ">"
    Public Const CMP_MENOR As String = "<"

    Public EquipoConectado As Boolean = False
    Public faltaGuardar As Boolean = False

End Module
