Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports FentaNor
Imports BNH_SECURYTY05
Imports BSHotelSercurity


''' <summary>
''' Business object for one dining table row. Procedure names for Load, Save and Delete are built
''' from TableName, so every instance method talks to the procedures of whatever table name was set
''' at construction.
''' </summary>
Public Class BFBTable
    Inherits ZENLETECBaseDataClass
#Region "enumeration"
    ''' <summary>
    ''' These numbers are what the Status column stores and what UpdateStatus sends, so renumbering
    ''' them changes the meaning of rows already saved.
    ''' </summary>
    Public Enum TypeStatus
        VC = 0
        VD = 1
        OCC = 2
    End Enum
#End Region
#Region "variable and properties"
    ''' <summary>
    ''' Shared across all instances. Each constructor increments it and copies the new value into
    ''' mvarCountMe, so Count returns this instance's creation number, not the number of live
    ''' objects.
    ''' </summary>
    Private Shared mvarCount As Integer
    Private mvarCountMe As Integer

    ''' <summary>
    ''' return Count
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get
    End Property

    ''' <summary>
    ''' Defaults to True, so a SQL Server Save writes an audit row unless the caller turns this off.
    ''' The Access Save never writes one.
    ''' </summary>
    Private mvarIsSpyAction As Boolean = True
    Public Property IsSpyAction() As Boolean
        Get
            IsSpyAction = mvarIsSpyAction
        End Get
        Set(ByVal value As Boolean)
            mvarIsSpyAction = value
        End Set
    End Property

    Private mvarID As Integer
    Private mvarParent As Integer
    Private mvarMa As String = ""
    Private mvarNhaHang As Integer
    Private mvarTang As Integer
    Private mvarSoCho As Integer
    Private mvarTen As String = ""
    Private mvarStatus As TypeStatus
    Private mvarFlagType As Integer
    Private mvarGhiChu As String = ""

    ''' <summary>
    ''' Return Current Nguoi Dung Sercurity, you could set it.
    ''' BSNguoiDung object.
    ''' </summary>
    ''' <remarks></remarks>
    Dim mvarNguoiDung As BSNguoiDung


    ''' <summary>
    ''' Get status string for export
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property StatusShow() As Object
        Get
            ' Display labels for the three states. A stored value outside the enum matches no case
            ' and the property returns Nothing.
            Select Case mvarStatus
                Case TypeStatus.OCC
                    StatusShow = "Có khách"
                Case TypeStatus.VC
                    StatusShow = "Bàn sạch"
                Case TypeStatus.VD
                    StatusShow = "Bàn bẩn"
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Return Current Nguoi Dung Sercurity, you could set it.
    ''' BSNguoiDung object.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property NguoiDung() As BSNguoiDung
        Get
            NguoiDung = mvarNguoiDung
        End Get
        Set(ByVal value As BSNguoiDung)
            mvarNguoiDung = value
        End Set
    End Property

    Public Property ID() As Integer
        Get
            ID = mvarID
        End Get
        Set(ByVal value As Integer)
            mvarID = value
        End Set
    End Property

    Public Property Parent() As Integer
        Get
            Parent = mvarParent
        End Get
        Set(ByVal value As Integer)
            mvarParent = value
        End Set
    End Property

    Public Property Ma() As String
        Get
            Ma = mvarMa
        End Get
        Set(ByVal value As String)
            mvarMa = value
        End Set
    End Property

    Public Property NhaHang() As Integer
        Get
            NhaHang = mvarNhaHang
        End Get
        Set(ByVal value As Integer)
            mvarNhaHang = value
        End Set
    End Property

    Public Property Tang() As Integer
        Get
            Tang = mvarTang
        End Get
        Set(ByVal value As Integer)
            mvarTang = value
        End Set
    End Property

    Public Property SoCho() As Integer
        Get
            SoCho = mvarSoCho
        End Get
        Set(ByVal value As Integer)
            mvarSoCho = value
        End Set
    End Property

    Public Property Ten() As String
        Get
            Ten = mvarTen
        End Get
        Set(ByVal value As String)
            mvarTen = value
        End Set
    End Property

    Public Property Status() As TypeStatus
        Get
            Status = mvarStatus
        End Get
        Set(ByVal value As TypeStatus)
            mvarStatus = value
        End Set
    End Property

    Public Property FlagType() As Integer
        Get
            FlagType = mvarFlagType
        End Get
        Set(ByVal value As Integer)
            mvarFlagType = value
        End Set
    End Property

    Public Property GhiChu() As String
        Get
            GhiChu = mvarGhiChu
        End Get
        Set(ByVal value As String)
            mvarGhiChu = value
        End Set
    End Property


