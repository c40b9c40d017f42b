' Lets a user keep per-room lists of consumable lines, with a room tree on the left (tvTree) and
' the selected room's lines on the right (lvListview). Selecting a room node loads its lines from
' the database. The context menu and double-click add, edit, delete or copy lines through
' DMUC_CHDoTieuHaoPhong_Ctrl and the line objects' own Save and Delete. Each database object gets
' the shared DBW connection, so DBW, UserLogin and ColPhong must be set before the handlers run.
' Every handler catches its own exceptions and shows them in a message box.
Imports BLFOPhong05
Partial Public Class frmTreeDinhMucAmenities
    ''' <summary>
    ''' Shared across all instances; the constructor is the only code in this class that changes it,
    ''' adding one per form created.
    ''' </summary>
    Public Shared mCount As Integer
    ''' <summary>
    ''' One sorter is kept for the form's lifetime, so the sort order survives from one column click
    ''' to the next.
    ''' </summary>
    Private lvwColumnSorter As New FentaNor.ListViewColumnSorter
    Public DBW As SqlClient.SqlConnection
    Public UserLogin As BNH_SECURYTY05.BSNguoiDung
    ''' <summary>
    ''' Backing field for ColPhong. mnuCopyAll_Click walks it to find target rooms, so when it is
    ''' Nothing the copy fails inside that handler's Try and shows an error.
    ''' </summary>
    Dim mvarColPhong As BLFOPhong05.BFOColPhong

    Property ColPhong() As BLFOPhong05.BFOColPhong
        Get
            ColPhong = mvarColPhong
        End Get
        Set(ByVal value As BLFOPhong05.BFOColPhong)
            mvarColPhong = value
        End Set
    End Property


    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        mCount += 1
    End Sub

    ''' <summary>
    ''' Column widths are fixed from the list's width at call time, in tenths rounded by CInt: a
    ''' width of 500 gives 100, 200 and 50 pixels, filling 7/10 of the list. A width of 525 gives
    ''' 52.5, which banker's rounding makes 52. The function returns True only when every step
    ''' succeeds; on an exception it shows the message and returns the default False.
    ''' </summary>
    Function CreateHeaderListview() As Boolean
        Dim mWidth As Integer
        mWidth = Me.lvListview.Width
        Me.lvListview.View = View.Details
        Me.lvListview.Columns.Clear()

        Try
            Me.lvListview.Columns.Add("Mã", 2 * CInt(mWidth / 10), HorizontalAlignment.Left)
            Me.lvListview.Columns.Add("Tên", 4 * CInt(mWidth / 10), HorizontalAlignment.Left)
            Me.lvListview.Columns.Add("Số lượng", 1 * CInt(mWidth / 10), HorizontalAlignment.Left)

            Me.lvListview.ContextMenu = Me.mnuContextTreeList
            CreateHeaderListview = True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, "Create Header Listview", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub lvListview_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvListview.ColumnClick
        Try
            Me.Cursor = Cursors.WaitCursor

            ' The order flips on every click, even when the clicked column differs from the last
            ' one, so a first click on a new column can sort it descending.
            lvwColumnSorter.SortColumn = e.Column

            ' Toggle the sort order.
            If lvwColumnSorter.Order = SortOrder.Ascending Then
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
            Me.lvListview.ListViewItemSorter = lvwColumnSorter
            ' Perform the sort.

            Me.lvListview.Sort()

            ' The cursor is reset on both the normal and the exception path so it never stays as
            ' the wait cursor.
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
        End Try

    End Sub


    Private Sub mnuAddObject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddObject.Click
        Dim mPhong As BLFOPhong05.BFOPhong
        Dim mCol As DMUC_CHDoTieuHaoPhong_Col
        Dim mBoPhan As String
        Dim IsPrivate As Boolean
        Dim mObj As DMUC_CHDoTieuHaoPhong_Cls
        Try

            ' Nothing happens unless the selected node holds a room. With no node selected,
            ' SelectedNode is Nothing and the resulting exception is shown by the Catch.
            If TypeOf tvTree.SelectedNode.Tag Is BFOPhong Then
                mPhong = CType(tvTree.SelectedNode.Tag, BFOPhong)

                mCol = New DMUC_CHDoTieuHaoPhong_Col
                mCol.DBWork = DBW

                mBoPhan = ""
                IsPrivate = True

                ' An empty mBoPhan and IsPrivate = True are passed here, the same values
                ' lvListview_DoubleClick uses when adding.
                DMUC_CHDoTieuHaoPhong_Ctrl.InputData(DBW, mConts.mColAllNguyenLieu, mPhong, mCol, UserLogin, mBoPhan, IsPrivate)

                If Not mCol Is Nothing And mCol.Count > 0 Then
                    ' The list is not cleared and False is passed here, whereas tvTree_AfterSelect
                    ' clears the list and passes True.
                    DMUC_CHDoTieuHaoPhong_Ctrl.ShowToListView(mCol, Me.lvListview, False)
                End If
            End If

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, "Định mức trong phòng", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub tvTree_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvTree.AfterSelect
        Dim mPhong As BFOPhong
        Dim mCol As DMUC_CHDoTieuHaoPhong_Col
        Dim mTreeNode As TreeNode

        Try
            mTreeNode = Me.tvTree.SelectedNode
            If mTreeNode Is Nothing Then
                Exit Sub
            End If
            ' Nodes tagged with a String are skipped and leave the list as it was; any other tag
            ' is cast to BFOPhong.
            If TypeOf mTreeNode.Tag Is String Then
                Exit Sub
            End If
            mCol = New DMUC_CHDoTieuHaoPhong_Col
            mPhong = CType(mTreeNode.Tag, BFOPhong)
            mCol.DBWork = DBW
            mCol.LoadByRoom(mPhong.ID)
            ' Clearing before showing drops the previous room's rows, so the list holds only the
            ' newly selected room's lines.
            Me.lvListview.Items.Clear()
            DMUC_CHDoTieuHaoPhong_Ctrl.ShowToListView(mCol, Me.lvListview, True)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only the first selected row decides the action. A row whose Tag is a String starts an add
    ''' for the current room, the same as mnuAddObject_Click. A row holding a line object opens that
    ''' line in the edit dialog.
    ''' </summary>
    Sub lvListview_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvListview.DoubleClick
        Dim mPhong As BLFOPhong05.BFOPhong
        Dim mCol As DMUC_CHDoTieuHaoPhong_Col
        Dim mCls As DMUC_CHDoTieuHaoPhong_Cls
        Dim mBoPhan As String
        Dim IsPrivate As Boolean
        Dim mObj As DMUC_CHDoTieuHaoPhong_Cls
        Try
            If lvListview.SelectedItems.Count = 0 Then
                Exit Sub
            End If
            If TypeOf lvListview.SelectedItems(0).Tag Is String Then
                If TypeOf tvTree.SelectedNode.Tag Is BFOPhong Then
                    If lvListview.SelectedItems(0) Is Nothing Then
                        Exit Sub
                    End If

                    mPhong = CType(tvTree.SelectedNode.Tag, BLFOPhong05.BFOPhong)

                    mBoPhan = ""
                    IsPrivate = True

                    mCol = New DMUC_CHDoTieuHaoPhong_Col
                    mCol.DBWork = DBW

                    DMUC_CHDoTieuHaoPhong_Ctrl.InputData(DBW, mConts.mColAllNguyenLieu, mPhong, mCol, UserLogin, mBoPhan, IsPrivate)
                    If Not mCol Is Nothing And mCol.Count > 0 Then
                        DMUC_CHDoTieuHaoPhong_Ctrl.ShowToListView(mCol, Me.lvListview, False)
                    End If
                End If
            ElseIf TypeOf lvListview.SelectedItems(0).Tag Is DMUC_CHDoTieuHaoPhong_Cls Then
                mCls = lvListview.SelectedItems(0).Tag
                mBoPhan = ""
                ' The line is saved and its row redrawn only when the dialog returns True. The row
                ' is redrawn at its own index, so its place in the list does not change.
                If DMUC_CHDoTieuHaoPhong_Ctrl.Show(DBW, mCls, mBoPhan, UserLogin) Then
                    mCls.Save()
                    DMUC_CHDoTieuHaoPhong_Ctrl.ShowToListView(mCls, lvListview, lvListview.SelectedItems(0).Index)
                End If
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuEditObject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditObject.Click
        ' The double-click handler ignores sender and e, so passing Nothing reuses its add and
        ' edit logic unchanged.
        lvListview_DoubleClick(Nothing, Nothing)
    End Sub

    Sub mnuDeleteObject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDeleteObject.Click
        Dim mCol As DMUC_CHDoTieuHaoPhong_Col
        Dim i As Integer
        Try
            If lvListview.SelectedItems.Count = 0 Then
                Exit Sub
            End If
            ' The check looks only at the first selected row. If that row has a String tag,
            ' nothing is deleted.
            If TypeOf lvListview.SelectedItems(0).Tag Is String Then
                Exit Sub
            End If
            mCol = New DMUC_CHDoTieuHaoPhong_Col

            ' i steps through SelectedItems in the same order as the For Each, so mCol receives
            ' the lines in selection order.
            For Each mItem As ListViewItem In lvListview.SelectedItems
                mCol.Add(lvListview.SelectedItems(i).Tag)
                i += 1
            Next
            DeleteDinhMucSanPham(mCol, Nothing, Me.lvListview)
            mCol = Nothing
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, "Định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Asks once for confirmation, with Cancel as the default button; cancelling returns the
    ''' default False. Each line is then deleted, removed from mColEffect and lvShow when these are
    ''' given, and logged. The function returns True after the loop and False when an exception is
    ''' caught.
    ''' </summary>
    Function DeleteDinhMucSanPham(ByRef mColDel As DMUC_CHDoTieuHaoPhong_Col, Optional ByRef mColEffect As BLColDinhMucSanPhamMELREMEX = Nothing, Optional ByRef lvShow As ListView = Nothing) As Boolean
        Dim mMsg As String
        Dim mObjID As BSHotelSercurity.BSHotelEnumConst.SystemTableID
        Dim mBSTheoDoiHanhDong As BSHotelSercurity.BSTheoDoiHanhDong
        Try
            mMsg = "Xoá định mức tiêu hao này?" + vbCr + vbCr + "Nếu xoá sẽ không có cách nào khôi phục lại được!"
            ' This table ID is stamped on every log record the loop writes.
            mObjID = BSHotelSercurity.BSHotelEnumConst.SystemTableID.BFODeNghiNhapXuat
            If MessageBox.Show(mMsg, "Xoá đối tượng", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then
                Exit Function
            End If
            For Each mCls As DMUC_CHDoTieuHaoPhong_Cls In mColDel
                If Not mCls.Delete Then
                    ' A line that Delete refuses stays in the list and gets no log entry, and the
                    ' loop moves on to the next line.
                    If Not lvShow Is Nothing Then lvShow.SelectedItems(0).Selected = False
                    Continue For
                End If
                If Not mColEffect Is Nothing Then
                    mColEffect.Remove(mCls)
                End If
                ' A log entry is written for every line that Delete removed.
                mBSTheoDoiHanhDong = New BSHotelSercurity.BSTheoDoiHanhDong
                mBSTheoDoiHanhDong.DBWork = DBW
                mBSTheoDoiHanhDong.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer
                mBSTheoDoiHanhDong.ActionID = BSHotelSercurity.BSHotelEnumConst.SystemUserActionID.DeleteSub
                mBSTheoDoiHanhDong.Parent = UserLogin
                mBSTheoDoiHanhDong.NgayThang = Now
                mBSTheoDoiHanhDong.TableID = mObjID
                mBSTheoDoiHanhDong.ObjectID = mCls.ID
                mBSTheoDoiHanhDong.Save()
                If Not lvShow Is Nothing Then
                    ' Each pass removes the first row that is still selected. Removing or
                    ' deselecting it makes the next selected row index 0. This keeps the rows in
                    ' step with mColDel only while mColDel is filled in selection order, as
                    ' mnuDeleteObject_Click does.
                    lvShow.Items.RemoveAt(lvShow.SelectedItems.Item(0).Index)
                End If

                mCls = Nothing
            Next
            ' The caller's collection is emptied after the loop, including lines whose Delete
            ' failed, because the parameter is ByRef.
            mColDel.RemoveAll()
            Return True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, "Định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub lvListview_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvListview.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Copies the selected room's lines to every other top-level room (Parent = 0) with the same
    ''' Loai.ID. For example, a source room of type X with 3 lines, two other top-level rooms of
    ''' type X and one of type Y leads to 3 saves in each type-X room and none in the type-Y room.
    ''' Lines already in a target room that the source lacks are left untouched.
    ''' </summary>
    Private Sub mnuCopyAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopyAll.Click
        Dim mPhongHienTai As BLFOPhong05.BFOPhong
        Dim mCol As DMUC_CHDoTieuHaoPhong_Col
        Try
            If TypeOf tvTree.SelectedNode.Tag Is BFOPhong Then
                mPhongHienTai = CType(tvTree.SelectedNode.Tag, BFOPhong)
                mCol = New DMUC_CHDoTieuHaoPhong_Col
                mCol.DBWork = DBW
                mCol.LoadByRoom(mPhongHienTai.ID)
                ' A source room with no lines stops the copy before any target room is touched.
                If mCol.Count <= 0 Then
                    MessageBox.Show("Không tìm thấy các đồ tiêu hao trong phòng!", "Truyền số liệu", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                For Each mPhong As BFOPhong In mvarColPhong
                    If mPhong.Parent = 0 And mPhong.ID <> mPhongHienTai.ID And mPhong.Loai.ID = mPhongHienTai.Loai.ID Then
                        Dim mColDich As New DMUC_CHDoTieuHaoPhong_Col
                        mColDich.DBWork = DBW
                        ' Each target room's existing lines are loaded once and then searched for
                        ' every source line, to match them by material code.
                        mColDich.LoadByRoom(mPhong.ID)
                        For Each mCls As DMUC_CHDoTieuHaoPhong_Cls In mCol
                            With New DMUC_CHDoTieuHaoPhong_Cls
                                .DBWork = DBW
                                ' A room that already has a line for the material gets that line
                                ' overwritten, so copying again adds no second line.
                                .ID = mColDich.Where(Function(x) x.Ma_VT_MELREMEX = mCls.Ma_VT_MELREMEX).Select(Function(x) x.ID).FirstOrDefault()
                                .Parent = mPhong.ID
                                .Room = mPhong.ID
                                .RoomNo = mPhong.So
                                .Ma_VT_MELREMEX = mCls.Ma_VT_MELREMEX
                                .Ten_VT_MELREMEX = mCls.Ten_VT_MELREMEX
                                .SoLuong = mCls.SoLuong
                                ' The user IDs and the TGTN values are taken from the source line,
                                ' not from UserLogin, so copied lines keep the source's recorded
                                ' users and times.
                                .NguoiDung.ID = mCls.NguoiDung.ID
                                .TGTN = mCls.TGTN
                                .NguoiDung2.ID = mCls.NguoiDung2.ID
                                .TGTN2 = mCls.TGTN2

                                .Save()
                            End With
                        Next
                    End If
                Next
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, "Sao chép định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
