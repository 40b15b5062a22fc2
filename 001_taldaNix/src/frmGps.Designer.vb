<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGps
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGps))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbActualizar = New System.Windows.Forms.ToolStripButton
        Me.btnAnclar = New System.Windows.Forms.ToolStripButton
        Me.btnFavori = New System.Windows.Forms.ToolStripButton
        Me.btnHabilitar = New System.Windows.Forms.ToolStripButton
        Me.btnAceptar = New System.Windows.Forms.ToolStripButton
        Me.btnObtener = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btnPunto = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.btnZoom = New System.Windows.Forms.ToolStripButton
        Me.cboZoomPor = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.btnZoomIni = New System.Windows.Forms.ToolStripButton
        Me.gbx1 = New System.Windows.Forms.GroupBox
        Me.btnCanalRef2 = New System.Windows.Forms.Button
        Me.btnObtener1 = New System.Windows.Forms.Button
        Me.btnCanalVel = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnCanalRef1 = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnEstado1 = New System.Windows.Forms.Button
        Me.txtCom2 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtCom1 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtCom0 = New System.Windows.Forms.TextBox
        Me.btnUnidad1 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtNombre1 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtNombre0 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnEstado0 = New System.Windows.Forms.Button
        Me.gbx0 = New System.Windows.Forms.GroupBox
        Me.CboVelocidad = New System.Windows.Forms.ComboBox
        Me.zgcGraph = New ZedGraph.ZedGraphControl
        Me.ofdAbrir = New System.Windows.Forms.OpenFileDialog
        Me.txtOrient = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.ToolStrip1.SuspendLayout()
        Me.gbx1.SuspendLayout()
        Me.gbx0.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.tsbActualizar, Me.btnAnclar, Me.btnFavori, Me.btnHabilitar, Me.btnAceptar, Me.btnObtener, Me.ToolStripSeparator3, Me.btnPunto, Me.ToolStripSeparator4, Me.btnZoom, Me.cboZoomPor, Me.ToolStripSeparator5, Me.btnZoomIni})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(942, 25)
        Me.ToolStrip1.TabIndex = 251
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbActualizar
        '
        Me.tsbActualizar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbActualizar.Image = Global.taldaNix.My.Resources.Resources.actualizar
        Me.tsbActualizar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbActualizar.Name = "tsbActualizar"
        Me.tsbActualizar.Size = New System.Drawing.Size(23, 22)
        Me.tsbActualizar.ToolTipText = "Actualizar"
        '
        'btnAnclar
        '
        Me.btnAnclar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAnclar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAnclar.Image = Global.taldaNix.My.Resources.Resources.anclar_no
        Me.btnAnclar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAnclar.Name = "btnAnclar"
        Me.btnAnclar.Size = New System.Drawing.Size(23, 22)
        Me.btnAnclar.ToolTipText = "Anclar"
        '
        'btnFavori
        '
        Me.btnFavori.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnFavori.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFavori.Image = Global.taldaNix.My.Resources.Resources.favorito
        Me.btnFavori.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFavori.Name = "btnFavori"
        Me.btnFavori.Size = New System.Drawing.Size(23, 22)
        Me.btnFavori.ToolTipText = "Favorito"
        '
        'btnHabilitar
        '
        Me.btnHabilitar.AutoSize = False
        Me.btnHabilitar.Image = Global.taldaNix.My.Resources.Resources.open
        Me.btnHabilitar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHabilitar.Name = "btnHabilitar"
        Me.btnHabilitar.Size = New System.Drawing.Size(100, 22)
        Me.btnHabilitar.Text = "&Editar"
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = False
        Me.btnAceptar.Enabled = False
        Me.btnAceptar.Image = Global.taldaNix.My.Resources.Resources.guardar
        Me.btnAceptar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(100, 22)
        Me.btnAceptar.Text = "&Guardar"
        '
        'btnObtener
        '
        Me.btnObtener.AutoSize = False
        Me.btnObtener.Image = Global.taldaNix.My.Resources.Resources.download
        Me.btnObtener.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnObtener.Name = "btnObtener"
        Me.btnObtener.Size = New System.Drawing.Size(120, 22)
        Me.btnObtener.Tag = "3"
        Me.btnObtener.Text = "&Importar Circuito"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'btnPunto
        '
        Me.btnPunto.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.btnPunto.Image = Global.taldaNix.My.Resources.Resources.punto_on
        Me.btnPunto.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPunto.Name = "btnPunto"
        Me.btnPunto.Size = New System.Drawing.Size(59, 22)
        Me.btnPunto.Text = "Punto"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'btnZoom
        '
        Me.btnZoom.Image = CType(resources.GetObject("btnZoom.Image"), System.Drawing.Image)
        Me.btnZoom.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnZoom.Name = "btnZoom"
        Me.btnZoom.Size = New System.Drawing.Size(59, 22)
        Me.btnZoom.Text = "Zoom"
        '
        'cboZoomPor
        '
        Me.cboZoomPor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZoomPor.Items.AddRange(New Object() {"10", "20", "30", "40", "50", "60", "70", "80", "90", "100"})
        Me.cboZoomPor.Name = "cboZoomPor"
        Me.cboZoomPor.Size = New System.Drawing.Size(75, 25)
        Me.cboZoomPor.Visible = False
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'btnZoomIni
        '
        Me.btnZoomIni.Image = Global.taldaNix.My.Resources.Resources.fingerprint
        Me.btnZoomIni.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnZoomIni.Name = "btnZoomIni"
        Me.btnZoomIni.Size = New System.Drawing.Size(115, 22)
        Me.btnZoomIni.Text = "Zoom Completo"
        Me.btnZoomIni.ToolTipText = "Circuito Completo" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'gbx1
        '
        Me.gbx1.Controls.Add(Me.txtOrient)
        Me.gbx1.Controls.Add(Me.Label10)
        Me.gbx1.Controls.Add(Me.btnCanalRef2)
        Me.gbx1.Controls.Add(Me.btnObtener1)
        Me.gbx1.Controls.Add(Me.btnCanalVel)
        Me.gbx1.Controls.Add(Me.Label7)
        Me.gbx1.Controls.Add(Me.btnCanalRef1)
        Me.gbx1.Controls.Add(Me.Label6)
        Me.gbx1.Controls.Add(Me.btnEstado1)
        Me.gbx1.Controls.Add(Me.txtCom2)
        Me.gbx1.Controls.Add(Me.Label9)
        Me.gbx1.Controls.Add(Me.txtCom1)
        Me.gbx1.Controls.Add(Me.Label4)
        Me.gbx1.Controls.Add(Me.txtCom0)
        Me.gbx1.Controls.Add(Me.btnUnidad1)
        Me.gbx1.Controls.Add(Me.Label1)
        Me.gbx1.Controls.Add(Me.txtNombre1)
        Me.gbx1.Controls.Add(Me.Label5)
        Me.gbx1.Controls.Add(Me.Label8)
        Me.gbx1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbx1.Location = New System.Drawing.Point(5, 171)
        Me.gbx1.Name = "gbx1"
        Me.gbx1.Size = New System.Drawing.Size(415, 352)
        Me.gbx1.TabIndex = 264
        Me.gbx1.TabStop = False
        Me.gbx1.Text = "Tiempo de Vuelta en Curso"
        '
        'btnCanalRef2
        '
        Me.btnCanalRef2.Image = Global.taldaNix.My.Resources.Resources.config
        Me.btnCanalRef2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanalRef2.Location = New System.Drawing.Point(236, 201)
        Me.btnCanalRef2.Name = "btnCanalRef2"
        Me.btnCanalRef2.Size = New System.Drawing.Size(173, 30)
        Me.btnCanalRef2.TabIndex = 277
        Me.btnCanalRef2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnObtener1
        '
        Me.btnObtener1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnObtener1.Image = Global.taldaNix.My.Resources.Resources.obtener
        Me.btnObtener1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnObtener1.Location = New System.Drawing.Point(119, 129)
        Me.btnObtener1.Name = "btnObtener1"
        Me.btnObtener1.Size = New System.Drawing.Size(111, 30)
        Me.btnObtener1.TabIndex = 276
        Me.btnObtener1.Tag = "0"
        Me.btnObtener1.Text = "Obtener"
        '
        'btnCanalVel
        '
        Me.btnCanalVel.Image = Global.taldaNix.My.Resources.Resources.config
        Me.btnCanalVel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanalVel.Location = New System.Drawing.Point(118, 284)
        Me.btnCanalVel.Name = "btnCanalVel"
        Me.btnCanalVel.Size = New System.Drawing.Size(173, 30)
        Me.btnCanalVel.TabIndex = 274
        Me.btnCanalVel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(20, 293)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(99, 13)
        Me.Label7.TabIndex = 275
        Me.Label7.Text = "Canal Velocidad"
        '
        'btnCanalRef1
        '
        Me.btnCanalRef1.Image = Global.taldaNix.My.Resources.Resources.config
        Me.btnCanalRef1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanalRef1.Location = New System.Drawing.Point(236, 165)
        Me.btnCanalRef1.Name = "btnCanalRef1"
        Me.btnCanalRef1.Size = New System.Drawing.Size(173, 30)
        Me.btnCanalRef1.TabIndex = 272
        Me.btnCanalRef1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(257, 149)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(138, 13)
        Me.Label6.TabIndex = 273
        Me.Label6.Text = "Canales De Referencia"
        '
        'btnEstado1
        '
        Me.btnEstado1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnEstado1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEstado1.Location = New System.Drawing.Point(119, 93)
        Me.btnEstado1.Name = "btnEstado1"
        Me.btnEstado1.Size = New System.Drawing.Size(173, 30)
        Me.btnEstado1.TabIndex = 271
        Me.btnEstado1.Tag = "0"
        '
        'txtCom2
        '
        Me.txtCom2.Location = New System.Drawing.Point(119, 244)
        Me.txtCom2.MaxLength = 17
        Me.txtCom2.Name = "txtCom2"
        Me.txtCom2.Size = New System.Drawing.Size(111, 20)
        Me.txtCom2.TabIndex = 268
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(20, 248)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(61, 13)
        Me.Label9.TabIndex = 265
        Me.Label9.Text = "Radio (m)"
        '
        'txtCom1
        '
        Me.txtCom1.Location = New System.Drawing.Point(119, 207)
        Me.txtCom1.MaxLength = 17
        Me.txtCom1.Name = "txtCom1"
        Me.txtCom1.Size = New System.Drawing.Size(111, 20)
        Me.txtCom1.TabIndex = 264
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(20, 211)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 13)
        Me.Label4.TabIndex = 261
        Me.Label4.Text = "Longitud (º)"
        '
        'txtCom0
        '
        Me.txtCom0.Location = New System.Drawing.Point(119, 171)
        Me.txtCom0.MaxLength = 17
        Me.txtCom0.Name = "txtCom0"
        Me.txtCom0.Size = New System.Drawing.Size(111, 20)
        Me.txtCom0.TabIndex = 260
        '
        'btnUnidad1
        '
        Me.btnUnidad1.Image = Global.taldaNix.My.Resources.Resources.gear
        Me.btnUnidad1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUnidad1.Location = New System.Drawing.Point(119, 57)
        Me.btnUnidad1.Name = "btnUnidad1"
        Me.btnUnidad1.Size = New System.Drawing.Size(173, 30)
        Me.btnUnidad1.TabIndex = 256
        Me.btnUnidad1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 252
        Me.Label1.Text = "Nombre:"
        '
        'txtNombre1
        '
        Me.txtNombre1.Location = New System.Drawing.Point(119, 31)
        Me.txtNombre1.Name = "txtNombre1"
        Me.txtNombre1.Size = New System.Drawing.Size(111, 20)
        Me.txtNombre1.TabIndex = 253
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(20, 66)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 13)
        Me.Label5.TabIndex = 255
        Me.Label5.Text = "Unidad:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(20, 175)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(63, 13)
        Me.Label8.TabIndex = 257
        Me.Label8.Text = "Latitud (º)"
        '
        'txtNombre0
        '
        Me.txtNombre0.Location = New System.Drawing.Point(118, 30)
        Me.txtNombre0.Name = "txtNombre0"
        Me.txtNombre0.Size = New System.Drawing.Size(111, 20)
        Me.txtNombre0.TabIndex = 253
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(20, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 13)
        Me.Label3.TabIndex = 259
        Me.Label3.Text = "Velocidad (bps)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(20, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 252
        Me.Label2.Text = "Nombre:"
        '
        'btnEstado0
        '
        Me.btnEstado0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnEstado0.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEstado0.Location = New System.Drawing.Point(118, 83)
        Me.btnEstado0.Name = "btnEstado0"
        Me.btnEstado0.Size = New System.Drawing.Size(173, 30)
        Me.btnEstado0.TabIndex = 270
        Me.btnEstado0.Tag = "0"
        '
        'gbx0
        '
        Me.gbx0.Controls.Add(Me.CboVelocidad)
        Me.gbx0.Controls.Add(Me.btnEstado0)
        Me.gbx0.Controls.Add(Me.Label2)
        Me.gbx0.Controls.Add(Me.Label3)
        Me.gbx0.Controls.Add(Me.txtNombre0)
        Me.gbx0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbx0.Location = New System.Drawing.Point(6, 28)
        Me.gbx0.Name = "gbx0"
        Me.gbx0.Size = New System.Drawing.Size(415, 137)
        Me.gbx0.TabIndex = 263
        Me.gbx0.TabStop = False
        Me.gbx0.Text = "GPS"
        '
        'CboVelocidad
        '
        Me.CboVelocidad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboVelocidad.FormattingEnabled = True
        Me.CboVelocidad.Location = New System.Drawing.Point(118, 56)
        Me.CboVelocidad.Name = "CboVelocidad"
        Me.CboVelocidad.Size = New System.Drawing.Size(111, 21)
        Me.CboVelocidad.TabIndex = 271
        '
        'zgcGraph
        '
        Me.zgcGraph.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.zgcGraph.AutoScroll = True
        Me.zgcGraph.AutoSize = True
        Me.zgcGraph.EditModifierKeys = System.Windows.Forms.Keys.None
        Me.zgcGraph.IsAutoScrollRange = True
        Me.zgcGraph.IsPrintFillPage = False
        Me.zgcGraph.IsScrollY2 = True
        Me.zgcGraph.IsShowContextMenu = False
        Me.zgcGraph.IsShowCopyMessage = False
        Me.zgcGraph.IsShowHScrollBar = True
        Me.zgcGraph.IsShowPointValues = True
        Me.zgcGraph.IsShowVScrollBar = True
        Me.zgcGraph.IsZoomOnMouseCenter = True
        Me.zgcGraph.Location = New System.Drawing.Point(427, 34)
        Me.zgcGraph.Name = "zgcGraph"
        Me.zgcGraph.PanButtons = System.Windows.Forms.MouseButtons.None
        Me.zgcGraph.PanButtons2 = System.Windows.Forms.MouseButtons.None
        Me.zgcGraph.ScrollGrace = 0
        Me.zgcGraph.ScrollMaxX = 0
        Me.zgcGraph.ScrollMaxY = 0
        Me.zgcGraph.ScrollMaxY2 = 0
        Me.zgcGraph.ScrollMinX = 0
        Me.zgcGraph.ScrollMinY = 0
        Me.zgcGraph.ScrollMinY2 = 0
        Me.zgcGraph.Size = New System.Drawing.Size(511, 489)
        Me.zgcGraph.TabIndex = 265
        '
        'ofdAbrir
        '
        Me.ofdAbrir.FileName = "OpenFileDialog1"
        '
        'txtOrient
        '
        Me.txtOrient.Location = New System.Drawing.Point(350, 244)
        Me.txtOrient.MaxLength = 17
        Me.txtOrient.Name = "txtOrient"
        Me.txtOrient.Size = New System.Drawing.Size(59, 20)
        Me.txtOrient.TabIndex = 281
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(251, 248)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(89, 13)
        Me.Label10.TabIndex = 280
        Me.Label10.Text = "Orientacion (º)"
        '
        'frmGps
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(942, 524)
        Me.Controls.Add(Me.zgcGraph)
        Me.Controls.Add(Me.gbx1)
        Me.Controls.Add(Me.gbx0)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(958, 562)
        Me.MinimumSize = New System.Drawing.Size(958, 562)
        Me.Name = "frmGps"
        Me.ShowInTaskbar = False
        Me.Text = "Configuración GPS"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.gbx1.ResumeLayout(False)
        Me.gbx1.PerformLayout()
        Me.gbx0.ResumeLayout(False)
        Me.gbx0.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnHabilitar As System.Windows.Forms.ToolStripButton
    Friend WithEvents gbx1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnEstado1 As System.Windows.Forms.Button
    Friend WithEvents txtCom2 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtCom1 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCom0 As System.Windows.Forms.TextBox
    Friend WithEvents btnUnidad1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNombre1 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtNombre0 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnEstado0 As System.Windows.Forms.Button
    Friend WithEvents gbx0 As System.Windows.Forms.GroupBox
    Friend WithEvents CboVelocidad As System.Windows.Forms.ComboBox
    Friend WithEvents zgcGraph As ZedGraph.ZedGraphControl
    Friend WithEvents btnObtener As System.Windows.Forms.ToolStripButton
    Friend WithEvents ofdAbrir As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnCanalRef1 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnCanalVel As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnObtener1 As System.Windows.Forms.Button
    Friend WithEvents btnCanalRef2 As System.Windows.Forms.Button
    Friend WithEvents btnZoomIni As System.Windows.Forms.ToolStripButton
    Friend WithEvents cboZoomPor As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnZoom As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPunto As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents btnAceptar As System.Windows.Forms.ToolStripButton
    Public WithEvents tsbActualizar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnAnclar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnFavori As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtOrient As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
