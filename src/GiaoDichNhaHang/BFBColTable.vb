' Keeps BFBTable records in a SortedList and moves them between a database, WinForms controls and
' each object's own Save and Delete. Every loader runs a stored procedure named TableName plus a
' suffix, either over SqlClient on DBWork or over OleDb on ACCWork. It buffers all rows, closes
' the reader, maps each row through GetObject into a new BFBTable and adds it with the
' one-argument Add, which keys it by the object's Count. Save, Delete, the finders, the indexers
' and the display methods then walk the stored values in key order. Failures are shown in a
' message box rather than thrown, so callers must check for False or Nothing.
#Region "Option & Imports"
Option Explicit On

Imports FentaNor.ZENLETECEnumData
Imports FentaNor.ZENLETECBaseDataClass
#End Region

Public Class BFBColTable
    Inherits FentaNor.ZENLETECBaseDataClass
    Implements IEnumerable
#Region "CollectionClass Variables"
    ''' <summary>
    ''' Backing store for every member. Because it is a SortedList, enumeration and positional
    ''' lookup follow ascending key order, not insertion order, and a duplicate key makes Add throw.
    ''' </summary>
    Private mCol As New SortedList
    Public Property IsSaveInput As Boolean
    Public Property NguoiDung As BNH_SECURYTY05.BSNguoiDung
