Imports System.Data.SqlClient
Imports FentaNor
''' <summary>
''' What the part's list classes share: the items in the order they were added, the connection
''' settings of the base data class, and reading a stored procedure's rows before the items are
''' built, so the connection is free again while each item loads.
''' </summary>
Public MustInherit Class BLColBase(Of T As ZENLETECBaseDataClass)
    Inherits ZENLETECBaseDataClass
    Implements IEnumerable(Of T)
    Protected mCol As New List(Of T)
    Public Property ReportFileName As String

    Public Sub Add(ByRef mObj As T)
        mCol.Add(mObj)
    End Sub
    ''' <summary>Removes that item; an item that is not held leaves the list unchanged.</summary>
    Public Sub Remove(ByRef Key As Object)
        mCol.Remove(TryCast(Key, T))
    End Sub
    Public Sub RemoveAll()
        mCol.Clear()
    End Sub
    Public ReadOnly Property Count() As Integer
        Get
            Return mCol.Count
        End Get
    End Property
    Default Public ReadOnly Property Item(ByVal nPos As Integer) As T
        Get
            Return mCol(nPos)
        End Get
    End Property
    Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
        Return mCol.GetEnumerator()
    End Function
    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return mCol.GetEnumerator()
    End Function

    ''' <summary>The item gets the list's connection, IO method and title.</summary>
    Protected Function Prepare(ByVal mObj As T) As T
        mObj.DBWork = DBWork
        mObj.ACCWork = ACCWork
        mObj.DataIOMethod = DataIOMethod
        mObj.Title = Title
        Return mObj
    End Function

    ''' <summary>
    ''' Runs the procedure with the parameters given as name, value pairs and returns its rows.
    ''' An error shows a message and gives Nothing.
    ''' </summary>
    Protected Function ReadRows(ByVal StoreProcName As String, ByVal ParamArray NameValues() As Object) As List(Of Object())
        Try
            Dim mSQLCmd As New SqlCommand(StoreProcName, DBWork)
            mSQLCmd.CommandType = CommandType.StoredProcedure
            For i As Integer = 0 To NameValues.Length - 2 Step 2
                mSQLCmd.Parameters.AddWithValue(CStr(NameValues(i)), NameValues(i + 1))
            Next
            Dim mRows As New List(Of Object())
            Using mdr As SqlDataReader = mSQLCmd.ExecuteReader
                Do While mdr.Read
                    Dim mValue(mdr.FieldCount - 1) As Object
                    mdr.GetValues(mValue)
                    mRows.Add(mValue)
                Loop
            End Using
            Return mRows
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>Gives "" or 0 for a NULL column.</summary>
    Protected Shared Function Value(ByVal mRow As Object(), ByVal i As Integer, ByVal Empty As Object) As Object
        Return If(IsDBNull(mRow(i)), Empty, mRow(i))
    End Function
End Class
