<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigGear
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigGear))
        Me.cboMarchas = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.gb1 = New System.Windows.Forms.GroupBox()
        Me.lblValorActual = New System.Windows.Forms.Label()
        Me.lbluni = New System.Windows.Forms.Label()
        Me.btnObtener = New System.Windows.Forms.Button()
        Me.optRatio = New System.Windows.Forms.RadioButton()
        Me.optdrop = New System.Windows.Forms.RadioButton()
        Me.optInOut = New System.Windows.Forms.RadioButton()
        Me.txtCalib = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.grilla = New System.Windows.Forms.DataGridView()
        Me.colnro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCalib = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colout = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colradio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDrop = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLimit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblId = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtRPMLimit = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnCanales1 = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.btnUnidad = New System.Windows.Forms.Button()
        Me.btnEstado = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.gb1.SuspendLayout()
        CType(Me.grilla, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboMarchas
        '
        Me.cboMarchas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarchas.FormattingEnabled = True
        Me.cboMarchas.Location = New System.Drawing.Point(98, 193)
        Me.cboMarchas.Name = "cboMarchas"
        Me.cboMarchas.Size = New System.Drawing.Size(70, 21)
        Me.cboMarchas.TabIndex = 309
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 196)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.TabIndex = 308
        Me.Label4.Text = "Marchas"
        '
        'gb1
        '
        Me.gb1.Controls.Add(Me.lblValorActual)
        Me.gb1.Controls.Add(Me.lbluni)
        Me.gb1.Controls.Add(Me.btnObtener)
        Me.gb1.Controls.Add(Me.optRatio)
        Me.gb1.Controls.Add(Me.optdrop)
        Me.gb1.Controls.Add(Me.optInOut)
        Me.gb1.Controls.Add(Me.txtCalib)
        Me.gb1.Controls.Add(Me.Label12)
        Me.gb1.Controls.Add(Me.grilla)
        Me.gb1.Location = New System.Drawing.Point(277, 14)
        Me.gb1.Name = "gb1"
        Me.gb1.Size = New System.Drawing.Size(501, 344)
        Me.gb1.TabIndex = 306
        Me.gb1.TabStop = False
        Me.gb1.Text = "Gear"
        '
        'lblValorActual
        '
        Me.lblValorActual.AutoSize = True
        Me.lblValorActual.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValorActual.Location = New System.Drawing.Point(91, 22)
        Me.lblValorActual.Name = "lblValorActual"
        Me.lblValorActual.Size = New System.Drawing.Size(0, 13)
        Me.lblValorActual.TabIndex = 314
        '
        'lbluni
        '
        Me.lbluni.AutoSize = True
        Me.lbluni.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbluni.Location = New System.Drawing.Point(316, 322)
        Me.lbluni.Name = "lbluni"
        Me.lbluni.Size = New System.Drawing.Size(0, 13)
        Me.lbluni.TabIndex = 299
        '
        'btnObtener
        '
        Me.btnObtener.Image = My.Resources.Resources.obtener
        Me.btnObtener.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnObtener.Location = New System.Drawing.Point(6, 16)
        Me.btnObtener.Name = "btnObtener"
        Me.btnObtener.Size = New System.Drawing.Size(79, 24)
        Me.btnObtener.TabIndex = 298
        Me.btnObtener.Text = "&Obtener"
        Me.btnObtener.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnObtener.UseVisualStyleBackColor = True
        '
        'optRatio
        '
        Me.optRatio.AutoSize = True
        Me.optRatio.Location = New System.Drawing.Point(351, 18)
        Me.optRatio.Name = "optRatio"
        Me.optRatio.Size = New System.Drawing.Size(50, 17)
        Me.optRatio.TabIndex = 297
        Me.optRatio.TabStop = True
        Me.optRatio.Text = "Ratio"
        Me.optRatio.UseVisualStyleBackColor = True
        '
        'optdrop
        '
        Me.optdrop.AutoSize = True
        Me.optdrop.Location = New System.Drawing.Point(420, 18)
        Me.optdrop.Name = "optdrop"
        Me.optdrop.Size = New System.Drawing.Size(75, 17)
        Me.optdrop.TabIndex = 296
        Me.optdrop.TabStop = True
        Me.optdrop.Text = "RPM Drop"
        Me.optdrop.UseVisualStyleBackColor = True
        '
        'optInOut
        '
        Me.optInOut.AutoSize = True
        Me.optInOut.Location = New System.Drawing.Point(273, 18)
        Me.optInOut.Name = "optInOut"
        Me.optInOut.Size = New System.Drawing.Size(62, 17)
        Me.optInOut.TabIndex = 295
        Me.optInOut.TabStop = True
        Me.optInOut.Text = "In / Out"
        Me.optInOut.UseVisualStyleBackColor = True
        '
        'txtCalib
        '
        Me.txtCalib.Location = New System.Drawing.Point(176, 318)
        Me.txtCalib.MaxLength = 20
        Me.txtCalib.Name = "txtCalib"
        Me.txtCalib.Size = New System.Drawing.Size(134, 20)
        Me.txtCalib.TabIndex = 294
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(8, 322)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(163, 13)
        Me.Label12.TabIndex = 293
        Me.Label12.Text = "Tolerancia Calibración (+/-)"
        '
        'grilla
        '
        Me.grilla.AllowUserToAddRows = False
        Me.grilla.AllowUserToDeleteRows = False
        Me.grilla.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grilla.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grilla.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colnro, Me.colCalib, Me.colin, Me.colout, Me.colradio, Me.colDrop, Me.colLimit})
        Me.grilla.Location = New System.Drawing.Point(6, 47)
        Me.grilla.Name = "grilla"
        Me.grilla.RowHeadersVisible = False
        Me.grilla.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grilla.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grilla.Size = New System.Drawing.Size(489, 267)
        Me.grilla.TabIndex = 5
        '
        'colnro
        '
        Me.colnro.HeaderText = "N°"
        Me.colnro.Name = "colnro"
        Me.colnro.ReadOnly = True
        Me.colnro.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colnro.Width = 30
        '
        'colCalib
        '
        Me.colCalib.HeaderText = "Calibración"
        Me.colCalib.MaxInputLength = 5
        Me.colCalib.Name = "colCalib"
        Me.colCalib.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colCalib.Width = 80
        '
        'colin
        '
        Me.colin.HeaderText = "In"
        Me.colin.MaxInputLength = 3
        Me.colin.Name = "colin"
        Me.colin.ReadOnly = True
        Me.colin.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colin.Width = 60
        '
        'colout
        '
        Me.colout.HeaderText = "Out"
        Me.colout.MaxInputLength = 3
        Me.colout.Name = "colout"
        Me.colout.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colout.Width = 60
        '
        'colradio
        '
        Me.colradio.HeaderText = "Ratio"
        Me.colradio.MaxInputLength = 6
        Me.colradio.Name = "colradio"
        Me.colradio.ReadOnly = True
        Me.colradio.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colradio.Width = 60
        '
        'colDrop
        '
        Me.colDrop.HeaderText = "RPM Drop"
        Me.colDrop.MaxInputLength = 5
        Me.colDrop.Name = "colDrop"
        Me.colDrop.ReadOnly = True
        Me.colDrop.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDrop.Width = 90
        '
        'colLimit
        '
        Me.colLimit.HeaderText = "RPM Limit"
        Me.colLimit.MaxInputLength = 5
        Me.colLimit.Name = "colLimit"
        Me.colLimit.ReadOnly = True
        Me.colLimit.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colLimit.Width = 80
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 113)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 13)
        Me.Label7.TabIndex = 317
        Me.Label7.Text = "Unidad:"
        '
        'lblId
        '
        Me.lblId.AutoSize = True
        Me.lblId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblId.Location = New System.Drawing.Point(98, 9)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(22, 13)
        Me.lblId.TabIndex = 315
        Me.lblId.Text = "Id:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(22, 13)
        Me.Label1.TabIndex = 313
        Me.Label1.Text = "Id:"
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(98, 32)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(133, 20)
        Me.txtNombre.TabIndex = 310
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(12, 73)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 13)
        Me.Label9.TabIndex = 316
        Me.Label9.Text = "Habilitado"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 314
        Me.Label2.Text = "Nombre:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 234)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 320
        Me.Label3.Text = "RPM Limit"
        '
        'txtRPMLimit
        '
        Me.txtRPMLimit.Location = New System.Drawing.Point(98, 227)
        Me.txtRPMLimit.MaxLength = 5
        Me.txtRPMLimit.Name = "txtRPMLimit"
        Me.txtRPMLimit.Size = New System.Drawing.Size(133, 20)
        Me.txtRPMLimit.TabIndex = 321
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(11, 156)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 13)
        Me.Label5.TabIndex = 323
        Me.Label5.Text = "Entrada:"
        '
        'btnCanales1
        '
        Me.btnCanales1.Image = My.Resources.Resources.config
        Me.btnCanales1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanales1.Location = New System.Drawing.Point(98, 148)
        Me.btnCanales1.Name = "btnCanales1"
        Me.btnCanales1.Size = New System.Drawing.Size(173, 30)
        Me.btnCanales1.TabIndex = 322
        Me.btnCanales1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = My.Resources.Resources.cancelar
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(56, 328)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 31)
        Me.btnCancel.TabIndex = 318
        Me.btnCancel.Text = "&Cancelar"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnAceptar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnAceptar.Image = My.Resources.Resources.guardar
        Me.btnAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAceptar.Location = New System.Drawing.Point(137, 328)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(75, 31)
        Me.btnAceptar.TabIndex = 319
        Me.btnAceptar.Text = "&Guardar"
        Me.btnAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnUnidad
        '
        Me.btnUnidad.Image = My.Resources.Resources.gear
        Me.btnUnidad.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUnidad.Location = New System.Drawing.Point(98, 104)
        Me.btnUnidad.Name = "btnUnidad"
        Me.btnUnidad.Size = New System.Drawing.Size(173, 30)
        Me.btnUnidad.TabIndex = 312
        Me.btnUnidad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnEstado
        '
        Me.btnEstado.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnEstado.Image = My.Resources.Resources.botones_deshabilitado
        Me.btnEstado.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEstado.Location = New System.Drawing.Point(98, 63)
        Me.btnEstado.Name = "btnEstado"
        Me.btnEstado.Size = New System.Drawing.Size(133, 30)
        Me.btnEstado.TabIndex = 311
        Me.btnEstado.Tag = "0"
        Me.btnEstado.Text = "Des&habilitado"
        Me.btnEstado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Timer1
        '
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(101, 275)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 324
        Me.Button1.Text = "Prueba"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'frmConfigGear
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(789, 371)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnCanales1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtRPMLimit)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btnUnidad)
        Me.Controls.Add(Me.lblId)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnEstado)
        Me.Controls.Add(Me.txtNombre)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboMarchas)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.gb1)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigGear"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuración Gear"
        Me.gb1.ResumeLayout(False)
        Me.gb1.PerformLayout()
        CType(Me.grilla, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboMarchas As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents gb1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCalib As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents grilla As System.Windows.Forms.DataGridView
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnUnidad As System.Windows.Forms.Button
    Friend WithEvents lblId As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnEstado As System.Windows.Forms.Button
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtRPMLimit As System.Windows.Forms.TextBox
    Friend WithEvents btnCanales1 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents optRatio As System.Windows.Forms.RadioButton
    Friend WithEvents optdrop As System.Windows.Forms.RadioButton
    Friend WithEvents optInOut As System.Windows.Forms.RadioButton
    Friend WithEvents btnObtener As System.Windows.Forms.Button
    Friend WithEvents lbluni As System.Windows.Forms.Label
    Friend WithEvents colnro As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCalib As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colout As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colradio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDrop As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLimit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblValorActual As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
