' Keeps an in-memory, key-sorted set of DMUC_CHTaiKhoanThongKe_Cls records and fills it either
' from SQL Server through DBWork or from an OleDb source through ACCWork, by calling stored
' procedures whose names start with TableName. Each Load method first reads every row into object
' arrays and closes the reader, then maps each array by column position through GetObject and
' appends the result with Add. Loads therefore add to whatever the collection already holds. The
' indexers, FindByID, FindAllChildrent and ShowToComboBox all read the same SortedList, while Save
' and Delete hand each held record to its own Save or Delete. Most members catch errors, show them
' in a message box and return False or Nothing instead of rethrowing.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports FentaNor.ZENLETECEnumData
Imports HotelSystemOptions

Public Class DMUC_CHTaiKhoanThongKe_COLL
    Inherits FentaNor.ZENLETECBaseDataClass
    Implements IEnumerable
    ''' <summary>
    ''' Backing store for every member. A SortedList keeps its values in key order, not insertion
    ''' order, so enumeration, Item(Integer) and ShowToComboBox follow key order. All keys must
    ''' compare with each other, so mixing key kinds from the different Add overloads (Key, a count,
    ''' an ID) can make an insert or lookup throw.
    ''' </summary>
    Private mCol As New SortedList
#Region "Property"
    Private mvarIsSaveInput As Boolean
    Public Property IsSaveInput() As Boolean
        Get
            Return mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property
#End Region

#Region "Method"
    ''' <summary>
    ''' Stores the record under its own Key. A duplicate or Nothing key makes SortedList.Add throw;
    ''' the error is shown and the record is not stored, and the caller is not told.
    ''' </summary>
    Public Sub Add(ByRef mObj As DMUC_CHTaiKhoanThongKe_Cls)
        Try
            mCol.Add(mObj.Key, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The key is the current count before the insert, so the first item gets 0, the second 1, and
    ''' so on. After a removal the count can equal a key that is already used. For example, with
    ''' keys 0, 1 and 2, removing 0 leaves a count of 2, so the next add fails as a duplicate of key
    ''' 2.
    ''' </summary>
    Public Sub Add(ByRef mObj As DMUC_CHTaiKhoanThongKe_Cls, ByRef ColCount As Integer)
        Try
            mCol.Add(mCol.Count, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Stores the record under a key chosen by the caller. Remove(Key) is the matching way to take
    ''' it out.
    ''' </summary>
    Public Sub Add(ByRef mObj As DMUC_CHTaiKhoanThongKe_Cls, ByRef Key As Object)
        Try
            mCol.Add(Key, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Stores the record under its ID. Use Remove(mObj, True) to take it out, because Remove(mObj)
    ''' looks it up by Key instead.
    ''' </summary>
    Public Sub Add(ByRef mObj As DMUC_CHTaiKhoanThongKe_Cls, ByRef KeyID As Boolean)
        Try
            mCol.Add(mObj.ID, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Copies one buffered row into a record by fixed column position. DBNull becomes 0 for numeric
    ''' fields and an empty string for text fields. If mObj is Nothing, a new record is created and
    ''' handed back through ByRef. The record also takes this collection's TableName, DataIOMethod
    ''' and Title, so its own Save and Delete use the same table and data path. It returns True on
    ''' success. On any error it shows a message box and returns the default False, which makes the
    ''' calling Load stop.
    ''' </summary>
    Private Function GetObject(ByRef mObj As DMUC_CHTaiKhoanThongKe_Cls, ByRef mRow As Object, ByRef IsAccess As Boolean) As Boolean
        Try
            If mObj Is Nothing Then mObj = New DMUC_CHTaiKhoanThongKe_Cls
            mObj.TableName = TableName
            mObj.DataIOMethod = DataIOMethod
            mObj.Title = Title
            mObj.ID = IIf(Not (IsDBNull(mRow(0))), mRow(0), 0)
            mObj.Parent = IIf(Not (IsDBNull(mRow(1))), mRow(1), 0)
            mObj.Ma = IIf(Not (IsDBNull(mRow(2))), mRow(2), "")
            mObj.Ten = IIf(Not (IsDBNull(mRow(3))), mRow(3), "")
            mObj.GhiChu = IIf(Not (IsDBNull(mRow(4))), mRow(4), "")
            mObj.MaTK1 = IIf(Not (IsDBNull(mRow(5))), mRow(5), "")
            mObj.MaTK2 = IIf(Not (IsDBNull(mRow(6))), mRow(6), "")
            mObj.MaTK3 = IIf(Not (IsDBNull(mRow(7))), mRow(7), "")
            mObj.MaTK4 = IIf(Not (IsDBNull(mRow(8))), mRow(8), "")
            mObj.SoTK1 = IIf(Not (IsDBNull(mRow(9))), mRow(9), 0)
            mObj.SoTK2 = IIf(Not (IsDBNull(mRow(10))), mRow(10), 0)
            mObj.FlagType = IIf(Not (IsDBNull(mRow(11))), mRow(11), 0)
            mObj.Status = IIf(Not (IsDBNull(mRow(12))), mRow(12), 0)
            mObj.TinhChat = IIf(Not (IsDBNull(mRow(13))), mRow(13), "")
            mObj.MaTK5 = IIf(Not (IsDBNull(mRow(14))), mRow(14), "")
            mObj.MaTK6 = IIf(Not (IsDBNull(mRow(15))), mRow(15), "")
            mObj.MaTK7 = IIf(Not (IsDBNull(mRow(16))), mRow(16), "")
            mObj.MaTK8 = IIf(Not (IsDBNull(mRow(17))), mRow(17), "")
            mObj.MaTK9 = IIf(Not (IsDBNull(mRow(18))), mRow(18), "")
            mObj.MaTK10 = IIf(Not (IsDBNull(mRow(19))), mRow(19), "")
            mObj.MaTK11 = IIf(Not (IsDBNull(mRow(20))), mRow(20), "")
            mObj.MaTK12 = IIf(Not (IsDBNull(mRow(21))), mRow(21), "")
            mObj.SoTK3 = IIf(Not (IsDBNull(mRow(22))), mRow(22), 0)
            mObj.SoTK4 = IIf(Not (IsDBNull(mRow(23))), mRow(23), 0)
            mObj.SoTK5 = IIf(Not (IsDBNull(mRow(24))), mRow(24), 0)
            mObj.SoTK6 = IIf(Not (IsDBNull(mRow(25))), mRow(25), 0)
            mObj.SoTK7 = IIf(Not (IsDBNull(mRow(26))), mRow(26), 0)
            mObj.SoTK8 = IIf(Not (IsDBNull(mRow(27))), mRow(27), 0)
            mObj.SoTK9 = IIf(Not (IsDBNull(mRow(28))), mRow(28), 0)
            mObj.SoTK10 = IIf(Not (IsDBNull(mRow(29))), mRow(29), 0)

            ' Columns 30 to 39 are read inside their own Try. A result set with only 30 columns
            ' raises an index error here, which is swallowed, so TenVN through SubTransactionType
            ' keep their earlier values while the row still counts as loaded.
            Try
                mObj.TenVN = IIf(Not (IsDBNull(mRow(30))), mRow(30), "")
                mObj.MaSub1 = IIf(Not (IsDBNull(mRow(31))), mRow(31), "")
                mObj.MaSub2 = IIf(Not (IsDBNull(mRow(32))), mRow(32), "")
                mObj.MaSub3 = IIf(Not (IsDBNull(mRow(33))), mRow(33), "")
                mObj.MaSub4 = IIf(Not (IsDBNull(mRow(34))), mRow(34), "")
                mObj.GroupCode = IIf(Not (IsDBNull(mRow(35))), mRow(35), "")
                mObj.SubGroupCode = IIf(Not (IsDBNull(mRow(36))), mRow(36), "")
                mObj.TransactionType = IIf(Not (IsDBNull(mRow(37))), mRow(37), "")
                mObj.SubGroupType = IIf(Not (IsDBNull(mRow(38))), mRow(38), "")
                mObj.SubTransactionType = IIf(Not (IsDBNull(mRow(39))), mRow(39), "")
            Catch ex As Exception

            End Try


            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Same column-to-property mapping as the three-argument overload, with the same handling of
    ''' DBNull and of rows that have fewer than 40 columns. The SQL Server Load methods call this
    ''' overload.
    ''' </summary>
    Private Function GetObject(ByRef mObj As DMUC_CHTaiKhoanThongKe_Cls, ByRef mRow As Object) As Boolean
        Try
            If mObj Is Nothing Then mObj = New DMUC_CHTaiKhoanThongKe_Cls
            mObj.TableName = TableName
            mObj.DataIOMethod = DataIOMethod
            mObj.Title = Title
            mObj.ID = IIf(Not (IsDBNull(mRow(0))), mRow(0), 0)
            mObj.Parent = IIf(Not (IsDBNull(mRow(1))), mRow(1), 0)
            mObj.Ma = IIf(Not (IsDBNull(mRow(2))), mRow(2), "")
            mObj.Ten = IIf(Not (IsDBNull(mRow(3))), mRow(3), "")
            mObj.GhiChu = IIf(Not (IsDBNull(mRow(4))), mRow(4), "")
            mObj.MaTK1 = IIf(Not (IsDBNull(mRow(5))), mRow(5), "")
            mObj.MaTK2 = IIf(Not (IsDBNull(mRow(6))), mRow(6), "")
            mObj.MaTK3 = IIf(Not (IsDBNull(mRow(7))), mRow(7), "")
            mObj.MaTK4 = IIf(Not (IsDBNull(mRow(8))), mRow(8), "")
            mObj.SoTK1 = IIf(Not (IsDBNull(mRow(9))), mRow(9), 0)
            mObj.SoTK2 = IIf(Not (IsDBNull(mRow(10))), mRow(10), 0)
            mObj.FlagType = IIf(Not (IsDBNull(mRow(11))), mRow(11), 0)
            mObj.Status = IIf(Not (IsDBNull(mRow(12))), mRow(12), 0)
            mObj.TinhChat = IIf(Not (IsDBNull(mRow(13))), mRow(13), "")
            mObj.MaTK5 = IIf(Not (IsDBNull(mRow(14))), mRow(14), "")
            mObj.MaTK6 = IIf(Not (IsDBNull(mRow(15))), mRow(15), "")
            mObj.MaTK7 = IIf(Not (IsDBNull(mRow(16))), mRow(16), "")
            mObj.MaTK8 = IIf(Not (IsDBNull(mRow(17))), mRow(17), "")
            mObj.MaTK9 = IIf(Not (IsDBNull(mRow(18))), mRow(18), "")
            mObj.MaTK10 = IIf(Not (IsDBNull(mRow(19))), mRow(19), "")
            mObj.MaTK11 = IIf(Not (IsDBNull(mRow(20))), mRow(20), "")
            mObj.MaTK12 = IIf(Not (IsDBNull(mRow(21))), mRow(21), "")

            mObj.SoTK3 = IIf(Not (IsDBNull(mRow(22))), mRow(22), 0)
            mObj.SoTK4 = IIf(Not (IsDBNull(mRow(23))), mRow(23), 0)
            mObj.SoTK5 = IIf(Not (IsDBNull(mRow(24))), mRow(24), 0)
            mObj.SoTK6 = IIf(Not (IsDBNull(mRow(25))), mRow(25), 0)
            mObj.SoTK7 = IIf(Not (IsDBNull(mRow(26))), mRow(26), 0)
            mObj.SoTK8 = IIf(Not (IsDBNull(mRow(27))), mRow(27), 0)
            mObj.SoTK9 = IIf(Not (IsDBNull(mRow(28))), mRow(28), 0)
            mObj.SoTK10 = IIf(Not (IsDBNull(mRow(29))), mRow(29), 0)

            Try
                mObj.TenVN = IIf(Not (IsDBNull(mRow(30))), mRow(30), "")
                mObj.MaSub1 = IIf(Not (IsDBNull(mRow(31))), mRow(31), "")
                mObj.MaSub2 = IIf(Not (IsDBNull(mRow(32))), mRow(32), "")
                mObj.MaSub3 = IIf(Not (IsDBNull(mRow(33))), mRow(33), "")
                mObj.MaSub4 = IIf(Not (IsDBNull(mRow(34))), mRow(34), "")
                mObj.GroupCode = IIf(Not (IsDBNull(mRow(35))), mRow(35), "")
                mObj.SubGroupCode = IIf(Not (IsDBNull(mRow(36))), mRow(36), "")
                mObj.TransactionType = IIf(Not (IsDBNull(mRow(37))), mRow(37), "")
                mObj.SubGroupType = IIf(Not (IsDBNull(mRow(38))), mRow(38), "")
                mObj.SubTransactionType = IIf(Not (IsDBNull(mRow(39))), mRow(39), "")
            Catch ex As Exception

            End Try


            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Lay toan bo cac dong trong bang  DMUC_CHTaiKhoanThongKe
    ''' </summary>
    ''' <returns>True if success Else Return False</returns>
    ''' <remarks></remarks>
    Public Function LoadAll(Optional ByRef prg As Object = Nothing) As Boolean

        ' Reads every row returned by TableName & "_Load_All" and appends it, keyed by Key. With
        ' the default table this runs DMUC_CHTaiKhoanThongKe_Load_All. prg is late-bound and must
        ' expose Maximum and Value.
        Dim mSQLString As String
        Dim mCmd As New SqlCommand
        Dim mReader As SqlDataReader = Nothing
        Try
            mSQLString = TableName & "_Load_All"
            mCmd.CommandText = mSQLString
            mCmd.Connection = DBWork
            mCmd.CommandType = CommandType.StoredProcedure

            mReader = mCmd.ExecuteReader
            Dim mArr As Object() 'Temp Array
            Dim vList As New ArrayList()
            While mReader.Read
                ' A fresh array is allocated for each row because vList keeps a reference to it.
                ' Reusing one array would leave every entry holding the last row's values.
                ReDim mArr(mReader.FieldCount - 1)
                mReader.GetValues(mArr)
                vList.Add(mArr)
                mArr = Nothing
            End While
            ' The reader is closed before any record is built, so the connection is free again
            ' while rows are mapped and added.
            mReader.Close()
            If prg IsNot Nothing Then
                prg.Maximum = vList.Count
                prg.Value = 0
            End If
            Dim mRow As Object
            For Each mRow In vList
                Dim mObj As New DMUC_CHTaiKhoanThongKe_Cls
                ' A mapping failure returns False at once. Records added before it stay in the
                ' collection.
                If Not GetObject(mObj, mRow) Then Return False
                ' Duplicate Keys do not stop the load, because Add only shows a message for them.
                ' Call RemoveAll first if a fresh set is wanted.
                Me.Add(mObj)
                If prg IsNot Nothing Then prg.Value += 1
                mObj = Nothing
            Next
            ' The progress control is reset to 0 after the load finishes, not left at its maximum.
            If prg IsNot Nothing Then prg.Value = 0
            Return True
        Catch ex As Exception
            If mReader IsNot Nothing AndAlso Not mReader.IsClosed Then mReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Builds a new collection holding every record whose Parent equals ParentID, checked in key
    ''' order and keyed by Key. An empty collection means there are no children. If an error occurs,
    ''' the message is shown and the partly filled collection is returned, because it is already
    ''' assigned to the function name.
    ''' </summary>
    Public Function FindAllChildrent(ByRef ParentID As Integer) As DMUC_CHTaiKhoanThongKe_COLL
        Try
            FindAllChildrent = New DMUC_CHTaiKhoanThongKe_COLL
            For Each mObj As DMUC_CHTaiKhoanThongKe_Cls In mCol.Values
                If mObj.Parent = ParentID Then FindAllChildrent.Add(mObj)
            Next
            Return FindAllChildrent
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function LoadByParent(ByRef Parent As Integer, Optional ByRef prg As Object = Nothing) As Boolean
        Dim mSQLString As String
        Dim mCmd As New SqlCommand
        Dim mReader As SqlDataReader = Nothing
        Try
            mSQLString = TableName & "_Load_ByParent"
            mCmd.CommandText = mSQLString
            mCmd.Connection = DBWork
            mCmd.Parameters.AddWithValue("@mvarParent", Parent)
            mCmd.CommandType = CommandType.StoredProcedure

            mReader = mCmd.ExecuteReader
            Dim mArr As Object() 'Temp Array
            Dim vList As New ArrayList()
            While mReader.Read
                ReDim mArr(mReader.FieldCount - 1)
                mReader.GetValues(mArr)
                vList.Add(mArr)
                mArr = Nothing
            End While
            mReader.Close()
            If prg IsNot Nothing Then
                prg.Maximum = vList.Count
                prg.Value = 0
            End If
            Dim mObj As DMUC_CHTaiKhoanThongKe_Cls
            Dim mRow As Object
            For Each mRow In vList
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                If prg IsNot Nothing Then prg.Value += 1
                mObj = Nothing
            Next
            If prg IsNot Nothing Then prg.Value = 0
            Return True
        Catch ex As Exception
            If mReader IsNot Nothing AndAlso Not mReader.IsClosed Then mReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' OleDb counterpart of LoadByParent on ACCWork, with no progress reporting. OleDb binds
    ''' parameters by position rather than by name, so the procedure must take the parent value as
    ''' its first parameter.
    ''' </summary>
    Public Function LoadByParent(ByRef Parent As Integer, ByRef IsAccess As Boolean) As Boolean
        Dim mSQLString As String
        Dim mCmd As New OleDbCommand
        Dim mReader As OleDbDataReader = Nothing
        Try
            mSQLString = TableName & "_Load_ByParent"
            mCmd.CommandText = mSQLString
            mCmd.Connection = ACCWork
            mCmd.Parameters.AddWithValue("@mvarParent", Parent)
            mCmd.CommandType = CommandType.StoredProcedure

            mReader = mCmd.ExecuteReader
            Dim mArr As Object() 'Temp Array
            Dim vList As New ArrayList()
            While mReader.Read
                ReDim mArr(mReader.FieldCount - 1)
                mReader.GetValues(mArr)
                vList.Add(mArr)
                mArr = Nothing
            End While
            mReader.Close()
            Dim mObj As DMUC_CHTaiKhoanThongKe_Cls
            Dim mRow As Object
            For Each mRow In vList
                If Not GetObject(mObj, mRow, True) Then Return False
                Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If mReader IsNot Nothing AndAlso Not mReader.IsClosed Then mReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function LoadByMa(ByRef Ma As String, Optional ByRef prg As Object = Nothing) As Boolean
        Dim mSQLString As String
        Dim mCmd As New SqlCommand
        Dim mReader As SqlDataReader = Nothing
        Try
            mSQLString = TableName & "_Load_ByMa"
            mCmd.CommandText = mSQLString
            mCmd.Connection = DBWork
            mCmd.Parameters.AddWithValue("@mvarMa", Ma)
            mCmd.CommandType = CommandType.StoredProcedure

            mReader = mCmd.ExecuteReader
            Dim mArr As Object() 'Temp Array
            Dim vList As New ArrayList()
            While mReader.Read
                ReDim mArr(mReader.FieldCount - 1)
                mReader.GetValues(mArr)
                vList.Add(mArr)
                mArr = Nothing
            End While
            mReader.Close()
            If prg IsNot Nothing Then
                prg.Maximum = vList.Count
                prg.Value = 0
            End If
            Dim mObj As DMUC_CHTaiKhoanThongKe_Cls
            Dim mRow As Object
            For Each mRow In vList
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                If prg IsNot Nothing Then prg.Value += 1
                mObj = Nothing
            Next
            If prg IsNot Nothing Then prg.Value = 0
            Return True
        Catch ex As Exception
            If mReader IsNot Nothing AndAlso Not mReader.IsClosed Then mReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' OleDb counterpart of LoadByMa on ACCWork. It has no progress reporting and follows the same
    ''' buffer-then-map order.
    ''' </summary>
    Public Function LoadByMa(ByRef Ma As String, ByRef IsAccess As Boolean) As Boolean
        Dim mSQLString As String
        Dim mCmd As New OleDbCommand
        Dim mReader As OleDbDataReader = Nothing
        Try
            mSQLString = TableName & "_Load_ByMa"
            mCmd.CommandText = mSQLString
            mCmd.Connection = ACCWork
            mCmd.Parameters.AddWithValue("@mvarMa", Ma)
            mCmd.CommandType = CommandType.StoredProcedure

            mReader = mCmd.ExecuteReader
            Dim mArr As Object() 'Temp Array
            Dim vList As New ArrayList()
            While mReader.Read
                ReDim mArr(mReader.FieldCount - 1)
                mReader.GetValues(mArr)
                vList.Add(mArr)
                mArr = Nothing
            End While
            mReader.Close()
            Dim mObj As DMUC_CHTaiKhoanThongKe_Cls
            Dim mRow As Object
            For Each mRow In vList
                If Not GetObject(mObj, mRow, True) Then Return False
                Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If mReader IsNot Nothing AndAlso Not mReader.IsClosed Then mReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Calls TableName &amp; "_Load_LikeMa" with Ma. How closely a row has to match Ma is decided
    ''' by the procedure, not here.
    ''' </summary>
    Public Function LoadLikeMa(ByRef Ma As String, Optional ByRef prg As Object = Nothing) As Boolean
        Dim mSQLString As String
        Dim mCmd As New SqlCommand
        Dim mReader As SqlDataReader = Nothing
        Try
            mSQLString = TableName & "_Load_LikeMa"
            mCmd.CommandText = mSQLString
            mCmd.Connection = DBWork
            mCmd.Parameters.AddWithValue("@mvarMa", Ma)
            mCmd.CommandType = CommandType.StoredProcedure

            mReader = mCmd.ExecuteReader
            Dim mArr As Object() 'Temp Array
            Dim vList As New ArrayList()
            While mReader.Read
                ReDim mArr(mReader.FieldCount - 1)
                mReader.GetValues(mArr)
                vList.Add(mArr)
                mArr = Nothing
            End While
            mReader.Close()
            If prg IsNot Nothing Then
                prg.Maximum = vList.Count
                prg.Value = 0
            End If
            Dim mObj As DMUC_CHTaiKhoanThongKe_Cls
            Dim mRow As Object
            For Each mRow In vList
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                If prg IsNot Nothing Then prg.Value += 1
                mObj = Nothing
            Next

            If prg IsNot Nothing Then prg.Value = 0

            Return True
        Catch ex As Exception
            If mReader IsNot Nothing AndAlso Not mReader.IsClosed Then mReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' OleDb counterpart of LoadLikeMa. A mapping failure returns False and leaves the records
    ''' added before it in place.
    ''' </summary>
    Public Function LoadLikeMa(ByRef Ma As String, ByRef IsAccess As Boolean) As Boolean
        Dim mSQLString As String
        Dim mCmd As New OleDbCommand
        Dim mReader As OleDbDataReader = Nothing
        Try
            mSQLString = TableName & "_Load_LikeMa"
            mCmd.CommandText = mSQLString
            mCmd.Connection = ACCWork
            mCmd.Parameters.AddWithValue("@mvarMa", Ma)
            mCmd.CommandType = CommandType.StoredProcedure

            mReader = mCmd.ExecuteReader
            Dim mArr As Object() 'Temp Array
            Dim vList As New ArrayList()
            While mReader.Read
                ReDim mArr(mReader.FieldCount - 1)
                mReader.GetValues(mArr)
                vList.Add(mArr)
                mArr = Nothing
            End While
            mReader.Close()
            Dim mObj As DMUC_CHTaiKhoanThongKe_Cls
            Dim mRow As Object
            For Each mRow In vList
                If Not GetObject(mObj, mRow, True) Then Return False
                Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If mReader IsNot Nothing AndAlso Not mReader.IsClosed Then mReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Only empties the in-memory collection and returns True. To delete each record through its
    ''' own Delete as well, use Delete(IsAccess).
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Try
            Dim enumObjs As IDictionaryEnumerator
            Dim mObj As DMUC_CHTaiKhoanThongKe_Cls
            enumObjs = mCol.GetEnumerator
            While enumObjs.MoveNext
                mObj = CType(enumObjs.Value, DMUC_CHTaiKhoanThongKe_Cls)
            End While
            RemoveAll()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Chooses the save path from each record's own DataIOMethod: Save(True) for dbIOAccessQuery,
    ''' Save() for dbIOSQLServer. Records with any other method are skipped. An exception stops the
    ''' loop, so records already visited stay saved and the method returns False.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Try
            Dim enumObjs As IDictionaryEnumerator
            Dim mObj As DMUC_CHTaiKhoanThongKe_Cls
            enumObjs = mCol.GetEnumerator
            While enumObjs.MoveNext
                mObj = CType(enumObjs.Value, DMUC_CHTaiKhoanThongKe_Cls)
                If mObj.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mObj.Save(True)
                ElseIf mObj.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObj.Save()
                End If
            End While
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Looks up by key. SortedList returns Nothing for a key it does not hold. If the stored keys
    ''' are not strings, comparing them with the string key can throw, and that error is shown
    ''' before Nothing is returned.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As String) As DMUC_CHTaiKhoanThongKe_Cls
        Get
            Try
                Item = CType(mCol(vntIndexKey), DMUC_CHTaiKhoanThongKe_Cls)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Item = Nothing
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Walks the values in key order and returns the one at position nPos, counting from 0. For
    ''' example, nPos 2 returns the third record in key order. A negative or too large nPos returns
    ''' Nothing. Each call is a linear scan.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal nPos As Integer) As DMUC_CHTaiKhoanThongKe_Cls
        Get
            Dim i As Integer
            Try
                Item = Nothing
                For Each ObjectClass As DMUC_CHTaiKhoanThongKe_Cls In Me
                    If i = nPos Then
                        Item = ObjectClass
                        Exit Property
                    End If
                    i += 1
                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Item = Nothing
            End Try
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count
        End Get
    End Property

    ''' <summary>
    ''' Enumerates the values in key order. Changing mCol during the enumeration makes it throw,
    ''' which is why Delete(IsAccess) copies the values first.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return mCol.Values.GetEnumerator
    End Function

    'Method Remove
    'Purpose: Remove item from the collection
    Public Sub Remove(ByRef mObj As DMUC_CHTaiKhoanThongKe_Cls)
        Try
            ' Removes by the record's Key. An absent key is ignored by SortedList, so nothing
            ' reports that no record was removed.
            mCol.Remove(mObj.Key)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub Remove(ByRef mObj As DMUC_CHTaiKhoanThongKe_Cls, ByRef KeyID As Boolean)
        Try
            ' Matching removal for records added with Add(mObj, KeyID), which keys them by ID.
            mCol.Remove(mObj.ID)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub Remove(ByRef mObj As DMUC_CHTaiKhoanThongKe_Cls, ByRef ColCount As Integer)
        Try
            ' Removes the entry whose key is ColCount, the kind of key the count-based Add
            ' assigns.
            mCol.Remove(ColCount)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub Remove(ByRef Key As Object)
        Try
            ' Removes the entry stored under this exact key. The key must compare with the stored
            ' keys.
            mCol.Remove(Key)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    'Method Class_Initialize
    'Purpose: Initialize the collection
    Public Sub New()
        MyBase.New()
        TableName = "DMUC_CHTaiKhoanThongKe"
    End Sub


    ''' <summary>
    ''' Table replaces the default name. Every stored procedure name and every record's TableName
    ''' are derived from it.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        MyBase.New()
        TableName = "DMUC_CHTaiKhoanThongKe"
        TableName = Table
    End Sub

    ''' <summary>
    ''' Replaces the combo box's items with the records themselves, in key order. The list shows
    ''' whatever each record's ToString returns.
    ''' </summary>
    Public Overridable Function ShowToComboBox(ByRef cbShow As ComboBox) As Boolean
        Try
            cbShow.Items.Clear()
            Dim mObj As DMUC_CHTaiKhoanThongKe_Cls
            For Each mObj In mCol.Values
                cbShow.Items.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Linear search in key order that returns the first record whose ID matches. If none matches
    ''' it falls through and returns Nothing.
    ''' </summary>
    Public Function FindByID(ByRef ID As Integer) As DMUC_CHTaiKhoanThongKe_Cls
        Try
            For Each mObj As DMUC_CHTaiKhoanThongKe_Cls In Me
                If mObj.ID = ID Then
                    Return mObj
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Empties only the in-memory list. Nothing is deleted in the database here.
    ''' </summary>
    Public Sub RemoveAll()
        mCol.Clear()
    End Sub

    ''' <summary>
    ''' Passes the same IsAccess flag to every record, whatever each record's DataIOMethod is. This
    ''' differs from Save(), which dispatches per record. The first failure stops the loop.
    ''' </summary>
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Try
            For Each mObj As DMUC_CHTaiKhoanThongKe_Cls In Me
                mObj.Save(IsAccess)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Try
            ' Loops over a copy of the values, because each pass removes the record from mCol and
            ' changing a SortedList during its own enumeration throws. If a record's Delete
            ' throws, that record and all later ones remain in the collection.
            For Each mObj As DMUC_CHTaiKhoanThongKe_Cls In New ArrayList(mCol.Values)
                mObj.Delete(IsAccess)
                Remove(mObj)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

End Class
