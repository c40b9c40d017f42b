Partial Class frmTreeList
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tvTree As System.Windows.Forms.TreeView
    Friend WithEvents mnuContextTreeList As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Public WithEvents mnuAddObject As System.Windows.Forms.MenuItem
    Public WithEvents mnuDeleteObject As System.Windows.Forms.MenuItem
    Public WithEvents mnuEditObject As System.Windows.Forms.MenuItem
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Public WithEvents lvListview As System.Windows.Forms.ListView
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOK As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCancel As System.Windows.Forms.MenuItem

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTreeList))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.tvTree = New System.Windows.Forms.TreeView
        Me.mnuContextTreeList = New System.Windows.Forms.ContextMenu
        Me.mnuAddObject = New System.Windows.Forms.MenuItem
        Me.mnuEditObject = New System.Windows.Forms.MenuItem
        Me.mnuDeleteObject = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuCopy = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuOK = New System.Windows.Forms.MenuItem
        Me.mnuCancel = New System.Windows.Forms.MenuItem
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.lvListview = New System.Windows.Forms.ListView
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.tvTree)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'tvTree
        '
        Me.tvTree.ContextMenu = Me.mnuContextTreeList
        resources.ApplyResources(Me.tvTree, "tvTree")
        Me.tvTree.Name = "tvTree"
        '
        'mnuContextTreeList
        '
        Me.mnuContextTreeList.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAddObject, Me.mnuEditObject, Me.mnuDeleteObject, Me.MenuItem3, Me.mnuCopy, Me.MenuItem1, Me.mnuOK, Me.mnuCancel})
        '
        'mnuAddObject
        '
        Me.mnuAddObject.Index = 0
        resources.ApplyResources(Me.mnuAddObject, "mnuAddObject")
        '
        'mnuEditObject
        '
        Me.mnuEditObject.Index = 1
        resources.ApplyResources(Me.mnuEditObject, "mnuEditObject")
        '
        'mnuDeleteObject
        '
        Me.mnuDeleteObject.Index = 2
        resources.ApplyResources(Me.mnuDeleteObject, "mnuDeleteObject")
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 3
        resources.ApplyResources(Me.MenuItem3, "MenuItem3")
        '
        'mnuCopy
        '
        Me.mnuCopy.Index = 4
        resources.ApplyResources(Me.mnuCopy, "mnuCopy")
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 5
        resources.ApplyResources(Me.MenuItem1, "MenuItem1")
        '
        'mnuOK
        '
        Me.mnuOK.Index = 6
        resources.ApplyResources(Me.mnuOK, "mnuOK")
        '
        'mnuCancel
        '
        Me.mnuCancel.Index = 7
        resources.ApplyResources(Me.mnuCancel, "mnuCancel")
        '
        'Splitter1
        '
        resources.ApplyResources(Me.Splitter1, "Splitter1")
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.TabStop = False
        '
        'lvListview
        '
        Me.lvListview.ContextMenu = Me.mnuContextTreeList
        resources.ApplyResources(Me.lvListview, "lvListview")
        Me.lvListview.FullRowSelect = True
        Me.lvListview.GridLines = True
        Me.lvListview.Name = "lvListview"
        Me.lvListview.UseCompatibleStateImageBehavior = False
        Me.lvListview.View = System.Windows.Forms.View.Details
        '
        'frmTreeList
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.lvListview)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmTreeList"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
