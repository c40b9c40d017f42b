''' <summary>
''' A picker form that lists objects from one of four business collections in lvList and hands the
''' chosen row's Tag back through mObjSelected, with DialogResult OK closing the modal form.
''' TypeShow chooses both the column layout and which mCol field the buttons use, so it and that
''' collection must be set before the form is used. Add, Edit and Delete call Show, Save and Delete
''' on the objects, and the Save form depends on DataIOMethod: Save(True) for Access, Save() for SQL
''' Server. Typing in txtMa searches the first column and copies the match's Ten into txtTen.
''' </summary>
Friend Class frmListview

    ''' <summary>
    ''' Selects which collection field the form works on and which column layout CreateColumnHeader
    ''' builds.
    ''' </summary>
    Friend Enum TypeClassShowInForm
        ClassIndex = 1
        ClassMaTenParent = 2
        ClassData1 = 3
        ClassCoQuan = 4
    End Enum

    Dim mvarTypeShow As TypeClassShowInForm
    ''' <summary>
    ''' The setter calls CreateColumnHeader at once, which reads lvList.Width at that moment, so the
    ''' form should be sized before TypeShow is assigned.
    ''' </summary>
    Property TypeShow() As TypeClassShowInForm
        Get
            Return mvarTypeShow
        End Get
        Set(ByVal Value As TypeClassShowInForm)
            mvarTypeShow = Value
            CreateColumnHeader()
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Only the collection matching TypeShow is read. It supplies TableName, DataIOMethod and the
    ''' ACCWork or DBWork connection that cmdAdd_Click copies onto each new object, and it receives
    ''' that object once it is saved.
    ''' </summary>
    Friend mColMaTenParent As FentaNor.BLColMaTenParent
    Friend mColIndex As FentaNor.BLColIndex
    Friend mColData1 As FentaNor.BLColData1
    Friend mColCoQuan As FentaNor.BLColCoQuan

    ''' <summary>
    ''' Result of the dialog: the Tag of the row picked by OK, double-click, Edit, Delete or a txtMa
    ''' match, read by the caller after the form closes.
    ''' </summary>
    Friend mObjSelected As Object
    Friend mColSelected As System.Collections.SortedList

    ''' <summary>
    ''' Creates a new object of the type matching TypeShow and lets the user fill it through its
    ''' Show dialog. It saves the object and adds it to the collection only when Show returns True.
    ''' A DataIOMethod other than the two handled adds nothing. If the matching collection is
    ''' Nothing, the exception lands in the Catch and is shown as a message.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            ' The four branches differ only in class, collection and how many empty strings are
            ' passed to Show.
            Select Case TypeShow
                Case TypeClassShowInForm.ClassMaTenParent
                    Dim mobj As New BLMaTenParent
                    mobj.TableName = mColMaTenParent.TableName
                    Select Case mColMaTenParent.DataIOMethod
                        Case ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery
                            mobj.ACCWork = mColMaTenParent.ACCWork
                            ' Save runs before Add, so a save that throws goes to the Catch and
                            ' the object never joins the collection.
                            If mobj.Show("") Then
                                mobj.Save(True)
                                mColMaTenParent.Add(mobj)
                            End If
                        Case ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer
                            mobj.DBWork = mColMaTenParent.DBWork
                            If mobj.Show("") Then
                                mobj.Save()
                                mColMaTenParent.Add(mobj)
                            End If
                    End Select
                Case TypeClassShowInForm.ClassIndex
                    Dim mobj As New BLIndex
                    mobj.TableName = mColIndex.TableName
                    Select Case mColIndex.DataIOMethod
                        Case ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery
                            mobj.ACCWork = mColIndex.ACCWork
                            If mobj.Show("", "") Then
                                mobj.Save(True)
                                mColIndex.Add(mobj)
                            End If
                        Case ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer
                            mobj.DBWork = mColIndex.DBWork
                            If mobj.Show("", "") Then
                                mobj.Save()
                                mColIndex.Add(mobj)
                            End If
                    End Select

                Case TypeClassShowInForm.ClassData1
                    Dim mobj As New BLData1
                    mobj.TableName = mColData1.TableName
                    Select Case mColData1.DataIOMethod
                        Case ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery
                            mobj.ACCWork = mColData1.ACCWork
                            If mobj.Show("", "", "") Then
                                mobj.Save(True)
                                mColData1.Add(mobj)
                            End If
                        Case ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer
                            mobj.DBWork = mColData1.DBWork
                            If mobj.Show("", "", "") Then
                                mobj.Save()
                                mColData1.Add(mobj)
                            End If
                    End Select

                Case TypeClassShowInForm.ClassCoQuan
                    Dim mobj As New BLCoQuan
                    mobj.TableName = mColCoQuan.TableName
                    Select Case mColCoQuan.DataIOMethod
                        Case ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery
                            mobj.ACCWork = mColCoQuan.ACCWork
                            If mobj.Show("") Then
                                mobj.Save(True)
                                mColCoQuan.Add(mobj)
                            End If
                        Case ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer
                            mobj.DBWork = mColCoQuan.DBWork
                            If mobj.Show("") Then
                                mobj.Save()
                                mColCoQuan.Add(mobj)
                            End If
                    End Select
            End Select
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Appends columns to lvList sized from its current width. It returns True, or False if adding
    ''' a column threw.
    ''' </summary>
    Function CreateColumnHeader() As Boolean
        Dim res As Boolean
        Dim Wth As Integer

        ' Widths are fractions of the grid width. For example, with a width of 500, ClassData1
        ' gets columns of 100, 240 and 150.
        Wth = lvList.Width
        lvList.View = View.Details
        Try
            ' Select Case True tests each condition in order. An unset TypeShow (0) matches none,
            ' leaves lvList without columns and still returns True.
            Select Case True
                Case mvarTypeShow = TypeClassShowInForm.ClassCoQuan
                    ' Rounding differs between columns. With width 505, Wth/10 is 50.5, and CInt
                    ' rounds to even, giving 50, so Mã is 100. Meanwhile CInt(353.5) gives 354, so
                    ' Tên is 344.
                    lvList.Columns.Add("Mã", 2 * CInt((Wth / 10)), HorizontalAlignment.Left)
                    lvList.Columns.Add("Tên", CInt(7 * (Wth / 10)) - 10, HorizontalAlignment.Left)
                Case mvarTypeShow = TypeClassShowInForm.ClassMaTenParent
                    lvList.Columns.Add("Mã", 2 * CInt((Wth / 10)), HorizontalAlignment.Left)
                    lvList.Columns.Add("Tên", CInt(7 * (Wth / 10)) - 10, HorizontalAlignment.Left)
                Case mvarTypeShow = TypeClassShowInForm.ClassIndex
                    ' ClassIndex shows a single name column spanning the width less 10.
                    lvList.Columns.Add("Tên", Wth - 10, HorizontalAlignment.Left)

                Case mvarTypeShow = TypeClassShowInForm.ClassData1
                    lvList.Columns.Add("Số", CInt((2 * Wth) / 10), HorizontalAlignment.Left)
                    lvList.Columns.Add("Tên", CInt((5 * Wth) / 10) - 10, HorizontalAlignment.Left)
                    lvList.Columns.Add("Ghi chú", CInt((3 * Wth) / 10), HorizontalAlignment.Left)

            End Select
            res = True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return res
    End Function

    ''' <summary>
    ''' Double-click acts as a shortcut for OK: it stores the first selected row's Tag and sets
    ''' DialogResult to close the form.
    ''' </summary>
    Private Sub lvList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvList.DoubleClick
        Try
            mObjSelected = lvList.SelectedItems(0).Tag
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' One handler serves four buttons and dispatches on the late-bound sender.name, so a button
    ''' whose name matches no branch does nothing.
    ''' </summary>
    Private Sub cmdCommnad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click, cmdCancel.Click, cmdEdit.Click, cmdDelete.Click
        Try
            Select Case sender.name
                Case "cmdOK"
                    mObjSelected = lvList.SelectedItems(0).Tag
                    Me.DialogResult = DialogResult.OK
                Case "cmdCancel"
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Case "cmdAdd"

                Case "cmdDelete"
                    mObjSelected = lvList.SelectedItems(0).Tag
                    If mObjSelected Is Nothing Then Exit Sub
                    ' Delete is called late-bound on the Tag object, and only after the user
                    ' confirms with OK.
                    If MessageBox.Show("Xoá đối tượng này khỏi cơ sở dữ liệu?" & ControlChars.Cr & ControlChars.Cr & "Nếu xoá, bạn sẽ không có cách nào khôi phục lại được!", "Xoá đối tượng", MessageBoxButtons.OKCancel, System.Windows.Forms.MessageBoxIcon.Question) = DialogResult.OK Then
                        mObjSelected.Delete()
                    End If
                Case "cmdEdit"
                    mObjSelected = lvList.SelectedItems(0).Tag
                    If mObjSelected Is Nothing Then Exit Sub
                    ' The object's own Show serves as the edit dialog, and only a True result
                    ' leads to a save. The Save form follows the object's DataIOMethod, just as in
                    ' cmdAdd_Click.
                    If mObjSelected.Show Then
                        If mObjSelected.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then mObjSelected.save()

                        If mObjSelected.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then mObjSelected.save(True)
                    End If
            End Select
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Finds the first row with any sub-item whose trimmed text contains mStrSearch, then selects
    ''' it, scrolls it into view and returns it, or returns Nothing. The scan starts at row 0, or,
    ''' when FindNext is True, just after the first selected row. A blank or whitespace-only search
    ''' returns Nothing at once.
    ''' </summary>
    Public Function SearchObject(ByRef mStrSearch As String, ByRef Lv As System.Windows.Forms.ListView, Optional ByVal FindNext As Boolean = False) As ListViewItem
        Dim SIdx As Integer
        If mStrSearch.Trim = "" Then Exit Function
        If FindNext Then
            If Not Lv.SelectedItems Is Nothing Then
                If Lv.SelectedItems.Count > 0 Then
                    ' Starting one past the selected index lets repeated FindNext calls step
                    ' through matches; for example, with row 3 selected the scan begins at row 4.
                    SIdx = Lv.SelectedItems(0).Index + 1
                Else
                    SIdx = 0
                End If
            End If
        Else
            SIdx = 0
        End If
        If SIdx >= 0 Then
            Dim mvarLvi As ListViewItem
            Dim mvarLvsi As ListViewItem.ListViewSubItem
            Dim i As Integer
            ' Selection is cleared before scanning, so a search with no match leaves no row
            ' selected.
            Lv.SelectedItems.Clear()
            For i = SIdx To Lv.Items.Count - 1
                mvarLvi = Lv.Items.Item(i)
                For Each mvarLvsi In mvarLvi.SubItems
                    ' Together the three tests make the match case-insensitive; for example, "abc"
                    ' matches "xABCx" through the ToUpper comparison.
                    If (mvarLvsi.Text.Trim.IndexOf(mStrSearch) >= 0) Or (mvarLvsi.Text.Trim.ToUpper.IndexOf(mStrSearch.ToUpper) >= 0) Or (mvarLvsi.Text.Trim.ToLower.IndexOf(mStrSearch.ToLower) >= 0) Then
                        mvarLvi.Selected = True
                        mvarLvi.EnsureVisible()
                        SearchObject = mvarLvi
                        ' The jump leaves both the sub-item loop and the row loop at the first
                        ' hit.
                        GoTo E_Proc
                    End If
                    mvarLvsi = Nothing
                Next
                mvarLvi = Nothing
            Next
        End If
