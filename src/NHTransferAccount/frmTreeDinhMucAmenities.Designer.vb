Partial Class frmTreeDinhMucAmenities
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents mnuContextTreeList As System.Windows.Forms.ContextMenu
    Public WithEvents mnuAddObject As System.Windows.Forms.MenuItem
    Public WithEvents mnuEditObject As System.Windows.Forms.MenuItem
    Public WithEvents mnuDeleteObject As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCopyAll As System.Windows.Forms.MenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tvTree As System.Windows.Forms.TreeView
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Public WithEvents lvListview As System.Windows.Forms.ListView

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTreeDinhMucAmenities))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tvTree = New System.Windows.Forms.TreeView()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.lvListview = New System.Windows.Forms.ListView()
        Me.mnuContextTreeList = New System.Windows.Forms.ContextMenu()
        Me.mnuAddObject = New System.Windows.Forms.MenuItem()
        Me.mnuEditObject = New System.Windows.Forms.MenuItem()
        Me.mnuDeleteObject = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuCopyAll = New System.Windows.Forms.MenuItem()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.tvTree)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(181, 330)
        Me.Panel1.TabIndex = 7
        '
        'tvTree
        '
        Me.tvTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvTree.Location = New System.Drawing.Point(0, 0)
        Me.tvTree.Name = "tvTree"
        Me.tvTree.Size = New System.Drawing.Size(181, 330)
        Me.tvTree.TabIndex = 10
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(181, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 330)
        Me.Splitter1.TabIndex = 8
        Me.Splitter1.TabStop = False
        '
        'lvListview
        '
        Me.lvListview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvListview.FullRowSelect = True
        Me.lvListview.GridLines = True
        Me.lvListview.Location = New System.Drawing.Point(184, 0)
        Me.lvListview.Name = "lvListview"
        Me.lvListview.Size = New System.Drawing.Size(405, 330)
        Me.lvListview.TabIndex = 9
        Me.lvListview.UseCompatibleStateImageBehavior = False
        Me.lvListview.View = System.Windows.Forms.View.Details
        '
        'mnuContextTreeList
        '
        Me.mnuContextTreeList.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAddObject, Me.mnuEditObject, Me.mnuDeleteObject, Me.MenuItem1, Me.mnuCopyAll})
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
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.Text = "-"
        '
        'mnuCopyAll
        '
        Me.mnuCopyAll.Index = 4
        Me.mnuCopyAll.Text = "Sao chép cho tất cả các phòng cùng loại"
        '
        'frmTreeDinhMucAmenities
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(589, 330)
        Me.Controls.Add(Me.lvListview)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTreeDinhMucAmenities"
        Me.Text = "frmTreeList"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
