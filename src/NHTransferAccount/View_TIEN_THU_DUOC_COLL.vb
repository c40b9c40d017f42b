' Keeps rows of the View_TIEN_THU_DUOC_Load stored procedure (or another table's _Load) as
' View_TIEN_THU_DUOC_Cls objects in a SortedList, so enumeration and positional lookup follow key
' sort order rather than load order. LoadAll reads every row through the inherited DBWork
' connection, maps each one with GetObject and stores it with Add. The Add and Remove overloads
' key entries by Key, SoPhong, a caller key or a running count. Errors are shown in a message box
' and swallowed, so Boolean methods return False and lookups return Nothing on failure.
Imports System.Data.SqlClient

Public Class View_TIEN_THU_DUOC_COLL
    Inherits FentaNor.ZENLETECBaseDataClass
    Implements System.Collections.IEnumerable

    ''' <summary>
    ''' Keys must all be mutually comparable: mixing integer keys (the ColCount overload) with
    ''' string keys makes the SortedList comparison throw, and the catch only shows the message.
    ''' </summary>
    Private mCol As New SortedList
    Public Property IsSaveInput As Boolean
    ''' <summary>
    ''' A duplicate key makes SortedList.Add throw, so the object is left out and only a message box
    ''' reports it; callers such as LoadAll go on with the next row.
    ''' </summary>
    Public Sub Add(ByRef mObj As View_TIEN_THU_DUOC_Cls)
        Try
            mCol.Add(mObj.Key, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The ColCount argument is not read; the key is the count before adding, so on an empty list
    ''' the keys come out as 0, 1, 2 and so on.
    ''' </summary>
    Public Sub Add(ByRef mObj As View_TIEN_THU_DUOC_Cls, ByRef ColCount As Integer)
        Try
            mCol.Add(mCol.Count, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub Add(ByRef mObj As View_TIEN_THU_DUOC_Cls, ByRef Key As Object)
        Try
            mCol.Add(Key, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keys by room number, so two objects with the same SoPhong cannot both be held.
    ''' </summary>
    Public Sub Add(ByRef mObj As View_TIEN_THU_DUOC_Cls, ByRef KeyID As Boolean)
        Try
            mCol.Add(mObj.SoPhong, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Maps columns by position, 0 to 5, so the stored procedure's column order must match; DBNull
    ''' becomes an empty string, or 0 for TongSo. Unlike the other overload, it does not copy DBWork
    ''' onto the object.
    ''' </summary>
    Private Function GetObject(ByRef mObj As View_TIEN_THU_DUOC_Cls, ByRef mRow As Object, ByRef IsAccess As Boolean) As Boolean
        Try
            If mObj Is Nothing Then mObj = New View_TIEN_THU_DUOC_Cls
            mObj.TableName = Me.TableName
            mObj.DataIOMethod = Me.DataIOMethod
            mObj.Title = Me.Title
            mObj.SoPhong = IIf(Not IsDBNull(mRow(0)), mRow(0), "")
            mObj.FullName = IIf(Not IsDBNull(mRow(1)), mRow(1), "")
            mObj.MaTK3 = IIf(Not IsDBNull(mRow(2)), mRow(2), "")
            mObj.GhiChu = IIf(Not IsDBNull(mRow(3)), mRow(3), "")
            mObj.TongSo = IIf(Not IsDBNull(mRow(4)), mRow(4), 0)
            mObj.UserName = IIf(Not IsDBNull(mRow(5)), mRow(5), "")
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Function GetObject(ByRef mObj As View_TIEN_THU_DUOC_Cls, ByRef mRow As Object) As Boolean
        Try
            If mObj Is Nothing Then mObj = New View_TIEN_THU_DUOC_Cls
            mObj.DBWork = Me.DBWork
            mObj.TableName = Me.TableName
            mObj.DataIOMethod = Me.DataIOMethod
            mObj.Title = Me.Title
            mObj.SoPhong = IIf(Not IsDBNull(mRow(0)), mRow(0), "")
            mObj.FullName = IIf(Not IsDBNull(mRow(1)), mRow(1), "")
            mObj.MaTK3 = IIf(Not IsDBNull(mRow(2)), mRow(2), "")
            mObj.GhiChu = IIf(Not IsDBNull(mRow(3)), mRow(3), "")
            mObj.TongSo = IIf(Not IsDBNull(mRow(4)), mRow(4), 0)
            mObj.UserName = IIf(Not IsDBNull(mRow(5)), mRow(5), "")
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Does not clear the list first, so calling it twice adds rows again and reports every key
    ''' already present as a duplicate. prg is late-bound and only needs Maximum and Value.
    ''' </summary>
    Public Function LoadAll(Optional ByRef prg As Object = Nothing) As Boolean
        Dim mSQL As String
        Dim mCommand As New SqlClient.SqlCommand
        Dim mReader As SqlClient.SqlDataReader
        Dim mObj As View_TIEN_THU_DUOC_Cls
        Dim mList As ArrayList
        Dim mRow As Object
        Dim mCols() As Object
        Try
            mSQL = Me.TableName & "_Load"
            mCommand.CommandText = mSQL
            mCommand.Connection = Me.DBWork
            mCommand.CommandType = CommandType.StoredProcedure
            ' All rows are buffered as object arrays and the reader is closed before any object is
            ' built, so the connection is no longer held by an open reader while mapping runs.
            mReader = mCommand.ExecuteReader
            mList = New ArrayList
            While mReader.Read
                ReDim mCols(mReader.FieldCount - 1)
                mReader.GetValues(mCols)
                mList.Add(mCols)
                mCols = Nothing
            End While
            mReader.Close()
            If Not prg Is Nothing Then
                prg.Maximum = mList.Count
                prg.Value = 0
            End If
            For Each mRow In mList
                mObj = New View_TIEN_THU_DUOC_Cls
                ' A failed mapping stops the load and returns False, leaving the rows added so far
                ' in the list.
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                If Not prg Is Nothing Then
                    prg.Value += 1
                End If
                mObj = Nothing
            Next
            If Not prg Is Nothing Then prg.Value = 0
            Return True
        Catch ex As Exception
            If mReader IsNot Nothing AndAlso Not mReader.IsClosed Then mReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Overrides Function Delete() As Boolean
    End Function
    Public Overrides Function Save() As Boolean
    End Function

    Default Public Overloads ReadOnly Property Item(ByVal vntIndexKey As String) As View_TIEN_THU_DUOC_Cls
        Get
            Try
                ' SortedList returns Nothing for a missing key rather than throwing.
                Item = mCol(vntIndexKey)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Item = Nothing
            End Try

        End Get
    End Property
    ''' <summary>
    ''' Walks the values in key order, so the cost grows with the list size; for example nPos 2
    ''' gives the third entry by sort order, and a position outside the list gives Nothing.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item(ByVal nPos As Integer) As View_TIEN_THU_DUOC_Cls
        Get
            Dim ncount As Integer
            Try
                Item = Nothing
                For Each tlItem As View_TIEN_THU_DUOC_Cls In Me
                    If ncount = nPos Then
                        Item = tlItem
                        Exit For
                    End If
                    ncount += 1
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
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mCol.Values.GetEnumerator
    End Function
    Public Sub Remove(ByRef mObj As View_TIEN_THU_DUOC_Cls)
        Try
            mCol.Remove(mObj.Key)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' KeyID is only there to pick this overload; it pairs with the Add overload that keys by
    ''' SoPhong.
    ''' </summary>
    Public Sub Remove(ByRef mObj As View_TIEN_THU_DUOC_Cls, ByRef KeyID As Boolean)
        Try
            mCol.Remove(mObj.SoPhong)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Removes the entry whose key equals ColCount; mObj is not used. SortedList.Remove does
    ''' nothing when the key is absent.
    ''' </summary>
    Public Sub Remove(ByRef mObj As View_TIEN_THU_DUOC_Cls, ByRef ColCount As Integer)
        Try
            mCol.Remove(ColCount)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub Remove(ByRef Key As Object)
        Try
            mCol.Remove(Key)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub New()
        Me.TableName = "View_TIEN_THU_DUOC"
    End Sub
    Public Sub New(ByVal Table As String)
        Me.TableName = "View_TIEN_THU_DUOC"
        Me.TableName = Table
    End Sub
    ''' <summary>
    ''' The combo holds the objects themselves, so it shows each one's ToString text and
    ''' SelectedItem gives back the object.
    ''' </summary>
    Public Overridable Function ShowToComboBox(ByRef cbShow As ComboBox) As Boolean
        Try
            Dim mList As View_TIEN_THU_DUOC_Cls
            cbShow.Items.Clear()
            For Each mList In mCol.Values
                cbShow.Items.Add(mList)
                mList = Nothing
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' A linear scan in key order that returns the first match, or Nothing when no room number
    ''' matches.
    ''' </summary>
    Public Function FindBySoPhong(ByRef SoPhong As String) As View_TIEN_THU_DUOC_Cls
        Dim mList As View_TIEN_THU_DUOC_Cls
        Try
            For Each mList In Me
                If mList.SoPhong = SoPhong Then
                    FindBySoPhong = mList
                    Exit For
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Sub RemoveAll()
        mCol.Clear()
    End Sub

    ''' <summary>
    ''' Stops at the first object that throws; objects before it stay saved, and the result is
    ''' False.
    ''' </summary>
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Try
            Dim mObj As View_TIEN_THU_DUOC_Cls
            For Each mObj In Me
                mObj.Save(IsAccess)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Try
            Dim mObj As View_TIEN_THU_DUOC_Cls
            ' Iterates over a copy of the values because Remove changes mCol, which would
            ' invalidate a live enumerator. Remove uses Key, so entries added under another key
            ' stay in the list after their Delete runs.
            For Each mObj In New ArrayList(mCol.Values)
                mObj.Delete(IsAccess)
                Me.Remove(mObj)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class
