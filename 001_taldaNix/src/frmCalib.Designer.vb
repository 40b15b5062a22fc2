<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalib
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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.lblLimitLow = New System.Windows.Forms.Label
        Me.lblLimitHigh = New System.Windows.Forms.Label
        Me.txtLimitHigh = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtLimitLow = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtLimitCHName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.lblADQName = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.lblLimitCHID = New System.Windows.Forms.Label
        Me.btnLoadCalib = New System.Windows.Forms.Button
        Me.btnSaveCalib = New System.Windows.Forms.Button
        Me.btnShowPnP = New System.Windows.Forms.Button
        Me.lblValueNOConvOff = New System.Windows.Forms.Label
        Me.btnReadValueOff = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblValueConvTable = New System.Windows.Forms.Label
        Me.zgcGraph = New ZedGraph.ZedGraphControl
        Me.gridCalib = New System.Windows.Forms.DataGridView
        Me.colValueV = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colValueUnity = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnZeroAllCH = New System.Windows.Forms.Button
        Me.btnZero = New System.Windows.Forms.Button
        Me.lblValueNOConv = New System.Windows.Forms.Label
        Me.btnReadValue = New System.Windows.Forms.Button
        Me.lblValueConverted = New System.Windows.Forms.Label
        Me.btnReadVConverted = New System.Windows.Forms.Button
        Me.lstCh_1 = New System.Windows.Forms.ListBox
        CType(Me.gridCalib, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblLimitLow
        '
        Me.lblLimitLow.AutoSize = True
        Me.lblLimitLow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLimitLow.Location = New System.Drawing.Point(760, 458)
        Me.lblLimitLow.Name = "lblLimitLow"
        Me.lblLimitLow.Size = New System.Drawing.Size(14, 13)
        Me.lblLimitLow.TabIndex = 58
        Me.lblLimitLow.Text = "0"
        '
        'lblLimitHigh
        '
        Me.lblLimitHigh.AutoSize = True
        Me.lblLimitHigh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLimitHigh.Location = New System.Drawing.Point(760, 433)
        Me.lblLimitHigh.Name = "lblLimitHigh"
        Me.lblLimitHigh.Size = New System.Drawing.Size(14, 13)
        Me.lblLimitHigh.TabIndex = 57
        Me.lblLimitHigh.Text = "0"
        '
        'txtLimitHigh
        '
        Me.txtLimitHigh.Location = New System.Drawing.Point(674, 430)
        Me.txtLimitHigh.MaxLength = 14
        Me.txtLimitHigh.Name = "txtLimitHigh"
        Me.txtLimitHigh.Size = New System.Drawing.Size(71, 20)
        Me.txtLimitHigh.TabIndex = 55
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(556, 433)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, 13)
        Me.Label4.TabIndex = 54
        Me.Label4.Text = "Limite Superior (V)"
        '
        'txtLimitLow
        '
        Me.txtLimitLow.Location = New System.Drawing.Point(674, 455)
        Me.txtLimitLow.MaxLength = 14
        Me.txtLimitLow.Name = "txtLimitLow"
        Me.txtLimitLow.Size = New System.Drawing.Size(71, 20)
        Me.txtLimitLow.TabIndex = 56
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(556, 458)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 13)
        Me.Label3.TabIndex = 53
        Me.Label3.Text = "Limite Inferior (V)"
        '
        'txtLimitCHName
        '
        Me.txtLimitCHName.Location = New System.Drawing.Point(429, 455)
        Me.txtLimitCHName.MaxLength = 14
        Me.txtLimitCHName.Name = "txtLimitCHName"
        Me.txtLimitCHName.ReadOnly = True
        Me.txtLimitCHName.Size = New System.Drawing.Size(100, 20)
        Me.txtLimitCHName.TabIndex = 52
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(298, 428)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 13)
        Me.Label1.TabIndex = 51
        Me.Label1.Text = "Canal Diagnostico"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(370, 458)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(54, 13)
        Me.Label20.TabIndex = 50
        Me.Label20.Text = "Nombre:"
        '
        'lblADQName
        '
        Me.lblADQName.AutoSize = True
        Me.lblADQName.Location = New System.Drawing.Point(426, 458)
        Me.lblADQName.Name = "lblADQName"
        Me.lblADQName.Size = New System.Drawing.Size(22, 13)
        Me.lblADQName.TabIndex = 49
        Me.lblADQName.Text = "     "
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(298, 458)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(24, 13)
        Me.Label22.TabIndex = 48
        Me.Label22.Text = "ID:"
        '
        'lblLimitCHID
        '
        Me.lblLimitCHID.AutoSize = True
        Me.lblLimitCHID.Location = New System.Drawing.Point(325, 458)
        Me.lblLimitCHID.Name = "lblLimitCHID"
        Me.lblLimitCHID.Size = New System.Drawing.Size(22, 13)
        Me.lblLimitCHID.TabIndex = 47
        Me.lblLimitCHID.Text = "     "
        '
        'btnLoadCalib
        '
        Me.btnLoadCalib.Location = New System.Drawing.Point(12, 362)
        Me.btnLoadCalib.Name = "btnLoadCalib"
        Me.btnLoadCalib.Size = New System.Drawing.Size(125, 24)
        Me.btnLoadCalib.TabIndex = 46
        Me.btnLoadCalib.Text = "Cargar Calibración"
        Me.btnLoadCalib.UseVisualStyleBackColor = True
        '
        'btnSaveCalib
        '
        Me.btnSaveCalib.Location = New System.Drawing.Point(12, 392)
        Me.btnSaveCalib.Name = "btnSaveCalib"
        Me.btnSaveCalib.Size = New System.Drawing.Size(125, 24)
        Me.btnSaveCalib.TabIndex = 45
        Me.btnSaveCalib.Text = "Guardar Calibración"
        Me.btnSaveCalib.UseVisualStyleBackColor = True
        '
        'btnShowPnP
        '
        Me.btnShowPnP.Enabled = False
        Me.btnShowPnP.Location = New System.Drawing.Point(12, 422)
        Me.btnShowPnP.Name = "btnShowPnP"
        Me.btnShowPnP.Size = New System.Drawing.Size(125, 24)
        Me.btnShowPnP.TabIndex = 44
        Me.btnShowPnP.Text = "Periférico PnP"
        Me.btnShowPnP.UseVisualStyleBackColor = True
        '
        'lblValueNOConvOff
        '
        Me.lblValueNOConvOff.AutoSize = True
        Me.lblValueNOConvOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValueNOConvOff.Location = New System.Drawing.Point(751, 21)
        Me.lblValueNOConvOff.Name = "lblValueNOConvOff"
        Me.lblValueNOConvOff.Size = New System.Drawing.Size(15, 15)
        Me.lblValueNOConvOff.TabIndex = 43
        Me.lblValueNOConvOff.Text = "0"
        '
        'btnReadValueOff
        '
        Me.btnReadValueOff.Enabled = False
        Me.btnReadValueOff.Location = New System.Drawing.Point(674, 12)
        Me.btnReadValueOff.Name = "btnReadValueOff"
        Me.btnReadValueOff.Size = New System.Drawing.Size(71, 34)
        Me.btnReadValueOff.TabIndex = 42
        Me.btnReadValueOff.Text = "Entrada (con offset)"
        Me.btnReadValueOff.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(483, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(123, 15)
        Me.Label2.TabIndex = 41
        Me.Label2.Text = "Calibrado (Tabla):"
        '
        'lblValueConvTable
        '
        Me.lblValueConvTable.AutoSize = True
        Me.lblValueConvTable.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValueConvTable.Location = New System.Drawing.Point(612, 56)
        Me.lblValueConvTable.Name = "lblValueConvTable"
        Me.lblValueConvTable.Size = New System.Drawing.Size(15, 15)
        Me.lblValueConvTable.TabIndex = 40
        Me.lblValueConvTable.Text = "0"
        '
        'zgcGraph
        '
        Me.zgcGraph.AutoScroll = True
        Me.zgcGraph.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.zgcGraph.IsEnableHPan = False
        Me.zgcGraph.IsEnableHZoom = False
        Me.zgcGraph.IsEnableVPan = False
        Me.zgcGraph.IsEnableVZoom = False
        Me.zgcGraph.IsPrintFillPage = False
        Me.zgcGraph.IsShowContextMenu = False
        Me.zgcGraph.IsShowCopyMessage = False
        Me.zgcGraph.Location = New System.Drawing.Point(298, 81)
        Me.zgcGraph.Name = "zgcGraph"
        Me.zgcGraph.ScrollGrace = 0
        Me.zgcGraph.ScrollMaxX = 0
        Me.zgcGraph.ScrollMaxY = 0
        Me.zgcGraph.ScrollMaxY2 = 0
        Me.zgcGraph.ScrollMinX = 0
        Me.zgcGraph.ScrollMinY = 0
        Me.zgcGraph.ScrollMinY2 = 0
        Me.zgcGraph.Size = New System.Drawing.Size(564, 335)
        Me.zgcGraph.TabIndex = 39
        '
        'gridCalib
        '
        Me.gridCalib.AllowUserToAddRows = False
        Me.gridCalib.AllowUserToDeleteRows = False
        Me.gridCalib.AllowUserToResizeColumns = False
        Me.gridCalib.AllowUserToResizeRows = False
        Me.gridCalib.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridCalib.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colValueV, Me.colValueUnity})
        Me.gridCalib.Location = New System.Drawing.Point(148, 12)
        Me.gridCalib.MultiSelect = False
        Me.gridCalib.Name = "gridCalib"
        Me.gridCalib.RowHeadersVisible = False
        Me.gridCalib.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.gridCalib.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.gridCalib.Size = New System.Drawing.Size(144, 464)
        Me.gridCalib.TabIndex = 38
        '
        'colValueV
        '
        DataGridViewCellStyle4.NullValue = Nothing
        Me.colValueV.DefaultCellStyle = DataGridViewCellStyle4
        Me.colValueV.FillWeight = 80.0!
        Me.colValueV.HeaderText = "Entrada(V)"
        Me.colValueV.MaxInputLength = 10
        Me.colValueV.Name = "colValueV"
        Me.colValueV.ReadOnly = True
        Me.colValueV.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colValueV.Width = 80
        '
        'colValueUnity
        '
        Me.colValueUnity.FillWeight = 60.0!
        Me.colValueUnity.HeaderText = ""
        Me.colValueUnity.MaxInputLength = 10
        Me.colValueUnity.Name = "colValueUnity"
        Me.colValueUnity.ReadOnly = True
        Me.colValueUnity.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colValueUnity.Width = 60
        '
        'btnZeroAllCH
        '
        Me.btnZeroAllCH.Enabled = False
        Me.btnZeroAllCH.Location = New System.Drawing.Point(12, 452)
        Me.btnZeroAllCH.Name = "btnZeroAllCH"
        Me.btnZeroAllCH.Size = New System.Drawing.Size(125, 24)
        Me.btnZeroAllCH.TabIndex = 37
        Me.btnZeroAllCH.Text = "Cerar Todos"
        Me.btnZeroAllCH.UseVisualStyleBackColor = True
        '
        'btnZero
        '
        Me.btnZero.Enabled = False
        Me.btnZero.Location = New System.Drawing.Point(298, 51)
        Me.btnZero.Name = "btnZero"
        Me.btnZero.Size = New System.Drawing.Size(75, 26)
        Me.btnZero.TabIndex = 36
        Me.btnZero.Text = "Cerar Canal"
        Me.btnZero.UseVisualStyleBackColor = True
        '
        'lblValueNOConv
        '
        Me.lblValueNOConv.AutoSize = True
        Me.lblValueNOConv.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValueNOConv.Location = New System.Drawing.Point(562, 21)
        Me.lblValueNOConv.Name = "lblValueNOConv"
        Me.lblValueNOConv.Size = New System.Drawing.Size(15, 15)
        Me.lblValueNOConv.TabIndex = 35
        Me.lblValueNOConv.Text = "0"
        '
        'btnReadValue
        '
        Me.btnReadValue.Enabled = False
        Me.btnReadValue.Location = New System.Drawing.Point(486, 12)
        Me.btnReadValue.Name = "btnReadValue"
        Me.btnReadValue.Size = New System.Drawing.Size(70, 34)
        Me.btnReadValue.TabIndex = 34
        Me.btnReadValue.Text = "Entrada (sin offset)"
        Me.btnReadValue.UseVisualStyleBackColor = True
        '
        'lblValueConverted
        '
        Me.lblValueConverted.AutoSize = True
        Me.lblValueConverted.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValueConverted.Location = New System.Drawing.Point(379, 21)
        Me.lblValueConverted.Name = "lblValueConverted"
        Me.lblValueConverted.Size = New System.Drawing.Size(15, 15)
        Me.lblValueConverted.TabIndex = 33
        Me.lblValueConverted.Text = "0"
        '
        'btnReadVConverted
        '
        Me.btnReadVConverted.Enabled = False
        Me.btnReadVConverted.Location = New System.Drawing.Point(298, 12)
        Me.btnReadVConverted.Name = "btnReadVConverted"
        Me.btnReadVConverted.Size = New System.Drawing.Size(75, 34)
        Me.btnReadVConverted.TabIndex = 32
        Me.btnReadVConverted.Text = "Valor Calibrado"
        Me.btnReadVConverted.UseVisualStyleBackColor = True
        '
        'lstCh_1
        '
        Me.lstCh_1.FormattingEnabled = True
        Me.lstCh_1.Location = New System.Drawing.Point(12, 12)
        Me.lstCh_1.Name = "lstCh_1"
        Me.lstCh_1.ScrollAlwaysVisible = True
        Me.lstCh_1.Size = New System.Drawing.Size(125, 342)
        Me.lstCh_1.TabIndex = 31
        '
        'frmCalib
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1047, 615)
        Me.Controls.Add(Me.lblLimitLow)
        Me.Controls.Add(Me.lblLimitHigh)
        Me.Controls.Add(Me.txtLimitHigh)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtLimitLow)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtLimitCHName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.lblADQName)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.lblLimitCHID)
        Me.Controls.Add(Me.btnLoadCalib)
        Me.Controls.Add(Me.btnSaveCalib)
        Me.Controls.Add(Me.btnShowPnP)
        Me.Controls.Add(Me.lblValueNOConvOff)
        Me.Controls.Add(Me.btnReadValueOff)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblValueConvTable)
        Me.Controls.Add(Me.zgcGraph)
        Me.Controls.Add(Me.gridCalib)
        Me.Controls.Add(Me.btnZeroAllCH)
        Me.Controls.Add(Me.btnZero)
        Me.Controls.Add(Me.lblValueNOConv)
        Me.Controls.Add(Me.btnReadValue)
        Me.Controls.Add(Me.lblValueConverted)
        Me.Controls.Add(Me.btnReadVConverted)
        Me.Controls.Add(Me.lstCh_1)
        Me.Name = "frmCalib"
        Me.Text = "Calibración"
        CType(Me.gridCalib, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblLimitLow As System.Windows.Forms.Label
    Friend WithEvents lblLimitHigh As System.Windows.Forms.Label
    Friend WithEvents txtLimitHigh As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtLimitLow As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtLimitCHName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblADQName As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblLimitCHID As System.Windows.Forms.Label
    Friend WithEvents btnLoadCalib As System.Windows.Forms.Button
    Friend WithEvents btnSaveCalib As System.Windows.Forms.Button
    Friend WithEvents btnShowPnP As System.Windows.Forms.Button
    Friend WithEvents lblValueNOConvOff As System.Windows.Forms.Label
    Friend WithEvents btnReadValueOff As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblValueConvTable As System.Windows.Forms.Label
    Friend WithEvents zgcGraph As ZedGraph.ZedGraphControl
    Friend WithEvents gridCalib As System.Windows.Forms.DataGridView
    Friend WithEvents colValueV As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colValueUnity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnZeroAllCH As System.Windows.Forms.Button
    Friend WithEvents btnZero As System.Windows.Forms.Button
    Friend WithEvents lblValueNOConv As System.Windows.Forms.Label
    Friend WithEvents btnReadValue As System.Windows.Forms.Button
    Friend WithEvents lblValueConverted As System.Windows.Forms.Label
    Friend WithEvents btnReadVConverted As System.Windows.Forms.Button
    Friend WithEvents lstCh_1 As System.Windows.Forms.ListBox
End Class
