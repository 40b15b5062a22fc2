Public Class frmCanalesAdquisicion
    ''' <summary>
    ''' Toolbar buttons handled below; their Click events flip the Anclar and Favori flags, which
    ''' are saved when the form closes.
    ''' </summary>
    Public WithEvents btnAnclar As ToolStripButton
    Public WithEvents btnFavori As ToolStripButton
    Public Anclar As Boolean
    Public Favori As Boolean
    ''' <summary>
    ''' True only while Load fills the combo boxes, so CargarGrilla returns early on the
    ''' SelectedIndexChanged events that filling raises.
    ''' </summary>
    Private carga As Boolean = False

#Region "Comunes"

    Private Sub frmControl_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Saves the form's state, including the current Anclar and Favori values, under the form's
        ' name.
        CambiarXML("", Me.Name.ToString, VectorXML(Me, Anclar, Favori))
    End Sub

    Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub


    Private Sub btnFavori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        ' Keeps whatever CIFavorito returns as the new flag, so the value saved at close matches
        ' the button.
        Favori = CIFavorito(sender, Favori)
    End Sub

    Private Sub btnAnclar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = CIAnclar(sender, Anclar)
    End Sub

#End Region

    ''' <summary>
    ''' Order matters: combos are filled while carga is True, then carga is cleared before the
    ''' single explicit grid load.
    ''' </summary>
    Private Sub frmGps_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        frms_load(Me)
        carga = True
        Dim n As Integer
        ' Each sampling value goes both into the grid column's item list and into cboAdq, so
        ' values picked in cboAdq are valid cell values.
        For n = 0 To Global.Taldavo.valbezaBConfig.ADQ_SAMPLING.Length - 1

            Me.coladq.Items.Add(Global.Taldavo.valbezaBConfig.ADQ_SAMPLING(n).ToString)
            Me.cboAdq.Items.Add(Global.Taldavo.valbezaBConfig.ADQ_SAMPLING(n).ToString)

        Next
        ' Assumes ADQ_SAMPLING has at least one entry; an empty array makes index 0 invalid.
        cboAdq.SelectedIndex = 0

        cboTipo.Items.Clear()
        cboTipo.Items.Add("Todos")
        Dim i As Integer
        For i = 0 To Global.Taldavo.valbezaBConfig.LIST_TYPE_CH.Length - 1
            cboTipo.Items.Add(Global.Taldavo.valbezaBConfig.LIST_TYPE_CH(i))
        Next

        cboTipo.SelectedIndex = 0
        carga = False
        CargarGrilla(cboTipo.Text)
        ActTiempo()
        loadGrillas(dgv)
    End Sub

    Private Sub CargarGrilla(ByVal tipo As String)
        If carga Then
            Exit Sub
        End If

        Dim ch() As taldavo.valbezaBConfig.CHAdq = taldavo.list_ch_adq
        If ch Is Nothing Then
            Exit Sub
        End If

        If tipo = "Todos" Then
            tipo = ""
        End If

        ' The grid is hidden while it is rebuilt and shown again afterwards.
        dgv.Visible = False
        dgv.Rows.Clear()
        Dim i As Integer
        For i = 0 To ch.Length - 1
            If tipo = ch(i).type_ch Or tipo = "" Then
                ' Column 2 holds the sampling frequency, which btnCambiar and dgv_CellValueChanged
                ' read and write by that index.
                Me.dgv.Rows.Add(ch(i).id, ch(i).name, ch(i).f_muestreo.ToString, ch(i).type_ch)
            End If
        Next
        dgv.Visible = True
    End Sub


    Private Sub btnCambiar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCambiar.Click
        Dim i As Integer
        If Me.cboAdq.SelectedIndex > -1 Then

            For i = 0 To Me.dgv.SelectedRows.Count - 1
                ' Each write raises dgv_CellValueChanged, which applies the new frequency to the
                ' channel.
                dgv.SelectedRows(i).Cells(2).Value = cboAdq.Text

            Next

        End If
    End Sub

    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTipo.SelectedIndexChanged
        CargarGrilla(cboTipo.Text)
    End Sub

    Public Sub tsbActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbActualizar.Click
        CargarGrilla(cboTipo.Text)
        ActTiempo()
    End Sub

    Private Sub btnNada_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNada.Click
        dgv.Visible = False
        Dim i As Integer
        For i = 0 To Me.dgv.Rows.Count - 1
            Me.dgv.Rows(i).Selected = False
        Next
        dgv.Visible = True
    End Sub

    Private Sub btnTodo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTodo.Click
        Me.dgv.SelectAll()
    End Sub

    Private Sub dgv_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellValueChanged
        If e Is Nothing Then
            Exit Sub
        End If
        ' A RowIndex of -1 is a header cell, not a channel.
        If Not e.RowIndex <> -1 Then
            Exit Sub
        End If
        ' Column 0 is the channel id; the column 2 text must convert to an unsigned 16-bit value,
        ' or CUShort throws.
        taldavo.SetFrecuencyCH(Me.dgv.Rows(e.RowIndex).Cells(0).Value.ToString, CUShort(dgv.Rows(e.RowIndex).Cells(2).Value))
        faltaGuardar = True
        ActTiempo()
    End Sub

    Private Sub ActTiempo()
        Dim t As String
        t = taldavo.time_available_adq.ToString
        ' Turns the decimal point into "d ", so a value that prints as 3.5 is shown as "3d 5";
        ' with a culture that prints a comma, nothing is replaced.
        lblTiempo.Text = t.Replace(".", "d ")
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub

End Class
