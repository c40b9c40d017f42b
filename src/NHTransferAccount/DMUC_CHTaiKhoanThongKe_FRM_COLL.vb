' Lists the DMUC_CHTaiKhoanThongKe_Cls objects held in a DMUC_CHTaiKhoanThongKe_COLL in an
' unbound, read-only Xceed grid, and edits the current one in a set of text boxes. PrepareGrid
' builds the grid and its keyed columns once, and it must run before any ShowToXceedGrid call,
' because those look cells up by column key. RefreshData then reloads the collection and adds one
' row per object, with the object itself stored in the row's Tag. Choosing a row makes that same
' object current, and ShowObject copies it into the text boxes. OK runs UpdateObject (validate,
' TakeObject, Save, then refresh or append the row), and a confirmed delete reloads everything.
' The shared Is_PreparingGrid flag keeps the row, cell and column handlers quiet while rows are
' being rebuilt.
Partial Friend Class DMUC_CHTaiKhoanThongKe_FRM_COLL
    Private mvarCol As DMUC_CHTaiKhoanThongKe_COLL
    Private SerarchRowStart As Integer
    Private mvarInputData As Boolean
    Private mFormIsLoaded As Boolean
    Private Const mFUN_CODE As String = "DMUC_CHTaiKhoanThongKe"
    Dim Is_PreparingGrid As Boolean
