<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetalle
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
        Me.grilla = New System.Windows.Forms.DataGridView()
        Me.colId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colValor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gbReloj = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblRTC = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblPC = New System.Windows.Forms.Label()
        Me.btnRTC = New System.Windows.Forms.Button()
        Me.gbArchivo = New System.Windows.Forms.GroupBox()
        Me.dtpFecha = New System.Windows.Forms.DateTimePicker()
        Me.btnObtener = New System.Windows.Forms.Button()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.btnCerrar = New System.Windows.Forms.Button()
        CType(Me.grilla, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbReloj.SuspendLayout()
        Me.gbArchivo.SuspendLayout()
        Me.SuspendLayout()
        '
        'grilla
        '
        Me.grilla.AllowUserToAddRows = False
        Me.grilla.AllowUserToDeleteRows = False
        Me.grilla.AllowUserToResizeRows = False
        Me.grilla.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grilla.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colId, Me.colNombre, Me.colValor})
        Me.grilla.Location = New System.Drawing.Point(12, 12)
        Me.grilla.Name = "grilla"
        Me.grilla.RowHeadersVisible = False
        Me.grilla.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grilla.Size = New System.Drawing.Size(380, 360)
        Me.grilla.TabIndex = 1
        '
        'colId
        '
        Me.colId.HeaderText = "Id"
        Me.colId.Name = "colId"
        Me.colId.ReadOnly = True
        Me.colId.Visible = False
        '
        'colNombre
        '
        Me.colNombre.HeaderText = "Campo"
        Me.colNombre.Name = "colNombre"
        Me.colNombre.ReadOnly = True
        Me.colNombre.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colNombre.Width = 120
        '
        'colValor
        '
        Me.colValor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colValor.HeaderText = "Valor"
        Me.colValor.Name = "colValor"
        Me.colValor.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'gbReloj
        '
        Me.gbReloj.Controls.Add(Me.Label1)
        Me.gbReloj.Controls.Add(Me.lblRTC)
        Me.gbReloj.Controls.Add(Me.Label2)
        Me.gbReloj.Controls.Add(Me.lblPC)
        Me.gbReloj.Controls.Add(Me.btnRTC)
        Me.gbReloj.Location = New System.Drawing.Point(12, 380)
        Me.gbReloj.Name = "gbReloj"
        Me.gbReloj.Size = New System.Drawing.Size(380, 80)
        Me.gbReloj.TabStop = False
        Me.gbReloj.Text = "Reloj"
        Me.gbReloj.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Equipo:"
        Me.Label1.TabIndex = 3
        '
        'lblRTC
        '
        Me.lblRTC.AutoSize = True
        Me.lblRTC.Location = New System.Drawing.Point(80, 22)
        Me.lblRTC.Name = "lblRTC"
        Me.lblRTC.Text = ""
        Me.lblRTC.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "PC:"
        Me.Label2.TabIndex = 5
        '
        'lblPC
        '
        Me.lblPC.AutoSize = True
        Me.lblPC.Location = New System.Drawing.Point(80, 50)
        Me.lblPC.Name = "lblPC"
        Me.lblPC.Text = ""
        Me.lblPC.TabIndex = 6
        '
        'btnRTC
        '
        Me.btnRTC.Image = My.Resources.Resources.actualizar
        Me.btnRTC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRTC.Location = New System.Drawing.Point(270, 40)
        Me.btnRTC.Name = "btnRTC"
        Me.btnRTC.Size = New System.Drawing.Size(100, 31)
        Me.btnRTC.Text = "Ajustar"
        Me.btnRTC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRTC.TabIndex = 7
        '
        'gbArchivo
        '
        Me.gbArchivo.Controls.Add(Me.dtpFecha)
        Me.gbArchivo.Location = New System.Drawing.Point(12, 380)
        Me.gbArchivo.Name = "gbArchivo"
        Me.gbArchivo.Size = New System.Drawing.Size(380, 80)
        Me.gbArchivo.TabStop = False
        Me.gbArchivo.Text = "Fecha de la grabación"
        Me.gbArchivo.Visible = False
        Me.gbArchivo.TabIndex = 8
        '
        'dtpFecha
        '
        Me.dtpFecha.CustomFormat = "dd/MM/yyyy HH:mm:ss"
        Me.dtpFecha.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFecha.Location = New System.Drawing.Point(10, 32)
        Me.dtpFecha.Name = "dtpFecha"
        Me.dtpFecha.Size = New System.Drawing.Size(180, 20)
        Me.dtpFecha.TabIndex = 9
        '
        'btnObtener
        '
        Me.btnObtener.Image = My.Resources.Resources.obtener
        Me.btnObtener.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnObtener.Location = New System.Drawing.Point(12, 470)
        Me.btnObtener.Name = "btnObtener"
        Me.btnObtener.Size = New System.Drawing.Size(80, 31)
        Me.btnObtener.Text = "&Obtener"
        Me.btnObtener.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnObtener.TabIndex = 10
        '
        'btnAceptar
        '
        Me.btnAceptar.Image = My.Resources.Resources.aceptar
        Me.btnAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAceptar.Location = New System.Drawing.Point(226, 470)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(80, 31)
        Me.btnAceptar.Text = "&Aceptar"
        Me.btnAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAceptar.TabIndex = 11
        '
        'btnCerrar
        '
        Me.btnCerrar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCerrar.Image = My.Resources.Resources.cancelar
        Me.btnCerrar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCerrar.Location = New System.Drawing.Point(312, 470)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(80, 31)
        Me.btnCerrar.Text = "&Cerrar"
        Me.btnCerrar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCerrar.TabIndex = 12
        '
        'frmDetalle
        '
        Me.AcceptButton = Me.btnAceptar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCerrar
        Me.ClientSize = New System.Drawing.Size(404, 513)
        Me.Controls.Add(Me.btnCerrar)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.btnObtener)
        Me.Controls.Add(Me.gbArchivo)
        Me.Controls.Add(Me.gbReloj)
        Me.Controls.Add(Me.grilla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDetalle"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Detalle"
        CType(Me.grilla, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbReloj.ResumeLayout(False)
        Me.gbReloj.PerformLayout()
        Me.gbArchivo.ResumeLayout(False)
        Me.gbArchivo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grilla As System.Windows.Forms.DataGridView
    Friend WithEvents colId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colValor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gbReloj As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblRTC As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblPC As System.Windows.Forms.Label
    Friend WithEvents btnRTC As System.Windows.Forms.Button
    Friend WithEvents gbArchivo As System.Windows.Forms.GroupBox
    Friend WithEvents dtpFecha As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnObtener As System.Windows.Forms.Button
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents btnCerrar As System.Windows.Forms.Button
End Class
