<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDashboard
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDashboard))
        Me.BaseUI1 = New NextUI.BaseUI.BaseUI()
        Me.lstDisp = New System.Windows.Forms.CheckedListBox()
        Me.BaseUI2 = New NextUI.BaseUI.BaseUI()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbActualizar = New System.Windows.Forms.ToolStripButton()
        Me.btnAnclar = New System.Windows.Forms.ToolStripButton()
        Me.btnFavori = New System.Windows.Forms.ToolStripButton()
        Me.btnLista = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BaseUI1
        '
        Me.BaseUI1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BaseUI1.AutoScroll = True
        Me.BaseUI1.BackColor = System.Drawing.Color.Gainsboro
        Me.BaseUI1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BaseUI1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BaseUI1.Interact = False
        Me.BaseUI1.Location = New System.Drawing.Point(4, 30)
        Me.BaseUI1.Name = "BaseUI1"
        Me.BaseUI1.Size = New System.Drawing.Size(259, 380)
        Me.BaseUI1.TabIndex = 5
        '
        'lstDisp
        '
        Me.lstDisp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstDisp.CheckOnClick = True
        Me.lstDisp.FormattingEnabled = True
        Me.lstDisp.Location = New System.Drawing.Point(646, 30)
        Me.lstDisp.Name = "lstDisp"
        Me.lstDisp.Size = New System.Drawing.Size(219, 379)
        Me.lstDisp.TabIndex = 6
        Me.lstDisp.ThreeDCheckBoxes = True
        '
        'BaseUI2
        '
        Me.BaseUI2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BaseUI2.AutoScroll = True
        Me.BaseUI2.BackColor = System.Drawing.Color.Gainsboro
        Me.BaseUI2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BaseUI2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BaseUI2.Interact = False
        Me.BaseUI2.Location = New System.Drawing.Point(269, 30)
        Me.BaseUI2.Name = "BaseUI2"
        Me.BaseUI2.Size = New System.Drawing.Size(374, 380)
        Me.BaseUI2.TabIndex = 7
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbActualizar, Me.btnAnclar, Me.btnFavori, Me.btnLista})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(868, 25)
        Me.ToolStrip1.TabIndex = 8
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbActualizar
        '
        Me.tsbActualizar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbActualizar.Image = My.Resources.actualizar
        Me.tsbActualizar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbActualizar.Name = "tsbActualizar"
        Me.tsbActualizar.Size = New System.Drawing.Size(23, 22)
        Me.tsbActualizar.ToolTipText = "Actualizar"
        '
        'btnAnclar
        '
        Me.btnAnclar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAnclar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAnclar.Image = My.Resources.anclar_no
        Me.btnAnclar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAnclar.Name = "btnAnclar"
        Me.btnAnclar.Size = New System.Drawing.Size(23, 22)
        Me.btnAnclar.ToolTipText = "Anclar"
        '
        'btnFavori
        '
        Me.btnFavori.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnFavori.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFavori.Image = My.Resources.favorito
        Me.btnFavori.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFavori.Name = "btnFavori"
        Me.btnFavori.Size = New System.Drawing.Size(23, 22)
        Me.btnFavori.ToolTipText = "Favorito"
        '
        'btnLista
        '
        Me.btnLista.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnLista.Image = My.Resources.checkmark_no
        Me.btnLista.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLista.Name = "btnLista"
        Me.btnLista.Size = New System.Drawing.Size(87, 22)
        Me.btnLista.Text = "Ocultar Lista"
        Me.btnLista.Visible = False
        '
        'frmDashboard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(868, 412)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.BaseUI2)
        Me.Controls.Add(Me.lstDisp)
        Me.Controls.Add(Me.BaseUI1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(876, 439)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(876, 439)
        Me.Name = "frmDashboard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Dashboard"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BaseUI1 As NextUI.BaseUI.BaseUI
    Friend WithEvents lstDisp As System.Windows.Forms.CheckedListBox
    Friend WithEvents BaseUI2 As NextUI.BaseUI.BaseUI
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbActualizar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLista As System.Windows.Forms.ToolStripButton
    Public WithEvents btnAnclar As System.Windows.Forms.ToolStripButton
    Public WithEvents btnFavori As System.Windows.Forms.ToolStripButton
End Class
