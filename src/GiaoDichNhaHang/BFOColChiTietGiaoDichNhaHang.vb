' Holds restaurant transaction detail objects in a sorted list, fills it from a database and
' computes bill totals from it. The load methods run a stored procedure named from TableName plus
' a suffix, on either the SQL Server connection (DBWork) or the OleDb connection (ACCWork). They
' copy every row into an array, close the reader, and then turn each row into a detail object
' through GetObject, which also loads that object's HangHoa. Save and Delete pass the work on to
' each item. The money functions build on one another: the discounted total feeds SC, TTDB and
' VAT. On any exception a message box is shown and the function returns its default of False, 0 or
' Nothing.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Public Class BFOColChiTietGiaoDichNhaHang
    Inherits FentaNor.ZENLETECBaseDataClass
    Implements IEnumerable

    ''' <summary>
    ''' Holds the details under whatever key the chosen Add overload supplies, and enumerates them
    ''' in sorted key order. All keys must be comparable with one another. A duplicate key makes
    ''' SortedList.Add throw, which Add catches, so that item is not added.
    ''' </summary>
    Private mCol As New Collections.SortedList
    Private mvarIsSaveInput As Boolean
    ''' <summary>
    ''' GetObject copies this into each loaded detail, but only when it is not Nothing.
    ''' </summary>
    Private mvarReportFileName As String
    ''' <summary>
    ''' When set, GetObject uses this table for each item's HangHoa; otherwise HangHoa keeps its own
    ''' table name.
    ''' </summary>
    Private mvarTableNameHangHoa As String

    Public Property IsSaveInput() As Boolean
        Get
            Return mvarIsSaveInput
        End Get
        Set(ByVal value As Boolean)
            mvarIsSaveInput = value
        End Set
    End Property
    Public Property ReportFileName() As String
        Get
            Return mvarReportFileName
        End Get
        Set(ByVal value As String)
            mvarReportFileName = value
        End Set
    End Property
    Public Property TableNameHangHoa() As String
        Get
            Return mvarTableNameHangHoa
        End Get
        Set(ByVal value As String)
            mvarTableNameHangHoa = value
        End Set
    End Property

    ''' <summary>
    ''' Uses mObj.Count as the key. Remove(mObj) looks up the same key, so it finds only items added
    ''' through this overload.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOChiTietGiaoDichNhaHang)
        Try
            mCol.Add(mObj.Count, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Key can be any object, but it must be comparable with the keys already in the list.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOChiTietGiaoDichNhaHang, ByRef Key As Object)
        Try
            mCol.Add(Key, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The value of KeyID is never read. Passing it only selects this overload, which keys the item
    ''' by its ID.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOChiTietGiaoDichNhaHang, ByRef KeyID As Boolean)
        Try
            mCol.Add(mObj.ID, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Maps a 13-column row (indexes 0 to 12) for the OleDb path and binds the detail and its
    ''' HangHoa to ACCWork. IsAccess only selects this overload. Returns True on success. If it
    ''' throws, it shows the error and returns False, which stops the calling load loop.
    ''' </summary>
    Private Function GetObject(ByRef mObj As BFOChiTietGiaoDichNhaHang, ByRef mRow As Object, ByRef IsAccess As Boolean) As Boolean
        Try
            mObj = New BFOChiTietGiaoDichNhaHang
            mObj.ACCWork = Me.ACCWork
            mObj.TableName = Me.TableName
            mObj.DataIOMethod = Me.DataIOMethod
            mObj.Title = Me.Title
            If Not Me.ReportFileName Is Nothing Then mObj.ReportFileName = Me.ReportFileName
            ' Columns are read by position, so the stored procedure must return them in exactly
            ' this order. A DBNull becomes 0, "", or 1/1/1900 for the time fields.
            mObj.ID = IIf(Not IsDBNull(mRow(0)), mRow(0), 0)
            mObj.Parent = IIf(Not IsDBNull(mRow(1)), mRow(1), 0)
            mObj.HangHoa.ID = IIf(Not IsDBNull(mRow(2)), mRow(2), 0)
            mObj.SoLuong = IIf(Not IsDBNull(mRow(3)), mRow(3), 0)
            mObj.DonGia = IIf(Not IsDBNull(mRow(4)), mRow(4), 0)
            mObj.ThanhTien = IIf(Not IsDBNull(mRow(5)), mRow(5), 0)
            mObj.Status = IIf(Not IsDBNull(mRow(6)), mRow(6), 0)
            mObj.FlagType = IIf(Not IsDBNull(mRow(7)), mRow(7), 0)
            mObj.Pos = IIf(Not IsDBNull(mRow(8)), mRow(8), "")
            mObj.GhiChu = IIf(Not IsDBNull(mRow(9)), mRow(9), "")
            mObj.TimeIn = IIf(Not IsDBNull(mRow(10)), mRow(10), #1/1/1900#)
            mObj.TimeOut = IIf(Not IsDBNull(mRow(11)), mRow(11), #1/1/1900#)
            mObj.Seri = IIf(Not IsDBNull(mRow(12)), mRow(12), "")
            mObj.HangHoa.ACCWork = Me.ACCWork
            mObj.HangHoa.DataIOMethod = Me.DataIOMethod
            If Not Me.TableNameHangHoa Is Nothing Then mObj.HangHoa.TableName = Me.TableNameHangHoa
            ' HangHoa.ID is set from column 2 above and must be in place before this load runs.
            mObj.HangHoa.Load(True)
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' SQL Server mapping that needs at least 34 columns (0 to 33). A shorter row raises an index
    ''' error, which is caught, and the method returns False.
    ''' </summary>
    Private Function GetObject(ByRef mObj As BFOChiTietGiaoDichNhaHang, ByRef mRow As Object) As Boolean
        Try
            mObj = New BFOChiTietGiaoDichNhaHang
            mObj.DBWork = Me.DBWork
            mObj.TableName = Me.TableName
            mObj.DataIOMethod = Me.DataIOMethod
            mObj.Title = Me.Title
            If Not Me.ReportFileName Is Nothing Then mObj.ReportFileName = Me.ReportFileName
            mObj.ID = IIf(Not IsDBNull(mRow(0)), mRow(0), 0)
            mObj.Parent = IIf(Not IsDBNull(mRow(1)), mRow(1), 0)
            mObj.HangHoa.ID = IIf(Not IsDBNull(mRow(2)), mRow(2), 0)
            mObj.SoLuong = IIf(Not IsDBNull(mRow(3)), mRow(3), 0)
            mObj.DonGia = IIf(Not IsDBNull(mRow(4)), mRow(4), 0)
            mObj.ThanhTien = IIf(Not IsDBNull(mRow(5)), mRow(5), 0)
            mObj.Status = IIf(Not IsDBNull(mRow(6)), mRow(6), 0)
            mObj.FlagType = IIf(Not IsDBNull(mRow(7)), mRow(7), 0)
            mObj.Pos = IIf(Not IsDBNull(mRow(8)), mRow(8), "")
            mObj.GhiChu = IIf(Not IsDBNull(mRow(9)), mRow(9), "")
            mObj.TimeIn = IIf(Not IsDBNull(mRow(10)), mRow(10), #1/1/1900#)
            mObj.TimeOut = IIf(Not IsDBNull(mRow(11)), mRow(11), #1/1/1900#)
            mObj.Seri = IIf(Not IsDBNull(mRow(12)), mRow(12), "")

            mObj.DaDinhLuong = IIf(Not IsDBNull(mRow(13)), mRow(13), False)

            mObj.GUID = IIf(Not IsDBNull(mRow(14)), mRow(14), Guid.Empty)
            mObj.OutletCode = IIf(Not IsDBNull(mRow(15)), mRow(15), "")
            mObj.GroupOrder = IIf(Not IsDBNull(mRow(16)), mRow(16), 0)
            mObj.Status2 = IIf(Not IsDBNull(mRow(17)), mRow(17), 0)
            mObj.Complain = IIf(Not IsDBNull(mRow(18)), mRow(18), "")
            ' Column 19 is written both here and to HangHoa.GUID, so the branch below can look the
            ' product up by GUID.
            mObj.HangHoaGUID = IIf(Not IsDBNull(mRow(19)), mRow(19), Guid.Empty)

            mObj.HangHoa.GUID = IIf(Not IsDBNull(mRow(19)), mRow(19), Guid.Empty)
            mObj.SoLanIn = IIf(Not IsDBNull(mRow(20)), mRow(20), 0)
            mObj.ParentGUID = IIf(Not IsDBNull(mRow(21)), mRow(21), Guid.Empty)
            mObj.Discount = IIf(Not IsDBNull(mRow(22)), mRow(22), 0)
            mObj.DiscountValue = IIf(Not IsDBNull(mRow(23)), mRow(23), 0)
            mObj.OutletCodeGuid = IIf(Not IsDBNull(mRow(24)), mRow(24), Guid.Empty)
            mObj.BanSo = IIf(Not IsDBNull(mRow(25)), mRow(25), "")
            mObj.CreatedBy = IIf(Not IsDBNull(mRow(26)), mRow(26), 0)
            mObj.EditedBy = IIf(Not IsDBNull(mRow(27)), mRow(27), 0)
            mObj.ProCode = IIf(Not IsDBNull(mRow(28)), mRow(28), "")
            mObj.ProCode2 = IIf(Not IsDBNull(mRow(29)), mRow(29), "")
            mObj.StaftCode = IIf(Not IsDBNull(mRow(30)), mRow(30), "")
            mObj.OrderNo = IIf(Not IsDBNull(mRow(31)), mRow(31), "")
            mObj.DiscountCode = IIf(Not IsDBNull(mRow(32)), mRow(32), "")
            mObj.DiscountCode2 = IIf(Not IsDBNull(mRow(33)), mRow(33), "")

            mObj.HangHoa.DBWork = Me.DBWork
            mObj.HangHoa.DataIOMethod = Me.DataIOMethod
            If Not Me.TableNameHangHoa Is Nothing Then mObj.HangHoa.TableName = Me.TableNameHangHoa
            ' Looks the product up by GUID when one came back. Otherwise it falls back to the ID
            ' taken from column 2.
            If mObj.HangHoaGUID <> Guid.Empty Then
                mObj.HangHoa.LoadGUID()
            Else
                mObj.HangHoa.Load()
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Runs &lt;TableName&gt;_Load_All on DBWork and adds the results to any items already in the
    ''' list, since nothing is cleared first. Each item is keyed by its Count, so repeated Count
    ''' values cause duplicates that are rejected. If one row fails, rows added before it stay in
    ''' the list and the function returns False.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim strCommand As String
        Dim cmd As New SqlCommand
        Dim mReader As SqlDataReader = Nothing
        Dim mObj As BFOChiTietGiaoDichNhaHang
        Dim al As ArrayList
        Dim mRow As Object
        Dim mFields() As Object
        Try
            strCommand = Me.TableName & "_Load_All"
            cmd.CommandText = strCommand
            cmd.Connection = Me.DBWork
            cmd.CommandType = CommandType.StoredProcedure
            mReader = cmd.ExecuteReader
            al = New ArrayList
            Do While mReader.Read
                ' A fresh array is allocated for every row, so each entry in al holds its own
                ' values that later rows do not overwrite.
                ReDim mFields(mReader.FieldCount - 1)
                mReader.GetValues(mFields)
                al.Add(mFields)
                mFields = Nothing
            Loop
            ' The reader is closed before any GetObject call. GetObject loads HangHoa over the
            ' same connection, and a second command would fail while a reader is still open on a
            ' connection without multiple active result sets.
            mReader.Close()

            For Each mRow In al
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            ' Closes the reader if the failure happened while it was open. The function then falls
            ' through and returns False.
            If mReader IsNot Nothing AndAlso Not mReader.IsClosed Then mReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' OleDb counterpart of LoadAll. It uses ACCWork and the same procedure name, and maps rows
    ''' with the 13-column GetObject. The IsAccess value is not read; it only selects the overload.
    ''' </summary>
    Public Function LoadAll(ByRef IsAccess As Boolean) As Boolean
        Dim strCommand As String
        Dim cmd As New OleDbCommand
        Dim mReader As OleDbDataReader = Nothing
        Dim mObj As BFOChiTietGiaoDichNhaHang
        Dim al As ArrayList
        Dim mRow As Object
        Dim mFields() As Object
        Try
            strCommand = Me.TableName & "_Load_All"
            cmd.CommandText = strCommand
            cmd.Connection = Me.ACCWork
            cmd.CommandType = CommandType.StoredProcedure
            mReader = cmd.ExecuteReader
            al = New ArrayList
            Do While mReader.Read
                ReDim mFields(mReader.FieldCount - 1)
                mReader.GetValues(mFields)
                al.Add(mFields)
                mFields = Nothing
            Loop
            mReader.Close()

            For Each mRow In al
                If Not GetObject(mObj, mRow, True) Then Return False
                Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If mReader IsNot Nothing AndAlso Not mReader.IsClosed Then mReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Builds a new collection of the items whose Parent equals ParentID, keyed by their Count in
    ''' that new list. This collection itself is not changed. It returns Nothing if an exception
    ''' occurs.
    ''' </summary>
    Public Function FindAllChildrent(ByRef ParentID As Integer) As BFOColChiTietGiaoDichNhaHang
        Try
            FindAllChildrent = New BFOColChiTietGiaoDichNhaHang
            For Each mObj As BFOChiTietGiaoDichNhaHang In mCol.Values
                If mObj.Parent = ParentID Then
                    FindAllChildrent.Add(mObj)
                End If
            Next
            Return FindAllChildrent
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    Public Overloads Function LoadByParent(ByRef mvarParentGUID As Guid) As Boolean
        Dim strCommand As String
        Dim cmd As New SqlCommand
        Dim mReader As SqlDataReader = Nothing
        Dim mObj As BFOChiTietGiaoDichNhaHang
        Dim al As ArrayList
        Dim mRow As Object
        Dim mFields() As Object
        Try
            strCommand = Me.TableName & "_Load_ByParent_GUID"
            cmd.CommandText = strCommand
            cmd.Connection = Me.DBWork
            cmd.Parameters.AddWithValue("@mvarParentGUID", mvarParentGUID)
            cmd.CommandType = CommandType.StoredProcedure
            mReader = cmd.ExecuteReader
            al = New ArrayList
            Do While mReader.Read
                ReDim mFields(mReader.FieldCount - 1)
                mReader.GetValues(mFields)
                al.Add(mFields)
                mFields = Nothing
            Loop
            mReader.Close()
            For Each mRow In al
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If mReader IsNot Nothing AndAlso Not mReader.IsClosed Then mReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Overloads Function LoadByParent(ByRef Parent As Integer) As Boolean
        Dim strCommand As String
        Dim cmd As New SqlCommand
        Dim mReader As SqlDataReader = Nothing
        Dim mObj As BFOChiTietGiaoDichNhaHang
        Dim al As ArrayList
        Dim mRow As Object
        Dim mFields() As Object
        Try
            strCommand = Me.TableName & "_Load_ByParent"
            cmd.CommandText = strCommand
            cmd.Connection = Me.DBWork
            cmd.Parameters.AddWithValue("@mvarParent", Parent)
            cmd.CommandType = CommandType.StoredProcedure
            mReader = cmd.ExecuteReader
            al = New ArrayList
            Do While mReader.Read
                ReDim mFields(mReader.FieldCount - 1)
                mReader.GetValues(mFields)
                al.Add(mFields)
                mFields = Nothing
            Loop
            mReader.Close()
            For Each mRow In al
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If mReader IsNot Nothing AndAlso Not mReader.IsClosed Then mReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Deletes each item through the call that matches its own DataIOMethod: Delete(True) for an
    ''' Access query, Delete() for SQL Server. Items with any other method are skipped but still
    ''' removed from the list. If an item throws partway through, earlier deletions stay done, the
    ''' list is not cleared, and the function returns False.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Try
            Dim mv As BFOChiTietGiaoDichNhaHang
            For Each mv In mCol.Values
                If mv.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mv.Delete(True)
                ElseIf mv.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mv.Delete()
                End If
            Next
            Me.RemoveAll()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Saves each item according to its own DataIOMethod, as Delete does, and leaves the list as it
    ''' is. Items with any other method are not saved.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Try
            Dim mv As BFOChiTietGiaoDichNhaHang
            For Each mv In mCol.Values
                If mv.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mv.Save(True)
                ElseIf mv.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mv.Save()
                End If
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Looks up by key. SortedList returns Nothing for a missing key. An Integer argument binds to
    ''' the positional overload below, so to look up an Integer key, pass it typed as Object.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As BFOChiTietGiaoDichNhaHang
        Get
            Try
                Item = mCol(vntIndexKey)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Walks the sorted enumeration and counts from 0. For example, with keys 3, 7 and 9, Item(1)
    ''' returns the item keyed 7. A position that is out of range returns Nothing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal nPos As Integer) As BFOChiTietGiaoDichNhaHang
        Get
            Try
                Dim i As Integer
                For Each mObj As BFOChiTietGiaoDichNhaHang In Me
                    If i = nPos Then
                        Item = mObj
                        Exit Property
                    End If
                    i = i + 1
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
    ''' <summary>
    ''' Counts only the items whose Status is Correct. Returns 0 for an empty list.
    ''' </summary>
    Public Function CountItem() As Integer
        Dim mObj As BFOChiTietGiaoDichNhaHang
        For Each mObj In Me
            If mObj.Status = BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Correct Then CountItem = CountItem + 1
        Next
    End Function
    ''' <summary>
    ''' Enumerates the values in key order. The list must not change while it is being enumerated,
    ''' which is why Delete(IsAccess) loops over a copy.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mCol.Values.GetEnumerator
    End Function

    Public Sub Remove(ByRef mObj As BFOChiTietGiaoDichNhaHang)
        ' Removes the key mObj.Count. SortedList.Remove does nothing when that key is absent, so
        ' there is no Try here.
        mCol.Remove(mObj.Count)
    End Sub

    Public Sub Remove(ByRef Key As Object)
        Try
            mCol.Remove(Key)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Public Sub New()
        ' The table name also sets the stored procedure names, such as
        ' DATA_FOChiTietGiaoDichNhaHang_Load_All.
        Me.TableName = "DATA_FOChiTietGiaoDichNhaHang"
    End Sub

    Public Sub New(ByVal Table As String)
        Me.TableName = "DATA_FOChiTietGiaoDichNhaHang"
        ' The default is assigned and then replaced at once, so the table name is always Table.
        Me.TableName = Table

    End Sub

    ''' <summary>
    ''' Refills the combo box in sorted key order. With no DisplayMember set, each entry shows the
    ''' object's ToString.
    ''' </summary>
    Public Function ShowToComboBox(ByRef cbShow As System.Windows.Forms.ComboBox) As Boolean
        Try
            cbShow.Items.Clear()
            Dim mObj As BFOChiTietGiaoDichNhaHang
            For Each mObj In mCol.Values
                cbShow.Items.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Clears only the in-memory list. The database is not touched.
    ''' </summary>
    Public Sub RemoveAll()
        mCol.Clear()
    End Sub
    ''' <summary>
    ''' Passes the same IsAccess flag to every item, whatever its own DataIOMethod, unlike the
    ''' parameterless Save.
    ''' </summary>
    Public Overloads Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Try
            Dim mv As BFOChiTietGiaoDichNhaHang
            For Each mv In Me
                mv.Save(IsAccess)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Loops over an ArrayList snapshot because Remove changes mCol during the loop. Remove(mv)
    ''' removes by mv.Count, so it takes out only entries that were added under that key.
    ''' </summary>
    Public Overloads Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Try
            Dim mv As BFOChiTietGiaoDichNhaHang
            For Each mv In New ArrayList(mCol.Values)
                mv.Delete(IsAccess)
                Me.Remove(mv)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Adds up DiscountValue only for lines with Discount exactly 100 and a Status other than
    ''' Incorrect. For example, one free line worth 80,000 and one line at 50% give 80,000.
    ''' </summary>
    Public Function TongSoTienMienPhi() As Double
        Dim mv As BFOChiTietGiaoDichNhaHang
        Dim mTongSoTienMienPhi As Double = 0
        For Each mv In Me
            If mv.Status <> BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Incorrect AndAlso mv.Discount = 100 Then mTongSoTienMienPhi += mv.DiscountValue
        Next
        Return mTongSoTienMienPhi
    End Function

    ''' <summary>
    ''' SC is the discounted total times the rate. For example, 1,000,000 at nTyLeSC 5 gives 50,000.
    ''' It returns 0 when bTinhSC is False.
    ''' </summary>
    Public Function TongSoTienSC(ByVal nTyLeSC As Double, Optional ByVal bTinhSC As Boolean = True) As Double
        Try
            If bTinhSC Then
                TongSoTienSC = TongThanhTienDaChietKhau() * nTyLeSC / 100
            Else
                TongSoTienSC = 0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' TTDB is charged on the discounted total plus SC. Continuing the example, (1,000,000 +
    ''' 50,000) at 10 gives 105,000. Each call to a helper walks the list again.
    ''' </summary>
    Public Function TongSoTienThueTTDB(ByVal nTyLeSC As Double, ByVal nTyLeThueTTDB As Double, Optional ByVal bTinhSC As Boolean = True) As Double

        Try
            Dim mTongSoDaChietKhau As Double
            Dim mTongSoTienSC As Double
            mTongSoDaChietKhau = TongThanhTienDaChietKhau()
            mTongSoTienSC = TongSoTienSC(nTyLeSC, bTinhSC)
            TongSoTienThueTTDB = (mTongSoDaChietKhau + mTongSoTienSC) * nTyLeThueTTDB / 100
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Sums the stored ThanhTien of every line that is not Incorrect. ThanhTien is not recomputed
    ''' from price and quantity here.
    ''' </summary>
    Public Function TongThanhTienChuaChietKhau() As Double
        Dim mTongThanhTien As Double
        Try
            Dim mv As BFOChiTietGiaoDichNhaHang
            For Each mv In Me
                If mv.Status <> BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Incorrect Then
                    mTongThanhTien = mTongThanhTien + mv.ThanhTien
                End If
            Next
            Return mTongThanhTien
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' The ThanhTien total minus the total of DiscountValue, both over lines that are not
    ''' Incorrect. For example, 1,200,000 - 200,000 = 1,000,000.
    ''' </summary>
    Public Function TongThanhTienDaChietKhau() As Double
        Try
            TongThanhTienDaChietKhau = TongThanhTienChuaChietKhau() - TongSoTienChietKhau()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    'Them ham tong so tien thuc thu neu thue thue gia tri gia tang
    Public Function TongSoTienThucThu(ByVal nTyLeSC As Double, ByVal nTyLeThueTTDB As Double, ByVal nTyLeVAT As Double, _
                                      Optional ByVal bTinhSC As Boolean = True, Optional ByVal bTinhThueVAT As Boolean = True) As Double
        ' Adds the VAT base and the VAT. With a base of 1,155,000 at 10%, that is 1,155,000 +
        ' 115,500 = 1,270,500. The base is computed twice: once here and once inside
        ' TongTienThueVAT.
        Return Me.TongGiaTriTinhThueVAT(nTyLeSC, nTyLeThueTTDB, bTinhSC, bTinhThueVAT) + TongTienThueVAT(nTyLeSC, nTyLeThueTTDB, nTyLeVAT, bTinhSC, bTinhThueVAT)
    End Function

    'Tong gia tri tinh vat
    Public Function TongGiaTriTinhThueVAT(ByVal nTyLeSC As Double, ByVal nTyLeThueTTDB As Double, Optional ByVal bCoTinhSC As Boolean = True, Optional ByVal bCoTinhThue As Boolean = True) As Double

        ' The VAT base is discounted total + SC + TTDB, for example 1,000,000 + 50,000 + 105,000 =
        ' 1,155,000. Passing bCoTinhSC as False sets SC to 0, which also lowers TTDB.
        Try
            Dim mTongSoDaChietKhau As Double
            Dim mTongSoTienSC As Double
            Dim mTongSoThueTTDB As Double
            mTongSoDaChietKhau = TongThanhTienDaChietKhau()
            mTongSoTienSC = TongSoTienSC(nTyLeSC, bCoTinhSC)
            mTongSoThueTTDB = TongSoTienThueTTDB(nTyLeSC, nTyLeThueTTDB, bCoTinhSC)
            TongGiaTriTinhThueVAT = mTongSoDaChietKhau + mTongSoTienSC + mTongSoThueTTDB
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    Public Function TongTienThueVAT(ByVal nTyLeSC As Double, ByVal nTyLeThueTTDB As Double, ByVal nTyleThueVAT As Double, _
                                    Optional ByVal bTinhSC As Boolean = True, Optional ByVal bTinhThueVAT As Boolean = True) As Double
        ' VAT is the base times nTyleThueVAT / 100, and 0 when bTinhThueVAT is False. The base
        ' still depends on bTinhSC, so turning SC off lowers the VAT as well.
        Try
            Dim mGiaTriTinhThueVAT As Double
            mGiaTriTinhThueVAT = Me.TongGiaTriTinhThueVAT(nTyLeSC, nTyLeThueTTDB, bTinhSC, bTinhThueVAT)
            If bTinhThueVAT Then
                TongTienThueVAT = mGiaTriTinhThueVAT * nTyleThueVAT / 100
            Else
                TongTienThueVAT = 0
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Sums DiscountValue over every line that is not Incorrect. This includes the Discount 100
    ''' lines that TongSoTienMienPhi counts.
    ''' </summary>
    Public Function TongSoTienChietKhau() As Double
        Try
            Dim mv As BFOChiTietGiaoDichNhaHang
            Dim mTotalMoneyDiscount As Double = 0
            For Each mv In Me
                If mv.Status <> BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Incorrect Then mTotalMoneyDiscount += mv.DiscountValue
            Next
            Return mTotalMoneyDiscount
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Recomputes the gross as DonGia × SoLuong for each line that is not Incorrect. It can differ
    ''' from TongThanhTienChuaChietKhau when a stored ThanhTien does not equal that product. Returns
    ''' 0 for an empty list.
    ''' </summary>
    Public Function TongSoTienChuaChietKhau() As Double
        Dim mv As BFOChiTietGiaoDichNhaHang
        Try
            For Each mv In Me
                If mv.Status <> BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Incorrect Then
                    TongSoTienChuaChietKhau = TongSoTienChuaChietKhau + (mv.DonGia * mv.SoLuong)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class
