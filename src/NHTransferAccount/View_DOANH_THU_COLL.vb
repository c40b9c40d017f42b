' Loads the rows of a database view into View_DOANH_THU_Cls items and keeps them in a SortedList,
' so every enumeration runs in key order rather than load order. LoadAll runs the stored procedure
' named TableName plus "_Load", maps each row through GetObject and stores it with the Key-based
' Add. The Add and Remove overloads choose the key: the item's Key, its MaTK3, the running count
' or a key the caller gives. An item can only be removed with the same kind of key it was added
' under. Failures are shown in a message box and not rethrown.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports FentaNor
Imports System.Windows.Forms


Public Class View_DOANH_THU_COLL
    Inherits ZENLETECBaseDataClass
    Implements IEnumerable
    ''' <summary>
    ''' Keys must be unique and comparable with each other. Mixing key kinds, such as Integer counts
    ''' with String codes, makes SortedList throw while comparing, and Add reports that as an error.
    ''' </summary>
    Private mCol As SortedList = New SortedList()
    Private mvarIsSaveInput As Boolean

    Public Property IsSaveInput() As Boolean
        Get
            Return mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property

    ''' <summary>
    ''' Keys on mObj.Key. A duplicate key throws inside SortedList, so the item is not stored and
    ''' only a message is shown. LoadAll uses this overload.
    ''' </summary>
    Public Sub Add(ByRef mObj As View_DOANH_THU_Cls)
        Try
            mCol.Add(mObj.Key, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The ColCount argument is ignored and the key is the current Count. With keys 0, 1, 2,
    ''' removing 0 leaves Count at 2, so the next Add collides with the existing key 2 and fails.
    ''' </summary>
    Public Sub Add(ByRef mObj As View_DOANH_THU_Cls, ByRef ColCount As Integer)
        Try
            mCol.Add(mCol.Count, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub Add(ByRef mObj As View_DOANH_THU_Cls, ByRef Key As Object)
        Try
            mCol.Add(Key, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' KeyID only selects this overload and its value is never read. The key is the item's MaTK3.
    ''' </summary>
    Public Sub Add(ByRef mObj As View_DOANH_THU_Cls, ByRef KeyID As Boolean)
        Try
            mCol.Add(mObj.MaTK3, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Does the same column mapping as the overload below but does not copy DBWork to the item. If
    ''' any assignment throws, it shows the message and returns the default False.
    ''' </summary>
    Private Function GetObject(ByRef mObj As View_DOANH_THU_Cls, ByRef mRow As Object, ByRef IsAccess As Boolean) As Boolean
        Try
            If mObj Is Nothing Then mObj = New View_DOANH_THU_Cls
            mObj.TableName = TableName
            mObj.DataIOMethod = DataIOMethod
            mObj.Title = Title

            mObj.MaTK3 = IIf(Not IsDBNull(mRow(0)), mRow(0), "")

            mObj.GhiChu = IIf(Not IsDBNull(mRow(1)), mRow(1), "")

            mObj.SoPhong = IIf(Not IsDBNull(mRow(2)), mRow(2), "")

            mObj.TongSo = IIf(Not IsDBNull(mRow(3)), mRow(3), 0)

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Maps column 0 to MaTK3, 1 to GhiChu, 2 to SoPhong and 3 to TongSo. DBNull becomes "" for the
    ''' text fields and 0 for TongSo. It also copies the collection's connection and settings so the
    ''' item can do its own database work.
    ''' </summary>
    Private Function GetObject(ByRef mObj As View_DOANH_THU_Cls, ByRef mRow As Object) As Boolean
        Try
            If mObj Is Nothing Then mObj = New View_DOANH_THU_Cls
            mObj.DBWork = DBWork
            mObj.TableName = TableName
            mObj.DataIOMethod = DataIOMethod
            mObj.Title = Title

            mObj.MaTK3 = IIf(Not IsDBNull(mRow(0)), mRow(0), "")

            mObj.GhiChu = IIf(Not IsDBNull(mRow(1)), mRow(1), "")

            mObj.SoPhong = IIf(Not IsDBNull(mRow(2)), mRow(2), "")

            mObj.TongSo = IIf(Not IsDBNull(mRow(3)), mRow(3), 0)

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Adds to whatever is already held without clearing it first. A second call therefore repeats
    ''' keys, and each repeated key shows an error. prg is late-bound and must expose Maximum and
    ''' Value, as a ProgressBar does.
    ''' </summary>
    Public Function LoadAll(Optional ByRef prg As Object = Nothing) As Boolean
        Dim aSQLcommand As New SqlCommand
        Dim aSQLstring As String
        Dim aSQLReader As SqlDataReader
        Dim aObject As View_DOANH_THU_Cls
        Dim aArList As ArrayList
        Dim aValues As Object
        Dim aObjects As Object()

        Try
            aSQLstring = TableName & "_Load"
            aSQLcommand.CommandText = aSQLstring
            aSQLcommand.Connection = DBWork
            aSQLcommand.CommandType = CommandType.StoredProcedure
            aSQLReader = aSQLcommand.ExecuteReader

            aArList = New ArrayList
            While aSQLReader.Read
                ' A fresh array is needed for each row because ArrayList keeps the reference.
                ' Reusing one buffer would leave every entry holding the last row's values.
                ReDim aObjects(aSQLReader.FieldCount - 1)
                aSQLReader.GetValues(aObjects)
                aArList.Add(aObjects)
                aObjects = Nothing
            End While

            ' All rows are buffered and the reader is closed before any object is built. This
            ' frees the connection while items are created.
            aSQLReader.Close()

            If Not prg Is Nothing Then
                prg.Maximum = aArList.Count
                prg.Value = 0
            End If

            For Each aValues In aArList
                aObject = New View_DOANH_THU_Cls
                ' Stops on the first mapping failure. Items already added stay in the collection.
                If Not GetObject(aObject, aValues) Then Return False
                Add(aObject)
                If Not prg Is Nothing Then prg.Value = prg.Value + 1
                aObject = Nothing
            Next
            If Not prg Is Nothing Then prg.Value = 0
            LoadAll = True
            Exit Function

        Catch ex As Exception
            ' On error the open reader is closed, a message is shown and the function returns
            ' False.
            If aSQLReader IsNot Nothing AndAlso Not aSQLReader.IsClosed Then aSQLReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Overrides Function Delete() As Boolean
    End Function

    Public Overrides Function Save() As Boolean

    End Function

    ''' <summary>
    ''' Looks the key up directly. A missing key gives Nothing, while a key of a different type than
    ''' the stored keys throws during comparison and also ends as Nothing.
    ''' </summary>
    Public ReadOnly Property Item(ByVal vntIndexKey As String) As View_DOANH_THU_Cls
        Get
            Try
                Item = CType(mCol.Item(vntIndexKey), View_DOANH_THU_Cls)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Item = Nothing
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Walks the values in key order and counts from 0. nPos 2 returns the third item by key, and
    ''' an out-of-range position returns Nothing.
    ''' </summary>
    Public ReadOnly Property Item(ByVal nPos As Integer) As View_DOANH_THU_Cls
        Get
            Try
                Item = Nothing
                Dim nCount As Integer
                For Each mObj As View_DOANH_THU_Cls In Me
                    If nCount = nPos Then
                        Item = mObj

                        Exit For
                    End If
                    nCount += 1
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
    ''' Hands out the values in sorted key order. Every For Each over the collection depends on
    ''' this.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements IEnumerable.GetEnumerator
        GetEnumerator = mCol.Values.GetEnumerator()
    End Function

    Public Sub Remove(ByRef mObj As View_DOANH_THU_Cls)
        Try
            ' Removes by Key. Items stored under MaTK3 or a count are only found here if their Key
            ' equals that value.
            mCol.Remove(mObj.Key)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub Remove(ByRef mObj As View_DOANH_THU_Cls, ByRef KeyID As Boolean)
        Try
            mCol.Remove(mObj.MaTK3)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' mObj is ignored. ColCount is the integer key given by the count-based Add.
    ''' </summary>
    Public Sub Remove(ByRef mObj As View_DOANH_THU_Cls, ByRef ColCount As Integer)
        Try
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
        TableName = "View_DOANH_THU"
    End Sub

    ''' <summary>
    ''' The Table argument replaces the default name. LoadAll then calls Table plus "_Load".
    ''' </summary>
    Public Sub New(ByVal Table As String)
        TableName = "View_DOANH_THU"
        TableName = Table
    End Sub

    ''' <summary>
    ''' Each item is added as an object, so the combo box shows its ToString text, in key order.
    ''' </summary>
    Public Overridable Function ShowToComboBox(ByRef cbShow As ComboBox) As Boolean
        Try
            Dim aObj As View_DOANH_THU_Cls
            cbShow.Items.Clear()
            For Each aObj In mCol.Values
                cbShow.Items.Add(aObj)
                aObj = Nothing
            Next

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' Does a linear scan, so it works whichever key the items were stored under. It returns the
    ''' first match, or Nothing when none matches.
    ''' </summary>
    Public Function FindByMaTK3(ByRef MaTK3 As String) As View_DOANH_THU_Cls
        Try
            For Each mObj As View_DOANH_THU_Cls In Me
                If mObj.MaTK3 = MaTK3 Then
                    FindByMaTK3 = mObj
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

    ''' <summary>
    ''' The result of each item's Save is not checked. True means only that no item threw.
    ''' </summary>
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Try
            For Each mObj As View_DOANH_THU_Cls In Me
                mObj.Save(IsAccess)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Try
            Dim aObj As View_DOANH_THU_Cls
            ' Iterates over a copy because Remove changes mCol, and changing a SortedList during
            ' its own enumeration throws.
            For Each aObj In New ArrayList(mCol.Values)
                aObj.Delete(IsAccess)
                Me.Remove(aObj)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
