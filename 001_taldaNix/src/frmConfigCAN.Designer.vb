<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigCAN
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigCAN))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnMod = New System.Windows.Forms.Button()
        Me.btnUnidad1 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnQuitar = New System.Windows.Forms.Button()
        Me.btnAgregar = New System.Windows.Forms.Button()
        Me.txtSum = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtDiv = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtMul = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtMas = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtDesp = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtTamano = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.dgvCanSubCH = New System.Windows.Forms.DataGridView()
        Me.colIde = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEstado1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.lblid1 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.btnEstado1 = New System.Windows.Forms.Button()
        Me.txtNombre1 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNombre0 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblId = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtDevice = New System.Windows.Forms.TextBox()
        Me.btnUnidad0 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboId = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cboTrasmicion = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtResepcion = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboAccion = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboAlineacion = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboTipo = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnEstado0 = New System.Windows.Forms.Button()
        Me.dgvCompuestos = New System.Windows.Forms.DataGridView()
        Me.colGrupo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOffset = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMask = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gbxCompuestos = New System.Windows.Forms.GroupBox()
        Me.btnMenos = New System.Windows.Forms.Button()
        Me.btnMas = New System.Windows.Forms.Button()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnExportar = New System.Windows.Forms.ToolStripButton()
        Me.btnImportar = New System.Windows.Forms.ToolStripButton()
        Me.btnFavori = New System.Windows.Forms.ToolStripButton()
        Me.btnAnclar = New System.Windows.Forms.ToolStripButton()
        Me.tsbActualizar = New System.Windows.Forms.ToolStripButton()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnCerrar = New System.Windows.Forms.Button()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgvCanSubCH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvCompuestos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxCompuestos.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.btnMod)
        Me.GroupBox3.Controls.Add(Me.btnUnidad1)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.btnQuitar)
        Me.GroupBox3.Controls.Add(Me.btnAgregar)
        Me.GroupBox3.Controls.Add(Me.txtSum)
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.txtDiv)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.txtMul)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.txtMas)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.txtDesp)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.txtTamano)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.dgvCanSubCH)
        Me.GroupBox3.Controls.Add(Me.lblid1)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.btnEstado1)
        Me.GroupBox3.Controls.Add(Me.txtNombre1)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Location = New System.Drawing.Point(282, 28)
        Me.GroupBox3.MinimumSize = New System.Drawing.Size(547, 352)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(547, 480)
        Me.GroupBox3.TabIndex = 197
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Sub-Canales "
        '
        'btnMod
        '
        Me.btnMod.AllowDrop = True
        Me.btnMod.Image = My.Resources.Resources.aceptar
        Me.btnMod.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMod.Location = New System.Drawing.Point(363, 307)
        Me.btnMod.Name = "btnMod"
        Me.btnMod.Size = New System.Drawing.Size(133, 31)
        Me.btnMod.TabIndex = 26
        Me.btnMod.Text = "Aceptar"
        Me.btnMod.UseVisualStyleBackColor = True
        '
        'btnUnidad1
        '
        Me.btnUnidad1.Image = My.Resources.Resources.gear
        Me.btnUnidad1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUnidad1.Location = New System.Drawing.Point(363, 111)
        Me.btnUnidad1.Name = "btnUnidad1"
        Me.btnUnidad1.Size = New System.Drawing.Size(173, 31)
        Me.btnUnidad1.TabIndex = 19
        Me.btnUnidad1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(264, 121)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 13)
        Me.Label5.TabIndex = 257
        Me.Label5.Text = "Unidad:"
        '
        'btnQuitar
        '
        Me.btnQuitar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnQuitar.Image = My.Resources.Resources.del
        Me.btnQuitar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnQuitar.Location = New System.Drawing.Point(41, 442)
        Me.btnQuitar.Name = "btnQuitar"
        Me.btnQuitar.Size = New System.Drawing.Size(84, 31)
        Me.btnQuitar.TabIndex = 15
        Me.btnQuitar.Text = "&Quitar"
        Me.btnQuitar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnQuitar.UseVisualStyleBackColor = True
        '
        'btnAgregar
        '
        Me.btnAgregar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAgregar.Image = My.Resources.Resources.add
        Me.btnAgregar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAgregar.Location = New System.Drawing.Point(144, 442)
        Me.btnAgregar.Name = "btnAgregar"
        Me.btnAgregar.Size = New System.Drawing.Size(84, 31)
        Me.btnAgregar.TabIndex = 16
        Me.btnAgregar.Text = "Agregar"
        Me.btnAgregar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAgregar.UseVisualStyleBackColor = True
        '
        'txtSum
        '
        Me.txtSum.Location = New System.Drawing.Point(363, 278)
        Me.txtSum.Name = "txtSum"
        Me.txtSum.Size = New System.Drawing.Size(133, 20)
        Me.txtSum.TabIndex = 25
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(262, 283)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(60, 13)
        Me.Label26.TabIndex = 217
        Me.Label26.Text = "Sumador:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDiv
        '
        Me.txtDiv.Location = New System.Drawing.Point(363, 252)
        Me.txtDiv.Name = "txtDiv"
        Me.txtDiv.Size = New System.Drawing.Size(133, 20)
        Me.txtDiv.TabIndex = 24
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(262, 259)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(46, 13)
        Me.Label25.TabIndex = 215
        Me.Label25.Text = "Divisor"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMul
        '
        Me.txtMul.Location = New System.Drawing.Point(363, 226)
        Me.txtMul.Name = "txtMul"
        Me.txtMul.Size = New System.Drawing.Size(133, 20)
        Me.txtMul.TabIndex = 23
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(262, 231)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(83, 13)
        Me.Label24.TabIndex = 213
        Me.Label24.Text = "Multiplicador:"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMas
        '
        Me.txtMas.Location = New System.Drawing.Point(363, 200)
        Me.txtMas.Name = "txtMas"
        Me.txtMas.Size = New System.Drawing.Size(133, 20)
        Me.txtMas.TabIndex = 22
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(262, 205)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(80, 13)
        Me.Label23.TabIndex = 211
        Me.Label23.Text = "Máscara (0x)"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDesp
        '
        Me.txtDesp.Location = New System.Drawing.Point(363, 174)
        Me.txtDesp.Name = "txtDesp"
        Me.txtDesp.Size = New System.Drawing.Size(133, 20)
        Me.txtDesp.TabIndex = 21
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(262, 179)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(100, 13)
        Me.Label22.TabIndex = 209
        Me.Label22.Text = "Desplazamiento:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTamano
        '
        Me.txtTamano.Location = New System.Drawing.Point(363, 148)
        Me.txtTamano.Name = "txtTamano"
        Me.txtTamano.Size = New System.Drawing.Size(133, 20)
        Me.txtTamano.TabIndex = 20
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(262, 153)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(99, 13)
        Me.Label21.TabIndex = 207
        Me.Label21.Text = "Tamaño (Bytes):"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgvCanSubCH
        '
        Me.dgvCanSubCH.AllowUserToAddRows = False
        Me.dgvCanSubCH.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvCanSubCH.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCanSubCH.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colIde, Me.colNombre, Me.colEstado1})
        Me.dgvCanSubCH.Location = New System.Drawing.Point(6, 19)
        Me.dgvCanSubCH.MultiSelect = False
        Me.dgvCanSubCH.Name = "dgvCanSubCH"
        Me.dgvCanSubCH.RowHeadersVisible = False
        Me.dgvCanSubCH.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvCanSubCH.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCanSubCH.Size = New System.Drawing.Size(250, 414)
        Me.dgvCanSubCH.TabIndex = 14
        '
        'colIde
        '
        Me.colIde.Frozen = True
        Me.colIde.HeaderText = "ID"
        Me.colIde.Name = "colIde"
        Me.colIde.ReadOnly = True
        Me.colIde.Width = 45
        '
        'colNombre
        '
        Me.colNombre.Frozen = True
        Me.colNombre.HeaderText = "Nombre"
        Me.colNombre.Name = "colNombre"
        Me.colNombre.ReadOnly = True
        Me.colNombre.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colNombre.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colNombre.Width = 120
        '
        'colEstado1
        '
        Me.colEstado1.Frozen = True
        Me.colEstado1.HeaderText = "Estado"
        Me.colEstado1.Name = "colEstado1"
        Me.colEstado1.ReadOnly = True
        '
        'lblid1
        '
        Me.lblid1.AutoSize = True
        Me.lblid1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblid1.Location = New System.Drawing.Point(360, 25)
        Me.lblid1.Name = "lblid1"
        Me.lblid1.Size = New System.Drawing.Size(22, 13)
        Me.lblid1.TabIndex = 200
        Me.lblid1.Text = "Id:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(262, 25)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(22, 13)
        Me.Label14.TabIndex = 196
        Me.Label14.Text = "Id:"
        '
        'btnEstado1
        '
        Me.btnEstado1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnEstado1.Image = My.Resources.Resources.botones_deshabilitado
        Me.btnEstado1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEstado1.Location = New System.Drawing.Point(363, 75)
        Me.btnEstado1.Name = "btnEstado1"
        Me.btnEstado1.Size = New System.Drawing.Size(133, 31)
        Me.btnEstado1.TabIndex = 18
        Me.btnEstado1.Tag = "0"
        Me.btnEstado1.Text = "Des&habilitado"
        Me.btnEstado1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNombre1
        '
        Me.txtNombre1.AllowDrop = True
        Me.txtNombre1.Location = New System.Drawing.Point(363, 50)
        Me.txtNombre1.Name = "txtNombre1"
        Me.txtNombre1.Size = New System.Drawing.Size(133, 20)
        Me.txtNombre1.TabIndex = 17
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(262, 54)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(54, 13)
        Me.Label20.TabIndex = 197
        Me.Label20.Text = "Nombre:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 179
        Me.Label2.Text = "Nombre:"
        '
        'txtNombre0
        '
        Me.txtNombre0.Location = New System.Drawing.Point(94, 40)
        Me.txtNombre0.Name = "txtNombre0"
        Me.txtNombre0.Size = New System.Drawing.Size(133, 20)
        Me.txtNombre0.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(22, 13)
        Me.Label1.TabIndex = 178
        Me.Label1.Text = "Id:"
        '
        'lblId
        '
        Me.lblId.AutoSize = True
        Me.lblId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblId.Location = New System.Drawing.Point(94, 20)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(22, 13)
        Me.lblId.TabIndex = 185
        Me.lblId.Text = "Id:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtDevice)
        Me.GroupBox2.Controls.Add(Me.btnUnidad0)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.cboId)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.cboTrasmicion)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtResepcion)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.cboAccion)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.cboAlineacion)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cboTipo)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.lblId)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.btnEstado0)
        Me.GroupBox2.Controls.Add(Me.txtNombre0)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 28)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(271, 338)
        Me.GroupBox2.TabIndex = 197
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Datos del Canal"
        '
        'txtDevice
        '
        Me.txtDevice.Location = New System.Drawing.Point(93, 193)
        Me.txtDevice.Name = "txtDevice"
        Me.txtDevice.Size = New System.Drawing.Size(132, 20)
        Me.txtDevice.TabIndex = 5
        '
        'btnUnidad0
        '
        Me.btnUnidad0.Image = My.Resources.Resources.gear
        Me.btnUnidad0.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUnidad0.Location = New System.Drawing.Point(93, 103)
        Me.btnUnidad0.Name = "btnUnidad0"
        Me.btnUnidad0.Size = New System.Drawing.Size(173, 31)
        Me.btnUnidad0.TabIndex = 2
        Me.btnUnidad0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(11, 112)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 13)
        Me.Label7.TabIndex = 259
        Me.Label7.Text = "Unidad:"
        '
        'cboId
        '
        Me.cboId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboId.FormattingEnabled = True
        Me.cboId.ItemHeight = 13
        Me.cboId.Items.AddRange(New Object() {"Lógica", "Velocidad", "RPM"})
        Me.cboId.Location = New System.Drawing.Point(94, 167)
        Me.cboId.Name = "cboId"
        Me.cboId.Size = New System.Drawing.Size(133, 21)
        Me.cboId.TabIndex = 210
        Me.cboId.Tag = "0"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(12, 170)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(22, 13)
        Me.Label27.TabIndex = 209
        Me.Label27.Text = "Id:"
        '
        'cboTrasmicion
        '
        Me.cboTrasmicion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTrasmicion.FormattingEnabled = True
        Me.cboTrasmicion.Items.AddRange(New Object() {"Lógica", "Velocidad", "RPM"})
        Me.cboTrasmicion.Location = New System.Drawing.Point(122, 301)
        Me.cboTrasmicion.Name = "cboTrasmicion"
        Me.cboTrasmicion.Size = New System.Drawing.Size(104, 21)
        Me.cboTrasmicion.TabIndex = 10
        Me.cboTrasmicion.Tag = "0"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(11, 305)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(99, 13)
        Me.Label12.TabIndex = 207
        Me.Label12.Text = "Trasmición: (Hz)"
        '
        'txtResepcion
        '
        Me.txtResepcion.Location = New System.Drawing.Point(122, 275)
        Me.txtResepcion.Name = "txtResepcion"
        Me.txtResepcion.Size = New System.Drawing.Size(104, 20)
        Me.txtResepcion.TabIndex = 9
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(11, 279)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(99, 13)
        Me.Label11.TabIndex = 205
        Me.Label11.Text = "Recepción: (ms)"
        '
        'cboAccion
        '
        Me.cboAccion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccion.FormattingEnabled = True
        Me.cboAccion.Items.AddRange(New Object() {"Lógica", "Velocidad", "RPM"})
        Me.cboAccion.Location = New System.Drawing.Point(93, 248)
        Me.cboAccion.Name = "cboAccion"
        Me.cboAccion.Size = New System.Drawing.Size(133, 21)
        Me.cboAccion.TabIndex = 8
        Me.cboAccion.Tag = "0"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(11, 252)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(50, 13)
        Me.Label8.TabIndex = 203
        Me.Label8.Text = "Acción:"
        '
        'cboAlineacion
        '
        Me.cboAlineacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlineacion.FormattingEnabled = True
        Me.cboAlineacion.Items.AddRange(New Object() {"Lógica", "Velocidad", "RPM"})
        Me.cboAlineacion.Location = New System.Drawing.Point(93, 219)
        Me.cboAlineacion.Name = "cboAlineacion"
        Me.cboAlineacion.Size = New System.Drawing.Size(133, 21)
        Me.cboAlineacion.TabIndex = 7
        Me.cboAlineacion.Tag = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(11, 223)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 13)
        Me.Label6.TabIndex = 201
        Me.Label6.Text = "Alineación:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(11, 196)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 199
        Me.Label4.Text = "Dirección"
        '
        'cboTipo
        '
        Me.cboTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipo.FormattingEnabled = True
        Me.cboTipo.ItemHeight = 13
        Me.cboTipo.Items.AddRange(New Object() {"Lógica", "Velocidad", "RPM"})
        Me.cboTipo.Location = New System.Drawing.Point(94, 140)
        Me.cboTipo.Name = "cboTipo"
        Me.cboTipo.Size = New System.Drawing.Size(133, 21)
        Me.cboTipo.TabIndex = 198
        Me.cboTipo.Tag = "0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 143)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 13)
        Me.Label3.TabIndex = 197
        Me.Label3.Text = "Tipo:"
        '
        'btnEstado0
        '
        Me.btnEstado0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnEstado0.Image = My.Resources.Resources.botones_deshabilitado
        Me.btnEstado0.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEstado0.Location = New System.Drawing.Point(94, 67)
        Me.btnEstado0.Name = "btnEstado0"
        Me.btnEstado0.Size = New System.Drawing.Size(133, 31)
        Me.btnEstado0.TabIndex = 1
        Me.btnEstado0.Tag = "0"
        Me.btnEstado0.Text = "Des&habilitado"
        Me.btnEstado0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgvCompuestos
        '
        Me.dgvCompuestos.AllowUserToAddRows = False
        Me.dgvCompuestos.AllowUserToDeleteRows = False
        Me.dgvCompuestos.AllowUserToResizeColumns = False
        Me.dgvCompuestos.AllowUserToResizeRows = False
        Me.dgvCompuestos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvCompuestos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCompuestos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colGrupo, Me.colOffset, Me.colId, Me.colMask})
        Me.dgvCompuestos.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvCompuestos.Location = New System.Drawing.Point(6, 19)
        Me.dgvCompuestos.MultiSelect = False
        Me.dgvCompuestos.Name = "dgvCompuestos"
        Me.dgvCompuestos.RowHeadersVisible = False
        Me.dgvCompuestos.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvCompuestos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvCompuestos.Size = New System.Drawing.Size(222, 159)
        Me.dgvCompuestos.TabIndex = 11
        '
        'colGrupo
        '
        Me.colGrupo.Frozen = True
        Me.colGrupo.HeaderText = ""
        Me.colGrupo.Name = "colGrupo"
        Me.colGrupo.ReadOnly = True
        Me.colGrupo.Width = 50
        '
        'colOffset
        '
        Me.colOffset.Frozen = True
        Me.colOffset.HeaderText = "Offset"
        Me.colOffset.Name = "colOffset"
        Me.colOffset.Width = 45
        '
        'colId
        '
        Me.colId.Frozen = True
        Me.colId.HeaderText = "Id"
        Me.colId.Name = "colId"
        Me.colId.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colId.Width = 45
        '
        'colMask
        '
        Me.colMask.Frozen = True
        Me.colMask.HeaderText = "Mask (0x)"
        Me.colMask.Name = "colMask"
        Me.colMask.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colMask.Width = 60
        '
        'gbxCompuestos
        '
        Me.gbxCompuestos.Controls.Add(Me.btnMenos)
        Me.gbxCompuestos.Controls.Add(Me.btnMas)
        Me.gbxCompuestos.Controls.Add(Me.dgvCompuestos)
        Me.gbxCompuestos.Location = New System.Drawing.Point(5, 372)
        Me.gbxCompuestos.Name = "gbxCompuestos"
        Me.gbxCompuestos.Size = New System.Drawing.Size(271, 184)
        Me.gbxCompuestos.TabIndex = 208
        Me.gbxCompuestos.TabStop = False
        Me.gbxCompuestos.Text = "Canales Compuestos"
        '
        'btnMenos
        '
        Me.btnMenos.Image = My.Resources.Resources.del
        Me.btnMenos.Location = New System.Drawing.Point(232, 105)
        Me.btnMenos.Name = "btnMenos"
        Me.btnMenos.Size = New System.Drawing.Size(33, 31)
        Me.btnMenos.TabIndex = 13
        Me.btnMenos.UseVisualStyleBackColor = True
        '
        'btnMas
        '
        Me.btnMas.Image = My.Resources.Resources.add
        Me.btnMas.Location = New System.Drawing.Point(232, 59)
        Me.btnMas.Name = "btnMas"
        Me.btnMas.Size = New System.Drawing.Size(33, 31)
        Me.btnMas.TabIndex = 12
        Me.btnMas.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnExportar, Me.btnImportar, Me.btnFavori, Me.btnAnclar, Me.tsbActualizar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(832, 25)
        Me.ToolStrip1.TabIndex = 209
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnExportar
        '
        Me.btnExportar.Image = My.Resources.Resources.exportar
        Me.btnExportar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExportar.Name = "btnExportar"
        Me.btnExportar.Size = New System.Drawing.Size(69, 22)
        Me.btnExportar.Text = "&Exportar"
        '
        'btnImportar
        '
        Me.btnImportar.Image = My.Resources.Resources.importar
        Me.btnImportar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImportar.Name = "btnImportar"
        Me.btnImportar.Size = New System.Drawing.Size(69, 22)
        Me.btnImportar.Text = "&Importar"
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
        Me.btnFavori.Visible = False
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
        'tsbActualizar
        '
        Me.tsbActualizar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbActualizar.Image = My.Resources.Resources.actualizar
        Me.tsbActualizar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbActualizar.Name = "tsbActualizar"
        Me.tsbActualizar.Size = New System.Drawing.Size(23, 22)
        Me.tsbActualizar.ToolTipText = "Actualizar"
        Me.tsbActualizar.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAceptar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnAceptar.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnAceptar.Image = My.Resources.Resources.guardar
        Me.btnAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAceptar.Location = New System.Drawing.Point(411, 520)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(80, 31)
        Me.btnAceptar.TabIndex = 28
        Me.btnAceptar.Text = "&Guardar"
        Me.btnAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = My.Resources.Resources.atras
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(323, 520)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 31)
        Me.btnCancel.TabIndex = 27
        Me.btnCancel.Text = "&Cancelar"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnCerrar
        '
        Me.btnCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCerrar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnCerrar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCerrar.Image = My.Resources.Resources.cancelar
        Me.btnCerrar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCerrar.Location = New System.Drawing.Point(498, 520)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(80, 31)
        Me.btnCerrar.TabIndex = 210
        Me.btnCerrar.Text = "&Cerrar"
        Me.btnCerrar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmConfigCAN
        '
        Me.AcceptButton = Me.btnAceptar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCerrar
        Me.ClientSize = New System.Drawing.Size(832, 563)
        Me.Controls.Add(Me.btnCerrar)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.gbxCompuestos)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnAceptar)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(840, 590)
        Me.MinimizeBox = False
        Me.Name = "frmConfigCAN"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuración CAN"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.dgvCanSubCH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.dgvCompuestos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxCompuestos.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblid1 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btnEstado1 As System.Windows.Forms.Button
    Friend WithEvents txtNombre1 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents dgvCanSubCH As System.Windows.Forms.DataGridView
    Friend WithEvents txtSum As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtDiv As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtMul As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtMas As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtDesp As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtTamano As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents btnQuitar As System.Windows.Forms.Button
    Friend WithEvents btnAgregar As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre0 As System.Windows.Forms.TextBox
    Friend WithEvents btnEstado0 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cboId As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cboTrasmicion As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtResepcion As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboAccion As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboAlineacion As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboTipo As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dgvCompuestos As System.Windows.Forms.DataGridView
    Friend WithEvents gbxCompuestos As System.Windows.Forms.GroupBox
    Friend WithEvents btnUnidad1 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnUnidad0 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnMod As System.Windows.Forms.Button
    Friend WithEvents btnMenos As System.Windows.Forms.Button
    Friend WithEvents btnMas As System.Windows.Forms.Button
    Friend WithEvents colIde As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEstado1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnImportar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnExportar As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents txtDevice As System.Windows.Forms.TextBox
    Friend WithEvents colGrupo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOffset As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMask As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnCerrar As System.Windows.Forms.Button
    Public WithEvents btnFavori As System.Windows.Forms.ToolStripButton
    Public WithEvents btnAnclar As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbActualizar As System.Windows.Forms.ToolStripButton
    Public WithEvents lblId As System.Windows.Forms.Label
    Public WithEvents btnAceptar As System.Windows.Forms.Button
End Class
