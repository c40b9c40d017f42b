''' <summary>
''' Shows a collection of records in a read-only Xceed grid and edits one record at a time through
''' text boxes. The caller sets Col and InputData and calls PrepareGrid before rows are added.
''' InputData picks the mode: edit mode enables OK, and pick mode enables Select, which hands back
''' the chosen object through ObjSelected. Changing the grid's current row loads that row's Tag
''' object into the current object, and ShowObject copies it into the text boxes. UpdateObject
''' validates the boxes, writes them back, saves, and then either appends a grid row or rewrites the
''' current one. Is_PreparingGrid makes the grid event handlers do nothing while rows are being
''' rebuilt.
''' </summary>
Friend Class View_TIEN_THU_DUOC_FRM_COLL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Collection behind the grid. RefreshData reloads it, UpdateObject adds newly saved objects to
    ''' it, and UpdateObject also copies DBWork, DataIOMethod, TableName and Title from it, so Col
    ''' must be set before either runs.
    ''' </summary>
    Private mvarCol As View_TIEN_THU_DUOC_COLL
    ''' <summary>
    ''' Data-row index where the next Find starts scanning. It moves past each match and goes back
    ''' to 0 whenever the search text changes, so pressing Find again steps on to later matches.
    ''' </summary>
    Dim SerarchRowStart As Integer
    ''' <summary>
    ''' True means edit mode and false means pick mode. It is read only in the Load handler, so it
    ''' must be set before the form is shown.
    ''' </summary>
    Private mvarInputData As Boolean
    Private mFormIsLoaded As Boolean
    '"-----------------------------------------------------
    Private Const mFUN_CODE As String = "View_TIEN_THU_DUOC"
    '"-----------------------------------------------------

    Private Is_PreparingGrid As Boolean

    ''' <summary>
    ''' Object being edited. ShowObject copies it into the text boxes and TakeObject writes them
    ''' back into it; a row change replaces it with that row's Tag.
    ''' </summary>
    Private mvarObjCurrent As View_TIEN_THU_DUOC_Cls
    Private mvarIsSaveInput As Boolean


#Region " Code Item Selected Change at Load ... "

    '"--------------------------------------------------------------------
    Private WithEvents CurrCell As Xceed.Grid.Cell
    ''' <summary>
    ''' Row remembered on each row change. UpdateObject rewrites this row in place when an existing
    ''' object is saved.
    ''' </summary>
    Private WithEvents CurrRow As Xceed.Grid.DataRow
    Private RowEdit As Xceed.Grid.Row
    Private WithEvents CurrCol As Xceed.Grid.Column
    Private styleSheet As Xceed.Grid.StyleSheet
    '"--------------------------------------------------------------------

#End Region

    '"----------------------------------------------------
#Region " Grid Columns ... "
    Private Const GRID_COL_SOPHONG As String = "SOPHONG"
    Private Const GRID_COL_FULLNAME As String = "FULLNAME"
    Private Const GRID_COL_MATK3 As String = "MATK3"
    Private Const GRID_COL_GHICHU As String = "GHICHU"
    Private Const GRID_COL_TONGSO As String = "TONGSO"
    Private Const GRID_COL_USERNAME As String = "USERNAME"

#End Region

    Public Sub New()
        ' The licence key is assigned before InitializeComponent, which creates the grid control.
        Xceed.Grid.Licenser.LicenseKey = "YOUR-XCEED-GRID-LICENSE-KEY"
        InitializeComponent()
    End Sub

    '-------------------------------------------------------
    ' Object Selected ....
    Private mvarObjSelected As View_TIEN_THU_DUOC_Cls
    ''' <summary>
    ''' Set on every row change and by Select, and cleared by RefreshData. In pick mode the caller
    ''' reads it after the dialog returns OK.
    ''' </summary>
    Public Property ObjSelected() As View_TIEN_THU_DUOC_Cls
        Get
            Return mvarObjSelected
        End Get
        Set(ByVal value As View_TIEN_THU_DUOC_Cls)
            mvarObjSelected = value
        End Set
    End Property
    '-------------------------------------------------------

    Private Sub RefreshData()
        ' Raised so the grid event handlers ignore the clearing and refilling. It is lowered
        ' before the first row is selected, so any events that selection raises are handled
        ' normally.
        Me.Is_PreparingGrid = True
        ' Reload data into Xceed Grid !! ---
        Me.ObjSelected = Nothing
        mvarCol.RemoveAll()
        ' The collection is emptied first so LoadAll does not stack fresh rows on top of the old
        ' ones.
        mvarCol.LoadAll(Nothing)
        Grid.DataRows.Clear()
        Grid.SelectedRows.Clear()
        ShowToXceedGrid(mvarCol)
        Me.Is_PreparingGrid = False
        ' After that focus to ..., code by hand at Current Cell ... sample by codes ... !!
        If Grid.DataRows.Count > 0 Then
            Grid.SelectedRows.Add(Grid.DataRows(0))
        Else
            ' With no rows there is nothing to edit. ShowObject then creates a blank object, which
            ' empties the text boxes.
            mObject = Nothing
            ShowObject()
        End If
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        'REMOVING ALL ITEMS IN GRID( REFRESH DATA . REMOVE ALL INIT ROW !!! ) ..
        'THEN RELOAD CONTENTS REQUIRE ..... !!
        RefreshData()
    End Sub

    Public Property IsSaveInput() As Boolean
        Get
            Return mvarIsSaveInput
        End Get
        Set(ByVal value As Boolean)
            mvarIsSaveInput = value
        End Set
    End Property

    Public Property mObject() As View_TIEN_THU_DUOC_Cls
        Get
            Return mvarObjCurrent
        End Get
        Set(ByVal value As View_TIEN_THU_DUOC_Cls)
            mvarObjCurrent = value
        End Set
    End Property

    ''' <summary>
    ''' Returns at the first problem and shows one message. A read-only object is refused. If
    ''' reading IsReadOnly throws, for example when there is no current object, the exception is
    ''' reported and False is returned. Then the fields are checked in screen order and the first
    ''' blank one gets focus; for example, with SoPhong filled and FullName blank, the user sees
    ''' "Missing Fullname!" and the cursor lands in txtFullName.
    ''' </summary>
    Private Function CheckValid() As Boolean
        Dim myErr As String
        Try
            If mvarObjCurrent.IsReadOnly Then
                MessageBox.Show("Object is Read Only!", mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        Catch Excep As Exception
            MessageBox.Show(Excep.Message.ToString, "View_TIEN_THU_DUOC_Cls", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        'Kiem tra danh cho cac truong bat buoc nhap du lieu... 
        If txtSoPhong.Text.Trim = "" Then
            myErr = "Missing  Sophong!"
            txtSoPhong.Focus()
        ElseIf txtFullName.Text.Trim = "" Then
            myErr = "Missing  Fullname!"
            txtFullName.Focus()
        ElseIf txtMaTK3.Text.Trim = "" Then
            myErr = "Missing  Matk3!"
            txtMaTK3.Focus()
        ElseIf txtGhiChu.Text.Trim = "" Then
            myErr = "Missing  Ghichu!"
            txtGhiChu.Focus()
        ElseIf txtTongSo.Text.Trim = "" Then
            myErr = "Missing  Tongso!"
            txtTongSo.Focus()
        ElseIf txtUserName.Text.Trim = "" Then
            myErr = "Missing  Username!"
            txtUserName.Focus()
        Else
            Return True
        End If
        MessageBox.Show(myErr, mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
    End Function

    Public Property Col() As View_TIEN_THU_DUOC_COLL
        '-------------------------------------------
        Get
            Col = mvarCol
        End Get
        '-------------------------------------------
        Set(ByVal value As View_TIEN_THU_DUOC_COLL)
            mvarCol = value
        End Set
        '-------------------------------------------
    End Property
    Public Property InputData() As Boolean
        Get
            Return mvarInputData
        End Get
        Set(ByVal value As Boolean)
            mvarInputData = value
        End Set
    End Property

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        'Update Object ....
        UpdateObject()
        '-----------------------------------------
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Column widths are saved under the same three keys that AddColumnToGrid uses to restore
        ' them, so the layout survives the next opening.
        mConts.GRID_SAVE_COLWIDTH("NHTransferAccount", "TransferAccount", Me.Name, Grid)
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Throws away edits by showing the current object's in-memory values again. Nothing is
    ''' reloaded from storage.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        'Load control with object current's info !!! 
        ShowObject()
    End Sub

    Private Sub View_TIEN_THU_DUOC_FRM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Prepare controls ... 
        Panel1.Controls.Add(Grid)

        If mvarInputData = True Then
            Me.cmdOk.Enabled = True
            Me.cmdSelect.Enabled = False
        Else
            Me.cmdOk.Enabled = False
            Me.cmdSelect.Enabled = True
        End If
    End Sub

    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
        mvarObjSelected = mvarObjCurrent
        Me.DialogResult = DialogResult.OK
        '------------------------------------
    End Sub

    ''' <summary>
    ''' Must run before any ShowToXceedGrid call, because rows need the columns made here. The
    ''' header row is 2.5 times the normal height with word wrap so that long titles fit.
    ''' </summary>
    Public Sub PrepareGrid()
        ' Khoi tao Grid 
        Dim ColManRow As Xceed.Grid.ColumnManagerRow
        Dim i As Integer

        ColManRow = New Xceed.Grid.ColumnManagerRow
        Me.Is_PreparingGrid = True
        Me.Grid.Visible = False
        Me.styleSheet = New Xceed.Grid.StyleSheet()
        Me.styleSheet.ColumnManagerRow.HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Left

        'Thiết lập mầu trắng cho lưới
        Me.styleSheet.Grid.BackColor = Color.White
        styleSheet.FixedFooter.BackColor = Color.FromKnownColor(KnownColor.Control)
        styleSheet.FixedFooter.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Me.Grid.ApplyStyleSheet(Me.styleSheet)
        '----------------------------------
        Me.Grid.Dock = DockStyle.Fill
        '---------------------------------------
        ColManRow.Height *= 2.5
        ColManRow.WordWrap = True
        ColManRow.CanBeCurrent = False
        Me.Grid.FixedHeaderRows.Add(ColManRow)
        '---------------------------------------
        AddColumnToGrid()
        '---------------------------------------
        For i = 0 To ColManRow.Cells.Count - 1
            ColManRow.Cells(i).HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Center
            ColManRow.Cells(i).VerticalAlignment = Xceed.Grid.VerticalAlignment.Center
        Next
        '-----------------------------
        Me.Grid.InactiveSelectionBackColor = SystemColors.Highlight
        Me.Grid.InactiveSelectionForeColor = SystemColors.HighlightText
        Me.Grid.RowSelectorPane.Visible = True
        Me.Grid.SelectionBackColor = SystemColors.Highlight
        Me.Grid.SelectionForeColor = SystemColors.HighlightText
        ' Only one row can be selected at a time, so the current row alone decides the edited
        ' object.
        Me.Grid.SelectionMode = SelectionMode.One

        '----------------
        Me.Grid.DataRowTemplate.CanBeSelected = True

        ' The grid is read-only; changes are made only through the text boxes and UpdateObject.
        Me.Grid.ReadOnly = True
        Me.Grid.Visible = True
        Me.Grid.BringToFront()
        Me.Is_PreparingGrid = False
    End Sub

    Private Function AddColumnToGrid() As Boolean

        '-----------------------
        Try
            ' ShowToXceedGrid never fills the STT column.
            Grid.Columns.Add(New Xceed.Grid.Column(mConts.GRD_COL_STT, GetType(Integer)))
            Grid.Columns.Add(New Xceed.Grid.Column(GRID_COL_SOPHONG, GetType(String)))
            Grid.Columns.Add(New Xceed.Grid.Column(GRID_COL_FULLNAME, GetType(String)))
            Grid.Columns.Add(New Xceed.Grid.Column(GRID_COL_MATK3, GetType(String)))
            Grid.Columns.Add(New Xceed.Grid.Column(GRID_COL_GHICHU, GetType(String)))
            Grid.Columns.Add(New Xceed.Grid.Column(GRID_COL_TONGSO, GetType(Double)))
            Grid.Columns.Add(New Xceed.Grid.Column(GRID_COL_USERNAME, GetType(String)))

            '---------------------------
            Grid.Columns(mConts.GRD_COL_STT).Title = "STT"
            Grid.Columns(GRID_COL_SOPHONG).Title = "Sophong"
            Grid.Columns(GRID_COL_FULLNAME).Title = "Fullname"
            Grid.Columns(GRID_COL_MATK3).Title = "Matk3"
            Grid.Columns(GRID_COL_GHICHU).Title = "Ghichu"
            Grid.Columns(GRID_COL_TONGSO).Title = "Tongso"
            Grid.Columns(GRID_COL_USERNAME).Title = "Username"
            ' Saved widths are applied only after every column exists, so each saved width has a
            ' column to land on.
            mConts.GRID_SET_COLWIDTH("NHTransferAccount", "TransferAccount", Me.Name, Grid)
            Return True
        Catch Excep As Exception
            MessageBox.Show(Excep.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' When AddNew is true, it first appends a bold "&lt;Add New...&gt;" row whose Tag is the
    ''' string "BNH_ADDNEW" rather than a record. Each object then gets its own row through the
    ''' single-object overload. If an exception occurs, a message is shown and the function falls
    ''' through to return False.
    ''' </summary>
    Public Function ShowToXceedGrid(ByRef mCol As View_TIEN_THU_DUOC_COLL, Optional ByRef AddNew As Boolean = False) As Boolean
        Dim mObj As View_TIEN_THU_DUOC_Cls
        Try
            If AddNew = True Then
                Dim mRow As Xceed.Grid.DataRow
                mRow = Grid.DataRows.AddNew
                mRow.Font = New Font(mRow.Font, mRow.Font.Style Or FontStyle.Bold)
                mRow.Cells(0).Value = "<Add New...>"
                mRow.Tag = "BNH_ADDNEW"
                mRow.EndEdit()
            End If

            'In dữ liệu lên lưới
            For Each mObj In mCol
                ShowToXceedGrid(mObj)
            Next
            Return True
        Catch Excep As Exception
            MessageBox.Show(Excep.Message.ToString, mCol.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Appends one row and stores the object in the row's Tag, which is how the row-change handler
    ''' gets the object back.
    ''' </summary>
    Private Function ShowToXceedGrid(ByRef mObj As View_TIEN_THU_DUOC_Cls) As Boolean
        Dim mRow As Xceed.Grid.DataRow
        Try
            mRow = Grid.DataRows.AddNew
            mRow.Tag = mObj
            '-------------------------------------------
            mRow.Cells("SoPhong").Value = mObj.SoPhong
            mRow.Cells("FullName").Value = mObj.FullName
            mRow.Cells("MaTK3").Value = mObj.MaTK3
            mRow.Cells("GhiChu").Value = mObj.GhiChu
            mRow.Cells("TongSo").Value = mObj.TongSo
            mRow.Cells("UserName").Value = mObj.UserName
            '-------------------------------------------
            mRow.EndEdit()
            Return True
        Catch Excep As Exception
            MessageBox.Show(Excep.Message.ToString, mObj.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Rewrites an existing row in place. UpdateObject uses it after saving an edited object, so
    ''' the grid updates without a full reload.
    ''' </summary>
    Private Shared Function ShowToXceedGrid(ByRef mObj As View_TIEN_THU_DUOC_Cls, ByRef mRow As Xceed.Grid.DataRow) As Boolean
        Try
            mRow.Tag = mObj
            mRow.Cells("SoPhong").Value = mObj.SoPhong
            mRow.Cells("FullName").Value = mObj.FullName
            mRow.Cells("MaTK3").Value = mObj.MaTK3
            mRow.Cells("GhiChu").Value = mObj.GhiChu
            mRow.Cells("TongSo").Value = mObj.TongSo
            mRow.Cells("UserName").Value = mObj.UserName
            mRow.EndEdit()
            Return True
        Catch Excep As Exception
            MessageBox.Show(Excep.Message.ToString, mObj.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub Grid_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.CurrentCellChanged
        If Me.Is_PreparingGrid Then Exit Sub
        Me.CurrCell = Grid.CurrentCell
    End Sub

    Private Sub Grid_CurrentColumnChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.CurrentColumnChanged
        If Me.Is_PreparingGrid Then Exit Sub
        Me.CurrCol = Grid.CurrentColumn
    End Sub

    'When Click change from Row to anothers ... load to Current Object !!!!
    Private Sub Grid_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.CurrentRowChanged
        If Me.Is_PreparingGrid Then Exit Sub
        Try
            Me.CurrRow = Grid.CurrentRow
            'Setting value CurrentObject !!! 
            mvarObjSelected = CurrRow.Tag
            mvarObjCurrent = mvarObjSelected
            ShowObject()
        Catch Excep As Exception
            MessageBox.Show(Excep.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Friend Function SetStatusControls() As Boolean
        Try
            Return True
        Catch Excep As Exception
            MessageBox.Show(Excep.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#Region " CODE OBJECT SHOW AND TAKE ... "
    ' Code phan insert , gan gia tri tu Control to Object and reverse ...



    Friend Function ShowObject() As Boolean
        ' A missing object is replaced by a new blank one, so the boxes show empty values and
        ' TakeObject later has a target.
        If mvarObjCurrent Is Nothing Then mvarObjCurrent = New View_TIEN_THU_DUOC_Cls
        Try
            With mvarObjCurrent
                txtSoPhong.Text = .SoPhong
                txtFullName.Text = .FullName
                txtMaTK3.Text = .MaTK3
                txtGhiChu.Text = .GhiChu
                ' A non-zero total is shown with grouping and two decimals, so 1234.5 becomes
                ' "1,234.50" under a culture with comma grouping, and zero shows as 0.
                txtTongSo.Text = IIf(.TongSo <> 0, .TongSo.ToString("###,###,###,###.00"), 0)
                txtUserName.Text = .UserName
            End With
            Return True
        Catch Excep As Exception
            MessageBox.Show(Excep.Message.ToString, "View_TIEN_THU_DUOC_Cls", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Friend Function TakeObject() As Boolean
        Try
            ' Trường nào bắt buộc nhập dữ liệu thì kiểm tra khi Taking giá trị
            mvarObjCurrent.SoPhong = txtSoPhong.Text.Trim
            mvarObjCurrent.FullName = txtFullName.Text.Trim
            mvarObjCurrent.MaTK3 = txtMaTK3.Text.Trim
            mvarObjCurrent.GhiChu = txtGhiChu.Text.Trim
            ' A blank total becomes 0. Non-numeric text makes CDbl throw; the message is shown and
            ' False is returned, which stops UpdateObject before saving.
            mvarObjCurrent.TongSo = If(txtTongSo.Text.Trim <> "", CDbl(txtTongSo.Text.Trim), 0)
            mvarObjCurrent.UserName = txtUserName.Text.Trim

            Return True
        Catch Excep As Exception
            MessageBox.Show(Excep.Message.ToString, mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '"-----------------------------------------------------------------
    Public Function PrepareControls() As Boolean

        Try
            Return True
        Catch Excep As Exception
            MessageBox.Show(Excep.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Blanks the editable boxes and sets the total to "0". The current object is left unchanged.
    ''' </summary>
    Protected Friend Function ResetControls() As Boolean
        Try
            txtFullName.Text = ""
            txtMaTK3.Text = ""
            txtGhiChu.Text = ""
            txtTongSo.Text = "0"
            txtUserName.Text = ""
            Return True
        Catch Excep As Exception
            MessageBox.Show(Excep.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#End Region


    ''' <summary>
    ''' Does a case-insensitive substring match on the painted text of every cell, starting at
    ''' SerarchRowStart. With matches in rows 2 and 5, the first Find selects row 2 and sets the
    ''' start to 3, the second selects row 5 and sets it to 6, and a third does nothing. Editing the
    ''' search text restarts the search from the top.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Dim myStr As String = txtFind.Text.Trim.ToUpper
        Dim i As Integer
        Dim mRow As Xceed.Grid.DataRow
        Dim mCell As Xceed.Grid.Cell
        If myStr.Length = 0 Then
            Exit Sub
        End If
        For i = SerarchRowStart To Grid.DataRows.Count - 1
            mRow = Grid.DataRows(i)
            For Each mCell In mRow.Cells
                If mCell.GetTextToPaint.ToUpper.IndexOf(myStr) >= 0 Then
                    mConts.SelectDataRow(Grid, mRow)
                    SerarchRowStart = i + 1
                    Exit Sub
                End If
            Next
        Next
    End Sub

    Private Sub txtFind_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFind.KeyPress
        ' Character code 13 is Enter, so Enter in the search box runs Find.
        If Asc(e.KeyChar) = 13 Then
            cmdFind_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub txtFind_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFind.TextChanged
        cmdFind.Enabled = (txtFind.Text.Trim.Length > 0)
        SerarchRowStart = 0
    End Sub

    Private Sub mnuFileUpdateObject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileUpdateObject.Click
        UpdateObject()
    End Sub
    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        cmdClose_Click(Nothing, Nothing)
    End Sub

    Private Sub mnuFileRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileRefresh.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' The new object holds default values and is not in the collection. UpdateObject's key lookup
    ''' therefore finds nothing for it and saves it as a new record.
    ''' </summary>
    Private Function InsertObject() As Boolean
        mvarObjCurrent = New View_TIEN_THU_DUOC_Cls
        mvarObjCurrent.SET_DEF_VAL()
        ShowObject()
    End Function

    ''' <summary>
    ''' The order is: validate, copy the boxes into the object, save, and then update the collection
    ''' and grid. Each of the first two steps stops the whole update if it fails.
    ''' </summary>
    Private Function UpdateObject() As Boolean
        '-----------------------------------------
        Dim IsAddNew As Boolean
        Dim tmpResult As Boolean

        '-----------------------------------------
        If CheckValid() = False Then Exit Function
        If TakeObject() = False Then Exit Function

        '"-----------------------------------------
        IsAddNew = mvarCol.Item(mvarObjCurrent.Key) Is Nothing
        ' Copies the collection's data settings so the object saves through the same connection
        ' and table as the collection.
        mvarObjCurrent.DBWork = mvarCol.DBWork
        mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
        mvarObjCurrent.TableName = mvarCol.TableName
        mvarObjCurrent.Title = mvarCol.Title
        '"-----------------------------------------
        tmpResult = mvarObjCurrent.Save()
        '"-----------------------------------------
        If tmpResult = True And IsAddNew = True Then
            ' A new object joins the collection only after a successful save, which keeps the
            ' collection and the grid in step with storage.
            mvarCol.Add(mvarObjCurrent)
            '"-----------------------------------------
        End If
        If tmpResult = True Then
            If IsAddNew = True Then
                ShowToXceedGrid(mvarObjCurrent)
            Else
                ' An existing object rewrites the row recorded at the last row change.
                ShowToXceedGrid(mvarObjCurrent, CurrRow)
            End If
            '"-----------------------------------------
            mvarObjCurrent = New View_TIEN_THU_DUOC_Cls
            mvarObjCurrent.SET_DEF_VAL()
            mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.Title = mvarCol.Title
            mvarObjCurrent.TableName = mvarCol.TableName
            ShowObject()
        Else
            ' After a failed save, an existing object has Load called on it. A failed new object
            ' is left as it is and is not added to the collection.
            If IsAddNew = False Then
                mvarObjCurrent.Load()
            End If
            '"-----------------------------------------
        End If
        '"-----------------------------------------
        Return tmpResult
    End Function

    Private Function DeleteObject() As Boolean

    End Function

    Private Sub mnuFileInsertObject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileInsertObject.Click
        InsertObject()
    End Sub

    Private Sub mnuFileDeleteObject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileDeleteObject.Click
        DeleteObject()
    End Sub

End Class
