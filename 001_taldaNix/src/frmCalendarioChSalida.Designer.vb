<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalendarioChSalida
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalendarioChSalida))
        Me.txtNombre1 = New System.Windows.Forms.TextBox
        Me.lblNombre1 = New System.Windows.Forms.Label
        Me.btnSelec1 = New System.Windows.Forms.Button
        Me.btnGuardar1 = New System.Windows.Forms.Button
        Me.btnGuardar2 = New System.Windows.Forms.Button
        Me.btnSelec2 = New System.Windows.Forms.Button
        Me.txtNombre2 = New System.Windows.Forms.TextBox
        Me.lblNombre2 = New System.Windows.Forms.Label
        Me.btnGuardar3 = New System.Windows.Forms.Button
        Me.btnSelec3 = New System.Windows.Forms.Button
        Me.txtNombre3 = New System.Windows.Forms.TextBox
        Me.lblNombre3 = New System.Windows.Forms.Label
        Me.btnGuardar4 = New System.Windows.Forms.Button
        Me.btnSelec4 = New System.Windows.Forms.Button
        Me.txtNombre4 = New System.Windows.Forms.TextBox
        Me.lblNombre4 = New System.Windows.Forms.Label
        Me.btnNinguno = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtNombre1
        '
        Me.txtNombre1.Location = New System.Drawing.Point(148, 28)
        Me.txtNombre1.Name = "txtNombre1"
        Me.txtNombre1.Size = New System.Drawing.Size(111, 20)
        Me.txtNombre1.TabIndex = 0
        '
        'lblNombre1
        '
        Me.lblNombre1.AutoSize = True
        Me.lblNombre1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombre1.Location = New System.Drawing.Point(12, 31)
        Me.lblNombre1.Name = "lblNombre1"
        Me.lblNombre1.Size = New System.Drawing.Size(54, 13)
        Me.lblNombre1.TabIndex = 249
        Me.lblNombre1.Text = "Nombre:"
        '
        'btnSelec1
        '
        Me.btnSelec1.Image = My.Resources.Resources.seleccionar
        Me.btnSelec1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSelec1.Location = New System.Drawing.Point(313, 22)
        Me.btnSelec1.Name = "btnSelec1"
        Me.btnSelec1.Size = New System.Drawing.Size(158, 31)
        Me.btnSelec1.TabIndex = 2
        Me.btnSelec1.Text = "&Guardar y Seleccionar ..."
        Me.btnSelec1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnGuardar1
        '
        Me.btnGuardar1.Image = My.Resources.Resources.guardar
        Me.btnGuardar1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGuardar1.Location = New System.Drawing.Point(272, 22)
        Me.btnGuardar1.Name = "btnGuardar1"
        Me.btnGuardar1.Size = New System.Drawing.Size(32, 31)
        Me.btnGuardar1.TabIndex = 1
        Me.btnGuardar1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnGuardar2
        '
        Me.btnGuardar2.Image = My.Resources.Resources.guardar
        Me.btnGuardar2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGuardar2.Location = New System.Drawing.Point(272, 75)
        Me.btnGuardar2.Name = "btnGuardar2"
        Me.btnGuardar2.Size = New System.Drawing.Size(32, 31)
        Me.btnGuardar2.TabIndex = 4
        Me.btnGuardar2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSelec2
        '
        Me.btnSelec2.Image = My.Resources.Resources.seleccionar
        Me.btnSelec2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSelec2.Location = New System.Drawing.Point(313, 75)
        Me.btnSelec2.Name = "btnSelec2"
        Me.btnSelec2.Size = New System.Drawing.Size(158, 31)
        Me.btnSelec2.TabIndex = 5
        Me.btnSelec2.Text = "&Guardar y Seleccionar ..."
        Me.btnSelec2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNombre2
        '
        Me.txtNombre2.Location = New System.Drawing.Point(148, 81)
        Me.txtNombre2.Name = "txtNombre2"
        Me.txtNombre2.Size = New System.Drawing.Size(111, 20)
        Me.txtNombre2.TabIndex = 3
        '
        'lblNombre2
        '
        Me.lblNombre2.AutoSize = True
        Me.lblNombre2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombre2.Location = New System.Drawing.Point(12, 84)
        Me.lblNombre2.Name = "lblNombre2"
        Me.lblNombre2.Size = New System.Drawing.Size(54, 13)
        Me.lblNombre2.TabIndex = 254
        Me.lblNombre2.Text = "Nombre:"
        '
        'btnGuardar3
        '
        Me.btnGuardar3.Image = My.Resources.Resources.guardar
        Me.btnGuardar3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGuardar3.Location = New System.Drawing.Point(272, 128)
        Me.btnGuardar3.Name = "btnGuardar3"
        Me.btnGuardar3.Size = New System.Drawing.Size(32, 31)
        Me.btnGuardar3.TabIndex = 7
        Me.btnGuardar3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSelec3
        '
        Me.btnSelec3.Image = My.Resources.Resources.seleccionar
        Me.btnSelec3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSelec3.Location = New System.Drawing.Point(313, 128)
        Me.btnSelec3.Name = "btnSelec3"
        Me.btnSelec3.Size = New System.Drawing.Size(158, 31)
        Me.btnSelec3.TabIndex = 8
        Me.btnSelec3.Text = "&Guardar y Seleccionar ..."
        Me.btnSelec3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNombre3
        '
        Me.txtNombre3.Location = New System.Drawing.Point(148, 134)
        Me.txtNombre3.Name = "txtNombre3"
        Me.txtNombre3.Size = New System.Drawing.Size(111, 20)
        Me.txtNombre3.TabIndex = 6
        '
        'lblNombre3
        '
        Me.lblNombre3.AutoSize = True
        Me.lblNombre3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombre3.Location = New System.Drawing.Point(12, 137)
        Me.lblNombre3.Name = "lblNombre3"
        Me.lblNombre3.Size = New System.Drawing.Size(54, 13)
        Me.lblNombre3.TabIndex = 258
        Me.lblNombre3.Text = "Nombre:"
        '
        'btnGuardar4
        '
        Me.btnGuardar4.Image = My.Resources.Resources.guardar
        Me.btnGuardar4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGuardar4.Location = New System.Drawing.Point(272, 179)
        Me.btnGuardar4.Name = "btnGuardar4"
        Me.btnGuardar4.Size = New System.Drawing.Size(32, 31)
        Me.btnGuardar4.TabIndex = 10
        Me.btnGuardar4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSelec4
        '
        Me.btnSelec4.Image = My.Resources.Resources.seleccionar
        Me.btnSelec4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSelec4.Location = New System.Drawing.Point(313, 180)
        Me.btnSelec4.Name = "btnSelec4"
        Me.btnSelec4.Size = New System.Drawing.Size(158, 31)
        Me.btnSelec4.TabIndex = 11
        Me.btnSelec4.Text = "&Guardar y Seleccionar ..."
        Me.btnSelec4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNombre4
        '
        Me.txtNombre4.Location = New System.Drawing.Point(148, 186)
        Me.txtNombre4.Name = "txtNombre4"
        Me.txtNombre4.Size = New System.Drawing.Size(111, 20)
        Me.txtNombre4.TabIndex = 9
        '
        'lblNombre4
        '
        Me.lblNombre4.AutoSize = True
        Me.lblNombre4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombre4.Location = New System.Drawing.Point(12, 189)
        Me.lblNombre4.Name = "lblNombre4"
        Me.lblNombre4.Size = New System.Drawing.Size(54, 13)
        Me.lblNombre4.TabIndex = 262
        Me.lblNombre4.Text = "Nombre:"
        '
        'btnNinguno
        '
        Me.btnNinguno.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNinguno.Image = My.Resources.Resources.disconnect
        Me.btnNinguno.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNinguno.Location = New System.Drawing.Point(169, 231)
        Me.btnNinguno.Name = "btnNinguno"
        Me.btnNinguno.Size = New System.Drawing.Size(81, 31)
        Me.btnNinguno.TabIndex = 12
        Me.btnNinguno.Text = "&Ninguno"
        Me.btnNinguno.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = My.Resources.Resources.cancelar
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(256, 231)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(81, 31)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "&Cancelar"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmCalendarioChSalida
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(493, 285)
        Me.Controls.Add(Me.btnNinguno)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnGuardar4)
        Me.Controls.Add(Me.btnSelec4)
        Me.Controls.Add(Me.txtNombre4)
        Me.Controls.Add(Me.lblNombre4)
        Me.Controls.Add(Me.btnGuardar3)
        Me.Controls.Add(Me.btnSelec3)
        Me.Controls.Add(Me.txtNombre3)
        Me.Controls.Add(Me.lblNombre3)
        Me.Controls.Add(Me.btnGuardar2)
        Me.Controls.Add(Me.btnSelec2)
        Me.Controls.Add(Me.txtNombre2)
        Me.Controls.Add(Me.lblNombre2)
        Me.Controls.Add(Me.btnGuardar1)
        Me.Controls.Add(Me.btnSelec1)
        Me.Controls.Add(Me.txtNombre1)
        Me.Controls.Add(Me.lblNombre1)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(501, 312)
        Me.Name = "frmCalendarioChSalida"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Calendario Canales Salida"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSelec1 As System.Windows.Forms.Button
    Friend WithEvents txtNombre1 As System.Windows.Forms.TextBox
    Friend WithEvents lblNombre1 As System.Windows.Forms.Label
    Friend WithEvents btnGuardar1 As System.Windows.Forms.Button
    Friend WithEvents btnGuardar2 As System.Windows.Forms.Button
    Friend WithEvents btnSelec2 As System.Windows.Forms.Button
    Friend WithEvents txtNombre2 As System.Windows.Forms.TextBox
    Friend WithEvents lblNombre2 As System.Windows.Forms.Label
    Friend WithEvents btnGuardar3 As System.Windows.Forms.Button
    Friend WithEvents btnSelec3 As System.Windows.Forms.Button
    Friend WithEvents txtNombre3 As System.Windows.Forms.TextBox
    Friend WithEvents lblNombre3 As System.Windows.Forms.Label
    Friend WithEvents btnGuardar4 As System.Windows.Forms.Button
    Friend WithEvents btnSelec4 As System.Windows.Forms.Button
    Friend WithEvents txtNombre4 As System.Windows.Forms.TextBox
    Friend WithEvents lblNombre4 As System.Windows.Forms.Label
    Friend WithEvents btnNinguno As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