#End Region
    ''' <summary>
    ''' Can cung cap:
    '''     - frmCaption: (Optional) go vao thanh tieu de
    ''' Cac thuoc tinh/doi tuong can cam on de su dung duoc lop phuong thuc nay:
    '''     - mObjLogin: Nguoi su dung Sercurity dang nhap.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Function Show(Optional ByRef frmCaption As String = "", _
                                     Optional ByRef mObjLogin As BSNguoiDung = Nothing) As Boolean
        ' Returns True only when the dialog closes with OK. Cancel returns False, and an exception
        ' shows a message and returns False.
        Dim myFrm As New frmTable
        Try
            With myFrm
                If Not Trim(frmCaption) = "" Then .Text = frmCaption
                ' Khong the thay du lieu nay duoc.
                .mObject = Me
                If Not mObjLogin Is Nothing Then .UserLogin = mObjLogin
                ' Cho phep load du lieu, thay doi du lieu.
                .PrepareControls()
                ' The text boxes are filled after PrepareControls runs, so anything it put in them
                ' is replaced by this object's data. SetStatusControls then runs with those values
                ' in place.
                Me.ShowObject(myFrm)
                ' Thay doi trang thai cho phep cac Control
                .SetStatusControls()
                ' Hien thi
                .ShowDialog()
                If .DialogResult = DialogResult.OK Then
                    Show = True
                End If
                .Dispose()
            End With
            myFrm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#Region "Showing Object"
    ''' <summary>
    ''' Copies the fields into the form's text boxes. Status and FlagType are not shown here.
    ''' </summary>
    Friend Function ShowObject(ByRef frmRef As frmTable) As Boolean
        Try
            With frmRef
                .txtMa.Text = mvarMa
                ' Numbers get group separators and two decimals, for example 1234 becomes
                ' "1,234.00" under en-US settings. Zero is shown as plain "0".
                .txtNhaHang.Text = IIf(mvarNhaHang <> 0, mvarNhaHang.ToString("###,###,###,###,##0.00"), 0)
                .txtTang.Text = IIf(mvarTang <> 0, mvarTang.ToString("###,###,###,###,##0.00"), 0)
                .txtSoCho.Text = IIf(mvarSoCho <> 0, mvarSoCho.ToString("###,###,###,###,##0.00"), 0)
                .txtTen.Text = mvarTen
                .txtGhiChu.Text = mvarGhiChu
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region
#Region "(010) Working with data"
    ''' <summary>
    ''' Column order must match the select list of the _Load procedures: ID, Parent, Ma, NhaHang,
    ''' Tang, SoCho, Ten, Status, FlagType, GhiChu. A NULL column becomes 0 or "".
    ''' </summary>
    Private Function GetObject(ByRef myReader As OleDbDataReader, ByRef IsAccess As Boolean) As Boolean
        Try
            ' If no row comes back, every field keeps its earlier value and the method still
            ' returns True.
            If myReader.Read Then
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarMa = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                mvarNhaHang = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))
                mvarTang = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                mvarSoCho = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
                mvarTen = IIf(myReader.IsDBNull(6), "", myReader.GetValue(6))
                ' A stored number outside 0 to 2 is kept as is, and StatusShow then returns
                ' Nothing for it.
                mvarStatus = IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7))
                mvarFlagType = IIf(myReader.IsDBNull(8), 0, myReader.GetValue(8))
                mvarGhiChu = IIf(myReader.IsDBNull(9), "", myReader.GetValue(9))
            End If
            ' The reader is closed here, so callers only drop their reference. A reader still open
            ' would block the next command on the same connection.
            myReader.Close()
            Return True
        Catch ex As Exception
            If Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function GetObject(ByRef myReader As SqlDataReader) As Boolean
        Try
            If myReader.Read Then
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarMa = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                mvarNhaHang = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))
                mvarTang = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                mvarSoCho = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
                mvarTen = IIf(myReader.IsDBNull(6), "", myReader.GetValue(6))
                mvarStatus = IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7))
                mvarFlagType = IIf(myReader.IsDBNull(8), 0, myReader.GetValue(8))
                mvarGhiChu = IIf(myReader.IsDBNull(9), "", myReader.GetValue(9))
            End If
            myReader.Close()
            Return True
        Catch ex As Exception
            If Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Load du lieu vao mvar rieng theo ID.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function Load() As Boolean
        ' Looks up by mvarID through the "<TableName>_Load" procedure, for example
        ' DMUC_FBTable_Load. The result is True even when no row matched.
        Dim myCommand As New SqlCommand
        Dim sTableProcedure As String
        Try
            '1.Dinh lenh: Tim ve co phai la 1 dong du lieu?
            sTableProcedure = TableName & "_Load"
            myCommand.CommandText = sTableProcedure
            myCommand.Connection = DBWork
            '2. Dua gia tri can tim theo khoa chinh vao doi so cua procedure:
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandType = CommandType.StoredProcedure
            '3. Goi den cac Data Reader thi hanh truy van va dinh vi vao vi tri cua dong du lieu can tim ve. 
            Dim myReader As SqlDataReader
            myReader = myCommand.ExecuteReader
            '4. Lay du lieu gan vao mvar rieng:
            If Not GetObject(myReader) Then Return False
            '5. Dong cac myReader va free myCommand:
            myReader = Nothing
            myCommand = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Load du lieu vao mvar rieng theo ID.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New OleDbCommand
        Dim sTableProcedure As String
        Try
            '1.Dinh lenh: Tim ve co phai la 1 dong du lieu?
            sTableProcedure = TableName & "_Load"
            myCommand.CommandText = sTableProcedure
            myCommand.Connection = ACCWork
            '2. Dua gia tri can tim theo khoa chinh vao doi so cua procedure:
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            ' OLE DB binds parameters by position, not by name, so the Access query's single
            ' parameter takes the ID whatever it is called.
            myCommand.CommandType = CommandType.StoredProcedure
            '3. Goi den cac Data Reader thi hanh truy van va dinh vi vao vi tri cua dong du lieu can tim ve. 
            Dim myReader As OleDbDataReader
            myReader = myCommand.ExecuteReader
            '4. Lay du lieu gan vao mvar rieng:
            If Not GetObject(myReader, True) Then Return False
            '5. Dong cac myReader va free myCommand:
            myReader = Nothing
            myCommand = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Load du lieu vao mvar rieng theo Ma.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LoadByMa() As Boolean
        Dim myCommand As New SqlCommand
        Dim sTableProcedure As String
        Try
            '1.Dinh lenh: Tim ve co phai la 1 dong du lieu?
            sTableProcedure = TableName & "_Load_ByMa"
            myCommand.CommandText = sTableProcedure
            myCommand.Connection = DBWork
            '2. Dua gia tri can tim theo khoa chinh vao doi so cua procedure:
            myCommand.Parameters.AddWithValue("@mvarMa", mvarMa)
            myCommand.CommandType = CommandType.StoredProcedure
            '3. Goi den cac Data Reader thi hanh truy van va dinh vi vao vi tri cua dong du lieu can tim ve. 
            Dim myReader As SqlDataReader
            myReader = myCommand.ExecuteReader
            '4. Lay du lieu gan vao mvar rieng:
            If Not GetObject(myReader) Then Return False
            myCommand = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Load du lieu vao mvar rieng theo Ma.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LoadByMa(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New OleDbCommand
        Dim sTableProcedure As String
        Try
            '1.Dinh lenh: Tim ve co phai la 1 dong du lieu?
            sTableProcedure = TableName & "_Load_ByMa"
            myCommand.CommandText = sTableProcedure
            myCommand.Connection = ACCWork
            '2. Dua gia tri can tim theo khoa chinh vao doi so cua procedure:
            myCommand.Parameters.AddWithValue("@mvar", mvarMa)
            ' Same positional binding: the name "@mvar" does not matter, only that the code is the
            ' first and only parameter.
            myCommand.CommandType = CommandType.StoredProcedure
            '3. Goi den cac Data Reader thi hanh truy van va dinh vi vao vi tri cua dong du lieu can tim ve. 
            Dim myReader As OleDbDataReader
            myReader = myCommand.ExecuteReader
            '4. Lay du lieu gan vao mvar rieng:
            If Not GetObject(myReader, True) Then Return False
            myCommand = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Khi dang o muc Me chi goi doi tuong nay khi can cap nhat hoac them moi
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function Save() As Boolean
        ' An ID of 0 means the object was never saved, so it is inserted. Any other ID updates the
        ' row with that ID.
        Dim myCommand As New SqlCommand
        Dim IsUpdate As Boolean
        If mvarID = 0 Then
            myCommand.CommandText = TableName & "_Insert"
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            ' The insert procedure writes the new identity into this output parameter, and it is
            ' read back after the insert.
            myCommand.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            IsUpdate = True
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandText = TableName & "_Update"
        End If
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.StoredProcedure
        '------------------------------------------------------
        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        myCommand.Parameters.AddWithValue("@mvarMa", mvarMa)
        myCommand.Parameters.AddWithValue("@mvarNhaHang", mvarNhaHang)
        myCommand.Parameters.AddWithValue("@mvarTang", mvarTang)
        myCommand.Parameters.AddWithValue("@mvarSoCho", mvarSoCho)
        myCommand.Parameters.AddWithValue("@mvarTen", mvarTen)
        myCommand.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        myCommand.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        myCommand.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        '------------------------------------------------------
        Try
            myCommand.ExecuteNonQuery()
            If mvarID = 0 Then
                ' The new ID is copied back before the audit row is built, so ObjectID carries the
                ' real key and a second Save becomes an update.
                mvarID = myCommand.Parameters("@mvarID").Value
            End If
            '/////////////////////////////////////////////////////////////////////////////
            'Ghi nhan Master Action: 
            If mvarIsSpyAction Then
                ' The audit row records the user in mvarNguoiDung, this row's ID, and whether it
                ' was a create or an update.
                Dim mySpy As New BSTheoDoiHanhDong
                mySpy.DBWork = DBWork
                mySpy.DataIOMethod = DataIOMethod
                mySpy.Parent = mvarNguoiDung
                mySpy.ObjectID = mvarID
                ' Neu day la InsertUpdate va action la update, chung ta se ghi la tao moi hay update tren Master.
                If IsUpdate = True Then
                    mySpy.ActionID = BSTheoDoiHanhDong.EnumActionID.Update
                Else
                    mySpy.ActionID = BSTheoDoiHanhDong.EnumActionID.Create
                End If
                ' Keep this table code unchanged. Audit rows already written for this table carry
                ' it.
                mySpy.TableID = 91
                ' Phai cap nhat Server Date cho muc Master.
                BSHSubFunctions.GetServeDate(mySpy.NgayThang, DBWork)
                ' The audit Save runs inside the same Try. If it throws, the table row is already
                ' written, but this method shows the error and returns False.
                mySpy.Save()
            End If
            '/////////////////////////////////////////////////////////////////////////////
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        myCommand = Nothing
    End Function
    ''' <summary>
    ''' Khi dang o muc Me chi goi doi tuong nay khi can cap nhat hoac them moi
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        ' No audit row is written on this path.
        Dim myCommand As New OleDbCommand
        If mvarID = 0 Then
            myCommand.CommandText = TableName & "_Insert"
        Else
            ' On Access, parameters bind by position, so the update query must take ID first,
            ' followed by Parent through GhiChu in the order below. The insert query starts at
            ' Parent.
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandText = TableName & "_Update"
        End If
        myCommand.Connection = ACCWork
        myCommand.CommandType = CommandType.StoredProcedure
        '------------------------------------------------------
        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        myCommand.Parameters.AddWithValue("@mvarMa", mvarMa)
        myCommand.Parameters.AddWithValue("@mvarNhaHang", mvarNhaHang)
        myCommand.Parameters.AddWithValue("@mvarTang", mvarTang)
        myCommand.Parameters.AddWithValue("@mvarSoCho", mvarSoCho)
        myCommand.Parameters.AddWithValue("@mvarTen", mvarTen)
        myCommand.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        myCommand.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        myCommand.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        '------------------------------------------------------
        Try
            myCommand.ExecuteNonQuery()
            If mvarID = 0 Then
                Dim mycommand1 As New OleDbCommand
                mycommand1.Connection = ACCWork
                ' @@IDENTITY gives the last identity created on this connection, so it must run on
                ' ACCWork right after the insert, with no other insert in between.
                mycommand1.CommandText = "SELECT @@IDENTITY "
                Try
                    ' If this read fails, a message is shown, mvarID stays 0, and Save still
                    ' returns True.
                    mvarID = mycommand1.ExecuteScalar
                    mycommand1 = Nothing
                Catch ex1 As Exception
                    mycommand1 = Nothing
                    MessageBox.Show(ex1.Message.ToString & "Can't get object's ID after inserted to database", Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        myCommand = Nothing
    End Function
#End Region

    ''' <summary>
    ''' The default table name is DMUC_FBTable, so procedures are DMUC_FBTable_Load,
    ''' DMUC_FBTable_Insert and so on.
    ''' </summary>
    Public Sub New()
        mvarCount += 1
        mvarCountMe = mvarCount
        TableName = "DMUC_FBTable"
    End Sub

    Public Sub New(ByVal Table As String)
        mvarCount += 1
        mvarCountMe = mvarCount
        ' The name passed in replaces the default, so with "X" every instance method calls X_Load,
        ' X_Insert, X_Update and X_Delete.
        TableName = "DMUC_FBTable"
        ' Chi duoc gan cai nay khi Class da duoc khoi tao Thanh cong
        TableName = Table
    End Sub

    ''' <summary>
    ''' ShowToListView: hien thi doi tuong len Listview hoac 1 item cua Listview.
    ''' ByVal Lv as Object: Doi tuong thuoc kieu Liseview hoac Listview.item
    ''' Giai thich: Neu doi tuong truyen vao thuoc kieu List view thi ta them doi tuong
    ''' moi co ten dung bang ma voi so cot tuong duong la so field cung nhu cac
    ''' fields. Them vao do Tag se chua constructor cua doi tuong. Nguoc lai: truyen vao
    ''' Listview.item thi tag se chua constructor cua doi tuong.
    ''' </summary>
    ''' <param name="Lv"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ShowToListView(ByRef Lv As Object) As Boolean
        ' Given a ListView, a new row is appended. Given a ListViewItem, that item is filled in
        ' place and must already have enough subitems.
        Dim lvItem As ListViewItem
        Try
            Dim mylv As ListView
            If TypeOf Lv Is ListView Then
                mylv = CType(Lv, ListView)
                ' The loop adds Columns.Count subitems after the main text. With 4 columns the
                ' item holds 5 entries, which covers the highest index used, SubItems(3).
                lvItem = mylv.Items.Add("")
                For i As Int32 = 1 To mylv.Columns.Count
                    lvItem.SubItems.Add("")
                Next
            Else
                ' Note: khi truyen ListViewItem vao thi lay ListView chua item do
                lvItem = CType(Lv, ListViewItem)
                mylv = lvItem.ListView
            End If
            With lvItem
                ' Note: Install lvItem.Tag first for using in ListView DoubleClick event.
                .Tag = Me
                ' The column count picks the layout: 1 shows name; 2 shows code and status; 3
                ' shows code, status and seats; 4 shows code, name, seats and notes. Any other
                ' count leaves the text empty but still sets Tag.
                Select Case mylv.Columns.Count
                    Case 1
                        .Text = mvarTen
                    Case 2
                        .Text = mvarMa
                        .SubItems(1).Text = StatusShow
                    Case 3
                        .Text = mvarMa
                        .SubItems(1).Text = StatusShow
                        .SubItems(2).Text = mvarSoCho
                    Case 4
                        .Text = mvarMa
                        .SubItems(1).Text = mvarTen
                        .SubItems(2).Text = mvarSoCho
                        .SubItems(3).Text = mvarGhiChu
                End Select
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' ShowToListView: hien thi doi tuong len Listview hoac 1 item cua Listview.
    ''' Them vao do, truyen them vao vi tri cua item trong ListView
    ''' </summary>
    ''' <param name="Lv"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ShowToListView(ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Dim lvItem As ListViewItem
        Try
            Dim mylv As ListView
            If TypeOf Lv Is ListView Then
                mylv = CType(Lv, ListView)
                ' Overwrites the existing item at nPos. An index out of range, or an item with too
                ' few subitems, is caught and returns False.
                lvItem = mylv.Items.Item(nPos)
            Else
                ' Note: khi truyen ListViewItem vao thi lay ListView chua item do
                lvItem = CType(Lv, ListViewItem)
                mylv = lvItem.ListView
            End If
            With lvItem
                ' Note: Install lvItem.Tag first for using in ListView DoubleClick event.
                .Tag = Me
                Select Case mylv.Columns.Count
                    Case 1
                        .Text = mvarTen
                    Case 2
                        .Text = mvarMa
                        .SubItems(1).Text = StatusShow
                    Case 3
                        .Text = mvarMa
                        .SubItems(1).Text = StatusShow
                        .SubItems(2).Text = mvarSoCho
                    Case 4
                        .Text = mvarMa
                        .SubItems(1).Text = mvarTen
                        .SubItems(2).Text = mvarSoCho
                        .SubItems(3).Text = mvarGhiChu
                End Select
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ' Resets the ID so the object is saved as a new row
    Public Function Copy(Optional ByVal IsAccess As Boolean = False, Optional ByVal IsSave As Boolean = False) As BFBTable
        Dim myObj As BFBTable
        Try
            myObj = New BFBTable
            ' A shallow copy of this instance, so the ID reset and any save apply only to the
            ' copy, and a save gives the copy the newly inserted ID.
            myObj = CType(Me.MemberwiseClone(), BFBTable)
            ' The copy takes the creation number of the instance made above, so its Count key differs.
            myObj.mvarCountMe = mvarCount
            myObj.ID = 0
            If IsSave Then
                If IsAccess = False Then
                    myObj.Save()
                Else
                    myObj.Save(True)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return myObj
    End Function

    Public Overrides Function Delete() As Boolean
        Dim myCommand As New SqlCommand
        ' An object never saved has no row, so there is nothing to delete and the result is True.
        If mvarID = 0 Then
            Return True
        End If
        myCommand = New SqlCommand
        myCommand.CommandText = TableName & "_Delete"
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myCommand = Nothing
    End Function
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New OleDbCommand
        If mvarID = 0 Then
            Return True
        End If
        myCommand = New OleDbCommand
        myCommand.CommandText = TableName & "_Delete"
        myCommand.Connection = ACCWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete = False
        End Try
        myCommand = Nothing
    End Function
    Public Function DeleteByParent() As Boolean
        Dim myCommand As New SqlCommand
        ' The guard tests mvarParent. With no Parent set there is nothing to delete.
        If mvarParent = 0 Then
            Return True
        End If
        myCommand = New SqlCommand
        ' Deletes every row whose Parent equals mvarParent, as the procedure matches it.
        myCommand.CommandText = TableName & "_Delete_ByParent"
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        Try
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myCommand = Nothing
    End Function
    Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New OleDbCommand
        If mvarParent = 0 Then
            Return True
        End If
        myCommand = New OleDbCommand
        myCommand.CommandText = TableName & "_Delete_ByParent"
        myCommand.Connection = ACCWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        Try
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeleteByParent = False
        End Try
        myCommand = Nothing
    End Function
    Public Overrides Function ToString() As String
        ' Trimmed name. It is empty when no name is set.
        ToString = mvarTen.Trim
    End Function

#Region "Methods can be use outside"
    ''' <summary>
    ''' Uses a fixed procedure name and the connection passed in, not TableName or DBWork, so it can
    ''' be called without an instance.
    ''' </summary>
    Public Shared Function GetStatus(ByVal sMa As String, ByRef DBW As SqlConnection) As TypeStatus
        Try
            Dim myCommand As New SqlCommand
            Dim sTableProcedure As String = "DMUC_FBTable_GetStatus"
            '1
            myCommand.CommandText = sTableProcedure
            myCommand.Connection = DBW
            '2
            myCommand.Parameters.AddWithValue("@mvarMa", sMa)
            ' A missing code gives Nothing, which converts to VC. A failure shows a message and
            ' also returns VC, the enum's zero value, so a VC result does not prove the table is
            ' clean.
            myCommand.CommandType = CommandType.StoredProcedure
            '3 
            Return myCommand.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lỗi Get Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Shared Function UpdateStatus(ByRef DBW As SqlConnection, ByVal nStatus As TypeStatus, ByVal sMa As String) As Boolean
        Dim myCommand As New SqlCommand
        '1
        myCommand.CommandText = "DMUC_FBTable_UpdateStatusBySo"
        '2
        myCommand.Parameters.AddWithValue("@mvarMa", sMa)
        ' Updates by table code through a fixed procedure name, whatever TableName is. Returns
        ' False after showing any error.
        myCommand.Parameters.AddWithValue("@mvarStatus", nStatus)
        myCommand.Connection = DBW
        myCommand.CommandType = CommandType.StoredProcedure
        Try
            '3
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Lỗi", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myCommand = Nothing
    End Function
    ''' <summary>
    ''' Amend old sp to new fixed using ID parameter for fastest.
    ''' </summary>
    ''' <param name="DBW"></param>
    ''' <param name="nStatus"></param>
    ''' <param name="nID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function UpdateStatus(ByRef DBW As SqlConnection, ByVal nStatus As TypeStatus, ByVal nID As Integer) As Boolean
        ' Same update keyed by ID instead of code. The result is True once the procedure runs,
        ' even if no row has that ID.
        Dim myCommand As New SqlCommand
        '1
        myCommand.CommandText = "DMUC_FBTable_UpdateStatusByID"
        '2
        myCommand.Parameters.AddWithValue("@mvarID", nID)
        myCommand.Parameters.AddWithValue("@mvarStatus", nStatus)
        myCommand.Connection = DBW
        myCommand.CommandType = CommandType.StoredProcedure
        Try
            '3
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Lỗi", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myCommand = Nothing
    End Function

#End Region
End Class
