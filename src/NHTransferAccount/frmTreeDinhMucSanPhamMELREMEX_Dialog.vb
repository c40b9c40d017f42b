''' <summary>
''' Shows a tree of groups and items and, in a list view, the norm entries of the selected item.
''' Selecting a group node rebuilds its child groups through mConts.mColAllNhom and then appends
''' item nodes from mConts.mColAllHangHoa. Selecting an item node loads that item's entries through
''' BLColDinhMucSanPhamMELREMEX and fills the list. The add, edit and delete handlers act on list
''' rows whose Tag holds either a String (a header row) or a BLDinhMucSanPhamMELREMEX. The form only
''' reads SQLOpen and mObjUserLogin, passing them into collections, dialogs and log records, so
''' whoever opens it sets both first.
''' </summary>
Public Class frmTreeDinhMucSanPhamMELREMEX_Dialog

    ''' <summary>
    ''' Shared by every instance and raised by one in each constructor; nothing here lowers it, so
    ''' it counts forms created rather than forms open.
    ''' </summary>
    Public Shared mCount As Integer

    Public SQLOpen As System.Data.SqlClient.SqlConnection
    Public mObjUserLogin As BNH_SECURYTY05.BSNguoiDung

    ''' <summary>
    ''' A single sorter is kept for the form's lifetime so that each column click can flip the Order
    ''' left by the previous click.
    ''' </summary>
    Private lvwColumnSorter As New FentaNor.ListViewColumnSorter()
    ''Constructor for form builds
    Public Sub New()
        MyBase.New()

        'Initial form here
        InitializeComponent()
        mCount += 1
    End Sub

#Region "Create and show List view"

    ''' <summary>
    ''' Splits the list's current width into tenths for the four columns (2, 4, 1 and 2 tenths,
    ''' leaving one tenth spare). For example, a width of 500 gives 100, 200, 50 and 100. Returns
    ''' True on success; on an exception it shows the message and returns the default False.
    ''' </summary>
    Friend Function CreateHeaderListview() As Boolean
        Dim mWidth As Integer = lvListview.Width
        lvListview.View = System.Windows.Forms.View.Details
        lvListview.Columns.Clear()
        Try
            lvListview.Columns.Add("Mã", CInt(2 * (mWidth / 10)), System.Windows.Forms.HorizontalAlignment.Left)
            lvListview.Columns.Add("Tên", CInt(4 * (mWidth / 10)), System.Windows.Forms.HorizontalAlignment.Left)
            lvListview.Columns.Add("Đơn vị", CInt(1 * (mWidth / 10)), System.Windows.Forms.HorizontalAlignment.Left)
            lvListview.Columns.Add("Số lượng", CInt(2 * (mWidth / 10)), System.Windows.Forms.HorizontalAlignment.Right)
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#Region "Function and Sub for tree manage"
    Private Sub tvTree_BeforeCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvTree.BeforeCollapse

    End Sub

    ''' <summary>
    ''' Has two branches. For a node that is already expanded, it only reloads the entries of an
    ''' item node. Otherwise a group node gets its children rebuilt, and an item node gets its
    ''' entries loaded and the total shown in the caption.
    ''' </summary>
    Private Sub tvTree_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvTree.AfterSelect
        Try

            Dim nodCurr As TreeNode = tvTree.SelectedNode

            If nodCurr Is Nothing Then
                Exit Sub
            End If

            ''------------------------------------------
            ''Nếu đối tượng được chọn là expanded thì chỉ cần 
            ''giảm node xuống và hiển thị định mức của sản phẩm.
            ''------------------------------------------
            If nodCurr.IsExpanded Then
                nodCurr.Expand()

                ' On an expanded node, only item nodes reload the list; a group node leaves the
                ' list as it was.
                If TypeOf nodCurr.Tag Is DorriVan.BLVatTu1 Then
                    ''Lay danh sách định lượng sản phẩm chế biến
                    Dim mObj As DorriVan.BLVatTu1
                    mObj = nodCurr.Tag
                    Call ShowDinhMucCuaHang(mObj)
                    nodCurr.Tag = mObj
                End If
                Exit Sub
            Else

                ' The children are cleared before they are rebuilt, so selecting the same
                ' collapsed group again does not add duplicate nodes.
                If TypeOf nodCurr.Tag Is FentaNor.BLMaTenParent Then
                    nodCurr.Nodes.Clear()
                    '' Xu lý để lấy các con thuộc node hiện tại
                    If Not nodCurr.IsExpanded Then
                        Dim mObjTag As FentaNor.BLMaTenParent
                        mObjTag = nodCurr.Tag
                        ' Child group nodes are added first, and ShowHangHoaCuaNhom then appends
                        ' the group's item nodes after them.
                        mConts.mColAllNhom.FindAndShowChildOfObject(mObjTag, nodCurr, True)
                        nodCurr.Tag = mObjTag
                    End If


                    '' Xư lý để hiển thị các sản phẩm trong nhóm
                    Call ShowHangHoaCuaNhom(nodCurr, mConts.mColAllHangHoa)
                End If

                ' Each selection builds a fresh collection bound to SQLOpen and loads the entries
                ' by the item's ID, so the list always reflects the database at the time of the
                ' click.
                If TypeOf nodCurr.Tag Is DorriVan.BLVatTu1 Then
                    Dim mColDinhMuc As BLColDinhMucSanPhamMELREMEX
                    mColDinhMuc = New BLColDinhMucSanPhamMELREMEX
                    mColDinhMuc.DBWork = SQLOpen
                    ''Lay danh sách định mức của sản phẩm.
                    Dim mObjParent As DorriVan.BLVatTu1 = nodCurr.Tag
                    mColDinhMuc.LoadByParent(mObjParent.ID, Nothing)
                    If Not mColDinhMuc Is Nothing Then
                        lvListview.Items.Clear()
                        mColDinhMuc.ShowToListView(lvListview, True)
                        ' The caption shows the item's name and the collection's Total, which is
                        ' read after LoadByParent has filled the collection.
                        Me.Text = "Quản lý định mức: " & mObjParent.Ten & " - Cost: " & mColDinhMuc.Total
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Performs the same load and fill as the item branch of AfterSelect, but leaves the form
    ''' caption unchanged. Errors are shown in a message box.
    ''' </summary>
    Private Function ShowDinhMucCuaHang(ByRef mObj As DorriVan.BLVatTu1) As Boolean
        Try
            Dim mColDinhMucCuaHang As New BLColDinhMucSanPhamMELREMEX

            mColDinhMucCuaHang.DBWork = SQLOpen
            mColDinhMucCuaHang.LoadByParent(mObj.ID, Nothing)


            If Not mColDinhMucCuaHang Is Nothing Then
                lvListview.Items.Clear()
                mColDinhMucCuaHang.ShowToListView(lvListview, True)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region


    ''' <summary>
    ''' Headers are built once at load, so the column widths follow the list's width at that moment
    ''' and do not change when the form is resized.
    ''' </summary>
    Private Sub frmTreeDinhMucSanPhamMELREMEX_Dialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CreateHeaderListview()
    End Sub

    ''' <summary>
    ''' Walks every item in mColAll and adds a child node for each item whose NhomHang.ID equals the
    ''' group node's ID. For example, with the group ID 3 and items in groups 3, 5 and 3, it adds
    ''' two nodes in collection order. Each new node's Tag is the item itself, which is what makes
    ''' AfterSelect treat it as an item node later. A Nothing node returns False.
    ''' </summary>
    Private Function ShowHangHoaCuaNhom(ByRef nod As TreeNode, ByRef mColAll As DorriVan.BLColVatTu1) As Boolean
        If Not nod Is Nothing Then
            Try
                ' The caller passes only nodes whose Tag is a BLMaTenParent, so this implicit
                ' conversion holds.
                Dim mObjParent As FentaNor.BLMaTenParent = nod.Tag
                Dim MyObj As DorriVan.BLVatTu1
                For Each MyObj In mColAll
                    If MyObj.NhomHang.ID = mObjParent.ID Then
                        Dim nodx As New TreeNode
                        nodx.Text = MyObj.Ten
                        nodx.Tag = MyObj
                        nod.Nodes.Add(nodx)
                    End If
                Next
                Return True

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Function

    ''' --------------------------------------------------------
    ''' <summary>
    ''' Xoá định mức sản phẩm
    ''' </summary>
    ''' <history>
    ''' Aug 20, 2008:     Modified 
    ''' </history>
    ''' ----------------------------------------------------------
    Public Sub mnuDeleteObject_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles mnuDeleteObject.Click

        Try
            ' Only the first selected row is checked for a String tag. If that row is a header
            ' row, nothing is deleted, even when other rows are selected.
            If lvListview.SelectedItems.Count = 0 Then
                Exit Sub
            End If


            ''Neu la ten cot thi khong lam gi.
            If TypeOf lvListview.SelectedItems(0).Tag Is String Then
                Exit Sub
            End If

            ' The index mI advances in step with lvK, so the i-th object added to the set comes
            ' from the i-th selected row. DeleteDinhMucSanPham relies on this order when it
            ' removes rows.
            Dim mColinputRegister As New BLColDinhMucSanPhamMELREMEX

            Dim mObjTag As BLDinhMucSanPhamMELREMEX
            Dim lvK As System.Windows.Forms.ListViewItem
            Dim mI As Integer
            For Each lvK In lvListview.SelectedItems
                mObjTag = lvListview.SelectedItems(mI).Tag
                mColinputRegister.Add(mObjTag)
                lvK.Tag = mObjTag
                mI += 1
            Next

            ' mColEffect is left out, so only the database and the list rows are affected.
            DeleteDinhMucSanPham(mColinputRegister, , lvListview)
            mColinputRegister = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Asks once for confirmation, then deletes each object in mColDel. Only objects whose Delete
    ''' returned True get a log entry, leave mColEffect and lose their row.
    ''' Returns False on cancel or error.
    ''' </summary>
    Public Function DeleteDinhMucSanPham(ByRef mColDel As BLColDinhMucSanPhamMELREMEX, _
                                        Optional ByRef mColEffect As BLColDinhMucSanPhamMELREMEX = Nothing, _
                                        Optional ByRef lvShow As ListView = Nothing) As Boolean
        Try
            Dim mMsg As String = "Xoá định lượng của hàng hoá này?" & vbCr & vbCr & _
                                "Nếu xoá sẽ không có cách nào khôi phục lại được!"
            ' Every log record written by this method uses this one table ID.
            Dim TableID As BSHotelSercurity.BSHotelEnumConst.SystemTableID = BSHotelSercurity.BSHotelEnumConst.SystemTableID.BLVatTu_ID

            ' Button2 (Cancel) is the default button, so pressing Enter cancels. Cancelling
            ' returns False and deletes nothing.
            If MessageBox.Show(mMsg, "Xoá đối tượng", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then
                Exit Function
            End If

            Dim mObj As BLDinhMucSanPhamMELREMEX

            For Each mObj In mColDel
                ' When Delete returns False, the object is neither logged nor removed from
                ' mColEffect, and the loop continues with the next object instead of stopping.
                If Not mObj.Delete() Then
                    If Not lvShow Is Nothing Then lvShow.SelectedItems(0).Selected = False
                    Continue For
                End If
                If Not mColEffect Is Nothing Then
                    mColEffect.Remove(mObj)
                End If

                '' Ghi nhật ký
                Dim mTheoDoiHanhDong As New BSHotelSercurity.BSTheoDoiHanhDong
                ' Each successful delete writes one log record holding the logged-in user, the
                ' current time, the fixed table ID and the deleted object's ID.
                With mTheoDoiHanhDong
                    .DBWork = SQLOpen
                    .DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer
                    .ActionID = 5
                    .Parent = Me.mObjUserLogin
                    .NgayThang = Now()
                    .TableID = TableID   ''ID của đối tượng trong danh mục bảng -- được quy định trước.
                    .ObjectID = mObj.ID
                    .Save()
                End With
                ''---------------------------------------------------------
                If Not lvShow Is Nothing Then
                    ' Removing or deselecting a row also drops it from SelectedItems, so index 0
                    ' moves on to the next selected row on each pass. One row is removed per
                    ' deleted object, in the same order the set was built.
                    lvShow.Items.RemoveAt(lvShow.SelectedItems(0).Index)
                End If
                mObj = Nothing
            Next


            ' mColDel is emptied after the loop, including any objects whose Delete failed. The
            ' function then returns True whether or not every delete succeeded.
            mColDel.RemoveAll()
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' --------------------------------------------------------
    ''' <summary>
    ''' Sửa định mức sản phẩm của nguyên liệu trong listview
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <history>
    ''' Aug 20, 2008:     Modified 
    ''' </history>
    ''' ----------------------------------------------------------
    Public Sub lvListview_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvListview.DoubleClick, mnuEditObject.Click

        ' Handles both a double-click and the edit menu, and acts only when the selected tree node
        ' is an item. A header row opens the input for new entries on a double-click only. An
        ' entry row opens its edit dialog.
        Try

            If TypeOf tvTree.SelectedNode.Tag Is DorriVan.BLVatTu1 Then
                If lvListview.SelectedItems.Count = 0 Then
                    Exit Sub
                End If

                Dim lvNoList As Object = lvListview.SelectedItems(0).Tag
                Dim mObj As DorriVan.BLVatTu1 = tvTree.SelectedNode.Tag
                ''--------------------------------------------------

                If TypeOf lvNoList Is String Then ''Neu la ten cot thi khong lam gi.
                    ' From the menu, a header row does nothing. A double-click on it runs the same
                    ' input flow as the add menu and appends each new entry to the list.
                    If sender Is mnuEditObject Then
                        ''Do nothing here
                        Exit Sub
                    Else
                        Dim mColinputRegister As New BLColDinhMucSanPhamMELREMEX


                        mColinputRegister = CreateInputDinhMuc(mObj)
                        If Not mColinputRegister Is Nothing AndAlso mColinputRegister.Count > 0 Then
                            Dim mObjTmp As BLDinhMucSanPhamMELREMEX
                            For Each mObjTmp In mColinputRegister
                                mObjTmp.ShowToListView(lvListview)
                            Next
                        End If
                    End If
                Else
                    ' The row's entry is edited in place. Only after Show confirms and Save
                    ' succeeds is that same row redrawn, by passing its index to ShowToListView.
                    Dim mObjDinhMuc As BLDinhMucSanPhamMELREMEX = lvListview.SelectedItems(0).Tag
                    ''------------------------------------
                    If mObjDinhMuc.Show(mConts.mColAllNguyenLieu, "Cập nhật định mức", mObjUserLogin) Then
                        If mObjDinhMuc.Save Then
                            mObjDinhMuc.ShowToListView(lvListview, lvListview.SelectedItems(0).Index)
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The order is flipped even when a different column is clicked. For example, after column 0 is
    ''' sorted ascending, clicking column 2 sorts it descending.
    ''' </summary>
    Private Sub lvListview_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvListview.ColumnClick
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            ' Set the column number that is to be sorted.
            lvwColumnSorter.SortColumn = e.Column
            ' Reverse the current sort direction.
            If (lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending) Then
                lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Descending
            Else
                lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending
            End If

            ' Perform the sort with these new sort options.
            Me.lvListview.ListViewItemSorter = lvwColumnSorter
            Me.lvListview.Sort()

            Me.Cursor = System.Windows.Forms.Cursors.Default


        Catch ex As Exception
            ' The cursor is reset on failure too, so a failed sort never leaves the wait cursor
            ' showing.
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
#End Region

    ''' --------------------------------------------------------
    ''' <summary>
    ''' Tạo định mức sản phẩm cho nguyên liệu;
    ''' </summary>
    ''' <param name="mObjParent">Hàng hóa là sản phẩm</param>
    ''' <param name="mColAdd">Tập định mức da tạo</param>
    ''' <history>
    ''' Aug 20, 2008:     Modified 
    ''' </history>
    ''' ----------------------------------------------------------
    Public Function CreateInputDinhMuc(ByRef mObjParent As DorriVan.BLVatTu1, _
                        Optional ByRef mColAdd As BLColDinhMucSanPhamMELREMEX = Nothing) As BLColDinhMucSanPhamMELREMEX
        ' Builds a new collection bound to SQLOpen and SQL Server IO, and lets InputData collect
        ' entries for mObjParent from mConts.mColAllNguyenLieu under the caption "Title: item
        ' name". Only when InputData returns True are the entries also copied into mColAdd, if one
        ' is given. The collection is returned even when InputData returns False; on an exception
        ' the function returns Nothing, which both callers check before using the result.
        Try
            Dim mColinputRegister As New BLColDinhMucSanPhamMELREMEX
            mColinputRegister.Title = "Định mức"
            mColinputRegister.DBWork = SQLOpen
            mColinputRegister.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer
            If mColinputRegister.InputData(mObjParent, mConts.mColAllNguyenLieu, mObjUserLogin, mColinputRegister.Title & ": " & mObjParent.Ten, True) Then
                If Not mColAdd Is Nothing Then
                    Dim mObjAdd As BLDinhMucSanPhamMELREMEX
                    For Each mObjAdd In mColinputRegister
                        mColAdd.Add(mObjAdd)
                        mObjAdd = Nothing
                    Next
                End If
            End If

            Return mColinputRegister

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same input flow as a double-click on a header row, but needs no list selection; it
    ''' acts only when the selected tree node is an item.
    ''' </summary>
    Private Sub mnuAddObject_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles mnuAddObject.Click
        Try

            If TypeOf tvTree.SelectedNode.Tag Is DorriVan.BLVatTu1 Then
                Dim mObj As DorriVan.BLVatTu1 = tvTree.SelectedNode.Tag
                Dim mColinputRegister As BLColDinhMucSanPhamMELREMEX

                mColinputRegister = CreateInputDinhMuc(mObj)
                If Not mColinputRegister Is Nothing AndAlso mColinputRegister.Count > 0 Then
                    Dim mObjTmp As BLDinhMucSanPhamMELREMEX
                    For Each mObjTmp In mColinputRegister
                        mObjTmp.ShowToListView(lvListview)
                    Next
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' For a form shown with ShowDialog, setting DialogResult closes it and returns OK to the
        ' caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub lvListview_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvListview.SelectedIndexChanged

    End Sub
End Class
