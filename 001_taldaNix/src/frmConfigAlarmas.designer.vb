Partial Class frmConfigAlarmas
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigAlarmas))
        Me.lblId = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.gridAlarmItemsUnique = New System.Windows.Forms.DataGridView()
        Me.colAlmUniqueActiv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAlmUniqueCmp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAlmUniqueValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAlmUniqueTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gridAlarmItems = New System.Windows.Forms.DataGridView()
        Me.colAlarmComp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colValueCHRef = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAlarmItemAct = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAlarmItemComp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colValueCHEnt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAlarmItemTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAlmOrden = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chkAlarmCH_Interp = New System.Windows.Forms.CheckBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.btnCanal2 = New System.Windows.Forms.Button()
        Me.btnCanales1 = New System.Windows.Forms.Button()
        Me.btnEstado = New System.Windows.Forms.Button()
        Me.btnUnidad = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.zgcGraph = New ZedGraph.ZedGraphControl()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnExportar = New System.Windows.Forms.ToolStripButton()
        Me.btnImportar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnColorAct = New System.Windows.Forms.ToolStripButton()
        Me.btnColorDes = New System.Windows.Forms.ToolStripButton()
        Me.btnAnclar = New System.Windows.Forms.ToolStripButton()
        Me.btnFavori = New System.Windows.Forms.ToolStripButton()
        Me.tsbActualizar = New System.Windows.Forms.ToolStripButton()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.cboTipo = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkGraficar = New System.Windows.Forms.CheckBox()
        Me.btnCerrar = New System.Windows.Forms.Button()
        Me.txtNomActivacion = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.gbxCanales = New System.Windows.Forms.GroupBox()
        Me.gbxActivacion = New System.Windows.Forms.GroupBox()
        Me.lblIdAct = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnVinAct = New System.Windows.Forms.Button()
        Me.picAct = New System.Windows.Forms.PictureBox()
        Me.btnVinAct_clear = New System.Windows.Forms.Button()
        Me.gbxDesactivacion = New System.Windows.Forms.GroupBox()
        Me.lblIdDes = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnVinDes = New System.Windows.Forms.Button()
        Me.btnVinDesact_clear = New System.Windows.Forms.Button()
        Me.txtNomDesactivacion = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.picDes = New System.Windows.Forms.PictureBox()
        CType(Me.gridAlarmItemsUnique, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridAlarmItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.gbxCanales.SuspendLayout()
        Me.gbxActivacion.SuspendLayout()
        CType(Me.picAct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxDesactivacion.SuspendLayout()
        CType(Me.picDes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblId
        '
        Me.lblId.AutoSize = True
        Me.lblId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblId.Location = New System.Drawing.Point(99, 29)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(22, 13)
        Me.lblId.TabIndex = 200
        Me.lblId.Text = "Id:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(22, 13)
        Me.Label1.TabIndex = 196
        Me.Label1.Text = "Id:"
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(99, 53)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(133, 20)
        Me.txtNombre.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(13, 91)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 13)
        Me.Label9.TabIndex = 201
        Me.Label9.Text = "Habilitado"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 197
        Me.Label2.Text = "Nombre:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(22, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 13)
        Me.Label3.TabIndex = 207
        Me.Label3.Text = "Entrada:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(22, 64)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 13)
        Me.Label6.TabIndex = 209
        Me.Label6.Text = "Referencia:"
        '
        'gridAlarmItemsUnique
        '
        Me.gridAlarmItemsUnique.AllowUserToAddRows = False
        Me.gridAlarmItemsUnique.AllowUserToDeleteRows = False
        Me.gridAlarmItemsUnique.AllowUserToResizeColumns = False
        Me.gridAlarmItemsUnique.AllowUserToResizeRows = False
        Me.gridAlarmItemsUnique.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridAlarmItemsUnique.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colAlmUniqueActiv, Me.colAlmUniqueCmp, Me.colAlmUniqueValue, Me.colAlmUniqueTime})
        Me.gridAlarmItemsUnique.Location = New System.Drawing.Point(287, 53)
        Me.gridAlarmItemsUnique.MultiSelect = False
        Me.gridAlarmItemsUnique.Name = "gridAlarmItemsUnique"
        Me.gridAlarmItemsUnique.RowHeadersVisible = False
        Me.gridAlarmItemsUnique.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.gridAlarmItemsUnique.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.gridAlarmItemsUnique.Size = New System.Drawing.Size(228, 77)
        Me.gridAlarmItemsUnique.TabIndex = 6
        '
        'colAlmUniqueActiv
        '
        DataGridViewCellStyle34.ForeColor = System.Drawing.Color.Blue
        Me.colAlmUniqueActiv.DefaultCellStyle = DataGridViewCellStyle34
        Me.colAlmUniqueActiv.FillWeight = 80.0!
        Me.colAlmUniqueActiv.HeaderText = ""
        Me.colAlmUniqueActiv.MaxInputLength = 50
        Me.colAlmUniqueActiv.Name = "colAlmUniqueActiv"
        Me.colAlmUniqueActiv.ReadOnly = True
        Me.colAlmUniqueActiv.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colAlmUniqueActiv.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colAlmUniqueActiv.Width = 80
        '
        'colAlmUniqueCmp
        '
        DataGridViewCellStyle35.ForeColor = System.Drawing.Color.Blue
        Me.colAlmUniqueCmp.DefaultCellStyle = DataGridViewCellStyle35
        Me.colAlmUniqueCmp.FillWeight = 15.0!
        Me.colAlmUniqueCmp.HeaderText = ""
        Me.colAlmUniqueCmp.MaxInputLength = 3
        Me.colAlmUniqueCmp.MinimumWidth = 15
        Me.colAlmUniqueCmp.Name = "colAlmUniqueCmp"
        Me.colAlmUniqueCmp.ReadOnly = True
        Me.colAlmUniqueCmp.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colAlmUniqueCmp.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colAlmUniqueCmp.Width = 15
        '
        'colAlmUniqueValue
        '
        Me.colAlmUniqueValue.FillWeight = 60.0!
        Me.colAlmUniqueValue.HeaderText = "Valor Ent."
        Me.colAlmUniqueValue.MaxInputLength = 10
        Me.colAlmUniqueValue.Name = "colAlmUniqueValue"
        Me.colAlmUniqueValue.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colAlmUniqueValue.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colAlmUniqueValue.Width = 60
        '
        'colAlmUniqueTime
        '
        Me.colAlmUniqueTime.FillWeight = 70.0!
        Me.colAlmUniqueTime.HeaderText = "Tiempo(seg)"
        Me.colAlmUniqueTime.MaxInputLength = 6
        Me.colAlmUniqueTime.Name = "colAlmUniqueTime"
        Me.colAlmUniqueTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colAlmUniqueTime.Width = 70
        '
        'gridAlarmItems
        '
        Me.gridAlarmItems.AllowUserToAddRows = False
        Me.gridAlarmItems.AllowUserToDeleteRows = False
        Me.gridAlarmItems.AllowUserToResizeColumns = False
        Me.gridAlarmItems.AllowUserToResizeRows = False
        Me.gridAlarmItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridAlarmItems.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colAlarmComp, Me.colValueCHRef, Me.colAlarmItemAct, Me.colAlarmItemComp, Me.colValueCHEnt, Me.colAlarmItemTime, Me.colAlmOrden})
        Me.gridAlarmItems.Location = New System.Drawing.Point(287, 53)
        Me.gridAlarmItems.MultiSelect = False
        Me.gridAlarmItems.Name = "gridAlarmItems"
        Me.gridAlarmItems.RowHeadersVisible = False
        Me.gridAlarmItems.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.gridAlarmItems.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.gridAlarmItems.Size = New System.Drawing.Size(304, 249)
        Me.gridAlarmItems.TabIndex = 7
        '
        'colAlarmComp
        '
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle36.ForeColor = System.Drawing.Color.Blue
        Me.colAlarmComp.DefaultCellStyle = DataGridViewCellStyle36
        Me.colAlarmComp.FillWeight = 15.0!
        Me.colAlarmComp.HeaderText = ""
        Me.colAlarmComp.MaxInputLength = 3
        Me.colAlarmComp.MinimumWidth = 15
        Me.colAlarmComp.Name = "colAlarmComp"
        Me.colAlarmComp.ReadOnly = True
        Me.colAlarmComp.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colAlarmComp.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colAlarmComp.Width = 15
        '
        'colValueCHRef
        '
        DataGridViewCellStyle37.NullValue = Nothing
        Me.colValueCHRef.DefaultCellStyle = DataGridViewCellStyle37
        Me.colValueCHRef.FillWeight = 60.0!
        Me.colValueCHRef.HeaderText = "Valor Ref."
        Me.colValueCHRef.MaxInputLength = 10
        Me.colValueCHRef.Name = "colValueCHRef"
        Me.colValueCHRef.ReadOnly = True
        Me.colValueCHRef.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colValueCHRef.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colValueCHRef.Width = 60
        '
        'colAlarmItemAct
        '
        DataGridViewCellStyle38.ForeColor = System.Drawing.Color.Blue
        Me.colAlarmItemAct.DefaultCellStyle = DataGridViewCellStyle38
        Me.colAlarmItemAct.FillWeight = 80.0!
        Me.colAlarmItemAct.HeaderText = ""
        Me.colAlarmItemAct.MaxInputLength = 50
        Me.colAlarmItemAct.Name = "colAlarmItemAct"
        Me.colAlarmItemAct.ReadOnly = True
        Me.colAlarmItemAct.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colAlarmItemAct.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colAlarmItemAct.Width = 80
        '
        'colAlarmItemComp
        '
        DataGridViewCellStyle39.ForeColor = System.Drawing.Color.Blue
        Me.colAlarmItemComp.DefaultCellStyle = DataGridViewCellStyle39
        Me.colAlarmItemComp.FillWeight = 15.0!
        Me.colAlarmItemComp.HeaderText = ""
        Me.colAlarmItemComp.MaxInputLength = 3
        Me.colAlarmItemComp.MinimumWidth = 15
        Me.colAlarmItemComp.Name = "colAlarmItemComp"
        Me.colAlarmItemComp.ReadOnly = True
        Me.colAlarmItemComp.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colAlarmItemComp.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colAlarmItemComp.Width = 15
        '
        'colValueCHEnt
        '
        Me.colValueCHEnt.FillWeight = 60.0!
        Me.colValueCHEnt.HeaderText = "Valor Ent."
        Me.colValueCHEnt.MaxInputLength = 10
        Me.colValueCHEnt.Name = "colValueCHEnt"
        Me.colValueCHEnt.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colValueCHEnt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colValueCHEnt.Width = 60
        '
        'colAlarmItemTime
        '
        Me.colAlarmItemTime.FillWeight = 70.0!
        Me.colAlarmItemTime.HeaderText = "Tiempo(seg)"
        Me.colAlarmItemTime.MaxInputLength = 6
        Me.colAlarmItemTime.Name = "colAlarmItemTime"
        Me.colAlarmItemTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colAlarmItemTime.Width = 70
        '
        'colAlmOrden
        '
        Me.colAlmOrden.HeaderText = ""
        Me.colAlmOrden.Name = "colAlmOrden"
        Me.colAlmOrden.ReadOnly = True
        Me.colAlmOrden.Visible = False
        '
        'chkAlarmCH_Interp
        '
        Me.chkAlarmCH_Interp.AutoSize = True
        Me.chkAlarmCH_Interp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAlarmCH_Interp.Location = New System.Drawing.Point(287, 308)
        Me.chkAlarmCH_Interp.Name = "chkAlarmCH_Interp"
        Me.chkAlarmCH_Interp.Size = New System.Drawing.Size(80, 17)
        Me.chkAlarmCH_Interp.TabIndex = 8
        Me.chkAlarmCH_Interp.Text = "Interpolar"
        Me.chkAlarmCH_Interp.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = My.Resources.Resources.atras
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(906, 430)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 31)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "&Cancelar"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAceptar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnAceptar.Image = My.Resources.Resources.guardar
        Me.btnAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAceptar.Location = New System.Drawing.Point(993, 430)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(80, 31)
        Me.btnAceptar.TabIndex = 11
        Me.btnAceptar.Text = "&Guardar"
        Me.btnAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnCanal2
        '
        Me.btnCanal2.Image = My.Resources.Resources.config
        Me.btnCanal2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanal2.Location = New System.Drawing.Point(96, 54)
        Me.btnCanal2.Name = "btnCanal2"
        Me.btnCanal2.Size = New System.Drawing.Size(173, 30)
        Me.btnCanal2.TabIndex = 4
        Me.btnCanal2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCanales1
        '
        Me.btnCanales1.Image = My.Resources.Resources.config
        Me.btnCanales1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanales1.Location = New System.Drawing.Point(96, 18)
        Me.btnCanales1.Name = "btnCanales1"
        Me.btnCanales1.Size = New System.Drawing.Size(173, 30)
        Me.btnCanales1.TabIndex = 3
        Me.btnCanales1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnEstado
        '
        Me.btnEstado.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnEstado.Image = My.Resources.Resources.botones_deshabilitado
        Me.btnEstado.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEstado.Location = New System.Drawing.Point(99, 83)
        Me.btnEstado.Name = "btnEstado"
        Me.btnEstado.Size = New System.Drawing.Size(133, 30)
        Me.btnEstado.TabIndex = 1
        Me.btnEstado.Tag = "0"
        Me.btnEstado.Text = "Des&habilitado"
        Me.btnEstado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnUnidad
        '
        Me.btnUnidad.Image = My.Resources.Resources.gear
        Me.btnUnidad.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUnidad.Location = New System.Drawing.Point(99, 119)
        Me.btnUnidad.Name = "btnUnidad"
        Me.btnUnidad.Size = New System.Drawing.Size(173, 30)
        Me.btnUnidad.TabIndex = 2
        Me.btnUnidad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(13, 128)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 13)
        Me.Label7.TabIndex = 262
        Me.Label7.Text = "Unidad:"
        '
        'zgcGraph
        '
        Me.zgcGraph.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.zgcGraph.AutoScroll = True
        Me.zgcGraph.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.zgcGraph.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.zgcGraph.IsEnableHPan = False
        Me.zgcGraph.IsEnableVPan = False
        Me.zgcGraph.IsPrintFillPage = False
        Me.zgcGraph.IsShowContextMenu = False
        Me.zgcGraph.IsShowCopyMessage = False
        Me.zgcGraph.IsShowPointValues = True
        Me.zgcGraph.Location = New System.Drawing.Point(604, 53)
        Me.zgcGraph.Name = "zgcGraph"
        Me.zgcGraph.ScrollGrace = 0R
        Me.zgcGraph.ScrollMaxX = 0R
        Me.zgcGraph.ScrollMaxY = 0R
        Me.zgcGraph.ScrollMaxY2 = 0R
        Me.zgcGraph.ScrollMinX = 0R
        Me.zgcGraph.ScrollMinY = 0R
        Me.zgcGraph.ScrollMinY2 = 0R
        Me.zgcGraph.Size = New System.Drawing.Size(555, 344)
        Me.zgcGraph.TabIndex = 266
        Me.zgcGraph.ZoomButtons = System.Windows.Forms.MouseButtons.None
        Me.zgcGraph.ZoomStepFraction = 0R
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnExportar, Me.btnImportar, Me.ToolStripSeparator1, Me.btnColorAct, Me.btnColorDes, Me.btnAnclar, Me.btnFavori, Me.tsbActualizar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(1166, 25)
        Me.ToolStrip1.TabIndex = 267
        Me.ToolStrip1.Text = "ToolStrip1"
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
        'btnColorAct
        '
        Me.btnColorAct.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnColorAct.Image = CType(resources.GetObject("btnColorAct.Image"), System.Drawing.Image)
        Me.btnColorAct.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnColorAct.Name = "btnColorAct"
        Me.btnColorAct.Size = New System.Drawing.Size(73, 22)
        Me.btnColorAct.Text = "Color Activar"
        '
        'btnColorDes
        '
        Me.btnColorDes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnColorDes.Image = CType(resources.GetObject("btnColorDes.Image"), System.Drawing.Image)
        Me.btnColorDes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnColorDes.Name = "btnColorDes"
        Me.btnColorDes.Size = New System.Drawing.Size(90, 22)
        Me.btnColorDes.Text = "Color Desactivar"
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
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'cboTipo
        '
        Me.cboTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipo.FormattingEnabled = True
        Me.cboTipo.ItemHeight = 13
        Me.cboTipo.Location = New System.Drawing.Point(99, 155)
        Me.cboTipo.Name = "cboTipo"
        Me.cboTipo.Size = New System.Drawing.Size(173, 21)
        Me.cboTipo.TabIndex = 268
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(13, 158)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 13)
        Me.Label4.TabIndex = 269
        Me.Label4.Text = "Tipo Alarma"
        '
        'chkGraficar
        '
        Me.chkGraficar.AutoSize = True
        Me.chkGraficar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGraficar.Location = New System.Drawing.Point(520, 308)
        Me.chkGraficar.Name = "chkGraficar"
        Me.chkGraficar.Size = New System.Drawing.Size(71, 17)
        Me.chkGraficar.TabIndex = 9
        Me.chkGraficar.Text = "Graficar"
        Me.chkGraficar.UseVisualStyleBackColor = True
        '
        'btnCerrar
        '
        Me.btnCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCerrar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnCerrar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCerrar.Image = My.Resources.Resources.cancelar
        Me.btnCerrar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCerrar.Location = New System.Drawing.Point(1079, 430)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(80, 31)
        Me.btnCerrar.TabIndex = 270
        Me.btnCerrar.Text = "&Cerrar"
        Me.btnCerrar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNomActivacion
        '
        Me.txtNomActivacion.Location = New System.Drawing.Point(151, 56)
        Me.txtNomActivacion.Name = "txtNomActivacion"
        Me.txtNomActivacion.Size = New System.Drawing.Size(117, 20)
        Me.txtNomActivacion.TabIndex = 271
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(92, 59)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(54, 13)
        Me.Label8.TabIndex = 272
        Me.Label8.Text = "Nombre:"
        '
        'gbxCanales
        '
        Me.gbxCanales.Controls.Add(Me.btnCanal2)
        Me.gbxCanales.Controls.Add(Me.Label3)
        Me.gbxCanales.Controls.Add(Me.Label6)
        Me.gbxCanales.Controls.Add(Me.btnCanales1)
        Me.gbxCanales.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxCanales.Location = New System.Drawing.Point(4, 182)
        Me.gbxCanales.Name = "gbxCanales"
        Me.gbxCanales.Size = New System.Drawing.Size(277, 95)
        Me.gbxCanales.TabIndex = 276
        Me.gbxCanales.TabStop = False
        Me.gbxCanales.Text = "Canales"
        '
        'gbxActivacion
        '
        Me.gbxActivacion.Controls.Add(Me.lblIdAct)
        Me.gbxActivacion.Controls.Add(Me.Label10)
        Me.gbxActivacion.Controls.Add(Me.btnVinAct)
        Me.gbxActivacion.Controls.Add(Me.picAct)
        Me.gbxActivacion.Controls.Add(Me.btnVinAct_clear)
        Me.gbxActivacion.Controls.Add(Me.txtNomActivacion)
        Me.gbxActivacion.Controls.Add(Me.Label8)
        Me.gbxActivacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxActivacion.Location = New System.Drawing.Point(4, 283)
        Me.gbxActivacion.Name = "gbxActivacion"
        Me.gbxActivacion.Size = New System.Drawing.Size(277, 82)
        Me.gbxActivacion.TabIndex = 277
        Me.gbxActivacion.TabStop = False
        Me.gbxActivacion.Text = "Activación"
        '
        'lblIdAct
        '
        Me.lblIdAct.AutoSize = True
        Me.lblIdAct.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIdAct.Location = New System.Drawing.Point(38, 59)
        Me.lblIdAct.Name = "lblIdAct"
        Me.lblIdAct.Size = New System.Drawing.Size(0, 13)
        Me.lblIdAct.TabIndex = 283
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(9, 59)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(22, 13)
        Me.Label10.TabIndex = 282
        Me.Label10.Text = "Id:"
        '
        'btnVinAct
        '
        Me.btnVinAct.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnVinAct.Image = My.Resources.Resources.connect
        Me.btnVinAct.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnVinAct.Location = New System.Drawing.Point(95, 19)
        Me.btnVinAct.Name = "btnVinAct"
        Me.btnVinAct.Size = New System.Drawing.Size(86, 30)
        Me.btnVinAct.TabIndex = 281
        Me.btnVinAct.Text = "Vincular"
        Me.btnVinAct.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnVinAct.UseVisualStyleBackColor = False
        '
        'picAct
        '
        Me.picAct.Location = New System.Drawing.Point(25, 19)
        Me.picAct.Name = "picAct"
        Me.picAct.Size = New System.Drawing.Size(48, 30)
        Me.picAct.TabIndex = 280
        Me.picAct.TabStop = False
        '
        'btnVinAct_clear
        '
        Me.btnVinAct_clear.Image = My.Resources.Resources.disconnect
        Me.btnVinAct_clear.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnVinAct_clear.Location = New System.Drawing.Point(182, 19)
        Me.btnVinAct_clear.Name = "btnVinAct_clear"
        Me.btnVinAct_clear.Size = New System.Drawing.Size(86, 30)
        Me.btnVinAct_clear.TabIndex = 276
        Me.btnVinAct_clear.Text = "Liberar"
        Me.btnVinAct_clear.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbxDesactivacion
        '
        Me.gbxDesactivacion.Controls.Add(Me.lblIdDes)
        Me.gbxDesactivacion.Controls.Add(Me.Label11)
        Me.gbxDesactivacion.Controls.Add(Me.btnVinDes)
        Me.gbxDesactivacion.Controls.Add(Me.btnVinDesact_clear)
        Me.gbxDesactivacion.Controls.Add(Me.txtNomDesactivacion)
        Me.gbxDesactivacion.Controls.Add(Me.Label5)
        Me.gbxDesactivacion.Controls.Add(Me.picDes)
        Me.gbxDesactivacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxDesactivacion.Location = New System.Drawing.Point(4, 371)
        Me.gbxDesactivacion.Name = "gbxDesactivacion"
        Me.gbxDesactivacion.Size = New System.Drawing.Size(277, 86)
        Me.gbxDesactivacion.TabIndex = 278
        Me.gbxDesactivacion.TabStop = False
        Me.gbxDesactivacion.Text = "Desactivación"
        '
        'lblIdDes
        '
        Me.lblIdDes.AutoSize = True
        Me.lblIdDes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIdDes.Location = New System.Drawing.Point(38, 62)
        Me.lblIdDes.Name = "lblIdDes"
        Me.lblIdDes.Size = New System.Drawing.Size(0, 13)
        Me.lblIdDes.TabIndex = 284
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(9, 62)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(22, 13)
        Me.Label11.TabIndex = 283
        Me.Label11.Text = "Id:"
        '
        'btnVinDes
        '
        Me.btnVinDes.Image = My.Resources.Resources.connect
        Me.btnVinDes.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnVinDes.Location = New System.Drawing.Point(96, 22)
        Me.btnVinDes.Name = "btnVinDes"
        Me.btnVinDes.Size = New System.Drawing.Size(86, 30)
        Me.btnVinDes.TabIndex = 282
        Me.btnVinDes.Text = "Vincular"
        Me.btnVinDes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnVinDesact_clear
        '
        Me.btnVinDesact_clear.Image = My.Resources.Resources.disconnect
        Me.btnVinDesact_clear.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnVinDesact_clear.Location = New System.Drawing.Point(182, 22)
        Me.btnVinDesact_clear.Name = "btnVinDesact_clear"
        Me.btnVinDesact_clear.Size = New System.Drawing.Size(86, 30)
        Me.btnVinDesact_clear.TabIndex = 277
        Me.btnVinDesact_clear.Text = "Liberar"
        Me.btnVinDesact_clear.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNomDesactivacion
        '
        Me.txtNomDesactivacion.Location = New System.Drawing.Point(151, 59)
        Me.txtNomDesactivacion.MaxLength = 20
        Me.txtNomDesactivacion.Name = "txtNomDesactivacion"
        Me.txtNomDesactivacion.Size = New System.Drawing.Size(117, 20)
        Me.txtNomDesactivacion.TabIndex = 271
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(93, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 13)
        Me.Label5.TabIndex = 272
        Me.Label5.Text = "Nombre:"
        '
        'picDes
        '
        Me.picDes.Location = New System.Drawing.Point(25, 22)
        Me.picDes.Name = "picDes"
        Me.picDes.Size = New System.Drawing.Size(48, 30)
        Me.picDes.TabIndex = 279
        Me.picDes.TabStop = False
        '
        'frmConfigAlarmas
        '
        Me.AcceptButton = Me.btnAceptar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.CancelButton = Me.btnCerrar
        Me.ClientSize = New System.Drawing.Size(1166, 466)
        Me.Controls.Add(Me.gbxDesactivacion)
        Me.Controls.Add(Me.gbxActivacion)
        Me.Controls.Add(Me.gbxCanales)
        Me.Controls.Add(Me.btnCerrar)
        Me.Controls.Add(Me.zgcGraph)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cboTipo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btnUnidad)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.chkAlarmCH_Interp)
        Me.Controls.Add(Me.gridAlarmItemsUnique)
        Me.Controls.Add(Me.gridAlarmItems)
        Me.Controls.Add(Me.lblId)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnEstado)
        Me.Controls.Add(Me.txtNombre)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkGraficar)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(16, 493)
        Me.Name = "frmConfigAlarmas"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuración Alarmas"
        CType(Me.gridAlarmItemsUnique, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridAlarmItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.gbxCanales.ResumeLayout(False)
        Me.gbxCanales.PerformLayout()
        Me.gbxActivacion.ResumeLayout(False)
        Me.gbxActivacion.PerformLayout()
        CType(Me.picAct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxDesactivacion.ResumeLayout(False)
        Me.gbxDesactivacion.PerformLayout()
        CType(Me.picDes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
