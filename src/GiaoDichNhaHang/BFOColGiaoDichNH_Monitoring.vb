' Keeps a sorted, keyed collection of BFOGiaoDichNH_Monitoring records and fills it from a stored
' procedure that filters by a date range and an integer ID. LoadByNgayThang reads every row into
' memory. GetObject turns each row into a record carrying this collection's connection, table
' name, I/O method and title. Add then stores the record in a SortedList, so enumeration,
' positional Item and FindByID all walk records in ascending key order. Each Add overload picks
' its key differently, and the matching Remove must use the same kind of key. Errors are shown in
' a message box and swallowed, so callers see False or Nothing instead of an exception.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports FentaNor

Public Class BFOColGiaoDichNH_Monitoring
    Inherits ZENLETECBaseDataClass
    Implements IEnumerable

    ''' <summary>
    ''' SortedList compares keys with one another, so all keys must be of one comparable type.
    ''' Mixing Integer keys from ID with, say, String keys passed by a caller makes Add throw.
    ''' </summary>
    Dim mCol As New SortedList
    'Bien luu tru doi tuong
    Public Property IsSaveInput() As Boolean
        Get
            Return mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property
    ''' <summary>
    ''' Backing field for IsSaveInput; no method of this class reads it.
    ''' </summary>
    Private mvarIsSaveInput As Boolean

    Public Sub Add(ByRef mObj As BFOGiaoDichNH_Monitoring)
        'get the count to use as the next ID
        Try
            ' Keyed by the record's Count. LoadByNgayThang uses this overload, and a second record
            ' with the same Count is a duplicate key, so it is reported in a message box and not
            ' stored.
            mCol.Add(mObj.Count, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub

    Public Sub Add(ByRef mObj As BFOGiaoDichNH_Monitoring, ByRef ColCount As Integer)
        'get the count to use as the next ID
        Try
            ' The key is one past the highest key: with keys 0, 1, 2 held the new key is 3, also
            ' after a removal.
            Dim nNext As Integer = 0
            ' ColCount only selects this overload and its value is not read. CInt needs the last
            ' key to be numeric, so a non-numeric key added through another overload makes this
            ' fail.
            If mCol.Count > 0 Then nNext = CInt(mCol.GetKey(mCol.Count - 1)) + 1
            mCol.Add(nNext, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub

    Public Sub Add(ByRef mObj As BFOGiaoDichNH_Monitoring, ByRef Key As Object)
        Try
            ' A Nothing key or one already present makes SortedList throw; the error is shown and
            ' the record is not stored.
            mCol.Add(Key, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub

    Public Sub Add(ByRef mObj As BFOGiaoDichNH_Monitoring, ByRef KeyID As Boolean)
        Try
            ' KeyID only selects this overload. Keying by ID lets Remove(mObj, KeyID) find the
            ' record again, and two records with the same ID cannot both be stored.
            mCol.Add(mObj.ID, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Reads the first eight columns by position and sets ACCWork rather than DBWork; StatusRecord
    ''' is not read.
    ''' </summary>
    Private Function GetObject(ByRef mObj As BFOGiaoDichNH_Monitoring, ByRef mRow As Object, ByRef IsAccess As Boolean) As Boolean
        'create a new instance of an object and
        'set its parameters based on the values in the record that was entered
        Try
            mObj = New BFOGiaoDichNH_Monitoring
            mObj.ACCWork = ACCWork
            mObj.TableName = TableName
            mObj.DataIOMethod = DataIOMethod
            mObj.Title = Title
            ' IIf evaluates both branches, but only DBNull is replaced: NULL numbers become 0,
            ' NULL text becomes an empty string and NULL TGTN2 becomes 1 January 1900. Other
            ' values are converted to the property types at run time, and a value that cannot
            ' convert makes GetObject return False.
            mObj.ID = IIf(Not IsDBNull(mRow(0)), mRow(0), 0)
            mObj.BanSo = IIf(Not IsDBNull(mRow(1)), mRow(1), "")
            mObj.So = IIf(Not IsDBNull(mRow(2)), mRow(2), "")
            mObj.TGTN2 = IIf(Not IsDBNull(mRow(3)), mRow(3), #1/1/1900#)
            mObj.TongSoThucThu = IIf(Not IsDBNull(mRow(4)), mRow(4), 0)
            mObj.TongSoThucThu_VND = IIf(Not IsDBNull(mRow(5)), mRow(5), 0)
            mObj.UserName = IIf(Not IsDBNull(mRow(6)), mRow(6), "")
            mObj.PaymentMethod = IIf(Not IsDBNull(mRow(7)), mRow(7), 0)
            GetObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Used by LoadByNgayThang. The column order is the same as the overload above, plus
    ''' StatusRecord in column 8, so the stored procedure must return at least nine columns in this
    ''' order.
    ''' </summary>
    Private Function GetObject(ByRef mObj As BFOGiaoDichNH_Monitoring, ByRef mRow As Object) As Boolean

        'create a new instance of an object and
        'set its parameters based on the values in the record that was entered
        Try
            mObj = New BFOGiaoDichNH_Monitoring
            mObj.DBWork = DBWork
            mObj.TableName = TableName
            mObj.DataIOMethod = DataIOMethod
            mObj.Title = Title
            mObj.ID = IIf(Not IsDBNull(mRow(0)), mRow(0), 0)
            mObj.BanSo = IIf(Not IsDBNull(mRow(1)), mRow(1), "")
            mObj.So = IIf(Not IsDBNull(mRow(2)), mRow(2), "")
            mObj.TGTN2 = IIf(Not IsDBNull(mRow(3)), mRow(3), #1/1/1900#)
            mObj.TongSoThucThu = IIf(Not IsDBNull(mRow(4)), mRow(4), 0)
            mObj.TongSoThucThu_VND = IIf(Not IsDBNull(mRow(5)), mRow(5), 0)
            mObj.UserName = IIf(Not IsDBNull(mRow(6)), mRow(6), "")
            mObj.PaymentMethod = IIf(Not IsDBNull(mRow(7)), mRow(7), 0)
            mObj.StatusRecord = IIf(Not IsDBNull(mRow(8)), mRow(8), 0)
            GetObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Function


    Public Function LoadAll(Optional ByRef prg As Object = Nothing) As Boolean
    End Function

    Public Function LoadBySo(ByRef So As String, Optional ByRef prg As Object = Nothing) As Boolean
    End Function

    ''' <summary>
    ''' Appends to the current contents without clearing them, so call RemoveAll before reloading.
    ''' DBWork is used as is and must already be open for ExecuteReader.
    ''' </summary>
    Public Function LoadByNgayThang(ByRef NgayDau As DateTime, ByRef NgayCuoi As DateTime, ByVal nIDNhaHang As Integer) As Boolean
        Dim SQL As String
        Dim mCmd As New SqlCommand
        Dim mRd As SqlDataReader = Nothing
        Dim mObj As BFOGiaoDichNH_Monitoring

        Try
            SQL = "DATA_FOGiaoDichNhaHang_LoadByNgayThang_NhaHang_Monitoring"

            mCmd.CommandText = SQL
            mCmd.Connection = DBWork
            mCmd.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            mCmd.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            mCmd.Parameters.AddWithValue("@mvarIDNhaHang", nIDNhaHang)
            mCmd.CommandType = CommandType.StoredProcedure

            mRd = mCmd.ExecuteReader()
            Dim RowList As New ArrayList

            Dim mRowValues() As Object
            Dim vntItems As Object

            While mRd.Read
                ' A fresh array is allocated for every row because RowList stores references;
                ' reusing one array would leave every entry holding the last row's values.
                ReDim mRowValues(mRd.FieldCount - 1)
                mRd.GetValues(mRowValues)
                RowList.Add(mRowValues)
                mRowValues = Nothing
            End While
            ' The reader is closed before any object is built, so all rows are already in memory
            ' while GetObject and Add run.
            mRd.Close()

            'create a new collection of objects
            For Each vntItems In RowList
                'create a new instance of an object and
                If Not GetObject(mObj, vntItems) Then Return False
                ' Reached only when the row converted. A failed row ends the load with False,
                ' while records added before it stay in the collection.
                Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            ' Returns the default False after showing the error. The Finally block still closes a
            ' reader left open by a failure during reading.
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If mRd IsNot Nothing AndAlso Not mRd.IsClosed Then mRd.Close()
        End Try
    End Function

    Public Function LoadLikeSo(ByRef So As String, Optional ByRef prg As Object = Nothing) As Boolean
    End Function

    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As BFOGiaoDichNH_Monitoring
        Get
            Try
                ' SortedList returns Nothing for a missing key. An Integer argument resolves to
                ' the positional overload below, so an integer key must be passed as Object, for
                ' example CObj(5), to reach this lookup.
                Return mCol(vntIndexKey)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal nPos As Integer) As BFOGiaoDichNH_Monitoring
        Get
            Try
                Dim mnCounter As Integer
                ' Counts records in ascending key order: with keys 3, 7 and 9, Item(1) returns the
                ' record under key 7. A position below 0 or at least Count returns Nothing.
                For Each mItem As BFOGiaoDichNH_Monitoring In Me
                    If mnCounter = nPos Then
                        Return mItem
                    End If
                    mnCounter += 1
                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Return mCol.Count
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        ' Values come out in ascending key order. Adding or removing records during a For Each
        ' over this collection makes the enumerator throw.
        Return mCol.Values.GetEnumerator
    End Function

    Public Sub Remove(ByRef mObj As BFOGiaoDichNH_Monitoring)
        Try
            ' Must use the key Add(mObj) used. If the record's Count has changed since then,
            ' nothing is removed, because SortedList ignores a missing key.
            mCol.Remove(mObj.Count)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub

    Public Sub Remove(ByRef mObj As BFOGiaoDichNH_Monitoring, ByRef KeyID As Boolean)
        Try
            ' Pairs with Add(mObj, KeyID), which keys by ID.
            mCol.Remove(mObj.ID)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub

    Public Sub Remove(ByRef mObj As BFOGiaoDichNH_Monitoring, ByRef ColCount As Integer)
        Try
            ' Here ColCount is the key itself, matching keys produced by Add(mObj, ColCount); mObj
            ' is not read.
            mCol.Remove(ColCount)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub

    Public Sub Remove(ByRef Key As Object)
        Try
            mCol.Remove(Key)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub
    Public Sub New()
        MyBase.New()
        TableName = "DATA_FOGiaoDichNhaHang"
    End Sub

    Public Sub New(ByVal Table As String)
        MyBase.New()
        TableName = "DATA_FOGiaoDichNhaHang"
        ' TableName is handed to every record built by GetObject, and the caller's table replaces
        ' the default set just above.
        TableName = Table
    End Sub
    Public Overridable Function ShowToComboBox(ByRef cbShow As ComboBox) As Boolean
        Dim mObj As BFOGiaoDichNH_Monitoring
        Try
            cbShow.Items.Clear()
            For Each mObj In mCol.Values
                ' The ComboBox shows each record through its ToString unless the caller sets
                ' DisplayMember; items appear in key order.
                cbShow.Items.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            ' Unlike the other handlers, shows the full exception text including the stack trace.
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Function
    Public Function FindByID(ByRef ID As Integer) As BFOGiaoDichNH_Monitoring
        Try
            ' Linear scan in key order that returns the first record with this ID, or Nothing when
            ' none matches. It works whatever key the records were added under.
            For Each Item As BFOGiaoDichNH_Monitoring In Me
                If Item.ID = ID Then
                    Return Item
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Function

    Public Sub RemoveAll()
        ' After clearing, Add(mObj, ColCount) starts again from key 0.
        mCol.Clear()
    End Sub
End Class
