<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdDash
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdDash))
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbActualizar = New System.Windows.Forms.ToolStripButton()
        Me.btnAnclar = New System.Windows.Forms.ToolStripButton()
        Me.btnFavori = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnAceptar = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.nupRPMLimit = New System.Windows.Forms.NumericUpDown()
        Me.lblRPMLimit = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nupBand1 = New System.Windows.Forms.NumericUpDown()
        Me.lblBandRpm1 = New System.Windows.Forms.Label()
        Me.lblBandRpm2 = New System.Windows.Forms.Label()
        Me.lblBandRpm3 = New System.Windows.Forms.Label()
        Me.lblBandRpm4 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.nupBand2 = New System.Windows.Forms.NumericUpDown()
        Me.nupBand3 = New System.Windows.Forms.NumericUpDown()
        Me.nupBand4 = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.txtSendData = New System.Windows.Forms.TextBox()
        Me.btnConfig = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtTolerance = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtHigh = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtLow = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtCentral = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.nupBacklight = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nupRPMLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.nupBand1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupBand2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupBand3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupBand4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.nupBacklight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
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
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.tsbActualizar, Me.btnAnclar, Me.btnFavori, Me.btnAceptar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(544, 25)
        Me.ToolStrip1.TabIndex = 250
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = False
        Me.btnAceptar.Image = Global.taldaNix.My.Resources.Resources.guardar
        Me.btnAceptar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(100, 22)
        Me.btnAceptar.Text = "&Guardar"
        Me.btnAceptar.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.nupRPMLimit)
        Me.GroupBox1.Controls.Add(Me.lblRPMLimit)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(297, 156)
        Me.GroupBox1.TabIndex = 251
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tacometro"
        '
        'nupRPMLimit
        '
        Me.nupRPMLimit.Location = New System.Drawing.Point(214, 18)
        Me.nupRPMLimit.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.nupRPMLimit.Name = "nupRPMLimit"
        Me.nupRPMLimit.Size = New System.Drawing.Size(68, 20)
        Me.nupRPMLimit.TabIndex = 5
        '
        'lblRPMLimit
        '
        Me.lblRPMLimit.AutoSize = True
        Me.lblRPMLimit.Location = New System.Drawing.Point(133, 20)
        Me.lblRPMLimit.Name = "lblRPMLimit"
        Me.lblRPMLimit.Size = New System.Drawing.Size(13, 13)
        Me.lblRPMLimit.TabIndex = 4
        Me.lblRPMLimit.Text = "0"
        Me.lblRPMLimit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(62, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "RPM Limit:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.nupBand1, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblBandRpm1, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblBandRpm2, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblBandRpm3, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblBandRpm4, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.nupBand2, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.nupBand3, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.nupBand4, 1, 4)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 44)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(276, 101)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Banda 1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(56, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(126, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Diferencia RPM Limit"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(188, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 20)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Inicio (RPM)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nupBand1
        '
        Me.nupBand1.Location = New System.Drawing.Point(56, 23)
        Me.nupBand1.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.nupBand1.Name = "nupBand1"
        Me.nupBand1.Size = New System.Drawing.Size(120, 20)
        Me.nupBand1.TabIndex = 0
        '
        'lblBandRpm1
        '
        Me.lblBandRpm1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBandRpm1.AutoSize = True
        Me.lblBandRpm1.Location = New System.Drawing.Point(188, 23)
        Me.lblBandRpm1.Name = "lblBandRpm1"
        Me.lblBandRpm1.Size = New System.Drawing.Size(13, 13)
        Me.lblBandRpm1.TabIndex = 4
        Me.lblBandRpm1.Text = "0"
        Me.lblBandRpm1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBandRpm2
        '
        Me.lblBandRpm2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBandRpm2.AutoSize = True
        Me.lblBandRpm2.Location = New System.Drawing.Point(188, 43)
        Me.lblBandRpm2.Name = "lblBandRpm2"
        Me.lblBandRpm2.Size = New System.Drawing.Size(13, 13)
        Me.lblBandRpm2.TabIndex = 5
        Me.lblBandRpm2.Text = "0"
        Me.lblBandRpm2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBandRpm3
        '
        Me.lblBandRpm3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBandRpm3.AutoSize = True
        Me.lblBandRpm3.Location = New System.Drawing.Point(188, 63)
        Me.lblBandRpm3.Name = "lblBandRpm3"
        Me.lblBandRpm3.Size = New System.Drawing.Size(13, 13)
        Me.lblBandRpm3.TabIndex = 6
        Me.lblBandRpm3.Text = "0"
        Me.lblBandRpm3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBandRpm4
        '
        Me.lblBandRpm4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBandRpm4.AutoSize = True
        Me.lblBandRpm4.Location = New System.Drawing.Point(188, 84)
        Me.lblBandRpm4.Name = "lblBandRpm4"
        Me.lblBandRpm4.Size = New System.Drawing.Size(13, 13)
        Me.lblBandRpm4.TabIndex = 7
        Me.lblBandRpm4.Text = "0"
        Me.lblBandRpm4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 43)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Banda 2"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 63)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Banda 3"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 84)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Banda 4"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nupBand2
        '
        Me.nupBand2.Location = New System.Drawing.Point(56, 43)
        Me.nupBand2.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.nupBand2.Name = "nupBand2"
        Me.nupBand2.Size = New System.Drawing.Size(120, 20)
        Me.nupBand2.TabIndex = 11
        '
        'nupBand3
        '
        Me.nupBand3.Location = New System.Drawing.Point(56, 63)
        Me.nupBand3.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.nupBand3.Name = "nupBand3"
        Me.nupBand3.Size = New System.Drawing.Size(120, 20)
        Me.nupBand3.TabIndex = 12
        '
        'nupBand4
        '
        Me.nupBand4.Location = New System.Drawing.Point(56, 83)
        Me.nupBand4.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.nupBand4.Name = "nupBand4"
        Me.nupBand4.Size = New System.Drawing.Size(120, 20)
        Me.nupBand4.TabIndex = 13
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnSend)
        Me.GroupBox2.Controls.Add(Me.txtSendData)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 285)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(347, 84)
        Me.GroupBox2.TabIndex = 252
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Parámetros"
        '
        'btnSend
        '
        Me.btnSend.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSend.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSend.Image = Global.taldaNix.My.Resources.Resources.enviar
        Me.btnSend.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSend.Location = New System.Drawing.Point(256, 45)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(75, 31)
        Me.btnSend.TabIndex = 167
        Me.btnSend.Text = "&Enviar"
        Me.btnSend.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSendData
        '
        Me.txtSendData.Location = New System.Drawing.Point(12, 19)
        Me.txtSendData.Name = "txtSendData"
        Me.txtSendData.Size = New System.Drawing.Size(319, 20)
        Me.txtSendData.TabIndex = 0
        '
        'btnConfig
        '
        Me.btnConfig.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnConfig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnConfig.Image = Global.taldaNix.My.Resources.Resources.enviar
        Me.btnConfig.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnConfig.Location = New System.Drawing.Point(324, 189)
        Me.btnConfig.Name = "btnConfig"
        Me.btnConfig.Size = New System.Drawing.Size(75, 34)
        Me.btnConfig.TabIndex = 253
        Me.btnConfig.Text = "&Enviar"
        Me.btnConfig.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtTolerance)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.txtHigh)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.txtLow)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.txtCentral)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Location = New System.Drawing.Point(324, 35)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(204, 149)
        Me.GroupBox3.TabIndex = 254
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Lambda"
        '
        'txtTolerance
        '
        Me.txtTolerance.Location = New System.Drawing.Point(133, 116)
        Me.txtTolerance.MaxLength = 17
        Me.txtTolerance.Name = "txtTolerance"
        Me.txtTolerance.Size = New System.Drawing.Size(59, 20)
        Me.txtTolerance.TabIndex = 340
        Me.txtTolerance.Text = "0"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 119)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 13)
        Me.Label8.TabIndex = 339
        Me.Label8.Text = "Tolerance"
        '
        'txtHigh
        '
        Me.txtHigh.Location = New System.Drawing.Point(133, 90)
        Me.txtHigh.MaxLength = 17
        Me.txtHigh.Name = "txtHigh"
        Me.txtHigh.Size = New System.Drawing.Size(59, 20)
        Me.txtHigh.TabIndex = 338
        Me.txtHigh.Text = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 93)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(63, 13)
        Me.Label9.TabIndex = 337
        Me.Label9.Text = "High Limit"
        '
        'txtLow
        '
        Me.txtLow.Location = New System.Drawing.Point(133, 62)
        Me.txtLow.MaxLength = 17
        Me.txtLow.Name = "txtLow"
        Me.txtLow.Size = New System.Drawing.Size(59, 20)
        Me.txtLow.TabIndex = 336
        Me.txtLow.Text = "0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 65)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.TabIndex = 335
        Me.Label10.Text = "Low Limit"
        '
        'txtCentral
        '
        Me.txtCentral.Location = New System.Drawing.Point(133, 34)
        Me.txtCentral.MaxLength = 17
        Me.txtCentral.Name = "txtCentral"
        Me.txtCentral.Size = New System.Drawing.Size(59, 20)
        Me.txtCentral.TabIndex = 334
        Me.txtCentral.Text = "0"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(6, 37)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 333
        Me.Label11.Text = "Central"
        '
        'nupBacklight
        '
        Me.nupBacklight.Location = New System.Drawing.Point(148, 199)
        Me.nupBacklight.Name = "nupBacklight"
        Me.nupBacklight.Size = New System.Drawing.Size(120, 20)
        Me.nupBacklight.TabIndex = 286
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(21, 201)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(60, 13)
        Me.Label12.TabIndex = 285
        Me.Label12.Text = "Backlight"
        '
        'frmAdDash
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(544, 377)
        Me.Controls.Add(Me.nupBacklight)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnConfig)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "frmAdDash"
        Me.ShowInTaskbar = False
        Me.Text = "AdDash"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nupRPMLimit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.nupBand1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupBand2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupBand3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupBand4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.nupBacklight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbActualizar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnAnclar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnFavori As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nupBand1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblBandRpm1 As System.Windows.Forms.Label
    Friend WithEvents lblBandRpm2 As System.Windows.Forms.Label
    Friend WithEvents lblBandRpm3 As System.Windows.Forms.Label
    Friend WithEvents lblBandRpm4 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents nupBand2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupBand3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupBand4 As System.Windows.Forms.NumericUpDown
    Public WithEvents btnAceptar As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblRPMLimit As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSendData As System.Windows.Forms.TextBox
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents nupRPMLimit As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnConfig As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTolerance As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtHigh As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtLow As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtCentral As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents nupBacklight As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
End Class
