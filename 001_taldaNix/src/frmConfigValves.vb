' Edits one valve channel, identified by lblId.Text, through the taldavo calls. Loading reads the
' channel info and its shift configuration, fills the name box, unit button, function combo and
' status button, and keeps the configuration record in cnf0 until Guardar writes it back. Each
' name edit is checked with CheckNameCH, and habilitar sets the status button from that check and
' from autoHab. Guardar saves the name, unit, configuration and status, then refreshes
' frmListaShiftsPaddle's grid. Closing asks frm_cerrar first, then stores the layout and the
' Anclar and Favori flags through CambiarXML.
Imports System.ComponentModel
Imports Taldavo.valbezaBConfig

Public Class frmConfigValves
    Private estado As Boolean
    '--------------------------------------------------------------------------------
    Private nombreRechazado As Boolean
    Private autoHab As Boolean
    Private borrar As Boolean = False
    ''' <summary>
    ''' Set on each load to the loaded configuration record; Guardar changes it in place and writes
    ''' it back, so frm_Load must run before Guardar.
    ''' </summary>
    Private cnf0 As CHPShift_Valves = Nothing
    Public frm_Cambio As Boolean
    Public Anclar As Boolean
    Public Favori As Boolean

    '--------------------------------------------------------------------------------
    Private Sub frmConfigValves_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Runs only after FormClosing allowed the close, and saves this form's name with the
        ' VectorXML data built from the form and its pin and favourite flags.
        CambiarXML(String.Empty, Me.Name.ToString, VectorXML(Me, Anclar, Favori))
    End Sub
    Private Sub frmConfigValves_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The close is cancelled whenever frm_cerrar returns False for the pending-change flag
        ' frm_Cambio.
        e.Cancel = Not frm_cerrar(frm_Cambio, Me)
    End Sub
    Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked

        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' controla el evento form load
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load, tsbActualizar.Click
        ' Also handles tsbActualizar.Click and is called by btnCancel, so every reload rereads the
        ' channel from taldavo and drops unsaved edits.
        Dim info As New Taldavo.valbezaBConfig.ChannelInfo
        Dim cnf As New CHPShift
        frms_load(Me)
        borrar = False

        taldavo.GetInfoCH(lblId.Text, info)
        taldavo.GetConfigCH(lblId.Text, cnf)
        ' cnf0 takes the config part of the record just read; Guardar later puts it into a freshly
        ' read record.
        cnf0 = cnf.config
        With info
            '  DI
            txtNombre.MaxLength = 14
            txtNombre.Text = .name
            uniLst(.unidad, btnUnidad)

            '  Detector
            cboFun.Items.Clear()
            ' Each item pairs the label PSHF_VALVES_FUNC_STR(i) with the code PSHF_VALVES_FUNC(i),
            ' and the item whose code equals the stored function becomes selected.
            For i As Integer = 0 To PSHF_VALVES_FUNC.Length - 1
                cboFun.Items.Add(New Cls_lista(PSHF_VALVES_FUNC_STR(i), PSHF_VALVES_FUNC(i)))
                If PSHF_VALVES_FUNC(i) = cnf0.[function] Then
                    cboFun.SelectedIndex = i
                End If
            Next

            '  Estados
            estado = ConfigInternas.btnEstado(btnEstado, .status <> 0, False)
            autoHab = estado

        End With

        '  Elementos Comunes
        habilitar()

        ' borrar stays False for the whole load and becomes True only here. Save is turned off
        ' last because habilitar and the combo events above have just marked the form as changed.
        borrar = True
        frms_btnGuardar(Me, False)
    End Sub

    Private Sub btnUnidad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnidad.Click
        '  Elementos Comunes
        UnidadEstado(btnUnidad)

        frms_btnGuardar(Me, True)
    End Sub

    Private Sub btnEstado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEstado.Click
        ' Passing True toggles the current state, and autoHab follows the new value.
        estado = ConfigInternas.btnEstado(btnEstado, estado, True)
        autoHab = estado
        '  Elementos Comunes
        frms_btnGuardar(Me, True)
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged


        '  Elementos Comunes
        If Not taldavo.CheckNameCH(lblId.Text, txtNombre.Text) Then
            txtNombre.ForeColor = Color.Red
            ' nombreRechazado is True when CheckNameCH rejects the name, so True means the name is taken,
            ' not that it is valid.
            nombreRechazado = True
        Else
            txtNombre.ForeColor = Color.Black
            nombreRechazado = False
        End If
        ' habilitar runs again so the status button follows the result of the name check.
        habilitar()
        frms_btnGuardar(Me, True)
    End Sub

    Private Function habilitar()
        ' A rejected or empty name forces the button to off and disabled, because Enabled receives
        ' the False that btnEstado returns.
        If nombreRechazado Or txtNombre.Text = "" Then
            btnEstado.Enabled = ConfigInternas.btnEstado(btnEstado, False, False)
        ElseIf autoHab Then
            btnEstado.Enabled = ConfigInternas.btnEstado(btnEstado, True, False)
        Else
            btnEstado.Enabled = True
        End If
        frms_btnGuardar(Me, True)
        Return Nothing
    End Function

    Private Sub txtvalor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        'e(Teclas de control) o d(digito) o "-" o SEPARADOR DECIMAL
        e.KeyChar = soloNumDecNeg(Asc(e.KeyChar), sender)
    End Sub

    Private Sub txtDemora_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.KeyChar = soloNum(Asc(e.KeyChar))
    End Sub

    Private Sub txtDemora_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender.Text = "" Then
            sender.Text = 0
        End If
        If sender.Text > 65535 Then
            sender.Text = 65535
        End If
    End Sub
    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Guardar()

    End Sub
    ''' <summary>
    ''' Configura lo necesario
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Guardar(Optional ByVal click_ As Boolean = False) As Boolean
        Dim cnf As New CHPShift

        ' Only a non-empty rejected name stops the save and returns False. An empty name passes
        ' this check and goes on to SetNameCH.
        If txtNombre.Text <> "" And nombreRechazado Then
            Msg("canalexi", True, "", MsgBoxStyle.Information) 'El canal ya existe.
            Guardar = False
            Exit Function
        End If

        '  DI
        If Not taldavo.SetNameCH(lblId.Text, txtNombre.Text) Then _
            Msg("nombre", True, "", MsgBoxStyle.Information) 'E01 - nombre
        If Not taldavo.SetUnityCH(lblId.Text, btnUnidad.Tag) Then _
            Msg("unidad", True, "", MsgBoxStyle.Information)

        ' The record is read fresh so that only its config part is replaced by cnf0.
        taldavo.GetConfigCH(lblId.Text, cnf)
        cnf0.[function] = cboFun.Items(cboFun.SelectedIndex).ItemData
        ' Any gear whose ch_inh is Nothing gets an empty string before the record is written.
        For i As Integer = 0 To cnf0.gears.Length - 1
            If cnf0.gears(i).ch_inh Is Nothing Then
                cnf0.gears(i).ch_inh = ""
            End If
        Next

        cnf.config = cnf0
        If Not taldavo.SetConfigCH(lblId.Text, cnf) Then
            Msg("config", True, "", MsgBoxStyle.Information)
        End If
        ' The status is written only while the button is enabled, which means the name is accepted
        ' and not empty.
        If btnEstado.Enabled Then taldavo.SetStatusCH(lblId.Text, estado)

        faltaGuardar = True   'No se guardo la config actual.
        frms_btnGuardar(Me, False)
        If Not frmListaShiftsPaddle.btnValves.Enabled AndAlso Not frmListaShiftsPaddle.btnValves.Enabled Then
            ' With click_ True the grid refreshes the row ide_ant_valves; otherwise it refreshes
            ' the grid's current row.
            If click_ Then
                frmListaShiftsPaddle.grillaAct(frmListaShiftsPaddle.ide_ant_valves)
            Else
                frmListaShiftsPaddle.grillaAct(frmListaShiftsPaddle.grilla.CurrentRow.Index)
            End If

        End If
        Guardar = True
    End Function
    Private Sub btnAnclar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        ' CIAnclar returns the new pin state, which FormClosed later stores.
        Anclar = CIAnclar(sender, Anclar)
    End Sub

    Private Sub btnFavori_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = CIFavorito(sender, Favori)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel is the same as a reload from taldavo.
        frm_Load(Nothing, Nothing)
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrar.Click
        If frm_cerrar(frm_Cambio, Me) Then Me.Close()
    End Sub

    ''' <summary>
    ''' Controla el evento selectindexchange del combo funcionalidad
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cboFun_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFun.SelectedIndexChanged
        ' Every change of the function marks the form as having unsaved changes, including the
        ' selection made while loading, which the end of frm_Load clears again.
        frms_btnGuardar(Me, True)
    End Sub
End Class
