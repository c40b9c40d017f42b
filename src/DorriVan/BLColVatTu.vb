' Holds BLVatTu items in a SortedList keyed by integers and fills it from stored procedures whose
' names start with the TableName set in the constructor. The plain loaders use the SqlClient
' connection DBWork, and the loader overloads that take an extra Boolean use the OleDb connection
' ACCWork. Each loader buffers all rows, closes the reader, builds one BLVatTu per row from
' columns 0 to 11 by position, copies the connection settings onto it, loads its NhomHang and
' appends it through the plain Add. Loaders never clear the list, so two loads in a row stack
' their results; call RemoveAll first to replace them. Most methods show errors in message boxes
' instead of throwing, and the UI helpers push the values, in key order, into a ListView, a
' ComboBox or a picking form.
Option Strict Off
Option Explicit On 
Imports System.Data.SqlClient
Public Class BLColVatTu
    Inherits FentaNor.ZENLETECBaseDataClass
    Implements System.Collections.IEnumerable

#Region " Collection base methods "
    ''' <summary>
    ''' Backing store for the collection. Keys are Integers from one of three Add overloads:
    ''' generated, taken from the object's ID, or given by the caller. Values are BLVatTu.
    ''' SortedList keeps entries in ascending key order, so enumeration follows keys, not the time
    ''' of adding. Mixing overloads in one collection can make keys collide, and a collision is only
    ''' shown as a message.
    ''' </summary>
    Dim mCol As New SortedList

    'Thêm một đối tượng vào collections
    Public Sub Add(ByRef mObj As BLVatTu)
        Try
            ' The key is one past the highest key held, or 0 when empty, so entries keep insertion
            ' order and a key left free by Remove is not reused. A duplicate key still makes
            ' SortedList throw. The message box shows it and the item is not added.
            If mCol.Count = 0 Then
                ' An empty list, whether new or just cleared by RemoveAll, starts numbering at 0.
                mCol.Add(0, mObj)
            Else
                ' GetKey(Count - 1) is the largest key, because the list is sorted. Example: with
                ' keys 0 and 4 held, the new key is 4 + 1 = 5. A key set by the nKey overload
                ' above the others therefore moves all later generated keys past it.
                mCol.Add(CInt(mCol.GetKey(mCol.Count - 1)) + 1, mObj)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    'KeyID: Lấy nó dựa vào thuộc tính ID của đối tượng
    Public Sub Add(ByRef mObj As BLVatTu, ByRef KeyID As Boolean)
        Try
            mCol.Add(mObj.ID, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    'KeyBy
    Public Sub Add(ByRef mObj As BLVatTu, ByRef nKey As Integer)
        Try
            ' The caller chooses the key. The entry is placed by sort order, not at the end, and a
            ' later plain Add continues from the largest key held.
            mCol.Add(nKey, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    'Lấy về đối tượng theo thứ tự trong tập hợp
    Default Public Overloads ReadOnly Property Item(ByVal vntIndexKey As Object) As BLVatTu
        Get
            'Lấy về phần tử của tập hợp dựa vào key.
            'Chú ý rằng hàm này là hàm được sử dụng mặc định.
            'Do đó có thể tham chiếu đến các phần tử của tập hợp 
            '1 cách ngắn gọn: x = Col(key)
            Try
                ' This looks up by key, not by position. The two agree only while the keys are 0
                ' to Count - 1, as they are after plain Adds into an empty list with no removals.
                ' SortedList returns Nothing for a key it does not hold. A Nothing key, or a key
                ' that cannot be compared with the stored Integers, throws; the error is shown and
                ' Nothing is returned.
                Item = CType(mCol.Item(vntIndexKey), BLVatTu)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Get
    End Property

    'Trả lại số lượng các phần tử của Collection
    Public ReadOnly Property Count() As Integer
        Get
            ' Counts entries of every key kind, including any added under ID or caller keys.
            Count = mCol.Count
        End Get
    End Property
    'Trả lại một tham chiếu đến một đối tượng IEnumerator để sử dụng trong câu lệnh For Each ... Next
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        ' Yields the values in ascending key order. Adding or removing items during a For Each
        ' over this enumerator invalidates it, so collect the changes first.
        GetEnumerator = mCol.Values.GetEnumerator
    End Function
    'Bỏ phần tử khỏi collections 
    Public Sub Remove(ByRef mObj As BLVatTu)
        ' Removes the entry holding this object, whatever its key. If the object is not held, it
        ' removes an entry whose key equals its ID, such as one added with the KeyID overload.
        Dim idx As Integer = mCol.IndexOfValue(mObj)
        ' IndexOfValue searches the values one by one with Equals. If the key fallback finds
        ' nothing, SortedList leaves the list unchanged and raises no error. mObj must not be
        ' Nothing, because mObj.ID is read on the fallback path and this method has no Try.
        If idx >= 0 Then mCol.RemoveAt(idx) Else mCol.Remove(mObj.ID)
    End Sub
#End Region

    Public Sub New()
        ' The prefix for every stored procedure name used below. For example, LoadAll calls
        ' "DMUC_CHVatTu_Load_All", and LoadByParent calls "DMUC_CHVatTu_Load_ByParent".
        TableName = "DMUC_CHVatTu"

    End Sub

#Region "Public methods "

    ''' <summary>
    ''' Returns True only if every row was turned into an item and added. On any exception it shows
    ''' the message and returns False, and items added before the failure stay in the list.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim ReturnValue As Boolean
        Dim stPROC As String
        Dim sqlComm As New SqlCommand
        Dim sqlReader As SqlDataReader
        Dim mObj As BLVatTu
        Dim arrList As ArrayList
        Dim objItem As Object
        Dim arrItem() As Object
        Try
            stPROC = TableName & "_Load_All"
            sqlComm.CommandText = stPROC
            sqlComm.Connection = DBWork
            sqlComm.CommandType = Data.CommandType.StoredProcedure

            ' All rows are read into arrList and the reader is closed before any item is built. As
            ' a result, no reader is open on DBWork when NhomHang, which is handed the same
            ' connection, calls Load. A SqlConnection without multiple active result sets allows
            ' only one open reader.
            sqlReader = sqlComm.ExecuteReader
            arrList = New ArrayList
            While sqlReader.Read()
                ' ReDim gives each row a new array sized to the column count. arrList keeps
                ' references, so reusing one array would leave every entry pointing at the last
                ' row's values.
                ReDim arrItem(sqlReader.FieldCount - 1)
                sqlReader.GetValues(arrItem)
                arrList.Add(arrItem)
                arrItem = Nothing
            End While
            sqlReader.Close()
            For Each objItem In arrList
                mObj = New BLVatTu
                mObj.TableName = TableName
                mObj.DBWork = DBWork
                mObj.ACCWork = ACCWork
                mObj.DataIOMethod = DataIOMethod
                mObj.Title = Title
                ' Columns are read by position: 0 ID, 1 Parent, 2 to 10 text fields, 11 group ID.
                ' A NULL text column becomes an empty string, because DBNull.ToString returns one.
                ' A NULL in column 0, 1 or 11 makes CType throw, and that aborts the rest of the
                ' load.
                mObj.ID = CType(objItem(0), Integer)
                mObj.Parent = CType(objItem(1), Integer)
                mObj.Ma = objItem(2).ToString.Trim
                mObj.Ten = objItem(3).ToString.Trim
                mObj.TenNN = objItem(4).ToString.Trim
                mObj.QuyCach = objItem(5).ToString.Trim
                mObj.QuyCachNN = objItem(6).ToString.Trim
                mObj.DonViTinh = objItem(7).ToString.Trim
                mObj.DonViTinh2 = objItem(8).ToString.Trim
                mObj.GhiChu1 = objItem(9).ToString.Trim
                mObj.GhiChu2 = objItem(10).ToString.Trim
                mObj.NhomHang.ID = CType(objItem(11), Integer)
                '---LoadMoreInfor---
                mObj.DBWork = DBWork
                mObj.TableName = TableName
                mObj.DataIOMethod = DataIOMethod
                mObj.NhomHang.DBWork = DBWork
                mObj.NhomHang.DataIOMethod = DataIOMethod
                ' Runs one further load per row for the item's group, so N rows cost N more calls
                ' after the main query.
                mObj.NhomHang.Load()
                '-----------------
                Add(mObj)
                mObj = Nothing
            Next
            ReturnValue = True
        Catch ex As Exception
            ' The check covers both a failure before ExecuteReader returned, when sqlReader is
            ' still Nothing, and a failure after the reader was closed.
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ReturnValue
    End Function
    ''' <summary>
    ''' Same steps as LoadAll, but on ACCWork with OleDb. The IsAccess value is never read; passing
    ''' any Boolean selects this path, which also calls NhomHang.Load(True).
    ''' </summary>
    Public Function LoadAll(ByVal IsAccess As Boolean) As Boolean
        Dim ReturnValue As Boolean = False
        Dim stPROC As String
        Dim sqlComm As New Data.OleDb.OleDbCommand
        Dim sqlReader As Data.OleDb.OleDbDataReader
        Dim mObj As BLVatTu
        Dim arrList As ArrayList
        Dim objItem As Object
        Dim arrItem() As Object
        Try
            stPROC = TableName & "_Load_All"
            sqlComm.CommandText = stPROC
            sqlComm.Connection = ACCWork
            sqlComm.CommandType = Data.CommandType.StoredProcedure

            sqlReader = sqlComm.ExecuteReader
            arrList = New ArrayList
            While sqlReader.Read()
                ReDim arrItem(sqlReader.FieldCount - 1)
                sqlReader.GetValues(arrItem)
                arrList.Add(arrItem)
                arrItem = Nothing
            End While
            sqlReader.Close()
            For Each objItem In arrList
                mObj = New BLVatTu
                mObj.TableName = TableName
                mObj.DBWork = DBWork
                mObj.ACCWork = ACCWork
                mObj.DataIOMethod = DataIOMethod
                mObj.Title = Title
                mObj.ID = CType(objItem(0), Integer)
                mObj.Parent = CType(objItem(1), Integer)
                mObj.Ma = objItem(2).ToString.Trim
                mObj.Ten = objItem(3).ToString.Trim
                mObj.TenNN = objItem(4).ToString.Trim
                mObj.QuyCach = objItem(5).ToString.Trim
                mObj.QuyCachNN = objItem(6).ToString.Trim
                mObj.DonViTinh = objItem(7).ToString.Trim
                mObj.DonViTinh2 = objItem(8).ToString.Trim
                mObj.GhiChu1 = objItem(9).ToString.Trim
                mObj.GhiChu2 = objItem(10).ToString.Trim
                mObj.NhomHang.ID = CType(objItem(11), Integer)
                '---LoadMoreInfor---
                mObj.DBWork = DBWork
                mObj.TableName = TableName
                mObj.DataIOMethod = DataIOMethod
                mObj.NhomHang.DBWork = DBWork
                mObj.NhomHang.DataIOMethod = DataIOMethod
                mObj.NhomHang.Load(True)
                '-----------------
                Add(mObj)
                mObj = Nothing
            Next
            ReturnValue = True
        Catch ex As Exception
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ReturnValue
    End Function


    Public Function LoadByParent(ByRef Parent As Integer) As Boolean
        Dim ReturnValue As Boolean
        Dim stPROC As String
        Dim sqlComm As New SqlCommand
        Dim sqlReader As SqlDataReader
        Dim mObj As BLVatTu
        Dim arrList As ArrayList
        Dim objItem As Object
        Dim arrItem() As Object
        Try
            stPROC = TableName & "_Load_ByParent"
            sqlComm.CommandText = stPROC
            sqlComm.Connection = DBWork
            ' The parameter must be added before ExecuteReader. Without it the procedure call
            ' fails, and the error goes to the catch block.
            sqlComm.Parameters.AddWithValue("@mvarParent", Parent)
            sqlComm.CommandType = Data.CommandType.StoredProcedure

            sqlReader = sqlComm.ExecuteReader
            arrList = New ArrayList
            While sqlReader.Read()
                ReDim arrItem(sqlReader.FieldCount - 1)
                sqlReader.GetValues(arrItem)
                arrList.Add(arrItem)
                arrItem = Nothing
            End While
            sqlReader.Close()
            For Each objItem In arrList
                mObj = New BLVatTu
                mObj.TableName = TableName
                mObj.DBWork = DBWork
                mObj.ACCWork = ACCWork
                mObj.DataIOMethod = DataIOMethod
                mObj.Title = Title
                mObj.ID = CType(objItem(0), Integer)
                mObj.Parent = CType(objItem(1), Integer)
                mObj.Ma = objItem(2).ToString.Trim
                mObj.Ten = objItem(3).ToString.Trim
                mObj.TenNN = objItem(4).ToString.Trim
                mObj.QuyCach = objItem(5).ToString.Trim
                mObj.QuyCachNN = objItem(6).ToString.Trim
                mObj.DonViTinh = objItem(7).ToString.Trim
                mObj.DonViTinh2 = objItem(8).ToString.Trim
                mObj.GhiChu1 = objItem(9).ToString.Trim
                mObj.GhiChu2 = objItem(10).ToString.Trim
                mObj.NhomHang.ID = CType(objItem(11), Integer)
                '---LoadMoreInfor---
                mObj.NhomHang.DBWork = DBWork
                mObj.NhomHang.DataIOMethod = DataIOMethod
                mObj.NhomHang.Load()
                '-----------------
                Add(mObj)
                mObj = Nothing
            Next
            ReturnValue = True
        Catch ex As Exception
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ReturnValue
    End Function
    ''' <summary>
    ''' The OleDb counterpart of LoadByParent over ACCWork. IsAccess only selects the overload.
    ''' </summary>
    Public Function LoadByParent(ByRef Parent As Integer, ByVal IsAccess As Boolean) As Boolean
        Dim ReturnValue As Boolean
        Dim stPROC As String
        Dim sqlComm As New Data.OleDb.OleDbCommand
        Dim sqlReader As Data.OleDb.OleDbDataReader
        Dim mObj As BLVatTu
        Dim arrList As ArrayList
        Dim objItem As Object
        Dim arrItem() As Object
        Try
            stPROC = TableName & "_Load_ByParent"
            sqlComm.CommandText = stPROC
            sqlComm.Connection = ACCWork
            ' OleDb binds parameters by position, not by name. If the procedure ever takes more
            ' inputs, their order here must match its declared order.
            sqlComm.Parameters.AddWithValue("@mvarParent", Parent)
            sqlComm.CommandType = Data.CommandType.StoredProcedure

            sqlReader = sqlComm.ExecuteReader
            arrList = New ArrayList
            While sqlReader.Read()
                ReDim arrItem(sqlReader.FieldCount - 1)
                sqlReader.GetValues(arrItem)
                arrList.Add(arrItem)
                arrItem = Nothing
            End While
            sqlReader.Close()
            For Each objItem In arrList
                mObj = New BLVatTu
                mObj.TableName = TableName
                mObj.DBWork = DBWork
                mObj.ACCWork = ACCWork
                mObj.DataIOMethod = DataIOMethod
                mObj.Title = Title
                mObj.ID = CType(objItem(0), Integer)
                mObj.Parent = CType(objItem(1), Integer)
                mObj.Ma = objItem(2).ToString.Trim
                mObj.Ten = objItem(3).ToString.Trim
                mObj.TenNN = objItem(4).ToString.Trim
                mObj.QuyCach = objItem(5).ToString.Trim
                mObj.QuyCachNN = objItem(6).ToString.Trim
                mObj.DonViTinh = objItem(7).ToString.Trim
                mObj.DonViTinh2 = objItem(8).ToString.Trim
                mObj.GhiChu1 = objItem(9).ToString.Trim
                mObj.GhiChu2 = objItem(10).ToString.Trim
                mObj.NhomHang.ID = CType(objItem(11), Integer)
                '---LoadMoreInfor---
                mObj.NhomHang.DBWork = DBWork
                mObj.NhomHang.DataIOMethod = DataIOMethod
                mObj.NhomHang.Load(True)
                '-----------------
                Add(mObj)
                mObj = Nothing
            Next
            sqlComm = Nothing
            ReturnValue = True
        Catch ex As Exception
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ReturnValue
    End Function

#End Region
#Region "Load All Childrent of ParentID"
    Public Function LoadAllChildrent(ByRef ParentID As Integer) As Boolean
        Dim ReturnValue As Boolean
        Dim stPROC As String
        Dim sqlComm As New SqlCommand
        Dim sqlReader As SqlDataReader
        Dim mObj As BLVatTu
        Dim arrList As ArrayList
        Dim objItem As Object
        Dim arrItem() As Object
        Try
            stPROC = TableName & "_Load_AllChildrent"
            sqlComm.CommandText = stPROC
            sqlComm.Connection = DBWork
            sqlComm.Parameters.AddWithValue("@mvarID", ParentID)
            sqlComm.CommandType = Data.CommandType.StoredProcedure

            sqlReader = sqlComm.ExecuteReader
            arrList = New ArrayList
            While sqlReader.Read()
                ReDim arrItem(sqlReader.FieldCount - 1)
                sqlReader.GetValues(arrItem)
                arrList.Add(arrItem)
                arrItem = Nothing
            End While
            sqlReader.Close()
            For Each objItem In arrList
                mObj = New BLVatTu
                mObj.TableName = TableName
                mObj.DBWork = DBWork
                mObj.ACCWork = ACCWork
                mObj.DataIOMethod = DataIOMethod
                mObj.Title = Title
                mObj.ID = CType(objItem(0), Integer)
                mObj.Parent = CType(objItem(1), Integer)
                mObj.Ma = objItem(2).ToString.Trim
                mObj.Ten = objItem(3).ToString.Trim
                mObj.TenNN = objItem(4).ToString.Trim
                mObj.QuyCach = objItem(5).ToString.Trim
                mObj.QuyCachNN = objItem(6).ToString.Trim
                mObj.DonViTinh = objItem(7).ToString.Trim
                mObj.DonViTinh2 = objItem(8).ToString.Trim
                mObj.GhiChu1 = objItem(9).ToString.Trim
                mObj.GhiChu2 = objItem(10).ToString.Trim
                mObj.NhomHang.ID = CType(objItem(11), Integer)
                '---LoadMoreInfor---
                mObj.NhomHang.DBWork = DBWork
                mObj.NhomHang.DataIOMethod = DataIOMethod
                mObj.NhomHang.Load()
                '-----------------
                Add(mObj)
                mObj = Nothing
            Next
            sqlComm = Nothing
            ReturnValue = True
        Catch ex As Exception
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ReturnValue
    End Function

    ''' <summary>
    ''' The OleDb counterpart over ACCWork. IsAccess is declared ByRef, but its value is neither
    ''' read nor changed.
    ''' </summary>
    Public Function LoadAllChildrent(ByRef ParentID As Integer, ByRef IsAccess As Boolean) As Boolean
        Dim ReturnValue As Boolean
        Dim stPROC As String
        Dim sqlComm As New Data.OleDb.OleDbCommand
        Dim sqlReader As Data.OleDb.OleDbDataReader
        Dim mObj As BLVatTu
        Dim arrList As ArrayList
        Dim objItem As Object
        Dim arrItem() As Object
        Try
            stPROC = TableName & "_Load_AllChildrent"
            sqlComm.CommandText = stPROC
            sqlComm.Connection = ACCWork
            sqlComm.Parameters.AddWithValue("@mvarID", ParentID)
            sqlComm.CommandType = Data.CommandType.StoredProcedure

            sqlReader = sqlComm.ExecuteReader
            arrList = New ArrayList
            While sqlReader.Read()
                ReDim arrItem(sqlReader.FieldCount - 1)
                sqlReader.GetValues(arrItem)
                arrList.Add(arrItem)
                arrItem = Nothing
            End While
            sqlReader.Close()
            For Each objItem In arrList
                mObj = New BLVatTu
                mObj.TableName = TableName
                mObj.DBWork = DBWork
                mObj.ACCWork = ACCWork
                mObj.DataIOMethod = DataIOMethod
                mObj.Title = Title
                mObj.ID = CType(objItem(0), Integer)
                mObj.Parent = CType(objItem(1), Integer)
                mObj.Ma = objItem(2).ToString.Trim
                mObj.Ten = objItem(3).ToString.Trim
                mObj.TenNN = objItem(4).ToString.Trim
                mObj.QuyCach = objItem(5).ToString.Trim
                mObj.QuyCachNN = objItem(6).ToString.Trim
                mObj.DonViTinh = objItem(7).ToString.Trim
                mObj.DonViTinh2 = objItem(8).ToString.Trim
                mObj.GhiChu1 = objItem(9).ToString.Trim
                mObj.GhiChu2 = objItem(10).ToString.Trim
                mObj.NhomHang.ID = CType(objItem(11), Integer)
                '---LoadMoreInfor---
                mObj.NhomHang.DBWork = DBWork
                mObj.NhomHang.DataIOMethod = DataIOMethod
                mObj.NhomHang.Load(True)
                '-----------------
                Add(mObj)
                mObj = Nothing
            Next
            ReturnValue = True
        Catch ex As Exception
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ReturnValue
    End Function

#End Region

#Region "User control interactivied"
    ''' <summary>
    ''' Opens frmVatTu in input mode with the given group and this collection, and returns True only
    ''' when the dialog closes with OK. A Nothing NhomHang throws when its Ten is read; the error is
    ''' shown and False is returned.
    ''' </summary>
    Public Function InputData(ByRef NhomHang As FentaNor.BLMaTenParent, Optional ByRef frmCaption As String = "") As Boolean
        Dim ReturnValue As Boolean
        Dim frm As New frmVatTu
        Try
            frm.InputData = True
            frm.NhomHang = NhomHang
            frm.txtNhomHang.Text = frm.NhomHang.Ten
            frm.Col = Me
            ' Trim of Nothing gives an empty string, so the default or a blank caption keeps the
            ' form's own title.
            If Trim(frmCaption) <> "" Then frm.Text = frmCaption
            frm.ShowDialog()
            If frm.DialogResult = DialogResult.OK Then
                '-----------------------------------------------------
                ReturnValue = True
            Else : ReturnValue = False
            End If
            ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it is
            ' disposed here once its result has been read.
            frm.Dispose()
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            ReturnValue = False
        End Try
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Appends rows to Lv without clearing it first and always returns True. The optional first row
    ''' is an "add new" placeholder, followed by one row per item, written in key order by each
    ''' item's own ShowToListView.
    ''' </summary>
    Public Function ShowToListView(ByVal Lv As ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        ' Removing the sorter keeps the rows in the order they are added, so the placeholder stays
        ' above the data rows.
        If Not Lv Is Nothing Then Lv.ListViewItemSorter = Nothing
        Dim li As ListViewItem
        Dim _lv As Object
        Dim i As Integer
        If AddItem Then
            li = New ListViewItem()
            li.Text = "<Thêm mới>..."
            ' The fixed tag string is how code that reads the Tag can tell the placeholder apart
            ' from data rows.
            li.Tag = ("ZENLETEC_ADDNEW")
            Lv.Items.Add(li)
            ' A ListViewItem already holds one subitem for its text, so a list view with 3 columns
            ' gets 3 blank subitems here and 4 in all.
            For i = 1 To Lv.Columns.Count
                li.SubItems.Add("")
            Next
            ' The bold font is built from the item's current font, keeping its family and size.
            li.Font = New Drawing.Font(li.Font, li.Font.Style Or Drawing.FontStyle.Bold)
        End If
        For Each obj As BLVatTu In mCol.Values
            '-----------------------------------------------------
            _lv = Lv
            ' Lv is passed through an Object variable, so the call is late-bound under Option
            ' Strict Off, and the reference in _lv is copied back into Lv afterwards.
            obj.ShowToListView(_lv)
            Lv = _lv
        Next
        Return True
    End Function
    ''' <summary>
    ''' Lists every item in a frmListview dialog and returns frm.mObjSelected when the user confirms
    ''' with OK. On Cancel, or after an error has been shown, the function reaches its end and
    ''' returns Nothing, so callers must check for Nothing.
    ''' </summary>
    Public Function ChoiseItemFromList(Optional ByRef frmCaption As String = "") As BLVatTu
        Try
            Dim frm As New frmListview
            If frmCaption.Trim <> "" Then frm.Text = frmCaption
            frm.mColShow = Me
            ' The column headers are created before any rows are added, so each row's subitems
            ' land under existing columns.
            frm.CreateColumnHeader()
            For Each obj As BLVatTu In mCol.Values
                '-----------------------------------------------------
                obj.ShowToListView(frm.lvListview)
            Next
            frm.ShowDialog()
            ' Only on OK is the selection read; the form is disposed either way.
            If frm.DialogResult = DialogResult.OK Then
                Dim m As BLVatTu = frm.mObjSelected
                frm.Dispose()
                Return m
            Else
                frm.Dispose()
            End If
        Catch ex As Exception
            Dim str As String = ex.ToString & vbCrLf
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Empties the list, so the next plain Add starts again at key 0.
    ''' </summary>
    Public Sub RemoveAll()
        mCol.Clear()
    End Sub

    ''' <summary>
    ''' Replaces the combo box contents with the item objects themselves, in key order. The ComboBox
    ''' shows each one through its ToString unless a DisplayMember is set. It returns True on
    ''' success; after an error has been shown it returns False, the default value.
    ''' </summary>
    Public Function ShowToComboBox(ByRef cbShow As ComboBox) As Boolean
        Try

            cbShow.Items.Clear()
            '=======================================
            Dim mItem As BLVatTu
            '-----------------------------------
            For Each mItem In mCol.Values
                cbShow.Items.Add(mItem)
                mItem = Nothing
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

