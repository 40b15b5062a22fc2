' Shows monitored channels as draggable boxes drawn on the form, either in a default layout
' grouped by channel type or as personal groups kept in monitor.xml. The gruposNom array is the
' shared state: act_default or MonitorReadXML fill it, act turns each group into a PictureBox
' sized to its channel count, and act_monitor paints channel names and current values into those
' boxes each time it is called. Dragging a box writes its new position back into gruposNom through
' the box's Tag, which is the group's index. In personal mode a side panel edits one group: Buscar
' lists channels not yet in it, the add, remove and reorder buttons edit lstGrupo, and btnGuardar
' stores the group, saves and reloads the file, and rebuilds the boxes. btnExtra shows and sends a
' value for one fixed channel.
Imports Taldavo
Public Class frmMonitor1


#Region "Variables"
    ''' <summary>
    ''' Anclar and Favori are toggled by their buttons through CIAnclar and CIFavorito and handed to
    ''' VectorXML when the form closes.
    ''' </summary>
    Public Anclar As Boolean
    Public Favori As Boolean
    ''' <summary>
    ''' When True, the next act_monitor call clears it and rebuilds the groups and boxes once before
    ''' drawing.
    ''' </summary>
    Public ingreso As Boolean
    ''' <summary>
    ''' Counts label rows drawn by act_monitor; group titles, ids and names are drawn only while it
    ''' is below 300, and Paint, MouseUpH, btnActualizar_Click and act reset it to 0 so the labels
    ''' are drawn again.
    ''' </summary>
    Public nom As Integer = 0
    ''' <summary>
    ''' Number of groups after a load from monitor.xml, also used as the index of a new group and in
    ''' its default name, Grupo N with N = gruposNum + 1.
    ''' </summary>
    Dim gruposNum As Integer = 0
    ''' <summary>
    ''' Box that last got a mouse-up from any button; act_monitor outlines it in blue, and the
    ''' context menu items act on it.
    ''' </summary>
    Dim picAnt As PictureBox
    ''' <summary>
    ''' Name of the box being dragged; set only when a left press lands outside the bottom-right
    ''' 20-pixel band.
    ''' </summary>
    Dim picAct As String
    ''' <summary>
    ''' One group: grupo holds the id attribute read from XML or a running count in default mode,
    ''' left and top are the box position on the form, and id lists channel ids in display order.
    ''' </summary>
    Structure Gru
        Dim grupo As Integer
        Dim nombre As String
        Dim top As Integer
        Dim left As Integer
        Dim id As String()
    End Structure
    ''' <summary>
    ''' Indexed by the Tag of each group box; rebuilt by btnActualizar_Click and grown one slot at a
    ''' time with ReDim Preserve.
    ''' </summary>
    Dim gruposNom As Gru()
    ''' <summary>
    ''' True for personal groups from monitor.xml, False for the default layout built by
    ''' act_default.
    ''' </summary>
    Dim personal As Boolean = False
    ''' <summary>
    ''' Channel id whose state btnExtra shows and sets; Load fixes it to E24.
    ''' </summary>
    Dim canal As String = ""
#End Region
    'Mover y redimensionar
    Dim mover As Boolean
    Dim redimen As Boolean
    ''' <summary>
    ''' Pointer offset inside the box at the press, so the box keeps the same grip point while it
    ''' follows the mouse.
    ''' </summary>
    Dim posicionX As Integer
    Dim posicionY As Integer


