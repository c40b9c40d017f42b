' Holds payment transfer objects in a SortedList under keys the caller chooses, loads them from
' SQL Server stored procedures, and saves or deletes them as a batch. Each load method first
' buffers every reader row as an object array. GetObject then turns each row into an item that
' takes the collection's connection, table name, IO method and title, and Add stores it.
' Enumeration, positional Item, FindByID and the batch Save and Delete all walk the values in
' ascending key order. Most members catch their own exceptions and show them in a message box, so
' a failure comes back as False or Nothing rather than as a thrown error.
Imports System.Data.SqlClient
Imports FentaNor
Public Class PRIRELOR_MELREMEX_TransferPayments_Coll
    Inherits ZENLETECBaseDataClass
    Implements System.Collections.IEnumerable
    ''' <summary>
    ''' Sorted by key, so values come out in key order. Keys must be unique and comparable with each
    ''' other, so integer keys cannot be mixed with keys of another type.
    ''' </summary>
    Private mCol As New SortedList
    Private mvarIsSaveInput As Boolean
    Public Property IsSaveInput() As Boolean
        Get
            Return mvarIsSaveInput
        End Get
        Set(ByVal value As Boolean)
            mvarIsSaveInput = value
        End Set
    End Property
    ''' <summary>
    ''' Keys the item by its Count value. If that key is already held, SortedList throws, the
    ''' message is shown and the item is not stored.
    ''' </summary>
    Public Sub Add(ByRef mObj As PRIRELOR_MELREMEX_TransferPayments_Cls)
        Try
            mCol.Add(mObj.Count, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub Add(ByRef mObj As PRIRELOR_MELREMEX_TransferPayments_Cls, ByRef ColCount As Integer)
        Try
            ' The key is one past the highest key, e.g. with keys 0, 1, 2 held the new key is 3,
            ' also after a Remove.
            Dim nNext As Integer = 0
            ' Because the list is sorted, the key at the last index is the highest key.
            If mCol.Count > 0 Then nNext = CInt(mCol.GetKey(mCol.Count - 1)) + 1
            mCol.Add(nNext, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The key is used as given. A Nothing key or a duplicate key is reported and the item is not
    ''' added.
    ''' </summary>
    Public Sub Add(ByRef mObj As PRIRELOR_MELREMEX_TransferPayments_Cls, ByRef Key As Object)
        Try
            mCol.Add(Key, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Keys the item by its ID, so the Remove overload that takes KeyID is the one that finds it
    ''' again.
    ''' </summary>
    Public Sub Add(ByRef mObj As PRIRELOR_MELREMEX_TransferPayments_Cls, ByRef KeyID As Boolean)
        Try
            mCol.Add(mObj.ID, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Reads columns by position: 0, 1, 3, 4 and 5. The stored procedure's column order therefore
    ''' decides every field. A DBNull becomes "" or 0. The result is True only if every assignment
    ''' succeeds. On an exception it stays False and mObj is left partly filled.
    ''' </summary>
    Private Function GetObject(ByRef mObj As PRIRELOR_MELREMEX_TransferPayments_Cls, ByRef mRow As Object) As Boolean
        Try
            mObj = New PRIRELOR_MELREMEX_TransferPayments_Cls
            ' Copying the connection and IO settings lets each item's own Save and Delete reach
            ' the same database as the collection.
            mObj.DBWork = DBWork
            mObj.TableName = TableName
            mObj.DataIOMethod = DataIOMethod
            mObj.Title = Title
            mObj.SoPhong = IIf(Not IsDBNull(mRow(0)), mRow(0), "")
            mObj.FullName = IIf(Not IsDBNull(mRow(1)), mRow(1), "")
            mObj.DienGiai = IIf(Not IsDBNull(mRow(3)), mRow(3), "")
            mObj.TongSo = IIf(Not IsDBNull(mRow(4)), mRow(4), 0)
            mObj.UserName = IIf(Not IsDBNull(mRow(5)), mRow(5), "")
            GetObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Does not clear the collection first, so a second call appends to what is already held.
    ''' </summary>
    Public Function LoadAllBy_User(ByRef mObjTKTK As BFOTaiKhoanThongKe, ByVal dNgayDau As Date, ByVal dNgayCuoi As Date, Optional ByVal nLocation As Integer = 0, Optional ByVal sUser As String = "", Optional ByRef prg As Object = Nothing) As Boolean
        Dim mdr As SqlDataReader = Nothing
        Try
            Dim mStoreProcName As String
            Dim mSQLCmd As New SqlCommand
            Dim mObj As PRIRELOR_MELREMEX_TransferPayments_Cls
            mStoreProcName = "DATA_FOFolio_GetPayments"
            mSQLCmd.CommandText = mStoreProcName
            mSQLCmd.Connection = DBWork
            mSQLCmd.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
            mSQLCmd.Parameters.AddWithValue("@mvarNgayCuoi", dNgayCuoi)
            mSQLCmd.Parameters.AddWithValue("@mvarNguoiDung", sUser)
            ' The account filter comes from mObjTKTK.MaTK3, so mObjTKTK must not be Nothing.
            mSQLCmd.Parameters.AddWithValue("@mvarMaTK3", mObjTKTK.MaTK3)
            mSQLCmd.Parameters.AddWithValue("@mvarLocation", nLocation)
            mSQLCmd.CommandType = CommandType.StoredProcedure
            mdr = mSQLCmd.ExecuteReader
            Dim mColl As New ArrayList
            Dim mValue() As Object
            ' ReDim gives each row a fresh array, so the buffered rows never share storage.
            Do While mdr.Read
                ReDim mValue(mdr.FieldCount - 1)
                mdr.GetValues(mValue)
                mColl.Add(mValue)
                mValue = Nothing
            Loop
            ' Every row is read before any item is built, so the progress maximum can be set from
            ' the row count. For example, 5 rows give Maximum 5, Value then rises from 1 to 5 and
            ' is reset to 0.
            mdr.Close()
            ' prg is late-bound, so any object with Maximum and Value properties works, such as a
            ' ProgressBar.
            If prg IsNot Nothing Then
                prg.Maximum = mColl.Count
                prg.Value = 0
            End If
            Dim mRow As Object = Nothing
            For Each mRow In mColl
                ' If one row fails, the load stops and returns False. Items already added stay,
                ' and the progress value is not reset.
                If Not GetObject(mObj, mRow) Then Exit Function
                ' A duplicate key is reported inside Add. Only that row is skipped and loading
                ' goes on.
                Call Add(mObj)
                If prg IsNot Nothing Then
                    prg.Value += 1
                End If
                mObj = Nothing
            Next
            If prg IsNot Nothing Then
                prg.Value = 0
            End If
            LoadAllBy_User = True
        Catch ex As Exception
            If mdr IsNot Nothing AndAlso Not mdr.IsClosed Then mdr.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function LoadAll(Optional ByRef prg As Object = Nothing) As Boolean
        Dim mdr As SqlDataReader = Nothing
        Try
            Dim mStoreProcName As String
            Dim mSQLCmd As New SqlCommand
            Dim mObj As PRIRELOR_MELREMEX_TransferPayments_Cls
            ' The procedure name comes from TableName. For example, TableName "Pay" calls
            ' "Pay_Load_All". TableName must be set first, for instance through New(Table).
            mStoreProcName = TableName & "_Load_All"
            mSQLCmd.CommandText = mStoreProcName
            mSQLCmd.Connection = DBWork
            mSQLCmd.CommandType = CommandType.StoredProcedure
            mdr = mSQLCmd.ExecuteReader
            Dim mColl As New ArrayList
            Dim mValue() As Object
            Do While mdr.Read
                ReDim mValue(mdr.FieldCount - 1)
                mdr.GetValues(mValue)
                mColl.Add(mValue)
                mValue = Nothing
            Loop
            mdr.Close()
            If prg IsNot Nothing Then
                prg.Maximum = mColl.Count
                prg.Value = 0
            End If
            Dim mRow As Object
            For Each mRow In mColl
                If Not GetObject(mObj, mRow) Then Exit Function
                Call Add(mObj)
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
            If mdr IsNot Nothing AndAlso Not mdr.IsClosed Then mdr.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Chooses the item's Delete overload from its DataIOMethod. Items with any other IO method are
    ''' not deleted, yet RemoveAll still drops them from the collection.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Try
            Dim mObj As PRIRELOR_MELREMEX_TransferPayments_Cls
            For Each mObj In mCol.Values
                If mObj.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mObj.Delete(True)
                ElseIf mObj.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObj.Delete()
                End If
            Next
            ' Reached only if every item deleted without an exception. Otherwise the collection is
            ' left unchanged and the result is False.
            RemoveAll()
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Uses the same IO method dispatch as Delete but keeps the items. The first exception stops
    ''' the remaining saves.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Try
            Dim mObj As PRIRELOR_MELREMEX_TransferPayments_Cls
            For Each mObj In mCol.Values
                If mObj.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mObj.Save(True)
                ElseIf mObj.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObj.Save()
                End If
            Next
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Looks up by key. SortedList returns Nothing for a key it does not hold. An Integer argument
    ''' binds to the positional overload below, so a lookup by an integer key needs the argument
    ''' typed as Object.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As PRIRELOR_MELREMEX_TransferPayments_Cls
        Get
            Try
                Item = CType(mCol.Item(vntIndexKey), PRIRELOR_MELREMEX_TransferPayments_Cls)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Counts along the enumeration from zero. For example, with keys 3, 7 and 9, Item(1) returns
    ''' the item under key 7. A position out of range returns Nothing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal nPos As Integer) As PRIRELOR_MELREMEX_TransferPayments_Cls
        Get
            Try
                Dim mCount As Integer
                Dim mObj As PRIRELOR_MELREMEX_TransferPayments_Cls
                For Each mObj In Me
                    If mCount = nPos Then
                        Item = mObj
                        Exit For
                    End If
                    mCount += 1
                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Get
    End Property
    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count()
        End Get
    End Property
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        ' Yields values in ascending key order. This order is what positional Item, FindByID and
        ' the ListView filling follow.
        GetEnumerator = mCol.Values.GetEnumerator()
    End Function
    Public Sub Remove(ByRef mObj As PRIRELOR_MELREMEX_TransferPayments_Cls)
        Try
            ' Removes under the item's current Count value, so it finds only items added under
            ' that same key. SortedList ignores a key it does not hold.
            mCol.Remove(mObj.Count)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub Remove(ByRef mObj As PRIRELOR_MELREMEX_TransferPayments_Cls, ByRef KeyID As Boolean)
        Try
            mCol.Remove(mObj.ID)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub Remove(ByRef mObj As PRIRELOR_MELREMEX_TransferPayments_Cls, ByRef ColCount As Integer)
        Try
            ' Only ColCount picks the key. The object argument does not affect which entry is
            ' removed.
            mCol.Remove(ColCount)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub Remove(ByRef Key As Object)
        Try
            mCol.Remove(Key)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal Table As String)
        MyBase.New()
        TableName = Table
    End Sub
    ''' <summary>
    ''' Clears the combo box first, and each entry shows whatever the item's ToString returns.
    ''' </summary>
    Public Overridable Function ShowToComboBox(ByRef cbShow As System.Windows.Forms.ComboBox) As Boolean
        Try
            cbShow.Items.Clear()
            Dim mObj As PRIRELOR_MELREMEX_TransferPayments_Cls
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
    ''' Linear scan in key order. It returns the first item whose ID matches, or Nothing if none
    ''' does.
    ''' </summary>
    Public Function FindByID(ByRef ID As Integer) As PRIRELOR_MELREMEX_TransferPayments_Cls
        Try
            Dim mObj As PRIRELOR_MELREMEX_TransferPayments_Cls

            For Each mObj In Me
                If mObj.ID = ID Then
                    FindByID = mObj
                    Exit For
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Sub RemoveAll()
        mCol.Clear()
    End Sub


    Public Overloads Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim mObj As PRIRELOR_MELREMEX_TransferPayments_Cls
        Try
            ' Unlike Save(), this passes the same flag to every item whatever its DataIOMethod is.
            For Each mObj In Me
                mObj.Save(IsAccess)
            Next
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Overloads Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim mObj As PRIRELOR_MELREMEX_TransferPayments_Cls
        Try
            ' Iterates over a copy, because Remove changes mCol and a SortedList cannot be
            ' modified while it is being enumerated. Each removal uses the item's Count key.
            For Each mObj In New ArrayList(mCol.Values)
                mObj.Delete(IsAccess)
                Remove(mObj)
            Next
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class
