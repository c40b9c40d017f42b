' Holds a set of payment records in a sorted list and loads them from SQL Server or, through
' OleDb, from an Access database by calling stored procedures named after TableName. Each loader
' reads every row into object arrays, closes the reader, then turns each array into a BFOPayment
' through GetObject and stores it with Add, keyed by the payment's Count value. Loaders keep
' existing items, so callers clear with RemoveAll first when they want a fresh set. Save and
' Delete pass through to each payment, and the remaining methods build filtered sub-collections,
' sum SoTien per payment method, and fill list views, combo boxes and an entry dialog. Most
' methods catch failures and report them in a message box, so they return False or a partial
' result instead of throwing.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Namespace BHMFolio
''' <summary>
''' DBWork is used as a SqlCommand connection and ACCWork as an OleDbCommand connection. Those two,
''' along with TableName, DataIOMethod and Title, are used here without being declared, so they come
''' from the base class. GetObject copies them onto each payment it creates.
''' </summary>
Public Class BFOColPayment
    Inherits FentaNor.ZENLETECBaseDataClass
    Implements System.Collections.IEnumerable

    ''' <summary>
    ''' Keys come from whichever Add overload was used, and SortedList compares keys to keep them in
    ''' order. Mixing key types that cannot be compared with each other therefore makes Add throw.
    ''' Enumeration and Item both follow the sorted key order.
    ''' </summary>
    Private mCol As SortedList

    ''' <summary>
    ''' Keys the payment by its own Count value. A second payment with an equal Count makes
    ''' SortedList throw; the error is shown in a message box and the payment is left out. Every
    ''' loader in this class adds through this overload.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOPayment)
        Try
            mCol.Add(mObj.Count, mObj)
        Catch EX As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the payment under a key chosen by the caller. SortedList rejects a Nothing or
    ''' duplicate key, and this method only reports that in a message box.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOPayment, ByRef Key As Object)
        Try
            mCol.Add(Key, mObj)
        Catch EX As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' KeyID is never read. Passing any Boolean just selects this overload, which keys the payment
    ''' by its ID instead of its Count.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOPayment, ByRef KeyID As Boolean)
        Try
            mCol.Add(mObj.ID, mObj)
        Catch EX As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Access variant of the row mapper; IsAccess only selects the overload. It copies the OleDb
    ''' connection and settings and fills fields by position. Unlike the SQL variant, it only sets
    ''' the IDs of PaymentBy, CCMadeBy, DonViTienTe and NguoiDung and does not load them. On an
    ''' exception it returns the default False, possibly leaving mObj half filled.
    ''' </summary>
    Private Function GetObject(ByRef mObj As BFOPayment, ByRef mRow As Object, ByRef IsAccess As Boolean) As Boolean
        Try
            mObj = New BFOPayment
            mObj.ACCWork = Me.ACCWork
            mObj.TableName = Me.TableName
            mObj.DataIOMethod = Me.DataIOMethod
            mObj.Title = Me.Title

            ' Column positions 0 to 15 are fixed, so the stored procedure's result set must keep
            ' this order. A DBNull becomes 0 here and in the other numeric fields, and an empty
            ' string for SoPhong.
            mObj.ID = IIf(Not IsDBNull(mRow(0)), mRow(0), 0)
            mObj.Parent = IIf(Not IsDBNull(mRow(1)), mRow(1), 0)
            mObj.PaymentBy.ID = IIf(Not IsDBNull(mRow(2)), mRow(2), 0)
            mObj.SoTien = IIf(Not IsDBNull(mRow(3)), mRow(3), 0)
            mObj.FlagType = IIf(Not IsDBNull(mRow(4)), mRow(4), 0)
            mObj.Status = IIf(Not IsDBNull(mRow(5)), mRow(5), 0)
            mObj.CCMadeBy.ID = IIf(Not IsDBNull(mRow(6)), mRow(6), 0)
            mObj.ExchangeRate = IIf(Not IsDBNull(mRow(7)), mRow(7), 0)
            mObj.NgayThang = IIf(Not IsDBNull(mRow(8)), mRow(8), 0)
            mObj.DonViTienTe.ID = IIf(Not IsDBNull(mRow(9)), mRow(9), 0)
            mObj.SoPhong = IIf(Not IsDBNull(mRow(10)), mRow(10), "")
            mObj.TGTN = IIf(Not IsDBNull(mRow(11)), mRow(11), 0)
            mObj.NguoiDung.ID = IIf(Not IsDBNull(mRow(12)), mRow(12), 0)
            mObj.CapDo = IIf(Not IsDBNull(mRow(13)), mRow(13), 0)
            mObj.Location = IIf(Not IsDBNull(mRow(14)), mRow(14), 0)
            mObj.ParentRoot = IIf(Not IsDBNull(mRow(15)), mRow(15), 0)

            Return True
        Catch EX As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' SQL Server variant. It fills the same sixteen positions as the Access variant, then points
    ''' each of the four lookup objects at DBWork and loads it by the ID just read. It returns the
    ''' default False if anything throws.
    ''' </summary>
    Private Function GetObject(ByRef mObj As BFOPayment, ByRef mRow As Object) As Boolean
        Try
            mObj = New BFOPayment
            mObj.DBWork = Me.DBWork
            mObj.TableName = Me.TableName
            mObj.DataIOMethod = Me.DataIOMethod
            mObj.Title = Me.Title

            mObj.ID = IIf(Not IsDBNull(mRow(0)), mRow(0), 0)
            mObj.Parent = IIf(Not IsDBNull(mRow(1)), mRow(1), 0)
            mObj.PaymentBy.ID = IIf(Not IsDBNull(mRow(2)), mRow(2), 0)
            mObj.SoTien = IIf(Not IsDBNull(mRow(3)), mRow(3), 0)
            mObj.FlagType = IIf(Not IsDBNull(mRow(4)), mRow(4), 0)
            mObj.Status = IIf(Not IsDBNull(mRow(5)), mRow(5), 0)
            mObj.CCMadeBy.ID = IIf(Not IsDBNull(mRow(6)), mRow(6), 0)
            mObj.ExchangeRate = IIf(Not IsDBNull(mRow(7)), mRow(7), 0)
            mObj.NgayThang = IIf(Not IsDBNull(mRow(8)), mRow(8), 0)
            mObj.DonViTienTe.ID = IIf(Not IsDBNull(mRow(9)), mRow(9), 0)
            mObj.SoPhong = IIf(Not IsDBNull(mRow(10)), mRow(10), "")
            mObj.TGTN = IIf(Not IsDBNull(mRow(11)), mRow(11), 0)
            mObj.NguoiDung.ID = IIf(Not IsDBNull(mRow(12)), mRow(12), 0)
            mObj.CapDo = IIf(Not IsDBNull(mRow(13)), mRow(13), 0)
            mObj.Location = IIf(Not IsDBNull(mRow(14)), mRow(14), 0)
            mObj.ParentRoot = IIf(Not IsDBNull(mRow(15)), mRow(15), 0)

            ' Each lookup must have its ID, set above, before Load is called. It also needs DBWork
            ' and DataIOMethod, which only this variant assigns to the lookups.
            mObj.PaymentBy.DBWork = Me.DBWork
            mObj.PaymentBy.DataIOMethod = Me.DataIOMethod
            mObj.PaymentBy.Load()

            mObj.DonViTienTe.DBWork = Me.DBWork
            mObj.DonViTienTe.DataIOMethod = Me.DataIOMethod
            mObj.DonViTienTe.Load()

            mObj.CCMadeBy.DBWork = Me.DBWork
            mObj.CCMadeBy.DataIOMethod = Me.DataIOMethod
            mObj.CCMadeBy.Load()

            mObj.NguoiDung.DBWork = Me.DBWork
            mObj.NguoiDung.DataIOMethod = Me.DataIOMethod
            mObj.NguoiDung.Load()

            Return True
        Catch EX As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Loads every row returned by TableName_Load_All, for example
    ''' DATA_FOGroupFolioPayment_Load_All with the parameterless constructor. Returns True on
    ''' success. Returns False when a row cannot be mapped, keeping the rows already added, and by
    ''' default after an exception.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim Sql As String
        Dim cnCommand As New SqlCommand
        Dim drReader As SqlDataReader
        Dim mRow As BFOPayment
        Dim mList As ArrayList
        Dim mObject As Object
        Dim mData() As Object

        Try
            Sql = TableName & "_Load_All"

            cnCommand.CommandText = Sql
            cnCommand.Connection = DBWork
            cnCommand.CommandType = CommandType.StoredProcedure

            ' DBWork must already be open, because SqlCommand.ExecuteReader does not open the
            ' connection itself.
            drReader = cnCommand.ExecuteReader()

            mList = New ArrayList
            Do While drReader.Read()
                ' ReDim allocates a fresh array for each row, so every list entry holds its own
                ' values instead of all sharing the last row read.
                ReDim mData(drReader.FieldCount - 1)
                drReader.GetValues(mData)
                mList.Add(mData)
                mData = Nothing
            Loop

            ' The reader is closed before any payment is built. The SQL GetObject hands the same
            ' DBWork connection to the lookup objects' Load calls, and a SqlConnection without
            ' multiple active result sets allows only one open reader at a time.
            drReader.Close()

            ' Rows are appended to whatever the collection already holds. A row whose Count key
            ' already exists is reported by Add and skipped, while the loop goes on.
            For Each mObject In mList
                If Not GetObject(mRow, mObject) Then Return False
                Add(mRow)
                mRow = Nothing
            Next

            Return True
        Catch EX As Exception
            ' Closing the reader here keeps the connection usable after a failure. The function
            ' then falls through and returns False.
            If drReader IsNot Nothing AndAlso Not drReader.IsClosed Then drReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' OleDb twin of LoadAll, run against ACCWork. The IsAccess value is never read; it only
    ''' selects this overload, which maps rows without loading lookup objects.
    ''' </summary>
    Public Function LoadAll(ByRef IsAccess As Boolean) As Boolean
        Dim Sql As String
        Dim cnCommand As New OleDbCommand
        Dim drReader As OleDbDataReader
        Dim mRow As BFOPayment
        Dim mList As ArrayList
        Dim mObject As Object
        Dim mData() As Object

        Try
            Sql = TableName & "_Load_All"

            cnCommand.CommandText = Sql
            cnCommand.Connection = ACCWork
            cnCommand.CommandType = CommandType.StoredProcedure

            drReader = cnCommand.ExecuteReader()

            mList = New ArrayList
            Do While drReader.Read()
                ReDim mData(drReader.FieldCount - 1)
                drReader.GetValues(mData)
                mList.Add(mData)
                mData = Nothing
            Loop

            drReader.Close()

            For Each mObject In mList
                ' The True argument selects the Access overload of GetObject.
                If Not GetObject(mRow, mObject, True) Then Return False
                Add(mRow)
                mRow = Nothing
            Next

            Return True
        Catch EX As Exception
            If drReader IsNot Nothing AndAlso Not drReader.IsClosed Then drReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Builds a new collection of the payments whose Parent equals ParentID, sharing the same
    ''' payment objects rather than copying them. The new collection comes from the parameterless
    ''' constructor, so it has the default TableName and no connection taken from Me. After an
    ''' exception, the partly filled collection already assigned to the function name is still
    ''' returned.
    ''' </summary>
    Public Function FindAllChildrent(ByRef ParentID As Integer) As BFOColPayment
        Try
            FindAllChildrent = New BFOColPayment

            For Each mObject As BFOPayment In Me.mCol.Values
                If mObject.Parent = ParentID Then
                    FindAllChildrent.Add(mObject)
                End If
            Next

            Return FindAllChildrent
        Catch EX As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function LoadByParent(ByRef Parent As Integer) As Boolean
        Dim Sql As String
        Dim cnCommand As New SqlCommand
        Dim drReader As SqlDataReader
        Dim mRow As BFOPayment
        Dim mList As ArrayList
        Dim mObject As Object
        Dim mData() As Object

        Try
            Sql = TableName & "_Load_ByParent"

            cnCommand.CommandText = Sql
            cnCommand.Connection = DBWork
            cnCommand.Parameters.AddWithValue("@mvarParent", Parent)
            cnCommand.CommandType = CommandType.StoredProcedure

            drReader = cnCommand.ExecuteReader()

            mList = New ArrayList
            Do While drReader.Read()
                ReDim mData(drReader.FieldCount - 1)
                drReader.GetValues(mData)
                mList.Add(mData)
                mData = Nothing
            Loop

            drReader.Close()

            For Each mObject In mList
                If Not GetObject(mRow, mObject) Then Return False
                Add(mRow)
                mRow = Nothing
            Next

            Return True
        Catch EX As Exception
            If drReader IsNot Nothing AndAlso Not drReader.IsClosed Then drReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Access form of LoadByParent. IsAccess is ignored and only selects the overload.
    ''' </summary>
    Public Function LoadByParent(ByRef Parent As Integer, ByRef IsAccess As Boolean) As Boolean
        Dim Sql As String
        Dim cnCommand As New OleDbCommand
        Dim drReader As OleDbDataReader
        Dim mRow As BFOPayment
        Dim mList As ArrayList
        Dim mObject As Object
        Dim mData() As Object

        Try
            Sql = TableName & "_Load_ByParent"

            cnCommand.CommandText = Sql
            cnCommand.Connection = ACCWork
            cnCommand.Parameters.AddWithValue("@mvarParent", Parent)
            cnCommand.CommandType = CommandType.StoredProcedure

            drReader = cnCommand.ExecuteReader()

            mList = New ArrayList
            Do While drReader.Read()
                ReDim mData(drReader.FieldCount - 1)
                drReader.GetValues(mData)
                mList.Add(mData)
                mData = Nothing
            Loop

            drReader.Close()

            For Each mObject In mList
                If Not GetObject(mRow, mObject, True) Then Return False
                Add(mRow)
                mRow = Nothing
            Next

            Return True
        Catch EX As Exception
            If drReader IsNot Nothing AndAlso Not drReader.IsClosed Then drReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Deletes each payment through its own Delete, picking the Access or SQL Server form from that
    ''' payment's DataIOMethod; payments with any other method are skipped. The list is then
    ''' cleared, skipped payments included. If a delete throws, the loop stops, nothing is cleared
    ''' and the result is False.
    ''' </summary>
    Public Overloads Overrides Function Delete() As Boolean
        Dim mObject As BFOPayment
        Dim mRow As System.Collections.IDictionaryEnumerator

        Try
            mRow = mCol.GetEnumerator

            Do While mRow.MoveNext()
                mObject = mRow.Value

                If mObject.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mObject.Delete(True)
                ElseIf mObject.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObject.Delete()
                End If
            Loop

            ' Clearing after the loop, not inside it, keeps the SortedList enumerator valid while
            ' it is being walked.
            RemoveAll()

            Return True
        Catch EX As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Saves each payment in the form that matches its own DataIOMethod and skips other methods.
    ''' Unlike Delete, it keeps the items. The first exception stops the loop, leaving later
    ''' payments unsaved, and the result is False.
    ''' </summary>
    Public Overloads Overrides Function Save() As Boolean
        Dim mObject As BFOPayment
        Dim mRow As System.Collections.IDictionaryEnumerator

        Try
            mRow = mCol.GetEnumerator

            Do While mRow.MoveNext()
                mObject = mRow.Value

                If mObject.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mObject.Save(True)
                ElseIf mObject.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObject.Save()
                End If
            Loop

            Return True
        Catch EX As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Looks the payment up by key; a key that is not in the list yields Nothing. A Nothing key
    ''' makes SortedList throw, and the message is shown before Nothing is returned.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As BFOPayment
        Get
            Try
                Return CType(mCol.Item(vntIndexKey), BFOPayment)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Get
    End Property

    ''' <summary>
    ''' nPos is passed to SortedList.Item as a key, not used as a position. It therefore only
    ''' matches an item stored under an equal Integer key, and integer arguments pick this overload
    ''' over the Object one.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal nPos As Integer) As BFOPayment
        Get
            Try
                Return CType(mCol.Item(nPos), BFOPayment)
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

    ''' <summary>
    ''' Yields the payments in key order. For Each over this collection, as in Save(IsAccess),
    ''' TongSoTien and PhanTichTheoPaymment, runs through this enumerator.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return mCol.Values.GetEnumerator
    End Function

    ''' <summary>
    ''' Removes by the payment's Count, the key used by the one-argument Add. A payment stored under
    ''' another key is not found, and SortedList.Remove then does nothing. There is no handler here,
    ''' so a failure reaches the caller.
    ''' </summary>
    Public Sub Remove(ByRef mObj As BFOPayment)
        mCol.Remove(mObj.Count)
    End Sub

    ''' <summary>
    ''' When the argument is a BFOPayment, overload resolution picks the overload above. This one
    ''' serves keys passed directly.
    ''' </summary>
    Public Sub Remove(ByRef Key As Object)
        Try
            mCol.Remove(Key)
        Catch EX As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the default data table and the names kept in TableNamePaymentBy and TableNameCCMadeBy.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mCol = New SortedList
        TableNamePaymentBy = "DMUC_CHPaymentMethod"
        TableNameCCMadeBy = "DMUC_CHCreditCardMadeBy"
        Me.TableName = "DATA_FOGroupFolioPayment"
    End Sub

    ''' <summary>
    ''' Table becomes the final TableName, so the loaders call Table_Load_All and the like. This
    ''' constructor leaves TableNamePaymentBy and TableNameCCMadeBy unset.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        mCol = New SortedList
        Me.TableName = "DATA_FOGroupFolioPayment"
        Me.TableName = Table
    End Sub

    ''' <summary>
    ''' The dialog gets this collection as .Col and a new BFOPayment for the same table. The result
    ''' is whatever the form leaves in its InputData flag after closing. The function returns False
    ''' only when an exception is caught. Each payment takes dExchangeRate, the rate the caller hands in.
    ''' </summary>
    Public Overridable Function InputData(ByRef mColPaymentMethod As FentaNor.BLColIndex, ByRef mColCCMadeBy As FentaNor.BLColIndex, ByRef mColDonViTienTe As FentaNor.BLColIndex, Optional ByRef frmCaption As String = "", Optional ByRef bIsSaveInput As Boolean = True, Optional ByRef mObjLogin As BNH_SECURYTY05.BSNguoiDung = Nothing, Optional ByRef TienTeNgamDinh As FentaNor.BLIndex = Nothing, Optional ByVal dExchangeRate As Double = 0) As Boolean
        Dim frm As frmPayment

        frm = New frmPayment

        Try
            With frm
                ' InputData starts as True before the dialog opens. The form can clear it, and an
                ' OK result sets it to True again below.
                .InputData = True
                .IsSaveInput = bIsSaveInput
                ' The form receives this collection itself, not a copy, so whatever it adds or
                ' removes through Col changes this list.
                .Col = Me
                .ColCCMadeBy = mColCCMadeBy
                .ColPaymentMethod = mColPaymentMethod
                .ColDonViTienTe = mColDonViTienTe
                .mObject = New BFOPayment(Me.TableName)
                .mObject.ExchangeRate = dExchangeRate

                ' Each optional value is applied only when supplied. A missing default currency, a
                ' missing login or a blank caption leaves the form's own setting in place.
                If TienTeNgamDinh Is Nothing = False Then .TienTeNgamDinh = TienTeNgamDinh
                If mObjLogin Is Nothing = False Then .UserLogin = mObjLogin
                If Trim(frmCaption) <> "" Then .Text = frmCaption

                ' Controls are prepared first, then filled from mObject, then enabled or disabled.
                ' All of this happens before the modal ShowDialog, which blocks until the user
                ' closes the form.
                .PrepareControls()
                .ShowObject()
                .SetStatusControls()

                .ShowDialog()

                If .DialogResult = DialogResult.OK Then
                    .InputData = True
                End If
            End With

            ' The flag is read after ShowDialog returns but before Dispose, while the form object
            ' is still usable.
            InputData = frm.InputData

            frm.Dispose()
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Clears the sorter so rows keep their insertion order. It can first put a bold "Add New..."
    ''' row tagged BNH_ADDNEW, then lets each payment add its own row in key order. There is no
    ''' exception handler; when it completes it returns True.
    ''' </summary>
    Public Function ShowToListView(ByVal Lv As System.Windows.Forms.ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        If Not Lv Is Nothing Then
            Lv.ListViewItemSorter = Nothing
        End If

        If AddItem = True Then
            Dim mRow As ListViewItem

            mRow = New ListViewItem
            mRow.Text = "Add New..."
            mRow.Tag = "BNH_ADDNEW"
            Lv.Items.Add(mRow)

            Dim i, iColCount As Integer

            iColCount = Lv.Columns.Count

            ' The item already has one subitem for its Text, so this adds Columns.Count more. A
            ' five-column view ends up with six subitems on this row.
            For i = 1 To iColCount
                mRow.SubItems.Add("")
            Next

            mRow.Font = New System.Drawing.Font(mRow.Font, mRow.Font.Style Or System.Drawing.FontStyle.Bold)
        End If

        For Each mObject As BFOPayment In mCol.Values
            mObject.ShowToListView(Lv)
        Next
        Return True
    End Function

    ''' <summary>
    ''' Replaces the combo's items with the payment objects themselves, in key order. Each item
    ''' shows its ToString text unless the combo sets a DisplayMember, and SelectedItem returns the
    ''' payment.
    ''' </summary>
    Public Function ShowToComboBox(ByRef cbShow As System.Windows.Forms.ComboBox) As Boolean
        Try
            Dim mObject As BFOPayment
            Dim mRow As System.Collections.IEnumerator

            cbShow.Items.Clear()
            mRow = mCol.Values.GetEnumerator

            Do While mRow.MoveNext()
                mObject = mRow.Current
                cbShow.Items.Add(mObject)
                mObject = Nothing
            Loop

            Return True
        Catch EX As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Empties only the in-memory list; nothing is deleted from the database.
    ''' </summary>
    Public Sub RemoveAll()
        mCol.Clear()
    End Sub
    ''' <summary>
    ''' Unlike Save(), this passes the caller's IsAccess flag to every payment, whatever that
    ''' payment's own DataIOMethod. It stops at the first exception and returns False.
    ''' </summary>
    Public Overloads Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Try
            For Each mdata As BFOPayment In Me
                mdata.Save(IsAccess)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Walks a snapshot ArrayList of the values, because removing items from the SortedList while
    ''' enumerating it directly would invalidate the enumerator. Each payment is deleted, then
    ''' removed by its Count key. On an exception, payments already handled stay removed and the
    ''' rest remain.
    ''' </summary>
    Public Overloads Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Try
            For Each mdata As BFOPayment In New ArrayList(mCol.Values)
                mdata.Delete(IsAccess)
                Me.Remove(mdata)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Date-range loader through TableName_Load_ByNgayThang. The stored procedure decides whether
    ''' the bounds are inclusive.
    ''' </summary>
    Public Function LoadByNgayThang(ByRef NgayDau As Date, ByRef NgayCuoi As Date) As Boolean
        Dim Sql As String
        Dim cnCommand As New SqlCommand
        Dim drReader As SqlDataReader
        Dim mRow As BFOPayment
        Dim mList As ArrayList
        Dim mObject As Object
        Dim mData() As Object

        Try
            Sql = TableName & "_Load_ByNgayThang"

            cnCommand.CommandText = Sql
            cnCommand.Connection = DBWork
            cnCommand.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            cnCommand.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)

            cnCommand.CommandType = CommandType.StoredProcedure

            drReader = cnCommand.ExecuteReader()

            mList = New ArrayList
            Do While drReader.Read()
                ReDim mData(drReader.FieldCount - 1)
                drReader.GetValues(mData)
                mList.Add(mData)
                mData = Nothing
            Loop

            drReader.Close()

            For Each mObject In mList
                If Not GetObject(mRow, mObject) Then Return False
                Add(mRow)
                mRow = Nothing
            Next

            Return True
        Catch EX As Exception
            If drReader IsNot Nothing AndAlso Not drReader.IsClosed Then drReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function LoadByNgayThangANDPaymentMethod(ByRef NgayDau As Date, ByRef NgayCuoi As Date, ByVal nIDPayment As Integer, Optional ByVal nIDCash As Integer = 0, Optional ByVal nIDCCmadeBy As Integer = 0) As Boolean
        Dim Sql As String
        Dim cnCommand As New SqlCommand
        Dim drReader As SqlDataReader
        Dim mRow As BFOPayment
        Dim mList As ArrayList
        Dim mObject As Object
        Dim mData() As Object

        Try
            Sql = TableName & "_Load_ByNgayThangANDPaymentMethod"

            cnCommand.CommandText = Sql
            cnCommand.Connection = DBWork
            cnCommand.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            cnCommand.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            cnCommand.Parameters.AddWithValue("@mvarPaymentBy", nIDPayment)
            cnCommand.Parameters.AddWithValue("@mvarCCMadeBy", nIDCCmadeBy)
            cnCommand.Parameters.AddWithValue("@mvarDonViTienTe", nIDCash)

            cnCommand.CommandType = CommandType.StoredProcedure

            drReader = cnCommand.ExecuteReader()

            mList = New ArrayList
            Do While drReader.Read()
                ReDim mData(drReader.FieldCount - 1)
                drReader.GetValues(mData)
                mList.Add(mData)
                mData = Nothing
            Loop

            drReader.Close()

            For Each mObject In mList
                If Not GetObject(mRow, mObject) Then Return False
                Add(mRow)
                mRow = Nothing
            Next

            Return True
        Catch EX As Exception
            If drReader IsNot Nothing AndAlso Not drReader.IsClosed Then drReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Same date-range pattern, calling TableName_Load_ByDateCreate.
    ''' </summary>
    Public Function LoadByDateCreate(ByRef NgayDau As Date, ByRef NgayCuoi As Date) As Boolean
        Dim Sql As String
        Dim cnCommand As New SqlCommand
        Dim drReader As SqlDataReader
        Dim mRow As BFOPayment
        Dim mList As ArrayList
        Dim mObject As Object
        Dim mData() As Object

        Try
            Sql = TableName & "_Load_ByDateCreate"

            cnCommand.CommandText = Sql
            cnCommand.Connection = DBWork
            cnCommand.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            cnCommand.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            cnCommand.CommandType = CommandType.StoredProcedure

            drReader = cnCommand.ExecuteReader()

            mList = New ArrayList
            Do While drReader.Read()
                ReDim mData(drReader.FieldCount - 1)
                drReader.GetValues(mData)
                mList.Add(mData)
                mData = Nothing
            Loop

            drReader.Close()

            For Each mObject In mList
                If Not GetObject(mRow, mObject) Then Return False
                Add(mRow)
                mRow = Nothing
            Next

            Return True
        Catch EX As Exception
            If drReader IsNot Nothing AndAlso Not drReader.IsClosed Then drReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Sums SoTien over all payments, using the function name as the accumulator. An empty
    ''' collection gives 0, and amounts of 100 and 250.5 give 350.5. If an item throws, the partial
    ''' sum reached so far is returned.
    ''' </summary>
    Public Function TongSoTien() As Double
        Try

            For Each mData As BFOPayment In Me
                TongSoTien += mData.SoTien
            Next

        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Counts and sums the payments whose PaymentBy.ID equals nIDPayment. Cnt is only incremented,
    ''' never reset, so the caller must zero it first or can carry a running count across calls. For
    ''' example, Cnt = 2 going in with three matches comes back as 5.
    ''' </summary>
    Public Function PhanTichTheoPaymment(ByRef nIDPayment As Integer, ByRef Cnt As Integer) As Double
        Try
            For Each mData As BFOPayment In Me
                If mData.PaymentBy.ID = nIDPayment Then
                    Cnt += 1
                    PhanTichTheoPaymment += mData.SoTien
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' The mCol parameter hides the field of the same name, so matches go into the caller's
    ''' collection under their Count key. A match whose key already exists there is still counted
    ''' and summed, but it is only reported, not added.
    ''' </summary>
    Public Function PhanTichTheoPaymment(ByRef nIDPayment As Integer, ByRef Cnt As Integer, ByRef mCol As BFOColPayment) As Double
        Try
            For Each mData As BFOPayment In Me
                If mData.PaymentBy.ID = nIDPayment Then
                    Cnt += 1
                    PhanTichTheoPaymment += mData.SoTien
                    mCol.Add(mData)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Filters on both the payment method and the currency ID. Otherwise it works like the
    ''' single-filter version, including the running Cnt.
    ''' </summary>
    Public Function PhanTichTheoPaymment(ByRef nIDPayment As Integer, ByRef nIDDonVi As Integer, ByRef Cnt As Integer) As Double
        Try
            For Each mData As BFOPayment In Me
                If mData.PaymentBy.ID = nIDPayment And mData.DonViTienTe.ID = nIDDonVi Then
                    Cnt += 1
                    PhanTichTheoPaymment += mData.SoTien
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Currency filter that also collects the matches into the caller's collection. A duplicate
    ''' Count key there is reported but not added.
    ''' </summary>
    Public Function PhanTichTheoPaymment(ByRef nIDPayment As Integer, ByRef nIDDonVi As Integer, ByRef Cnt As Integer, ByRef mCol As BFOColPayment) As Double
        Try
            For Each mData As BFOPayment In Me
                If mData.PaymentBy.ID = nIDPayment And mData.DonViTienTe.ID = nIDDonVi Then
                    Cnt += 1
                    PhanTichTheoPaymment += mData.SoTien
                    mCol.Add(mData)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' bCreditCard is never read. It only separates this card-ID filter from the currency overload,
    ''' which has the same three Integer parameters.
    ''' </summary>
    Public Function PhanTichTheoPaymment(ByRef nIDPayment As Integer, ByRef nIDCCard As Integer, ByRef Cnt As Integer, ByRef bCreditCard As Boolean) As Double
        Try
            For Each mData As BFOPayment In Me
                If mData.PaymentBy.ID = nIDPayment And mData.CCMadeBy.ID = nIDCCard Then
                    Cnt += 1
                    PhanTichTheoPaymment += mData.SoTien
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Card-ID filter that also collects the matches into the caller's collection, with the same
    ''' duplicate-key behaviour as the other collecting overloads.
    ''' </summary>
    Public Function PhanTichTheoPaymment(ByRef nIDPayment As Integer, ByRef nIDCCard As Integer, ByRef Cnt As Integer, ByRef bCreditCard As Boolean, ByRef mCol As BFOColPayment) As Double
        Try
            For Each mData As BFOPayment In Me
                If mData.PaymentBy.ID = nIDPayment And mData.CCMadeBy.ID = nIDCCard Then
                    Cnt += 1
                    PhanTichTheoPaymment += mData.SoTien
                    mCol.Add(mData)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Held for callers only. InputData in this class takes its own bIsSaveInput argument and does
    ''' not read this field.
    ''' </summary>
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
    ''' Within this class only the parameterless constructor sets these two names, and no other code
    ''' here reads them.
    ''' </summary>
    Private mvarTableNamePaymentBy As String
    Private mvarTableNameCCMadeBy As String
    ''' <summary>
    ''' Backing field for NguoiDung; no method in this class reads it.
    ''' </summary>
    Private mvarNguoiDung As BNH_SECURYTY05.BSNguoiDung

    Public Property NguoiDung() As BNH_SECURYTY05.BSNguoiDung
        Get
            Return mvarNguoiDung
        End Get

        Set(ByVal Value As BNH_SECURYTY05.BSNguoiDung)
            mvarNguoiDung = Value
        End Set
    End Property
    Public Property TableNamePaymentBy() As String
        Get
            Return mvarTableNamePaymentBy
        End Get

        Set(ByVal Value As String)
            mvarTableNamePaymentBy = Value
        End Set
    End Property

    Public Property TableNameCCMadeBy() As String
        Get
            Return mvarTableNameCCMadeBy
        End Get

        Set(ByVal Value As String)
            mvarTableNameCCMadeBy = Value
        End Set
    End Property

End Class
End Namespace
