' Keeps units read from unidades.xml in the shared uniNom table and uses it to fill list boxes,
' combo boxes and button captions. UniCargar must run first: it adds one cboTypo entry per group
' and appends rows of group position, abbreviation and description to uniNom, which uniLst,
' uniBuscar and uniBuscarId then read. UnidadEstado copies the entry chosen in frmUnidad onto a
' button. UnidadesBuscar and ValoresCargar reload their XML file on each call.
Imports Taldavo

Imports System.Xml

Module modUnidad
    ''' <summary>
    ''' One row per unit: (0) position of its group in cboTypo, (1) abbreviation, (2) description;
    ''' only UniCargar appends rows.
    ''' </summary>
    Public uniNom()() As String

    ''' <summary>
    ''' Shows the unit whose abbreviation equals id as "abbr - (description)" and puts id in Tag. An
    ''' empty id, an unloaded table or no match clears both. The return value is always an empty
    ''' string.
    ''' </summary>
    Public Function uniLst(ByVal id As String, ByVal btn As Windows.Forms.Button)

        If id = "" Then
            btn.Tag = ""
            btn.Text = ""
            uniLst = ""
            Exit Function
        End If

        If uniNom IsNot Nothing Then
            For n As Integer = 0 To uniNom.Length - 1
                If id = uniNom(n)(1) Then
                    btn.Tag = id
                    btn.Text = uniNom(n)(1) & " - (" & uniNom(n)(2) & ")"
                    uniLst = ""
                    Exit Function
                End If
            Next
        End If
        btn.Tag = ""
        btn.Text = ""
        uniLst = ""
    End Function

    ''' <summary>
    ''' Refills lstunidad in one of three modes: "**" lists every unit under group headers, other
    ''' text filters with Like, and empty text lists the units whose stored group position equals
    ''' id.
    ''' </summary>
    Public Function uniBuscar(ByVal dato As String, ByVal id As Integer, ByVal cboTypo As Windows.Forms.ComboBox, ByVal lstunidad As Windows.Forms.ListBox)

        lstunidad.Items.Clear()

        If dato = "**" Then
            'REALIZARÁ UNA ORDENACIÓN CUANDO EL CAMPO DE BUSQUEDA ESTE VACIO
            Dim temp As String = "a"
            For n As Integer = 0 To uniNom.Length - 1
                'SI EL ID ES DISTINTO A temp.
                If temp <> uniNom(n)(0) Then
                    'ASIGNAMOS EL ID A temp.
                    temp = uniNom(n)(0)
                    'AGREGAMOS EL NOMBRE DEL TIPO DE MATERIAL.
                    lstunidad.Items.Add(New Cls_lista("     " & cboTypo.Items(temp).ToString, "-"))
                End If
                'DESPUES DEL NOMBRE DEL TIPO DE MATERIAL, AGREGAREMOS LA UNIDAD QUE EXISTEN DENTRO DEL ID.
                lstunidad.Items.Add(New Cls_lista(uniNom(n)(1) & " - (" & uniNom(n)(2) & ")", uniNom(n)(1)))
            Next
            Exit Function
        End If

        If dato <> "" Then
            ' Escapes [, ? and # so they match literally, while * stays a wildcard: "K?G*" becomes
            ' "K[?]G*".
            dato = dato.Replace("[", "[[]").Replace("?", "[?]").Replace("#", "[#]")
            For n As Integer = 0 To uniNom.Length - 1
                '************   CUANDO EL CAMPO DE BUSQUEDA ESTE LLENO   ***********
                If UCase(uniNom(n)(1)) Like dato Or UCase(uniNom(n)(2)) Like dato Then
                    lstunidad.Items.Add(New Cls_lista(uniNom(n)(1) & " - (" & uniNom(n)(2) & ")", uniNom(n)(1)))
                End If
            Next
        Else
            For n As Integer = 0 To uniNom.Length - 1
                '************   CUANDO EL CAMPO DE BUSQUEDA ESTE VACIO   ***********
                If id = uniNom(n)(0) Then
                    lstunidad.Items.Add(New Cls_lista(uniNom(n)(1) & " - (" & uniNom(n)(2) & ")", uniNom(n)(1)))
                End If
                '**********************************************************************
            Next
        End If

    End Function

    ''' <summary>
    ''' Returns "abbr - (description)" for the first row whose group position or abbreviation equals
    ''' id, so "1" yields the first group's first unit. An unknown id comes back unchanged, and an
    ''' empty one gives "".
    ''' </summary>
    Public Function uniBuscarId(ByVal id As String) As String
        If id = "" Then
            uniBuscarId = ""
            Exit Function
        End If
        For n As Integer = 0 To uniNom.Length - 1
            If id = uniNom(n)(0) Or id = uniNom(n)(1) Then
                uniBuscarId = uniNom(n)(1) & " - (" & uniNom(n)(2) & ")"
                Exit Function
            End If
        Next
        uniBuscarId = id
    End Function

    ''' <summary>
    ''' Loads the file and takes the nodes selected by the XPath in nSel, or /Data/Unidad, then
    ''' rebuilds cboTypo starting with "Todas". Returns True, or Nothing after an error message if
    ''' the file is missing.
    ''' </summary>
    Public Function UniCargar(ByVal nSel As String, ByVal cboTypo As Windows.Forms.ComboBox, ByVal lstunidad As Windows.Forms.ListBox)

        Dim xmlDocObj As New XmlDocument
        'Si no existe el archivo XML de Unidades se mostras un mensaje de error
        If IO.File.Exists(PersonalFolder & "unidades.xml") Then
            xmlDocObj.Load(PersonalFolder & "unidades.xml")
        Else
            Msg("error", False, "No se Encontrol el archivo 'unidades.xml'.-", MsgBoxStyle.Critical)
            Return Nothing
        End If

        'Se busca todas las unidades
        Dim docNodes As XmlNodeList
        If nSel = "" Then
            docNodes = xmlDocObj.SelectNodes("/Data/Unidad")
        Else
            docNodes = xmlDocObj.SelectNodes(nSel)
        End If
        
        Dim mDocNode As XmlNode
        Dim temp As String = ""

        cboTypo.Items.Clear()
        cboTypo.Items.Add(New Cls_lista("Todas", 0))

        For Each mDocNode In docNodes

            'Creando los iconos
            If temp <> mDocNode.Attributes.GetNamedItem("id").Value Then
                temp = mDocNode.Attributes.GetNamedItem("id").Value.ToString
                ' Count - 1 is read before the Add: with only "Todas" present, the first group
                ' lands at position 1 with value 0.
                cboTypo.Items.Add(New Cls_lista(mDocNode.Attributes.GetNamedItem("id").Value.ToString, cboTypo.Items.Count - 1))
                lstunidad.Items.Add(New Cls_lista("     " & mDocNode.Attributes.GetNamedItem("id").Value.ToString, "-"))
            End If

            'Se aramcena los datos de las unidades
            For n As Integer = 0 To mDocNode.ChildNodes.Count - 1 Step 2
                If uniNom Is Nothing Then
                    ReDim uniNom(0)
                    ReDim uniNom(0)(2)
                Else
                    ReDim Preserve uniNom(uniNom.Length)
                    ReDim Preserve uniNom(uniNom.Length - 1)(2)
                End If
                'Muestra las unidades en el objeto
                lstunidad.Items.Add(New Cls_lista(mDocNode.ChildNodes(n).InnerText & " - (" & mDocNode.ChildNodes(n + 1).InnerText & ")", mDocNode.ChildNodes(n).InnerText))
                'AQUI IRIA EL ID
                uniNom(uniNom.Length - 1)(0) = cboTypo.Items.Count - 1
                'UNIDAD ABREBIADA 
                uniNom(uniNom.Length - 1)(1) = mDocNode.ChildNodes(n).InnerText
                'DESCRIPCION 
                uniNom(uniNom.Length - 1)(2) = mDocNode.ChildNodes(n + 1).InnerText
            Next
        Next

        Return True
    End Function

    ''' <summary>
    ''' After the modal dialog, a selecunidad of 1 copies the chosen text and ItemData to the
    ''' button, 2 clears it, and any other value leaves it unchanged.
    ''' </summary>
    Public Function UnidadEstado(ByVal btn As Windows.Forms.Button)

        frmUnidad.ShowDialog()

        If frmUnidad.selecunidad = 1 Then
            btn.Text = frmUnidad.lstunidad.Text
            btn.Tag = frmUnidad.lstunidad.Items(frmUnidad.lstunidad.SelectedIndex).ItemData
        ElseIf frmUnidad.selecunidad = 2 Then
            btn.Text = ""
            btn.Tag = ""
        End If

        Return Nothing

    End Function

    ''' <summary>
    ''' Searches the file rather than uniNom and returns "abbr (description)", without the dash, for
    ''' the first abbreviation equal to unidad. Returns "" if the file or a match is missing.
    ''' </summary>
    Public Function UnidadesBuscar(ByVal nSel As String, ByVal unidad As String) As String

        Dim xmlDocObj As New XmlDocument
        'Si no existe el archivo XML de Unidades se mostras un mensaje de error
        If IO.File.Exists(PersonalFolder & "unidades.xml") Then
            xmlDocObj.Load(PersonalFolder & "unidades.xml")
        Else
            Return ""
        End If

        'Se busca todas las unidades
        Dim docNodes As XmlNodeList
        If nSel = "" Then
            docNodes = xmlDocObj.SelectNodes("/Data/Unidad")
        Else
            docNodes = xmlDocObj.SelectNodes(nSel)
        End If

        For Each mDocNode As XmlNode In docNodes
            'Se busca todas las unidades
            For a As Integer = 0 To mDocNode.ChildNodes.Count - 1 Step 2
                'Si encuentra la unidad que se envio en parametro lo compara
                If mDocNode.ChildNodes(a).InnerText = unidad Then
                    Return unidad & " (" & mDocNode.ChildNodes(a + 1).InnerText & ")"
                End If
            Next
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Returns the first child's text of the first node (default /MIXIN_TYPE/Valor) whose id
    ''' attribute equals id, and "" otherwise.
    ''' </summary>
    Public Function ValoresCargar(ByVal nSel As String, ByVal id As String) As String

        Dim xmlDocObj As New XmlDocument
        'Si no existe el archivo XML de Valores se devuelve vacio
        If IO.File.Exists(PersonalFolder & "valores.xml") Then
            xmlDocObj.Load(PersonalFolder & "valores.xml")
        Else
            Return ""
        End If

        'Se busca todos los valores
        Dim docNodes As XmlNodeList
        If nSel = "" Then
            docNodes = xmlDocObj.SelectNodes("/MIXIN_TYPE/Valor")
        Else
            docNodes = xmlDocObj.SelectNodes(nSel)
        End If

        For Each mDocNode As XmlNode In docNodes
            'Se busca el valor con el id indicado
            If id = mDocNode.Attributes.GetNamedItem("id").Value Then
                Return mDocNode.ChildNodes(0).InnerText
            End If
        Next

        Return ""
    End Function

    '**************************************
    'ESTADO 2
    '**************************************

    Public Sub uniLst(ByVal id As String, ByVal btn As Windows.Forms.ToolStripButton)

        ' Unlike the Button overload, an unloaded table leaves the button untouched, and an empty
        ' id is not handled as a special case.
        If uniNom IsNot Nothing Then
            For n As Integer = 0 To uniNom.Length - 1
                If id = uniNom(n)(1) Then
                    btn.Tag = id
                    btn.Text = uniNom(n)(1) & " - (" & uniNom(n)(2) & ")"
                    Return
                End If
            Next
            btn.Tag = ""
            btn.Text = ""

        End If

    End Sub

    ''' <summary>
    ''' Same outcomes as the Button form, except that the caption keeps the "Unidad: " prefix, even
    ''' when cleared.
    ''' </summary>
    Public Sub UnidadEstado(ByVal btn As Windows.Forms.ToolStripButton)

        frmUnidad.ShowDialog()

        If frmUnidad.selecunidad = 1 Then
            btn.Text = "Unidad: " & frmUnidad.lstunidad.Text
            btn.Tag = frmUnidad.lstunidad.Items(frmUnidad.lstunidad.SelectedIndex).ItemData
        ElseIf frmUnidad.selecunidad = 2 Then
            btn.Text = "Unidad: "
            btn.Tag = ""
        End If

    End Sub
End Module
