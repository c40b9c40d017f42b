' Holds a sorted, keyed list of transaction detail objects and moves them between a SQL Server
' connection (DBWork) or an OleDb connection (ACCWork) and the screen. Each detail object carries
' a parent id, an item (HangHoa), a quantity, a unit price, a line total and a status. Loading
' runs a stored procedure named TableName plus a suffix and buffers every row before closing the
' reader. Each buffered row then becomes a detail object through GetObject, which also loads its
' HangHoa, and is appended with an automatic key. Save and Delete walk the list in key order and
' delegate to each item. Errors are shown in a message box rather than raised, so callers only see
' False, 0 or Nothing.
Imports BNHBaseData60 = FentaNor
Imports BNHEnumData60 = FentaNor.ZENLETECEnumData
Imports BNHFunction60 = FentaNor.BNHFunction
Imports BFOChiTietGiaoDichVatTu160 = BLFOGiaoDichVatTu1

Imports System.Data.SqlClient

Imports BNHHangHoa60 = DorriVan
Imports BNHColHangHoa60 = DorriVan.BLColVatTu1
''' <summary>
''' Enumerating this class yields the stored detail objects in ascending key order, which is the
''' order used by Save, Delete, the list view, the combo box, the totals and the summary text.
''' </summary>
Public Class BFOColChiTietGiaoDichVatTu1
    Inherits FentaNor.ZENLETECBaseDataClass
    Implements System.Collections.IEnumerable

    ''' <summary>
    ''' SortedList keeps entries ordered by key, so all keys must be comparable with each other.
    ''' Mixing key types, for example automatic integers with IDs of another type, makes the next
    ''' Add fail and show a message box.
    ''' </summary>
    Dim mCol As SortedList = New SortedList
    ''' <summary>
    ''' Stored only; InputData passes its own bIsSaveInput argument to the form, not this value.
    ''' </summary>
    Private mvarIsSaveInput As Boolean
    ''' <summary>
    ''' Copied to each loaded item only when set; VB compares a String with Nothing as with "", so
    ''' an empty name is not copied either.
    ''' </summary>
    Private mvarReportFileName As String

    ''' <summary>
    ''' Stored only; InputData forwards its own SoLuongNgamDinh argument to the form, which defaults
    ''' to 0.
    ''' </summary>
    Private mvarSoLuongNgamDinh As Double
    ''' <summary>
    ''' When set, GetObject points each item's HangHoa at this table before loading it; when empty,
    ''' the HangHoa keeps its own table name.
    ''' </summary>
    Private mvarTableNameHangHoa As String
    Public Property SoLuongNgamDinh() As Double
        Get
            SoLuongNgamDinh = mvarSoLuongNgamDinh
        End Get
        Set(ByVal value As Double)
            mvarSoLuongNgamDinh = value
        End Set
    End Property

    Public Property IsSaveInput() As Boolean
        Get
            IsSaveInput = mvarIsSaveInput
        End Get
        Set(ByVal value As Boolean)
            mvarIsSaveInput = value
        End Set
    End Property

    Public Property ReportFileName() As String
        Get
            ReportFileName = mvarReportFileName
        End Get
        Set(ByVal value As String)
            mvarReportFileName = value
        End Set
    End Property

    Public Property TableNameHangHoa() As String
        Get
            TableNameHangHoa = mvarTableNameHangHoa
        End Get
        Set(ByVal value As String)
            mvarTableNameHangHoa = value
        End Set
    End Property
    ''' <summary>
    ''' The key is one past the highest key, so an empty list gets 0, 1, 2..., also after a
    ''' removal.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1)
        Try
            'by default Add method will add object in the last position of the collection
            Dim nNext As Integer = 0
            ' Because SortedList sorts its keys, the last key is the highest, and CInt requires it
            ' to be numeric. For example, keys 0 and 3 give a next key of 4.
            If mCol.Count > 0 Then nNext = CInt(mCol.GetKey(mCol.Count - 1)) + 1
            mCol.Add(nNext, mObj)

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' A duplicate key raises ArgumentException, and a Nothing key raises ArgumentNullException;
    ''' either is shown in a message box and the item is not added.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1, ByRef Key As Object)
        Try
            mCol.Add(Key, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)

        End Try
    End Sub
    ''' <summary>
    ''' The KeyID value is never read; passing any Boolean only selects this overload, which keys
    ''' the item by its ID. A second item with the same ID is rejected with a message box.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1, ByRef KeyID As Boolean)
        Try
            mCol.Add(mObj.ID, mObj)

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)

        End Try
    End Sub

    ''' <summary>
    ''' OleDb variant of the row-to-object mapping; IsAccess only selects this overload. It returns
    ''' False after showing the error, and mObj may then be left partly filled.
    ''' </summary>
    Private Function GetObject(ByRef mObj As BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1, ByRef mRow As Object, ByRef IsAccess As Boolean) As Boolean
        Try
            mObj = New BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1

            mObj.ACCWork = ACCWork

            mObj.TableName = Me.TableName
            mObj.DataIOMethod = DataIOMethod
            mObj.Title = Title
            If ReportFileName <> Nothing Then mObj.ReportFileName = ReportFileName


            ' The procedure's columns must arrive in this order: ID, parent, item ID, quantity,
            ' unit price, line total, status. A DBNull becomes Nothing, which VB converts to the
            ' target property's default, such as 0 for numbers.
            mObj.ID = IIf(IsDBNull(mRow(0)), Nothing, mRow(0))
            mObj.Parent = IIf(IsDBNull(mRow(1)), Nothing, mRow(1))
            mObj.HangHoa.ID = IIf(IsDBNull(mRow(2)), Nothing, mRow(2))
            mObj.SoLuong = IIf(IsDBNull(mRow(3)), Nothing, mRow(3))
            mObj.DonGia = IIf(IsDBNull(mRow(4)), Nothing, mRow(4))
            mObj.ThanhTien = IIf(IsDBNull(mRow(5)), Nothing, mRow(5))
            mObj.Status = IIf(IsDBNull(mRow(6)), Nothing, mRow(6))


            ' The item ID is set above, before the HangHoa gets its connection and loads, so
            ' Load(True) reads that item through the OleDb connection.
            mObj.HangHoa.ACCWork = ACCWork
            mObj.HangHoa.DataIOMethod = DataIOMethod
            If TableNameHangHoa <> Nothing Then mObj.HangHoa.TableName = TableNameHangHoa
            mObj.HangHoa.Load(True)

            GetObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    ''' <summary>
    ''' SQL Server variant: it uses DBWork and the parameterless HangHoa.Load, and otherwise maps
    ''' the row exactly as the OleDb overload does.
    ''' </summary>
    Private Function GetObject(ByRef mObj As BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1, ByRef mRow As Object) As Boolean
        Try
            mObj = New BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1

            mObj.DBWork = DBWork

            mObj.TableName = Me.TableName
            mObj.DataIOMethod = DataIOMethod
            mObj.Title = Title
            If ReportFileName <> Nothing Then mObj.ReportFileName = ReportFileName


            mObj.ID = IIf(IsDBNull(mRow(0)), Nothing, mRow(0))
            mObj.Parent = IIf(IsDBNull(mRow(1)), Nothing, mRow(1))
            mObj.HangHoa.ID = IIf(IsDBNull(mRow(2)), Nothing, mRow(2))
            mObj.SoLuong = IIf(IsDBNull(mRow(3)), Nothing, mRow(3))
            mObj.DonGia = IIf(IsDBNull(mRow(4)), Nothing, mRow(4))
            mObj.ThanhTien = IIf(IsDBNull(mRow(5)), Nothing, mRow(5))
            mObj.Status = IIf(IsDBNull(mRow(6)), Nothing, mRow(6))

            mObj.HangHoa.DBWork = DBWork
            mObj.HangHoa.DataIOMethod = DataIOMethod
            If TableNameHangHoa <> Nothing Then mObj.HangHoa.TableName = TableNameHangHoa
            mObj.HangHoa.Load()
            GetObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function


    ''' <summary>
    ''' Appends to the current contents rather than replacing them, so call RemoveAll first for a
    ''' fresh load. DBWork must be an open SqlConnection, because the procedure
    ''' "&lt;TableName&gt;_Load_All" runs on it.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim strStoreName As String
        Dim oSqlCommand As New SqlCommand
        Dim rResult As SqlDataReader
        Dim mRowArr As Object()
        Dim mRow As Object
        Dim mObj As BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1
        Dim mArrList As ArrayList

        Try

            strStoreName = TableName & "_Load_All"
            oSqlCommand.CommandText = strStoreName
            oSqlCommand.Connection = DBWork
            oSqlCommand.CommandType = CommandType.StoredProcedure

            ' All rows are read and the reader is closed before any GetObject call, because each
            ' GetObject loads a HangHoa over the same connection. A SqlConnection cannot run
            ' another command while a reader is still open on it.
            rResult = oSqlCommand.ExecuteReader

            mArrList = New ArrayList
            Do While rResult.Read
                ' A new array per row is needed because the ArrayList stores the array reference;
                ' reusing one array would leave every entry holding the last row's values.
                ReDim mRowArr(rResult.FieldCount - 1)
                rResult.GetValues(mRowArr)
                mArrList.Add(mRowArr)

                mRowArr = Nothing
            Loop

            rResult.Close()

            For Each mRow In mArrList
                ' Stops at the first row that fails to map and returns False, keeping the rows
                ' already added.
                If Not GetObject(mObj, mRow) Then Return False
                Call Add(mObj)
                mObj = Nothing
            Next mRow
            LoadAll = True
        Catch ex As Exception
            ' The reader is closed on error so that the shared connection can run later commands.
            If Not (rResult Is Nothing) Then rResult.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    ''' <summary>
    ''' Same flow over ACCWork; the OleDb command is given the name "&lt;TableName&gt;_Load_All"
    ''' with CommandType.StoredProcedure.
    ''' </summary>
    Public Function LoadAll(ByRef IsAccess As Boolean) As Boolean
        Dim strStoreName As String
        Dim oSqlCommand As New System.Data.OleDb.OleDbCommand
        Dim rResult As System.Data.OleDb.OleDbDataReader
        Dim mRowArr As Object()
        Dim mRow As Object
        Dim mObj As BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1
        Dim mArrList As ArrayList

        Try

            strStoreName = TableName & "_Load_All"
            oSqlCommand.CommandText = strStoreName
            oSqlCommand.Connection = ACCWork
            oSqlCommand.CommandType = CommandType.StoredProcedure

            rResult = oSqlCommand.ExecuteReader

            mArrList = New ArrayList
            Do While rResult.Read
                ReDim mRowArr(rResult.FieldCount - 1)
                rResult.GetValues(mRowArr)
                mArrList.Add(mRowArr)

                mRowArr = Nothing
            Loop

            rResult.Close()

            For Each mRow In mArrList
                If Not GetObject(mObj, mRow, True) Then Return False
                Call Add(mObj)
                mObj = Nothing
            Next mRow
            LoadAll = True
        Catch ex As Exception
            If Not (rResult Is Nothing) Then rResult.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function
    ''' <summary>
    ''' Builds a new collection from the items whose Parent equals ParentID, in this list's key
    ''' order, with fresh keys 0, 1, 2.... The new collection uses the parameterless constructor, so
    ''' it has the default TableName, not this one's. It returns Nothing if an error occurs.
    ''' </summary>
    Public Function FindAllChildrent(ByRef ParentID As Integer) As BFOColChiTietGiaoDichVatTu1
        Try
            Dim colChiTiet As BFOColChiTietGiaoDichVatTu1
            colChiTiet = New BFOColChiTietGiaoDichVatTu1
            Dim ct As BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1
            For Each ct In mCol.Values
                If ct.Parent = ParentID Then
                    colChiTiet.Add(ct)
                End If
            Next
            FindAllChildrent = colChiTiet

        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    Public Function LoadByParent(ByRef Parent As Integer) As Boolean
        Dim strStoreName As String
        Dim oSqlCommand As New SqlCommand
        Dim rResult As SqlDataReader
        Dim mRowArr As Object()
        Dim mRow As Object
        Dim mObj As BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1
        Dim mArrList As ArrayList

        Try

            strStoreName = TableName & "_Load_ByParent"
            oSqlCommand.CommandText = strStoreName
            oSqlCommand.Connection = DBWork
            oSqlCommand.Parameters.AddWithValue("@mvarParent", Parent)
            oSqlCommand.CommandType = CommandType.StoredProcedure

            rResult = oSqlCommand.ExecuteReader

            mArrList = New ArrayList
            Do While rResult.Read
                ReDim mRowArr(rResult.FieldCount - 1)
                rResult.GetValues(mRowArr)
                mArrList.Add(mRowArr)

                mRowArr = Nothing
            Loop

            rResult.Close()

            For Each mRow In mArrList
                If Not GetObject(mObj, mRow) Then Return False
                Call Add(mObj)
                mObj = Nothing
            Next mRow
            LoadByParent = True
        Catch ex As Exception
            If Not (rResult Is Nothing) Then rResult.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function


    ''' <summary>
    ''' OleDb counterpart of the load by parent; the parameter is added by name, but OleDb binds
    ''' parameters by position.
    ''' </summary>
    Public Function LoadByParent(ByRef Parent As Integer, ByRef IsAccess As Boolean) As Boolean
        Dim strStoreName As String
        Dim oSqlCommand As New System.Data.OleDb.OleDbCommand
        Dim rResult As System.Data.OleDb.OleDbDataReader
        Dim mRowArr As Object()
        Dim mRow As Object
        Dim mObj As BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1
        Dim mArrList As ArrayList

        Try

            strStoreName = TableName & "_Load_ByParent"
            oSqlCommand.CommandText = strStoreName
            oSqlCommand.Connection = ACCWork
            oSqlCommand.Parameters.AddWithValue("@mvarParent", Parent)
            oSqlCommand.CommandType = CommandType.StoredProcedure

            rResult = oSqlCommand.ExecuteReader

            mArrList = New ArrayList
            Do While rResult.Read
                ReDim mRowArr(rResult.FieldCount - 1)
                rResult.GetValues(mRowArr)
                mArrList.Add(mRowArr)

                mRowArr = Nothing
            Loop

            rResult.Close()

            For Each mRow In mArrList
                If Not GetObject(mObj, mRow, True) Then Return False
                Call Add(mObj)
                mObj = Nothing
            Next mRow
            LoadByParent = True
        Catch ex As Exception
            If Not (rResult Is Nothing) Then rResult.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    ''' <summary>
    ''' Each item is deleted through the overload that matches its own DataIOMethod; items with any
    ''' other method are skipped but still removed from the list. The items' return values are
    ''' ignored, and the list is cleared only if the whole loop finishes.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim mObj As BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1
        Dim dem As System.Collections.IDictionaryEnumerator

        Try
            'loop through data collection to update from Database in case of existing reocrd in Database
            dem = mCol.GetEnumerator
            Do While dem.MoveNext
                mObj = dem.Value
                If mObj.DataIOMethod = BNHEnumData60.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    Call mObj.Delete(True)
                ElseIf mObj.DataIOMethod = BNHEnumData60.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    Call mObj.Delete()
                End If
            Loop

            RemoveAll()
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    ''' <summary>
    ''' Like Delete, this chooses each item's Save overload from the item's own DataIOMethod,
    ''' ignores the items' results, and returns True unless an exception is raised.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Dim mObj As BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1
        Dim dem As System.Collections.IDictionaryEnumerator

        Try
            'loop through data collection to update from Database in case of existing reocrd in Database
            dem = mCol.GetEnumerator
            Do While dem.MoveNext
                mObj = dem.Value
                If mObj.DataIOMethod = BNHEnumData60.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    Call mObj.Save(True)
                ElseIf mObj.DataIOMethod = BNHEnumData60.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    Call mObj.Save()
                End If
            Loop
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function
    ''' <summary>
    ''' Lookup by key; SortedList returns Nothing for a key it does not hold. An Integer argument
    ''' binds to the positional Item overload instead, so integer keys are reached through that
    ''' overload.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1
        Get
            Try
                Item = mCol(vntIndexKey)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Returns the item with the lowest key, or Nothing when the list is empty.
    ''' </summary>
    Public ReadOnly Property FirstItem() As BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1
        Get
            Dim obj As BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1
            For Each obj In Me
                Return obj
            Next
        End Get
    End Property
    ''' <summary>
    ''' Walks the items in key order and returns the one at zero-based position nPos. For example,
    ''' with keys 2, 5 and 9, nPos 1 returns the item under key 5. When nPos is past the end, the
    ''' code then looks nPos up as a key in mCol.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal nPos As Integer) As BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1
        Get
            Dim i As Integer
            Try
                For Each mChung As BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1 In Me
                    If i = nPos Then
                        Return mChung
                    End If
                    i += 1
                Next
                Item = mCol.Item(nPos)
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
    ''' Enumerates only the values, in key order; every For Each over Me in this class relies on it.
    ''' </summary>
    Public Function GetEnumerator() As IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mCol.Values.GetEnumerator
    End Function

    ''' <summary>
    ''' The item itself is looked up, whatever key it was added under.
    ''' </summary>
    Public Sub Remove(ByRef mObj As BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1)
        ' IndexOfValue searches the values one by one using Equals, and only the first match is
        ' removed. An item that is not present is ignored.
        If mCol.IndexOfValue(mObj) >= 0 Then mCol.RemoveAt(mCol.IndexOfValue(mObj))
    End Sub

    ''' <summary>
    ''' SortedList.Remove does nothing for a missing key; only a Nothing key raises an error, which
    ''' is shown in a message box.
    ''' </summary>
    Public Sub Remove(ByRef Key As Object)
        Try
            mCol.Remove(Key)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub


    Public Sub New()
        MyBase.New()
        TableName = "DATA_FOChiTietGiaoDichLaundry"
    End Sub
    ''' <summary>
    ''' The default table name is set first and then replaced by Table, so the result is always
    ''' Table.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        MyBase.New()
        TableName = "DATA_FOChiTietGiaoDichLaundry"
        TableName = Table
    End Sub


    ''' <summary>
    ''' Opens the detail entry dialog on a new item that shares this collection's table name,
    ''' connection and IO method. The form's InputData is set True before the dialog and again on
    ''' OK, so a False result comes only from the form changing it or from an exception. The form
    ''' and its item must be configured before PrepareControls, ShowObject and SetStatusControls run
    ''' and before the dialog is shown.
    ''' </summary>
    Public Overridable Function InputData(ByRef mColHangHoa As BNHColHangHoa60, Optional ByRef frmCaption As String = "", Optional ByRef bIsSaveInput As Boolean = True, Optional ByRef bIsChangePrice As Boolean = False, Optional ByVal SoLuongNgamDinh As Double = 0) As Boolean
        Dim frm As New BFOChiTietGiaoDichVatTu160.frmChiTietGiaoDichVatTu1
        Try
            With frm
                .InputData = True
                .IsSaveInput = bIsSaveInput
                .Col = Me


                .ColHangHoa = mColHangHoa
                .SoLuongNgamDinh = SoLuongNgamDinh
                'call form to get input for object before add it in collection
                .mObject = New BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1(TableName)
                .mObject.DBWork = DBWork
                .mObject.DataIOMethod = DataIOMethod
                .mObject.SetControlToObject(frm)
                .mObject.IsChangePrice = bIsChangePrice
                .IsChangePrice = bIsChangePrice
                ' A blank or whitespace-only caption keeps the form's own title.
                If Trim(frmCaption) <> "" Then .Text = frmCaption
                Call .PrepareControls()
                Call .mObject.ShowObject()
                Call .SetStatusControls()
                .ShowDialog()
                If .DialogResult = Windows.Forms.DialogResult.OK Then .InputData = True
            End With

            InputData = frm.InputData
            frm.Dispose()
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            InputData = False
        End Try
    End Function

    ''' <summary>
    ''' Appends one row per item through each item's own ShowToListView, in key order. Existing rows
    ''' are not cleared.
    ''' </summary>
    Public Function ShowToListView(ByVal Lv As System.Windows.Forms.ListView,
                                  Optional ByVal AddItem As Boolean = False) As Boolean

        Dim objITEM As System.Windows.Forms.ListViewItem
        Dim i, j As Integer

        If Not Lv Is Nothing Then
            ' The sorter is removed so the list view keeps rows in insertion order instead of
            ' re-sorting them.
            Lv.ListViewItemSorter = Nothing
        End If

        With Lv
            'Add item as Add New Item
            If AddItem = True Then
                objITEM = New System.Windows.Forms.ListViewItem
                objITEM.Text = "Add New..."
                ' The tag lets callers tell the optional "Add New..." row apart from rows that
                ' belong to items. It gets one empty subitem per column and a bold font.
                objITEM.Tag = "BNH_ADDNEW"
                Lv.Items.Add(objITEM)
                j = Lv.Columns.Count

                For i = 1 To j
                    objITEM.SubItems.Add("")
                Next i
                objITEM.Font = New System.Drawing.Font(objITEM.Font, objITEM.Font.Style Or Drawing.FontStyle.Bold)
            End If

            For Each mChuyenKhoan As BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1 In mCol.Values
                mChuyenKhoan.ShowToListView(Lv)
            Next

        End With
        Return True
    End Function

    ''' <summary>
    ''' Replaces the combo box contents with the detail objects themselves in key order; the
    ''' ComboBox shows each object through its ToString.
    ''' </summary>
    Public Function ShowToComboBox(ByRef cbShow As System.Windows.Forms.ComboBox) As Boolean
        Try
            cbShow.Items.Clear()
            Dim mChiTiet As BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1
            Dim rec As IDictionaryEnumerator

            'show to combobox
            rec = mCol.GetEnumerator
            Do While rec.MoveNext

                mChiTiet = rec.Value
                cbShow.Items.Add(mChiTiet)
                mChiTiet = Nothing

            Loop

            ShowToComboBox = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    Public Sub RemoveAll()
        'Using clear method of collection to object from collection
        mCol.Clear()
    End Sub

    ''' <summary>
    ''' Passes the same IsAccess flag to every item, whatever each item's DataIOMethod is. An
    ''' exception stops the loop, leaving earlier items saved and returning False.
    ''' </summary>
    Public Overloads Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim mChiTiet As BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1
        Try

            With Me
                For Each mChiTiet In Me
                    mChiTiet.Save(IsAccess)
                Next
            End With
            Save = True

        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    ''' <summary>
    ''' Deletes every item using the given flag and then empties the list; if an item throws, the
    ''' list is kept and False is returned.
    ''' </summary>
    Public Overloads Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim mChiTiet As BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1
        Try

            With Me
                For Each mChiTiet In Me
                    mChiTiet.Delete(IsAccess)
                Next
            End With
            RemoveAll()
            Delete = True

        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function
    ''' <summary>
    ''' Sums ThanhTien over all items; an empty list gives 0. For example, totals of 15000 and 7500
    ''' give 22500. After an error the partial sum is returned.
    ''' </summary>
    Public Function TongSoTien() As Double
        Dim mChiTiet As BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1
        Try

            With Me
                For Each mChiTiet In Me
                    TongSoTien = TongSoTien + mChiTiet.ThanhTien
                Next
            End With

        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function
    ''' <summary>
    ''' Builds text such as "2 Towel; 1 Shirt; " from quantity and item name; Trim then leaves "2
    ''' Towel; 1 Shirt;", and the final semicolon is removed. An empty list gives "", and a
    ''' one-character result is left as it is.
    ''' </summary>
    Public Function GenNoiDung() As String
        Dim mChiTiet As BFOChiTietGiaoDichVatTu160.BFOChiTietGiaoDichVatTu1
        Try
            GenNoiDung = ""
            With Me
                For Each mChiTiet In Me
                    GenNoiDung = GenNoiDung & mChiTiet.SoLuong & " " & mChiTiet.HangHoa.Ten & "; "
                Next
            End With
            GenNoiDung = GenNoiDung.Trim()
            If GenNoiDung.Length > 1 Then GenNoiDung = GenNoiDung.Remove(GenNoiDung.Length - 1)
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function
End Class
