<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAcerca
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAcerca))
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblProName = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblFunc1 = New System.Windows.Forms.Label()
        Me.lblFunc2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblDll = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblFunc3 = New System.Windows.Forms.Label()
        Me.btnSalir = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblFunc4 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(71, 275)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(49, 13)
        Me.lblVersion.TabIndex = 0
        Me.lblVersion.Text = "Version"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 254)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 119
        Me.Label1.Text = "Producto:"
        '
        'lblProName
        '
        Me.lblProName.AutoSize = True
        Me.lblProName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProName.Location = New System.Drawing.Point(71, 254)
        Me.lblProName.Name = "lblProName"
        Me.lblProName.Size = New System.Drawing.Size(66, 13)
        Me.lblProName.TabIndex = 124
        Me.lblProName.Text = "Config Valbeza"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 340)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 13)
        Me.Label5.TabIndex = 126
        Me.Label5.Text = "Licencia:"
        '
        'lblFunc1
        '
        Me.lblFunc1.AutoSize = True
        Me.lblFunc1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFunc1.Location = New System.Drawing.Point(71, 361)
        Me.lblFunc1.Name = "lblFunc1"
        Me.lblFunc1.Size = New System.Drawing.Size(27, 13)
        Me.lblFunc1.TabIndex = 127
        Me.lblFunc1.Text = "gps"
        Me.lblFunc1.Visible = False
        '
        'lblFunc2
        '
        Me.lblFunc2.AutoSize = True
        Me.lblFunc2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFunc2.Location = New System.Drawing.Point(71, 384)
        Me.lblFunc2.Name = "lblFunc2"
        Me.lblFunc2.Size = New System.Drawing.Size(28, 13)
        Me.lblFunc2.TabIndex = 128
        Me.lblFunc2.Text = "can"
        Me.lblFunc2.Visible = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Black
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Location = New System.Drawing.Point(12, 455)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(399, 1)
        Me.Label6.TabIndex = 129
        '
        'lblDll
        '
        Me.lblDll.AutoSize = True
        Me.lblDll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDll.Location = New System.Drawing.Point(71, 309)
        Me.lblDll.Name = "lblDll"
        Me.lblDll.Size = New System.Drawing.Size(22, 13)
        Me.lblDll.TabIndex = 131
        Me.lblDll.Text = "Dll"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 309)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 13)
        Me.Label11.TabIndex = 135
        Me.Label11.Text = "Taldavo:"
        '
        'lblFunc3
        '
        Me.lblFunc3.AutoSize = True
        Me.lblFunc3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFunc3.Location = New System.Drawing.Point(71, 407)
        Me.lblFunc3.Name = "lblFunc3"
        Me.lblFunc3.Size = New System.Drawing.Size(35, 13)
        Me.lblFunc3.TabIndex = 136
        Me.lblFunc3.Text = "obd2"
        Me.lblFunc3.Visible = False
        '
        'btnSalir
        '
        Me.btnSalir.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSalir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSalir.Image = My.Resources.Resources.aceptar
        Me.btnSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSalir.Location = New System.Drawing.Point(176, 459)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(75, 31)
        Me.btnSalir.TabIndex = 118
        Me.btnSalir.Text = "&Aceptar"
        Me.btnSalir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = My.Resources.Resources.logo
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(399, 219)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 123
        Me.PictureBox1.TabStop = False
        '
        'lblFunc4
        '
        Me.lblFunc4.AutoSize = True
        Me.lblFunc4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFunc4.Location = New System.Drawing.Point(71, 430)
        Me.lblFunc4.Name = "lblFunc4"
        Me.lblFunc4.Size = New System.Drawing.Size(31, 13)
        Me.lblFunc4.TabIndex = 137
        Me.lblFunc4.Text = "shift"
        Me.lblFunc4.Visible = False
        '
        'frmAcerca
        '
        Me.AcceptButton = Me.btnSalir
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnSalir
        Me.ClientSize = New System.Drawing.Size(427, 502)
        Me.Controls.Add(Me.lblFunc4)
        Me.Controls.Add(Me.lblFunc3)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.lblDll)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblFunc2)
        Me.Controls.Add(Me.lblFunc1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblProName)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSalir)
        Me.Controls.Add(Me.lblVersion)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(435, 500)
        Me.Name = "frmAcerca"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Acerca de ..."
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblProName As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblFunc1 As System.Windows.Forms.Label
    Friend WithEvents lblFunc2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblDll As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblFunc3 As System.Windows.Forms.Label
    Friend WithEvents lblFunc4 As System.Windows.Forms.Label
End Class
