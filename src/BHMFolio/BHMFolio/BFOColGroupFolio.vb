' Keeps a key-sorted set of group folio objects loaded through stored procedures, either over SQL
' Server (DBWork with SqlClient) or over an OleDb Access connection (ACCWork). Each Load method
' runs TableName plus a fixed suffix, copies every result row into its own array and closes the
' reader before GetObject turns each row into a BFOGroupFolio. GetObject also loads that folio's
' user, child folios and payments with further queries. The connection, DataIOMethod, Title,
' report file names and child table names must be set on the collection before loading, because
' GetObject copies them into every new folio. Save and Delete walk the held folios and hand the
' work to each one, and the display methods put the same objects into a ListView or ComboBox. The
' loaders, Add, Save and Delete catch exceptions, show the message in a box and report failure by
' returning False or Nothing instead of rethrowing.
Imports FentaNor
Imports BHMDefine05.BHMDefineTypeObject

Namespace BHMFolio
Public Class BFOColGroupFolio
    Inherits ZENLETECBaseDataClass
    Implements IEnumerable
    ''' <summary>
    ''' Holds the folios as values under Object keys. SortedList keeps entries ordered by key, so
    ''' For Each, the display methods and every Save or Delete pass see folios in key order, which
    ''' matches arrival order only when keys were assigned in sequence. All keys must be comparable
    ''' with one another, so mixing key types makes the next insert throw.
    ''' </summary>
    Private mCol As New SortedList
    ''' <summary>
    ''' Values 1, 2 and 4 are separate bits, so they can be combined with Or, and LoadAll is 0 with
    ''' no bits set.
    ''' </summary>
    Public Enum TypeLoad
        LoadAll = 0
        LoadNguoiDung = 1
        LoadNguoiDungColFolio = 2
        LoadNguoiDungColFolioColPayments = 4
    End Enum
    Public Sub Add(ByRef mObj As BFOGroupFolio)
        Try
            ' The key is one past the highest key, so a collection filled only through this
            ' overload has keys 0, 1, 2 and so on, also after a Remove.
            Dim nNext As Integer = 0
            ' GetKey(Count - 1) is the highest key only because SortedList keeps its keys sorted.
            ' For example, with keys 0, 1 and 4 held, Count is 3, GetKey(2) is 4 and the new folio
            ' gets key 5. CInt needs that key to convert to Integer, so after an insert under a
            ' non-numeric key this overload throws and shows the error.
            If mCol.Count > 0 Then nNext = CInt(mCol.GetKey(mCol.Count - 1)) + 1
            mCol.Add(nNext, mObj)
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' A duplicate or Nothing key makes SortedList.Add throw, and then the folio is not added. The
    ''' key may be of any type that compares with the keys already present.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOGroupFolio, ByRef Key As Object)
        Try
            mCol.Add(Key, mObj)
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' The Boolean only selects this overload, and its value is never read. The folio's own ID
    ''' becomes the key, so two folios with the same ID cannot both be held, and a key lookup with
    ''' that ID finds the folio.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOGroupFolio, ByRef KeyID As Boolean)
        Try
            mCol.Add(mObj.ID, mObj)
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Builds one folio from a buffered row whose columns are read by position, so every stored
    ''' procedure must return its columns in exactly this order. A DBNull column becomes 0, an empty
    ''' string, False or Guid.Empty. The method returns False after showing the error if any step
    ''' outside the inner Try fails. In that case mObj may hold a partly filled folio, which the
    ''' GetObject callers do not add.
    ''' </summary>
    Private Function GetObject(ByRef mObj As BFOGroupFolio, ByRef mRow As Object) As Boolean
        'Return True if success, False if failt
        Try
            mObj = New BFOGroupFolio
            mObj.DBWork = Me.DBWork
            mObj.TableName = Me.TableName
            mObj.DataIOMethod = Me.DataIOMethod
            mObj.Title = Me.Title
            ' Report file names are copied only when they are set on the collection; otherwise the
            ' folio's own values are left as they are.
            If (Me.ReportFileNameDraft IsNot Nothing) Then
                mObj.ReportFileNameDraft = Me.ReportFileNameDraft
            End If
            If (Me.ReportFileNameFolio IsNot Nothing) Then
                mObj.ReportFileNameFolio = Me.ReportFileNameFolio
            End If

            ' mRow arrives as an Object that holds an Object array, so mRow(n) is resolved
            ' late-bound. IIf evaluates both branches, which does no harm here because the column
            ' is read either way.
            mObj.ID = IIf(IsDBNull(mRow(0)), 0, mRow(0))
            mObj.Parent = IIf(IsDBNull(mRow(1)), 0, mRow(1))
            mObj.So = IIf(IsDBNull(mRow(2)), "", mRow(2))
            mObj.NgayThang = IIf(IsDBNull(mRow(3)), "", mRow(3))
            mObj.TongSoTien = IIf(IsDBNull(mRow(4)), 0, mRow(4))
            mObj.Status = IIf(IsDBNull(mRow(5)), 0, mRow(5))
            mObj.FlagType = IIf(IsDBNull(mRow(6)), 0, mRow(6))
            mObj.TongSoDaTT = IIf(IsDBNull(mRow(7)), 0, mRow(7))
            mObj.NguoiDung.ID = IIf(IsDBNull(mRow(8)), 0, mRow(8))
            mObj.TGTN = IIf(IsDBNull(mRow(9)), 0, mRow(9))
            mObj.CapDo = IIf(IsDBNull(mRow(10)), 0, mRow(10))
            mObj.FlagTypePost = IIf(IsDBNull(mRow(11)), 0, mRow(11))
            mObj.DateCreate = IIf(IsDBNull(mRow(12)), 0, mRow(12))
            mObj.Audited = IIf(IsDBNull(mRow(13)), False, mRow(13))
            mObj.TenKhach = IIf(IsDBNull(mRow(14)), "", mRow(14))
            mObj.TenCongTy = IIf(IsDBNull(mRow(15)), "", mRow(15))
            mObj.TenCongTy = IIf(IsDBNull(mRow(15)), "", mRow(15))
            mObj.DiaChi = IIf(IsDBNull(mRow(16)), "", mRow(16))
            mObj.MaSoThue = IIf(IsDBNull(mRow(17)), "", mRow(17))
            mObj.Rebate = IIf(IsDBNull(mRow(18)), False, mRow(18))
            mObj.FlagParent = IIf(IsDBNull(mRow(19)), 0, mRow(19))
            mObj.InHouse = IIf(IsDBNull(mRow(20)), 0, mRow(20))
            mObj.Location = IIf(IsDBNull(mRow(21)), 0, mRow(21))
            mObj.ConVoucher = IIf(IsDBNull(mRow(22)), False, mRow(22))
            ' Columns 23 to 26 are read inside their own Try, so a procedure that returns fewer
            ' columns still loads. With 25 columns, GUID and InHouseGUID are set, reading column
            ' 25 throws IndexOutOfRange, the error is swallowed, and HotelID and HotelGUID keep
            ' the values the new folio started with.
            Try
                mObj.GUID = IIf(IsDBNull(mRow(23)), Guid.Empty, mRow(23))
                mObj.InHouseGUID = IIf(IsDBNull(mRow(24)), Guid.Empty, mRow(24))
                mObj.HotelID = IIf(IsDBNull(mRow(25)), 0, mRow(25))
                mObj.HotelGUID = IIf(IsDBNull(mRow(26)), Guid.Empty, mRow(26))
            Catch ex As Exception
            End Try

            'Get Objects Childrents
            'Get mObj.NguoiDung
            With mObj
                ' Child objects share this collection's connection and I/O method. A child's table
                ' name is replaced only when the matching TableName property here is not Nothing.
                .NguoiDung.DBWork = Me.DBWork
                .NguoiDung.DataIOMethod = Me.DataIOMethod
                If (Me.TableNameNguoiDung IsNot Nothing) Then
                    .NguoiDung.TableName = Me.TableNameNguoiDung
                End If
                ' Load looks the user up by the ID just taken from column 8, so that assignment
                ' must come before this call.
                .NguoiDung.Load()

                'Get mObj.ColFolios
                .ColFolios.DBWork = Me.DBWork
                .ColFolios.DataIOMethod = Me.DataIOMethod
                If (Me.TableNameColFolios IsNot Nothing) Then
                    .ColFolios.TableName = Me.TableNameColFolios
                End If
                ' Child folios and payments are fetched by this folio's ID. Together with
                ' NguoiDung.Load, each row therefore costs three more load calls on the same
                ' connection, which is why the callers close their reader before building any
                ' folio.
                .ColFolios.LoadByParent(.ID)

                'Get mObj.ColPayments
                .ColPayments.DBWork = Me.DBWork
                .ColPayments.DataIOMethod = Me.DataIOMethod
                If (Me.TableNameColPayments IsNot Nothing) Then
                    .ColPayments.TableName = Me.TableNameColPayments
                End If
                .ColPayments.LoadByParent(.ID)
            End With

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Uses the same column mapping and child loading as the two-argument GetObject, except that
    ''' InHouse is overwritten with mObjInHouse after the row is read, so column 20 is discarded.
    ''' For example, LoadByInHouse(7) gives every folio InHouse 7 whatever column 20 held. The
    ''' Access loaders pass -1, and the IsSmall date loader passes 3.
    ''' </summary>
    Private Function GetObject(ByRef mObj As BFOGroupFolio, ByRef mRow As Object, ByRef mObjInHouse As Integer) As Boolean
        'Return True if success, False if failt
        Try
            mObj = New BFOGroupFolio
            mObj.DBWork = Me.DBWork
            mObj.TableName = Me.TableName
            mObj.DataIOMethod = Me.DataIOMethod
            mObj.Title = Me.Title
            If (Me.ReportFileNameDraft IsNot Nothing) Then
                mObj.ReportFileNameDraft = Me.ReportFileNameDraft
            End If
            If (Me.ReportFileNameFolio IsNot Nothing) Then
                mObj.ReportFileNameFolio = Me.ReportFileNameFolio
            End If

            mObj.ID = IIf(IsDBNull(mRow(0)), 0, mRow(0))
            mObj.Parent = IIf(IsDBNull(mRow(1)), 0, mRow(1))
            mObj.So = IIf(IsDBNull(mRow(2)), "", mRow(2))
            mObj.NgayThang = IIf(IsDBNull(mRow(3)), "", mRow(3))
            mObj.TongSoTien = IIf(IsDBNull(mRow(4)), 0, mRow(4))
            mObj.Status = IIf(IsDBNull(mRow(5)), 0, mRow(5))
            mObj.FlagType = IIf(IsDBNull(mRow(6)), 0, mRow(6))
            mObj.TongSoDaTT = IIf(IsDBNull(mRow(7)), 0, mRow(7))
            mObj.NguoiDung.ID = IIf(IsDBNull(mRow(8)), 0, mRow(8))
            mObj.TGTN = IIf(IsDBNull(mRow(9)), 0, mRow(9))
            mObj.CapDo = IIf(IsDBNull(mRow(10)), 0, mRow(10))
            mObj.FlagTypePost = IIf(IsDBNull(mRow(11)), 0, mRow(11))
            mObj.DateCreate = IIf(IsDBNull(mRow(12)), 0, mRow(12))
            mObj.Audited = IIf(IsDBNull(mRow(13)), False, mRow(13))
            mObj.TenKhach = IIf(IsDBNull(mRow(14)), "", mRow(14))
            mObj.TenCongTy = IIf(IsDBNull(mRow(15)), "", mRow(15))
            mObj.DiaChi = IIf(IsDBNull(mRow(16)), "", mRow(16))
            mObj.MaSoThue = IIf(IsDBNull(mRow(17)), "", mRow(17))
            mObj.Rebate = IIf(IsDBNull(mRow(18)), False, mRow(18))
            mObj.FlagParent = IIf(IsDBNull(mRow(19)), 0, mRow(19))
            mObj.InHouse = IIf(IsDBNull(mRow(20)), 0, mRow(20))
            mObj.Location = IIf(IsDBNull(mRow(21)), 0, mRow(21))
            mObj.ConVoucher = IIf(IsDBNull(mRow(22)), False, mRow(22))
            Try
                mObj.GUID = IIf(IsDBNull(mRow(23)), Guid.Empty, mRow(23))
                mObj.InHouseGUID = IIf(IsDBNull(mRow(24)), Guid.Empty, mRow(24))
                mObj.HotelID = IIf(IsDBNull(mRow(25)), 0, mRow(25))
                mObj.HotelGUID = IIf(IsDBNull(mRow(26)), Guid.Empty, mRow(26))
            Catch ex As Exception
            End Try

            mObj.InHouse = mObjInHouse

            'Get Objects Childrents
            'Get mObj.NguoiDung
            With mObj
                .NguoiDung.DBWork = Me.DBWork
                .NguoiDung.DataIOMethod = Me.DataIOMethod
                If (Me.TableNameNguoiDung IsNot Nothing) Then
                    .NguoiDung.TableName = Me.TableNameNguoiDung
                End If
                .NguoiDung.Load()

                'Get mObj.ColFolios
                .ColFolios.DBWork = Me.DBWork
                .ColFolios.DataIOMethod = Me.DataIOMethod
                If (Me.TableNameColFolios IsNot Nothing) Then
                    .ColFolios.TableName = Me.TableNameColFolios
                End If
                .ColFolios.LoadByParent(.ID)

                'Get mObj.ColPayments
                .ColPayments.DBWork = Me.DBWork
                .ColPayments.DataIOMethod = Me.DataIOMethod
                If (Me.TableNameColPayments IsNot Nothing) Then
                    .ColPayments.TableName = Me.TableNameColPayments
                End If
                .ColPayments.LoadByParent(.ID)
            End With

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Only LoadByNgayThang1 calls this variant. It reads columns 0 to 22, so GUID, InHouseGUID,
    ''' HotelID and HotelGUID are not taken from the row. It loads the user and the payments but not
    ''' ColFolios, which stays as the new folio created it.
    ''' </summary>
    Private Function GetObject1(ByRef mObj As BFOGroupFolio, ByRef mRow As Object) As Boolean
        'Return True if success, False if failt
        Try
            mObj = New BFOGroupFolio
            mObj.DBWork = Me.DBWork
            mObj.TableName = Me.TableName
            mObj.DataIOMethod = Me.DataIOMethod
            mObj.Title = Me.Title
            If (Me.ReportFileNameDraft IsNot Nothing) Then
                mObj.ReportFileNameDraft = Me.ReportFileNameDraft
            End If
            If (Me.ReportFileNameFolio IsNot Nothing) Then
                mObj.ReportFileNameFolio = Me.ReportFileNameFolio
            End If

            mObj.ID = IIf(IsDBNull(mRow(0)), 0, mRow(0))
            mObj.Parent = IIf(IsDBNull(mRow(1)), 0, mRow(1))
            mObj.So = IIf(IsDBNull(mRow(2)), "", mRow(2))
            mObj.NgayThang = IIf(IsDBNull(mRow(3)), "", mRow(3))
            mObj.TongSoTien = IIf(IsDBNull(mRow(4)), 0, mRow(4))
            mObj.Status = IIf(IsDBNull(mRow(5)), 0, mRow(5))
            mObj.FlagType = IIf(IsDBNull(mRow(6)), 0, mRow(6))
            mObj.TongSoDaTT = IIf(IsDBNull(mRow(7)), 0, mRow(7))
            mObj.NguoiDung.ID = IIf(IsDBNull(mRow(8)), 0, mRow(8))
            mObj.TGTN = IIf(IsDBNull(mRow(9)), 0, mRow(9))
            mObj.CapDo = IIf(IsDBNull(mRow(10)), 0, mRow(10))
            mObj.FlagTypePost = IIf(IsDBNull(mRow(11)), 0, mRow(11))
            mObj.DateCreate = IIf(IsDBNull(mRow(12)), 0, mRow(12))
            mObj.Audited = IIf(IsDBNull(mRow(13)), False, mRow(13))
            mObj.TenKhach = IIf(IsDBNull(mRow(14)), "", mRow(14))
            mObj.TenCongTy = IIf(IsDBNull(mRow(15)), "", mRow(15))
            mObj.DiaChi = IIf(IsDBNull(mRow(16)), "", mRow(16))
            mObj.MaSoThue = IIf(IsDBNull(mRow(17)), "", mRow(17))
            mObj.Rebate = IIf(IsDBNull(mRow(18)), False, mRow(18))
            mObj.FlagParent = IIf(IsDBNull(mRow(19)), 0, mRow(19))
            mObj.InHouse = IIf(IsDBNull(mRow(20)), 0, mRow(20))
            mObj.Location = IIf(IsDBNull(mRow(21)), 0, mRow(21))
            mObj.ConVoucher = IIf(IsDBNull(mRow(22)), False, mRow(22))

            'Get Objects Childrents
            'Get mObj.NguoiDung
            With mObj
                .NguoiDung.DBWork = Me.DBWork
                .NguoiDung.DataIOMethod = Me.DataIOMethod
                If (Me.TableNameNguoiDung IsNot Nothing) Then
                    .NguoiDung.TableName = Me.TableNameNguoiDung
                End If
                .NguoiDung.Load()

                'Get mObj.ColPayments
                .ColPayments.DBWork = Me.DBWork
                .ColPayments.DataIOMethod = Me.DataIOMethod
                If (Me.TableNameColPayments IsNot Nothing) Then
                    .ColPayments.TableName = Me.TableNameColPayments
                End If
                .ColPayments.LoadByParent(.ID)
            End With

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Runs TableName &amp; "_Load_All" as a stored procedure on DBWork, so with the default table
    ''' name it calls DATA_FOGroupFolio_Load_All. Rows are appended to what the collection already
    ''' holds; nothing is cleared first, so loading twice leaves every folio in the collection
    ''' twice, under different keys.
    ''' </summary>
    Public Function LoadAll() As Boolean
        'Return True if success, False if failt
        Dim SQL As String
        Dim Cmd As New SqlClient.SqlCommand
        Dim Reader As SqlClient.SqlDataReader
        ' This instance is replaced by GetObject on the first row and so is never added itself;
        ' GetObject makes a new folio per row, so no two entries share an object.
        Dim mObj As New BFOGroupFolio
        Dim mCollection As ArrayList
        Dim mRow() As Object
        Dim Row As Object
        Try
            SQL = Me.TableName & "_Load_All"
            Cmd.CommandText = SQL
            Cmd.Connection = Me.DBWork
            Cmd.CommandType = CommandType.StoredProcedure
            ' DBWork must already be open, because SqlCommand.ExecuteReader throws on a closed
            ' connection and does not open it.
            Reader = Cmd.ExecuteReader
            mCollection = New ArrayList
            ' All rows are copied out and the reader is closed before any folio is built.
            ' GetObject runs further commands on this same connection, and a connection with an
            ' open data reader cannot run another command unless multiple active result sets are
            ' enabled.
            While Reader.Read
                ' Each row needs a fresh array because GetValues fills the array in place. Reusing
                ' one array would leave every list entry pointing at the values of the last row.
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mCollection.Add(mRow)
                mRow = Nothing
            End While
            Reader.Close()
            For Each Row In mCollection
                ' The object is added only when GetObject succeeds.
                If Me.GetObject(mObj, Row) Then Me.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            ' Reader is still Nothing when the exception came from ExecuteReader or earlier, hence
            ' the check. Folios added before the failure stay in the collection.
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Follows the same flow over ACCWork with an OleDb command, and the Boolean only picks the
    ''' overload. Folios are built by the three-argument GetObject with -1, so each one gets InHouse
    ''' -1 instead of the value in column 20.
    ''' </summary>
    Public Function LoadAll(ByRef IsAccess As Boolean) As Boolean
        'Return True if success, False if failt
        Dim SQL As String
        Dim Cmd As New OleDb.OleDbCommand
        Dim Reader As OleDb.OleDbDataReader
        Dim mObj As BFOGroupFolio
        Dim mCollection As ArrayList
        Dim mRow() As Object
        Dim Row As Object
        Try
            SQL = Me.TableName & "_Load_All"
            Cmd.CommandText = SQL
            Cmd.Connection = Me.ACCWork
            Cmd.CommandType = CommandType.StoredProcedure
            Reader = Cmd.ExecuteReader
            mCollection = New ArrayList
            While Reader.Read
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mCollection.Add(mRow)
                mRow = Nothing
            End While
            Reader.Close()
            For Each Row In mCollection
                If Me.GetObject(mObj, Row, -1) Then Me.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns a new collection that holds the same folio objects, not copies, whose Parent equals
    ''' ParentID. They are keyed 0, 1, 2 in this collection's key order. A folio whose Parent column
    ''' was DBNull has Parent 0, so FindAllChildrent(0) returns those folios as well. The result is
    ''' made with the default constructor, so this collection's connection, child table names and
    ''' report file names are not carried over. If anything throws, the error is shown and the
    ''' method returns Nothing.
    ''' </summary>
    Public Function FindAllChildrent(ByRef ParentID As Integer) As BFOColGroupFolio
        Try
            Dim oCol As New BFOColGroupFolio
            For Each mObj As BFOGroupFolio In Me.mCol.Values
                If mObj.Parent = ParentID Then
                    oCol.Add(mObj)
                End If
            Next
            Return oCol
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    Public Function LoadByParent(ByRef Parent As Integer) As Boolean
        'Return True if success, False if failt
        Dim SQL As String
        Dim Cmd As New SqlClient.SqlCommand
        Dim Reader As SqlClient.SqlDataReader
        Dim mObj As BFOGroupFolio
        Dim mCollection As ArrayList
        Dim mRow() As Object
        Dim Row As Object
        Try
            SQL = Me.TableName & "_Load_ByParent"
            Cmd.CommandText = SQL
            Cmd.Connection = Me.DBWork
            Cmd.Parameters.AddWithValue("@mvarParent", Parent)
            Cmd.CommandType = CommandType.StoredProcedure
            Reader = Cmd.ExecuteReader
            mCollection = New ArrayList
            While Reader.Read
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mCollection.Add(mRow)
                mRow = Nothing
            End While
            Reader.Close()
            For Each Row In mCollection
                If Me.GetObject(mObj, Row) Then Me.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Sends mObjInHouse to the procedure and also stamps that value into every folio built,
    ''' through the three-argument GetObject.
    ''' </summary>
    Public Function LoadByInHouse(ByRef mObjInHouse As Integer) As Boolean
        'Return True if success, False if failt
        Dim SQL As String
        Dim Cmd As New SqlClient.SqlCommand
        Dim Reader As SqlClient.SqlDataReader
        Dim mObj As BFOGroupFolio
        Dim mCollection As ArrayList
        Dim mRow() As Object
        Dim Row As Object
        Try
            SQL = Me.TableName & "_Load_ByInHouse"
            Cmd.CommandText = SQL
            Cmd.Connection = Me.DBWork
            Cmd.Parameters.AddWithValue("@mvarInHouse", mObjInHouse)
            Cmd.CommandType = CommandType.StoredProcedure
            Reader = Cmd.ExecuteReader
            mCollection = New ArrayList
            While Reader.Read
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mCollection.Add(mRow)
                mRow = Nothing
            End While
            Reader.Close()
            For Each Row In mCollection
                If Me.GetObject(mObj, Row, mObjInHouse) Then Me.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Public Function LoadByParent(ByRef Parent As Integer, ByRef IsAccess As Boolean) As Boolean
        'Return True if success, False if failt
        Dim SQL As String
        Dim Cmd As New OleDb.OleDbCommand
        Dim Reader As OleDb.OleDbDataReader
        Dim mObj As BFOGroupFolio
        Dim mCollection As ArrayList
        Dim mRow() As Object
        Dim Row As Object
        Try
            SQL = Me.TableName & "_Load_ByParent"
            Cmd.CommandText = SQL
            Cmd.Connection = Me.ACCWork
            Cmd.Parameters.AddWithValue("@mvarParent", Parent)
            Cmd.CommandType = CommandType.StoredProcedure
            Reader = Cmd.ExecuteReader
            mCollection = New ArrayList
            While Reader.Read
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mCollection.Add(mRow)
                mRow = Nothing
            End While
            Reader.Close()
            For Each Row In mCollection
                If Me.GetObject(mObj, Row, -1) Then Me.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    Public Function LoadBySo(ByRef So As String) As Boolean
        'Return True if success, False if failt
        Dim SQL As String
        Dim Cmd As New SqlClient.SqlCommand
        Dim Reader As SqlClient.SqlDataReader
        Dim mObj As BFOGroupFolio
        Dim mCollection As ArrayList
        Dim mRow() As Object
        Dim Row As Object
        Try
            SQL = Me.TableName & "_Load_BySo"
            Cmd.CommandText = SQL
            Cmd.Connection = Me.DBWork
            Cmd.Parameters.AddWithValue("@mvarSo", So)
            Cmd.CommandType = CommandType.StoredProcedure
            Reader = Cmd.ExecuteReader
            mCollection = New ArrayList
            While Reader.Read
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mCollection.Add(mRow)
                mRow = Nothing
            End While
            Reader.Close()
            For Each Row In mCollection
                If Me.GetObject(mObj, Row) Then Me.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This is the Access form of LoadBySo: it uses ACCWork, binds the parameter by position and
    ''' gives every folio InHouse -1.
    ''' </summary>
    Public Function LoadBySo(ByRef So As String, ByRef IsAccess As Boolean) As Boolean
        'Return True if success, False if failt
        Dim SQL As String
        Dim Cmd As New OleDb.OleDbCommand
        Dim Reader As OleDb.OleDbDataReader
        Dim mObj As BFOGroupFolio
        Dim mCollection As ArrayList
        Dim mRow() As Object
        Dim Row As Object
        Try
            SQL = Me.TableName & "_Load_BySo"
            Cmd.CommandText = SQL
            Cmd.Connection = Me.ACCWork
            Cmd.Parameters.AddWithValue("@mvarSo", So)
            Cmd.CommandType = CommandType.StoredProcedure
            Reader = Cmd.ExecuteReader
            mCollection = New ArrayList
            While Reader.Read
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mCollection.Add(mRow)
                mRow = Nothing
            End While
            Reader.Close()
            For Each Row In mCollection
                If Me.GetObject(mObj, Row, -1) Then Me.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' So is passed exactly as given, and this code adds no wildcard characters, so any partial
    ''' matching is done inside _Load_LikeSo.
    ''' </summary>
    Public Function LoadLikeSo(ByRef So As String) As Boolean
        'Return True if success, False if failt
        Dim SQL As String
        Dim Cmd As New SqlClient.SqlCommand
        Dim Reader As SqlClient.SqlDataReader
        Dim mObj As BFOGroupFolio
        Dim mCollection As ArrayList
        Dim mRow() As Object
        Dim Row As Object
        Try
            SQL = Me.TableName & "_Load_LikeSo"
            Cmd.CommandText = SQL
            Cmd.Connection = Me.DBWork
            Cmd.Parameters.AddWithValue("@mvarSo", So)
            Cmd.CommandType = CommandType.StoredProcedure
            Reader = Cmd.ExecuteReader
            mCollection = New ArrayList
            While Reader.Read
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mCollection.Add(mRow)
                mRow = Nothing
            End While
            Reader.Close()
            For Each Row In mCollection
                If Me.GetObject(mObj, Row) Then Me.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This is the Access form of LoadLikeSo, and as in the other Access loaders each folio gets
    ''' InHouse -1.
    ''' </summary>
    Public Function LoadLikeSo(ByRef So As String, ByRef IsAccess As Boolean) As Boolean
        'Return True if success, False if failt
        Dim SQL As String
        Dim Cmd As New OleDb.OleDbCommand
        Dim Reader As OleDb.OleDbDataReader
        Dim mObj As BFOGroupFolio
        Dim mCollection As ArrayList
        Dim mRow() As Object
        Dim Row As Object
        Try
            SQL = Me.TableName & "_Load_LikeSo"
            Cmd.CommandText = SQL
            Cmd.Connection = Me.ACCWork
            Cmd.Parameters.AddWithValue("@mvarSo", So)
            Cmd.CommandType = CommandType.StoredProcedure
            Reader = Cmd.ExecuteReader
            mCollection = New ArrayList
            While Reader.Read
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mCollection.Add(mRow)
                mRow = Nothing
            End While
            Reader.Close()
            For Each Row In mCollection
                If Me.GetObject(mObj, Row, -1) Then Me.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function


    Public Function LoadByNgayThang(ByRef NgayDau As Date, ByRef NgayCuoi As Date) As Boolean
        'Return True if success, False if failt
        Dim SQL As String
        Dim Cmd As New SqlClient.SqlCommand
        Dim Reader As SqlClient.SqlDataReader
        Dim mObj As BFOGroupFolio
        Dim mCollection As ArrayList
        Dim mRow() As Object
        Dim Row As Object
        Try
            SQL = Me.TableName & "_Load_ByNgayThang"
            Cmd.CommandText = SQL
            Cmd.Connection = Me.DBWork
            Cmd.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            Cmd.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            Cmd.CommandType = CommandType.StoredProcedure
            Reader = Cmd.ExecuteReader
            mCollection = New ArrayList
            While Reader.Read
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mCollection.Add(mRow)
                mRow = Nothing
            End While
            Reader.Close()
            For Each Row In mCollection
                If Me.GetObject(mObj, Row) Then Me.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Uses the same procedure and parameters as LoadByNgayThang, but builds folios with
    ''' GetObject1, so they carry the user and payments without child folios or the GUID columns.
    ''' </summary>
    Public Function LoadByNgayThang1(ByRef NgayDau As Date, ByRef NgayCuoi As Date) As Boolean
        'Return True if success, False if failt
        Dim SQL As String
        Dim Cmd As New SqlClient.SqlCommand
        Dim Reader As SqlClient.SqlDataReader
        Dim mObj As BFOGroupFolio
        Dim mCollection As ArrayList
        Dim mRow() As Object
        Dim Row As Object
        Try
            SQL = Me.TableName & "_Load_ByNgayThang"
            Cmd.CommandText = SQL
            Cmd.Connection = Me.DBWork
            Cmd.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            Cmd.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            Cmd.CommandType = CommandType.StoredProcedure
            Reader = Cmd.ExecuteReader
            mCollection = New ArrayList
            While Reader.Read
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mCollection.Add(mRow)
                mRow = Nothing
            End While
            Reader.Close()
            For Each Row In mCollection
                Me.GetObject1(mObj, Row)
                Me.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' IsSmall is never read; it only selects this overload, whose folios all get InHouse 3 through
    ''' the three-argument GetObject.
    ''' </summary>
    Public Function LoadByNgayThang(ByRef NgayDau As Date, ByRef NgayCuoi As Date, ByRef IsSmall As Integer) As Boolean
        'Return True if success, False if failt
        Dim SQL As String
        Dim Cmd As New SqlClient.SqlCommand
        Dim Reader As SqlClient.SqlDataReader
        Dim mObj As BFOGroupFolio
        Dim mCollection As ArrayList
        Dim mRow() As Object
        Dim Row As Object
        Try
            SQL = Me.TableName & "_Load_ByNgayThang"
            Cmd.CommandText = SQL
            Cmd.Connection = Me.DBWork
            Cmd.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            Cmd.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            Cmd.CommandType = CommandType.StoredProcedure
            Reader = Cmd.ExecuteReader
            mCollection = New ArrayList
            While Reader.Read
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mCollection.Add(mRow)
                mRow = Nothing
            End While
            Reader.Close()
            For Each Row In mCollection
                If Me.GetObject(mObj, Row, 3) Then Me.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This overload and the IsSmall overload differ only in the type of their third parameter. A
    ''' Boolean argument such as True comes here to ACCWork, while an Integer such as 1 goes to the
    ''' SQL Server overload above.
    ''' </summary>
    Public Function LoadByNgayThang(ByRef NgayDau As Date, ByRef NgayCuoi As Date, ByRef IsAccess As Boolean) As Boolean
        'Return True if success, False if failt
        Dim SQL As String
        Dim Cmd As New OleDb.OleDbCommand
        Dim Reader As OleDb.OleDbDataReader
        Dim mObj As BFOGroupFolio
        Dim mCollection As ArrayList
        Dim mRow() As Object
        Dim Row As Object
        Try
            SQL = Me.TableName & "_Load_ByNgayThang"
            Cmd.CommandText = SQL
            Cmd.Connection = Me.ACCWork
            Cmd.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            Cmd.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            Cmd.CommandType = CommandType.StoredProcedure
            Reader = Cmd.ExecuteReader
            mCollection = New ArrayList
            While Reader.Read
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mCollection.Add(mRow)
                mRow = Nothing
            End While
            Reader.Close()
            For Each Row In mCollection
                If Me.GetObject(mObj, Row, -1) Then Me.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes each folio through the call that matches its own DataIOMethod: an Access query uses
    ''' Delete(True) and SQL Server uses Delete(). Folios with any other method are not deleted but
    ''' are still dropped by RemoveAll. If a delete throws, RemoveAll is never reached, so the
    ''' collection still holds every folio, including those already deleted.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        'Return True if success, False if failt
        Try
            Dim mObj As BFOGroupFolio
            For Each mObj In Me.mCol.Values
                If mObj.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mObj.Delete(True)
                ElseIf mObj.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObj.Delete()
                End If
            Next
            Me.RemoveAll()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uses the same dispatch as Delete(): folios whose DataIOMethod is neither an Access query nor
    ''' SQL Server are skipped. A throw stops the loop, so folios earlier in key order are saved and
    ''' later ones are not.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        'Return True if success, False if failt
        Try
            Dim mObj As BFOGroupFolio
            For Each mObj In Me.mCol.Values
                If mObj.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mObj.Save(True)
                ElseIf mObj.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObj.Save()
                End If
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Looks the folio up by key. A key that is not present gives Nothing, because SortedList
    ''' returns Nothing for a missing key. A key whose type cannot be compared with the stored keys
    ''' throws; the error is shown and Nothing is returned.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As BFOGroupFolio
        Get
            Try
                Item = CType(mCol(vntIndexKey), BFOGroupFolio)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        End Get

    End Property

    ''' <summary>
    ''' This is also a key lookup, not a position: the Integer is boxed and compared with the stored
    ''' keys. For example, with keys 0, 1 and 4 held, Item(2) returns Nothing and Item(4) returns
    ''' the third folio. An Integer argument picks this overload over the Object one.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal nPos As Integer) As BFOGroupFolio
        Get
            Try
                Item = CType(mCol(nPos), BFOGroupFolio)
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
    ''' Enumerates mCol.Values, so For Each over the collection yields folios in key order. Adding
    ''' or removing entries during such a loop makes the enumerator throw.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mCol.Values.GetEnumerator
    End Function

    Public Sub Remove(ByRef mObj As BFOGroupFolio)
        ' This removes the object itself, whatever key it was added with. An object that is not
        ' held is ignored without an error.
        Dim nIndex As Integer = mCol.IndexOfValue(mObj)
        If nIndex >= 0 Then mCol.RemoveAt(nIndex)
    End Sub

    ''' <summary>
    ''' Removing a key that is not present does nothing. A Nothing key throws ArgumentNullException,
    ''' which is shown in a box. The remaining keys are not renumbered, so the next one-argument Add
    ''' continues from the highest key left.
    ''' </summary>
    Public Sub Remove(ByRef Key As Object)
        Try
            mCol.Remove(Key)
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    Public Sub New()
        ' The table name is the prefix of every stored procedure name, for example
        ' DATA_FOGroupFolio_Load_ByParent, and it is copied into every folio that GetObject
        ' builds.
        Me.TableName = "DATA_FOGroupFolio"
    End Sub

    Public Sub New(ByVal Table As String)
        Me.TableName = "DATA_FOGroupFolio"
        ' Table replaces the default, so New("X") makes LoadAll call X_Load_All, and folios
        ' created by GetObject or InputData use X.
        Me.TableName = Table
    End Sub

    ''' <summary>
    ''' Opens frmGroupFolio for a new BFOGroupFolio that uses this collection's table name, saved
    ''' with the user mObjLogin. The result is the form's InputData flag after the dialog closes,
    ''' and it is set to True when the dialog ends with OK.
    ''' </summary>
    Public Overridable Function InputData(Optional ByRef frmCaption As String = "", Optional ByRef bIsSaveInput As Boolean = True, Optional ByRef mObjLogin As BNH_SECURYTY05.BSNguoiDung = Nothing) As Boolean
        'Return True if edit & save success
        Dim frmInput As New frmGroupFolio
        Try
            With frmInput
                ' The flag is set to True before the dialog opens, so the result stays True unless
                ' frmGroupFolio clears it; the OK check afterwards can only set it to True again.
                .InputData = True
                .IsSaveInput = bIsSaveInput
                .Col = Me
                ' The new folio gets only this collection's table name at this point, while the
                ' form reaches the collection itself through .Col.
                .mObject = New BFOGroupFolio(Me.TableName)
                .UserLogin = mObjLogin
                .mObject.SetControlToObject(frmInput)
                If (Trim(frmCaption) <> "") Then .Text = frmCaption
                .PrepareControls()
                .mObject.ShowObject()
                .SetStatusControls()
                .ShowDialog()
                If .DialogResult = DialogResult.OK Then
                    .InputData = True
                End If
            End With

            ' The flag is read before Dispose, and the form is not touched after that.
            InputData = frmInput.InputData
            frmInput.Dispose()
            frmInput = Nothing
            Exit Function
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    Public Function ShowToListView(ByVal Lv As ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        'Add Body by Manual
        'Load all record to listview
        If Not (Lv Is Nothing) Then
            ' Removing any custom comparer keeps the rows in the order they are added, so the Add
            ' New row stays first and the folios follow in key order.
            Lv.ListViewItemSorter = Nothing
        End If
        Dim NewItem As ListViewItem
        'Add 1 record is command Add New
        If AddItem Then
            Dim i, Count As Integer
            NewItem = New ListViewItem
            NewItem.Text = "Add New..." 'Caption on first column
            NewItem.Tag = "BNH_ADDNEW" 'Add New Tag to this listitem - Not Add this listitem to listview
            Lv.Items.Add(NewItem)
            Count = Lv.Columns.Count
            ' The empty sub-items give the row blank cells to the right of its caption, so it
            ' lines up with the folio rows.
            For i = 1 To Count
                NewItem.SubItems.Add("")
            Next
            ' Or keeps the existing style bits and adds Bold to them.
            NewItem.Font = New Font(NewItem.Font, NewItem.Font.Style Or FontStyle.Bold)
        End If

        'Add record to listview
        For Each mObj As BFOGroupFolio In Me.mCol.Values
            mObj.ShowToListView(Lv)
        Next mObj
        Return True
    End Function

    ''' <summary>
    ''' The folio objects themselves become the items, so SelectedItem is a folio and the text shown
    ''' comes from its ToString unless DisplayMember is set. The list is cleared first, so repeated
    ''' calls replace the items instead of appending.
    ''' </summary>
    Public Function ShowToComboBox(ByRef cbShow As ComboBox) As Boolean
        Try
            Dim mObj As BFOGroupFolio
            cbShow.Items.Clear()
            For Each mObj In Me.mCol.Values
                cbShow.Items.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Empties each folio's ColFolios and ColPayments before clearing the list. Folios that are
    ''' still referenced elsewhere, for example in a FindAllChildrent result, lose their children as
    ''' well.
    ''' </summary>
    Public Sub RemoveAll()
        For Each mObj As BFOGroupFolio In Me
            mObj.ColFolios.RemoveAll()
            mObj.ColPayments.RemoveAll()
        Next

        Me.mCol.Clear()
    End Sub
    ''' <summary>
    ''' Hands IsAccess straight to each folio's Save. A throw stops the loop, leaving folios earlier
    ''' in key order saved and the later ones not.
    ''' </summary>
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        'Return True if success, False if failt
        Try
            For Each mObj As BFOGroupFolio In Me
                mObj.Save(IsAccess)
            Next

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        'Return True if success, False if failt
        Try
            ' Loops over an ArrayList copy because each folio is removed from mCol inside the
            ' loop, and changing mCol while enumerating it directly would throw. Unlike Delete(),
            ' this does not empty each folio's child collections.
            For Each mObj As BFOGroupFolio In New ArrayList(Me.mCol.Values)
                mObj.Delete(IsAccess)
                ' Each folio is removed right after its own delete, so if a delete throws, that
                ' folio and all those after it stay in the collection.
                Me.mCol.RemoveAt(Me.mCol.IndexOfValue(mObj))
            Next

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Adds into the ByRef totals without resetting them, so callers must start them at 0 or they
    ''' get a running sum. For example, folios with TongSoTien 100 and 250 and payments of 50
    ''' (PaymentBy.ID 1), 200 (ID 2) and 30 (ID 3) add 350 to TongDoanhThu, 50 to TienMat and 200 to
    ''' CC, and the 30 is counted in none of them. A throw leaves the totals partly summed.
    ''' </summary>
    Public Function StatisticRevenue(ByRef TongDoanhThu As Double, ByRef TienMat As Double, ByRef CC As Double) As Boolean
        Try
            For Each mObj As BFOGroupFolio In Me
                TongDoanhThu = TongDoanhThu + mObj.TongSoTien
                For Each mPayment As BFOPayment In mObj.ColPayments
                    If mPayment.PaymentBy.ID = 1 Then TienMat = TienMat + mPayment.SoTien
                    If mPayment.PaymentBy.ID = 2 Then CC = CC + mPayment.SoTien
                Next
            Next

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' This flag is kept only on the collection; InputData takes its own bIsSaveInput argument
    ''' instead of reading it.
    ''' </summary>
    Public Property IsSaveInput() As Boolean
        Get
            Return mvarIsSaveInput
        End Get
        Set(ByVal value As Boolean)
            mvarIsSaveInput = value
        End Set
    End Property
    Private mvarIsSaveInput As Boolean

    ''' <summary>
    ''' Copied into each folio built by GetObject or GetObject1 when not Nothing.
    ''' </summary>
    Public Property ReportFileNameDraft() As String
        Get
            Return mvarReportFileNameDraft
        End Get
        Set(ByVal value As String)
            mvarReportFileNameDraft = value
        End Set
    End Property
    Private mvarReportFileNameDraft As String

    ''' <summary>
    ''' Copied the same way as ReportFileNameDraft: only a value that is not Nothing reaches the
    ''' folios.
    ''' </summary>
    Public Property ReportFileNameFolio() As String
        Get
            Return mvarReportFileNameFolio
        End Get
        Set(ByVal value As String)
            mvarReportFileNameFolio = value
        End Set
    End Property
    Private mvarReportFileNameFolio As String

    ''' <summary>
    ''' When left as Nothing, GetObject and GetObject1 do not touch the TableName of each folio's
    ''' NguoiDung.
    ''' </summary>
    Public Property TableNameNguoiDung() As String
        Get
            Return mvarTableNameNguoiDung
        End Get
        Set(ByVal value As String)
            mvarTableNameNguoiDung = value
        End Set
    End Property
    Private mvarTableNameNguoiDung As String

    ''' <summary>
    ''' Applied to each folio's ColFolios in GetObject when set; GetObject1 does not load child
    ''' folios, so it does not use this value.
    ''' </summary>
    Public Property TableNameColFolios() As String
        Get
            Return mvarTableNameColFolios
        End Get
        Set(ByVal value As String)
            mvarTableNameColFolios = value
        End Set
    End Property
    Private mvarTableNameColFolios As String

    ''' <summary>
    ''' Applied to each folio's ColPayments before its LoadByParent call, in both GetObject
    ''' overloads and in GetObject1.
    ''' </summary>
    Public Property TableNameColPayments() As String
        Get
            Return mvarTableNameColPayments
        End Get
        Set(ByVal value As String)
            mvarTableNameColPayments = value
        End Set
    End Property
    Private mvarTableNameColPayments As String


End Class
End Namespace