#Region "FUNCIONES"
    ''' <summary>
    ''' On a left press, raises the box, records the grab offset and starts a drag unless the press
    ''' is in the resize band; for any button it redraws the previous box's outline in black and
    ''' this box's in blue.
    ''' </summary>
    Private Sub MouseDownH(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then

            picAct = Nothing
            posicionY = e.Y
            posicionX = e.X

            sender.BringToFront()
            sender.BackColor = Color.Transparent


            ' Example: a 300-wide box pressed at X = 285 is in the band, since 285 > 280, so no
            ' drag starts and picAct stays Nothing.
            If e.X > sender.Width - 20 Or e.Y > sender.Height - 20 Then

            Else
                mover = True
                picAct = sender.name
            End If
        End If
        If picAnt IsNot Nothing Then
            If sender.name <> picAnt.Name Then
                picAnt.CreateGraphics.DrawRectangle(Pens.Black, New Rectangle(2, 2, picAnt.Width - 4, picAnt.Height - 4))
            End If
        End If
        sender.CreateGraphics.DrawRectangle(Pens.Blue, New Rectangle(2, 2, sender.Width - 4, sender.Height - 4))


    End Sub

    Private Sub MouseUpH(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If mover = True Or redimen = True Then
            sender.BringToFront()
        End If
        mover = False
        redimen = False
        nom = 0
        ' Recorded for every button, so after a right-click picAnt is the box whose context menu
        ' opened, which mnuEditar and menuBorrar rely on.
        picAnt = sender
        ' The final Left and Top go into the group through its Tag, so act and MonitorGuardarXML
        ' use the new place; nothing is written to disk here.
        gruposNom(sender.Tag).left = sender.Left
        gruposNom(sender.Tag).top = sender.Top
        picAct = Nothing
    End Sub

    ''' <summary>
    ''' With no button held it only sets the cursor by zone: the bottom-right band, a 30-pixel top
    ''' strip, or default. With the left button and a drag under way it moves the box so the grab
    ''' offset stays under the pointer.
    ''' </summary>
    Private Sub MouseMoveH(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If e.Button = 0 Then
            If e.X > sender.Width - 20 Or e.Y > sender.Height - 20 Then
                sender.Cursor = Cursors.SizeNWSE
            Else
                If e.Y < 30 Then
                    sender.Cursor = Cursors.SizeAll
                Else
                    sender.Cursor = Cursors.Default
                End If
            End If
        ElseIf e.Button = Windows.Forms.MouseButtons.Left Then
            If mover = True Then

                ' Mod 5 gives two remainders and And combines them bitwise, so the box moves only
                ' when that result is non-zero: remainders 3 and 1 give 1 and move it, while 1 and
                ' 2 give 0 and skip this event, as does any remainder of 0.
                If e.X Mod 5 And e.Y Mod 5 Then
                    ' New location is old location plus pointer position minus grab offset;
                    ' grabbed at (40,10) with the pointer now at (45,12), the box moves 5 right
                    ' and 2 down.
                    sender.Location = New System.Drawing.Point((sender.Location.X + e.X) - posicionX, (sender.Location.Y + e.Y) - posicionY)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads a group into the editor panel: name and group index go to txtNomgru, and in personal
    ''' mode the group's channels fill lstGrupo in stored order. mnuEditar calls it with picAnt; a
    ''' Nothing sender does nothing.
    ''' </summary>
    Private Sub MouseDoubleClickH(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If sender IsNot Nothing Then
            txtNomgru.Text = sender.text
            ' Tag carries the group index, which btnGuardar later uses to overwrite this same
            ' slot.
            txtNomgru.Tag = sender.tag
            lstGrupo.Items.Clear()
            If gruposNom(sender.tag).id IsNot Nothing And personal = True Then
                Dim i As Integer
                Dim mom As valbezaBConfig.ChannelInfo = New valbezaBConfig.ChannelInfo
                For i = 0 To gruposNom(sender.tag).id.Length - 1
                    taldavo.GetInfoCHMonitor(gruposNom(sender.tag).id(i), mom)
                    lstGrupo.Items.Add(mom.id & " - " & mom.name)
                    lstGrupo.Items(lstGrupo.Items.Count - 1).Tag = (mom.id)
                    ' Buscar runs after each added channel, so the search list ends up without any
                    ' of the group's channels.
                    Buscar(txtBuscar.Text, cboBuscar.Text)
                Next
                cont.BringToFront()
                cont.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Personal groups, including dragged positions, reach monitor.xml only here and in
    ''' btnGuardar_Click; the form's own state goes through CambiarXML with the Anclar and Favori
    ''' flags.
    ''' </summary>
    Private Sub frmMonitor1_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If personal Then
            MonitorGuardarXML()
        End If
        CambiarXML("", Me.Name.ToString, VectorXML(Me, Anclar, Favori))
    End Sub

    ''' <summary>
    ''' Fills the type filter, picks the mode from the stored Monitor/Personal value and builds the
    ''' boxes; menuBorrar_Click calls it again to rebuild after a delete.
    ''' </summary>
    Private Sub frmMonitor1_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        canal = "E24"
        frms_load(Me)



        cboBuscar.Items.Clear()
        cboBuscar.Items.Add("TODOS")

        Dim i As Integer
        For i = 0 To valbezaBConfig.LIST_TYPE_CH.Length - 1
            cboBuscar.Items.Add(New Cls_lista(valbezaBConfig.LIST_TYPE_CH(i), valbezaBConfig.LIST_TYPE_CH(i)))
        Next
        cboBuscar.SelectedIndex = 0
        ' XMLvar called with an empty value is compared with 0 here, while the mode buttons call
        ' it with "0" or "1". Each branch already refreshes through btnActualizar_Click, and the
        ' call below refreshes again.
        If XMLvar("Monitor", "Personal", "") = 0 Then
            btnDefault_Click(Nothing, Nothing)

        Else
            btnPersonal_click(Nothing, Nothing)


        End If
        btnActualizar_Click(Nothing, Nothing)
        btnExtra.Enabled = False
        If frmMDIGeneral.config_selec = 3 Then
            btnExtra.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' MD, MM and MU are attached to each box by act; their EventArgs parameter lets AddHandler
    ''' accept them, and at run time e is the MouseEventArgs the box raised, which the typed
    ''' handlers need.
    ''' </summary>
    Private Sub MD(ByVal sender As Object, ByVal e As System.EventArgs)
        MouseDownH(sender, e)
    End Sub
    Private Sub MM(ByVal sender As Object, ByVal e As System.EventArgs)
        MouseMoveH(sender, e)
    End Sub
    Private Sub MU(ByVal sender As Object, ByVal e As System.EventArgs)
        MouseUpH(sender, e)
    End Sub
    Private Sub DD(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
#End Region

    Private Sub btnFavori_Click(sender As System.Object, e As System.EventArgs) Handles btnFavori.Click
        Favori = CIFavorito(sender, Favori)
    End Sub

    Private Sub btnAnclar_Click(sender As System.Object, e As System.EventArgs) Handles btnAnclar.Click
        Anclar = CIAnclar(sender, Anclar)
    End Sub

    ''' <summary>
    ''' gruposNom is cleared first so MonitorReadXML or act_default starts from an empty array; if
    ''' monitor.xml is missing it stays Nothing and act then only removes the old boxes.
    ''' </summary>
    Sub btnActualizar_Click(sender As System.Object, e As System.EventArgs) Handles btnActualizar.Click
        gruposNom = Nothing
        If personal Then
            MonitorReadXML()


        Else
            act_default()
        End If
        nom = 0
        act()

    End Sub


#Region "MONITOR"

    Private Function MeasureStringMin(ByVal texto As String, ByVal font As Font)
        Return Me.CreateGraphics.MeasureString(texto, font)

    End Function

    ''' <summary>
    ''' Resetting the label counter makes act_monitor draw titles, ids and names again after the
    ''' form repaints.
    ''' </summary>
    Private Sub frmMonitor1_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        nom = 0
    End Sub


#End Region

#Region "Botones Barra de Monitoreo"

    ''' <summary>
    ''' Shows the editor panel and switches to personal groups, storing the choice so Load reopens
    ''' in this mode.
    ''' </summary>
    Private Sub btnPersonal_click(ByVal sender As System.Object, e As System.EventArgs) Handles btnPersonal.Click
        cont.Visible = True

        btnPersonal.Image = My.Resources.clip
        btnDefault.Image = Nothing
        personal = True
        XMLvar("Monitor", "Personal", "1")

        btnActualizar_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Swaps text, color and Tag of the focused row with the row above, then selects and focuses
    ''' the upper row so repeated clicks keep moving the same channel up. On the first row Index - 1
    ''' is -1 and the first read throws before anything changes, so the empty Catch makes that click
    ''' do nothing. Row order is the order btnGuardar stores.
    ''' </summary>
    Private Sub btnArriba_Click(sender As System.Object, e As System.EventArgs) Handles btnArriba.Click
        With lstGrupo
            If .SelectedIndices.Count > 0 Then
                Try
                    Dim tx As String
                    tx = .Items(.FocusedItem.Index - 1).Text
                    .Items(.FocusedItem.Index - 1).Text = .FocusedItem.Text
                    .FocusedItem.Text = tx

                    Dim col As New System.Drawing.Color,
                        col2 As New System.Drawing.Color
                    col = .FocusedItem.ForeColor
                    col2 = .Items(.FocusedItem.Index - 1).ForeColor
                    .Items(.FocusedItem.Index - 1).ForeColor = col
                    .FocusedItem.ForeColor = col2

                    tx = .Items(.FocusedItem.Index - 1).Tag
                    .Items(.FocusedItem.Index - 1).Tag = .FocusedItem.Tag
                    .FocusedItem.Tag = tx

                    .Items(.FocusedItem.Index - 1).Selected = True
                    .Items(.FocusedItem.Index - 1).Focused = True

                Catch ex As Exception
                End Try

            End If
        End With
    End Sub

    ''' <summary>
    ''' Mirror of btnArriba one row down; on the last row Index + 1 is out of range and the first
    ''' read throws before any row changes.
    ''' </summary>
    Private Sub btnAbajo_Click(sender As System.Object, e As System.EventArgs) Handles btnAbajo.Click
        With lstGrupo
            If .SelectedIndices.Count > 0 Then
                Try
                    Dim tx As String
                    tx = .Items(.FocusedItem.Index + 1).Text
                    Dim col As New System.Drawing.Color,
                        col2 As New System.Drawing.Color

                    col = .FocusedItem.ForeColor
                    col2 = .Items(.FocusedItem.Index + 1).ForeColor

                    .Items(.FocusedItem.Index + 1).ForeColor = col
                    .FocusedItem.ForeColor = col2

                    .Items(.FocusedItem.Index + 1).Text = .FocusedItem.Text
                    .FocusedItem.Text = tx

                    tx = .Items(.FocusedItem.Index + 1).Tag
                    .Items(.FocusedItem.Index + 1).Tag = .FocusedItem.Tag
                    .FocusedItem.Tag = tx

                    .Items(.FocusedItem.Index + 1).Selected = True
                    .Items(.FocusedItem.Index + 1).Focused = True
                Catch ex As Exception
                End Try
            End If
        End With
    End Sub



    Private Function Buscar(ByVal text As String, ByVal type As String)
        lstBuscar.Visible = False
        lstBuscar.Items.Clear()
        If lstBuscar.Columns.Count = 0 Then lstBuscar.Columns.Add("Id", 150)
        Dim noEstaEnGrupo As Boolean = True
        If type = "TODOS" Then

            Dim Arr As String() = Nothing
            Dim mom As valbezaBConfig.ChannelInfo = New valbezaBConfig.ChannelInfo
            taldavo.GetListCHMonitor(Arr)
            If Arr Is Nothing Then
                lstBuscar.Visible = True
                Return False
            End If
            For i = 0 To Arr.Length - 1
                taldavo.GetInfoCHMonitor(Arr(i).ToString, mom)
                ' Both sides are upper-cased so the match ignores case. Characters such as ?, #
                ' and * typed in the search box are Like pattern characters; [ is matched literally.
                If text <> "" And Not UCase(mom.id & " - " & mom.name) Like "*" & UCase(txtBuscar.Text).Replace("[", "[[]") & "*" Then
                    Continue For
                End If
                ' Linear scan of the lstGrupo Tags; a hit clears noEstaEnGrupo, and the Else below
                ' sets it back to True for the next channel.
                For w = 0 To lstGrupo.Items.Count - 1
                    If mom.id = lstGrupo.Items(w).Tag Then
                        noEstaEnGrupo = False
                        Exit For
                    End If
                Next
                If noEstaEnGrupo Then
                    lstBuscar.Items.Add(mom.id & " - " & mom.name)
                    lstBuscar.Items(lstBuscar.Items.Count - 1).Tag = (mom.id)
                Else
                    noEstaEnGrupo = True
                End If

            Next
        Else
            Dim mom As valbezaBConfig.ChannelInfo() = Nothing
            taldavo.GetListCHMonitor(cboBuscar.Text, mom)
            If mom Is Nothing Then
                lstBuscar.Visible = True
                Return False
            End If
            For i = 0 To mom.Length - 1
                If text <> "" And Not UCase(mom(i).id & " - " & mom(i).name) Like "*" & UCase(txtBuscar.Text).Replace("[", "[[]") & "*" Then
                    Continue For
                End If
                For w = 0 To lstGrupo.Items.Count - 1
                    If mom(i).id = lstGrupo.Items(w).Tag Then
                        noEstaEnGrupo = False
                        Exit For
                    End If
                Next
                If noEstaEnGrupo Then
                    lstBuscar.Items.Add(mom(i).id & " - " & mom(i).name)
                    lstBuscar.Items(lstBuscar.Items.Count - 1).Tag = (mom(i).id)
                Else
                    noEstaEnGrupo = True
                End If

            Next
        End If
        lstBuscar.Visible = True
        Return True
    End Function
    ''' <summary>
    ''' Also wired to TextChanged, so the list is filtered again on every keystroke.
    ''' </summary>
    Private Sub btnBuscar_Click(sender As System.Object, e As System.EventArgs) Handles btnBuscar.Click, txtBuscar.TextChanged
        Buscar(txtBuscar.Text, cboBuscar.Text)
    End Sub

    Private Sub cboBuscar_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboBuscar.SelectedIndexChanged

        ' SelectedIndex is -1 while Load clears and refills the items, and that state is ignored.
        If sender.SelectedIndex = -1 Then Exit Sub
        Buscar(txtBuscar.Text, cboBuscar.Text)

    End Sub

    ''' <summary>
    ''' Copies the selected search rows into lstGrupo with their text, Tag and color, then reruns
    ''' Buscar so they drop out of the search list. Double-clicking a search row does the same.
    ''' </summary>
    Private Sub btnAgregar_Click(sender As System.Object, e As System.EventArgs) Handles btnAgregar.Click, lstBuscar.DoubleClick
        If lstBuscar.SelectedItems.Count > 0 Then
            If txtNomgru.Tag Is Nothing Then
                ' No group is being edited yet, so btnNuevo supplies a default name and the next
                ' free index.
                btnNuevo_Click(Nothing, Nothing)
            End If
            ' Tag is tested for Nothing above because this line calls Tag.ToString. A blank Tag
            ' means the last group was saved or cleared, so a new one is started, keeping a name
            ' already typed.
            If txtNomgru.Tag.ToString() = "" Then
                If txtNomgru.Text = "" Then
                    btnNuevo_Click(Nothing, Nothing)
                Else
                    ' Keeps the typed name and targets the next free slot, which btnGuardar
                    ' appends.
                    txtNomgru.Tag = gruposNum
                End If
            End If

            For i = 0 To lstBuscar.SelectedItems.Count - 1
                lstGrupo.Items.Add(lstBuscar.SelectedItems.Item(i).Text)
                lstGrupo.Items(lstGrupo.Items.Count - 1).Tag = lstBuscar.SelectedItems.Item(i).Tag
                lstGrupo.Items(lstGrupo.Items.Count - 1).ForeColor = lstBuscar.SelectedItems.Item(i).ForeColor
            Next
            Buscar(txtBuscar.Text, cboBuscar.Text)
        End If

    End Sub

    ''' <summary>
    ''' Example: with 3 groups loaded, gruposNum is 3, so the name is Grupo 4 with Tag 3, and
    ''' btnGuardar appends a fourth slot.
    ''' </summary>
    Private Sub btnNuevo_Click(sender As System.Object, e As System.EventArgs) Handles btnNuevo.Click
        txtNomgru.Text = "Grupo " & gruposNum + 1
        txtNomgru.Tag = gruposNum
        txtNomgru.Focus()
    End Sub
    Private Sub btnQuitar_Click(sender As System.Object, e As System.EventArgs) Handles btnQuitar.Click, lstGrupo.DoubleClick

        If lstGrupo.SelectedItems.Count > 0 Then
            ' Removes from last to first because SelectedItems shrinks after each removal; Buscar
            ' then lists the removed channels again.
            For i = lstGrupo.SelectedItems.Count - 1 To 0 Step -1
                lstGrupo.Items.Remove(lstGrupo.SelectedItems(i))
            Next
            Buscar(txtBuscar.Text, cboBuscar.Text)
        End If

    End Sub


    ''' <summary>
    ''' Writes the editor into the group slot named by txtNomgru.Tag, saves monitor.xml, reloads it
    ''' and rebuilds the boxes. A blank Tag means nothing is being edited, and the call returns at
    ''' once.
    ''' </summary>
    Private Sub btnGuardar_Click(sender As System.Object, e As System.EventArgs) Handles btnGuardar.Click
        If txtNomgru.Tag IsNot Nothing Then
            If "" = txtNomgru.Tag.ToString Then
                Exit Sub
            End If
            Dim j As Integer = CType(txtNomgru.Tag, Integer)
            If lstGrupo.Items.Count > 0 Then
                If gruposNom Is Nothing Then
                    ReDim gruposNom(0)
                    j = 0
                Else
                    ' Any index past the end appends exactly one slot, and j moves to that slot.
                    If j > gruposNom.Length - 1 Then
                        ReDim Preserve gruposNom(gruposNom.Length)
                        j = gruposNom.Length - 1
                    End If
                End If
                If txtNomgru.Text = "" Then
                    gruposNom(j).nombre = "Grupo " & gruposNum + 1
                Else
                    gruposNom(j).nombre = txtNomgru.Text
                End If
                ' A zero coordinate counts as unset, so a new slot starts at left 270, top 30.
                If gruposNom(j).left = 0 Then
                    gruposNom(j).left = 270
                End If
                If gruposNom(j).top = 0 Then
                    gruposNom(j).top = 30
                End If
                ' The id list is rebuilt from lstGrupo in row order, replacing the old one.
                gruposNom(j).id = Nothing
                Dim i As Integer
                For i = 0 To lstGrupo.Items.Count - 1
                    If gruposNom(j).id Is Nothing Then
                        ReDim gruposNom(j).id(0)
                    Else
                        ReDim Preserve gruposNom(j).id(gruposNom(j).id.Length)
                    End If
                    gruposNom(j).id(gruposNom(j).id.Length - 1) = lstGrupo.Items(i).Tag
                Next
                ' MonitorReadXML below sets gruposNum to the number of groups read, so this count
                ' lasts only until then.
                gruposNum += 1

            Else
                ' An empty lstGrupo clears the slot's ids; MonitorGuardarXML skips groups without
                ' ids, so the group leaves the file and the reload renumbers the rest.
                If gruposNom IsNot Nothing AndAlso j <= gruposNom.Length - 1 Then
                    gruposNom(j).id = Nothing
                End If
            End If
            MonitorGuardarXML()
            MonitorReadXML()
            ' The reload renumbers groups in file order, which changes box Tags; a blank Tag keeps
            ' the old index from being used again.
            txtNomgru.Tag = ""
            act()
            txtNomgru.Text = ""
            lstGrupo.Items.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Removes every PictureBox from the form, then creates one box per group that has at least one
    ''' channel with sts_mon set, placing it at the group's stored position with a height from its
    ''' channel count. Returns False when there are no groups, after the old boxes are gone.
    ''' </summary>
    Function act()
        ' Walks Controls from the end because Dispose removes a control and would shift later
        ' indices; the For bound is read once, so i counts down through every index.
        Dim i As Integer = Me.Controls.Count - 1
        For w = 0 To i
            If Me.Controls(i).GetType Is GetType(PictureBox) Then
                Me.Controls(i).Dispose()
            End If
            i -= 1
        Next
        If gruposNom Is Nothing Then Return False
        nom = 0
        picAnt = Nothing
        With taldavo

            Dim mom As valbezaBConfig.ChannelInfo = New valbezaBConfig.ChannelInfo,
                typ As String = "", icp As PictureBox = Nothing, conti As Boolean = False,
                fin As Boolean = False, mtop As Integer = 30
                ' cont here is a local Integer that hides the panel of the same name; it is the
                ' form height less 40 and limits how far boxes grow.
                Dim mLeft As Integer = 30,
               alt As Integer = 20,
               marL As Integer = 0,
               marT As Integer = 20,
               tot As Integer = 0,
               cont As Integer = Me.Height - 40
            For iii = 0 To gruposNom.Length - 1
                If gruposNom(iii).id Is Nothing Then Continue For
                With gruposNom(iii)
                    For j = 0 To .id.Length - 1

                        taldavo.GetInfoCHMonitor(.id(j), mom)


                        ' Channels without sts_mon add no height, and a group whose channels all
                        ' lack it gets no box.
                        If mom.sts_mon = False Then Continue For
                        ' typ holds, as text, the index of the group whose box is open; a
                        ' different index closes that box and opens a new one.
                        If typ <> iii.ToString Then

                            If typ <> "" Then
                                icp.Left = gruposNom(CInt(typ)).left
                                icp.Top = gruposNom(CInt(typ)).top

                                ' mLeft gathers each finished box's tot plus 10, so the overflow
                                ' test below compares a running total against cont.
                                mLeft += tot + 10
                                ' Height is tot + 20: with n channels and no overflow tot is 50 +
                                ' 20·(n − 1), so 2 channels give a 90-pixel box.
                                icp.Height = tot + 20
                                conti = False
                                fin = False
                                tot = 0
                            End If

                            typ = iii

                            Dim rec As New PictureBox
                            With rec
                                .Width = 300
                                .Name = "g" & iii
                                .Text = gruposNom(iii).nombre
                                .Padding = New Padding(5)
                                .Visible = True
                                .BackColor = Color.Transparent
                                .AllowDrop = True
                                ' Tag is the group index; MouseUpH, MouseDoubleClickH and
                                ' act_monitor use it to reach gruposNom.
                                .Tag = iii
                                .ContextMenuStrip = ContextMenuStrip1
                                AddHandler .MouseDown, AddressOf MD
                                AddHandler .MouseMove, AddressOf MM
                                AddHandler .MouseUp, AddressOf MU
                                Me.Controls.Add(rec)
                                icp = rec
                                tot = mtop + alt
                            End With

                        Else
                            If fin = False Then
                                ' A first overflow adds one more row and sets conti; a second one
                                ' in the same group fixes tot at cont − 30, giving a height of
                                ' Me.Height − 50, and fin stops further growth until the next
                                ' group.
                                If tot + alt + mLeft > cont Then
                                    If conti Then
                                        tot = cont - mtop
                                        mLeft = mtop
                                        marL -= 310
                                        fin = True
                                    Else
                                        conti = True
                                        mLeft = mtop
                                        tot += alt
                                        marL += 310
                                    End If
                                Else
                                    tot += alt

                                End If
                            End If
                        End If


                    Next
                End With

            Next

            ' The last open box is closed here, since the loop closes a box only when the next
            ' group starts.
            If icp Is Nothing = False Then
                icp.Left = gruposNom(CInt(typ)).left
                icp.Top = gruposNom(CInt(typ)).top

                mLeft += tot + 10
                icp.Width = 300
                icp.Height = tot + 20
                icp.BringToFront()
                conti = False
                fin = False
            End If
        End With

        Return True

    End Function
    ''' <summary>
    ''' Paints each group box: an outline, red while dragged, blue for picAnt and black otherwise,
    ''' and, unless the box is being dragged, one 20-pixel row per channel with id, name, value and
    ''' unit. Titles, ids and names are drawn only while nom is under 300; values and units on every
    ''' call. It also sets btnExtra from the channel named by canal.
    ''' </summary>
    Sub act_monitor()

        If General.EquipoConectado = False Then Exit Sub
        If ingreso Then
            ingreso = False
            btnActualizar_Click(Nothing, Nothing)
        End If
        Dim valor As valbezaBConfig.ChannelInfo = New valbezaBConfig.ChannelInfo


        Dim jj As Integer = 1, altden As Integer = 0, fin As Boolean = False
        For Each ctrl As Control In Controls
            If ctrl.GetType Is GetType(PictureBox) Then
                With CType(ctrl, PictureBox)
                    jj = 1
                    If mover = True And .Name = picAct Then
                        Using g As Graphics = .CreateGraphics()
                            g.DrawRectangle(Pens.Red, New Rectangle(2, 2, .Width - 4, .Height - 4))
                        End Using

                    Else

                        If picAnt IsNot Nothing Then
                            If .Name = picAnt.Name Then
                                Using g As Graphics = .CreateGraphics()
                                    g.DrawRectangle(Pens.Blue, New Rectangle(2, 2, .Width - 4, .Height - 4))
                                End Using

                            Else
                                Using g As Graphics = .CreateGraphics()
                                    g.DrawRectangle(Pens.Black, New Rectangle(2, 2, .Width - 4, .Height - 4))
                                End Using

                            End If
                        Else
                            Using g As Graphics = .CreateGraphics()
                                g.DrawRectangle(Pens.Black, New Rectangle(2, 2, .Width - 4, .Height - 4))
                            End Using
                        End If


                        For i = 0 To gruposNom(.Tag).id.Length - 1

                            taldavo.GetInfoCHMonitor(gruposNom(.Tag).id(i), valor)
                            ' btnExtra.Tag holds the value btnExtra_Click will send: 5 while the
                            ' channel reads 0, 0 while it reads anything else, and -1 when it is
                            ' not monitored, which makes a click do nothing.
                            If canal = valor.id Then
                                If valor.sts_mon = True Then
                                    If valor.value = 0 Then
                                        btnExtra.Text = valor.name & " (Desactivado)"
                                        btnExtra.Image = My.Resources.botblack
                                        btnExtra.Tag = 5
                                    Else
                                        btnExtra.Text = valor.name & " (Activado)"
                                        btnExtra.Image = My.Resources.botred
                                        btnExtra.Tag = 0
                                    End If
                                    If btnExtra.Enabled = False Then
                                        btnExtra.Enabled = True
                                    End If
                                Else
                                    If btnExtra.Enabled = True Then
                                        btnExtra.Enabled = False

                                    End If
                                    btnExtra.Tag = -1
                                End If
                            End If
                            Using g As Graphics = .CreateGraphics(), f As New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Point, 2)
                            If nom < 300 Then
                                g.DrawString(.Text, f, Brushes.Black, 10, 5)
                                g.FillRectangle(Brushes.LightGray, New Rectangle(10, 20 * jj + altden, .Width - 150, 19))

                                g.DrawString(valor.id, f, Brushes.Black, 10, 20 * jj + altden)
                                g.DrawString(valor.name, f, Brushes.Black, 50, 20 * jj + altden)
                                nom += 1
                            End If

                            ' The value cell at x = 165 is filled on every call so the new value
                            ' is not drawn over the old one.
                            g.FillRectangle(Brushes.LightGray, New Rectangle(165, 20 * jj, .Width - 170, 19))
                            Dim des As String
                            If valor.sts_mon Then
                                ' A value of 3 becomes 3.0000 and then 3 through the integer
                                ' check, while 2.5 stays 2.5000.
                                des = valor.value.ToString("f4")
                                If des - Int(des) = 0 Then
                                    des = Int(des)
                                End If
                            Else
                                des = 0
                            End If
                            fin = False
                            If des = "" Then
                                des = 0
                            End If

                            If valor.unidad = "ms" Then
                                If des = "" Then
                                    des = 0
                                End If
                                des = int_TO_time(des, 1)
                            ElseIf valor.unidad = "seg" Then
                                des = int_TO_time(des, 2)

                                ' Adds the fraction as milliseconds: a value of 1.25 gives (1.25
                                ' Mod 1)·1000 = 250, written as .250.
                                If valor.value <> 0 Then
                                    des = des & "." & ((valor.value Mod 1) * 1000).ToString("000")
                                End If
                            ElseIf ("H" = valor.id.ToString.Substring(0, 1)) Or ("K" = valor.id.ToString.Substring(0, 1)) Then
                                If Int(des) > 0 Then
                                    fin = True
                                End If

                            ElseIf InStr("S07S08S09", valor.id) Then
                                ' InStr finds the id anywhere inside S07S08S09, so S08 matches
                                ' here and the same above-0 test marks it red.
                                If Int(des) > 0 Then
                                    fin = True
                                End If

                            End If

                            If fin = True Then
                                g.DrawString(des, f, Brushes.Red, 170, 20 * jj + altden)
                            Else
                                g.DrawString(des, f, Brushes.Green, 170, 20 * jj + altden)
                            End If
                            g.DrawString(valor.unidad, f, Brushes.Black, 260, 20 * jj + altden)
                            End Using

                            jj += 1
                        Next
                    End If


                End With

            End If

        Next
    End Sub
