<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMonitor
    Inherits System.Windows.Forms.Form

    'Descartar reemplazos de formulario para limpiar la lista de componentes.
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
		Me.lblFiltrarCanales = New System.Windows.Forms.Label
		Me.chbHabilitados = New System.Windows.Forms.CheckBox
		Me.chbAutoLectura = New System.Windows.Forms.CheckBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.dudIntervalo = New System.Windows.Forms.DomainUpDown
		Me.btnLeerCanales = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'lblFiltrarCanales
		'
		Me.lblFiltrarCanales.AutoSize = True
		Me.lblFiltrarCanales.Location = New System.Drawing.Point(37, 27)
		Me.lblFiltrarCanales.Name = "lblFiltrarCanales"
		Me.lblFiltrarCanales.Size = New System.Drawing.Size(73, 13)
		Me.lblFiltrarCanales.TabIndex = 0
		Me.lblFiltrarCanales.Text = "Filtrar Canales"
		'
		'chbHabilitados
		'
		Me.chbHabilitados.AutoSize = True
		Me.chbHabilitados.Location = New System.Drawing.Point(39, 51)
		Me.chbHabilitados.Name = "chbHabilitados"
		Me.chbHabilitados.Size = New System.Drawing.Size(78, 17)
		Me.chbHabilitados.TabIndex = 1
		Me.chbHabilitados.Text = "Habilidatos"
		Me.chbHabilitados.UseVisualStyleBackColor = True
		'
		'chbAutoLectura
		'
		Me.chbAutoLectura.AutoSize = True
		Me.chbAutoLectura.Location = New System.Drawing.Point(157, 26)
		Me.chbAutoLectura.Name = "chbAutoLectura"
		Me.chbAutoLectura.Size = New System.Drawing.Size(87, 17)
		Me.chbAutoLectura.TabIndex = 2
		Me.chbAutoLectura.Text = "Auto-Lectura"
		Me.chbAutoLectura.UseVisualStyleBackColor = True
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(156, 55)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(48, 13)
		Me.Label1.TabIndex = 3
		Me.Label1.Text = "Intervalo"
		'
		'dudIntervalo
		'
		Me.dudIntervalo.Location = New System.Drawing.Point(210, 48)
		Me.dudIntervalo.Name = "dudIntervalo"
		Me.dudIntervalo.Size = New System.Drawing.Size(51, 20)
		Me.dudIntervalo.TabIndex = 1
		Me.dudIntervalo.Text = "500"
		'
		'btnLeerCanales
		'
		Me.btnLeerCanales.Location = New System.Drawing.Point(99, 88)
		Me.btnLeerCanales.Name = "btnLeerCanales"
		Me.btnLeerCanales.Size = New System.Drawing.Size(110, 34)
		Me.btnLeerCanales.TabIndex = 4
		Me.btnLeerCanales.Text = "Leer Canales"
		Me.btnLeerCanales.UseVisualStyleBackColor = True
		'
		'frmMonitor
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(300, 135)
		Me.Controls.Add(Me.btnLeerCanales)
		Me.Controls.Add(Me.dudIntervalo)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.chbAutoLectura)
		Me.Controls.Add(Me.chbHabilitados)
		Me.Controls.Add(Me.lblFiltrarCanales)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
		Me.Name = "frmMonitor"
		Me.Text = "Monitor"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents lblFiltrarCanales As System.Windows.Forms.Label
	Friend WithEvents chbHabilitados As System.Windows.Forms.CheckBox
	Friend WithEvents chbAutoLectura As System.Windows.Forms.CheckBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents dudIntervalo As System.Windows.Forms.DomainUpDown
	Friend WithEvents btnLeerCanales As System.Windows.Forms.Button
End Class
