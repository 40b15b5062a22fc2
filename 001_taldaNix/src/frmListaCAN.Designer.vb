<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListaCAN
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmListaCAN))
        Me.dgvCan = New System.Windows.Forms.DataGridView
        Me.colIde = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPin = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colConfig = New System.Windows.Forms.DataGridViewImageColumn
        Me.colNombre = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colOpcional = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colEstado = New System.Windows.Forms.DataGridViewImageColumn
        Me.colUnidad = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tsbActualizar = New System.Windows.Forms.ToolStripButton
        Me.btnAnclar = New System.Windows.Forms.ToolStripButton
        Me.btnFavori = New System.Windows.Forms.ToolStripButton
        Me.btnDeshabilitar = New System.Windows.Forms.ToolStripButton
        Me.btnHabilitar = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnConfigMaster = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btnExportar = New System.Windows.Forms.ToolStripButton
        Me.btnImportar = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnEliminar = New System.Windows.Forms.ToolStripButton
        Me.dgvCanSubCH = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewImageColumn3 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colEstado2 = New System.Windows.Forms.DataGridViewImageColumn
        Me.colUnidad2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        CType(Me.dgvCan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.dgvCanSubCH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvCan
        '
        Me.dgvCan.AllowUserToAddRows = False
        Me.dgvCan.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCan.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colIde, Me.colPin, Me.colConfig, Me.colNombre, Me.colOpcional, Me.colEstado, Me.colUnidad})
        Me.dgvCan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCan.Location = New System.Drawing.Point(0, 0)
        Me.dgvCan.MinimumSize = New System.Drawing.Size(473, 75)
        Me.dgvCan.Name = "dgvCan"
        Me.dgvCan.RowHeadersVisible = False
        Me.dgvCan.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCan.Size = New System.Drawing.Size(476, 88)
        Me.dgvCan.TabIndex = 2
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
        Me.colOpcional.Width = 42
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
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbActualizar, Me.btnAnclar, Me.btnFavori, Me.btnDeshabilitar, Me.btnHabilitar, Me.ToolStripSeparator1, Me.btnConfigMaster, Me.ToolStripSeparator3, Me.btnExportar, Me.btnImportar, Me.ToolStripSeparator2, Me.btnEliminar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(892, 25)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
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
        'btnDeshabilitar
        '
        Me.btnDeshabilitar.Image = My.Resources.botones_deshabilitado
        Me.btnDeshabilitar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeshabilitar.Name = "btnDeshabilitar"
        Me.btnDeshabilitar.Size = New System.Drawing.Size(83, 22)
        Me.btnDeshabilitar.Text = "Deshabilitar"
        '
        'btnHabilitar
        '
        Me.btnHabilitar.Image = My.Resources.botones_habilitado
        Me.btnHabilitar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHabilitar.Name = "btnHabilitar"
        Me.btnHabilitar.Size = New System.Drawing.Size(66, 22)
        Me.btnHabilitar.Text = "Habilitar"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnConfigMaster
        '
        Me.btnConfigMaster.Image = My.Resources.gear
        Me.btnConfigMaster.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnConfigMaster.Name = "btnConfigMaster"
        Me.btnConfigMaster.Size = New System.Drawing.Size(93, 22)
        Me.btnConfigMaster.Text = "Configuración"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'btnExportar
        '
        Me.btnExportar.Image = My.Resources.exportar
        Me.btnExportar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExportar.Name = "btnExportar"
        Me.btnExportar.Size = New System.Drawing.Size(69, 22)
        Me.btnExportar.Text = "&Exportar"
        '
        'btnImportar
        '
        Me.btnImportar.Image = My.Resources.importar
        Me.btnImportar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImportar.Name = "btnImportar"
        Me.btnImportar.Size = New System.Drawing.Size(69, 22)
        Me.btnImportar.Text = "&Importar"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnEliminar
        '
        Me.btnEliminar.Image = My.Resources.close_mini
        Me.btnEliminar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEliminar.Name = "btnEliminar"
        Me.btnEliminar.Size = New System.Drawing.Size(63, 22)
        Me.btnEliminar.Text = "&Eliminar"
        '
        'dgvCanSubCH
        '
        Me.dgvCanSubCH.AllowUserToAddRows = False
        Me.dgvCanSubCH.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCanSubCH.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewImageColumn3, Me.DataGridViewTextBoxColumn3, Me.colEstado2, Me.colUnidad2})
        Me.dgvCanSubCH.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCanSubCH.Location = New System.Drawing.Point(0, 0)
        Me.dgvCanSubCH.MinimumSize = New System.Drawing.Size(409, 75)
        Me.dgvCanSubCH.MultiSelect = False
        Me.dgvCanSubCH.Name = "dgvCanSubCH"
        Me.dgvCanSubCH.RowHeadersVisible = False
        Me.dgvCanSubCH.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCanSubCH.Size = New System.Drawing.Size(412, 88)
        Me.dgvCanSubCH.TabIndex = 3
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.Frozen = True
        Me.DataGridViewTextBoxColumn1.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 40
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.Frozen = True
        Me.DataGridViewTextBoxColumn2.HeaderText = "Pin"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 40
        '
        'DataGridViewImageColumn3
        '
        Me.DataGridViewImageColumn3.Frozen = True
        Me.DataGridViewImageColumn3.HeaderText = "Config"
        Me.DataGridViewImageColumn3.Image = My.Resources.config
        Me.DataGridViewImageColumn3.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn3.Name = "DataGridViewImageColumn3"
        Me.DataGridViewImageColumn3.ReadOnly = True
        Me.DataGridViewImageColumn3.Width = 40
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.Frozen = True
        Me.DataGridViewTextBoxColumn3.HeaderText = "Nombre"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.Width = 120
        '
        'colEstado2
        '
        Me.colEstado2.Frozen = True
        Me.colEstado2.HeaderText = "Estado"
        Me.colEstado2.Name = "colEstado2"
        Me.colEstado2.ReadOnly = True
        Me.colEstado2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colEstado2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colEstado2.Width = 42
        '
        'colUnidad2
        '
        Me.colUnidad2.Frozen = True
        Me.colUnidad2.HeaderText = "Unidad"
        Me.colUnidad2.Name = "colUnidad2"
        Me.colUnidad2.ReadOnly = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 25)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgvCan)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgvCanSubCH)
        Me.SplitContainer1.Size = New System.Drawing.Size(892, 88)
        Me.SplitContainer1.SplitterDistance = 476
        Me.SplitContainer1.TabIndex = 4
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.Frozen = True
        Me.DataGridViewImageColumn1.HeaderText = "Config"
        Me.DataGridViewImageColumn1.Image = My.Resources.config
        Me.DataGridViewImageColumn1.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        Me.DataGridViewImageColumn1.Width = 45
        '
        'DataGridViewImageColumn2
        '
        Me.DataGridViewImageColumn2.Frozen = True
        Me.DataGridViewImageColumn2.HeaderText = "Estado"
        Me.DataGridViewImageColumn2.Image = My.Resources.botones_habilitado
        Me.DataGridViewImageColumn2.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridViewImageColumn2.ReadOnly = True
        Me.DataGridViewImageColumn2.Width = 45
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmListaCAN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(892, 113)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(900, 140)
        Me.Name = "frmListaCAN"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "CAN"
        CType(Me.dgvCan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.dgvCanSubCH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbActualizar As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents dgvCanSubCH As System.Windows.Forms.DataGridView
    Friend WithEvents colIde As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colConfig As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colNombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOpcional As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEstado As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colUnidad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn3 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEstado2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colUnidad2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnDeshabilitar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHabilitar As System.Windows.Forms.ToolStripButton
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents btnConfigMaster As System.Windows.Forms.ToolStripButton
    Public WithEvents btnAnclar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnFavori As System.Windows.Forms.ToolStripButton
    Public WithEvents dgvCan As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnEliminar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnImportar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnExportar As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
