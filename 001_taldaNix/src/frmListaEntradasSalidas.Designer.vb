<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListaEntradasSalidas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmListaEntradasSalidas))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tsbEntradas = New System.Windows.Forms.ToolStripButton
        Me.tsbEntradasPulso = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbSalidas = New System.Windows.Forms.ToolStripButton
        Me.tsbActualizar = New System.Windows.Forms.ToolStripButton
        Me.btnAnclar = New System.Windows.Forms.ToolStripButton
        Me.btnFavori = New System.Windows.Forms.ToolStripButton
        Me.tsbSalidasPWM = New System.Windows.Forms.ToolStripButton
        Me.tsbCalib = New System.Windows.Forms.ToolStripButton
        Me.dgvEntradas = New System.Windows.Forms.DataGridView
        Me.dgvEntradasPulso = New System.Windows.Forms.DataGridView
        Me.colId1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPin1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colConfig1 = New System.Windows.Forms.DataGridViewImageColumn
        Me.colNombre1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colOption1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colEstado1 = New System.Windows.Forms.DataGridViewImageColumn
        Me.colUnidad1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvSalidas = New System.Windows.Forms.DataGridView
        Me.colId2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPin2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colConfig2 = New System.Windows.Forms.DataGridViewImageColumn
        Me.colNombre2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colEstado2 = New System.Windows.Forms.DataGridViewImageColumn
        Me.colUnidad2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ssInfo = New System.Windows.Forms.StatusStrip
        Me.tsslInfo = New System.Windows.Forms.ToolStripStatusLabel
        Me.dgvSalidasPWM = New System.Windows.Forms.DataGridView
        Me.colId3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPin3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colConfig3 = New System.Windows.Forms.DataGridViewImageColumn
        Me.colNombre3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colEstado3 = New System.Windows.Forms.DataGridViewImageColumn
        Me.colUnidad3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.btnHabilitar = New System.Windows.Forms.ToolStripButton
        Me.btnDeshabilitar = New System.Windows.Forms.ToolStripButton
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn3 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn4 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn5 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn6 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn7 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn8 = New System.Windows.Forms.DataGridViewImageColumn
        Me.colIde = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPin = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colConfig = New System.Windows.Forms.DataGridViewImageColumn
        Me.colNombre = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colOpcional = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCompensa = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.colEstado = New System.Windows.Forms.DataGridViewImageColumn
        Me.colUnidad = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ToolStrip1.SuspendLayout()
        CType(Me.dgvEntradas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvEntradasPulso, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSalidas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ssInfo.SuspendLayout()
        CType(Me.dgvSalidasPWM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbEntradas, Me.tsbEntradasPulso, Me.ToolStripSeparator1, Me.tsbSalidas, Me.tsbActualizar, Me.btnAnclar, Me.btnFavori, Me.tsbSalidasPWM, Me.tsbCalib})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(607, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbEntradas
        '
        Me.tsbEntradas.AccessibleRole = System.Windows.Forms.AccessibleRole.Dialog
        Me.tsbEntradas.Image = My.Resources.entrada
        Me.tsbEntradas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEntradas.Name = "tsbEntradas"
        Me.tsbEntradas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tsbEntradas.Size = New System.Drawing.Size(72, 22)
        Me.tsbEntradas.Text = "Entradas"
        '
        'tsbEntradasPulso
        '
        Me.tsbEntradasPulso.Image = My.Resources.entrada
        Me.tsbEntradasPulso.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEntradasPulso.Name = "tsbEntradasPulso"
        Me.tsbEntradasPulso.Size = New System.Drawing.Size(113, 22)
        Me.tsbEntradasPulso.Text = "Entradas Pulso 1"
        Me.tsbEntradasPulso.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        Me.tsbEntradasPulso.ToolTipText = "Entrada Pulso 1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbSalidas
        '
        Me.tsbSalidas.Image = My.Resources.salida
        Me.tsbSalidas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSalidas.Name = "tsbSalidas"
        Me.tsbSalidas.Size = New System.Drawing.Size(106, 22)
        Me.tsbSalidas.Text = "Salidas Lógicas"
        '
        'tsbActualizar
        '
        Me.tsbActualizar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbActualizar.Image = My.Resources.actualizar
        Me.tsbActualizar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbActualizar.Name = "tsbActualizar"
        Me.tsbActualizar.Size = New System.Drawing.Size(23, 22)
        Me.tsbActualizar.ToolTipText = "Actualizar"
        '
        'btnAnclar
        '
        Me.btnAnclar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAnclar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAnclar.Image = My.Resources.anclar_no
        Me.btnAnclar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAnclar.Name = "btnAnclar"
        Me.btnAnclar.Size = New System.Drawing.Size(23, 22)
        Me.btnAnclar.ToolTipText = "Anclar"
        '
        'btnFavori
        '
        Me.btnFavori.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnFavori.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFavori.Image = My.Resources.favorito
        Me.btnFavori.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFavori.Name = "btnFavori"
        Me.btnFavori.Size = New System.Drawing.Size(23, 22)
        Me.btnFavori.ToolTipText = "Favorito"
        '
        'tsbSalidasPWM
        '
        Me.tsbSalidasPWM.Image = My.Resources.salida
        Me.tsbSalidasPWM.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSalidasPWM.Name = "tsbSalidasPWM"
        Me.tsbSalidasPWM.Size = New System.Drawing.Size(95, 22)
        Me.tsbSalidasPWM.Text = "Salidas PWM"
        '
        'tsbCalib
        '
        Me.tsbCalib.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbCalib.Image = My.Resources.config
        Me.tsbCalib.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCalib.Name = "tsbCalib"
        Me.tsbCalib.Size = New System.Drawing.Size(23, 22)
        Me.tsbCalib.Text = "Calib"
        '
        'dgvEntradas
        '
        Me.dgvEntradas.AllowUserToAddRows = False
        Me.dgvEntradas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvEntradas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvEntradas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colIde, Me.colPin, Me.colConfig, Me.colNombre, Me.colOpcional, Me.colCompensa, Me.colEstado, Me.colUnidad})
        Me.dgvEntradas.Location = New System.Drawing.Point(0, 50)
        Me.dgvEntradas.Name = "dgvEntradas"
        Me.dgvEntradas.RowHeadersVisible = False
        Me.dgvEntradas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvEntradas.Size = New System.Drawing.Size(599, 98)
        Me.dgvEntradas.TabIndex = 1
        '
        'dgvEntradasPulso
        '
        Me.dgvEntradasPulso.AllowUserToAddRows = False
        Me.dgvEntradasPulso.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvEntradasPulso.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvEntradasPulso.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colId1, Me.colPin1, Me.colConfig1, Me.colNombre1, Me.colOption1, Me.colEstado1, Me.colUnidad1})
        Me.dgvEntradasPulso.Location = New System.Drawing.Point(0, 50)
        Me.dgvEntradasPulso.Name = "dgvEntradasPulso"
        Me.dgvEntradasPulso.RowHeadersVisible = False
        Me.dgvEntradasPulso.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvEntradasPulso.Size = New System.Drawing.Size(599, 90)
        Me.dgvEntradasPulso.TabIndex = 2
        '
        'colId1
        '
        Me.colId1.Frozen = True
        Me.colId1.HeaderText = "ID"
        Me.colId1.Name = "colId1"
        Me.colId1.ReadOnly = True
        Me.colId1.Width = 40
        '
        'colPin1
        '
        Me.colPin1.Frozen = True
        Me.colPin1.HeaderText = "Pin"
        Me.colPin1.Name = "colPin1"
        Me.colPin1.ReadOnly = True
        Me.colPin1.Width = 40
        '
        'colConfig1
        '
        Me.colConfig1.Frozen = True
        Me.colConfig1.HeaderText = "Config"
        Me.colConfig1.Image = My.Resources.config
        Me.colConfig1.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.colConfig1.Name = "colConfig1"
        Me.colConfig1.ReadOnly = True
        Me.colConfig1.Width = 40
        '
        'colNombre1
        '
        Me.colNombre1.Frozen = True
        Me.colNombre1.HeaderText = "Nombre"
        Me.colNombre1.Name = "colNombre1"
        Me.colNombre1.ReadOnly = True
        Me.colNombre1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colNombre1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colNombre1.Width = 120
        '
        'colOption1
        '
        Me.colOption1.Frozen = True
        Me.colOption1.HeaderText = "Tipo"
        Me.colOption1.Name = "colOption1"
        Me.colOption1.ReadOnly = True
        Me.colOption1.Width = 120
        '
        'colEstado1
        '
        Me.colEstado1.Frozen = True
        Me.colEstado1.HeaderText = "Estado"
        Me.colEstado1.Image = My.Resources.botones_habilitado
        Me.colEstado1.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.colEstado1.Name = "colEstado1"
        Me.colEstado1.ReadOnly = True
        Me.colEstado1.Width = 40
        '
        'colUnidad1
        '
        Me.colUnidad1.Frozen = True
        Me.colUnidad1.HeaderText = "Unidad"
        Me.colUnidad1.Name = "colUnidad1"
        Me.colUnidad1.ReadOnly = True
        Me.colUnidad1.Width = 120
        '
        'dgvSalidas
        '
        Me.dgvSalidas.AllowUserToAddRows = False
        Me.dgvSalidas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvSalidas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSalidas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colId2, Me.colPin2, Me.colConfig2, Me.colNombre2, Me.colEstado2, Me.colUnidad2})
        Me.dgvSalidas.Location = New System.Drawing.Point(0, 50)
        Me.dgvSalidas.Name = "dgvSalidas"
        Me.dgvSalidas.RowHeadersVisible = False
        Me.dgvSalidas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSalidas.Size = New System.Drawing.Size(599, 90)
        Me.dgvSalidas.TabIndex = 3
        '
        'colId2
        '
        Me.colId2.Frozen = True
        Me.colId2.HeaderText = "ID"
        Me.colId2.Name = "colId2"
        Me.colId2.ReadOnly = True
        Me.colId2.Width = 40
        '
        'colPin2
        '
        Me.colPin2.Frozen = True
        Me.colPin2.HeaderText = "Pin"
        Me.colPin2.Name = "colPin2"
        Me.colPin2.ReadOnly = True
        Me.colPin2.Width = 40
        '
        'colConfig2
        '
        Me.colConfig2.Frozen = True
        Me.colConfig2.HeaderText = "Config"
        Me.colConfig2.Image = My.Resources.config
        Me.colConfig2.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.colConfig2.Name = "colConfig2"
        Me.colConfig2.ReadOnly = True
        Me.colConfig2.Width = 40
        '
        'colNombre2
        '
        Me.colNombre2.Frozen = True
        Me.colNombre2.HeaderText = "Nombre"
        Me.colNombre2.Name = "colNombre2"
        Me.colNombre2.ReadOnly = True
        Me.colNombre2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colNombre2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colNombre2.Width = 120
        '
        'colEstado2
        '
        Me.colEstado2.Frozen = True
        Me.colEstado2.HeaderText = "Estado"
        Me.colEstado2.Image = My.Resources.botones_habilitado
        Me.colEstado2.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.colEstado2.Name = "colEstado2"
        Me.colEstado2.ReadOnly = True
        Me.colEstado2.Width = 40
        '
        'colUnidad2
        '
        Me.colUnidad2.Frozen = True
        Me.colUnidad2.HeaderText = "Unidad"
        Me.colUnidad2.Name = "colUnidad2"
        Me.colUnidad2.ReadOnly = True
        Me.colUnidad2.Width = 120
        '
        'ssInfo
        '
        Me.ssInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslInfo})
        Me.ssInfo.Location = New System.Drawing.Point(0, 151)
        Me.ssInfo.Name = "ssInfo"
        Me.ssInfo.Size = New System.Drawing.Size(607, 22)
        Me.ssInfo.TabIndex = 4
        Me.ssInfo.Text = "StatusStrip1"
        '
        'tsslInfo
        '
        Me.tsslInfo.Name = "tsslInfo"
        Me.tsslInfo.Size = New System.Drawing.Size(156, 17)
        Me.tsslInfo.Text = "Seleccion Actual:  Entradas.-"
        '
        'dgvSalidasPWM
        '
        Me.dgvSalidasPWM.AllowUserToAddRows = False
        Me.dgvSalidasPWM.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvSalidasPWM.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSalidasPWM.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colId3, Me.colPin3, Me.colConfig3, Me.colNombre3, Me.colEstado3, Me.colUnidad3})
        Me.dgvSalidasPWM.Location = New System.Drawing.Point(0, 50)
        Me.dgvSalidasPWM.Name = "dgvSalidasPWM"
        Me.dgvSalidasPWM.RowHeadersVisible = False
        Me.dgvSalidasPWM.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSalidasPWM.Size = New System.Drawing.Size(599, 90)
        Me.dgvSalidasPWM.TabIndex = 5
        '
        'colId3
        '
        Me.colId3.Frozen = True
        Me.colId3.HeaderText = "ID"
        Me.colId3.Name = "colId3"
        Me.colId3.ReadOnly = True
        Me.colId3.Width = 40
        '
        'colPin3
        '
        Me.colPin3.Frozen = True
        Me.colPin3.HeaderText = "Pin"
        Me.colPin3.Name = "colPin3"
        Me.colPin3.ReadOnly = True
        Me.colPin3.Width = 40
        '
        'colConfig3
        '
        Me.colConfig3.Frozen = True
        Me.colConfig3.HeaderText = "Config"
        Me.colConfig3.Image = My.Resources.config
        Me.colConfig3.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.colConfig3.Name = "colConfig3"
        Me.colConfig3.ReadOnly = True
        Me.colConfig3.Width = 40
        '
        'colNombre3
        '
        Me.colNombre3.Frozen = True
        Me.colNombre3.HeaderText = "Nombre"
        Me.colNombre3.Name = "colNombre3"
        Me.colNombre3.ReadOnly = True
        Me.colNombre3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colNombre3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colNombre3.Width = 120
        '
        'colEstado3
        '
        Me.colEstado3.Frozen = True
        Me.colEstado3.HeaderText = "Estado"
        Me.colEstado3.Image = My.Resources.botones_habilitado
        Me.colEstado3.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.colEstado3.Name = "colEstado3"
        Me.colEstado3.ReadOnly = True
        Me.colEstado3.Width = 40
        '
        'colUnidad3
        '
        Me.colUnidad3.Frozen = True
        Me.colUnidad3.HeaderText = "Unidad"
        Me.colUnidad3.Name = "colUnidad3"
        Me.colUnidad3.ReadOnly = True
        Me.colUnidad3.Width = 120
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnHabilitar, Me.btnDeshabilitar})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 25)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(607, 25)
        Me.ToolStrip2.TabIndex = 6
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'btnHabilitar
        '
        Me.btnHabilitar.Image = My.Resources.botones_habilitado
        Me.btnHabilitar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHabilitar.Name = "btnHabilitar"
        Me.btnHabilitar.Size = New System.Drawing.Size(72, 22)
        Me.btnHabilitar.Text = "Habilitar"
        '
        'btnDeshabilitar
        '
        Me.btnDeshabilitar.Image = My.Resources.botones_deshabilitado
        Me.btnDeshabilitar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeshabilitar.Name = "btnDeshabilitar"
        Me.btnDeshabilitar.Size = New System.Drawing.Size(89, 22)
        Me.btnDeshabilitar.Text = "Deshabilitar"
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.Frozen = True
        Me.DataGridViewImageColumn1.HeaderText = "Config"
        Me.DataGridViewImageColumn1.Image = My.Resources.screwdriver
        Me.DataGridViewImageColumn1.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        Me.DataGridViewImageColumn1.Width = 45
        '
        'DataGridViewImageColumn2
        '
        Me.DataGridViewImageColumn2.Frozen = True
        Me.DataGridViewImageColumn2.HeaderText = "Estado"
        Me.DataGridViewImageColumn2.Image = My.Resources.hand_thumbsup
        Me.DataGridViewImageColumn2.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridViewImageColumn2.ReadOnly = True
        Me.DataGridViewImageColumn2.Width = 45
        '
        'DataGridViewImageColumn3
        '
        Me.DataGridViewImageColumn3.Frozen = True
        Me.DataGridViewImageColumn3.HeaderText = "Config"
        Me.DataGridViewImageColumn3.Image = My.Resources.config
        Me.DataGridViewImageColumn3.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn3.Name = "DataGridViewImageColumn3"
        Me.DataGridViewImageColumn3.ReadOnly = True
        Me.DataGridViewImageColumn3.Width = 45
        '
        'DataGridViewImageColumn4
        '
        Me.DataGridViewImageColumn4.Frozen = True
        Me.DataGridViewImageColumn4.HeaderText = "Estado"
        Me.DataGridViewImageColumn4.Image = My.Resources.botones_habilitado
        Me.DataGridViewImageColumn4.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn4.Name = "DataGridViewImageColumn4"
        Me.DataGridViewImageColumn4.ReadOnly = True
        Me.DataGridViewImageColumn4.Width = 45
        '
        'DataGridViewImageColumn5
        '
        Me.DataGridViewImageColumn5.Frozen = True
        Me.DataGridViewImageColumn5.HeaderText = "Config"
        Me.DataGridViewImageColumn5.Image = My.Resources.config
        Me.DataGridViewImageColumn5.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn5.Name = "DataGridViewImageColumn5"
        Me.DataGridViewImageColumn5.ReadOnly = True
        Me.DataGridViewImageColumn5.Width = 45
        '
        'DataGridViewImageColumn6
        '
        Me.DataGridViewImageColumn6.Frozen = True
        Me.DataGridViewImageColumn6.HeaderText = "Estado"
        Me.DataGridViewImageColumn6.Image = My.Resources.botones_habilitado
        Me.DataGridViewImageColumn6.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn6.Name = "DataGridViewImageColumn6"
        Me.DataGridViewImageColumn6.ReadOnly = True
        Me.DataGridViewImageColumn6.Width = 45
        '
        'DataGridViewImageColumn7
        '
        Me.DataGridViewImageColumn7.Frozen = True
        Me.DataGridViewImageColumn7.HeaderText = "Config"
        Me.DataGridViewImageColumn7.Image = My.Resources.config
        Me.DataGridViewImageColumn7.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn7.Name = "DataGridViewImageColumn7"
        Me.DataGridViewImageColumn7.ReadOnly = True
        Me.DataGridViewImageColumn7.Width = 45
        '
        'DataGridViewImageColumn8
        '
        Me.DataGridViewImageColumn8.Frozen = True
        Me.DataGridViewImageColumn8.HeaderText = "Estado"
        Me.DataGridViewImageColumn8.Image = My.Resources.botones_habilitado
        Me.DataGridViewImageColumn8.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn8.Name = "DataGridViewImageColumn8"
        Me.DataGridViewImageColumn8.ReadOnly = True
        Me.DataGridViewImageColumn8.Width = 45
        '
        'colIde
        '
        Me.colIde.Frozen = True
        Me.colIde.HeaderText = "ID"
        Me.colIde.Name = "colIde"
        Me.colIde.ReadOnly = True
        Me.colIde.Width = 40
        '
        'colPin
        '
        Me.colPin.Frozen = True
        Me.colPin.HeaderText = "Pin"
        Me.colPin.Name = "colPin"
        Me.colPin.ReadOnly = True
        Me.colPin.Width = 40
        '
        'colConfig
        '
        Me.colConfig.Frozen = True
        Me.colConfig.HeaderText = "Config"
        Me.colConfig.Image = My.Resources.config
        Me.colConfig.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.colConfig.Name = "colConfig"
        Me.colConfig.ReadOnly = True
        Me.colConfig.Width = 40
        '
        'colNombre
        '
        Me.colNombre.Frozen = True
        Me.colNombre.HeaderText = "Nombre"
        Me.colNombre.Name = "colNombre"
        Me.colNombre.ReadOnly = True
        Me.colNombre.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colNombre.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colNombre.Width = 120
        '
        'colOpcional
        '
        Me.colOpcional.Frozen = True
        Me.colOpcional.HeaderText = "Tipo"
        Me.colOpcional.Name = "colOpcional"
        Me.colOpcional.ReadOnly = True
        Me.colOpcional.Width = 120
        '
        'colCompensa
        '
        Me.colCompensa.Frozen = True
        Me.colCompensa.HeaderText = "Compensado"
        Me.colCompensa.Name = "colCompensa"
        Me.colCompensa.ReadOnly = True
        Me.colCompensa.Width = 80
        '
        'colEstado
        '
        Me.colEstado.Frozen = True
        Me.colEstado.HeaderText = "Estado"
        Me.colEstado.Image = My.Resources.botones_habilitado
        Me.colEstado.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.colEstado.Name = "colEstado"
        Me.colEstado.ReadOnly = True
        Me.colEstado.Width = 45
        '
        'colUnidad
        '
        Me.colUnidad.Frozen = True
        Me.colUnidad.HeaderText = "Unidad"
        Me.colUnidad.Name = "colUnidad"
        Me.colUnidad.ReadOnly = True
        Me.colUnidad.Width = 120
        '
        'frmListaEntradasSalidas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(607, 173)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.ssInfo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.dgvEntradas)
        Me.Controls.Add(Me.dgvSalidasPWM)
        Me.Controls.Add(Me.dgvSalidas)
        Me.Controls.Add(Me.dgvEntradasPulso)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(615, 200)
        Me.Name = "frmListaEntradasSalidas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Entradas y Salidas"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.dgvEntradas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvEntradasPulso, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSalidas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ssInfo.ResumeLayout(False)
        Me.ssInfo.PerformLayout()
        CType(Me.dgvSalidasPWM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents dgvEntradas As System.Windows.Forms.DataGridView
    Public WithEvents dgvEntradasPulso As System.Windows.Forms.DataGridView
    Public WithEvents dgvSalidas As System.Windows.Forms.DataGridView
    Public WithEvents dgvSalidasPWM As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbEntradas As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbEntradasPulso As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSalidas As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbActualizar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents ssInfo As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslInfo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsbSalidasPWM As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridViewImageColumn3 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn4 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn5 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn6 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn7 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn8 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colId1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPin1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colConfig1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colNombre1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOption1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEstado1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colUnidad1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colId2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPin2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colConfig2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colNombre2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEstado2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colUnidad2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colId3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPin3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colConfig3 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colNombre3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEstado3 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colUnidad3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnHabilitar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDeshabilitar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnFavori As System.Windows.Forms.ToolStripButton
    Public WithEvents btnAnclar As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbCalib As System.Windows.Forms.ToolStripButton
    Friend WithEvents colIde As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colConfig As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colNombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOpcional As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCompensa As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colEstado As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colUnidad As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
