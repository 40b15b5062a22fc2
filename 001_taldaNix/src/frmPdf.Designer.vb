<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdf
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
    'Se puede modificar en el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbRango = New System.Windows.Forms.GroupBox()
        Me.rbRecAviManual = New System.Windows.Forms.RadioButton()
        Me.rbRecAviTodos = New System.Windows.Forms.RadioButton()
        Me.btnSalir = New Button()
        Me.rbRecAviAlarmas = New System.Windows.Forms.RadioButton()
        Me.cbxTitulo = New System.Windows.Forms.CheckBox()
        Me.rbRecAviGrid = New System.Windows.Forms.RadioButton()
        Me.rbRecAviEventos = New System.Windows.Forms.RadioButton()
        Me.btnImprimir = New Button()
        Me.gbRango.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbRango
        '
        Me.gbRango.Controls.Add(Me.rbRecAviAlarmas)
        Me.gbRango.Controls.Add(Me.rbRecAviManual)
        Me.gbRango.Controls.Add(Me.rbRecAviTodos)
        Me.gbRango.Controls.Add(Me.cbxTitulo)
        Me.gbRango.Controls.Add(Me.rbRecAviGrid)
        Me.gbRango.Controls.Add(Me.rbRecAviEventos)
        Me.gbRango.Location = New System.Drawing.Point(74, 28)
        Me.gbRango.Name = "gbRango"
        Me.gbRango.Size = New System.Drawing.Size(234, 160)
        Me.gbRango.TabIndex = 18
        Me.gbRango.TabStop = False
        Me.gbRango.Text = "Modo de impresion"
        '
        'rbRecAviManual
        '
        Me.rbRecAviManual.AutoSize = True
        Me.rbRecAviManual.Location = New System.Drawing.Point(18, 32)
        Me.rbRecAviManual.Name = "rbRecAviManual"
        Me.rbRecAviManual.Size = New System.Drawing.Size(14, 13)
        Me.rbRecAviManual.TabIndex = 28
        Me.rbRecAviManual.TabStop = True
        Me.rbRecAviManual.UseVisualStyleBackColor = True
        '
        'rbRecAviTodos
        '
        Me.rbRecAviTodos.AutoSize = True
        Me.rbRecAviTodos.Location = New System.Drawing.Point(18, 16)
        Me.rbRecAviTodos.Name = "rbRecAviTodos"
        Me.rbRecAviTodos.Size = New System.Drawing.Size(14, 13)
        Me.rbRecAviTodos.TabIndex = 27
        Me.rbRecAviTodos.TabStop = True
        Me.rbRecAviTodos.UseVisualStyleBackColor = True
        '
        'btnSalir
        '
        Me.btnSalir.Location = New System.Drawing.Point(193, 206)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(92, 34)
        Me.btnSalir.TabIndex = 31
        Me.btnSalir.Text = "Cancelar"
        '
        'rbRecAviAlarmas
        '
        Me.rbRecAviAlarmas.AutoSize = True
        Me.rbRecAviAlarmas.Location = New System.Drawing.Point(18, 78)
        Me.rbRecAviAlarmas.Name = "rbRecAviAlarmas"
        Me.rbRecAviAlarmas.Size = New System.Drawing.Size(160, 17)
        Me.rbRecAviAlarmas.TabIndex = 22
        Me.rbRecAviAlarmas.TabStop = True
        Me.rbRecAviAlarmas.Text = "Historial de alarmas hasta"
        Me.rbRecAviAlarmas.UseVisualStyleBackColor = True
        '
        'cbxTitulo
        '
        Me.cbxTitulo.AutoSize = True
        Me.cbxTitulo.Location = New System.Drawing.Point(40, 120)
        Me.cbxTitulo.Name = "cbxTitulo"
        Me.cbxTitulo.Size = New System.Drawing.Size(51, 17)
        Me.cbxTitulo.TabIndex = 19
        Me.cbxTitulo.Text = "titulo"
        Me.cbxTitulo.UseVisualStyleBackColor = True
        Me.cbxTitulo.Visible = False
        '
        'rbRecAviGrid
        '
        Me.rbRecAviGrid.AutoSize = True
        Me.rbRecAviGrid.Location = New System.Drawing.Point(18, 63)
        Me.rbRecAviGrid.Name = "rbRecAviGrid"
        Me.rbRecAviGrid.Size = New System.Drawing.Size(121, 17)
        Me.rbRecAviGrid.TabIndex = 21
        Me.rbRecAviGrid.TabStop = True
        Me.rbRecAviGrid.Text = "Rango de registros"
        Me.rbRecAviGrid.UseVisualStyleBackColor = True
        '
        'rbRecAviEventos
        '
        Me.rbRecAviEventos.AutoSize = True
        Me.rbRecAviEventos.Location = New System.Drawing.Point(18, 48)
        Me.rbRecAviEventos.Name = "rbRecAviEventos"
        Me.rbRecAviEventos.Size = New System.Drawing.Size(135, 17)
        Me.rbRecAviEventos.TabIndex = 20
        Me.rbRecAviEventos.TabStop = True
        Me.rbRecAviEventos.Text = "Graficar por segundos"
        Me.rbRecAviEventos.UseVisualStyleBackColor = True
        '
        'btnImprimir
        '
        Me.btnImprimir.Location = New System.Drawing.Point(95, 206)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(92, 34)
        Me.btnImprimir.TabIndex = 30
        Me.btnImprimir.Text = "Imprimir"
        '
        'frmPdf
        '
        Me.ClientSize = New System.Drawing.Size(382, 261)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbRango)
        Me.Controls.Add(Me.btnSalir)
        Me.Controls.Add(Me.btnImprimir)
        Me.Name = "frmPdf"
        Me.gbRango.ResumeLayout(False)
        Me.gbRango.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbRango As System.Windows.Forms.GroupBox
    Friend WithEvents rbRecAviManual As System.Windows.Forms.RadioButton
    Friend WithEvents rbRecAviTodos As System.Windows.Forms.RadioButton
    Friend WithEvents btnSalir As Windows.Forms.Button
    Friend WithEvents rbRecAviAlarmas As System.Windows.Forms.RadioButton
    Friend WithEvents cbxTitulo As System.Windows.Forms.CheckBox
    Friend WithEvents rbRecAviGrid As System.Windows.Forms.RadioButton
    Friend WithEvents rbRecAviEventos As System.Windows.Forms.RadioButton
    Friend WithEvents btnImprimir As Windows.Forms.Button
End Class
