Imports System.Xml

''' <summary>
''' Edits the units catalogue unidades.xml: one grid row per unit (type, abbreviation,
''' description). Saving rewrites the file and reloads the unit picker with UniCargar.
''' </summary>
Public Class frmUnidadConfig
    ''' <summary>
    ''' frm_Cambio is passed to frm_cerrar on closing, whose result decides whether the form may
    ''' close.
    ''' </summary>
    Public frm_Cambio As Boolean
    ''' <summary>
    ''' Anclar and Favori are toggled by CIAnclar and CIFavorito and saved with the window layout
    ''' when the form closes.
    ''' </summary>
    Public Anclar As Boolean
    Public Favori As Boolean

    Private Sub frmUnidadConfig_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        CambiarXML("", Me.Name.ToString, VectorXML(Me, Anclar, Favori))
    End Sub
    Private Sub frmUnidadConfig_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing is cancelled when frm_cerrar returns False.
        e.Cancel = Not frm_cerrar(frm_Cambio, Me)
    End Sub
    Private Sub frm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        frmMDIGeneral.menuAyuda_Click(Nothing, Nothing)
    End Sub
    Private Sub btnAnclar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnclar.Click
        Anclar = CIAnclar(sender, Anclar)
    End Sub
    Private Sub btnFavori_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFavori.Click
        Favori = CIFavorito(sender, Favori)
    End Sub

    Public Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        frms_load(Me)
        grilla.Rows.Clear()
        ' With no units file the grid stays empty and a different status text is shown.
        If IO.File.Exists(PersonalFolder & "unidades.xml") Then
            Cargar(PersonalFolder & "unidades.xml")
            lblTarea.Text = texto(14, 3)
        Else
            lblTarea.Text = texto(14, 2)
        End If
        ' Runs after loading so the form opens with nothing marked as changed.
        frms_btnGuardar(Me, False)
    End Sub

    ''' <summary>
    ''' Fills the grid from a units file: each Unidad node holds (abbreviation, description) pairs,
    ''' read by position as UniCargar does. Returns False when the file cannot be read.
    ''' </summary>
    Private Function Cargar(ByVal archivo As String) As Boolean
        Dim xmlDocObj As New XmlDocument
        Try
            ' A missing or malformed file returns False here, before the grid is cleared, so the
            ' rows already shown stay as they were.
            xmlDocObj.Load(archivo)
        Catch ex As Exception
            Msg("error", True, texto(5, 17), MsgBoxStyle.Critical)
            Return False
        End Try

        ' Cleared again because Cargar is also called from the import button.
        grilla.Rows.Clear()
        For Each mDocNode As XmlNode In xmlDocObj.SelectNodes("/Data/Unidad")
            ' Children are read in pairs, so a node with 5 children gives pairs (0,1) and (2,3)
            ' and child 4 is ignored; a node with no children runs no pass.
            For n As Integer = 0 To mDocNode.ChildNodes.Count - 2 Step 2
                grilla.Rows.Add(mDocNode.Attributes.GetNamedItem("id").Value, mDocNode.ChildNodes(n).InnerText, mDocNode.ChildNodes(n + 1).InnerText)
            Next
        Next
        Return True
    End Function

    Private Sub btnImportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportar.Click
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lblTarea.Text = texto(14, 4) & OpenFileDialog1.FileName
            ' The imported list replaces the grid; it is written to unidades.xml on Guardar.
            If Cargar(OpenFileDialog1.FileName) Then
                ' The imported path is stored only when the file was read.
                XMLvar("Unidades", "Archivo", OpenFileDialog1.FileName)
                frms_btnGuardar(Me, True)
            End If
        End If
    End Sub

    Private Sub btnEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminar.Click
        For Each fila As DataGridViewRow In grilla.SelectedRows
            ' The placeholder new row cannot be removed, so it is skipped.
            If Not fila.IsNewRow Then grilla.Rows.Remove(fila)
        Next
        frms_btnGuardar(Me, True)
    End Sub

    ''' <summary>
    ''' Cell edits and user deletions enable the save button.
    ''' </summary>
    Private Sub grilla_Cambio(ByVal sender As Object, ByVal e As System.EventArgs) Handles grilla.CellEndEdit, grilla.UserDeletedRow
        frms_btnGuardar(Me, True)
    End Sub

    Public Sub tsbActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbActualizar.Click
        ' Reloads from disk, so any unsaved grid edits are discarded.
        frm_Load(Nothing, Nothing)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel also reloads from disk.
        frm_Load(Nothing, Nothing)
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Guardar(False)
    End Sub

    ''' <summary>
    ''' Writes the grid to unidades.xml, grouping the rows by type in the order each type first
    ''' appears, then reloads the units list. Every row needs a type and an abbreviation.
    ''' </summary>
    Public Function Guardar(ByVal click_ As Boolean) As Boolean
        ' Commits the cell being edited so its value is included in the file.
        grilla.EndEdit()
        Dim xmlDocObj As New XmlDocument
        xmlDocObj.AppendChild(xmlDocObj.CreateXmlDeclaration("1.0", "utf-8", Nothing))
        Dim raiz As XmlElement = xmlDocObj.CreateElement("Data")
        xmlDocObj.AppendChild(raiz)
        Dim tipos As New Dictionary(Of String, XmlElement)

        For Each fila As DataGridViewRow In grilla.Rows
            If fila.IsNewRow Then Continue For
            ' Concatenating with "" turns an empty (Nothing) cell into "" before Trim.
            Dim tipo As String = Trim(fila.Cells(0).Value & "")
            Dim abreviada As String = Trim(fila.Cells(1).Value & "")
            ' The first incomplete row is selected and saving stops before anything is written.
            If tipo = "" Or abreviada = "" Then
                grilla.ClearSelection()
                fila.Selected = True
                Msg("", True, "Cada unidad debe tener Tipo y Unidad. Gracias.", MsgBoxStyle.Information)
                Return False
            End If
            ' The dictionary keeps types in order of first appearance; rows (Temp, C), (Press,
            ' bar), (Temp, F) give two Unidad nodes, Temp holding C and F.
            If Not tipos.ContainsKey(tipo) Then
                Dim nodo As XmlElement = xmlDocObj.CreateElement("Unidad")
                nodo.SetAttribute("id", tipo)
                raiz.AppendChild(nodo)
                tipos.Add(tipo, nodo)
            End If
            ' Abreviada is written before Descripcion so that Cargar's pair-by-position reading
            ' finds them in that order.
            Dim elemento As XmlElement = xmlDocObj.CreateElement("Abreviada")
            elemento.InnerText = abreviada
            tipos(tipo).AppendChild(elemento)
            elemento = xmlDocObj.CreateElement("Descripcion")
            elemento.InnerText = Trim(fila.Cells(2).Value & "")
            tipos(tipo).AppendChild(elemento)
        Next

        Try
            ' When writing fails, the list and picker are not reloaded and the changed state is
            ' kept.
            xmlDocObj.Save(PersonalFolder & "unidades.xml")
        Catch ex As Exception
            Msg("error", True, texto(5, 4), MsgBoxStyle.Critical)
            Return False
        End Try

        ' UniCargar only appends, so the list and the picker are emptied before reloading.
        uniNom = Nothing
        frmUnidad.lstunidad.Items.Clear()
        UniCargar("", frmUnidad.cboTypo, frmUnidad.lstunidad)
        lblTarea.Text = texto(14, 3)
        frms_btnGuardar(Me, False)
        Return True
    End Function

    Private Sub btnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrar.Click
        ' Close raises FormClosing, which calls frm_cerrar a second time.
        If frm_cerrar(frm_Cambio, Me) Then Me.Close()
    End Sub
End Class