#End Region

#Region "GRUPO"

    ''' <summary>
    ''' Overwrites monitor.xml in PersonalFolder with one Grupo per group that has ids, keyed by its
    ''' array index; names are escaped and ids written as they are. With gruposNom Nothing the file
    ''' is left untouched.
    ''' </summary>
    Private Sub MonitorGuardarXML()
        If gruposNom Is Nothing Then Exit Sub
        Dim sr As IO.StreamWriter = New IO.StreamWriter(PersonalFolder & "monitor.xml", False, System.Text.Encoding.UTF8)

        sr.WriteLine("<?xml version='1.0' encoding='utf-8'?>")
        sr.WriteLine("<Data>")
        For i = 0 To gruposNom.Length - 1
            If gruposNom(i).id Is Nothing Then Continue For
            If gruposNom(i).id.Length > 0 Then

                sr.WriteLine("   <Grupo id = '" & i & "'>")
                sr.WriteLine("      <Name>" & System.Security.SecurityElement.Escape(gruposNom(i).nombre) & "</Name>")
                sr.WriteLine("      <Top>" & gruposNom(i).top & "</Top>")
                sr.WriteLine("      <Left>" & gruposNom(i).left & "</Left>")
                sr.WriteLine("      <Canales>")
                For j = 0 To gruposNom(i).id.Length - 1
                    sr.WriteLine("      <Ide>" & gruposNom(i).id(j) & "</Ide>")

                Next
                sr.WriteLine("      </Canales>")
                sr.WriteLine("   </Grupo>")
            End If
        Next
        sr.WriteLine("")
        sr.WriteLine("</Data>")
        sr.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds gruposNom from monitor.xml in file order, so group indices become 0, 1, 2 whatever
    ''' the id attributes hold, and sets gruposNum to the count. A missing file leaves gruposNom and
    ''' gruposNum as they were.
    ''' </summary>
    Sub MonitorReadXML()
        Dim doc As Xml.XmlDocument = New Xml.XmlDocument
        ' With no resolver, external DTDs and entities named in the file are not resolved.
        doc.XmlResolver = Nothing
        If IO.File.Exists(PersonalFolder & "monitor.xml") = False Then Exit Sub
        doc.Load(PersonalFolder & "monitor.xml")
        Dim elemList As Xml.XmlNodeList = doc.SelectNodes("/Data/Grupo")

        gruposNom = Nothing

        For Each xn As Xml.XmlNode In elemList

            If gruposNom Is Nothing Then
                ReDim gruposNom(0)
            Else
                ReDim Preserve gruposNom(gruposNom.Length)
            End If
            gruposNom(gruposNom.Length - 1).grupo = xn.Attributes.GetNamedItem("id").Value

            gruposNom(gruposNom.Length - 1).nombre = (xn.Item("Name").InnerText)
            gruposNom(gruposNom.Length - 1).left = (xn.Item("Left").InnerText)
            gruposNom(gruposNom.Length - 1).top = (xn.Item("Top").InnerText)
            Dim elemList2 As Xml.XmlNodeList = xn.SelectNodes("Canales/Ide")

            For Each xm As Xml.XmlNode In elemList2
                If gruposNom(gruposNom.Length - 1).id Is Nothing Then
                    ReDim gruposNom(gruposNom.Length - 1).id(0)
                Else
                    ReDim Preserve gruposNom(gruposNom.Length - 1).id(gruposNom(gruposNom.Length - 1).id.Length)
                End If
                gruposNom(gruposNom.Length - 1).id(gruposNom(gruposNom.Length - 1).id.Length - 1) = (xm.InnerText)
            Next
        Next

        If gruposNom Is Nothing Then
            gruposNum = 0
        Else
            gruposNum = gruposNom.Length
        End If
    End Sub
