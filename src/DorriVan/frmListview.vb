''' <summary>
''' Lets the user pick one item from a two-column list view, and add, edit or delete items from the
''' same dialog. The chosen row's Tag object is stored in mObjSelected1 when mColShow1 is set,
''' otherwise in mObjSelected, before DialogResult is set to OK. Typing in txtMa searches the code
''' column, selects the first match and fills txtTen from it. CreateColumnHeader should run before
''' rows are added, since the search methods assume the code is in column 0.
''' </summary>
Friend Class frmListview
    Inherits System.Windows.Forms.Form
    'Giá trị trả về khi nhấn nút chấp nhận.
    Friend mColShow As BLColVatTu
    Friend mColShow1 As BLColVatTu1
    Friend mObjSelected As BLVatTu
    Friend mObjSelected1 As BLVatTu1
    Friend mColSelected As SortedList
#Region "Các sự kiện"
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try

            ' The new item takes its table name, IO method and both data connections from
            ' mColShow, so it is saved to the same store as the collection. It is added to the
            ' collection only after the user confirms Show and Save succeeds.
            Dim mObjectNew As New BLVatTu
            mObjectNew.TableName = mColShow.TableName
            mObjectNew.DataIOMethod = mColShow.DataIOMethod
            mObjectNew.DBWork = mColShow.DBWork
            mObjectNew.ACCWork = mColShow.ACCWork   'Phục vụ cho truy xuất Microsoft Access.
            If (mObjectNew.Show("")) Then
                mObjectNew.Save()
                mColShow.Add(mObjectNew)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Function CreateColumnHeader() As Boolean
        'Kích thước của Listview
        Try
            ' Splits the current width 25/75, less 10 on the name column. For example, a width of
            ' 400 gives 2.5 * 40 = 100 and 7.5 * 40 - 10 = 290. Each call adds two more columns,
            ' and on an exception the function returns False.
            Dim mWidth As Integer = Me.lvListview.Width
            Me.lvListview.View = View.Details
            Me.lvListview.GridLines = True
            Me.lvListview.FullRowSelect = True
            Me.lvListview.Columns.Add("Mã", CType(((2.5 * (mWidth / 10))), Int32), HorizontalAlignment.Left)
            Me.lvListview.Columns.Add("Tên", CType(((7.5 * (mWidth / 10))), Int32) - 10, HorizontalAlignment.Left)
            Return True
           
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Walks every sub-item of each row from mStart and returns the first row whose trimmed text
    ''' contains the search string, matching as typed, upper-cased or lower-cased. For example, "ab"
    ''' matches "xAB". The row is selected and scrolled into view. An empty or blank string, or no
    ''' match, returns Nothing.
    ''' </summary>
    Public Function SearchObject(ByRef mStrSearch As String, ByRef Lv As ListView, Optional ByVal FindNext As Boolean = False) As ListViewItem
        If mStrSearch.Trim() <> "" Then
            Dim LvItem As ListViewItem
            Dim LvSubItem As ListViewItem.ListViewSubItem
            Dim i As Integer
            Dim mStart As Integer
            'Nếu user tìm tiếp theo thì mStart = Index hiện tại cộng thêm 1
            If FindNext Then
                ' mStart is read before the selection is cleared below, so Find Next resumes one
                ' row after the last hit. If that hit was the last row, the loop is empty and the
                ' search does not wrap.
                If Not (Lv.SelectedItems Is Nothing) AndAlso Lv.SelectedItems.Count > 0 Then
                    'lưu dữ liệu đã chọn gần nhất
                    mStart = Lv.SelectedItems.Item(0).Index + 1
                Else
                    mStart = 0
                End If
            Else
                mStart = 0
            End If
            If mStart >= 0 Then
                Lv.SelectedItems.Clear()
                For i = mStart To Lv.Items.Count - 1
                    LvItem = Lv.Items.Item(i)
                    For Each LvSubItem In LvItem.SubItems
                        If LvSubItem.Text.Trim().IndexOf(mStrSearch) >= 0 Or LvSubItem.Text.Trim().ToUpper().IndexOf(mStrSearch.ToUpper) >= 0 Or LvSubItem.Text.Trim().ToLower.IndexOf(mStrSearch.ToLower) >= 0 Then
                            LvItem.Selected = True
                            LvItem.EnsureVisible()
                            Return LvItem
                        End If
                        LvSubItem = Nothing
                    Next
                    LvItem = Nothing
                Next
            End If
        End If
    End Function
    ''' <summary>
    ''' Works like SearchObject but tests only the sub-item at SubItemSearch, where 0 is the row's
    ''' own text. An index beyond a row's sub-items throws.
    ''' </summary>
    Public Function SearchObjectInListview(ByRef mStrSearch As String, ByRef Lv As ListView, ByRef SubItemSearch As Integer, Optional ByVal FindNext As Boolean = False) As ListViewItem
        If mStrSearch.Trim() <> "" Then

            Dim LvItem As ListViewItem
            Dim LvSubItem As ListViewItem.ListViewSubItem
            Dim i As Integer
            Dim mStart As Integer
            'Nếu user tìm tiếp theo thì mStart = Index hiện tại cộng thêm 1
            If FindNext Then
                If Not (Lv.SelectedItems Is Nothing) AndAlso Lv.SelectedItems.Count > 0 Then
                    'lưu dữ liệu đã chọn gần nhất
                    mStart = Lv.SelectedItems.Item(0).Index + 1
                Else
                    mStart = 0
                End If
            Else
                mStart = 0
            End If
            If mStart >= 0 Then
                Lv.SelectedItems.Clear()
                For i = mStart To Lv.Items.Count - 1
                    LvItem = Lv.Items.Item(i)
                    LvSubItem = LvItem.SubItems(SubItemSearch)
                    If LvSubItem.Text.Trim().IndexOf(mStrSearch) >= 0 Or LvSubItem.Text.Trim().ToUpper().IndexOf(mStrSearch.ToUpper) >= 0 Or LvSubItem.Text.Trim().ToLower.IndexOf(mStrSearch.ToLower) >= 0 Then
                        LvItem.Selected = True
                        LvItem.EnsureVisible()
                        Return LvItem
                    End If
                    LvSubItem = Nothing
                    LvItem = Nothing
                Next
            End If
        End If

    End Function
    Private Sub cmdCommnad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click, cmdCancel.Click, cmdEdit.Click, cmdDelete.Click
        Dim mResult As MsgBoxResult
        Try
            ' Dispatches on the late-bound control name, so the case strings must match the button
            ' names.
            Select Case (CType(sender, Object).name)
                Case "cmdOK"
                    ' SelectedItems.Item(0) throws when nothing is selected. The Catch below
                    ' reports this, and the dialog stays open.
                    If mColShow1 IsNot Nothing Then mObjSelected1 = Me.lvListview.SelectedItems.Item(0).Tag Else mObjSelected = CType(Me.lvListview.SelectedItems.Item(0).Tag, BLVatTu)
                    Me.DialogResult = DialogResult.OK

                Case "cmdCancel"
                    Me.DialogResult = DialogResult.Cancel

                Case "cmdAdd"

                Case "cmdDelete"
                    mObjSelected = CType(Me.lvListview.SelectedItems.Item(0).Tag, BLVatTu)
                    If mObjSelected Is Nothing Then Exit Sub
                    ' The OKCancel reply is compared with MsgBoxResult.Ok, which has the same
                    ' value as DialogResult.OK.
                    mResult = MessageBox.Show("Xoá đối tượng này khỏi cơ sở dữ liệu?" + Chr(13) + Chr(13) + "Nếu xoá, bạn sẽ không có cách nào khôi phục lại được!", "Xoá đối tượng", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
                    If (mResult = MsgBoxResult.Ok) Then
                        ' The deleted object's row is not removed from the list view here.
                        mObjSelected.Delete()
                    End If
                Case "cmdEdit"
                    mObjSelected = CType(Me.lvListview.SelectedItems.Item(0).Tag, BLVatTu)
                    If mObjSelected Is Nothing Then Exit Sub
                    If (mObjSelected.Show("")) Then
                        ' SQL Server items use Save(), and Access-query items use Save(True). Any
                        ' other IO method leaves the edit unsaved.
                        If mObjSelected.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                            mObjSelected.Save()
                        End If
                        If mObjSelected.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                            mObjSelected.Save(True)

                        End If
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lvListview_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvListview.DoubleClick
        Try
            ' Double-clicking a row accepts it the same way as cmdOK.
            If mColShow1 IsNot Nothing Then mObjSelected1 = Me.lvListview.SelectedItems.Item(0).Tag Else mObjSelected = CType(Me.lvListview.SelectedItems.Item(0).Tag, BLVatTu)
            Me.DialogResult = DialogResult.OK

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    Private Sub txtMa_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMa.TextChanged
        Try
            Dim Lv As ListViewItem
            ' The search always starts from the top of column 0. If nothing matches, the list
            ' selection is cleared, but the previous selected object and txtTen keep their values.
            Lv = SearchObjectInListview(sender.Text.trim, Me.lvListview, 0, False)
            If Not (Lv Is Nothing) Then
                If mColShow1 IsNot Nothing Then mObjSelected1 = Lv.Tag Else mObjSelected = CType(Lv.Tag, BLVatTu)
                ' Ten is read through late binding on the Tag object.
                txtTen.Text = Lv.Tag.Ten
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtMa_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMa.KeyPress

        ' Typed codes are upper-cased. Matching is case-insensitive anyway, so this only affects
        ' what is shown in the box.
        e.KeyChar = Char.ToUpper(e.KeyChar)
    End Sub
#End Region


End Class
