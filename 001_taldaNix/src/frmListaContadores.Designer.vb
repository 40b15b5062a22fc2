<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListaContadores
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmListaContadores))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tspTodo = New System.Windows.Forms.ToolStripButton
        Me.tsbActualizar = New System.Windows.Forms.ToolStripButton
        Me.btnAnclar = New System.Windows.Forms.ToolStripButton
        Me.btnFavori = New System.Windows.Forms.ToolStripButton
        Me.tsbNada = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnReset = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnDeshabilitar = New System.Windows.Forms.ToolStripButton
        Me.btnHabilitar = New System.Windows.Forms.ToolStripButton
        Me.dgvContadores = New System.Windows.Forms.DataGridView
        Me.colIde = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPin = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colConfig = New System.Windows.Forms.DataGridViewImageColumn
        Me.colNombre = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colEstado = New System.Windows.Forms.DataGridViewImageColumn
        Me.colUnidad = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colReset = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ToolStrip1.SuspendLayout()
        CType(Me.dgvContadores, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tspTodo, Me.tsbActualizar, Me.btnAnclar, Me.btnFavori, Me.tsbNada, Me.ToolStripSeparator1, Me.btnReset, Me.ToolStripSeparator2, Me.btnDeshabilitar, Me.btnHabilitar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(607, 25)
        Me.ToolStrip1.TabIndex = 5
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tspTodo
        '
        Me.tspTodo.Image = My.Resources.Resources.checkmark
        Me.tspTodo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tspTodo.Name = "tspTodo"
        Me.tspTodo.Size = New System.Drawing.Size(81, 22)
        Me.tspTodo.Text = "Seleccionar"
        '
        'tsbActualizar
        '
        Me.tsbActualizar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbActualizar.Image = My.Resources.Resources.actualizar
        Me.tsbActualizar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbActualizar.Name = "tsbActualizar"
        Me.tsbActualizar.Size = New System.Drawing.Size(23, 22)
        Me.tsbActualizar.ToolTipText = "Actualizar"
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
        '
        'tsbNada
        '
        Me.tsbNada.Image = My.Resources.Resources.checkmark_no
        Me.tsbNada.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbNada.Name = "tsbNada"
        Me.tsbNada.Size = New System.Drawing.Size(93, 22)
        Me.tsbNada.Text = "Deseleccionar"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnReset
        '
        Me.btnReset.Image = My.Resources.Resources.undo
        Me.btnReset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(55, 22)
        Me.btnReset.Text = "Reset"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnDeshabilitar
        '
        Me.btnDeshabilitar.Image = My.Resources.Resources.botones_deshabilitado
        Me.btnDeshabilitar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeshabilitar.Name = "btnDeshabilitar"
        Me.btnDeshabilitar.Size = New System.Drawing.Size(83, 22)
        Me.btnDeshabilitar.Text = "Deshabilitar"
        '
        'btnHabilitar
        '
        Me.btnHabilitar.Image = My.Resources.Resources.botones_habilitado
        Me.btnHabilitar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHabilitar.Name = "btnHabilitar"
        Me.btnHabilitar.Size = New System.Drawing.Size(66, 22)
        Me.btnHabilitar.Text = "Habilitar"
        '
        'dgvContadores
        '
        Me.dgvContadores.AllowUserToAddRows = False
        Me.dgvContadores.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvContadores.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvContadores.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colIde, Me.colPin, Me.colConfig, Me.colNombre, Me.colEstado, Me.colUnidad, Me.colReset})
        Me.dgvContadores.Location = New System.Drawing.Point(4, 27)
        Me.dgvContadores.Name = "dgvContadores"
        Me.dgvContadores.RowHeadersVisible = False
        Me.dgvContadores.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvContadores.Size = New System.Drawing.Size(599, 82)
        Me.dgvContadores.TabIndex = 4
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
        'colEstado
        '
        Me.colEstado.Frozen = True
        Me.colEstado.HeaderText = "Estado"
        Me.colEstado.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.colEstado.Name = "colEstado"
        Me.colEstado.ReadOnly = True
        Me.colEstado.Width = 43
        '
        'colUnidad
        '
        Me.colUnidad.Frozen = True
        Me.colUnidad.HeaderText = "Unidad"
        Me.colUnidad.Name = "colUnidad"
        Me.colUnidad.ReadOnly = True
        Me.colUnidad.Width = 120
        '
        'colReset
        '
        Me.colReset.HeaderText = "Reset"
        Me.colReset.Name = "colReset"
        Me.colReset.Width = 45
        '
        'frmListaContadores
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(607, 112)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.dgvContadores)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(615, 135)
        Me.Name = "frmListaContadores"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Contadores"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.dgvContadores, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbActualizar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnReset As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbNada As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tspTodo As System.Windows.Forms.ToolStripButton
    Friend WithEvents colIde As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colConfig As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colNombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEstado As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colUnidad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colReset As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDeshabilitar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHabilitar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnAnclar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnFavori As System.Windows.Forms.ToolStripButton
    Public WithEvents dgvContadores As System.Windows.Forms.DataGridView
End Class
