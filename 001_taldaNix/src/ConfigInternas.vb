''' <summary>
''' Fills and refreshes the channel grids from the device object taldavo and keeps each window's
''' position, anchor and favorite flags in form.xml. It also keeps named values in valores1.xml,
''' fills unit combos from unidades.xml, filters key presses, logs and shows messages, and holds the
''' message table that texto returns. Window state runs in a cycle: ReadXML reads form.xml and packs
''' anchor and favorite into the form's Tag as bits 1 and 2, frms_load turns those bits into button
''' images, and VectorXML with CambiarXML writes the state back. The grid loader and updaters share
''' fixed column layouts per grid name, so listasCargar, listaActualizar, estado_cambiar and
''' reset_sel must agree on column indexes. Pending edits are tracked through each form's frm_Cambio
''' flag and btnAceptar, counted in frms_cant_open, and settled by frm_open and frm_cerrar before a
''' form changes channel or closes.
''' </summary>
Module ConfigInternas

    ''' <summary>
    ''' Every channel function in this module calls taldavo without checking for Nothing, so it must
    ''' be assigned before any grid is loaded.
    ''' </summary>
    Public taldavo As Taldavo.talraRia 'Objeto de comunicacion
    ''' <summary>
    ''' Tooltip texts for the anchor and favorite buttons. CIAnclar, CIFavorito and frms_load set
    ''' each of them together with a matching image, so changing one text changes what every one of
    ''' those paths shows.
    ''' </summary>
    Public Const _anclardo As String = "Anclado"
    Public Const _desanclardo As String = "Desanclado"
    Public Const _agregarfavori As String = "Agregar Favorito"
    Public Const _quitarfavori As String = "Quitar Favori"
    Public EstadoAct As Boolean = False
    ''' <summary>
    ''' Folder prefix for form.xml, unidades.xml and valores1.xml. It is joined to each file name by
    ''' plain concatenation, so any value set here must end with its path separator.
    ''' </summary>
    Public PersonalFolder As String = ""
    ''' <summary>
    ''' Count of open forms whose btnAceptar is enabled. frms_btnGuardar changes it only when a
    ''' button really switches state, and shows it in frmMDIGeneral.TextBox1.
    ''' </summary>
    Public frms_cant_open As Integer = 0
    ''' <summary>
    ''' Read by Msg, which shows a box only while this is 1 or less. Also read by frm_cerrar, which
    ''' asks the user at 1 or less and saves without asking at 2.
    ''' </summary>
    Public frms_resut As Integer = 0

    ''' <summary>
    ''' Display item for lists and combos. ToString returns the name, so a ListBox or ComboBox with
    ''' no DisplayMember shows the name while ItemData carries the code; UnidadesCargar fills combos
    ''' with these items.
    ''' </summary>
    Public Class Cls_lista 'Para hacer listas
        Dim IntCodigo As String
        Dim StrNombre As String

        Public Sub New()
            Me.StrNombre = ""
            ' The Integer 0 is converted to the String "0", so a default item has ItemData "0" and
            ' an empty name.
            Me.IntCodigo = 0
        End Sub

        Public Sub New(ByVal Name As String, ByVal ID As String)
            Me.StrNombre = Name
            Me.IntCodigo = ID
        End Sub

        Public Property Name() As String
            Get
                Return StrNombre
            End Get
            Set(ByVal value As String)
                StrNombre = value
            End Set
        End Property

        Public Property ItemData() As String
            Get
                Return IntCodigo
            End Get
            Set(ByVal value As String)
                IntCodigo = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return StrNombre
        End Function

    End Class

    ''' <summary>
    ''' Rebuilds every row of dgv from the device's channels of kind type. cant is the channel count
    ''' minus one, so a count of zero leaves the grid empty, and GetInfoCH refills info on each
    ''' pass. The column layout is chosen by dgv.Name and must match the grid's designed columns and
    ''' the indexes that listaActualizar, estado_cambiar and reset_sel write. Always returns True.
    ''' </summary>
    Public Function listasCargar(ByRef dgv As DataGridView, ByVal type As String) As Boolean
        Dim cant As Integer = taldavo.GetCantCH(type) - 1
        Dim info As New Taldavo.valbezaBConfig.ChannelInfo
        ' The grid is hidden while rows are added and made visible at the end, whatever its
        ' visibility was before the call.
        If dgv.Visible Then dgv.Visible = False 'para hacer mas rapida la carga navega
        dgv.Rows.Clear()

        Select Case dgv.Name
            ' Eight columns: id, pin, config icon, name, the value from Valores, status icon, unit
            ' text, and a False check cell at index 7, which reset_sel toggles.
            Case "dgvAlarmas", "dgvEventos", "dgvContadores", "dgvOBD2"
                For i = 0 To cant
                    taldavo.GetInfoCH(i, type, info)
                    ' status is tested for truth, so any nonzero status shows the enabled icon;
                    ' canalLoad uses the same rule by testing status = 0 for disabled.
                    If info.status Then
                        dgv.Rows.Add(info.id, info.pin.ToString, My.Resources.config, info.name.ToString, Valores(type, (info.id)), My.Resources.botones_habilitado, modUnidad.uniBuscarId(info.unidad), False)
                    Else
                        dgv.Rows.Add(info.id, info.pin.ToString, My.Resources.config, info.name.ToString, Valores(type, (info.id)), My.Resources.botones_deshabilitado, modUnidad.uniBuscarId(info.unidad), False)
                    End If
                Next
            ' Six columns and no value column: the status icon sits at index 4 and the unit at 5,
            ' the indexes listaActualizar writes for these grids.
            Case "dgvSalidas", "dgvSalidasPWM", "dgvDiagnostico"
                For i = 0 To cant
                    taldavo.GetInfoCH(i, type, info)
                    If info.status Then 'estado
                        dgv.Rows.Add(info.id, info.pin.ToString, My.Resources.config, info.name.ToString, My.Resources.botones_habilitado, modUnidad.uniBuscarId(info.unidad))
                    Else
                        dgv.Rows.Add(info.id, info.pin.ToString, My.Resources.config, info.name.ToString, My.Resources.botones_deshabilitado, modUnidad.uniBuscarId(info.unidad))
                    End If
                Next

            ' Eight columns with two values: index 4 gets Valores' plain text and index 5 the
            ' "True" or "False" text Valores returns for param "COMPENSA". Status then goes to
            ' index 6 and unit to 7.
            Case "dgvEntradas"
                For i = 0 To cant
                    taldavo.GetInfoCH(i, type, info)
                    If info.status Then 'estado
                        dgv.Rows.Add(info.id, info.pin.ToString, My.Resources.config, info.name.ToString, Valores(type, (info.id), ""), Valores(type, (info.id), "COMPENSA"), My.Resources.botones_habilitado, modUnidad.uniBuscarId(info.unidad))
                    Else
                        dgv.Rows.Add(info.id, info.pin.ToString, My.Resources.config, info.name.ToString, Valores(type, (info.id), ""), Valores(type, (info.id), "COMPENSA"), My.Resources.botones_deshabilitado, modUnidad.uniBuscarId(info.unidad))
                    End If
                Next

            ' Any other grid name gets seven columns: value at 4, status at 5, unit at 6.
            Case Else
                For i = 0 To cant
                    taldavo.GetInfoCH(i, type, info)
                    If info.status Then 'estado
                        dgv.Rows.Add(info.id, info.pin.ToString, My.Resources.config, info.name.ToString, Valores(type, (info.id)), My.Resources.botones_habilitado, modUnidad.uniBuscarId(info.unidad))
                    Else
                        dgv.Rows.Add(info.id, info.pin.ToString, My.Resources.config, info.name.ToString, Valores(type, (info.id)), My.Resources.botones_deshabilitado, modUnidad.uniBuscarId(info.unidad))
                    End If

                Next
        End Select
        dgv.Visible = True 'para hacer mas rapida la carga fin
        Return True
    End Function

    ''' <summary>
    ''' Returns the text for a grid's value column for channel id of kind Type. Each branch reads
    ''' the channel's configuration through GetConfigCH. Only CHALARM, COUNT and MIXER_IN turn it
    ''' into text; every other kind, an unknown one included, returns "". param matters only for
    ''' MIXER_IN.
    ''' </summary>
    Public Function Valores(ByVal Type As String, ByVal id As String, Optional ByVal param As String = "") As String
        Dim nValor As String = ""
        Select Case Type
            Case "CHALARM"
                Dim alarm As New Taldavo.valbezaBConfig.CHAlarm
                taldavo.GetConfigCH(id, alarm)
                Dim auxInfo As New Taldavo.valbezaBConfig.ChannelInfo

                ' The masks are tested in this order and the first nonzero And wins. Each severity
                ' mask shows the id and name of a fixed channel, joined as "id - name"; for
                ' example the grave mask shows channel "S08". A type that matches none of them
                ' returns "".
                If alarm.type And Global.Taldavo.valbezaBConfig.ALARM_TYPE_NONE Then
                    nValor = "NINGURA"
                ElseIf alarm.type And Global.Taldavo.valbezaBConfig.ALARM_TYPE_LEVE_MASK Then
                    taldavo.GetInfoCH("S07", auxInfo)
                    nValor = auxInfo.id & " - " & auxInfo.name
                ElseIf alarm.type And Global.Taldavo.valbezaBConfig.ALARM_TYPE_GRAVE_MASK Then
                    taldavo.GetInfoCH("S08", auxInfo)
                    nValor = auxInfo.id & " - " & auxInfo.name
                ElseIf alarm.type And Global.Taldavo.valbezaBConfig.ALARM_TYPE_MUY_GRAVE_MASK Then
                    taldavo.GetInfoCH("S09", auxInfo)
                    nValor = auxInfo.id & " - " & auxInfo.name
                End If

            Case "CAN"
                Dim can As New Taldavo.valbezaBConfig.CHCANBus
                taldavo.GetConfigCH(id, can)

            Case "COUNT"
                Dim count As New Taldavo.valbezaBConfig.CHPulseIN
                taldavo.GetConfigCH(id, count)
                ' PULSE_IN_TYPE and PULSE_IN_TYPE_STR are read as parallel arrays. The label at
                ' the same index as count.type is returned, or "" when no code matches.
                For i = 0 To Global.Taldavo.valbezaBConfig.PULSE_IN_TYPE.Length - 1
                    If Global.Taldavo.valbezaBConfig.PULSE_IN_TYPE(i) = count.type Then
                        nValor = Global.Taldavo.valbezaBConfig.PULSE_IN_TYPE_STR(i)
                        Exit For
                    End If
                Next

            Case "DATE"
                Dim date_ As New Taldavo.valbezaBConfig.CHCalendar
                taldavo.GetConfigCH(id, date_)

            Case "ERRORS"
                Dim errores As New Taldavo.valbezaBConfig.CHErrores
                taldavo.GetConfigCH(id, errores)

            Case "EVENTOS"
                Dim evento As New Taldavo.valbezaBConfig.CHEvent
                taldavo.GetConfigCH(id, evento)

            Case "LOGICOS"
            Case "MONITOR"

            Case "MIXER_IN"
                Dim mixin As New Taldavo.valbezaBConfig.CHMixerIN
                taldavo.GetConfigCH(id, mixin)

                ' With "COMPENSA" the result is a Boolean stored in a String, so it becomes the
                ' text "True" or "False". Mode "T" gives "True", and mode "A" gives "True" only
                ' with polaridad 0. So mode "A" with polaridad 1 gives "False", as does any other
                ' mode.
                If param = "COMPENSA" Then
                    If mixin.mode = "T"c Then
                        nValor = True
                    Else
                        If mixin.mode = "A"c And mixin.polaridad = 0 Then
                            nValor = True
                        Else
                            nValor = False
                        End If
                    End If
                    ' Exit Select skips the mode label lookup below, so a COMPENSA call never
                    ' returns the label.
                    Exit Select
                End If

                ' Without param the mode is looked up in the parallel arrays MIXIN_TYPE and
                ' MIXIN_TYPE_STR, and an unknown mode returns "".
                For i = 0 To Global.Taldavo.valbezaBConfig.MIXIN_TYPE.Length - 1
                    If Global.Taldavo.valbezaBConfig.MIXIN_TYPE(i) = mixin.mode Then
                        nValor = Global.Taldavo.valbezaBConfig.MIXIN_TYPE_STR(i)
                        Exit For
                    End If
                Next

            Case "PERIPHERICAL"
                Dim periph As New Taldavo.valbezaBConfig.CHPeripherical
                taldavo.GetConfigCH(id, periph)

            Case "PWM"
                Dim pwm As New Taldavo.valbezaBConfig.CHOutPWM
                taldavo.GetConfigCH(id, pwm)

            Case "RS232"
                Dim rs232 As New Taldavo.valbezaBConfig.CHRS232
                taldavo.GetConfigCH(id, rs232)

            Case "SPECIAL"
                Dim special As New Taldavo.valbezaBConfig.CHSpecial
                taldavo.GetConfigCH(id, special)

            Case Else
                nValor = ""
        End Select

        Return nValor
    End Function

    ''' <summary>
    ''' Refreshes the one row at index after a channel was edited, using the same column layouts as
    ''' listasCargar. The channel is looked up by id, the value text is rebuilt by kind, and the
    ''' layout branch is picked by dgv.Name. The function has no declared return type and returns
    ''' Nothing on every path.
    ''' </summary>
    Public Function listaActualizar(ByRef dgv As DataGridView, ByVal id As String, ByVal index As Integer, ByVal type As String)
        Dim info As New Taldavo.valbezaBConfig.ChannelInfo
        ' Most branches below pass info.id from this lookup to GetConfigCH; the MIXER_IN branch
        ' passes id itself.
        taldavo.GetInfoCH(id, info)

        Dim nValor As String = ""
        Select Case type
            Case "CHALARM"
                Dim alarm As New Taldavo.valbezaBConfig.CHAlarm
                taldavo.GetConfigCH(info.id, alarm)
                Dim auxInfo As New Taldavo.valbezaBConfig.ChannelInfo

                ' Same severity order and fixed channels as in Valores, so the two places must
                ' change together.
                If alarm.type And Global.Taldavo.valbezaBConfig.ALARM_TYPE_NONE Then
                    nValor = "NINGURA"
                ElseIf alarm.type And Global.Taldavo.valbezaBConfig.ALARM_TYPE_LEVE_MASK Then
                    taldavo.GetInfoCH("S07", auxInfo)
                    nValor = auxInfo.id & " - " & auxInfo.name
                ElseIf alarm.type And Global.Taldavo.valbezaBConfig.ALARM_TYPE_GRAVE_MASK Then
                    taldavo.GetInfoCH("S08", auxInfo)
                    nValor = auxInfo.id & " - " & auxInfo.name
                ElseIf alarm.type And Global.Taldavo.valbezaBConfig.ALARM_TYPE_MUY_GRAVE_MASK Then
                    taldavo.GetInfoCH("S09", auxInfo)
                    nValor = auxInfo.id & " - " & auxInfo.name
                End If

            Case "CAN"
                Dim can As New Taldavo.valbezaBConfig.CHCANBus
                taldavo.GetConfigCH(info.id, can)
                ' Kinds with no text of their own show the literal "¿?" here, while listasCargar
                ' shows "" for them through Valores, so a refreshed row can differ from a freshly
                ' loaded one.
                nValor = "¿?"
            Case "COUNT"
                Dim count As New Taldavo.valbezaBConfig.CHPulseIN
                taldavo.GetConfigCH(info.id, count)
                nValor = ""
                For i = 0 To Global.Taldavo.valbezaBConfig.PULSE_IN_TYPE.Length - 1
                    If Global.Taldavo.valbezaBConfig.PULSE_IN_TYPE(i) = count.type Then
                        nValor = Global.Taldavo.valbezaBConfig.PULSE_IN_TYPE_STR(i)
                        Exit For
                    End If
                Next

            Case "DATE"
                Dim date_ As New Taldavo.valbezaBConfig.CHCalendar
                taldavo.GetConfigCH(info.id, date_)
                nValor = "¿?"
            Case "ERRORS"
                Dim errores As New Taldavo.valbezaBConfig.CHErrores
                taldavo.GetConfigCH(info.id, errores)
                nValor = "¿?"
            Case "EVENTOS"
                Dim evento As New Taldavo.valbezaBConfig.CHEvent
                taldavo.GetConfigCH(info.id, evento)
                nValor = "¿?"
            Case "LOGICOS"
                nValor = "¿?"

            Case "MIXER_IN"
                Dim mixin As New Taldavo.valbezaBConfig.CHMixerIN
                taldavo.GetConfigCH(id, mixin)

                ' Both results are written here: the mode label goes to nValor for column 4, and
                ' the compensation flag goes straight into cell 5 as a Boolean, not as the "True"
                ' or "False" text listasCargar puts there.
                For i = 0 To Global.Taldavo.valbezaBConfig.MIXIN_TYPE.Length - 1
                    If Global.Taldavo.valbezaBConfig.MIXIN_TYPE(i) = mixin.mode Then
                        nValor = Global.Taldavo.valbezaBConfig.MIXIN_TYPE_STR(i)
                        Exit For
                    End If
                Next
                If mixin.mode = "T"c Then
                    dgv.Rows(index).Cells(5).Value = True
                Else
                    If mixin.mode = "A"c And mixin.polaridad = 0 Then
                        dgv.Rows(index).Cells(5).Value = True
                    Else
                        dgv.Rows(index).Cells(5).Value = False
                    End If
                End If

            Case "MONITOR"
                nValor = "¿?"

            Case "PERIPHERICAL"
                Dim periph As New Taldavo.valbezaBConfig.CHPeripherical
                taldavo.GetConfigCH(info.id, periph)
                nValor = "¿?"

            Case "PWM"
                Dim pwm As New Taldavo.valbezaBConfig.CHOutPWM
                taldavo.GetConfigCH(info.id, pwm)
                nValor = "¿?"

            Case "RS232"
                Dim rs232 As New Taldavo.valbezaBConfig.CHRS232
                taldavo.GetConfigCH(info.id, rs232)
                nValor = "¿?"

            Case "SPECIAL"
                Dim special As New Taldavo.valbezaBConfig.CHSpecial
                taldavo.GetConfigCH(info.id, special)
                nValor = "¿?"

        End Select

        dgv.Rows(index).Cells(3).Value = info.name
        ' Output grids have no value column: status goes to cell 4 and unit to cell 5.
        If dgv.Name = "dgvSalidas" Or dgv.Name = "dgvSalidasPWM" Or dgv.Name = "dgvDiagnostico" Then
            If info.status Then
                dgv.Rows(index).Cells(4).Value = My.Resources.botones_habilitado
            Else
                dgv.Rows(index).Cells(4).Value = My.Resources.botones_deshabilitado
            End If
            dgv.Rows(index).Cells(5).Value = modUnidad.uniBuscarId(info.unidad)
            Return Nothing
        End If

        ' On the inputs grid, cell 5 keeps what the MIXER_IN branch wrote, and status and unit go
        ' to cells 6 and 7.
        If dgv.Name = "dgvEntradas" Then
            dgv.Rows(index).Cells(4).Value = nValor
            If info.status Then
                dgv.Rows(index).Cells(6).Value = My.Resources.botones_habilitado
            Else
                dgv.Rows(index).Cells(6).Value = My.Resources.botones_deshabilitado
            End If
            dgv.Rows(index).Cells(7).Value = modUnidad.uniBuscarId(info.unidad)
            Return Nothing
        End If

        ' All other grids: value in 4, status in 5, unit in 6. On a check-cell grid from
        ' listasCargar, the check cell at 7 is left as it is.
        dgv.Rows(index).Cells(4).Value = nValor
        If info.status Then
            dgv.Rows(index).Cells(5).Value = My.Resources.botones_habilitado
        Else
            dgv.Rows(index).Cells(5).Value = My.Resources.botones_deshabilitado
        End If
        dgv.Rows(index).Cells(6).Value = modUnidad.uniBuscarId(info.unidad)
        Return Nothing
    End Function

    ''' <summary>
    ''' Flips the anchor button. ancla is the current state and the return value is the new one. The
    ''' button gets the image and tooltip for the new state, the same pair frms_load sets from Tag
    ''' bit 1. btn is late bound, so any object with Image and tooltiptext members works. If setting
    ''' them throws, the message is shown and the old state is returned.
    ''' </summary>
    Public Function CIAnclar(ByRef btn As Object, ByVal ancla As Boolean) As Boolean
        Try
            If ancla = True Then 'Si esta anclado
                CIAnclar = False
                btn.Image = My.Resources.Resources.anclar_no
                btn.tooltiptext = _desanclardo
            Else
                btn.Image = My.Resources.Resources.anclar
                CIAnclar = True
                btn.tooltiptext = _anclardo
            End If
        Catch ex As Exception
            MsgBox(ex.ToString())
            CIAnclar = ancla
        End Try
    End Function

    ''' <summary>
    ''' Flips the favorite button the same way, using the same image and tooltip pairs as
    ''' frms_load's Tag bit 2 branch. For example, ancla True returns False and sets the tooltip to
    ''' _agregarfavori.
    ''' </summary>
    Public Function CIFavorito(ByRef btn As Object, ByVal ancla As Boolean) As Boolean
        Try
            If ancla = True Then
                CIFavorito = False
                btn.Image = My.Resources.Resources.favorito_no
                btn.tooltiptext = _agregarfavori
            Else
                btn.Image = My.Resources.Resources.favorito
                CIFavorito = True
                btn.tooltiptext = _quitarfavori
            End If
        Catch ex As Exception
            MsgBox(ex.ToString())
            CIFavorito = ancla 'si hay un error vuelve a su estado
        End Try
    End Function

    ''' <summary>
    ''' Shows formu with the geometry and flags stored for it in form.xml, or, if it is already
    ''' visible, only brings it to the front and restores it. A non-empty nSel is used as the whole
    ''' XPath in place of "/Inicio/Form". If the file is missing the call ends without showing the
    ''' form. llamar decides whether a non-favorite form is shown or hidden.
    ''' </summary>
    Public Sub ReadXML(ByVal nSel As String, ByRef formu As Object, ByVal llamar As Boolean)
        If formu.Visible = True Then
            formu.BringToFront()
            If formu.WindowState = FormWindowState.Minimized Then
                formu.WindowState = FormWindowState.Normal
            End If
        Else
            Dim objectoXml As New Xml.XmlDocument
            Dim nodos As Xml.XmlNodeList
            Dim nodo As Xml.XmlNode

            If System.IO.File.Exists(PersonalFolder & "form.xml") Then
                objectoXml.Load(PersonalFolder & "form.xml")
            Else
                Exit Sub
            End If

            If nSel = "" Then
                nodos = objectoXml.SelectNodes("/Inicio/Form")
            Else
                nodos = objectoXml.SelectNodes(nSel)
            End If

            ' The check runs only inside the loop, so with no Form nodes selected it is never made
            ' and the defaults are added below. When it returns True, the form is neither
            ' positioned nor shown.
            For Each nodo In nodos
                'proecedimiento de config
                If config_form_negados(formu.Name) Then Exit Sub

                ' The first node whose id equals the form name is used. Its children are read by
                ' name, so all ten that AgregarXML creates must exist. Their texts are converted
                ' to numbers at run time, so a non-numeric entry throws here.
                If nodo.Attributes.GetNamedItem("id").Value = formu.Name Then
                    ' Every matched form becomes an MDI child of frmMDIGeneral with manual
                    ' placement, so the stored Top and Left are taken relative to the MDI client
                    ' area.
                    formu.MdiParent = frmMDIGeneral
                    formu.StartPosition = FormStartPosition.Manual
                    ' Anchored forms take the Si geometry and Tag 1, the others the No geometry
                    ' and Tag 0. The favorite flag then adds 2, so an anchored favorite ends with
                    ' Tag 3, which frms_load reads back bit by bit.
                    If nodo("Anclar").InnerText = "Si" And formu.Visible = False Then
                        formu.Top = nodo("TopSi").InnerText
                        formu.Left = nodo("LeftSi").InnerText
                        formu.Width = nodo("WidthSi").InnerText
                        formu.Height = nodo("HeightSi").InnerText
                        formu.Tag = 1 'para poner clave "Anclar/Desanclar" et y "A"
                    Else
                        If formu.Visible = False Then
                            formu.Top = nodo("TopNo").InnerText
                            formu.Left = nodo("LeftNo").InnerText
                            formu.Width = nodo("WidthNo").InnerText
                            formu.Height = nodo("HeightNo").InnerText
                            formu.Tag = 0 'para poner clave "Anclar/Desanclar" et y "A"
                        End If
                    End If
                    ' A MaximumSize of 0 by 0 removes the size limit, so only frmMonitor1 can grow
                    ' past 1024 by 768 and be maximized.
                    If formu.Name = "frmMonitor1" Then
                        formu.MaximumSize = New Size(0, 0)
                        formu.MaximizeBox = True
                    Else
                        formu.MaximumSize = New Size(1024, 768)
                        formu.MaximizeBox = False
                    End If
                    formu.AutoScroll = True
                    If formu.WindowState = FormWindowState.Minimized Then
                        formu.WindowState = FormWindowState.Normal
                    End If
                    ' A favorite is shown whatever llamar says; llamar decides only for
                    ' non-favorites.
                    If nodo("Favorito").InnerText = "Si" Then
                        formu.Tag += 2 'para poner clave "Favorito/No Favorito" et y "B"
                        formu.Show()
                    Else
                        If llamar Then
                            formu.Show()
                        Else
                            ' With llamar False a non-favorite gets its parent, geometry and Tag
                            ' but stays hidden.
                            formu.Hide()
                        End If
                    End If
                    Exit Sub
                End If
            Next

            'sino encuentra el formulario, es la primera vez. agrego los 2 nodos, ancla /no_ancla
            AgregarXML("form", formu.Name, True)
            ' On first use, the True call creates an empty Form element and this call fills in its
            ' ten children, so the order of the two calls must stay. The form is not shown on this
            ' call.
            AgregarXML("form", formu.Name, False)

        End If
    End Sub

    ''' <summary>
    ''' Returns True when ReadXML must not show the form called name under the current
    ''' frmMDIGeneral.config_selec. For 1 to 3 that happens when name is in that case's list, for 4
    ''' never, and for any other value, 0 included, for every name. The match is a substring search
    ''' after a comma is appended. So "frmLista" does not match "frmListaOBD2,", but any name that
    ''' ends a listed name does, such as "Shift" inside "MonitorShift,".
    ''' </summary>
    Public Function config_form_negados(ByVal name As String) As Boolean
        name = name & ","
        Select Case frmMDIGeneral.config_selec
            Case 1
                If InStr("frmLista, ShiftsPaddlefrm, MonitorShift, frmGenSegnal, frmDashboard_Funcion,", name) = 0 Then Return False 'formularios permitidos
            Case 2
                If InStr("frmLista, ShiftsPaddlefrm, MonitorShift, frmListaOBD2,", name) = 0 Then Return False 'formularios permitidos
            Case 3
                If InStr("frmScoring, frmListaContadores, frmCalendario, frmListaOBD2, frmGps, frmGenSegnal, frmDashboard_Funcion,", name) = 0 Then Return False 'formularios permitidos
            Case 4
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Writes the values in nodos into every Form node whose id is nId, saves form.xml, and clears
    ''' the status text through cerrar_ventanas. Values go by position into the node's first six
    ''' children, so nodos needs at least six entries. With the child order AgregarXML builds, these
    ''' are Favorito, Anclar, TopSi, LeftSi, WidthSi and HeightSi, the order VectorXML fills; the No
    ''' geometry is left unchanged.
    ''' </summary>
    Public Sub CambiarXML(ByVal nSel As String, ByVal nId As String, ByVal nodos() As String)
        'nodos = Ancla, top,left,width,height,favoritos
        Dim objectoXml As New Xml.XmlDocument
        Dim nods As Xml.XmlNodeList
        Dim nod As Xml.XmlNode

        'Carga y abre el archivo form.xml
        If System.IO.File.Exists(PersonalFolder & "form.xml") Then
            objectoXml.Load(PersonalFolder & "form.xml")
        Else
            MsgBox(texto(0, 5))
            Exit Sub
        End If

        If nSel = "" Then
            nods = objectoXml.SelectNodes("/Inicio/Form")
        Else
            nods = objectoXml.SelectNodes(nSel)
        End If

        For Each nod In nods
            If nod.Attributes.GetNamedItem("id").Value = nId Then
                Dim x As Integer = 0
                Do
                    ' An empty entry keeps the stored text; this is how a minimized form keeps its
                    ' last geometry.
                    If nodos(x) <> "" Then
                        nod.ChildNodes(x).InnerText = nodos(x)
                    End If
                    x += 1
                Loop Until x > 5
            End If
        Next

        ' The file is saved even when no node matched nId.
        objectoXml.Save(PersonalFolder & "form.xml")
        cerrar_ventanas(0)
    End Sub

    ''' <summary>
    ''' With crearNuevo True, adds an empty Form element for nodo after the root's first child. With crearNuevo
    ''' False, fills the existing Form element whose id is nodo with default children: top and left
    ''' 100, width and height 500, Anclar and Favorito "No".
    ''' </summary>
    Private Sub AgregarXML(ByVal arc As String, ByVal nodo As String, ByVal crearNuevo As Boolean)
        Dim objectoXml As New Xml.XmlDocument
        ' The file is reloaded on each call, so each of ReadXML's two calls in a row sees what the
        ' other one saved.
        objectoXml.Load(PersonalFolder & "form.xml")

        Dim nodito As Xml.XmlNode
        nodito = objectoXml.DocumentElement
        Dim elemento As Xml.XmlElement

        If crearNuevo = True Then
            elemento = objectoXml.CreateElement("Form")
            elemento.SetAttribute("id", nodo)
            ' The new Form goes right after the root's first child. XmlNode.InsertAfter with a
            ' null reference child inserts at the start, so this also works when the root is
            ' empty.
            nodito.InsertAfter(elemento, nodito.FirstChild)
        Else
            Dim nods As Xml.XmlNodeList
            nods = objectoXml.SelectNodes("/Inicio/Form")
            For Each nodito In nods
                If nodito.Attributes.GetNamedItem("id").Value = nodo Then

                    ' Each element is inserted before the current first child, so the final order
                    ' is the reverse of this list: Favorito, Anclar, TopSi, LeftSi, WidthSi,
                    ' HeightSi, TopNo, LeftNo, WidthNo, HeightNo. CambiarXML writes children by
                    ' position, so this order must not change.
                    elemento = objectoXml.CreateElement("HeightNo")
                    elemento.InnerText = "500"
                    nodito.InsertBefore(elemento, nodito.FirstChild)

                    elemento = objectoXml.CreateElement("WidthNo")
                    elemento.InnerText = "500"
                    nodito.InsertBefore(elemento, nodito.FirstChild)

                    elemento = objectoXml.CreateElement("LeftNo")
                    elemento.InnerText = "100"
                    nodito.InsertBefore(elemento, nodito.FirstChild)

                    elemento = objectoXml.CreateElement("TopNo")
                    elemento.InnerText = "100"
                    nodito.InsertBefore(elemento, nodito.FirstChild)

                    elemento = objectoXml.CreateElement("HeightSi")
                    elemento.InnerText = "500"
                    nodito.InsertBefore(elemento, nodito.FirstChild)

                    elemento = objectoXml.CreateElement("WidthSi")
                    elemento.InnerText = "500"
                    nodito.InsertBefore(elemento, nodito.FirstChild)

                    elemento = objectoXml.CreateElement("LeftSi")
                    elemento.InnerText = "100"
                    nodito.InsertBefore(elemento, nodito.FirstChild)

                    elemento = objectoXml.CreateElement("TopSi")
                    elemento.InnerText = "100"
                    nodito.InsertBefore(elemento, nodito.FirstChild)

                    elemento = objectoXml.CreateElement("Anclar")
                    elemento.InnerText = "No"
                    nodito.InsertBefore(elemento, nodito.FirstChild)

                    elemento = objectoXml.CreateElement("Favorito")
                    elemento.InnerText = "No"
                    nodito.InsertBefore(elemento, nodito.FirstChild)

                    Exit For
                End If
            Next
        End If
        ' The file written is PersonalFolder plus arc plus ".xml", not the form.xml loaded above.
        ' Both ReadXML calls pass "form", so the two are the same file.
        objectoXml.Save(PersonalFolder & arc & ".xml")
    End Sub

    ''' <summary>
    ''' Builds the six-entry array CambiarXML expects: index 0 is the favorite flag and index 1 the
    ''' anchor flag, each "Si" or "No", followed by Top, Left, Width and Height. For a minimized
    ''' form the four geometry entries are empty, so CambiarXML keeps what form.xml already holds.
    ''' </summary>
    Public Function VectorXML(ByRef formulario As Form, ByVal ancla As Boolean, ByVal favori As Boolean)
        Dim arr(5) As String

        If favori = True Then arr(0) = "Si" Else arr(0) = "No"
        If ancla = True Then arr(1) = "Si" Else arr(1) = "No"

        If formulario.WindowState = FormWindowState.Minimized Then
            arr(2) = ""
            arr(3) = ""
            arr(4) = ""
            arr(5) = ""
        Else
            arr(2) = formulario.Top.ToString
            arr(3) = formulario.Left.ToString
            arr(4) = formulario.Width.ToString
            arr(5) = formulario.Height.ToString
        End If

        Return arr
    End Function

    ''' <summary>
    ''' Refills cbo from the Unidad nodes of unidades.xml, or from the nodes the XPath nSel matches.
    ''' The first item is a blank with ItemData "0". Each node adds a header item, its id indented
    ''' by three spaces with ItemData "0", then one item per pair of children, shown as "first
    ''' (second)" with the first child's text as ItemData. If the file is missing, Msg reports it,
    ''' the combo is left untouched and Nothing is returned; otherwise True is returned.
    ''' </summary>
    Public Function UnidadesCargar(ByVal nSel As String, ByRef cbo As Object, ByVal buscar As String)
        Dim objectoXml As New Xml.XmlDocument
        Dim nodos As Xml.XmlNodeList
        Dim nodo As Xml.XmlNode

        'Carga y abre el archivo unidades.xml
        If System.IO.File.Exists(PersonalFolder & "unidades.xml") = True Then
            objectoXml.Load(PersonalFolder & "unidades.xml")
        Else
            Msg("error", False, texto(0, 6), MsgBoxStyle.Critical)
            Return Nothing
        End If

        If nSel = "" Then
            nodos = objectoXml.SelectNodes("/Data/Unidad")
        Else
            nodos = objectoXml.SelectNodes(nSel)
        End If

        cbo.Items.Clear()
        cbo.Items.Add(New Cls_lista(" ", 0))

        For Each nodo In nodos
            cbo.Items.Add(New Cls_lista("   " & nodo.Attributes.GetNamedItem("id").Value, 0))

            ' Children are read two at a time, so each Unidad needs an even number of them. With
            ' an odd count, ChildNodes(n + 1) is Nothing for the last child and reading its
            ' InnerText throws.
            For n = 0 To nodo.ChildNodes.Count - 1 Step 2
                cbo.Items.Add(New Cls_lista(nodo.ChildNodes(n).InnerText & " (" & nodo.ChildNodes(n + 1).InnerText & ")", nodo.ChildNodes(n).InnerText))

                ' When several children match buscar, the last match stays selected. With no
                ' match, the blank item at index 0 is selected below.
                If buscar <> "" Then
                    If buscar = nodo.ChildNodes(n).InnerText Then cbo.SelectedIndex = cbo.Items.Count - 1
                End If
            Next
        Next

        If cbo.SelectedIndex = -1 Then
            cbo.SelectedIndex = 0
        End If

        Return True

    End Function

    ''' <summary>
    ''' Key filter that returns the character to keep, or Chr(0) to drop the key. ASCII digits 48 to
    ''' 57, letters 65 to 90 and 97 to 122, backspace 8, underscore 95 and space 32 pass.
    ''' </summary>
    Public Function soloLetrasNum(ByVal KeyAscii As Short) As Char
        If KeyAscii > 47 And KeyAscii < 58 Then
            soloLetrasNum = Chr(KeyAscii)
        ElseIf KeyAscii > 64 And KeyAscii < 91 Then
            soloLetrasNum = Chr(KeyAscii)
        ElseIf KeyAscii > 96 And KeyAscii < 123 Then
            soloLetrasNum = Chr(KeyAscii)
        ElseIf KeyAscii = 8 Or KeyAscii = 95 Or KeyAscii = 32 Then
            soloLetrasNum = Chr(KeyAscii)
        Else
            soloLetrasNum = Chr(0)
        End If
        Return soloLetrasNum
    End Function

    ''' <summary>
    ''' Same filter as soloLetrasNum, without the digits.
    ''' </summary>
    Public Function soloLetras(ByVal KeyAscii As Short) As Char
        If KeyAscii > 64 And KeyAscii < 91 Then
            soloLetras = Chr(KeyAscii)
        ElseIf KeyAscii > 96 And KeyAscii < 123 Then
            soloLetras = Chr(KeyAscii)
        ElseIf KeyAscii = 8 Or KeyAscii = 95 Or KeyAscii = 32 Then
            soloLetras = Chr(KeyAscii)
        Else
            soloLetras = Chr(0)
        End If
        Return soloLetras
    End Function

    ''' <summary>
    ''' Filter for decimals with a comma separator. A typed period becomes a comma, and a comma
    ''' passes only while text has none, so with "3,5" in the box both "." and "," are dropped.
    ''' Digits and backspace pass. text is late bound and only its Text is read.
    ''' </summary>
    Public Function soloNumDec(ByVal KeyAscii As Short, ByRef text As Object) As Char
        If KeyAscii = 46 Then KeyAscii = 44 'Valida . por ,

        If KeyAscii = 44 And InStr(CStr(text.Text), Chr(KeyAscii)) = 0 Then
            soloNumDec = Chr(KeyAscii)
        ElseIf KeyAscii > 47 And KeyAscii < 58 Then
            soloNumDec = Chr(KeyAscii)
        ElseIf KeyAscii = 8 Then
            soloNumDec = Chr(KeyAscii)
        Else
            soloNumDec = Chr(0)
        End If
        Return soloNumDec
    End Function

    Public Function soloNumDecNeg(ByVal KeyAscii As Short, ByRef text As Object) As Char
        If KeyAscii = 46 Then KeyAscii = 44 'Valida . por ,

        ' A minus replaces the whole text with "-" and puts the caret after it. Chr(0) is returned
        ' so the key itself is not inserted as well. Typing "-" over "12" therefore leaves "-",
        ' not "-12".
        If KeyAscii = 45 Then
            text.text = "-"
            text.Select(text.Text.Length, 0)
            soloNumDecNeg = Chr(0)
        ElseIf KeyAscii = 44 And InStr(CStr(text.Text), Chr(KeyAscii)) = 0 Then
            soloNumDecNeg = Chr(KeyAscii)
        ElseIf KeyAscii > 47 And KeyAscii < 58 Then
            soloNumDecNeg = Chr(KeyAscii)
        ElseIf KeyAscii = 8 Then
            soloNumDecNeg = Chr(KeyAscii)
        Else
            soloNumDecNeg = Chr(0)
        End If

        Return soloNumDecNeg
    End Function

    ''' <summary>
    ''' Same minus handling as soloNumDecNeg, for whole numbers: digits and backspace pass, and
    ''' anything else, separators included, returns Chr(0).
    ''' </summary>
    Public Function soloNumNeg(ByVal KeyAscii As Short, ByRef text As Object) As Char
        If KeyAscii = 45 Then
            text.text = "-"
            text.Select(text.Text.Length, 0)
            soloNumNeg = Chr(0)
        ElseIf KeyAscii > 47 And KeyAscii < 58 Then
            soloNumNeg = Chr(KeyAscii)
        ElseIf KeyAscii = 8 Then
            soloNumNeg = Chr(KeyAscii)
        Else
            soloNumNeg = Chr(0)
        End If
        Return soloNumNeg
    End Function

    ''' <summary>
    ''' Digits and backspace only.
    ''' </summary>
    Public Function soloNum(ByVal KeyAscii As Short) As Char
        If KeyAscii > 47 And KeyAscii < 58 Then
            soloNum = Chr(KeyAscii)
        ElseIf KeyAscii = 8 Then
            soloNum = Chr(KeyAscii)
        Else
            soloNum = Chr(0)
        End If
        Return soloNum
    End Function

    ''' <summary>
    ''' Takes the key as a string. Backspace passes unchanged, a hex digit passes in upper case, and
    ''' anything else returns Nothing, which as Char is Chr(0). Asc throws on an empty string. InStr
    ''' matches a substring, so a multi-character input such as "ab" passes and only its first
    ''' character, "A", is returned.
    ''' </summary>
    Public Function soloNumHex(ByVal Letra As String) As Char
        If Asc(Letra) = 8 Then
            soloNumHex = Letra
        ElseIf InStr("0123456789ABCDEFabcdef", Letra) Then
            soloNumHex = UCase(Letra)
        Else
            soloNumHex = Nothing
        End If
        Return soloNumHex
    End Function

    ''' <summary>
    ''' Accepts val only when it is numeric and converting it to Single and back gives exactly the
    ''' same text. So "7" passes while "007" is rejected, because its round trip gives "7". The same
    ''' rule rejects extra trailing zeros and more digits than a Single keeps. Any conversion
    ''' failure returns False.
    ''' </summary>
    Public Function ValidateNumber(ByRef val As String) As Boolean
        'Actualmente esta usado en los adc
        Try
            If Not IsNumeric(val) Then
                Return False
            End If
            If Convert.ToSingle(val).ToString() <> val Then
                Return False
            End If
            Return True
        Catch ex As Exception
            ValidateNumber = False
        End Try
    End Function


    ''' <summary>
    ''' Adds the message for tipo, matched in lower case, in front of Text. The result is logged
    ''' through ConfigStatus.Log, appended to errores.log in the current directory, and shown unless
    ''' mostrar is False or frms_resut is above 1. The cases that clear tipo (canalexi, canalmismo,
    ''' canalselect, ocupado) are not written to the file. An unknown tipo keeps Text as given and
    ''' is still written. "ocupado" replaces the caller's Text instead of prefixing it.
    ''' </summary>
    Public Function Msg(ByVal tipo As String, Optional ByVal mostrar As Boolean = True, Optional ByVal Text As String = "", Optional ByVal Cartel As MsgBoxStyle = MsgBoxStyle.OkOnly)
        'Esta lista de errores se usa solo para codigo que parten del codigo vb, los errores de la base se
        'toman directamente de la base a fin de mantener todos los mensajes en 1 solo lugar
        Dim nomArchivo As String = My.Computer.FileSystem.CurrentDirectory & "\errores.log"
        ' Existence is checked before writing, so the "Inicio Error Log:" header line is written
        ' only by the call that creates the file.
        Dim fileExiste As Boolean = System.IO.File.Exists(nomArchivo)
        Dim DetalleError As String = "" 'detalle que sale solo en el log, especialmente para tema de errores de tiempo de bases
        tipo = LCase(tipo)

        ' The device detail is read only when config_selec is above zero, and taldavo must then be
        ' assigned. It goes into the log file, never into the box.
        If frmMDIGeneral.config_selec > 0 Then
            If Not taldavo.GetException(False) Is Nothing Then
                DetalleError = taldavo.GetException(False).ToString()
            End If
        End If

        Select Case tipo
            'DESDE PROGRAMA ICONOS - ACCIONES DEL USUARIO
            Case "cararchivo"
                Text = "Error al cargar Archivo de Configuración." & Text
            Case "nombre"
                Text = "Error al guardar nombre canal." & Text

            Case "unidad"
                Text = "Error al guardar la unidad del canal." & Text

            Case "config"
                Text = "Error al guardar la configuración del canal." & Text

            Case "estado"
                Text = "Error al guardar el estado del canal." & Text

            Case "canalexi"
                Text = "El nombre del canal ya existe." & vbNewLine & vbNewLine & "Modifiquelo. Gracias." & Text
                tipo = ""

            Case "canalmismo"
                Text = "Es el mismo canal." & vbNewLine & vbNewLine & " Selecione otro. Gracias." & Text
                tipo = ""

            Case "canalselect"
                Text = "Este canal ya esta en uso." & vbNewLine & vbNewLine & " Selecione otro. Gracias." & Text
                tipo = ""

            'DESDE PROTECCONFIG
            Case "error"
                Text = Text

            Case "ocupado"
                Text = "Dispositivo ocupado, intente nuevamente." & vbNewLine & vbNewLine & " Gracias."
                tipo = ""

        End Select

        ConfigStatus.Log("ConfigInternas", " Msg -> Error: " & Text)

        ' Example: Msg("Nombre", True, " X") appends a "---Fecha:" line and then "nombre: Error al
        ' guardar nombre canal. X", and shows the same text titled "Administrador".
        If tipo <> "" Then
            Using w As New System.IO.StreamWriter(nomArchivo, True)
                If Not fileExiste Then w.WriteLine("Inicio Error Log:")
                w.WriteLine("---Fecha: " & Date.Now & "----")
                w.WriteLine(tipo & ": " & Text)
                If Not DetalleError Is Nothing AndAlso DetalleError <> "" Then
                    w.WriteLine("Detalle: " & DetalleError)
                End If
                w.Close()
            End Using
            If DetalleError <> DetalleError Then 'este detalle que traia el taldavo no lo quiero ver en el msg de salida
                ConfigStatus.Log("ConfigInternas", "Msg ->Error: " & DetalleError)
            End If
        End If

        ' mostrar False only skips the box; the logging above has already happened.
        If mostrar = False Then Return Nothing
        If frms_resut <= 1 Then MsgBox(Text, Cartel, "Administrador")

        Return Nothing
    End Function

    ''' <summary>
    ''' Keeps errores.log small. A missing file is created by a Msg call with the unlisted tipo
    ''' "inicio", which writes the header and an "inicio: " line and shows nothing. An existing file
    ''' is deleted permanently once its size in whole KiB is above 10, that is from 11264 bytes on;
    ''' a file of 11000 bytes gives 10 and is kept.
    ''' </summary>
    Public Function file_error_del()
        Dim nomArchivo As String = My.Computer.FileSystem.CurrentDirectory & "\errores.log"
        Dim fileExiste As Boolean = System.IO.File.Exists(nomArchivo)

        If fileExiste = False Then
            Msg("inicio", False, "", MsgBoxStyle.Information)
        Else
            If Int(My.Computer.FileSystem.GetFileInfo(My.Computer.FileSystem.CurrentDirectory & "\errores.log").Length / 1024) > 10 Then
                My.Computer.FileSystem.DeleteFile(nomArchivo, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
            End If
        End If

    End Function

    ''' <summary>
    ''' With cabiar True, estado is the current state; the button switches to the other state and
    ''' returns it, and Enabled is not touched. With cabiar False, the button shows estado and is
    ''' enabled only when estado is True. For example, btnEstado(b, True, True) shows the disabled
    ''' image and returns False. The &amp; marks the access key in the text.
    ''' </summary>
    Public Function btnEstado(ByVal btn As Object, ByVal estado As Boolean, Optional ByVal cabiar As Boolean = False) As Boolean
        If cabiar = True Then
            If estado = False Then
                btn.Image = My.Resources.Resources.botones_habilitado
                btn.Text = "&Habilitado"
                Return True
            Else
                btn.Image = My.Resources.Resources.botones_deshabilitado
                btn.Text = "Des&habilitado"
                Return False
            End If
        Else
            If estado = True Then
                btn.Enabled = True
                btn.Image = My.Resources.Resources.botones_habilitado
                btn.Text = "&Habilitado"
                Return True
            Else
                btn.Enabled = False
                btn.Image = My.Resources.Resources.botones_deshabilitado
                btn.Text = "Des&habilitado"
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Lets the user pick a channel for btn through the modal frmCanales, passing id and padre in
    ''' through its llama and padre fields. After the dialog, llama 0 leaves btn as it was and -1
    ''' clears it, both returning "". Otherwise btn shows "name (id -On)" in green when estado is 1,
    ''' or "-Off" in red, Tag gets the ItemData of the selected lstCanal item, and the id text is
    ''' returned. limpiar True clears btn without opening the dialog.
    ''' </summary>
    Public Function canalEstado(ByVal btn As Button, ByVal limpiar As Boolean, ByVal id As Integer, ByVal padre As String) As String
        If limpiar = True Then
            btn.Text = ""
            btn.Tag = ""
            Return ""
        End If

        frmCanales.llama = id
        frmCanales.padre = padre
        frmCanales.ShowDialog()

        If frmCanales.llama = 0 Then Return ""

        If frmCanales.llama = -1 Then
            btn.Text = ""
            btn.Tag = ""
            Return ""
        End If

        If frmCanales.estado = 1 Then
            btn.Text = " (" & frmCanales.lblId.Text & " -On)"
            btn.ForeColor = Color.Green
        Else
            btn.Text = " (" & frmCanales.lblId.Text & " -Off)"
            btn.ForeColor = Color.Red
        End If

        btn.Text = frmCanales.lblNombre.Text & btn.Text
        ' lstCanal must have a selected item here; with SelectedIndex -1, the Items lookup throws.
        btn.Tag = frmCanales.lstCanal.Items(frmCanales.lstCanal.SelectedIndex).ItemData

        Return frmCanales.lblId.Text

    End Function

    ''' <summary>
    ''' Shows a stored channel id on btn in the same "name (id -On)" or "-Off" form canalEstado
    ''' uses: green when enabled, red when status is 0. Tag is set to id. With btn Nothing, the
    ''' label is returned instead of shown; with a button the result is Nothing. An empty id clears
    ''' the button.
    ''' </summary>
    Public Function canalLoad(ByVal btn As Button, ByVal id As String) As String
        If id = "" Then
            If Not btn Is Nothing Then
                btn.Text = ""
                btn.Tag = ""
            End If
            Return Nothing
        End If

        Dim info As New Taldavo.valbezaBConfig.ChannelInfo
        taldavo.GetInfoCH(id, info)

        If info.status = 0 Then 'esta deshabilitado.
            If btn Is Nothing Then
                Return info.name & " (" & id & " -Off)"
            End If
            btn.Text = info.name & " (" & id & " -Off)"
            btn.ForeColor = Color.Red
        Else
            If btn Is Nothing Then
                Return info.name & " (" & id & " -On)"
            End If
            btn.Text = info.name & " (" & id & " -On)"
            btn.ForeColor = Color.Green
        End If

        btn.Tag = id

        Return Nothing

    End Function

    ''' <summary>
    ''' Reads or writes the text of child var under /Ini/nSel in valores1.xml. An empty cambiar
    ''' reads; any other value writes and returns "OK". A missing file or empty nSel returns "" at
    ''' once. So an empty value and a failure look the same to callers, and "" cannot be written.
    ''' </summary>
    Public Function XMLvar(ByVal nSel As String, ByVal var As String, ByVal cambiar As String) As String
        Dim objectoXml As New Xml.XmlDocument
        Dim nodo As Xml.XmlNode

        If Not System.IO.File.Exists(PersonalFolder & "valores1.xml") Or nSel = "" Then Return ""

        'Carga y abre archivo de representación XML 
        objectoXml.Load(PersonalFolder & "valores1.xml")

        'Seleciones el nodo a editar
        nodo = objectoXml.SelectSingleNode("/Ini/" & nSel)

        'si no existe el nodo lo crea
        If nodo Is Nothing Then
            ' These helpers add the node to the file, not to objectoXml, so nodo stays Nothing on
            ' this call and the Try below goes to its Catch. A write then adds var with its value
            ' under the new node and returns ""; a read returns "".
            XMLvarAgregar_nodo(nSel)
            XMLvarAgregar(nSel, "name", "")
        End If

        If cambiar <> "" Then
            'cambia el valor del nodo
            Try
                nodo(var).InnerText = cambiar
                objectoXml.Save(PersonalFolder & "valores1.xml")
                Return "OK"
            Catch ex As Exception
                ' nodo(var) is Nothing when var is missing, so the write above throws and the
                ' value is added here as a new child in the file, where later calls find it. The
                ' message goes only to the log, because mostrar is False.
                XMLvarAgregar(nSel, var, cambiar)
                Msg("error", False, "XMLvar: no existe: '" & nSel & "/" & var & "'.", MsgBoxStyle.Critical)
                Return ""
            End Try
        Else
            'obtengo el valor desde una variable
            Try
                Return nodo(var).InnerText
            Catch ex As Exception
                Msg("error", False, "XMLvar: no existe: '" & nSel & "/" & var & "'.", MsgBoxStyle.Critical)
                Return ""
            End Try
        End If

    End Function

    ''' <summary>
    ''' Adds a child named subnodo holding valor under /Ini/nodo, placed after its first child. With
    ''' subnodo empty, it adds an empty element named nodo there instead. /Ini/nodo must already
    ''' exist. The result is saved to valores1.xml under PersonalFolder.
    ''' </summary>
    Public Function XMLvarAgregar(ByVal nodo As String, ByVal subnodo As String, ByVal valor As String)
        Dim objectoXml As New Xml.XmlDocument
        objectoXml.Load(PersonalFolder & "valores1.xml")

        Dim nodito As Xml.XmlNode
        nodito = objectoXml.DocumentElement
        Dim elemento As Xml.XmlElement

        If subnodo <> "" Then
            nodito = objectoXml.SelectSingleNode("/Ini/" & nodo)
            Dim nods As Xml.XmlNodeList
            nods = objectoXml.SelectNodes("/Ini/" & subnodo)
            elemento = objectoXml.CreateElement(subnodo)
            elemento.InnerText = valor
        Else
            nodito = objectoXml.SelectSingleNode("/Ini/" & nodo)
            elemento = objectoXml.CreateElement(nodo)
        End If

        nodito.InsertAfter(elemento, nodito.FirstChild)
        objectoXml.Save(PersonalFolder & "valores1.xml")
    End Function

    ''' <summary>
    ''' Adds an empty element named nodo right after the first child of /Ini and saves valores1.xml.
    ''' It does not check for an existing element, so a second call adds a duplicate and later
    ''' lookups find whichever comes first in document order. nodo must be a valid XML name or
    ''' CreateElement throws.
    ''' </summary>
    Public Function XMLvarAgregar_nodo(ByVal nodo As String)
        Dim objectoXml As New Xml.XmlDocument
        objectoXml.Load(PersonalFolder & "valores1.xml")

        Dim nodito As Xml.XmlNode
        nodito = objectoXml.DocumentElement
        nodito = objectoXml.SelectSingleNode("/Ini")
        Dim elemento As Xml.XmlElement

        elemento = objectoXml.CreateElement(nodo)
        nodito.InsertAfter(elemento, nodito.FirstChild)
        objectoXml.Save(PersonalFolder & "valores1.xml")

    End Function

    ''' <summary>
    ''' Stops users from adding or deleting rows, reordering columns and resizing rows, so rows
    ''' change only through code such as listasCargar. Always returns True.
    ''' </summary>
    Public Function loadGrillas(ByVal grid As DataGridView)
        grid.AllowUserToAddRows = False
        grid.AllowUserToDeleteRows = False
        grid.AllowUserToOrderColumns = False
        grid.AllowUserToResizeRows = False
        Return True
    End Function

    ''' <summary>
    ''' Toggles the check cell when a click lands on it. That is column 7, the check column
    ''' listasCargar builds for the alarm, event, counter and OBD2 grids, or column 6 when type is
    ''' 2. Header clicks (RowIndex -1) and clicks on other columns do nothing. Any value that is not
    ''' equal to True becomes True.
    ''' </summary>
    Public Function reset_sel(ByRef grilla As DataGridView, ByRef e As DataGridViewCellEventArgs, ByVal type As Integer)
        Dim cels As Byte = 7
        If type = 2 Then cels = 6
        If e.RowIndex <> -1 AndAlso e.ColumnIndex = cels Then
            If grilla.Rows(e.RowIndex).Cells(cels).Value = True Then
                grilla.Rows(e.RowIndex).Cells(cels).Value = False
            Else
                grilla.Rows(e.RowIndex).Cells(cels).Value = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Formats nro as hours, minutes and seconds, reading it as seconds, or as milliseconds with a
    ''' ".mmm" part added when tipo is 1. Hours are split off as a decimal and each remainder is
    ''' multiplied by 60; above 24 hours a day count is put in front. For example, 5400 with tipo 0
    ''' gives "01:30:00" and 97200 gives "1d 03:00:00". 86400 gives "24:00:00", because days start
    ''' only above 24 hours, and 1800000 with tipo 1 gives "00:30:00.000".
    ''' </summary>
    Public Function int_TO_time(ByVal nro As UInteger, ByVal tipo As Integer) As String
        int_TO_time = ""
        ' Zero returns the millisecond form "00:00:00.000" even when tipo is not 1.
        If nro = 0 Then
            int_TO_time = "00:00:00.000"
        Else
            Dim xhoras As Decimal = nro / 3600 '3.515
            ' For milliseconds the hour value is divided by 1000 again, so 3600000 gives 1 hour.
            If tipo = 1 Then xhoras = xhoras / 1000
            Dim digitos As Decimal = xhoras
            xhoras = xhoras - Int(xhoras) '0.515
            If digitos > 24 Then
                digitos = digitos / 24
                int_TO_time = Int(digitos) & "d " '00d
                digitos = digitos - Int(digitos) '.x
                digitos = digitos * 24
            End If
            If int_TO_time.Length = 0 Then int_TO_time = ""
            digitos = Int(digitos)
            If digitos < 10 Then
                int_TO_time = int_TO_time & "0" & digitos '00:
            Else
                int_TO_time = int_TO_time & digitos
            End If


            ' Each step keeps only the fractional part and multiplies it by 60 to get the next
            ' unit; an hours fraction of 0.5 gives 30 minutes.
            xhoras = xhoras * 60 '30.9
            If Int(xhoras) < 10 Then
                int_TO_time = int_TO_time & ":" & "0" & Int(xhoras)
            Else
                int_TO_time = int_TO_time & ":" & Int(xhoras) '00:30 ó 00:30
            End If


            xhoras = xhoras - Int(xhoras) '.9
            xhoras = xhoras * 60 '54
            If Int(xhoras) < 10 Then
                int_TO_time = int_TO_time & ":" & "0" & Int(xhoras)
            Else
                int_TO_time = int_TO_time & ":" & Int(xhoras) '00:30:54 ó 00:30:55
            End If

            If tipo = 1 Then
                xhoras = xhoras - Int(xhoras) ' .00
                xhoras = xhoras * 1000 '0
                ' The part below one millisecond, scaled by 1000, adds one to the count when it is
                ' above 5. If that brings the count to 1000, it wraps to 0 and is not carried into
                ' the seconds.
                If (xhoras - Int(xhoras)) * 1000 > 5 Then
                    xhoras = xhoras + 1 '1
                End If
                If Int(xhoras) >= 1000 Then
                    xhoras = Int(xhoras) - 1000
                End If
                ' Milliseconds are padded to three digits: 7 gives ".007" and 45 gives ".045".
                If Int(xhoras) < 10 Then
                    int_TO_time = int_TO_time & ".00" & Int(xhoras)
                ElseIf Int(xhoras) < 100 Then
                    int_TO_time = int_TO_time & ".0" & Int(xhoras)
                Else
                    int_TO_time = int_TO_time & "." & Int(xhoras)
                End If
            End If

            Return int_TO_time

        End If
    End Function

    ''' <summary>
    ''' Sets the device status of the channel in every selected row, taking the id from cell 0. The
    ''' icon in column c changes only where SetStatusCH returned True, so failed rows keep their old
    ''' icon. c must be the status column of the grid's layout: 4 for output grids, 6 for
    ''' dgvEntradas, 5 for the others. faltaGuardar is set even when every call fails.
    ''' </summary>
    Public Function estado_cambiar(ByVal grilla As DataGridView, ByVal c As Integer, ByVal estado As Boolean)

        For i = 0 To grilla.SelectedRows.Count - 1

            If taldavo.SetStatusCH(CStr(grilla.SelectedRows(i).Cells(0).Value), estado) Then
                If estado = True Then
                    grilla.SelectedRows(i).Cells(c).Value = My.Resources.botones_habilitado
                Else
                    grilla.SelectedRows(i).Cells(c).Value = My.Resources.botones_deshabilitado
                End If
            End If
        Next
        General.faltaGuardar = True

        Return True
    End Function


    ''' <summary>
    ''' Clears the status strip text of frmMDIGeneral and returns True; CambiarXML calls it after
    ''' each save.
    ''' </summary>
    Public Function cerrar_ventanas(ByVal tipo As Integer)
        frmMDIGeneral.tsslgral.Text = ""
        Return True
    End Function

    ''' <summary>
    ''' Message table: form picks a group and id picks a message in it. Any pair without an entry
    ''' returns "", and so does an unknown group. Id 75 in group 15 returns frmMDIGeneral.Titulo as
    ''' it is at call time, and group 20 returns its single message for any id.
    ''' </summary>
    Public Function texto(ByVal form As Integer, ByVal id As Integer, Optional ByVal tradu As Boolean = False) As String
        Select Case form
            Case 0 'general
                Select Case id
                    Case 1
                        Return "'. Gracias."
                    Case 2
                        Return "Conecte el Equipo. Gracias."
                    Case 3
                        Return "Esta por resetear los canales tildados.   ¿ Continuar ?"
                    Case 4
                        Return "Advertencia !!!"
                    Case 5
                        Return "No se encuantra el from.xml"
                    Case 6
                        Return "No se Encontro el archivo 'unidades.xml'."
                    Case 7
                        Return "Administrador"
                    Case 8
                        Return "Seleccionar"
                    Case 9
                        Return "Deseleccionar"
                    Case 10
                        Return "Ayuda"
                    Case 11
                        Return "Configuración "
                    Case 12
                        Return " ¿ Establecer los Cambios ? "
                    Case 13
                        Return "Acceso denegado."
                    Case 14
                        Return "Dispositivo ocupado."
                    Case 15
                        Return "Dispositivo Error."
                    Case Else

                End Select
            Case 1 'frmLogin
                Select Case id
                    Case 1
                        Return "El password y la confirmación son distintos. Intente nuevamente, Gracias."
                    Case 2
                        Return "No puede usar "
                    Case 3
                        Return "No se puede guardar los datos, Intente nuevamente. Gracias."
                    Case Else
                        Return ""
                End Select

            Case 2 'frmCanales
                Select Case id
                    Case 1 'eventos
                        Return "Canales para Configuración de Evento."
                    Case 2 'entradas
                        Return "Canales para Configuración de Entrada Uso Multiple."
                    Case 3 'out lw
                        Return "Canales para Configuración de Salida Lógica."
                    Case 4 'out pwm
                        Return "Canales para Configuración de Salida PWM."
                    Case 5 'calendario
                        Return "Canales para Configuración de Calendario."
                    Case 6 'alarma
                        Return "Canales para Configuración de Alarma."
                    Case 7 'can
                        Return "Canales para Configuración de CAN."
                    Case 8 'gps
                        Return "Canales GPS."
                    Case 9 'mimo canal
                        Return "Es el mismo canal. Selecione otro. Gracias."
                    Case 10
                        Return "Canales para Configuración de Shift Master."
                    Case 11
                        Return "Canales para Configuración de Shift."
                    Case 12
                        Return "Canales para Configuración de Shift - Inhibición."
                    Case 13
                        Return "Canales para Configuración de Valves - Inhibición."
                    Case Else

                        Return ""
                End Select

            Case 3 'frmCalendario
                Select Case id
                    Case 1
                        Return "¿Desea eliminar esta Fecha?"
                    Case 2
                        Return "Si cierra la pantalla Calendario, se perderan los datos." & vbNewLine & vbNewLine & "¿ Desea guardarlos ?"
                    Case 3
                        Return "No se puede agregar mas filas a la grilla. Gracias"
                    Case 4
                        Return "Debe selecionar un canal de control. Gracias"
                    Case 5
                        Return "Si deshabilita la pantalla Calendario, se perderan los datos." & vbNewLine & vbNewLine & "¿ Desea guardarlos ?"
                    Case 6
                        Return "Si actualiza, se perderan los datos." & vbNewLine & vbNewLine & "¿ Desea guardarlos ?"
                    Case Else
                        Return ""
                End Select
            Case 4 'frmNucleo
                Select Case id
                    Case 1 'Funcionalidad1
                        Return "El Canal de Entrada no puede ser el mismo que el de Referencia. Gracias."

                    Case 2 'Funcionalidad1
                        Return "El Canal de Referencia no puede ser el mismo que el de Entada. Gracias."

                    Case 3 'Funcionalidad1
                        Return ""

                    Case Else

                        Return ""
                End Select
            Case 5 'frmListas
                Select Case id
                    Case 1 'Al cambiar el tipo perdera la lista.
                        Return "Si cambia el tipo de Compuesto o Secuencial perdera las listas." & vbNewLine & vbNewLine & "¿ Desea continuar ?"
                    Case 2 'Al cambiar el combo action perdera la lista
                        Return "Si cambia de Accion perdera los datos de las listas." & vbNewLine & vbNewLine & "¿ Desea continuar ?"
                    Case 3
                        Return "No se pueden asignar mas canales. Gracias."
                    Case 4
                        Return "Error al guardar, intente nuevamente. Gracias."
                    Case 5
                        Return "No se pueden agregar mas listas Compuestas. Gracias."
                    Case 6
                        Return "No se pueden borrar todas las listas de Compuestos. Gracias."
                    Case 7
                        Return "No se pudo asignar "
                    Case 8
                        Return " canal, excede el limite. Gracias."
                    Case 9
                        Return "No se pudieron asignar "
                    Case 10
                        Return " canales, excede el limite. Gracias."
                    Case 11
                        Return "El Canal seleccionado solo admite Entradas y trata de Importar Salidas." & vbNewLine & vbNewLine & "Seleccione otro. Gracias."
                    Case 12
                        Return "Existen grupos sin Sub-Canales." & vbNewLine & vbNewLine & "Agrege uno o elimine el grupo. Gracias."
                    Case 13
                        Return "¿ Desea eliminar los canales selecionados ?"
                    Case 14 'export 
                        Return "Se exporto con exito. "
                    Case 15
                        Return "Se produjo un error al exportar. " & vbNewLine & vbNewLine & "Intente nuevamente. Gracias."
                    Case 16
                        Return "Se importo con exito. "
                    Case 17
                        Return "Se produjo un error al importar. " & vbNewLine & vbNewLine & "Intente nuevamente. Gracias."
                    Case Else
                        Return ""

                End Select
            Case 6 'frmVariables descontinuada
                Select Case id
                    Case 1
                        Return "Este Canal ya esta asignado, Seleccione otro. Gracias."
                    Case 2
                        Return "Esta por eliminar la Operación." & vbNewLine & vbNewLine & "¿ Desea continuar ?"
                    Case 3
                        Return "Debe Selecionar un Canal. Gracias."
                    Case 4
                        Return "Debe Selecionar un Operador. Gracias."
                    Case 5
                        Return "Debe Selecionar un segundo Canal o Ingresar un Valor. Gracias."
                    Case 6
                        Return "Debe selecionar una posición en la grilla. Gracias."
                    Case 7
                        Return "Tiempo disponible '1:49:13.5' Gracias."
                    Case Else
                        Return ""
                End Select

            Case 7
                Select Case id
                    Case 1
                        Return "El limite inferior no debe ser mayor al limite Superior. Gracias."
                    Case 2
                        Return "Este canal de Diagnostico esta vinculado al canal Alarma "

                End Select
            Case 8 ' frmSalidas
                Select Case id
                    Case 1
                        Return "Seleccione una Polaridad. Gracias."
                    Case 2
                        Return "Seleccione un Resistor. Gracias."
                    Case 3
                        Return "El limite superior no debe ser mayor a '"
                    Case 4
                        Return "El limite inferior no debe ser menor a '"
                    Case 5
                        Return "El limite inferior no debe ser mayor a '"
                    Case 6
                        Return "El limite inferior no debe ser mayor al limite Superior. Gracias."
                    Case 7
                        Return "La tabla de Diagnóstico debe tener como minimo 2 valores. Gracias."
                    Case 8
                        Return "La tabla de Diagnóstico debe tener como minimo 2 valores. Gracias."
                    Case Else
                        Return ""
                End Select
            Case 9 ' frmEventos
                Select Case id
                    Case 1
                        Return "Este Canal ya esta asignado, seleccione otro. Gracias."
                    Case 2
                        Return "Esta por eliminar la Comparación." & vbNewLine & vbNewLine & "¿ Desea continuar ?"
                    Case 3
                        Return "Debe Selecionar un Canal. Gracias."
                    Case 4
                        Return "Debe Selecionar un Operador. Gracias."
                    Case 5
                        Return "Debe Selecionar un segundo Canal o Ingresar un Valor. Gracias."
                    Case 6
                        Return "Posición invalida seleciones otra en la grilla. Gracias."
                    Case 7
                        Return "Tiempo disponible '1:49:13.5'. Gracias."
                    Case 8
                        Return "Debe selecionar un canal o ingresar un valor. Gracias."
                    Case 9
                        Return "Ha seleccionado un Operador pero no un primer canal. Quite Operador o selecciones un canal. Gracias."
                    Case Else
                        Return ""
                End Select
            Case 10
                Select Case id
                    Case 1
                        Return "El canal 'Activación' no puede ser igual al canal 'Ciclo Trabajo'." & vbNewLine & vbNewLine & "Selecione otro. Gracias."
                    Case 2
                        Return "El canal 'Ciclo Trabajo' no puede ser igual al canal 'Activación'." & vbNewLine & vbNewLine & "Selecione otro. Gracias."
                    Case Else
                        Return ""
                End Select
            Case 11 'frmControl
                Select Case id
                    Case 1
                        Return "Si cierra la pantalla Control, se perderan los datos." & vbNewLine & vbNewLine & " ¿ Desea guardarlos ?"
                    Case 2
                        Return "Si deshabilita la pantalla Control, se perderan los datos." & vbNewLine & vbNewLine & " ¿ Desea guardarlos ?"
                    Case Else
                        Return ""
                End Select
            Case 12 'snifer
                Select Case id
                    Case 1
                        Return "¿Enviar nuevo firmware a dispositivo?"
                    Case Else
                        Return ""
                End Select
            Case 13 'gps
                Select Case id
                    Case 1
                        Return "Al cerrar la pantalla GPS, se perderan los datos." & vbNewLine & vbNewLine & " ¿Desea guardarlos?"
                    Case 2
                        Return "Si deshabilita la pantalla GPS, se perderan los datos." & vbNewLine & vbNewLine & " ¿Desea guardarlos?"
                    Case 3
                        Return "Debe cargar todos los canales de referencia y el de velocidad. Gracias."
                    Case 4
                        Return "Error al guardar canales de referencia y velocidad."
                    Case Else
                        Return ""
                End Select
            Case 14 'unidades
                Select Case id
                    Case 1
                        Return "No se encontro el archivo 'unidades'."
                    Case 2
                        Return "Tarea Actual: Creando Lista de Unidades."
                    Case 3
                        Return "Tarea Actual: Modificando Lista de Unidades del Sistema."
                    Case 4
                        Return "Tarea Actual: Importando el Archivo: "
                    Case 5
                        Return "Tarea Actual: "
                    Case Else
                        Return ""
                End Select

            Case 15 'frmMDIGeneral
                Select Case id
                    Case 1
                        Return "   No conectado   |"
                    Case 2
                        Return "   Usuario:   |"
                    Case 3
                        Return "   Modo   |"
                    Case 4
                        Return "     Modelo:     |   Serie:   |   Placa:    |"
                    Case 5
                        Return "   Memoria: 0 Mb.   |"
                    Case 6
                        Return "   Conectado   |"
                    Case 7
                        Return "   Usuario: "
                    Case 8
                        Return "|     Modelo: "
                    Case 9
                        Return "   |   Serie: "
                    Case 10
                        Return "   Placa: "
                    Case 11
                        Return "   Memoria: "
                    Case 12
                        Return "   Inicializando   |"
                    Case 13
                        Return "   Actualización   |"
                    Case 14
                        Return "   Normal   |"
                    Case 15
                        Return "Actualizando Todo"
                    Case 16
                        Return "Disponible: "
                    Case 17
                        Return "Password incorrecto."
                    Case 18
                        Return "Actualizando..."
                    Case 19
                        Return "Equipo Actualizado. Se Reiniciara. Espere por favor."
                    Case 20
                        Return " Actualización Fallida."
                    Case 21
                        Return "Descarga Completa."
                    Case 22
                        Return "Descarga Fallida."
                    Case 23
                        Return "Eliminación Completa."
                    Case 24
                        Return "Eliminación Fallida."
                    Case 25
                        Return "Lista de Usuario Completa."
                    Case 26
                        Return "Usuarios no disponibles."
                    Case 27
                        Return "Acceso denegado."
                    Case 28
                        Return "Actualizando "
                    Case 29
                        Return "¿Establecer nueva configuración?"
                    Case 30
                        Return "Precaucion !!! Configuración Dispositivo"
                    Case 31
                        Return "Ventana Propiedades: Abierta."
                    Case 32
                        Return "Hay datos sin guardar." & vbNewLine & vbNewLine & "¿ Desea guardar y Salir ?"
                    Case 33
                        Return "¿Desea Salir?."
                    Case 34
                        Return "Ventana Entradas y Salidas: Abierta."
                    Case 35
                        Return "Ventana Alarmas: Abierta."
                    Case 36
                        Return "Archivo de configuración abierto."
                    Case 37
                        Return "Error al cargar la configuración desde Archivo."
                    Case 38
                        Return "Datos Guardados."
                    Case 39
                        Return "Error al guardar la configuración en Archivo."
                    Case 40
                        Return "Hay datos sin guardar." & vbNewLine & vbNewLine & "¿ Desea guardar y abrir un archivo Nuevo ?"
                    Case 41
                        Return "Los datos fueron guardados." & vbNewLine & vbNewLine & " Nueva Configuración disponible."
                    Case 42
                        Return "Nueva Configuración."
                    Case 43
                        Return "Nueva Configuración establesida."
                    Case 44
                        Return "Ventana Canales Adquisición: Abierta."
                    Case 45
                        Return "Ventana Monitor: Abierta."
                    Case 46
                        Return "Ventana CAN: Abierta."
                    Case 47
                        Return "Ventana Funcionalidades: Abierta."
                    Case 48
                        Return "Ventana Calendario: Abierta."
                    Case 49
                        Return "Ventana Contadores: Abierta."
                    Case 50
                        Return "Ventana Scoring: Abierta."
                    Case 51
                        Return "Ventana Eventos: Abierta."
                    Case 52
                        Return "Ventana Dashboard: Abierta."
                    Case 53
                        Return "Los datos fueron guardados en un archivo nuevo."
                    Case 54
                        Return "Error al guardar la configuración en el Archivo."
                    Case 55
                        Return "Enviando datos al equipo."
                    Case 56
                        Return "Datos enviados."
                    Case 57
                        Return "Hay datos sin guardar." & vbNewLine & vbNewLine & "SI :  ¿ Guardar datos y Obtener ?" & vbNewLine & vbNewLine & "NO: ¿ No guardar y solo Obtener ?"
                    Case 58
                        Return "Obteniendo datos del equipo."
                    Case 59
                        Return "Datos obtenidos."
                    Case 60
                        Return "Ventana Eventos (Avanzado): Abierta."
                    Case 61
                        Return "Ventana Control: Abierta."
                    Case 62
                        Return "Ventana GPS: Abierta."
                    Case 63
                        Return "Ventana Funcionalidades: Abierta."
                    Case 64
                        Return "Ventana Archivos (Adquisición): Abierta."
                    Case 65
                        Return "Ventana Propiedades: Abierta."
                    Case 66
                        Return "Ventana Unidades: Abierta."

                    Case 67
                        Return "Fin Reset canales de "
                    Case 68
                        Return "Alarmas "
                    Case 69
                        Return "Contadores "
                    Case 70
                        Return "Eventos (Conf.) "
                    Case 71
                        Return "Eventos (Avan.) "
                    Case 72
                        Return "Scoring "
                    Case 73
                        Return "Canales de "
                    Case 74
                        Return " reseteados "
                    Case 75
                        Return frmMDIGeneral.Titulo
                    Case 76
                        Return "Ventana Paddle Shift: Abierta."
                    Case 77
                        Return "Ventana Gear: Abierta."
                    Case 78
                        Return "Ventana  UP Shift: Abierta."
                    Case 79
                        Return "Ventana  DOWN Shift: DOWN Abierta."
                    Case 80
                        Return "Ventana NEUTRAL Shift: Abierta."
                    Case 81
                        Return "Ventana REVERSE: Abierta."
                    Case 82
                        Return "Ventana Monitor Shift: Abierta."
                    Case 83
                        Return "Ventana OBD2: Abierta."
                    Case 84
                        Return "Error al Resetear los canales: "
                    Case 85
                        Return "Monitor TaldavoNG (r1)."
                    Case 86
                        Return "Monitor Taldavo Shift."
                    Case 87
                        Return "El archivo no esta disponbible."
                    Case 88
                        Return "Ventana Dashboard Función: Abierta."
                    Case Else
                        Return ""

                End Select

            Case 16 'frmOBD2
                Select Case id
                    Case 1
                        Return "El Pid no puede ser mayor que '65535'. Gracias."
                    Case 2
                        Return "El Time out no puede ser mayor que '65535'. Gracias."
                    Case Else
                        Return ""
                End Select
            Case 17 'frmMDIGeneral
                Select Case id
                    Case 1
                        Return "Codigo de Activación no valido."
                    Case 2
                        Return ""
                    Case Else
                        Return ""
                End Select
            Case 18 'frmScoring
                Select Case id
                    Case 1
                        Return "Si deshabilita la pantalla Scoring, se perderan los datos." & vbNewLine & vbNewLine & "¿ Desea guardarlos ?"
                    Case 2 'reset sel
                        Return "¿ Resetear los canales tildados ?"
                    Case Else
                        Return ""
                End Select
            Case 19 'eventos/canales (solo cambio el color por eso no va en el config.txt
                Select Case id
                    Case 1
                        Return "Los canales en rojo tienen nombre duplicado, modifiquelos. Gracias."
                End Select
            Case 20 'frmMDIGeneral
                Return "No se encuentra archivo de ayuda"

            Case 21 'lista 
                Select Case id
                    Case 1
                        Return "Seleccion Actual:  Entradas."
                    Case 2
                        Return "Seleccion Actual:  Entradas Pulso 1."
                    Case 3
                        Return "Seleccion Actual:  Salidas Lógicas."
                    Case 4
                        Return "Seleccion Actual:  Salidas PWM."
                End Select
            Case Else
                Return ""
        End Select

        Return ""
    End Function

    ''' <summary>
    ''' With tiempo above 0, busy-waits while frmMDIGeneral.preguntar is True for at most 10000
    ''' passes, whatever tiempo's value. On reaching that cap it clears the flag and returns False;
    ''' otherwise it returns True. Nothing in the loop processes window messages, so only another
    ''' thread can clear the flag sooner. Zero or below goes to Thread.Sleep, where 0 only yields
    ''' the time slice and -1 waits with no end.
    ''' </summary>
    Public Function Pausa(ByVal tiempo As Integer) As Boolean
        If tiempo > 0 Then
            Dim count As Integer = 0
            Do While frmMDIGeneral.preguntar = True
                count += 1
                If count > 10000 Then
                    frmMDIGeneral.preguntar = False
                    Return False

                End If
            Loop
            frmMDIGeneral.preguntar = False
        Else
            System.Threading.Thread.Sleep(tiempo) 'espera
        End If
        Return True
    End Function

    'funciones para mdi
    Public Function frms_load(ByRef frm As Object)
        'btn aceptar
        Try
            ' Sets the form's anchor and favorite state from the Tag bits ReadXML packed: bit 1
            ' means anchored and bit 2 favorite, so Tag 3 sets both and Tag 0 sets neither.
            ' btnAceptar starts disabled; the Try lets forms without it load, but Anclar, Favori,
            ' btnAnclar and btnFavori must exist or the late-bound calls throw.
            frm.btnAceptar.Enabled = False
        Catch ex As Exception

        End Try
        'chequeos de botones varios
        If CLng(Val(frm.Tag)) And 1 Then 'ancla
            ' These image and tooltip pairs match what CIAnclar and CIFavorito set for the same
            ' state, so the buttons look the same whether set at load or by a click.
            frm.Anclar = True
            frm.btnAnclar.Image = My.Resources.Resources.anclar
            frm.btnAnclar.ToolTipText = _anclardo
        Else
            frm.Anclar = False
            frm.btnAnclar.Image = My.Resources.Resources.anclar_no
            frm.btnAnclar.ToolTipText = _desanclardo
        End If

        If CLng(Val(frm.Tag)) And 2 Then 'favorito
            frm.Favori = True
            frm.btnFavori.Image = My.Resources.Resources.favorito
            frm.btnFavori.ToolTipText = _quitarfavori
        Else
            frm.Favori = False
            frm.btnFavori.Image = My.Resources.Resources.favorito_no
            frm.btnFavori.ToolTipText = _agregarfavori
        End If
    End Function

    ''' <summary>
    ''' Switches an open editing form to the channel picked in grilla. Pending changes are settled
    ''' first: Cancel ends the call with Nothing and changes nothing, Yes saves through
    ''' Guardar(True), and No discards them. Then the old row ide_ant is reset to black on white in
    ''' cells 0 to 2, and the current row and cell turn green. lblId then shows ide, the change flag
    ''' is cleared, and frm_Load reloads the form before it is brought to the front or opened
    ''' through ReadXML.
    ''' </summary>
    Public Function frm_open(ByVal frm As Object, ByVal ide As String, ByVal ide_ant As Integer, ByVal grilla As Object, ByVal tipo As String, ByVal frm_lst As Object)
        If frm.frm_Cambio = True Then ' ¿Cargar Cambios?
            Select Case MessageBox.Show(texto(0, 11) & frms_name(frm.name) & texto(0, 12) _
            , texto(0, 7), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                Case DialogResult.Cancel
                    Exit Function
                Case DialogResult.Yes
                    ' A failed save returns False before any recoloring, so the form stays on its
                    ' current channel with its edits.
                    If frm.Guardar(True) = False Then
                        Return False 'Evito que si queda un error siga abriendo la ventana
                    End If
                Case DialogResult.No
                    ' => no guardar
                    frms_btnGuardar(frm, False)
            End Select
        End If

        ' ide_ant must be a valid row index and grilla must have a current row, or these lines
        ' throw.
        grilla.Item(0, ide_ant).Style.ForeColor = Color.Black 'apago anterior
        grilla.Item(0, grilla.CurrentRow.Index).Style.ForeColor = Color.White 'prendo actual
        grilla.Item(0, ide_ant).Style.BackColor = Color.White 'apago anterior
        grilla.Item(0, grilla.CurrentRow.Index).Style.BackColor = Color.Green 'prendo actual
        grilla.Item(1, ide_ant).Style.BackColor = Color.White 'apago anterior
        grilla.Item(2, ide_ant).Style.BackColor = Color.White 'apago anterior
        grilla.CurrentCell.Style.BackColor = Color.Green
        frm.lblId.BackColor = Color.Green 'prendo actual
        frm.lblId.ForeColor = Color.White
        frm.lblId.Text = ide 'prendo actual
        frm.frm_Cambio = False
        frm.frm_Load(Nothing, Nothing)
        If frm.Visible = True Then
            frm.BringToFront()
            If frm.WindowState = FormWindowState.Minimized Then
                frm.WindowState = FormWindowState.Normal
            End If
        Else
            ' A hidden form goes through ReadXML with llamar True, so it is shown with its stored
            ' geometry unless config_form_negados blocks it.
            ReadXML("", frm, True)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns True when the form may close. With changes and frms_resut 1 or less, the user
    ''' chooses: Yes returns the result of Guardar, Cancel returns False, No discards the changes.
    ''' With frms_resut 2 the form is saved without asking and the result of Guardar is returned. For
    ''' higher values the function ends without Return and yields False.
    ''' </summary>
    Public Function frm_cerrar(ByVal cambio As Boolean, ByVal frm As Object) As Boolean
        If cambio = True Then
            If frms_resut <= 1 Then 'si esta viendo mas de una pantalla no pregunto
                frm.BringToFront()
                If frm.WindowState = FormWindowState.Minimized Then
                    frm.WindowState = FormWindowState.Normal
                End If
                ' The prompt joins texto(0, 11), the label from frms_name and texto(0, 12) under
                ' the title texto(0, 7); frm_open asks the same question.
                Select Case MessageBox.Show(texto(0, 11) & frms_name(frm.name) & texto(0, 12) _
                , texto(0, 7), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                    Case DialogResult.Yes
                        Return frm.Guardar(False)
                    Case DialogResult.Cancel
                        Return False
                    Case DialogResult.No
                        frms_btnGuardar(frm, False)
                        Return True
                End Select
            ElseIf frms_resut = 2 Then 'si solo una pantalla aunque abierta sin guardar, guardo
                Return frm.Guardar(False)
            End If
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Maps a form name to the label used inside the save prompts, followed by two line breaks so
    ''' the question from texto(0, 12) starts below it. Unknown names are returned as they are, with
    ''' no line breaks.
    ''' </summary>
    Public Function frms_name(ByVal name As String) As String

        Select Case name
            Case "frmUnidadConfig"
                Return "Unidades" & vbNewLine & vbNewLine
            Case "frmConfigContadores"
                Return "Contadores" & vbNewLine & vbNewLine
            Case "frmConfigShifts"
                Return "Shifts" & vbNewLine & vbNewLine
            Case "frmConfigValves"
                Return "Valves" & vbNewLine & vbNewLine
            Case "frmConfigDiagnostico"
                Return "Diagnostico" & vbNewLine & vbNewLine
            Case "frmConfigEventosAva"
                Return "Eventos (Avanzado)" & vbNewLine & vbNewLine
            Case "frmConfigEventos"
                Return "Eventos" & vbNewLine & vbNewLine
            Case "frmConfigAlarmas"
                Return "Alarmas" & vbNewLine & vbNewLine
            Case "frmConfigSalidasPWM"
                Return "Salidas PWM" & vbNewLine & vbNewLine
            Case "frmConfigSalidas"
                Return "Salidas" & vbNewLine & vbNewLine
            Case "frmConfigEntradas"
                Return "Entradas" & vbNewLine & vbNewLine
            Case "frmConfigEntradasPulso"
                Return "Entradas Pulso" & vbNewLine & vbNewLine
            Case "frmControl"
                Return "Control" & vbNewLine & vbNewLine
            Case "frmScoring"
                Return "Scoring" & vbNewLine & vbNewLine
            Case "frmGps"
                Return "GPS" & vbNewLine & vbNewLine
            Case "frmCalendario"
                Return "Calendario" & vbNewLine & vbNewLine
            Case "frmConfigOBD2"
                Return "OBD2" & vbNewLine & vbNewLine
            Case "frmConfigCAN"
                Return "CAN" & vbNewLine & vbNewLine
            Case Else
                Return name
        End Select
    End Function

    ''' <summary>
    ''' Sets the form's change flag and keeps btnAceptar in step with it. frms_cant_open moves only
    ''' when the button really changes state. So two calls with True count once, and a call with
    ''' False on an already disabled button counts nothing. The count is then shown in
    ''' frmMDIGeneral.TextBox1.
    ''' </summary>
    Public Function frms_btnGuardar(ByVal frm As Object, Optional ByVal cambio As Boolean = True)
        frm.frm_Cambio = cambio
        ' VB's And does not short-circuit, so btnAceptar is read on every call and must exist on
        ' frm.
        If cambio = True And frm.btnAceptar.Enabled = False Then
            frm.btnAceptar.Enabled = True
            frms_cant_open = frms_cant_open + 1
        End If

        If cambio = False And frm.btnAceptar.Enabled = True Then
            frm.btnAceptar.Enabled = False
            frms_cant_open = frms_cant_open - 1
        End If
        frmMDIGeneral.TextBox1.Text = frms_cant_open
    End Function

    ''' <summary>
    ''' Marks row ide_ant as the current channel: the selection is cleared, cells 0 and 2 turn
    ''' green, and the row is selected. Colors on other rows are not reset here; frm_open does that
    ''' when the channel changes. With no rows, indexing ide_ant throws.
    ''' </summary>
    Public Function frms_grilla_sel(ByVal ide_ant As Integer, ByRef grilla As Object)
        If grilla.rows.count > 0 Then
            grilla.ClearSelection()
        End If
        grilla.Item(0, ide_ant).Style.BackColor = Color.Green 'prendo actual
        grilla.Item(2, ide_ant).Style.BackColor = Color.Green
        grilla.Rows(ide_ant).Selected = True
    End Function


End Module
