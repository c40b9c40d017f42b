' Keeps ticket-sale objects in a sorted list, with the key chosen by the Add overload used. It
' loads them from SQL Server or an Access database through stored procedures or queries named
' after TableName, and saves or deletes them one object at a time. Each load method first reads
' all rows into memory and closes the reader. It then turns each row into an object with a
' GetObject overload, which copies the collection's connection, table name, IO method, title and
' report file onto it and sets up the two linked user records. Loaded objects are added to what is
' already held, without clearing it. Enumeration, the positional Item and FindByID all follow
' ascending key order. Errors are caught and shown in a message box, so a failed call returns
' False or Nothing instead of throwing.
Imports System.Windows.Forms

Public Class BFOColTicketSales
    Inherits FentaNor.ZENLETECBaseDataClass
    Implements System.Collections.IEnumerable
#Region "Khai bao bien"
    ''' <summary>
    ''' Keys are kept in ascending order, so enumeration visits objects by key, not by insertion
    ''' order. All keys must be comparable with each other, so mixing key types across the Add
    ''' overloads makes later adds fail.
    ''' </summary>
    Private mCol As New SortedList
#End Region
#Region "Cac thuoc tinh"
    Private mvarIsSaveInput As Boolean
    Public Property IsSaveInput() As Boolean
        Get
            IsSaveInput = mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property
#End Region
#Region "Add - Remove"
    Private mvarNguoiDung As BNH_SECURYTY05.BSNguoiDung
    Public Property NguoiDung() As BNH_SECURYTY05.BSNguoiDung
        Get
            NguoiDung = mvarNguoiDung
        End Get
        Set(ByVal Value As BNH_SECURYTY05.BSNguoiDung)
            mvarNguoiDung = Value
        End Set
    End Property

    ''' <summary>
    ''' When set, this is copied onto every object built by GetObject; when Nothing, each object
    ''' keeps its own report file name.
    ''' </summary>
    Private mvarReportFileName As String
    Public Property ReportFileName() As String
        Get
            ReportFileName = mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property

    ''' <summary>
    ''' When set, this becomes the table name of each loaded object's NguoiDung before that user is
    ''' loaded; when Nothing, the user object's own table name is used.
    ''' </summary>
    Private mvarTableNameNguoiDung As String
    Public Property TableNameNguoiDung() As String
        Get
            TableNameNguoiDung = mvarTableNameNguoiDung
        End Get
        Set(ByVal Value As String)
            mvarTableNameNguoiDung = Value
        End Set
    End Property
    ''' <summary>
    ''' Same role as TableNameNguoiDung, but for each loaded object's NguoiDung2.
    ''' </summary>
    Private mvarTableNameNguoiDung2 As String
    Public Property TableNameNguoiDung2() As String
        Get
            TableNameNguoiDung2 = mvarTableNameNguoiDung2
        End Get
        Set(ByVal Value As String)
            mvarTableNameNguoiDung2 = Value
        End Set
    End Property