#End Region

#Region "Cargar Default"
    ''' <summary>
    ''' Clicking the panel or either inner panel raises it above the group boxes, which come to the
    ''' front when clicked.
    ''' </summary>
    Private Sub cont_Click(sender As Object, e As System.EventArgs) Handles cont.Click, cont.Panel1.Click, cont.Panel2.Click
        cont.BringToFront()
    End Sub

    ''' <summary>
    ''' Hides the editor and switches to the default layout, storing the choice for the next Load.
    ''' </summary>
    Private Sub btnDefault_Click(sender As System.Object, e As System.EventArgs) Handles btnDefault.Click
        cont.Visible = False
        btnDefault.Image = My.Resources.clip
        btnPersonal.Image = Nothing
        personal = False
        XMLvar("Monitor", "Personal", "0")


        btnActualizar_Click(Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' Builds groups from the full channel list: each run of consecutive monitored channels sharing
    ''' type_ch becomes a group named after the type, stacked downward from top 30 at left 20. The
    ''' row arithmetic matches act, so the boxes meet end to end. Returns False when EquipoConectado
    ''' is False or no list comes back.
    ''' </summary>
    Function act_default()
        Dim valor As valbezaBConfig.ChannelInfo = New valbezaBConfig.ChannelInfo
        Dim typ As String = "", conti As Boolean = False
        Dim fin As Boolean = False
        Dim alt As Integer = 20
        Dim mtop As Integer = 10,
           mLeft As Integer = 20,
           marM As Integer = 20,
           tot As Integer = 0,
           contador As Integer = Me.Height - 50
        Dim cnt As Integer = 0
        Dim Arr As String() = Nothing
        taldavo.GetListCHMonitor(Arr)
        If EquipoConectado = False Or Arr Is Nothing Then
            Return False
        End If
        For j = 0 To Arr.Length - 1
            taldavo.GetInfoCHMonitor(Arr(j).ToString, valor)

            If valor.sts_mon = False Then Continue For
            ' Only the previous channel's type is compared, so a type seen again after another
            ' type starts a new group.
            If typ <> valor.type_ch Then

                If gruposNom Is Nothing Then
                    ReDim gruposNom(0)
                Else
                    ReDim Preserve gruposNom(gruposNom.Length)
                End If
                cnt += 1
                typ = valor.type_ch
                ' Example: group A with 2 channels ends with tot 80; at type B, mtop becomes 20 +
                ' 80 + 10 = 110 and B's top is 120, exactly where A's 90-pixel box from act ends.
                mtop += tot + 10
                gruposNom(gruposNom.Length - 1).grupo = cnt
                gruposNom(gruposNom.Length - 1).nombre = typ
                gruposNom(gruposNom.Length - 1).left = mLeft
                gruposNom(gruposNom.Length - 1).top = mtop + 10
                tot = alt + marM
            End If


            If fin = False Then
                ' On overflow against contador, the form height less 50, conti is set and cleared
                ' in this same pass, so the current group moves one 310-pixel column right, to top
                ' 30.
                If tot + alt + mtop > contador Then
                    If conti Then
                        tot = contador - alt
                        mtop = alt
                        mLeft -= 310
                        fin = True
                    Else
                        conti = True
                        mtop = alt
                        tot += alt
                        mLeft += 310

                    End If
                Else
                    tot += alt

                End If

                If conti Then
                    gruposNom(gruposNom.Length - 1).left = mLeft
                    gruposNom(gruposNom.Length - 1).top = mtop + 10
                    conti = False
                End If
                If gruposNom(gruposNom.Length - 1).id Is Nothing Then
                    ReDim gruposNom(gruposNom.Length - 1).id(0)
                Else
                    ReDim Preserve gruposNom(gruposNom.Length - 1).id(gruposNom(gruposNom.Length - 1).id.Length)
                End If
                gruposNom(gruposNom.Length - 1).id(gruposNom(gruposNom.Length - 1).id.Length - 1) = (valor.id)
            End If
        Next
        Return True
    End Function
#End Region

#Region "RAPIDOS LEE"
    Private Sub mnuEditar_Click(sender As System.Object, e As System.EventArgs) Handles mnuEditar.Click
        ' Default-mode groups are not edited, so nothing happens outside personal mode.
        If personal Then
            MouseDoubleClickH(picAnt, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the right-clicked group: an empty lstGrupo makes btnGuardar clear its ids, save and
    ''' reload, and Load then rebuilds the filter, mode and boxes.
    ''' </summary>
    Private Sub menuBorrar_Click(sender As System.Object, e As System.EventArgs) Handles menuBorrar.Click
        If personal Then
            txtNomgru.Tag = picAnt.Tag
            lstGrupo.Items.Clear()
            btnGuardar_Click(Nothing, Nothing)
            frmMonitor1_Load(Nothing, Nothing)
            txtNomgru.Text = ""
            txtNomgru.Tag = ""
        End If
    End Sub
#End Region


    Private Sub btnLimpiar_Click(sender As System.Object, e As System.EventArgs) Handles btnLimpiar.Click
        txtNomgru.Text = ""
        ' A blank Tag leaves btnGuardar inert until btnNuevo or btnAgregar starts a group.
        txtNomgru.Tag = ""
        lstGrupo.Items.Clear()
    End Sub

    ''' <summary>
    ''' Sends the value held in btnExtra.Tag to channel canal. Write access is bit 2 of
    ''' taldavo.info.access; without it the login dialog is shown and the bit is checked once more
    ''' before sending.
    ''' </summary>
    Private Sub btnExtra_Click(sender As System.Object, e As System.EventArgs) Handles btnExtra.Click
        If EquipoConectado = False Or btnExtra.Tag = -1 Then
            btnExtra.Enabled = False
            Exit Sub
        End If
        If ((taldavo.info.access And 2UL)) = 0 Then
            frmLogin.ShowDialog(Me)
            Pausa(0)
            If ((taldavo.info.access And 2UL)) = 0 Then
                Exit Sub
            End If
        End If
        Dim cm As valbezaBConfig.ChMonitorValue
        cm.id = canal
        cm.value = btnExtra.Tag
        lst_cmd_new(23, talraRia.CmdRxCodes.SET_CH_VALUE, cm)
    End Sub

End Class
