' Lists the files held by a connected device in a grid, filters them by the two date pickers and
' lets the user download or delete the selected ones. The local target folder is path_save, chosen
' in a folder tree that is filled one level at a time as nodes expand. Rows are colored by whether
' a matching ".pla" file already exists in that folder. Download and delete both send a
' multiple-files command through taldavo, then timer_Tick walks the selected rows one at a time
' using nro, seg and eliminar. fin_download restores the toolbar and reloads the list.
Imports Taldavo
Imports Taldavo.talraRia
Imports System.IO

Public Class frmAdquisicion

	''' <summary>
	''' Source name passed to ConfigStatus.Log by the download and delete handlers.
	''' </summary>
	Private Const tag As String = "frmAdquisicion"

    ''' <summary>
    ''' The two buttons toggle these flags, and they are written out with the form layout when the
    ''' form closes.
    ''' </summary>
    Public Anclar As Boolean, Favori As Boolean
    ''' <summary>
    ''' Per-file reply counters used by timer_Tick for busy, error and processing replies; any of
    ''' them above 9 makes the run skip to the next row.
    ''' </summary>
    Public Structure Arc_Cnt
        Dim arc_cnt_Reinten As Integer
        Dim arc_cnt_Errores As Integer
        Dim arc_cnt_Ocupado As Integer
    End Structure
    Public Arc_Cnt_1 As Arc_Cnt


    ''' <summary>
    ''' Saves the window state, including the pin and favorite flags, so it can be restored when the
    ''' form is loaded again.
    ''' </summary>
    Private Sub frmAdquisicion_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ConfigInternas.CambiarXML("", Me.Name.ToString, ConfigInternas.VectorXML(Me, Anclar, Favori))
    End Sub

    Private Sub btnFavori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        ' CIFavorito gets the clicked button and the current flag and returns the new flag.
        Favori = ConfigInternas.CIFavorito(sender, Favori)
    End Sub

    Private Sub btnAnclar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = ConfigInternas.CIAnclar(sender, Anclar)
    End Sub

	Private Sub frmAdquisicion_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
		frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
	End Sub

    ''' <summary>
    ''' Carries the result out of each recursive FindNodeInHierarchy call; the caller reads it right
    ''' after the child call returns.
    ''' </summary>
    Private m_bNodeFound As Boolean = False
    ''' <summary>
    ''' Local download folder without a trailing "\". It is read from settings at startup and
    ''' replaced on every tree selection, and paths are built by appending "\" and a name.
    ''' </summary>
    Private path_save As String = "C:"
    ''' <summary>
    ''' Index into gridListFile.SelectedRows of the row that timer_Tick handles next.
    ''' </summary>
    Private nro As Integer = 0

    ''' <summary>
    ''' The tree is built first so that path_save is settled before rows are colored against it.
    ''' </summary>
    Public Sub frmAdquisicion_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ConfigInternas.frms_load(Me)
        Me.InitTreeListFile()

		gridListFile.Rows.Clear()
        gridListFile.ClearSelection()

        archivoCarga()

        ' Until a delete sets eliminar again, timer ticks send GET_FILE.
        eliminar = False

        Dim PALABRA() As String = Nothing
        Dim i As Integer = 0
        Dim j, k As Integer

        Dim Fecha As Date
        k >>= 1
        Dim fechaTexto As String = ""
        Dim tempPalabra As String = ""
        ' Converting through ToShortDateString drops the time part, so a picker value compares as
        ' midnight of its day.
        dateFiles_First.Value = dateFiles_First.Value.ToShortDateString
        dateFiles_End.Value = dateFiles_End.Value.ToShortDateString

        'Creamos datagrid con numero de filas = cantidad de files
        j = k
        k = 0
        ' PALABRA would hold a name at each even index and that file's size at the next odd index.
        ' The first eight characters of a name, taken as yyyyMMdd, are rebuilt as "yyyy/MM/dd" for
        ' IsDate, and only names that parse are counted.
        For i = 0 To j - 1
            fechaTexto = PALABRA(i * 2).Remove(4) & "/"
            tempPalabra = PALABRA(i * 2).Remove(0, 4) & "/"
            fechaTexto &= tempPalabra.Remove(2) & "/"
            tempPalabra = PALABRA(i * 2).Remove(0, 6)
            fechaTexto &= tempPalabra.Remove(2)
            If IsDate(fechaTexto) Then
                k += 1
            End If
        Next

        If k <> 0 Then
            ' Rows are added in one call using the count from the first pass. The second pass
            ' fills them through contk, so names that fail IsDate get no row.
            gridListFile.Rows.Add(k)

            Dim filtro As Boolean
            Dim contk As Integer = 0
            For i = 0 To j - 1
                filtro = True
                fechaTexto = PALABRA(i * 2).Remove(4) & "/"
                tempPalabra = PALABRA(i * 2).Remove(0, 4) & "/"
                fechaTexto &= tempPalabra.Remove(2) & "/"
                tempPalabra = PALABRA(i * 2).Remove(0, 6)
                fechaTexto &= tempPalabra.Remove(2)

                If IsDate(fechaTexto) Then 'fecha valida
                    Fecha = CDate(fechaTexto)
                    If dateFiles_First.Checked Then
                        If Fecha < dateFiles_First.Value Then filtro = False
                    End If
                    If dateFiles_End.Checked Then
                        If Fecha > dateFiles_End.Value Then filtro = False
                    End If

                    If Not filtro Then
                        gridListFile.Rows(contk).Visible = False
                    Else
                        gridListFile.Rows(contk).Visible = True
                    End If

                    ' colRef keeps the list index, so the descending sort below puts the last
                    ' entry at the top.
                    gridListFile.Rows(contk).Cells("colRef").Value = i
                    gridListFile.Rows(contk).Cells("colName").Value = PALABRA(i * 2)
                    gridListFile.Rows(contk).Cells("colSize").Value = PALABRA(i * 2 + 1)

                    'Checkear si estan los archivos
                    If Me.path_save IsNot "" Then
                        ' A file with the same name already in path_save gets a blue background.
                        If (New FileInfo(path_save & "\" & PALABRA(i * 2))).Exists Then
                            gridListFile.Rows(contk).DefaultCellStyle.BackColor() = Color.Blue
                        End If
                    End If

                    contk += 1
                End If
            Next
            gridListFile.Sort(gridListFile.Columns("colRef"), ComponentModel.ListSortDirection.Descending)
            gridListFile.ClearSelection()

            btnDownload.Enabled = True
            tsbEliminar.Enabled = True

            ' archivoCarga clears the grid and reloads it from the device.
            Me.archivoCarga()
        End If
    End Sub

    Private Sub treeSaveFile_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeSaveFile.AfterCollapse
        ' Dropping the loaded children and adding one child whose text is "*" keeps the "+" sign
        ' and makes the next expand reload the folder.
        e.Node.Nodes.Clear()
        e.Node.Nodes.Add(path_save & "\" & txtNueva.Text, "*")
    End Sub

    Private Sub treeSaveFile_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles treeSaveFile.BeforeExpand
        ' Only a node whose first child is the "*" marker is filled, so expanding an already
        ' loaded node does not add duplicate entries.
        If (e.Node.Nodes.Count > 0) Then
            ' ha pulsado "+" y contiene el marcador
            If e.Node.FirstNode.Text = "*" Then
                ' eliminamos el nodo con el marcador
                e.Node.FirstNode.Remove()
                ' Creamos una instancia con la ruta contenida en el nodo pulsado
                Dim Dir As New DirectoryInfo(e.Node.FullPath & "\")
                ' Mandamos llamar a la funcion que rellena el preview
                Fill(Dir, e.Node)
            End If
        End If
    End Sub

    Private Sub InitTreeListFile()
        ' Only drives that are ready and of type Fixed become root nodes.
        Dim unidades() As DriveInfo = DriveInfo.GetDrives()

        If unidades.Length = 0 Then Exit Sub        ' No hay disc

		' The saved download folder is used if it still exists; otherwise saving falls back to
		' "C:".
		path_save = ConfigInternas.XMLvar("Aquisicion", "Descarga", "")
		If Not Directory.Exists(path_save) Then path_save = "C:"    'Directorio de Guardado

        For i As Integer = 0 To unidades.Length - 1
            If unidades(i).IsReady AndAlso unidades(i).DriveType = DriveType.Fixed Then
                ' Drive names look like "C:\", so the root text becomes "C:". Child FullPath
                ' values then come out as "C:\Datos", the same form as path_save. A root "/"
                ' gives an empty root text, so its children read "\Datos"; a folder is read
                ' from its path with "\" added, which also names the root itself.
                Dim FullPath As String = unidades(i).Name
                Dim Dir As New DirectoryInfo(FullPath)
                If Dir.Exists Then
                    ' Rescatamos el nombre de la ruta usando el metodo split
                    Dim SplitDir() As String = FullPath.Split("\"c, "/"c)
                    ' Creamos una instancia del TreeNode con el nombre de la ruta en el primer indice de la matriz
                    Dim RootNode As New TreeNode(SplitDir(0))
                    ' Agregamos el nodo al treeview
					treeSaveFile.Nodes.Add(RootNode)
                    ' y finalmente rellenamos con todos los subdirectorios y archivos
                    Me.Fill(Dir, RootNode)

                End If
            End If
        Next

        ' Opens the tree down to path_save and selects that node.
        Me.FindNodeInHierarchy(treeSaveFile.Nodes, path_save)

    End Sub

    ''' <summary>
    ''' Descends only into nodes whose FullPath, compared without case, is a prefix of the target.
    ''' For "C:\Datos\Sub", "C:" is expanded, which fills it through BeforeExpand, and the search
    ''' recurses into it. "C:\Datos" is handled the same way, and "C:\Datos\Sub" contains the
    ''' target, so it is selected. Branches searched without a match are collapsed again.
    ''' </summary>
    Private Sub FindNodeInHierarchy(ByVal nodes As TreeNodeCollection, ByVal strSearchValue As String)
        For intCount As Integer = 0 To nodes.Count - 1
            If (Not strSearchValue.ToUpper().StartsWith(nodes(intCount).FullPath.ToUpper())) Then
                m_bNodeFound = False
            Else
                If (nodes(intCount).FullPath.ToUpper().Contains(strSearchValue.ToUpper())) Then
                    treeSaveFile.SelectedNode = nodes(intCount)
                    ' Setting SelectedNode raises AfterSelect, which sets path_save from the node
                    ' and refreshes the grid.
                    treeSaveFile.Select()
                    m_bNodeFound = True
                    Exit For
                Else
                    m_bNodeFound = False
                    nodes(intCount).Expand()
                    FindNodeInHierarchy(nodes(intCount).Nodes, strSearchValue)
                    If Not m_bNodeFound Then
                        nodes(intCount).Collapse()
                    Else
                        Exit For
                    End If
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' Adds one node per subdirectory, each with a "*" marker child; files are not listed. Any
    ''' exception, such as a folder that cannot be read, is swallowed, and the node keeps whatever
    ''' children were added before it.
    ''' </summary>
    Private Sub Fill(ByVal Dir As DirectoryInfo, ByVal DirNode As TreeNode)
        Try
            ' creamos un ciclo para generar los subdirectorios
            For Each Folder As DirectoryInfo In Dir.GetDirectories()
                ' creamos una nueva instancia del nodo con su nombre 
                Dim FolderNode As New TreeNode(Folder.Name)
                ' agregamos el nombre del subdirectorio
                DirNode.Nodes.Add(FolderNode)
                ' creamos una instancia para el marcador de cada subdirectorio
                FolderNode.Nodes.Add("*")
            Next
            ' finalmente refrescamos el directorio
            Dir.Refresh()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Reapplies the date filter to every row using its colfec text, then recolors the rows and
    ''' sorts them again. Visible rows turn red if name plus ".pla" exists in path_save, and green
    ''' otherwise. The two buttons follow the current selection.
    ''' </summary>
    Private Sub RefreshListFile()
        If gridListFile.RowCount >= 1 Then
            If gridListFile.SelectedRows.Count > 0 Then
                btnDownload.Enabled = True
                tsbEliminar.Enabled = True
            Else
                btnDownload.Enabled = False
                tsbEliminar.Enabled = False
            End If

            dateFiles_First.Value = dateFiles_First.Value.ToShortDateString
            dateFiles_End.Value = dateFiles_End.Value.ToShortDateString

            Dim fil As String

            For i As Integer = 0 To gridListFile.RowCount - 1
                fil = gridListFile.Rows(i).Cells("colName").Value
                If dateFiles_First.Checked Then
                    ' colfec was written with ToShortDateString, so Date.Parse reads it back in
                    ' the same culture.
                    If Date.Parse(gridListFile.Rows(i).Cells("colfec").Value) < dateFiles_First.Value Then
                        gridListFile.Rows(i).Visible = False
                        Continue For
                    End If
                End If
                If dateFiles_End.Checked Then
                    If Date.Parse(gridListFile.Rows(i).Cells("colfec").Value) > dateFiles_End.Value Then
                        gridListFile.Rows(i).Visible = False
                        Continue For
                    End If
                End If
                gridListFile.Rows(i).Visible = True
                ' Rows hidden by the filter skip the color step below and keep their earlier
                ' colors.
                gridListFile.Rows(i).DefaultCellStyle.SelectionForeColor = Color.Aqua

                'Checkear si estan los archivos
                If Me.path_save IsNot "" Then
                    If (New FileInfo(path_save & "\" & fil & ".pla")).Exists Then
                        gridListFile.Rows(i).DefaultCellStyle.ForeColor = Color.Red
                        gridListFile.Rows(i).DefaultCellStyle.SelectionForeColor = Color.Red
                    Else
                        gridListFile.Rows(i).DefaultCellStyle.ForeColor = Color.Green
                        gridListFile.Rows(i).DefaultCellStyle.SelectionForeColor = Color.Green
                    End If
                Else
                    gridListFile.Rows(i).DefaultCellStyle.ForeColor = Color.Green
                    gridListFile.Rows(i).DefaultCellStyle.SelectionForeColor = Color.Green
                End If
            Next

            gridListFile.Sort(gridListFile.Columns("colRef"), ComponentModel.ListSortDirection.Descending)
        End If
    End Sub
    ''' <summary>
    ''' The Static NodoAnterior survives between calls, so the previously highlighted node is reset
    ''' and only one node shows the blue highlight.
    ''' </summary>
    Private Sub treeSaveFile_AfterSelect_1(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeSaveFile.AfterSelect
        Static NodoAnterior As TreeNode = Nothing

        ' FullPath joins node texts with "\", giving paths such as "C:\Datos" that match the form
        ' used for path_save.
        path_save = e.Node.FullPath
        RefreshListFile()


        If NodoAnterior IsNot Nothing Then
            NodoAnterior.ForeColor = Color.Black
            NodoAnterior.BackColor = Color.Transparent
        End If
        NodoAnterior = treeSaveFile.SelectedNode

        treeSaveFile.SelectedNode.ForeColor = Color.White
        treeSaveFile.SelectedNode.BackColor = Color.Blue

    End Sub

    ''' <summary>
    ''' Also called by fin_download, the cancel button and both date pickers to reload the list.
    ''' </summary>
    Public Sub tsbActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbActualizar.Click


        ' With no taldavo object the grid is just emptied.
        If taldavo IsNot Nothing Then

            btnDownload.Enabled = False
            tsbEliminar.Enabled = False

            archivoCarga()

            gridListFile.ClearSelection()
        Else
            gridListFile.Rows.Clear()
        End If
    End Sub

    Private Sub tspTodo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tspTodo.Click
        ' Rows hidden by the date filter are explicitly deselected, so "select all" never sends a
        ' filtered-out file.
        For i As Integer = 0 To gridListFile.Rows.Count - 1
            If gridListFile.Rows(i).Visible = True Then
                gridListFile.Rows(i).Selected = True
            Else
                gridListFile.Rows(i).Selected = False
            End If
        Next

        If gridListFile.SelectedRows.Count > 0 Then
            btnDownload.Enabled = True
            tsbEliminar.Enabled = True
        Else
            btnDownload.Enabled = False
            tsbEliminar.Enabled = False
        End If
	End Sub

    ''' <summary>
    ''' Reloads the grid from taldavo.GetListFiles and returns the file count; 0 leaves the grid
    ''' empty. colRef keeps the device order, and the grid is sorted on it descending, so the last
    ''' listed file is at the top.
    ''' </summary>
    Public Function archivoCarga()
        ' The grid is cleared before asking the device, so a count of 0 leaves it empty.
        gridListFile.Rows.Clear()

        Dim PALABRA() As filesAdqList = Nothing
        Dim i As Integer = taldavo.GetListFiles(PALABRA)

        If i = 0 Then Return 0

		gridListFile.Rows.Add(i)

        For x As Integer = 0 To i - 1
			gridListFile.Rows(x).Cells("colRef").Value = x
			gridListFile.Rows(x).Cells("colName").Value = PALABRA(x).name
			gridListFile.Rows(x).Cells("colSize").Value = PALABRA(x).tam_str
            ' duration is shown as hh:mm:ss.mmm through int_hora.
            gridListFile.Rows(x).Cells("colDur").Value = int_hora(PALABRA(x).duration)
            gridListFile.Rows(x).Cells("colFecha").Value = PALABRA(x).date.ToString
            ' colfec, the short date, is what RefreshListFile filters on. colFecha, the full text,
            ' is what the download checks with ValidateDT.
            gridListFile.Rows(x).Cells("colfec").Value = PALABRA(x).date.ToShortDateString
			gridListFile.Rows(x).DefaultCellStyle.BackColor() = Color.Empty
		Next

		gridListFile.Sort(gridListFile.Columns("colRef"), ComponentModel.ListSortDirection.Descending)
            gridListFile.ClearSelection()
            ' RefreshListFile sets the buttons from the just-cleared selection, and they are then
            ' forced off.
            RefreshListFile()

            btnDownload.Enabled = False
            tsbEliminar.Enabled = False
            Return i
    End Function

    ''' <summary>
    ''' Turns milliseconds into "hh:mm:ss.mmm" by peeling off whole units from a fractional hour
    ''' count. For 3723004, the value 1.03416… gives "01", its fraction ×60 is 2.05 for ":02", that
    ''' fraction ×60 is 3.004 for ":03", and the leftover ×1000 is 4 for ".004". Hours are padded
    ''' only to two digits, so 100 or more hours print as three digits.
    ''' </summary>
    Private Function int_hora(ByVal nro As UInteger) As String
        Dim tempNro As Decimal
        Dim tempCad As String
        'calcula las horas
        tempNro = nro / 3600000
        tempCad = Int(tempNro)
        tempNro = tempNro - Int(tempNro)

        If tempCad.Length = 1 Then tempCad = "0" & tempCad

        'calcula los min
        tempNro = tempNro * 60
        If Int(tempNro) < 10 Then
            tempCad = tempCad & ":0" & Int(tempNro)
        Else
            tempCad = tempCad & ":" & Int(tempNro)
        End If
        tempNro = tempNro - Int(tempNro)

        'calcula los seg
        tempNro = tempNro * 60
        If Int(tempNro) < 10 Then
            tempCad = tempCad & ":0" & Int(tempNro)
        Else
            tempCad = tempCad & ":" & Int(tempNro)
        End If

        'calcula los milis
        tempNro = tempNro - Int(tempNro)

        tempNro = tempNro * 1000
        ' A leftover above 0.005 ms adds one, so a result such as 3.9999 prints as 4, while 4.003
        ' stays 4.
        If ((tempNro - Int(tempNro)) * 1000) > 5 Then tempNro = tempNro + 1
        If Int(tempNro) < 10 Then
            tempCad = tempCad & ".00" & Int(tempNro)
        ElseIf Int(tempNro) < 100 Then
            tempCad = tempCad & ".0" & Int(tempNro)
        Else
            tempCad = tempCad & "." & Int(tempNro)
        End If
        Return tempCad
    End Function

    ''' <summary>
    ''' After ClearSelection the count is 0, so this always disables both buttons.
    ''' </summary>
    Private Sub tsbNada_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbNada.Click
        gridListFile.ClearSelection()
        If gridListFile.SelectedRows.Count > 0 Then
            btnDownload.Enabled = True
            tsbEliminar.Enabled = True
        Else
            btnDownload.Enabled = False
            tsbEliminar.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' True only when the text parses as a date in the current year; text that does not parse
    ''' returns False.
    ''' </summary>
    Private Function ValidateDT(ByVal dt As String)

        Try
            If Convert.ToDateTime(dt).Year <> DateTime.Now.Year Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Proves the folder is writable by creating and deleting "_a.temp" in it; any failure returns
    ''' False. An existing file with that name is deleted first.
    ''' </summary>
    Private Function CheckPath(ByVal path As String)
        Dim fic_temp As String

        Try
            fic_temp = path & "\" & "_a.temp"

            Dim fi As New FileInfo(fic_temp)
            If fi.Exists Then fi.Delete()
            Dim sw As New StreamWriter(fic_temp)
            sw.WriteLine("")
            sw.Close()
            fi.Delete()
            Return True
        Catch e As Exception
            Return False
        End Try
    End Function

	Public DescargaActiva As Boolean = False
	Public dedonde As Boolean

    ''' <summary>
    ''' Collects the visible selected rows into archivos, each with a path ending in "\". It refuses
    ''' several files when any of them has an invalid date, lets frmDetalle confirm, then sends
    ''' GET_MULTIPLE_FILES and shows the progress panel gb2. The toolbar stays disabled until
    ''' fin_download or the cancel button.
    ''' </summary>
    Public Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        If Not acceso() Then Exit Sub

        Dim descarga As fileDownload = New fileDownload
        ' A run starts at the first selected row, as a download.
        nro = 0
        ultimo = False
        eliminar = False
        ' Relies on the button being enabled only while at least one row is selected.
        descarga.name = gridListFile.SelectedRows(nro).Cells("colName").Value
        descarga.path = path_save

        If CheckPath(descarga.path) = False Then
            MessageBox.Show("No es posible realizar la descarga en la carpeta seleccionada. Verifique los permisos y que sea válida")
            Exit Sub
        End If

        Dim archivos() As fileDownload = Nothing
        Dim dt As String = ""
        Dim todoOK As Boolean = True

        For i As Integer = 0 To gridListFile.SelectedRows.Count - 1
            ' A cell reports Visible as False when its row is hidden, so rows hidden by the filter
            ' are left out.
            If gridListFile.SelectedRows(i).Cells("colName").Visible Then
                If archivos Is Nothing Then
                    ReDim archivos(0)
                Else
                    ' The array grows by one slot for each kept row.
                    ReDim Preserve archivos(archivos.Count)
                End If
                archivos(archivos.Count - 1).name = gridListFile.SelectedRows(i).Cells("colName").Value
                archivos(archivos.Count - 1).path = path_save & "\"
                ' dt ends holding the date of the last kept row; it is passed on only when exactly
                ' one file is kept.
                dt = gridListFile.SelectedRows(i).Cells("colFecha").Value.ToString
                If todoOK Then
                    If ValidateDT(dt) = False Then todoOK = False
                End If
                ConfigStatus.Log(tag, "tsbEliminar -> File: " & archivos(archivos.Count - 1).path & archivos(archivos.Count - 1).name)
            End If
        Next

        If archivos IsNot Nothing Then
            frmDetalle.dedonde = False

            ' The file date is cleared before the dialog; SetDT_File gets either the single file's
            ' date or "".
            taldavo.SetAdqFileDate("")

            If archivos.Length = 1 Then
                frmDetalle.SetDT_File(dt)
            Else
                If Not todoOK Then
                    MessageBox.Show("No es posible descargar mas de un archivo simultaneamente cuando uno de ellos tiene fecha-hora inválida. Por favor descargue uno por uno para poder establecer correctamente la fecha.")
                    Exit Sub
                End If
                frmDetalle.SetDT_File("")
            End If


            If frmDetalle.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                frmMDIGeneral.tsslgral.Text = "Descargando Archivos ..."

                ' The whole array goes to the device in one command.
                taldavo.ProcessCmd(CmdRxCodes.GET_MULTIPLE_FILES, archivos)

                gb2.Visible = True
                gb2.BringToFront()
                Me.lblEstado.Text = frmMDIGeneral.tsslgral.Text
                ToolStrip1.Enabled = False
			End If
        End If

    End Sub
    Private eliminar As Boolean = False

    ''' <summary>
    ''' Works like the download but sends no folder path, and sets eliminar so the timer sends
    ''' DEL_FILE for each row.
    ''' </summary>
    Private Sub tsbEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbEliminar.Click
		If Not acceso() Or gridListFile.SelectedRows.Count = 0 Then Exit Sub

		Dim msg As String = ""
		If gridListFile.SelectedRows.Count = 1 Then
			msg = "¿ Desea eliminar el archivo selecionado ?"
		Else
			msg = "¿ Desea eliminar los archivos selecionados ?"
		End If
        If MsgBox(msg, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "Eliminar Archivo/s. Precaucion !!!") = vbYes Then
			frmMDIGeneral.tsslgral.Text = "Eliminando Archivos ..."

            Dim archivos() As fileDownload = Nothing


            For i As Integer = 0 To gridListFile.SelectedRows.Count - 1
                If gridListFile.SelectedRows(i).Cells("colName").Visible Then
                    If archivos Is Nothing Then
                        ReDim archivos(0)
                    Else
                        ReDim Preserve archivos(archivos.Count)
                    End If
                    ConfigStatus.Log(tag, "tsbEliminar -> File Name: " & gridListFile.SelectedRows(i).Cells("colName").Value.ToString)
                    archivos(archivos.Count - 1).name = gridListFile.SelectedRows(i).Cells("colName").Value.ToString
                    archivos(archivos.Count - 1).path = ""
                End If
            Next

            ' A run starts at the first selected row, as a delete.
            nro = 0
            ultimo = False
            eliminar = True
            taldavo.ProcessCmd(CmdRxCodes.DELETE_MULTIPLE_FILES, archivos)

            Me.lblEstado.Text = frmMDIGeneral.tsslgral.Text

            gb2.Visible = True
            gb2.BringToFront()
            ToolStrip1.Enabled = False
        End If
	End Sub

	''' <summary>
	''' Every cell click reruns the filter, the coloring and the button state.
	''' </summary>
	Private Sub gridListFile_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridListFile.CellClick
		RefreshListFile()
	End Sub

    Public seg As Boolean = False

    ''' <summary>
    ''' Handles one selected row per tick, indexed by nro. Unless seg is True, a tick only clears
    ''' the counters. seg is cleared again before each command, so the next file is sent only once
    ''' something sets seg back. A file the unit does not take sets seg back itself and is sent again.
    ''' </summary>
    Private Sub timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer.Tick
        Dim comando As CmdRxCodes
		Dim data As fileDownload

		' The command is chosen again on every tick from eliminar.
		If eliminar Then comando = CmdRxCodes.DEL_FILE Else comando = CmdRxCodes.GET_FILE
		If seg = False Then
            eliminar = False

            Arc_Cnt_1.arc_cnt_Errores = 0
            Arc_Cnt_1.arc_cnt_Ocupado = 0
            Arc_Cnt_1.arc_cnt_Reinten = 0
            Exit Sub
        End If
        ' Once nro has passed the last selected row, the run stops and ultimo marks it finished.
        If nro > gridListFile.SelectedRows.Count - 1 Then
            'detener temporizador finalizar descargas
            timer.Enabled = False
            seg = False
            eliminar = False
            ultimo = True

            Arc_Cnt_1.arc_cnt_Errores = 0
            Arc_Cnt_1.arc_cnt_Ocupado = 0
            Arc_Cnt_1.arc_cnt_Reinten = 0
            Exit Sub
        End If
        data.name = gridListFile.SelectedRows(nro).Cells("colName").Value
		data.path = path_save & "\"

		seg = False
		If gridListFile.SelectedRows(nro).Cells("colName").Visible Then
			' WAIT leaves seg False, which counts as accepted, so the run moves on. BUSY, ERR and
			' PROCESSING are counted and retried.
			Select Case taldavo.ProcessCmd(comando, data)
				Case ProcCodes.WAIT
				Case ProcCodes.BUSY
                    Arc_Cnt_1.arc_cnt_Ocupado += 1
                    seg = True
				Case ProcCodes.ERR
                    Arc_Cnt_1.arc_cnt_Errores += 1
                    seg = True
				Case ProcCodes.PROCESSING
                    Arc_Cnt_1.arc_cnt_Reinten += 1
                    seg = True
			End Select
		End If

        ' The counters are separate. For example, ten BUSY replies for one file make
        ' arc_cnt_Ocupado 10, so the counters reset and that file is skipped. Nine busy replies
        ' plus nine error replies do not skip it.
        If Arc_Cnt_1.arc_cnt_Ocupado > 9 Or Arc_Cnt_1.arc_cnt_Errores > 9 Or Arc_Cnt_1.arc_cnt_Reinten > 9 Then
            Arc_Cnt_1.arc_cnt_Errores = 0
            Arc_Cnt_1.arc_cnt_Ocupado = 0
            Arc_Cnt_1.arc_cnt_Reinten = 0
            nro += 1
            Exit Sub
        End If
        ' Below ten, the same file is sent again on the next tick.
        If seg Then Exit Sub

        ' The last selected row has been accepted, so the timer stops here instead of moving nro
        ' past the end.
        If nro >= gridListFile.SelectedRows.Count - 1 Then
            'detener temporizador finalizar descargas
            timer.Enabled = False
            seg = False
            eliminar = False
            ultimo = True

            Arc_Cnt_1.arc_cnt_Errores = 0
            Arc_Cnt_1.arc_cnt_Ocupado = 0
            Arc_Cnt_1.arc_cnt_Reinten = 0
            Exit Sub
        End If
        Arc_Cnt_1.arc_cnt_Errores = 0
        Arc_Cnt_1.arc_cnt_Ocupado = 0
        Arc_Cnt_1.arc_cnt_Reinten = 0
        nro += 1

    End Sub
	''' <summary>
	''' Set to True when timer_Tick finishes the list of selected rows.
	''' </summary>
	Public ultimo As Boolean = False

    ''' <summary>
    ''' Stops the timer, hides the progress panel, resets the bar, turns the toolbar back on and
    ''' reloads the file list; it always returns True.
    ''' </summary>
    Public Function fin_download()
        timer.Enabled = False
        gb2.Visible = False
        tsslBar.Value = 0
        ToolStrip1.Enabled = True

        tsbActualizar_Click(Nothing, Nothing)
        Return True
    End Function
    Private Sub treeSaveFile_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles treeSaveFile.NodeMouseClick
        ' The clicked node's path goes to the same Aquisicion/Descarga setting that
        ' InitTreeListFile reads at startup.
        ConfigInternas.XMLvar("Aquisicion", "Descarga", e.Node.FullPath)
    End Sub

    Private Sub btnNuevaCarpeta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuevaCarpeta.Click
        gb1.Left = 1
        gb1.Visible = True
        txtNueva.Text = ""
        txtNueva.Focus()
    End Sub

    Private Sub txtNueva_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNueva.KeyPress
        ' Each typed key is replaced by what soloLetrasNum returns for its character code.
        e.KeyChar = ConfigInternas.soloLetrasNum(Asc(e.KeyChar))
    End Sub

    Private Sub txtNueva_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNueva.TextChanged
        ' Red text warns that a folder with this name already exists under path_save.
        If Directory.Exists(path_save & "\" & txtNueva.Text) Then
            txtNueva.ForeColor = Color.Red
        Else
            txtNueva.ForeColor = Color.Black
        End If
    End Sub

    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar.Click
        ' A folder is created only for a non-blank name that does not exist yet. The selected node
        ' is then reloaded, since AfterSelect keeps it in step with path_save.
        If Trim(txtNueva.Text) <> "" AndAlso Not Directory.Exists(path_save & "\" & txtNueva.Text) Then
            Directory.CreateDirectory(path_save & "\" & txtNueva.Text)
            gb1.Visible = False
            RecNodoSelect()
            treeSaveFile.SelectedNode.Expand()
        End If
    End Sub

    ''' <summary>
    ''' Refills the selected node directly instead of through the "*" marker, so a new folder shows
    ''' up at once.
    ''' </summary>
    Private Sub RecNodoSelect()
        treeSaveFile.SelectedNode.Nodes.Clear()
        Dim Dir As New DirectoryInfo(treeSaveFile.SelectedNode.FullPath & "\")
        Fill(Dir, treeSaveFile.SelectedNode)
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        gb1.Visible = False
    End Sub

    ''' <summary>
    ''' Keeps both buttons in step with the selection after a mouse drag or click.
    ''' </summary>
    Private Sub gridListFile_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles gridListFile.MouseUp
        If gridListFile.SelectedRows.Count > 0 Then
            btnDownload.Enabled = True
            tsbEliminar.Enabled = True
        Else
            btnDownload.Enabled = False
            tsbEliminar.Enabled = False
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

	''' <summary>
	''' After the access check and a confirmation, queues DEL_ALL_FILES with the value 22.
	''' </summary>
	Private Sub btnEliminar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEliminar.Click
		If Not acceso() Then Exit Sub

		If MsgBox("¿ Desea eliminar todos los archivos ?", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "Eliminar Archivos. Precaucion !!!") <> vbYes Then Exit Sub

		ConfigStatus.lst_cmd_new(22, CmdRxCodes.DEL_ALL_FILES, Nothing)
	End Sub

    ''' <summary>
    ''' Clearing seg makes later ticks only reset the counters. CANCEL_DOWNLOAD is queued, the
    ''' toolbar comes back and the list is reloaded.
    ''' </summary>
    Private Sub btnCancelarD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelarD.Click
        seg = False
        ConfigStatus.lst_cmd_new(22, CmdRxCodes.CANCEL_DOWNLOAD, Nothing)
        ToolStrip1.Enabled = True
        gb2.Visible = False
        tsbActualizar_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Requires a connected device. Bit 0 of taldavo.info.access grants access; otherwise the login
    ''' dialog is shown and the same bit is checked again afterwards.
    ''' </summary>
    Private Function acceso() As Boolean
        ' Nothing is done while no device is connected.
        If Not EquipoConectado Then
            MsgBox(ConfigInternas.texto(0, 2, False), MsgBoxStyle.Information, ConfigInternas.texto(0, 7, False))
            Return False
        End If

        If ((taldavo.info.access And 1UL) <> 0UL) Then Return True 'Modo experto tiene permisos

		'cargar palabra clave
		frmLogin.ShowDialog(Me)
		' The access bit is read again only after the login dialog closes and Pausa(0) returns.
		Pausa(0)

		If ((taldavo.info.access And 1UL) <> 0UL) Then Return True 'Usuario autorizado
		Return False
    End Function

    ''' <summary>
    ''' Handles both pickers, so changing either one reloads the list from the device.
    ''' </summary>
    Private Sub dateFiles_End_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dateFiles_End.ValueChanged, dateFiles_First.ValueChanged
        tsbActualizar_Click(Nothing, Nothing)
	End Sub

	Private Sub btnDelAllEnc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelAllEnc.Click
		' The filter accepts only the extension taldavo reports for command files. Cancelling sends
		' nothing; otherwise the chosen file's path is queued with DEL_ALL_FILES_ENCRYPTED.
		ofdAbrir.Filter = "Comando Taldavo (*" & taldavo.GetEncCommandExtension & ")|*" & taldavo.GetEncCommandExtension
		' RestoreDirectory puts the current directory back after the dialog closes.
		ofdAbrir.RestoreDirectory = True
		If ofdAbrir.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

		ConfigStatus.lst_cmd_new(15, CmdRxCodes.DEL_ALL_FILES_ENCRYPTED, ofdAbrir.FileName)
	End Sub
End Class
