Partial Class frmTreeDinhMucSanPhamMELREMEX_Dialog
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTreeDinhMucSanPhamMELREMEX_Dialog))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lvListview = New System.Windows.Forms.ListView
        Me.mnuContextTreeList = New System.Windows.Forms.ContextMenu
        Me.mnuAddObject = New System.Windows.Forms.MenuItem
        Me.mnuEditObject = New System.Windows.Forms.MenuItem
        Me.mnuDeleteObject = New System.Windows.Forms.MenuItem
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.tvTree = New System.Windows.Forms.TreeView
        Me.cmdClose = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lvListview)
        Me.Panel1.Controls.Add(Me.Splitter1)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(942, 368)
        Me.Panel1.TabIndex = 7
        '
        'lvListview
        '
        Me.lvListview.ContextMenu = Me.mnuContextTreeList
        Me.lvListview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvListview.FullRowSelect = True
        Me.lvListview.GridLines = True
        Me.lvListview.Location = New System.Drawing.Point(221, 0)
        Me.lvListview.Name = "lvListview"
        Me.lvListview.Size = New System.Drawing.Size(721, 368)
        Me.lvListview.TabIndex = 9
        Me.lvListview.UseCompatibleStateImageBehavior = False
        Me.lvListview.View = System.Windows.Forms.View.Details
        '
        'mnuContextTreeList
        '
        Me.mnuContextTreeList.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAddObject, Me.mnuEditObject, Me.mnuDeleteObject})
        '
        'mnuAddObject
        '
        Me.mnuAddObject.Index = 0
        Me.mnuAddObject.Text = "Thêm chi tiết"
        '
        'mnuEditObject
        '
        Me.mnuEditObject.Index = 1
        Me.mnuEditObject.Text = "Sửa chi tiết..."
        '
        'mnuDeleteObject
        '
        Me.mnuDeleteObject.Index = 2
        Me.mnuDeleteObject.Text = "Xoá chi tiết"
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(213, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(8, 368)
        Me.Splitter1.TabIndex = 12
        Me.Splitter1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.tvTree)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(213, 368)
        Me.Panel2.TabIndex = 11
        '
        'tvTree
        '
        Me.tvTree.ContextMenu = Me.mnuContextTreeList
        Me.tvTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvTree.Location = New System.Drawing.Point(0, 0)
        Me.tvTree.Name = "tvTree"
        Me.tvTree.Size = New System.Drawing.Size(213, 368)
        Me.tvTree.TabIndex = 10
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(753, 477)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(120, 29)
        Me.cmdClose.TabIndex = 12
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'frmTreeDinhMucSanPhamMELREMEX_Dialog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 16)
        Me.ClientSize = New System.Drawing.Size(942, 516)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTreeDinhMucSanPhamMELREMEX_Dialog"
        Me.Text = "frmTreeList"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tvTree As System.Windows.Forms.TreeView
    Friend WithEvents mnuContextTreeList As System.Windows.Forms.ContextMenu
    Public WithEvents mnuAddObject As System.Windows.Forms.MenuItem
    Public WithEvents mnuDeleteObject As System.Windows.Forms.MenuItem
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents mnuEditObject As System.Windows.Forms.MenuItem
    Public WithEvents lvListview As System.Windows.Forms.ListView

End Class
