<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGenSegnal
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGenSegnal))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnEnviar = New System.Windows.Forms.ToolStripButton
        Me.btnObtener = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnLimpiar = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.btnExportar = New System.Windows.Forms.ToolStripButton
        Me.btnImportar = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnAnclar = New System.Windows.Forms.ToolStripButton
        Me.btnFavori = New System.Windows.Forms.ToolStripButton
        Me.tsbActualizar = New System.Windows.Forms.ToolStripButton
        Me.barAmplitud = New System.Windows.Forms.TrackBar
        Me.zgc = New ZedGraph.ZedGraphControl
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.btnZoom = New System.Windows.Forms.ToolStripButton
        Me.btn_Libre = New System.Windows.Forms.ToolStripButton
        Me.btn_line = New System.Windows.Forms.ToolStripButton
        Me.btn_ultimo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btn_onda = New System.Windows.Forms.ToolStripButton
        Me.btn_semionda = New System.Windows.Forms.ToolStripButton
        Me.btn_picos = New System.Windows.Forms.ToolStripButton
        Me.btn_cuadrada = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
        Me.btnActual = New System.Windows.Forms.ToolStripButton
        Me.txtCant_Ondas = New System.Windows.Forms.ToolStripTextBox
        Me.grillaMarks = New System.Windows.Forms.DataGridView
        Me.colX = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colY = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.maskMilseg = New System.Windows.Forms.MaskedTextBox
        Me.txtcic = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnUnidad = New System.Windows.Forms.Button
        Me.btnMarcas = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtEscala = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtPeriodo = New System.Windows.Forms.TextBox
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.lblTiempoY = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblTiempoX = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblTotalCic = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblAyuda = New System.Windows.Forms.ToolStripStatusLabel
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPunAct = New System.Windows.Forms.TextBox
        Me.optCiclos = New System.Windows.Forms.RadioButton
        Me.optTiempo = New System.Windows.Forms.RadioButton
        Me.optCicTim = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtCor = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.ToolStrip1.SuspendLayout()
        CType(Me.barAmplitud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        CType(Me.grillaMarks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEnviar, Me.btnObtener, Me.ToolStripSeparator2, Me.btnLimpiar, Me.ToolStripSeparator5, Me.btnExportar, Me.btnImportar, Me.ToolStripSeparator1, Me.btnAnclar, Me.btnFavori, Me.tsbActualizar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(929, 25)
        Me.ToolStrip1.TabIndex = 268
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnEnviar
        '
        Me.btnEnviar.Image = My.Resources.Resources.enviar
        Me.btnEnviar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEnviar.Name = "btnEnviar"
        Me.btnEnviar.Size = New System.Drawing.Size(57, 22)
        Me.btnEnviar.Text = "Enviar"
        '
        'btnObtener
        '
        Me.btnObtener.Image = My.Resources.Resources.obtener
        Me.btnObtener.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnObtener.Name = "btnObtener"
        Me.btnObtener.Size = New System.Drawing.Size(67, 22)
        Me.btnObtener.Text = "Obtener"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnLimpiar
        '
        Me.btnLimpiar.Image = My.Resources.Resources.close_mini
        Me.btnLimpiar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLimpiar.Name = "btnLimpiar"
        Me.btnLimpiar.Size = New System.Drawing.Size(60, 22)
        Me.btnLimpiar.Text = "Limpiar"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'btnExportar
        '
        Me.btnExportar.Image = My.Resources.Resources.exportar
        Me.btnExportar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExportar.Name = "btnExportar"
        Me.btnExportar.Size = New System.Drawing.Size(69, 22)
        Me.btnExportar.Text = "&Exportar"
        '
        'btnImportar
        '
        Me.btnImportar.Image = My.Resources.Resources.importar
        Me.btnImportar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImportar.Name = "btnImportar"
        Me.btnImportar.Size = New System.Drawing.Size(69, 22)
        Me.btnImportar.Text = "&Importar"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnAnclar
        '
        Me.btnAnclar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAnclar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAnclar.Image = My.Resources.Resources.anclar_no
        Me.btnAnclar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAnclar.Name = "btnAnclar"
        Me.btnAnclar.Size = New System.Drawing.Size(23, 22)
        Me.btnAnclar.ToolTipText = "Anclar"
        '
        'btnFavori
        '
        Me.btnFavori.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnFavori.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFavori.Image = My.Resources.Resources.favorito
        Me.btnFavori.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFavori.Name = "btnFavori"
        Me.btnFavori.Size = New System.Drawing.Size(23, 22)
        Me.btnFavori.ToolTipText = "Favorito"
        Me.btnFavori.Visible = False
        '
        'tsbActualizar
        '
        Me.tsbActualizar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbActualizar.Image = My.Resources.Resources.actualizar
        Me.tsbActualizar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbActualizar.Name = "tsbActualizar"
        Me.tsbActualizar.Size = New System.Drawing.Size(23, 22)
        Me.tsbActualizar.ToolTipText = "Actualizar"
        Me.tsbActualizar.Visible = False
        '
        'barAmplitud
        '
        Me.barAmplitud.Location = New System.Drawing.Point(550, 25)
        Me.barAmplitud.Name = "barAmplitud"
        Me.barAmplitud.Size = New System.Drawing.Size(331, 42)
        Me.barAmplitud.TabIndex = 18
        Me.barAmplitud.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'zgc
        '
        Me.zgc.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.zgc.Location = New System.Drawing.Point(151, 154)
        Me.zgc.Name = "zgc"
        Me.zgc.ScrollGrace = 0
        Me.zgc.ScrollMaxX = 0
        Me.zgc.ScrollMaxY = 0
        Me.zgc.ScrollMaxY2 = 0
        Me.zgc.ScrollMinX = 0
        Me.zgc.ScrollMinY = 0
        Me.zgc.ScrollMinY2 = 0
        Me.zgc.Size = New System.Drawing.Size(766, 396)
        Me.zgc.TabIndex = 269
        Me.zgc.ZoomButtons2 = System.Windows.Forms.MouseButtons.Middle
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(40, 40)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnZoom, Me.btn_Libre, Me.btn_line, Me.btn_ultimo, Me.ToolStripSeparator3, Me.btn_onda, Me.btn_semionda, Me.btn_picos, Me.btn_cuadrada, Me.ToolStripLabel1, Me.ToolStripSeparator4, Me.ToolStripLabel2, Me.btnActual, Me.txtCant_Ondas})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 25)
        Me.ToolStrip2.MinimumSize = New System.Drawing.Size(45, 45)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip2.Size = New System.Drawing.Size(929, 45)
        Me.ToolStrip2.TabIndex = 274
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'btnZoom
        '
        Me.btnZoom.BackColor = System.Drawing.Color.LightGray
        Me.btnZoom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnZoom.Image = My.Resources.Resources.binoculars
        Me.btnZoom.ImageTransparentColor = System.Drawing.Color.White
        Me.btnZoom.Name = "btnZoom"
        Me.btnZoom.Size = New System.Drawing.Size(44, 42)
        Me.btnZoom.Text = "Zoom"
        '
        'btn_Libre
        '
        Me.btn_Libre.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Libre.Image = My.Resources.Resources.g_mano
        Me.btn_Libre.ImageTransparentColor = System.Drawing.Color.White
        Me.btn_Libre.Name = "btn_Libre"
        Me.btn_Libre.Size = New System.Drawing.Size(44, 42)
        Me.btn_Libre.Text = "Libre"
        '
        'btn_line
        '
        Me.btn_line.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_line.Image = My.Resources.Resources.g_linea
        Me.btn_line.ImageTransparentColor = System.Drawing.Color.White
        Me.btn_line.Name = "btn_line"
        Me.btn_line.Size = New System.Drawing.Size(44, 42)
        Me.btn_line.Text = "Recta"
        '
        'btn_ultimo
        '
        Me.btn_ultimo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_ultimo.Image = My.Resources.Resources.g_ultimo
        Me.btn_ultimo.ImageTransparentColor = System.Drawing.Color.White
        Me.btn_ultimo.Name = "btn_ultimo"
        Me.btn_ultimo.Size = New System.Drawing.Size(44, 42)
        Me.btn_ultimo.Text = "Ultimo Punto"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 45)
        '
        'btn_onda
        '
        Me.btn_onda.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_onda.Image = My.Resources.Resources.g_onda
        Me.btn_onda.ImageTransparentColor = System.Drawing.Color.White
        Me.btn_onda.Name = "btn_onda"
        Me.btn_onda.Size = New System.Drawing.Size(44, 42)
        Me.btn_onda.Text = "Semi - Sinusoidal"
        '
        'btn_semionda
        '
        Me.btn_semionda.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_semionda.Image = My.Resources.Resources.g_semi_onda
        Me.btn_semionda.ImageTransparentColor = System.Drawing.Color.White
        Me.btn_semionda.Name = "btn_semionda"
        Me.btn_semionda.Size = New System.Drawing.Size(44, 42)
        Me.btn_semionda.Text = "1/4 - Sinusoidal"
        '
        'btn_picos
        '
        Me.btn_picos.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_picos.Image = My.Resources.Resources.g_picos
        Me.btn_picos.ImageTransparentColor = System.Drawing.Color.White
        Me.btn_picos.Name = "btn_picos"
        Me.btn_picos.Size = New System.Drawing.Size(44, 42)
        Me.btn_picos.Text = "Triangular"
        '
        'btn_cuadrada
        '
        Me.btn_cuadrada.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_cuadrada.Image = My.Resources.Resources.g_cuadrada
        Me.btn_cuadrada.ImageTransparentColor = System.Drawing.Color.White
        Me.btn_cuadrada.Name = "btn_cuadrada"
        Me.btn_cuadrada.Size = New System.Drawing.Size(44, 42)
        Me.btn_cuadrada.Text = "Rectangular"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(0, 42)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 45)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(72, 42)
        Me.ToolStripLabel2.Text = "Cant. Ondas:"
        '
        'btnActual
        '
        Me.btnActual.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnActual.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnActual.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnActual.Name = "btnActual"
        Me.btnActual.Size = New System.Drawing.Size(23, 42)
        Me.btnActual.Text = "ToolStripButton8"
        '
        'txtCant_Ondas
        '
        Me.txtCant_Ondas.Name = "txtCant_Ondas"
        Me.txtCant_Ondas.Size = New System.Drawing.Size(100, 45)
        Me.txtCant_Ondas.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCant_Ondas.ToolTipText = "Nro. Andas"
        '
        'grillaMarks
        '
        Me.grillaMarks.AllowUserToAddRows = False
        Me.grillaMarks.AllowUserToDeleteRows = False
        Me.grillaMarks.AllowUserToResizeColumns = False
        Me.grillaMarks.AllowUserToResizeRows = False
        Me.grillaMarks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grillaMarks.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grillaMarks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grillaMarks.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colX, Me.colY})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grillaMarks.DefaultCellStyle = DataGridViewCellStyle8
        Me.grillaMarks.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grillaMarks.Location = New System.Drawing.Point(6, 19)
        Me.grillaMarks.MultiSelect = False
        Me.grillaMarks.Name = "grillaMarks"
        Me.grillaMarks.RowHeadersVisible = False
        Me.grillaMarks.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grillaMarks.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grillaMarks.Size = New System.Drawing.Size(122, 341)
        Me.grillaMarks.TabIndex = 7
        '
        'colX
        '
        DataGridViewCellStyle9.NullValue = Nothing
        Me.colX.DefaultCellStyle = DataGridViewCellStyle9
        Me.colX.FillWeight = 80.0!
        Me.colX.HeaderText = "Ms"
        Me.colX.MaxInputLength = 10
        Me.colX.Name = "colX"
        Me.colX.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colX.Width = 50
        '
        'colY
        '
        Me.colY.FillWeight = 60.0!
        Me.colY.HeaderText = ""
        Me.colY.MaxInputLength = 10
        Me.colY.Name = "colY"
        Me.colY.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colY.Width = 50
        '
        'maskMilseg
        '
        Me.maskMilseg.Location = New System.Drawing.Point(142, 45)
        Me.maskMilseg.Mask = "##:##:##,###"
        Me.maskMilseg.Name = "maskMilseg"
        Me.maskMilseg.PromptChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.maskMilseg.Size = New System.Drawing.Size(82, 20)
        Me.maskMilseg.TabIndex = 2
        Me.maskMilseg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtcic
        '
        Me.txtcic.Location = New System.Drawing.Point(142, 15)
        Me.txtcic.Name = "txtcic"
        Me.txtcic.Size = New System.Drawing.Size(82, 20)
        Me.txtcic.TabIndex = 1
        Me.txtcic.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(11, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 281
        Me.Label3.Text = "Unidad"
        '
        'btnUnidad
        '
        Me.btnUnidad.Image = My.Resources.Resources.gear
        Me.btnUnidad.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUnidad.Location = New System.Drawing.Point(66, 41)
        Me.btnUnidad.Name = "btnUnidad"
        Me.btnUnidad.Size = New System.Drawing.Size(114, 28)
        Me.btnUnidad.TabIndex = 4
        Me.btnUnidad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnMarcas
        '
        Me.btnMarcas.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnMarcas.Image = My.Resources.Resources.add
        Me.btnMarcas.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnMarcas.Location = New System.Drawing.Point(48, 366)
        Me.btnMarcas.Name = "btnMarcas"
        Me.btnMarcas.Size = New System.Drawing.Size(80, 30)
        Me.btnMarcas.TabIndex = 283
        Me.btnMarcas.Text = "Agregar"
        Me.btnMarcas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(11, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 13)
        Me.Label4.TabIndex = 285
        Me.Label4.Text = "Escala"
        '
        'txtEscala
        '
        Me.txtEscala.Location = New System.Drawing.Point(66, 17)
        Me.txtEscala.MaxLength = 8
        Me.txtEscala.Name = "txtEscala"
        Me.txtEscala.Size = New System.Drawing.Size(82, 20)
        Me.txtEscala.TabIndex = 5
        Me.txtEscala.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.grillaMarks)
        Me.GroupBox1.Controls.Add(Me.btnMarcas)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 148)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(136, 402)
        Me.GroupBox1.TabIndex = 286
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Marcas"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 288
        Me.Label2.Text = "Escala"
        '
        'txtPeriodo
        '
        Me.txtPeriodo.Location = New System.Drawing.Point(73, 17)
        Me.txtPeriodo.MaxLength = 5
        Me.txtPeriodo.Name = "txtPeriodo"
        Me.txtPeriodo.Size = New System.Drawing.Size(82, 20)
        Me.txtPeriodo.TabIndex = 3
        Me.txtPeriodo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblTiempoY, Me.ToolStripStatusLabel3, Me.lblTiempoX, Me.ToolStripStatusLabel2, Me.lblTotalCic, Me.ToolStripStatusLabel1, Me.lblAyuda})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 553)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StatusStrip1.Size = New System.Drawing.Size(929, 22)
        Me.StatusStrip1.TabIndex = 289
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblTiempoY
        '
        Me.lblTiempoY.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblTiempoY.Name = "lblTiempoY"
        Me.lblTiempoY.Size = New System.Drawing.Size(13, 17)
        Me.lblTiempoY.Text = "0"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(35, 17)
        Me.ToolStripStatusLabel3.Text = "|  (Y):"
        '
        'lblTiempoX
        '
        Me.lblTiempoX.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblTiempoX.Name = "lblTiempoX"
        Me.lblTiempoX.Size = New System.Drawing.Size(13, 17)
        Me.lblTiempoX.Text = "0"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(72, 17)
        Me.ToolStripStatusLabel2.Text = "| Tiempo (X): "
        '
        'lblTotalCic
        '
        Me.lblTotalCic.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblTotalCic.Name = "lblTotalCic"
        Me.lblTotalCic.Size = New System.Drawing.Size(13, 17)
        Me.lblTotalCic.Text = "0"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(78, 17)
        Me.ToolStripStatusLabel1.Text = "Duración Ciclo:"
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAyuda
        '
        Me.lblAyuda.Name = "lblAyuda"
        Me.lblAyuda.Size = New System.Drawing.Size(690, 17)
        Me.lblAyuda.Spring = True
        Me.lblAyuda.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAyuda.ToolTipText = "Ayuda"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, 13)
        Me.Label5.TabIndex = 291
        Me.Label5.Text = "Duración"
        '
        'txtPunAct
        '
        Me.txtPunAct.Location = New System.Drawing.Point(73, 45)
        Me.txtPunAct.MaxLength = 8
        Me.txtPunAct.Name = "txtPunAct"
        Me.txtPunAct.Size = New System.Drawing.Size(82, 20)
        Me.txtPunAct.TabIndex = 6
        Me.txtPunAct.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'optCiclos
        '
        Me.optCiclos.AutoSize = True
        Me.optCiclos.Location = New System.Drawing.Point(6, 16)
        Me.optCiclos.Name = "optCiclos"
        Me.optCiclos.Size = New System.Drawing.Size(59, 17)
        Me.optCiclos.TabIndex = 292
        Me.optCiclos.TabStop = True
        Me.optCiclos.Text = "Ciclos"
        Me.optCiclos.UseVisualStyleBackColor = True
        '
        'optTiempo
        '
        Me.optTiempo.AutoSize = True
        Me.optTiempo.Location = New System.Drawing.Point(6, 34)
        Me.optTiempo.Name = "optTiempo"
        Me.optTiempo.Size = New System.Drawing.Size(66, 17)
        Me.optTiempo.TabIndex = 293
        Me.optTiempo.TabStop = True
        Me.optTiempo.Text = "Tiempo"
        Me.optTiempo.UseVisualStyleBackColor = True
        '
        'optCicTim
        '
        Me.optCicTim.AutoSize = True
        Me.optCicTim.Location = New System.Drawing.Point(6, 52)
        Me.optCicTim.Name = "optCicTim"
        Me.optCicTim.Size = New System.Drawing.Size(115, 17)
        Me.optCicTim.TabIndex = 294
        Me.optCicTim.TabStop = True
        Me.optCicTim.Text = "Ciclos o Tiempo"
        Me.optCicTim.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optCicTim)
        Me.GroupBox2.Controls.Add(Me.optCiclos)
        Me.GroupBox2.Controls.Add(Me.optTiempo)
        Me.GroupBox2.Controls.Add(Me.maskMilseg)
        Me.GroupBox2.Controls.Add(Me.txtcic)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(9, 73)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(237, 75)
        Me.GroupBox2.TabIndex = 295
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Modo Operación"
        '
        'txtCor
        '
        Me.txtCor.BackColor = System.Drawing.Color.LightGray
        Me.txtCor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCor.Location = New System.Drawing.Point(817, 120)
        Me.txtCor.Name = "txtCor"
        Me.txtCor.Size = New System.Drawing.Size(100, 13)
        Me.txtCor.TabIndex = 296
        Me.txtCor.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.txtPeriodo)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.txtPunAct)
        Me.GroupBox3.Location = New System.Drawing.Point(252, 73)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(167, 75)
        Me.GroupBox3.TabIndex = 297
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Tiempo Ciclo (ms)"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtEscala)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.btnUnidad)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Location = New System.Drawing.Point(425, 73)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(188, 75)
        Me.GroupBox4.TabIndex = 298
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Valor Salida"
        '
        'txt1
        '
        Me.txt1.BackColor = System.Drawing.Color.LightGray
        Me.txt1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt1.Location = New System.Drawing.Point(817, 88)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(100, 13)
        Me.txt1.TabIndex = 299
        Me.txt1.Visible = False
        '
        'frmGenSegnal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(929, 575)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.txtCor)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.barAmplitud)
        Me.Controls.Add(Me.zgc)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(922, 502)
        Me.Name = "frmGenSegnal"
        Me.Text = ","
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.barAmplitud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        CType(Me.grillaMarks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnExportar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnImportar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents btnAnclar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnFavori As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbActualizar As System.Windows.Forms.ToolStripButton
    Friend WithEvents barAmplitud As System.Windows.Forms.TrackBar
    Friend WithEvents zgc As ZedGraph.ZedGraphControl
    Friend WithEvents btnLimpiar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents btn_Libre As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_line As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_ultimo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_onda As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn_picos As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_semionda As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_cuadrada As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnActual As System.Windows.Forms.ToolStripButton
    Friend WithEvents grillaMarks As DataGridView
    Friend WithEvents maskMilseg As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtcic As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents btnUnidad As Button
    Friend WithEvents btnMarcas As Button
    Friend WithEvents btnEnviar As ToolStripButton
    Friend WithEvents btnObtener As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents btnZoom As ToolStripButton
    Friend WithEvents Label4 As Label
    Friend WithEvents txtEscala As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents colX As DataGridViewTextBoxColumn
    Friend WithEvents colY As DataGridViewTextBoxColumn
    Friend WithEvents Label2 As Label
    Friend WithEvents txtPeriodo As TextBox
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents lblTotalCic As ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As ToolStripStatusLabel
    Friend WithEvents lblTiempoX As ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As ToolStripStatusLabel
    Friend WithEvents lblTiempoY As ToolStripStatusLabel
    Friend WithEvents Label5 As Label
    Friend WithEvents txtPunAct As TextBox
    Friend WithEvents txtCant_Ondas As ToolStripTextBox
    Friend WithEvents lblAyuda As ToolStripStatusLabel
    Friend WithEvents optCiclos As RadioButton
    Friend WithEvents optTiempo As RadioButton
    Friend WithEvents optCicTim As RadioButton
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents txtCor As TextBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents txt1 As TextBox
End Class
