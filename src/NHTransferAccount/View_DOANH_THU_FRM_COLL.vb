''' <summary>
''' A list form for View_DOANH_THU records: it loads a View_DOANH_THU_COLL, shows each record as a
''' row in an Xceed grid and edits the selected record in four text boxes. Moving the grid's current
''' row sets mvarObjCurrent from the row's Tag, and ShowObject copies it into the boxes.
''' UpdateObject runs CheckValid, then TakeObject, then Save, and adds or rewrites the matching grid
''' row. PrepareGrid must run before rows are shown, because it creates the columns that the row
''' writers fill by name. Is_PreparingGrid mutes the grid's current-change handlers while rows are
''' rebuilt. In select mode, cmdSelect returns the current record through ObjSelected.
''' </summary>
Friend Class View_DOANH_THU_FRM_COLL

#Region "Comment"
    '================================================================================================================================
    ' Ten Form            :   View_DOANH_THU_FRM
    ' Muc Dich            :   Update cac Insert, Update/ Delete cua View_DOANH_THU
    '                         Search theo dieu kien Find
    ' Cac bang lien quan  :   View_DOANH_THU
    '================================================================================================================================
#End Region

#Region "Variables & Objects"
    ''' <summary>
    ''' Collection behind the grid; RefreshData reloads it, and UpdateObject copies its connection,
    ''' IO method, table name and title onto each object it saves.
    ''' </summary>
    Private mvarCol As View_DOANH_THU_COLL
    ''' <summary>
    ''' Index of the grid row where the next Find resumes; txtFind_TextChanged sets it back to 0.
    ''' </summary>
    Private SerarchRowStart As Integer
    ''' <summary>
    ''' Read once in Load: True enables cmdOk for editing, False enables cmdSelect for picking.
    ''' </summary>
    Private mvarInputData As Boolean
    Private mFormIsLoaded As Boolean
    Private Const mFUN_CODE As String = "View_DOANH_THU"
    ''' <summary>
    ''' While True, the CurrentCell, CurrentColumn and CurrentRow handlers do nothing, so rows added
    ''' during a rebuild do not overwrite the edited object.
    ''' </summary>
    Private Is_PreparingGrid As Boolean
    ''' <summary>
    ''' Object bound to the text boxes: ShowObject copies it out to them, and TakeObject copies
    ''' their text back into it.
    ''' </summary>
    Private mvarObjCurrent As View_DOANH_THU_Cls
    Private mvarIsSaveInput As Boolean
#End Region

    Public Sub New()
        ' The grid library's license key is assigned before InitializeComponent builds the grid
        ' control.
        Xceed.Grid.Licenser.LicenseKey = "XXXXX-XXXXX-XXXXX-XXXX"
        InitializeComponent()
    End Sub

#Region "Property"

    Private WithEvents CurrCell As Xceed.Grid.Cell
    Private WithEvents CurrRow As Xceed.Grid.DataRow
    Private RowEdit As Xceed.Grid.Row
    Private WithEvents CurrCol As Xceed.Grid.Column
    Private styleSheet As Xceed.Grid.StyleSheet

    Private Const GRID_COL_MATK3 As String = "MATK3"
    Private Const GRID_COL_GHICHU As String = "GHICHU"
    Private Const GRID_COL_SOPHONG As String = "SOPHONG"
    Private Const GRID_COL_TONGSO As String = "TONGSO"

#End Region

#Region "FORM VARIABLES"

    Private mFlag_Show As View_DOANH_THU_CTRL.COLL_FORM_SHOW_Type
    Private mvarObjSelected As View_DOANH_THU_Cls

    ''' <summary>
    ''' Set when the current row changes and when cmdSelect is pressed; a caller reads it after the
    ''' form closes with OK.
    ''' </summary>
    Public Property ObjSelected() As View_DOANH_THU_Cls
        Get
            Return mvarObjSelected
        End Get
        Set(ByVal Value As View_DOANH_THU_Cls)
            mvarObjSelected = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter enables cmdSelect only for COLL_FORM_SHOW_To_Select, the same rule
    ''' SetStatusControls applies.
    ''' </summary>
    Public Property Flag_Show() As View_DOANH_THU_CTRL.COLL_FORM_SHOW_Type
        Get
            Return mFlag_Show
        End Get
        Set(ByVal Value As View_DOANH_THU_CTRL.COLL_FORM_SHOW_Type)
            mFlag_Show = Value
            If mFlag_Show = View_DOANH_THU_CTRL.COLL_FORM_SHOW_Type.COLL_FORM_SHOW_To_Select Then
                cmdSelect.Enabled = True
            Else
                cmdSelect.Enabled = False
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Clears ObjSelected so an old pick is not returned, reloads the collection, then rebuilds the
    ''' rows with the row handlers muted. If rows exist, the first is selected; if none exist,
    ''' ShowObject makes a blank object so the boxes show empty values.
    ''' </summary>
    Private Sub RefreshData()
        Is_PreparingGrid = True
        Me.ObjSelected = Nothing
        mvarCol.RemoveAll()
        mvarCol.LoadAll()
        Me.Grid.DataRows.Clear()
        Me.Grid.SelectedRows.Clear()
        Me.ShowToXceedGrid(mvarCol)
        Is_PreparingGrid = False
        If Me.Grid.DataRows.Count > 0 Then
            Me.Grid.SelectedRows.Add(Me.Grid.DataRows(0))
        Else
            mObject = Nothing
            Me.ShowObject()
        End If
    End Sub
    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Me.RefreshData()
    End Sub

    Public Property IsSaveInput() As Boolean
        Get
            IsSaveInput = mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property

    Public Property mObject() As View_DOANH_THU_Cls
        Get
            mObject = mvarObjCurrent
        End Get
        Set(ByVal Value As View_DOANH_THU_Cls)
            mvarObjCurrent = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns False and shows a message if the object is read only, or if it is Nothing, since
    ''' IsReadOnly then throws into the Catch. Fields are checked in on-screen order, and only the
    ''' first empty one is reported and given focus. For example, if GhiChu and TongSo are both
    ''' blank, only "Missing Ghichu!" appears.
    ''' </summary>
    Private Function CheckValid() As Boolean
        Dim strError As String
        Try
            If mvarObjCurrent.IsReadOnly Then
                MessageBox.Show("Object is Read Only!", mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                CheckValid = False
                Exit Function
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "View_DOANH_THU_Cls", MessageBoxButtons.OK, MessageBoxIcon.Error)
            CheckValid = False
            Exit Function
        End Try
        If txtMaTK3.Text.Trim = "" Then
            strError = "Missing  Matk3!"
            txtMaTK3.Focus()
        ElseIf txtGhiChu.Text.Trim = "" Then
            strError = "Missing  Ghichu!"
            txtGhiChu.Focus()
        ElseIf txtSoPhong.Text.Trim = "" Then
            strError = "Missing  Sophong!"
            txtSoPhong.Focus()
        ElseIf txtTongSo.Text.Trim = "" Then
            strError = "Missing  Tongso!"
            txtTongSo.Focus()
        Else
            CheckValid = True
            Exit Function
        End If
        MessageBox.Show(strError, mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        CheckValid = False
    End Function

#Region "Form properties"
    Public Property Col() As View_DOANH_THU_COLL
        Get
            Col = mvarCol
        End Get
        Set(ByVal Value As View_DOANH_THU_COLL)
            mvarCol = Value
        End Set
    End Property
    Public Property InputData() As Boolean
        Get
            InputData = mvarInputData
        End Get
        Set(ByVal Value As Boolean)
            mvarInputData = Value
        End Set
    End Property

#End Region

#Region "Controls Event"
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        UpdateObject()
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Column widths are stored under this form's name before closing; the same keys are read
        ' back by GRID_SET_COLWIDTH in AddColumnToGrid.
        GRID_SAVE_COLWIDTH("NHTransferAccount", "TransferAccount", Me.Name, Me.Grid)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Cancel throws away typed changes by copying the current object back into the boxes.
        ShowObject()
    End Sub
    ''' <summary>
    ''' The grid is placed into Panel1 at run time, where PrepareGrid's Dock Fill makes it fill the
    ''' panel.
    ''' </summary>
    Private Sub View_DOANH_THU_FRM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Panel1.Controls.Add(Me.Grid)
        If mvarInputData = True Then
            cmdOk.Enabled = True
            cmdSelect.Enabled = False
        Else
            cmdOk.Enabled = False
            cmdSelect.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Returns whatever object is bound to the boxes, which is the last row made current, or a
    ''' blank one if none was.
    ''' </summary>
    Private Sub cmdSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
        mvarObjSelected = mvarObjCurrent
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
#End Region

#Region "Grid Object"
    ''' <summary>
    ''' Hides the grid while styling it and adding columns, then shows it again. The header-cell
    ''' alignment loop must come after AddColumnToGrid, because the header row has a cell for each
    ''' column only once the columns exist.
    ''' </summary>
    Public Sub PrepareGrid()
        Dim I As Integer
        Dim GridHeader As New Xceed.Grid.ColumnManagerRow
        Is_PreparingGrid = True
        Me.Grid.Visible = False
        styleSheet = New Xceed.Grid.StyleSheet
        styleSheet.ColumnManagerRow.HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Left
        styleSheet.Grid.BackColor = Color.White
        styleSheet.FixedFooter.BackColor = Color.FromKnownColor(KnownColor.Control)
        styleSheet.FixedFooter.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Me.Grid.ApplyStyleSheet(styleSheet)
        Me.Grid.Dock = DockStyle.Fill
        ' A header height of 20 becomes 50, giving wrapped titles room for two lines.
        GridHeader.Height = GridHeader.Height * 2.5
        GridHeader.WordWrap = True
        GridHeader.CanBeCurrent = False
        Me.Grid.FixedHeaderRows.Add(GridHeader)
        Call AddColumnToGrid()
        For I = 0 To GridHeader.Cells.Count - 1
            GridHeader.Cells(I).HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Center
            GridHeader.Cells(I).VerticalAlignment = Xceed.Grid.VerticalAlignment.Center
        Next
        Me.Grid.InactiveSelectionBackColor = SystemColors.Highlight
        Me.Grid.InactiveSelectionForeColor = SystemColors.HighlightText
        Me.Grid.RowSelectorPane.Visible = True
        Me.Grid.SelectionBackColor = SystemColors.Highlight
        Me.Grid.SelectionForeColor = SystemColors.HighlightText
        Me.Grid.SelectionMode = SelectionMode.One
        Me.Grid.DataRowTemplate.CanBeSelected = True
        ' The grid is display only; all edits go through the text boxes and UpdateObject.
        Me.Grid.ReadOnly = True
        Me.Grid.Visible = True
        Me.Grid.BringToFront()
        Is_PreparingGrid = False
    End Sub

    ''' <summary>
    ''' Adds the STT column first, so it is index 0, then the four data columns with their types and
    ''' titles. Widths are restored afterwards, so they apply to columns that already exist. Returns
    ''' False after a message if any step throws.
    ''' </summary>
    Private Function AddColumnToGrid() As Boolean
        Try
            Me.Grid.Columns.Add(New Xceed.Grid.Column(GRD_COL_STT, GetType(Int32)))
            Me.Grid.Columns.Add(New Xceed.Grid.Column(GRID_COL_MATK3, GetType(String)))
            Me.Grid.Columns.Add(New Xceed.Grid.Column(GRID_COL_GHICHU, GetType(String)))
            Me.Grid.Columns.Add(New Xceed.Grid.Column(GRID_COL_SOPHONG, GetType(String)))
            Me.Grid.Columns.Add(New Xceed.Grid.Column(GRID_COL_TONGSO, GetType(Double)))
            Me.Grid.Columns(GRD_COL_STT).Title = "STT"
            Me.Grid.Columns(GRID_COL_MATK3).Title = "Matk3"
            Me.Grid.Columns(GRID_COL_GHICHU).Title = "Ghichu"
            Me.Grid.Columns(GRID_COL_SOPHONG).Title = "Sophong"
            Me.Grid.Columns(GRID_COL_TONGSO).Title = "Tongso"
            GRID_SET_COLWIDTH("NHTransferAccount", "TransferAccount", Me.Name, Me.Grid)
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' With AddNew, a bold marker row tagged with the string "BNH_ADDNEW" goes in first. Each
    ''' record is then added through the one-object overload. If an exception occurs, a message is
    ''' shown and the function falls through, returning the default False.
    ''' </summary>
    Public Function ShowToXceedGrid(ByRef mCol As View_DOANH_THU_COLL, Optional ByRef AddNew As Boolean = False) As Boolean
        Dim mRow As Xceed.Grid.DataRow
        Try
            If AddNew Then
                mRow = Me.Grid.DataRows.AddNew()
                mRow.Font = New Font(mRow.Font, mRow.Font.Style Or System.Drawing.FontStyle.Bold)
                mRow.Cells(0).Value = "<Add New...>"
                mRow.Tag = "BNH_ADDNEW"
                mRow.EndEdit()
            End If
            For Each mObj As View_DOANH_THU_Cls In mCol
                ShowToXceedGrid(mObj)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mCol.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Appends one row whose Tag holds the object itself, which is how Grid_CurrentRowChanged gets
    ''' the record back. Cells are looked up by column name.
    ''' </summary>
    Private Function ShowToXceedGrid(ByRef mObj As View_DOANH_THU_Cls) As Boolean
        Dim mRow As Xceed.Grid.DataRow
        Try
            mRow = Grid.DataRows.AddNew()
            mRow.Tag = mObj
            With Grid
                mRow.Cells("MaTK3").Value = mObj.MaTK3
                mRow.Cells("GhiChu").Value = mObj.GhiChu
                mRow.Cells("SoPhong").Value = mObj.SoPhong
                mRow.Cells("TongSo").Value = mObj.TongSo

            End With
            mRow.EndEdit()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObj.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Rewrites an existing row in place and re-tags it with the object. Being Shared, it uses only
    ''' its arguments and no form state.
    ''' </summary>
    Private Shared Function ShowToXceedGrid(ByRef mObj As View_DOANH_THU_Cls, ByRef mRow As Xceed.Grid.DataRow) As Boolean
        Try
            mRow.Tag = mObj
            mRow.Cells("MaTK3").Value = mObj.MaTK3
            mRow.Cells("GhiChu").Value = mObj.GhiChu
            mRow.Cells("SoPhong").Value = mObj.SoPhong
            mRow.Cells("TongSo").Value = mObj.TongSo
            mRow.EndEdit()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObj.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

#Region "Grid Event"
    Private Sub Grid_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.CurrentCellChanged
        If Not Is_PreparingGrid Then Me.CurrCell = Me.Grid.CurrentCell
    End Sub
    Private Sub Grid_CurrentColumnChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.CurrentColumnChanged
        If Not Is_PreparingGrid Then Me.CurrCol = Me.Grid.CurrentColumn
    End Sub
    ''' <summary>
    ''' A row change makes the row's tagged object both the selected and the current object, then
    ''' shows it; any exception is reported rather than passed on.
    ''' </summary>
    Private Sub Grid_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.CurrentRowChanged
        If Not Is_PreparingGrid Then
            Try
                Me.CurrRow = Grid.CurrentRow
                mvarObjSelected = Me.CurrRow.Tag
                mvarObjCurrent = mvarObjSelected
                Me.ShowObject()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
#End Region

#Region "Form Object"
    Friend Function SetStatusControls() As Boolean
        Try
            If View_DOANH_THU_CTRL.COLL_FORM_SHOW_Type.COLL_FORM_SHOW_To_Select = mFlag_Show Then
                cmdSelect.Enabled = True
            Else
                cmdSelect.Enabled = False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' A missing current object is replaced by a new blank one, so the boxes always have something
    ''' to show. TongSo 0 is shown as "0"; other values are grouped with two decimals, so 1234567.5
    ''' shows as "1,234,567.50" under a culture that uses those separators.
    ''' </summary>
    Friend Function ShowObject() As Boolean
        If mvarObjCurrent Is Nothing Then mvarObjCurrent = New View_DOANH_THU_Cls
        Try
            With mvarObjCurrent
                txtMaTK3.Text = .MaTK3
                txtGhiChu.Text = .GhiChu
                txtSoPhong.Text = .SoPhong
                txtTongSo.Text = IIf(.TongSo <> 0, .TongSo.ToString("###,###,###,###.00"), 0)
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "View_DOANH_THU_Cls", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Trims each box into the object. TongSo is parsed with CDbl, so the grouped text from
    ''' ShowObject, such as "1,234,567.50", reads back as 1234567.5. Text that cannot be parsed
    ''' throws; a message is shown and the default False is returned, which stops UpdateObject
    ''' before Save.
    ''' </summary>
    Friend Function TakeObject() As Boolean
        Try
            mvarObjCurrent.MaTK3 = txtMaTK3.Text.Trim
            mvarObjCurrent.GhiChu = txtGhiChu.Text.Trim
            mvarObjCurrent.SoPhong = txtSoPhong.Text.Trim
            mvarObjCurrent.TongSo = If(txtTongSo.Text.Trim <> "", CDbl(txtTongSo.Text.Trim), 0)
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function PrepareControls() As Boolean
        Try
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' TongSo is reset to "0", which ShowObject would also show for a zero total.
    ''' </summary>
    Protected Friend Function ResetControls() As Boolean
        Try
            txtGhiChu.Text = ""
            txtSoPhong.Text = ""
            txtTongSo.Text = "0"
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Case-insensitive substring search over the painted text of every cell, starting at
    ''' SerarchRowStart. A match at row 3 selects that row and sets the start to 4, so the next
    ''' click finds the next match. Once no match is found the start stays where it was, until the
    ''' search text changes.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Dim I As Integer
        Dim mRow As Xceed.Grid.DataRow
        Dim Key As String
        Key = txtFind.Text.Trim.ToUpper
        If Key.Length = 0 Then Exit Sub
        For I = SerarchRowStart To Me.Grid.DataRows.Count - 1
            mRow = Me.Grid.DataRows(I)
            For Each mCell As Xceed.Grid.Cell In mRow.Cells
                If mCell.GetTextToPaint.ToUpper.IndexOf(Key) >= 0 Then
                    SelectDataRow(Me.Grid, mRow)
                    SerarchRowStart = I + 1
                    Exit Sub
                End If
            Next mCell
        Next
    End Sub

    Private Sub txtFind_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFind.KeyPress
        ' Character 13 is Enter, so pressing Enter in the find box runs the same search as the
        ' button.
        If Asc(e.KeyChar) = 13 Then
            Call cmdFind_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub txtFind_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFind.TextChanged
        cmdFind.Enabled = txtFind.Text.Trim.Length > 0
        SerarchRowStart = 0
    End Sub
#End Region

#Region "Menu Event"
    Private Sub mnuFileUpdateObject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileUpdateObject.Click
        UpdateObject()
    End Sub
    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        ' Exit goes through cmdClose_Click, so column widths are saved on this path too.
        Call cmdClose_Click(Nothing, Nothing)
    End Sub
    Private Sub mnuFileRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileRefresh.Click
        RefreshData()
    End Sub
#End Region

#Region "Update Object"

    ''' <summary>
    ''' A fresh object with defaults is not in the collection by Key, so a later UpdateObject treats
    ''' it as an insert.
    ''' </summary>
    Private Function InsertObject() As Boolean
        mvarObjCurrent = New View_DOANH_THU_Cls
        mvarObjCurrent.SET_DEF_VAL()
        ShowObject()
    End Function

    ''' <summary>
    ''' Runs only when CheckValid and TakeObject both succeed; otherwise it falls through and
    ''' returns False. On a successful save, a new object is added to the collection and given a new
    ''' grid row, while an existing one rewrites CurrRow. The form then switches to a fresh blank
    ''' object.
    ''' </summary>
    Private Function UpdateObject() As Boolean
        Dim bolInsert As Boolean
        Dim UpdateOK As Boolean
        If CheckValid() AndAlso TakeObject() Then
            ' Save runs with the collection's connection, data method, table name and title,
            ' copied onto the object first; a line the list does not hold yet is a new one.
            bolInsert = mvarCol.Item(mvarObjCurrent.Key) Is Nothing
            mvarObjCurrent.DBWork = mvarCol.DBWork
            mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.TableName = mvarCol.TableName
            mvarObjCurrent.Title = mvarCol.Title
            UpdateOK = mvarObjCurrent.Save()
            ' The collection gains the object only after Save succeeds, so a failed insert leaves
            ' the list unchanged.
            If UpdateOK And bolInsert Then
                mvarCol.Add(mvarObjCurrent)
            End If
            If UpdateOK Then
                If bolInsert Then
                    ShowToXceedGrid(mvarObjCurrent)
                Else
                    ShowToXceedGrid(mvarObjCurrent, Me.CurrRow)
                End If
                ' The fresh object takes the collection's IO method, title and table name here;
                ' DBWork is copied in only at the next save.
                mvarObjCurrent = New View_DOANH_THU_Cls
                mvarObjCurrent.SET_DEF_VAL()
                mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
                mvarObjCurrent.Title = mvarCol.Title
                mvarObjCurrent.TableName = mvarCol.TableName
                ShowObject()
            Else
                ' A failed insert leaves the typed values in the boxes; for an existing record,
                ' Load is called on the object before returning False.
                If bolInsert Then Exit Function
                mvarObjCurrent.Load()
            End If
            Return UpdateOK
        End If
    End Function

    Private Function DeleteObject() As Boolean
    End Function
    Private Sub mnuFileInsertObject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileInsertObject.Click
        InsertObject()
    End Sub
    Private Sub mnuFileDeleteObject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileDeleteObject.Click
        DeleteObject()
    End Sub
#End Region

End Class
