<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListaOBD2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmListaOBD2))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnDeshabilitar = New System.Windows.Forms.ToolStripButton()
        Me.tsbActualizar = New System.Windows.Forms.ToolStripButton()
        Me.btnAnclar = New System.Windows.Forms.ToolStripButton()
        Me.btnFavori = New System.Windows.Forms.ToolStripButton()
        Me.btnHabilitar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnConfigOtro = New System.Windows.Forms.ToolStripButton()
        Me.dgvOBD2 = New System.Windows.Forms.DataGridView()
        Me.colIde = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colConfig = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colNombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEstado = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colUnidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.dgvOBD2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDeshabilitar, Me.tsbActualizar, Me.btnAnclar, Me.btnFavori, Me.btnHabilitar, Me.ToolStripSeparator2, Me.btnConfigOtro})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(439, 25)
        Me.ToolStrip1.TabIndex = 7
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnDeshabilitar
        '
        Me.btnDeshabilitar.Image = My.Resources.botones_deshabilitado
        Me.btnDeshabilitar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeshabilitar.Name = "btnDeshabilitar"
        Me.btnDeshabilitar.Size = New System.Drawing.Size(83, 22)
        Me.btnDeshabilitar.Text = "Deshabilitar"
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
        'btnHabilitar
        '
        Me.btnHabilitar.Image = My.Resources.botones_habilitado
        Me.btnHabilitar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHabilitar.Name = "btnHabilitar"
        Me.btnHabilitar.Size = New System.Drawing.Size(66, 22)
        Me.btnHabilitar.Text = "Habilitar"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnConfigOtro
        '
        Me.btnConfigOtro.Image = My.Resources.gear
        Me.btnConfigOtro.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnConfigOtro.Name = "btnConfigOtro"
        Me.btnConfigOtro.Size = New System.Drawing.Size(93, 22)
        Me.btnConfigOtro.Text = "Configuración"
        '
        'dgvOBD2
        '
        Me.dgvOBD2.AllowUserToAddRows = False
        Me.dgvOBD2.AllowUserToDeleteRows = False
        Me.dgvOBD2.AllowUserToResizeRows = False
        Me.dgvOBD2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvOBD2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOBD2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colIde, Me.colPin, Me.colConfig, Me.colNombre, Me.colEstado, Me.colUnidad})
        Me.dgvOBD2.Location = New System.Drawing.Point(0, 28)
        Me.dgvOBD2.Name = "dgvOBD2"
        Me.dgvOBD2.RowHeadersVisible = False
        Me.dgvOBD2.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvOBD2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvOBD2.Size = New System.Drawing.Size(435, 91)
        Me.dgvOBD2.TabIndex = 6
        '
        'colIde
        '
        Me.colIde.Frozen = True
        Me.colIde.HeaderText = "ID"
        Me.colIde.Name = "colIde"
        Me.colIde.ReadOnly = True
        Me.colIde.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colIde.Width = 40
        '
        'colPin
        '
        Me.colPin.Frozen = True
        Me.colPin.HeaderText = "Pin"
        Me.colPin.Name = "colPin"
        Me.colPin.ReadOnly = True
        Me.colPin.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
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
        Me.colConfig.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colConfig.Width = 40
        '
        'colNombre
        '
        Me.colNombre.Frozen = True
        Me.colNombre.HeaderText = "Nombre"
        Me.colNombre.Name = "colNombre"
        Me.colNombre.ReadOnly = True
        Me.colNombre.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colNombre.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colNombre.Width = 120
        '
        'colEstado
        '
        Me.colEstado.Frozen = True
        Me.colEstado.HeaderText = "Estado"
        Me.colEstado.Image = My.Resources.botones_habilitado
        Me.colEstado.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.colEstado.Name = "colEstado"
        Me.colEstado.ReadOnly = True
        Me.colEstado.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colEstado.Width = 45
        '
        'colUnidad
        '
        Me.colUnidad.Frozen = True
        Me.colUnidad.HeaderText = "Unidad"
        Me.colUnidad.Name = "colUnidad"
        Me.colUnidad.ReadOnly = True
        Me.colUnidad.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colUnidad.Width = 120
        '
        'frmListaOBD2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(439, 130)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.dgvOBD2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(447, 157)
        Me.Name = "frmListaOBD2"
        Me.Text = "OBD2"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.dgvOBD2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbActualizar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnHabilitar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDeshabilitar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnConfigOtro As System.Windows.Forms.ToolStripButton
    Friend WithEvents colIde As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colConfig As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colNombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEstado As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colUnidad As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents btnAnclar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnFavori As System.Windows.Forms.ToolStripButton
    Public WithEvents dgvOBD2 As System.Windows.Forms.DataGridView
End Class
