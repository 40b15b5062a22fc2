Imports Taldavo

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdquisicion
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdquisicion))
		Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
		Me.gridListFile = New System.Windows.Forms.DataGridView
		Me.colRef = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.colSize = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.colDur = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.colFecha = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.colfec = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.dateFiles_End = New System.Windows.Forms.DateTimePicker
		Me.dateFiles_First = New System.Windows.Forms.DateTimePicker
		Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
		Me.btnNuevaCarpeta = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
		Me.btnDownload = New System.Windows.Forms.ToolStripButton
		Me.tsbActualizar = New System.Windows.Forms.ToolStripButton
		Me.btnAnclar = New System.Windows.Forms.ToolStripButton
		Me.btnFavori = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
		Me.tsbEliminar = New System.Windows.Forms.ToolStripButton
		Me.btnEliminar = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
		Me.tspTodo = New System.Windows.Forms.ToolStripButton
		Me.tsbNada = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
		Me.btnDelAllEnc = New System.Windows.Forms.ToolStripButton
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.btnCancel = New System.Windows.Forms.Button
		Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
		Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
		Me.tsslInfo = New System.Windows.Forms.ToolStripStatusLabel
		Me.lblEstado = New System.Windows.Forms.ToolStripStatusLabel
		Me.tsslBar = New System.Windows.Forms.ToolStripProgressBar
		Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
		Me.timer = New System.Windows.Forms.Timer(Me.components)
		Me.gb1 = New System.Windows.Forms.GroupBox
		Me.btnCancelar = New System.Windows.Forms.Button
		Me.btnGuardar = New System.Windows.Forms.Button
		Me.txtNueva = New System.Windows.Forms.TextBox
		Me.gb2 = New System.Windows.Forms.GroupBox
		Me.btnCancelarD = New System.Windows.Forms.Button
		Me.treeSaveFile = New System.Windows.Forms.TreeView
		Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
		Me.ofdAbrir = New System.Windows.Forms.OpenFileDialog
		CType(Me.gridListFile, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ToolStrip1.SuspendLayout()
		Me.StatusStrip1.SuspendLayout()
		Me.gb1.SuspendLayout()
		Me.gb2.SuspendLayout()
		Me.SplitContainer1.Panel1.SuspendLayout()
		Me.SplitContainer1.Panel2.SuspendLayout()
		Me.SplitContainer1.SuspendLayout()
		Me.SuspendLayout()
		'
		'ImageList1
		'
		Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
		Me.ImageList1.Images.SetKeyName(0, "a")
		Me.ImageList1.Images.SetKeyName(1, "b")
		'
		'gridListFile
		'
		Me.gridListFile.AllowUserToAddRows = False
		Me.gridListFile.AllowUserToDeleteRows = False
		Me.gridListFile.AllowUserToOrderColumns = True
		Me.gridListFile.AllowUserToResizeColumns = False
		Me.gridListFile.AllowUserToResizeRows = False
		Me.gridListFile.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.gridListFile.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colRef, Me.colName, Me.colSize, Me.colDur, Me.colFecha, Me.colfec})
		DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
		DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
		DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.Black
		DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
		Me.gridListFile.DefaultCellStyle = DataGridViewCellStyle1
		Me.gridListFile.Dock = System.Windows.Forms.DockStyle.Fill
		Me.gridListFile.Location = New System.Drawing.Point(0, 0)
		Me.gridListFile.Name = "gridListFile"
		Me.gridListFile.RowHeadersVisible = False
		Me.gridListFile.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.gridListFile.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.gridListFile.Size = New System.Drawing.Size(506, 337)
		Me.gridListFile.TabIndex = 194
		'
		'colRef
		'
		Me.colRef.Frozen = True
		Me.colRef.HeaderText = "ID"
		Me.colRef.MaxInputLength = 10
		Me.colRef.Name = "colRef"
		Me.colRef.ReadOnly = True
		Me.colRef.Width = 40
		'
		'colName
		'
		Me.colName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
		Me.colName.Frozen = True
		Me.colName.HeaderText = "Nombre de Archivo"
		Me.colName.Name = "colName"
		Me.colName.ReadOnly = True
		Me.colName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
		Me.colName.Width = 220
		'
		'colSize
		'
		Me.colSize.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
		DataGridViewCellStyle2.NullValue = Nothing
		Me.colSize.DefaultCellStyle = DataGridViewCellStyle2
		Me.colSize.Frozen = True
		Me.colSize.HeaderText = "Tamaño (Bytes)"
		Me.colSize.Name = "colSize"
		Me.colSize.ReadOnly = True
		Me.colSize.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
		Me.colSize.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
		Me.colSize.Width = 5
		'
		'colDur
		'
		Me.colDur.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
		Me.colDur.Frozen = True
		Me.colDur.HeaderText = "Duración"
		Me.colDur.Name = "colDur"
		Me.colDur.ReadOnly = True
		Me.colDur.Width = 5
		'
		'colFecha
		'
		Me.colFecha.Frozen = True
		Me.colFecha.HeaderText = "Fecha"
		Me.colFecha.Name = "colFecha"
		Me.colFecha.ReadOnly = True
		Me.colFecha.Width = 140
		'
		'colfec
		'
		Me.colfec.Frozen = True
		Me.colfec.HeaderText = "fec_oculta"
		Me.colfec.Name = "colfec"
		Me.colfec.ReadOnly = True
		Me.colfec.Visible = False
		'
		'dateFiles_End
		'
		Me.dateFiles_End.Checked = False
		Me.dateFiles_End.CustomFormat = "dddd, dd MMMM  yyyy"
		Me.dateFiles_End.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dateFiles_End.Location = New System.Drawing.Point(4, 71)
		Me.dateFiles_End.Name = "dateFiles_End"
		Me.dateFiles_End.ShowCheckBox = True
		Me.dateFiles_End.Size = New System.Drawing.Size(223, 20)
		Me.dateFiles_End.TabIndex = 190
		Me.dateFiles_End.Value = New Date(2011, 5, 2, 0, 0, 0, 0)
		'
		'dateFiles_First
		'
		Me.dateFiles_First.Checked = False
		Me.dateFiles_First.CustomFormat = "dddd, dd MMMM  yyyy"
		Me.dateFiles_First.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dateFiles_First.Location = New System.Drawing.Point(3, 30)
		Me.dateFiles_First.Name = "dateFiles_First"
		Me.dateFiles_First.ShowCheckBox = True
		Me.dateFiles_First.Size = New System.Drawing.Size(224, 20)
		Me.dateFiles_First.TabIndex = 189
		Me.dateFiles_First.Value = New Date(2011, 5, 1, 0, 0, 0, 0)
		'
		'ToolStrip1
		'
		Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuevaCarpeta, Me.ToolStripSeparator3, Me.btnDownload, Me.tsbActualizar, Me.btnAnclar, Me.btnFavori, Me.ToolStripSeparator1, Me.tsbEliminar, Me.btnEliminar, Me.ToolStripSeparator2, Me.tspTodo, Me.tsbNada, Me.ToolStripSeparator4, Me.btnDelAllEnc})
		Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
		Me.ToolStrip1.Name = "ToolStrip1"
		Me.ToolStrip1.Size = New System.Drawing.Size(778, 25)
		Me.ToolStrip1.TabIndex = 200
		Me.ToolStrip1.Text = "ToolStrip1"
		'
		'btnNuevaCarpeta
		'
		Me.btnNuevaCarpeta.Image = My.Resources.Resources.folder
		Me.btnNuevaCarpeta.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.btnNuevaCarpeta.Name = "btnNuevaCarpeta"
		Me.btnNuevaCarpeta.Size = New System.Drawing.Size(105, 22)
		Me.btnNuevaCarpeta.Text = "Nueva Carpeta"
		'
		'ToolStripSeparator3
		'
		Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
		Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
		'
		'btnDownload
		'
		Me.btnDownload.Enabled = False
		Me.btnDownload.Image = My.Resources.Resources.download
		Me.btnDownload.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.btnDownload.Name = "btnDownload"
		Me.btnDownload.Size = New System.Drawing.Size(79, 22)
		Me.btnDownload.Text = "Descargar"
		'
		'tsbActualizar
		'
		Me.tsbActualizar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.tsbActualizar.Image = My.Resources.Resources.actualizar
		Me.tsbActualizar.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbActualizar.Name = "tsbActualizar"
		Me.tsbActualizar.Size = New System.Drawing.Size(23, 22)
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
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
		'
		'tsbEliminar
		'
		Me.tsbEliminar.Enabled = False
		Me.tsbEliminar.Image = My.Resources.Resources.del
		Me.tsbEliminar.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbEliminar.Name = "tsbEliminar"
		Me.tsbEliminar.Size = New System.Drawing.Size(70, 22)
		Me.tsbEliminar.Text = "Eliminar"
		'
		'btnEliminar
		'
		Me.btnEliminar.Image = My.Resources.Resources.del
		Me.btnEliminar.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.btnEliminar.Name = "btnEliminar"
		Me.btnEliminar.Size = New System.Drawing.Size(98, 22)
		Me.btnEliminar.Text = "Eliminar todo"
		'
		'ToolStripSeparator2
		'
		Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
		Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
		'
		'tspTodo
		'
		Me.tspTodo.Image = My.Resources.Resources.checkmark
		Me.tspTodo.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tspTodo.Name = "tspTodo"
		Me.tspTodo.Size = New System.Drawing.Size(87, 22)
		Me.tspTodo.Text = "Seleccionar"
		'
		'tsbNada
		'
		Me.tsbNada.Image = My.Resources.Resources.checkmark_no
		Me.tsbNada.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbNada.Name = "tsbNada"
		Me.tsbNada.Size = New System.Drawing.Size(100, 22)
		Me.tsbNada.Text = "Deseleccionar"
		'
		'ToolStripSeparator4
		'
		Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
		Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
		'
		'btnDelAllEnc
		'
		Me.btnDelAllEnc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.btnDelAllEnc.Image = CType(resources.GetObject("btnDelAllEnc.Image"), System.Drawing.Image)
		Me.btnDelAllEnc.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.btnDelAllEnc.Name = "btnDelAllEnc"
		Me.btnDelAllEnc.Size = New System.Drawing.Size(73, 22)
		Me.btnDelAllEnc.Text = "Enviar CMD"
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(3, 55)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(54, 13)
		Me.Label2.TabIndex = 197
		Me.Label2.Text = "Fecha Fin"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(3, 14)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(65, 13)
		Me.Label1.TabIndex = 196
		Me.Label1.Text = "Fecha Inicio"
		'
		'btnCancel
		'
		Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnCancel.Location = New System.Drawing.Point(10, 204)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(46, 31)
		Me.btnCancel.TabIndex = 195
		Me.btnCancel.TabStop = False
		Me.btnCancel.Text = "Salir"
		Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'StatusStrip1
		'
		Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel2, Me.tsslInfo, Me.lblEstado, Me.tsslBar, Me.ToolStripStatusLabel1})
		Me.StatusStrip1.Location = New System.Drawing.Point(0, 362)
		Me.StatusStrip1.Name = "StatusStrip1"
		Me.StatusStrip1.Size = New System.Drawing.Size(778, 22)
		Me.StatusStrip1.TabIndex = 202
		Me.StatusStrip1.Text = "StatusStrip1"
		'
		'ToolStripStatusLabel2
		'
		Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
		Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(22, 17)
		Me.ToolStripStatusLabel2.Text = "     "
		'
		'tsslInfo
		'
		Me.tsslInfo.Name = "tsslInfo"
		Me.tsslInfo.Size = New System.Drawing.Size(0, 17)
		'
		'lblEstado
		'
		Me.lblEstado.AutoSize = False
		Me.lblEstado.Name = "lblEstado"
		Me.lblEstado.Size = New System.Drawing.Size(200, 17)
		'
		'tsslBar
		'
		Me.tsslBar.Name = "tsslBar"
		Me.tsslBar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.tsslBar.Size = New System.Drawing.Size(100, 16)
		'
		'ToolStripStatusLabel1
		'
		Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
		Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
		'
		'timer
		'
		Me.timer.Interval = 1000
		'
		'gb1
		'
		Me.gb1.BackColor = System.Drawing.SystemColors.Control
		Me.gb1.Controls.Add(Me.btnCancelar)
		Me.gb1.Controls.Add(Me.btnGuardar)
		Me.gb1.Controls.Add(Me.txtNueva)
		Me.gb1.Location = New System.Drawing.Point(12, 25)
		Me.gb1.Name = "gb1"
		Me.gb1.Size = New System.Drawing.Size(330, 77)
		Me.gb1.TabIndex = 198
		Me.gb1.TabStop = False
		Me.gb1.Visible = False
		'
		'btnCancelar
		'
		Me.btnCancelar.Image = My.Resources.Resources.cancelar
		Me.btnCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.btnCancelar.Location = New System.Drawing.Point(291, 23)
		Me.btnCancelar.Name = "btnCancelar"
		Me.btnCancelar.Size = New System.Drawing.Size(32, 31)
		Me.btnCancelar.TabIndex = 255
		Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'btnGuardar
		'
		Me.btnGuardar.Image = My.Resources.Resources.guardar
		Me.btnGuardar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.btnGuardar.Location = New System.Drawing.Point(253, 23)
		Me.btnGuardar.Name = "btnGuardar"
		Me.btnGuardar.Size = New System.Drawing.Size(32, 31)
		Me.btnGuardar.TabIndex = 254
		Me.btnGuardar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txtNueva
		'
		Me.txtNueva.Location = New System.Drawing.Point(15, 29)
		Me.txtNueva.MaxLength = 250
		Me.txtNueva.Name = "txtNueva"
		Me.txtNueva.Size = New System.Drawing.Size(232, 20)
		Me.txtNueva.TabIndex = 0
		'
		'gb2
		'
		Me.gb2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.gb2.BackColor = System.Drawing.SystemColors.Control
		Me.gb2.Controls.Add(Me.btnCancelarD)
		Me.gb2.Location = New System.Drawing.Point(7, 278)
		Me.gb2.Name = "gb2"
		Me.gb2.Size = New System.Drawing.Size(191, 72)
		Me.gb2.TabIndex = 256
		Me.gb2.TabStop = False
		Me.gb2.Text = "Detener la/s descarga/s"
		Me.gb2.Visible = False
		'
		'btnCancelarD
		'
		Me.btnCancelarD.Image = My.Resources.Resources.cancelar
		Me.btnCancelarD.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.btnCancelarD.Location = New System.Drawing.Point(28, 27)
		Me.btnCancelarD.Name = "btnCancelarD"
		Me.btnCancelarD.Size = New System.Drawing.Size(135, 31)
		Me.btnCancelarD.TabIndex = 255
		Me.btnCancelarD.Text = "&Cancelar"
		'
		'treeSaveFile
		'
		Me.treeSaveFile.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.treeSaveFile.ImageIndex = 1
		Me.treeSaveFile.ImageList = Me.ImageList1
		Me.treeSaveFile.Location = New System.Drawing.Point(4, 106)
		Me.treeSaveFile.Name = "treeSaveFile"
		Me.treeSaveFile.SelectedImageIndex = 0
		Me.treeSaveFile.Size = New System.Drawing.Size(262, 231)
		Me.treeSaveFile.StateImageList = Me.ImageList1
		Me.treeSaveFile.TabIndex = 195
		'
		'SplitContainer1
		'
		Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.SplitContainer1.Location = New System.Drawing.Point(0, 25)
		Me.SplitContainer1.Name = "SplitContainer1"
		'
		'SplitContainer1.Panel1
		'
		Me.SplitContainer1.Panel1.Controls.Add(Me.treeSaveFile)
		Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
		Me.SplitContainer1.Panel1.Controls.Add(Me.dateFiles_First)
		Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
		Me.SplitContainer1.Panel1.Controls.Add(Me.dateFiles_End)
		'
		'SplitContainer1.Panel2
		'
		Me.SplitContainer1.Panel2.Controls.Add(Me.gridListFile)
		Me.SplitContainer1.Size = New System.Drawing.Size(778, 337)
		Me.SplitContainer1.SplitterDistance = 268
		Me.SplitContainer1.TabIndex = 257
		'
		'frmAdquisicion
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(778, 384)
		Me.Controls.Add(Me.gb1)
		Me.Controls.Add(Me.gb2)
		Me.Controls.Add(Me.SplitContainer1)
		Me.Controls.Add(Me.StatusStrip1)
		Me.Controls.Add(Me.ToolStrip1)
		Me.Controls.Add(Me.btnCancel)
		Me.HelpButton = True
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(786, 411)
		Me.Name = "frmAdquisicion"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Adquisición"
		CType(Me.gridListFile, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ToolStrip1.ResumeLayout(False)
		Me.ToolStrip1.PerformLayout()
		Me.StatusStrip1.ResumeLayout(False)
		Me.StatusStrip1.PerformLayout()
		Me.gb1.ResumeLayout(False)
		Me.gb1.PerformLayout()
		Me.gb2.ResumeLayout(False)
		Me.SplitContainer1.Panel1.ResumeLayout(False)
		Me.SplitContainer1.Panel1.PerformLayout()
		Me.SplitContainer1.Panel2.ResumeLayout(False)
		Me.SplitContainer1.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents gridListFile As System.Windows.Forms.DataGridView
	Friend WithEvents dateFiles_End As System.Windows.Forms.DateTimePicker
	Friend WithEvents dateFiles_First As System.Windows.Forms.DateTimePicker
	Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
	Friend WithEvents tsbActualizar As System.Windows.Forms.ToolStripButton
	Friend WithEvents btnNuevaCarpeta As System.Windows.Forms.ToolStripButton
	Friend WithEvents btnDownload As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsbEliminar As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbNada As System.Windows.Forms.ToolStripButton
	Friend WithEvents tspTodo As System.Windows.Forms.ToolStripButton
	Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
	Friend WithEvents tsslInfo As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents tsslBar As System.Windows.Forms.ToolStripProgressBar
	Friend WithEvents lblEstado As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents timer As System.Windows.Forms.Timer
	Friend WithEvents gb1 As System.Windows.Forms.GroupBox
	Friend WithEvents txtNueva As System.Windows.Forms.TextBox
	Friend WithEvents btnGuardar As System.Windows.Forms.Button
	Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents btnCancelar As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnEliminar As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents gb2 As System.Windows.Forms.GroupBox
	Friend WithEvents btnCancelarD As System.Windows.Forms.Button
	Friend WithEvents treeSaveFile As System.Windows.Forms.TreeView
	Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
	Public WithEvents btnAnclar As System.Windows.Forms.ToolStripButton
	Public WithEvents btnFavori As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents colRef As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colName As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colSize As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colDur As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colFecha As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colfec As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents btnDelAllEnc As System.Windows.Forms.ToolStripButton
	Friend WithEvents ofdAbrir As System.Windows.Forms.OpenFileDialog
End Class
