''' <summary>
''' Holds BLDonGiaVatTu objects in a SortedList under integer keys, loads them all through a stored
''' procedure named after TableName, and passes them to a dialog form or a ListView. LoadAll reads
''' every row into memory and closes the reader before it builds each object. Each object gets the
''' collection's DBWork and TableName, loads its VatTu, and is added through the auto-numbered Add.
''' Because the list is sorted by key, enumeration and ShowToListView visit items in key order, not
''' in insertion order. The Add overloads, LoadAll and Item show errors in a message box instead of
''' throwing, so callers only see False or Nothing.
''' </summary>
Public Class BLColDonGiaVatTu
    Inherits FentaNor.ZENLETECBaseDataClass
    Implements IEnumerable
    Private mCol As SortedList = New SortedList()
    Public Sub Add(ByRef mObj As BLDonGiaVatTu)
        Try
            ' The key is one past the highest key held, so a key left free by Remove is not reused.
            Dim nNext As Integer = 0
            ' This relies on every key being an Integer, so the last index holds the largest key;
            ' with keys 0, 1 and 5 the new key is 6, and an empty list starts at 0.
            If mCol.Count > 0 Then nNext = CInt(mCol.GetKey(mCol.Count - 1)) + 1
            mCol.Add(nNext, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Public Sub Add(ByRef mObj As BLDonGiaVatTu, KeyID As Boolean)
        Try
            ' KeyID is not read. The object's own ID becomes the key, so a duplicate ID raises an
            ' error that is shown, and the item is not added.
            mCol.Add(mObj.ID, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Public Sub Add(ByRef mObj As BLDonGiaVatTu, ByRef nKey As Integer)
        Try
            ' If the key is already present, SortedList throws; the message is shown and the
            ' collection is left unchanged.
            mCol.Add(nKey, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Public Function LoadAll() As Boolean
        Dim lRet As Boolean = False
        Dim myReader As SqlClient.SqlDataReader
        Try
            Dim mySQL As String = Me.TableName & "_Load_All"
            Dim mySqlCmd As SqlClient.SqlCommand = New SqlClient.SqlCommand()
            mySqlCmd.CommandText = mySQL
            mySqlCmd.Connection = Me.DBWork
            mySqlCmd.CommandType = CommandType.StoredProcedure
            ' DBWork must be an open connection; the procedure name is TableName followed by
            ' "_Load_All".
            myReader = mySqlCmd.ExecuteReader()
            Dim mArrList As ArrayList = New ArrayList()
            Dim mValues() As Object
            While myReader.Read()
                ' A fresh array is needed for each row because the ArrayList stores the reference;
                ' reusing one array would leave every entry pointing at the last row.
                ReDim mValues(myReader.FieldCount - 1)
                myReader.GetValues(mValues)
                mArrList.Add(mValues)
                mValues = Nothing
            End While
            ' Rows are buffered so that the reader is closed before the VatTu.Load calls below run
            ' on DBWork.
            myReader.Close()
            For Each Values As Object In mArrList
                Dim mDonGiaVatTu As BLDonGiaVatTu = New BLDonGiaVatTu()
                ' Columns are read by position; a DBNull in columns 0 to 4 makes the cast fail and
                ' stops the remaining rows, while items already added stay in the collection.
                mDonGiaVatTu.ID = CType(Values(0), Integer)
                mDonGiaVatTu.VatTu.ID = CType(Values(1), Integer)
                mDonGiaVatTu.NgayThang = CType(Values(2), Date)
                mDonGiaVatTu.DonGiaNhap = CType(Values(3), Double)
                mDonGiaVatTu.DonGiaXuat = CType(Values(4), Double)
                mDonGiaVatTu.GhiChu = Values(5).ToString().Trim()
                mDonGiaVatTu.DBWork = Me.DBWork
                mDonGiaVatTu.TableName = Me.TableName
                mDonGiaVatTu.VatTu.DBWork = Me.DBWork
                mDonGiaVatTu.VatTu.Load()
                Me.Add(mDonGiaVatTu)
                mDonGiaVatTu = Nothing
            Next
            lRet = True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message)
        End Try
        Return lRet
    End Function
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) _
         As BLDonGiaVatTu
        Get
            Dim mRet As BLDonGiaVatTu = Nothing
            Try
                ' The lookup is by key, not by position; a missing key yields Nothing without an
                ' error.
                mRet = CType(mCol.Item(vntIndexKey), BLDonGiaVatTu)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            Return mRet
        End Get
    End Property
    Public ReadOnly Property Count() As Integer
        Get
            Return mCol.Count
        End Get
    End Property
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements IEnumerable.GetEnumerator
        Return mCol.Values.GetEnumerator
    End Function

    Public Sub Remove(ByRef vntIndexKey As Object)
        mCol.Remove(vntIndexKey)
    End Sub
    Public Sub New()
        MyBase.New()
    End Sub
    Public Function InputData(Optional ByRef frmCaption As String = "") As Boolean

        Dim frmObj As frmDonGiaVatTu = New frmDonGiaVatTu()
        Try
            frmObj.InputData = True
            frmObj.Col = Me
            If Trim(frmCaption) <> "" Then
                frmObj.Text = frmCaption
            End If
            frmObj.ShowDialog()
            If (frmObj.DialogResult = DialogResult.OK) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try

    End Function
#Region "Hien thi du lieu tu Col len listview..."

    Public Function ShowToListView(ByVal Lv As ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        If Not (Lv Is Nothing) Then
            ' Clearing the sorter leaves rows in the order they are added, which is key order.
            Lv.ListViewItemSorter = Nothing
        End If
        Dim mLvI As ListViewItem
        Dim mItem As BLDonGiaVatTu
        Dim i, n As Integer
        If (AddItem) Then
            mLvI = New ListViewItem()
            mLvI.Text = "<Thêm mới...>"
            mLvI.Tag = "ZENLETEC_ADDNEW"
            Lv.Items.Add(mLvI)
            n = Lv.Columns.Count
            ' With 3 columns the placeholder row gets subitems "A1" to "A3", and its Tag lets
            ' callers tell it apart from data rows.
            For i = 1 To n
                mLvI.SubItems.Add("A" & i)
            Next
            mLvI.Font = New Font(mLvI.Font, mLvI.Font.Style Or FontStyle.Bold)
        End If
        For Each mItem In mCol.Values
            mItem.ShowToListView(Lv)
        Next
        Return True
    End Function

    ''' <summary>
    ''' Xoa tat ca cac phan tu trong Col
    ''' </summary>
    Public Sub RemoveAll()
        ' Only the references held here are dropped; nothing is deleted from the database.
        mCol.Clear()
    End Sub

#End Region
End Class
