<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigSalidasPWM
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigSalidasPWM))
        Me.txtSum = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtDiv = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtMul = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFre = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnEstado = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.lblId = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.cboPolaridad = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.btnAct = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnCicTra = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblPin = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnUnidad = New System.Windows.Forms.Button()
        Me.txtCom = New System.Windows.Forms.TextBox()
        Me.cboCom = New System.Windows.Forms.ComboBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbActualizar = New System.Windows.Forms.ToolStripButton()
        Me.btnAnclar = New System.Windows.Forms.ToolStripButton()
        Me.btnFavori = New System.Windows.Forms.ToolStripButton()
        Me.btnCerrar = New System.Windows.Forms.Button()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSum
        '
        Me.txtSum.Location = New System.Drawing.Point(430, 255)
        Me.txtSum.Name = "txtSum"
        Me.txtSum.Size = New System.Drawing.Size(133, 20)
        Me.txtSum.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(315, 262)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 13)
        Me.Label7.TabIndex = 147
        Me.Label7.Text = "Sumador:"
        '
        'txtDiv
        '
        Me.txtDiv.Location = New System.Drawing.Point(430, 218)
        Me.txtDiv.Name = "txtDiv"
        Me.txtDiv.Size = New System.Drawing.Size(133, 20)
        Me.txtDiv.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(315, 225)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 13)
        Me.Label5.TabIndex = 145
        Me.Label5.Text = "Divisor:"
        '
        'txtMul
        '
        Me.txtMul.Location = New System.Drawing.Point(137, 255)
        Me.txtMul.Name = "txtMul"
        Me.txtMul.Size = New System.Drawing.Size(133, 20)
        Me.txtMul.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(22, 262)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 13)
        Me.Label4.TabIndex = 143
        Me.Label4.Text = "Multiplicador:"
        '
        'txtFre
        '
        Me.txtFre.Location = New System.Drawing.Point(137, 218)
        Me.txtFre.Name = "txtFre"
        Me.txtFre.Size = New System.Drawing.Size(133, 20)
        Me.txtFre.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(22, 225)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(97, 13)
        Me.Label3.TabIndex = 141
        Me.Label3.Text = "Frecuencia (Hz)"
        '
        'btnEstado
        '
        Me.btnEstado.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnEstado.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEstado.Location = New System.Drawing.Point(136, 106)
        Me.btnEstado.Name = "btnEstado"
        Me.btnEstado.Size = New System.Drawing.Size(133, 30)
        Me.btnEstado.TabIndex = 1
        Me.btnEstado.Tag = "0"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = My.Resources.Resources.cancelar
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(208, 311)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 31)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "&Cancelar"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAceptar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnAceptar.Image = My.Resources.Resources.guardar
        Me.btnAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAceptar.Location = New System.Drawing.Point(290, 311)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(75, 31)
        Me.btnAceptar.TabIndex = 13
        Me.btnAceptar.Text = "&Guardar"
        Me.btnAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblId
        '
        Me.lblId.AutoSize = True
        Me.lblId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblId.Location = New System.Drawing.Point(133, 30)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(22, 13)
        Me.lblId.TabIndex = 165
        Me.lblId.Text = "Id:"
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(136, 79)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(133, 20)
        Me.txtNombre.TabIndex = 0
        '
        'cboPolaridad
        '
        Me.cboPolaridad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPolaridad.FormattingEnabled = True
        Me.cboPolaridad.Location = New System.Drawing.Point(136, 183)
        Me.cboPolaridad.Name = "cboPolaridad"
        Me.cboPolaridad.Size = New System.Drawing.Size(133, 21)
        Me.cboPolaridad.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(21, 191)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 13)
        Me.Label11.TabIndex = 160
        Me.Label11.Text = "Polaridad:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(21, 156)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(51, 13)
        Me.Label12.TabIndex = 159
        Me.Label12.Text = "Unidad:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(21, 86)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(54, 13)
        Me.Label13.TabIndex = 158
        Me.Label13.Text = "Nombre:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(20, 30)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(22, 13)
        Me.Label14.TabIndex = 157
        Me.Label14.Text = "Id:"
        '
        'btnAct
        '
        Me.btnAct.Image = My.Resources.Resources.config
        Me.btnAct.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAct.Location = New System.Drawing.Point(430, 75)
        Me.btnAct.Name = "btnAct"
        Me.btnAct.Size = New System.Drawing.Size(177, 30)
        Me.btnAct.TabIndex = 4
        Me.btnAct.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(314, 86)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(107, 13)
        Me.Label16.TabIndex = 172
        Me.Label16.Text = "Canal Activación:"
        '
        'btnCicTra
        '
        Me.btnCicTra.Image = My.Resources.Resources.config
        Me.btnCicTra.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCicTra.Location = New System.Drawing.Point(431, 147)
        Me.btnCicTra.Name = "btnCicTra"
        Me.btnCicTra.Size = New System.Drawing.Size(177, 30)
        Me.btnCicTra.TabIndex = 7
        Me.btnCicTra.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(316, 155)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(86, 13)
        Me.Label17.TabIndex = 175
        Me.Label17.Text = "Ciclo Trabajo:"
        '
        'lblPin
        '
        Me.lblPin.AutoSize = True
        Me.lblPin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPin.Location = New System.Drawing.Point(133, 57)
        Me.lblPin.Name = "lblPin"
        Me.lblPin.Size = New System.Drawing.Size(0, 13)
        Me.lblPin.TabIndex = 179
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(20, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 13)
        Me.Label2.TabIndex = 178
        Me.Label2.Text = "Pin:"
        '
        'btnUnidad
        '
        Me.btnUnidad.Image = My.Resources.Resources.gear
        Me.btnUnidad.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUnidad.Location = New System.Drawing.Point(136, 145)
        Me.btnUnidad.Name = "btnUnidad"
        Me.btnUnidad.Size = New System.Drawing.Size(173, 30)
        Me.btnUnidad.TabIndex = 2
        Me.btnUnidad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCom
        '
        Me.txtCom.Location = New System.Drawing.Point(487, 114)
        Me.txtCom.Name = "txtCom"
        Me.txtCom.Size = New System.Drawing.Size(76, 20)
        Me.txtCom.TabIndex = 6
        '
        'cboCom
        '
        Me.cboCom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCom.FormattingEnabled = True
        Me.cboCom.Location = New System.Drawing.Point(431, 114)
        Me.cboCom.Name = "cboCom"
        Me.cboCom.Size = New System.Drawing.Size(50, 21)
        Me.cboCom.TabIndex = 5
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbActualizar, Me.btnAnclar, Me.btnFavori})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(628, 25)
        Me.ToolStrip1.TabIndex = 181
        Me.ToolStrip1.Text = "ToolStrip1"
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
        'btnCerrar
        '
        Me.btnCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCerrar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnCerrar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCerrar.Image = My.Resources.Resources.cancelar
        Me.btnCerrar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCerrar.Location = New System.Drawing.Point(371, 311)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(80, 31)
        Me.btnCerrar.TabIndex = 182
        Me.btnCerrar.Text = "&Cerrar"
        Me.btnCerrar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmConfigSalidasPWM
        '
        Me.AcceptButton = Me.btnAceptar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCerrar
        Me.ClientSize = New System.Drawing.Size(628, 354)
        Me.Controls.Add(Me.btnCerrar)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.txtCom)
        Me.Controls.Add(Me.cboCom)
        Me.Controls.Add(Me.btnUnidad)
        Me.Controls.Add(Me.lblPin)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnCicTra)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.btnAct)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.btnEstado)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.lblId)
        Me.Controls.Add(Me.txtNombre)
        Me.Controls.Add(Me.cboPolaridad)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txtSum)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtDiv)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtMul)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtFre)
        Me.Controls.Add(Me.Label3)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(636, 361)
        Me.Name = "frmConfigSalidasPWM"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configuración Salidas PWM"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSum As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtDiv As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtMul As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFre As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnEstado As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents cboPolaridad As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btnAct As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btnCicTra As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblPin As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnUnidad As System.Windows.Forms.Button
    Friend WithEvents txtCom As System.Windows.Forms.TextBox
    Friend WithEvents cboCom As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbActualizar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnAnclar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnFavori As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCerrar As System.Windows.Forms.Button
    Public WithEvents lblId As System.Windows.Forms.Label
    Public WithEvents btnAceptar As System.Windows.Forms.Button

End Class
