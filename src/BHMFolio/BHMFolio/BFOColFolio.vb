' Holds folio lines (BFOFolio) in a SortedList keyed by integers or by line ID. It fills the list
' from stored procedures over SQL Server (DBWork) or OleDb (ACCWork), and it computes folio totals
' from the lines it has loaded. Each Load method runs the procedure named TableName plus a suffix
' and copies every row into its own object array. It then closes the reader, turns each array into
' a BFOFolio through GetObject, and appends it with the auto-key Add. Loads add to what is already
' held, so call RemoveAll first when a reload should replace the contents. Save, Delete, the
' totals, the splits and the list and combo display all walk the lines in ascending key order.
Imports System.Data.SqlClient
Namespace BHMFolio
Public Class BFOColFolio
    Inherits FentaNor.ZENLETECBaseDataClass
    Implements IEnumerable
    'Khai bao bien cuc bo
    Private mCol As New SortedList
    'Cac bien luu tru noi tai
    Private mvarIsSaveInput As Boolean
    ''' <summary>
    ''' Copied onto each line that GetObject builds, and onto the collection that ReIndex returns,
    ''' but only when it is not Nothing; otherwise a line keeps its own default.
    ''' </summary>
    Private mvarReportFileNameDraft As String
    Private mvarReportFileNameFolio As String
    Private mvarObjectParent As Object
    Private mvarTableNameInHouse As String
    Private mvarTableNameInHouseFrom As String
    ''' <summary>
    ''' GetObject applies this table name only to each line's NguoiDung before loading it;
    ''' NguoiDung2 is loaded with whatever table name it already has.
    ''' </summary>
    Private mvarTableNameNguoiDung As String

    Public Property ObjectParent() As Object
        Get
            ObjectParent = mvarObjectParent
        End Get
        Set(ByVal Value As Object)
            mvarObjectParent = Value
        End Set
    End Property

    ''' <summary>
    ''' InputData takes its own bIsSaveInput argument and passes that to the form; it does not read
    ''' this property.
    ''' </summary>
    Public Property IsSaveInput() As Boolean
        Get
            IsSaveInput = mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property

    Public Property ReportFileNameDraft() As String
        Get
            ReportFileNameDraft = mvarReportFileNameDraft
        End Get
        Set(ByVal Value As String)
            mvarReportFileNameDraft = Value
        End Set
    End Property

    Public Property ReportFileNameFolio() As String
        Get
            ReportFileNameFolio = mvarReportFileNameFolio
        End Get
        Set(ByVal Value As String)
            mvarReportFileNameFolio = Value
        End Set
    End Property

    Public Property TableNameInHouse() As String
        Get
            TableNameInHouse = mvarTableNameInHouse
        End Get
        Set(ByVal Value As String)
            mvarTableNameInHouse = Value
        End Set
    End Property

    Public Property TableNameInHouseFrom() As String
        Get
            TableNameInHouseFrom = mvarTableNameInHouseFrom
        End Get
        Set(ByVal Value As String)
            mvarTableNameInHouseFrom = Value
        End Set
    End Property

    Public Property TableNameNguoiDung() As String
        Get
            TableNameNguoiDung = mvarTableNameNguoiDung
        End Get
        Set(ByVal Value As String)
            mvarTableNameNguoiDung = Value
        End Set
    End Property

    ''' <summary>
    ''' Keys the line one past the highest key. A collection filled only through this overload holds
    ''' keys 0..n-1 and enumerates them in the order they were added. All keys in one collection
    ''' must be comparable with each other, because SortedList compares keys to keep its order.
    ''' Mixing this overload with the ID or custom-key overloads can throw.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOFolio)
        Try
            ' The key is one past the highest key, e.g. with keys 0, 1, 2 held the new key is 3,
            ' also after a Remove.
            Dim nNext As Integer = 0
            If mCol.Count > 0 Then nNext = CInt(mCol.GetKey(mCol.Count - 1)) + 1
            ' Keys from this overload only grow, so two auto-keyed adds never collide with each
            ' other, even after Remove has left gaps.
            mCol.Add(nNext, mObj)
        Catch ex As Exception
            ' On failure the line is not added and the caller gets no signal beyond the message
            ' box, because this is a Sub.
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The key may be any object, but it must be comparable with the keys already held. A key
    ''' already present makes SortedList throw ArgumentException, which is shown here, and the line
    ''' is not added.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOFolio, ByRef Key As Object)
        Try
            mCol.Add(Key, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The value of KeyID is never read; choosing this overload keys the line by mObj.ID. A second
    ''' line with the same ID is rejected with a message box, and the first line stays in place.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOFolio, ByRef KeyID As Boolean)
        Try
            mCol.Add(mObj.ID, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new line from one buffered row in the wide layout of 54 columns (indexes 0 to 53).
    ''' On any error the message is shown and the function returns its Boolean default, False, which
    ''' makes every Load caller stop.
    ''' </summary>
    Private Function GetObject(ByRef mObj As BFOFolio, ByRef mRow As Object) As Boolean
        Try
            mObj = New BFOFolio
            ' The line inherits this collection's connection, IO method and title, so its own
            ' Save, Delete and Load calls go to the same database.
            mObj.DBWork = Me.DBWork
            mObj.TableName = TableName
            mObj.DataIOMethod = Me.DataIOMethod
            mObj.Title = Me.Title
            If Not ReportFileNameDraft Is Nothing Then
                mObj.ReportFileNameDraft = ReportFileNameDraft
            End If
            If Not ReportFileNameFolio Is Nothing Then
                mObj.ReportFileNameFolio = ReportFileNameFolio
            End If

            ' IIf evaluates both arguments before choosing, so mRow(n) is always read. A row
            ' shorter than the index throws here even when the value would have been NULL. A NULL
            ' becomes the fallback, e.g. a NULL ID gives 0.
            mObj.ID = IIf(Not IsDBNull(mRow(0)), mRow(0), 0)
            mObj.Parent = IIf(Not IsDBNull(mRow(1)), mRow(1), 0)
            mObj.NgayThang = IIf(Not IsDBNull(mRow(2)), mRow(2), 0)
            mObj.InHouse = IIf(Not IsDBNull(mRow(3)), mRow(3), 0)
            mObj.InHouseFrom = IIf(Not IsDBNull(mRow(4)), mRow(4), 0)
            mObj.ParentRoot = IIf(Not IsDBNull(mRow(5)), mRow(5), 0)
            mObj.FlagParent = IIf(Not IsDBNull(mRow(6)), mRow(6), 0)
            mObj.Audited = IIf(Not IsDBNull(mRow(7)), mRow(7), 0)
            mObj.DateCreate = IIf(Not IsDBNull(mRow(8)), mRow(8), 0)
            mObj.Ma = IIf(Not IsDBNull(mRow(9)), mRow(9), "")
            mObj.DienGiai = IIf(Not IsDBNull(mRow(10)), mRow(10), "")
            mObj.DonVi = IIf(Not IsDBNull(mRow(11)), mRow(11), "")
            mObj.DonGia = IIf(Not IsDBNull(mRow(12)), mRow(12), 0)
            mObj.SoLuong = IIf(Not IsDBNull(mRow(13)), mRow(13), 0)
            mObj.ThanhTien = IIf(Not IsDBNull(mRow(14)), mRow(14), 0)
            mObj.Status = IIf(Not IsDBNull(mRow(15)), mRow(15), 0)
            ' This only sets the key; the user record is loaded further down, after every column
            ' has been read.
            mObj.NguoiDung.ID = IIf(Not IsDBNull(mRow(16)), mRow(16), 0)
            mObj.TGTN = IIf(Not IsDBNull(mRow(17)), mRow(17), 0)
            mObj.CapDo = IIf(Not IsDBNull(mRow(18)), mRow(18), 0)
            mObj.Tag = IIf(Not IsDBNull(mRow(19)), mRow(19), 0)
            mObj.FlagType = IIf(Not IsDBNull(mRow(20)), mRow(20), 0)
            mObj.ParentMe = IIf(Not IsDBNull(mRow(21)), mRow(21), 0)
            mObj.Guest = IIf(Not IsDBNull(mRow(22)), mRow(22), 0)
            mObj.SoPhong = IIf(Not IsDBNull(mRow(23)), mRow(23), "")
            mObj.Location = IIf(Not IsDBNull(mRow(24)), mRow(24), 0)
            mObj.Rebate = IIf(Not IsDBNull(mRow(25)), mRow(25), 0)
            mObj.MaTK = IIf(Not IsDBNull(mRow(26)), mRow(26), "")
            mObj.ThanhTien1 = IIf(Not IsDBNull(mRow(27)), mRow(27), 0)
            mObj.IDChild = IIf(Not IsDBNull(mRow(28)), mRow(28), 0)
            mObj.Condense = IIf(Not IsDBNull(mRow(29)), mRow(29), 0)
            mObj.Suplement = IIf(Not IsDBNull(mRow(30)), mRow(30), "")
            mObj.Adjustment = IIf(Not IsDBNull(mRow(31)), mRow(31), "")
            ' The two transfer flags fall back to False rather than 0.
            mObj.TransferToAR = IIf(Not IsDBNull(mRow(32)), mRow(32), False)
            mObj.NguoiDung2.ID = IIf(Not IsDBNull(mRow(33)), mRow(33), 0)
            mObj.Debitor = IIf(Not IsDBNull(mRow(34)), mRow(34), 0)
            mObj.TransferToAC = IIf(Not IsDBNull(mRow(35)), mRow(35), False)
            mObj.InHouseOrigin = IIf(Not IsDBNull(mRow(36)), mRow(36), 0)
            mObj.ThanhTienVND = IIf(Not IsDBNull(mRow(37)), mRow(37), 0)
            mObj.ThanhTien1VND = IIf(Not IsDBNull(mRow(38)), mRow(38), 0)
            mObj.TyGia = IIf(Not IsDBNull(mRow(39)), mRow(39), 0)
            mObj.RecID_PH11 = IIf(Not IsDBNull(mRow(40)), mRow(40), 0)
            mObj.RecID_PH15 = IIf(Not IsDBNull(mRow(41)), mRow(41), 0)
            mObj.FlagType2 = IIf(Not IsDBNull(mRow(42)), mRow(42), 0)
            ' Columns 43 to 53 are read only if the procedure returns them. The first missing
            ' index throws IndexOutOfRangeException, which is swallowed, and that field and all
            ' later ones keep BFOFolio's defaults. For example, a 46-column row sets GUID,
            ' ParentGUID and InHouseOriginGUID and nothing after them.
            Try 'Bo sung cho phu hop voi phap toan
                mObj.GUID = IIf(Not IsDBNull(mRow(43)), mRow(43), System.Guid.Empty)
                mObj.ParentGUID = IIf(Not IsDBNull(mRow(44)), mRow(44), System.Guid.Empty)
                mObj.InHouseOriginGUID = IIf(Not IsDBNull(mRow(45)), mRow(45), System.Guid.Empty)
                mObj.InHouseGUID = IIf(Not IsDBNull(mRow(46)), mRow(46), System.Guid.Empty)
                mObj.InHouseFromGUID = IIf(Not IsDBNull(mRow(47)), mRow(47), System.Guid.Empty)
                mObj.ParentRootGUID = IIf(Not IsDBNull(mRow(48)), mRow(48), System.Guid.Empty)
                mObj.HotelID = IIf(Not IsDBNull(mRow(49)), mRow(49), 0)
                mObj.HotelGUID = IIf(Not IsDBNull(mRow(50)), mRow(50), System.Guid.Empty)
                mObj.OutletCode = IIf(Not IsDBNull(mRow(51)), mRow(51), "")
                mObj.DockGUID = IIf(Not IsDBNull(mRow(52)), mRow(52), System.Guid.Empty)
                mObj.PackageCode = IIf(Not IsDBNull(mRow(53)), mRow(53), "")
            Catch ex As Exception
            End Try
            ' HotelGUID is read again in its own Try, so it is still set when an earlier
            ' assignment in the block above threw for a reason other than a short row, such as a
            ' failed conversion at HotelID. A row with no column 50 throws here too, and the error
            ' is ignored.
            Try
                mObj.HotelGUID = IIf(Not IsDBNull(mRow(50)), mRow(50), System.Guid.Empty)
            Catch ex As Exception
            End Try
            ' NguoiDung.Load runs for every row, even when its ID fell back to 0, so a load of n
            ' rows makes n further user queries on DBWork.
            mObj.NguoiDung.DBWork = Me.DBWork
            mObj.NguoiDung.DataIOMethod = Me.DataIOMethod
            If Not TableNameNguoiDung Is Nothing Then
                mObj.NguoiDung.TableName = TableNameNguoiDung
            End If
            mObj.NguoiDung.Load()
            ' The second user is loaded only for a positive ID; a NULL column gives 0 and skips
            ' the query.
            If mObj.NguoiDung2.ID > 0 Then
                mObj.NguoiDung2.DBWork = Me.DBWork
                mObj.NguoiDung2.DataIOMethod = Me.DataIOMethod
                mObj.NguoiDung2.Load()
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Builds a line from the narrow layout of 47 columns (0 to 46), which the Access loads and
    ''' LoadByInHouse use. It never sets ThanhTienVND, ThanhTien1VND, TyGia, RecID_PH11, RecID_PH15,
    ''' FlagType2, DockGUID or PackageCode. InHouseFrom is always taken from mObjInHouse, not from
    ''' the row.
    ''' </summary>
    Private Function GetObject(ByRef mObj As BFOFolio, ByRef mRow As Object, ByRef mObjInHouse As Integer) As Boolean
        Try
            mObj = New BFOFolio
            mObj.DBWork = Me.DBWork
            mObj.TableName = TableName
            mObj.DataIOMethod = Me.DataIOMethod
            mObj.Title = Me.Title
            If Not ReportFileNameDraft Is Nothing Then
                mObj.ReportFileNameDraft = ReportFileNameDraft
            End If
            If Not ReportFileNameFolio Is Nothing Then
                mObj.ReportFileNameFolio = ReportFileNameFolio
            End If

            mObj.ID = IIf(Not IsDBNull(mRow(0)), mRow(0), 0)
            mObj.Parent = IIf(Not IsDBNull(mRow(1)), mRow(1), 0)
            mObj.NgayThang = IIf(Not IsDBNull(mRow(2)), mRow(2), 0)
            mObj.InHouse = IIf(Not IsDBNull(mRow(3)), mRow(3), 0)
            mObj.InHouseFrom = IIf(Not IsDBNull(mRow(4)), mRow(4), 0)
            mObj.ParentRoot = IIf(Not IsDBNull(mRow(5)), mRow(5), 0)
            mObj.FlagParent = IIf(Not IsDBNull(mRow(6)), mRow(6), 0)
            mObj.Audited = IIf(Not IsDBNull(mRow(7)), mRow(7), 0)
            mObj.DateCreate = IIf(Not IsDBNull(mRow(8)), mRow(8), 0)
            mObj.Ma = IIf(Not IsDBNull(mRow(9)), mRow(9), "")
            mObj.DienGiai = IIf(Not IsDBNull(mRow(10)), mRow(10), "")
            mObj.DonVi = IIf(Not IsDBNull(mRow(11)), mRow(11), "")
            mObj.DonGia = IIf(Not IsDBNull(mRow(12)), mRow(12), 0)
            mObj.SoLuong = IIf(Not IsDBNull(mRow(13)), mRow(13), 0)
            mObj.ThanhTien = IIf(Not IsDBNull(mRow(14)), mRow(14), 0)
            mObj.Status = IIf(Not IsDBNull(mRow(15)), mRow(15), 0)
            mObj.NguoiDung.ID = IIf(Not IsDBNull(mRow(16)), mRow(16), 0)
            mObj.TGTN = IIf(Not IsDBNull(mRow(17)), mRow(17), 0)
            mObj.CapDo = IIf(Not IsDBNull(mRow(18)), mRow(18), 0)
            mObj.Tag = IIf(Not IsDBNull(mRow(19)), mRow(19), 0)
            mObj.FlagType = IIf(Not IsDBNull(mRow(20)), mRow(20), 0)
            mObj.ParentMe = IIf(Not IsDBNull(mRow(21)), mRow(21), 0)
            mObj.Guest = IIf(Not IsDBNull(mRow(22)), mRow(22), 0)
            mObj.SoPhong = IIf(Not IsDBNull(mRow(23)), mRow(23), "")
            mObj.Location = IIf(Not IsDBNull(mRow(24)), mRow(24), 0)
            mObj.Rebate = IIf(Not IsDBNull(mRow(25)), mRow(25), 0)
            mObj.MaTK = IIf(Not IsDBNull(mRow(26)), mRow(26), "")
            mObj.ThanhTien1 = IIf(Not IsDBNull(mRow(27)), mRow(27), 0)
            mObj.IDChild = IIf(Not IsDBNull(mRow(28)), mRow(28), 0)
            mObj.Condense = IIf(Not IsDBNull(mRow(29)), mRow(29), 0)
            mObj.Suplement = IIf(Not IsDBNull(mRow(30)), mRow(30), "")
            mObj.Adjustment = IIf(Not IsDBNull(mRow(31)), mRow(31), "")
            mObj.TransferToAR = IIf(Not IsDBNull(mRow(32)), mRow(32), False)
            mObj.NguoiDung2.ID = IIf(Not IsDBNull(mRow(33)), mRow(33), 0)
            mObj.Debitor = IIf(Not IsDBNull(mRow(34)), mRow(34), 0)
            mObj.TransferToAC = IIf(Not IsDBNull(mRow(35)), mRow(35), False)
            mObj.InHouseOrigin = IIf(Not IsDBNull(mRow(36)), mRow(36), 0)
            ' Same guard as in the wide layout: a row shorter than 47 columns stops at the first
            ' missing index and leaves the remaining GUID, hotel and outlet fields at their
            ' defaults.
            Try 'Bo sung cho phu hop voi phap toan
                mObj.GUID = IIf(Not IsDBNull(mRow(37)), mRow(37), System.Guid.Empty)
                mObj.ParentGUID = IIf(Not IsDBNull(mRow(38)), mRow(38), System.Guid.Empty)
                ' Column 39 is not read in this layout; InHouseOriginGUID comes from column 40.
                mObj.InHouseOriginGUID = IIf(Not IsDBNull(mRow(40)), mRow(40), System.Guid.Empty)
                mObj.InHouseGUID = IIf(Not IsDBNull(mRow(41)), mRow(41), System.Guid.Empty)
                mObj.InHouseFromGUID = IIf(Not IsDBNull(mRow(42)), mRow(42), System.Guid.Empty)
                mObj.ParentRootGUID = IIf(Not IsDBNull(mRow(43)), mRow(43), System.Guid.Empty)
                mObj.HotelID = IIf(Not IsDBNull(mRow(44)), mRow(44), 0)
                mObj.HotelGUID = IIf(Not IsDBNull(mRow(45)), mRow(45), System.Guid.Empty)
                mObj.OutletCode = IIf(Not IsDBNull(mRow(46)), mRow(46), "")
            Catch ex As Exception
            End Try
            'Xac dinh lai InHouseFrom theo mObjInHouse
            mObj.InHouseFrom = mObjInHouse
            ' From here on the step matches the wide layout: one user query per row, and a second
            ' one only when NguoiDung2.ID is positive.
            mObj.NguoiDung.DBWork = Me.DBWork
            mObj.NguoiDung.DataIOMethod = Me.DataIOMethod
            If Not TableNameNguoiDung Is Nothing Then
                mObj.NguoiDung.TableName = TableNameNguoiDung
            End If
            mObj.NguoiDung.Load()
            If mObj.NguoiDung2.ID > 0 Then
                mObj.NguoiDung2.DBWork = Me.DBWork
                mObj.NguoiDung2.DataIOMethod = Me.DataIOMethod
                mObj.NguoiDung2.Load()
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Runs TableName &amp; "_Load_All" on DBWork; with the default table this is
    ''' DATA_FOFolio_Load_All. Each row is appended after the highest existing key, so calling it
    ''' twice without RemoveAll holds every line twice.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim Command As New SqlClient.SqlCommand
        Dim Reader As SqlDataReader = Nothing
        Try
            Dim mStore As String = TableName & "_Load_All"
            Command.CommandText = mStore
            Command.Connection = DBWork
            Command.CommandType = CommandType.StoredProcedure
            ' ExecuteReader needs DBWork to be open already; nothing here opens or closes the
            ' connection.
            Reader = Command.ExecuteReader
            Dim mvarList As New ArrayList
            Dim mRow() As Object
            Do While Reader.Read
                ' A fresh array for each row is required, because GetValues fills the array it is
                ' given. Reusing one array would leave every list entry pointing at the last row's
                ' values.
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mvarList.Add(mRow)
                mRow = Nothing
            Loop
            ' The reader is closed before any line is built because GetObject loads users through
            ' the same DBWork connection. A SqlConnection with an open reader cannot run another
            ' command unless MARS is enabled.
            Reader.Close()
            Dim obj As Object
            For Each obj In mvarList
                Dim Data As BFOFolio
                ' A failed row ends the load with False, but the rows added before it stay in the
                ' collection.
                If Not GetObject(Data, obj) Then Return False
                ' Added with the next key, after anything already in the collection.
                Me.Add(Data)
                Data = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            ' Any error closes the reader and shows the message. The function then returns False,
            ' its default, and keeps the lines added before the error.
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' The value of IsAccess is never read; any Boolean selects the OleDb path on ACCWork. Rows go
    ''' through the narrow layout with -1, so every line loaded here has InHouseFrom = -1.
    ''' </summary>
    Public Function LoadAll(ByRef IsAccess As Boolean) As Boolean
        Dim Command As New OleDb.OleDbCommand
        Dim Reader As OleDb.OleDbDataReader = Nothing
        Try
            Dim mStore As String = TableName & "_Load_All"
            Command.CommandText = mStore
            Command.Connection = ACCWork
            ' The procedure name is passed to the OleDb provider as a stored procedure, so the
            ' Access database needs a saved query with that exact name.
            Command.CommandType = CommandType.StoredProcedure
            Reader = Command.ExecuteReader
            Dim mvarList As New ArrayList
            Dim mRow() As Object
            Do While Reader.Read
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mvarList.Add(mRow)
                mRow = Nothing
            Loop
            Reader.Close()
            Dim obj As Object
            For Each obj In mvarList
                Dim Data As BFOFolio
                If Not GetObject(Data, obj, -1) Then Return False
                Me.Add(Data)
                Data = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Collects the lines whose Parent equals ParentID into a new collection built with the default
    ''' constructor, so its TableName is DATA_FOFolio and DBWork is not copied. The same BFOFolio
    ''' objects are shared, not copied, and are rekeyed 0..n-1 in this collection's key order. For
    ''' example, Parent values 5, 7, 5 with ParentID 5 give two lines keyed 0 and 1. On error it
    ''' returns Nothing.
    ''' </summary>
    Public Function FindAllChildrent(ByRef ParentID As Integer) As BFOColFolio
        Try
            Dim mColReturn As New BFOColFolio
            Dim obj As BFOFolio
            For Each obj In mCol.Values
                If obj.Parent = ParentID Then
                    mColReturn.Add(obj)
                End If
            Next
            Return mColReturn
        Catch Ex As Exception
            MessageBox.Show(Ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Loads the lines of one parent through TableName &amp; "_Load_ByParent", appending them to
    ''' the current contents.
    ''' </summary>
    Public Function LoadByParent(ByRef Parent As Integer) As Boolean
        Dim Command As New SqlClient.SqlCommand
        Dim Reader As SqlDataReader = Nothing
        Try
            Dim mStore As String = TableName & "_Load_ByParent"
            Command.CommandText = mStore
            Command.Connection = DBWork
            ' AddWithValue infers the SQL type from the .NET value, here an Integer that is sent
            ' as Int.
            Command.Parameters.AddWithValue("@mvarParent", Parent)
            Command.CommandType = CommandType.StoredProcedure

            Reader = Command.ExecuteReader
            Dim mvarList As New ArrayList
            Dim mRow() As Object
            Do While Reader.Read
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mvarList.Add(mRow)
                mRow = Nothing
            Loop
            Reader.Close()
            Dim obj As Object
            For Each obj In mvarList
                Dim Data As BFOFolio
                If Not GetObject(Data, obj) Then Return False
                Me.Add(Data)
                Data = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Access form of LoadByParent. IsAccess is never read, and lines get InHouseFrom = -1 from the
    ''' narrow layout.
    ''' </summary>
    Public Function LoadByParent(ByRef Parent As Integer, ByRef IsAccess As Boolean) As Boolean
        Dim Command As New OleDb.OleDbCommand
        Dim Reader As OleDb.OleDbDataReader = Nothing
        Try
            Dim mStore As String = TableName & "_Load_ByParent"
            Command.CommandText = mStore
            Command.Connection = ACCWork
            ' OleDb matches parameters by position, not by name, so the saved query must take the
            ' parent as its first parameter.
            Command.Parameters.AddWithValue("@mvarParent", Parent)
            Command.CommandType = CommandType.StoredProcedure

            Reader = Command.ExecuteReader
            Dim mvarList As New ArrayList
            Dim mRow() As Object
            Do While Reader.Read
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mvarList.Add(mRow)
                mRow = Nothing
            Loop
            Reader.Close()
            Dim obj As Object
            For Each obj In mvarList
                Dim Data As BFOFolio
                If Not GetObject(Data, obj, -1) Then Return False
                Me.Add(Data)
                Data = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Loads the lines whose code matches Ma through TableName &amp; "_Load_ByMa"; how the match is
    ''' done is up to the stored procedure.
    ''' </summary>
    Public Function LoadByMa(ByRef Ma As String) As Boolean
        Dim Command As New SqlClient.SqlCommand
        Dim Reader As SqlDataReader = Nothing
        Try
            Dim mStore As String = TableName & "_Load_ByMa"
            Command.CommandText = mStore
            Command.Connection = DBWork
            ' Ma is sent as it is, without trimming; a Nothing string would make AddWithValue
            ' create a parameter with no value.
            Command.Parameters.AddWithValue("@mvarMa", Ma)
            Command.CommandType = CommandType.StoredProcedure

            Reader = Command.ExecuteReader
            Dim mvarList As New ArrayList
            Dim mRow() As Object
            Do While Reader.Read
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mvarList.Add(mRow)
                mRow = Nothing
            Loop
            Reader.Close()
            Dim obj As Object
            For Each obj In mvarList
                Dim Data As BFOFolio
                If Not GetObject(Data, obj) Then Return False
                Me.Add(Data)
                Data = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Access form of LoadByMa, using the narrow layout with InHouseFrom = -1; IsAccess is never
    ''' read.
    ''' </summary>
    Public Function LoadByMa(ByRef Ma As String, ByRef IsAccess As Boolean) As Boolean
        Dim Command As New OleDb.OleDbCommand
        Dim Reader As OleDb.OleDbDataReader = Nothing
        Try
            Dim mStore As String = TableName & "_Load_ByMa"
            Command.CommandText = mStore
            Command.Connection = ACCWork
            Command.Parameters.AddWithValue("@mvarMa", Ma)
            Command.CommandType = CommandType.StoredProcedure

            Reader = Command.ExecuteReader
            Dim mvarList As New ArrayList
            Dim mRow() As Object
            Do While Reader.Read
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mvarList.Add(mRow)
                mRow = Nothing
            Loop
            Reader.Close()
            Dim obj As Object
            For Each obj In mvarList
                Dim Data As BFOFolio
                If Not GetObject(Data, obj, -1) Then Return False
                Me.Add(Data)
                Data = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Any pattern matching happens inside TableName &amp; "_Load_LikeMa"; no wildcard characters
    ''' are added to Ma here.
    ''' </summary>
    Public Function LoadLikeMa(ByRef Ma As String) As Boolean
        Dim Command As New SqlClient.SqlCommand
        Dim Reader As SqlDataReader = Nothing
        Try
            Dim mStore As String = TableName & "_Load_LikeMa"
            Command.CommandText = mStore
            Command.Connection = DBWork
            Command.Parameters.AddWithValue("@mvarMa", Ma)
            Command.CommandType = CommandType.StoredProcedure

            Reader = Command.ExecuteReader
            Dim mvarList As New ArrayList
            Dim mRow() As Object
            Do While Reader.Read
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mvarList.Add(mRow)
                mRow = Nothing
            Loop
            Reader.Close()
            Dim obj As Object
            For Each obj In mvarList
                Dim Data As BFOFolio
                If Not GetObject(Data, obj) Then Return False
                Me.Add(Data)
                Data = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Access form of LoadLikeMa: OleDb on ACCWork, narrow layout, InHouseFrom = -1.
    ''' </summary>
    Public Function LoadLikeMa(ByRef Ma As String, ByRef IsAccess As Boolean) As Boolean
        Dim Command As New OleDb.OleDbCommand
        Dim Reader As OleDb.OleDbDataReader = Nothing
        Try
            Dim mStore As String = TableName & "_Load_LikeMa"
            Command.CommandText = mStore
            Command.Connection = ACCWork
            Command.Parameters.AddWithValue("@mvarMa", Ma)
            Command.CommandType = CommandType.StoredProcedure

            Reader = Command.ExecuteReader
            Dim mvarList As New ArrayList
            Dim mRow() As Object
            Do While Reader.Read
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mvarList.Add(mRow)
                mRow = Nothing
            Loop
            Reader.Close()
            Dim obj As Object
            For Each obj In mvarList
                Dim Data As BFOFolio
                If Not GetObject(Data, obj, -1) Then Return False
                Me.Add(Data)
                Data = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Loads the lines between NgayDau and NgayCuoi through TableName &amp; "_Load_ByNgayThang".
    ''' Whether the end dates are inclusive is decided by the stored procedure.
    ''' </summary>
    Public Function LoadByNgayThang(ByRef NgayDau As Date, ByRef NgayCuoi As Date) As Boolean
        Dim Command As New SqlClient.SqlCommand
        Dim Reader As SqlDataReader = Nothing
        Try
            Dim mStore As String = TableName & "_Load_ByNgayThang"
            Command.CommandText = mStore
            Command.Connection = DBWork
            Command.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            Command.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            Command.CommandType = CommandType.StoredProcedure

            Reader = Command.ExecuteReader
            Dim mvarList As New ArrayList
            Dim mRow() As Object
            Do While Reader.Read
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mvarList.Add(mRow)
                mRow = Nothing
            Loop
            Reader.Close()
            Dim obj As Object
            For Each obj In mvarList
                Dim Data As BFOFolio
                If Not GetObject(Data, obj) Then Return False
                Me.Add(Data)
                Data = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same date range and the same wide layout as LoadByNgayThang, but through the ParentMe
    ''' procedure, which decides which lines it returns.
    ''' </summary>
    Public Function LoadByNgayThangParentMe(ByRef NgayDau As Date, ByRef NgayCuoi As Date) As Boolean
        Dim Command As New SqlClient.SqlCommand
        Dim Reader As SqlDataReader = Nothing
        Try
            Dim mStore As String = TableName & "_Load_ByNgayThangParentMe"
            Command.CommandText = mStore
            Command.Connection = DBWork
            Command.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            Command.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            Command.CommandType = CommandType.StoredProcedure

            Reader = Command.ExecuteReader
            Dim mvarList As New ArrayList
            Dim mRow() As Object
            Do While Reader.Read
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mvarList.Add(mRow)
                mRow = Nothing
            Loop
            Reader.Close()
            Dim obj As Object
            For Each obj In mvarList
                Dim Data As BFOFolio
                If Not GetObject(Data, obj) Then Return False
                Me.Add(Data)
                Data = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Access form of the date-range load; IsAccess is never read, and lines get InHouseFrom = -1.
    ''' </summary>
    Public Function LoadByNgayThang(ByRef NgayDau As Date, ByRef NgayCuoi As Date, ByRef IsAccess As Boolean) As Boolean
        Dim Command As New OleDb.OleDbCommand
        Dim Reader As OleDb.OleDbDataReader = Nothing
        Try
            Dim mStore As String = TableName & "_Load_ByNgayThang"
            Command.CommandText = mStore
            Command.Connection = ACCWork
            ' OleDb binds by position, so NgayDau must stay first and NgayCuoi second, in the
            ' order the saved query declares them.
            Command.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            Command.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            Command.CommandType = CommandType.StoredProcedure

            Reader = Command.ExecuteReader
            Dim mvarList As New ArrayList
            Dim mRow() As Object
            Do While Reader.Read
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mvarList.Add(mRow)
                mRow = Nothing
            Loop
            Reader.Close()
            Dim obj As Object
            For Each obj In mvarList
                Dim Data As BFOFolio
                If Not GetObject(Data, obj, -1) Then Return False
                Me.Add(Data)
                Data = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Deletes each line from the store matching its own DataIOMethod, then empties the collection.
    ''' Lines with any other IO method are not deleted but are still removed from the collection. If
    ''' one line's delete throws, the loop stops before RemoveAll, so every line stays held.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Try
            Dim Data As BFOFolio
            Dim ItemX As IDictionaryEnumerator = mCol.GetEnumerator
            Do While ItemX.MoveNext
                Data = CType(ItemX.Value, BFOFolio)
                ' Access lines use the Delete(True) overload and SQL Server lines use the
                ' parameterless one; the flag only picks the overload on BFOFolio.
                If Data.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    Data.Delete(True)
                ElseIf Data.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    Data.Delete()
                End If
            Loop
            ' Clearing happens after the loop because changing the SortedList during enumeration
            ' would invalidate ItemX.
            Me.RemoveAll()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Saves each line through the overload that matches its own DataIOMethod, and skips lines with
    ''' any other method. Results of the individual saves are not checked, so this returns True
    ''' unless a save throws.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Try
            Dim Data As BFOFolio
            Dim ItemX As IDictionaryEnumerator = mCol.GetEnumerator
            Do While ItemX.MoveNext
                Data = CType(ItemX.Value, BFOFolio)
                If Data.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    Data.Save(True)
                ElseIf Data.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    Data.Save()
                End If
            Loop
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Looks up by key. A missing key makes the SortedList indexer return Nothing, so Item returns
    ''' Nothing without a message. A Nothing key throws, and the error is shown.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As BFOFolio
        Get
            Try
                Item = CType(mCol.Item(vntIndexKey), BFOFolio)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Get
    End Property

    ''' <summary>
    ''' An Integer argument resolves here but is still used as a key, not a position. With keys
    ''' 0..n-1 from the auto-key Add the two agree. After removing key 1 from keys 0, 1, 2, Item(1)
    ''' returns Nothing and Item(2) returns the third line.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal nPos As Integer) As BFOFolio
        Get
            Try
                Item = CType(mCol.Item(nPos), BFOFolio)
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
    ''' Yields the lines in ascending key order, so every For Each over Me, including the totals and
    ''' splits below, follows the order lines were added through the auto-key Add.
    ''' </summary>
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        GetEnumerator = mCol.Values.GetEnumerator()
    End Function

    ''' <summary>
    ''' IndexOfValue compares with Equals, so only the first matching line is removed. A line not
    ''' held is a silent no-op.
    ''' </summary>
    Public Sub Remove(ByRef mObj As BFOFolio)
        Dim nIndex As Integer = mCol.IndexOfValue(mObj)
        If nIndex >= 0 Then mCol.RemoveAt(nIndex)
    End Sub

    ''' <summary>
    ''' KeyID is never read; the line is removed by its ID key. SortedList.Remove does nothing when
    ''' the key is absent.
    ''' </summary>
    Public Sub Remove(ByRef mObj As BFOFolio, ByRef KeyID As Boolean)
        mCol.Remove(mObj.ID)
    End Sub

    ''' <summary>
    ''' Removes by Integer key, as the auto-key Add assigns them. The gap is not filled, because
    ''' later adds still key past the highest remaining key.
    ''' </summary>
    Public Sub Remove(ByRef ColCount As Integer)
        mCol.Remove(ColCount)
    End Sub

    ''' <summary>
    ''' A Nothing key makes SortedList throw ArgumentNullException, which is shown; an absent key is
    ''' ignored.
    ''' </summary>
    Public Sub Remove(ByRef Key As Object)
        Try
            mCol.Remove(Key)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub New()
        MyBase.New()
        ' Every Load method builds its procedure names from this table name.
        Me.TableName = "DATA_FOFolio"
    End Sub

    Public Sub New(ByVal Table As String)
        MyBase.New()
        Me.TableName = "DATA_FOFolio"
        ' The default is overwritten at once by the given Table, so Table must be set for the
        ' procedure names to resolve.
        Me.TableName = Table
    End Sub

    ''' <summary>
    ''' The form gets this collection through Col, a blank line for this TableName and the user
    ''' each line is saved with; a line goes on the group folio in ObjectParent, if any. The return
    ''' value is whatever the form leaves in InputData. It is set True before the dialog, so it
    ''' stays True unless the form clears it.
    ''' </summary>
    Public Overridable Function InputData(Optional ByRef frmCaption As String = "", Optional ByRef bIsSaveInput As Boolean = True, Optional ByRef mObjLogin As BNH_SECURYTY05.BSNguoiDung = Nothing) As Boolean
        Dim obj As New frmFolio
        Try
            With obj
                .InputData = True
                .IsSaveInput = bIsSaveInput
                .Col = Me
                .mObject = New BFOFolio(Me.TableName)
                .UserLogin = mObjLogin
                If Trim(frmCaption) <> "" Then
                    .Text = frmCaption
                End If
                .PrepareControls()
                .ShowObject()
                .SetStatusControls()
                .ShowDialog()
                ' An OK result forces True even if the form cleared the flag, so False can only
                ' come from a dialog closed another way.
                If .DialogResult = DialogResult.OK Then
                    .InputData = True
                End If
            End With
            InputData = obj.InputData
            ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it is
            ' disposed here after its result has been read.
            obj.Dispose()
            obj = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Any error while preparing or showing the form returns False after the message.
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Adds every line to Lv through each BFOFolio's own ShowToListView, in key order. The sorter
    ''' is cleared first so the view keeps that order. Existing items are not cleared. Only the
    ''' sorter step checks Lv for Nothing.
    ''' </summary>
    Public Function ShowToListView(ByVal Lv As ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        If Not Lv Is Nothing Then Lv.ListViewItemSorter = Nothing
        If AddItem Then
            Dim obj As New System.Windows.Forms.ListViewItem
            Dim i As Integer
            obj.Text = "Add New..."
            ' The tag lets the view's handlers tell the bold Add New row apart from rows that hold
            ' a line.
            obj.Tag = "BNH_ADDNEW"
            Lv.Items.Add(obj)
            ' Adds one blank subitem per column after the item text.
            For i = 1 To Lv.Columns.Count
                obj.SubItems.Add("")
            Next
            obj.Font = New System.Drawing.Font(obj.Font, obj.Font.Style Or System.Drawing.FontStyle.Bold)
        End If
        Dim Data As BFOFolio
        For Each Data In mCol.Values
            Data.ShowToListView(Lv)
        Next
        Return True
    End Function
    ''' <summary>
    ''' Clears the combo box and adds the BFOFolio objects themselves. Unless the combo box has a
    ''' DisplayMember, each entry shows the object's ToString.
    ''' </summary>
    Public Function ShowToComboBox(ByRef cbShow As ComboBox) As Boolean
        Try
            Dim obj As BFOFolio
            cbShow.Items.Clear()
            For Each obj In mCol.Values
                cbShow.Items.Add(obj)
                obj = Nothing
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Empties only the in-memory list; nothing is deleted in the database.
    ''' </summary>
    Public Sub RemoveAll()
        mCol.Clear()
    End Sub
    ''' <summary>
    ''' Passes IsAccess straight to every line, whatever that line's own DataIOMethod is; Save()
    ''' instead chooses per line.
    ''' </summary>
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Try
            Dim Data As BFOFolio
            For Each Data In Me
                Data.Save(IsAccess)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Iterates over a copy of the values so each line can be removed as soon as it is deleted. If
    ''' a delete throws, the lines already deleted are gone and the rest stay held for another call.
    ''' </summary>
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Try
            Dim Data As BFOFolio
            For Each Data In New ArrayList(mCol.Values)
                Data.Delete(IsAccess)
                mCol.RemoveAt(mCol.IndexOfValue(Data))
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' SQL Server only: loads lines by creation date through TableName &amp; "_Load_ByDateCreate",
    ''' using the wide layout.
    ''' </summary>
    Public Function LoadByDateCreate(ByRef NgayDau As Date, ByRef NgayCuoi As Date) As Boolean
        Dim Command As New SqlClient.SqlCommand
        Dim Reader As SqlDataReader = Nothing
        Try
            Dim mStore As String = TableName & "_Load_ByDateCreate"
            Command.CommandText = mStore
            Command.Connection = DBWork
            Command.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            Command.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            Command.CommandType = CommandType.StoredProcedure

            Reader = Command.ExecuteReader
            Dim mvarList As New ArrayList
            Dim mRow() As Object
            Do While Reader.Read
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mvarList.Add(mRow)
                mRow = Nothing
            Loop
            Reader.Close()
            Dim obj As Object
            For Each obj In mvarList
                Dim Data As BFOFolio
                If Not GetObject(Data, obj) Then Return False
                Me.Add(Data)
                Data = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Sums ThanhTien of charge lines: Laundry, MiniBar, Unkwon, Restaurant, Room, Pakage and
    ''' YPost. Payment lines are left out. The sum builds in the function's return variable, which
    ''' starts at 0. For example, Room 120.5, MiniBar 30.25 and Payment 100 give 150.75. On error
    ''' the partial sum is returned.
    ''' </summary>
    Public Function TongChiPhi() As Double
        Try
            Dim obj As BFOFolio
            For Each obj In Me
                If obj.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.Laundry Or obj.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.MiniBar Or obj.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.Unkwon Or obj.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.Restaurant Or obj.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.Room Or obj.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.Pakage Or obj.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.YPost Then
                    TongChiPhi = TongChiPhi + obj.ThanhTien
                End If
            Next
            ' Math.Round with two digits rounds a half to the even digit, so 10.125 becomes 10.12.
            TongChiPhi = Math.Round(TongChiPhi, 2)
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Debits less credits of every line whatever its FlagParent: ThanhTien less ThanhTien1, where
    ''' payments and corrections post their amount. For example, charges of 200 and 50 and a
    ''' payment of 150 give 100.
    ''' </summary>
    Public Function Balance() As Double
        Try
            Dim obj As BFOFolio
            For Each obj In Me
                Balance = Balance + obj.ThanhTien - obj.ThanhTien1
            Next
            Balance = Math.Round(Balance, 2)
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Charges less payments less YPost lines, all taken from ThanhTien. Charges here leave out
    ''' YPost, which TongChiPhi counts as a charge. For example, Room 200, MiniBar 50, Payment 150
    ''' and YPost 20 give 250 - 150 - 20 = 80.
    ''' </summary>
    Public Function TongSoChuaThanhToan() As Double
        Try
            Dim obj As BFOFolio
            Dim mDaThanhToan As Double
            Dim mTongChiPhi As Double
            Dim mRebate As Double
            For Each obj In Me
                If obj.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.Laundry Or obj.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.MiniBar Or obj.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.Unkwon Or obj.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.Restaurant Or obj.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.Room Or obj.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.Pakage Then
                    mTongChiPhi = mTongChiPhi + obj.ThanhTien
                End If
                If obj.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.Payment Then
                    mDaThanhToan = mDaThanhToan + obj.ThanhTien
                End If
                If obj.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.YPost Then
                    mRebate = mRebate + obj.ThanhTien
                End If
            Next
            TongSoChuaThanhToan = mTongChiPhi - mDaThanhToan - mRebate
            TongSoChuaThanhToan = Math.Round(TongSoChuaThanhToan, 2)
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Sums ThanhTien of Payment lines only; ThanhTien1 is not read. For example, payments of 150
    ''' and 75.5 give 225.5.
    ''' </summary>
    Public Function TongSoDaThanhToan() As Double
        Try
            Dim obj As BFOFolio
            For Each obj In Me
                If obj.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.Payment Then
                    TongSoDaThanhToan = TongSoDaThanhToan + obj.ThanhTien
                End If
            Next
            TongSoDaThanhToan = Math.Round(TongSoDaThanhToan, 2)
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Adds into the caller's variables instead of resetting them, so the caller sets them to zero
    ''' first, or sums several collections by calling again. Room lines go to nSC, nVAT or nRC by
    ''' Tag, and only room-charge lines raise cntRoom. Room 100 (charge), 10 (SC) and 8 (VAT) give
    ''' nRC 100, nSC 10, nVAT 8, cntRoom 1.
    ''' </summary>
    Public Function PhanTichDoanhThu(ByRef nSC As Double, ByRef nVAT As Double, ByRef nRC As Double, ByRef nMiniBar As Double, ByRef nLaundry As Double, ByRef cntRoom As Integer, ByRef cntMiniBar As Integer, ByRef cntLaundry As Integer) As Boolean
        Try
            Dim obj As BFOFolio
            For Each obj In Me
                If obj.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.Room Then
                    Select Case obj.Tag
                        Case BHMDefine05.BHMDefineTypeObject.TypeTagDetailsObject.SC
                            nSC += obj.ThanhTien
                        Case BHMDefine05.BHMDefineTypeObject.TypeTagDetailsObject.VAT
                            nVAT += obj.ThanhTien
                        Case BHMDefine05.BHMDefineTypeObject.TypeTagDetailsObject.RoomCharge
                            nRC += obj.ThanhTien
                            cntRoom += 1
                    End Select
                End If
                If obj.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.MiniBar Then
                    cntMiniBar += 1
                    nMiniBar += obj.ThanhTien
                End If
                If obj.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.Laundry Then
                    cntLaundry += 1
                    nLaundry += obj.ThanhTien
                End If
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Sorts lines into the given collections, which must not be Nothing. The same BFOFolio objects
    ''' are shared, not copied. Any line with rebate status goes to mColRebate, and the category
    ''' targets below take only lines without that status.
    ''' </summary>
    Public Function TachRiengChiPhi(ByRef mColSC As BFOColFolio, ByRef mColVAT As BFOColFolio, ByRef mColRC As BFOColFolio, ByRef mColMiniBar As BFOColFolio, ByRef mColLaundry As BFOColFolio, ByRef mColRest As BFOColFolio, ByRef mColOther As BFOColFolio, ByRef mColPayment As BFOColFolio, ByRef mColRebate As BFOColFolio) As Boolean
        Try
            Dim obj As BFOFolio
            For Each obj In Me
                If obj.Status = BHMDefine05.BHMDefineTypeObject.TypeStatus.Rebate Then 'Phan rebate
                    ' Added with the target's next key, so each target should hold only keys from
                    ' this overload.
                    mColRebate.Add(obj)
                End If
                ' This check does not exclude rebate status, so a rebate payment line lands in
                ' both mColRebate and mColPayment.
                If obj.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.Payment Then ' Phan thu tien
                    mColPayment.Add(obj)
                End If
                ' Room lines whose Tag is not SC, VAT or RoomCharge go to no target.
                If obj.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.Room And obj.Status <> BHMDefine05.BHMDefineTypeObject.TypeStatus.Rebate Then 'Phan room
                    Select Case obj.Tag
                        Case BHMDefine05.BHMDefineTypeObject.TypeTagDetailsObject.SC
                            mColSC.Add(obj)
                        Case BHMDefine05.BHMDefineTypeObject.TypeTagDetailsObject.VAT
                            mColVAT.Add(obj)
                        Case BHMDefine05.BHMDefineTypeObject.TypeTagDetailsObject.RoomCharge
                            mColRC.Add(obj)
                    End Select
                End If
                If obj.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.MiniBar And obj.Status <> BHMDefine05.BHMDefineTypeObject.TypeStatus.Rebate Then 'Phan minibar
                    mColMiniBar.Add(obj)
                End If
                If obj.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.Laundry And obj.Status <> BHMDefine05.BHMDefineTypeObject.TypeStatus.Rebate Then 'Phan laundry
                    mColLaundry.Add(obj)
                End If
                If obj.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.Restaurant And obj.Status <> BHMDefine05.BHMDefineTypeObject.TypeStatus.Rebate Then 'Phan restaurant
                    mColRest.Add(obj)
                End If
                ' Pakage and YPost lines, and any flag not tested here, are not placed anywhere
                ' unless they have rebate status or are payments.
                If obj.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.Unkwon And obj.Status <> BHMDefine05.BHMDefineTypeObject.TypeStatus.Rebate Then 'Phan khac
                    mColOther.Add(obj)
                End If
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Counts and sums ThanhTien of the lines with FlagParent nFlag. cnt is added to, not reset,
    ''' and the sum is not rounded. For example, MiniBar lines of 12 and 8 give 20 and raise cnt by
    ''' 2.
    ''' </summary>
    Public Function PhanTichDoanhThu(ByRef nFlag As BHMDefine05.BHMDefineTypeObject.TypeFlagParent, ByRef cnt As Integer) As Double
        Try
            Dim obj As BFOFolio
            For Each obj In Me
                If obj.FlagParent = nFlag Then
                    cnt += 1
                    PhanTichDoanhThu += obj.ThanhTien
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same as the overload above, but a line must also have CapDo equal to nID. For example,
    ''' Restaurant lines with CapDo 3, 3 and 4 and nID 3 give the sum of the first two and cnt + 2.
    ''' </summary>
    Public Function PhanTichDoanhThu(ByRef nFlag As BHMDefine05.BHMDefineTypeObject.TypeFlagParent, ByVal nID As Integer, ByRef cnt As Integer) As Double
        Try
            Dim obj As BFOFolio
            For Each obj In Me
                If obj.FlagParent = nFlag AndAlso obj.CapDo = nID Then
                    cnt += 1
                    PhanTichDoanhThu += obj.ThanhTien
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Returns a new collection holding the same lines, rekeyed 0..n-1 in current key order. For
    ''' example, keys 0, 2 and 5 become 0, 1 and 2, so Item(Integer) lines up with position again.
    ''' Connection, IO method and report file names are copied. TableName stays at the default
    ''' DATA_FOFolio, and Title and the other table names are not carried over.
    ''' </summary>
    Public Function ReIndex() As BFOColFolio
        Try
            Dim mColReturn As New BFOColFolio
            mColReturn.DBWork = Me.DBWork
            mColReturn.DataIOMethod = Me.DataIOMethod
            mColReturn.ReportFileNameDraft = Me.ReportFileNameDraft
            mColReturn.ReportFileNameFolio = Me.ReportFileNameFolio
            Dim obj As BFOFolio
            For Each obj In Me
                mColReturn.Add(obj)
            Next
            Return mColReturn
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Loads the lines of one in-house record through TableName &amp; "_Load_ByInHouse" over SQL
    ''' Server. It uses the narrow column layout, not the wide one the other SQL Server loads use.
    ''' </summary>
    Public Function LoadByInHouse(ByRef mObjInHouse As Integer) As Boolean
        Dim Command As New SqlClient.SqlCommand
        Dim Reader As SqlDataReader = Nothing
        Try
            Dim mStore As String = TableName & "_Load_ByInHouse"
            Command.CommandText = mStore
            Command.Connection = DBWork
            Command.Parameters.AddWithValue("@mvarInHouse", mObjInHouse)
            Command.CommandType = CommandType.StoredProcedure

            Reader = Command.ExecuteReader
            Dim mvarList As New ArrayList
            Dim mRow() As Object
            Do While Reader.Read
                ReDim mRow(Reader.FieldCount - 1)
                Reader.GetValues(mRow)
                mvarList.Add(mRow)
                mRow = Nothing
            Loop
            Reader.Close()
            Dim obj As Object
            For Each obj In mvarList
                Dim Data As BFOFolio
                ' Passing mObjInHouse makes every loaded line's InHouseFrom the requested in-house
                ' ID, whatever the row holds in column 4.
                If Not GetObject(Data, obj, mObjInHouse) Then Return False
                Me.Add(Data)
                Data = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class
End Namespace
