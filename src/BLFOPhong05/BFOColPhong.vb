' Keeps a set of BFOPhong objects in a SortedList and loads, searches, counts, saves, deletes and
' displays them as a group. Each loader runs a stored procedure named TableName plus a suffix. It
' copies every row into an ArrayList and closes the reader before it turns any row into a
' BFOPhong. That step, done by GetObject or by inline code, also passes on the connection, the
' table names and the linked objects, and then Add stores the object. Overloads without a trailing
' Boolean use DBWork with SqlClient, and overloads with it use ACCWork with OleDb. Most methods
' catch errors, show them in a message box, and return False, Nothing or a partial count instead
' of rethrowing.
Imports System.Data.SqlClient

Imports System.Data.OleDb

Imports FentaNor

Imports BNH_SECURYTY05

Imports System.Globalization
Imports System.Resources

Imports BLKVT60
Imports MiniBar05

Public Class BFOColPhong
    Inherits ZENLETECBaseDataClass
    Implements IEnumerable

    ''' <summary>
    ''' The store for every item. A SortedList enumerates in ascending key order, so For Each over
    ''' Me, the searches and the display methods all follow key order, not load order. All keys in
    ''' one collection must be comparable with each other, or SortedList throws when it compares
    ''' them.
    ''' </summary>
    Private mCol As New SortedList
    Private mvarIsSaveInput As Boolean
    Private mvarNguoiDung As BNH_SECURYTY05.BSNguoiDung
    Private mvarReportFileName As String

    ''' <summary>
    ''' Joins the So of every item whose So is not blank after trimming, in key order, with commas
    ''' between them. The untrimmed value is what gets appended. For example, items with So "101",
    ''' "" and "102" give "101,102,", and the last step turns that into "101,102".
    ''' </summary>
    Public ReadOnly Property CacSoPhong() As String
        Get
            Dim mRet As String = ""

            For Each mFOPhong As BFOPhong In Me
                If mFOPhong.So.Trim <> "" Then
                    mRet &= mFOPhong.So & ","

                End If

            Next
            ' Drops the single trailing comma left by the loop. When no item qualified, mRet stays
            ' "" and nothing is removed, so an empty collection yields "".
            If mRet.Trim <> "" Then mRet = mRet.Remove(mRet.Length - 1, 1)

            Return mRet
        End Get
    End Property

    Public Property NguoiDung() As BNH_SECURYTY05.BSNguoiDung
        Get
            NguoiDung = mvarNguoiDung
        End Get
        Set(ByVal Value As BNH_SECURYTY05.BSNguoiDung)
            mvarNguoiDung = Value
        End Set
    End Property

    Public Property IsSaveInput() As Boolean
        Get
            IsSaveInput = mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property

    ''' <summary>
    ''' When this is not Nothing, every BFOPhong built by the loaders receives it. When it is
    ''' Nothing, each object keeps its own ReportFileName.
    ''' </summary>
    Public Property ReportFileName() As String
        Get
            ReportFileName = mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property

    'Khai bao Tablename
    Private mvarTableNameLoai As String
    Private mvarTableNameTinhTrang As String
    Private mvarTableNameMiniBar As String
    Private mvarTableNameNguoiDung As String
    Private mvarTableNameDonViTienTe As String
    Private mvarTableNameDoDung As String

    ''' <summary>
    ''' This property and the five like it are read only while the loaders build objects. When one
    ''' is not Nothing, it replaces the TableName of the matching linked object on each new
    ''' BFOPhong. When it is Nothing, the linked object keeps its own table name.
    ''' </summary>
    Public Property TableNameLoai() As String
        Get
            TableNameLoai = mvarTableNameLoai
        End Get
        Set(ByVal Value As String)
            mvarTableNameLoai = Value
        End Set
    End Property
    Public Property TableNameTinhTrang() As String
        Get
            TableNameTinhTrang = mvarTableNameTinhTrang
        End Get
        Set(ByVal Value As String)
            mvarTableNameTinhTrang = Value
        End Set
    End Property
    Public Property TableNameMiniBar() As String
        Get
            TableNameMiniBar = mvarTableNameMiniBar
        End Get
        Set(ByVal Value As String)
            mvarTableNameMiniBar = Value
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
    Public Property TableNameDonViTienTe() As String
        Get
            TableNameDonViTienTe = mvarTableNameDonViTienTe
        End Get
        Set(ByVal Value As String)
            mvarTableNameDonViTienTe = Value
        End Set
    End Property
    Public Property TableNameDoDung() As String
        Get
            TableNameDoDung = mvarTableNameDoDung
        End Get
        Set(ByVal Value As String)
            mvarTableNameDoDung = Value
        End Set
    End Property

    ''' <summary>
    ''' Uses mObj.Count as the SortedList key, which is the key every loader uses through this
    ''' overload. If that key is already present, SortedList.Add throws ArgumentException. The
    ''' message is shown and the object is not stored, but the caller gets no signal.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOPhong)

        Try
            '    Kiem tra du lieu truoc
            mCol.Add(mObj.Count, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Stores mObj under a caller-chosen key. A Nothing key or a duplicate key throws inside
    ''' SortedList, ends up in the message box, and leaves the collection unchanged.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOPhong, ByRef Key As Object)
        Try
            '    Kiem tra du lieu truoc
            mCol.Add(Key, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' The Boolean only selects this overload; its value is not read, and the key is always
    ''' mObj.ID.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOPhong, ByRef KeyID As Boolean)
        Try
            '    Kiem tra du lieu truoc
            mCol.Add(mObj.ID, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Builds one BFOPhong for the SqlClient path from a buffered row (an Object array from
    ''' GetValues) and hands it back through the ByRef mObj. Returns False after showing the error,
    ''' and the loaders then stop and return False too.
    ''' </summary>
    Private Function GetObject(ByRef mObj As BFOPhong, ByRef mRow As Object) As Boolean
        Try
            ' A fresh object each call, so the caller's previous reference is never reused. It
            ' inherits this collection's connection, TableName, DataIOMethod and Title, which its
            ' own Save and Delete later rely on.
            mObj = New BFOPhong
            mObj.DBWork = DBWork
            mObj.TableName = TableName
            mObj.DataIOMethod = Me.DataIOMethod
            mObj.Title = Title
            ' Guarded so that a Nothing here does not overwrite whatever default BFOPhong holds.
            If Not ReportFileName Is Nothing Then mObj.ReportFileName = ReportFileName

            ' Columns are read by position, so the stored procedure must return them in exactly
            ' this order, from 0 ID through 22 ConnectingSuite. A DBNull becomes 0, an empty
            ' string or an empty date. IIf returns Object, and each value is converted on
            ' assignment to the property's type.
            mObj.ID = IIf(Not IsDBNull(mRow(0)), mRow(0), 0)
            mObj.Parent = IIf(Not IsDBNull(mRow(1)), mRow(1), 0)
            mObj.So = IIf(Not IsDBNull(mRow(2)), mRow(2), "")
            mObj.Loai.ID = IIf(Not IsDBNull(mRow(3)), mRow(3), 0)
            mObj.TinhTrang.ID = IIf(Not IsDBNull(mRow(4)), mRow(4), 0)
            mObj.TrangThai = IIf(Not IsDBNull(mRow(5)), mRow(5), 0)
            mObj.DonGia = IIf(Not IsDBNull(mRow(6)), mRow(6), 0)
            mObj.DienTich = IIf(Not IsDBNull(mRow(7)), mRow(7), 0)
            mObj.DacDiem = IIf(Not IsDBNull(mRow(8)), mRow(8), "")
            mObj.GhiChu = IIf(Not IsDBNull(mRow(9)), mRow(9), "")
            mObj.Nhom = IIf(Not IsDBNull(mRow(10)), mRow(10), 0)
            mObj.MiniBar.ID = IIf(Not IsDBNull(mRow(11)), mRow(11), 0)
            mObj.NguoiDung.ID = IIf(Not IsDBNull(mRow(12)), mRow(12), 0)
            mObj.CapDo = IIf(Not IsDBNull(mRow(13)), mRow(13), 0)
            mObj.TGTN = IIf(Not IsDBNull(mRow(14)), mRow(14), New Date)
            mObj.BackView = IIf(Not IsDBNull(mRow(15)), mRow(15), 0)
            mObj.SizeView = IIf(Not IsDBNull(mRow(16)), mRow(16), 0)
            mObj.FrontView = IIf(Not IsDBNull(mRow(17)), mRow(17), 0)
            mObj.DonViTienTe.ID = IIf(Not IsDBNull(mRow(18)), mRow(18), 0)
            mObj.Floor = IIf(Not IsDBNull(mRow(19)), mRow(19), 0)
            mObj.Block = IIf(Not IsDBNull(mRow(20)), mRow(20), "")
            mObj.Sections = IIf(Not IsDBNull(mRow(21)), mRow(21), "")
            mObj.ConnectingSuite = IIf(Not IsDBNull(mRow(22)), mRow(22), "")

            '    Tim doi tuong RoomType
            mObj.Loai.DBWork = DBWork
            mObj.Loai.DataIOMethod = Me.DataIOMethod
            If Not TableNameLoai Is Nothing Then mObj.Loai.TableName = TableNameLoai
            ' Loai.Load runs only after Loai.ID has been taken from column 3 and the connection
            ' and table name have been set. If it ran earlier, it would look up ID 0 or have no
            ' connection. TinhTrang below follows the same order with column 4.
            mObj.Loai.Load()

            '    Tinh trang
            mObj.TinhTrang.DBWork = DBWork
            mObj.TinhTrang.DataIOMethod = Me.DataIOMethod
            If Not TableNameTinhTrang Is Nothing Then mObj.TinhTrang.TableName = TableNameTinhTrang
            mObj.TinhTrang.Load()

            '    Mini Bar
            mObj.MiniBar.DBWork = DBWork
            ' MiniBar, NguoiDung, DonViTienTe and DoDung receive the connection, DataIOMethod and
            ' optional table name in this overload, so any later call on them goes to the same
            ' database as the parent object.
            mObj.MiniBar.DataIOMethod = Me.DataIOMethod
            If Not TableNameMiniBar Is Nothing Then mObj.MiniBar.TableName = TableNameMiniBar

            '    Nguoi dung
            mObj.NguoiDung.DBWork = DBWork
            mObj.NguoiDung.DataIOMethod = Me.DataIOMethod
            If Not TableNameNguoiDung Is Nothing Then mObj.NguoiDung.TableName = TableNameNguoiDung

            '    Don vi tien te
            mObj.DonViTienTe.DBWork = DBWork
            mObj.DonViTienTe.DataIOMethod = Me.DataIOMethod
            If Not TableNameDonViTienTe Is Nothing Then mObj.DonViTienTe.TableName = TableNameDonViTienTe
            '    Do dung
            mObj.DoDung.DBWork = DBWork
            mObj.DoDung.DataIOMethod = Me.DataIOMethod
            If Not TableNameDoDung Is Nothing Then mObj.DoDung.TableName = TableNameDoDung

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' The OleDb version of GetObject. It uses ACCWork and the Load(True) overloads of the linked
    ''' objects. The IsAccess value is never read and only selects this overload. It maps columns 0
    ''' through 21 in the same order as the SqlClient version.
    ''' </summary>
    Private Function GetObject(ByRef mObj As BFOPhong, ByRef mRow As Object, ByRef IsAccess As Boolean) As Boolean
        Try
            mObj = New BFOPhong
            mObj.ACCWork = ACCWork
            mObj.TableName = TableName
            mObj.DataIOMethod = Me.DataIOMethod
            mObj.Title = Title
            If Not ReportFileName Is Nothing Then mObj.ReportFileName = ReportFileName

            mObj.ID = IIf(Not IsDBNull(mRow(0)), mRow(0), 0)
            mObj.Parent = IIf(Not IsDBNull(mRow(1)), mRow(1), 0)
            mObj.So = IIf(Not IsDBNull(mRow(2)), mRow(2), "")
            mObj.Loai.ID = IIf(Not IsDBNull(mRow(3)), mRow(3), 0)
            mObj.TinhTrang.ID = IIf(Not IsDBNull(mRow(4)), mRow(4), 0)
            mObj.TrangThai = IIf(Not IsDBNull(mRow(5)), mRow(5), 0)
            mObj.DonGia = IIf(Not IsDBNull(mRow(6)), mRow(6), 0)
            mObj.DienTich = IIf(Not IsDBNull(mRow(7)), mRow(7), 0)
            mObj.DacDiem = IIf(Not IsDBNull(mRow(8)), mRow(8), "")
            mObj.GhiChu = IIf(Not IsDBNull(mRow(9)), mRow(9), "")
            mObj.Nhom = IIf(Not IsDBNull(mRow(10)), mRow(10), 0)
            mObj.MiniBar.ID = IIf(Not IsDBNull(mRow(11)), mRow(11), 0)
            mObj.NguoiDung.ID = IIf(Not IsDBNull(mRow(12)), mRow(12), 0)
            mObj.CapDo = IIf(Not IsDBNull(mRow(13)), mRow(13), 0)
            mObj.TGTN = IIf(Not IsDBNull(mRow(14)), mRow(14), New Date)
            mObj.BackView = IIf(Not IsDBNull(mRow(15)), mRow(15), 0)
            mObj.SizeView = IIf(Not IsDBNull(mRow(16)), mRow(16), 0)
            mObj.FrontView = IIf(Not IsDBNull(mRow(17)), mRow(17), 0)
            mObj.DonViTienTe.ID = IIf(Not IsDBNull(mRow(18)), mRow(18), 0)
            mObj.Floor = IIf(Not IsDBNull(mRow(19)), mRow(19), 0)
            mObj.Block = IIf(Not IsDBNull(mRow(20)), mRow(20), "")
            mObj.Sections = IIf(Not IsDBNull(mRow(21)), mRow(21), "")

            '    Tim doi tuong RoomType
            mObj.Loai.ACCWork = ACCWork
            mObj.Loai.DataIOMethod = Me.DataIOMethod
            If Not TableNameLoai Is Nothing Then mObj.Loai.TableName = TableNameLoai
            ' Each linked object is loaded by the ID that was just read from its column, so the ID
            ' assignments above must come before these Load calls.
            mObj.Loai.Load(True)

            '    Tinh trang
            mObj.TinhTrang.ACCWork = ACCWork
            mObj.TinhTrang.DataIOMethod = Me.DataIOMethod
            If Not TableNameTinhTrang Is Nothing Then mObj.TinhTrang.TableName = TableNameTinhTrang
            mObj.TinhTrang.Load(True)
            '    Mini Bar
            mObj.MiniBar.ACCWork = ACCWork
            mObj.MiniBar.DataIOMethod = Me.DataIOMethod
            If Not TableNameMiniBar Is Nothing Then mObj.MiniBar.TableName = TableNameMiniBar
            mObj.MiniBar.Load(True)

            '    Nguoi dung
            mObj.NguoiDung.ACCWork = ACCWork
            mObj.NguoiDung.DataIOMethod = Me.DataIOMethod
            If Not TableNameNguoiDung Is Nothing Then mObj.NguoiDung.TableName = TableNameNguoiDung
            mObj.NguoiDung.Load(True)

            '    Don vi tien te
            mObj.DonViTienTe.ACCWork = ACCWork
            mObj.DonViTienTe.DataIOMethod = Me.DataIOMethod
            If Not TableNameDonViTienTe Is Nothing Then mObj.DonViTienTe.TableName = TableNameDonViTienTe
            mObj.DonViTienTe.Load(True)

            '    Do dung
            mObj.DoDung.ACCWork = ACCWork
            mObj.DoDung.DataIOMethod = Me.DataIOMethod
            If Not TableNameDoDung Is Nothing Then mObj.DoDung.TableName = TableNameDoDung
            ' DoDung is loaded by mObj.ID rather than by its own ID. This works only because
            ' mObj.ID was set from column 0 above. A row whose ID was DBNull loads DoDung for
            ' parent 0.
            mObj.DoDung.LoadByParent(mObj.ID, True)

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Appends every row returned by TableName_Load_All to this collection without clearing it
    ''' first, so calling it twice adds the rows twice, subject to the duplicate-key rule in Add.
    ''' Returns False at the first row GetObject cannot build. Objects added before that row stay in
    ''' the collection.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim mstrSQL, mstrCommandSQL As String
        Dim mDBCmd As New SqlCommand
        Dim mRow As Object
        Dim mDR As SqlDataReader
        Dim mObj As BFOPhong
        Dim mList As ArrayList

        Try
            ' With the default constructor, this runs the procedure "DMUC_FOPhong_Load_All". With
            ' New("X") it runs "X_Load_All".
            mstrCommandSQL = TableName & "_Load_All"

            '    Load tat ca bang du lieu, nghia la khong dieu kien
            mDBCmd.CommandText = mstrCommandSQL
            mDBCmd.Connection = DBWork
            mDBCmd.CommandType = CommandType.StoredProcedure
            ' For SqlCommand, a timeout of 0 means no time limit, so a slow procedure blocks the
            ' caller instead of failing. The OleDb loaders and the other SqlClient loaders keep
            ' the default timeout.
            mDBCmd.CommandTimeout = 0
            ' All rows are read and the reader is closed before any object is built. GetObject
            ' issues more commands on the same connection through the linked objects' Load. An
            ' open SqlDataReader keeps other commands from running on that connection unless
            ' multiple active result sets are enabled.
            mDR = mDBCmd.ExecuteReader
            mList = New ArrayList
            Try
                Do While mDR.Read
                    ' A new array is allocated for each row because GetValues fills the array it
                    ' is given. Reusing one buffer would leave every ArrayList entry pointing at
                    ' the same final row.
                    Dim mKey(mDR.FieldCount - 1) As Object
                    mDR.GetValues(mKey)
                    mList.Add(mKey)
                    mKey = Nothing
                Loop
            Finally
                ' Closing in Finally frees the connection for the next command even when Read or
                ' GetValues throws. The outer Catch then reports that error.
                mDR.Close()
            End Try

            '    Load tat ca bang du lieu, nghia la khong dieu kien
            For Each mRow In mList

                ' GetObject has already shown its own message, so this returns False without a
                ' second message box.
                If Not GetObject(mObj, mRow) Then Return False
                ' Stored under the object's Count, as in Add(mObj). A key clash shows a message
                ' and skips that row, but the loop continues.
                Add(mObj)
                mObj = Nothing

            Next
            '    Thong bao thanh cong
            Return True

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' The OleDb twin of LoadAll. It runs the same procedure name on ACCWork, and IsAccess only
    ''' selects this overload.
    ''' </summary>
    Public Function LoadAll(ByRef IsAccess As Boolean) As Boolean

        Dim mstrSQL, mstrCommandSQL As String
        Dim mDBCmd As New OleDbCommand
        Dim mRow As Object
        Dim mDR As OleDbDataReader
        Dim mObj As BFOPhong
        Dim mList As ArrayList

        Try
            mstrCommandSQL = TableName & "_Load_All"

            '    Load tat ca bang du lieu, nghia la khong dieu kien
            mDBCmd.CommandText = mstrCommandSQL
            mDBCmd.Connection = ACCWork
            ' With OleDb, CommandType.StoredProcedure runs the named saved query. No timeout is
            ' set here.
            mDBCmd.CommandType = CommandType.StoredProcedure
            mDR = mDBCmd.ExecuteReader
            mList = New ArrayList
            Try
                Do While mDR.Read
                    Dim mKey(mDR.FieldCount - 1) As Object
                    mDR.GetValues(mKey)
                    mList.Add(mKey)
                    mKey = Nothing
                Loop
            Finally
                mDR.Close()
            End Try

            '    Load tat ca bang du lieu, nghia la khong dieu kien
            For Each mRow In mList

                If Not GetObject(mObj, mRow, True) Then Return False
                Add(mObj)
                mObj = Nothing

            Next
            '    Thong bao thanh cong
            Return True

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Builds a new collection holding the items whose Parent equals ParentID. It adds the same
    ''' object references, so a change made through the result also shows in this collection.
    ''' Returns Nothing after showing the error if anything throws.
    ''' </summary>
    Public Function FindAllChildrent(ByRef ParentID As Integer) As BFOColPhong
        Dim mRet As BFOColPhong
        Dim mObj As BFOPhong
        Try
            ' The new collection comes from the default constructor, so its TableName is
            ' "DMUC_FOPhong". None of this collection's connection, Title, report file or
            ' table-name settings are copied to it. Only the items are.
            mRet = New BFOColPhong
            For Each mObj In mCol.Values
                If mObj.Parent = ParentID Then
                    mRet.Add(mObj)
                End If
            Next
            Return mRet

        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing

        End Try
    End Function

    ''' <summary>
    ''' Appends the rows of TableName_Load_ByParent for one Parent value. It buffers, builds and
    ''' stores them exactly as LoadAll does.
    ''' </summary>
    Public Function LoadByParent(ByRef Parent As Integer) As Boolean

        Dim mstrSQL, mstrCommandSQL As String
        Dim mDBCmd As New SqlCommand
        Dim mRow As Object
        Dim mDR As SqlDataReader
        Dim mObj As BFOPhong
        Dim mList As ArrayList

        Try
            mstrCommandSQL = TableName & "_Load_ByParent"

            '    Load tat ca bang du lieu, nghia la khong dieu kien
            mDBCmd.CommandText = mstrCommandSQL
            mDBCmd.Connection = DBWork
            ' SqlClient matches this to the procedure's @mvarParent parameter by name.
            mDBCmd.Parameters.AddWithValue("@mvarParent", Parent)
            mDBCmd.CommandType = CommandType.StoredProcedure
            mDR = mDBCmd.ExecuteReader
            mList = New ArrayList
            Try
                Do While mDR.Read
                    Dim mKey(mDR.FieldCount - 1) As Object
                    mDR.GetValues(mKey)
                    mList.Add(mKey)
                    mKey = Nothing
                Loop
            Finally
                mDR.Close()
            End Try

            '    Load tat ca bang du lieu, nghia la khong dieu kien
            For Each mRow In mList

                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                mObj = Nothing

            Next
            '    Thong bao thanh cong
            Return True

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' The OleDb twin of LoadByParent(Parent), run against ACCWork.
    ''' </summary>
    Public Function LoadByParent(ByRef Parent As Integer, ByRef IsAccess As Boolean) As Boolean

        Dim mstrSQL, mstrCommandSQL As String
        Dim mDBCmd As New OleDbCommand
        Dim mRow As Object
        Dim mDR As OleDbDataReader
        Dim mObj As BFOPhong
        Dim mList As ArrayList

        Try
            mstrCommandSQL = TableName & "_Load_ByParent"

            '    Load tat ca bang du lieu, nghia la khong dieu kien
            mDBCmd.CommandText = mstrCommandSQL
            mDBCmd.Connection = ACCWork
            ' OleDb binds parameters by position, not by name, so the saved query's first
            ' parameter receives Parent whatever it is called.
            mDBCmd.Parameters.AddWithValue("@mvarParent", Parent)
            mDBCmd.CommandType = CommandType.StoredProcedure
            mDR = mDBCmd.ExecuteReader
            mList = New ArrayList
            Try
                Do While mDR.Read
                    Dim mKey(mDR.FieldCount - 1) As Object
                    mDR.GetValues(mKey)
                    mList.Add(mKey)
                    mKey = Nothing
                Loop
            Finally
                mDR.Close()
            End Try

            '    Load tat ca bang du lieu, nghia la khong dieu kien
            For Each mRow In mList

                If Not GetObject(mObj, mRow, True) Then Return False
                Add(mObj)
                mObj = Nothing

            Next
            '    Thong bao thanh cong
            Return True

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Appends the rows of TableName_Load_BySo for the given So. Which rows match is decided inside
    ''' the procedure.
    ''' </summary>
    Public Function LoadBySo(ByRef So As String) As Boolean

        Dim mstrSQL, mstrCommandSQL As String
        Dim mDBCmd As New SqlCommand
        Dim mRow As Object
        Dim mDR As SqlDataReader
        Dim mObj As BFOPhong
        Dim mList As ArrayList

        Try
            mstrCommandSQL = TableName & "_Load_BySo"

            '    Load tat ca bang du lieu, nghia la khong dieu kien
            mDBCmd.CommandText = mstrCommandSQL
            mDBCmd.Connection = DBWork
            ' The string is passed as it is, without trimming or changing case, and a Nothing So
            ' is sent as a null-valued parameter.
            mDBCmd.Parameters.AddWithValue("@mvarSo", So)
            mDBCmd.CommandType = CommandType.StoredProcedure
            mDR = mDBCmd.ExecuteReader
            mList = New ArrayList
            Try
                Do While mDR.Read
                    Dim mKey(mDR.FieldCount - 1) As Object
                    mDR.GetValues(mKey)
                    mList.Add(mKey)
                    mKey = Nothing
                Loop
            Finally
                mDR.Close()
            End Try

            '    Load tat ca bang du lieu, nghia la khong dieu kien
            For Each mRow In mList

                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                mObj = Nothing

            Next
            '    Thong bao thanh cong
            Return True

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' The OleDb twin of LoadBySo, with So bound to the first parameter by position.
    ''' </summary>
    Public Function LoadBySo(ByRef So As String, ByRef IsAccess As Boolean) As Boolean

        Dim mstrSQL, mstrCommandSQL As String
        Dim mDBCmd As New OleDbCommand
        Dim mRow As Object
        Dim mDR As OleDbDataReader
        Dim mObj As BFOPhong
        Dim mList As ArrayList

        Try
            mstrCommandSQL = TableName & "_Load_BySo"

            '    Load tat ca bang du lieu, nghia la khong dieu kien
            mDBCmd.CommandText = mstrCommandSQL
            mDBCmd.Connection = ACCWork
            mDBCmd.Parameters.AddWithValue("@mvarSo", So)
            mDBCmd.CommandType = CommandType.StoredProcedure
            mDR = mDBCmd.ExecuteReader
            mList = New ArrayList
            Try
                Do While mDR.Read
                    Dim mKey(mDR.FieldCount - 1) As Object
                    mDR.GetValues(mKey)
                    mList.Add(mKey)
                    mKey = Nothing
                Loop
            Finally
                mDR.Close()
            End Try

            '    Load tat ca bang du lieu, nghia la khong dieu kien
            For Each mRow In mList

                If Not GetObject(mObj, mRow, True) Then Return False
                Add(mObj)
                mObj = Nothing

            Next
            '    Thong bao thanh cong
            Return True

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Appends the rows of TableName_Load_LikeSo. So is sent unchanged, and any pattern matching
    ''' happens in the procedure.
    ''' </summary>
    Public Function LoadLikeSo(ByRef So As String) As Boolean

        Dim mstrSQL, mstrCommandSQL As String
        Dim mDBCmd As New SqlCommand
        Dim mRow As Object
        Dim mDR As SqlDataReader
        Dim mObj As BFOPhong
        Dim mList As ArrayList

        Try
            mstrCommandSQL = TableName & "_Load_LikeSo"

            '    Load tat ca bang du lieu, nghia la khong dieu kien
            mDBCmd.CommandText = mstrCommandSQL
            mDBCmd.Connection = DBWork
            mDBCmd.Parameters.AddWithValue("@mvarSo", So)
            mDBCmd.CommandType = CommandType.StoredProcedure
            mDR = mDBCmd.ExecuteReader
            mList = New ArrayList
            Try
                Do While mDR.Read
                    Dim mKey(mDR.FieldCount - 1) As Object
                    mDR.GetValues(mKey)
                    mList.Add(mKey)
                    mKey = Nothing
                Loop
            Finally
                mDR.Close()
            End Try

            '    Load tat ca bang du lieu, nghia la khong dieu kien
            For Each mRow In mList

                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                mObj = Nothing

            Next
            '    Thong bao thanh cong
            Return True

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' The OleDb twin of LoadLikeSo, run on ACCWork.
    ''' </summary>
    Public Function LoadLikeSo(ByRef So As String, ByRef IsAccess As Boolean) As Boolean

        Dim mstrSQL, mstrCommandSQL As String
        Dim mDBCmd As New OleDbCommand
        Dim mRow As Object
        Dim mDR As OleDbDataReader
        Dim mObj As BFOPhong
        Dim mList As ArrayList

        Try
            mstrCommandSQL = TableName & "_Load_LikeSo"

            '    Load tat ca bang du lieu, nghia la khong dieu kien
            mDBCmd.CommandText = mstrCommandSQL
            mDBCmd.Connection = ACCWork
            mDBCmd.Parameters.AddWithValue("@mvarSo", So)
            mDBCmd.CommandType = CommandType.StoredProcedure
            mDR = mDBCmd.ExecuteReader
            mList = New ArrayList
            Try
                Do While mDR.Read
                    Dim mKey(mDR.FieldCount - 1) As Object
                    mDR.GetValues(mKey)
                    mList.Add(mKey)
                    mKey = Nothing
                Loop
            Finally
                mDR.Close()
            End Try

            '    Load tat ca bang du lieu, nghia la khong dieu kien
            For Each mRow In mList

                If Not GetObject(mObj, mRow, True) Then Return False
                Add(mObj)
                mObj = Nothing

            Next
            '    Thong bao thanh cong
            Return True

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Deletes each item through the overload that matches its own DataIOMethod, then empties the
    ''' collection. An item whose DataIOMethod is neither of the two values is not deleted in the
    ''' database, but RemoveAll still drops it from the list. If one Delete throws, the loop stops
    ''' there and nothing is removed from the list.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Try
            Dim mObj As BFOPhong
            Dim mIE As IDictionaryEnumerator = mCol.GetEnumerator()

            While mIE.MoveNext()
                ' Iterates with the SortedList enumerator directly. The collection itself is not
                ' changed inside the loop, so the enumerator stays valid until RemoveAll runs
                ' after it.
                mObj = CType(mIE.Value, BFOPhong)
                '-- bat dau phan thuc hien cong viec
                If mObj.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mObj.Delete(True)
                ElseIf mObj.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObj.Delete()
                End If
            End While

            ' Clears the list only after every item's Delete returned, so the in-memory set stays
            ' as it was when an earlier Delete threw.
            RemoveAll()
            '    Thong bao thanh cong
            Return True

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Saves each item through the overload that matches its own DataIOMethod, in key order. An
    ''' exception stops the loop, and the items already saved stay saved.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Try
            Dim mObj As BFOPhong
            Dim mIE As IDictionaryEnumerator = mCol.GetEnumerator()

            While mIE.MoveNext()
                mObj = CType(mIE.Value, BFOPhong)

                '-- bat dau phan thuc hien cong viec
                If mObj.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mObj.Save(True)
                ElseIf mObj.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObj.Save()
                End If
            End While

            '    Thong bao thanh cong
            Return True

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Looks up by key only. A key that is not present returns Nothing, and a Nothing key throws
    ''' ArgumentNullException, which is shown and also gives Nothing. An Integer argument binds to
    ''' the Item(Integer) overload, not to this one.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As BFOPhong
        Get
            Try
                'used when referencing an element in the col
                'vntIndexKey contains either the Index or Key to the col,
                'this is why it is declared as a Variant
                'Syntax: Set foo = x.Item(xyz) or Set foo = x.Item(5)
                Item = CType(mCol.Item(vntIndexKey), BFOPhong)

            Catch ex As Exception
                MessageBox.Show(ex.Message)

            End Try
        End Get

    End Property

    ''' <summary>
    ''' Treats nPos as a zero-based position in key order. It walks the enumerator until the counter
    ''' reaches nPos. For example, with keys 3, 7 and 9, Item(1) returns the object stored under 7.
    ''' A negative or too large nPos ends the loop with no match and returns Nothing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal nPos As Integer) As BFOPhong
        Get
            Try
                Dim nIndex As Integer
                For Each mFOPhong As BFOPhong In Me
                    If nPos = nIndex Then
                        Item = mFOPhong
                        Exit For
                    End If
                    nIndex = nIndex + 1
                Next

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
    ''' Enumerates mCol.Values rather than the dictionary entries, so For Each over this collection
    ''' yields BFOPhong objects directly, in key order.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator

        GetEnumerator = mCol.Values.GetEnumerator
        Return GetEnumerator

    End Function

    ''' <summary>
    ''' Removes by mObj.Count, the key Add(mObj) and the loaders use. SortedList ignores a key it
    ''' does not hold. There is no Try here, so any exception reaches the caller.
    ''' </summary>
    Public Sub Remove(ByRef mObj As BFOPhong)
        mCol.Remove(mObj.Count)
    End Sub

    ''' <summary>
    ''' SortedList ignores a key it does not hold. Only a Nothing key throws, and that error is
    ''' shown in a message box.
    ''' </summary>
    Public Sub Remove(ByRef Key As Object)

        Try
            mCol.Remove(Key)

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Sets the default table prefix that every loader puts in front of its "_Load_..." suffix.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        TableName = "DMUC_FOPhong"
    End Sub

    ''' <summary>
    ''' The default prefix is assigned and then replaced by Table, so Table alone decides the
    ''' procedure names.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        MyBase.New()
        TableName = "DMUC_FOPhong"
        TableName = Table
    End Sub

    ''' <summary>
    ''' Opens frmPhong modally to enter one new BFOPhong, passing this collection and the lookup
    ''' collections it needs. Returns True only when the dialog closes with OK, and False on any
    ''' other result or on an exception.
    ''' </summary>
    Public Function InputData(ByRef mColDoDung As DorriVan.BLColVatTu1, ByRef mColTinhTrang As FentaNor.BLColIndex, _
                               ByVal mColLoai As BFOColRoomType, ByVal mColHangHoa As DorriVan.BLColVatTu1, _
                               ByRef mColDVTienTe As FentaNor.BLColIndex, _
                               Optional ByRef frmCaption As String = "", _
                               Optional ByRef bIsSaveInput As Boolean = True, _
                               Optional ByRef mObjLogin As BNH_SECURYTY05.BSNguoiDung = Nothing) As Boolean
        '=================================================
        '    Nhap du lieu cho tung doi tuong
        '    Gia tri tra ve neu True la Load du thanh cong
        '=================================================
        Dim frm As New frmPhong
        Try
            With frm
                ' frm.InputData starts as True here and is later overwritten with the dialog
                ' outcome, which becomes this function's return value.
                .InputData = True
                .IsSaveInput = bIsSaveInput
                ' The form receives this collection itself, not a copy, so anything the form does
                ' to Col acts on this instance.
                .Col = Me
                If Not mObjLogin Is Nothing Then .UserLogin = mObjLogin
                .mObject = New BFOPhong

                .ColHangHoa = mColHangHoa
                .ColDoDung = mColDoDung
                .ColLoai = mColLoai
                .ColTinhTrang = mColTinhTrang
                .ColDonViTienTe = mColDVTienTe

                ' The new object is linked to the form before the list header and controls are
                ' prepared. ShowObject comes last, right before the dialog opens.
                .mObject.SetControlToObject(frm)

                '    Dat lai tieu de cho frmChild
                If Trim(frmCaption) <> "" Then .Text = frmCaption

                .CreateHeaderListview()
                .PrepareControls()
                .mObject.ShowObject()
                .ShowDialog()

                ' Any result other than OK, including Cancel or closing the window, counts as no
                ' input.
                If .DialogResult = DialogResult.OK Then
                    .InputData = True
                Else
                    .InputData = False
                End If

            End With

            InputData = frm.InputData
            ' The result is read before Dispose, because after that the form's state cannot be
            ' relied on.
            frm.Dispose()
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Appends rows to Lv without clearing it. The sorter is reset to Nothing first, so a comparer
    ''' left over from earlier sorting is not applied to the new rows.
    ''' </summary>
    Public Function ShowToListView(ByVal Lv As ListView, Optional ByVal AddItem As Boolean = False, Optional ByVal sPreferredUICulture As String = "") As Boolean
        '==================================================
        ' Do du lieu vao ListView
        ' Trong do:
        '   Lv : La doi tuong Listview
        '   AddItem : Add them Items
        '==================================================
        If Not Lv Is Nothing Then Lv.ListViewItemSorter = Nothing

        Dim mRowItem As ListViewItem
        Dim mColumn As Integer
        Dim mCultureInfo As CultureInfo
        Try
            ' An unknown culture name throws, and the Catch falls back to the invariant culture.
            ' An empty sPreferredUICulture also yields the invariant culture.
            mCultureInfo = New CultureInfo(sPreferredUICulture)
        Catch
            mCultureInfo = New CultureInfo("", False)
        End Try
        ' Looks up strings in the "BLFOPhong05.mLangguage" resources inside the assembly that
        ' contains frmPhong, and passes this manager to each item so its columns use the same
        ' language.
        Dim res_manFOPhong As New ResourceManager("BLFOPhong05.mLangguage", GetType(frmPhong).Module.Assembly)

        ' When AddItem is True, the first row appended is a bold row with the localized "Add New"
        ' text. Its Tag "BNH_ADDNEW" lets callers tell it apart from rows that hold an object.
        ' This method has no Try, so errors reach the caller.
        If AddItem Then
            mRowItem = New ListViewItem
            mRowItem.Text = res_manFOPhong.GetString("Add New", mCultureInfo)
            mRowItem.Tag = "BNH_ADDNEW"
            Lv.Items.Add(mRowItem)
            ' A new ListViewItem already has one subitem, its text, so this loop leaves
            ' Columns.Count + 1 subitems. With 5 columns, the row has 6 subitems, all blank except
            ' the first.
            For mColumn = 1 To Lv.Columns.Count
                mRowItem.SubItems.Add("")
            Next
            mRowItem.Font = New Font(mRowItem.Font, mRowItem.Font.Style Or FontStyle.Bold)
        End If

        ' Each item adds its own rows, in key order, after any "Add New" row.
        For Each mFOPhong As BFOPhong In mCol.Values
            mFOPhong.ShowToListView(Lv, res_manFOPhong)
        Next
        Return True

    End Function

    ''' <summary>
    ''' Rows are appended in key order.
    ''' </summary>
    Public Function ShowToListViewSmall(ByVal Lv As ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        '==================================================
        ' Do du lieu vao ListView
        ' Trong do:
        '   Lv : La doi tuong Listview
        '   AddItem : Add them Items
        '==================================================
        If Not Lv Is Nothing Then Lv.ListViewItemSorter = Nothing

        ' Calls the BFOPhong overload that takes True and Nothing, so no resource manager or
        ' culture is involved here.
        For Each mFOPhong As BFOPhong In mCol.Values
            mFOPhong.ShowToListView(Lv, True, Nothing)
        Next
        Return True

    End Function

    ''' <summary>
    ''' Replaces the combo box contents with the objects themselves, in key order, so a selected
    ''' item can be cast straight back to BFOPhong.
    ''' </summary>
    Public Function ShowToComboBox(ByRef cbShow As System.Windows.Forms.ComboBox) As Boolean
        Try
            cbShow.Items.Clear()
            Dim mFOPhong As BFOPhong
            For Each mFOPhong In mCol.Values
                ' Without a DisplayMember, the ComboBox shows each object's ToString, so the text
                ' shown depends on how BFOPhong overrides it.
                cbShow.Items.Add(mFOPhong)
                mFOPhong = Nothing
            Next

            '    Thong bao thanh cong
            Return True

        Catch ex As Exception

            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Empties the list only. It does not touch the database.
    ''' </summary>
    Public Sub RemoveAll()

        mCol.Clear()

    End Sub

    ''' <summary>
    ''' Passes the caller's IsAccess flag to every item's Save, in key order, instead of choosing by
    ''' each item's DataIOMethod as Save() does. The first exception stops the loop.
    ''' </summary>
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean

        Try
            For Each mFOPhong As BFOPhong In Me
                mFOPhong.Save(IsAccess)
            Next

            '    Thong bao thanh cong
            Return True

        Catch ex As Exception

            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes every item in the database with the caller's flag and takes each one out of the list
    ''' as it goes.
    ''' </summary>
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean

        Try
            ' The loop runs over a copy of Values. Removing from a SortedList while enumerating it
            ' directly would make the enumerator throw InvalidOperationException on its next step.
            For Each mFOPhong As BFOPhong In New ArrayList(mCol.Values)
                mFOPhong.Delete(IsAccess)
                ' Remove(BFOPhong) looks the item up by its Count, so an item that was stored
                ' under some other key stays in the list after its database Delete.
                Me.Remove(mFOPhong)
            Next

            '    Thong bao thanh cong
            Return True

        Catch ex As Exception

            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns the first item in key order whose So matches without regard to case. When bIsNotDump
    ''' is True, the item's Parent must also equal TypeRoom.Normal. For example, "a101" matches
    ''' "A101". Surrounding spaces are not trimmed. Returns Nothing when nothing matches.
    ''' </summary>
    Public Function TimPhongTheoSo(ByRef So As String, Optional ByVal bIsNotDump As Boolean = True) As BFOPhong
        Try


            For Each mFOPhong As BFOPhong In Me
                If bIsNotDump Then
                    ' And evaluates both sides, so every item's So is upper-cased even when its
                    ' Parent does not match. A Nothing So throws, which is caught and gives
                    ' Nothing.
                    If mFOPhong.So.ToUpper = So.ToUpper And mFOPhong.Parent = BFOPhong.TypeRoom.Normal Then Return mFOPhong
                Else    '   Tra lai tat ca
                    If mFOPhong.So.ToUpper = So.ToUpper Then Return mFOPhong
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' Same search with one more condition, that Loai.ID must equal LoaiPhong.
    ''' </summary>
    Public Function TimPhongTheoSo(ByRef So As String, ByVal LoaiPhong As Integer, Optional ByVal bIsNotDump As Boolean = True) As BFOPhong
        Try


            For Each mFOPhong As BFOPhong In Me
                If bIsNotDump Then
                    If mFOPhong.Parent = BFOPhong.TypeRoom.Normal And mFOPhong.So.ToUpper = So.ToUpper And mFOPhong.Loai.ID = LoaiPhong Then Return mFOPhong
                Else    '   Tra lai tat ca
                    If mFOPhong.So.ToUpper = So.ToUpper And mFOPhong.Loai.ID = LoaiPhong Then Return mFOPhong
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' Appends the rows of TableName_Load_ByTrangThai. Rows are buffered as in LoadAll, but each
    ''' object is built inline rather than through GetObject. It maps columns 0 through 19 and loads
    ''' all five linked objects plus DoDung for each row.
    ''' </summary>
    Public Function LoadByTrangThai(ByRef TrangThai As BFOPhong.TypeTrangThaiCoKhongKhach) As Boolean
        Dim mstrSQL, mstrCommandSQL As String
        Dim mDBCmd As New SqlCommand
        Dim mRow As Object
        Dim mDR As SqlDataReader
        Dim mObj As BFOPhong
        Dim mList As ArrayList
        Dim mLongResult As Long

        Try
            mstrCommandSQL = TableName & "_Load_ByTrangThai"
            '    Load tat ca bang du lieu, nghia la khong dieu kien
            mDBCmd.CommandText = mstrCommandSQL
            mDBCmd.Connection = DBWork
            ' The enum value is sent as @mvarTrangThai, so the procedure receives the value of the
            ' TypeTrangThaiCoKhongKhach member, not its name.
            mDBCmd.Parameters.AddWithValue("@mvarTrangThai", TrangThai)
            mDBCmd.CommandType = CommandType.StoredProcedure
            mDR = mDBCmd.ExecuteReader
            mList = New ArrayList
            Try
                Do While mDR.Read
                    Dim mKey(mDR.FieldCount - 1) As Object
                    mDR.GetValues(mKey)
                    mList.Add(mKey)
                    mKey = Nothing
                Loop
            Finally
                mDR.Close()
            End Try

            '    Load tat ca bang du lieu, nghia la khong dieu kien
            For Each mRow In mList

                ' Each object gets the same connection, Title, TableName, DataIOMethod and
                ' optional report file as objects built by GetObject.
                mObj = New BFOPhong
                mObj.DBWork = DBWork
                mObj.Title = Title
                mObj.TableName = TableName
                mObj.DataIOMethod = Me.DataIOMethod
                If Not ReportFileName Is Nothing Then mObj.ReportFileName = ReportFileName

                mObj.ID = IIf(Not IsDBNull(mRow(0)), mRow(0), 0)
                mObj.Parent = IIf(Not IsDBNull(mRow(1)), mRow(1), 0)
                mObj.So = IIf(Not IsDBNull(mRow(2)), mRow(2), "")
                mObj.Loai.ID = IIf(Not IsDBNull(mRow(3)), mRow(3), 0)
                mObj.TinhTrang.ID = IIf(Not IsDBNull(mRow(4)), mRow(4), 0)
                mObj.TrangThai = IIf(Not IsDBNull(mRow(5)), mRow(5), 0)
                mObj.DonGia = IIf(Not IsDBNull(mRow(6)), mRow(6), 0)
                mObj.DienTich = IIf(Not IsDBNull(mRow(7)), mRow(7), 0)
                mObj.DacDiem = IIf(Not IsDBNull(mRow(8)), mRow(8), "")
                mObj.GhiChu = IIf(Not IsDBNull(mRow(9)), mRow(9), "")
                mObj.Nhom = IIf(Not IsDBNull(mRow(10)), mRow(10), 0)
                mObj.MiniBar.ID = IIf(Not IsDBNull(mRow(11)), mRow(11), 0)
                mObj.NguoiDung.ID = IIf(Not IsDBNull(mRow(12)), mRow(12), 0)
                mObj.CapDo = IIf(Not IsDBNull(mRow(13)), mRow(13), 0)
                mObj.TGTN = IIf(Not IsDBNull(mRow(14)), mRow(14), New Date)
                mObj.BackView = IIf(Not IsDBNull(mRow(15)), mRow(15), 0)
                mObj.SizeView = IIf(Not IsDBNull(mRow(16)), mRow(16), 0)
                mObj.FrontView = IIf(Not IsDBNull(mRow(17)), mRow(17), 0)
                mObj.DonViTienTe.ID = IIf(Not IsDBNull(mRow(18)), mRow(18), 0)
                mObj.Floor = IIf(Not IsDBNull(mRow(19)), mRow(19), 0)

                '    Tim doi tuong RoomType
                mObj.Loai.DBWork = DBWork
                mObj.Loai.DataIOMethod = Me.DataIOMethod
                If Not TableNameLoai Is Nothing Then mObj.Loai.TableName = TableNameLoai
                mObj.Loai.Load()

                '    Tinh trang
                mObj.TinhTrang.DBWork = DBWork
                mObj.TinhTrang.DataIOMethod = Me.DataIOMethod
                If Not TableNameTinhTrang Is Nothing Then mObj.TinhTrang.TableName = TableNameTinhTrang
                mObj.TinhTrang.Load()

                '    Mini Bar
                mObj.MiniBar.DBWork = DBWork
                mObj.MiniBar.DataIOMethod = Me.DataIOMethod
                If Not TableNameMiniBar Is Nothing Then mObj.MiniBar.TableName = TableNameMiniBar
                mObj.MiniBar.Load()

                '    Nguoi dung
                mObj.NguoiDung.DBWork = DBWork
                mObj.NguoiDung.DataIOMethod = Me.DataIOMethod
                If Not TableNameNguoiDung Is Nothing Then mObj.NguoiDung.TableName = TableNameNguoiDung
                mObj.NguoiDung.Load()

                '    Don vi tien te
                mObj.DonViTienTe.DBWork = DBWork
                mObj.DonViTienTe.DataIOMethod = Me.DataIOMethod
                If Not TableNameDonViTienTe Is Nothing Then mObj.DonViTienTe.TableName = TableNameDonViTienTe
                mObj.DonViTienTe.Load()

                '    Do dung
                mObj.DoDung.DBWork = DBWork
                mObj.DoDung.DataIOMethod = Me.DataIOMethod
                If Not TableNameDoDung Is Nothing Then mObj.DoDung.TableName = TableNameDoDung
                ' Depends on mObj.ID having been read from column 0 just above. A DBNull ID loads
                ' DoDung for parent 0.
                mObj.DoDung.LoadByParent(mObj.ID)

                ' Stored under the object's Count. A duplicate key shows a message and that row is
                ' skipped.
                Add(mObj)
                mObj = Nothing
            Next


            '    Thong bao thanh cong
            Return True

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try
    End Function

    ''' <summary>
    ''' The OleDb twin of LoadByTrangThai(TrangThai). It uses ACCWork and the Load(True) overloads,
    ''' and IsAccess only selects this overload.
    ''' </summary>
    Public Function LoadByTrangThai(ByRef TrangThai As BFOPhong.TypeTrangThaiCoKhongKhach, ByRef IsAccess As Boolean) As Boolean
        Dim mstrSQL, mstrCommandSQL As String
        Dim mDBCmd As New OleDbCommand
        Dim mRow As Object
        Dim mDR As OleDbDataReader
        Dim mObj As BFOPhong
        Dim mList As ArrayList
        Dim mLongResult As Long

        Try
            mstrCommandSQL = TableName & "_Load_ByTrangThai"
            '    Load tat ca bang du lieu, nghia la khong dieu kien
            mDBCmd.CommandText = mstrCommandSQL
            mDBCmd.Connection = ACCWork
            mDBCmd.Parameters.AddWithValue("@mvarTrangThai", TrangThai)
            mDBCmd.CommandType = CommandType.StoredProcedure
            mDR = mDBCmd.ExecuteReader
            mList = New ArrayList
            Try
                Do While mDR.Read
                    Dim mKey(mDR.FieldCount - 1) As Object
                    mDR.GetValues(mKey)
                    mList.Add(mKey)
                    mKey = Nothing
                Loop
            Finally
                mDR.Close()
            End Try

            '    Load tat ca bang du lieu, nghia la khong dieu kien
            For Each mRow In mList

                mObj = New BFOPhong
                mObj.ACCWork = ACCWork
                mObj.Title = Title
                mObj.TableName = TableName
                mObj.DataIOMethod = Me.DataIOMethod
                If Not ReportFileName Is Nothing Then mObj.ReportFileName = ReportFileName

                mObj.ID = IIf(Not IsDBNull(mRow(0)), mRow(0), 0)
                mObj.Parent = IIf(Not IsDBNull(mRow(1)), mRow(1), 0)
                mObj.So = IIf(Not IsDBNull(mRow(2)), mRow(2), "")
                mObj.Loai.ID = IIf(Not IsDBNull(mRow(3)), mRow(3), 0)
                mObj.TinhTrang.ID = IIf(Not IsDBNull(mRow(4)), mRow(4), 0)
                mObj.TrangThai = IIf(Not IsDBNull(mRow(5)), mRow(5), 0)
                mObj.DonGia = IIf(Not IsDBNull(mRow(6)), mRow(6), 0)
                mObj.DienTich = IIf(Not IsDBNull(mRow(7)), mRow(7), 0)
                mObj.DacDiem = IIf(Not IsDBNull(mRow(8)), mRow(8), "")
                mObj.GhiChu = IIf(Not IsDBNull(mRow(9)), mRow(9), "")
                mObj.Nhom = IIf(Not IsDBNull(mRow(10)), mRow(10), 0)
                mObj.MiniBar.ID = IIf(Not IsDBNull(mRow(11)), mRow(11), 0)
                mObj.NguoiDung.ID = IIf(Not IsDBNull(mRow(12)), mRow(12), 0)
                mObj.CapDo = IIf(Not IsDBNull(mRow(13)), mRow(13), 0)
                mObj.TGTN = IIf(Not IsDBNull(mRow(14)), mRow(14), New Date)
                mObj.BackView = IIf(Not IsDBNull(mRow(15)), mRow(15), 0)
                mObj.SizeView = IIf(Not IsDBNull(mRow(16)), mRow(16), 0)
                mObj.FrontView = IIf(Not IsDBNull(mRow(17)), mRow(17), 0)
                mObj.DonViTienTe.ID = IIf(Not IsDBNull(mRow(18)), mRow(18), 0)
                mObj.Floor = IIf(Not IsDBNull(mRow(19)), mRow(19), 0)

                '    Tim doi tuong RoomType
                mObj.Loai.ACCWork = ACCWork
                mObj.Loai.DataIOMethod = Me.DataIOMethod
                If Not TableNameLoai Is Nothing Then mObj.Loai.TableName = TableNameLoai
                mObj.Loai.Load(True)

                '    Tinh trang
                mObj.TinhTrang.ACCWork = ACCWork
                mObj.TinhTrang.DataIOMethod = Me.DataIOMethod
                If Not TableNameTinhTrang Is Nothing Then mObj.TinhTrang.TableName = TableNameTinhTrang
                mObj.TinhTrang.Load(True)

                '    Mini Bar
                mObj.MiniBar.ACCWork = ACCWork
                mObj.MiniBar.DataIOMethod = Me.DataIOMethod
                If Not TableNameMiniBar Is Nothing Then mObj.MiniBar.TableName = TableNameMiniBar
                mObj.MiniBar.Load(True)

                '    Nguoi dung
                mObj.NguoiDung.ACCWork = ACCWork
                mObj.NguoiDung.DataIOMethod = Me.DataIOMethod
                If Not TableNameNguoiDung Is Nothing Then mObj.NguoiDung.TableName = TableNameNguoiDung
                mObj.NguoiDung.Load(True)

                '    Don vi tien te
                mObj.DonViTienTe.ACCWork = ACCWork
                mObj.DonViTienTe.DataIOMethod = Me.DataIOMethod
                If Not TableNameDonViTienTe Is Nothing Then mObj.DonViTienTe.TableName = TableNameDonViTienTe
                mObj.DonViTienTe.Load(True)

                '    Do dung
                mObj.DoDung.ACCWork = ACCWork
                mObj.DoDung.DataIOMethod = Me.DataIOMethod
                If Not TableNameDoDung Is Nothing Then mObj.DoDung.TableName = TableNameDoDung
                ' Loaded by the parent's ID, so this must stay after the column-0 assignment.
                mObj.DoDung.LoadByParent(mObj.ID, True)

                Add(mObj)
                mObj = Nothing
            Next

            '    Thong bao thanh cong
            Return True

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Returns the first item in key order whose Loai.ID equals Loai, or Nothing when there is none
    ''' or when an error is shown. Checked is not read.
    ''' </summary>
    Public Function GetDefaultByLoai(ByVal Loai As Integer, Optional ByRef Checked As Boolean = True) As BFOPhong
        Try
            For Each mPhong As BFOPhong In Me
                If mPhong.Loai.ID = Loai Then
                    Return mPhong
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function

    ''' <summary>
    ''' Like the overload above, but the item's TrangThai must also be
    ''' TypeTrangThaiCoKhongKhach.KhongKhach. Ngay and Checked are not read.
    ''' </summary>
    Public Function GetDefaultByLoai(ByRef Loai As Integer, ByRef Ngay As Date, Optional ByRef Checked As Boolean = True) As BFOPhong
        Try
            For Each mPhong As BFOPhong In Me
                If mPhong.Loai.ID = Loai And mPhong.TrangThai = BFOPhong.TypeTrangThaiCoKhongKhach.KhongKhach Then
                    Return mPhong
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function

    ''' <summary>
    ''' Returns False only when the given object's TrangThai is CoKhach, and True for every other
    ''' value. A Nothing mObj throws, which is shown and then gives the default False.
    ''' </summary>
    Public Function CheckRoom(ByRef mObj As BFOPhong) As Boolean
        Try
            If mObj.TrangThai = BFOPhong.TypeTrangThaiCoKhongKhach.CoKhach Then
                Return False
            End If
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function

    ''' <summary>
    ''' Calls UpdateIDInHouse(nID) on each item in key order. An exception stops the loop, the items
    ''' already updated keep the change, and the function returns False.
    ''' </summary>
    Public Function UpdateIDInHouse(ByVal nID As Integer) As Boolean
        '    Set ID InHouse
        Try
            For Each mPhong As BFOPhong In Me
                mPhong.UpdateIDInHouse(nID)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Applies nTrangThai to each item through UpdateTrangThaiPhongSachBan. It stops at the first
    ''' exception and keeps the updates made before it.
    ''' </summary>
    Public Function UpdateTrangThaiPhongSachBan(ByVal nTrangThai As BFOPhong.TypePhongSachBan) As Boolean
        '    Update trang thai phong co ban
        Try
            For Each mPhong As BFOPhong In Me
                mPhong.UpdateTrangThaiPhongSachBan(nTrangThai)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Calls each item's parameterless UpdateTrangThaiPhong in key order. It stops at the first
    ''' exception.
    ''' </summary>
    Public Function UpdateTrangThaiPhong() As Boolean
        '    Update trang thai phong co ban
        Try
            For Each mPhong As BFOPhong In Me
                mPhong.UpdateTrangThaiPhong()
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sets each item's TrangThai through UpdateTrangThaiPhong(nTrangThai). It stops at the first
    ''' exception and returns False.
    ''' </summary>
    Public Function UpdateTrangThaiPhong(ByVal nTrangThai As BFOPhong.TypeTrangThaiCoKhongKhach) As Boolean
        '    Update trang thai phong co ban
        Try
            For Each mPhong As BFOPhong In Me
                mPhong.UpdateTrangThaiPhong(nTrangThai)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the first item in key order whose So starts with the given text, or Nothing.
    ''' </summary>
    Public Function FindRoomLikeNumber(ByRef So As String) As BFOPhong
        Try
            For Each mPhong As BFOPhong In Me
                ' VB Like treats ?, #, * and [ in So as pattern characters, and case sensitivity
                ' follows the Option Compare setting. For example, So "10" matches "101" and
                ' "10A". So "1#" matches "12" but not "1A".
                If mPhong.So Like So & "*" Then
                    Return mPhong
                End If
            Next
            Return Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function CheckControlStatusRoom(ByRef NgayDau As Date, ByRef NgayCuoi As Date) As Boolean


    End Function

    ''' <summary>
    ''' The function's own return value is the counter. It starts at 0 and is incremented for each
    ''' item on the given Floor. If an exception occurs, the count reached so far is returned.
    ''' </summary>
    Public Function CountRoomByFloor(ByRef Floor As Integer) As Integer
        Try
            For Each mPhong As BFOPhong In Me
                If mPhong.Floor = Floor Then CountRoomByFloor += 1
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

    ''' <summary>
    ''' Counts the items whose Parent equals TypeRoom.Normal. An empty collection gives 0.
    ''' </summary>
    Public Function CountRoomReal() As Integer
        Try
            For Each mPhong As BFOPhong In Me
                If mPhong.Parent = BFOPhong.TypeRoom.Normal Then CountRoomReal += 1
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

    ''' <summary>
    ''' Counts the TypeRoom.Normal items whose Loai.ID equals nIDRoomType.
    ''' </summary>
    Public Function CountRoomReal(ByVal nIDRoomType As Integer) As Integer
        Try
            For Each mPhong As BFOPhong In Me
                If mPhong.Parent = BFOPhong.TypeRoom.Normal And mPhong.Loai.ID = nIDRoomType Then CountRoomReal += 1
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function
    ''' <summary>
    ''' The results come back only through the three ByRef counters. They are added to, never reset,
    ''' so the caller must zero them first. For example, passing nOOO = 2 with two OOO items gives
    ''' back 4. One item can add to nNotDump and to one of the status counters at the same time.
    ''' </summary>
    Public Function CountRoomManager(ByRef nNotDump As Integer, ByRef nOOO As Integer, ByRef nOOS As Integer) As Integer
        Try
            For Each mPhong As BFOPhong In Me
                If mPhong.Parent = BFOPhong.TypeRoom.Normal Then nNotDump += 1
                If mPhong.TinhTrang.ID = BFOPhong.TypeTinhTrangPhong.OOO Then nOOO += 1
                If mPhong.TinhTrang.ID = BFOPhong.TypeTinhTrangPhong.OOS Then nOOS += 1
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Counts the items whose Parent equals TypeRoom.Dump.
    ''' </summary>
    Public Function CountRoomVirutal() As Integer
        Try
            For Each mPhong As BFOPhong In Me
                If mPhong.Parent = BFOPhong.TypeRoom.Dump Then CountRoomVirutal += 1
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

    ''' <summary>
    ''' Floor must match exactly. Sections is compared without regard to case and without trimming,
    ''' so "a" matches "A" but not "A ".
    ''' </summary>
    Public Function CountRoomByFloorAndSection(ByRef Floor As Integer, ByRef Section As String) As Integer
        Try
            For Each mPhong As BFOPhong In Me
                If mPhong.Floor = Floor And mPhong.Sections.ToUpper = Section.ToUpper Then
                    CountRoomByFloorAndSection += 1
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

    ''' <summary>
    ''' Counts the items whose TinhTrang.ID equals the given ID.
    ''' </summary>
    Public Function CountRoomByTinhTrang(ByRef ID As Integer) As Integer
        Try
            For Each mPhong As BFOPhong In Me
                If mPhong.TinhTrang.ID = ID Then
                    CountRoomByTinhTrang += 1
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function

    ''' <summary>
    ''' Counts the items whose TrangThai equals nTrangThai.
    ''' </summary>
    Public Function CountRoomByTrangThai(ByRef nTrangThai As BFOPhong.TypeTrangThaiCoKhongKhach) As Integer
        Try
            For Each mPhong As BFOPhong In Me
                If mPhong.TrangThai = nTrangThai Then
                    CountRoomByTrangThai += 1
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function

    ''' <summary>
    ''' A linear scan over the items by ID, not a key lookup, because items are keyed by Add's key
    ''' rather than by ID. Returns the first match in key order, or Nothing.
    ''' </summary>
    Public Function FindByID(ByRef ID As Integer) As BFOPhong
        '    Tim kiem doi tuong
        Try
            '    Find All Field
            For Each mPhong As BFOPhong In Me
                If mPhong.ID = ID Then
                    Return mPhong
                End If
            Next
            Return Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns the first TypeRoom.Normal item in key order whose Loai.ID is nIDType, or Nothing.
    ''' </summary>
    Public Function FindByType(ByRef nIDType As Integer) As BFOPhong
        '    Tim kiem doi tuong
        Try
            '    Find All Field
            For Each mPhong As BFOPhong In Me
                If mPhong.Loai.ID = nIDType And mPhong.Parent = BFOPhong.TypeRoom.Normal Then
                    Return mPhong
                End If
            Next
            Return Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Matches on Loai.ID alone, whatever the Parent. bIsDump only selects this overload and its
    ''' value is not read.
    ''' </summary>
    Public Function FindByType(ByRef nIDType As Integer, ByVal bIsDump As Boolean) As BFOPhong
        '    Tim kiem doi tuong
        Try
            '    Find All Field
            For Each mPhong As BFOPhong In Me
                If mPhong.Loai.ID = nIDType Then
                    Return mPhong
                End If
            Next
            Return Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Matches on Loai.ID and TrangThai, whatever the Parent. bIsDump is not read.
    ''' </summary>
    Public Function FindByType(ByRef nIDType As Integer, ByVal bIsDump As Boolean, ByVal bCheckStatus As BFOPhong.TypeTrangThaiCoKhongKhach) As BFOPhong
        '    Tim kiem doi tuong
        Try
            '    Find All Field
            For Each mPhong As BFOPhong In Me
                If mPhong.Loai.ID = nIDType And mPhong.TrangThai = bCheckStatus Then
                    Return mPhong
                End If
            Next
            Return Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Both sides are trimmed and upper-cased before comparing, so " 101" finds an item stored as
    ''' "101 ". TimPhongTheoSo does not trim. Returns the first match in key order, or Nothing.
    ''' </summary>
    Public Function FindBySo(ByRef So As String) As BFOPhong
        '    Tim kiem doi tuong theo So
        Try
            '    Find All Field
            For Each mPhong As BFOPhong In Me
                If mPhong.So.Trim.ToUpper = So.Trim.ToUpper Then
                    Return mPhong
                End If
            Next
            Return Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
