<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigDiagnostico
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigDiagnostico))
        Me.txtLimitLow = New System.Windows.Forms.TextBox()
        Me.txtLimitHigh = New System.Windows.Forms.TextBox()
        Me.chkLimitLow = New System.Windows.Forms.CheckBox()
        Me.chkLimitHigh = New System.Windows.Forms.CheckBox()
        Me.btnEstado = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.lblLimitCHName = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.btnUnidad = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.lblId = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnCanales = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbActualizar = New System.Windows.Forms.ToolStripButton()
        Me.btnAnclar = New System.Windows.Forms.ToolStripButton()
        Me.btnFavori = New System.Windows.Forms.ToolStripButton()
        Me.btnCerrar = New System.Windows.Forms.Button()
        Me.optDesActivo = New System.Windows.Forms.RadioButton()
        Me.optActivo = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboAlarmType = New System.Windows.Forms.ComboBox()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtLimitLow
        '
        Me.txtLimitLow.Location = New System.Drawing.Point(114, 229)
        Me.txtLimitLow.MaxLength = 10
        Me.txtLimitLow.Name = "txtLimitLow"
        Me.txtLimitLow.Size = New System.Drawing.Size(71, 20)
        Me.txtLimitLow.TabIndex = 7
        '
        'txtLimitHigh
        '
        Me.txtLimitHigh.Location = New System.Drawing.Point(114, 198)
        Me.txtLimitHigh.MaxLength = 10
        Me.txtLimitHigh.Name = "txtLimitHigh"
        Me.txtLimitHigh.Size = New System.Drawing.Size(71, 20)
        Me.txtLimitHigh.TabIndex = 5
        '
        'chkLimitLow
        '
        Me.chkLimitLow.AutoSize = True
        Me.chkLimitLow.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkLimitLow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLimitLow.Location = New System.Drawing.Point(12, 232)
        Me.chkLimitLow.Name = "chkLimitLow"
        Me.chkLimitLow.Size = New System.Drawing.Size(101, 17)
        Me.chkLimitLow.TabIndex = 6
        Me.chkLimitLow.Text = "Lim. Inferior  "
        Me.chkLimitLow.UseVisualStyleBackColor = True
        '
        'chkLimitHigh
        '
        Me.chkLimitHigh.AutoSize = True
        Me.chkLimitHigh.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkLimitHigh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLimitHigh.Location = New System.Drawing.Point(12, 202)
        Me.chkLimitHigh.Name = "chkLimitHigh"
        Me.chkLimitHigh.Size = New System.Drawing.Size(100, 17)
        Me.chkLimitHigh.TabIndex = 4
        Me.chkLimitHigh.Text = "Lim. Superior"
        Me.chkLimitHigh.UseVisualStyleBackColor = True
        '
        'btnEstado
        '
        Me.btnEstado.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnEstado.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEstado.Location = New System.Drawing.Point(114, 83)
        Me.btnEstado.Name = "btnEstado"
        Me.btnEstado.Size = New System.Drawing.Size(121, 30)
        Me.btnEstado.TabIndex = 1
        Me.btnEstado.Tag = "0"
        Me.btnEstado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 132)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 13)
        Me.Label4.TabIndex = 208
        Me.Label4.Text = "Unidad:"
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(114, 52)
        Me.txtNombre.MaxLength = 14
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(121, 20)
        Me.txtNombre.TabIndex = 0
        '
        'lblLimitCHName
        '
        Me.lblLimitCHName.AutoSize = True
        Me.lblLimitCHName.Location = New System.Drawing.Point(91, 60)
        Me.lblLimitCHName.Name = "lblLimitCHName"
        Me.lblLimitCHName.Size = New System.Drawing.Size(22, 13)
        Me.lblLimitCHName.TabIndex = 206
        Me.lblLimitCHName.Text = "     "
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(12, 57)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(54, 13)
        Me.Label20.TabIndex = 205
        Me.Label20.Text = "Nombre:"
        '
        'btnUnidad
        '
        Me.btnUnidad.Image = My.Resources.gear
        Me.btnUnidad.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUnidad.Location = New System.Drawing.Point(114, 120)
        Me.btnUnidad.Name = "btnUnidad"
        Me.btnUnidad.Size = New System.Drawing.Size(173, 30)
        Me.btnUnidad.TabIndex = 2
        Me.btnUnidad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = My.Resources.cancelar
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(30, 304)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 31)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "&Cancelar"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAceptar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnAceptar.Image = My.Resources.guardar
        Me.btnAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAceptar.Location = New System.Drawing.Point(116, 304)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(80, 31)
        Me.btnAceptar.TabIndex = 9
        Me.btnAceptar.Text = "&Guardar"
        Me.btnAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblId
        '
        Me.lblId.AutoSize = True
        Me.lblId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblId.Location = New System.Drawing.Point(114, 30)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(22, 13)
        Me.lblId.TabIndex = 214
        Me.lblId.Text = "Id:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(22, 13)
        Me.Label1.TabIndex = 213
        Me.Label1.Text = "Id:"
        '
        'btnCanales
        '
        Me.btnCanales.Image = My.Resources.config
        Me.btnCanales.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanales.Location = New System.Drawing.Point(114, 157)
        Me.btnCanales.Name = "btnCanales"
        Me.btnCanales.Size = New System.Drawing.Size(173, 30)
        Me.btnCanales.TabIndex = 3
        Me.btnCanales.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 167)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(85, 13)
        Me.Label6.TabIndex = 217
        Me.Label6.Text = "Canal Monitor"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbActualizar, Me.btnAnclar, Me.btnFavori})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(304, 25)
        Me.ToolStrip1.TabIndex = 218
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
        Me.tsbActualizar.Visible = False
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
        Me.btnFavori.Visible = False
        '
        'btnCerrar
        '
        Me.btnCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCerrar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnCerrar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCerrar.Image = My.Resources.cancelar
        Me.btnCerrar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCerrar.Location = New System.Drawing.Point(202, 304)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(80, 31)
        Me.btnCerrar.TabIndex = 219
        Me.btnCerrar.Text = "&Cerrar"
        Me.btnCerrar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'optDesActivo
        '
        Me.optDesActivo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.optDesActivo.Location = New System.Drawing.Point(114, 230)
        Me.optDesActivo.Name = "optDesActivo"
        Me.optDesActivo.Size = New System.Drawing.Size(126, 30)
        Me.optDesActivo.TabIndex = 221
        Me.optDesActivo.TabStop = True
        Me.optDesActivo.Text = "Desactivación"
        Me.optDesActivo.UseVisualStyleBackColor = True
        '
        'optActivo
        '
        Me.optActivo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.optActivo.Location = New System.Drawing.Point(114, 194)
        Me.optActivo.Name = "optActivo"
        Me.optActivo.Size = New System.Drawing.Size(126, 30)
        Me.optActivo.TabIndex = 220
        Me.optActivo.TabStop = True
        Me.optActivo.Text = "Activación"
        Me.optActivo.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 271)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 13)
        Me.Label7.TabIndex = 273
        Me.Label7.Text = "Tipo Alarma"
        '
        'cboAlarmType
        '
        Me.cboAlarmType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlarmType.FormattingEnabled = True
        Me.cboAlarmType.ItemHeight = 13
        Me.cboAlarmType.Location = New System.Drawing.Point(114, 268)
        Me.cboAlarmType.Name = "cboAlarmType"
        Me.cboAlarmType.Size = New System.Drawing.Size(139, 21)
        Me.cboAlarmType.TabIndex = 272
        '
        'frmConfigDiagnostico
        '
        Me.AcceptButton = Me.btnAceptar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCerrar
        Me.ClientSize = New System.Drawing.Size(304, 336)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cboAlarmType)
        Me.Controls.Add(Me.btnCerrar)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.btnCanales)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblId)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.btnUnidad)
        Me.Controls.Add(Me.btnEstado)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtNombre)
        Me.Controls.Add(Me.lblLimitCHName)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.txtLimitLow)
        Me.Controls.Add(Me.txtLimitHigh)
        Me.Controls.Add(Me.chkLimitLow)
        Me.Controls.Add(Me.chkLimitHigh)
        Me.Controls.Add(Me.optActivo)
        Me.Controls.Add(Me.optDesActivo)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(320, 374)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(320, 374)
        Me.Name = "frmConfigDiagnostico"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuración Diagnostico"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtLimitLow As System.Windows.Forms.TextBox
    Friend WithEvents txtLimitHigh As System.Windows.Forms.TextBox
    Friend WithEvents chkLimitLow As System.Windows.Forms.CheckBox
    Friend WithEvents chkLimitHigh As System.Windows.Forms.CheckBox
    Friend WithEvents btnUnidad As System.Windows.Forms.Button
    Friend WithEvents btnEstado As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents lblLimitCHName As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCanales As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Public WithEvents btnAnclar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnFavori As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCerrar As System.Windows.Forms.Button
    Public WithEvents lblId As System.Windows.Forms.Label
    Public WithEvents tsbActualizar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents optDesActivo As System.Windows.Forms.RadioButton
    Friend WithEvents optActivo As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboAlarmType As System.Windows.Forms.ComboBox

End Class
