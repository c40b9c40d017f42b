' Keeps a sorted collection of BFOTaiKhoanThongKe items and moves them between SQL Server stored
' procedures, the items' own Save and Delete, and WinForms controls. Each Load method runs a
' stored procedure and buffers every row as an object array before closing the reader. It then
' turns each row into an item through GetObject and appends it with the single-argument Add, so
' loaded items are keyed by their Count value and join whatever the collection already holds.
' Enumeration, the filters and the ShowTo methods all read mCol in ascending key order. Most
' methods catch their own exceptions, show them in a message box and return the type's default, so
' False or Nothing is the failure signal callers must check.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' DBWork, TableName, DataIOMethod and Title are used here without being declared, so they come
''' from the base data class; Save and Delete override its members and act on every held item.
''' </summary>
Public Class BFOColTaiKhoanThongKe
    Inherits FentaNor.ZENLETECBaseDataClass
    Implements System.Collections.IEnumerable
    ''' <summary>
    ''' Holds the items under whichever key the chosen Add overload supplies; SortedList orders by
    ''' key, so all keys must be comparable with one another (mixing Integer and String keys makes
    ''' Add throw) and a repeated key is rejected.
    ''' </summary>
    Private mCol As New SortedList
    ' Properties
    Public Property IsSaveInput As Boolean
    Public Property NguoiDung As BNH_SECURYTY05.BSNguoiDung
    ''' <summary>
    ''' When set, GetObject copies this name onto each item it builds; when Nothing, the items'
    ''' ReportFileName is left untouched.
    ''' </summary>
    Public Property ReportFileName As String

    ' Methods
    Public Function FilterByMa(ByVal sMa As String) As NHTransferAccount.BFOTaiKhoanThongKe
        ' Returns the first item in key order whose Ma matches, ignoring case; with no match the
        ' function ends without assignment and returns Nothing, and if sMa is Nothing the ToUpper
        ' call throws, the message box shows and Nothing is returned.
        Try
            Dim objTaiKhoanThongKe As NHTransferAccount.BFOTaiKhoanThongKe
            For Each objTaiKhoanThongKe In Me
                If objTaiKhoanThongKe.Ma.ToUpper = sMa.ToUpper Then
                    FilterByMa = objTaiKhoanThongKe
                    Exit Function
                End If
            Next
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, "Filter by Code", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Same search as FilterByMa but on MaTK3: case-insensitive, first match in key order, or
    ''' Nothing.
    ''' </summary>
    Public Function FilterByMaTK3(ByVal sMa As String) As NHTransferAccount.BFOTaiKhoanThongKe
        Try
            Dim objTaiKhoanThongKe As NHTransferAccount.BFOTaiKhoanThongKe
            For Each objTaiKhoanThongKe In Me
                If objTaiKhoanThongKe.MaTK3.ToUpper = sMa.ToUpper Then
                    FilterByMaTK3 = objTaiKhoanThongKe
                    Exit Function
                End If
            Next
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, "Filter by MaTK3", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Builds a new collection holding only items whose TinhChat matches ignoring case; the same
    ''' item objects are added, so changing one through the result changes it here too, and on an
    ''' exception Nothing is returned because the result is assigned only after the loop.
    ''' </summary>
    Public Function FilterByTinhChat(ByVal sTinhChat As String) As BFOColTaiKhoanThongKe
        Try
            Dim objCol As New BFOColTaiKhoanThongKe
            ' Only the connection is passed on; the new collection does not take this one's
            ' TableName, DataIOMethod or Title, which matters if it is later loaded, saved or
            ' deleted.
            objCol.DBWork = Me.DBWork
            For Each objTaiKhoanThongKe As BFOTaiKhoanThongKe In Me
                If objTaiKhoanThongKe.TinhChat.ToUpper = sTinhChat.ToUpper Then
                    ' The single-argument Add keys by the item's Count, so two matches with the
                    ' same Count collide: the second raises a message box inside Add and is left
                    ' out, while the loop carries on.
                    objCol.Add(objTaiKhoanThongKe)
                End If
            Next
            FilterByTinhChat = objCol
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, "Filter by nature", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Collects items whose MaTK2 is exactly "1" into a new collection sharing this connection; no
    ''' trimming is done here, so a MaTK2 of " 1" is not picked up.
    ''' </summary>
    Public Function FilterRebate() As BFOColTaiKhoanThongKe
        Try
            Dim objCol As New BFOColTaiKhoanThongKe
            objCol.DBWork = Me.DBWork
            For Each objTaiKhoanThongKe As BFOTaiKhoanThongKe In Me
                If objTaiKhoanThongKe.MaTK2 = "1" Then
                    objCol.Add(objTaiKhoanThongKe)
                End If
            Next
            FilterRebate = objCol
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, "Filter by nature", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Keys the item by its own Count property; Remove(mObj) looks up the same key, so that value
    ''' must stay the same while the item is held.
    ''' </summary>
    Public Sub Add(ByRef mObj As NHTransferAccount.BFOTaiKhoanThongKe)
        Try
            mCol.Add(mObj.Count, mObj)
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Keyed one past the highest key: with keys 0, 1, 2 the new key is 3, also after a Remove.
    ''' An Integer second argument selects this overload, not the Object-keyed one.
    ''' </summary>
    Public Sub Add(ByRef mObj As NHTransferAccount.BFOTaiKhoanThongKe, ByRef ColCount As Integer)
        ' The ColCount value is never read; only the next key is computed. CInt throws if the last
        ' key cannot be converted to Integer, which ends in the message box with nothing added.
        Try
            Dim nNext As Integer = 0
            If mCol.Count > 0 Then nNext = CInt(mCol.GetKey(mCol.Count - 1)) + 1
            mCol.Add(nNext, mObj)
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Stores under a caller-chosen key; because an Integer or Boolean second argument binds to the
    ''' other overloads, an integer key reaches this one only when passed as an Object variable.
    ''' </summary>
    Public Sub Add(ByRef mObj As NHTransferAccount.BFOTaiKhoanThongKe, ByRef Key As Object)
        Try
            mCol.Add(Key, mObj)
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Keys by the item's ID whatever the Boolean holds, even False; Remove(mObj, True) and Item
    ''' with the ID as an Object key match this scheme.
    ''' </summary>
    Public Sub Add(ByRef mObj As NHTransferAccount.BFOTaiKhoanThongKe, ByRef KeyID As Boolean)
        Try
            mCol.Add(mObj.ID, mObj)
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Turns one buffered row, an object array in column order, into a new item and hands it back
    ''' through the ByRef mObj; returns True on success, or False after a message box if any of the
    ''' first thirty columns is missing or cannot be converted, in which case the calling Load
    ''' stops.
    ''' </summary>
    Private Function GetObject(ByRef mObj As NHTransferAccount.BFOTaiKhoanThongKe, ByRef mRow As Object) As Boolean
        Try
            mObj = New NHTransferAccount.BFOTaiKhoanThongKe
            ' The item takes this collection's connection, table name, IO method and title, so its
            ' own Save and Delete run with the same settings.
            mObj.DBWork = Me.DBWork
            mObj.TableName = Me.TableName
            mObj.DataIOMethod = Me.DataIOMethod
            mObj.Title = Me.Title
            If ReportFileName IsNot Nothing Then
                mObj.ReportFileName = ReportFileName
            End If
            ' Columns are read by position, so the stored procedures must return them in this
            ' order; a DBNull becomes 0 for numeric fields and an empty string for text, e.g. a
            ' NULL in column 0 gives ID 0.
            mObj.ID = IIf(Not IsDBNull(mRow(0)), mRow(0), 0)
            mObj.Parent = IIf(Not IsDBNull(mRow(1)), mRow(1), 0)
            mObj.Ma = IIf(Not IsDBNull(mRow(2)), mRow(2), "")
            mObj.Ten = IIf(Not IsDBNull(mRow(3)), mRow(3), "")
            mObj.GhiChu = IIf(Not IsDBNull(mRow(4)), mRow(4), "")
            mObj.MaTK1 = IIf(Not IsDBNull(mRow(5)), mRow(5), "")
            mObj.MaTK2 = IIf(Not IsDBNull(mRow(6)), mRow(6), "")
            mObj.MaTK3 = IIf(Not IsDBNull(mRow(7)), mRow(7), "")
            mObj.MaTk4 = IIf(Not IsDBNull(mRow(8)), mRow(8), "")
            mObj.SoTK1 = IIf(Not IsDBNull(mRow(9)), mRow(9), 0)
            mObj.SoTK2 = IIf(Not IsDBNull(mRow(10)), mRow(10), 0)
            mObj.FlagType = IIf(Not IsDBNull(mRow(11)), mRow(11), 0)
            mObj.Status = IIf(Not IsDBNull(mRow(12)), mRow(12), 0)
            mObj.TinhChat = IIf(Not IsDBNull(mRow(13)), mRow(13), "")
            mObj.MaTK5 = IIf(Not IsDBNull(mRow(14)), mRow(14), "")
            mObj.MaTK6 = IIf(Not IsDBNull(mRow(15)), mRow(15), "")
            mObj.MaTK7 = IIf(Not IsDBNull(mRow(16)), mRow(16), "")
            mObj.MaTK8 = IIf(Not IsDBNull(mRow(17)), mRow(17), "")
            mObj.MaTK9 = IIf(Not IsDBNull(mRow(18)), mRow(18), "")
            mObj.MaTK10 = IIf(Not IsDBNull(mRow(19)), mRow(19), "")
            mObj.MaTK11 = IIf(Not IsDBNull(mRow(20)), mRow(20), "")
            mObj.MaTK12 = IIf(Not IsDBNull(mRow(21)), mRow(21), "")
            mObj.SoTK3 = IIf(Not IsDBNull(mRow(22)), mRow(22), 0)
            mObj.SoTK4 = IIf(Not IsDBNull(mRow(23)), mRow(23), 0)
            mObj.SoTK5 = IIf(Not IsDBNull(mRow(24)), mRow(24), 0)
            mObj.SoTK6 = IIf(Not IsDBNull(mRow(25)), mRow(25), 0)
            mObj.SoTK7 = IIf(Not IsDBNull(mRow(26)), mRow(26), 0)
            mObj.SoTK8 = IIf(Not IsDBNull(mRow(27)), mRow(27), 0)
            mObj.SoTK9 = IIf(Not IsDBNull(mRow(28)), mRow(28), 0)
            mObj.SoTK10 = IIf(Not IsDBNull(mRow(29)), mRow(29), 0)
            ' Columns 30 onward are optional: if the row is shorter or a value will not convert,
            ' the error is swallowed here, the remaining fields in this block stay as they were,
            ' and GetObject still returns True. Columns 40 to 42 are not read, so TyLeVAT and the
            ' fields after it come from columns 43 to 47.
            Try
                mObj.TenVN = IIf(Not IsDBNull(mRow(30)), mRow(30), "")
                mObj.MaSub1 = IIf(Not IsDBNull(mRow(31)), mRow(31), "")
                mObj.MaSub2 = IIf(Not IsDBNull(mRow(32)), mRow(32), "")
                mObj.MaSub3 = IIf(Not IsDBNull(mRow(33)), mRow(33), "")
                mObj.MaSub4 = IIf(Not IsDBNull(mRow(34)), mRow(34), "")
                mObj.GroupCode = IIf(Not IsDBNull(mRow(35)), mRow(35), "")
                mObj.SubGroupCode = IIf(Not IsDBNull(mRow(36)), mRow(36), "")
                mObj.TransactionType = IIf(Not IsDBNull(mRow(37)), mRow(37), "")
                mObj.SubGroupType = IIf(Not IsDBNull(mRow(38)), mRow(38), "")
                mObj.SubTransactionType = IIf(Not IsDBNull(mRow(39)), mRow(39), "")
                'TyLeVAT, TyLeTTDB, TyLePhiDichVu, MaKhoanMuc, MaVuViec
                mObj.TyLeVAT = IIf(Not IsDBNull(mRow(43)), mRow(43), 0)
                mObj.TyLeTTDB = IIf(Not IsDBNull(mRow(44)), mRow(44), 0)
                mObj.TyLePhiDichVu = IIf(Not IsDBNull(mRow(45)), mRow(45), 0)
                mObj.MaKhoanMuc = IIf(Not IsDBNull(mRow(46)), mRow(46), "")
                mObj.MaVuViec = IIf(Not IsDBNull(mRow(47)), mRow(47), "")
            Catch ex As System.Exception

            End Try
            ' Reached only when the first thirty columns mapped without error.
            GetObject = True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Appends every row of the TableName_Load_All procedure; call RemoveAll first to reload rather
    ''' than add to what is held. prg is late-bound and must expose Maximum and Value, as a
    ''' ProgressBar does.
    ''' </summary>
    Public Function LoadAll(Optional ByRef prg As Object = Nothing) As Boolean
        Try
            Dim mSQL As String = TableName & "_Load_All" ' Tên store cần lấy dữ liệu
            Dim cmd As New SqlCommand ' Khai báo đối tượng Command để thực hiện lệnh
            cmd.CommandText = mSQL  ' Gán store cho đối tượng Command
            cmd.Connection = DBWork 'Gán đối tượng kết nối cho đối tượng Command
            cmd.CommandType = System.Data.CommandType.StoredProcedure ' Gán kiểu lệnh là store
            ' ExecuteReader needs DBWork already open; an exception here returns False before
            ' anything is added.
            Dim dr As SqlDataReader = cmd.ExecuteReader ' Tạo đối tượng DataReader bằng cách gọi phương thức thực hiện store của đối tượng command
            Dim ArrList As New ArrayList ' Khai báo mảng để chứa dữ liệu
            Try
                While dr.Read
                    ' A fresh array per row is required because ArrList keeps a reference to it;
                    ' reusing one array would leave every entry pointing at the last row's values.
                    Dim values(dr.FieldCount - 1) As Object
                    dr.GetValues(values)
                    ArrList.Add(values)
                    values = Nothing
                End While 'Đưa dữ liệu từ đối tượng DataReader vào mảng 
            Finally
                ' Buffering all rows and closing the reader first frees the connection while items
                ' are built and gives the row count the progress bar needs.
                dr.Close() 'Đóng đối tượng DataReader
            End Try
            ' With 250 rows the bar runs from 0 to 250, one step per item, and is reset to 0 once
            ' all are added.
            If prg IsNot Nothing Then
                prg.Maximum = ArrList.Count
                prg.Value = 0
            End If
            For Each Row As Object In ArrList
                Dim mObj As BFOTaiKhoanThongKe
                ' A failed row ends the load with False, but items added from earlier rows stay in
                ' the collection.
                If Not GetObject(mObj, Row) Then Return False
                ' Keys by the item's Count; a duplicate Count shows a message box inside Add, that
                ' row is skipped, and loading continues.
                Add(mObj)
                If prg IsNot Nothing Then prg.Value += 1
                mObj = Nothing
            Next 'Đưa dữ liệu từ mảng vào đối tượng Collection
            If prg IsNot Nothing Then
                prg.Value = 0
            End If
            LoadAll = True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Scans the held items, not the database, for those whose Parent equals ParentID and returns
    ''' them in a new collection in key order; an empty collection means no children. The result
    ''' gets no DBWork, and on an exception the partly filled collection is returned because it was
    ''' assigned before the loop.
    ''' </summary>
    Public Function FindAllChildrent(ByRef ParentID As Integer) As NHTransferAccount.BFOColTaiKhoanThongKe
        Try
            FindAllChildrent = New NHTransferAccount.BFOColTaiKhoanThongKe
            For Each objItem As NHTransferAccount.BFOTaiKhoanThongKe In mCol.Values
                If objItem.Parent = ParentID Then
                    FindAllChildrent.Add(objItem)
                End If
            Next
            FindAllChildrent = FindAllChildrent
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Function
    Public Function LoadByParent(ByRef Parent As Integer, Optional ByRef prg As Object = Nothing) As Boolean
        Try
            Dim mSQL As String = TableName & "_Load_ByParent" ' Tên store cần lấy dữ liệu
            Dim cmd As New SqlCommand ' Khai báo đối tượng Command để thực hiện lệnh
            cmd.CommandText = mSQL  ' Gán store cho đối tượng Command
            cmd.Connection = DBWork 'Gán đối tượng kết nối cho đối tượng Command
            cmd.Parameters.AddWithValue("@mvarParent", Parent)
            cmd.CommandType = System.Data.CommandType.StoredProcedure ' Gán kiểu lệnh là store
            Dim dr As SqlDataReader = cmd.ExecuteReader ' Tạo đối tượng DataReader bằng cách gọi phương thức thực hiện store của đối tượng command
            Dim ArrList As New ArrayList ' Khai báo mảng để chứa dữ liệu
            Try
                While dr.Read
                    Dim values(dr.FieldCount - 1) As Object
                    dr.GetValues(values)
                    ArrList.Add(values)
                    values = Nothing
                End While 'Đưa dữ liệu từ đối tượng DataReader vào mảng 
            Finally
                dr.Close() 'Đóng đối tượng DataReader
            End Try
            If prg IsNot Nothing Then
                prg.Maximum = ArrList.Count
                prg.Value = 0
            End If
            For Each Row As Object In ArrList
                Dim mObj As BFOTaiKhoanThongKe
                If Not GetObject(mObj, Row) Then Return False
                Add(mObj)
                If prg IsNot Nothing Then prg.Value += 1
                mObj = Nothing
            Next 'Đưa dữ liệu từ mảng vào đối tượng Collection
            If prg IsNot Nothing Then
                prg.Value = 0
            End If
            LoadByParent = True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Same flow as LoadAll, but the procedure name is fixed and does not follow TableName, so a
    ''' collection built for another table still reads DMUC_CHTaiKhoanThongKe_LoadRevenue.
    ''' </summary>
    Public Function LoadAllRevenue(Optional ByRef prg As Object = Nothing) As Boolean
        Try
            Dim mSQL As String = "DMUC_CHTaiKhoanThongKe_LoadRevenue" ' Tên store cần lấy dữ liệu
            Dim cmd As New SqlCommand ' Khai báo đối tượng Command để thực hiện lệnh
            cmd.CommandText = mSQL  ' Gán store cho đối tượng Command
            cmd.Connection = DBWork 'Gán đối tượng kết nối cho đối tượng Command
            cmd.CommandType = System.Data.CommandType.StoredProcedure ' Gán kiểu lệnh là store
            Dim dr As SqlDataReader = cmd.ExecuteReader ' Tạo đối tượng DataReader bằng cách gọi phương thức thực hiện store của đối tượng command
            Dim ArrList As New ArrayList ' Khai báo mảng để chứa dữ liệu
            Try
                While dr.Read
                    Dim values(dr.FieldCount - 1) As Object
                    dr.GetValues(values)
                    ArrList.Add(values)
                    values = Nothing
                End While 'Đưa dữ liệu từ đối tượng DataReader vào mảng 
            Finally
                dr.Close() 'Đóng đối tượng DataReader
            End Try
            If prg IsNot Nothing Then
                prg.Maximum = ArrList.Count
                prg.Value = 0
            End If
            For Each Row As Object In ArrList
                Dim mObj As BFOTaiKhoanThongKe
                If Not GetObject(mObj, Row) Then Return False
                Add(mObj)
                If prg IsNot Nothing Then prg.Value += 1
                mObj = Nothing
            Next 'Đưa dữ liệu từ mảng vào đối tượng Collection
            If prg IsNot Nothing Then
                prg.Value = 0
            End If
            LoadAllRevenue = True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Function
    Public Function LoadByMa(ByRef Ma As String, Optional ByRef prg As Object = Nothing) As Boolean
        Try
            Dim mSQL As String = TableName & "_Load_ByMa" ' Tên store cần lấy dữ liệu
            Dim cmd As New SqlCommand ' Khai báo đối tượng Command để thực hiện lệnh
            cmd.CommandText = mSQL  ' Gán store cho đối tượng Command
            cmd.Connection = DBWork 'Gán đối tượng kết nối cho đối tượng Command
            cmd.Parameters.AddWithValue("@mvarMa", Ma)
            cmd.CommandType = System.Data.CommandType.StoredProcedure ' Gán kiểu lệnh là store
            Dim dr As SqlDataReader = cmd.ExecuteReader ' Tạo đối tượng DataReader bằng cách gọi phương thức thực hiện store của đối tượng command
            Dim ArrList As New ArrayList ' Khai báo mảng để chứa dữ liệu
            Try
                While dr.Read
                    Dim values(dr.FieldCount - 1) As Object
                    dr.GetValues(values)
                    ArrList.Add(values)
                    values = Nothing
                End While 'Đưa dữ liệu từ đối tượng DataReader vào mảng 
            Finally
                dr.Close() 'Đóng đối tượng DataReader
            End Try
            If prg IsNot Nothing Then
                prg.Maximum = ArrList.Count
                prg.Value = 0
            End If
            For Each Row As Object In ArrList
                Dim mObj As BFOTaiKhoanThongKe
                If Not GetObject(mObj, Row) Then Return False
                Add(mObj)
                If prg IsNot Nothing Then prg.Value += 1
                mObj = Nothing
            Next 'Đưa dữ liệu từ mảng vào đối tượng Collection
            If prg IsNot Nothing Then
                prg.Value = 0
            End If
            LoadByMa = True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Same as LoadByMa but with TableName_Load_LikeMa; how Ma is matched is decided by that
    ''' procedure.
    ''' </summary>
    Public Function LoadLikeMa(ByRef Ma As String, Optional ByRef prg As Object = Nothing) As Boolean
        Try
            Dim mSQL As String = TableName & "_Load_LikeMa" ' Tên store cần lấy dữ liệu
            Dim cmd As New SqlCommand ' Khai báo đối tượng Command để thực hiện lệnh
            cmd.CommandText = mSQL  ' Gán store cho đối tượng Command
            cmd.Connection = DBWork 'Gán đối tượng kết nối cho đối tượng Command
            cmd.Parameters.AddWithValue("@mvarMa", Ma)
            cmd.CommandType = System.Data.CommandType.StoredProcedure ' Gán kiểu lệnh là store
            Dim dr As SqlDataReader = cmd.ExecuteReader ' Tạo đối tượng DataReader bằng cách gọi phương thức thực hiện store của đối tượng command
            Dim ArrList As New ArrayList ' Khai báo mảng để chứa dữ liệu
            Try
                While dr.Read
                    Dim values(dr.FieldCount - 1) As Object
                    dr.GetValues(values)
                    ArrList.Add(values)
                    values = Nothing
                End While 'Đưa dữ liệu từ đối tượng DataReader vào mảng 
            Finally
                dr.Close() 'Đóng đối tượng DataReader
            End Try
            If prg IsNot Nothing Then
                prg.Maximum = ArrList.Count
                prg.Value = 0
            End If
            For Each Row As Object In ArrList
                Dim mObj As BFOTaiKhoanThongKe
                If Not GetObject(mObj, Row) Then Return False
                Add(mObj)
                If prg IsNot Nothing Then prg.Value += 1
                mObj = Nothing
            Next 'Đưa dữ liệu từ mảng vào đối tượng Collection
            If prg IsNot Nothing Then
                prg.Value = 0
            End If
            LoadLikeMa = True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Deletes each item with the call its DataIOMethod selects: the Access mode passes True, SQL
    ''' Server uses the parameterless form, and any other mode is skipped yet still cleared by
    ''' RemoveAll. If any item's Delete throws, the loop stops, nothing is removed from the
    ''' collection, and False is returned even though earlier items were already deleted.
    ''' </summary>
    Public Overloads Overrides Function Delete() As Boolean
        Try
            Dim enumDetetes As System.Collections.IDictionaryEnumerator = mCol.GetEnumerator()
            Dim mObj As NHTransferAccount.BFOTaiKhoanThongKe
            While enumDetetes.MoveNext
                mObj = enumDetetes.Value
                If mObj.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mObj.Delete(True)
                ElseIf mObj.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObj.Delete()
                End If
            End While
            ' Clearing after the loop, not inside it, keeps the enumerator valid; a SortedList
            ' changed during enumeration throws.
            RemoveAll()
            Delete = True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try

    End Function
    ''' <summary>
    ''' Saves each item in key order through the call its DataIOMethod selects; items with another
    ''' IO mode are not saved, and the first exception stops the rest and returns False. The
    ''' collection itself is left as it is.
    ''' </summary>
    Public Overloads Overrides Function Save() As Boolean
        Try
            Dim enumDetetes As System.Collections.IDictionaryEnumerator = mCol.GetEnumerator()
            Dim mObj As NHTransferAccount.BFOTaiKhoanThongKe
            While enumDetetes.MoveNext
                mObj = enumDetetes.Value
                If mObj.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mObj.Save(True)
                ElseIf mObj.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObj.Save()
                End If
            End While
            Save = True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try

    End Function
    ''' <summary>
    ''' Looks the argument up only as a SortedList key, not as a position: a missing key gives
    ''' Nothing, while a Nothing key or one of an incomparable type throws and shows the message. An
    ''' Integer argument binds to the positional overload below, so an Integer key must be passed as
    ''' Object.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As NHTransferAccount.BFOTaiKhoanThongKe
        Get
            '  Used when referencing an element in the collection.
            'vntIndexKey contains either the Index or Key to the collection, 
            'this is why it is declared as a Variant.
            Try
                Item = mCol(vntIndexKey)
            Catch ex As System.Exception
                MessageBox.Show(ex.Message)
            Finally

            End Try
        End Get
    End Property
    ''' <summary>
    ''' Walks the items in key order and returns the one at zero-based position nPos, e.g. nPos 2
    ''' gives the third; a negative or too-large position returns Nothing without error. Each call
    ''' scans from the start, so looping over every position costs quadratic time.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal nPos As Integer) As NHTransferAccount.BFOTaiKhoanThongKe
        Get
            Try
                Dim i As Integer
                For Each mItem As NHTransferAccount.BFOTaiKhoanThongKe In Me
                    If i = nPos Then
                        Item = mItem
                        Exit Property
                    End If
                    i += 1
                Next

            Catch ex As System.Exception
                MessageBox.Show(ex.Message)
            Finally

            End Try
        End Get
    End Property
    Public ReadOnly Property Count() As Integer
        Get
            ' used when retrieving number of elements in the
            'collection.
            Count = mCol.Count
        End Get
    End Property
    ''' <summary>
    ''' Yields the values in ascending key order, not insertion order; For Each over the collection
    ''' and every method that loops over Me depend on this.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mCol.Values.GetEnumerator
    End Function

    ''' <summary>
    ''' Removes the entry keyed by the item's Count, matching the single-argument Add; SortedList
    ''' ignores a key it does not hold, so an item stored under its ID or a custom key stays put.
    ''' </summary>
    Public Sub Remove(ByRef mObj As NHTransferAccount.BFOTaiKhoanThongKe)
        Try
            mCol.Remove(mObj.Count)
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Removes by ID, the key used by Add(mObj, True); the Boolean value itself is ignored.
    ''' </summary>
    Public Sub Remove(ByRef mObj As NHTransferAccount.BFOTaiKhoanThongKe, ByRef KeyID As Boolean)
        Try
            mCol.Remove(mObj.ID)
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Removes whatever entry is keyed ColCount; mObj is not consulted, so it need not be the item
    ''' held under that key.
    ''' </summary>
    Public Sub Remove(ByRef mObj As NHTransferAccount.BFOTaiKhoanThongKe, ByRef ColCount As Integer)
        Try
            mCol.Remove(ColCount)
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Removes by any key; a Nothing key makes SortedList throw, which ends in the message box.
    ''' </summary>
    Public Sub Remove(ByRef Key As Object)
        Try
            mCol.Remove(Key)
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub

    ' Constructors
    Public Sub New()
        ' Default table name, from which the Load methods build their procedure names and which
        ' GetObject copies onto each item.
        TableName = "DMUC_CHTaiKhoanThongKe"
    End Sub
    Public Sub New(ByVal Table As String)
        MyBase.New()
        TableName = "DMUC_CHTaiKhoanThongKe"
        ' The caller's Table replaces the default, so the procedures become Table_Load_All,
        ' Table_Load_ByParent and so on.
        TableName = Table
    End Sub

    ' Functions
    Public Overridable Function ShowToListView(ByRef Lv As System.Windows.Forms.ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        ' Removing the custom comparer stops it from reordering rows as they are added. Lv may be
        ' Nothing only when AddItem is False, because the placeholder row writes to Lv directly.
        If Lv IsNot Nothing Then Lv.ListViewItemSorter = Nothing
        If AddItem Then
            Dim mItem As New System.Windows.Forms.ListViewItem
            mItem.Text = "Add New..."
            ' Callers can tell the placeholder row from data rows by this tag.
            mItem.Tag = "BNH_ADDNEW"
            Lv.Items.Add(mItem)
            ' A new ListViewItem already holds one subitem for its Text, so this adds
            ' Columns.Count more: with 3 columns the placeholder ends with 4 subitems.
            For i As Integer = 1 To Lv.Columns.Count
                mItem.SubItems.Add("")
            Next
            mItem.Font = New Font(mItem.Font, mItem.Font.Style Or FontStyle.Bold)
        End If

        ' Each item adds its own row; there is no exception handling here, so a failure reaches
        ' the caller instead of showing a message box.
        For Each mObj As NHTransferAccount.BFOTaiKhoanThongKe In mCol.Values
            mObj.ShowToListView(Lv)
        Next
        ShowToListView = True
    End Function

    ''' <summary>
    ''' Replaces the combo's entries with the item objects themselves, in key order; what the list
    ''' shows is each item's ToString unless the combo sets DisplayMember. Returns True, or False
    ''' after a message box with the full exception text.
    ''' </summary>
    Public Overridable Function ShowToComboBox(ByRef cbShow As System.Windows.Forms.ComboBox) As Boolean
        Try
            Dim mObj As BFOTaiKhoanThongKe
            Call cbShow.Items.Clear()
            For Each mObj In mCol.Values
                cbShow.Items.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Overridable Function ShowToComboBox_Revenue(ByRef cbShow As System.Windows.Forms.ComboBox) As Boolean
        Try
            Dim mObj As BFOTaiKhoanThongKe
            Call cbShow.Items.Clear()
            For Each mObj In mCol.Values
                ' Lists every item except those whose MaTK1 equals "100", compared without
                ' trimming.
                If mObj.MaTK1 <> "100" Then cbShow.Items.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Overridable Function ShowToComboBox_MaTK1(ByRef cbShow As System.Windows.Forms.ComboBox, ByVal sTieuChuan As String) As Boolean
        Try
            Dim mObj As BFOTaiKhoanThongKe
            Call cbShow.Items.Clear()
            For Each mObj In mCol.Values
                ' Keeps items whose MaTK1 matches sTieuChuan ignoring case; with at least one item
                ' held, a Nothing sTieuChuan throws on ToUpper and leaves the combo empty after
                ' the message box.
                If mObj.MaTK1.ToUpper = sTieuChuan.ToUpper Then cbShow.Items.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Overridable Function ShowToComboBox_SoTK2(ByRef cbShow As System.Windows.Forms.ComboBox, ByVal nTieuChuan As Integer) As Boolean
        Try
            Dim mObj As BFOTaiKhoanThongKe
            Call cbShow.Items.Clear()
            For Each mObj In mCol.Values
                ' Numeric filter: with nTieuChuan 3, only items whose SoTK2 is 3 are listed.
                If mObj.SoTK2 = nTieuChuan Then cbShow.Items.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Overridable Function ShowToComboBox_SoTK6(ByRef cbShow As System.Windows.Forms.ComboBox, ByVal nTieuChuan As Integer) As Boolean
        Try
            Dim mObj As BFOTaiKhoanThongKe
            Call cbShow.Items.Clear()
            For Each mObj In mCol.Values
                ' Same as the SoTK2 filter but on SoTK6.
                If mObj.SoTK6 = nTieuChuan Then cbShow.Items.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Overridable Function ShowToComboBox_SoTK2_OtherService(ByRef cbShow As System.Windows.Forms.ComboBox, ByVal nTieuChuan As Integer) As Boolean
        Try
            Dim mObj As BFOTaiKhoanThongKe
            Call cbShow.Items.Clear()
            For Each mObj In mCol.Values
                ' And evaluates both sides, so an item whose MaTK2 is Nothing throws even when
                ' SoTK2 differs, stopping the fill midway. Together with the Rebate variant below,
                ' it splits the items with a given SoTK2 in two: a trimmed MaTK2 of "1" goes
                ' there, anything else here.
                If mObj.SoTK2 = nTieuChuan And mObj.MaTK2.Trim <> "1" Then cbShow.Items.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Overridable Function ShowToComboBox_SoTK2_OtherService_Rebate(ByRef cbShow As System.Windows.Forms.ComboBox, ByVal nTieuChuan As Integer) As Boolean
        Try
            Dim mObj As BFOTaiKhoanThongKe
            Call cbShow.Items.Clear()
            For Each mObj In mCol.Values
                ' Trimming first means a MaTK2 of " 1" qualifies here, although FilterRebate's
                ' exact comparison passes it over.
                If mObj.SoTK2 = nTieuChuan And mObj.MaTK2.Trim = "1" Then cbShow.Items.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Linear scan in key order for the first item with this ID; it works whatever key scheme was
    ''' used to add, and returns Nothing when none matches.
    ''' </summary>
    Public Function FindByID(ByRef ID As Integer) As NHTransferAccount.BFOTaiKhoanThongKe
        Try
            Dim mObj As NHTransferAccount.BFOTaiKhoanThongKe
            For Each mObj In Me
                If mObj.ID = ID Then
                    FindByID = mObj
                    Exit Function
                End If
            Next
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Empties the collection only; no item's Delete is called.
    ''' </summary>
    Public Sub RemoveAll()
        mCol.Clear()
    End Sub

    ''' <summary>
    ''' Calls Save(IsAccess) on every item whatever its DataIOMethod, unlike the parameterless Save,
    ''' which picks the call per item; the first failure stops the rest and returns False.
    ''' </summary>
    Public Overloads Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Try
            Dim mObj As BFOTaiKhoanThongKe
            For Each mObj In Me
                mObj.Save(IsAccess)
            Next
            Save = True
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Deletes and removes items one at a time, so after a failure the items already handled are
    ''' gone from the collection and the rest remain, unlike the parameterless Delete.
    ''' </summary>
    Public Overloads Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Try
            Dim mObj As BFOTaiKhoanThongKe
            ' Iterating a copy of the values lets Remove change mCol inside the loop; enumerating
            ' mCol.Values directly would throw once the list changes.
            For Each mObj In New ArrayList(mCol.Values)
                mObj.Delete(IsAccess)
                ' Removes by the Count key, so items stored under their ID or a custom key stay in
                ' the collection after being deleted.
                Remove(mObj)
            Next
            Delete = True
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class
