' Hosts a docked ListView whose columns and rows depend on the TypeClass kind. Setting TypeClass
' builds the headers from the list's current width. ShowCollectionToListview can then add a bold
' placeholder row with a String Tag and fills rows from mColActions or mColRights, which callers
' must assign first. The double-click, menu and delete handlers tell the placeholder from data
' rows by whether the selected item's Tag is a String. Column clicks sort through one sorter whose
' order flips on each click.
Imports FentaNor
Imports BNH_SECURYTY05.BSSubFunction
''' <summary>
''' Package Form procedure for easy reuse
''' </summary>
Public Class frmListviewBS
    ''' <summary>
    ''' Kept as one instance for the form's life so its SortColumn and Order persist between header
    ''' clicks.
    ''' </summary>
    Private lvwColumnSorter As New ListViewColumnSorter
    ''' <summary>
    ''' Shared by all instances and raised by every constructor call, including the form built in
    ''' the copy handler; nothing shown lowers it.
    ''' </summary>
    Public Shared mCount As Integer
    ''' <summary>
    ''' Must be assigned before ShowCollectionToListview runs for the Group kind, or the For Each
    ''' there throws and the error is shown in a message box.
    ''' </summary>
    Public mColRights As BLColMaTenParent
    ''' <summary>
    ''' Must be assigned before ShowCollectionToListview runs for FunctionLogBS, for the same
    ''' reason.
    ''' </summary>
    Public mColActions As BSColTheoDoiHanhDong

    Public Property TypeClass() As TypePhanLoaiObejctBS
        Get
            Return mvarTypeClass
        End Get
        Set(ByVal Value As TypePhanLoaiObejctBS)
            mvarTypeClass = Value
            ' Headers are built on every set, and columns are appended without clearing, so
            ' setting the kind twice leaves both sets of columns in the list.
            CreateHeaderListview()
        End Set
    End Property
    Private mvarTypeClass As TypePhanLoaiObejctBS

    Public Sub New()
        mCount += 1
        InitializeComponent()
    End Sub

    Private Sub frmListview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Controls.Add(Me.lvListview)
        ' Column widths are not recomputed when docking resizes the list, so they keep the width
        ' read when TypeClass was set.
        Me.lvListview.Dock = DockStyle.Fill
    End Sub

    Friend Function CreateHeaderListview() As Boolean
        ' Each width is a fraction of this value rounded by CInt; e.g. for FunctionLogBS at 800
        ' pixels the five columns get 150, 200, 300, 200 and 100, totalling 950, wider than the
        ' list itself.
        Dim iLen As Integer = Me.lvListview.Width
        lvListview.View = View.Details
        ' On an exception the message is shown and the function falls through, returning the
        ' default False.
        Try
            ' Select Case True runs only the first Case whose comparison holds; a kind with no
            ' Case adds no columns but still returns True.
            Select Case True

                Case Me.TypeClass = TypePhanLoaiObejctBS.FunctionLogBS
                    Me.lvListview.Columns.Add("User Name", CInt(1.5 * iLen / 8), HorizontalAlignment.Left)
                    Me.lvListview.Columns.Add("Actions", CInt(2 * iLen / 8), HorizontalAlignment.Left)
                    Me.lvListview.Columns.Add("Table", CInt(3 * iLen / 8), HorizontalAlignment.Left)
                    Me.lvListview.Columns.Add("Date", CInt(2 * iLen / 8), HorizontalAlignment.Left)
                    Me.lvListview.Columns.Add("ObjectID", CInt(iLen / 8), HorizontalAlignment.Left)
                Case Me.TypeClass = TypePhanLoaiObejctBS.KhaiBao
                    Me.lvListview.Columns.Add("Tên", CInt(2 * iLen / 6), HorizontalAlignment.Left)
                    ' Example at width 600: the three columns get 200, 370 and 200 pixels.
                    Me.lvListview.Columns.Add("Mô tả", CInt(4 * iLen / 6) - 30, HorizontalAlignment.Left)
                    Me.lvListview.Columns.Add("Nhóm", CInt(2 * iLen / 6), HorizontalAlignment.Left)

                Case mvarTypeClass = TypePhanLoaiObejctBS.Group
                    Me.lvListview.Columns.Add("Mã", CInt(1 * iLen / 5), HorizontalAlignment.Left)
                    Me.lvListview.Columns.Add("Tên", CInt(1 * iLen / 5), HorizontalAlignment.Left)
                    ' At width 500 the columns get 100, 100 and 290 pixels.
                    Me.lvListview.Columns.Add("Ghi chú", CInt(3 * iLen / 5) - 10, HorizontalAlignment.Left)

                Case mvarTypeClass = TypePhanLoaiObejctBS.Level
                    Me.lvListview.Columns.Add("Mã nhóm", CInt(1 * iLen / 6), HorizontalAlignment.Left)
                    Me.lvListview.Columns.Add("Tên nhóm", CInt(1 * iLen / 6), HorizontalAlignment.Left)
                    Me.lvListview.Columns.Add("Mô tả", CInt(3 * iLen / 6) - 5, HorizontalAlignment.Left)
                    Me.lvListview.Columns.Add("Cấp độ", CInt(1 * iLen / 6) - 5, HorizontalAlignment.Left)
                Case mvarTypeClass = TypePhanLoaiObejctBS.Rights
                    Me.lvListview.Columns.Add("Mã", CInt(1 * iLen / 4), HorizontalAlignment.Left)
                    Me.lvListview.Columns.Add("Tên", CInt(2 * iLen / 4) - 5, HorizontalAlignment.Left)
                Case mvarTypeClass = TypePhanLoaiObejctBS.Role
                    Me.lvListview.Columns.Add("Tên", CInt(2 * iLen / 4) - 5, HorizontalAlignment.Left)
                    Me.lvListview.Columns.Add("Mã", CInt(1 * iLen / 4), HorizontalAlignment.Left)
                    Me.lvListview.Columns.Add("Tên", CInt(2 * iLen / 4) - 5, HorizontalAlignment.Left)
                Case mvarTypeClass = TypePhanLoaiObejctBS.User
                    Me.lvListview.Columns.Add("Tên", CInt(1 * iLen / 6), HorizontalAlignment.Left)
                    Me.lvListview.Columns.Add("Nhóm", CInt(1 * iLen / 6), HorizontalAlignment.Left)
                    Me.lvListview.Columns.Add("LogIn", CInt(2 * iLen / 6), HorizontalAlignment.Left)
                    Me.lvListview.Columns.Add("LogOut", CInt(2 * iLen / 6), HorizontalAlignment.Left)
            End Select
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, sTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Overridable Function ShowCollectionToListview(Optional ByVal bAddNew As Boolean = True) As Boolean
        If bAddNew Then
            Dim newItem As New ListViewItem
            newItem.Text = "<Thêm mới>.."
            ' The other handlers recognise the placeholder only by its Tag being a String, so data
            ' rows need a non-String Tag to be edited, copied or deleted.
            newItem.Tag = "BNH_ADD_NEW"

            ' Added before the Try, so the placeholder stays even if filling the data rows then
            ' fails.
            Me.lvListview.Items.Add(newItem)
            Dim i As Integer
            ' Adds one blank subitem per column on top of the item's own text cell, so a
            ' three-column list gets three blanks.
            For i = 1 To Me.lvListview.Columns.Count
                newItem.SubItems.Add("")
            Next

            ' The new font is derived from the item's current font so only the style gains bold.
            newItem.Font = New Font(newItem.Font, newItem.Font.Style Or FontStyle.Bold)
        End If
        Try
            Select Case True
                Case Me.TypeClass = TypePhanLoaiObejctBS.FunctionLogBS
                    ' Each entry writes its own row through ShowToListView, so rows follow the
                    ' placeholder in collection order.
                    For Each objTheoDoiHanhDong As BSTheoDoiHanhDong In mColActions
                        objTheoDoiHanhDong.ShowToListView(Me.lvListview)
                    Next
                Case mvarTypeClass = TypePhanLoaiObejctBS.Group
                    For Each objRight As BLMaTenParent In mColRights
                        objRight.ShowToListView(Me.lvListview)
                    Next
                ' Rights and Role, like any kind without a Case, add no data rows but still return
                ' True.
                Case mvarTypeClass = TypePhanLoaiObejctBS.Rights, mvarTypeClass = TypePhanLoaiObejctBS.Role
            End Select
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, sTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' One handler serves double-click and the create and edit menu items, and sender tells them
    ''' apart.
    ''' </summary>
    Sub lvListview_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvListview.DoubleClick, mnuGroupCreate.Click, mnuGroupEdit.Click
        Try
            If Me.lvListview.SelectedItems.Count = 0 Then Exit Sub
            ' A String Tag means the placeholder row, so an edit request on it is refused while
            ' create and double-click go on.
            If TypeOf Me.lvListview.SelectedItems(0).Tag Is String Then
                If sender Is mnuGroupEdit Or sender Is mnuCopy Then
                    Exit Sub
                End If
                Select Case True
                    Case mvarTypeClass = TypePhanLoaiObejctBS.Group, mvarTypeClass = TypePhanLoaiObejctBS.Rights
                    Case mvarTypeClass = TypePhanLoaiObejctBS.Role
                End Select
            Else
                ' For data rows the reverse holds: create is refused, while edit and double-click
                ' go on.
                If sender Is mnuGroupCreate Or sender Is mnuCopy Then
                    Exit Sub
                End If
                Select Case True
                    Case TypeClass = TypePhanLoaiObejctBS.KhaiBao

                    Case mvarTypeClass = TypePhanLoaiObejctBS.Role


                End Select
            End If
            ' The cursor is reset on both the normal and the error path.
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message.ToString, sTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Sub mnuGroupDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGroupDelete.Click
        Try
            ' Nothing happens with an empty selection or when the placeholder row is selected.
            If Me.lvListview.SelectedItems.Count = 0 OrElse TypeOf Me.lvListview.SelectedItems(0).Tag Is String Then Exit Sub
            Select Case mvarTypeClass
                Case TypeClass = TypePhanLoaiObejctBS.KhaiBao, mvarTypeClass = TypePhanLoaiObejctBS.Group, mvarTypeClass = TypePhanLoaiObejctBS.Rights
                Case mvarTypeClass = TypePhanLoaiObejctBS.Role
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, sTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        Try
            If Me.lvListview.SelectedItems.Count = 0 OrElse TypeOf Me.lvListview.SelectedItems(0).Tag Is String Then Exit Sub
            ' Constructing the form raises the shared mCount.
            Dim frm As New frmListviewBS
            Select Case True
                Case TypeClass = TypePhanLoaiObejctBS.KhaiBao, mvarTypeClass = TypePhanLoaiObejctBS.Group, mvarTypeClass = TypePhanLoaiObejctBS.Level, mvarTypeClass = TypePhanLoaiObejctBS.Rights
                Case mvarTypeClass = TypePhanLoaiObejctBS.Role
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, sTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvListview_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvListview.ColumnClick
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The order flips on every click even when a different column is clicked, so a newly
            ' chosen column may start descending.
            lvwColumnSorter.SortColumn = e.Column
            ' Determine what the last sort order was and change it.
            If lvwColumnSorter.Order = SortOrder.Ascending Then
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
            ' Perform the sort with these new sort options.
            lvListview.ListViewItemSorter = lvwColumnSorter
            ' Sort compares all rows, so the placeholder row moves with the sort like any data
            ' row.
            lvListview.Sort()
            Me.Cursor = Cursors.Default
        Catch
            Me.Cursor = Cursors.Default
        End Try
    End Sub
 
End Class
