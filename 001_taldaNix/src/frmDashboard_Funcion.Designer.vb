<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDashboard_Funcion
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDashboard_Funcion))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tsbActualizar = New System.Windows.Forms.ToolStripButton
        Me.btnAnclar = New System.Windows.Forms.ToolStripButton
        Me.btnFavori = New System.Windows.Forms.ToolStripButton
        Me.gbx1 = New System.Windows.Forms.GroupBox
        Me.btnCanalInterno3 = New System.Windows.Forms.Button
        Me.btnCanalInterno2 = New System.Windows.Forms.Button
        Me.btnCanalInterno1 = New System.Windows.Forms.Button
        Me.btnPotenVirtual = New System.Windows.Forms.Button
        Me.btnNinguno = New System.Windows.Forms.Button
        Me.btnInicio = New System.Windows.Forms.Button
        Me.btnPausa = New System.Windows.Forms.Button
        Me.btnParada = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblTRestante = New System.Windows.Forms.Label
        Me.lblRestante = New System.Windows.Forms.Label
        Me.lblTRealizado = New System.Windows.Forms.Label
        Me.lblRealizado = New System.Windows.Forms.Label
        Me.lblTProgramada = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblCReales = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblCRealizado = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblCProgrado = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.gbxPot = New System.Windows.Forms.GroupBox
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.picUni = New System.Windows.Forms.PictureBox
        Me.picDec = New System.Windows.Forms.PictureBox
        Me.picCen = New System.Windows.Forms.PictureBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.btnModoPrueba = New System.Windows.Forms.Button
        Me.btnModoNormal = New System.Windows.Forms.Button
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.lblNot = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStrip1.SuspendLayout()
        Me.gbx1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.gbxPot.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.picUni, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbActualizar, Me.btnAnclar, Me.btnFavori})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(343, 25)
        Me.ToolStrip1.TabIndex = 6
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
        '
        'gbx1
        '
        Me.gbx1.Controls.Add(Me.btnCanalInterno3)
        Me.gbx1.Controls.Add(Me.btnCanalInterno2)
        Me.gbx1.Controls.Add(Me.btnCanalInterno1)
        Me.gbx1.Controls.Add(Me.btnPotenVirtual)
        Me.gbx1.Controls.Add(Me.btnNinguno)
        Me.gbx1.Location = New System.Drawing.Point(5, 402)
        Me.gbx1.Name = "gbx1"
        Me.gbx1.Size = New System.Drawing.Size(333, 130)
        Me.gbx1.TabIndex = 7
        Me.gbx1.TabStop = False
        Me.gbx1.Text = "Seleccion Origen"
        '
        'btnCanalInterno3
        '
        Me.btnCanalInterno3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCanalInterno3.Location = New System.Drawing.Point(188, 91)
        Me.btnCanalInterno3.Name = "btnCanalInterno3"
        Me.btnCanalInterno3.Size = New System.Drawing.Size(134, 30)
        Me.btnCanalInterno3.TabIndex = 6
        Me.btnCanalInterno3.Text = "Canal Interno Equipo 3"
        Me.btnCanalInterno3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanalInterno3.UseVisualStyleBackColor = True
        '
        'btnCanalInterno2
        '
        Me.btnCanalInterno2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCanalInterno2.Location = New System.Drawing.Point(188, 55)
        Me.btnCanalInterno2.Name = "btnCanalInterno2"
        Me.btnCanalInterno2.Size = New System.Drawing.Size(134, 30)
        Me.btnCanalInterno2.TabIndex = 5
        Me.btnCanalInterno2.Text = "Canal Interno Equipo 2"
        Me.btnCanalInterno2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanalInterno2.UseVisualStyleBackColor = True
        '
        'btnCanalInterno1
        '
        Me.btnCanalInterno1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCanalInterno1.Location = New System.Drawing.Point(188, 19)
        Me.btnCanalInterno1.Name = "btnCanalInterno1"
        Me.btnCanalInterno1.Size = New System.Drawing.Size(134, 30)
        Me.btnCanalInterno1.TabIndex = 4
        Me.btnCanalInterno1.Text = "Canal Interno Equipo 1"
        Me.btnCanalInterno1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanalInterno1.UseVisualStyleBackColor = True
        '
        'btnPotenVirtual
        '
        Me.btnPotenVirtual.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPotenVirtual.Location = New System.Drawing.Point(13, 55)
        Me.btnPotenVirtual.Name = "btnPotenVirtual"
        Me.btnPotenVirtual.Size = New System.Drawing.Size(134, 30)
        Me.btnPotenVirtual.TabIndex = 3
        Me.btnPotenVirtual.Text = "Potenciómetro Virtual"
        Me.btnPotenVirtual.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPotenVirtual.UseVisualStyleBackColor = True
        '
        'btnNinguno
        '
        Me.btnNinguno.Image = My.Resources.Resources.aceptar
        Me.btnNinguno.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNinguno.Location = New System.Drawing.Point(13, 19)
        Me.btnNinguno.Name = "btnNinguno"
        Me.btnNinguno.Size = New System.Drawing.Size(134, 30)
        Me.btnNinguno.TabIndex = 1
        Me.btnNinguno.Text = "Ninguno"
        Me.btnNinguno.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNinguno.UseVisualStyleBackColor = True
        '
        'btnInicio
        '
        Me.btnInicio.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnInicio.Image = My.Resources.Resources.dashboard_play
        Me.btnInicio.Location = New System.Drawing.Point(5, 17)
        Me.btnInicio.Margin = New System.Windows.Forms.Padding(1)
        Me.btnInicio.Name = "btnInicio"
        Me.btnInicio.Size = New System.Drawing.Size(53, 51)
        Me.btnInicio.TabIndex = 7
        Me.btnInicio.Text = "Inicio"
        Me.btnInicio.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnInicio.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnInicio.UseVisualStyleBackColor = True
        '
        'btnPausa
        '
        Me.btnPausa.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnPausa.Image = My.Resources.Resources.dashboard_pause
        Me.btnPausa.Location = New System.Drawing.Point(66, 17)
        Me.btnPausa.Margin = New System.Windows.Forms.Padding(1)
        Me.btnPausa.Name = "btnPausa"
        Me.btnPausa.Size = New System.Drawing.Size(53, 51)
        Me.btnPausa.TabIndex = 8
        Me.btnPausa.Text = "Pausa"
        Me.btnPausa.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPausa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnPausa.UseVisualStyleBackColor = True
        '
        'btnParada
        '
        Me.btnParada.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnParada.Image = My.Resources.Resources.dashboard_stop
        Me.btnParada.Location = New System.Drawing.Point(127, 17)
        Me.btnParada.Margin = New System.Windows.Forms.Padding(1)
        Me.btnParada.Name = "btnParada"
        Me.btnParada.Size = New System.Drawing.Size(53, 51)
        Me.btnParada.TabIndex = 9
        Me.btnParada.Text = "Parada"
        Me.btnParada.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnParada.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnParada.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnParada)
        Me.GroupBox1.Controls.Add(Me.btnInicio)
        Me.GroupBox1.Controls.Add(Me.btnPausa)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(187, 77)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Panel Control"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblTRestante)
        Me.GroupBox2.Controls.Add(Me.lblRestante)
        Me.GroupBox2.Controls.Add(Me.lblTRealizado)
        Me.GroupBox2.Controls.Add(Me.lblRealizado)
        Me.GroupBox2.Controls.Add(Me.lblTProgramada)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(0, 111)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(187, 176)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Tiempos"
        '
        'lblTRestante
        '
        Me.lblTRestante.AutoSize = True
        Me.lblTRestante.BackColor = System.Drawing.Color.Gray
        Me.lblTRestante.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTRestante.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblTRestante.Location = New System.Drawing.Point(30, 143)
        Me.lblTRestante.Name = "lblTRestante"
        Me.lblTRestante.Size = New System.Drawing.Size(150, 25)
        Me.lblTRestante.TabIndex = 5
        Me.lblTRestante.Text = "00:00:00.000"
        '
        'lblRestante
        '
        Me.lblRestante.AutoSize = True
        Me.lblRestante.Location = New System.Drawing.Point(6, 126)
        Me.lblRestante.Name = "lblRestante"
        Me.lblRestante.Size = New System.Drawing.Size(50, 13)
        Me.lblRestante.TabIndex = 4
        Me.lblRestante.Text = "Restante"
        '
        'lblTRealizado
        '
        Me.lblTRealizado.AutoSize = True
        Me.lblTRealizado.BackColor = System.Drawing.Color.Gray
        Me.lblTRealizado.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTRealizado.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblTRealizado.Location = New System.Drawing.Point(30, 86)
        Me.lblTRealizado.Name = "lblTRealizado"
        Me.lblTRealizado.Size = New System.Drawing.Size(150, 25)
        Me.lblTRealizado.TabIndex = 3
        Me.lblTRealizado.Text = "00:00:00.000"
        '
        'lblRealizado
        '
        Me.lblRealizado.AutoSize = True
        Me.lblRealizado.Location = New System.Drawing.Point(6, 69)
        Me.lblRealizado.Name = "lblRealizado"
        Me.lblRealizado.Size = New System.Drawing.Size(54, 13)
        Me.lblRealizado.TabIndex = 2
        Me.lblRealizado.Text = "Realizado"
        '
        'lblTProgramada
        '
        Me.lblTProgramada.AutoSize = True
        Me.lblTProgramada.BackColor = System.Drawing.Color.Gray
        Me.lblTProgramada.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTProgramada.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblTProgramada.Location = New System.Drawing.Point(30, 34)
        Me.lblTProgramada.Name = "lblTProgramada"
        Me.lblTProgramada.Size = New System.Drawing.Size(150, 25)
        Me.lblTProgramada.TabIndex = 1
        Me.lblTProgramada.Text = "00:00:00.000"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Programado"
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblCReales)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.lblCRealizado)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.lblCProgrado)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Location = New System.Drawing.Point(0, 293)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(187, 103)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Ciclos"
        '
        'lblCReales
        '
        Me.lblCReales.BackColor = System.Drawing.Color.Gray
        Me.lblCReales.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCReales.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblCReales.Location = New System.Drawing.Point(103, 72)
        Me.lblCReales.Name = "lblCReales"
        Me.lblCReales.Size = New System.Drawing.Size(77, 20)
        Me.lblCReales.TabIndex = 5
        Me.lblCReales.Text = "0"
        Me.lblCReales.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Restante"
        '
        'lblCRealizado
        '
        Me.lblCRealizado.BackColor = System.Drawing.Color.Gray
        Me.lblCRealizado.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCRealizado.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblCRealizado.Location = New System.Drawing.Point(104, 47)
        Me.lblCRealizado.Name = "lblCRealizado"
        Me.lblCRealizado.Size = New System.Drawing.Size(77, 20)
        Me.lblCRealizado.TabIndex = 3
        Me.lblCRealizado.Text = "0"
        Me.lblCRealizado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 52)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(54, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Realizado"
        '
        'lblCProgrado
        '
        Me.lblCProgrado.BackColor = System.Drawing.Color.Gray
        Me.lblCProgrado.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCProgrado.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblCProgrado.Location = New System.Drawing.Point(104, 21)
        Me.lblCProgrado.Name = "lblCProgrado"
        Me.lblCProgrado.Size = New System.Drawing.Size(77, 20)
        Me.lblCProgrado.TabIndex = 1
        Me.lblCProgrado.Text = "0"
        Me.lblCProgrado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 26)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Programado"
        '
        'gbxPot
        '
        Me.gbxPot.Controls.Add(Me.VScrollBar1)
        Me.gbxPot.Controls.Add(Me.NumericUpDown1)
        Me.gbxPot.Location = New System.Drawing.Point(193, 111)
        Me.gbxPot.Name = "gbxPot"
        Me.gbxPot.Size = New System.Drawing.Size(145, 198)
        Me.gbxPot.TabIndex = 13
        Me.gbxPot.TabStop = False
        Me.gbxPot.Text = "Potenciometro"
        '
        'VScrollBar1
        '
        Me.VScrollBar1.LargeChange = 1
        Me.VScrollBar1.Location = New System.Drawing.Point(29, 17)
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(89, 146)
        Me.VScrollBar1.TabIndex = 13
        Me.VScrollBar1.Value = 100
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDown1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown1.Location = New System.Drawing.Point(29, 166)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(89, 26)
        Me.NumericUpDown1.TabIndex = 12
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.picUni)
        Me.GroupBox4.Controls.Add(Me.picDec)
        Me.GroupBox4.Controls.Add(Me.picCen)
        Me.GroupBox4.Location = New System.Drawing.Point(193, 28)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(145, 77)
        Me.GroupBox4.TabIndex = 14
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Señal Salida"
        '
        'picUni
        '
        Me.picUni.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picUni.BackColor = System.Drawing.Color.DimGray
        Me.picUni.Image = My.Resources.Resources.Display0cero
        Me.picUni.Location = New System.Drawing.Point(98, 18)
        Me.picUni.Name = "picUni"
        Me.picUni.Size = New System.Drawing.Size(40, 53)
        Me.picUni.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picUni.TabIndex = 19
        Me.picUni.TabStop = False
        '
        'picDec
        '
        Me.picDec.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picDec.BackColor = System.Drawing.Color.DimGray
        Me.picDec.Image = My.Resources.Resources.Display0cero
        Me.picDec.Location = New System.Drawing.Point(51, 18)
        Me.picDec.Name = "picDec"
        Me.picDec.Size = New System.Drawing.Size(40, 53)
        Me.picDec.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picDec.TabIndex = 18
        Me.picDec.TabStop = False
        '
        'picCen
        '
        Me.picCen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picCen.BackColor = System.Drawing.Color.DimGray
        Me.picCen.Image = My.Resources.Resources.Display0cero
        Me.picCen.Location = New System.Drawing.Point(5, 18)
        Me.picCen.Name = "picCen"
        Me.picCen.Size = New System.Drawing.Size(40, 53)
        Me.picCen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picCen.TabIndex = 17
        Me.picCen.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btnModoPrueba)
        Me.GroupBox5.Controls.Add(Me.btnModoNormal)
        Me.GroupBox5.Location = New System.Drawing.Point(193, 319)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(145, 77)
        Me.GroupBox5.TabIndex = 14
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Adquisición"
        '
        'btnModoPrueba
        '
        Me.btnModoPrueba.Image = My.Resources.Resources.prueba
        Me.btnModoPrueba.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnModoPrueba.Location = New System.Drawing.Point(82, 19)
        Me.btnModoPrueba.Name = "btnModoPrueba"
        Me.btnModoPrueba.Size = New System.Drawing.Size(56, 51)
        Me.btnModoPrueba.TabIndex = 1
        Me.btnModoPrueba.Text = "Iniciar"
        Me.btnModoPrueba.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnModoPrueba.UseVisualStyleBackColor = True
        '
        'btnModoNormal
        '
        Me.btnModoNormal.Image = My.Resources.Resources.aceptar
        Me.btnModoNormal.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnModoNormal.Location = New System.Drawing.Point(8, 19)
        Me.btnModoNormal.Name = "btnModoNormal"
        Me.btnModoNormal.Size = New System.Drawing.Size(56, 51)
        Me.btnModoNormal.TabIndex = 0
        Me.btnModoNormal.Text = "Detener"
        Me.btnModoNormal.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnModoNormal.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblNot})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 536)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(343, 22)
        Me.StatusStrip1.TabIndex = 15
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblNot
        '
        Me.lblNot.Name = "lblNot"
        Me.lblNot.Size = New System.Drawing.Size(0, 17)
        '
        'frmDashboard_Funcion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(343, 558)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.gbx1)
        Me.Controls.Add(Me.gbxPot)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(351, 585)
        Me.Name = "frmDashboard_Funcion"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.gbx1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.gbxPot.ResumeLayout(False)
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.picUni, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbActualizar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnAnclar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnFavori As System.Windows.Forms.ToolStripButton
    Friend WithEvents gbx1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnInicio As System.Windows.Forms.Button
    Friend WithEvents btnPausa As System.Windows.Forms.Button
    Friend WithEvents btnParada As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTRestante As System.Windows.Forms.Label
    Friend WithEvents lblRestante As System.Windows.Forms.Label
    Friend WithEvents lblTRealizado As System.Windows.Forms.Label
    Friend WithEvents lblRealizado As System.Windows.Forms.Label
    Friend WithEvents lblTProgramada As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCReales As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblCRealizado As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblCProgrado As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents gbxPot As System.Windows.Forms.GroupBox
    Friend WithEvents btnCanalInterno3 As System.Windows.Forms.Button
    Friend WithEvents btnCanalInterno2 As System.Windows.Forms.Button
    Friend WithEvents btnCanalInterno1 As System.Windows.Forms.Button
    Friend WithEvents btnPotenVirtual As System.Windows.Forms.Button
    Friend WithEvents btnNinguno As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents picUni As System.Windows.Forms.PictureBox
    Friend WithEvents picDec As System.Windows.Forms.PictureBox
    Friend WithEvents picCen As System.Windows.Forms.PictureBox
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btnModoNormal As System.Windows.Forms.Button
    Friend WithEvents btnModoPrueba As System.Windows.Forms.Button
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblNot As System.Windows.Forms.ToolStripStatusLabel

End Class