Public Sub New()
' The licence key is assigned before InitializeComponent, so it is already set when the designer
' code creates the grid control.
Xceed.Grid.Licenser.LicenseKey = "<XCEED_GRID_LICENSE_KEY>"
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub
    ''' <summary>
    ''' The object the text boxes show and edit: ShowObject copies it out and TakeObject copies the
    ''' boxes back in. After a row change it is the very object in that row's Tag and in mvarCol, so
    ''' edits taken from the boxes change the shared instance directly.
    ''' </summary>
    Private mvarObjCurrent As DMUC_CHTaiKhoanThongKe_Cls
    Private mvarIsSaveInput As Boolean

    Private WithEvents CurrCell As Xceed.Grid.Cell
    ''' <summary>
    ''' The row last made current outside grid preparation. After an existing object is saved,
    ''' UpdateObject rewrites this row in place, so it is expected to be the row whose Tag is
    ''' mvarObjCurrent.
    ''' </summary>
    Private WithEvents CurrRow As Xceed.Grid.DataRow
    Private RowEdit As Xceed.Grid.Row
    Private WithEvents CurrCol As Xceed.Grid.Column
    Private styleSheet As Xceed.Grid.StyleSheet

    ''' <summary>
    ''' Column keys shared by AddColumnToGrid, which creates the columns, and by the ShowToXceedGrid
    ''' overloads, which fill cells by key. Being Const, they are implicitly Shared, which lets the
    ''' Shared overload use them without an instance.
    ''' </summary>
    Private Const GRID_COL_ID As String = "ID"
    Private Const GRID_COL_PARENT As String = "PARENT"
    Private Const GRID_COL_MA As String = "MA"
    Private Const GRID_COL_TEN As String = "TEN"
    Private Const GRID_COL_GHICHU As String = "GHICHU"
    Private Const GRID_COL_MATK1 As String = "MATK1"
    Private Const GRID_COL_MATK2 As String = "MATK2"
    Private Const GRID_COL_MATK3 As String = "MATK3"
    Private Const GRID_COL_MATK4 As String = "MATK4"
    Private Const GRID_COL_SOTK1 As String = "SOTK1"
    Private Const GRID_COL_SOTK2 As String = "SOTK2"
    Private Const GRID_COL_FLAGTYPE As String = "FLAGTYPE"
    Private Const GRID_COL_STATUS As String = "STATUS"
    Private Const GRID_COL_TINHCHAT As String = "TINHCHAT"
    Private Const GRID_COL_MATK5 As String = "MATK5"
    Private Const GRID_COL_MATK6 As String = "MATK6"
    Private Const GRID_COL_MATK7 As String = "MATK7"
    Private Const GRID_COL_MATK8 As String = "MATK8"
    Private Const GRID_COL_MATK9 As String = "MATK9"
    Private Const GRID_COL_MATK10 As String = "MATK10"
    Private Const GRID_COL_MATK11 As String = "MATK11"
    Private Const GRID_COL_MATK12 As String = "MATK12"
    Private Const GRID_COL_SOTK3 As String = "SOTK3"
    Private Const GRID_COL_SOTK4 As String = "SOTK4"
    Private Const GRID_COL_SOTK5 As String = "SOTK5"
    Private Const GRID_COL_SOTK6 As String = "SOTK6"
    Private Const GRID_COL_SOTK7 As String = "SOTK7"
    Private Const GRID_COL_SOTK8 As String = "SOTK8"
    Private Const GRID_COL_SOTK9 As String = "SOTK9"
    Private Const GRID_COL_SOTK10 As String = "SOTK10"
    Private mFlag_Show As DMUC_CHTaiKhoanThongKe_CTRL.COLL_FORM_SHOW_Type
    Private mvarObjSelected As DMUC_CHTaiKhoanThongKe_Cls
    ''' <summary>
    ''' Holds the object of the current grid row; Grid_CurrentRowChanged sets it and RefreshData
    ''' clears it before reloading.
    ''' </summary>
    Public Property ObjSelected() As DMUC_CHTaiKhoanThongKe_Cls
        Get
            ObjSelected = mvarObjSelected
        End Get
        Set(ByVal Value As DMUC_CHTaiKhoanThongKe_Cls)
            mvarObjSelected = Value
        End Set
    End Property
    Public Property Flag_Show() As DMUC_CHTaiKhoanThongKe_CTRL.COLL_FORM_SHOW_Type
        Get
            Flag_Show = mFlag_Show
        End Get
        Set(ByVal Value As DMUC_CHTaiKhoanThongKe_CTRL.COLL_FORM_SHOW_Type)
            mFlag_Show = Value
        End Set
    End Property
    ''' <summary>
    ''' Rebuilds the list from scratch: the collection is reloaded, the grid is emptied and
    ''' refilled, and then the first row, if any, becomes current so that its object appears in the
    ''' editor.
    ''' </summary>
    Private Sub RefreshData()
        ' Raised before any row is touched so that Clear and the AddNew calls inside
        ' ShowToXceedGrid do not fire Grid_CurrentRowChanged and call ShowObject once per row.
        Me.Is_PreparingGrid = True
        Me.ObjSelected = Nothing
        Me.mvarCol.RemoveAll()
        Me.mvarCol.LoadAll(Nothing)

        ' Rows and selection are cleared only after the collection has been reloaded, so the rows
        ' added next reflect that load alone.
        Me.Grid.DataRows.Clear()
        Me.Grid.SelectedRows.Clear()
        Me.ShowToXceedGrid(Me.mvarCol)
        ' The flag is lowered before CurrentRow is set, so the assignment below can reach
        ' Grid_CurrentRowChanged, which loads row 0's object into the text boxes.
        Me.Is_PreparingGrid = False
        If Me.Grid.DataRows.Count > 0 Then
            Me.Grid.SelectedRows.Add(Me.Grid.DataRows(0))
            Me.Grid.CurrentRow = Me.Grid.DataRows(0)
        Else
            ' With no rows there is no object to show; setting Nothing makes ShowObject create a
            ' fresh blank object, so the boxes show empty codes and 0 for the numbers.
            Me.mObject = Nothing
            Me.ShowObject()
        End If

    End Sub
    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Call RefreshData()
    End Sub
    Public Property IsSaveInput() As Boolean
        Get
            IsSaveInput = mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property


    Public Property mObject() As DMUC_CHTaiKhoanThongKe_Cls
        Get
            mObject = mvarObjCurrent
        End Get
        Set(ByVal Value As DMUC_CHTaiKhoanThongKe_Cls)
            mvarObjCurrent = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns False when the current object is read-only. If mvarObjCurrent is Nothing, reading
    ''' IsReadOnly throws, and the catch also returns False, so UpdateObject stops before
    ''' TakeObject.
    ''' </summary>
    Private Function CheckValid() As Boolean
        Try
            If mvarObjCurrent.IsReadOnly Then
                MessageBox.Show("Object is Read Only!", mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                CheckValid = False
                Exit Function
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "DMUC_CHTaiKhoanThongKe_Cls", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            CheckValid = False
            Exit Function
        End Try
        CheckValid = True
    End Function


    ''' <summary>
    ''' mvarCol must be assigned through this property before RefreshData or UpdateObject run, since
    ''' both dereference it without a check.
    ''' </summary>
    Public Property Col() As DMUC_CHTaiKhoanThongKe_COLL
        Get
            Col = mvarCol
        End Get
        Set(ByVal Value As DMUC_CHTaiKhoanThongKe_COLL)
            mvarCol = Value
        End Set
    End Property
    ''' <summary>
    ''' Read only in the Load handler, so it has to be set before the form is first shown to have
    ''' any effect on the OK button.
    ''' </summary>
    Public Property InputData() As Boolean
        Get
            InputData = mvarInputData
        End Get
        Set(ByVal Value As Boolean)
            mvarInputData = Value
        End Set
    End Property

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        ' OK does not close the form; it saves the edited object and leaves the editor on a new
        ' blank object.
        UpdateObject()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Column widths are stored under the same module, screen and form-name keys that
        ' AddColumnToGrid uses to restore them, so a width change made by the user survives to the
        ' next time the form opens.
        Call mConts.GRID_SAVE_COLWIDTH("NHTransferAccount", "TransferAccount", Me.Name, Me.Grid)
        ' Setting DialogResult closes a form shown with ShowDialog, and the caller reads OK as the
        ' result; mnuFileExit_Click reaches this same path with Nothing arguments.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' TakeObject only writes into the object on OK, so redisplaying the object throws away any
        ' text typed since the last show.
        Call ShowObject()
    End Sub

    Private Sub DMUC_CHTaiKhoanThongKe_FRM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Saving through OK is possible only when the caller asked for input mode before the form
        ' loaded.
        If mvarInputData Then
            Me.cmdOk.Enabled = True
        Else
            Me.cmdOk.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Builds the grid once: it applies the style sheet, adds a tall word-wrapping header row,
    ''' creates and titles all columns, restores their saved widths, and switches the grid to
    ''' single-row, read-only selection. The grid stays hidden while it is built.
    ''' </summary>
    Public Sub PrepareGrid()
        Dim i As Int32
        Dim mrowHead As New Xceed.Grid.ColumnManagerRow

        Me.Is_PreparingGrid = True
        ' Hidden during setup so that the style, header and column changes are not painted one by
        ' one.
        Me.Grid.Visible = False


        Me.styleSheet = New Xceed.Grid.StyleSheet()
        Me.styleSheet.ColumnManagerRow.HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Left
        Me.styleSheet.Grid.BackColor = System.Drawing.Color.White
        Me.styleSheet.FixedFooter.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Me.styleSheet.FixedFooter.ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.ControlText)
        Me.Grid.ApplyStyleSheet(Me.styleSheet)
        Me.Grid.Dock = System.Windows.Forms.DockStyle.Fill
        ' A header 2.5 times the default height, with WordWrap, gives room for the longer
        ' Vietnamese titles to break onto a second line instead of widening the columns.
        mrowHead.Height *= 2.5
        mrowHead.WordWrap = True
        ' The header row cannot become current, so CurrentRow, and with it the editor, only ever
        ' moves between data rows.
        mrowHead.CanBeCurrent = False
        Me.Grid.FixedHeaderRows.Add(mrowHead)

        ' add danh sach colum
        Call AddColumnToGrid()
        'VertAlignment
        For i = 0 To mrowHead.Cells.Count() - 1
            ' Runs after AddColumnToGrid, so the header row already has one cell per added column
            ' to align.
            mrowHead.Cells(i).HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Center
            mrowHead.Cells(i).VerticalAlignment = Xceed.Grid.VerticalAlignment.Center
        Next i
        'change default selection behavior

        Me.Grid.InactiveSelectionBackColor = System.Drawing.SystemColors.Highlight
        Me.Grid.InactiveSelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.Grid.RowSelectorPane.Visible = True
        Me.Grid.SelectionBackColor = System.Drawing.SystemColors.Highlight
        Me.Grid.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        ' Only one row can be selected, which matches RefreshData adding just row 0 to
        ' SelectedRows.
        Me.Grid.SelectionMode = SelectionMode.One
        Me.Grid.DataRowTemplate.CanBeSelected = True
        ' Unbound mode
        Me.Grid.ReadOnly = True
        ' Data Rows
        Me.Grid.Visible = True
        Me.Grid.BringToFront()


        Me.Is_PreparingGrid = False
    End Sub

    ''' <summary>
    ''' Adds the row-number column, the ID column and then one column per field, with types that
    ''' match the conversions in TakeObject. SOTK5 and SOTK7 to SOTK10 are Double, while the other
    ''' SOTK columns, FLAGTYPE, STATUS, ID and PARENT are Integer. It then sets the captions, hides
    ''' ID and restores the saved widths. It returns False, after a message, if any step throws.
    ''' </summary>
    Private Function AddColumnToGrid() As Boolean
        Try
            ' For Unbound mode 
            ' Fixed Columns
            Me.Grid.Columns.Add(New Xceed.Grid.Column(mConts.GRD_COL_STT, GetType(Integer)))
            ' ID
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_ID, GetType(Integer)))
            ' PARENT
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_PARENT, GetType(Integer)))
            ' MA
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_MA, GetType(String)))
            ' TEN
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_TEN, GetType(String)))
            ' GHICHU
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_GHICHU, GetType(String)))
            ' MATK1
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_MATK1, GetType(String)))
            ' MATK2
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_MATK2, GetType(String)))
            ' MATK3
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_MATK3, GetType(String)))
            ' MATK4
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_MATK4, GetType(String)))
            ' SOTK1
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_SOTK1, GetType(Integer)))
            ' SOTK2
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_SOTK2, GetType(Integer)))
            ' FLAGTYPE
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_FLAGTYPE, GetType(Integer)))
            ' STATUS
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_STATUS, GetType(Integer)))
            ' TINHCHAT
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_TINHCHAT, GetType(String)))
            ' MATK5
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_MATK5, GetType(String)))
            ' MATK6
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_MATK6, GetType(String)))
            ' MATK7
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_MATK7, GetType(String)))
            ' MATK8
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_MATK8, GetType(String)))
            ' MATK9
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_MATK9, GetType(String)))
            ' MATK10
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_MATK10, GetType(String)))
            ' MATK11
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_MATK11, GetType(String)))
            ' MATK12
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_MATK12, GetType(String)))
            ' SOTK3
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_SOTK3, GetType(Integer)))
            ' SOTK4
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_SOTK4, GetType(Integer)))
            ' SOTK5
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_SOTK5, GetType(Double)))
            ' SOTK6
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_SOTK6, GetType(Integer)))
            ' SOTK7
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_SOTK7, GetType(Double)))
            ' SOTK8
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_SOTK8, GetType(Double)))
            ' SOTK9
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_SOTK9, GetType(Double)))
            ' SOTK10
            Me.Grid.Columns.Add(New Xceed.Grid.Column(Me.GRID_COL_SOTK10, GetType(Double)))

            ' Captions 
            ' STT
            Me.Grid.Columns(mConts.GRD_COL_STT).Title = "STT"
            ' ID
            Me.Grid.Columns(Me.GRID_COL_ID).Title = "ID"
            ' PARENT
            Me.Grid.Columns(Me.GRID_COL_PARENT).Title = "Số TT"
            ' MA
            Me.Grid.Columns(Me.GRID_COL_MA).Title = "Mã"
            ' TEN
            Me.Grid.Columns(Me.GRID_COL_TEN).Title = "Tên Tài khoản"
            ' GHICHU
            Me.Grid.Columns(Me.GRID_COL_GHICHU).Title = "Tên tiếng Việt"
            ' MATK1
            Me.Grid.Columns(Me.GRID_COL_MATK1).Title = "Mã 1"
            ' MATK2
            Me.Grid.Columns(Me.GRID_COL_MATK2).Title = "Mã 2"
            ' MATK3
            Me.Grid.Columns(Me.GRID_COL_MATK3).Title = "Mã 3"
            ' MATK4
            Me.Grid.Columns(Me.GRID_COL_MATK4).Title = "Mã 4"
            ' SOTK1
            Me.Grid.Columns(Me.GRID_COL_SOTK1).Title = "Số 1"
            ' SOTK2
            Me.Grid.Columns(Me.GRID_COL_SOTK2).Title = "Số 2"
            ' FLAGTYPE
            Me.Grid.Columns(Me.GRID_COL_FLAGTYPE).Title = "Kiểu"
            ' STATUS
            Me.Grid.Columns(Me.GRID_COL_STATUS).Title = "Trạng thái"
            ' TINHCHAT
            Me.Grid.Columns(Me.GRID_COL_TINHCHAT).Title = "Tính chất (D/C)"
            ' MATK5
            Me.Grid.Columns(Me.GRID_COL_MATK5).Title = "PS Nợ"
            ' MATK6
            Me.Grid.Columns(Me.GRID_COL_MATK6).Title = "PS Có"
            ' MATK7
            Me.Grid.Columns(Me.GRID_COL_MATK7).Title = "PXK Nợ"
            ' MATK8
            Me.Grid.Columns(Me.GRID_COL_MATK8).Title = "PXK Có"
            ' MATK9
            Me.Grid.Columns(Me.GRID_COL_MATK9).Title = "Mã kho 1"
            ' MATK10
            Me.Grid.Columns(Me.GRID_COL_MATK10).Title = "Mã kho 2"
            ' MATK11
            Me.Grid.Columns(Me.GRID_COL_MATK11).Title = "Mã công nợ"
            ' MATK12
            Me.Grid.Columns(Me.GRID_COL_MATK12).Title = "Mã 12"
            ' SOTK3
            Me.Grid.Columns(Me.GRID_COL_SOTK3).Title = "Tỷ lệ thuế"
            ' SOTK4
            Me.Grid.Columns(Me.GRID_COL_SOTK4).Title = "Số 4"
            ' SOTK5
            Me.Grid.Columns(Me.GRID_COL_SOTK5).Title = "Số 5"
            ' SOTK6
            Me.Grid.Columns(Me.GRID_COL_SOTK6).Title = "Số 6"
            ' SOTK7
            Me.Grid.Columns(Me.GRID_COL_SOTK7).Title = "Số 7"
            ' SOTK8
            Me.Grid.Columns(Me.GRID_COL_SOTK8).Title = "Số 8"
            ' SOTK9
            Me.Grid.Columns(Me.GRID_COL_SOTK9).Title = "Số 9"
            ' SOTK10
            Me.Grid.Columns(Me.GRID_COL_SOTK10).Title = "Số 10"

            'Visible Cloumn ID //
            Me.Grid.Columns(GRID_COL_ID).Visible = False
            ' Saved widths are applied only after every column exists, using the same keys that
            ' cmdClose_Click saves under.
            Call mConts.GRID_SET_COLWIDTH("NHTransferAccount", "TransferAccount", Me.Name, Me.Grid)
            AddColumnToGrid = True
        Catch ex As Exception
            ' The message box title reads mObject.Title, so this handler relies on a current
            ' object being set when the columns are built.
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            AddColumnToGrid = False
        End Try

    End Function

    ''' <summary>
    ''' Appends one row per object in mCol, optionally after a bold "&lt;Add New...&gt;" row.
    ''' RefreshData never passes AddNew, so every row it builds carries a DMUC_CHTaiKhoanThongKe_Cls
    ''' in its Tag. It returns False, after a message, if any row fails.
    ''' </summary>
    Public Function ShowToXceedGrid(ByRef mCol As DMUC_CHTaiKhoanThongKe_COLL, Optional ByRef AddNew As Boolean = False) As Boolean
        Try
            Dim mRow As Xceed.Grid.DataRow
            Dim mObj As DMUC_CHTaiKhoanThongKe_Cls
            ' Add New Row
            If AddNew Then
                mRow = Me.Grid.DataRows.AddNew()
                mRow.Font = New System.Drawing.Font(mRow.Font, mRow.Font.Style Or Drawing.FontStyle.Bold)
                mRow.Cells(0).Value = "<Add New...>"
                ' This row's Tag is a marker string rather than an object, which sets it apart
                ' from the data rows added below.
                mRow.Tag = "BNH_ADDNEW"
                mRow.EndEdit()
            End If
            'Show to Grid
            For Each mObj In mCol
                ' Called with one object argument, this resolves to the private single-row
                ' overload, which appends a new row for each object.
                Me.ShowToXceedGrid(mObj)
            Next
            'Ok
            ShowToXceedGrid = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mCol.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function 'ShowToXceedGrid

    ''' <summary>
    ''' Appends a new grid row for one object and fills every column from it. UpdateObject uses it
    ''' for a newly inserted object, and the collection overload uses it for each loaded object.
    ''' </summary>
    Private Function ShowToXceedGrid(ByRef mObj As DMUC_CHTaiKhoanThongKe_Cls) As Boolean
        Try

            Dim mRow As Xceed.Grid.DataRow 'Xceed.Grid.DataRow
            'Add Item
            mRow = Me.Grid.DataRows.AddNew()
            ' The row keeps a reference to the object, not a copy of its values, which is how
            ' Grid_CurrentRowChanged gets back from a row to its object.
            mRow.Tag = mObj
            With Me.Grid
                ' The row-number column is filled with the object's ID, so it shows the same value
                ' as the hidden ID column.
                mRow.Cells.Item("STT").Value = mObj.ID
                ' ID
                mRow.Cells.Item(Me.GRID_COL_ID).Value = mObj.ID
                'PARENT
                mRow.Cells.Item(Me.GRID_COL_PARENT).Value = mObj.Parent
                'MA
                mRow.Cells.Item(Me.GRID_COL_MA).Value = mObj.Ma
                'TEN
                mRow.Cells.Item(Me.GRID_COL_TEN).Value = mObj.Ten
                'GHICHU
                mRow.Cells.Item(Me.GRID_COL_GHICHU).Value = mObj.GhiChu
                'MATK1
                mRow.Cells.Item(Me.GRID_COL_MATK1).Value = mObj.MaTK1
                'MATK2
                mRow.Cells.Item(Me.GRID_COL_MATK2).Value = mObj.MaTK2
                'MATK3
                mRow.Cells.Item(Me.GRID_COL_MATK3).Value = mObj.MaTK3
                'MATK4
                mRow.Cells.Item(Me.GRID_COL_MATK4).Value = mObj.MaTk4
                'SOTK1
                mRow.Cells.Item(Me.GRID_COL_SOTK1).Value = mObj.SoTK1
                'SOTK2
                mRow.Cells.Item(Me.GRID_COL_SOTK2).Value = mObj.SoTK2
                'FLAGTYPE
                mRow.Cells.Item(Me.GRID_COL_FLAGTYPE).Value = mObj.FlagType
                'STATUS
                mRow.Cells.Item(Me.GRID_COL_STATUS).Value = mObj.Status
                'TINHCHAT
                mRow.Cells.Item(Me.GRID_COL_TINHCHAT).Value = mObj.TinhChat
                'MATK5
                mRow.Cells.Item(Me.GRID_COL_MATK5).Value = mObj.MaTK5
                'MATK6
                mRow.Cells.Item(Me.GRID_COL_MATK6).Value = mObj.MaTK6
                'MATK7
                mRow.Cells.Item(Me.GRID_COL_MATK7).Value = mObj.MaTK7
                'MATK8
                mRow.Cells.Item(Me.GRID_COL_MATK8).Value = mObj.MaTK8
                'MATK9
                mRow.Cells.Item(Me.GRID_COL_MATK9).Value = mObj.MaTK9
                'MATK10
                mRow.Cells.Item(Me.GRID_COL_MATK10).Value = mObj.MaTK10
                'MATK11
                mRow.Cells.Item(Me.GRID_COL_MATK11).Value = mObj.MaTK11
                'MATK12
                mRow.Cells.Item(Me.GRID_COL_MATK12).Value = mObj.MaTK12
                'SOTK3
                mRow.Cells.Item(Me.GRID_COL_SOTK3).Value = mObj.SoTK3
                'SOTK4
                mRow.Cells.Item(Me.GRID_COL_SOTK4).Value = mObj.SoTK4
                'SOTK5
                mRow.Cells.Item(Me.GRID_COL_SOTK5).Value = mObj.SoTK5
                'SOTK6
                mRow.Cells.Item(Me.GRID_COL_SOTK6).Value = mObj.SoTK6
                'SOTK7
                mRow.Cells.Item(Me.GRID_COL_SOTK7).Value = mObj.SoTK7
                'SOTK8
                mRow.Cells.Item(Me.GRID_COL_SOTK8).Value = mObj.SoTK8
                'SOTK9
                mRow.Cells.Item(Me.GRID_COL_SOTK9).Value = mObj.SoTK9
                'SOTK10
                mRow.Cells.Item(Me.GRID_COL_SOTK10).Value = mObj.SoTK10
            End With
            ' EndEdit commits the row that AddNew opened; until then the new row is not part of
            ' the grid's rows.
            mRow.EndEdit()
            ShowToXceedGrid = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObj.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function 'ShowToXceedGrid
    ''' <summary>
    ''' Rewrites the cells of an existing row from an object instead of adding a row. Being Shared,
    ''' it reaches only the row passed in, and UpdateObject calls it with CurrRow after an existing
    ''' object is saved.
    ''' </summary>
    Private Shared Function ShowToXceedGrid(ByRef mObj As DMUC_CHTaiKhoanThongKe_Cls, ByRef mRow As Xceed.Grid.DataRow) As Boolean
        Try
            'Sets the Tag property
            mRow.Tag = mObj
            With mRow
                'STT
                mRow.Cells.Item("STT").Value = mObj.ID
                ' ID
                mRow.Cells.Item(GRID_COL_ID).Value = mObj.ID
                'PARENT
                mRow.Cells.Item(GRID_COL_PARENT).Value = mObj.Parent
                'MA
                mRow.Cells.Item(GRID_COL_MA).Value = mObj.Ma
                'TEN
                mRow.Cells.Item(GRID_COL_TEN).Value = mObj.Ten
                'GHICHU
                mRow.Cells.Item(GRID_COL_GHICHU).Value = mObj.GhiChu
                'MATK1
                mRow.Cells.Item(GRID_COL_MATK1).Value = mObj.MaTK1
                'MATK2
                mRow.Cells.Item(GRID_COL_MATK2).Value = mObj.MaTK2
                'MATK3
                mRow.Cells.Item(GRID_COL_MATK3).Value = mObj.MaTK3
                'MATK4
                mRow.Cells.Item(GRID_COL_MATK4).Value = mObj.MaTk4
                'SOTK1
                mRow.Cells.Item(GRID_COL_SOTK1).Value = mObj.SoTK1
                'SOTK2
                mRow.Cells.Item(GRID_COL_SOTK2).Value = mObj.SoTK2
                'FLAGTYPE
                mRow.Cells.Item(GRID_COL_FLAGTYPE).Value = mObj.FlagType
                'STATUS
                mRow.Cells.Item(GRID_COL_STATUS).Value = mObj.Status
                'TINHCHAT
                mRow.Cells.Item(GRID_COL_TINHCHAT).Value = mObj.TinhChat
                'MATK5
                mRow.Cells.Item(GRID_COL_MATK5).Value = mObj.MaTK5
                'MATK6
                mRow.Cells.Item(GRID_COL_MATK6).Value = mObj.MaTK6
                'MATK7
                mRow.Cells.Item(GRID_COL_MATK7).Value = mObj.MaTK7
                'MATK8
                mRow.Cells.Item(GRID_COL_MATK8).Value = mObj.MaTK8
                'MATK9
                mRow.Cells.Item(GRID_COL_MATK9).Value = mObj.MaTK9
                'MATK10
                mRow.Cells.Item(GRID_COL_MATK10).Value = mObj.MaTK10
                'MATK11
                mRow.Cells.Item(GRID_COL_MATK11).Value = mObj.MaTK11
                'MATK12
                mRow.Cells.Item(GRID_COL_MATK12).Value = mObj.MaTK12
                'SOTK3
                mRow.Cells.Item(GRID_COL_SOTK3).Value = mObj.SoTK3
                'SOTK4
                mRow.Cells.Item(GRID_COL_SOTK4).Value = mObj.SoTK4
                'SOTK5
                mRow.Cells.Item(GRID_COL_SOTK5).Value = mObj.SoTK5
                'SOTK6
                mRow.Cells.Item(GRID_COL_SOTK6).Value = mObj.SoTK6
                'SOTK7
                mRow.Cells.Item(GRID_COL_SOTK7).Value = mObj.SoTK7
                'SOTK8
                mRow.Cells.Item(GRID_COL_SOTK8).Value = mObj.SoTK8
                'SOTK9
                mRow.Cells.Item(GRID_COL_SOTK9).Value = mObj.SoTK9
                'SOTK10
                mRow.Cells.Item(GRID_COL_SOTK10).Value = mObj.SoTK10
            End With
            ' Commits the cell edits made above to the row.
            mRow.EndEdit()
            ShowToXceedGrid = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObj.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function 'ShowToXceedGrid
    Private Sub Grid_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.CurrentCellChanged
        ' Skipped while the grid is being rebuilt, so CurrCell only follows the user's moves.
        If Me.Is_PreparingGrid = True Then
            Exit Sub
        End If
        Me.CurrCell = Me.Grid.CurrentCell
    End Sub

    Private Sub Grid_CurrentColumnChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.CurrentColumnChanged
        If Me.Is_PreparingGrid = True Then
            Exit Sub
        End If
        Me.CurrCol = Me.Grid.CurrentColumn
    End Sub

    ''' <summary>
    ''' Makes the object of the new current row both the selected and the edited object, and shows
    ''' it. The two fields then share one reference, so TakeObject writes straight into the object
    ''' in the row and in mvarCol. Any exception is reported in a message box and stops the handler.
    ''' </summary>
    Private Sub Grid_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.CurrentRowChanged
        If Me.Is_PreparingGrid Then Exit Sub
        Try
            Me.CurrRow = Me.Grid.CurrentRow
            ' The Tag holds the object stored by ShowToXceedGrid and is assigned to the
            ' object-typed field without an explicit cast.
            mvarObjSelected = Me.CurrRow.Tag
            mvarObjCurrent = mvarObjSelected
            Me.ShowObject()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Friend Function SetStatusControls() As Boolean
        Try
            Select Case Me.mFlag_Show
                Case Else
            End Select
            SetStatusControls = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function
    ''' <summary>
    ''' Copies the current object into the text boxes, creating a blank object first when there is
    ''' none, so the boxes are never left showing the previous object. It returns False, after a
    ''' message, if a field cannot be shown.
    ''' </summary>
    Friend Function ShowObject() As Boolean

        If mvarObjCurrent Is Nothing Then
            mvarObjCurrent = New DMUC_CHTaiKhoanThongKe_Cls
        End If

        Try
            With Me.mvarObjCurrent
                Me.txtParent.Text = .Parent
                Me.txtMa.Text = .Ma
                Me.txtTen.Text = .Ten
                Me.txtGhiChu.Text = .GhiChu
                Me.txtMaTK1.Text = .MaTK1
                Me.txtMaTK2.Text = .MaTK2
                Me.txtMaTK3.Text = .MaTK3
                Me.txtMaTk4.Text = .MaTk4
                ' Non-zero numbers are formatted with group separators and two decimals, and zero
                ' is shown as 0. With comma grouping, 1234 shows as 1,234.00, and a value of 0.5
                ' in a Double field shows as .50, because the # placeholders print no leading
                ' zero.
                Me.txtSoTK1.Text = IIf(.SoTK1 <> 0, .SoTK1.ToString("###,###,###,###.00"), 0)
                Me.txtSoTK2.Text = IIf(.SoTK2 <> 0, .SoTK2.ToString("###,###,###,###.00"), 0)
                ' FlagType and Status go through the same number format, so a status of 2 appears
                ' as 2.00.
                Me.txtFlagType.Text = IIf(.FlagType <> 0, .FlagType.ToString("###,###,###,###.00"), 0)
                Me.txtStatus.Text = IIf(.Status <> 0, .Status.ToString("###,###,###,###.00"), 0)
                Me.txtTinhChat.Text = .TinhChat
                Me.txtMaTK5.Text = .MaTK5
                Me.txtMaTK6.Text = .MaTK6
                Me.txtMaTK7.Text = .MaTK7
                Me.txtMaTK8.Text = .MaTK8
                Me.txtMaTK9.Text = .MaTK9
                Me.txtMaTK10.Text = .MaTK10
                Me.txtMaTK11.Text = .MaTK11
                Me.txtMaTK12.Text = .MaTK12
                Me.txtSoTK3.Text = IIf(.SoTK3 <> 0, .SoTK3.ToString("###,###,###,###.00"), 0)
                Me.txtSoTK4.Text = IIf(.SoTK4 <> 0, .SoTK4.ToString("###,###,###,###.00"), 0)
                Me.txtSoTK5.Text = IIf(.SoTK5 <> 0, .SoTK5.ToString("###,###,###,###.00"), 0)
                Me.txtSoTK6.Text = IIf(.SoTK6 <> 0, .SoTK6.ToString("###,###,###,###.00"), 0)
                Me.txtSoTK7.Text = IIf(.SoTK7 <> 0, .SoTK7.ToString("###,###,###,###.00"), 0)
                Me.txtSoTK8.Text = IIf(.SoTK8 <> 0, .SoTK8.ToString("###,###,###,###.00"), 0)
                Me.txtSoTK9.Text = IIf(.SoTK9 <> 0, .SoTK9.ToString("###,###,###,###.00"), 0)
                Me.txtSoTK10.Text = IIf(.SoTK10 <> 0, .SoTK10.ToString("###,###,###,###.00"), 0)

            End With
            ShowObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "DMUC_CHTaiKhoanThongKe_Cls", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            ShowObject = False
        End Try
    End Function
    ''' <summary>
    ''' Copies the text boxes back into the current object, trimming the text fields. It returns
    ''' True only when every field converts; otherwise it shows the error and returns False.
    ''' </summary>
    Friend Function TakeObject() As Boolean
        Try
            With Me.mvarObjCurrent
                ' Unlike the numeric boxes below, Parent has no fallback for empty text, so
                ' txtParent must hold a number or the conversion throws and TakeObject fails.
                .Parent = CInt(Me.txtParent.Text)
                .Ma = Me.txtMa.Text.Trim()
                .Ten = Me.txtTen.Text.Trim()
                .GhiChu = Me.txtGhiChu.Text.Trim()
                .MaTK1 = Me.txtMaTK1.Text.Trim()
                .MaTK2 = Me.txtMaTK2.Text.Trim()
                .MaTK3 = Me.txtMaTK3.Text.Trim()
                .MaTk4 = Me.txtMaTk4.Text.Trim()
                ' An empty box becomes 0, and otherwise CInt converts and rounds to an integer.
                ' For example, "2.6" becomes 3 and "2.5" becomes 2, since CInt rounds halves to
                ' the even number.
                .SoTK1 = If(Me.txtSoTK1.Text.Trim() <> "", CInt(Me.txtSoTK1.Text.Trim()), 0)
                .SoTK2 = If(Me.txtSoTK2.Text.Trim() <> "", CInt(Me.txtSoTK2.Text.Trim()), 0)
                .FlagType = If(Me.txtFlagType.Text.Trim() <> "", CInt(Me.txtFlagType.Text.Trim()), 0)
                .Status = If(Me.txtStatus.Text.Trim() <> "", CInt(Me.txtStatus.Text.Trim()), 0)
                .TinhChat = Me.txtTinhChat.Text.Trim()
                .MaTK5 = Me.txtMaTK5.Text.Trim()
                .MaTK6 = Me.txtMaTK6.Text.Trim()
                .MaTK7 = Me.txtMaTK7.Text.Trim()
                .MaTK8 = Me.txtMaTK8.Text.Trim()
                .MaTK9 = Me.txtMaTK9.Text.Trim()
                .MaTK10 = Me.txtMaTK10.Text.Trim()
                .MaTK11 = Me.txtMaTK11.Text.Trim()
                .MaTK12 = Me.txtMaTK12.Text.Trim()
                .SoTK3 = If(Me.txtSoTK3.Text.Trim() <> "", CInt(Me.txtSoTK3.Text.Trim()), 0)
                .SoTK4 = If(Me.txtSoTK4.Text.Trim() <> "", CInt(Me.txtSoTK4.Text.Trim()), 0)
                ' SoTK5 is read with CDbl to match its Double grid column, so "2.5" keeps its
                ' fraction here, while the Integer fields round it.
                .SoTK5 = If(Me.txtSoTK5.Text.Trim() <> "", CDbl(Me.txtSoTK5.Text.Trim()), 0)
                .SoTK6 = If(Me.txtSoTK6.Text.Trim() <> "", CInt(Me.txtSoTK6.Text.Trim()), 0)
                .SoTK7 = If(Me.txtSoTK7.Text.Trim() <> "", CDbl(Me.txtSoTK7.Text.Trim()), 0)
                .SoTK8 = If(Me.txtSoTK8.Text.Trim() <> "", CDbl(Me.txtSoTK8.Text.Trim()), 0)
                .SoTK9 = If(Me.txtSoTK9.Text.Trim() <> "", CDbl(Me.txtSoTK9.Text.Trim()), 0)
                .SoTK10 = If(Me.txtSoTK10.Text.Trim() <> "", CDbl(Me.txtSoTK10.Text.Trim()), 0)
            End With
            TakeObject = True
        Catch ex As Exception
            ' On a failed conversion the fields assigned before the failing box keep their new
            ' values in the shared object, and the function falls through to return False.
            MessageBox.Show(ex.Message.ToString, mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function


    Public Function PrepareControls() As Boolean
        Try
            PrepareControls = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    ''' <summary>
    ''' Blanks the code boxes and puts 0 in the numeric boxes; txtParent is left as it is and the
    ''' current object is not changed.
    ''' </summary>
    Protected Friend Function ResetControls() As Boolean
        Try
            Me.txtMa.Text = ""
            Me.txtTen.Text = ""
            Me.txtGhiChu.Text = ""
            Me.txtMaTK1.Text = ""
            Me.txtMaTK2.Text = ""
            Me.txtMaTK3.Text = ""
            Me.txtMaTk4.Text = ""
            Me.txtSoTK1.Text = "0"
            Me.txtSoTK2.Text = "0"
            Me.txtFlagType.Text = "0"
            Me.txtStatus.Text = "0"
            Me.txtTinhChat.Text = ""
            Me.txtMaTK5.Text = ""
            Me.txtMaTK6.Text = ""
            Me.txtMaTK7.Text = ""
            Me.txtMaTK8.Text = ""
            Me.txtMaTK9.Text = ""
            Me.txtMaTK10.Text = ""
            Me.txtMaTK11.Text = ""
            Me.txtMaTK12.Text = ""
            Me.txtSoTK3.Text = "0"
            Me.txtSoTK4.Text = "0"
            Me.txtSoTK5.Text = "0"
            Me.txtSoTK6.Text = "0"
            Me.txtSoTK7.Text = "0"
            Me.txtSoTK8.Text = "0"
            Me.txtSoTK9.Text = "0"
            Me.txtSoTK10.Text = "0"
            ResetControls = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            ResetControls = False
        End Try

    End Function

    Private Sub txtFind_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    End Sub


    Private Sub txtFind_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each change to the search text sends the search start row back to 0.
        SerarchRowStart = 0
    End Sub

    Private Sub mnuFileUpdateObject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        UpdateObject()
    End Sub

    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call cmdClose_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Starts a new entry: a fresh object with default values is shown in the boxes. UpdateObject
    ''' copies the collection's DataIOMethod, TableName and Title onto it before saving, so they
    ''' need not be set here.
    ''' </summary>
    Private Function InsertObject() As Boolean
        mvarObjCurrent = New DMUC_CHTaiKhoanThongKe_Cls()
        mvarObjCurrent.SET_DEF_VAL()
        Me.ShowObject()
    End Function
    ''' <summary>
    ''' Saves the edited object: CheckValid and TakeObject run first, and AndAlso skips TakeObject
    ''' when CheckValid fails. After a successful save the grid is updated and a new blank object is
    ''' shown. When saving an existing object fails, that object is reloaded; otherwise the function
    ''' returns False without changing the grid.
    ''' </summary>
    Private Function UpdateObject() As Boolean
        If CheckValid() AndAlso TakeObject() Then
            Dim mInsert As Boolean
            ' The object is given the collection's I/O method, table and title so that it saves to
            ' the same place the collection loads from.
            mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.TableName = mvarCol.TableName
            mvarObjCurrent.Title = mvarCol.Title
            ' An ID of 0 marks an object that was never saved. The flag is taken before Save,
            ' since Save may give the object its ID; for example, a new entry with ID 0 is added
            ' to mvarCol and appended as a new grid row.
            mInsert = (mvarObjCurrent.ID = 0)
            'Transaction
            mvarObjCurrent.DBWork = Me.Col.DBWork
            ' The database work set just before Save is the collection's, so the save runs within
            ' the collection's DBWork.
            If mvarObjCurrent.Save Then
                'Add To Coll
                If mInsert Then
                    mvarCol.Add(mvarObjCurrent)
                End If
                'Show Object
                If mInsert Then
                    ' A new object has no row yet, so one is appended; an existing object's row is
                    ' CurrRow, and its cells are rewritten in place by the Shared overload.
                    Me.ShowToXceedGrid(mvarObjCurrent)
                Else
                    ShowToXceedGrid(mvarObjCurrent, CurrRow)
                End If
                ' After saving, the editor moves to a fresh default object with the collection's
                ' settings. Any further OK then inserts a new entry instead of saving the one just
                ' written.
                mvarObjCurrent = New DMUC_CHTaiKhoanThongKe_Cls()
                mvarObjCurrent.SET_DEF_VAL()
                mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
                mvarObjCurrent.Title = mvarCol.Title
                mvarObjCurrent.TableName = mvarCol.TableName
                Me.ShowObject()
                UpdateObject = True
                Exit Function
            ElseIf Not mInsert Then
                ' The edits were already written into the shared object by TakeObject, so
                ' reloading it puts back the stored values that its grid row and the collection
                ' entry refer to.
                mvarObjCurrent.Load()
                UpdateObject = False
            End If
        End If
    End Function
    ''' <summary>
    ''' Deletes the current object after confirmation. An unsaved object (ID 0) is only redisplayed,
    ''' and after a successful delete the whole list is reloaded through RefreshData instead of
    ''' removing a single row.
    ''' </summary>
    Private Function DeleteObject() As Boolean
        If mvarObjCurrent IsNot Nothing Then
            If mvarObjCurrent.ID = 0 Then
                Me.ShowObject()
            Else
                ' Nothing changes when the user answers No or when Delete reports failure.
                If MessageBox.Show("Are you sure to Delete this Object", "Account Setting", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    If mvarObjCurrent.Delete Then
                        ' Reloading rebuilds the rows, selects the first remaining one and shows
                        ' it, or shows a blank object when none remain.
                        RefreshData()
                    End If
                End If
            End If
        End If
    End Function
    Private Sub mnuFileInsertObject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        InsertObject()
    End Sub
    Private Sub mnuFileDeleteObject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DeleteObject()
    End Sub
End Class
