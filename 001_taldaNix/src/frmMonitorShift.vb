Imports ZedGraph
Imports Taldavo
Public Class frmMonitorShift
    Public Anclar As Boolean
    Public Favori As Boolean
    ''' <summary>
    ''' Ids of the graphed paddle-shift channels, index-aligned with their point lists.
    ''' </summary>
    Private canales() As String
    Private listas() As RollingPointPairList
    ''' <summary>
    ''' Time origin of the X axis, in seconds since the last load.
    ''' </summary>
    Private inicio As DateTime
    ''' <summary>
    ''' Points kept per curve; older ones scroll out of the graph.
    ''' </summary>
    Private Const PUNTOS As Integer = 600
    Private colores() As Color = {Color.Red, Color.Green, Color.Blue, Color.Orange, Color.Black, Color.Magenta, Color.Brown, Color.Gray, Color.DarkCyan}

    Private Sub btnFavori_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = CIFavorito(sender, Favori)
    End Sub

    Private Sub btnAnclar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = CIAnclar(sender, Anclar)
    End Sub

    Private Sub frmMonitorShift_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CambiarXML("", Me.Name.ToString, VectorXML(Me, Anclar, Favori))
    End Sub

    Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Builds one empty curve per paddle-shift channel (master, shifts and valves), named
    ''' "id - name". Called again when a shift configuration is saved, so names stay current.
    ''' </summary>
    Public Sub frmMonitorShift_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        frms_load(Me)
        Dim myPane As GraphPane = zgcShift.GraphPane
        myPane.CurveList.Clear()
        myPane.Title.IsVisible = False
        myPane.XAxis.Title.Text = "segundos"
        myPane.YAxis.Title.Text = "Valor"
        myPane.XAxis.Title.FontSpec.Size = 10
        myPane.YAxis.Title.FontSpec.Size = 10

        canales = Nothing
        listas = Nothing
        Dim info As New valbezaBConfig.ChannelInfo
        Dim n As Integer = 0
        For Each tipoCH As String In valbezaBConfig.LIST_TYPE_SHF_CH
            For i As Integer = 0 To taldavo.GetCantPShiftCH(tipoCH) - 1
                If taldavo.GetInfoPShiftCH(i, tipoCH, info) Then
                    ReDim Preserve canales(n)
                    ReDim Preserve listas(n)
                    canales(n) = info.id
                    listas(n) = New RollingPointPairList(PUNTOS)
                    myPane.AddCurve(info.id & " - " & info.name, listas(n), colores(n Mod colores.Length), SymbolType.None)
                    n += 1
                End If
            Next
        Next

        inicio = DateTime.Now
        zgcShift.AxisChange()
        zgcShift.Refresh()
    End Sub

    ''' <summary>
    ''' Adds the last monitored value of each channel at the current time. Called on every channel
    ''' read while the form is visible; channels without a monitored value get no point.
    ''' </summary>
    Public Sub print_graficar()
        If canales Is Nothing Then Exit Sub
        Dim t As Double = (DateTime.Now - inicio).TotalSeconds
        Dim info As New valbezaBConfig.ChannelInfo
        For i As Integer = 0 To canales.Length - 1
            taldavo.GetInfoCHMonitor(canales(i), info)
            If info.sts_mon Then listas(i).Add(t, info.value)
        Next
        zgcShift.AxisChange()
        zgcShift.Invalidate()
    End Sub

    Public Sub tsbActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbActualizar.Click
        frmMonitorShift_Load(Nothing, Nothing)
    End Sub
End Class
