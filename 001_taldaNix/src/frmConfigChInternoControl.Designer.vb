<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigChInternoControl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigChInternoControl))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbActualizar = New System.Windows.Forms.ToolStripButton()
        Me.btnAnclar = New System.Windows.Forms.ToolStripButton()
        Me.btnFavori = New System.Windows.Forms.ToolStripButton()
        Me.btnHabilitar = New System.Windows.Forms.ToolStripButton()
        Me.btnAceptar = New System.Windows.Forms.ToolStripButton()
        Me.btnEstado0 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNombre0 = New System.Windows.Forms.TextBox()
        Me.btnCanal0 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.gbx0 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnCanal1 = New System.Windows.Forms.Button()
        Me.btnUnidad0 = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblId0 = New System.Windows.Forms.Label()
        Me.btnCanal2 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCom5 = New System.Windows.Forms.TextBox()
        Me.cboCom5 = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnCanal5 = New System.Windows.Forms.Button()
        Me.gbx1 = New System.Windows.Forms.GroupBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnCanal3 = New System.Windows.Forms.Button()
        Me.cboCom3 = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtCom3 = New System.Windows.Forms.TextBox()
        Me.btnUnidad1 = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtCom4 = New System.Windows.Forms.TextBox()
        Me.cboCom4 = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblId1 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtNombre1 = New System.Windows.Forms.TextBox()
        Me.btnEstado1 = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.btnCanal4 = New System.Windows.Forms.Button()
        Me.ToolStrip1.SuspendLayout()
        Me.gbx0.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbx1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.tsbActualizar, Me.btnAnclar, Me.btnFavori, Me.btnHabilitar, Me.btnAceptar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(607, 25)
        Me.ToolStrip1.TabIndex = 251
        Me.ToolStrip1.Text = "ToolStrip1"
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
        Me.btnAceptar.AutoSize = False
        Me.btnAceptar.Enabled = False
        Me.btnAceptar.Image = Global.taldaNix.My.Resources.Resources.guardar
        Me.btnAceptar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(100, 22)
        Me.btnAceptar.Text = "&Guardar"
        '
        'btnEstado0
        '
        Me.btnEstado0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnEstado0.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEstado0.Location = New System.Drawing.Point(104, 70)
        Me.btnEstado0.Name = "btnEstado0"
        Me.btnEstado0.Size = New System.Drawing.Size(173, 30)
        Me.btnEstado0.TabIndex = 2
        Me.btnEstado0.Tag = "0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 261
        Me.Label2.Text = "Nombre:"
        '
        'txtNombre0
        '
        Me.txtNombre0.Location = New System.Drawing.Point(104, 44)
        Me.txtNombre0.Name = "txtNombre0"
        Me.txtNombre0.Size = New System.Drawing.Size(111, 20)
        Me.txtNombre0.TabIndex = 1
        '
        'btnCanal0
        '
        Me.btnCanal0.Image = Global.taldaNix.My.Resources.Resources.config
        Me.btnCanal0.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanal0.Location = New System.Drawing.Point(104, 155)
        Me.btnCanal0.Name = "btnCanal0"
        Me.btnCanal0.Size = New System.Drawing.Size(173, 30)
        Me.btnCanal0.TabIndex = 4
        Me.btnCanal0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 164)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(94, 13)
        Me.Label6.TabIndex = 262
        Me.Label6.Text = "Canal Interno 1"
        '
        'gbx0
        '
        Me.gbx0.Controls.Add(Me.Label8)
        Me.gbx0.Controls.Add(Me.btnCanal1)
        Me.gbx0.Controls.Add(Me.btnUnidad0)
        Me.gbx0.Controls.Add(Me.Label13)
        Me.gbx0.Controls.Add(Me.lblId0)
        Me.gbx0.Controls.Add(Me.btnCanal2)
        Me.gbx0.Controls.Add(Me.Label1)
        Me.gbx0.Controls.Add(Me.txtNombre0)
        Me.gbx0.Controls.Add(Me.btnEstado0)
        Me.gbx0.Controls.Add(Me.Label6)
        Me.gbx0.Controls.Add(Me.Label2)
        Me.gbx0.Controls.Add(Me.btnCanal0)
        Me.gbx0.Location = New System.Drawing.Point(12, 28)
        Me.gbx0.Name = "gbx0"
        Me.gbx0.Size = New System.Drawing.Size(291, 384)
        Me.gbx0.TabIndex = 263
        Me.gbx0.TabStop = False
        Me.gbx0.Text = "Canales Internos "
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 205)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(94, 13)
        Me.Label8.TabIndex = 275
        Me.Label8.Text = "Canal Interno 2"
        '
        'btnCanal1
        '
        Me.btnCanal1.Image = Global.taldaNix.My.Resources.Resources.config
        Me.btnCanal1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanal1.Location = New System.Drawing.Point(104, 196)
        Me.btnCanal1.Name = "btnCanal1"
        Me.btnCanal1.Size = New System.Drawing.Size(173, 30)
        Me.btnCanal1.TabIndex = 5
        Me.btnCanal1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnUnidad0
        '
        Me.btnUnidad0.Image = Global.taldaNix.My.Resources.Resources.gear
        Me.btnUnidad0.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUnidad0.Location = New System.Drawing.Point(104, 106)
        Me.btnUnidad0.Name = "btnUnidad0"
        Me.btnUnidad0.Size = New System.Drawing.Size(173, 30)
        Me.btnUnidad0.TabIndex = 3
        Me.btnUnidad0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(6, 245)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(94, 13)
        Me.Label13.TabIndex = 262
        Me.Label13.Text = "Canal Interno 3"
        '
        'lblId0
        '
        Me.lblId0.AutoSize = True
        Me.lblId0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblId0.Location = New System.Drawing.Point(104, 21)
        Me.lblId0.Name = "lblId0"
        Me.lblId0.Size = New System.Drawing.Size(0, 13)
        Me.lblId0.TabIndex = 264
        '
        'btnCanal2
        '
        Me.btnCanal2.Image = Global.taldaNix.My.Resources.Resources.config
        Me.btnCanal2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanal2.Location = New System.Drawing.Point(104, 236)
        Me.btnCanal2.Name = "btnCanal2"
        Me.btnCanal2.Size = New System.Drawing.Size(173, 30)
        Me.btnCanal2.TabIndex = 6
        Me.btnCanal2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(22, 13)
        Me.Label1.TabIndex = 263
        Me.Label1.Text = "Id:"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = Global.taldaNix.My.Resources.Resources.dashboard_stop
        Me.PictureBox3.Location = New System.Drawing.Point(9, 343)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 276
        Me.PictureBox3.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(35, 349)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 267
        Me.Label5.Text = "Condición"
        '
        'txtCom5
        '
        Me.txtCom5.Location = New System.Drawing.Point(158, 346)
        Me.txtCom5.Name = "txtCom5"
        Me.txtCom5.Size = New System.Drawing.Size(119, 20)
        Me.txtCom5.TabIndex = 18
        '
        'cboCom5
        '
        Me.cboCom5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCom5.FormattingEnabled = True
        Me.cboCom5.Location = New System.Drawing.Point(104, 345)
        Me.cboCom5.Name = "cboCom5"
        Me.cboCom5.Size = New System.Drawing.Size(50, 21)
        Me.cboCom5.TabIndex = 17
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(6, 317)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(83, 13)
        Me.Label16.TabIndex = 262
        Me.Label16.Text = "Canal Parada"
        '
        'btnCanal5
        '
        Me.btnCanal5.Image = Global.taldaNix.My.Resources.Resources.config
        Me.btnCanal5.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanal5.Location = New System.Drawing.Point(104, 308)
        Me.btnCanal5.Name = "btnCanal5"
        Me.btnCanal5.Size = New System.Drawing.Size(173, 30)
        Me.btnCanal5.TabIndex = 16
        Me.btnCanal5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbx1
        '
        Me.gbx1.Controls.Add(Me.PictureBox2)
        Me.gbx1.Controls.Add(Me.PictureBox3)
        Me.gbx1.Controls.Add(Me.PictureBox1)
        Me.gbx1.Controls.Add(Me.btnCanal3)
        Me.gbx1.Controls.Add(Me.cboCom3)
        Me.gbx1.Controls.Add(Me.Label23)
        Me.gbx1.Controls.Add(Me.txtCom3)
        Me.gbx1.Controls.Add(Me.btnUnidad1)
        Me.gbx1.Controls.Add(Me.Label5)
        Me.gbx1.Controls.Add(Me.Label18)
        Me.gbx1.Controls.Add(Me.txtCom5)
        Me.gbx1.Controls.Add(Me.txtCom4)
        Me.gbx1.Controls.Add(Me.cboCom5)
        Me.gbx1.Controls.Add(Me.cboCom4)
        Me.gbx1.Controls.Add(Me.Label26)
        Me.gbx1.Controls.Add(Me.lblId1)
        Me.gbx1.Controls.Add(Me.Label20)
        Me.gbx1.Controls.Add(Me.txtNombre1)
        Me.gbx1.Controls.Add(Me.btnEstado1)
        Me.gbx1.Controls.Add(Me.Label16)
        Me.gbx1.Controls.Add(Me.Label21)
        Me.gbx1.Controls.Add(Me.Label22)
        Me.gbx1.Controls.Add(Me.btnCanal5)
        Me.gbx1.Controls.Add(Me.btnCanal4)
        Me.gbx1.Location = New System.Drawing.Point(309, 28)
        Me.gbx1.Name = "gbx1"
        Me.gbx1.Size = New System.Drawing.Size(286, 384)
        Me.gbx1.TabIndex = 271
        Me.gbx1.TabStop = False
        Me.gbx1.Text = "Panel Control"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Global.taldaNix.My.Resources.Resources.dashboard_pause
        Me.PictureBox2.Location = New System.Drawing.Point(9, 266)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 276
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.taldaNix.My.Resources.Resources.dashboard_play
        Me.PictureBox1.Location = New System.Drawing.Point(9, 193)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 275
        Me.PictureBox1.TabStop = False
        '
        'btnCanal3
        '
        Me.btnCanal3.Image = Global.taldaNix.My.Resources.Resources.config
        Me.btnCanal3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanal3.Location = New System.Drawing.Point(104, 155)
        Me.btnCanal3.Name = "btnCanal3"
        Me.btnCanal3.Size = New System.Drawing.Size(173, 30)
        Me.btnCanal3.TabIndex = 10
        Me.btnCanal3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboCom3
        '
        Me.cboCom3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCom3.FormattingEnabled = True
        Me.cboCom3.Location = New System.Drawing.Point(104, 192)
        Me.cboCom3.Name = "cboCom3"
        Me.cboCom3.Size = New System.Drawing.Size(50, 21)
        Me.cboCom3.TabIndex = 11
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(35, 272)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(63, 13)
        Me.Label23.TabIndex = 267
        Me.Label23.Text = "Condición"
        '
        'txtCom3
        '
        Me.txtCom3.Location = New System.Drawing.Point(158, 193)
        Me.txtCom3.Name = "txtCom3"
        Me.txtCom3.Size = New System.Drawing.Size(119, 20)
        Me.txtCom3.TabIndex = 12
        '
        'btnUnidad1
        '
        Me.btnUnidad1.Image = Global.taldaNix.My.Resources.Resources.gear
        Me.btnUnidad1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUnidad1.Location = New System.Drawing.Point(104, 107)
        Me.btnUnidad1.Name = "btnUnidad1"
        Me.btnUnidad1.Size = New System.Drawing.Size(173, 30)
        Me.btnUnidad1.TabIndex = 9
        Me.btnUnidad1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(35, 196)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(63, 13)
        Me.Label18.TabIndex = 267
        Me.Label18.Text = "Condición"
        '
        'txtCom4
        '
        Me.txtCom4.Location = New System.Drawing.Point(158, 269)
        Me.txtCom4.Name = "txtCom4"
        Me.txtCom4.Size = New System.Drawing.Size(119, 20)
        Me.txtCom4.TabIndex = 15
        '
        'cboCom4
        '
        Me.cboCom4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCom4.FormattingEnabled = True
        Me.cboCom4.Location = New System.Drawing.Point(104, 268)
        Me.cboCom4.Name = "cboCom4"
        Me.cboCom4.Size = New System.Drawing.Size(50, 21)
        Me.cboCom4.TabIndex = 15
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(6, 240)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(78, 13)
        Me.Label26.TabIndex = 262
        Me.Label26.Text = "Canal Pausa"
        '
        'lblId1
        '
        Me.lblId1.AutoSize = True
        Me.lblId1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblId1.Location = New System.Drawing.Point(104, 21)
        Me.lblId1.Name = "lblId1"
        Me.lblId1.Size = New System.Drawing.Size(0, 13)
        Me.lblId1.TabIndex = 264
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(6, 22)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(22, 13)
        Me.Label20.TabIndex = 263
        Me.Label20.Text = "Id:"
        '
        'txtNombre1
        '
        Me.txtNombre1.Location = New System.Drawing.Point(104, 44)
        Me.txtNombre1.Name = "txtNombre1"
        Me.txtNombre1.Size = New System.Drawing.Size(111, 20)
        Me.txtNombre1.TabIndex = 7
        '
        'btnEstado1
        '
        Me.btnEstado1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnEstado1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEstado1.Location = New System.Drawing.Point(104, 70)
        Me.btnEstado1.Name = "btnEstado1"
        Me.btnEstado1.Size = New System.Drawing.Size(173, 30)
        Me.btnEstado1.TabIndex = 8
        Me.btnEstado1.Tag = "0"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(6, 164)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(74, 13)
        Me.Label21.TabIndex = 262
        Me.Label21.Text = "Canal Inicio"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(6, 47)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(54, 13)
        Me.Label22.TabIndex = 261
        Me.Label22.Text = "Nombre:"
        '
        'btnCanal4
        '
        Me.btnCanal4.Image = Global.taldaNix.My.Resources.Resources.config
        Me.btnCanal4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanal4.Location = New System.Drawing.Point(104, 231)
        Me.btnCanal4.Name = "btnCanal4"
        Me.btnCanal4.Size = New System.Drawing.Size(173, 30)
        Me.btnCanal4.TabIndex = 13
        Me.btnCanal4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmConfigChInternoControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(607, 426)
        Me.Controls.Add(Me.gbx0)
        Me.Controls.Add(Me.gbx1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmConfigChInternoControl"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuración de Panel Control"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.gbx0.ResumeLayout(False)
        Me.gbx0.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbx1.ResumeLayout(False)
        Me.gbx1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbActualizar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnAnclar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnFavori As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHabilitar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnAceptar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEstado0 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre0 As System.Windows.Forms.TextBox
    Friend WithEvents btnCanal0 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents gbx0 As System.Windows.Forms.GroupBox
    Friend WithEvents lblId0 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnCanal2 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCom5 As System.Windows.Forms.TextBox
    Friend WithEvents cboCom5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btnCanal5 As System.Windows.Forms.Button
    Friend WithEvents gbx1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtCom4 As System.Windows.Forms.TextBox
    Friend WithEvents cboCom4 As System.Windows.Forms.ComboBox
    Friend WithEvents lblId1 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtNombre1 As System.Windows.Forms.TextBox
    Friend WithEvents btnEstado1 As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents btnCanal4 As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtCom3 As System.Windows.Forms.TextBox
    Friend WithEvents cboCom3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents btnCanal3 As System.Windows.Forms.Button
    Friend WithEvents btnUnidad0 As System.Windows.Forms.Button
    Friend WithEvents btnUnidad1 As System.Windows.Forms.Button
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnCanal1 As System.Windows.Forms.Button
End Class
