<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListaShiftsPaddle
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
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnDeshabilitar = New System.Windows.Forms.ToolStripButton()
        Me.tsbActualizar = New System.Windows.Forms.ToolStripButton()
        Me.btnAnclar = New System.Windows.Forms.ToolStripButton()
        Me.btnFavori = New System.Windows.Forms.ToolStripButton()
        Me.btnHabilitar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnShifts = New System.Windows.Forms.ToolStripButton()
        Me.btnValves = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnConfigOtro = New System.Windows.Forms.ToolStripButton()
        Me.grilla = New System.Windows.Forms.DataGridView()
        Me.colIde = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colConfig = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colNombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEstado = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colUnidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.grilla, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDeshabilitar, Me.tsbActualizar, Me.btnAnclar, Me.btnFavori, Me.btnHabilitar, Me.ToolStripSeparator1, Me.btnShifts, Me.btnValves, Me.ToolStripSeparator2, Me.btnConfigOtro})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(439, 25)
        Me.ToolStrip1.Text = "ToolStrip1"
        Me.ToolStrip1.TabIndex = 1
        '
        'btnDeshabilitar
        '
        Me.btnDeshabilitar.Image = My.Resources.Resources.botones_deshabilitado
        Me.btnDeshabilitar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeshabilitar.Name = "btnDeshabilitar"
        Me.btnDeshabilitar.Size = New System.Drawing.Size(107, 22)
        Me.btnDeshabilitar.Text = "Deshabilitar"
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
        'btnHabilitar
        '
        Me.btnHabilitar.Image = My.Resources.Resources.botones_habilitado
        Me.btnHabilitar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHabilitar.Name = "btnHabilitar"
        Me.btnHabilitar.Size = New System.Drawing.Size(86, 22)
        Me.btnHabilitar.Text = "Habilitar"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnShifts
        '
        Me.btnShifts.Image = My.Resources.Resources.gear_shift
        Me.btnShifts.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnShifts.Name = "btnShifts"
        Me.btnShifts.Size = New System.Drawing.Size(65, 22)
        Me.btnShifts.Text = "Shifts"
        '
        'btnValves
        '
        Me.btnValves.Image = My.Resources.Resources.PaddleShift
        Me.btnValves.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnValves.Name = "btnValves"
        Me.btnValves.Size = New System.Drawing.Size(65, 22)
        Me.btnValves.Text = "Valves"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnConfigOtro
        '
        Me.btnConfigOtro.Image = My.Resources.Resources.gear
        Me.btnConfigOtro.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnConfigOtro.Name = "btnConfigOtro"
        Me.btnConfigOtro.Size = New System.Drawing.Size(65, 22)
        Me.btnConfigOtro.Text = "Master"
        '
        'grilla
        '
        Me.grilla.AllowUserToAddRows = False
        Me.grilla.AllowUserToDeleteRows = False
        Me.grilla.AllowUserToResizeRows = False
        Me.grilla.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grilla.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grilla.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colIde, Me.colPin, Me.colConfig, Me.colNombre, Me.colEstado, Me.colUnidad})
        Me.grilla.Location = New System.Drawing.Point(0, 28)
        Me.grilla.Name = "grilla"
        Me.grilla.RowHeadersVisible = False
        Me.grilla.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grilla.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grilla.Size = New System.Drawing.Size(435, 120)
        Me.grilla.TabIndex = 2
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
        Me.colConfig.Image = My.Resources.Resources.config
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
        Me.colNombre.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colNombre.Name = "colNombre"
        Me.colNombre.ReadOnly = True
        Me.colNombre.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colNombre.Width = 120
        '
        'colEstado
        '
        Me.colEstado.Frozen = True
        Me.colEstado.HeaderText = "Estado"
        Me.colEstado.Image = My.Resources.Resources.botones_habilitado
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
        'frmListaShiftsPaddle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(439, 150)
        Me.Controls.Add(Me.grilla)
        Me.Controls.Add(Me.ToolStrip1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(447, 177)
        Me.Name = "frmListaShiftsPaddle"
        Me.Text = "Paddle Shift"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.grilla, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnDeshabilitar As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbActualizar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnAnclar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnFavori As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHabilitar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnShifts As System.Windows.Forms.ToolStripButton
    Public WithEvents btnValves As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnConfigOtro As System.Windows.Forms.ToolStripButton
    Public WithEvents grilla As System.Windows.Forms.DataGridView
    Friend WithEvents colIde As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colConfig As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colNombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEstado As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colUnidad As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
