<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmControl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmControl))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbActualizar = New System.Windows.Forms.ToolStripButton()
        Me.btnAnclar = New System.Windows.Forms.ToolStripButton()
        Me.btnFavori = New System.Windows.Forms.ToolStripButton()
        Me.btnHabilitar = New System.Windows.Forms.ToolStripButton()
        Me.btnAceptar = New System.Windows.Forms.ToolStripButton()
        Me.btnLimpiar = New System.Windows.Forms.ToolStripButton()
        Me.txtNombre0 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.gbx0 = New System.Windows.Forms.GroupBox()
        Me.nupRpmLimit = New System.Windows.Forms.NumericUpDown()
        Me.btnEstado0 = New System.Windows.Forms.Button()
        Me.btnUnidad0 = New System.Windows.Forms.Button()
        Me.btnCanal0 = New System.Windows.Forms.Button()
        Me.gbx1 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btnEstado1 = New System.Windows.Forms.Button()
        Me.txtCom2 = New System.Windows.Forms.TextBox()
        Me.cboCom2 = New System.Windows.Forms.ComboBox()
        Me.btnCanal3 = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtCom1 = New System.Windows.Forms.TextBox()
        Me.cboCom1 = New System.Windows.Forms.ComboBox()
        Me.btnCanal2 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCom0 = New System.Windows.Forms.TextBox()
        Me.cboCom0 = New System.Windows.Forms.ComboBox()
        Me.btnUnidad1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNombre1 = New System.Windows.Forms.TextBox()
        Me.btnCanal1 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.gbx2 = New System.Windows.Forms.GroupBox()
        Me.btnEstado2 = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtCom4 = New System.Windows.Forms.TextBox()
        Me.cboCom4 = New System.Windows.Forms.ComboBox()
        Me.btnCanal5 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtTime = New System.Windows.Forms.TextBox()
        Me.txtCom3 = New System.Windows.Forms.TextBox()
        Me.cboCom3 = New System.Windows.Forms.ComboBox()
        Me.btnUnidad2 = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtNombre2 = New System.Windows.Forms.TextBox()
        Me.btnCanal4 = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ToolStrip1.SuspendLayout()
        Me.gbx0.SuspendLayout()
        CType(Me.nupRpmLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbx1.SuspendLayout()
        Me.gbx2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.tsbActualizar, Me.btnAnclar, Me.btnFavori, Me.btnHabilitar, Me.btnAceptar, Me.btnLimpiar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(547, 25)
        Me.ToolStrip1.TabIndex = 250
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
        'btnHabilitar
        '
        Me.btnHabilitar.AutoSize = False
        Me.btnHabilitar.Image = My.Resources.Resources.open
        Me.btnHabilitar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHabilitar.Name = "btnHabilitar"
        Me.btnHabilitar.Size = New System.Drawing.Size(100, 22)
        Me.btnHabilitar.Text = "&Editar"
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = False
        Me.btnAceptar.Enabled = False
        Me.btnAceptar.Image = My.Resources.Resources.guardar
        Me.btnAceptar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(100, 22)
        Me.btnAceptar.Text = "&Guardar"
        '
        'btnLimpiar
        '
        Me.btnLimpiar.AutoSize = False
        Me.btnLimpiar.Image = My.Resources.Resources.document1
        Me.btnLimpiar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLimpiar.Name = "btnLimpiar"
        Me.btnLimpiar.Size = New System.Drawing.Size(100, 22)
        Me.btnLimpiar.Text = "&Limpiar"
        Me.btnLimpiar.Visible = False
        '
        'txtNombre0
        '
        Me.txtNombre0.Location = New System.Drawing.Point(119, 24)
        Me.txtNombre0.Name = "txtNombre0"
        Me.txtNombre0.Size = New System.Drawing.Size(111, 20)
        Me.txtNombre0.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(20, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 252
        Me.Label2.Text = "Nombre:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(241, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 13)
        Me.Label7.TabIndex = 255
        Me.Label7.Text = "Unidad:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(22, 63)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 13)
        Me.Label6.TabIndex = 257
        Me.Label6.Text = "Canal Vinculo:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(334, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 259
        Me.Label3.Text = "RPM Limit"
        '
        'gbx0
        '
        Me.gbx0.Controls.Add(Me.nupRpmLimit)
        Me.gbx0.Controls.Add(Me.btnEstado0)
        Me.gbx0.Controls.Add(Me.btnUnidad0)
        Me.gbx0.Controls.Add(Me.Label2)
        Me.gbx0.Controls.Add(Me.Label3)
        Me.gbx0.Controls.Add(Me.txtNombre0)
        Me.gbx0.Controls.Add(Me.btnCanal0)
        Me.gbx0.Controls.Add(Me.Label7)
        Me.gbx0.Controls.Add(Me.Label6)
        Me.gbx0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbx0.Location = New System.Drawing.Point(9, 32)
        Me.gbx0.Name = "gbx0"
        Me.gbx0.Size = New System.Drawing.Size(529, 131)
        Me.gbx0.TabIndex = 261
        Me.gbx0.TabStop = False
        Me.gbx0.Text = "Id: S00 - RPM"
        '
        'nupRpmLimit
        '
        Me.nupRpmLimit.Location = New System.Drawing.Point(337, 100)
        Me.nupRpmLimit.Maximum = New Decimal(New Integer() {15000, 0, 0, 0})
        Me.nupRpmLimit.Name = "nupRpmLimit"
        Me.nupRpmLimit.Size = New System.Drawing.Size(120, 20)
        Me.nupRpmLimit.TabIndex = 260
        '
        'btnEstado0
        '
        Me.btnEstado0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnEstado0.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEstado0.Location = New System.Drawing.Point(118, 93)
        Me.btnEstado0.Name = "btnEstado0"
        Me.btnEstado0.Size = New System.Drawing.Size(173, 30)
        Me.btnEstado0.TabIndex = 2
        Me.btnEstado0.Tag = "0"
        '
        'btnUnidad0
        '
        Me.btnUnidad0.Image = My.Resources.Resources.gear
        Me.btnUnidad0.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUnidad0.Location = New System.Drawing.Point(333, 19)
        Me.btnUnidad0.Name = "btnUnidad0"
        Me.btnUnidad0.Size = New System.Drawing.Size(173, 30)
        Me.btnUnidad0.TabIndex = 3
        Me.btnUnidad0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCanal0
        '
        Me.btnCanal0.Image = My.Resources.Resources.config
        Me.btnCanal0.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanal0.Location = New System.Drawing.Point(118, 54)
        Me.btnCanal0.Name = "btnCanal0"
        Me.btnCanal0.Size = New System.Drawing.Size(173, 30)
        Me.btnCanal0.TabIndex = 1
        Me.btnCanal0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbx1
        '
        Me.gbx1.Controls.Add(Me.Label15)
        Me.gbx1.Controls.Add(Me.btnEstado1)
        Me.gbx1.Controls.Add(Me.txtCom2)
        Me.gbx1.Controls.Add(Me.cboCom2)
        Me.gbx1.Controls.Add(Me.btnCanal3)
        Me.gbx1.Controls.Add(Me.Label9)
        Me.gbx1.Controls.Add(Me.txtCom1)
        Me.gbx1.Controls.Add(Me.cboCom1)
        Me.gbx1.Controls.Add(Me.btnCanal2)
        Me.gbx1.Controls.Add(Me.Label4)
        Me.gbx1.Controls.Add(Me.txtCom0)
        Me.gbx1.Controls.Add(Me.cboCom0)
        Me.gbx1.Controls.Add(Me.btnUnidad1)
        Me.gbx1.Controls.Add(Me.Label1)
        Me.gbx1.Controls.Add(Me.txtNombre1)
        Me.gbx1.Controls.Add(Me.btnCanal1)
        Me.gbx1.Controls.Add(Me.Label5)
        Me.gbx1.Controls.Add(Me.Label8)
        Me.gbx1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbx1.Location = New System.Drawing.Point(9, 169)
        Me.gbx1.Name = "gbx1"
        Me.gbx1.Size = New System.Drawing.Size(529, 213)
        Me.gbx1.TabIndex = 262
        Me.gbx1.TabStop = False
        Me.gbx1.Text = "Id: S02 - Adquisición"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(22, 90)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(14, 13)
        Me.Label15.TabIndex = 266
        Me.Label15.Text = "ó"
        '
        'btnEstado1
        '
        Me.btnEstado1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnEstado1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEstado1.Location = New System.Drawing.Point(118, 172)
        Me.btnEstado1.Name = "btnEstado1"
        Me.btnEstado1.Size = New System.Drawing.Size(173, 30)
        Me.btnEstado1.TabIndex = 9
        Me.btnEstado1.Tag = "0"
        '
        'txtCom2
        '
        Me.txtCom2.Location = New System.Drawing.Point(415, 141)
        Me.txtCom2.Name = "txtCom2"
        Me.txtCom2.Size = New System.Drawing.Size(57, 20)
        Me.txtCom2.TabIndex = 16
        '
        'cboCom2
        '
        Me.cboCom2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCom2.FormattingEnabled = True
        Me.cboCom2.Location = New System.Drawing.Point(333, 141)
        Me.cboCom2.Name = "cboCom2"
        Me.cboCom2.Size = New System.Drawing.Size(50, 21)
        Me.cboCom2.TabIndex = 15
        '
        'btnCanal3
        '
        Me.btnCanal3.Image = My.Resources.Resources.config
        Me.btnCanal3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanal3.Location = New System.Drawing.Point(119, 136)
        Me.btnCanal3.Name = "btnCanal3"
        Me.btnCanal3.Size = New System.Drawing.Size(173, 30)
        Me.btnCanal3.TabIndex = 8
        Me.btnCanal3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(22, 141)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(62, 13)
        Me.Label9.TabIndex = 265
        Me.Label9.Text = "Inhibición"
        '
        'txtCom1
        '
        Me.txtCom1.Location = New System.Drawing.Point(415, 105)
        Me.txtCom1.Name = "txtCom1"
        Me.txtCom1.Size = New System.Drawing.Size(57, 20)
        Me.txtCom1.TabIndex = 14
        '
        'cboCom1
        '
        Me.cboCom1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCom1.FormattingEnabled = True
        Me.cboCom1.Location = New System.Drawing.Point(333, 105)
        Me.cboCom1.Name = "cboCom1"
        Me.cboCom1.Size = New System.Drawing.Size(50, 21)
        Me.cboCom1.TabIndex = 13
        '
        'btnCanal2
        '
        Me.btnCanal2.Image = My.Resources.Resources.config
        Me.btnCanal2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanal2.Location = New System.Drawing.Point(119, 100)
        Me.btnCanal2.Name = "btnCanal2"
        Me.btnCanal2.Size = New System.Drawing.Size(173, 30)
        Me.btnCanal2.TabIndex = 7
        Me.btnCanal2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(22, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 13)
        Me.Label4.TabIndex = 261
        Me.Label4.Text = "Habilitación 2"
        '
        'txtCom0
        '
        Me.txtCom0.Location = New System.Drawing.Point(415, 69)
        Me.txtCom0.Name = "txtCom0"
        Me.txtCom0.Size = New System.Drawing.Size(57, 20)
        Me.txtCom0.TabIndex = 12
        '
        'cboCom0
        '
        Me.cboCom0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCom0.FormattingEnabled = True
        Me.cboCom0.Location = New System.Drawing.Point(333, 69)
        Me.cboCom0.Name = "cboCom0"
        Me.cboCom0.Size = New System.Drawing.Size(50, 21)
        Me.cboCom0.TabIndex = 11
        '
        'btnUnidad1
        '
        Me.btnUnidad1.Image = My.Resources.Resources.gear
        Me.btnUnidad1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUnidad1.Location = New System.Drawing.Point(333, 20)
        Me.btnUnidad1.Name = "btnUnidad1"
        Me.btnUnidad1.Size = New System.Drawing.Size(173, 30)
        Me.btnUnidad1.TabIndex = 10
        Me.btnUnidad1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 252
        Me.Label1.Text = "Nombre:"
        '
        'txtNombre1
        '
        Me.txtNombre1.Location = New System.Drawing.Point(119, 26)
        Me.txtNombre1.Name = "txtNombre1"
        Me.txtNombre1.Size = New System.Drawing.Size(111, 20)
        Me.txtNombre1.TabIndex = 5
        '
        'btnCanal1
        '
        Me.btnCanal1.Image = My.Resources.Resources.config
        Me.btnCanal1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanal1.Location = New System.Drawing.Point(119, 64)
        Me.btnCanal1.Name = "btnCanal1"
        Me.btnCanal1.Size = New System.Drawing.Size(173, 30)
        Me.btnCanal1.TabIndex = 6
        Me.btnCanal1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(241, 29)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 13)
        Me.Label5.TabIndex = 255
        Me.Label5.Text = "Unidad:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(22, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(85, 13)
        Me.Label8.TabIndex = 257
        Me.Label8.Text = "Habilitación 1"
        '
        'gbx2
        '
        Me.gbx2.Controls.Add(Me.btnEstado2)
        Me.gbx2.Controls.Add(Me.Label11)
        Me.gbx2.Controls.Add(Me.txtCom4)
        Me.gbx2.Controls.Add(Me.cboCom4)
        Me.gbx2.Controls.Add(Me.btnCanal5)
        Me.gbx2.Controls.Add(Me.Label10)
        Me.gbx2.Controls.Add(Me.txtTime)
        Me.gbx2.Controls.Add(Me.txtCom3)
        Me.gbx2.Controls.Add(Me.cboCom3)
        Me.gbx2.Controls.Add(Me.btnUnidad2)
        Me.gbx2.Controls.Add(Me.Label12)
        Me.gbx2.Controls.Add(Me.txtNombre2)
        Me.gbx2.Controls.Add(Me.btnCanal4)
        Me.gbx2.Controls.Add(Me.Label13)
        Me.gbx2.Controls.Add(Me.Label14)
        Me.gbx2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbx2.Location = New System.Drawing.Point(9, 388)
        Me.gbx2.Name = "gbx2"
        Me.gbx2.Size = New System.Drawing.Size(529, 197)
        Me.gbx2.TabIndex = 269
        Me.gbx2.TabStop = False
        Me.gbx2.Text = "Id: S10 - Alarmas"
        '
        'btnEstado2
        '
        Me.btnEstado2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnEstado2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEstado2.Location = New System.Drawing.Point(118, 151)
        Me.btnEstado2.Name = "btnEstado2"
        Me.btnEstado2.Size = New System.Drawing.Size(173, 30)
        Me.btnEstado2.TabIndex = 20
        Me.btnEstado2.Tag = "0"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(330, 132)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(75, 13)
        Me.Label11.TabIndex = 269
        Me.Label11.Text = "Tiempo (ms)"
        '
        'txtCom4
        '
        Me.txtCom4.Location = New System.Drawing.Point(415, 66)
        Me.txtCom4.Name = "txtCom4"
        Me.txtCom4.Size = New System.Drawing.Size(57, 20)
        Me.txtCom4.TabIndex = 23
        '
        'cboCom4
        '
        Me.cboCom4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCom4.FormattingEnabled = True
        Me.cboCom4.Location = New System.Drawing.Point(333, 66)
        Me.cboCom4.Name = "cboCom4"
        Me.cboCom4.Size = New System.Drawing.Size(50, 21)
        Me.cboCom4.TabIndex = 22
        '
        'btnCanal5
        '
        Me.btnCanal5.Image = My.Resources.Resources.config
        Me.btnCanal5.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanal5.Location = New System.Drawing.Point(119, 61)
        Me.btnCanal5.Name = "btnCanal5"
        Me.btnCanal5.Size = New System.Drawing.Size(173, 30)
        Me.btnCanal5.TabIndex = 18
        Me.btnCanal5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(20, 70)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 13)
        Me.Label10.TabIndex = 265
        Me.Label10.Text = "Habilitación"
        '
        'txtTime
        '
        Me.txtTime.Location = New System.Drawing.Point(415, 128)
        Me.txtTime.Name = "txtTime"
        Me.txtTime.Size = New System.Drawing.Size(57, 20)
        Me.txtTime.TabIndex = 26
        '
        'txtCom3
        '
        Me.txtCom3.Location = New System.Drawing.Point(415, 98)
        Me.txtCom3.Name = "txtCom3"
        Me.txtCom3.Size = New System.Drawing.Size(57, 20)
        Me.txtCom3.TabIndex = 25
        '
        'cboCom3
        '
        Me.cboCom3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCom3.FormattingEnabled = True
        Me.cboCom3.Location = New System.Drawing.Point(333, 98)
        Me.cboCom3.Name = "cboCom3"
        Me.cboCom3.Size = New System.Drawing.Size(50, 21)
        Me.cboCom3.TabIndex = 24
        '
        'btnUnidad2
        '
        Me.btnUnidad2.Image = My.Resources.Resources.gear
        Me.btnUnidad2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUnidad2.Location = New System.Drawing.Point(333, 19)
        Me.btnUnidad2.Name = "btnUnidad2"
        Me.btnUnidad2.Size = New System.Drawing.Size(173, 30)
        Me.btnUnidad2.TabIndex = 21
        Me.btnUnidad2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(20, 29)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(54, 13)
        Me.Label12.TabIndex = 252
        Me.Label12.Text = "Nombre:"
        '
        'txtNombre2
        '
        Me.txtNombre2.Location = New System.Drawing.Point(119, 25)
        Me.txtNombre2.Name = "txtNombre2"
        Me.txtNombre2.Size = New System.Drawing.Size(111, 20)
        Me.txtNombre2.TabIndex = 17
        '
        'btnCanal4
        '
        Me.btnCanal4.Image = My.Resources.Resources.config
        Me.btnCanal4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCanal4.Location = New System.Drawing.Point(119, 97)
        Me.btnCanal4.Name = "btnCanal4"
        Me.btnCanal4.Size = New System.Drawing.Size(173, 30)
        Me.btnCanal4.TabIndex = 19
        Me.btnCanal4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(241, 28)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 13)
        Me.Label13.TabIndex = 255
        Me.Label13.Text = "Unidad:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(20, 106)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(40, 13)
        Me.Label14.TabIndex = 257
        Me.Label14.Text = "Reset"
        '
        'frmControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(547, 593)
        Me.Controls.Add(Me.gbx2)
        Me.Controls.Add(Me.gbx1)
        Me.Controls.Add(Me.gbx0)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(555, 620)
        Me.Name = "frmControl"
        Me.ShowInTaskbar = False
        Me.Text = "Configuración de Control"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.gbx0.ResumeLayout(False)
        Me.gbx0.PerformLayout()
        CType(Me.nupRpmLimit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbx1.ResumeLayout(False)
        Me.gbx1.PerformLayout()
        Me.gbx2.ResumeLayout(False)
        Me.gbx2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbActualizar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHabilitar As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtNombre0 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnUnidad0 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnCanal0 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents gbx0 As System.Windows.Forms.GroupBox
    Friend WithEvents gbx1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnUnidad1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNombre1 As System.Windows.Forms.TextBox
    Friend WithEvents btnCanal1 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCom2 As System.Windows.Forms.TextBox
    Friend WithEvents cboCom2 As System.Windows.Forms.ComboBox
    Friend WithEvents btnCanal3 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtCom1 As System.Windows.Forms.TextBox
    Friend WithEvents cboCom1 As System.Windows.Forms.ComboBox
    Friend WithEvents btnCanal2 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCom0 As System.Windows.Forms.TextBox
    Friend WithEvents cboCom0 As System.Windows.Forms.ComboBox
    Friend WithEvents gbx2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCom4 As System.Windows.Forms.TextBox
    Friend WithEvents cboCom4 As System.Windows.Forms.ComboBox
    Friend WithEvents btnCanal5 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtTime As System.Windows.Forms.TextBox
    Friend WithEvents txtCom3 As System.Windows.Forms.TextBox
    Friend WithEvents cboCom3 As System.Windows.Forms.ComboBox
    Friend WithEvents btnUnidad2 As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtNombre2 As System.Windows.Forms.TextBox
    Friend WithEvents btnCanal4 As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnLimpiar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEstado0 As System.Windows.Forms.Button
    Friend WithEvents btnEstado1 As System.Windows.Forms.Button
    Friend WithEvents btnEstado2 As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents btnAnclar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnFavori As System.Windows.Forms.ToolStripButton
    Public WithEvents btnAceptar As System.Windows.Forms.ToolStripButton
    Friend WithEvents nupRpmLimit As System.Windows.Forms.NumericUpDown
End Class
