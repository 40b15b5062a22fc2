<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigShifts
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
        Me.tsbActualizar = New System.Windows.Forms.ToolStripButton()
        Me.btnAnclar = New System.Windows.Forms.ToolStripButton()
        Me.btnFavori = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblId = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnEstado = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnUnidad = New System.Windows.Forms.Button()
        Me.gbActivacion = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnCanal1 = New System.Windows.Forms.Button()
        Me.cboCmp1 = New System.Windows.Forms.ComboBox()
        Me.txtValor1 = New System.Windows.Forms.TextBox()
        Me.txtRetencion1 = New System.Windows.Forms.TextBox()
        Me.btnCanal2 = New System.Windows.Forms.Button()
        Me.cboCmp2 = New System.Windows.Forms.ComboBox()
        Me.txtValor2 = New System.Windows.Forms.TextBox()
        Me.txtRetencion2 = New System.Windows.Forms.TextBox()
        Me.gbInhibicion = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btnInh1 = New System.Windows.Forms.Button()
        Me.cboInh1 = New System.Windows.Forms.ComboBox()
        Me.txtInhValor1 = New System.Windows.Forms.TextBox()
        Me.txtInhDemora1 = New System.Windows.Forms.TextBox()
        Me.btnInh2 = New System.Windows.Forms.Button()
        Me.cboInh2 = New System.Windows.Forms.ComboBox()
        Me.txtInhValor2 = New System.Windows.Forms.TextBox()
        Me.txtInhDemora2 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtDemoraInh = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.nudReintUp = New System.Windows.Forms.NumericUpDown()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.nudReintDown = New System.Windows.Forms.NumericUpDown()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.btnCerrar = New System.Windows.Forms.Button()
        Me.ToolStrip1.SuspendLayout()
        Me.gbActivacion.SuspendLayout()
        Me.gbInhibicion.SuspendLayout()
        CType(Me.nudReintUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudReintDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbActualizar, Me.btnAnclar, Me.btnFavori})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(420, 25)
        Me.ToolStrip1.Text = "ToolStrip1"
        Me.ToolStrip1.TabIndex = 1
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Id:"
        Me.Label1.TabIndex = 2
        '
        'lblId
        '
        Me.lblId.AutoSize = True
        Me.lblId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblId.Location = New System.Drawing.Point(102, 32)
        Me.lblId.Name = "lblId"
        Me.lblId.Text = "F01"
        Me.lblId.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Nombre:"
        Me.Label2.TabIndex = 4
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(102, 55)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(133, 20)
        Me.txtNombre.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(16, 95)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Habilitado"
        Me.Label9.TabIndex = 6
        '
        'btnEstado
        '
        Me.btnEstado.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnEstado.Image = My.Resources.Resources.botones_deshabilitado
        Me.btnEstado.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEstado.Location = New System.Drawing.Point(102, 85)
        Me.btnEstado.Name = "btnEstado"
        Me.btnEstado.Size = New System.Drawing.Size(133, 30)
        Me.btnEstado.Tag = "0"
        Me.btnEstado.Text = "Des&habilitado"
        Me.btnEstado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEstado.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(16, 135)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Unidad:"
        Me.Label7.TabIndex = 8
        '
        'btnUnidad
        '
        Me.btnUnidad.Image = My.Resources.Resources.gear
        Me.btnUnidad.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUnidad.Location = New System.Drawing.Point(102, 125)
        Me.btnUnidad.Name = "btnUnidad"
        Me.btnUnidad.Size = New System.Drawing.Size(173, 30)
        Me.btnUnidad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUnidad.TabIndex = 9
        '
        'gbActivacion
        '
        Me.gbActivacion.Controls.Add(Me.Label10)
        Me.gbActivacion.Controls.Add(Me.Label11)
        Me.gbActivacion.Controls.Add(Me.Label12)
        Me.gbActivacion.Controls.Add(Me.Label13)
        Me.gbActivacion.Controls.Add(Me.btnCanal1)
        Me.gbActivacion.Controls.Add(Me.cboCmp1)
        Me.gbActivacion.Controls.Add(Me.txtValor1)
        Me.gbActivacion.Controls.Add(Me.txtRetencion1)
        Me.gbActivacion.Controls.Add(Me.btnCanal2)
        Me.gbActivacion.Controls.Add(Me.cboCmp2)
        Me.gbActivacion.Controls.Add(Me.txtValor2)
        Me.gbActivacion.Controls.Add(Me.txtRetencion2)
        Me.gbActivacion.Location = New System.Drawing.Point(12, 165)
        Me.gbActivacion.Name = "gbActivacion"
        Me.gbActivacion.Size = New System.Drawing.Size(396, 110)
        Me.gbActivacion.TabStop = False
        Me.gbActivacion.Text = "Activación"
        Me.gbActivacion.TabIndex = 10
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(8, 18)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Canal"
        Me.Label10.TabIndex = 11
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(190, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Cmp."
        Me.Label11.TabIndex = 12
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(245, 18)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Valor"
        Me.Label12.TabIndex = 13
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(305, 18)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Retención (ms)"
        Me.Label13.TabIndex = 14
        '
        'btnCanal1
        '
        Me.btnCanal1.Location = New System.Drawing.Point(8, 36)
        Me.btnCanal1.Name = "btnCanal1"
        Me.btnCanal1.Size = New System.Drawing.Size(173, 23)
        Me.btnCanal1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCanal1.TabIndex = 15
        '
        'cboCmp1
        '
        Me.cboCmp1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCmp1.FormattingEnabled = True
        Me.cboCmp1.Location = New System.Drawing.Point(190, 37)
        Me.cboCmp1.Name = "cboCmp1"
        Me.cboCmp1.Size = New System.Drawing.Size(50, 21)
        Me.cboCmp1.TabIndex = 16
        '
        'txtValor1
        '
        Me.txtValor1.Location = New System.Drawing.Point(245, 37)
        Me.txtValor1.Name = "txtValor1"
        Me.txtValor1.Size = New System.Drawing.Size(55, 20)
        Me.txtValor1.TabIndex = 17
        '
        'txtRetencion1
        '
        Me.txtRetencion1.Location = New System.Drawing.Point(308, 37)
        Me.txtRetencion1.Name = "txtRetencion1"
        Me.txtRetencion1.Size = New System.Drawing.Size(75, 20)
        Me.txtRetencion1.TabIndex = 18
        '
        'btnCanal2
        '
        Me.btnCanal2.Location = New System.Drawing.Point(8, 70)
        Me.btnCanal2.Name = "btnCanal2"
        Me.btnCanal2.Size = New System.Drawing.Size(173, 23)
        Me.btnCanal2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCanal2.TabIndex = 19
        '
        'cboCmp2
        '
        Me.cboCmp2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCmp2.FormattingEnabled = True
        Me.cboCmp2.Location = New System.Drawing.Point(190, 71)
        Me.cboCmp2.Name = "cboCmp2"
        Me.cboCmp2.Size = New System.Drawing.Size(50, 21)
        Me.cboCmp2.TabIndex = 20
        '
        'txtValor2
        '
        Me.txtValor2.Location = New System.Drawing.Point(245, 71)
        Me.txtValor2.Name = "txtValor2"
        Me.txtValor2.Size = New System.Drawing.Size(55, 20)
        Me.txtValor2.TabIndex = 21
        '
        'txtRetencion2
        '
        Me.txtRetencion2.Location = New System.Drawing.Point(308, 71)
        Me.txtRetencion2.Name = "txtRetencion2"
        Me.txtRetencion2.Size = New System.Drawing.Size(75, 20)
        Me.txtRetencion2.TabIndex = 22
        '
        'gbInhibicion
        '
        Me.gbInhibicion.Controls.Add(Me.Label14)
        Me.gbInhibicion.Controls.Add(Me.Label15)
        Me.gbInhibicion.Controls.Add(Me.Label16)
        Me.gbInhibicion.Controls.Add(Me.Label17)
        Me.gbInhibicion.Controls.Add(Me.btnInh1)
        Me.gbInhibicion.Controls.Add(Me.cboInh1)
        Me.gbInhibicion.Controls.Add(Me.txtInhValor1)
        Me.gbInhibicion.Controls.Add(Me.txtInhDemora1)
        Me.gbInhibicion.Controls.Add(Me.btnInh2)
        Me.gbInhibicion.Controls.Add(Me.cboInh2)
        Me.gbInhibicion.Controls.Add(Me.txtInhValor2)
        Me.gbInhibicion.Controls.Add(Me.txtInhDemora2)
        Me.gbInhibicion.Controls.Add(Me.Label18)
        Me.gbInhibicion.Controls.Add(Me.txtDemoraInh)
        Me.gbInhibicion.Location = New System.Drawing.Point(12, 283)
        Me.gbInhibicion.Name = "gbInhibicion"
        Me.gbInhibicion.Size = New System.Drawing.Size(396, 138)
        Me.gbInhibicion.TabStop = False
        Me.gbInhibicion.Text = "Inhibición"
        Me.gbInhibicion.TabIndex = 23
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(8, 18)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Canal"
        Me.Label14.TabIndex = 24
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(190, 18)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Cmp."
        Me.Label15.TabIndex = 25
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(245, 18)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Valor"
        Me.Label16.TabIndex = 26
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(305, 18)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Demora (ms)"
        Me.Label17.TabIndex = 27
        '
        'btnInh1
        '
        Me.btnInh1.Location = New System.Drawing.Point(8, 36)
        Me.btnInh1.Name = "btnInh1"
        Me.btnInh1.Size = New System.Drawing.Size(173, 23)
        Me.btnInh1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInh1.TabIndex = 28
        '
        'cboInh1
        '
        Me.cboInh1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInh1.FormattingEnabled = True
        Me.cboInh1.Location = New System.Drawing.Point(190, 37)
        Me.cboInh1.Name = "cboInh1"
        Me.cboInh1.Size = New System.Drawing.Size(50, 21)
        Me.cboInh1.TabIndex = 29
        '
        'txtInhValor1
        '
        Me.txtInhValor1.Location = New System.Drawing.Point(245, 37)
        Me.txtInhValor1.Name = "txtInhValor1"
        Me.txtInhValor1.Size = New System.Drawing.Size(55, 20)
        Me.txtInhValor1.TabIndex = 30
        '
        'txtInhDemora1
        '
        Me.txtInhDemora1.Location = New System.Drawing.Point(308, 37)
        Me.txtInhDemora1.Name = "txtInhDemora1"
        Me.txtInhDemora1.Size = New System.Drawing.Size(75, 20)
        Me.txtInhDemora1.TabIndex = 31
        '
        'btnInh2
        '
        Me.btnInh2.Location = New System.Drawing.Point(8, 70)
        Me.btnInh2.Name = "btnInh2"
        Me.btnInh2.Size = New System.Drawing.Size(173, 23)
        Me.btnInh2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInh2.TabIndex = 32
        '
        'cboInh2
        '
        Me.cboInh2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInh2.FormattingEnabled = True
        Me.cboInh2.Location = New System.Drawing.Point(190, 71)
        Me.cboInh2.Name = "cboInh2"
        Me.cboInh2.Size = New System.Drawing.Size(50, 21)
        Me.cboInh2.TabIndex = 33
        '
        'txtInhValor2
        '
        Me.txtInhValor2.Location = New System.Drawing.Point(245, 71)
        Me.txtInhValor2.Name = "txtInhValor2"
        Me.txtInhValor2.Size = New System.Drawing.Size(55, 20)
        Me.txtInhValor2.TabIndex = 34
        '
        'txtInhDemora2
        '
        Me.txtInhDemora2.Location = New System.Drawing.Point(308, 71)
        Me.txtInhDemora2.Name = "txtInhDemora2"
        Me.txtInhDemora2.Size = New System.Drawing.Size(75, 20)
        Me.txtInhDemora2.TabIndex = 35
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(8, 109)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Demora inhibición (ms):"
        Me.Label18.TabIndex = 36
        '
        'txtDemoraInh
        '
        Me.txtDemoraInh.Location = New System.Drawing.Point(308, 106)
        Me.txtDemoraInh.Name = "txtDemoraInh"
        Me.txtDemoraInh.Size = New System.Drawing.Size(75, 20)
        Me.txtDemoraInh.TabIndex = 37
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(16, 436)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "Reintentos Up:"
        Me.Label19.TabIndex = 38
        '
        'nudReintUp
        '
        Me.nudReintUp.Location = New System.Drawing.Point(120, 433)
        Me.nudReintUp.Name = "nudReintUp"
        Me.nudReintUp.Size = New System.Drawing.Size(50, 20)
        Me.nudReintUp.TabIndex = 39
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(200, 436)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "Reintentos Down:"
        Me.Label20.TabIndex = 40
        '
        'nudReintDown
        '
        Me.nudReintDown.Location = New System.Drawing.Point(316, 433)
        Me.nudReintDown.Name = "nudReintDown"
        Me.nudReintDown.Size = New System.Drawing.Size(50, 20)
        Me.nudReintDown.TabIndex = 41
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = My.Resources.Resources.atras
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(80, 470)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 31)
        Me.btnCancel.Text = "&Cancelar"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancel.TabIndex = 42
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAceptar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnAceptar.Enabled = False
        Me.btnAceptar.Image = My.Resources.Resources.guardar
        Me.btnAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAceptar.Location = New System.Drawing.Point(166, 470)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(80, 31)
        Me.btnAceptar.Text = "&Guardar"
        Me.btnAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAceptar.TabIndex = 43
        '
        'btnCerrar
        '
        Me.btnCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCerrar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnCerrar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCerrar.Image = My.Resources.Resources.cancelar
        Me.btnCerrar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCerrar.Location = New System.Drawing.Point(252, 470)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(80, 31)
        Me.btnCerrar.Text = "&Cerrar"
        Me.btnCerrar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCerrar.TabIndex = 44
        '
        'frmConfigShifts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCerrar
        Me.ClientSize = New System.Drawing.Size(420, 513)
        Me.Controls.Add(Me.btnCerrar)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.nudReintDown)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.nudReintUp)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.gbInhibicion)
        Me.Controls.Add(Me.gbActivacion)
        Me.Controls.Add(Me.btnUnidad)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btnEstado)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtNombre)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblId)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(428, 540)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(428, 540)
        Me.Name = "frmConfigShifts"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuración Shifts"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.gbActivacion.ResumeLayout(False)
        Me.gbActivacion.PerformLayout()
        Me.gbInhibicion.ResumeLayout(False)
        Me.gbInhibicion.PerformLayout()
        CType(Me.nudReintUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudReintDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbActualizar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnAnclar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnFavori As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblId As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnEstado As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnUnidad As System.Windows.Forms.Button
    Friend WithEvents gbActivacion As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnCanal1 As System.Windows.Forms.Button
    Friend WithEvents cboCmp1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtValor1 As System.Windows.Forms.TextBox
    Friend WithEvents txtRetencion1 As System.Windows.Forms.TextBox
    Friend WithEvents btnCanal2 As System.Windows.Forms.Button
    Friend WithEvents cboCmp2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtValor2 As System.Windows.Forms.TextBox
    Friend WithEvents txtRetencion2 As System.Windows.Forms.TextBox
    Friend WithEvents gbInhibicion As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btnInh1 As System.Windows.Forms.Button
    Friend WithEvents cboInh1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtInhValor1 As System.Windows.Forms.TextBox
    Friend WithEvents txtInhDemora1 As System.Windows.Forms.TextBox
    Friend WithEvents btnInh2 As System.Windows.Forms.Button
    Friend WithEvents cboInh2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtInhValor2 As System.Windows.Forms.TextBox
    Friend WithEvents txtInhDemora2 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtDemoraInh As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents nudReintUp As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents nudReintDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents btnCerrar As System.Windows.Forms.Button
End Class