#End Region
#Region "Add"
    ''' <summary>
    ''' Keys the object by its Count value. A duplicate or Nothing key makes SortedList throw; the
    ''' error is shown in a message box and the object is not added. Every load method uses this
    ''' overload, and Remove(mObj) reverses it.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOTicketSales)
        Try
            mCol.Add(mObj.Count, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The ColCount argument is ignored. The key is one past the highest key, so the first
    ''' three adds get keys 0, 1 and 2, and an add after a Remove gets a key not in use.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOTicketSales, ByRef ColCount As Integer)
        Try
            Dim nNext As Integer = 0
            ' GetKey(Count - 1) is the highest key because the list is sorted. CInt fails if that
            ' key is not numeric, and the error goes to the message box.
            If mCol.Count > 0 Then nNext = CInt(mCol.GetKey(mCol.Count - 1)) + 1
            mCol.Add(nNext, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the caller's key as given; it must be comparable with the keys already present.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOTicketSales, ByRef Key As Object)
        Try
            mCol.Add(Key, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Keys the object by ID so that Remove(mObj, True) can find it again. Two objects with the
    ''' same ID cannot both be held: the second is reported and dropped.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOTicketSales, ByRef KeyID As Boolean)
        Try
            mCol.Add(mObj.ID, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "Load Object"
    ''' <summary>
    ''' Builds a new ticket sale from one Access row. Columns are read by position, so the query
    ''' must return them in this order: 0 ID through 32 Store2, then 33 LoaiVe, with no TimeIn,
    ''' TimeOut or InHouse columns. IsAccess only selects this overload and is never read. The
    ''' result is True only if every step succeeds; on an exception the message is shown, the result
    ''' stays False and the caller stops loading.
    ''' </summary>
    Private Function GetObject(ByRef mObj As BFOTicketSales, ByRef mRow As Object, ByRef IsAccess As Boolean) As Boolean
        Try
            mObj = New BFOTicketSales
            mObj.ACCWork = ACCWork
            mObj.TableName = TableName
            mObj.DataIOMethod = DataIOMethod
            mObj.Title = Title
            If ReportFileName IsNot Nothing Then mObj.ReportFileName = ReportFileName

            ' Each DBNull column falls back to 0, an empty string or 1/1/1900; for example, a
            ' DBNull in column 7 leaves GiaTri at 0. IIf returns Object, so each value is
            ' converted on assignment, and a column of an incompatible type throws here.
            mObj.ID = IIf(Not IsDBNull(mRow(0)), mRow(0), 0)
            mObj.Parent = IIf(Not IsDBNull(mRow(1)), mRow(1), 0)
            mObj.NgayThang = IIf(Not IsDBNull(mRow(2)), mRow(2), #1/1/1900#)
            mObj.Seri = IIf(Not IsDBNull(mRow(3)), mRow(3), "")
            mObj.SeriNumber = IIf(Not IsDBNull(mRow(4)), mRow(4), "")
            mObj.Location = IIf(Not IsDBNull(mRow(5)), mRow(5), 0)
            mObj.DienGiai = IIf(Not IsDBNull(mRow(6)), mRow(6), "")
            mObj.GiaTri = IIf(Not IsDBNull(mRow(7)), mRow(7), 0)
            mObj.TyLeGiamGia = IIf(Not IsDBNull(mRow(8)), mRow(8), 0)
            mObj.GiaTriGiamGia = IIf(Not IsDBNull(mRow(9)), mRow(9), 0)
            mObj.VATValue = IIf(Not IsDBNull(mRow(10)), mRow(10), 0)
            mObj.ServiceCharge = IIf(Not IsDBNull(mRow(11)), mRow(11), 0)
            mObj.SpecialTAXRate = IIf(Not IsDBNull(mRow(12)), mRow(12), 0)
            mObj.SpecialTaxValue = IIf(Not IsDBNull(mRow(13)), mRow(13), 0)
            mObj.OtherRate = IIf(Not IsDBNull(mRow(14)), mRow(14), 0)
            mObj.OtherValue = IIf(Not IsDBNull(mRow(15)), mRow(15), 0)
            mObj.Tips = IIf(Not IsDBNull(mRow(16)), mRow(16), 0)
            mObj.GiaTriThucThu = IIf(Not IsDBNull(mRow(17)), mRow(17), 0)
            mObj.HinhThucThanhToan = IIf(Not IsDBNull(mRow(18)), mRow(18), 0)
            mObj.GiaTriThucThu_VND = IIf(Not IsDBNull(mRow(19)), mRow(19), 0)
            mObj.TyGia = IIf(Not IsDBNull(mRow(20)), mRow(20), 0)
            mObj.NguoiPhucVu = IIf(Not IsDBNull(mRow(21)), mRow(21), "")
            mObj.GhiChu = IIf(Not IsDBNull(mRow(22)), mRow(22), "")
            mObj.NguoiDung.ID = IIf(Not IsDBNull(mRow(23)), mRow(23), 0)
            mObj.TGTN = IIf(Not IsDBNull(mRow(24)), mRow(24), #1/1/1900#)
            mObj.CapDo = IIf(Not IsDBNull(mRow(25)), mRow(25), 0)

            mObj.NguoiDung2.ID = IIf(Not IsDBNull(mRow(26)), mRow(26), 0)
            mObj.TGTN2 = IIf(Not IsDBNull(mRow(27)), mRow(27), #1/1/1900#)
            mObj.Status = IIf(Not IsDBNull(mRow(28)), mRow(28), 0)
            mObj.StatusRecord = IIf(Not IsDBNull(mRow(29)), mRow(29), 0)
            mObj.FlagType = IIf(Not IsDBNull(mRow(30)), mRow(30), 0)
            mObj.Store1 = IIf(Not IsDBNull(mRow(31)), mRow(31), 0)
            mObj.Store2 = IIf(Not IsDBNull(mRow(32)), mRow(32), 0)
            mObj.LoaiVe = IIf(Not IsDBNull(mRow(33)), mRow(33), 0)

            ' Both user records are loaded through the Access path even when their ID is 0, unlike
            ' the SQL Server overload, which skips that case.
            mObj.NguoiDung.ACCWork = ACCWork
            mObj.NguoiDung.DataIOMethod = DataIOMethod
            If TableNameNguoiDung IsNot Nothing Then
                mObj.NguoiDung.TableName = TableNameNguoiDung
            End If
            mObj.NguoiDung.Load(True)

            mObj.NguoiDung2.ACCWork = ACCWork
            mObj.NguoiDung2.DataIOMethod = DataIOMethod
            If TableNameNguoiDung2 IsNot Nothing Then
                mObj.NguoiDung2.TableName = TableNameNguoiDung2
            End If
            mObj.NguoiDung2.Load(True)
            GetObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' SQL Server counterpart of the overload above. It reads the same columns 0 to 32, then 33
    ''' TimeIn, 34 TimeOut, 35 LoaiVe and 36 InHouse, and it uses DBWork instead of ACCWork.
    ''' </summary>
    Private Function GetObject(ByRef mObj As BFOTicketSales, ByRef mRow As Object) As Boolean
        Try
            mObj = New BFOTicketSales
            mObj.DBWork = DBWork
            mObj.TableName = TableName
            mObj.DataIOMethod = DataIOMethod
            mObj.Title = Title
            If ReportFileName IsNot Nothing Then mObj.ReportFileName = ReportFileName

            mObj.ID = IIf(Not IsDBNull(mRow(0)), mRow(0), 0)
            mObj.Parent = IIf(Not IsDBNull(mRow(1)), mRow(1), 0)
            mObj.NgayThang = IIf(Not IsDBNull(mRow(2)), mRow(2), #1/1/1900#)
            mObj.Seri = IIf(Not IsDBNull(mRow(3)), mRow(3), "")
            mObj.SeriNumber = IIf(Not IsDBNull(mRow(4)), mRow(4), "")
            mObj.Location = IIf(Not IsDBNull(mRow(5)), mRow(5), 0)
            mObj.DienGiai = IIf(Not IsDBNull(mRow(6)), mRow(6), "")
            mObj.GiaTri = IIf(Not IsDBNull(mRow(7)), mRow(7), 0)
            mObj.TyLeGiamGia = IIf(Not IsDBNull(mRow(8)), mRow(8), 0)
            mObj.GiaTriGiamGia = IIf(Not IsDBNull(mRow(9)), mRow(9), 0)
            mObj.VATValue = IIf(Not IsDBNull(mRow(10)), mRow(10), 0)
            mObj.ServiceCharge = IIf(Not IsDBNull(mRow(11)), mRow(11), 0)
            mObj.SpecialTAXRate = IIf(Not IsDBNull(mRow(12)), mRow(12), 0)
            mObj.SpecialTaxValue = IIf(Not IsDBNull(mRow(13)), mRow(13), 0)
            mObj.OtherRate = IIf(Not IsDBNull(mRow(14)), mRow(14), 0)
            mObj.OtherValue = IIf(Not IsDBNull(mRow(15)), mRow(15), 0)
            mObj.Tips = IIf(Not IsDBNull(mRow(16)), mRow(16), 0)
            mObj.GiaTriThucThu = IIf(Not IsDBNull(mRow(17)), mRow(17), 0)
            mObj.HinhThucThanhToan = IIf(Not IsDBNull(mRow(18)), mRow(18), 0)
            mObj.GiaTriThucThu_VND = IIf(Not IsDBNull(mRow(19)), mRow(19), 0)
            mObj.TyGia = IIf(Not IsDBNull(mRow(20)), mRow(20), 0)
            mObj.NguoiPhucVu = IIf(Not IsDBNull(mRow(21)), mRow(21), "")
            mObj.GhiChu = IIf(Not IsDBNull(mRow(22)), mRow(22), "")
            mObj.NguoiDung.ID = IIf(Not IsDBNull(mRow(23)), mRow(23), 0)
            mObj.TGTN = IIf(Not IsDBNull(mRow(24)), mRow(24), #1/1/1900#)
            mObj.CapDo = IIf(Not IsDBNull(mRow(25)), mRow(25), 0)

            mObj.NguoiDung2.ID = IIf(Not IsDBNull(mRow(26)), mRow(26), 0)
            mObj.TGTN2 = IIf(Not IsDBNull(mRow(27)), mRow(27), #1/1/1900#)
            mObj.Status = IIf(Not IsDBNull(mRow(28)), mRow(28), 0)
            mObj.StatusRecord = IIf(Not IsDBNull(mRow(29)), mRow(29), 0)
            mObj.FlagType = IIf(Not IsDBNull(mRow(30)), mRow(30), 0)
            mObj.Store1 = IIf(Not IsDBNull(mRow(31)), mRow(31), 0)
            mObj.Store2 = IIf(Not IsDBNull(mRow(32)), mRow(32), 0)
            mObj.TimeIn = IIf(Not IsDBNull(mRow(33)), mRow(33), #1/1/1900#)
            mObj.TimeOut = IIf(Not IsDBNull(mRow(34)), mRow(34), #1/1/1900#)
            mObj.LoaiVe = IIf(Not IsDBNull(mRow(35)), mRow(35), 0)
            mObj.InHouse = IIf(Not IsDBNull(mRow(36)), mRow(36), 0)

            mObj.NguoiDung.DBWork = DBWork
            mObj.NguoiDung.DataIOMethod = DataIOMethod
            If TableNameNguoiDung IsNot Nothing Then mObj.NguoiDung.TableName = TableNameNguoiDung
            ' A user ID of 0, which is also the DBNull default, skips the lookup and leaves the
            ' user object unloaded.
            If mObj.NguoiDung.ID > 0 Then mObj.NguoiDung.Load()

            mObj.NguoiDung2.DBWork = DBWork
            mObj.NguoiDung2.DataIOMethod = DataIOMethod
            If TableNameNguoiDung2 IsNot Nothing Then mObj.NguoiDung2.TableName = TableNameNguoiDung2
            If mObj.NguoiDung2.ID > 0 Then mObj.NguoiDung2.Load()
            GetObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
#Region "LoadAll"
    ''' <summary>
    ''' Runs the stored procedure TableName &amp; "_Load_All" on DBWork and adds one object per row;
    ''' with the default table this is DATA_FOTicket_Load_All. prg is late bound and only needs
    ''' Maximum and Value properties, as a progress bar has.
    ''' </summary>
    Public Function LoadAll(Optional ByRef prg As Object = Nothing) As Boolean
        Dim mCommand As New SqlClient.SqlCommand
        Dim myReader As SqlClient.SqlDataReader = Nothing
        Try
            Dim strSQL As String = TableName & "_Load_All"
            mCommand.CommandText = strSQL
            mCommand.Connection = DBWork
            mCommand.CommandType = CommandType.StoredProcedure
            myReader = mCommand.ExecuteReader
            Dim MyArray As ArrayList
            MyArray = New ArrayList
            Dim mRow As Object()
            ' All rows are buffered and the reader is closed before any object is built. GetObject
            ' hands this same DBWork connection to the user objects before loading them, and a
            ' SqlConnection cannot run another command while a reader is open on it unless
            ' multiple active result sets are enabled.
            While myReader.Read()
                ' Each row needs a fresh array because MyArray stores the reference; reusing one
                ' array would leave every entry holding the last row's values.
                ReDim mRow(myReader.FieldCount - 1)
                myReader.GetValues(mRow)
                MyArray.Add(mRow)
                mRow = Nothing
            End While
            myReader.Close()
            ' Example: 25 rows set Maximum to 25; Value climbs to 25 as objects are added and is
            ' reset to 0 at the end.
            If prg IsNot Nothing Then
                prg.Maximum = MyArray.Count
                prg.Value = 0
            End If
            Dim mObj As BFOTicketSales
            Dim objRow As Object
            For Each objRow In MyArray
                ' A failed row ends the load with False. Objects added from earlier rows stay in
                ' the collection, and the progress value is not reset.
                If Not GetObject(mObj, objRow) Then Exit Function
                Add(mObj)
                If prg IsNot Nothing Then
                    prg.Value += 1
                End If
                mObj = Nothing
            Next
            If prg IsNot Nothing Then
                prg.Value = 0
            End If
            LoadAll = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            mCommand.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Access counterpart of LoadAll: same procedure name, run on ACCWork, with rows built by the
    ''' Access GetObject and no progress reporting.
    ''' </summary>
    Public Function LoadAll(ByRef IsAccess As Boolean) As Boolean
        Dim mCommand As New OleDb.OleDbCommand
        Dim myReader As OleDb.OleDbDataReader = Nothing
        Try
            Dim strSQL As String = TableName & "_Load_All"
            mCommand.CommandText = strSQL
            mCommand.Connection = ACCWork
            mCommand.CommandType = CommandType.StoredProcedure
            myReader = mCommand.ExecuteReader
            Dim MyArray As ArrayList
            MyArray = New ArrayList
            Dim mRow As Object()
            While myReader.Read()
                ReDim mRow(myReader.FieldCount - 1)
                myReader.GetValues(mRow)
                MyArray.Add(mRow)
                mRow = Nothing
            End While
            myReader.Close()
            Dim mObj As BFOTicketSales
            Dim objRow As Object
            For Each objRow In MyArray
                If Not GetObject(mObj, objRow, True) Then Exit Function
                Add(mObj)
                mObj = Nothing
            Next
            LoadAll = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
        End Try
    End Function

#End Region
#Region "FindByParent"
    ''' <summary>
    ''' Returns a new collection of the objects whose Parent equals ParentID, in key order. The
    ''' objects are the same instances, not copies. The new collection comes from the default
    ''' constructor, so its table name is DATA_FOTicket, and this method copies none of this
    ''' collection's connection or IO settings onto it.
    ''' </summary>
    Public Overloads Function FindAllChildrent(ByRef ParentID As Integer) As BFOColTicketSales
        Try
            FindAllChildrent = New BFOColTicketSales
            For Each mObj As BFOTicketSales In mCol.Values
                ' Children are keyed by their Count value, so two children with the same Count
                ' cannot both be added; the second is reported and skipped.
                If mObj.Parent = ParentID Then FindAllChildrent.Add(mObj)
            Next
            FindAllChildrent = FindAllChildrent
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
#Region "Load Collection"

    ''' <summary>
    ''' Loads the rows returned by TableName &amp; "_Load_ByParent" for one Parent value and adds
    ''' them, reporting progress the same way LoadAll does.
    ''' </summary>
    Public Overloads Function LoadByParent(ByRef Parent As Integer, Optional ByRef prg As Object = Nothing) As Boolean
        Dim mCommand As New SqlClient.SqlCommand
        Dim myReader As SqlClient.SqlDataReader = Nothing
        Try
            Dim strSQL As String = TableName & "_Load_ByParent"
            mCommand.CommandText = strSQL
            mCommand.Connection = DBWork

            mCommand.Parameters.AddWithValue("@mvarParent", Parent)
            mCommand.CommandType = CommandType.StoredProcedure
            myReader = mCommand.ExecuteReader
            Dim MyArray As ArrayList
            MyArray = New ArrayList
            Dim mRow As Object()
            While myReader.Read()
                ReDim mRow(myReader.FieldCount - 1)
                myReader.GetValues(mRow)
                MyArray.Add(mRow)
                mRow = Nothing
            End While
            myReader.Close()
            If prg IsNot Nothing Then
                prg.Maximum = MyArray.Count
                prg.Value = 0
            End If
            Dim mObj As BFOTicketSales
            Dim objRow As Object
            For Each objRow In MyArray
                If Not GetObject(mObj, objRow) Then Exit Function
                Add(mObj)
                If prg IsNot Nothing Then
                    prg.Value += 1
                End If
                mObj = Nothing
            Next
            If prg IsNot Nothing Then
                prg.Value = 0
            End If
            LoadByParent = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            mCommand.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Access counterpart of the method above. OleDb matches parameters by position, not by name,
    ''' so the parameter name is only a label and the order of parameters is what counts.
    ''' </summary>
    Public Overloads Function LoadByParent(ByRef Parent As Integer, ByRef IsAccess As Boolean) As Boolean
        Dim mCommand As New OleDb.OleDbCommand
        Dim myReader As OleDb.OleDbDataReader = Nothing
        Try
            Dim strSQL As String = TableName & "_Load_ByParent"
            mCommand.CommandText = strSQL
            mCommand.Connection = ACCWork

            mCommand.Parameters.AddWithValue("@mvarParent", Parent)
            mCommand.CommandType = CommandType.StoredProcedure
            myReader = mCommand.ExecuteReader
            Dim MyArray As ArrayList
            MyArray = New ArrayList
            Dim mRow As Object()
            While myReader.Read()
                ReDim mRow(myReader.FieldCount - 1)
                myReader.GetValues(mRow)
                MyArray.Add(mRow)
                mRow = Nothing
            End While
            myReader.Close()
            Dim mObj As BFOTicketSales
            Dim objRow As Object
            For Each objRow In MyArray
                If Not GetObject(mObj, objRow, True) Then Exit Function
                Add(mObj)
                mObj = Nothing
            Next
            LoadByParent = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
        End Try
    End Function
    ''' <summary>
    ''' Passes the two dates as the range bounds; whether the ends are inclusive is decided by the
    ''' stored procedure, not here.
    ''' </summary>
    Public Overloads Function LoadByNgayThang(ByRef NgayDau As DateTime, ByRef NgayCuoi As DateTime, Optional ByRef prg As Object = Nothing) As Boolean
        Dim mCommand As New SqlClient.SqlCommand
        Dim myReader As SqlClient.SqlDataReader = Nothing
        Try
            Dim strSQL As String = TableName & "_Load_ByNgayThang"
            mCommand.CommandText = strSQL
            mCommand.Connection = DBWork

            mCommand.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            mCommand.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            mCommand.CommandType = CommandType.StoredProcedure
            myReader = mCommand.ExecuteReader
            Dim MyArray As ArrayList
            MyArray = New ArrayList
            Dim mRow As Object()
            While myReader.Read()
                ReDim mRow(myReader.FieldCount - 1)
                myReader.GetValues(mRow)
                MyArray.Add(mRow)
                mRow = Nothing
            End While
            myReader.Close()
            If prg IsNot Nothing Then
                prg.Maximum = MyArray.Count
                prg.Value = 0
            End If
            Dim mObj As BFOTicketSales
            Dim objRow As Object
            For Each objRow In MyArray
                If Not GetObject(mObj, objRow) Then Exit Function
                Add(mObj)
                If prg IsNot Nothing Then
                    prg.Value += 1
                End If
                mObj = Nothing
            Next
            If prg IsNot Nothing Then
                prg.Value = 0
            End If
            LoadByNgayThang = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
        End Try
    End Function

    Public Overloads Function LoadByNgayThang(ByRef NgayDau As DateTime, ByRef NgayCuoi As DateTime, ByRef IsAccess As Boolean) As Boolean
        Dim mCommand As New OleDb.OleDbCommand
        Dim myReader As OleDb.OleDbDataReader = Nothing
        Try
            Dim strSQL As String = TableName & "_Load_ByNgayThang"
            mCommand.CommandText = strSQL
            mCommand.Connection = ACCWork

            ' With OleDb the start date must be added before the end date, because parameters are
            ' matched by position.
            mCommand.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            mCommand.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            mCommand.CommandType = CommandType.StoredProcedure
            myReader = mCommand.ExecuteReader
            Dim MyArray As ArrayList
            MyArray = New ArrayList
            Dim mRow As Object()
            While myReader.Read()
                ReDim mRow(myReader.FieldCount - 1)
                myReader.GetValues(mRow)
                MyArray.Add(mRow)
                mRow = Nothing
            End While
            myReader.Close()

            Dim mObj As BFOTicketSales
            Dim objRow As Object
            For Each objRow In MyArray
                If Not GetObject(mObj, objRow, True) Then Exit Function
                Add(mObj)
                mObj = Nothing
            Next
            LoadByNgayThang = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
        End Try
    End Function
#End Region
#Region "Delete Method"
    ''' <summary>
    ''' Deletes each held object through the path named by its own DataIOMethod, then clears the
    ''' collection. Objects with any other IO method are not deleted from the store, but they are
    ''' still removed from the collection. If any delete throws, the loop stops, RemoveAll is
    ''' skipped and every object stays held.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Try
            Dim mObj As BFOTicketSales
            For Each mObj In mCol.Values
                If mObj.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mObj.Delete(True)
                ElseIf mObj.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObj.Delete()
                End If
            Next
            RemoveAll()
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
#Region "Save Method"
    ''' <summary>
    ''' Saves each object through the path named by its own DataIOMethod; objects with any other
    ''' method are skipped without notice. An exception stops the loop, so earlier objects are saved
    ''' and later ones are not.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Try
            Dim mObj As BFOTicketSales
            For Each mObj In mCol.Values
                If mObj.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mObj.Save(True)
                ElseIf mObj.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObj.Save()
                End If
            Next
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
#Region "Collection"
    ''' <summary>
    ''' Looks an object up by key. SortedList returns Nothing for a missing key and throws only for
    ''' a Nothing key. An Integer argument binds to the positional overload below, so an integer key
    ''' must be passed as Object to reach this one.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As BFOTicketSales
        Get
            Try
                Item = CType(mCol.Item(vntIndexKey), BFOTicketSales)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Returns the object at zero-based position nPos in key order by walking the enumeration, so
    ''' each call takes time in proportion to the position. Example: with keys 0, 5 and 9, Item(1)
    ''' returns the object under key 5. A negative or too large position returns Nothing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal nPos As Integer) As BFOTicketSales
        Get
            Try
                Dim i As Integer
                Dim mObj As BFOTicketSales
                For Each mObj In Me
                    If i = nPos Then
                        Item = mObj
                        Exit Property
                    End If
                    i += 1
                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count
        End Get
    End Property
    ''' <summary>
    ''' Enumerates the values in ascending key order. Adding or removing during a For Each over the
    ''' collection makes the enumerator throw, which is why Delete(IsAccess) iterates over a copy.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mCol.Values.GetEnumerator()
    End Function
    ''' <summary>
    ''' Removes by the object's Count key, matching Add(mObj). SortedList ignores a missing key, so
    ''' removing an object that is not held does nothing.
    ''' </summary>
    Public Sub Remove(ByRef mObj As BFOTicketSales)
        Try
            mCol.Remove(mObj.Count)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Removes by ID, matching Add(mObj, True).
    ''' </summary>
    Public Sub Remove(ByRef mObj As BFOTicketSales, ByRef KeyID As Boolean)
        Try
            mCol.Remove(mObj.ID)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the entry keyed by ColCount; mObj is not read.
    ''' </summary>
    Public Sub Remove(ByRef mObj As BFOTicketSales, ByRef ColCount As Integer)
        Try
            mCol.Remove(ColCount)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' A Nothing key throws and is reported; a missing key is ignored.
    ''' </summary>
    Public Sub Remove(ByRef Key As Object)
        Try
            mCol.Remove(Key)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "Init"
    Public Sub New()
        MyBase.New()
        TableName = "DATA_FOTicket"
    End Sub

    ''' <summary>
    ''' The default table name is set and then replaced by Table, so Table decides the procedure
    ''' prefix used by every load.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        MyBase.New()
        TableName = "DATA_FOTicket"
        TableName = Table
    End Sub
#End Region
#Region "Load Combo Box Value"
    ''' <summary>
    ''' Refills the combo box with the held objects in key order. The box shows each object by its
    ''' ToString text unless a DisplayMember is set. Clearing the loop variable does not affect the
    ''' items already added.
    ''' </summary>
    Public Overridable Function ShowToComboBox(ByRef cbShow As ComboBox) As Boolean
        Try
            cbShow.Items.Clear()
            For Each mObj As BFOTicketSales In mCol.Values
                cbShow.Items.Add(mObj)
                mObj = Nothing
            Next
            ShowToComboBox = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
#Region "FindByID"
    ''' <summary>
    ''' Linear search in key order; returns the first object with a matching ID, or Nothing when
    ''' none matches.
    ''' </summary>
    Public Overloads Function FindByID(ByRef ID As Integer) As BFOTicketSales
        Try
            For Each mObj As BFOTicketSales In Me
                If mObj.ID = ID Then
                    FindByID = mObj
                    Exit Function
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
#Region "RemoveAll"
    Public Sub RemoveAll()
        mCol.Clear()
    End Sub
#End Region
#Region "Save Method (IsAccess)"
    ''' <summary>
    ''' Unlike Save(), this passes the caller's flag to every object, whatever that object's own
    ''' DataIOMethod is.
    ''' </summary>
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Try
            For Each mObj As BFOTicketSales In Me
                mObj.Save(IsAccess)
            Next
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
#Region "Delete Method"
    ''' <summary>
    ''' Iterates a snapshot of the values so that Remove inside the loop does not invalidate the
    ''' SortedList enumerator. Each object is removed by its Count key right after its delete, so
    ''' only objects held under that key leave the collection. If a delete throws, objects already
    ''' handled are gone and the rest stay held.
    ''' </summary>
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Try
            For Each mObj As BFOTicketSales In New ArrayList(mCol.Values)
                mObj.Delete(IsAccess)
                Remove(mObj)
            Next
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
End Class
