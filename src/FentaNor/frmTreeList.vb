'*******************************************
'Muc dich:Dung de luu nhom co ten va ma
'********************************************
Friend Class frmTreeList
    ''' <summary>
    ''' Shared across all instances, incremented once per form constructed; nothing here decrements
    ''' it.
    ''' </summary>
    Public Shared mCount As Integer
    ''' <summary>
    ''' Master collection the form displays and edits; PrepareControls, tree selection and the add
    ''' path all read it, so it must be set before those run.
    ''' </summary>
    Private mvarColMaTenParent As BLColMaTenParent
    ''' <summary>
    ''' Filled only by mnuOK_Click, and replaced with a new collection on each OK.
    ''' </summary>
    Private mvarColSelected As BLColMaTenParent

    Public ReadOnly Property ColSelected() As BLColMaTenParent
        Get
            Return mvarColSelected
        End Get
    End Property
    Public Property ColMaTenParent() As BLColMaTenParent
        Get
            Return mvarColMaTenParent
        End Get
        Set(ByVal Value As BLColMaTenParent)
            mvarColMaTenParent = Value
        End Set
    End Property
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        mCount = mCount + 1
    End Sub

    ''' <summary>
    ''' Builds two detail columns sized at 30% and 60% of the list width; e.g. width 400 gives
    ''' CInt(400/10)=40, so the columns are 120 and 240 wide.
    ''' </summary>
    Friend Function CreateHeaderListview() As Boolean
        Dim iWidth As Integer
        iWidth = lvListview.Width
        lvListview.View = View.Details
        Try
            lvListview.Columns.Add("Mã", 3 * CInt(iWidth / 10), HorizontalAlignment.Left)
            lvListview.Columns.Add("Tên", 6 * CInt(iWidth / 10), HorizontalAlignment.Left)
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Tan AnVy Base Class", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Function ShowAllChildOfNode(ByRef nod As TreeNode, ByRef mColAll As BLColMaTenParent) As Boolean
        Dim nodChild As TreeNode
        Dim oLoai As BLMaTenParent
        ' A missing node makes the function return False without adding anything.
        If nod Is Nothing Then Exit Function
        Try
            For Each oLoai In mColAll
                nodChild = New TreeNode
                nodChild.Text = oLoai.Ten
                nodChild.Tag = oLoai
                nod.Nodes.Add(nodChild)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mLib.sTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' One handler serves double-click, Add and Edit; the sender picks which branch may act.
    ''' </summary>
    Public Sub lvListview_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvListview.DoubleClick, mnuAddObject.Click, mnuEditObject.Click
        Dim oLoai As BLMaTenParent
        Dim nodChild As TreeNode
        Dim colLoai As BLColMaTenParent
        Try
            ' With nothing selected, none of the three triggers does anything.
            If lvListview.SelectedItems.Count = 0 Then Exit Sub

            ' An item whose Tag is a String, not a business object, routes to creating new entries
            ' under the tree node currently selected.
            If TypeOf (lvListview.SelectedItems(0).Tag) Is String Then
                ' Edit has no meaning for the String-tagged item, so it is ignored.
                If sender Is mnuEditObject Then Exit Sub
                nodChild = tvTree.SelectedNode
                oLoai = CType(nodChild.Tag, BLMaTenParent)
                ' The selected node's object is passed ByRef as the parent; the new entries are
                ' also appended to the master collection, so later tree selections find them.
                colLoai = CreateInputMaTenParent(oLoai, mvarColMaTenParent)
                ' Stored back because the ByRef call may have replaced the object reference.
                nodChild.Tag = oLoai
                If Not colLoai Is Nothing Then
                    For Each oLoai In colLoai
                        oLoai.ShowToListView(lvListview)
                    Next
                End If
            Else
                ' Add is ignored on an existing entry; only double-click or Edit open it.
                If sender Is mnuAddObject Then Exit Sub
                oLoai = CType(lvListview.SelectedItems(0).Tag, BLMaTenParent)
                ' The row is redrawn in place only when the dialog is accepted and Save succeeds;
                ' otherwise the list is unchanged.
                If oLoai.Show(oLoai.Title) Then
                    If oLoai.Save Then
                        oLoai.ShowToListView(lvListview, lvListview.SelectedItems(0).Index)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, sTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub tvTree_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvTree.AfterSelect
        Dim nod As TreeNode
        Dim colLoai As BLColMaTenParent
        Try
            nod = tvTree.SelectedNode
            If nod Is Nothing Then Exit Sub
            ' The children of the selected node's object come from the master collection; a
            ' Nothing result leaves the list and tree as they were.
            colLoai = mvarColMaTenParent.FindAllChildOfObject(nod.Tag)
            If colLoai Is Nothing Then Exit Sub
            'xu ly listview
            lvListview.Items.Clear()
            colLoai.ShowToListView(lvListview, True)
            'Xu ly tree
            If Not nod.IsExpanded Then nod.Nodes.Clear()
            colLoai.ShowAllChildOfNode(nod, nod.IsExpanded)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mLib.sTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Public Sub mnuDeleteObject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDeleteObject.Click
        Dim i As Integer
        Dim col As BLColMaTenParent
        Dim itm As ListViewItem
        Try
            If lvListview.SelectedItems.Count = 0 Then Exit Sub
            ' A String-tagged placeholder in the first selected slot blocks deletion of the whole
            ' selection.
            If TypeOf (lvListview.SelectedItems(0).Tag) Is String Then Exit Sub
            col = New BLColMaTenParent
            ' The selection is copied by index into a separate collection so it can be deleted in
            ' one call.
            For Each itm In lvListview.SelectedItems
                col.Add(lvListview.SelectedItems(i).Tag)
                i = i + 1
            Next
            ' The stored delete runs first; if it throws, the catch shows the error and no rows or
            ' master entries are removed.
            col.Delete()
            ' The loop always takes item 0, because removing an item shrinks SelectedItems; the
            ' master collection drops the same object as the row.
            Do While lvListview.SelectedItems.Count > 0
                mvarColMaTenParent.Remove(lvListview.SelectedItems(0).Tag)
                lvListview.SelectedItems(0).Remove()
            Loop
            col = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mLib.sTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A copy of each selected entry (ID 0, same code) is saved. Only copies whose Save returns
    ''' True are appended to the list.
    ''' </summary>
    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        Dim i As Integer
        Dim ctrl As Object
        Dim colLoai As BLColMaTenParent
        Dim itm As ListViewItem
        Try
            If lvListview.SelectedItems.Count = 0 Then Exit Sub
            If TypeOf (lvListview.SelectedItems(0).Tag) Is String Then Exit Sub
            colLoai = New BLColMaTenParent
            For Each itm In lvListview.SelectedItems
                ' ctrl is Object, so Copy and Save are resolved at run time on whatever the Tag
                ' holds.
                ctrl = lvListview.SelectedItems(i).Tag.Copy(True)
                If ctrl.Save() Then colLoai.Add(ctrl)
                i = i + 1
            Next

            ' Only the saved copies are added to the list; the originals stay as they are.
            colLoai.ShowToListView(lvListview)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Tan An Vy Base Class", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub tvTree_BeforeCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvTree.BeforeCollapse

    End Sub
    ''' <summary>
    ''' Creates a collection bound to the same database work object and table as the master, lets
    ''' the user enter new children of mObjParent, and returns them; on an exception it shows the
    ''' error and returns Nothing.
    ''' </summary>
    Private Function CreateInputMaTenParent(ByRef mObjParent As BLMaTenParent, _
            Optional ByRef mColAdd As BLColMaTenParent = Nothing) As BLColMaTenParent
        Dim dLoai As BLColMaTenParent
        Dim oLoai As BLMaTenParent
        Try
            dLoai = New BLColMaTenParent
            dLoai.DBWork = mvarColMaTenParent.DBWork
            dLoai.TableName = mvarColMaTenParent.TableName
            ' The IO method is set to the SQL Server value whatever the master collection uses.
            dLoai.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer
            dLoai.InputData(dLoai.Title, "", "", mObjParent)
            If Not mColAdd Is Nothing Then
                For Each oLoai In dLoai
                    mColAdd.Add(oLoai)
                    ' Clearing the loop variable does not take the object out of either
                    ' collection.
                    oLoai = Nothing
                Next
            End If
            Return dLoai
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Tan An Vy Base Class", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Adds a tree node for each entry whose Parent equals mObjFind.ID and returns those entries;
    ''' with bExpand the node is expanded as each match is added.
    ''' </summary>
    Private Function FindAndShowChildOfObject(ByRef mObjFind As BLMaTenParent, _
                ByRef mColFind As BLColMaTenParent, _
                ByRef nod As TreeNode, _
                Optional ByVal bExpand As Boolean = True) As BLColMaTenParent
        Dim colA As BLColMaTenParent
        Dim nodChild As TreeNode
        Dim oLoai As BLMaTenParent
        Try
            colA = New BLColMaTenParent
            For Each oLoai In mColFind
                If oLoai.Parent = mObjFind.ID Then
                    colA.Add(oLoai)
                    nodChild = New TreeNode
                    nodChild.Text = oLoai.Ten.Trim
                    nodChild.Tag = oLoai
                    nod.Nodes.Add(nodChild)
                    If bExpand Then nod.Expand()
                End If
            Next
            Return colA
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mLib.sTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Rebuilds the tree with root entries only (Parent = 0); by default it stops after the first
    ''' root, so the tree starts from a single top node.
    ''' </summary>
    Friend Function PrepareControls(Optional ByVal bFistOnly As Boolean = True) As Boolean
        'Xac dinh cac node
        Dim nodParant As TreeNode
        Dim oLoai As BLMaTenParent
        Try
            tvTree.Nodes.Clear()
            For Each oLoai In mvarColMaTenParent
                If oLoai.Parent = 0 Then
                    nodParant = New TreeNode
                    nodParant.Tag = oLoai
                    nodParant.Text = oLoai.Ten
                    tvTree.Nodes.Add(nodParant)
                    If bFistOnly Then Exit For
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mLib.sTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    Private Sub mnuOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOK.Click
        Dim i As Integer
        Dim itm As ListViewItem
        Try
            mvarColSelected = New BLColMaTenParent
            ' An empty selection leaves ColSelected empty and does not set DialogResult, so the
            ' form stays open.
            If lvListview.SelectedItems.Count = 0 Then Exit Try
            ' A String-tagged first item gives OK with an empty ColSelected.
            If Not TypeOf (lvListview.SelectedItems(0).Tag) Is String Then
                For Each itm In lvListview.SelectedItems
                    mvarColSelected.Add(lvListview.SelectedItems(i).Tag)
                    i = i + 1
                Next
            End If
            DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mLib.sTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
