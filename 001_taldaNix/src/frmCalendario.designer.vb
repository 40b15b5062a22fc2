<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalendario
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalendario))
        Me.gridListDate = New System.Windows.Forms.DataGridView
        Me.colDateSort = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDateDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDateAction = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDateTime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.calAction = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.mtxtTimeCalendar = New System.Windows.Forms.MaskedTextBox
        Me.mCalendarDate = New System.Windows.Forms.MonthCalendar
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.lblActual = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblEstablecido = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblDisponible = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblId = New System.Windows.Forms.Label
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtCom = New System.Windows.Forms.TextBox
        Me.cboCom = New System.Windows.Forms.ComboBox
        Me.btnCanales = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnSelec = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.btnAgregar = New System.Windows.Forms.Button
        Me.btnModificar = New System.Windows.Forms.Button
        Me.btnEliminar = New System.Windows.Forms.Button
        Me.btnNueva = New System.Windows.Forms.Button
        Me.chkTiempo = New System.Windows.Forms.CheckBox
        Me.btnEstado = New System.Windows.Forms.Button
        Me.btnSalir = New System.Windows.Forms.Button
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbActualizar = New System.Windows.Forms.ToolStripButton
        Me.btnAnclar = New System.Windows.Forms.ToolStripButton
        Me.btnFavori = New System.Windows.Forms.ToolStripButton
        Me.btnHabilitar = New System.Windows.Forms.ToolStripButton
        Me.btnAceptar = New System.Windows.Forms.ToolStripButton
        CType(Me.gridListDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gridListDate
        '
        Me.gridListDate.AllowUserToAddRows = False
        Me.gridListDate.AllowUserToDeleteRows = False
        Me.gridListDate.AllowUserToResizeColumns = False
        Me.gridListDate.AllowUserToResizeRows = False
        Me.gridListDate.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridListDate.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDateSort, Me.colDateDate, Me.colDateAction, Me.colDateTime, Me.calAction})
        Me.gridListDate.Location = New System.Drawing.Point(248, 50)
        Me.gridListDate.MultiSelect = False
        Me.gridListDate.Name = "gridListDate"
        Me.gridListDate.ReadOnly = True
        Me.gridListDate.RowHeadersVisible = False
        Me.gridListDate.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.gridListDate.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridListDate.ShowCellToolTips = False
        Me.gridListDate.ShowEditingIcon = False
        Me.gridListDate.Size = New System.Drawing.Size(347, 262)
        Me.gridListDate.TabIndex = 9
        '
        'colDateSort
        '
        Me.colDateSort.HeaderText = "DateSort"
        Me.colDateSort.Name = "colDateSort"
        Me.colDateSort.ReadOnly = True
        Me.colDateSort.Visible = False
        '
        'colDateDate
        '
        Me.colDateDate.HeaderText = "Fecha"
        Me.colDateDate.Name = "colDateDate"
        Me.colDateDate.ReadOnly = True
        Me.colDateDate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colDateDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colDateDate.Width = 80
        '
        'colDateAction
        '
        Me.colDateAction.HeaderText = "Canal Salida"
        Me.colDateAction.Name = "colDateAction"
        Me.colDateAction.ReadOnly = True
        Me.colDateAction.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colDateAction.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDateAction.Width = 120
        '
        'colDateTime
        '
        Me.colDateTime.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle1.NullValue = Nothing
        Me.colDateTime.DefaultCellStyle = DataGridViewCellStyle1
        Me.colDateTime.HeaderText = "Tiempo"
        Me.colDateTime.Name = "colDateTime"
        Me.colDateTime.ReadOnly = True
        Me.colDateTime.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colDateTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'calAction
        '
        Me.calAction.HeaderText = "action"
        Me.calAction.Name = "calAction"
        Me.calAction.ReadOnly = True
        Me.calAction.Visible = False
        '
        'mtxtTimeCalendar
        '
        Me.mtxtTimeCalendar.Location = New System.Drawing.Point(173, 240)
        Me.mtxtTimeCalendar.Mask = "00:00:00"
        Me.mtxtTimeCalendar.Name = "mtxtTimeCalendar"
        Me.mtxtTimeCalendar.Size = New System.Drawing.Size(64, 20)
        Me.mtxtTimeCalendar.TabIndex = 13
        Me.mtxtTimeCalendar.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'mCalendarDate
        '
        Me.mCalendarDate.BackColor = System.Drawing.Color.White
        Me.mCalendarDate.Location = New System.Drawing.Point(10, 51)
        Me.mCalendarDate.MaxSelectionCount = 1
        Me.mCalendarDate.Name = "mCalendarDate"
        Me.mCalendarDate.TabIndex = 10
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblActual, Me.lblEstablecido, Me.lblDisponible})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 452)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(603, 22)
        Me.StatusStrip1.TabIndex = 231
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblActual
        '
        Me.lblActual.Name = "lblActual"
        Me.lblActual.Size = New System.Drawing.Size(81, 17)
        Me.lblActual.Text = "Fecha Actual: "
        '
        'lblEstablecido
        '
        Me.lblEstablecido.Name = "lblEstablecido"
        Me.lblEstablecido.Size = New System.Drawing.Size(114, 17)
        Me.lblEstablecido.Text = "Tiempo Establecido:"
        '
        'lblDisponible
        '
        Me.lblDisponible.Name = "lblDisponible"
        Me.lblDisponible.Size = New System.Drawing.Size(110, 17)
        Me.lblDisponible.Text = "Tiempo Disponible:"
        '
        'lblId
        '
        Me.lblId.AutoSize = True
        Me.lblId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblId.Location = New System.Drawing.Point(42, 28)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(30, 13)
        Me.lblId.TabIndex = 237
        Me.lblId.Text = "D00"
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(252, 24)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(111, 20)
        Me.txtNombre.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(159, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 233
        Me.Label2.Text = "Nombre:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(22, 13)
        Me.Label1.TabIndex = 232
        Me.Label1.Text = "Id:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(159, 59)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(87, 13)
        Me.Label6.TabIndex = 242
        Me.Label6.Text = "Canal Control:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.txtCom)
        Me.GroupBox1.Controls.Add(Me.cboCom)
        Me.GroupBox1.Controls.Add(Me.btnCanales)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.btnEstado)
        Me.GroupBox1.Controls.Add(Me.lblId)
        Me.GroupBox1.Controls.Add(Me.txtNombre)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(611, 420)
        Me.GroupBox1.TabIndex = 247
        Me.GroupBox1.TabStop = False
        '
        'txtCom
        '
        Me.txtCom.Location = New System.Drawing.Point(488, 55)
        Me.txtCom.MaxLength = 38
        Me.txtCom.Name = "txtCom"
        Me.txtCom.Size = New System.Drawing.Size(57, 20)
        Me.txtCom.TabIndex = 5
        '
        'cboCom
        '
        Me.cboCom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCom.FormattingEnabled = True
        Me.cboCom.Location = New System.Drawing.Point(431, 54)
        Me.cboCom.Name = "cboCom"
        Me.cboCom.Size = New System.Drawing.Size(50, 21)
        Me.cboCom.TabIndex = 4
        '
        'btnCanales
        '
        Me.btnCanales.Image = My.Resources.Resources.config
        Me.btnCanales.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanales.Location = New System.Drawing.Point(252, 50)
        Me.btnCanales.Name = "btnCanales"
        Me.btnCanales.Size = New System.Drawing.Size(173, 30)
        Me.btnCanales.TabIndex = 3
        Me.btnCanales.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.btnSelec)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.btnCancelar)
        Me.GroupBox2.Controls.Add(Me.btnAgregar)
        Me.GroupBox2.Controls.Add(Me.mCalendarDate)
        Me.GroupBox2.Controls.Add(Me.mtxtTimeCalendar)
        Me.GroupBox2.Controls.Add(Me.btnModificar)
        Me.GroupBox2.Controls.Add(Me.btnEliminar)
        Me.GroupBox2.Controls.Add(Me.btnNueva)
        Me.GroupBox2.Controls.Add(Me.gridListDate)
        Me.GroupBox2.Controls.Add(Me.chkTiempo)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 92)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(602, 322)
        Me.GroupBox2.TabIndex = 247
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Fechas"
        '
        'btnSelec
        '
        Me.btnSelec.Image = My.Resources.Resources.seleccionar
        Me.btnSelec.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSelec.Location = New System.Drawing.Point(10, 234)
        Me.btnSelec.Name = "btnSelec"
        Me.btnSelec.Size = New System.Drawing.Size(139, 32)
        Me.btnSelec.TabIndex = 11
        Me.btnSelec.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 216)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 13)
        Me.Label4.TabIndex = 228
        Me.Label4.Text = "Canal Salida"
        '
        'btnCancelar
        '
        Me.btnCancelar.Image = My.Resources.Resources.cancelar
        Me.btnCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancelar.Location = New System.Drawing.Point(157, 280)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(80, 32)
        Me.btnCancelar.TabIndex = 15
        Me.btnCancelar.Text = "&Cancelar"
        Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'btnAgregar
        '
        Me.btnAgregar.Image = My.Resources.Resources.add
        Me.btnAgregar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAgregar.Location = New System.Drawing.Point(10, 280)
        Me.btnAgregar.Name = "btnAgregar"
        Me.btnAgregar.Size = New System.Drawing.Size(80, 32)
        Me.btnAgregar.TabIndex = 14
        Me.btnAgregar.Text = "&Agregar"
        Me.btnAgregar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAgregar.UseVisualStyleBackColor = True
        '
        'btnModificar
        '
        Me.btnModificar.Image = My.Resources.Resources.propiedad
        Me.btnModificar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnModificar.Location = New System.Drawing.Point(387, 12)
        Me.btnModificar.Name = "btnModificar"
        Me.btnModificar.Size = New System.Drawing.Size(80, 32)
        Me.btnModificar.TabIndex = 7
        Me.btnModificar.Text = "&Modificar"
        Me.btnModificar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnModificar.UseVisualStyleBackColor = True
        '
        'btnEliminar
        '
        Me.btnEliminar.Image = My.Resources.Resources.del
        Me.btnEliminar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEliminar.Location = New System.Drawing.Point(516, 12)
        Me.btnEliminar.Name = "btnEliminar"
        Me.btnEliminar.Size = New System.Drawing.Size(80, 32)
        Me.btnEliminar.TabIndex = 8
        Me.btnEliminar.Text = "Eliminar"
        Me.btnEliminar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEliminar.UseVisualStyleBackColor = True
        '
        'btnNueva
        '
        Me.btnNueva.Image = My.Resources.Resources.document1
        Me.btnNueva.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNueva.Location = New System.Drawing.Point(249, 12)
        Me.btnNueva.Name = "btnNueva"
        Me.btnNueva.Size = New System.Drawing.Size(80, 32)
        Me.btnNueva.TabIndex = 6
        Me.btnNueva.Text = "&Nueva"
        Me.btnNueva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNueva.UseVisualStyleBackColor = True
        '
        'chkTiempo
        '
        Me.chkTiempo.AutoSize = True
        Me.chkTiempo.Location = New System.Drawing.Point(157, 219)
        Me.chkTiempo.Name = "chkTiempo"
        Me.chkTiempo.Size = New System.Drawing.Size(79, 17)
        Me.chkTiempo.TabIndex = 12
        Me.chkTiempo.Text = "Sin Tiempo"
        Me.chkTiempo.UseVisualStyleBackColor = True
        '
        'btnEstado
        '
        Me.btnEstado.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnEstado.Image = My.Resources.Resources.botones_deshabilitado
        Me.btnEstado.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEstado.Location = New System.Drawing.Point(18, 50)
        Me.btnEstado.Name = "btnEstado"
        Me.btnEstado.Size = New System.Drawing.Size(111, 30)
        Me.btnEstado.TabIndex = 2
        Me.btnEstado.Tag = "0"
        Me.btnEstado.Text = "Des&habilitado"
        Me.btnEstado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSalir
        '
        Me.btnSalir.Location = New System.Drawing.Point(30, 406)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(51, 32)
        Me.btnSalir.TabIndex = 252
        Me.btnSalir.Text = "S"
        Me.btnSalir.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.tsbActualizar, Me.btnAnclar, Me.btnFavori, Me.btnHabilitar, Me.btnAceptar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(603, 25)
        Me.ToolStrip1.TabIndex = 249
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
        Me.btnHabilitar.AutoSize = False
        Me.btnHabilitar.Image = My.Resources.Resources.open
        Me.btnHabilitar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHabilitar.Name = "btnHabilitar"
        Me.btnHabilitar.Size = New System.Drawing.Size(100, 22)
        Me.btnHabilitar.Text = "&Editar"
        '
        'btnAceptar
        '
        Me.btnAceptar.Enabled = False
        Me.btnAceptar.Image = My.Resources.Resources.guardar
        Me.btnAceptar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(69, 22)
        Me.btnAceptar.Text = "&Guardar"
        '
        'frmCalendario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(603, 474)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.btnSalir)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(619, 512)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(619, 512)
        Me.Name = "frmCalendario"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Calendario"
        CType(Me.gridListDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gridListDate As System.Windows.Forms.DataGridView
    Friend WithEvents mtxtTimeCalendar As System.Windows.Forms.MaskedTextBox
    Friend WithEvents btnModificar As System.Windows.Forms.Button
    Friend WithEvents btnEliminar As System.Windows.Forms.Button
    Friend WithEvents btnNueva As System.Windows.Forms.Button
    Friend WithEvents mCalendarDate As System.Windows.Forms.MonthCalendar
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblActual As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblEstablecido As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblDisponible As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnEstado As System.Windows.Forms.Button
    Friend WithEvents lblId As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents btnAgregar As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbActualizar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHabilitar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCanales As System.Windows.Forms.Button
    Friend WithEvents chkTiempo As System.Windows.Forms.CheckBox
    Friend WithEvents cboCom As System.Windows.Forms.ComboBox
    Friend WithEvents txtCom As System.Windows.Forms.TextBox
    Friend WithEvents colDateSort As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDateDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDateAction As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDateTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents calAction As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnSelec As System.Windows.Forms.Button
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Public WithEvents btnAnclar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnFavori As System.Windows.Forms.ToolStripButton
    Public WithEvents btnAceptar As System.Windows.Forms.ToolStripButton
End Class