#Region " Project Methods "
    Public Function LoadByNhomHang(ByRef IDNhom As Integer) As Boolean
        Dim ReturnValue As Boolean
        Dim stPROC As String
        Dim sqlComm As New SqlCommand
        Dim sqlReader As SqlDataReader
        Dim mObj As BLVatTu
        Dim arrList As ArrayList
        Dim objItem As Object
        Dim arrItem() As Object
        Try
            stPROC = TableName & "_Load_ByNhomHang"
            sqlComm.CommandText = stPROC
            sqlComm.Connection = DBWork
            sqlComm.Parameters.AddWithValue("@mvarNhomHang", IDNhom)
            sqlComm.CommandType = Data.CommandType.StoredProcedure

            sqlReader = sqlComm.ExecuteReader
            arrList = New ArrayList
            While sqlReader.Read()
                ReDim arrItem(sqlReader.FieldCount - 1)
                sqlReader.GetValues(arrItem)
                arrList.Add(arrItem)
                arrItem = Nothing
            End While
            sqlReader.Close()
            For Each objItem In arrList
                mObj = New BLVatTu
                mObj.TableName = TableName
                mObj.DBWork = DBWork
                mObj.ACCWork = ACCWork
                mObj.DataIOMethod = DataIOMethod
                mObj.Title = Title
                mObj.ID = CType(objItem(0), Integer)
                mObj.Parent = CType(objItem(1), Integer)
                mObj.Ma = objItem(2).ToString.Trim
                mObj.Ten = objItem(3).ToString.Trim
                mObj.TenNN = objItem(4).ToString.Trim
                mObj.QuyCach = objItem(5).ToString.Trim
                mObj.QuyCachNN = objItem(6).ToString.Trim
                mObj.DonViTinh = objItem(7).ToString.Trim
                mObj.DonViTinh2 = objItem(8).ToString.Trim
                mObj.GhiChu1 = objItem(9).ToString.Trim
                mObj.GhiChu2 = objItem(10).ToString.Trim
                mObj.NhomHang.ID = CType(objItem(11), Integer)
                '---LoadMoreInfor---
                mObj.NhomHang.DBWork = DBWork
                mObj.NhomHang.DataIOMethod = DataIOMethod
                mObj.NhomHang.Load()
                '-----------------
                Add(mObj)
                mObj = Nothing
            Next
            ReturnValue = True
        Catch ex As Exception
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ReturnValue
    End Function
    ''' <summary>
    ''' The OleDb counterpart of LoadByNhomHang over ACCWork. IsAccess only selects the overload,
    ''' and the parameter is bound by position.
    ''' </summary>
    Public Function LoadByNhomHang(ByRef IDNhom As Integer, ByVal IsAccess As Boolean) As Boolean
        Dim ReturnValue As Boolean
        Dim stPROC As String
        Dim sqlComm As New Data.OleDb.OleDbCommand
        Dim sqlReader As Data.OleDb.OleDbDataReader
        Dim mObj As BLVatTu
        Dim arrList As ArrayList
        Dim objItem As Object
        Dim arrItem() As Object
        Try
            stPROC = TableName & "_Load_ByNhomHang"
            sqlComm.CommandText = stPROC
            sqlComm.Connection = ACCWork
            sqlComm.Parameters.AddWithValue("@mvarNhomHang", IDNhom)
            sqlComm.CommandType = Data.CommandType.StoredProcedure

            sqlReader = sqlComm.ExecuteReader
            arrList = New ArrayList
            While sqlReader.Read()
                ReDim arrItem(sqlReader.FieldCount - 1)
                sqlReader.GetValues(arrItem)
                arrList.Add(arrItem)
                arrItem = Nothing
            End While
            sqlReader.Close()
            For Each objItem In arrList
                mObj = New BLVatTu
                mObj.TableName = TableName
                mObj.DBWork = DBWork
                mObj.ACCWork = ACCWork
                mObj.DataIOMethod = DataIOMethod
                mObj.Title = Title
                mObj.ID = CType(objItem(0), Integer)
                mObj.Parent = CType(objItem(1), Integer)
                mObj.Ma = objItem(2).ToString.Trim
                mObj.Ten = objItem(3).ToString.Trim
                mObj.TenNN = objItem(4).ToString.Trim
                mObj.QuyCach = objItem(5).ToString.Trim
                mObj.QuyCachNN = objItem(6).ToString.Trim
                mObj.DonViTinh = objItem(7).ToString.Trim
                mObj.DonViTinh2 = objItem(8).ToString.Trim
                mObj.GhiChu1 = objItem(9).ToString.Trim
                mObj.GhiChu2 = objItem(10).ToString.Trim
                mObj.NhomHang.ID = CType(objItem(11), Integer)
                '---LoadMoreInfor---
                mObj.NhomHang.DBWork = DBWork
                mObj.NhomHang.DataIOMethod = DataIOMethod
                mObj.NhomHang.Load(True)
                '-----------------
                Add(mObj)
                mObj = Nothing
            Next
            sqlComm = Nothing
            ReturnValue = True
        Catch ex As Exception
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Builds a new collection holding the same BLVatTu objects, not copies, whose NhomHang.ID
    ''' equals mObjNhom.ID. They are renumbered from 0 in the source's key order. Example: source
    ''' keys 0 to 4 with group IDs 7, 3, 7, 7, 2 and target 7 give keys 0, 1, 2, holding the items
    ''' from source keys 0, 2 and 3. If either argument is Nothing, the error is shown and Nothing
    ''' is returned.
    ''' </summary>
    Public Shared Function FindAllObjOfNhomHang(ByRef mObjNhom As FentaNor.BLMaTenParent, ByRef mColFind As BLColVatTu) As BLColVatTu
        Dim mCol As New BLColVatTu
        Try
            For Each objFind As BLVatTu In mColFind
                If objFind.NhomHang.ID = mObjNhom.ID Then
                    ' The plain Add generates sequential keys, so the source's keys are not
                    ' carried over.
                    mCol.Add(objFind)
                End If
            Next
            Return mCol
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

End Class
