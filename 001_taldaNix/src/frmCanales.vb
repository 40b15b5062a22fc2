' Channel picker dialog: it lists the channels reported by taldavo and colours each by its status.
' The user can narrow the list by type through the combo or by text through the search box, and
' the selected channel's details appear in the labels. The caller sets llama (10 to 21 picks the
' title) and padre before showing the form, then reads llama back: 1 means a channel was chosen, 0
' means cancel and -1 means unlink, and canalname holds the "id - name" text. Each list rebuild
' writes vecEst by list position so the owner-drawn items stay aligned with their status flags.
Option Explicit On

Imports Taldavo


Public Class frmCanales

    ''' <summary>
    ''' Mode on entry and result on exit: the 10 to 21 title codes going in; 1, 0 or -1 coming out.
    ''' </summary>
    Public llama As Integer
    Public canalname As String
    Public canalid As String
    ''' <summary>
    ''' Set on selection: 2 when the channel has sts_cfg set but status is 0, otherwise the
    ''' channel's raw status.
    ''' </summary>
    Public estado As Byte
    Public padre As String
    ''' <summary>
    ''' One flag per visible list item, not per channel index: True when that item's channel status
    ''' is nonzero, read by lstCanal_DrawItem.
    ''' </summary>
    Private vecEst() As Boolean

    Private Sub frmCanales_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing with nothing selected counts as cancel unless unlink already set -1. If an item
        ' is selected but the form closes by other means, llama keeps its current value.
        If lstCanal.SelectedIndex = -1 And Llama <> -1 Then
            btnCancel_Click(Nothing, Nothing)
        End If
    End Sub


    Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub


    Private Sub frmCanales_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Text number 9 is skipped because it is the "cannot pick the parent" message, so from 18
        ' on the text index is llama minus 8 (for example, 18 gives 10).
        If Llama = 10 Then
            Me.Text = texto(2, 1, False)
        ElseIf Llama = 11 Then
            Me.Text = texto(2, 2, False)
        ElseIf Llama = 12 Then
            Me.Text = texto(2, 3, False)
        ElseIf Llama = 13 Then
            Me.Text = texto(2, 4, False)
        ElseIf Llama = 14 Then
            Me.Text = texto(2, 5, False)
        ElseIf Llama = 15 Then
            Me.Text = texto(2, 6, False)
        ElseIf Llama = 16 Then
            Me.Text = texto(2, 7, False)
        ElseIf Llama = 17 Then
            Me.Text = texto(2, 8, False)
        ElseIf Llama = 18 Then
            Me.Text = texto(2, 10, False)
        ElseIf Llama = 19 Then
            Me.Text = texto(2, 11, False)
        ElseIf Llama = 20 Then
            Me.Text = texto(2, 12, False)
        ElseIf Llama = 21 Then
            Me.Text = texto(2, 13, False)
        End If
        ' Stays True until listaCanalesCargar clears it, so selection events raised while the
        ' controls are filled are ignored.
        loadtrue = True
        cboTypo.Items.Clear()
        cboTypo.Items.Add("Todos")

        For i As Integer = 0 To valbezaBConfig.LIST_TYPE_CH.Length - 1
            cboTypo.Items.Add(New Cls_lista(valbezaBConfig.LIST_TYPE_CH(i), valbezaBConfig.LIST_TYPE_CH(i)))
        Next

        cboTypo.SelectedIndex = 0
        listaCanalesCargar()
        lblId.Text = ""
        lblPin.Text = ""
        lblNombre.Text = ""
        lblTipo.Text = ""
        lblUnidad.Text = ""
        txtbuscar.Text = ""
    End Sub

    ''' <summary>
    ''' Raised around list rebuilds so lstCanal_SelectedIndexChanged does not query channel details
    ''' for items that are still being added.
    ''' </summary>
    Private loadtrue As Boolean = False

    Private Sub listaCanalesCargar()
        Dim cntcanales As Integer
        cntcanales = taldavo.cant_ch
        Dim infcanal As New valbezaBConfig.ChannelInfo

        lstCanal.Items.Clear()

        ' Gives cntcanales + 1 slots, enough even if no channel is skipped.
        ReDim vecEst(cntcanales)
        For i As Integer = 0 To cntcanales - 1
            taldavo.GetInfoCH(i, infcanal)
            ' Channels with an empty name are treated as unused and left out, so list positions
            ' can differ from channel indexes.
            If "" <> infcanal.name Then
                lstCanal.Items.Add(New Cls_lista(infcanal.id & " - " & infcanal.name, infcanal.id))
                vecEst(lstCanal.Items.Count - 1) = Not (infcanal.status = 0)
            End If
        Next
        lstCanal.SelectedIndex = -1
        loadtrue = False
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        If lstCanal.SelectedIndex <> -1 Then
            ' Refuses the channel whose id equals padre; the dialog stays open with a message.
            If Padre = lstCanal.Items(lstCanal.SelectedIndex).ItemData Then
                MsgBox(texto(2, 9, False), MsgBoxStyle.Information, "Administrador")
                Exit Sub
            End If
            ' canalname gets the displayed "id - name" text, not the bare id; canalid is not set
            ' on this path.
            Me.Canalname = lstCanal.Text
            Llama = 1
            Me.Close()
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Assigning 0 to these String fields stores the text "0".
        Me.Canalname = 0
        Me.Canalid = 0
        Llama = 0
    End Sub

    Private Sub lstCanal_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lstCanal.DrawItem
        ' Index is -1 when the list has no items; there is nothing to draw then.
        If e.Index <> -1 Then
            e.DrawBackground()

            Dim redBrush As Brush = Brushes.Red
            ' Green marks a nonzero status, red marks status 0.
            If vecEst(e.Index) Then
                redBrush = Brushes.Green
            End If

            e.Graphics.DrawString(lstCanal.Items(e.Index).ToString(), e.Font, redBrush, e.Bounds, StringFormat.GenericDefault)
            e.DrawFocusRectangle()
        End If
    End Sub


    Private Sub lstCanal_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstCanal.MouseDoubleClick
        If lstCanal.SelectedIndex <> -1 Then
            If Padre = lstCanal.Items(lstCanal.SelectedIndex).ItemData Then
                MsgBox(texto(2, 9, False), MsgBoxStyle.Information, "Administrador")
                Exit Sub
            End If
            Me.Canalname = lstCanal.Text
            Llama = 1
            Me.Close()
        End If
    End Sub

    Private Sub btnDesvincular_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDesvincular.Click
        Me.Canalname = 0
        Me.Canalid = 0
        ' -1 tells the caller to unlink and also stops frmCanales_FormClosing from turning this
        ' into a cancel.
        Llama = -1
        Me.Close()
    End Sub

    Private Sub txtbuscar_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtbuscar.TextChanged
        Dim cntcanales As Integer
        cntcanales = taldavo.cant_ch
        Dim infcanal As New valbezaBConfig.ChannelInfo
        ' Hiding the list during the rebuild avoids redrawing it for each added item.
        lstCanal.Visible = False
        lstCanal.Items.Clear()
        loadtrue = True
        ' The search always scans every channel and ignores the type chosen in cboTypo.
        ReDim vecEst(cntcanales)
        For i As Integer = 0 To cntcanales - 1
            taldavo.GetInfoCH(i, infcanal)

            ' Case-insensitive contains match. Like also treats ?, # and * typed by the user as
            ' pattern characters; [ is matched literally.
            If "" <> infcanal.name And UCase(infcanal.id & " - " & infcanal.name) Like "*" & UCase(txtbuscar.Text).Replace("[", "[[]") & "*" Then
                lstCanal.Items.Add(New Cls_lista(infcanal.id & " - " & infcanal.name.ToString, infcanal.id))
                vecEst(lstCanal.Items.Count - 1) = Not (infcanal.status = 0)
            End If
        Next


        lstCanal.Visible = True
        loadtrue = False
    End Sub
    Private Sub lstCanal_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCanal.SelectedIndexChanged
        ' Skips lookups during rebuilds and when the selection was cleared.
        If loadtrue Or lstCanal.SelectedIndex = -1 Then Exit Sub
        Dim infcanal As New valbezaBConfig.ChannelInfo
        ' Looks up the channel by the id stored in the item's ItemData, not by its list position.
        taldavo.GetInfoCH(lstCanal.Items(lstCanal.SelectedIndex).ItemData, infcanal)
        lblId.Text = infcanal.id
        lblPin.Text = infcanal.pin
        lblNombre.Text = infcanal.name
        ' Blue marks a channel that has sts_cfg set but status 0; otherwise green means a nonzero
        ' status and red means 0.
        If (infcanal.sts_cfg And infcanal.status = 0) Then
            estado = 2

            lblId.ForeColor = Color.Blue
        Else
            estado = infcanal.status
            If (infcanal.status = 0) Then
                lblId.ForeColor = Color.Red
            Else
                lblId.ForeColor = Color.Green
            End If
        End If
        Dim ty As Type = taldavo.GetTypeCH(infcanal.id)
        ' Keeps the text after the first "+" of the type's full name. For example, "A+B": InStr
        ' gives 2 (1-based), and Substring(2, 3 - 2) gives "B". With no "+", InStr gives 0 and the
        ' whole name is kept.
        lblTipo.Text = ty.ToString.Substring(InStr(ty.ToString, "+"), ty.ToString.Length - InStr(ty.ToString, "+"))
        lblUnidad.Text = modUnidad.uniBuscarId(infcanal.unidad)
    End Sub

    Private Sub cboTypo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTypo.SelectedIndexChanged
        If cboTypo.Text = "Todos" Then
            listaCanalesCargar()
            Exit Sub
        End If
        Dim infcanal As New valbezaBConfig.ChannelInfo
        Dim t As String = ""

        ' Maps the combo text to the type key used by taldavo: ERRORS becomes ERRORES and
        ' PERIPHERICAL becomes PERIPHER. "CHEmpty" and any text not listed leave t empty.
        Select Case cboTypo.Text
            Case "CHALARM"
                t = "CHALARM"
            Case "CAN"
                t = "CAN"
            Case "COUNT"
                t = "COUNT"
            Case "DATE"
                t = "DATE"
            Case "ERRORS"
                t = "ERRORES"
            Case "EVENTOS"
                t = "EVENTOS"
            Case "LOGICOS"
                t = "LOGICOS"
            Case "MIXER_IN"
                t = "MIXER_IN"
            Case "MONITOR"
                t = "MONITOR"
            Case "PERIPHERICAL"
                t = "PERIPHER"
            Case "PWM"
                t = "PWM"
            Case "RS232"
                t = "RS232"
            Case "SPECIAL"
                t = "SPECIAL"
            Case "CHEmpty"
                MsgBox("Preguntar cual es ")
        End Select


        ' Clearing the search box raises txtbuscar_TextChanged, which rebuilds the full list
        ' first; that list is then replaced by the typed list below.
        txtbuscar.Text = ""
        lstCanal.Visible = False
        lstCanal.Items.Clear()
        loadtrue = True
        ' Both the count and the info lookup are scoped to type t, so i is an index within that
        ' type.
        For i As Integer = 0 To taldavo.GetCantCH(t) - 1
            taldavo.GetInfoCH(i, t, infcanal)

            ' txtbuscar was just cleared, so the pattern is "**" and only the empty-name check
            ' filters here.
            If "" <> infcanal.name And UCase(infcanal.id & " - " & infcanal.name) Like "*" & UCase(txtbuscar.Text) & "*" Then
                lstCanal.Items.Add(New Cls_lista(infcanal.id & " - " & infcanal.name.ToString, infcanal.id))
                vecEst(lstCanal.Items.Count - 1) = Not (infcanal.status = 0)

            End If

        Next
        lstCanal.Visible = True
        loadtrue = False
    End Sub
End Class
