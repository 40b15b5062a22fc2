Partial Class frmScoring
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScoring))
        Me.Label127 = New System.Windows.Forms.Label
        Me.txtScoringBandName = New System.Windows.Forms.TextBox
        Me.Label125 = New System.Windows.Forms.Label
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.lblPesoScor6 = New System.Windows.Forms.Label
        Me.lblPesoScor5 = New System.Windows.Forms.Label
        Me.lblPesoScor8 = New System.Windows.Forms.Label
        Me.lblPesoScor7 = New System.Windows.Forms.Label
        Me.lblPesoScor2 = New System.Windows.Forms.Label
        Me.lblPesoScor1 = New System.Windows.Forms.Label
        Me.lblPesoScor4 = New System.Windows.Forms.Label
        Me.lblPesoScor3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.txtCantScor8 = New System.Windows.Forms.TextBox
        Me.txtCantScor7 = New System.Windows.Forms.TextBox
        Me.txtCantScor6 = New System.Windows.Forms.TextBox
        Me.txtCantScor5 = New System.Windows.Forms.TextBox
        Me.txtCantScor4 = New System.Windows.Forms.TextBox
        Me.txtCantScor3 = New System.Windows.Forms.TextBox
        Me.txtCantScor2 = New System.Windows.Forms.TextBox
        Me.txtCantScor1 = New System.Windows.Forms.TextBox
        Me.Label117 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.txtLimitScor8 = New System.Windows.Forms.TextBox
        Me.txtLimitScor7 = New System.Windows.Forms.TextBox
        Me.txtLimitScor6 = New System.Windows.Forms.TextBox
        Me.txtLimitScor5 = New System.Windows.Forms.TextBox
        Me.txtLimitScor3 = New System.Windows.Forms.TextBox
        Me.txtLimitScor1 = New System.Windows.Forms.TextBox
        Me.txtLimitScor4 = New System.Windows.Forms.TextBox
        Me.txtLimitScor2 = New System.Windows.Forms.TextBox
        Me.lblScoring = New System.Windows.Forms.Label
        Me.lblScoringBandUnid = New System.Windows.Forms.Label
        Me.pnl9900 = New System.Windows.Forms.Panel
        Me.pnl9600 = New System.Windows.Forms.Panel
        Me.pnl9300 = New System.Windows.Forms.Panel
        Me.pnl7800 = New System.Windows.Forms.Panel
        Me.pnl8100 = New System.Windows.Forms.Panel
        Me.pnl8400 = New System.Windows.Forms.Panel
        Me.pnl8700 = New System.Windows.Forms.Panel
        Me.pnl9000 = New System.Windows.Forms.Panel
        Me.pnlScoring = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.lblScBand8Name = New System.Windows.Forms.Label
        Me.lblScBand7Name = New System.Windows.Forms.Label
        Me.lblScBand6Name = New System.Windows.Forms.Label
        Me.lblScBand5Name = New System.Windows.Forms.Label
        Me.lblScBand4Name = New System.Windows.Forms.Label
        Me.lblScBand3Name = New System.Windows.Forms.Label
        Me.lblScBand2Name = New System.Windows.Forms.Label
        Me.lblScBand1Name = New System.Windows.Forms.Label
        Me.lblScBand2ID = New System.Windows.Forms.Label
        Me.lblScBand1ID = New System.Windows.Forms.Label
        Me.lblScBand5ID = New System.Windows.Forms.Label
        Me.lblScBand6ID = New System.Windows.Forms.Label
        Me.lblScBand3ID = New System.Windows.Forms.Label
        Me.lblScBand4ID = New System.Windows.Forms.Label
        Me.lblScBand8ID = New System.Windows.Forms.Label
        Me.lblScBand7ID = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tsbActualizar = New System.Windows.Forms.ToolStripButton
        Me.btnAnclar = New System.Windows.Forms.ToolStripButton
        Me.btnFavori = New System.Windows.Forms.ToolStripButton
        Me.btnHabilitar = New System.Windows.Forms.ToolStripButton
        Me.btnAceptar = New System.Windows.Forms.ToolStripButton
        Me.btnCanales = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtCom = New System.Windows.Forms.TextBox
        Me.cboCom = New System.Windows.Forms.ComboBox
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.chk7 = New System.Windows.Forms.CheckBox
        Me.chk6 = New System.Windows.Forms.CheckBox
        Me.chk5 = New System.Windows.Forms.CheckBox
        Me.chk4 = New System.Windows.Forms.CheckBox
        Me.chk3 = New System.Windows.Forms.CheckBox
        Me.chk2 = New System.Windows.Forms.CheckBox
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.chk0 = New System.Windows.Forms.CheckBox
        Me.btnReset = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnCheck = New System.Windows.Forms.Button
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me.lblcant5 = New System.Windows.Forms.Label
        Me.lblcant4 = New System.Windows.Forms.Label
        Me.lblcant7 = New System.Windows.Forms.Label
        Me.lblcant6 = New System.Windows.Forms.Label
        Me.lblcant1 = New System.Windows.Forms.Label
        Me.lblcant0 = New System.Windows.Forms.Label
        Me.lblcant3 = New System.Windows.Forms.Label
        Me.lblcant2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.lblId = New System.Windows.Forms.ToolStripLabel
        Me.lblPin = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.chkHabilitado = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel
        Me.txtNombre = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnUnidad = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel
        Me.cmbBoxScoring = New System.Windows.Forms.ToolStripComboBox
        Me.gb1 = New System.Windows.Forms.GroupBox
        Me.gb2 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel
        Me.lblRlimitScor6 = New System.Windows.Forms.Label
        Me.lblRlimitScor5 = New System.Windows.Forms.Label
        Me.lblRlimitScor8 = New System.Windows.Forms.Label
        Me.lblRlimitScor7 = New System.Windows.Forms.Label
        Me.lblRlimitScor2 = New System.Windows.Forms.Label
        Me.lblRlimitScor1 = New System.Windows.Forms.Label
        Me.lblRlimitScor4 = New System.Windows.Forms.Label
        Me.lblRlimitScor3 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.gb1.SuspendLayout()
        Me.gb2.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label127
        '
        Me.Label127.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label127.AutoSize = True
        Me.Label127.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label127.Location = New System.Drawing.Point(45, 223)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(45, 13)
        Me.Label127.TabIndex = 53
        Me.Label127.Text = "Común"
        '
        'txtScoringBandName
        '
        Me.txtScoringBandName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtScoringBandName.Location = New System.Drawing.Point(105, 220)
        Me.txtScoringBandName.MaxLength = 8
        Me.txtScoringBandName.Name = "txtScoringBandName"
        Me.txtScoringBandName.Size = New System.Drawing.Size(76, 20)
        Me.txtScoringBandName.TabIndex = 52
        '
        'Label125
        '
        Me.Label125.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label125.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label125.Location = New System.Drawing.Point(45, 341)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(55, 23)
        Me.Label125.TabIndex = 80
        Me.Label125.Text = "Peso %"
        Me.Label125.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.ColumnCount = 8
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel3.Controls.Add(Me.lblPesoScor6, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblPesoScor5, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblPesoScor8, 7, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblPesoScor7, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblPesoScor2, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblPesoScor1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblPesoScor4, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblPesoScor3, 0, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(102, 338)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(623, 28)
        Me.TableLayoutPanel3.TabIndex = 78
        '
        'lblPesoScor6
        '
        Me.lblPesoScor6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblPesoScor6.AutoSize = True
        Me.lblPesoScor6.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblPesoScor6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPesoScor6.Location = New System.Drawing.Point(388, 3)
        Me.lblPesoScor6.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPesoScor6.Name = "lblPesoScor6"
        Me.lblPesoScor6.Padding = New System.Windows.Forms.Padding(3)
        Me.lblPesoScor6.Size = New System.Drawing.Size(71, 22)
        Me.lblPesoScor6.TabIndex = 47
        Me.lblPesoScor6.Text = "     "
        Me.lblPesoScor6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPesoScor5
        '
        Me.lblPesoScor5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblPesoScor5.AutoSize = True
        Me.lblPesoScor5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblPesoScor5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPesoScor5.Location = New System.Drawing.Point(311, 3)
        Me.lblPesoScor5.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPesoScor5.Name = "lblPesoScor5"
        Me.lblPesoScor5.Padding = New System.Windows.Forms.Padding(3)
        Me.lblPesoScor5.Size = New System.Drawing.Size(71, 22)
        Me.lblPesoScor5.TabIndex = 46
        Me.lblPesoScor5.Text = "     "
        Me.lblPesoScor5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPesoScor8
        '
        Me.lblPesoScor8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblPesoScor8.AutoSize = True
        Me.lblPesoScor8.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblPesoScor8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPesoScor8.Location = New System.Drawing.Point(542, 3)
        Me.lblPesoScor8.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPesoScor8.Name = "lblPesoScor8"
        Me.lblPesoScor8.Padding = New System.Windows.Forms.Padding(3)
        Me.lblPesoScor8.Size = New System.Drawing.Size(78, 22)
        Me.lblPesoScor8.TabIndex = 45
        Me.lblPesoScor8.Text = "     "
        Me.lblPesoScor8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPesoScor7
        '
        Me.lblPesoScor7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblPesoScor7.AutoSize = True
        Me.lblPesoScor7.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblPesoScor7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPesoScor7.Location = New System.Drawing.Point(465, 3)
        Me.lblPesoScor7.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPesoScor7.Name = "lblPesoScor7"
        Me.lblPesoScor7.Padding = New System.Windows.Forms.Padding(3)
        Me.lblPesoScor7.Size = New System.Drawing.Size(71, 22)
        Me.lblPesoScor7.TabIndex = 44
        Me.lblPesoScor7.Text = "     "
        Me.lblPesoScor7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPesoScor2
        '
        Me.lblPesoScor2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblPesoScor2.AutoSize = True
        Me.lblPesoScor2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblPesoScor2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPesoScor2.Location = New System.Drawing.Point(80, 3)
        Me.lblPesoScor2.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPesoScor2.Name = "lblPesoScor2"
        Me.lblPesoScor2.Size = New System.Drawing.Size(71, 22)
        Me.lblPesoScor2.TabIndex = 43
        Me.lblPesoScor2.Text = "     "
        Me.lblPesoScor2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPesoScor1
        '
        Me.lblPesoScor1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblPesoScor1.AutoSize = True
        Me.lblPesoScor1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblPesoScor1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPesoScor1.Location = New System.Drawing.Point(3, 3)
        Me.lblPesoScor1.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPesoScor1.Name = "lblPesoScor1"
        Me.lblPesoScor1.Size = New System.Drawing.Size(71, 22)
        Me.lblPesoScor1.TabIndex = 42
        Me.lblPesoScor1.Text = "     "
        Me.lblPesoScor1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPesoScor4
        '
        Me.lblPesoScor4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblPesoScor4.AutoSize = True
        Me.lblPesoScor4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblPesoScor4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPesoScor4.Location = New System.Drawing.Point(234, 3)
        Me.lblPesoScor4.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPesoScor4.Name = "lblPesoScor4"
        Me.lblPesoScor4.Padding = New System.Windows.Forms.Padding(3)
        Me.lblPesoScor4.Size = New System.Drawing.Size(71, 22)
        Me.lblPesoScor4.TabIndex = 41
        Me.lblPesoScor4.Text = "     "
        Me.lblPesoScor4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPesoScor3
        '
        Me.lblPesoScor3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblPesoScor3.AutoSize = True
        Me.lblPesoScor3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblPesoScor3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPesoScor3.Location = New System.Drawing.Point(157, 3)
        Me.lblPesoScor3.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPesoScor3.Name = "lblPesoScor3"
        Me.lblPesoScor3.Size = New System.Drawing.Size(71, 22)
        Me.lblPesoScor3.TabIndex = 40
        Me.lblPesoScor3.Text = "     "
        Me.lblPesoScor3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(45, 283)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 20)
        Me.Label4.TabIndex = 77
        Me.Label4.Text = "Cantidad"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 8
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel2.Controls.Add(Me.txtCantScor8, 7, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCantScor7, 6, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCantScor6, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCantScor5, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCantScor4, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCantScor3, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCantScor2, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCantScor1, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(103, 278)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(623, 28)
        Me.TableLayoutPanel2.TabIndex = 76
        '
        'txtCantScor8
        '
        Me.txtCantScor8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtCantScor8.Location = New System.Drawing.Point(542, 3)
        Me.txtCantScor8.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.txtCantScor8.MaxLength = 3
        Me.txtCantScor8.Name = "txtCantScor8"
        Me.txtCantScor8.Size = New System.Drawing.Size(75, 20)
        Me.txtCantScor8.TabIndex = 33
        Me.txtCantScor8.Text = "0"
        Me.txtCantScor8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCantScor7
        '
        Me.txtCantScor7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtCantScor7.Location = New System.Drawing.Point(465, 3)
        Me.txtCantScor7.MaxLength = 3
        Me.txtCantScor7.Name = "txtCantScor7"
        Me.txtCantScor7.Size = New System.Drawing.Size(71, 20)
        Me.txtCantScor7.TabIndex = 32
        Me.txtCantScor7.Text = "0"
        Me.txtCantScor7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCantScor6
        '
        Me.txtCantScor6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtCantScor6.Location = New System.Drawing.Point(388, 3)
        Me.txtCantScor6.MaxLength = 3
        Me.txtCantScor6.Name = "txtCantScor6"
        Me.txtCantScor6.Size = New System.Drawing.Size(71, 20)
        Me.txtCantScor6.TabIndex = 31
        Me.txtCantScor6.Text = "0"
        Me.txtCantScor6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCantScor5
        '
        Me.txtCantScor5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtCantScor5.Location = New System.Drawing.Point(311, 3)
        Me.txtCantScor5.MaxLength = 3
        Me.txtCantScor5.Name = "txtCantScor5"
        Me.txtCantScor5.Size = New System.Drawing.Size(71, 20)
        Me.txtCantScor5.TabIndex = 30
        Me.txtCantScor5.Text = "0"
        Me.txtCantScor5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCantScor4
        '
        Me.txtCantScor4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtCantScor4.Location = New System.Drawing.Point(234, 3)
        Me.txtCantScor4.MaxLength = 3
        Me.txtCantScor4.Name = "txtCantScor4"
        Me.txtCantScor4.Size = New System.Drawing.Size(71, 20)
        Me.txtCantScor4.TabIndex = 29
        Me.txtCantScor4.Text = "0"
        Me.txtCantScor4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCantScor3
        '
        Me.txtCantScor3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtCantScor3.Location = New System.Drawing.Point(157, 3)
        Me.txtCantScor3.MaxLength = 3
        Me.txtCantScor3.Name = "txtCantScor3"
        Me.txtCantScor3.Size = New System.Drawing.Size(71, 20)
        Me.txtCantScor3.TabIndex = 28
        Me.txtCantScor3.Text = "0"
        Me.txtCantScor3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCantScor2
        '
        Me.txtCantScor2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtCantScor2.Location = New System.Drawing.Point(80, 3)
        Me.txtCantScor2.MaxLength = 3
        Me.txtCantScor2.Name = "txtCantScor2"
        Me.txtCantScor2.Size = New System.Drawing.Size(71, 20)
        Me.txtCantScor2.TabIndex = 27
        Me.txtCantScor2.Text = "0"
        Me.txtCantScor2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCantScor1
        '
        Me.txtCantScor1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtCantScor1.Location = New System.Drawing.Point(3, 3)
        Me.txtCantScor1.MaxLength = 3
        Me.txtCantScor1.Name = "txtCantScor1"
        Me.txtCantScor1.Size = New System.Drawing.Size(71, 20)
        Me.txtCantScor1.TabIndex = 26
        Me.txtCantScor1.Text = "0"
        Me.txtCantScor1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label117
        '
        Me.Label117.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label117.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label117.Location = New System.Drawing.Point(10, 256)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(86, 13)
        Me.Label117.TabIndex = 75
        Me.Label117.Text = "Dif.RPM Limit"
        Me.Label117.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 8
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.34347!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.34347!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtLimitScor8, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLimitScor7, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLimitScor6, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLimitScor5, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLimitScor3, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLimitScor1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLimitScor4, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLimitScor2, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(103, 246)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(622, 28)
        Me.TableLayoutPanel1.TabIndex = 66
        '
        'txtLimitScor8
        '
        Me.txtLimitScor8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtLimitScor8.Location = New System.Drawing.Point(542, 3)
        Me.txtLimitScor8.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.txtLimitScor8.MaxLength = 5
        Me.txtLimitScor8.Name = "txtLimitScor8"
        Me.txtLimitScor8.Size = New System.Drawing.Size(74, 20)
        Me.txtLimitScor8.TabIndex = 33
        Me.txtLimitScor8.Text = "0"
        Me.txtLimitScor8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLimitScor7
        '
        Me.txtLimitScor7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtLimitScor7.Location = New System.Drawing.Point(465, 3)
        Me.txtLimitScor7.MaxLength = 5
        Me.txtLimitScor7.Name = "txtLimitScor7"
        Me.txtLimitScor7.Size = New System.Drawing.Size(71, 20)
        Me.txtLimitScor7.TabIndex = 32
        Me.txtLimitScor7.Text = "0"
        Me.txtLimitScor7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLimitScor6
        '
        Me.txtLimitScor6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtLimitScor6.Location = New System.Drawing.Point(388, 3)
        Me.txtLimitScor6.MaxLength = 5
        Me.txtLimitScor6.Name = "txtLimitScor6"
        Me.txtLimitScor6.Size = New System.Drawing.Size(71, 20)
        Me.txtLimitScor6.TabIndex = 31
        Me.txtLimitScor6.Text = "0"
        Me.txtLimitScor6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLimitScor5
        '
        Me.txtLimitScor5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtLimitScor5.Location = New System.Drawing.Point(311, 3)
        Me.txtLimitScor5.MaxLength = 5
        Me.txtLimitScor5.Name = "txtLimitScor5"
        Me.txtLimitScor5.Size = New System.Drawing.Size(71, 20)
        Me.txtLimitScor5.TabIndex = 30
        Me.txtLimitScor5.Text = "0"
        Me.txtLimitScor5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLimitScor3
        '
        Me.txtLimitScor3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtLimitScor3.Location = New System.Drawing.Point(157, 3)
        Me.txtLimitScor3.MaxLength = 5
        Me.txtLimitScor3.Name = "txtLimitScor3"
        Me.txtLimitScor3.Size = New System.Drawing.Size(71, 20)
        Me.txtLimitScor3.TabIndex = 28
        Me.txtLimitScor3.Text = "0"
        Me.txtLimitScor3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLimitScor1
        '
        Me.txtLimitScor1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtLimitScor1.Location = New System.Drawing.Point(3, 3)
        Me.txtLimitScor1.MaxLength = 5
        Me.txtLimitScor1.Name = "txtLimitScor1"
        Me.txtLimitScor1.Size = New System.Drawing.Size(71, 20)
        Me.txtLimitScor1.TabIndex = 26
        Me.txtLimitScor1.Text = "0"
        Me.txtLimitScor1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLimitScor4
        '
        Me.txtLimitScor4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtLimitScor4.Location = New System.Drawing.Point(234, 3)
        Me.txtLimitScor4.MaxLength = 5
        Me.txtLimitScor4.Name = "txtLimitScor4"
        Me.txtLimitScor4.Size = New System.Drawing.Size(71, 20)
        Me.txtLimitScor4.TabIndex = 29
        Me.txtLimitScor4.Text = "0"
        Me.txtLimitScor4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLimitScor2
        '
        Me.txtLimitScor2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtLimitScor2.Location = New System.Drawing.Point(80, 3)
        Me.txtLimitScor2.MaxLength = 5
        Me.txtLimitScor2.Name = "txtLimitScor2"
        Me.txtLimitScor2.Size = New System.Drawing.Size(71, 20)
        Me.txtLimitScor2.TabIndex = 27
        Me.txtLimitScor2.Text = "0"
        Me.txtLimitScor2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblScoring
        '
        Me.lblScoring.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScoring.Location = New System.Drawing.Point(7, 63)
        Me.lblScoring.Name = "lblScoring"
        Me.lblScoring.Size = New System.Drawing.Size(65, 13)
        Me.lblScoring.TabIndex = 63
        Me.lblScoring.Text = "% Scoring"
        Me.lblScoring.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblScoringBandUnid
        '
        Me.lblScoringBandUnid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblScoringBandUnid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScoringBandUnid.Location = New System.Drawing.Point(353, 46)
        Me.lblScoringBandUnid.Name = "lblScoringBandUnid"
        Me.lblScoringBandUnid.Size = New System.Drawing.Size(37, 23)
        Me.lblScoringBandUnid.TabIndex = 62
        Me.lblScoringBandUnid.Text = "   "
        Me.lblScoringBandUnid.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnl9900
        '
        Me.pnl9900.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnl9900.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl9900.Location = New System.Drawing.Point(646, 87)
        Me.pnl9900.Name = "pnl9900"
        Me.pnl9900.Size = New System.Drawing.Size(69, 78)
        Me.pnl9900.TabIndex = 55
        '
        'pnl9600
        '
        Me.pnl9600.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnl9600.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl9600.Location = New System.Drawing.Point(569, 87)
        Me.pnl9600.Name = "pnl9600"
        Me.pnl9600.Size = New System.Drawing.Size(69, 78)
        Me.pnl9600.TabIndex = 54
        '
        'pnl9300
        '
        Me.pnl9300.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnl9300.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl9300.Location = New System.Drawing.Point(492, 87)
        Me.pnl9300.Name = "pnl9300"
        Me.pnl9300.Size = New System.Drawing.Size(69, 78)
        Me.pnl9300.TabIndex = 61
        '
        'pnl7800
        '
        Me.pnl7800.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnl7800.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl7800.Location = New System.Drawing.Point(107, 86)
        Me.pnl7800.Name = "pnl7800"
        Me.pnl7800.Size = New System.Drawing.Size(69, 78)
        Me.pnl7800.TabIndex = 60
        '
        'pnl8100
        '
        Me.pnl8100.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnl8100.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl8100.Location = New System.Drawing.Point(184, 86)
        Me.pnl8100.Name = "pnl8100"
        Me.pnl8100.Size = New System.Drawing.Size(69, 78)
        Me.pnl8100.TabIndex = 59
        '
        'pnl8400
        '
        Me.pnl8400.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnl8400.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl8400.Location = New System.Drawing.Point(261, 86)
        Me.pnl8400.Name = "pnl8400"
        Me.pnl8400.Size = New System.Drawing.Size(69, 78)
        Me.pnl8400.TabIndex = 58
        '
        'pnl8700
        '
        Me.pnl8700.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnl8700.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl8700.Location = New System.Drawing.Point(338, 86)
        Me.pnl8700.Name = "pnl8700"
        Me.pnl8700.Size = New System.Drawing.Size(69, 78)
        Me.pnl8700.TabIndex = 57
        '
        'pnl9000
        '
        Me.pnl9000.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnl9000.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl9000.Location = New System.Drawing.Point(415, 86)
        Me.pnl9000.Name = "pnl9000"
        Me.pnl9000.Size = New System.Drawing.Size(69, 78)
        Me.pnl9000.TabIndex = 56
        '
        'pnlScoring
        '
        Me.pnlScoring.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlScoring.Location = New System.Drawing.Point(102, 55)
        Me.pnlScoring.Name = "pnlScoring"
        Me.pnlScoring.Size = New System.Drawing.Size(623, 25)
        Me.pnlScoring.TabIndex = 53
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 205)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 83
        Me.Label1.Text = "Bandas"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(45, 376)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(51, 13)
        Me.Label11.TabIndex = 84
        Me.Label11.Text = "Id:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(45, 412)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(51, 13)
        Me.Label12.TabIndex = 85
        Me.Label12.Text = "Nombre"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.ColumnCount = 8
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel4.Controls.Add(Me.lblScBand8Name, 7, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblScBand7Name, 6, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblScBand6Name, 5, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblScBand5Name, 4, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblScBand4Name, 3, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblScBand3Name, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblScBand2Name, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblScBand1Name, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblScBand2ID, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblScBand1ID, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblScBand5ID, 4, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblScBand6ID, 5, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblScBand3ID, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblScBand4ID, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblScBand8ID, 7, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblScBand7ID, 6, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(102, 369)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 41.33333!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 58.66667!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(623, 75)
        Me.TableLayoutPanel4.TabIndex = 86
        '
        'lblScBand8Name
        '
        Me.lblScBand8Name.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblScBand8Name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblScBand8Name.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblScBand8Name.Location = New System.Drawing.Point(542, 33)
        Me.lblScBand8Name.Margin = New System.Windows.Forms.Padding(3)
        Me.lblScBand8Name.Name = "lblScBand8Name"
        Me.lblScBand8Name.Padding = New System.Windows.Forms.Padding(3)
        Me.lblScBand8Name.Size = New System.Drawing.Size(78, 39)
        Me.lblScBand8Name.TabIndex = 100
        Me.lblScBand8Name.Text = "     "
        Me.lblScBand8Name.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblScBand7Name
        '
        Me.lblScBand7Name.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblScBand7Name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblScBand7Name.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblScBand7Name.Location = New System.Drawing.Point(465, 33)
        Me.lblScBand7Name.Margin = New System.Windows.Forms.Padding(3)
        Me.lblScBand7Name.Name = "lblScBand7Name"
        Me.lblScBand7Name.Padding = New System.Windows.Forms.Padding(3)
        Me.lblScBand7Name.Size = New System.Drawing.Size(71, 39)
        Me.lblScBand7Name.TabIndex = 99
        Me.lblScBand7Name.Text = "     "
        Me.lblScBand7Name.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblScBand6Name
        '
        Me.lblScBand6Name.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblScBand6Name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblScBand6Name.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblScBand6Name.Location = New System.Drawing.Point(388, 33)
        Me.lblScBand6Name.Margin = New System.Windows.Forms.Padding(3)
        Me.lblScBand6Name.Name = "lblScBand6Name"
        Me.lblScBand6Name.Padding = New System.Windows.Forms.Padding(3)
        Me.lblScBand6Name.Size = New System.Drawing.Size(71, 39)
        Me.lblScBand6Name.TabIndex = 98
        Me.lblScBand6Name.Text = "     "
        Me.lblScBand6Name.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblScBand5Name
        '
        Me.lblScBand5Name.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblScBand5Name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblScBand5Name.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblScBand5Name.Location = New System.Drawing.Point(311, 33)
        Me.lblScBand5Name.Margin = New System.Windows.Forms.Padding(3)
        Me.lblScBand5Name.Name = "lblScBand5Name"
        Me.lblScBand5Name.Padding = New System.Windows.Forms.Padding(3)
        Me.lblScBand5Name.Size = New System.Drawing.Size(71, 39)
        Me.lblScBand5Name.TabIndex = 97
        Me.lblScBand5Name.Text = "     "
        Me.lblScBand5Name.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblScBand4Name
        '
        Me.lblScBand4Name.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblScBand4Name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblScBand4Name.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblScBand4Name.Location = New System.Drawing.Point(234, 33)
        Me.lblScBand4Name.Margin = New System.Windows.Forms.Padding(3)
        Me.lblScBand4Name.Name = "lblScBand4Name"
        Me.lblScBand4Name.Padding = New System.Windows.Forms.Padding(3)
        Me.lblScBand4Name.Size = New System.Drawing.Size(71, 39)
        Me.lblScBand4Name.TabIndex = 96
        Me.lblScBand4Name.Text = "     "
        Me.lblScBand4Name.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblScBand3Name
        '
        Me.lblScBand3Name.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblScBand3Name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblScBand3Name.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblScBand3Name.Location = New System.Drawing.Point(157, 33)
        Me.lblScBand3Name.Margin = New System.Windows.Forms.Padding(3)
        Me.lblScBand3Name.Name = "lblScBand3Name"
        Me.lblScBand3Name.Padding = New System.Windows.Forms.Padding(3)
        Me.lblScBand3Name.Size = New System.Drawing.Size(71, 39)
        Me.lblScBand3Name.TabIndex = 95
        Me.lblScBand3Name.Text = "     "
        Me.lblScBand3Name.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblScBand2Name
        '
        Me.lblScBand2Name.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblScBand2Name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblScBand2Name.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblScBand2Name.Location = New System.Drawing.Point(80, 33)
        Me.lblScBand2Name.Margin = New System.Windows.Forms.Padding(3)
        Me.lblScBand2Name.Name = "lblScBand2Name"
        Me.lblScBand2Name.Padding = New System.Windows.Forms.Padding(3)
        Me.lblScBand2Name.Size = New System.Drawing.Size(71, 39)
        Me.lblScBand2Name.TabIndex = 94
        Me.lblScBand2Name.Text = "     "
        Me.lblScBand2Name.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblScBand1Name
        '
        Me.lblScBand1Name.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblScBand1Name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblScBand1Name.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblScBand1Name.Location = New System.Drawing.Point(3, 33)
        Me.lblScBand1Name.Margin = New System.Windows.Forms.Padding(3)
        Me.lblScBand1Name.Name = "lblScBand1Name"
        Me.lblScBand1Name.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.lblScBand1Name.Size = New System.Drawing.Size(71, 39)
        Me.lblScBand1Name.TabIndex = 93
        Me.lblScBand1Name.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblScBand2ID
        '
        Me.lblScBand2ID.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblScBand2ID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblScBand2ID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblScBand2ID.Location = New System.Drawing.Point(80, 3)
        Me.lblScBand2ID.Margin = New System.Windows.Forms.Padding(3)
        Me.lblScBand2ID.Name = "lblScBand2ID"
        Me.lblScBand2ID.Padding = New System.Windows.Forms.Padding(3)
        Me.lblScBand2ID.Size = New System.Drawing.Size(71, 24)
        Me.lblScBand2ID.TabIndex = 92
        Me.lblScBand2ID.Text = "     "
        Me.lblScBand2ID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblScBand1ID
        '
        Me.lblScBand1ID.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblScBand1ID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblScBand1ID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblScBand1ID.Location = New System.Drawing.Point(3, 3)
        Me.lblScBand1ID.Margin = New System.Windows.Forms.Padding(3)
        Me.lblScBand1ID.Name = "lblScBand1ID"
        Me.lblScBand1ID.Padding = New System.Windows.Forms.Padding(3)
        Me.lblScBand1ID.Size = New System.Drawing.Size(71, 24)
        Me.lblScBand1ID.TabIndex = 91
        Me.lblScBand1ID.Text = "     "
        Me.lblScBand1ID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblScBand5ID
        '
        Me.lblScBand5ID.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblScBand5ID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblScBand5ID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblScBand5ID.Location = New System.Drawing.Point(311, 3)
        Me.lblScBand5ID.Margin = New System.Windows.Forms.Padding(3)
        Me.lblScBand5ID.Name = "lblScBand5ID"
        Me.lblScBand5ID.Padding = New System.Windows.Forms.Padding(3)
        Me.lblScBand5ID.Size = New System.Drawing.Size(71, 24)
        Me.lblScBand5ID.TabIndex = 75
        Me.lblScBand5ID.Text = "     "
        Me.lblScBand5ID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblScBand6ID
        '
        Me.lblScBand6ID.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblScBand6ID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblScBand6ID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblScBand6ID.Location = New System.Drawing.Point(388, 3)
        Me.lblScBand6ID.Margin = New System.Windows.Forms.Padding(3)
        Me.lblScBand6ID.Name = "lblScBand6ID"
        Me.lblScBand6ID.Padding = New System.Windows.Forms.Padding(3)
        Me.lblScBand6ID.Size = New System.Drawing.Size(71, 24)
        Me.lblScBand6ID.TabIndex = 80
        Me.lblScBand6ID.Text = "     "
        Me.lblScBand6ID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblScBand3ID
        '
        Me.lblScBand3ID.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblScBand3ID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblScBand3ID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblScBand3ID.Location = New System.Drawing.Point(157, 3)
        Me.lblScBand3ID.Margin = New System.Windows.Forms.Padding(3)
        Me.lblScBand3ID.Name = "lblScBand3ID"
        Me.lblScBand3ID.Padding = New System.Windows.Forms.Padding(3)
        Me.lblScBand3ID.Size = New System.Drawing.Size(71, 24)
        Me.lblScBand3ID.TabIndex = 65
        Me.lblScBand3ID.Text = "     "
        Me.lblScBand3ID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblScBand4ID
        '
        Me.lblScBand4ID.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblScBand4ID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblScBand4ID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblScBand4ID.Location = New System.Drawing.Point(234, 3)
        Me.lblScBand4ID.Margin = New System.Windows.Forms.Padding(3)
        Me.lblScBand4ID.Name = "lblScBand4ID"
        Me.lblScBand4ID.Padding = New System.Windows.Forms.Padding(3)
        Me.lblScBand4ID.Size = New System.Drawing.Size(71, 24)
        Me.lblScBand4ID.TabIndex = 70
        Me.lblScBand4ID.Text = "     "
        Me.lblScBand4ID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblScBand8ID
        '
        Me.lblScBand8ID.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblScBand8ID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblScBand8ID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblScBand8ID.Location = New System.Drawing.Point(542, 3)
        Me.lblScBand8ID.Margin = New System.Windows.Forms.Padding(3)
        Me.lblScBand8ID.Name = "lblScBand8ID"
        Me.lblScBand8ID.Padding = New System.Windows.Forms.Padding(3)
        Me.lblScBand8ID.Size = New System.Drawing.Size(78, 24)
        Me.lblScBand8ID.TabIndex = 90
        Me.lblScBand8ID.Text = "     "
        Me.lblScBand8ID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblScBand7ID
        '
        Me.lblScBand7ID.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblScBand7ID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblScBand7ID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblScBand7ID.Location = New System.Drawing.Point(465, 3)
        Me.lblScBand7ID.Margin = New System.Windows.Forms.Padding(3)
        Me.lblScBand7ID.Name = "lblScBand7ID"
        Me.lblScBand7ID.Padding = New System.Windows.Forms.Padding(3)
        Me.lblScBand7ID.Size = New System.Drawing.Size(71, 24)
        Me.lblScBand7ID.TabIndex = 85
        Me.lblScBand7ID.Text = "     "
        Me.lblScBand7ID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbActualizar, Me.btnAnclar, Me.btnFavori, Me.btnHabilitar, Me.btnAceptar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(784, 25)
        Me.ToolStrip1.TabIndex = 115
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbActualizar
        '
        Me.tsbActualizar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbActualizar.Image = Global.taldaNix.My.Resources.Resources.actualizar
        Me.tsbActualizar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbActualizar.Name = "tsbActualizar"
        Me.tsbActualizar.Size = New System.Drawing.Size(23, 22)
        Me.tsbActualizar.ToolTipText = "Actualizar"
        '
        'btnAnclar
        '
        Me.btnAnclar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAnclar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAnclar.Image = Global.taldaNix.My.Resources.Resources.anclar_no
        Me.btnAnclar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAnclar.Name = "btnAnclar"
        Me.btnAnclar.Size = New System.Drawing.Size(23, 22)
        Me.btnAnclar.ToolTipText = "Anclar"
        '
        'btnFavori
        '
        Me.btnFavori.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnFavori.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFavori.Image = Global.taldaNix.My.Resources.Resources.favorito
        Me.btnFavori.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFavori.Name = "btnFavori"
        Me.btnFavori.Size = New System.Drawing.Size(23, 22)
        Me.btnFavori.ToolTipText = "Favorito"
        '
        'btnHabilitar
        '
        Me.btnHabilitar.AutoSize = False
        Me.btnHabilitar.Image = Global.taldaNix.My.Resources.Resources.open
        Me.btnHabilitar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHabilitar.Name = "btnHabilitar"
        Me.btnHabilitar.Size = New System.Drawing.Size(100, 22)
        Me.btnHabilitar.Text = "&Editar"
        '
        'btnAceptar
        '
        Me.btnAceptar.Enabled = False
        Me.btnAceptar.Image = Global.taldaNix.My.Resources.Resources.guardar
        Me.btnAceptar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(69, 22)
        Me.btnAceptar.Text = "&Guardar"
        '
        'btnCanales
        '
        Me.btnCanales.Image = Global.taldaNix.My.Resources.Resources.config
        Me.btnCanales.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanales.Location = New System.Drawing.Point(107, 19)
        Me.btnCanales.Name = "btnCanales"
        Me.btnCanales.Size = New System.Drawing.Size(173, 30)
        Me.btnCanales.TabIndex = 152
        Me.btnCanales.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(7, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(87, 13)
        Me.Label6.TabIndex = 151
        Me.Label6.Text = "Canal Control:"
        '
        'txtCom
        '
        Me.txtCom.Location = New System.Drawing.Point(343, 25)
        Me.txtCom.MaxLength = 10
        Me.txtCom.Name = "txtCom"
        Me.txtCom.Size = New System.Drawing.Size(57, 20)
        Me.txtCom.TabIndex = 252
        '
        'cboCom
        '
        Me.cboCom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCom.FormattingEnabled = True
        Me.cboCom.Location = New System.Drawing.Point(286, 24)
        Me.cboCom.Name = "cboCom"
        Me.cboCom.Size = New System.Drawing.Size(50, 21)
        Me.cboCom.TabIndex = 251
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel5.ColumnCount = 8
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.53926!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.53926!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.53926!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.38223!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.38223!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.53926!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.53926!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.53926!))
        Me.TableLayoutPanel5.Controls.Add(Me.chk7, 7, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.chk6, 6, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.chk5, 5, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.chk4, 4, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.chk3, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.chk2, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.chk1, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.chk0, 0, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(102, 12)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(622, 21)
        Me.TableLayoutPanel5.TabIndex = 253
        '
        'chk7
        '
        Me.chk7.AutoSize = True
        Me.chk7.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chk7.Location = New System.Drawing.Point(542, 3)
        Me.chk7.Name = "chk7"
        Me.chk7.Size = New System.Drawing.Size(71, 15)
        Me.chk7.TabIndex = 7
        Me.chk7.Text = "                    "
        Me.chk7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk7.UseVisualStyleBackColor = True
        '
        'chk6
        '
        Me.chk6.AutoSize = True
        Me.chk6.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk6.Location = New System.Drawing.Point(465, 3)
        Me.chk6.Name = "chk6"
        Me.chk6.Size = New System.Drawing.Size(71, 15)
        Me.chk6.TabIndex = 6
        Me.chk6.Text = "                    "
        Me.chk6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk6.UseVisualStyleBackColor = True
        '
        'chk5
        '
        Me.chk5.AutoSize = True
        Me.chk5.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk5.Location = New System.Drawing.Point(388, 3)
        Me.chk5.Name = "chk5"
        Me.chk5.Size = New System.Drawing.Size(71, 15)
        Me.chk5.TabIndex = 5
        Me.chk5.Text = "                    "
        Me.chk5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk5.UseVisualStyleBackColor = True
        '
        'chk4
        '
        Me.chk4.AutoSize = True
        Me.chk4.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk4.Location = New System.Drawing.Point(311, 3)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(71, 15)
        Me.chk4.TabIndex = 4
        Me.chk4.Text = "                    "
        Me.chk4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk4.UseVisualStyleBackColor = True
        '
        'chk3
        '
        Me.chk3.AutoSize = True
        Me.chk3.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk3.Location = New System.Drawing.Point(234, 3)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(71, 15)
        Me.chk3.TabIndex = 3
        Me.chk3.Text = "                    "
        Me.chk3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk3.UseVisualStyleBackColor = True
        '
        'chk2
        '
        Me.chk2.AutoSize = True
        Me.chk2.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk2.Location = New System.Drawing.Point(157, 3)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(71, 15)
        Me.chk2.TabIndex = 2
        Me.chk2.Text = "                    "
        Me.chk2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk2.UseVisualStyleBackColor = True
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk1.Location = New System.Drawing.Point(80, 3)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(71, 15)
        Me.chk1.TabIndex = 1
        Me.chk1.Text = "                    "
        Me.chk1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk1.UseVisualStyleBackColor = True
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk0.Location = New System.Drawing.Point(3, 3)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(71, 15)
        Me.chk0.TabIndex = 0
        Me.chk0.Text = "                    "
        Me.chk0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk0.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnReset.Image = Global.taldaNix.My.Resources.Resources.undo
        Me.btnReset.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnReset.Location = New System.Drawing.Point(637, 36)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(87, 30)
        Me.btnReset.TabIndex = 255
        Me.btnReset.Text = "Reset"
        Me.btnReset.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(43, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 20)
        Me.Label2.TabIndex = 254
        Me.Label2.Text = "Reset"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCheck
        '
        Me.btnCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCheck.Image = Global.taldaNix.My.Resources.Resources.checkmark_no
        Me.btnCheck.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCheck.Location = New System.Drawing.Point(526, 36)
        Me.btnCheck.Name = "btnCheck"
        Me.btnCheck.Size = New System.Drawing.Size(105, 30)
        Me.btnCheck.TabIndex = 256
        Me.btnCheck.Tag = "True"
        Me.btnCheck.Text = "Deseleccionar"
        Me.btnCheck.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel6.ColumnCount = 8
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel6.Controls.Add(Me.lblcant5, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.lblcant4, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.lblcant7, 7, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.lblcant6, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.lblcant1, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.lblcant0, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.lblcant3, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.lblcant2, 0, 0)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(103, 167)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(623, 28)
        Me.TableLayoutPanel6.TabIndex = 257
        '
        'lblcant5
        '
        Me.lblcant5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblcant5.AutoSize = True
        Me.lblcant5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblcant5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblcant5.Location = New System.Drawing.Point(388, 3)
        Me.lblcant5.Margin = New System.Windows.Forms.Padding(3)
        Me.lblcant5.Name = "lblcant5"
        Me.lblcant5.Padding = New System.Windows.Forms.Padding(3)
        Me.lblcant5.Size = New System.Drawing.Size(71, 22)
        Me.lblcant5.TabIndex = 47
        Me.lblcant5.Text = "     "
        Me.lblcant5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblcant4
        '
        Me.lblcant4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblcant4.AutoSize = True
        Me.lblcant4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblcant4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblcant4.Location = New System.Drawing.Point(311, 3)
        Me.lblcant4.Margin = New System.Windows.Forms.Padding(3)
        Me.lblcant4.Name = "lblcant4"
        Me.lblcant4.Padding = New System.Windows.Forms.Padding(3)
        Me.lblcant4.Size = New System.Drawing.Size(71, 22)
        Me.lblcant4.TabIndex = 46
        Me.lblcant4.Text = "     "
        Me.lblcant4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblcant7
        '
        Me.lblcant7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblcant7.AutoSize = True
        Me.lblcant7.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblcant7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblcant7.Location = New System.Drawing.Point(542, 3)
        Me.lblcant7.Margin = New System.Windows.Forms.Padding(3)
        Me.lblcant7.Name = "lblcant7"
        Me.lblcant7.Padding = New System.Windows.Forms.Padding(3)
        Me.lblcant7.Size = New System.Drawing.Size(78, 22)
        Me.lblcant7.TabIndex = 45
        Me.lblcant7.Text = "     "
        Me.lblcant7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblcant6
        '
        Me.lblcant6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblcant6.AutoSize = True
        Me.lblcant6.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblcant6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblcant6.Location = New System.Drawing.Point(465, 3)
        Me.lblcant6.Margin = New System.Windows.Forms.Padding(3)
        Me.lblcant6.Name = "lblcant6"
        Me.lblcant6.Padding = New System.Windows.Forms.Padding(3)
        Me.lblcant6.Size = New System.Drawing.Size(71, 22)
        Me.lblcant6.TabIndex = 44
        Me.lblcant6.Text = "     "
        Me.lblcant6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblcant1
        '
        Me.lblcant1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblcant1.AutoSize = True
        Me.lblcant1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblcant1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblcant1.Location = New System.Drawing.Point(80, 3)
        Me.lblcant1.Margin = New System.Windows.Forms.Padding(3)
        Me.lblcant1.Name = "lblcant1"
        Me.lblcant1.Size = New System.Drawing.Size(71, 22)
        Me.lblcant1.TabIndex = 43
        Me.lblcant1.Text = "     "
        Me.lblcant1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblcant0
        '
        Me.lblcant0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblcant0.AutoSize = True
        Me.lblcant0.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblcant0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblcant0.Location = New System.Drawing.Point(3, 3)
        Me.lblcant0.Margin = New System.Windows.Forms.Padding(3)
        Me.lblcant0.Name = "lblcant0"
        Me.lblcant0.Size = New System.Drawing.Size(71, 22)
        Me.lblcant0.TabIndex = 42
        Me.lblcant0.Text = "     "
        Me.lblcant0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblcant3
        '
        Me.lblcant3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblcant3.AutoSize = True
        Me.lblcant3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblcant3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblcant3.Location = New System.Drawing.Point(234, 3)
        Me.lblcant3.Margin = New System.Windows.Forms.Padding(3)
        Me.lblcant3.Name = "lblcant3"
        Me.lblcant3.Padding = New System.Windows.Forms.Padding(3)
        Me.lblcant3.Size = New System.Drawing.Size(71, 22)
        Me.lblcant3.TabIndex = 41
        Me.lblcant3.Text = "     "
        Me.lblcant3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblcant2
        '
        Me.lblcant2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblcant2.AutoSize = True
        Me.lblcant2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblcant2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblcant2.Location = New System.Drawing.Point(157, 3)
        Me.lblcant2.Margin = New System.Windows.Forms.Padding(3)
        Me.lblcant2.Name = "lblcant2"
        Me.lblcant2.Size = New System.Drawing.Size(71, 22)
        Me.lblcant2.TabIndex = 40
        Me.lblcant2.Text = "     "
        Me.lblcant2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 172)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 18)
        Me.Label3.TabIndex = 258
        Me.Label3.Text = "Cantidad Real"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.lblId, Me.lblPin, Me.ToolStripSeparator5, Me.chkHabilitado, Me.ToolStripSeparator4, Me.ToolStripLabel3, Me.txtNombre, Me.ToolStripSeparator2, Me.btnUnidad, Me.ToolStripSeparator3, Me.ToolStripLabel5, Me.cmbBoxScoring})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 25)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip2.Size = New System.Drawing.Size(784, 25)
        Me.ToolStrip2.TabIndex = 259
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(21, 22)
        Me.ToolStripLabel1.Text = "ID:"
        '
        'lblId
        '
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(25, 22)
        Me.lblId.Text = "E00"
        '
        'lblPin
        '
        Me.lblPin.Name = "lblPin"
        Me.lblPin.Size = New System.Drawing.Size(24, 22)
        Me.lblPin.Text = "Pin"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'chkHabilitado
        '
        Me.chkHabilitado.AutoSize = False
        Me.chkHabilitado.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkHabilitado.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.chkHabilitado.Name = "chkHabilitado"
        Me.chkHabilitado.Size = New System.Drawing.Size(110, 22)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(51, 22)
        Me.ToolStripLabel3.Text = "Nombre"
        '
        'txtNombre
        '
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(120, 25)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnUnidad
        '
        Me.btnUnidad.Image = Global.taldaNix.My.Resources.Resources.gear
        Me.btnUnidad.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUnidad.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUnidad.Name = "btnUnidad"
        Me.btnUnidad.Size = New System.Drawing.Size(68, 22)
        Me.btnUnidad.Text = "Unidad:"
        Me.btnUnidad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Size = New System.Drawing.Size(62, 22)
        Me.ToolStripLabel5.Text = "Nº Bandas"
        '
        'cmbBoxScoring
        '
        Me.cmbBoxScoring.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoxScoring.DropDownWidth = 50
        Me.cmbBoxScoring.Name = "cmbBoxScoring"
        Me.cmbBoxScoring.Size = New System.Drawing.Size(75, 25)
        Me.cmbBoxScoring.ToolTipText = "Tipo"
        '
        'gb1
        '
        Me.gb1.Controls.Add(Me.TableLayoutPanel7)
        Me.gb1.Controls.Add(Me.Label16)
        Me.gb1.Controls.Add(Me.TableLayoutPanel6)
        Me.gb1.Controls.Add(Me.pnlScoring)
        Me.gb1.Controls.Add(Me.pnl9000)
        Me.gb1.Controls.Add(Me.pnl8700)
        Me.gb1.Controls.Add(Me.txtCom)
        Me.gb1.Controls.Add(Me.pnl8400)
        Me.gb1.Controls.Add(Me.cboCom)
        Me.gb1.Controls.Add(Me.pnl8100)
        Me.gb1.Controls.Add(Me.pnl7800)
        Me.gb1.Controls.Add(Me.pnl9300)
        Me.gb1.Controls.Add(Me.btnCanales)
        Me.gb1.Controls.Add(Me.pnl9600)
        Me.gb1.Controls.Add(Me.pnl9900)
        Me.gb1.Controls.Add(Me.TableLayoutPanel4)
        Me.gb1.Controls.Add(Me.txtScoringBandName)
        Me.gb1.Controls.Add(Me.TableLayoutPanel1)
        Me.gb1.Controls.Add(Me.TableLayoutPanel3)
        Me.gb1.Controls.Add(Me.TableLayoutPanel2)
        Me.gb1.Controls.Add(Me.Label6)
        Me.gb1.Controls.Add(Me.Label3)
        Me.gb1.Controls.Add(Me.Label127)
        Me.gb1.Controls.Add(Me.Label12)
        Me.gb1.Controls.Add(Me.Label11)
        Me.gb1.Controls.Add(Me.lblScoring)
        Me.gb1.Controls.Add(Me.Label1)
        Me.gb1.Controls.Add(Me.Label125)
        Me.gb1.Controls.Add(Me.Label117)
        Me.gb1.Controls.Add(Me.Label4)
        Me.gb1.Location = New System.Drawing.Point(6, 50)
        Me.gb1.Name = "gb1"
        Me.gb1.Size = New System.Drawing.Size(731, 452)
        Me.gb1.TabIndex = 260
        Me.gb1.TabStop = False
        '
        'gb2
        '
        Me.gb2.Controls.Add(Me.TableLayoutPanel5)
        Me.gb2.Controls.Add(Me.btnCheck)
        Me.gb2.Controls.Add(Me.lblScoringBandUnid)
        Me.gb2.Controls.Add(Me.btnReset)
        Me.gb2.Controls.Add(Me.Label2)
        Me.gb2.Location = New System.Drawing.Point(6, 508)
        Me.gb2.Name = "gb2"
        Me.gb2.Size = New System.Drawing.Size(731, 72)
        Me.gb2.TabIndex = 261
        Me.gb2.TabStop = False
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel7.ColumnCount = 8
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel7.Controls.Add(Me.lblRlimitScor6, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.lblRlimitScor5, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.lblRlimitScor8, 7, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.lblRlimitScor7, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.lblRlimitScor2, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.lblRlimitScor1, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.lblRlimitScor4, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.lblRlimitScor3, 0, 0)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(102, 309)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(623, 28)
        Me.TableLayoutPanel7.TabIndex = 259
        '
        'lblRlimitScor6
        '
        Me.lblRlimitScor6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblRlimitScor6.AutoSize = True
        Me.lblRlimitScor6.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblRlimitScor6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRlimitScor6.Location = New System.Drawing.Point(388, 3)
        Me.lblRlimitScor6.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRlimitScor6.Name = "lblRlimitScor6"
        Me.lblRlimitScor6.Padding = New System.Windows.Forms.Padding(3)
        Me.lblRlimitScor6.Size = New System.Drawing.Size(71, 22)
        Me.lblRlimitScor6.TabIndex = 47
        Me.lblRlimitScor6.Text = "     "
        Me.lblRlimitScor6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRlimitScor5
        '
        Me.lblRlimitScor5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblRlimitScor5.AutoSize = True
        Me.lblRlimitScor5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblRlimitScor5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRlimitScor5.Location = New System.Drawing.Point(311, 3)
        Me.lblRlimitScor5.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRlimitScor5.Name = "lblRlimitScor5"
        Me.lblRlimitScor5.Padding = New System.Windows.Forms.Padding(3)
        Me.lblRlimitScor5.Size = New System.Drawing.Size(71, 22)
        Me.lblRlimitScor5.TabIndex = 46
        Me.lblRlimitScor5.Text = "     "
        Me.lblRlimitScor5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRlimitScor8
        '
        Me.lblRlimitScor8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblRlimitScor8.AutoSize = True
        Me.lblRlimitScor8.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblRlimitScor8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRlimitScor8.Location = New System.Drawing.Point(542, 3)
        Me.lblRlimitScor8.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRlimitScor8.Name = "lblRlimitScor8"
        Me.lblRlimitScor8.Padding = New System.Windows.Forms.Padding(3)
        Me.lblRlimitScor8.Size = New System.Drawing.Size(78, 22)
        Me.lblRlimitScor8.TabIndex = 45
        Me.lblRlimitScor8.Text = "     "
        Me.lblRlimitScor8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRlimitScor7
        '
        Me.lblRlimitScor7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblRlimitScor7.AutoSize = True
        Me.lblRlimitScor7.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblRlimitScor7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRlimitScor7.Location = New System.Drawing.Point(465, 3)
        Me.lblRlimitScor7.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRlimitScor7.Name = "lblRlimitScor7"
        Me.lblRlimitScor7.Padding = New System.Windows.Forms.Padding(3)
        Me.lblRlimitScor7.Size = New System.Drawing.Size(71, 22)
        Me.lblRlimitScor7.TabIndex = 44
        Me.lblRlimitScor7.Text = "     "
        Me.lblRlimitScor7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRlimitScor2
        '
        Me.lblRlimitScor2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblRlimitScor2.AutoSize = True
        Me.lblRlimitScor2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblRlimitScor2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRlimitScor2.Location = New System.Drawing.Point(80, 3)
        Me.lblRlimitScor2.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRlimitScor2.Name = "lblRlimitScor2"
        Me.lblRlimitScor2.Size = New System.Drawing.Size(71, 22)
        Me.lblRlimitScor2.TabIndex = 43
        Me.lblRlimitScor2.Text = "     "
        Me.lblRlimitScor2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRlimitScor1
        '
        Me.lblRlimitScor1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblRlimitScor1.AutoSize = True
        Me.lblRlimitScor1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblRlimitScor1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRlimitScor1.Location = New System.Drawing.Point(3, 3)
        Me.lblRlimitScor1.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRlimitScor1.Name = "lblRlimitScor1"
        Me.lblRlimitScor1.Size = New System.Drawing.Size(71, 22)
        Me.lblRlimitScor1.TabIndex = 42
        Me.lblRlimitScor1.Text = "     "
        Me.lblRlimitScor1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRlimitScor4
        '
        Me.lblRlimitScor4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblRlimitScor4.AutoSize = True
        Me.lblRlimitScor4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblRlimitScor4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRlimitScor4.Location = New System.Drawing.Point(234, 3)
        Me.lblRlimitScor4.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRlimitScor4.Name = "lblRlimitScor4"
        Me.lblRlimitScor4.Padding = New System.Windows.Forms.Padding(3)
        Me.lblRlimitScor4.Size = New System.Drawing.Size(71, 22)
        Me.lblRlimitScor4.TabIndex = 41
        Me.lblRlimitScor4.Text = "     "
        Me.lblRlimitScor4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRlimitScor3
        '
        Me.lblRlimitScor3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblRlimitScor3.AutoSize = True
        Me.lblRlimitScor3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblRlimitScor3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRlimitScor3.Location = New System.Drawing.Point(157, 3)
        Me.lblRlimitScor3.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRlimitScor3.Name = "lblRlimitScor3"
        Me.lblRlimitScor3.Size = New System.Drawing.Size(71, 22)
        Me.lblRlimitScor3.TabIndex = 40
        Me.lblRlimitScor3.Text = "     "
        Me.lblRlimitScor3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(45, 312)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(55, 23)
        Me.Label16.TabIndex = 260
        Me.Label16.Text = "Limite"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmScoring
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 589)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.gb1)
        Me.Controls.Add(Me.gb2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(800, 700)
        Me.MinimumSize = New System.Drawing.Size(750, 600)
        Me.Name = "frmScoring"
        Me.Text = "Scoring"
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.gb1.ResumeLayout(False)
        Me.gb1.PerformLayout()
        Me.gb2.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
