' Builds a two-pane editor for product norms. The tree holds group nodes (FentaNor.BLMaTenParent
' tags) and item nodes (DorriVan.BLVatTu1 tags), filled on demand from the shared mConts
' collections. Selecting an item loads its norm rows into the list view. From there rows can be
' added, edited, deleted, sorted or imported from an Excel sheet. Every collection, row and log
' entry created here takes its connection from SQLOpen and its user from mObjUserLogin. The Excel
' instance in xlApp is created on the first import, reused after that, and shut down when the form
' closes.
Imports System.Data.SqlClient
Imports FentaNor
Imports BNH_SECURYTY05
Imports BSHotelSercurity.BSHotelEnumConst
Partial Public Class frmTreeDinhMucSanPhamMELREMEX
    ''' <summary>
    ''' Shared by every instance of the form; each constructor call adds one to it.
    ''' </summary>
    Public Shared mCount As Integer
    ''' <summary>
    ''' Handed as DBWork to every collection, norm row and delete log entry this form creates, so it
    ''' must hold a usable connection before the tree or list view is used.
    ''' </summary>
    Public SQLOpen As SqlConnection
    ''' <summary>
    ''' Passed to the input and edit dialogs, stored as NguoiDung on imported rows, and set as
    ''' Parent of each delete log entry.
    ''' </summary>
    Public mObjUserLogin As BSNguoiDung

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        mCount += 1

    End Sub

    ''' <summary>
    ''' Column widths are fixed fractions of the list view's width at call time: 2, 4, 1 and 2
    ''' tenths. Together they use nine tenths, so a 500-pixel view gets columns of 100, 200, 50 and
    ''' 100. Returns True only when all four columns were added; an exception shows a message and
    ''' leaves the result False.
    ''' </summary>
    Friend Function CreateHeaderListview() As Boolean
        Dim mWidth As Integer
        mWidth = lvListview.Width
        lvListview.View = View.Details
        lvListview.Columns.Clear()
        Try
            lvListview.Columns.Add("Mã", CInt(2 * (mWidth / 10)), HorizontalAlignment.Left)
            lvListview.Columns.Add("Tên", CInt(4 * (mWidth / 10)), HorizontalAlignment.Left)
            lvListview.Columns.Add("Đơn vị", CInt(1 * (mWidth / 10)), HorizontalAlignment.Left)
            lvListview.Columns.Add("Số lượng", CInt(2 * (mWidth / 10)), HorizontalAlignment.Right)

            CreateHeaderListview = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    Private Sub tvTree_BeforeCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvTree.BeforeCollapse

    End Sub


    ''' <summary>
    ''' Two cases depend on whether the node is already expanded. An expanded item node only
    ''' refreshes the list. A collapsed node is rebuilt if it is a group, or has its norms loaded
    ''' and totalled into the caption if it is an item.
    ''' </summary>
    Private Sub tvTree_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvTree.AfterSelect
        Try
            Dim nod As System.Windows.Forms.TreeNode = tvTree.SelectedNode
            If nod Is Nothing Then Exit Sub
            If nod.IsExpanded = True Then 'ta sẻ expand xuống từng cấp và lưu vào Tag
                nod.Expand()
                ' An expanded group node falls through to Exit Sub untouched, so neither its
                ' children nor the list view change.
                If TypeOf nod.Tag Is DorriVan.BLVatTu1 Then
                    Dim mObj As DorriVan.BLVatTu1 = CType(nod.Tag, DorriVan.BLVatTu1)
                    ShowDinhMucCuaHang(mObj)
                    nod.Tag = mObj
                End If
                Exit Sub
            Else
                If TypeOf nod.Tag Is FentaNor.BLMaTenParent Then
                    ' Children are cleared first so that selecting the same group again does not
                    ' append a second copy of its subgroups and items.
                    nod.Nodes.Clear()
                    ' Within this branch the node is collapsed, so subgroups are always rebuilt
                    ' here before the group's items are appended after them.
                    If nod.IsExpanded = False Then
                        Dim mObj As FentaNor.BLMaTenParent = nod.Tag
                        mConts.mColAllNhom.FindAndShowChildOfObject(mObj, nod, True)
                        nod.Tag = mObj
                    End If
                    ShowHangHoaCuaNhom(nod, mConts.mColAllHangHoa)
                End If
                If TypeOf nod.Tag Is DorriVan.BLVatTu1 Then
                    ' A new collection is loaded on each selection, filtered by the item's ID. Its
                    ' Total appears in the window caption as the item's cost.
                    Dim mCol As New BLColDinhMucSanPhamMELREMEX
                    mCol.DBWork = Me.SQLOpen
                    Dim mObjFilter As DorriVan.BLVatTu1 = CType(nod.Tag, DorriVan.BLVatTu1)
                    mCol.LoadByParent(mObjFilter.ID, Nothing)
                    If (mCol IsNot Nothing) Then
                        lvListview.Items.Clear()
                        mCol.ShowToListView(lvListview, True)
                        Me.Text = "Quản lý định mức: " & mObjFilter.Ten & " - Cost: " & mCol.Total
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Performs the same load-and-show as the collapsed-item path in tvTree_AfterSelect but leaves
    ''' the caption unchanged. It sets no result, so it returns False.
    ''' </summary>
    Private Function ShowDinhMucCuaHang(ByRef mObj As DorriVan.BLVatTu1) As Boolean
        Try
            Dim mCol As New BLColDinhMucSanPhamMELREMEX
            mCol.DBWork = Me.SQLOpen
            mCol.LoadByParent(mObj.ID, Nothing)
            If (mCol IsNot Nothing) Then
                lvListview.Items.Clear()
                mCol.ShowToListView(lvListview, True)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    ''' <summary>
    ''' Headers are built once here, so column widths follow the list view's width at load time and
    ''' do not track later resizing.
    ''' </summary>
    Private Sub frmTreeDinhMucSanPhamMELREMEX_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CreateHeaderListview()
    End Sub
    ''' <summary>
    ''' Scans the whole item collection and adds one child node for every item whose NhomHang.ID
    ''' equals the group's ID, so the cost grows with the size of mColAll. A node whose Tag is not a
    ''' group makes the CType throw, which is caught and shown. Returns True only after a full scan.
    ''' </summary>
    Private Function ShowHangHoaCuaNhom(ByRef nod As System.Windows.Forms.TreeNode, ByRef mColAll As DorriVan.BLColVatTu1) As Boolean
        If nod Is Nothing Then Exit Function
        Try
            Dim mObjNhom As FentaNor.BLMaTenParent = CType(nod.Tag, FentaNor.BLMaTenParent)

            Dim newnod As System.Windows.Forms.TreeNode
            For Each mObj As DorriVan.BLVatTu1 In mColAll
                If mObj.NhomHang.ID = mObjNhom.ID Then
                    newnod = New System.Windows.Forms.TreeNode
                    newnod.Text = mObj.Ten
                    newnod.Tag = mObj
                    nod.Nodes.Add(newnod)
                End If
            Next
            ShowHangHoaCuaNhom = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function
    ''' <summary>
    ''' A String tag marks the list row used to start a new entry. Only the first selected row is
    ''' tested, and if it is that row nothing is deleted.
    ''' </summary>
    Public Sub mnuDeleteObject_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDeleteObject.Click
        Try
            If lvListview.SelectedItems.Count = 0 Then Exit Sub
            If TypeOf lvListview.SelectedItems(0).Tag Is String Then Exit Sub
            Dim i As Integer
            Dim mColDel As New BLColDinhMucSanPhamMELREMEX
            ' The counter i walks SelectedItems in step with the loop, so mColDel holds the tags
            ' in selection order; DeleteDinhMucSanPham depends on this order.
            For Each nod As ListViewItem In lvListview.SelectedItems
                mColDel.Add(lvListview.SelectedItems(i).Tag)
                i = i + 1
            Next

            ' No mColEffect is passed, so only the list view and the database are updated.
            DeleteDinhMucSanPham(mColDel, , lvListview)
            mColDel = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub
    ''' <summary>
    ''' Asks once for confirmation, then deletes each object in turn. Row handling relies on mColDel
    ''' matching the order of lvShow.SelectedItems: a success removes the first selected row, and a
    ''' failure deselects it so the next one moves to the front. For selected rows A, B and C where
    ''' B fails, A is removed, B is deselected and C is removed. Returns True after the loop, and
    ''' False on cancel or error.
    ''' </summary>
    Public Function DeleteDinhMucSanPham(ByRef mColDel As BLColDinhMucSanPhamMELREMEX, Optional ByRef mColEffect As BLColDinhMucSanPhamMELREMEX = Nothing, _
                                         Optional ByRef lvShow As ListView = Nothing) As Boolean
        Try
            Dim mMsg As String = "Xoá định lượng của hàng hoá này?" & vbCr & vbCr & _
                                 "Nếu xoá sẽ không có cách nào khôi phục lại được!"
            Dim mSystemID As BSHotelSercurity.BSHotelEnumConst.SystemTableID = SystemTableID.MELREMEX_DM_HH_SanXuat
            ' Button2 is the default, so pressing Enter cancels the deletion.
            If MessageBox.Show(mMsg, "Xoá đối tượng", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Cancel Then
                Exit Function
            End If
            ' A log entry with user, time, table ID and object ID is saved for every object in the
            ' collection that Delete removed.
            For Each mObj As BLDinhMucSanPhamMELREMEX In mColDel
                If Not mObj.Delete Then
                    If lvShow IsNot Nothing Then lvShow.SelectedItems(0).Selected = False
                    Continue For
                End If
                If mColEffect IsNot Nothing Then mColEffect.Remove(mObj)
                Dim mTrack As New BSHotelSercurity.BSTheoDoiHanhDong
                mTrack.DBWork = Me.SQLOpen
                ' The log entry is written through the same connection and SQL Server I/O path as
                ' the norm rows.
                mTrack.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer
                mTrack.ActionID = ActionType.Delete
                mTrack.Parent = Me.mObjUserLogin
                mTrack.NgayThang = Now
                mTrack.TableID = mSystemID
                mTrack.ObjectID = mObj.ID
                mTrack.Save()
                If lvShow IsNot Nothing Then
                    lvShow.Items.RemoveAt(lvShow.SelectedItems(0).Index)
                End If
                mObj = Nothing
            Next
            ' Empties the caller's collection as well, since it is passed ByRef and cleared in
            ' place.
            mColDel.RemoveAll()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Function
    ''' <summary>
    ''' Double-click and the edit menu share this handler. On the new-entry row (String tag) only a
    ''' double-click creates rows, and the menu exits. On a real row both open the edit dialog; the
    ''' row is saved and redrawn at its index only when the dialog returns True and Save succeeds.
    ''' </summary>
    Public Sub lvListview_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvListview.DoubleClick, mnuEditObject.Click
        Try
            If TypeOf tvTree.SelectedNode.Tag Is DorriVan.BLVatTu1 Then
                If lvListview.SelectedItems.Count = 0 Then Exit Sub
                If TypeOf lvListview.SelectedItems(0).Tag Is String Then
                    If sender Is mnuEditObject Then Exit Sub
                    Dim mObjParent As DorriVan.BLVatTu1 = tvTree.SelectedNode.Tag
                    'Nhap vao - them moi
                    Dim mColCreate As BLColDinhMucSanPhamMELREMEX = CreateInputDinhMuc(mObjParent)
                    If mColCreate IsNot Nothing AndAlso mColCreate.Count > 0 Then
                        For Each mObj As BLDinhMucSanPhamMELREMEX In mColCreate
                            mObj.ShowToListView(lvListview)
                        Next
                    End If
                Else
                    Dim mObj As BLDinhMucSanPhamMELREMEX = CType(lvListview.SelectedItems(0).Tag, BLDinhMucSanPhamMELREMEX)
                    If mObj.Show(mConts.mColAllNguyenLieu, "Cập nhật định mức", mObjUserLogin) Then
                        If mObj.Save Then
                            mObj.ShowToListView(lvListview, lvListview.SelectedItems(0).Index)
                        End If
                    End If
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub
    ''' <summary>
    ''' Kept as a field so the sort order survives between clicks. The order flips on every click
    ''' even when a different column is clicked: ascending on column 0 followed by a click on column
    ''' 2 gives descending on column 2.
    ''' </summary>
    Dim lvwColumnSorter As New ListViewColumnSorter
    Private Sub lvListview_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvListview.ColumnClick
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Reverse the current sort direction for this column.
            lvwColumnSorter.SortColumn = e.Column
            If lvwColumnSorter.Order = SortOrder.Ascending Then
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If

            ' Perform the sort with these new sort options.
            lvListview.ListViewItemSorter = lvwColumnSorter
            lvListview.Sort()

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Builds a SQL Server–backed collection and lets InputData fill it for the given item, using
    ''' the full material list. The collection is returned whether or not input was confirmed;
    ''' callers therefore check Count. When mColAdd is given and input succeeds, each new row is
    ''' also added to it. An exception shows a message and returns Nothing.
    ''' </summary>
    Public Function CreateInputDinhMuc(ByRef mObjParent As DorriVan.BLVatTu1, Optional ByRef mColAdd As BLColDinhMucSanPhamMELREMEX = Nothing) As BLColDinhMucSanPhamMELREMEX
        Try
            Dim mCol As New BLColDinhMucSanPhamMELREMEX
            mCol.Title = "Định mức"
            mCol.DBWork = Me.SQLOpen
            mCol.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer
            'Nhap vao - them moi
            Dim mTitleInput As String = mCol.Title + ": " + mObjParent.Ten
            If mCol.InputData(mObjParent, mConts.mColAllNguyenLieu, mObjUserLogin, mTitleInput, True) Then
                If mColAdd IsNot Nothing Then
                    For Each mObj As BLDinhMucSanPhamMELREMEX In mCol
                        mColAdd.Add(mObj)
                        mObj = Nothing
                    Next
                End If
            End If
            CreateInputDinhMuc = mCol
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    ''' <summary>
    ''' Same creation path as double-clicking the new-entry row, but it does not require a list row
    ''' to be selected.
    ''' </summary>
    Private Sub mnuAddObject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddObject.Click
        Try
            If TypeOf tvTree.SelectedNode.Tag Is DorriVan.BLVatTu1 Then
                Dim mObjParent As DorriVan.BLVatTu1 = tvTree.SelectedNode.Tag
                'Nhap vao - them moi
                Dim mColCreate As BLColDinhMucSanPhamMELREMEX = CreateInputDinhMuc(mObjParent)
                If mColCreate IsNot Nothing AndAlso mColCreate.Count > 0 Then
                    For Each mObj As BLDinhMucSanPhamMELREMEX In mColCreate
                        mObj.ShowToListView(lvListview)
                    Next
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Created on the first Excel import and reused by later ones; quit in FormClosing.
    ''' </summary>
    Dim xlApp As Microsoft.Office.Interop.Excel.Application

    ''' <summary>
    ''' Imports norm rows for the selected item from the first worksheet. Column A holds the
    ''' material code, D the unit price, E the quantity and F the note. Each row whose code is found
    ''' in the material list is saved at once and then shown in the list view.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Try
            If Not TypeOf tvTree.SelectedNode.Tag Is DorriVan.BLVatTu1 Then
                Exit Sub
            End If
            Dim mObjNhomViTri As DorriVan.BLVatTu1 = CType(tvTree.SelectedNode.Tag, DorriVan.BLVatTu1)
            Dim mCol As New BLColDinhMucSanPhamMELREMEX
            Dim openFile As New OpenFileDialog
            openFile.Title = mObjNhomViTri.Ten
            openFile.Filter = "Excel Files (*.xls, *.xlsx)|*.xls;*.xlsx"
            openFile.Multiselect = False
            If openFile.ShowDialog() = DialogResult.OK Then
                Dim mFileName As String = ""
                mFileName = openFile.FileName

                Me.Cursor = Cursors.WaitCursor
                If (xlApp Is Nothing) Then xlApp = New Microsoft.Office.Interop.Excel.Application
                Dim xlWBFile As Microsoft.Office.Interop.Excel.Workbook = xlApp.Workbooks.Open(mFileName)
                ' The Finally closes the workbook even when reading a cell throws; the exception
                ' then reaches the outer Catch, which restores the cursor.
                Try
                Dim xlSheet1 As Microsoft.Office.Interop.Excel.Worksheet = xlWBFile.Worksheets(1)
                xlSheet1.Activate()
                Dim mMaVT As String = ""
                ' Rows 1 and 2 are skipped as headers, so at most 28 rows (3 to 30) are read.
                ' Reading stops at the first empty code cell.
                For i As Integer = 3 To 30
                    mMaVT = ""
                    mMaVT = xlSheet1.Cells(i, 1).Value
                    If mMaVT Is Nothing OrElse mMaVT.Trim = "" Then
                        Exit For
                    End If
                    Dim mNguyenLieu As New MELREMEX_VIEW_DM_NVL()
                    mNguyenLieu = mConts.mColAllNguyenLieu.FindByMa_vt(mMaVT)
                    ' Codes not found by FindByMa_vt are skipped without any message.
                    If mNguyenLieu IsNot Nothing Then
                        Dim mObj As New BLDinhMucSanPhamMELREMEX
                        mObj.DBWork = Me.SQLOpen
                        mObj.MaVT = mMaVT
                        mObj.HangHoa = mNguyenLieu
                        mObj.HangHoa.ID = mNguyenLieu.ID
                        mObj.HangHoa.GUID = mNguyenLieu.GUID
                        ' A failed conversion is swallowed. If the price cell fails, the quantity
                        ' is not read either, and ThanhTien is computed from whatever values the
                        ' row already holds.
                        Try
                            mObj.DonGia = xlSheet1.Cells(i, 4).Value
                            mObj.SoLuong = xlSheet1.Cells(i, 5).Value
                        Catch ex As Exception
                        End Try
                        ' For example, a price of 12000 and a quantity of 2.5 give 30000.
                        mObj.ThanhTien = mObj.DonGia * mObj.SoLuong
                        mObj.GhiChu = xlSheet1.Cells(i, 6).Value

                        ' NguoiDung2 is set only while the row's ID is 0, while NguoiDung is
                        ' always set to the current user.
                        If mObj.ID = 0 Then mObj.NguoiDung2 = Me.mObjUserLogin
                        mObj.NguoiDung = Me.mObjUserLogin
                        mObj.Parent = mObjNhomViTri.ID
                        mObj.ParentGUID = mObjNhomViTri.GUID

                        mObj.DonViTinh = mNguyenLieu.dvt
                        ' Rows are saved one by one, so rows saved before a later row throws stay
                        ' in the database but are not added to the list view.
                        mObj.Save()
                        mCol.Add(mObj)


                    End If

                Next
                Finally
                    xlWBFile.Close()
                End Try
                If mCol IsNot Nothing And mCol.Count > 0 Then
                    For Each mObj As BLDinhMucSanPhamMELREMEX In mCol
                        mObj.ShowToListView(lvListview)
                    Next
                End If
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try


    End Sub
    ''' <summary>
    ''' Quits the Excel instance opened by the import, if any, and drops the reference when the form
    ''' closes.
    ''' </summary>
    Private Sub frmTreeDinhMucSanPhamMELREMEX_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If (xlApp IsNot Nothing) Then
            xlApp.Quit()
            xlApp = Nothing
        End If
    End Sub

End Class
