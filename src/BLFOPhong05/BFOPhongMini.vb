' Holds one room record from the DMUC_FOPhong table and moves it between SQL Server, ListView
' controls and callers. Load and LoadBySo run a stored procedure and hand its reader to GetObject.
' GetObject fills the room fields and the nested room-type and condition objects, then gives those
' objects this object's DBWork and DataIOMethod, so DBWork must be set before loading. The
' ShowToListView family writes the loaded fields into a list row and keeps the object in the row's
' Tag. Instance update methods write occupancy or clean/dirty state for this ID, while the shared
' methods act by room number, by floor or on all normal rooms through a connection passed in.
' Almost every database method catches its own exceptions, shows them in a message box and returns
' the result type's default value; LoadBySo returns False without a message.
Imports BLFOPhong05.BFOPhongMini.TypeTrangThaiCoKhongKhach
Imports System.Data.SqlClient
Imports System.Windows.Forms
Public Class BFOPhongMini
        Inherits FentaNor.ZENLETECBaseDataClass
        ''' <summary>
        ''' Normal is 0 and Dump is 1, and this value is held in the Parent field. The shared
        ''' all-room clean/dirty update filters on Parent=0, so it reaches only Normal rooms.
        ''' </summary>
        Enum TypeRoom
            Normal
            Dump
        End Enum

        ''' <summary>
        ''' The values are set explicitly to 1 and 2, so 0 matches neither member. A shared lookup
        ''' that fails or finds no row yields 0, and so does a NULL occupancy column in GetObject.
        ''' </summary>
        Enum TypeTrangThaiCoKhongKhach
            CoKhach = 1
            KhongKhach = 2
        End Enum
        ''' <summary>
        ''' The implicit values are PhongSach = 0 and PhongBan = 1, which are the numbers kept in
        ''' the Nhom column. PhongSachShow and the direct Nhom update statements depend on these
        ''' numbers.
        ''' </summary>
        Enum TypePhongSachBan
            PhongSach
            PhongBan
        End Enum
    ''' <summary>
    ''' This counter is shared by every instance. Each constructor increments it and copies the new
    ''' value into mvarCountMe, so the third room built in the process reports Count = 3.
    ''' </summary>
    Private Shared mintCount As Int32

        Private mvarCountMe As Int32
    Private mvarReportFileName As String
    Private mvarID As Int32
    Private mvarParent As TypeRoom
    Private mvarSo As String = ""
    Private mvarLoai As FentaNor.BLMaTenParent
    Private mvarTinhTrang As FentaNor.BLIndex
    ''' <summary>
    ''' The field starts as KhongKhach, so a room that is never loaded or checked displays "Không
    ''' khách".
    ''' </summary>
    Private mvarTrangThai As TypeTrangThaiCoKhongKhach = TypeTrangThaiCoKhongKhach.KhongKhach
    Private mvarDonGia As Double
    ''' <summary>
    ''' Holds the clean/dirty state. It is exposed as SachBan, read from column 7 and written to the
    ''' Nhom column.
    ''' </summary>
    Private mvarNhom As TypePhongSachBan
        Private mvarFloor As Int32
        Private mvarBlock As String = ""
        Private mvarSections As String = ""
        ''' <summary>
        ''' Returns the creation ordinal fixed at construction. It is not a number of rows or rooms.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return mvarCountMe
            End Get
        End Property

        Public Property Sections() As String
            Get
                Return mvarSections
            End Get
            Set(ByVal Value As String)
                mvarSections = Value
            End Set
        End Property

        Public Property Block() As String
            Get
                Return mvarBlock
            End Get
            Set(ByVal Value As String)
                mvarBlock = Value
            End Set
        End Property

        ''' <summary>
        ''' Only two occupancy values map to text: the literal 1 (CoKhach) and KhongKhach (2). Any
        ''' other value leaves strKq unassigned, so Nothing is returned. For example, a NULL column
        ''' 5 in GetObject makes the value 0.
        ''' </summary>
        Public ReadOnly Property TrangThaiShow() As String
            Get
                Dim strKq As String
                With Me
                    Select Case .mvarTrangThai
                        Case 1
                            strKq = "Có khách"
                        Case TypeTrangThaiCoKhongKhach.KhongKhach
                            strKq = "Không khách"
                    End Select
                End With
                Return strKq
            End Get
        End Property

        Public Property ID() As Int32
            Get
                Return mvarID
            End Get
            Set(ByVal Value As Int32)
                mvarID = Value
            End Set
        End Property

        Public Property Parent() As TypeRoom
            Get
                Return mvarParent
            End Get
            Set(ByVal Value As TypeRoom)
                mvarParent = Value
            End Set
        End Property


        Public Property So() As String
            Get
                Return mvarSo
            End Get
            Set(ByVal Value As String)
                mvarSo = Value
            End Set
        End Property


        Public Property Loai() As FentaNor.BLMaTenParent
            Get
                Return mvarLoai
            End Get
            Set(ByVal Value As FentaNor.BLMaTenParent)
                mvarLoai = Value
            End Set
        End Property


        Public Property TinhTrang() As FentaNor.BLIndex
            Get
                Return mvarTinhTrang
            End Get
            Set(ByVal Value As FentaNor.BLIndex)
                mvarTinhTrang = Value
            End Set
        End Property


        Public Property TrangThai() As TypeTrangThaiCoKhongKhach
            Get
                Return mvarTrangThai
            End Get
            Set(ByVal Value As TypeTrangThaiCoKhongKhach)
                mvarTrangThai = Value
            End Set
        End Property


        Public Property DonGia() As Double
            Get
                Return mvarDonGia
            End Get
            Set(ByVal Value As Double)
                mvarDonGia = Value
            End Set
        End Property


        Public Property SachBan() As TypePhongSachBan
            Get
                Return mvarNhom
            End Get
            Set(ByVal Value As TypePhongSachBan)
                mvarNhom = Value
            End Set
        End Property


        Public Property Floor() As Int32
            Get
                Return mvarFloor
            End Get
            Set(ByVal Value As Int32)
                mvarFloor = Value
            End Set
        End Property

        ''' <summary>
        ''' Maps the clean/dirty field: 0 gives "Phòng sạch" and 1 gives "Phòng bẩn". Any other
        ''' value returns Nothing.
        ''' </summary>
        Public ReadOnly Property PhongSachShow() As String
            Get
                Dim strKq As String
                With Me
                    Select Case .mvarNhom
                        Case 0
                            strKq = "Phòng sạch"
                        Case 1
                            strKq = "Phòng bẩn"
                    End Select
                End With
                Return strKq
            End Get
        End Property
        ' Lấy đối tượng tự vào đối tượng cha bằng Reader 
        Private Function GetObject(ByRef myReader As SqlDataReader) As Boolean
            ' Reads at most one row. If the reader has no row, the fields keep their previous
            ' values and True is still returned. On an exception the reader is closed, the message
            ' is shown and the function falls through to its default result, False.
            Try
                ' Đọc dữ liệu từ ROM 
                If myReader.Read Then
                    ' Đọc dữ liệu vào đối tượng cha 
                    mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                    ' IIf evaluates both of its branches, so GetValue also runs for NULL columns.
                    ' There it returns DBNull.Value, which is then discarded in favour of the
                    ' default.
                    mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                    mvarSo = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                    mvarLoai.ID = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))
                    mvarTinhTrang.ID = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                    mvarTrangThai = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
                    mvarDonGia = IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6))
                    mvarNhom = IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7))
                    mvarFloor = IIf(myReader.IsDBNull(8), 0, myReader.GetValue(8))
                    mvarBlock = IIf(myReader.IsDBNull(9), "", myReader.GetValue(9))
                    mvarSections = IIf(myReader.IsDBNull(10), "", myReader.GetValue(10))
                    '---------------------
                    ' Đọc dữ vào đối tượng con
                    mvarTinhTrang.Ten = IIf(myReader.IsDBNull(11), "", myReader.GetValue(11))
                    ' Columns 12 and 13 fill the room-type code and name; the name is the second
                    ' column in the list views.
                    mvarLoai.Ma = IIf(myReader.IsDBNull(12), "", myReader.GetValue(12))
                    mvarLoai.Ten = IIf(myReader.IsDBNull(13), "", myReader.GetValue(13))
                    '----------------------
                End If
                ' Đóng reader 
                myReader.Close()
                '-- Chèn kết nối csdl vào cha cho cả bố và con 
                mvarLoai.DBWork = Me.DBWork
                ' The children receive this connection and I/O mode only after the reader is
                ' closed. The connection cannot run another command while a reader on it is still
                ' open.
                mvarLoai.DataIOMethod = Me.DataIOMethod
                mvarTinhTrang.DBWork = Me.DBWork
                mvarTinhTrang.DataIOMethod = Me.DataIOMethod
                Return True
            Catch e As Exception
                ' Đóng đối tượng reader nếu gặp lỗi xảy ra 
                myReader.Close()
                ' Thông báo lỗi 
                System.Windows.Forms.MessageBox.Show(e.Message.ToString, Me.Title, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            End Try

        End Function

        '----------------- Mã code dưới cũng cần thiết để mở rộng thuộc tính đối xượng con  ConectingSuite -----
        Private mvarConnectingSuite As String = ""
        ''' <summary>
        ''' Reads the ConnectingSuite column lazily on first access and caches it in
        ''' mvarConnectingSuite. Later reads cost nothing once a non-empty value has been stored.
        ''' </summary>
        Public ReadOnly Property ConectingSuite() As String
            Get
                ' An empty string means "not read yet". A NULL or empty database value leaves the
                ' cache empty, so the query runs again on the next access. When no row matches,
                ' ExecuteScalar returns Nothing, which VB also compares as equal to "".
                If mvarConnectingSuite = "" Then
                    Dim strSQL As String
                    Dim objCom As New SqlClient.SqlCommand
                    With objCom
                        Try
                            ' mvarID is an Int32 joined into the text. For example, ID 12 gives
                            ' "... WHERE (dbo.DMUC_FOPhong.ID = 12)", and an unloaded object
                            ' queries for ID 0.
                            strSQL = "SELECT   dbo.DMUC_FOPhong.ConnectingSuite " & _
                                          " FROM         dbo.DMUC_FOPhong " & _
                                          " WHERE     (dbo.DMUC_FOPhong.ID = " & mvarID & ")"

                            .CommandText = strSQL
                            .Connection = Me.DBWork
                            .CommandType = CommandType.Text
                            ' ExecuteScalar returns the first column of the first row, here the
                            ' single ConnectingSuite value.
                            Dim mData As Object = .ExecuteScalar()
                            If Not IsDBNull(mData) Then
                                mvarConnectingSuite = CType(mData, String)
                            End If
                            objCom = Nothing
                        Catch eX As Exception
                            MessageBox.Show(eX.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    End With
                End If
                Return mvarConnectingSuite
            End Get
        End Property
        ' Hàm load vào đối tượng cha theo mã được chọn 
        Public Overrides Function Load() As Boolean
            ' Uses the fixed procedure DMUC_FOPhong_Load_Mini whatever TableName holds. ID is its
            ' only input, so set ID before calling. It returns False after showing a message on
            ' any error, and also returns False when GetObject fails.
            Dim strSQL As String
            Dim objCom As New SqlClient.SqlCommand
            Dim myReader As SqlDataReader
            Try
                ' Tạo lệnh sql 
                strSQL = "DMUC_FOPhong_Load_Mini"
                ' Đưa lệnh vào đối tượng command 
                objCom.CommandText = strSQL
                ' Đưa kết nối vào đối tượng command 
                objCom.Connection = Me.DBWork
                ' The parameter name must match the procedure's @mvarID argument.
                objCom.Parameters.AddWithValue("@mvarID", mvarID)
                '--- Thay đổi thuộc tính loại lệnh ( mặc định là text) 
                objCom.CommandType = CommandType.StoredProcedure
                ' Tạo đối tượng reader từ trigger lệnh sql 
                myReader = objCom.ExecuteReader
                ' Đọc dữ liệu từ ROM 
                If Not GetObject(myReader) Then Return False
                ' Trả kết quả load thành công 
                Load = True
            Catch e As Exception
                ' Đóng reader 
                If myReader IsNot Nothing Then myReader.Close()
                ' Thông báo lỗi 
                MessageBox.Show(e.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End Function
        ''' <summary>
        ''' Loads by room number instead of ID, so set So before calling. The procedure must return
        ''' the same column layout that GetObject expects. Any exception gives False without a
        ''' message.
        ''' </summary>
        Public Function LoadBySo() As Boolean
            Dim strSQL As String
            Dim objCom As New SqlClient.SqlCommand
            Try
                ' Tạo lệnh sql 
                strSQL = "DMUC_FOPhong_Load_BySo_Mini"
                ' Đưa lệnh vào đối tượng command 
                objCom.CommandText = strSQL
                ' Đưa kết nối vào đối tượng command 
                objCom.Connection = DBWork
                ' mvarSo is passed as is; its default is "", not Nothing.
                objCom.Parameters.AddWithValue("@mvarSo", mvarSo)

                '--- Thay đổi thuộc tính loại lệnh ( mặc định là text) 
                objCom.CommandType = CommandType.StoredProcedure
                ' Tạo đối tượng reader từ trigger lệnh sql 
                Dim myReader As SqlDataReader = objCom.ExecuteReader
                ' Đọc dữ liệu từ ROM 
                If Not GetObject(myReader) Then Return False
                ' Trả kết quả load thành công 
                Return True
            Catch e As Exception
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Every constructor creates the child objects with their table names. GetObject writes
        ''' into them directly, so they must exist before any load. TableName defaults to
        ''' DMUC_FOPhong.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            mintCount += 1
            mvarCountMe = mintCount
            mvarLoai = New FentaNor.BLMaTenParent("DMUC_FOLoaiPhong")
            mvarTinhTrang = New FentaNor.BLIndex("DMUC_CHTinhTrang")
            Me.TableName = "DMUC_FOPhong"
        End Sub
        ''' <summary>
        ''' Same as the default constructor, but sets the initial occupancy, for example CoKhach to
        ''' build an occupied room without a query.
        ''' </summary>
        Public Sub New(ByVal nTrangThai As TypeTrangThaiCoKhongKhach)
            MyBase.New()
            mintCount += 1
            mvarCountMe = mintCount
            mvarLoai = New FentaNor.BLMaTenParent("DMUC_FOLoaiPhong")
            mvarTinhTrang = New FentaNor.BLIndex("DMUC_CHTinhTrang")
            mvarTrangThai = nTrangThai
            Me.TableName = "DMUC_FOPhong"
        End Sub
        ''' <summary>
        ''' TableName is first set to the default and then replaced by Table, so Table decides the
        ''' Delete and update procedure names. For example, Table "X" gives "X_Delete". Load and
        ''' LoadBySo keep their fixed DMUC_FOPhong procedure names.
        ''' </summary>
        Public Sub New(ByVal Table As String)
            MyBase.New()
            mintCount += 1
            mvarCountMe = mintCount
            mvarLoai = New FentaNor.BLMaTenParent("DMUC_FOLoaiPhong")
            mvarTinhTrang = New FentaNor.BLIndex("DMUC_CHTinhTrang")
            Me.TableName = "DMUC_FOPhong"
            Me.TableName = Table
        End Sub
        ''' <summary>
        ''' Combines the table override with an initial occupancy value.
        ''' </summary>
        Public Sub New(ByVal Table As String, ByVal nTrangThai As TypeTrangThaiCoKhongKhach)
            MyBase.New()
            mintCount += 1
            mvarCountMe = mintCount
            mvarLoai = New FentaNor.BLMaTenParent("DMUC_FOLoaiPhong")
            mvarTinhTrang = New FentaNor.BLIndex("DMUC_CHTinhTrang")
            mvarTrangThai = nTrangThai
            Me.TableName = "DMUC_FOPhong"
            Me.TableName = Table
        End Sub

        ''' <summary>
        ''' Reads the Inspected flag of the room whose SO equals sRms. A Nothing room number is sent
        ''' as "".
        ''' </summary>
        Public Shared Function GetTrangThaiPhong_Inspected(ByVal sRms As String, ByRef DBW As SqlConnection) As Boolean
            Try

                Dim cmd As New SqlClient.SqlCommand
                Dim strSQL As String = "Select Inspected FROM DMUC_FOPhong where SO=@SoPhong"
                cmd.CommandText = strSQL
                cmd.Parameters.AddWithValue("@SoPhong", If(sRms, ""))
                cmd.Connection = DBW
                cmd.CommandType = CommandType.Text
                ' When no row matches, ExecuteScalar returns Nothing, which converts to 0 and
                ' gives False. A NULL Inspected value fails the Integer conversion and goes to the
                ' catch, which also ends with the default False.
                Dim nData As Integer = cmd.ExecuteScalar

                Return nData <> 0
            Catch ex As Exception
                MessageBox.Show(ex.Message, "BFOPhongMini: Error Get Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
    End Function
    ''' <summary>
    ''' Writes Inspected for one room number. The TypeInspected value is joined into the text as its
    ''' integer, for example value 1 gives "SET Inspected=1". The room number stays a parameter.
    ''' Returns True on success and False after a message on error.
    ''' </summary>
    Public Shared Function UpdateTrangThaiPhong_Inspected(ByRef DBW As SqlConnection, ByVal nType As BFOPhong.TypeInspected, ByVal sRmsNo As String) As Boolean
        Dim cmd As New SqlCommand
        cmd.CommandText = "Update DMUC_FOPhong SET Inspected=" & CInt(nType) & " where SO=@SoPhong"
        cmd.Parameters.AddWithValue("@SoPhong", If(sRmsNo, ""))
        cmd.Connection = DBW
        cmd.CommandType = CommandType.Text
        Try
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
        cmd = Nothing
    End Function
    ' Hàm đưa vào đối tượng listview 
    Public Function ShowToListView(ByRef Lv As Object) As Boolean
            ' Lv is either a ListView, to which a new row is appended, or a ListViewItem already
            ' in a list, whose texts are overwritten in place.
            Try ' truyền vào trực tiếp kiểu đối tượng chưa được add như 1 sp. Thay vì truyền danh sách Listview.Items
                Dim nPos As Integer
                Dim newItem As ListViewItem
                Dim myLv As ListView
                '------- Thêm dòng vào  Lv
                If TypeOf (Lv) Is ListView Then
                    myLv = CType(Lv, ListView)
                    newItem = myLv.Items.Add("")
                    ' Adds Columns.Count blank subitems on top of the item's own first subitem, so
                    ' SubItems(1) through SubItems(Columns.Count) exist. For 4 columns, that is
                    ' indexes 1 to 4.
                    For nPos = 1 To myLv.Columns.Count
                        newItem.SubItems.Add("")
                    Next
                Else
                    newItem = CType(Lv, ListViewItem)
                End If
                ' For a passed item, the column count comes from its owning list. An item not yet
                ' added to a list has ListView = Nothing, so the Select raises an exception, which
                ' the catch shows.
                If myLv Is Nothing Then myLv = newItem.ListView
                With newItem
                    ' The Tag keeps this room object so a handler for the selected row can get the
                    ' room back.
                    .Tag = Me
                    ' The column count picks the fields: 1 column shows So; 2 adds the type name;
                    ' 3 adds the condition name; 4 adds the occupancy text. Any other count sets
                    ' only Tag and leaves the blank texts. Returns True, or False after a message.
                    Select Case myLv.Columns.Count
                        Case 1
                            .Text = mvarSo
                        Case 2
                            .Text = mvarSo
                            .SubItems(1).Text = mvarLoai.Ten
                        Case 3
                            .Text = mvarSo
                            .SubItems(1).Text = mvarLoai.Ten
                            .SubItems(2).Text = mvarTinhTrang.Ten
                        Case 4
                            .Text = mvarSo
                            .SubItems(1).Text = mvarLoai.Ten
                            .SubItems(2).Text = mvarTinhTrang.Ten
                            .SubItems(3).Text = TrangThaiShow
                    End Select
                    '---------------------
                End With
                newItem = Nothing
                myLv = Nothing
                Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Works like the object overload of ShowToListView, except that with 3 columns the third
    ''' column shows "Dirty" or "Clean" from the clean/dirty field instead of the condition name.
    ''' </summary>
    Public Function ShowToListView_AssignRooms(ByRef Lv As Object) As Boolean
        Try ' truyền vào trực tiếp kiểu đối tượng chưa được add như 1 sp. Thay vì truyền danh sách Listview.Items
            Dim nPos As Integer
            Dim newItem As ListViewItem
            Dim myLv As ListView
            '------- Thêm dòng vào  Lv
            If TypeOf (Lv) Is ListView Then
                myLv = CType(Lv, ListView)
                newItem = myLv.Items.Add("")
                For nPos = 1 To myLv.Columns.Count
                    newItem.SubItems.Add("")
                Next
            Else
                newItem = CType(Lv, ListViewItem)
            End If
            If myLv Is Nothing Then myLv = newItem.ListView
            With newItem
                .Tag = Me
                Select Case myLv.Columns.Count
                    Case 1
                        .Text = mvarSo
                    Case 2
                        .Text = mvarSo
                        .SubItems(1).Text = mvarLoai.Ten
                    Case 3
                        .Text = mvarSo
                        .SubItems(1).Text = mvarLoai.Ten
                        ' Only PhongBan (1) shows "Dirty"; PhongSach and any other value show
                        ' "Clean".
                        If mvarNhom = TypePhongSachBan.PhongBan Then
                            .SubItems(2).Text = "Dirty"
                        Else
                            .SubItems(2).Text = "Clean"
                        End If

                    Case 4
                        .Text = mvarSo
                        .SubItems(1).Text = mvarLoai.Ten
                        .SubItems(2).Text = mvarTinhTrang.Ten
                        .SubItems(3).Text = TrangThaiShow
                End Select
                '---------------------
            End With
            newItem = Nothing
            myLv = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Accepts only a ListView and always appends a new row, then fills it with the same column
    ''' layout as the object overload.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As ListView, ByVal dNgayThang As Date) As Boolean
            Try ' truyền vào trực tiếp kiểu đối tượng chưa được add như 1 sp. Thay vì truyền danh sách Listview.Items
                Dim nPos As Integer
                Dim newItem As ListViewItem = Nothing
                Dim myLv As ListView = Nothing
                '------- Thêm dòng vào  Lv
                If TypeOf (Lv) Is ListView Then
                    myLv = Lv
                    newItem = myLv.Items.Add("")
                    For nPos = 1 To myLv.Columns.Count
                        newItem.SubItems.Add("")
                    Next
                End If
                With newItem
                    .Tag = Me
                    Select Case myLv.Columns.Count
                        Case 1
                            .Text = mvarSo
                        Case 2
                            .Text = mvarSo
                            .SubItems(1).Text = mvarLoai.Ten
                        Case 3
                            .Text = mvarSo
                            .SubItems(1).Text = mvarLoai.Ten
                            .SubItems(2).Text = mvarTinhTrang.Ten
                        Case 4
                            .Text = mvarSo
                            .SubItems(1).Text = mvarLoai.Ten
                            .SubItems(2).Text = mvarTinhTrang.Ten
                            .SubItems(3).Text = TrangThaiShow
                    End Select
                End With
                newItem = Nothing
                myLv = Nothing
                Return True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Function
        ''' <summary>
        ''' Rewrites the existing row at index nPos instead of adding one. nPos is 0-based, and the
        ''' row must already hold a subitem for every column written; a 4-column list needs
        ''' SubItems(3).
        ''' </summary>
        Public Function ShowToListView(ByRef Lv As Object, ByVal nPos As Integer) As Boolean
            Try ' truyền vào trực tiếp kiểu đối tượng chưa được add như 1 sp. Thay vì truyền danh sách Listview.Items
                Dim newItem As ListViewItem
                Dim myLv As ListView
                '------- Thêm dòng vào  Lv
                If TypeOf (Lv) Is ListView Then
                    myLv = CType(Lv, ListView)
                    ' An nPos outside 0 to Items.Count − 1 throws. The catch shows the error and
                    ' the function returns False.
                    newItem = myLv.Items(nPos)
                Else
                    newItem = CType(Lv, ListViewItem)
                End If
                If myLv Is Nothing Then myLv = newItem.ListView

                ' Khai bao chi so ItemPos
                ' Item moi vao dau tien la 0
                ' 2 ->n  cac item ke tiep la tang len 1
                With newItem
                    .Tag = Me
                    Select Case myLv.Columns.Count
                        Case 1
                            .Text = mvarSo
                        Case 2
                            .Text = mvarSo
                            .SubItems(1).Text = mvarLoai.Ten
                        Case 3
                            .Text = mvarSo
                            .SubItems(1).Text = mvarLoai.Ten
                            .SubItems(2).Text = mvarTinhTrang.Ten
                        Case 4
                            .Text = mvarSo
                            .SubItems(1).Text = mvarLoai.Ten
                            .SubItems(2).Text = mvarTinhTrang.Ten
                            .SubItems(3).Text = TrangThaiShow
                    End Select
                End With
                newItem = Nothing
                myLv = Nothing
                Return True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Function

    ' Hàm xoá đối tượng 
    Public Overrides Function Delete() As Boolean
            ' An mvarID of 0 means the room was never saved, so True is returned with no database
            ' call. Otherwise the procedure TableName & "_Delete" receives the ID. Success gives
            ' True and an error gives False after a message.
            Dim objCom As SqlCommand = New SqlCommand
            If mvarID = 0 Then
                Return True
            Else
                objCom = New SqlCommand
                objCom.CommandText = Me.TableName & "_Delete"
                objCom.Connection = Me.DBWork
                objCom.CommandType = CommandType.StoredProcedure
                objCom.Parameters.AddWithValue("@mvarID", mvarID)
                Try
                    objCom.ExecuteNonQuery()
                    Delete = True
                Catch eX As Exception
                    MessageBox.Show(eX.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Function
                End Try
                objCom = Nothing
            End If
        End Function
        ''' <summary>
        ''' Same rule as Delete, but runs through OleDb on ACCWork instead of the SQL Server
        ''' connection DBWork.
        ''' </summary>
        Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
            Dim objCom As New OleDb.OleDbCommand
            If mvarID = 0 Then
                Return True
            Else
                objCom = New OleDb.OleDbCommand
                objCom.CommandText = Me.TableName & "_Delete"
                objCom.Connection = Me.ACCWork
                objCom.CommandType = CommandType.StoredProcedure
                objCom.Parameters.AddWithValue("@mvarID", mvarID)
                Try
                    objCom.ExecuteNonQuery()
                    Delete = True
                Catch eX As Exception
                    MessageBox.Show(eX.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Delete = False
                    Exit Function
                End Try
                objCom = Nothing
            End If
        End Function

        ' Hàm xoá đối tượng con theo cha 
        Public Function DeleteByParent() As Boolean
            ' An ID of 0 still returns True at once. Otherwise the procedure TableName &
            ' "_Delete_ByParent" gets mvarParent, a TypeRoom value of 0 or 1, as its only key, so
            ' which rows it affects depends on the Parent value and not on this room's ID.
            Dim objCom As SqlCommand = New SqlCommand
            If mvarID = 0 Then
                ' Xoá thành công khi chưa lưu 
                Return True
            Else
                objCom = New SqlCommand
                objCom.CommandText = Me.TableName & "_Delete_ByParent"
                objCom.Connection = Me.DBWork
                objCom.CommandType = CommandType.StoredProcedure
                objCom.Parameters.AddWithValue("@mvarParent", mvarParent)
                Try
                    objCom.ExecuteNonQuery()
                    DeleteByParent = True
                Catch eX As Exception
                    MessageBox.Show(eX.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Function
                End Try
                objCom = Nothing
            End If
        End Function
        ''' <summary>
        ''' The OleDb/ACCWork counterpart of DeleteByParent, with the same ID-0 short cut and the
        ''' same Parent key.
        ''' </summary>
        Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
            Dim objCom As OleDb.OleDbCommand = New OleDb.OleDbCommand
            If mvarID = 0 Then
                ' Xoá thành công khi chưa lưu 
                Return True
            Else
                objCom = New OleDb.OleDbCommand
                objCom.CommandText = Me.TableName & "_Delete_ByParent"
                objCom.Connection = Me.ACCWork
                objCom.CommandType = CommandType.StoredProcedure
                objCom.Parameters.AddWithValue("@mvarParent", mvarParent)
                Try
                    objCom.ExecuteNonQuery()
                    DeleteByParent = True
                Catch eX As Exception
                    MessageBox.Show(eX.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    DeleteByParent = False
                    Exit Function
                End Try
                objCom = Nothing
            End If
        End Function

        ''' <summary>
        ''' Writes the current mvarTrangThai for this ID. Running it after
        ''' KiemTraTrangThaiPhongHienTai stores the occupancy that method computed.
        ''' </summary>
        Public Function UpdateTrangThaiPhong() As Boolean
            Dim objCom As New SqlClient.SqlCommand
            objCom.Parameters.AddWithValue("@mvarID", mvarID)
            objCom.Parameters.AddWithValue("@mvarTrangThai", mvarTrangThai)
            objCom.CommandText = Me.TableName & "_UpdateTrangThai"
            objCom.Connection = Me.DBWork
            objCom.CommandType = CommandType.StoredProcedure
            ' Thực hiện lệnh sql 
            Try
                objCom.ExecuteNonQuery()
                Return True
            Catch eX As Exception
                MessageBox.Show(eX.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End Try
            objCom = Nothing
        End Function

        ''' <summary>
        ''' The field is assigned only after ExecuteNonQuery succeeds, so a failed write leaves the
        ''' object agreeing with the database.
        ''' </summary>
        Public Function UpdateTrangThaiPhong(ByVal nTrangThai As TypeTrangThaiCoKhongKhach) As Boolean
            Dim objCom As New SqlClient.SqlCommand
            objCom.Parameters.AddWithValue("@mvarID", mvarID)
            objCom.Parameters.AddWithValue("@mvarTrangThai", nTrangThai)
            objCom.CommandText = Me.TableName & "_UpdateTrangThai"
            objCom.Connection = Me.DBWork
            objCom.CommandType = CommandType.StoredProcedure
            ' Thực hiện lệnh sql 
            Try
                objCom.ExecuteNonQuery()
                mvarTrangThai = nTrangThai
                Return True
            Catch eX As Exception
                MessageBox.Show(eX.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End Try
            objCom = Nothing
    End Function
        ''' <summary>
        ''' Changes occupancy by room number through a fixed procedure name, so no loaded instance
        ''' or TableName is needed.
        ''' </summary>
        Public Shared Function UpdateTrangThaiPhong(ByRef DBW As SqlConnection, ByVal nTrangThai As TypeTrangThaiCoKhongKhach, ByVal SoPhong As String) As Boolean
            Dim objCom As New SqlClient.SqlCommand
            objCom.Parameters.AddWithValue("@mvarSoPhong", SoPhong)
            objCom.Parameters.AddWithValue("@mvarTrangThai", nTrangThai)
            objCom.CommandText = "DMUC_FOPhong_UpdateTrangThaiTheoSo"
            objCom.Connection = DBW
            objCom.CommandType = CommandType.StoredProcedure
            ' Thực hiện lệnh sql 
            Try
                objCom.ExecuteNonQuery()
                Return True
            Catch eX As Exception
                MessageBox.Show(eX.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End Try
            objCom = Nothing
        End Function
        ''' <summary>
        ''' Sets clean/dirty state by room number through a stored procedure; the enum is passed as
        ''' its value, 0 or 1.
        ''' </summary>
        Public Shared Function UpdateTrangThaiPhongSachBan(ByRef DBW As SqlConnection, ByVal nTrangThai As TypePhongSachBan, ByVal SoPhong As String) As Boolean
            Dim objCom As New SqlClient.SqlCommand
            objCom.Parameters.AddWithValue("@mvarSoPhong", SoPhong)
            objCom.Parameters.AddWithValue("@mvarTrangThai", nTrangThai)
            objCom.CommandText = "DMUC_FOPhong_UpdateTrangThaiPhongSachBanTheoSo"
            objCom.Connection = DBW
            objCom.CommandType = CommandType.StoredProcedure
            ' Thực hiện lệnh sql 
            Try
                objCom.ExecuteNonQuery()
                Return True
            Catch eX As Exception
                MessageBox.Show(eX.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End Try
            objCom = Nothing
        End Function

        ''' <summary>
        ''' Updates Nhom directly in SQL, with the enum joined as its integer. For example, PhongBan
        ''' gives "SET Nhom=1". A Nothing room number becomes "".
        ''' </summary>
        Public Shared Function UpdateTrangThaiPhongSachBan_Nhom(ByRef DBW As SqlConnection, ByVal nTrangThai As TypePhongSachBan, ByVal SoPhong As String) As Boolean
            Dim objCom As New SqlClient.SqlCommand
            objCom.CommandText = "Update DMUC_FOPhong SET Nhom=" & CInt(nTrangThai) & " where SO=@SoPhong"
            objCom.Parameters.AddWithValue("@SoPhong", If(SoPhong, ""))
            objCom.Connection = DBW
            objCom.CommandType = CommandType.Text
            ' Thực hiện lệnh sql 
            Try
                objCom.ExecuteNonQuery()
                Return True
            Catch eX As Exception
                MessageBox.Show(eX.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End Try
            objCom = Nothing
        End Function
        ''' <summary>
        ''' Marks every room on one floor. For example, PhongSach and floor 3 give "Update
        ''' DMUC_FOPhong SET Nhom=0 where Floor=3".
        ''' </summary>
        Public Shared Function UpdateTrangThaiPhongSachBan_Nhom_Floor(ByRef DBW As SqlConnection, ByVal nTrangThai As TypePhongSachBan, ByVal nFloor As Integer) As Boolean
            Dim objCom As New SqlClient.SqlCommand
            objCom.CommandText = "Update DMUC_FOPhong SET Nhom=" & CInt(nTrangThai) & " where Floor=" & nFloor
            objCom.Connection = DBW
            objCom.CommandType = CommandType.Text
            ' Thực hiện lệnh sql 
            Try
                objCom.ExecuteNonQuery()
                Return True
            Catch eX As Exception
                MessageBox.Show(eX.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End Try
            objCom = Nothing
        End Function
        ''' <summary>
        ''' Parent=0 is TypeRoom.Normal, so rows with Parent 1 (Dump) keep their Nhom value.
        ''' </summary>
        Public Shared Function UpdateTrangThaiPhongSachBan_Nhom_AllRoom(ByRef DBW As SqlConnection, ByVal nTrangThai As TypePhongSachBan) As Boolean
            Dim objCom As New SqlClient.SqlCommand
            objCom.CommandText = "Update DMUC_FOPhong SET Nhom=" & CInt(nTrangThai) & " where Parent=0"
            objCom.Connection = DBW
            objCom.CommandType = CommandType.Text
            ' Thực hiện lệnh sql 
            Try
                objCom.ExecuteNonQuery()
                Return True
            Catch eX As Exception
                MessageBox.Show(eX.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End Try
            objCom = Nothing
        End Function
        ''' <summary>
        ''' Writes through TableName &amp; "_UpdateTrangThaiPhongSachBan" and changes mvarNhom only
        ''' after the call succeeds, so PhongSachShow and SachBan then match the database.
        ''' </summary>
        Public Function UpdateTrangThaiPhongSachBan(ByVal nTrangThai As TypePhongSachBan) As Boolean
            Dim objCom As New SqlClient.SqlCommand
            objCom.Parameters.AddWithValue("@mvarID", mvarID)
            objCom.Parameters.AddWithValue("@mvarTrangThai", nTrangThai)
            objCom.CommandText = Me.TableName & "_UpdateTrangThaiPhongSachBan"
            objCom.Connection = Me.DBWork
            objCom.CommandType = CommandType.StoredProcedure
            ' Thực hiện lệnh sql 
            Try
                objCom.ExecuteNonQuery()
                mvarNhom = nTrangThai
                Return True
            Catch eX As Exception
                MessageBox.Show(eX.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End Try
            objCom = Nothing
        End Function
    ''' <summary>
    ''' Returns the trimmed room number, which ListView and ComboBox items use as their display
    ''' text. If So was set to Nothing, Trim throws; the message is shown and Nothing is returned.
    ''' </summary>
    Public Overrides Function ToString() As String
        Try
            ToString = mvarSo.Trim
        Catch eX As Exception
            MessageBox.Show(eX.Message, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function


    Public Function KiemTraTrangThaiPhongTheoSoVaNgay(ByRef So As String, ByRef Ngay As Date) As BFOPhongMini
        Return Nothing
    End Function
    ''' <summary>
    ''' Nhom is read as an Integer and cast to the enum: 0 is PhongSach and 1 is PhongBan. When no
    ''' row matches, Nothing converts to 0, which is PhongSach. On an error the function also
    ''' returns its default, PhongSach.
    ''' </summary>
    Public Shared Function GetTrangThaiPhong_SachBan(ByVal So As String, ByRef DBW As SqlConnection) As TypePhongSachBan
        Try
            Dim cmd As New SqlClient.SqlCommand
            Dim sSql As String = "select Nhom FROM DMUC_FOPhong where SO=@SoPhong"
            cmd.CommandText = sSql
            cmd.Parameters.AddWithValue("@SoPhong", If(So, ""))
            cmd.Connection = DBW
            cmd.CommandType = CommandType.Text
            Return CType(cmd.ExecuteScalar, Integer)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "BFOPhongMini: Error Get Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Returns the procedure's integer as the occupancy enum. A missing row gives 0, and so does an
    ''' error after its message. Since 0 is neither CoKhach nor KhongKhach, callers must test for
    ''' both values.
    ''' </summary>
    Public Shared Function GetTrangThaiPhong_CoKhach(ByVal So As String, ByRef DBW As SqlConnection) As TypeTrangThaiCoKhongKhach
        Try
            Dim cmd As New SqlClient.SqlCommand
            Dim sSql As String = "DMUC_FOPhong_GetTrangThai"
            cmd.CommandText = sSql
            cmd.Connection = DBW
            cmd.Parameters.AddWithValue("@mvarSo", So)
            cmd.CommandType = CommandType.StoredProcedure
            Return CType(cmd.ExecuteScalar, Integer)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "BFOPhongMini: Error Get Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Sets occupancy from a count of current transactions for this room number: any value above 0
    ''' gives CoKhach, and 0 or no row gives KhongKhach. Only the field changes, and True is
    ''' returned. On an error it returns False and the field keeps its old value.
    ''' </summary>
    Public Function KiemTraTrangThaiPhongHienTai() As Boolean
        Try
            Dim cmd As New SqlClient.SqlCommand
            Dim sSql As String = "DATA_FOTransactRooms_CheckStatusCurrent"
            cmd.CommandText = sSql
            cmd.Connection = DBWork
            ' Reads the So property, which is mvarSo, so the room number must be loaded or
            ' assigned first.
            cmd.Parameters.AddWithValue("@mvarSo", So)
            cmd.CommandType = CommandType.StoredProcedure
            Dim nData As Integer = cmd.ExecuteScalar

            If nData > 0 Then
                mvarTrangThai = TypeTrangThaiCoKhongKhach.CoKhach
            Else
                mvarTrangThai = TypeTrangThaiCoKhongKhach.KhongKhach
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "BFOPhongMini: Error Get Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class