E_Proc:
    End Function
    ''' <summary>
    ''' Works like SearchObject but compares only the sub-item at index SubItemSearch, where 0 is
    ''' the row's own text. An index past a row's sub-items throws.
    ''' </summary>
    Public Function SearchObjectInListview(ByRef mStrSearch As String, ByRef Lv As System.Windows.Forms.ListView, ByRef SubItemSearch As Integer, Optional ByVal FindNext As Boolean = False) As ListViewItem
        Dim SIdx As Integer
        If mStrSearch.Trim = "" Then Exit Function
        If FindNext Then
            If Not Lv.SelectedItems Is Nothing Then
                If Lv.SelectedItems.Count > 0 Then
                    SIdx = Lv.SelectedItems(0).Index + 1
                Else
                    SIdx = 0
                End If
            End If
        Else
            SIdx = 0
        End If
        If SIdx >= 0 Then
            Dim mvarLvi As ListViewItem
            Dim mvarLvsi As ListViewItem.ListViewSubItem
            Dim i As Integer
            Lv.SelectedItems.Clear()
            For i = SIdx To Lv.Items.Count - 1
                mvarLvi = Lv.Items.Item(i)
                mvarLvsi = mvarLvi.SubItems(SubItemSearch)
                If (mvarLvsi.Text.Trim.IndexOf(mStrSearch) >= 0) Or (mvarLvsi.Text.Trim.ToUpper.IndexOf(mStrSearch.ToUpper) >= 0) Or (mvarLvsi.Text.Trim.ToLower.IndexOf(mStrSearch.ToLower) >= 0) Then
                    mvarLvi.Selected = True
                    mvarLvi.EnsureVisible()
                    SearchObjectInListview = mvarLvi
                    Exit For
                End If
                mvarLvsi = Nothing
                mvarLvi = Nothing
            Next
        End If
    End Function
    ''' <summary>
    ''' Runs on every keystroke and searches column 0 from the top. That column is Mã for
    ''' ClassCoQuan and ClassMaTenParent, Tên for ClassIndex and Số for ClassData1. The first match
    ''' is selected, and its object's Ten, read late-bound, goes into txtTen. With no match,
    ''' mObjSelected and txtTen keep their previous values.
    ''' </summary>
    Private Sub txtMa_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMa.TextChanged
        Dim tmp As ListViewItem
        Try
            tmp = SearchObjectInListview(sender.Text.trim, lvList, 0, False)
            If Not tmp Is Nothing Then
                mObjSelected = tmp.Tag
                txtTen.Text = mObjSelected.Ten
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
