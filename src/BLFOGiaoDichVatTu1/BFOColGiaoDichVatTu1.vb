' Keeps an ordered, keyed set of BFOGiaoDichVatTu1 transaction objects and moves them between the
' database, list controls and an entry form. Each Load method runs a stored procedure named from
' TableName plus a suffix. It buffers every row, then turns each row into an object through
' GetObject, which also loads that object's NguoiDung, Guest and ColChiTiet. SQL Server overloads
' use DBWork and SqlClient, while overloads with a Boolean IsAccess argument use ACCWork and
' OleDb. Save and Delete pass the work to each item, and InputData opens frmGiaoDichVatTu1 with a
' new object wired to this collection. Most members catch failures, show them in a MessageBox and
' leave their Boolean result False.
Option Strict Off
Option Explicit On
Imports BNH_SECURYTY05.BSNguoiDung
Imports System.Data.SqlClient
Imports FentaNor.ZENLETECEnumData
Imports FentaNor.ZENLETECBaseDataClass
Imports BFOInHouseRoom05.BFOInHouseMini
Imports BFOGuest05.BFOGuest
Imports BFOFolio05.BFOFolio

''' <summary>
''' TableName, DBWork, ACCWork, DataIOMethod and Title come from the base class and are copied onto
''' every object this class builds, so set them before any Load or InputData call.
''' </summary>
Public Class BFOColGiaoDichVatTu1
    Inherits FentaNor.ZENLETECBaseDataClass
    Implements System.Collections.IEnumerable

    ''' <summary>
    ''' Sorted by key, so enumeration, Item(Integer), Save and Delete all follow key order. Keys
    ''' must be comparable with each other: mixing the Integer keys from Add(mObj) with, say, string
    ''' keys from Add(mObj, Key) makes SortedList throw when it compares them.
    ''' </summary>
    Private mCol As New System.Collections.SortedList
    Private mvarIsSaveInput As Boolean
    Private mvarReportFileName As String
    Private mvarNguoiDung As BNH_SECURYTY05.BSNguoiDung
    Private mvarIsCreateFolio As Boolean = True

    Private mvarIsGenNoiDung As Boolean
    Private mvarTableNameColChiTiet As String

    ''' <summary>
    ''' Copied to the form in InputData and InputData_BusinessDate.
    ''' </summary>
    Public Property IsGenNoiDung() As Boolean
        Get
            IsGenNoiDung = mvarIsGenNoiDung
        End Get
        Set(ByVal value As Boolean)
            mvarIsGenNoiDung = value
        End Set
    End Property

    Public Property IsCreateFolio() As Boolean
        Get
            IsCreateFolio = mvarIsCreateFolio
        End Get
        Set(ByVal value As Boolean)
            mvarIsCreateFolio = value
        End Set
    End Property

    Public Property NguoiDung() As BNH_SECURYTY05.BSNguoiDung
        Get
            NguoiDung = mvarNguoiDung
        End Get
        Set(ByVal value As BNH_SECURYTY05.BSNguoiDung)
            mvarNguoiDung = value
        End Set
    End Property

    Public Property IsSaveInput() As Boolean
        Get
            IsSaveInput = mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property
    ''' <summary>
    ''' When set, GetObject copies it onto each loaded item; while it is Nothing, the items keep
    ''' their own value.
    ''' </summary>
    Public Property ReportFileName() As String
        Get
            ReportFileName = mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property

    ''' <summary>
    ''' When set, becomes the TableName of each item's ColChiTiet, both for loaded items in
    ''' GetObject and for the new object in InputData, so the detail collection runs that table's
    ''' procedures.
    ''' </summary>
    Public Property TableNameColChiTiet() As String
        Get
            TableNameColChiTiet = mvarTableNameColChiTiet
        End Get
        Set(ByVal value As String)
            mvarTableNameColChiTiet = value
        End Set
    End Property

    ''' <summary>
    ''' Keys the item one past the highest key, so repeated calls give 0, 1, 2… and enumeration
    ''' follows the order of adding, also after a Remove.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOGiaoDichVatTu1)
        Try
            Dim nNext As Integer = 0
            ' SortedList keeps keys in order, so the last key is the largest. With keys 0, 1, 2
            ' and key 1 removed, Count is 2, GetKey(1) is 2 and the new key is 3. CInt needs that
            ' last key to be numeric; a non-numeric key from another overload makes this throw.
            If mCol.Count > 0 Then nNext = CInt(mCol.GetKey(mCol.Count - 1)) + 1
            mCol.Add(nNext, mObj)
        Catch ex As Exception
            ' A failed add, such as a duplicate key, is only reported; the item is not stored and
            ' the Sub returns normally.
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub Add(ByRef mObj As BFOGiaoDichVatTu1, ByRef Key As Object)
        Try
            ' SortedList rejects a Nothing key, a duplicate key and a key not comparable with the
            ' existing ones; the error is shown and the item is left out.
            mCol.Add(Key, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub Add(ByRef mObj As BFOGiaoDichVatTu1, ByRef KeyID As Boolean)
        Try
            ' Keys by the item's ID, which Remove(mObj) relies on to find it again; two items with
            ' the same ID cannot both be stored. The Boolean argument only selects this overload.
            mCol.Add(mObj.ID, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Builds one item from a buffered row for the OleDb path. It copies the collection's
    ''' connection settings, maps columns 0 to 17 by position, then loads the linked user, guest and
    ''' detail lines through their Access overloads. The row must list its columns in exactly this
    ''' order; a shorter row throws and the result stays False. The third argument only picks this
    ''' overload.
    ''' </summary>
    Private Function GetObject(ByRef mObj As BFOGiaoDichVatTu1, ByRef mRow As Object, ByRef IsAccess As Boolean) As Boolean
        Try
            mObj = New BFOGiaoDichVatTu1
            mObj.ACCWork = ACCWork
            mObj.TableName = TableName
            mObj.DataIOMethod = DataIOMethod
            mObj.Title = Title

            If Not (ReportFileName Is Nothing) Then
                mObj.ReportFileName = ReportFileName
            End If

            ' A DBNull column becomes 0, "", False or 1/1/1900 instead of failing the assignment.
            mObj.ID = IIf(Not IsDBNull(mRow(0)), mRow(0), 0)
            mObj.Parent = IIf(Not IsDBNull(mRow(1)), mRow(1), 0)
            mObj.NgayThang = IIf(Not IsDBNull(mRow(2)), mRow(2), #1/1/1900#)
            mObj.So = IIf(Not IsDBNull(mRow(3)), mRow(3), "")
            mObj.ThanhTien = IIf(Not IsDBNull(mRow(4)), mRow(4), 0)
            mObj.TyLeGiamTru = IIf(Not IsDBNull(mRow(5)), mRow(5), 0)
            mObj.SoTienGiamTru = IIf(Not IsDBNull(mRow(6)), mRow(6), 0)
            mObj.TongSoTien = IIf(Not IsDBNull(mRow(7)), mRow(7), 0)
            mObj.GhiChu = IIf(Not IsDBNull(mRow(8)), mRow(8), "")
            ' Only the ID is set here; the rest of the user comes from NguoiDung.Load below, which
            ' needs this ID first.
            mObj.NguoiDung.ID = IIf(Not IsDBNull(mRow(9)), mRow(9), 0)
            mObj.CapDo = IIf(Not IsDBNull(mRow(10)), mRow(10), 0)
            mObj.TGTN = IIf(Not IsDBNull(mRow(11)), mRow(11), #1/1/1900#)
            ' As with the user, only the guest ID is mapped; Guest.Load below fills the rest from
            ' it.
            mObj.Guest.ID = IIf(Not IsDBNull(mRow(12)), mRow(12), 0)
            mObj.FreeCharge = IIf(Not IsDBNull(mRow(13)), mRow(13), False)
            mObj.Status = IIf(Not IsDBNull(mRow(14)), mRow(14), 0)
            mObj.ServicesCharge = IIf(Not IsDBNull(mRow(15)), mRow(15), 0)
            mObj.VATCharge = IIf(Not IsDBNull(mRow(16)), mRow(16), 0)
            mObj.NightAuditorRun = IIf(Not IsDBNull(mRow(17)), mRow(17), 0)

            ' Connection and mode must be set before Load, which looks the user up by the ID taken
            ' from column 9.
            mObj.NguoiDung.ACCWork = ACCWork
            mObj.NguoiDung.DataIOMethod = DataIOMethod
            mObj.NguoiDung.Load(True)

            mObj.Guest.ACCWork = ACCWork
            mObj.Guest.DataIOMethod = DataIOMethod
            mObj.Guest.Load(True)


            ' Every item loads its own detail lines, so each row brings three further Load calls
            ' after its own mapping.
            mObj.ColChiTiet.ACCWork = ACCWork
            mObj.ColChiTiet.DataIOMethod = DataIOMethod
            If Not (TableNameColChiTiet Is Nothing) Then
                mObj.ColChiTiet.TableName = TableNameColChiTiet
            End If

            ' The detail lines are selected by this item's ID, so ID must be mapped before this
            ' call.
            mObj.ColChiTiet.LoadByParent(mObj.ID, True)

            ' Reached only when every step above succeeded; otherwise the catch leaves False and
            ' the caller's load loop stops.
            GetObject = True


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' SQL Server twin of the method above: same column order and defaults, but it uses DBWork and
    ''' the parameterless Load and LoadByParent. ACCWork is not copied here, so items built this way
    ''' carry only the SQL connection.
    ''' </summary>
    Private Function GetObject(ByRef mObj As BFOGiaoDichVatTu1, ByRef mRow As Object) As Boolean
        Try
            mObj = New BFOGiaoDichVatTu1
            mObj.DBWork = DBWork
            mObj.TableName = TableName
            mObj.DataIOMethod = DataIOMethod
            mObj.Title = Title
            If Not (ReportFileName Is Nothing) Then
                mObj.ReportFileName = ReportFileName
            End If

            mObj.ID = IIf(Not IsDBNull(mRow(0)), mRow(0), 0)
            mObj.Parent = IIf(Not IsDBNull(mRow(1)), mRow(1), 0)
            mObj.NgayThang = IIf(Not IsDBNull(mRow(2)), mRow(2), #1/1/1900#)
            mObj.So = IIf(Not IsDBNull(mRow(3)), mRow(3), "")
            mObj.ThanhTien = IIf(Not IsDBNull(mRow(4)), mRow(4), 0)
            mObj.TyLeGiamTru = IIf(Not IsDBNull(mRow(5)), mRow(5), 0)
            mObj.SoTienGiamTru = IIf(Not IsDBNull(mRow(6)), mRow(6), 0)
            mObj.TongSoTien = IIf(Not IsDBNull(mRow(7)), mRow(7), 0)
            mObj.GhiChu = IIf(Not IsDBNull(mRow(8)), mRow(8), "")
            mObj.NguoiDung.ID = IIf(Not IsDBNull(mRow(9)), mRow(9), 0)
            mObj.CapDo = IIf(Not IsDBNull(mRow(10)), mRow(10), 0)
            mObj.TGTN = IIf(Not IsDBNull(mRow(11)), mRow(11), #1/1/1900#)
            mObj.Guest.ID = IIf(Not IsDBNull(mRow(12)), mRow(12), 0)
            mObj.FreeCharge = IIf(Not IsDBNull(mRow(13)), mRow(13), False)
            mObj.Status = IIf(Not IsDBNull(mRow(14)), mRow(14), 0)
            mObj.ServicesCharge = IIf(Not IsDBNull(mRow(15)), mRow(15), 0)
            mObj.VATCharge = IIf(Not IsDBNull(mRow(16)), mRow(16), 0)
            mObj.NightAuditorRun = IIf(Not IsDBNull(mRow(17)), mRow(17), 0)

            mObj.NguoiDung.DBWork = DBWork
            mObj.NguoiDung.DataIOMethod = DataIOMethod
            mObj.NguoiDung.Load()

            mObj.Guest.DBWork = DBWork
            mObj.Guest.DataIOMethod = DataIOMethod
            mObj.Guest.Load()

            mObj.ColChiTiet.DBWork = DBWork
            mObj.ColChiTiet.DataIOMethod = DataIOMethod

            If Not (TableNameColChiTiet Is Nothing) Then
                mObj.ColChiTiet.TableName = TableNameColChiTiet
            End If

            mObj.ColChiTiet.LoadByParent(mObj.ID)
            GetObject = True


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Runs TableName_Load_All on DBWork and adds every returned row to what is already held; call
    ''' RemoveAll first to replace the contents instead of appending. New items get the sequential
    ''' keys of Add(mObj).
    ''' </summary>
    Public Function LoadAll() As Boolean
        Try
            Dim mSQLQuery As String
            Dim Comm As New Data.SqlClient.SqlCommand
            Dim DR As SqlDataReader
            Dim mObject As BFOGiaoDichVatTu1
            Dim mArrList As ArrayList
            Dim mRow As Object
            Dim Value() As Object
            mSQLQuery = TableName & "_Load_All"
            Comm.CommandText = mSQLQuery
            Comm.Connection = DBWork
            Comm.CommandType = Data.CommandType.StoredProcedure
            ' All rows are buffered and the reader is closed before any GetObject call, because
            ' GetObject runs further commands on the same connection. A SqlConnection refuses
            ' those while a reader is still open on it, unless multiple active result sets are
            ' enabled.
            DR = Comm.ExecuteReader
            mArrList = New ArrayList
            Try
                Do While DR.Read
                    ' Each row needs its own array because the list stores the array reference;
                    ' Erase drops the local reference so the next ReDim cannot touch a stored row.
                    ReDim Value(DR.FieldCount - 1)
                    DR.GetValues(Value)
                    mArrList.Add(Value)
                    Erase Value
                Loop
            Finally
                ' Closing in Finally frees the connection even when a read fails midway.
                DR.Close()
            End Try
            For Each mRow In mArrList
                ' Stops at the first row that cannot be built and returns False, but the items
                ' added before it stay in the collection.
                If Not Me.GetObject(mObject, mRow) Then Return False
                Me.Add(mObject)
                mObject = Nothing
            Next
            LoadAll = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Access counterpart of LoadAll: the same procedure name runs as an OleDb stored procedure on
    ''' ACCWork, and items are built by the Access GetObject.
    ''' </summary>
    Public Function LoadAll(ByRef IsAccess As Boolean) As Boolean
        Try
            Dim mSQLQuery As String
            Dim Comm As New System.Data.OleDb.OleDbCommand
            Dim DR As System.Data.OleDb.OleDbDataReader
            Dim mObject As BFOGiaoDichVatTu1
            Dim mArrList As ArrayList
            Dim mRow As Object
            Dim Value() As Object
            mSQLQuery = TableName & "_Load_All"
            Comm.CommandText = mSQLQuery
            Comm.Connection = ACCWork
            Comm.CommandType = Data.CommandType.StoredProcedure
            ' Rows are buffered and the reader closed before GetObject reuses ACCWork for its own
            ' loads, as in LoadAll.
            DR = Comm.ExecuteReader
            mArrList = New ArrayList
            Try
                Do While DR.Read
                    ReDim Value(DR.FieldCount - 1)
                    DR.GetValues(Value)
                    mArrList.Add(Value)
                    Erase Value
                Loop
            Finally
                DR.Close()
            End Try
            For Each mRow In mArrList
                If Not Me.GetObject(mObject, mRow, True) Then Return False
                Me.Add(mObject)
                mObject = Nothing
            Next
            LoadAll = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Filters the items already in memory without running a query. It returns a new collection
    ''' holding those whose Parent equals ParentID, in this collection's key order and keyed 0, 1, 2
    ''' by Add. The new collection comes from the default constructor, so it has the default
    ''' TableName and none of this collection's connection settings. No match gives an empty
    ''' collection.
    ''' </summary>
    Public Function FindAllChildrent(ByRef ParentID As Integer) As BFOColGiaoDichVatTu1
        Try
            FindAllChildrent = New BFOColGiaoDichVatTu1
            For Each mObject As BFOGiaoDichVatTu1 In mCol.Values
                If mObject.Parent = ParentID Then
                    FindAllChildrent.Add(mObject)
                End If
            Next
            Return FindAllChildrent
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    Public Function LoadByParent(ByRef Parent As Integer) As Boolean
        Try
            Dim mSQLQuery As String
            Dim Comm As New Data.SqlClient.SqlCommand
            Dim DR As SqlDataReader
            Dim mObject As BFOGiaoDichVatTu1
            Dim mArrList As ArrayList
            Dim mRow As Object
            Dim Value() As Object
            mSQLQuery = TableName & "_Load_ByParent"
            Comm.CommandText = mSQLQuery
            Comm.Connection = DBWork
            ' SqlClient binds by name, so this must match the procedure's parameter name.
            Comm.Parameters.AddWithValue("@mvarParent", Parent)
            Comm.CommandType = Data.CommandType.StoredProcedure
            DR = Comm.ExecuteReader
            mArrList = New ArrayList
            Try
                Do While DR.Read
                    ReDim Value(DR.FieldCount - 1)
                    DR.GetValues(Value)
                    mArrList.Add(Value)
                    Erase Value
                Loop
            Finally
                DR.Close()
            End Try
            For Each mRow In mArrList
                If Not Me.GetObject(mObject, mRow) Then Return False
                Me.Add(mObject)
                mObject = Nothing
            Next
            LoadByParent = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same pattern as LoadByParent, with the TypeStatusCharge value sent as a second parameter to
    ''' TableName_Load_ByParentTypeCharge.
    ''' </summary>
    Public Function LoadByParentTypeCharge(ByRef Parent As Integer, ByVal TypeCharge As BFOGiaoDichVatTu1.TypeStatusCharge) As Boolean
        Try
            Dim mSQLQuery As String
            Dim Comm As New Data.SqlClient.SqlCommand
            Dim DR As SqlDataReader
            Dim mObject As BFOGiaoDichVatTu1
            Dim mArrList As ArrayList
            Dim mRow As Object
            Dim Value() As Object
            mSQLQuery = TableName & "_Load_ByParentTypeCharge"
            Comm.CommandText = mSQLQuery
            Comm.Connection = DBWork
            Comm.Parameters.AddWithValue("@mvarParent", Parent)
            Comm.Parameters.AddWithValue("@mvarTypeCharge", TypeCharge)
            Comm.CommandType = Data.CommandType.StoredProcedure
            DR = Comm.ExecuteReader
            mArrList = New ArrayList
            Try
                Do While DR.Read
                    ReDim Value(DR.FieldCount - 1)
                    DR.GetValues(Value)
                    mArrList.Add(Value)
                    Erase Value
                Loop
            Finally
                DR.Close()
            End Try
            For Each mRow In mArrList
                If Not Me.GetObject(mObject, mRow) Then Return False
                Me.Add(mObject)
                mObject = Nothing
            Next
            LoadByParentTypeCharge = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Both dates go to the procedure unchanged; whether the range ends are inclusive is decided
    ''' there, not here.
    ''' </summary>
    Public Function LoadByParentAndDate(ByRef Parent As Integer, ByRef NgayDau As Date, ByRef NgayCuoi As Date) As Boolean
        Try
            Dim mSQLQuery As String
            Dim Comm As New Data.SqlClient.SqlCommand
            Dim DR As SqlDataReader
            Dim mObject As BFOGiaoDichVatTu1
            Dim mArrList As ArrayList
            Dim mRow As Object
            Dim Value() As Object
            mSQLQuery = TableName & "_Load_ByParentAndDate"
            Comm.CommandText = mSQLQuery
            Comm.Connection = DBWork
            Comm.Parameters.AddWithValue("@mvarParent", Parent)
            Comm.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            Comm.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            Comm.CommandType = Data.CommandType.StoredProcedure
            DR = Comm.ExecuteReader
            mArrList = New ArrayList
            Try
                Do While DR.Read
                    ReDim Value(DR.FieldCount - 1)
                    DR.GetValues(Value)
                    mArrList.Add(Value)
                    Erase Value
                Loop
            Finally
                DR.Close()
            End Try
            For Each mRow In mArrList
                If Not Me.GetObject(mObject, mRow) Then Return False
                Me.Add(mObject)
                mObject = Nothing
            Next
            LoadByParentAndDate = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Access version of LoadByParent, run on ACCWork with items built by the Access GetObject.
    ''' </summary>
    Public Function LoadByParent(ByRef Parent As Integer, ByRef IsAccess As Boolean) As Boolean
        Try
            Dim mSQLQuery As String
            Dim Comm As New System.Data.OleDb.OleDbCommand
            Dim DR As System.Data.OleDb.OleDbDataReader
            Dim mObject As BFOGiaoDichVatTu1
            Dim mArrList As ArrayList
            Dim mRow As Object
            Dim Value() As Object
            mSQLQuery = TableName & "_Load_ByParent"
            Comm.CommandText = mSQLQuery
            Comm.Connection = ACCWork
            Comm.Parameters.AddWithValue("@mvarParent", Parent)
            Comm.CommandType = Data.CommandType.StoredProcedure
            DR = Comm.ExecuteReader
            mArrList = New ArrayList
            Try
                Do While DR.Read
                    ReDim Value(DR.FieldCount - 1)
                    DR.GetValues(Value)
                    mArrList.Add(Value)
                    Erase Value
                Loop
            Finally
                DR.Close()
            End Try
            For Each mRow In mArrList
                If Not Me.GetObject(mObject, mRow, True) Then Return False
                Me.Add(mObject)
                mObject = Nothing
            Next
            LoadByParent = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Runs TableName_Load_BySo with the given So; every matching row is added, so several results
    ''' are possible.
    ''' </summary>
    Public Function LoadBySo(ByRef So As String) As Boolean
        Try
            Dim mSQLQuery As String
            Dim Comm As New Data.SqlClient.SqlCommand
            Dim DR As SqlDataReader
            Dim mObject As BFOGiaoDichVatTu1
            Dim mArrList As ArrayList
            Dim mRow As Object
            Dim Value() As Object
            mSQLQuery = TableName & "_Load_BySo"
            Comm.CommandText = mSQLQuery
            Comm.Connection = DBWork
            Comm.Parameters.AddWithValue("@mvarSo", So)
            Comm.CommandType = Data.CommandType.StoredProcedure
            DR = Comm.ExecuteReader
            mArrList = New ArrayList
            Try
                Do While DR.Read
                    ReDim Value(DR.FieldCount - 1)
                    DR.GetValues(Value)
                    mArrList.Add(Value)
                    Erase Value
                Loop
            Finally
                DR.Close()
            End Try
            For Each mRow In mArrList
                If Not Me.GetObject(mObject, mRow) Then Return False
                Me.Add(mObject)
                mObject = Nothing
            Next
            LoadBySo = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Access version of LoadBySo on ACCWork.
    ''' </summary>
    Public Function LoadBySo(ByRef So As String, ByRef IsAccess As Boolean) As Boolean
        Try
            Dim mSQLQuery As String
            Dim Comm As New System.Data.OleDb.OleDbCommand
            Dim DR As System.Data.OleDb.OleDbDataReader
            Dim mObject As BFOGiaoDichVatTu1
            Dim mArrList As ArrayList
            Dim mRow As Object
            Dim Value() As Object
            mSQLQuery = TableName & "_Load_BySo"
            Comm.CommandText = mSQLQuery
            Comm.Connection = ACCWork
            Comm.Parameters.AddWithValue("@mvarSo", So)
            Comm.CommandType = Data.CommandType.StoredProcedure
            DR = Comm.ExecuteReader
            mArrList = New ArrayList
            Try
                Do While DR.Read
                    ReDim Value(DR.FieldCount - 1)
                    DR.GetValues(Value)
                    mArrList.Add(Value)
                    Erase Value
                Loop
            Finally
                DR.Close()
            End Try
            For Each mRow In mArrList
                If Not Me.GetObject(mObject, mRow, True) Then Return False
                Me.Add(mObject)
                mObject = Nothing
            Next
            LoadBySo = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Passes So unchanged to TableName_Load_LikeSo; how partial matches are made is left to the
    ''' procedure.
    ''' </summary>
    Public Function LoadLikeSo(ByRef So As String) As Boolean
        Try
            Dim mSQLQuery As String
            Dim Comm As New Data.SqlClient.SqlCommand
            Dim DR As SqlDataReader
            Dim mObject As BFOGiaoDichVatTu1
            Dim mArrList As ArrayList
            Dim mRow As Object
            Dim Value() As Object
            mSQLQuery = TableName & "_Load_LikeSo"
            Comm.CommandText = mSQLQuery
            Comm.Connection = DBWork
            Comm.Parameters.AddWithValue("@mvarSo", So)
            Comm.CommandType = Data.CommandType.StoredProcedure
            DR = Comm.ExecuteReader
            mArrList = New ArrayList
            Try
                Do While DR.Read
                    ReDim Value(DR.FieldCount - 1)
                    DR.GetValues(Value)
                    mArrList.Add(Value)
                    Erase Value
                Loop
            Finally
                DR.Close()
            End Try
            For Each mRow In mArrList
                If Not Me.GetObject(mObject, mRow) Then Return False
                Me.Add(mObject)
                mObject = Nothing
            Next
            LoadLikeSo = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Access version of LoadLikeSo on ACCWork.
    ''' </summary>
    Public Function LoadLikeSo(ByRef So As String, ByRef IsAccess As Boolean) As Boolean
        Try
            Dim mSQLQuery As String
            Dim Comm As New System.Data.OleDb.OleDbCommand
            Dim DR As System.Data.OleDb.OleDbDataReader
            Dim mObject As BFOGiaoDichVatTu1
            Dim mArrList As ArrayList
            Dim mRow As Object
            Dim Value() As Object
            mSQLQuery = TableName & "_Load_LikeSo"
            Comm.CommandText = mSQLQuery
            Comm.Connection = ACCWork
            Comm.Parameters.AddWithValue("@mvarSo", So)
            Comm.CommandType = Data.CommandType.StoredProcedure
            DR = Comm.ExecuteReader
            mArrList = New ArrayList
            Try
                Do While DR.Read
                    ReDim Value(DR.FieldCount - 1)
                    DR.GetValues(Value)
                    mArrList.Add(Value)
                    Erase Value
                Loop
            Finally
                DR.Close()
            End Try
            For Each mRow In mArrList
                If Not Me.GetObject(mObject, mRow, True) Then Return False
                Me.Add(mObject)
                mObject = Nothing
            Next
            LoadLikeSo = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Date range plus a free-charge filter applied inside TableName_Load_ByNgayThangFreeCharge;
    ''' the procedure name has no AND although the method name does, which matters when searching
    ''' for it.
    ''' </summary>
    Public Function LoadByNgayThangANDFreeCharge(ByRef NgayDau As Date, ByRef NgayCuoi As Date) As Boolean
        Try
            Dim mSQLQuery As String
            Dim Comm As New Data.SqlClient.SqlCommand
            Dim DR As SqlDataReader
            Dim mObject As BFOGiaoDichVatTu1
            Dim mArrList As ArrayList
            Dim mRow As Object
            Dim Value() As Object
            mSQLQuery = TableName & "_Load_ByNgayThangFreeCharge"
            Comm.CommandText = mSQLQuery
            Comm.Connection = DBWork
            Comm.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            Comm.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            Comm.CommandType = Data.CommandType.StoredProcedure
            DR = Comm.ExecuteReader
            mArrList = New ArrayList
            Try
                Do While DR.Read
                    ReDim Value(DR.FieldCount - 1)
                    DR.GetValues(Value)
                    mArrList.Add(Value)
                    Erase Value
                Loop
            Finally
                DR.Close()
            End Try
            For Each mRow In mArrList
                If Not Me.GetObject(mObject, mRow) Then Return False
                Me.Add(mObject)
                mObject = Nothing
            Next
            LoadByNgayThangANDFreeCharge = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Counterpart of the free-charge load; it runs TableName_Load_ByNgayThangCharge with the same
    ''' two dates.
    ''' </summary>
    Public Function LoadByNgayThangANDCharge(ByRef NgayDau As Date, ByRef NgayCuoi As Date) As Boolean
        Try
            Dim mSQLQuery As String
            Dim Comm As New Data.SqlClient.SqlCommand
            Dim DR As SqlDataReader
            Dim mObject As BFOGiaoDichVatTu1
            Dim mArrList As ArrayList
            Dim mRow As Object
            Dim Value() As Object
            mSQLQuery = TableName & "_Load_ByNgayThangCharge"
            Comm.CommandText = mSQLQuery
            Comm.Connection = DBWork
            Comm.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            Comm.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            Comm.CommandType = Data.CommandType.StoredProcedure
            DR = Comm.ExecuteReader
            mArrList = New ArrayList
            Try
                Do While DR.Read
                    ReDim Value(DR.FieldCount - 1)
                    DR.GetValues(Value)
                    mArrList.Add(Value)
                    Erase Value
                Loop
            Finally
                DR.Close()
            End Try
            For Each mRow In mArrList
                If Not Me.GetObject(mObject, mRow) Then Return False
                Me.Add(mObject)
                mObject = Nothing
            Next
            LoadByNgayThangANDCharge = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Plain date-range load; unlike the two charge-filtered loads above, it also has an Access
    ''' overload.
    ''' </summary>
    Public Function LoadByNgayThang(ByRef NgayDau As Date, ByRef NgayCuoi As Date) As Boolean
        Try
            Dim mSQLQuery As String
            Dim Comm As New Data.SqlClient.SqlCommand
            Dim DR As SqlDataReader
            Dim mObject As BFOGiaoDichVatTu1
            Dim mArrList As ArrayList
            Dim mRow As Object
            Dim Value() As Object
            mSQLQuery = TableName & "_Load_ByNgayThang"
            Comm.CommandText = mSQLQuery
            Comm.Connection = DBWork
            Comm.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            Comm.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            Comm.CommandType = Data.CommandType.StoredProcedure
            DR = Comm.ExecuteReader
            mArrList = New ArrayList
            Try
                Do While DR.Read
                    ReDim Value(DR.FieldCount - 1)
                    DR.GetValues(Value)
                    mArrList.Add(Value)
                    Erase Value
                Loop
            Finally
                DR.Close()
            End Try
            For Each mRow In mArrList
                If Not Me.GetObject(mObject, mRow) Then Return False
                Me.Add(mObject)
                mObject = Nothing
            Next
            LoadByNgayThang = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Access version of LoadByNgayThang on ACCWork.
    ''' </summary>
    Public Function LoadByNgayThang(ByRef NgayDau As Date, ByRef NgayCuoi As Date, ByRef IsAccess As Boolean) As Boolean
        Try
            Dim mSQLQuery As String
            Dim Comm As New System.Data.OleDb.OleDbCommand
            Dim DR As System.Data.OleDb.OleDbDataReader
            Dim mObject As BFOGiaoDichVatTu1
            Dim mArrList As ArrayList
            Dim mRow As Object
            Dim Value() As Object
            mSQLQuery = TableName & "_Load_ByNgayThang"
            Comm.CommandText = mSQLQuery
            Comm.Connection = ACCWork
            ' OleDb binds parameters by position, not by name, so the start date must stay before
            ' the end date to match the procedure's parameter order.
            Comm.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            Comm.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            Comm.CommandType = Data.CommandType.StoredProcedure
            DR = Comm.ExecuteReader
            mArrList = New ArrayList
            Try
                Do While DR.Read
                    ReDim Value(DR.FieldCount - 1)
                    DR.GetValues(Value)
                    mArrList.Add(Value)
                    Erase Value
                Loop
            Finally
                DR.Close()
            End Try
            For Each mRow In mArrList
                If Not Me.GetObject(mObject, mRow, True) Then Return False
                Me.Add(mObject)
                mObject = Nothing
            Next
            LoadByNgayThang = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Deletes each item through the overload that matches that item's own DataIOMethod, then
    ''' empties the collection. Items whose method is neither Access nor SQL Server are not deleted
    ''' in the database but are still removed from memory. If any delete throws, RemoveAll is not
    ''' reached: every item stays in the collection, including ones already deleted, and the result
    ''' is False.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Try

            For Each mObject As BFOGiaoDichVatTu1 In mCol.Values
                If mObject.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mObject.Delete(True)
                ElseIf mObject.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObject.Delete()
                End If
            Next
            ' Runs after the loop because removing from mCol while its Values are being enumerated
            ' would invalidate the enumerator.
            RemoveAll()
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Saves each item in key order through the overload matching its own DataIOMethod; an
    ''' exception stops at that item, leaving later items unsaved and the result False.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Try
            For Each mObject As BFOGiaoDichVatTu1 In mCol.Values
                If mObject.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mObject.Save(True)
                ElseIf mObject.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObject.Save()
                End If
            Next
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Looks up by key. SortedList returns Nothing for a key that is not present and throws for a
    ''' Nothing key; the error is shown and the result is then Nothing too.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As BFOGiaoDichVatTu1
        Get
            Try
                Item = mCol.Item(vntIndexKey)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Chosen over the key overload whenever the argument is typed Integer, so Item(2) means the
    ''' third item in key order, not the item keyed 2. With keys 0, 2, 5, Item(1) returns the item
    ''' keyed 2 and Item(3) returns Nothing. To look up by an Integer key, pass it typed as Object.
    ''' The walk is linear in the position.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal nPos As Integer) As BFOGiaoDichVatTu1
        Get
            Try
                Dim nIndex As Integer
                For Each mObject As BFOGiaoDichVatTu1 In Me
                    If nIndex = nPos Then
                        Return mObject
                    End If
                    nIndex += 1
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
    ''' Enumerates values in ascending key order; For Each over this collection, Item(Integer),
    ''' TongSoTien and Save(IsAccess) all depend on it.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return mCol.Values.GetEnumerator
    End Function
    Public Sub Remove(ByRef mObj As BFOGiaoDichVatTu1)
        ' Removes by the object's ID, so it finds only items whose key equals their ID, as with
        ' Add(mObj, True); a key that is not present removes nothing. Unlike most members it has
        ' no Try, so an exception reaches the caller.
        mCol.Remove(mObj.ID)
    End Sub
    ''' <summary>
    ''' Overload resolution picks the BFOGiaoDichVatTu1 version when an item is passed and this one
    ''' for any other key.
    ''' </summary>
    Public Sub Remove(ByRef Key As Object)
        Try
            mCol.Remove(Key)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' The Load methods build procedure names from this table, for example
    ''' DATA_FOGiaoDichHangHoaMiniBar_Load_All.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        TableName = "DATA_FOGiaoDichHangHoaMiniBar"
    End Sub
    ''' <summary>
    ''' Table replaces the default outright, so every procedure name and every item created here
    ''' uses Table as its prefix.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        MyBase.New()
        TableName = "DATA_FOGiaoDichHangHoaMiniBar"
        TableName = Table
    End Sub

    ''' <summary>
    ''' Opens frmGiaoDichVatTu1 modally to enter one new transaction. The form gets this collection
    ''' as Col, the item list mColHangHoa and a fresh BFOGiaoDichVatTu1 on the same TableName,
    ''' DBWork and DataIOMethod. When mObjInHouse is given, its ID becomes the new object's Parent
    ''' and its GuestID the guest ID. Returns the form's InputData flag after the dialog closes.
    ''' </summary>
    Public Overridable Function InputData(ByVal nOutlet As Integer, _
                                        ByVal nFlagType As BFOGiaoDichVatTu1.TypeFlagParent, _
                                         ByRef mColHangHoa As DorriVan.BLColVatTu1, _
                                         Optional ByRef mObjInHouse As Object = Nothing, Optional ByRef frmCaption As String = "", _
                                         Optional ByRef bIsSaveInput As Boolean = True, Optional ByRef bIsChangePrice As Boolean = False _
                                         , Optional ByVal bIsIncludeServicesCharge As Boolean = True, Optional ByVal bIsIncludeVATTax As Boolean = True _
                                             , Optional ByVal SoLuongNgamDinh As Double = 0, Optional ByVal mDiscount As Double = 0) As Boolean
        Dim frmInput As New frmGiaoDichVatTu1
        Try
            With frmInput
                ' Starts True and is forced True again on OK, so only a non-OK close where the
                ' form has cleared it gives False.
                .InputData = True
                .IsGenNoiDung = mvarIsGenNoiDung
                .IsSaveInput = bIsSaveInput
                .Outlet = nOutlet
                .DiscountDefault = mDiscount
                .Col = Me
                .ColHangHoa = mColHangHoa
                .mObject = New BFOGiaoDichVatTu1(TableName)
                .mObject.TableNameColChiTiet = TableNameColChiTiet
                .SoLuongNgamDinh = SoLuongNgamDinh
                ' mObjInHouse is late bound under Option Strict Off, so any object with ID and
                ' GuestID members works; one without them throws and the call returns False.
                If Not (mObjInHouse Is Nothing) Then
                    .mObject.Parent = mObjInHouse.ID
                    .ObjectParent = mObjInHouse
                    .mObject.Guest.ID = mObjInHouse.GuestID
                End If
                .mObject.DBWork = DBWork
                .mObject.DataIOMethod = DataIOMethod
                .mObject.IsChangePrice = bIsChangePrice
                .IsChangePrice = bIsChangePrice
                .IsIncludeServicesCharge = bIsIncludeServicesCharge
                .IsIncludeVAT = bIsIncludeVATTax
                .FlagType = nFlagType
                ' A blank or space-only caption keeps the form's own title.
                If Trim(frmCaption) <> "" Then .Text = frmCaption
                ' These four setup calls run in this order, all before the dialog opens.
                .CreateHeaderListview()
                .PrepareControls()
                .ShowObject()
                .SetStatusControls()
                .ShowDialog()
                If (.DialogResult = Windows.Forms.DialogResult.OK) Then
                    .InputData = True
                End If
            End With
            InputData = frmInput.InputData
            ' Reached only without an exception; the result is read from the form before it is
            ' disposed.
            frmInput.Dispose()
            frmInput = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InputData = False
        End Try
    End Function

    ''' <summary>
    ''' Works like InputData, but also passes the business date to the form and sets the new
    ''' object's NgayThang to dServerDate before the dialog opens.
    ''' </summary>
    Public Overridable Function InputData_BusinessDate(ByVal dBusinessDate As Date, ByVal nOutlet As Integer, _
                                        ByVal nFlagType As BFOGiaoDichVatTu1.TypeFlagParent, _
                                         ByRef mColHangHoa As DorriVan.BLColVatTu1, _
                                      ByRef dServerDate As Date, Optional ByRef mObjInHouse As Object = Nothing, Optional ByRef frmCaption As String = "", _
                      Optional ByRef bIsSaveInput As Boolean = True, Optional ByRef bIsChangePrice As Boolean = False _
                       , Optional ByVal bIsIncludeServicesCharge As Boolean = True, Optional ByVal bIsIncludeVATTax As Boolean = True _
                           , Optional ByVal SoLuongNgamDinh As Double = 0, Optional ByVal mDiscount As Double = 0) As Boolean
        Dim frmInput As New frmGiaoDichVatTu1
        Try
            With frmInput
                .InputData = True
                .dBusinessDate = dBusinessDate
                .IsGenNoiDung = mvarIsGenNoiDung
                .IsSaveInput = bIsSaveInput
                .Outlet = nOutlet
                .DiscountDefault = mDiscount
                .Col = Me
                .ColHangHoa = mColHangHoa
                .mObject = New BFOGiaoDichVatTu1(TableName)
                .mObject.NgayThang = dServerDate
                .mObject.TableNameColChiTiet = TableNameColChiTiet
                .SoLuongNgamDinh = SoLuongNgamDinh
                If Not (mObjInHouse Is Nothing) Then
                    .mObject.Parent = mObjInHouse.ID
                    .ObjectParent = mObjInHouse
                    .mObject.Guest.ID = mObjInHouse.GuestID
                End If
                .mObject.DBWork = DBWork
                .mObject.DataIOMethod = DataIOMethod
                .mObject.IsChangePrice = bIsChangePrice
                .IsChangePrice = bIsChangePrice
                .IsIncludeServicesCharge = bIsIncludeServicesCharge
                .IsIncludeVAT = bIsIncludeVATTax
                .FlagType = nFlagType
                If Trim(frmCaption) <> "" Then .Text = frmCaption
                .CreateHeaderListview()
                .PrepareControls()
                .ShowObject()
                .SetStatusControls()
                .ShowDialog()
                If (.DialogResult = Windows.Forms.DialogResult.OK) Then
                    .InputData = True
                End If
            End With
            InputData_BusinessDate = frmInput.InputData
            frmInput.Dispose()
            frmInput = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InputData_BusinessDate = False
        End Try
    End Function


    ''' <summary>
    ''' Appends rows to Lv without clearing it, and each item draws its own row through its
    ''' ShowToListView. Removing the sorter first keeps rows in insertion order, so a requested Add
    ''' New row stays above the items, which follow in key order. Always returns True.
    ''' </summary>
    Public Function ShowToListView(ByVal Lv As ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        Dim j As Integer
        If Not (Lv Is Nothing) Then
            Lv.ListViewItemSorter = Nothing
        End If
        Dim ItemAddNew As ListViewItem
        'Add them dong New
        If AddItem Then
            ItemAddNew = New ListViewItem
            ItemAddNew.Text = "Add New..."
            ' The tag lets callers tell the Add New row apart from item rows.
            ItemAddNew.Tag = "BNH_ADDNEW"
            Lv.Items.Add(ItemAddNew)
            ' Fills the row with empty cells so it lines up with every column.
            For j = 1 To Lv.Columns.Count
                ItemAddNew.SubItems.Add("")
            Next
            ' Bold sets the Add New row apart from the data rows.
            ItemAddNew.Font = New Font(ItemAddNew.Font, ItemAddNew.Font.Style Or FontStyle.Bold)

        End If
        ' phan gan du lieu

        For Each mObj As BFOGiaoDichVatTu1 In mCol.Values
            mObj.ShowToListView(Lv)
        Next
        Return True
    End Function

    ''' <summary>
    ''' Replaces the combo's items with the objects themselves, so the selected item is the
    ''' BFOGiaoDichVatTu1 and the text shown is its ToString.
    ''' </summary>
    Public Function ShowToComboBox(ByRef cbShow As ComboBox) As Boolean
        Try
            Dim mObj As BFOGiaoDichVatTu1

            cbShow.Items.Clear()
            For Each mObj In mCol.Values
                cbShow.Items.Add(mObj)
                mObj = Nothing
            Next
            ShowToComboBox = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Empties memory only; nothing is deleted from the database.
    ''' </summary>
    Public Sub RemoveAll()
        mCol.Clear()
    End Sub

    ''' <summary>
    ''' Sums TongSoTien over all items, using the function name as the running total that starts at
    ''' 0. An empty collection gives 0; items of 100 and 250.5 give 350.5.
    ''' </summary>
    Public Function TongSoTien() As Double
        Try
            For Each mObject As BFOGiaoDichVatTu1 In Me
                TongSoTien = TongSoTien + mObject.TongSoTien
            Next
            Return TongSoTien
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Unlike Save(), passes the caller's IsAccess to every item regardless of each item's own
    ''' DataIOMethod; it stops at the first exception.
    ''' </summary>
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Try
            For Each mObject As BFOGiaoDichVatTu1 In Me
                mObject.Save(IsAccess)
            Next
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Iterates a copy of the values so each item can be removed from mCol inside the loop. Each
    ''' item leaves the collection right after its own delete, so if a delete throws, the items
    ''' before it are gone while that item and the rest remain.
    ''' </summary>
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Try
            For Each mObject As BFOGiaoDichVatTu1 In New ArrayList(mCol.Values)
                mObject.Delete(IsAccess)
                ' Removing by position rather than key works whatever key type the item was added
                ' with.
                mCol.RemoveAt(mCol.IndexOfValue(mObject))
            Next
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
