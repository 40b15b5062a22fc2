<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigEventos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigEventos))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.label = New System.Windows.Forms.ToolStripLabel
        Me.lblId = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.chkHabilitado = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel
        Me.txtNombre = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnUnidad1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel
        Me.cboModo = New System.Windows.Forms.ToolStripComboBox
        Me.btnFavori = New System.Windows.Forms.ToolStripButton
        Me.btnAnclar = New System.Windows.Forms.ToolStripButton
        Me.tsbActualizar = New System.Windows.Forms.ToolStripButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lbltime = New System.Windows.Forms.Label
        Me.cboRelacion = New System.Windows.Forms.ComboBox
        Me.txtValor = New System.Windows.Forms.TextBox
        Me.lblnro = New System.Windows.Forms.Label
        Me.dgvEventos = New System.Windows.Forms.DataGridView
        Me.btnDel = New System.Windows.Forms.Button
        Me.btnAgregar = New System.Windows.Forms.Button
        Me.btnCanal2 = New System.Windows.Forms.Button
        Me.btnCanal1 = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnAceptar = New System.Windows.Forms.Button
        Me.maskMilseg = New System.Windows.Forms.MaskedTextBox
        Me.lbloperh = New System.Windows.Forms.Label
        Me.cbogrupo = New System.Windows.Forms.ComboBox
        Me.btnCerrar = New System.Windows.Forms.Button
        Me.ToolStrip1.SuspendLayout()
        CType(Me.dgvEventos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.label, Me.lblId, Me.ToolStripSeparator5, Me.chkHabilitado, Me.ToolStripSeparator1, Me.ToolStripLabel3, Me.txtNombre, Me.ToolStripSeparator2, Me.btnUnidad1, Me.ToolStripSeparator3, Me.ToolStripLabel5, Me.cboModo, Me.btnFavori, Me.btnAnclar, Me.tsbActualizar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(775, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.TabStop = True
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'label
        '
        Me.label.Name = "label"
        Me.label.Size = New System.Drawing.Size(24, 22)
        Me.label.Text = "Id: "
        '
        'lblId
        '
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(17, 22)
        Me.lblId.Text = "Id"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'chkHabilitado
        '
        Me.chkHabilitado.AutoSize = False
        Me.chkHabilitado.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkHabilitado.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.chkHabilitado.Name = "chkHabilitado"
        Me.chkHabilitado.Size = New System.Drawing.Size(110, 22)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(44, 22)
        Me.ToolStripLabel3.Text = "Nombre"
        '
        'txtNombre
        '
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(120, 25)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnUnidad1
        '
        Me.btnUnidad1.Image = My.Resources.Resources.gear
        Me.btnUnidad1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUnidad1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUnidad1.Name = "btnUnidad1"
        Me.btnUnidad1.Size = New System.Drawing.Size(64, 22)
        Me.btnUnidad1.Text = "Unidad:"
        Me.btnUnidad1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Size = New System.Drawing.Size(33, 22)
        Me.ToolStripLabel5.Text = "Modo"
        '
        'cboModo
        '
        Me.cboModo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboModo.Name = "cboModo"
        Me.cboModo.Size = New System.Drawing.Size(121, 25)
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
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(142, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 120
        Me.Label2.Text = "Canal"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(259, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 121
        Me.Label3.Text = "Operador"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(387, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 122
        Me.Label4.Text = "Canal"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(519, 31)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 13)
        Me.Label5.TabIndex = 123
        Me.Label5.Text = "Valor"
        '
        'lbltime
        '
        Me.lbltime.AutoSize = True
        Me.lbltime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltime.Location = New System.Drawing.Point(587, 31)
        Me.lbltime.Name = "lbltime"
        Me.lbltime.Size = New System.Drawing.Size(66, 13)
        Me.lbltime.TabIndex = 124
        Me.lbltime.Text = "hs:m:s. ms"
        '
        'cboRelacion
        '
        Me.cboRelacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRelacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRelacion.FormattingEnabled = True
        Me.cboRelacion.Items.AddRange(New Object() {"  <", "  >", "  !", "  ="})
        Me.cboRelacion.Location = New System.Drawing.Point(259, 47)
        Me.cboRelacion.Margin = New System.Windows.Forms.Padding(5, 3, 3, 3)
        Me.cboRelacion.Name = "cboRelacion"
        Me.cboRelacion.Size = New System.Drawing.Size(56, 21)
        Me.cboRelacion.TabIndex = 2
        '
        'txtValor
        '
        Me.txtValor.Location = New System.Drawing.Point(508, 47)
        Me.txtValor.MaxLength = 20
        Me.txtValor.Name = "txtValor"
        Me.txtValor.Size = New System.Drawing.Size(52, 20)
        Me.txtValor.TabIndex = 4
        '
        'lblnro
        '
        Me.lblnro.AutoSize = True
        Me.lblnro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnro.Location = New System.Drawing.Point(12, 64)
        Me.lblnro.Name = "lblnro"
        Me.lblnro.Size = New System.Drawing.Size(0, 13)
        Me.lblnro.TabIndex = 180
        '
        'dgvEventos
        '
        Me.dgvEventos.AllowUserToAddRows = False
        Me.dgvEventos.AllowUserToDeleteRows = False
        Me.dgvEventos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvEventos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvEventos.ColumnHeadersVisible = False
        Me.dgvEventos.Location = New System.Drawing.Point(15, 84)
        Me.dgvEventos.MultiSelect = False
        Me.dgvEventos.Name = "dgvEventos"
        Me.dgvEventos.RowHeadersVisible = False
        Me.dgvEventos.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvEventos.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.dgvEventos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvEventos.Size = New System.Drawing.Size(740, 184)
        Me.dgvEventos.TabIndex = 8
        '
        'btnDel
        '
        Me.btnDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDel.Image = My.Resources.Resources.del
        Me.btnDel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDel.Location = New System.Drawing.Point(724, 41)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(31, 31)
        Me.btnDel.TabIndex = 7
        Me.btnDel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnAgregar
        '
        Me.btnAgregar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAgregar.Image = My.Resources.Resources.add
        Me.btnAgregar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAgregar.Location = New System.Drawing.Point(689, 41)
        Me.btnAgregar.Name = "btnAgregar"
        Me.btnAgregar.Size = New System.Drawing.Size(31, 31)
        Me.btnAgregar.TabIndex = 6
        Me.btnAgregar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCanal2
        '
        Me.btnCanal2.Image = My.Resources.Resources.config
        Me.btnCanal2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanal2.Location = New System.Drawing.Point(326, 47)
        Me.btnCanal2.Name = "btnCanal2"
        Me.btnCanal2.Size = New System.Drawing.Size(173, 31)
        Me.btnCanal2.TabIndex = 3
        Me.btnCanal2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCanal1
        '
        Me.btnCanal1.Image = My.Resources.Resources.config
        Me.btnCanal1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanal1.Location = New System.Drawing.Point(76, 47)
        Me.btnCanal1.Name = "btnCanal1"
        Me.btnCanal1.Size = New System.Drawing.Size(173, 31)
        Me.btnCanal1.TabIndex = 1
        Me.btnCanal1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = My.Resources.Resources.atras
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(261, 274)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 31)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "&Cancelar"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnAceptar.Enabled = False
        Me.btnAceptar.Image = My.Resources.Resources.guardar
        Me.btnAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAceptar.Location = New System.Drawing.Point(347, 274)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(80, 31)
        Me.btnAceptar.TabIndex = 10
        Me.btnAceptar.Text = "&Guardar"
        Me.btnAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'maskMilseg
        '
        Me.maskMilseg.Location = New System.Drawing.Point(571, 47)
        Me.maskMilseg.Mask = "#:##:##,#"
        Me.maskMilseg.Name = "maskMilseg"
        Me.maskMilseg.PromptChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.maskMilseg.Size = New System.Drawing.Size(100, 20)
        Me.maskMilseg.TabIndex = 204
        Me.maskMilseg.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbloperh
        '
        Me.lbloperh.AutoSize = True
        Me.lbloperh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbloperh.Location = New System.Drawing.Point(12, 31)
        Me.lbloperh.Name = "lbloperh"
        Me.lbloperh.Size = New System.Drawing.Size(58, 13)
        Me.lbloperh.TabIndex = 205
        Me.lbloperh.Text = "Operción"
        '
        'cbogrupo
        '
        Me.cbogrupo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbogrupo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbogrupo.FormattingEnabled = True
        Me.cbogrupo.Items.AddRange(New Object() {"  <", "  >", "  !", "  ="})
        Me.cbogrupo.Location = New System.Drawing.Point(14, 47)
        Me.cbogrupo.Margin = New System.Windows.Forms.Padding(5, 3, 3, 3)
        Me.cbogrupo.Name = "cbogrupo"
        Me.cbogrupo.Size = New System.Drawing.Size(56, 21)
        Me.cbogrupo.TabIndex = 206
        '
        'btnCerrar
        '
        Me.btnCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCerrar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnCerrar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCerrar.Image = My.Resources.Resources.cancelar
        Me.btnCerrar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCerrar.Location = New System.Drawing.Point(433, 274)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(80, 31)
        Me.btnCerrar.TabIndex = 207
        Me.btnCerrar.Text = "&Cerrar"
        Me.btnCerrar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmConfigEventos
        '
        Me.AcceptButton = Me.btnAceptar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCerrar
        Me.ClientSize = New System.Drawing.Size(775, 317)
        Me.Controls.Add(Me.btnCerrar)
        Me.Controls.Add(Me.cbogrupo)
        Me.Controls.Add(Me.lbloperh)
        Me.Controls.Add(Me.btnCanal2)
        Me.Controls.Add(Me.dgvEventos)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblnro)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnAgregar)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnCanal1)
        Me.Controls.Add(Me.txtValor)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.cboRelacion)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.maskMilseg)
        Me.Controls.Add(Me.lbltime)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(783, 344)
        Me.Name = "frmConfigEventos"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuración Eventos"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.dgvEventos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents label As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtNombre As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents chkHabilitado As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel5 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbltime As System.Windows.Forms.Label
    Friend WithEvents cboRelacion As System.Windows.Forms.ComboBox
    Friend WithEvents txtValor As System.Windows.Forms.TextBox
    Friend WithEvents btnAgregar As System.Windows.Forms.Button
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents lblnro As System.Windows.Forms.Label
    Friend WithEvents cboModo As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCanal1 As System.Windows.Forms.Button
    Friend WithEvents btnCanal2 As System.Windows.Forms.Button
    Friend WithEvents btnUnidad1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvEventos As System.Windows.Forms.DataGridView
    Friend WithEvents maskMilseg As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbloperh As System.Windows.Forms.Label
    Friend WithEvents cbogrupo As System.Windows.Forms.ComboBox
    Public WithEvents lblId As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnCerrar As System.Windows.Forms.Button
    Public WithEvents btnFavori As System.Windows.Forms.ToolStripButton
    Public WithEvents btnAnclar As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbActualizar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnAceptar As System.Windows.Forms.Button
End Class
