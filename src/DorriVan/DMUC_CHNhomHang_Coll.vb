' Keeps a sorted, keyed set of DMUC_CHNhomHang_Cls items in memory, fills it from stored
' procedures named after TableName, saves or deletes the items, and searches their Parent links to
' show them in combo boxes and tree views. Each SQL Server loader and its OleDb twin read all rows
' into arrays first and then turn each row into an item through GetObject, which hands the
' collection's connection, TableName, DataIOMethod, Title and ReportFileName to that item. The
' loaders add to what is already held, so a caller clears with RemoveAll first if it wants a fresh
' set. Enumeration, positional Item and every search run in SortedList key order, not in insertion
' order. Every method catches its own exceptions and shows them in a message box, so failure shows
' up as a False or Nothing result, not as a thrown error.
Imports FentaNor
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Public Class DMUC_CHNhomHang_Coll
    Inherits ZENLETECBaseDataClass
    Implements IEnumerable
    ''' <summary>
    ''' Keys must be comparable with one another, because SortedList sorts on them. A repeated key
    ''' is rejected with an exception, and Add catches it and shows it, so the item is left out.
    ''' </summary>
    Private mCol As SortedList = New SortedList
    ''' <summary>
    ''' Only stored and returned here; nothing in this class reads it.
    ''' </summary>
    Private mvarIsSaveInput As Boolean
    ''' <summary>
    ''' When set, GetObject copies it to every item it builds. When it is Nothing, the item keeps
    ''' its own value.
    ''' </summary>
    Private mvarReportFileName As String
    Public Property IsSaveInput() As Boolean
        Get
            IsSaveInput = mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property
    Public Property ReportFileName() As String
        Get
            ReportFileName = mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property
    Public Sub Add(ByRef mObj As DMUC_CHNhomHang_Cls)
        Try
            ' Keyed by mObj.Count. The other overloads key by next free position, caller key or ID,
            ' and a later Remove must use the same kind of key to find the item.
            mCol.Add(mObj.Count, mObj)
        Catch objExce As Exception
            ' A duplicate Count value or a key type that can't be compared lands here, and the
            ' item is not added. The loaders call this overload, so a failed row shows one message
            ' and the load goes on.
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub Add(ByRef mObj As DMUC_CHNhomHang_Cls, ByRef ColCount As Integer)
        Try
            ' The key is one past the highest key, so three adds into an empty list use keys 0, 1
            ' and 2, also after a Remove.
            Dim nNext As Integer = 0
            ' The ColCount argument is never read; only the highest key held so far counts. With
            ' keys 0, 1 and 5 held, the next key is 6. This assumes the last key is an Integer, so
            ' mixing in the ID or Object overloads can make CInt or the comparison fail.
            If mCol.Count > 0 Then nNext = CInt(mCol.GetKey(mCol.Count - 1)) + 1
            mCol.Add(nNext, mObj)
        Catch objExce As Exception
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub Add(ByRef mObj As DMUC_CHNhomHang_Cls, ByRef Key As Object)
        Try
            ' Key can be of any type, but it must compare with the keys already held. An Integer
            ' key is found later through Item(Object) only with an Object-typed argument, because
            ' an Integer argument picks the positional Item overload.
            mCol.Add(Key, mObj)
        Catch objExce As Exception
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub Add(ByRef mObj As DMUC_CHNhomHang_Cls, ByRef KeyID As Boolean)
        Try
            ' The KeyID value is never read; the overload only picks ID as the key. Two items with
            ' the same ID can't both be held, and only Remove(mObj, KeyID) finds items that were
            ' added this way.
            mCol.Add(mObj.ID, mObj)
        Catch objExce As Exception
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' IsAccess is never read; the overload only sets ACCWork instead of DBWork. Everything else
    ''' matches the SQL Server version below.
    ''' </summary>
    Private Function GetObject(ByRef mObj As DMUC_CHNhomHang_Cls, ByRef mRow As Object, ByRef IsAccess As Boolean) As Boolean
        Try
            mObj = New DMUC_CHNhomHang_Cls

            mObj.ACCWork = ACCWork
            mObj.TableName = Me.TableName
            mObj.DataIOMethod = Me.DataIOMethod
            mObj.Title = Me.Title
            If Not Me.ReportFileName Is Nothing Then mObj.ReportFileName = Me.ReportFileName

            ' The row has to hold at least eight columns in this order: ID, Parent, Ma, Ten,
            ' GhiChu, Guid, AccountCode, Outlet. With fewer columns the index throws, the message
            ' is shown, and the caller gets False and stops loading. DBNull becomes 0, "" or
            ' Guid.Empty, so later Trim and ToUpper calls on Ma and Ten find a string.
            mObj.ID = IIf(Not IsDBNull(mRow(0)), mRow(0), 0)
            mObj.Parent = IIf(Not IsDBNull(mRow(1)), mRow(1), 0)
            mObj.Ma = IIf(Not IsDBNull(mRow(2)), mRow(2), "")
            mObj.Ten = IIf(Not IsDBNull(mRow(3)), mRow(3), "")
            mObj.GhiChu = IIf(Not IsDBNull(mRow(4)), mRow(4), "")
            mObj.Guid = IIf(Not IsDBNull(mRow(5)), mRow(5), Guid.Empty)
            mObj.AccountCode = IIf(Not IsDBNull(mRow(6)), mRow(6), "")

            mObj.Outlet = IIf(Not IsDBNull(mRow(7)), mRow(7), 0)
            Return True
        Catch objExce As Exception
            ' Reaching this Catch returns the Boolean default, False. LoadAll and its siblings
            ' then return False, and rows before the bad one stay loaded.
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Function GetObject(ByRef mObj As DMUC_CHNhomHang_Cls, ByRef mRow As Object) As Boolean
        Try
            mObj = New DMUC_CHNhomHang_Cls
            mObj.DBWork = DBWork
            mObj.TableName = Me.TableName
            mObj.DataIOMethod = Me.DataIOMethod
            mObj.Title = Me.Title
            If Not Me.ReportFileName Is Nothing Then mObj.ReportFileName = Me.ReportFileName

            mObj.ID = IIf(Not IsDBNull(mRow(0)), mRow(0), 0)
            mObj.Parent = IIf(Not IsDBNull(mRow(1)), mRow(1), 0)
            mObj.Ma = IIf(Not IsDBNull(mRow(2)), mRow(2), "")
            mObj.Ten = IIf(Not IsDBNull(mRow(3)), mRow(3), "")
            mObj.GhiChu = IIf(Not IsDBNull(mRow(4)), mRow(4), "")
            mObj.Guid = IIf(Not IsDBNull(mRow(5)), mRow(5), Guid.Empty)
            mObj.AccountCode = IIf(Not IsDBNull(mRow(6)), mRow(6), "")

            mObj.Outlet = IIf(Not IsDBNull(mRow(7)), mRow(7), 0)
            Return True
        Catch objExce As Exception
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' prg is late-bound, so any object with settable Maximum and Value members works, such as a
    ''' ProgressBar. The SQL Server connection DBWork is taken from the base class, and the
    ''' procedure name is TableName plus "_Load_All".
    ''' </summary>
    Public Function LoadAll(Optional ByRef prg As Object = Nothing) As Boolean
        Dim sSQL As String
        Dim objcom As New SqlClient.SqlCommand
        Dim objReader As SqlClient.SqlDataReader
        Dim mObj As DMUC_CHNhomHang_Cls
        Dim mRow As Object
        Dim arrTmp As ArrayList
        Dim mRows() As Object
        Try
            sSQL = TableName & "_Load_All"
            objcom.CommandText = sSQL
            objcom.Connection = DBWork
            objcom.CommandType = CommandType.StoredProcedure
            objReader = objcom.ExecuteReader
            arrTmp = New ArrayList
            ' All rows are copied out before any item is built. This lets the reader close, and
            ' the connection become free, before the per-row work starts. A new array is made for
            ' each row, because reusing one would leave every entry in arrTmp pointing at the same
            ' last row.
            Do While objReader.Read
                ReDim mRows(objReader.FieldCount - 1)
                objReader.GetValues(mRows)
                arrTmp.Add(mRows)
                mRows = Nothing
            Loop
            objReader.Close()
            If Not prg Is Nothing Then
                ' Maximum is set to the row count before the loop. After the loop Value is back at
                ' 0, so a bar that reached 3 of 3 rows shows empty again.
                prg.Maximum = arrTmp.Count
                prg.Value = 0
            End If
            For Each mRow In arrTmp
                If Not GetObject(mObj, mRow) Then Return False
                ' Each item is keyed by its own Count value, not by ID. An item whose key is
                ' already taken is dropped with a message, and the loop goes on.
                Add(mObj)
                If Not prg Is Nothing Then prg.Value += 1
                mObj = Nothing
            Next
            If Not prg Is Nothing Then prg.Value = 0

            Return True
        Catch objExce As Exception
            ' The reader is closed here only if the exception came before its normal Close. The
            ' function then returns False.
            If objReader IsNot Nothing AndAlso Not objReader.IsClosed Then objReader.Close()
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' The IsAccess value only picks this overload, which reads through OleDb on ACCWork and calls
    ''' the Access form of GetObject. It has no progress argument.
    ''' </summary>
    Public Function LoadAll(ByRef IsAccess As Boolean) As Boolean
        Dim sSQL As String
        Dim objcom As New OleDb.OleDbCommand
        Dim objReader As OleDb.OleDbDataReader
        Dim mObj As DMUC_CHNhomHang_Cls
        Dim mRow As Object
        Dim arrTmp As ArrayList
        Dim mRows() As Object
        Try
            sSQL = TableName & "_Load_All"
            objcom.CommandText = sSQL
            objcom.Connection = ACCWork
            ' A stored-procedure command over OleDb calls the saved query named TableName plus
            ' "_Load_All" in the Access database.
            objcom.CommandType = CommandType.StoredProcedure
            objReader = objcom.ExecuteReader
            arrTmp = New ArrayList
            Do While objReader.Read
                ReDim mRows(objReader.FieldCount - 1)
                objReader.GetValues(mRows)
                arrTmp.Add(mRows)
                mRows = Nothing
            Loop
            objReader.Close()
            For Each mRow In arrTmp
                If Not GetObject(mObj, mRow, True) Then Return False
                Add(mObj)
                mObj = Nothing
            Next

            Return True
        Catch objExce As Exception
            If objReader IsNot Nothing AndAlso Not objReader.IsClosed Then objReader.Close()
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Finds only direct children: items whose Parent equals ParentID. With ParentID 0 it returns
    ''' the items that ShowFirstObjectToTreeview treats as roots. The result uses the default
    ''' constructor, so its TableName is "DMUC_CHNhomHang" whatever this collection uses. The items
    ''' are keyed by Count, as in Add(mObj).
    ''' </summary>
    Public Function FindAllChildrent(ByRef ParentID As Integer) As DMUC_CHNhomHang_Coll
        Try
            FindAllChildrent = New DMUC_CHNhomHang_Coll
            Dim mObj As DMUC_CHNhomHang_Cls
            For Each mObj In mCol.Values
                If mObj.Parent = ParentID Then
                    FindAllChildrent.Add(mObj)
                End If
            Next
            Return FindAllChildrent
        Catch objExce As Exception
            ' If an exception happens, the function returns whatever was already added to
            ' FindAllChildrent.
            MessageBox.Show(objExce.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function LoadByParent(ByRef Parent As Integer, Optional ByRef prg As Object = Nothing) As Boolean
        Dim sSQL As String
        Dim objcom As New SqlClient.SqlCommand
        Dim objReader As SqlClient.SqlDataReader
        Dim mObj As DMUC_CHNhomHang_Cls
        Dim mRow As Object
        Dim arrTmp As ArrayList
        Dim mRows() As Object
        Try
            sSQL = TableName & "_Load_ByParent"
            objcom.CommandText = sSQL
            objcom.Connection = DBWork
            ' AddWithValue takes the parameter's type from the value, so Parent is sent as an
            ' integer.
            objcom.Parameters.AddWithValue("@mvarParent", Parent)
            objcom.CommandType = CommandType.StoredProcedure
            objReader = objcom.ExecuteReader
            arrTmp = New ArrayList
            Do While objReader.Read
                ReDim mRows(objReader.FieldCount - 1)
                objReader.GetValues(mRows)
                arrTmp.Add(mRows)
                mRows = Nothing
            Loop
            objReader.Close()
            If Not prg Is Nothing Then
                prg.Maximum = arrTmp.Count
                prg.Value = 0
            End If
            For Each mRow In arrTmp
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                If Not prg Is Nothing Then prg.Value += 1
                mObj = Nothing
            Next
            If Not prg Is Nothing Then prg.Value = 0

            Return True
        Catch objExce As Exception
            If objReader IsNot Nothing AndAlso Not objReader.IsClosed Then objReader.Close()
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function LoadByParent(ByRef Parent As Integer, ByRef IsAccess As Boolean) As Boolean
        Dim sSQL As String
        Dim objcom As New OleDb.OleDbCommand
        Dim objReader As OleDb.OleDbDataReader
        Dim mObj As DMUC_CHNhomHang_Cls
        Dim mRow As Object
        Dim arrTmp As ArrayList
        Dim mRows() As Object
        Try
            sSQL = TableName & "_Load_ByParent"
            objcom.CommandText = sSQL
            objcom.Connection = ACCWork
            objcom.Parameters.AddWithValue("@mvarParent", Parent)
            objcom.CommandType = CommandType.StoredProcedure
            objReader = objcom.ExecuteReader
            arrTmp = New ArrayList
            Do While objReader.Read
                ReDim mRows(objReader.FieldCount - 1)
                objReader.GetValues(mRows)
                arrTmp.Add(mRows)
                mRows = Nothing
            Loop
            objReader.Close()
            For Each mRow In arrTmp
                If Not GetObject(mObj, mRow, True) Then Return False
                Add(mObj)
                mObj = Nothing
            Next

            Return True
        Catch objExce As Exception
            If objReader IsNot Nothing AndAlso Not objReader.IsClosed Then objReader.Close()
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function LoadByMa(ByRef Ma As String, Optional ByRef prg As Object = Nothing) As Boolean
        Dim sSQL As String
        Dim objcom As New SqlClient.SqlCommand
        Dim objReader As SqlClient.SqlDataReader
        Dim mObj As DMUC_CHNhomHang_Cls
        Dim mRow As Object
        Dim arrTmp As ArrayList
        Dim mRows() As Object
        Try
            sSQL = TableName & "_Load_ByMa"
            objcom.CommandText = sSQL
            objcom.Connection = DBWork
            objcom.Parameters.AddWithValue("@mvarMa", Ma)
            objcom.CommandType = CommandType.StoredProcedure
            objReader = objcom.ExecuteReader
            arrTmp = New ArrayList
            Do While objReader.Read
                ReDim mRows(objReader.FieldCount - 1)
                objReader.GetValues(mRows)
                arrTmp.Add(mRows)
                mRows = Nothing
            Loop
            objReader.Close()
            If Not prg Is Nothing Then
                prg.Maximum = arrTmp.Count
                prg.Value = 0
            End If
            For Each mRow In arrTmp
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                If Not prg Is Nothing Then prg.Value += 1
                mObj = Nothing
            Next
            If Not prg Is Nothing Then prg.Value = 0

            Return True
        Catch objExce As Exception
            If objReader IsNot Nothing AndAlso Not objReader.IsClosed Then objReader.Close()
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' OleDb twin of LoadByMa on ACCWork, with no progress reporting.
    ''' </summary>
    Public Function LoadByMa(ByRef Ma As String, ByRef IsAccess As Boolean) As Boolean
        Dim sSQL As String
        Dim objcom As New OleDb.OleDbCommand
        Dim objReader As OleDb.OleDbDataReader
        Dim mObj As DMUC_CHNhomHang_Cls
        Dim mRow As Object
        Dim arrTmp As ArrayList
        Dim mRows() As Object
        Try
            sSQL = TableName & "_Load_ByMa"
            objcom.CommandText = sSQL
            objcom.Connection = ACCWork
            objcom.Parameters.AddWithValue("@mvarMa", Ma)
            objcom.CommandType = CommandType.StoredProcedure
            objReader = objcom.ExecuteReader
            arrTmp = New ArrayList
            Do While objReader.Read
                ReDim mRows(objReader.FieldCount - 1)
                objReader.GetValues(mRows)
                arrTmp.Add(mRows)
                mRows = Nothing
            Loop
            objReader.Close()
            For Each mRow In arrTmp
                If Not GetObject(mObj, mRow, True) Then Return False
                Add(mObj)
                mObj = Nothing
            Next

            Return True
        Catch objExce As Exception
            If objReader IsNot Nothing AndAlso Not objReader.IsClosed Then objReader.Close()
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same flow as LoadByMa against TableName plus "_Load_LikeMa". The procedure decides how Ma is
    ''' matched; this code only passes it on unchanged.
    ''' </summary>
    Public Function LoadLikeMa(ByRef Ma As String, Optional ByRef prg As Object = Nothing) As Boolean
        Dim sSQL As String
        Dim objcom As New SqlClient.SqlCommand
        Dim objReader As SqlClient.SqlDataReader
        Dim mObj As DMUC_CHNhomHang_Cls
        Dim mRow As Object
        Dim arrTmp As ArrayList
        Dim mRows() As Object

        Try
            sSQL = TableName & "_Load_LikeMa"
            objcom.CommandText = sSQL
            objcom.Connection = DBWork
            objcom.Parameters.AddWithValue("@mvarMa", Ma)
            objcom.CommandType = CommandType.StoredProcedure
            objReader = objcom.ExecuteReader
            arrTmp = New ArrayList
            Do While objReader.Read
                ReDim mRows(objReader.FieldCount - 1)
                objReader.GetValues(mRows)
                arrTmp.Add(mRows)
                mRows = Nothing
            Loop
            objReader.Close()
            If Not prg Is Nothing Then
                prg.Maximum = arrTmp.Count
                prg.Value = 0
            End If
            For Each mRow In arrTmp
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                If Not prg Is Nothing Then prg.Value += 1
                mObj = Nothing
            Next
            If Not prg Is Nothing Then prg.Value = 0

            Return True
        Catch objExce As Exception
            If objReader IsNot Nothing AndAlso Not objReader.IsClosed Then objReader.Close()
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' OleDb twin of LoadLikeMa on ACCWork, with no progress reporting.
    ''' </summary>
    Public Function LoadLikeMa(ByRef Ma As String, ByRef IsAccess As Boolean) As Boolean
        Dim sSQL As String
        Dim objcom As New OleDb.OleDbCommand
        Dim objReader As OleDb.OleDbDataReader
        Dim mObj As DMUC_CHNhomHang_Cls
        Dim mRow As Object
        Dim arrTmp As ArrayList
        Dim mRows() As Object
        Try
            sSQL = TableName & "_Load_LikeMa"
            objcom.CommandText = sSQL
            objcom.Connection = ACCWork
            objcom.Parameters.AddWithValue("@mvarMa", Ma)
            objcom.CommandType = CommandType.StoredProcedure
            objReader = objcom.ExecuteReader
            arrTmp = New ArrayList
            Do While objReader.Read
                ReDim mRows(objReader.FieldCount - 1)
                objReader.GetValues(mRows)
                arrTmp.Add(mRows)
                mRows = Nothing
            Loop
            objReader.Close()
            For Each mRow In arrTmp
                If Not GetObject(mObj, mRow, True) Then Return False
                Add(mObj)
                mObj = Nothing
            Next

            Return True
        Catch objExce As Exception
            If objReader IsNot Nothing AndAlso Not objReader.IsClosed Then objReader.Close()
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Each item is deleted through the store set by its own DataIOMethod; items with any other
    ''' method are not deleted from a store. Then RemoveAll empties the list anyway. If one item's
    ''' Delete throws, the loop stops, nothing is cleared, and False is returned.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Try
            Dim mObj As DMUC_CHNhomHang_Cls
            Dim mEnumerator As IDictionaryEnumerator = mCol.GetEnumerator()
            While mEnumerator.MoveNext()
                mObj = mEnumerator.Value
                ' An Access item is deleted with the True overload. A SQL Server item is deleted
                ' with the parameterless one.
                If mObj.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mObj.Delete(True)
                ElseIf mObj.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObj.Delete()
                End If
            End While
            RemoveAll()
            Return True
        Catch objExce As Exception
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Same dispatch on each item's DataIOMethod as Delete, but the collection is left as it is. A
    ''' throw partway through leaves the items before it saved and returns False.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Try
            Dim mObj As DMUC_CHNhomHang_Cls
            Dim mEnumerator As IDictionaryEnumerator = mCol.GetEnumerator()
            While mEnumerator.MoveNext()
                mObj = mEnumerator.Value
                If mObj.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mObj.Save(True)
                ElseIf mObj.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObj.Save()
                End If
            End While

            Return True
        Catch objExce As Exception
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As DMUC_CHNhomHang_Cls
        Get
            Try
                ' SortedList.Item returns Nothing for a key it doesn't hold, so a missing key
                ' gives Nothing without a message. A Nothing key throws, and the message is shown.
                Item = mCol.Item(vntIndexKey)
            Catch objExce As Exception
                MessageBox.Show(objExce.Message)
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Walks the values in key order and returns the nPos-th one, starting at 0. With keys 10, 20
    ''' and 30, Item(1) returns the item under key 20. A negative or too-large nPos returns Nothing.
    ''' Each call costs up to Count steps.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal nPos As Integer) As DMUC_CHNhomHang_Cls
        Get
            Dim nIndex As Integer
            Dim mObj As DMUC_CHNhomHang_Cls
            Try

                For Each mObj In Me
                    If nIndex = nPos Then
                        Item = mObj
                        Exit For
                    End If
                    nIndex += 1
                Next
            Catch objExce As Exception
                MessageBox.Show(objExce.Message)
            End Try

        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        ' Gives the values in ascending key order. Every For Each over Me in this class, including
        ' FindByID and the tree methods, follows that order.
        Return mCol.Values.GetEnumerator
    End Function

    Public Sub Remove(ByRef mObj As DMUC_CHNhomHang_Cls)
        Try
            ' Finds only items added through Add(mObj), because it uses the item's current Count
            ' as the key. If Count changed after the Add, the key no longer matches.
            ' SortedList.Remove of a missing key does nothing, so no message appears.
            mCol.Remove(mObj.Count)
        Catch objExce As Exception
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub Remove(ByRef mObj As DMUC_CHNhomHang_Cls, ByRef KeyID As Boolean)
        Try
            ' Pairs with the ID-keyed Add; the KeyID value is not read.
            mCol.Remove(mObj.ID)
        Catch objExce As Exception
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' ColCount is the key itself, matching the position-keyed Add.
    ''' </summary>
    Public Sub Remove(ByRef mObj As DMUC_CHNhomHang_Cls, ByRef ColCount As Integer)
        Try
            ' mObj is not read; only ColCount is used.
            mCol.Remove(ColCount)
        Catch objExce As Exception
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub Remove(ByRef Key As Object)
        Try

            ' Removes any key type. A Nothing key throws inside SortedList, and the message is
            ' shown.
            mCol.Remove(Key)
        Catch objExce As Exception
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub New()
        MyBase.New()
        ' TableName is the prefix of every stored procedure name used here, so this gives
        ' "DMUC_CHNhomHang_Load_All" and so on.
        TableName = "DMUC_CHNhomHang"
    End Sub
    Public Sub New(ByVal Table As String)
        MyBase.New()
        TableName = "DMUC_CHNhomHang"
        ' Table replaces the default, so New("X") makes LoadAll call "X_Load_All". Items built by
        ' GetObject inherit that table name, but the collections made by the Find methods do not.
        TableName = Table
    End Sub
    ''' <summary>
    ''' The items themselves are added, so the combo shows each item's ToString, and SelectedItem
    ''' gives the item back. Items appear in key order. Any earlier entries in the combo are cleared
    ''' first.
    ''' </summary>
    Public Overridable Function ShowToComboBox(ByRef cbShow As ComboBox) As Boolean
        Try
            '---- clear combo
            cbShow.Items.Clear()
            Dim mObj As DMUC_CHNhomHang_Cls
            For Each mObj In mCol.Values
                cbShow.Items.Add(mObj)
                ' Setting the loop variable to Nothing affects only the local variable, not the
                ' item that was just added.
                mObj = Nothing
            Next
            Return True
        Catch exp As Exception
            MessageBox.Show(exp.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' A linear scan in key order that returns the first item with a matching ID, or Nothing when
    ''' none matches. It works whatever key the items were added under.
    ''' </summary>
    Public Function FindByID(ByRef ID As Integer) As DMUC_CHNhomHang_Cls
        Dim mObj As DMUC_CHNhomHang_Cls
        Dim tempObj As DMUC_CHNhomHang_Cls
        Try
            For Each tempObj In Me
                If (tempObj.ID = ID) Then
                    mObj = tempObj
                    Exit For
                End If
            Next
            Return mObj
        Catch objExce As Exception
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Sub RemoveAll()
        mCol.Clear()
    End Sub
    ''' <summary>
    ''' The IsAccess value is passed straight to each item's Save, so items are not sorted by their
    ''' DataIOMethod here, unlike the parameterless Save.
    ''' </summary>
    Public Overloads Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Try
            Dim mObj As DMUC_CHNhomHang_Cls
            For Each mObj In Me
                mObj.Save(IsAccess)
            Next
            Return True
        Catch objExce As Exception
            MessageBox.Show(objExce.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Try
            Dim mObj As DMUC_CHNhomHang_Cls
            ' The values are copied first because Remove changes mCol while the loop runs, and
            ' enumerating the live values would then fail. Remove(mObj) matches by Count, so items
            ' added under other keys are deleted in the store but stay in the list.
            For Each mObj In New ArrayList(mCol.Values)
                mObj.Delete(IsAccess)
                Remove(mObj)
            Next
            Return True
        Catch objExce As Exception
            MessageBox.Show(objExce.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Adds a node for each item with Parent 0 after the nodes already in tv; it does not clear
    ''' them. Each node's Tag holds the item, so the tree methods below can be given a node's Tag as
    ''' mObjFind.
    ''' </summary>
    Public Function ShowFirstObjectToTreeview(ByRef tv As TreeView) As Boolean
        Try
            Dim mObj As DMUC_CHNhomHang_Cls
            Dim nod As TreeNode
            For Each mObj In Me
                If mObj.Parent = 0 Then
                    nod = New TreeNode
                    nod.Text = mObj.Ten.Trim
                    nod.Tag = mObj
                    tv.Nodes.Add(nod)
                End If
            Next
            Return True
        Catch objExce As Exception
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function ShowFirstObjectToTreeview(ByRef tv As TreeView, ByVal sCodeNotShow As String) As Boolean
        Try
            Dim mObj As DMUC_CHNhomHang_Cls
            Dim nod As TreeNode
            For Each mObj In Me
                ' The comparison trims and ignores case, so " ab " hides Ma "AB". And does not
                ' short-circuit, so Ma is trimmed even for items that aren't roots.
                If mObj.Parent = 0 And mObj.Ma.ToUpper.Trim <> sCodeNotShow.ToUpper.Trim Then
                    nod = New TreeNode
                    nod.Text = mObj.Ten.Trim
                    nod.Tag = mObj
                    tv.Nodes.Add(nod)
                End If
            Next
            Return True
        Catch objExce As Exception
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function ShowFirstObjectToTreeview(ByRef tv As TreeView, ByVal sCodeNotShow As String, ByVal sCodeNotShow2 As String) As Boolean
        Try
            Dim mObj As DMUC_CHNhomHang_Cls
            Dim nod As TreeNode
            For Each mObj In Me
                ' Same root filter, but with two codes to hide. An item is shown only when its Ma
                ' matches neither code.
                If mObj.Parent = 0 And mObj.Ma.ToUpper.Trim <> sCodeNotShow.ToUpper.Trim And mObj.Ma.ToUpper.Trim <> sCodeNotShow2.ToUpper.Trim Then
                    nod = New TreeNode
                    nod.Text = mObj.Ten.Trim
                    nod.Tag = mObj
                    tv.Nodes.Add(nod)
                End If
            Next
            Return True
        Catch objExce As Exception
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function ShowFirstObjectToTreeview_Name(ByRef tv As TreeView, ByVal sNameNotShow As String) As Boolean
        Try
            Dim mObj As DMUC_CHNhomHang_Cls
            Dim nod As TreeNode
            For Each mObj In Me
                ' Filters on Ten instead of Ma, with the same trimmed, case-blind test.
                If mObj.Parent = 0 And mObj.Ten.ToUpper.Trim <> sNameNotShow.ToUpper.Trim Then
                    nod = New TreeNode
                    nod.Text = mObj.Ten.Trim
                    nod.Tag = mObj
                    tv.Nodes.Add(nod)
                End If
            Next
            Return True
        Catch objExce As Exception
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Walks mColFind depth-first and collects every descendant of mObjFind, not just its direct
    ''' children. For A(ID 1) &gt; B(Parent 1) &gt; C(Parent B's ID), the result gets C and then B.
    ''' Enumeration later follows the Count keys, not that order. It assumes the Parent links form a
    ''' tree; a cycle would keep the recursion going.
    ''' </summary>
    Public Function FindAllChildOfObject(ByRef mObjFind As DMUC_CHNhomHang_Cls, ByRef mColFind As DMUC_CHNhomHang_Coll) As DMUC_CHNhomHang_Coll
        Try
            FindAllChildOfObject = New DMUC_CHNhomHang_Coll
            Dim mObj As DMUC_CHNhomHang_Cls
            For Each mObj In mColFind
                If mObj.Parent = mObjFind.ID Then
                    ' Each recursive call builds its own collection, which is then copied into
                    ' this level's result. So every level adds its items again under their Count
                    ' keys, and a repeated key drops an item with a message.
                    For Each mChild As DMUC_CHNhomHang_Cls In FindAllChildOfObject(mObj, mColFind)
                        FindAllChildOfObject.Add(mChild)
                    Next
                    FindAllChildOfObject.Add(mObj)
                End If
            Next
        Catch objExce As Exception
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Same recursion as the overload above, but it searches this collection's own items. On an
    ''' exception it returns the items collected so far.
    ''' </summary>
    Public Function FindAllChildOfObject(ByRef mObjFind As DMUC_CHNhomHang_Cls) As DMUC_CHNhomHang_Coll
        Try
            FindAllChildOfObject = New DMUC_CHNhomHang_Coll
            Dim mObj As DMUC_CHNhomHang_Cls
            For Each mObj In mCol.Values
                If mObj.Parent = mObjFind.ID Then
                    For Each mChild As DMUC_CHNhomHang_Cls In FindAllChildOfObject(mObj)
                        FindAllChildOfObject.Add(mChild)
                    Next
                    FindAllChildOfObject.Add(mObj)
                End If
            Next
        Catch objExce As Exception
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Direct children only: one pass, no recursion.
    ''' </summary>
    Public Function FindChildOfObject(ByRef mObjFind As DMUC_CHNhomHang_Cls) As DMUC_CHNhomHang_Coll
        Try
            FindChildOfObject = New DMUC_CHNhomHang_Coll
            Dim mObj As DMUC_CHNhomHang_Cls
            For Each mObj In Me
                If mObj.Parent = mObjFind.ID Then
                    FindChildOfObject.Add(mObj)
                End If
            Next
        Catch objExce As Exception
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' For each direct child, adds it to the returned collection and adds a node under nod with the
    ''' trimmed Ten and the item as Tag. nod is expanded after each match when bExpand is True, so
    ''' with no children it stays as it was. Existing child nodes are kept. On an exception it
    ''' returns Nothing.
    ''' </summary>
    Public Function FindAndShowChildOfObject(ByRef mObjFind As DMUC_CHNhomHang_Cls, ByRef nod As TreeNode, Optional ByVal bExpand As Boolean = True) As DMUC_CHNhomHang_Coll
        Try
            FindAndShowChildOfObject = New DMUC_CHNhomHang_Coll
            Dim mObj As DMUC_CHNhomHang_Cls
            Dim nodTmp As TreeNode
            For Each mObj In Me
                If mObj.Parent = mObjFind.ID Then
                    FindAndShowChildOfObject.Add(mObj)
                    nodTmp = New TreeNode
                    nodTmp.Text = mObj.Ten.Trim
                    nodTmp.Tag = mObj
                    nod.Nodes.Add(nodTmp)
                    If bExpand Then nod.Expand()
                End If
            Next
            Return FindAndShowChildOfObject
        Catch objExce As Exception
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function FindAndShowChildOfObject(ByRef mObjFind As DMUC_CHNhomHang_Cls, ByRef nod As TreeNode, ByVal sCodeNotShow As String, Optional ByVal bExpand As Boolean = True) As DMUC_CHNhomHang_Coll
        Try
            FindAndShowChildOfObject = New DMUC_CHNhomHang_Coll
            Dim mObj As DMUC_CHNhomHang_Cls
            Dim nodTmp As TreeNode
            For Each mObj In Me
                ' Same as the overload above, except that a child whose trimmed, upper-cased Ma
                ' equals sCodeNotShow gets neither a node nor a place in the result.
                If mObj.Parent = mObjFind.ID And mObj.Ma.Trim.ToUpper <> sCodeNotShow.Trim.ToUpper Then
                    FindAndShowChildOfObject.Add(mObj)
                    nodTmp = New TreeNode
                    nodTmp.Text = mObj.Ten.Trim
                    nodTmp.Tag = mObj
                    nod.Nodes.Add(nodTmp)
                    If bExpand Then nod.Expand()
                End If
            Next
            Return FindAndShowChildOfObject
        Catch objExce As Exception
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Adds every item under nod whether or not its Parent matches, so it is meant for a collection
    ''' that has already been filtered, for example by FindAllChildrent. Ten is not trimmed here,
    ''' unlike the other tree methods. A Nothing node returns False before anything runs.
    ''' </summary>
    Public Function ShowAllChildOfNode(ByRef nod As TreeNode) As Boolean
        If nod Is Nothing Then Exit Function
        Try
            Dim mObj As DMUC_CHNhomHang_Cls
            Dim nodTmp As TreeNode
            For Each mObj In Me
                nodTmp = New TreeNode
                nodTmp.Text = mObj.Ten
                nodTmp.Tag = mObj
                nod.Nodes.Add(nodTmp)
            Next
            Return True
        Catch objExce As Exception
            MessageBox.Show(objExce.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
