<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMonitor1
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMonitor1))
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuEditar = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuBorrar = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnActualizar = New System.Windows.Forms.ToolStripButton()
        Me.btnAnclar = New System.Windows.Forms.ToolStripButton()
        Me.btnFavori = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDefault = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPersonal = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnExtra = New System.Windows.Forms.ToolStripButton()
        Me.txtValor = New System.Windows.Forms.TextBox()
        Me.txtBuscar = New System.Windows.Forms.TextBox()
        Me.cboBuscar = New System.Windows.Forms.ComboBox()
        Me.lstBuscar = New System.Windows.Forms.ListView()
        Me.lstGrupo = New System.Windows.Forms.ListView()
        Me.cont = New System.Windows.Forms.SplitContainer()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnAgregar = New System.Windows.Forms.Button()
        Me.btnBuscar = New System.Windows.Forms.Button()
        Me.btnLimpiar = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnGuardar = New System.Windows.Forms.Button()
        Me.txtNomgru = New System.Windows.Forms.TextBox()
        Me.btnNuevo = New System.Windows.Forms.Button()
        Me.btnArriba = New System.Windows.Forms.Button()
        Me.btnAbajo = New System.Windows.Forms.Button()
        Me.btnQuitar = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.cont.Panel1.SuspendLayout()
        Me.cont.Panel2.SuspendLayout()
        Me.cont.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditar, Me.menuBorrar})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(105, 48)
        '
        'mnuEditar
        '
        Me.mnuEditar.Image = My.Resources.Resources.propiedad
        Me.mnuEditar.Name = "mnuEditar"
        Me.mnuEditar.Size = New System.Drawing.Size(104, 22)
        Me.mnuEditar.Text = "Editar"
        '
        'menuBorrar
        '
        Me.menuBorrar.Image = My.Resources.Resources.del
        Me.menuBorrar.Name = "menuBorrar"
        Me.menuBorrar.Size = New System.Drawing.Size(104, 22)
        Me.menuBorrar.Text = "Borrar"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnActualizar, Me.btnAnclar, Me.btnFavori, Me.ToolStripSeparator2, Me.btnDefault, Me.ToolStripSeparator1, Me.btnPersonal, Me.ToolStripSeparator3, Me.btnExtra})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(492, 25)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnActualizar
        '
        Me.btnActualizar.Image = My.Resources.Resources.actualizar
        Me.btnActualizar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnActualizar.Name = "btnActualizar"
        Me.btnActualizar.Size = New System.Drawing.Size(23, 22)
        Me.btnActualizar.ToolTipText = "Actualizar"
        '
        'btnAnclar
        '
        Me.btnAnclar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAnclar.Image = My.Resources.Resources.anclar_no
        Me.btnAnclar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAnclar.Name = "btnAnclar"
        Me.btnAnclar.Size = New System.Drawing.Size(23, 22)
        Me.btnAnclar.ToolTipText = "Anclar"
        '
        'btnFavori
        '
        Me.btnFavori.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFavori.Image = My.Resources.Resources.favorito
        Me.btnFavori.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFavori.Name = "btnFavori"
        Me.btnFavori.Size = New System.Drawing.Size(23, 22)
        Me.btnFavori.ToolTipText = "Favorito"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnDefault
        '
        Me.btnDefault.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(46, 22)
        Me.btnDefault.Text = "Default"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnPersonal
        '
        Me.btnPersonal.Image = My.Resources.Resources.clip
        Me.btnPersonal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPersonal.Name = "btnPersonal"
        Me.btnPersonal.Size = New System.Drawing.Size(68, 22)
        Me.btnPersonal.Text = "Personal"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'btnExtra
        '
        Me.btnExtra.Image = My.Resources.Resources.botred
        Me.btnExtra.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExtra.Name = "btnExtra"
        Me.btnExtra.Size = New System.Drawing.Size(23, 22)
        '
        'txtValor
        '
        Me.txtValor.Location = New System.Drawing.Point(222, 25)
        Me.txtValor.Name = "txtValor"
        Me.txtValor.Size = New System.Drawing.Size(82, 20)
        Me.txtValor.TabIndex = 5
        Me.txtValor.Visible = False
        '
        'txtBuscar
        '
        Me.txtBuscar.Location = New System.Drawing.Point(56, 39)
        Me.txtBuscar.Name = "txtBuscar"
        Me.txtBuscar.Size = New System.Drawing.Size(89, 20)
        Me.txtBuscar.TabIndex = 7
        '
        'cboBuscar
        '
        Me.cboBuscar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBuscar.FormattingEnabled = True
        Me.cboBuscar.Location = New System.Drawing.Point(57, 8)
        Me.cboBuscar.Name = "cboBuscar"
        Me.cboBuscar.Size = New System.Drawing.Size(162, 21)
        Me.cboBuscar.TabIndex = 7
        '
        'lstBuscar
        '
        Me.lstBuscar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstBuscar.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lstBuscar.Location = New System.Drawing.Point(11, 65)
        Me.lstBuscar.Name = "lstBuscar"
        Me.lstBuscar.Size = New System.Drawing.Size(208, 118)
        Me.lstBuscar.TabIndex = 8
        Me.lstBuscar.UseCompatibleStateImageBehavior = False
        Me.lstBuscar.View = System.Windows.Forms.View.List
        '
        'lstGrupo
        '
        Me.lstGrupo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstGrupo.Location = New System.Drawing.Point(11, 75)
        Me.lstGrupo.Name = "lstGrupo"
        Me.lstGrupo.Size = New System.Drawing.Size(208, 158)
        Me.lstGrupo.TabIndex = 9
        Me.lstGrupo.UseCompatibleStateImageBehavior = False
        Me.lstGrupo.View = System.Windows.Forms.View.List
        '
        'cont
        '
        Me.cont.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cont.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cont.Dock = System.Windows.Forms.DockStyle.Left
        Me.cont.Location = New System.Drawing.Point(0, 25)
        Me.cont.Name = "cont"
        Me.cont.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'cont.Panel1
        '
        Me.cont.Panel1.Controls.Add(Me.Label3)
        Me.cont.Panel1.Controls.Add(Me.Label2)
        Me.cont.Panel1.Controls.Add(Me.btnAgregar)
        Me.cont.Panel1.Controls.Add(Me.cboBuscar)
        Me.cont.Panel1.Controls.Add(Me.lstBuscar)
        Me.cont.Panel1.Controls.Add(Me.btnBuscar)
        Me.cont.Panel1.Controls.Add(Me.txtBuscar)
        Me.cont.Panel1.Cursor = System.Windows.Forms.Cursors.Default
        '
        'cont.Panel2
        '
        Me.cont.Panel2.Controls.Add(Me.btnLimpiar)
        Me.cont.Panel2.Controls.Add(Me.Label1)
        Me.cont.Panel2.Controls.Add(Me.btnGuardar)
        Me.cont.Panel2.Controls.Add(Me.txtNomgru)
        Me.cont.Panel2.Controls.Add(Me.btnNuevo)
        Me.cont.Panel2.Controls.Add(Me.btnArriba)
        Me.cont.Panel2.Controls.Add(Me.btnAbajo)
        Me.cont.Panel2.Controls.Add(Me.btnQuitar)
        Me.cont.Panel2.Controls.Add(Me.lstGrupo)
        Me.cont.Size = New System.Drawing.Size(232, 448)
        Me.cont.SplitterDistance = 198
        Me.cont.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 13)
        Me.Label3.TabIndex = 230
        Me.Label3.Text = "Tipo"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 13)
        Me.Label2.TabIndex = 229
        Me.Label2.Text = "Buscar"
        '
        'btnAgregar
        '
        Me.btnAgregar.Image = My.Resources.Resources.add
        Me.btnAgregar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAgregar.Location = New System.Drawing.Point(188, 33)
        Me.btnAgregar.Name = "btnAgregar"
        Me.btnAgregar.Size = New System.Drawing.Size(31, 31)
        Me.btnAgregar.TabIndex = 221
        Me.btnAgregar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAgregar.UseVisualStyleBackColor = True
        '
        'btnBuscar
        '
        Me.btnBuscar.Image = My.Resources.Resources.buscar
        Me.btnBuscar.Location = New System.Drawing.Point(151, 33)
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(31, 31)
        Me.btnBuscar.TabIndex = 8
        Me.btnBuscar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBuscar.UseVisualStyleBackColor = True
        '
        'btnLimpiar
        '
        Me.btnLimpiar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLimpiar.Image = My.Resources.Resources.eraser
        Me.btnLimpiar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLimpiar.Location = New System.Drawing.Point(232, 134)
        Me.btnLimpiar.Name = "btnLimpiar"
        Me.btnLimpiar.Size = New System.Drawing.Size(31, 31)
        Me.btnLimpiar.TabIndex = 229
        Me.btnLimpiar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLimpiar.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 228
        Me.Label1.Text = "Grupo:"
        '
        'btnGuardar
        '
        Me.btnGuardar.Image = My.Resources.Resources.guardar
        Me.btnGuardar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGuardar.Location = New System.Drawing.Point(48, 42)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(31, 31)
        Me.btnGuardar.TabIndex = 227
        Me.btnGuardar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGuardar.UseVisualStyleBackColor = True
        '
        'txtNomgru
        '
        Me.txtNomgru.Location = New System.Drawing.Point(56, 11)
        Me.txtNomgru.Name = "txtNomgru"
        Me.txtNomgru.Size = New System.Drawing.Size(89, 20)
        Me.txtNomgru.TabIndex = 226
        '
        'btnNuevo
        '
        Me.btnNuevo.Image = My.Resources.Resources.document1
        Me.btnNuevo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNuevo.Location = New System.Drawing.Point(11, 42)
        Me.btnNuevo.Name = "btnNuevo"
        Me.btnNuevo.Size = New System.Drawing.Size(31, 31)
        Me.btnNuevo.TabIndex = 225
        Me.btnNuevo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNuevo.UseVisualStyleBackColor = True
        '
        'btnArriba
        '
        Me.btnArriba.Image = My.Resources.Resources.up
        Me.btnArriba.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnArriba.Location = New System.Drawing.Point(188, 42)
        Me.btnArriba.Name = "btnArriba"
        Me.btnArriba.Size = New System.Drawing.Size(31, 31)
        Me.btnArriba.TabIndex = 224
        Me.btnArriba.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnArriba.UseVisualStyleBackColor = True
        '
        'btnAbajo
        '
        Me.btnAbajo.Image = My.Resources.Resources.download
        Me.btnAbajo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAbajo.Location = New System.Drawing.Point(151, 42)
        Me.btnAbajo.Name = "btnAbajo"
        Me.btnAbajo.Size = New System.Drawing.Size(31, 31)
        Me.btnAbajo.TabIndex = 223
        Me.btnAbajo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAbajo.UseVisualStyleBackColor = True
        '
        'btnQuitar
        '
        Me.btnQuitar.Image = My.Resources.Resources.del
        Me.btnQuitar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnQuitar.Location = New System.Drawing.Point(85, 42)
        Me.btnQuitar.Name = "btnQuitar"
        Me.btnQuitar.Size = New System.Drawing.Size(31, 31)
        Me.btnQuitar.TabIndex = 222
        Me.btnQuitar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnQuitar.UseVisualStyleBackColor = True
        '
        'frmMonitor1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(492, 473)
        Me.Controls.Add(Me.cont)
        Me.Controls.Add(Me.txtValor)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(500, 500)
        Me.Name = "frmMonitor1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Monitor"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.cont.Panel1.ResumeLayout(False)
        Me.cont.Panel1.PerformLayout()
        Me.cont.Panel2.ResumeLayout(False)
        Me.cont.Panel2.PerformLayout()
        Me.cont.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtValor As System.Windows.Forms.TextBox
    Friend WithEvents cboBuscar As System.Windows.Forms.ComboBox
    Friend WithEvents txtBuscar As System.Windows.Forms.TextBox
    Friend WithEvents lstGrupo As System.Windows.Forms.ListView
    Friend WithEvents lstBuscar As System.Windows.Forms.ListView
    Friend WithEvents btnBuscar As System.Windows.Forms.Button
    Friend WithEvents cont As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPersonal As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAgregar As System.Windows.Forms.Button
    Friend WithEvents btnArriba As System.Windows.Forms.Button
    Friend WithEvents btnAbajo As System.Windows.Forms.Button
    Friend WithEvents btnQuitar As System.Windows.Forms.Button
    Friend WithEvents btnNuevo As System.Windows.Forms.Button
    Friend WithEvents txtNomgru As System.Windows.Forms.TextBox
    Friend WithEvents btnGuardar As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDefault As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuEditar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuBorrar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnLimpiar As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnExtra As System.Windows.Forms.ToolStripButton
    Public WithEvents btnAnclar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnFavori As System.Windows.Forms.ToolStripButton
    Public WithEvents btnActualizar As System.Windows.Forms.ToolStripButton
End Class