#End Region
#Region "Add"
    'Add a BFBTable object + Generics Key to the collection.
    Public Sub Add(ByRef mObj As BFBTable)
        Try
            mCol.Add(mObj.Count, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    'Add a BFBTable object + ColumnCount Key to the collection.
    Public Sub Add(ByRef mObj As BFBTable, ByRef ColCount As Integer)
        Try
            ' The key is one past the highest key, so items added only through this overload get
            ' 0, 1, 2 in insertion order, also after a Remove.
            Dim nNext As Integer = 0
            ' The keys are sorted, so the last key is the highest. With keys 0, 1 and 3, the new
            ' key is 4. This CInt fails, and the message box shows, if that last key is not an
            ' integer.
            If mCol.Count > 0 Then nNext = CInt(mCol.GetKey(mCol.Count - 1)) + 1
            ' The ColCount argument is never read; passing an Integer only chooses this overload
            ' over the Object-key one.
            mCol.Add(nNext, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    'Add a BFBTable object Key to the collection.
    Public Sub Add(ByRef mObj As BFBTable, ByRef Key As Object)
        Try
            ' A SortedList must compare every pair of keys. Mixing key types, such as integers
            ' from the other overloads with strings here, makes the add fail into the message box.
            mCol.Add(Key, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    'Add a BFBTable object ID Key to the collection.
    Public Sub Add(ByRef mObj As BFBTable, ByRef KeyID As Boolean)
        Try
            ' Chosen whenever a Boolean is passed, whatever its value. Objects added here must be
            ' removed with Remove(mObj, True), which also keys by ID.
            mCol.Add(mObj.ID, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "LoadRecord"
    'Function get data row values to BFBTable mObj
    Private Function GetObject(ByRef mObj As BFBTable, ByRef mRow As Object, ByRef IsAccess As Boolean) As Boolean
        Try
            mObj = New BFBTable
            mObj.ACCWork = ACCWork

            mObj.TableName = TableName
            mObj.DataIOMethod = DataIOMethod
            mObj.Title = Title

            ' Fixed column order: 0 ID, 1 Parent, 2 Ma, 3 NhaHang, 4 Tang, 5 SoCho, 6 Ten, 7
            ' Status, 8 FlagType, 9 GhiChu. A DBNull becomes 0 or an empty string. A row with
            ' fewer than ten columns throws and the function returns False.
            mObj.ID = CInt(IIf(Not IsDBNull(mRow(0)), mRow(0), 0))
            mObj.Parent = CInt(IIf(Not IsDBNull(mRow(1)), mRow(1), 0))
            mObj.Ma = CStr(IIf(Not IsDBNull(mRow(2)), mRow(2), ""))
            mObj.NhaHang = CInt(IIf(Not IsDBNull(mRow(3)), mRow(3), 0))
            mObj.Tang = CInt(IIf(Not IsDBNull(mRow(4)), mRow(4), 0))
            mObj.SoCho = CInt(IIf(Not IsDBNull(mRow(5)), mRow(5), 0))
            mObj.Ten = CStr(IIf(Not IsDBNull(mRow(6)), mRow(6), ""))
            ' Status is cast to the TypeStatus enum, so a NULL becomes the member whose value is
            ' 0.
            mObj.Status = CType(IIf(Not IsDBNull(mRow(7)), mRow(7), 0), BFBTable.TypeStatus)
            mObj.FlagType = CInt(IIf(Not IsDBNull(mRow(8)), mRow(8), 0))
            mObj.GhiChu = CStr(IIf(Not IsDBNull(mRow(9)), mRow(9), ""))


            Return True
        Catch ex As Exception
            ' After the message box the function falls off its end and returns the Boolean
            ' default, False, which makes the calling loader stop.
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    'Function get data row values to BFBTable mObj
    Private Function GetObject(ByRef mObj As BFBTable, ByRef mRow As Object) As Boolean
        Try
            ' Same mapping as the Access overload, but the object gets the SQL Server connection
            ' DBWork. This decides which connection the object's own Save and Delete will use.
            mObj = New BFBTable
            mObj.DBWork = DBWork

            mObj.TableName = TableName
            mObj.DataIOMethod = DataIOMethod
            mObj.Title = Title

            mObj.ID = CInt(IIf(Not IsDBNull(mRow(0)), mRow(0), 0))
            mObj.Parent = CInt(IIf(Not IsDBNull(mRow(1)), mRow(1), 0))
            mObj.Ma = CStr(IIf(Not IsDBNull(mRow(2)), mRow(2), ""))
            mObj.NhaHang = CInt(IIf(Not IsDBNull(mRow(3)), mRow(3), 0))
            mObj.Tang = CInt(IIf(Not IsDBNull(mRow(4)), mRow(4), 0))
            mObj.SoCho = CInt(IIf(Not IsDBNull(mRow(5)), mRow(5), 0))
            mObj.Ten = CStr(IIf(Not IsDBNull(mRow(6)), mRow(6), ""))
            mObj.Status = CType(IIf(Not IsDBNull(mRow(7)), mRow(7), 0), BFBTable.TypeStatus)
            mObj.FlagType = CInt(IIf(Not IsDBNull(mRow(8)), mRow(8), 0))
            mObj.GhiChu = CStr(IIf(Not IsDBNull(mRow(9)), mRow(9), ""))

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    'Function load all the records of the table and set values to collection object
    Public Function LoadAll(Optional ByRef prg As Object = Nothing) As Boolean
        Dim reader As SqlClient.SqlDataReader = Nothing
        Try
            ' With the default TableName this runs the stored procedure DMUC_FBTable_Load_All.
            Dim mSQL As String = TableName & "_Load_All"
            Dim mCmd As New SqlClient.SqlCommand
            mCmd.CommandText = mSQL
            mCmd.Connection = DBWork
            mCmd.CommandType = CommandType.StoredProcedure
            reader = mCmd.ExecuteReader

            Dim mColTmp As New ArrayList
            Dim mRow As Object
            Dim mRowValues() As Object

            Do While reader.Read
                ' A fresh array per row is required. GetValues fills the array it is given, so
                ' reusing one array would leave every list entry pointing at the last row.
                ReDim mRowValues(reader.FieldCount - 1)
                reader.GetValues(mRowValues)
                mColTmp.Add(mRowValues)
                mRowValues = Nothing
            Loop

            ' The reader is closed before any objects are built, so the connection is free again
            ' before the mapping and adding below.
            reader.Close()

            If prg IsNot Nothing Then
                prg.Maximum = mColTmp.Count
                prg.Value = 0
            End If

            Dim mObj As BFBTable

            For Each mRow In mColTmp
                ' This instance is discarded: GetObject replaces mObj through its ByRef parameter.
                mObj = New BFBTable
                ' Stopping here leaves the rows already added in the collection, so a False result
                ' can mean a partial load.
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                If prg IsNot Nothing Then prg.Value += 1
                mObj = Nothing
            Next

            ' The bar is reset to 0 after a full pass, so it never stays at its maximum.
            If prg IsNot Nothing Then prg.Value = 0

            Return True
        Catch ex As Exception
            ' Closes the reader only if the failure came before the normal Close. This keeps the
            ' connection usable for the next command.
            If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' OleDb counterpart of the loader above. It runs the same procedure name on ACCWork, reports
    ''' no progress, and maps rows with the Access GetObject.
    ''' </summary>
    Public Function LoadAll(ByRef IsAccess As Boolean) As Boolean
        Dim reader As OleDb.OleDbDataReader = Nothing
        Try
            Dim mSQL As String = TableName & "_Load_All"
            Dim mCmd As New OleDb.OleDbCommand
            mCmd.CommandText = mSQL
            mCmd.Connection = ACCWork
            mCmd.CommandType = CommandType.StoredProcedure
            reader = mCmd.ExecuteReader

            Dim mColTmp As New ArrayList
            Dim mRow As Object
            Dim mRowValues() As Object

            Do While reader.Read
                ReDim mRowValues(reader.FieldCount - 1)
                reader.GetValues(mRowValues)
                mColTmp.Add(mRowValues)
                mRowValues = Nothing
            Loop

            reader.Close()

            Dim mObj As BFBTable

            For Each mRow In mColTmp
                mObj = New BFBTable
                If Not GetObject(mObj, mRow, True) Then Return False
                Add(mObj)
                mObj = Nothing
            Next

            Return True
        Catch ex As Exception
            If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region
#Region "FindChild"
    ''' <summary>
    ''' Scans only objects already loaded, not the database. It returns a new collection that holds
    ''' the same BFBTable instances, keyed by their Count. It returns Nothing on error.
    ''' </summary>
    Public Function FindAllChildrent(ByRef ParentID As Integer) As BFBColTable
        Try
            Dim mCol As New BFBColTable
            For Each mObj As BFBTable In Me.mCol.Values
                If mObj.Parent = ParentID Then
                    mCol.Add(mObj)
                End If
            Next
            Return mCol
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
#End Region
#Region "LoadParent"
    Public Function LoadByNhaHang(ByRef nNhaHang As Integer, Optional ByRef prg As Object = Nothing) As Boolean
        Dim reader As SqlClient.SqlDataReader = Nothing
        Try
            Dim mSQL As String = TableName & "_Load_ByNhaHang"
            Dim mCmd As New SqlClient.SqlCommand
            mCmd.CommandText = mSQL
            mCmd.Connection = DBWork
            mCmd.Parameters.AddWithValue("@mvarNhaHang", nNhaHang)
            mCmd.CommandType = CommandType.StoredProcedure
            reader = mCmd.ExecuteReader

            Dim mColTmp As New ArrayList
            Dim mRow As Object
            Dim mRowValues() As Object

            Do While reader.Read
                ReDim mRowValues(reader.FieldCount - 1)
                reader.GetValues(mRowValues)
                mColTmp.Add(mRowValues)
                mRowValues = Nothing
            Loop

            reader.Close()

            If prg IsNot Nothing Then
                prg.Maximum = mColTmp.Count
                prg.Value = 0
            End If

            Dim mObj As BFBTable

            For Each mRow In mColTmp
                mObj = New BFBTable
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                If prg IsNot Nothing Then prg.Value += 1
                mObj = Nothing
            Next

            If prg IsNot Nothing Then prg.Value = 0

            Return True
        Catch ex As Exception
            If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    'Function load all parent of ParentID and add to collection object
    Public Function LoadByParent(ByRef Parent As Integer, Optional ByRef prg As Object = Nothing) As Boolean
        Dim reader As SqlClient.SqlDataReader = Nothing
        Try
            Dim mSQL As String = TableName & "_Load_ByParent"
            Dim mCmd As New SqlClient.SqlCommand
            mCmd.CommandText = mSQL
            mCmd.Connection = DBWork
            mCmd.Parameters.AddWithValue("@mvarParent", Parent)
            mCmd.CommandType = CommandType.StoredProcedure
            reader = mCmd.ExecuteReader

            Dim mColTmp As New ArrayList
            Dim mRow As Object
            Dim mRowValues() As Object

            Do While reader.Read
                ReDim mRowValues(reader.FieldCount - 1)
                reader.GetValues(mRowValues)
                mColTmp.Add(mRowValues)
                mRowValues = Nothing
            Loop

            reader.Close()

            If prg IsNot Nothing Then
                prg.Maximum = mColTmp.Count
                prg.Value = 0
            End If

            Dim mObj As BFBTable

            For Each mRow In mColTmp
                mObj = New BFBTable
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                If prg IsNot Nothing Then prg.Value += 1
                mObj = Nothing
            Next

            If prg IsNot Nothing Then prg.Value = 0

            Return True
        Catch ex As Exception
            If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' OleDb version: same procedure and parameter name, passed on ACCWork. The objects are wired
    ''' to ACCWork.
    ''' </summary>
    Public Function LoadByParent(ByRef Parent As Integer, ByRef IsAccess As Boolean) As Boolean
        Dim reader As OleDb.OleDbDataReader = Nothing
        Try
            Dim mSQL As String = TableName & "_Load_ByParent"
            Dim mCmd As New OleDb.OleDbCommand
            mCmd.CommandText = mSQL
            mCmd.Connection = ACCWork
            mCmd.Parameters.AddWithValue("@mvarParent", Parent)
            mCmd.CommandType = CommandType.StoredProcedure
            reader = mCmd.ExecuteReader

            Dim mColTmp As New ArrayList
            Dim mRow As Object
            Dim mRowValues() As Object

            Do While reader.Read
                ReDim mRowValues(reader.FieldCount - 1)
                reader.GetValues(mRowValues)
                mColTmp.Add(mRowValues)
                mRowValues = Nothing
            Loop

            reader.Close()

            Dim mObj As BFBTable

            For Each mRow In mColTmp
                mObj = New BFBTable
                If Not GetObject(mObj, mRow, True) Then Return False
                Add(mObj)
                mObj = Nothing
            Next

            Return True
        Catch ex As Exception
            If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
#Region "LoadByMa"

    Public Function LoadByMa(ByRef Ma As String, Optional ByRef prg As Object = Nothing) As Boolean
        Dim reader As SqlClient.SqlDataReader = Nothing
        Try
            Dim mSQL As String = TableName & "_Load_ByMa"
            Dim mCmd As New SqlClient.SqlCommand
            mCmd.CommandText = mSQL
            mCmd.Connection = DBWork
            mCmd.Parameters.AddWithValue("@mvarMa", Ma)
            mCmd.CommandType = CommandType.StoredProcedure
            reader = mCmd.ExecuteReader

            Dim mColTmp As New ArrayList
            Dim mRow As Object
            Dim mRowValues() As Object

            Do While reader.Read
                ReDim mRowValues(reader.FieldCount - 1)
                reader.GetValues(mRowValues)
                mColTmp.Add(mRowValues)
                mRowValues = Nothing
            Loop

            reader.Close()

            If prg IsNot Nothing Then
                prg.Maximum = mColTmp.Count
                prg.Value = 0
            End If

            Dim mObj As BFBTable

            For Each mRow In mColTmp
                mObj = New BFBTable
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                If prg IsNot Nothing Then prg.Value += 1
                mObj = Nothing
            Next

            If prg IsNot Nothing Then prg.Value = 0

            Return True
        Catch ex As Exception
            If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' OleDb version of LoadByMa on ACCWork, without progress reporting.
    ''' </summary>
    Public Function LoadByMa(ByRef Ma As String, ByRef IsAccess As Boolean) As Boolean
        Dim reader As OleDb.OleDbDataReader = Nothing
        Try
            Dim mSQL As String = TableName & "_Load_ByMa"
            Dim mCmd As New OleDb.OleDbCommand
            mCmd.CommandText = mSQL
            mCmd.Connection = ACCWork
            mCmd.Parameters.AddWithValue("@mvarMa", Ma)
            mCmd.CommandType = CommandType.StoredProcedure
            reader = mCmd.ExecuteReader

            Dim mColTmp As New ArrayList
            Dim mRow As Object
            Dim mRowValues() As Object

            Do While reader.Read
                ReDim mRowValues(reader.FieldCount - 1)
                reader.GetValues(mRowValues)
                mColTmp.Add(mRowValues)
                mRowValues = Nothing
            Loop

            reader.Close()

            Dim mObj As BFBTable

            For Each mRow In mColTmp
                mObj = New BFBTable
                If Not GetObject(mObj, mRow, True) Then Return False
                Add(mObj)
                mObj = Nothing
            Next

            Return True
        Catch ex As Exception
            If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Same flow as LoadByMa, but through TableName_Load_LikeMa. How Ma is matched is up to that
    ''' procedure.
    ''' </summary>
    Public Function LoadLikeMa(ByRef Ma As String, Optional ByRef prg As Object = Nothing) As Boolean
        Dim reader As SqlClient.SqlDataReader = Nothing
        Try
            Dim mSQL As String = TableName & "_Load_LikeMa"
            Dim mCmd As New SqlClient.SqlCommand
            mCmd.CommandText = mSQL
            mCmd.Connection = DBWork
            mCmd.Parameters.AddWithValue("@mvarMa", Ma)
            mCmd.CommandType = CommandType.StoredProcedure
            reader = mCmd.ExecuteReader

            Dim mColTmp As New ArrayList
            Dim mRow As Object
            Dim mRowValues() As Object

            Do While reader.Read
                ReDim mRowValues(reader.FieldCount - 1)
                reader.GetValues(mRowValues)
                mColTmp.Add(mRowValues)
                mRowValues = Nothing
            Loop

            reader.Close()

            If prg IsNot Nothing Then
                prg.Maximum = mColTmp.Count
                prg.Value = 0
            End If

            Dim mObj As BFBTable

            For Each mRow In mColTmp
                mObj = New BFBTable
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                If prg IsNot Nothing Then prg.Value += 1
                mObj = Nothing
            Next

            If prg IsNot Nothing Then prg.Value = 0

            Return True
        Catch ex As Exception
            If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' OleDb version of LoadLikeMa on ACCWork.
    ''' </summary>
    Public Function LoadLikeMa(ByRef Ma As String, ByRef IsAccess As Boolean) As Boolean
        Dim reader As OleDb.OleDbDataReader = Nothing
        Try
            Dim mSQL As String = TableName & "_Load_LikeMa"
            Dim mCmd As New OleDb.OleDbCommand
            mCmd.CommandText = mSQL
            mCmd.Connection = ACCWork
            mCmd.Parameters.AddWithValue("@mvarMa", Ma)
            mCmd.CommandType = CommandType.StoredProcedure
            reader = mCmd.ExecuteReader

            Dim mColTmp As New ArrayList
            Dim mRow As Object
            Dim mRowValues() As Object

            Do While reader.Read
                ReDim mRowValues(reader.FieldCount - 1)
                reader.GetValues(mRowValues)
                mColTmp.Add(mRowValues)
                mRowValues = Nothing
            Loop

            reader.Close()

            Dim mObj As BFBTable

            For Each mRow In mColTmp
                mObj = New BFBTable
                If Not GetObject(mObj, mRow, True) Then Return False
                Add(mObj)
                mObj = Nothing
            Next

            Return True
        Catch ex As Exception
            If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region
#Region "DeleteAllObjectInCollection"
    'Function delete all objects in collection and release memory
    Public Overrides Function Delete() As Boolean
        Try
            Dim mObj As BFBTable
            Dim Lstkey As ICollection = mCol.Keys

            For Each skey As Object In Lstkey
                mObj = CType(mCol.Item(skey), BFBTable)
                If mObj.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOAccessQuery _
                Then
                    mObj.Delete(True)
                ElseIf mObj.DataIOMethod = _
                    ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObj.Delete()
                End If
            Next
            ' Reached only if no object's Delete threw. On an error the in-memory list is left
            ' whole and the function returns False.
            RemoveAll()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
#Region "SaveAllObjectInCollection"
    'Function save all objects in collection to database
    Public Overrides Function Save() As Boolean
        Try
            Dim mObj As BFBTable
            Dim LSTKey As ICollection = mCol.Keys

            For Each skey As Object In LSTKey
                mObj = CType(mCol.Item(skey), BFBTable)
                If mObj.DataIOMethod = _
                    ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mObj.Save(True)
                ElseIf mObj.DataIOMethod = _
                    ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObj.Save()
                End If
            Next

            ' Assigning to the function name sets the return value. On an exception it stays
            ' False, even if earlier objects were already saved.
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
    'Property-Failed. if value input as integer, mCol.items(value as interger) will return ERROR, Pls use below Property
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As BFBTable
        Get
            'Used when referncing an element in the collection.
            'vntIndexKey contains either the Index or Key.
            'Syntax: Set foo = x.Item(xyz) or Set foo = x.Item(5)
            Try
                ' Looks up by key, not by position. SortedList returns Nothing for a missing key,
                ' so a wrong key gives Nothing with no message.
                Item = CType(mCol.Item(vntIndexKey), BFBTable)
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End Get
    End Property

    'Property - Used when referncing an element in the collection.
    'Syntax: Set foo = x.Item(xyz) or Set foo = x.Item(5)
    'vntIndexKey contains either the Index or Key.
    Default Public ReadOnly Property Item(ByVal nPos As Integer) As BFBTable
        Get
            Try
                Item = Nothing
                Dim nInt As Integer
                For Each mObj As BFBTable In Me
                    If nInt = nPos Then
                        Return mObj
                    End If
                    nInt += 1
                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End Get
    End Property
    'Property Return Item of Collection Object
    Public ReadOnly Property Count() As Integer
        Get
            'used when retrieving number of elements in the collection.
            'Syntax: Debug.Print x.Count
            Count = mCol.Count
        End Get
    End Property
    'GetEnumerator
    Public Function GetEnumerator() As IEnumerator Implements _
                IEnumerable.GetEnumerator
        ' Yields the values in ascending key order. For Each loops and the positional Item all
        ' depend on that order.
        Return mCol.Values.GetEnumerator
    End Function
    'Remove a BFBTable object from the collection.

    Public Sub Remove(ByRef mObj As BFBTable)
        Try
            ' Removes by mObj.Count, so it pairs with the one-argument Add. SortedList ignores a
            ' key that is not present, so nothing happens if Count changed since the add.
            mCol.Remove(mObj.Count)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub Remove(ByRef mObj As BFBTable, ByRef KeyID As Boolean)
        Try
            ' Pairs with Add(mObj, True), which keyed the object by ID.
            mCol.Remove(mObj.ID)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub Remove(ByRef mObj As BFBTable, ByRef ColCount As Integer)
        Try
            ' Removes whatever item has key ColCount, and mObj is not used. This pairs with
            ' Add(mObj, ColCount) only when the caller kept the generated key.
            mCol.Remove(ColCount)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    'Remove a BFBTable object from the collection.
    Public Sub Remove(ByRef Key As Object)
        Try
            ' A missing key is silently ignored. A Nothing key throws and ends in the message box.
            mCol.Remove(Key)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '-----------------------------------------------------------------
    'class scope
    'Constructor
    Sub New()
        ' TableName is the prefix for every stored procedure name built in this class, such as
        ' DMUC_FBTable_Load_ByParent.
        TableName = "DMUC_FBTable"
    End Sub
    Sub New(ByVal Table As String)
        TableName = "DMUC_FBTable"
        ' The default set just above is overwritten at once, so this constructor always uses the
        ' passed Table.
        TableName = Table
    End Sub

    ''' <summary>
    ''' Opens frmTable modally to enter a new record. It passes this collection as Col and a fresh
    ''' BFBTable bound to the restaurant ID and DBWork. It returns True only when the dialog closes
    ''' with OK.
    ''' </summary>
    Public Overridable Function InputData(ByVal nIDNhaHang As Integer, _
            Optional ByRef frmCaption As String = "", _
            Optional ByRef bIsSaveInput As Boolean = True, Optional ByRef mObjLogin As BNH_SECURYTY05.BSNguoiDung = Nothing) As Boolean
        Dim mfrm As New frmTable
        Try
            With mfrm
                .InputData = True
                .IsSaveInput = bIsSaveInput
                .Col = Me
                .IDNhaHang = nIDNhaHang
                If mObjLogin IsNot Nothing Then .UserLogin = mObjLogin
                .mObject = New BFBTable(TableName)
                .mObject.NhaHang = nIDNhaHang
                .mObject.DBWork = DBWork
                .mObject.DataIOMethod = DataIOMethod

                If Trim(frmCaption) <> "" Then .Text = frmCaption
                ' Controls are prepared before the object fills them, and status controls are set
                ' after, so both steps see populated fields.
                .PrepareControls()
                .mObject.ShowObject(mfrm)
                .SetStatusControls()
                .ShowDialog()
                ' InputData is reused to carry the dialog result back out of the form.
                .InputData = (.DialogResult = Windows.Forms.DialogResult.OK)
            End With
            InputData = mfrm.InputData
            ' Disposed only on the success path. If an exception occurs the method returns False
            ' from the Catch.
            mfrm.Dispose()
            mfrm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Adds rows without clearing Lv, so existing items stay. The sorter is removed so the optional
    ''' Add New row and the objects keep the order they are added in.
    ''' </summary>
    Public Overridable Function ShowToListView(ByRef Lv As ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        If Lv IsNot Nothing Then
            Lv.ListViewItemSorter = Nothing
        End If
        If AddItem Then
            Dim mrowAdd As New ListViewItem
            Dim i As Integer
            mrowAdd.Text = "Add New..."
            ' The tag BNH_ADDNEW lets click handlers tell this row from rows whose Tag holds an
            ' object.
            mrowAdd.Tag = "BNH_ADDNEW"
            Lv.Items.Add(mrowAdd)
            ' Adds one blank subitem per column on top of the main text, so every cell of the row
            ' exists.
            For i = 1 To Lv.Columns.Count
                mrowAdd.SubItems.Add("")
            Next
            mrowAdd.Font = New Font(mrowAdd.Font, mrowAdd.Font.Style Or FontStyle.Bold)
        End If

        For Each mObj As BFBTable In mCol.Values()
            ' Each object writes its own row, so the columns shown depend on
            ' BFBTable.ShowToListView.
            mObj.ShowToListView(Lv)
        Next
        Return True
    End Function
    ''' <summary>
    ''' Replaces the combo contents with the objects themselves in key order. The ComboBox shows
    ''' each object's ToString text.
    ''' </summary>
    Public Overridable Function ShowToComboBox(ByRef cbShow As ComboBox) As Boolean
        Try
            cbShow.Items.Clear()
            For Each mObj As BFBTable In mCol.Values()
                cbShow.Items.Add(mObj)
                ' Clears only the loop variable and does not affect the item just added.
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    '-------------------------------------------------------------
    'FIND THE OBJECT BY FIELED ID
    Public Function FindByID(ByRef ID As Integer) As BFBTable
        Try
            For Each mObj As BFBTable In Me
                If mObj.ID = ID Then
                    Return mObj
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' The comparison ignores case and surrounding spaces on both sides: " ab " matches "AB". An
    ''' object whose Ma is Nothing throws, so the search ends in the message box and returns
    ''' Nothing.
    ''' </summary>
    Public Function FindByMa(ByRef sMa As String) As BFBTable
        Try
            For Each mObj As BFBTable In Me
                If mObj.Ma.ToUpper.Trim = sMa.ToUpper.Trim Then
                    Return mObj
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function FindByMa(ByRef sMa As String, ByVal nIDNhaHang As Integer) As BFBTable
        Try
            For Each mObj As BFBTable In Me
                ' And, not AndAlso, so both tests are always evaluated. A match needs both the
                ' code and the restaurant ID.
                If mObj.Ma.ToUpper.Trim = sMa.ToUpper.Trim And mObj.NhaHang = nIDNhaHang Then
                    Return mObj
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Empties only the in-memory list. No record is deleted in the database.
    ''' </summary>
    Public Overloads Sub RemoveAll()
        mCol.Clear()
    End Sub

    ''' <summary>
    ''' Unlike the parameterless Save, this passes the same IsAccess flag to every object and
    ''' ignores each object's DataIOMethod.
    ''' </summary>
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Try
            For Each obj As BFBTable In Me
                obj.Save(IsAccess)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Try
            ' Iterates over a copy of the values, because removing from mCol while enumerating it
            ' directly would throw.
            For Each obj As BFBTable In New ArrayList(mCol.Values)
                obj.Delete(IsAccess)
                ' Removes by the object's Count key, so objects added under another key stay in
                ' the collection after their database delete.
                Me.Remove(obj)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Filters loaded objects by NhaHang equal to the given object's ID. It adds one tree node per
    ''' match, with trimmed Ten as text and the object as Tag. It returns the matches even if an
    ''' error stops the loop partway.
    ''' </summary>
    Public Function FindAndShowChildOfObject(ByRef mObjFind As BFONhaHang, ByRef nod As TreeNode, Optional ByVal bExpand As Boolean = True) As BFBColTable
        Dim mLstObjShow As New BFBColTable
        Try
            For Each Row As BFBTable In Me
                If Row.NhaHang = mObjFind.ID Then
                    mLstObjShow.Add(Row)
                    'Creat node of this child, and add new node to parent node
                    Dim nod1 As New TreeNode
                    nod1.Text = Row.Ten.Trim
                    nod1.Tag = Row
                    nod.Nodes.Add(nod1)
                    If bExpand Then
                        ' Expands the parent only when at least one child was added.
                        nod.Expand()
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return mLstObjShow
    End Function
    ''' <summary>
    ''' Adds every stored object under nod without filtering, using Ten untrimmed as the node text.
    ''' A Nothing node returns False before anything is added.
    ''' </summary>
    Public Function ShowAllChildOfNode(ByRef nod As TreeNode) As Boolean
        If nod Is Nothing Then Exit Function
        Try
            For Each mObj As BFBTable In Me
                'Creat node of this child, and add new node to parent node
                Dim nod1 As New TreeNode
                nod1.Text = mObj.Ten
                nod1.Tag = mObj
                nod.Nodes.Add(nod1)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '---------------------------------------------------------------------------

End Class
