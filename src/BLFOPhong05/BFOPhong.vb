Imports System.Drawing
Imports System.Windows.Forms
''' <summary>
''' TableName comes from the base class and is the prefix of every instance stored procedure name
''' built here, so changing it redirects Load, Save, Delete and the update calls together.
''' </summary>
Public Class BFOPhong
    Inherits FentaNor.ZENLETECBaseDataClass
    '#Region "Constructors and Destructors"
    Public Sub New()
        'Constructor
        mintCount = mintCount + 1
        mvarCountMe = mintCount
        ' Initialize local variables
        mvarSo = ""
        ' Each related object is given its own table name here; the load methods only fill in its
        ' ID afterwards, so these objects must exist before any load runs.
        mvarLoai = New BFORoomType("DMUC_FOLoaiPhong")
        mvarTinhTrang = New FentaNor.BLIndex("DMUC_CHTinhTrang")
        mvarTrangThai = TypeTrangThaiCoKhongKhach.KhongKhach
        mvarDacDiem = ""
        mvarGhiChu = ""
        mvarMiniBar = New MiniBar05.BFOMiniBar
        mvarDoDung = New ChiTietSoLuongVatTu1.BLColChiTietSoLuongVatTu1("DATA_FOChiTietDoDungTrongPhong")
        mvarNguoiDung = New BNH_SECURYTY05.BSNguoiDung
        ' The item list gets a second table name through TableNameHangHoa in addition to the one
        ' passed to its constructor.
        mvarDoDung.TableNameHangHoa = "DMUC_CHDoDung"
        mvarDonViTienTe = New FentaNor.BLIndex("DMUC_CHDonViTienTe")
        mvarBlock = ""
        mvarSections = ""
        mvarConnectingSuite = ""
        ' Set default table name, can be change at runtime
        MyBase.TableName = "DMUC_FOPhong"
    End Sub
    ''' <summary>
    ''' Same set-up as the parameterless constructor, except that the occupancy status starts as the
    ''' value the caller passes instead of KhongKhach.
    ''' </summary>
    Public Sub New(ByVal nTrangThai As TypeTrangThaiCoKhongKhach)
        'Constructor
        mintCount = mintCount + 1
        mvarCountMe = mintCount
        ' Initialize local variables
        mvarSo = ""
        mvarLoai = New BFORoomType("DMUC_FOLoaiPhong")
        mvarTinhTrang = New FentaNor.BLIndex("DMUC_CHTinhTrang")
        mvarTrangThai = nTrangThai
        mvarDacDiem = ""
        mvarGhiChu = ""
        mvarMiniBar = New MiniBar05.BFOMiniBar
        mvarDoDung = New ChiTietSoLuongVatTu1.BLColChiTietSoLuongVatTu1("DATA_FOChiTietDoDungTrongPhong")
        mvarDoDung.TableNameHangHoa = "DMUC_CHDoDung"
        mvarNguoiDung = New BNH_SECURYTY05.BSNguoiDung
        mvarDonViTienTe = New FentaNor.BLIndex("DMUC_CHDonViTienTe")
        mvarBlock = ""
        mvarSections = ""
        mvarConnectingSuite = ""
        ' Set default table name, can be change at runtime
        MyBase.TableName = "DMUC_FOPhong"
    End Sub
    ''' <summary>
    ''' Same set-up as the parameterless constructor, then the default table name is overwritten by
    ''' Table; passing a name T makes Load call T_Load and Save call T_Insert or T_Update.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        'Constructor
        mintCount = mintCount + 1
        mvarCountMe = mintCount
        ' Initialize local variables
        mvarSo = ""
        mvarLoai = New BFORoomType("DMUC_FOLoaiPhong")
        mvarTinhTrang = New FentaNor.BLIndex("DMUC_CHTinhTrang")
        mvarTrangThai = TypeTrangThaiCoKhongKhach.KhongKhach
        mvarDacDiem = ""
        mvarGhiChu = ""
        mvarMiniBar = New MiniBar05.BFOMiniBar
        mvarDoDung = New ChiTietSoLuongVatTu1.BLColChiTietSoLuongVatTu1("DATA_FOChiTietDoDungTrongPhong")
        mvarDoDung.TableNameHangHoa = "DMUC_CHDoDung"
        mvarNguoiDung = New BNH_SECURYTY05.BSNguoiDung
        mvarDonViTienTe = New FentaNor.BLIndex("DMUC_CHDonViTienTe")
        mvarBlock = ""
        mvarSections = ""
        mvarConnectingSuite = ""
        ' Set default table name, can be change at runtime
        MyBase.TableName = "DMUC_FOPhong"
        ' Change the default table name to use an alternative table
        MyBase.TableName = Table
    End Sub
    ''' <summary>
    ''' Combines the two previous overloads: the caller chooses both the table name that prefixes
    ''' the stored procedures and the starting occupancy status.
    ''' </summary>
    Public Sub New(ByVal Table As String, ByVal nTrangThai As TypeTrangThaiCoKhongKhach)
        'Constructor
        mintCount = mintCount + 1
        mvarCountMe = mintCount
        ' Initialize local variables
        mvarSo = ""
        mvarLoai = New BFORoomType("DMUC_FOLoaiPhong")
        mvarTinhTrang = New FentaNor.BLIndex("DMUC_CHTinhTrang")
        mvarTrangThai = nTrangThai
        mvarDacDiem = ""
        mvarGhiChu = ""
        mvarMiniBar = New MiniBar05.BFOMiniBar
        mvarDoDung = New ChiTietSoLuongVatTu1.BLColChiTietSoLuongVatTu1("DATA_FOChiTietDoDungTrongPhong")
        mvarDoDung.TableNameHangHoa = "DMUC_CHDoDung"
        mvarNguoiDung = New BNH_SECURYTY05.BSNguoiDung
        mvarDonViTienTe = New FentaNor.BLIndex("DMUC_CHDonViTienTe")
        mvarBlock = ""
        mvarSections = ""
        mvarConnectingSuite = ""
        ' Set default table name, can be change at runtime
        MyBase.TableName = "DMUC_FOPhong"
        ' Change the default table name to use an alternative table
        MyBase.TableName = Table
    End Sub
    '#End Region

    '#Region "Class property member"
    Private Shared mintCount As Integer
    ''' <summary>
    ''' Sequence number of this instance, taken from mintCount at construction; Copy overwrites it
    ''' on the clone.
    ''' </summary>
    Private mvarCountMe As Integer

    Public Enum TypeTinhTrangPhong
        OK = 1
        OOO = 3
        OOS = 4
    End Enum
    Public Enum TypeRoom
        Normal = 0
        Dump = 1
    End Enum
    Private mvarReportFileName As String
    Public Property ReportFileName() As String
        Get
            Return mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property
    Private mvarX As Integer
    Public Property X() As Integer
        Get
            Return mvarX
        End Get
        Set(ByVal Value As Integer)
            mvarX = Value
        End Set
    End Property
    Private mvarY As Integer
    Public Property Y() As Integer
        Get
            Return mvarY
        End Get
        Set(ByVal Value As Integer)
            mvarY = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns this instance's sequence number from the constructor (or the one Copy gives a
    ''' clone), not a number of rooms.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Return mvarCountMe
        End Get
    End Property
    '#End Region

    '#Region "Display Form"
    Public Function Show(ByRef mColDoDung As DorriVan.BLColVatTu1, ByRef mColTinhTrang As FentaNor.BLColIndex, ByRef mColLoai As BFOColRoomType, ByRef mColHangHoa As DorriVan.BLColVatTu1, ByRef mColDVTienTe As FentaNor.BLColIndex, Optional ByRef frmCaption As String = "", Optional ByRef mObjLogin As BNH_SECURYTY05.BSNguoiDung = Nothing) As Boolean
        Dim frmMe As New frmPhong
        Try
            With frmMe
                ' A blank or all-space caption leaves the form's own title in place.
                If Trim(frmCaption) <> "" Then
                    .Text = frmCaption
                End If
                ' Set object properties
                .mObject = Me
                ' The form's login user is replaced only when a caller passes one.
                If Not (mObjLogin Is Nothing) Then .UserLogin = mObjLogin
                ' Reference to collection
                .ColHangHoa = mColHangHoa
                .ColDoDung = mColDoDung
                .ColLoai = mColLoai
                .ColTinhTrang = mColTinhTrang
                .ColDonViTienTe = mColDVTienTe
                ' Linked variables
                Call SetControlToObject(frmMe)
                ' Initialize controls on form
                .CreateHeaderListview()
                .PrepareControls()
                ' ShowObject writes into the control fields that SetControlToObject has just
                ' linked, so it must come after that call; because it selects combo entries by
                ' exact text, it can only select something if the combo boxes already hold their
                ' items when it runs.
                ShowObject()
                ' Show form
                .ShowDialog()
                ' Only the OK result copies the form back through TakeObject; any other result,
                ' such as closing the window, leaves every field of this object as it was.
                If .DialogResult = DialogResult.OK Then
                    TakeObject()
                    Show = True
                Else
                    Show = False
                End If
            End With
            ' The form is disposed only after the modal dialog has returned.
            frmMe.Dispose()
            frmMe = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    '#End Region

    '#Region "Controls Properties"
    ' Define object's controls here
    ' Usage :    txtName.Text = mvarName
    Private mvarConnectingSuite As String
    Public Property ConnectingSuite() As String
        Get
            Return mvarConnectingSuite
        End Get
        Set(ByVal Value As String)
            mvarConnectingSuite = Value
        End Set
    End Property
    ''' <summary>
    ''' These fields start as Nothing and are pointed at frmPhong's own controls by
    ''' SetControlToObject. Because they are declared WithEvents, assigning them attaches the
    ''' Handles clauses of the event handlers further down to the form's controls, so those handlers
    ''' react to typing on the form.
    ''' </summary>
    Private WithEvents txtSo As System.Windows.Forms.TextBox
    Private WithEvents cmdOK As System.Windows.Forms.Button
    Private WithEvents cmdCancel As System.Windows.Forms.Button
    Private WithEvents cmdNone As System.Windows.Forms.Button
    Private WithEvents cmdPrint As System.Windows.Forms.Button
    Private WithEvents cboLoai As System.Windows.Forms.ComboBox
    Private WithEvents cboTinhTrang As System.Windows.Forms.ComboBox
    Private WithEvents txtTrangThai As System.Windows.Forms.TextBox
    Private WithEvents txtDonGia As System.Windows.Forms.TextBox
    Private WithEvents txtDienTich As System.Windows.Forms.TextBox
    Private WithEvents txtDacDiem As System.Windows.Forms.TextBox
    Private WithEvents txtGhiChu As System.Windows.Forms.TextBox
    Private WithEvents txtNhom As System.Windows.Forms.TextBox
    Private WithEvents txtMiniBar As System.Windows.Forms.TextBox
    Private WithEvents cboNguoiDung As System.Windows.Forms.ComboBox
    Private WithEvents txtCapDo As System.Windows.Forms.TextBox
    Private WithEvents txtTGTN As System.Windows.Forms.TextBox
    Private WithEvents chkBackView As System.Windows.Forms.CheckBox
    Private WithEvents chkSizeView As System.Windows.Forms.CheckBox
    Private WithEvents chkFrontView As System.Windows.Forms.CheckBox
    Private WithEvents cboDonViTienTe As System.Windows.Forms.ComboBox
    Private WithEvents txtFloor As System.Windows.Forms.TextBox
    Private WithEvents lvDoDung As System.Windows.Forms.ListView
    Private WithEvents txtBlock As System.Windows.Forms.TextBox
    Private WithEvents txtSections As System.Windows.Forms.TextBox
    Private WithEvents txtConnectingSuite As System.Windows.Forms.TextBox
    '#End Region

    '#Region "Local variables to hold property value"
    ' Local copy
    Private mvarID As Integer
    ''' <summary>
    ''' Parent ID written by Save and used by DeleteByParent as the key of the rows to delete.
    ''' </summary>
    Private mvarParent As Integer
    Private mvarSo As String
    Private mvarLoai As BFORoomType
    Private mvarTinhTrang As FentaNor.BLIndex
    ''' <summary>
    ''' Occupancy status, CoKhach (1) or KhongKhach (2); a NULL column makes the load methods set it
    ''' to 0, which matches neither member.
    ''' </summary>
    Private mvarTrangThai As TypeTrangThaiCoKhongKhach
    Private mvarDonGia As Double
    Private mvarDienTich As Double
    Private mvarDacDiem As String
    Private mvarGhiChu As String
    ''' <summary>
    ''' Clean/dirty state, reached through both the SachBan and Nhom properties and written by
    ''' UpdateTrangThaiPhongSachBan.
    ''' </summary>
    Private mvarNhom As TypePhongSachBan
    Private mvarMiniBar As MiniBar05.BFOMiniBar
    Private mvarNguoiDung As BNH_SECURYTY05.BSNguoiDung
    Private mvarCapDo As Integer
    ''' <summary>
    ''' Time stamp of the room; the default Date value marks it as unset, which ShowObject replaces
    ''' with the current time for display.
    ''' </summary>
    Private mvarTGTN As Date
    Private mvarBackView As Boolean
    Private mvarSizeView As Boolean
    Private mvarFrontView As Boolean
    Private mvarDonViTienTe As FentaNor.BLIndex
    Private mvarFloor As Integer
    Private mvarDoDung As ChiTietSoLuongVatTu1.BLColChiTietSoLuongVatTu1
    ''' <summary>
    ''' When not Nothing, the load methods switch the item list to this table name before loading
    ''' its lines; left as Nothing, the item list keeps the table given in the constructor.
    ''' </summary>
    Private mvarTableNameDoDung As String

    ''' <summary>
    ''' Filled only by UpdateIDInHouse and the IDInHouse setter; none of the load methods in this
    ''' class read it from the database.
    ''' </summary>
    Private mvarIDInHouse As Integer

    Private mvarBlock As String
    Public Property Block() As String
        Get
            Return mvarBlock
        End Get
        Set(ByVal Value As String)
            mvarBlock = Value
        End Set
    End Property
    Private mvarSections As String
    Public Property Sections() As String
        Get
            Return mvarSections
        End Get
        Set(ByVal Value As String)
            mvarSections = Value
        End Set
    End Property

    Public Property IDInHouse() As Integer
        Get
            Return mvarIDInHouse
        End Get
        Set(ByVal Value As Integer)
            mvarIDInHouse = Value
        End Set
    End Property

    ''' <summary>
    ''' Turns the occupancy status into the display text shown in txtTrangThai; a status matching
    ''' neither case, such as 0 after loading a NULL column, returns Nothing.
    ''' </summary>
    ReadOnly Property TrangThaiShow() As String
        Get
            Dim strReturn As String
            Select Case mvarTrangThai
                Case TypeTrangThaiCoKhongKhach.CoKhach
                    strReturn = "Có khách"
                Case TypeTrangThaiCoKhongKhach.KhongKhach
                    strReturn = "Không khách"
            End Select
            Return strReturn
        End Get
    End Property

    Public Property ID() As Integer
        Get
            Return mvarID
        End Get
        Set(ByVal Value As Integer)
            mvarID = Value
        End Set
    End Property
    Public Property Parent() As Integer
        Get
            Return mvarParent
        End Get
        Set(ByVal Value As Integer)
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
    Public Property Loai() As BFORoomType
        Get
            Return mvarLoai
        End Get
        Set(ByVal Value As BFORoomType)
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

    Public Property DienTich() As Double
        Get
            Return mvarDienTich
        End Get
        Set(ByVal Value As Double)
            mvarDienTich = Value
        End Set
    End Property
    Public Property DacDiem() As String
        Get
            Return mvarDacDiem
        End Get
        Set(ByVal Value As String)
            mvarDacDiem = Value
        End Set
    End Property

    Public Property GhiChu() As String
        Get
            Return mvarGhiChu
        End Get
        Set(ByVal Value As String)
            mvarGhiChu = Value
        End Set
    End Property
    Public Enum TypeTrangThaiCoKhongKhach
        CoKhach = 1
        KhongKhach = 2

    End Enum
    Public Enum TypeInspected
        ChuaKiemTra = 0
        DaKiemTra = 1
    End Enum
    Public Enum TypePhongSachBan
        PhongSach = 0
        PhongBan = 1
    End Enum
    ' Change auto cleaning room
    ''' <summary>
    ''' Get:     Get Sach sach ban of room
    ''' </summary>
    ''' <remarks></remarks>
    Public Property SachBan() As TypePhongSachBan
        Get
            Return mvarNhom
        End Get
        Set(ByVal Value As TypePhongSachBan)
            mvarNhom = Value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same backing field as SachBan, so setting either property changes both.
    ''' </summary>
    Public Property Nhom() As TypePhongSachBan
        Get
            Return mvarNhom
        End Get
        Set(ByVal Value As TypePhongSachBan)
            mvarNhom = Value
        End Set
    End Property

    Public Property MiniBar() As MiniBar05.BFOMiniBar
        Get
            Return mvarMiniBar
        End Get
        Set(ByVal Value As MiniBar05.BFOMiniBar)
            mvarMiniBar = Value
        End Set
    End Property
    Public Property NguoiDung() As BNH_SECURYTY05.BSNguoiDung
        Get
            Return mvarNguoiDung
        End Get
        Set(ByVal Value As BNH_SECURYTY05.BSNguoiDung)
            mvarNguoiDung = Value
        End Set
    End Property

    Public Property CapDo() As Integer
        Get
            Return mvarCapDo
        End Get
        Set(ByVal Value As Integer)
            mvarCapDo = Value
        End Set
    End Property

    Public Property TGTN() As Date
        Get
            Return mvarTGTN
        End Get
        Set(ByVal Value As Date)
            mvarTGTN = Value
        End Set
    End Property
    Public Property BackView() As Boolean
        Get
            Return mvarBackView
        End Get
        Set(ByVal Value As Boolean)
            mvarBackView = Value
        End Set
    End Property
    Public Property SizeView() As Boolean
        Get
            Return mvarSizeView
        End Get
        Set(ByVal Value As Boolean)
            mvarSizeView = Value
        End Set
    End Property
    Public Property FrontView() As Boolean
        Get
            Return mvarFrontView
        End Get
        Set(ByVal Value As Boolean)
            mvarFrontView = Value
        End Set
    End Property
    Public Property DonViTienTe() As FentaNor.BLIndex
        Get
            Return mvarDonViTienTe
        End Get
        Set(ByVal Value As FentaNor.BLIndex)
            mvarDonViTienTe = Value
        End Set
    End Property
    Public Property Floor() As Integer
        Get
            Return mvarFloor
        End Get
        Set(ByVal Value As Integer)
            mvarFloor = Value
        End Set
    End Property
    Public Property DoDung() As ChiTietSoLuongVatTu1.BLColChiTietSoLuongVatTu1
        Get
            Return mvarDoDung
        End Get
        Set(ByVal Value As ChiTietSoLuongVatTu1.BLColChiTietSoLuongVatTu1)
            mvarDoDung = Value
        End Set
    End Property
    Public Property TableNameDoDung() As String
        Get
            Return mvarTableNameDoDung
        End Get
        Set(ByVal Value As String)
            mvarTableNameDoDung = Value
        End Set
    End Property

    ''' <summary>
    ''' Turns the clean/dirty state into the display text shown in txtNhom; a value matching neither
    ''' case returns Nothing.
    ''' </summary>
    ReadOnly Property PhongSachShow() As String
        Get
            Dim strReturn As String

            Select Case mvarNhom
                Case TypePhongSachBan.PhongSach
                    strReturn = "Phòng sạch"
                Case TypePhongSachBan.PhongBan
                    strReturn = "Phòng bẩn"

            End Select
            Return strReturn
        End Get
    End Property

    '#End Region

    '#Region "Public function"
#Region "Properties"

    ''' <summary>
    ''' VacantOCC, CleanDirty and Inspected keep their values only in memory: no load, save or
    ''' update method in this class reads or writes them.
    ''' </summary>
    Public Property VacantOCC() As TypeTrangThaiCoKhongKhach
        Get
            Return mvarVacantOCC
        End Get
        Set(ByVal value As TypeTrangThaiCoKhongKhach)
            mvarVacantOCC = value
        End Set
    End Property
    Private mvarVacantOCC As TypeTrangThaiCoKhongKhach
    Public Property CleanDirty() As TypePhongSachBan
        Get
            Return mvarCleanDirty
        End Get
        Set(ByVal value As TypePhongSachBan)
            mvarCleanDirty = value
        End Set
    End Property
    Private mvarCleanDirty As TypePhongSachBan
    Public Property Inspected() As TypeInspected
        Get
            Return mvarInspected
        End Get
        Set(ByVal value As TypeInspected)
            mvarInspected = value
        End Set
    End Property
    Private mvarInspected As TypeInspected

#End Region
#Region "Controls"

    ''' <summary>
    ''' Links the class's control fields to the controls of the form passed in. mForm is typed
    ''' Object, so each member is looked up by name at run time; a form lacking one of these names
    ''' raises an exception, which shows a message and returns False with the fields assigned before
    ''' it already linked. Must run before ShowObject, TakeObject, ResetControls or ShowDoDung(),
    ''' which all use these fields.
    ''' </summary>
    Protected Friend Function SetControlToObject(ByRef mForm As Object) As Boolean
        Try
            '   Declare all controls on frmPhong here
            '   Usage :   txtName = mForm.txtName
            Me.txtConnectingSuite = mForm.txtConnectingSuite
            Me.txtSo = mForm.txtSo
            Me.cboLoai = mForm.cboLoai
            Me.cboTinhTrang = mForm.cboTinhTrang
            Me.txtTrangThai = mForm.txtTrangThai
            Me.txtDonGia = mForm.txtDonGia
            Me.txtDienTich = mForm.txtDienTich
            Me.txtDacDiem = mForm.txtDacDiem
            Me.txtGhiChu = mForm.txtGhiChu
            Me.txtNhom = mForm.txtNhom
            Me.cboNguoiDung = mForm.cboNguoiDung
            Me.txtCapDo = mForm.txtCapDo
            Me.txtTGTN = mForm.txtTGTN
            Me.chkBackView = mForm.chkBackView
            Me.chkSizeView = mForm.chkSizeView
            Me.chkFrontView = mForm.chkFrontView
            Me.cboDonViTienTe = mForm.cboDonViTienTe
            Me.txtFloor = mForm.txtFloor
            ' ShowDoDung without arguments draws the item lines into this list view.
            Me.lvDoDung = mForm.lvDoDung
            Me.txtBlock = mForm.txtBlock
            Me.txtSections = mForm.txtSections
            ' cmdOK is enabled by txt_KeyChange and cmdPrint is disabled by ShowObject for a room
            ' that has no ID yet.
            Me.cmdOK = mForm.cmdOK
            Me.cmdCancel = mForm.cmdCancel
            Me.cmdNone = mForm.cmdNone
            Me.cmdPrint = mForm.cmdPrint
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Clears the linked controls for entering another room: number boxes go to "0", text and combo
    ''' text to empty, check boxes off. Apart from DoDung, the object's fields keep their values
    ''' until TakeObject overwrites them.
    ''' </summary>
    Protected Friend Function ResetControls(ByRef mForm As Object) As Boolean
        Try
            '   Reset controls value
            '   Usage :   cboDVT.SelectedIndex = -1
            Me.txtSo.Text = ""
            Me.cboLoai.Text = ""
            Me.cboTinhTrang.Text = ""
            Me.txtTrangThai.Text = "0"
            Me.txtDonGia.Text = "0"
            Me.txtDienTich.Text = "0"
            Me.txtDacDiem.Text = ""
            Me.txtGhiChu.Text = ""
            Me.txtNhom.Text = "0"
            Me.cboNguoiDung.Text = ""
            Me.txtCapDo.Text = "0"
            Me.txtTGTN.Text = ""
            Me.chkBackView.Checked = False
            Me.chkSizeView.Checked = False
            Me.chkFrontView.Checked = False
            Me.cboDonViTienTe.Text = ""
            Me.txtFloor.Text = "0"
            Me.txtSections.Text = ""
            Me.txtBlock.Text = ""
            ' A new empty collection replaces the loaded item lines, so a following Save has no
            ' old lines to re-save, and the list view is emptied to match.
            Me.DoDung = New ChiTietSoLuongVatTu1.BLColChiTietSoLuongVatTu1("DATA_FOChiTietDoDungTrongPhong")
            Me.lvDoDung.Items.Clear()
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Copies the object's fields into the linked controls; requires SetControlToObject to have
    ''' run. Combo boxes are chosen by exact name of the related object, the status and clean/dirty
    ''' boxes get display text, and the item lines are drawn into lvDoDung.
    ''' </summary>
    Friend Function ShowObject() As Boolean
        Try
            ' Show object properties on form
            Me.txtConnectingSuite.Text = mvarConnectingSuite
            Me.txtSo.Text = mvarSo
            ' FindStringExact returns -1 when no entry has exactly this text, and setting
            ' SelectedIndex to -1 leaves the combo with no selection.
            Me.cboLoai.SelectedIndex = cboLoai.FindStringExact(mvarLoai.Ten)
            Me.cboTinhTrang.SelectedIndex = cboTinhTrang.FindStringExact(mvarTinhTrang.Ten)
            Me.txtTrangThai.Text = TrangThaiShow
            ' The all-# format rounds to a whole number and writes no zeros of its own, so zero
            ' would show as empty text; IIf puts 0 in that case instead. For example 1250000.6
            ' shows as 1250001 and 0 shows as 0.
            Me.txtDonGia.Text = IIf(mvarDonGia <> 0, mvarDonGia.ToString("##################"), 0)
            Me.txtDienTich.Text = IIf(mvarDienTich <> 0, mvarDienTich.ToString("##################"), 0)
            Me.txtDacDiem.Text = mvarDacDiem
            Me.txtGhiChu.Text = mvarGhiChu
            Me.txtNhom.Text = PhongSachShow
            Me.txtCapDo.Text = IIf(mvarCapDo <> 0, mvarCapDo.ToString("##################"), 0)
            ' The default Date value means the time was never set or loaded as NULL; in that case
            ' the box shows the current time instead.
            Me.txtTGTN.Text = IIf(mvarTGTN <> New Date, mvarTGTN, Date.Now)
            Me.chkBackView.Checked = mvarBackView
            Me.chkSizeView.Checked = mvarSizeView
            Me.chkFrontView.Checked = mvarFrontView
            ' Only the currency name is trimmed before matching; room type and condition names
            ' must match the combo text exactly, including trailing spaces.
            Me.cboDonViTienTe.SelectedIndex = cboDonViTienTe.FindStringExact(mvarDonViTienTe.Ten.Trim)
            Me.txtFloor.Text = IIf(mvarFloor <> 0, mvarFloor.ToString("##################"), 0)
            Me.txtBlock.Text = mvarBlock
            Me.txtSections.Text = mvarSections
            ' Draws the item lines into the list view linked by SetControlToObject.
            Me.ShowDoDung()
            ' Not allow re-print room if ID=0 (add new room)
            If Me.ID = 0 Then
                Me.cmdPrint.Enabled = False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Copies the editable text, number and check box values from the form into the fields. The
    ''' combo-based objects (room type, condition, user, currency), the status and clean/dirty boxes
    ''' and the item list are not read here. A value that cannot be converted raises an exception,
    ''' which shows a message; the function then returns False, with the fields assigned before the
    ''' failure already changed.
    ''' </summary>
    Friend Function TakeObject() As Boolean
        Try
            ' Get object properties from form
            ' Usage :   mvarName = txtName.Text
            mvarConnectingSuite = Me.txtConnectingSuite.Text.Trim
            mvarSo = Me.txtSo.Text.Trim
            ' A blank box gives 0; otherwise CDbl converts the trimmed text using the current
            ' culture, so " 1500 " becomes 1500 and text such as "abc" ends in the exception
            ' handler.
            mvarDonGia = If(Me.txtDonGia.Text.Trim <> "", CDbl(Me.txtDonGia.Text.Trim), 0)
            mvarDienTich = If(Me.txtDienTich.Text.Trim <> "", CDbl(Me.txtDienTich.Text.Trim), 0)
            mvarDacDiem = Me.txtDacDiem.Text.Trim
            mvarGhiChu = Me.txtGhiChu.Text.Trim
            ' CInt rounds a decimal entry to the nearest whole number, halves to even, so "2.5"
            ' becomes 2 and "3.5" becomes 4.
            mvarCapDo = If(Me.txtCapDo.Text.Trim <> "", CInt(Me.txtCapDo.Text.Trim), 0)
            ' The time is set to the current time on every confirm; the text in txtTGTN is not
            ' read back.
            mvarTGTN = System.DateTime.Now
            mvarBackView = Me.chkBackView.Checked
            mvarSizeView = Me.chkSizeView.Checked
            mvarFrontView = Me.chkFrontView.Checked
            mvarFloor = If(Me.txtFloor.Text.Trim <> "", CInt(Me.txtFloor.Text.Trim), 0)
            mvarBlock = Me.txtBlock.Text.Trim
            ' Sections are stored trimmed and upper-cased, so " b2 " becomes "B2".
            mvarSections = Me.txtSections.Text.Trim.ToUpper
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

#Region "General"

    ''' <summary>
    ''' Loads the room whose ID is in mvarID through TableName_Load on DBWork, then loads each
    ''' related object with this object's DBWork and DataIOMethod, then the item lines of this room.
    ''' Returns True on success; any exception closes an open reader, shows a message and returns
    ''' False.
    ''' </summary>
    Public Overrides Function Load() As Boolean
        'Code for load

        Dim myCmd As New SqlClient.SqlCommand
        Dim strSql As String
        Dim myReader As SqlClient.SqlDataReader = Nothing

        Try
            ' Prepare load command
            strSql = TableName & "_Load"
            myCmd.CommandText = strSql
            myCmd.Connection = DBWork
            ' The key is the current mvarID, so callers set ID before calling Load.
            myCmd.Parameters.AddWithValue("@mvarID", mvarID)
            '************************************************************** 
            ' Bind value to this object (Attention:please check Stored
            ' Procedure's input/output parameter to verify or correct
            ' the variable's name until it match)
            ' Usage : mvarField = myReader.GetXxxx(myReader.GetOrdinal("Alias_Name"))
            myCmd.CommandType = CommandType.StoredProcedure
            myReader = myCmd.ExecuteReader()
            ' Columns are read by ordinal, so the procedure must return them in this order: 0 ID
            ' through 22 ConnectingSuite. When no row matches, every field keeps its current value, yet
            ' the related objects below still reload from the IDs they already hold.
            If myReader.Read Then
                ' IIf evaluates both branches, so GetValue runs even for a NULL column and returns
                ' DBNull without failing; IIf then picks the default. The chosen Object is
                ' converted to each field's type when assigned, so a column of an unsuitable type
                ' raises an exception here.
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarSo = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                mvarLoai.ID = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))
                mvarTinhTrang.ID = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                mvarTrangThai = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
                mvarDonGia = IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6))
                mvarDienTich = IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7))
                mvarDacDiem = IIf(myReader.IsDBNull(8), "", myReader.GetValue(8))
                mvarGhiChu = IIf(myReader.IsDBNull(9), "", myReader.GetValue(9))
                mvarNhom = IIf(myReader.IsDBNull(10), 0, myReader.GetValue(10))
                mvarMiniBar.ID = IIf(myReader.IsDBNull(11), 0, myReader.GetValue(11))
                mvarNguoiDung.ID = IIf(myReader.IsDBNull(12), 0, myReader.GetValue(12))
                mvarCapDo = IIf(myReader.IsDBNull(13), 0, myReader.GetValue(13))
                ' A NULL time loads as the default Date value, the marker ShowObject treats as
                ' unset.
                mvarTGTN = IIf(myReader.IsDBNull(14), New Date, myReader.GetValue(14))
                mvarBackView = IIf(myReader.IsDBNull(15), False, myReader.GetValue(15))
                mvarSizeView = IIf(myReader.IsDBNull(16), False, myReader.GetValue(16))
                mvarFrontView = IIf(myReader.IsDBNull(17), False, myReader.GetValue(17))
                mvarDonViTienTe.ID = IIf(myReader.IsDBNull(18), 0, myReader.GetValue(18))
                mvarFloor = IIf(myReader.IsDBNull(19), 0, myReader.GetValue(19))
                mvarBlock = IIf(myReader.IsDBNull(20), "", myReader.GetValue(20))
                mvarSections = IIf(myReader.IsDBNull(21), "", myReader.GetValue(21))
                mvarConnectingSuite = IIf(myReader.IsDBNull(22), "", myReader.GetValue(22))
            End If
            ' The reader is closed before the related objects load because they run their own
            ' commands on the same connection, which cannot execute another command while this
            ' reader is open unless multiple active result sets are enabled.
            myReader.Close()
            ' Each related object is given this object's connection and data access mode before
            ' its Load, so it reads from the same database as the room row.
            mvarLoai.DBWork = DBWork
            mvarLoai.DataIOMethod = DataIOMethod
            mvarLoai.Load()
            mvarTinhTrang.DBWork = DBWork
            mvarTinhTrang.DataIOMethod = DataIOMethod
            mvarTinhTrang.Load()
            mvarMiniBar.DBWork = DBWork
            mvarMiniBar.DataIOMethod = DataIOMethod
            mvarMiniBar.Load()
            mvarNguoiDung.DBWork = DBWork
            mvarNguoiDung.DataIOMethod = DataIOMethod
            mvarNguoiDung.Load()
            mvarDonViTienTe.DBWork = DBWork
            mvarDonViTienTe.DataIOMethod = DataIOMethod
            mvarDonViTienTe.Load()
            ' A non-Nothing TableNameDoDung switches the item list to that table before its lines
            ' are loaded.
            If Not (Me.TableNameDoDung Is Nothing) Then
                mvarDoDung.TableName = TableNameDoDung
            End If
            mvarDoDung.DBWork = DBWork
            ' Loads the item lines whose parent is the room ID just read; if no row matched, this
            ' uses the ID the object already had.
            mvarDoDung.LoadByParent(mvarID)
            myCmd = Nothing
            Load = True

        Catch ex As Exception
            ' Closes the reader only when the failure happened before the normal Close above.
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            Load = False
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same steps as Load on the OleDb connection ACCWork, with the related objects loading through
    ''' their Load(True) overloads. Columns 0 to 21 are read by position; ConnectingSuite is not
    ''' read here and keeps its current value.
    ''' </summary>
    Public Overloads Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim myCmd As New OleDb.OleDbCommand
        Dim strSql As String
        Dim myReader As OleDb.OleDbDataReader = Nothing

        Try
            ' Prepare load command
            strSql = TableName & "_Load"
            myCmd.CommandText = strSql
            myCmd.Connection = ACCWork
            ' OleDb fills stored procedure parameters by position rather than by name, so the
            ' order in which parameters are added must follow the procedure's parameter order.
            myCmd.Parameters.AddWithValue("@mvarID", mvarID)
            '************************************************************** 
            ' Bind value to this object (Attention:please check Stored
            ' Procedure's input/output parameter to verify or correct
            ' the variable's name until it match)
            ' Usage : mvarField = myReader.GetXxxx(myReader.GetOrdinal("Alias_Name"))
            myCmd.CommandType = CommandType.StoredProcedure
            myReader = myCmd.ExecuteReader()
            ' When no row matches, every field keeps its current value, yet the related objects
            ' still reload from the IDs they already hold.
            If myReader.Read Then
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarSo = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                mvarLoai.ID = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))
                mvarTinhTrang.ID = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                mvarTrangThai = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
                mvarDonGia = IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6))
                mvarDienTich = IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7))
                mvarDacDiem = IIf(myReader.IsDBNull(8), "", myReader.GetValue(8))
                mvarGhiChu = IIf(myReader.IsDBNull(9), "", myReader.GetValue(9))
                mvarNhom = IIf(myReader.IsDBNull(10), 0, myReader.GetValue(10))
                mvarMiniBar.ID = IIf(myReader.IsDBNull(11), 0, myReader.GetValue(11))
                mvarNguoiDung.ID = IIf(myReader.IsDBNull(12), 0, myReader.GetValue(12))
                mvarCapDo = IIf(myReader.IsDBNull(13), 0, myReader.GetValue(13))
                mvarTGTN = IIf(myReader.IsDBNull(14), New Date, myReader.GetValue(14))
                mvarBackView = IIf(myReader.IsDBNull(15), False, myReader.GetValue(15))
                mvarSizeView = IIf(myReader.IsDBNull(16), False, myReader.GetValue(16))
                mvarFrontView = IIf(myReader.IsDBNull(17), False, myReader.GetValue(17))
                mvarDonViTienTe.ID = IIf(myReader.IsDBNull(18), 0, myReader.GetValue(18))
                mvarFloor = IIf(myReader.IsDBNull(19), 0, myReader.GetValue(19))
                mvarBlock = IIf(myReader.IsDBNull(20), "", myReader.GetValue(20))
                mvarSections = IIf(myReader.IsDBNull(21), "", myReader.GetValue(21))
            End If
            ' Closed before the related objects load, since they run their own commands on the
            ' same connection.
            myReader.Close()
            mvarLoai.ACCWork = ACCWork
            mvarLoai.DataIOMethod = DataIOMethod
            mvarLoai.Load(True)
            mvarTinhTrang.ACCWork = ACCWork
            mvarTinhTrang.DataIOMethod = DataIOMethod
            mvarTinhTrang.Load(True)
            mvarMiniBar.ACCWork = ACCWork
            mvarMiniBar.DataIOMethod = DataIOMethod
            mvarMiniBar.Load(True)
            mvarNguoiDung.ACCWork = ACCWork
            mvarNguoiDung.DataIOMethod = DataIOMethod
            mvarNguoiDung.Load(True)
            mvarDonViTienTe.ACCWork = ACCWork
            mvarDonViTienTe.DataIOMethod = DataIOMethod
            mvarDonViTienTe.Load(True)
            If Not (Me.TableNameDoDung Is Nothing) Then
                mvarDoDung.TableName = TableNameDoDung
            End If
            mvarDoDung.ACCWork = ACCWork
            mvarDoDung.LoadByParent(mvarID, True)
            myCmd = Nothing
            Load = True

        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            Load = False
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Fills the object from a reader that has already been executed, reading columns 0 to 22 by
    ''' position in the same order as Load, then closes the reader and loads the related objects and
    ''' item lines through DBWork. Returns True on success; an exception shows a message and the
    ''' function returns False.
    ''' </summary>
    Private Function GetObject(ByRef myReader As SqlClient.SqlDataReader) As Boolean
        Try
            ' Bind value to this object (Attention:please check Stored
            ' Procedure's input/output parameter to verify or correct
            ' the variable's name until it match)
            ' Usage : mvarField = myReader.GetXxxx(myReader.GetOrdinal("Alias_Name"))
            If myReader.Read Then
                ' As in Load, IIf runs GetValue even on a NULL column and then picks the default;
                ' the column order must match the procedure's output.
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarSo = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                mvarLoai.ID = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))
                mvarTinhTrang.ID = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                mvarTrangThai = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
                mvarDonGia = IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6))
                mvarDienTich = IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7))
                mvarDacDiem = IIf(myReader.IsDBNull(8), "", myReader.GetValue(8))
                mvarGhiChu = IIf(myReader.IsDBNull(9), "", myReader.GetValue(9))
                mvarNhom = IIf(myReader.IsDBNull(10), 0, myReader.GetValue(10))
                mvarMiniBar.ID = IIf(myReader.IsDBNull(11), 0, myReader.GetValue(11))
                mvarNguoiDung.ID = IIf(myReader.IsDBNull(12), 0, myReader.GetValue(12))
                mvarCapDo = IIf(myReader.IsDBNull(13), 0, myReader.GetValue(13))
                mvarTGTN = IIf(myReader.IsDBNull(14), New Date, myReader.GetValue(14))
                mvarBackView = IIf(myReader.IsDBNull(15), False, myReader.GetValue(15))
                mvarSizeView = IIf(myReader.IsDBNull(16), False, myReader.GetValue(16))
                mvarFrontView = IIf(myReader.IsDBNull(17), False, myReader.GetValue(17))
                mvarDonViTienTe.ID = IIf(myReader.IsDBNull(18), 0, myReader.GetValue(18))
                mvarFloor = IIf(myReader.IsDBNull(19), 0, myReader.GetValue(19))
                mvarBlock = IIf(myReader.IsDBNull(20), "", myReader.GetValue(20))
                mvarSections = IIf(myReader.IsDBNull(21), "", myReader.GetValue(21))
                mvarConnectingSuite = IIf(myReader.IsDBNull(22), "", myReader.GetValue(22))
            End If
            ' The reader is closed here, so a caller must not use it after GetObject returns.
            myReader.Close()
            ' Bind values to object's basic object type properties
            mvarLoai.DBWork = DBWork
            mvarLoai.DataIOMethod = DataIOMethod
            mvarLoai.Load()
            mvarTinhTrang.DBWork = DBWork
            mvarTinhTrang.DataIOMethod = DataIOMethod
            mvarTinhTrang.Load()
            mvarMiniBar.DBWork = DBWork
            mvarMiniBar.DataIOMethod = DataIOMethod
            mvarMiniBar.Load()
            mvarNguoiDung.DBWork = DBWork
            mvarNguoiDung.DataIOMethod = DataIOMethod
            mvarNguoiDung.Load()
            mvarDonViTienTe.DBWork = DBWork
            mvarDonViTienTe.DataIOMethod = DataIOMethod
            mvarDonViTienTe.Load()
            If Not (Me.TableNameDoDung Is Nothing) Then
                mvarDoDung.TableName = TableNameDoDung
            End If
            mvarDoDung.DBWork = DBWork
            mvarDoDung.LoadByParent(mvarID)
            Return True
        Catch ex As Exception
            If Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ' Load theo so.
    Public Function LoadBySo() As Boolean
        Dim myCmd As New SqlClient.SqlCommand
        Dim strSql As String

        Try
            ' Prepare load command
            strSql = TableName & "_Load_BySo"
            myCmd.CommandText = strSql
            myCmd.Connection = DBWork
            myCmd.Parameters.AddWithValue("@mvarSo", mvarSo)
            myCmd.CommandType = CommandType.StoredProcedure

            ' Populate basic properties form database output parameters
            Dim myReader As SqlClient.SqlDataReader = myCmd.ExecuteReader()
            ' GetObject reads the row, closes the reader and loads the related objects; a False
            ' result from it becomes this method's result.
            If Not GetObject(myReader) Then Return False
            myCmd = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' OleDb counterpart of LoadBySo: finds the room by mvarSo through TableName_Load_BySo on
    ''' ACCWork and reads columns 0 to 19, so Block, Sections and ConnectingSuite keep their current
    ''' values. The related objects load with whatever connection and mode they already hold; only
    ''' the item list is handed ACCWork here. Any exception closes the reader and returns False
    ''' without a message.
    ''' </summary>
    Public Function LoadByMa(ByRef IsAccess As Boolean) As Boolean
        Dim myCmd As New OleDb.OleDbCommand
        Dim strSql As String
        Dim myReader As OleDb.OleDbDataReader = Nothing

        Try
            ' Prepare load command
            strSql = TableName & "_Load_BySo"
            myCmd.CommandText = strSql
            myCmd.Connection = ACCWork
            myCmd.Parameters.AddWithValue("@mvarSo", mvarSo)
            myCmd.CommandType = CommandType.StoredProcedure
            myReader = myCmd.ExecuteReader()
            If myReader.Read Then
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarSo = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                mvarLoai.ID = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))
                mvarTinhTrang.ID = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                mvarTrangThai = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
                mvarDonGia = IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6))
                mvarDienTich = IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7))
                mvarDacDiem = IIf(myReader.IsDBNull(8), "", myReader.GetValue(8))
                mvarGhiChu = IIf(myReader.IsDBNull(9), "", myReader.GetValue(9))
                mvarNhom = IIf(myReader.IsDBNull(10), 0, myReader.GetValue(10))
                mvarMiniBar.ID = IIf(myReader.IsDBNull(11), 0, myReader.GetValue(11))
                mvarNguoiDung.ID = IIf(myReader.IsDBNull(12), 0, myReader.GetValue(12))
                mvarCapDo = IIf(myReader.IsDBNull(13), 0, myReader.GetValue(13))
                mvarTGTN = IIf(myReader.IsDBNull(14), New Date, myReader.GetValue(14))
                mvarBackView = IIf(myReader.IsDBNull(15), False, myReader.GetValue(15))
                mvarSizeView = IIf(myReader.IsDBNull(16), False, myReader.GetValue(16))
                mvarFrontView = IIf(myReader.IsDBNull(17), False, myReader.GetValue(17))
                mvarDonViTienTe.ID = IIf(myReader.IsDBNull(18), 0, myReader.GetValue(18))
                mvarFloor = IIf(myReader.IsDBNull(19), 0, myReader.GetValue(19))
            End If
            myReader.Close()
            mvarLoai.Load(True)
            mvarTinhTrang.Load(True)
            mvarMiniBar.Load(True)
            mvarNguoiDung.Load(True)
            mvarDonViTienTe.Load(True)
            If Not (Me.TableNameDoDung Is Nothing) Then
                mvarDoDung.TableName = TableNameDoDung
            End If
            mvarDoDung.ACCWork = ACCWork
            mvarDoDung.LoadByParent(mvarID, True)
            myCmd = Nothing
            Return True
        Catch
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Writes the room through TableName_Insert when mvarID is 0, otherwise through
    ''' TableName_Update, then records an action entry and saves every item line under the room's
    ''' ID. Preparing the command and saving the mini bar happen before the Try, so an exception
    ''' there reaches the caller instead of a message box.
    ''' </summary>
    Public Overrides Function Save() As Boolean

        Dim myCmd As New SqlClient.SqlCommand
        Dim bNewElement As Boolean

        ' Prepare save command  
        If mvarID = 0 Then
            ' Insert path: @mvarID is added with value 0 as an output parameter, so the procedure
            ' can return the new ID, which is copied into mvarID after execution.
            myCmd.CommandText = TableName & "_Insert"
            myCmd.Parameters.AddWithValue("@mvarID", mvarID)
            myCmd.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            ' bNewElement is set on the update path only, so it is True when the room already had
            ' an ID; it selects the ActionID of the entry recorded below.
            bNewElement = True
            myCmd.Parameters.AddWithValue("@mvarID", mvarID)
            myCmd.CommandText = TableName & "_Update"
        End If
        ' The mini bar is saved before its ID is bound as @mvarMiniBar, so the bound ID is the one
        ' it holds after its own save.
        mvarMiniBar.Save()
        myCmd.Connection = DBWork
        myCmd.CommandType = CommandType.StoredProcedure
        '************************************************************** 
        ' Bind value to this object (Attention:please check Stored
        ' Procedure's input/output parameter to verify or correct
        ' the variable's name until it match)
        ' Usage : myCmd.Parameters("@mvarOutput").value = mvarField
        ' Usage : myCmd.Parameters("@mvarInput").direction = mvarField
        '**************************************************************
        myCmd.Parameters.AddWithValue("@mvarParent", mvarParent)
        myCmd.Parameters.AddWithValue("@mvarSo", mvarSo)
        myCmd.Parameters.AddWithValue("@mvarLoai", mvarLoai.ID)
        myCmd.Parameters.AddWithValue("@mvarTinhTrang", mvarTinhTrang.ID)
        myCmd.Parameters.AddWithValue("@mvarTrangThai", mvarTrangThai)
        myCmd.Parameters.AddWithValue("@mvarDonGia", mvarDonGia)
        myCmd.Parameters.AddWithValue("@mvarDienTich", mvarDienTich)
        myCmd.Parameters.AddWithValue("@mvarDacDiem", mvarDacDiem)
        myCmd.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        myCmd.Parameters.AddWithValue("@mvarNhom", mvarNhom)
        myCmd.Parameters.AddWithValue("@mvarMiniBar", mvarMiniBar.ID)
        myCmd.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        myCmd.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        ' GetServeDate is called with mvarTGTN and the connection before the time is bound, so the
        ' value stored and logged below is whatever mvarTGTN holds after this call.
        BSHotelSercurity.BSHSubFunctions.GetServeDate(mvarTGTN, DBWork)
        myCmd.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        myCmd.Parameters.AddWithValue("@mvarBackView", mvarBackView)
        myCmd.Parameters.AddWithValue("@mvarSizeView", mvarSizeView)
        myCmd.Parameters.AddWithValue("@mvarFrontView", mvarFrontView)
        myCmd.Parameters.AddWithValue("@mvarDonViTienTe", mvarDonViTienTe.ID)
        myCmd.Parameters.AddWithValue("@mvarFloor", mvarFloor)
        myCmd.Parameters.AddWithValue("@mvarBlock", mvarBlock)
        myCmd.Parameters.AddWithValue("@mvarSections", mvarSections)
        myCmd.Parameters.AddWithValue("@mvarConnectingSuite", mvarConnectingSuite)
        Dim theoDoiHd As BSHotelSercurity.BSTheoDoiHanhDong
        Try
            ' Execute appended command
            myCmd.ExecuteNonQuery()
            ' For an insert the new ID is taken from the output parameter; the action entry and
            ' the item lines below then use it.
            If mvarID = 0 Then
                mvarID = myCmd.Parameters("@mvarID").Value
            End If
            theoDoiHd = New BSHotelSercurity.BSTheoDoiHanhDong
            theoDoiHd.DBWork = DBWork
            theoDoiHd.DataIOMethod = DataIOMethod
            ' ActionID 4 is recorded when the room already had an ID before this save, and 1 after
            ' an insert.
            If bNewElement Then
                theoDoiHd.ActionID = 4
            Else
                theoDoiHd.ActionID = 1
            End If
            theoDoiHd.TableID = 13
            ' The entry points at this room's ID and its user object, and carries the same time
            ' that was written to the room row.
            theoDoiHd.ObjectID = mvarID
            theoDoiHd.Parent = mvarNguoiDung
            theoDoiHd.NgayThang = mvarTGTN
            theoDoiHd.Save()
            Dim MyCHI As ChiTietSoLuongVatTu1.BLChiTietSoLuongVatTu1
            ' Each item line gets the room's ID as Parent before it is saved, which links the
            ' lines of a newly inserted room to its new ID. No transaction wraps the room row, the
            ' action entry and these lines, so if one line fails, everything written before it
            ' stays and Save returns False.
            For Each MyCHI In mvarDoDung
                MyCHI.Parent = mvarID
                MyCHI.Save()
            Next
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        ' Release CLR hold resources ( Command object) (not necessary)
        myCmd = Nothing
    End Function
    Public Overloads Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim myCmd As New OleDb.OleDbCommand

        ' Insert path: no @mvarID parameter is added, because the new ID is read afterwards with
        ' SELECT @@IDENTITY.
        If mvarID = 0 Then
            myCmd.CommandText = TableName & "_Insert"
        Else
            ' On the update path @mvarID is added first, ahead of the other values; OleDb matches
            ' parameters by position, so the procedure must expect the ID as its first parameter.
            myCmd.Parameters.AddWithValue("@mvarID", mvarID)
            myCmd.CommandText = TableName & "_Update"
        End If
        ' The mini bar is saved first so that the ID bound as @mvarMiniBar below is the one it
        ' holds after its own save.
        mvarMiniBar.Save(True)
        myCmd.Connection = ACCWork
        myCmd.CommandType = CommandType.StoredProcedure
        '************************************************************** 
        ' Bind value to this object (Attention:please check Stored
        ' Procedure's input/output parameter to verify or correct
        ' the variable's name until it match)
        ' Usage : myCmd.Parameters("@mvarOutput").value = mvarField
        ' Usage : myCmd.Parameters("@mvarInput").direction = mvarField
        '**************************************************************
        myCmd.Parameters.AddWithValue("@mvarParent", mvarParent)
        myCmd.Parameters.AddWithValue("@mvarSo", mvarSo)
        myCmd.Parameters.AddWithValue("@mvarLoai", mvarLoai.ID)
        myCmd.Parameters.AddWithValue("@mvarTinhTrang", mvarTinhTrang.ID)
        myCmd.Parameters.AddWithValue("@mvarTrangThai", mvarTrangThai)
        myCmd.Parameters.AddWithValue("@mvarDonGia", mvarDonGia)
        myCmd.Parameters.AddWithValue("@mvarDienTich", mvarDienTich)
        myCmd.Parameters.AddWithValue("@mvarDacDiem", mvarDacDiem)
        myCmd.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        myCmd.Parameters.AddWithValue("@mvarNhom", mvarNhom)
        myCmd.Parameters.AddWithValue("@mvarMiniBar", mvarMiniBar.ID)
        myCmd.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        myCmd.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        myCmd.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        myCmd.Parameters.AddWithValue("@mvarBackView", mvarBackView)
        myCmd.Parameters.AddWithValue("@mvarSizeView", mvarSizeView)
        myCmd.Parameters.AddWithValue("@mvarFrontView", mvarFrontView)
        myCmd.Parameters.AddWithValue("@mvarDonViTienTe", mvarDonViTienTe.ID)
        myCmd.Parameters.AddWithValue("@mvarFloor", mvarFloor)
        myCmd.Parameters.AddWithValue("@mvarBlock", mvarBlock)
        myCmd.Parameters.AddWithValue("@mvarSections", mvarSections)

        Try
            ' Execute appended command
            myCmd.ExecuteNonQuery()
            If mvarID = 0 Then
                Dim newCmd As New OleDb.OleDbCommand
                newCmd.Connection = ACCWork
                ' @@IDENTITY returns the last identity value created on this connection, so it has
                ' to run on ACCWork right after the insert and before any other insert on that
                ' connection.
                newCmd.CommandText = "SELECT @@IDENTITY "
                Try
                    mvarID = newCmd.ExecuteScalar()
                    newCmd = Nothing
                Catch ex As Exception
                    newCmd = Nothing
                    ' If reading the identity fails, a message is shown and mvarID stays 0, which
                    ' the item lines below then receive as their Parent.
                    MessageBox.Show(ex.Message.ToString & "Can't get object's ID after inserted to database", Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            End If
            Dim MyCHI As ChiTietSoLuongVatTu1.BLChiTietSoLuongVatTu1
            ' Every item line is re-parented to the room's ID and saved through its OleDb
            ' overload.
            For Each MyCHI In mvarDoDung
                MyCHI.Parent = mvarID
                MyCHI.Save(True)
            Next
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        myCmd = Nothing
    End Function

    '#End Region

    '#Region "Control Events"
    Private Sub txt_KeyChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTrangThai.TextChanged, txtSo.TextChanged, txtDonGia.TextChanged, txtDacDiem.TextChanged, txtGhiChu.TextChanged, txtTGTN.TextChanged, txtSections.TextChanged, txtDienTich.TextChanged, txtNhom.TextChanged, txtCapDo.TextChanged, txtBlock.TextChanged
        If sender.text.trim <> "" Then
            cmdOK.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Pressing Enter in a listed text box sends a Tab keystroke, which moves focus to the next
    ''' control in tab order.
    ''' </summary>
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTrangThai.KeyDown, txtSo.KeyDown, txtDonGia.KeyDown, txtDacDiem.KeyDown, txtGhiChu.KeyDown, txtTGTN.KeyDown, txtSections.KeyDown, txtDienTich.KeyDown, txtNhom.KeyDown, txtCapDo.KeyDown, txtBlock.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If
    End Sub
    ''' <summary>
    ''' Editable boxes turn yellow while they have focus and white again when they lose it;
    ''' read-only boxes keep their colour in both cases.
    ''' </summary>
    Private Sub txt_Hilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTrangThai.GotFocus, txtSo.GotFocus, txtDonGia.GotFocus, txtDacDiem.GotFocus, txtGhiChu.GotFocus, txtTGTN.GotFocus, txtSections.GotFocus, txtDienTich.GotFocus, txtNhom.GotFocus, txtCapDo.GotFocus, txtBlock.GotFocus
        If (Not sender.ReadOnly) Then
            sender.BackColor = Color.Yellow
        End If
    End Sub
    Private Sub txt_UnHilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTrangThai.LostFocus, txtSo.LostFocus, txtDonGia.LostFocus, txtDacDiem.LostFocus, txtGhiChu.LostFocus, txtTGTN.LostFocus, txtSections.LostFocus, txtDienTich.LostFocus, txtNhom.LostFocus, txtCapDo.LostFocus, txtBlock.LostFocus
        If (Not sender.ReadOnly) Then
            sender.BackColor = Color.White
        End If
    End Sub
    '#End Region

    Private Sub Check_NumberData(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTrangThai.KeyPress, txtCapDo.KeyPress, txtDienTich.KeyPress, txtDonGia.KeyPress, txtNhom.KeyPress
        If Not mLib.IsNumber(e) Then
            e.Handled = True
        End If
    End Sub
    '#Region "Display object to list feature"
    ' Show object on a listview as singe line

    Public Function ShowToListView(ByRef Lv As Object, ByVal bIsSmall As Boolean, Optional ByRef resMgr As System.Resources.ResourceManager = Nothing) As Boolean
        Try
            ' If invalid parameter detail, using short line display
            Dim item As ListViewItem
            Dim i, iColCount As Integer
            Dim ListV As ListView
            ' Prepare a new line on Listview or prepare to work on a new listitem
            If TypeOf Lv Is ListView Then
                ListV = Lv
                ' The new row is padded with one empty sub-item per column on top of the item's
                ' own text, so a 4-column view gets 5 sub-items and indexes 1 to 3 are safe to
                ' write.
                item = ListV.Items.Add("")
                iColCount = ListV.Columns.Count
                For i = 1 To iColCount
                    item.SubItems.Add("")
                Next
            Else
                ' Anything that is not a ListView is treated as a ListViewItem; another type fails
                ' the conversion and ends in the exception handler.
                item = Lv
                ListV = item.ListView
            End If
            ' Show object properties
            With item
                ' Tag keeps a reference to this object so the caller can get the room back from a
                ' selected row.
                .Tag = Me
                If Me.TrangThai = TypeTrangThaiCoKhongKhach.CoKhach Then
                    item.ForeColor = Color.Red
                End If
                Select Case ListV.Columns.Count
                    Case 4
                        .Text = mvarSo
                        .SubItems(1).Text = mvarLoai.Ten
                        ' With a ResourceManager the occupancy text comes from its "Occupied" and
                        ' "Vacant" entries; without one, fixed Vietnamese text is used. Any status
                        ' other than CoKhach shows as vacant.
                        If Not (resMgr Is Nothing) Then
                            If mvarTrangThai = TypeTrangThaiCoKhongKhach.CoKhach Then
                                .SubItems(2).Text = resMgr.GetString("Occupied")
                            Else
                                .SubItems(2).Text = resMgr.GetString("Vacant")
                            End If
                        Else
                            If mvarTrangThai = TypeTrangThaiCoKhongKhach.CoKhach Then
                                .SubItems(2).Text = "Có khách"
                            Else
                                .SubItems(2).Text = "Không có khách"
                            End If
                        End If
                        .SubItems(3).Text = mvarGhiChu.Trim
                End Select
            End With
            ' Release resources
            item = Nothing
            ListV = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Rewrites an existing row instead of adding one: Items(nPos) must exist and must already have
    ''' at least 4 sub-items, since no padding is done here. An index outside the list raises an
    ''' exception, which shows a message and returns False.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object, ByVal nPos As Integer, ByVal bIsSmall As Boolean, Optional ByRef resMgr As System.Resources.ResourceManager = Nothing) As Boolean
        Try
            ' If invalid parameter detail, using short line display
            Dim item As ListViewItem
            Dim ListV As ListView
            ' Prepare a new line on Listview or prepare to work on a new listitem
            If TypeOf Lv Is ListView Then
                ListV = Lv
                item = ListV.Items(nPos)
            Else
                item = Lv
                ListV = item.ListView
            End If
            ' Show object properties
            With item
                .Tag = Me
                If Me.TrangThai = TypeTrangThaiCoKhongKhach.CoKhach Then
                    item.ForeColor = Color.Red
                End If
                ' bind properties to each column display
                Select Case ListV.Columns.Count
                    Case 4
                        .Text = mvarSo
                        .SubItems(1).Text = mvarLoai.Ten
                        If Not (resMgr Is Nothing) Then
                            If mvarTrangThai = TypeTrangThaiCoKhongKhach.CoKhach Then
                                .SubItems(2).Text = resMgr.GetString("Occupied")
                            Else
                                .SubItems(2).Text = resMgr.GetString("Vacant")
                            End If
                        Else
                            If mvarTrangThai = TypeTrangThaiCoKhongKhach.CoKhach Then
                                .SubItems(2).Text = "Có khách"
                            Else
                                .SubItems(2).Text = "Không có khách"
                            End If
                        End If
                        .SubItems(3).Text = mvarGhiChu.Trim
                End Select
            End With
            ' Release resources
            item = Nothing
            ListV = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ' Show object on a listview as full line
    Public Function ShowToListView(ByRef Lv As Object, Optional ByRef resMgr As System.Resources.ResourceManager = Nothing) As Boolean
        Try
            ' If invalid parameter detail, using short line display
            Dim item As ListViewItem
            Dim i, iColCount As Integer
            Dim ListV As ListView
            ' Prepare a new line on Listview or prepare to work on a new listitem
            If TypeOf Lv Is ListView Then
                ListV = Lv
                item = ListV.Items.Add("")
                iColCount = ListV.Columns.Count
                ' Pads the new row with one empty sub-item per column, so every index up to the
                ' column count can be written below.
                For i = 1 To iColCount
                    item.SubItems.Add("")
                Next
            Else
                item = Lv
                ListV = item.ListView
            End If
            ' Show object properties
            With item
                .Tag = Me
                ' Bind object's properties to each column on Listview
                Select Case ListV.Columns.Count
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
                        If Not (resMgr Is Nothing) Then
                            If mvarTrangThai = TypeTrangThaiCoKhongKhach.CoKhach Then
                                .SubItems(3).Text = resMgr.GetString("Occupied")
                            Else
                                .SubItems(3).Text = resMgr.GetString("Vacant")
                            End If
                        Else
                            If mvarTrangThai = TypeTrangThaiCoKhongKhach.CoKhach Then
                                .SubItems(3).Text = "Có khách"
                            Else
                                .SubItems(3).Text = "Không có khách"
                            End If
                        End If
                    ' The fifth column shows the price held by the room type, not the room's own
                    ' DonGia.
                    Case 5
                        .Text = mvarSo
                        .SubItems(1).Text = mvarLoai.Ten
                        .SubItems(2).Text = mvarTinhTrang.Ten
                        If Not (resMgr Is Nothing) Then
                            If mvarTrangThai = TypeTrangThaiCoKhongKhach.CoKhach Then
                                .SubItems(3).Text = resMgr.GetString("Occupied")
                            Else
                                .SubItems(3).Text = resMgr.GetString("Vacant")
                            End If
                        Else
                            If mvarTrangThai = TypeTrangThaiCoKhongKhach.CoKhach Then
                                .SubItems(3).Text = "Có khách"
                            Else
                                .SubItems(3).Text = "Không có khách"
                            End If
                        End If
                        ' The all-# format rounds to a whole number, so a price of 850000.4 shows
                        ' as 850000 and a price of 0 shows as empty text.
                        .SubItems(4).Text = mvarLoai.DonGia.ToString("##################")

                End Select
            End With
            ' Release resources
            item = Nothing
            ListV = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ' Show object on a listview as full line
    Public Function ShowToListView(ByRef Lv As Object, ByVal nPos As Integer, Optional ByRef resMgr As System.Resources.ResourceManager = Nothing) As Boolean
        Try
            ' If invalid parameter detail, using short line display
            Dim item As ListViewItem
            Dim ListV As ListView
            ' Prepare a new line on Listview or prepare to work on a new listitem
            If TypeOf Lv Is ListView Then
                ListV = Lv
                item = ListV.Items(nPos)
            Else
                item = Lv
                ListV = item.ListView
            End If
            ' Show object properties
            With item
                .Tag = Me
                ' Bind object's properties to each column on Listview
                Select Case ListV.Columns.Count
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
                        If Not (resMgr Is Nothing) Then
                            If mvarTrangThai = TypeTrangThaiCoKhongKhach.CoKhach Then
                                .SubItems(3).Text = resMgr.GetString("Occupied")
                            Else
                                .SubItems(3).Text = resMgr.GetString("Vacant")
                            End If
                        Else
                            If mvarTrangThai = TypeTrangThaiCoKhongKhach.CoKhach Then
                                .SubItems(3).Text = "Có khách"
                            Else
                                .SubItems(3).Text = "Không có khách"
                            End If
                        End If
                    Case 5
                        .Text = mvarSo
                        .SubItems(1).Text = mvarLoai.Ten
                        .SubItems(2).Text = mvarTinhTrang.Ten
                        If Not (resMgr Is Nothing) Then
                            If mvarTrangThai = TypeTrangThaiCoKhongKhach.CoKhach Then
                                .SubItems(3).Text = resMgr.GetString("Occupied")
                            Else
                                .SubItems(3).Text = resMgr.GetString("Vacant")
                            End If
                        Else
                            If mvarTrangThai = TypeTrangThaiCoKhongKhach.CoKhach Then
                                .SubItems(3).Text = "Có khách"
                            Else
                                .SubItems(3).Text = "Không có khách"
                            End If
                        End If
                        .SubItems(4).Text = mvarLoai.DonGia.ToString("##################")

                End Select
            End With
            ' Release resources
            item = Nothing
            ListV = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    '#End Region

    '#Region "Clone and copy"
    Public Function Copy(Optional ByVal IsAccess As Boolean = False, Optional ByVal IsSave As Boolean = False) As BFOPhong

        Try
            Copy = New BFOPhong
            ' MemberwiseClone is shallow, so the room type, condition, user and currency objects
            ' stay shared between this room and the copy; only the mini bar and the item list are
            ' replaced below.
            Copy = CType(Me.MemberwiseClone(), BFOPhong)
            ' The clone takes the number New gave above, and a mini bar and item list of its own
            ' whose lines are new (ID 0, Parent 0), so this room and its lines are left as they are.
            Copy.mvarCountMe = mintCount
            ' The new mini bar takes over the connections, data access mode and So of the
            ' original, so its save goes to the same database.
            Copy.MiniBar = New MiniBar05.BFOMiniBar
            Copy.MiniBar.DBWork = mvarMiniBar.DBWork
            Copy.MiniBar.ACCWork = mvarMiniBar.ACCWork
            Copy.MiniBar.DataIOMethod = mvarMiniBar.DataIOMethod
            Copy.MiniBar.So = mvarMiniBar.So
            Copy.DoDung = New ChiTietSoLuongVatTu1.BLColChiTietSoLuongVatTu1(mvarDoDung.TableName)
            Copy.DoDung.TableNameHangHoa = mvarDoDung.TableNameHangHoa
            CopyLines(mvarDoDung, Copy.DoDung)
            CopyLines(mvarMiniBar.HangHoa, Copy.MiniBar.HangHoa)
            ' With ID 0 the following Save takes the insert path, and the new lines save as new
            ' rows under the new room and mini bar.
            Copy.ID = 0
            ' Without IsSave the copy exists only in memory and the caller saves it later.
            If IsSave Then
                If Not IsAccess Then
                    Copy.Save()
                Else
                    Copy.Save(True)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>Adds to colTo a new line (ID 0, Parent 0) for each line of colFrom.</summary>
    Private Shared Sub CopyLines(ByVal colFrom As ChiTietSoLuongVatTu1.BLColChiTietSoLuongVatTu1, ByVal colTo As ChiTietSoLuongVatTu1.BLColChiTietSoLuongVatTu1)
        Dim objFrom As ChiTietSoLuongVatTu1.BLChiTietSoLuongVatTu1
        For Each objFrom In colFrom
            ' Each new line writes through the same connections and table as its source line, and
            ' carries over its title, item, item name, date and quantity; every other value keeps
            ' what the line's constructor sets.
            Dim objTo As New ChiTietSoLuongVatTu1.BLChiTietSoLuongVatTu1(objFrom.TableName)
            objTo.DBWork = objFrom.DBWork
            objTo.ACCWork = objFrom.ACCWork
            objTo.Title = objFrom.Title
            objTo.VatTu = objFrom.VatTu
            objTo.TenVatTu = objFrom.TenVatTu
            objTo.NgayThang = objFrom.NgayThang
            objTo.SoLuong = objFrom.SoLuong
            colTo.Add(objTo)
        Next
    End Sub
    '#End Region

#End Region

#Region "Delete"

    ''' <summary>
    ''' Deletes the room row by mvarID through TableName_Delete. An object with ID 0 has never been
    ''' stored, so True is returned without touching the database. On failure a message is shown and
    ''' the function returns False.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim myCmd As New SqlClient.SqlCommand
        If mvarID = 0 Then
            Return True
        Else
            myCmd = New SqlClient.SqlCommand
            myCmd.CommandText = TableName & "_Delete"
            myCmd.Connection = DBWork
            myCmd.CommandType = CommandType.StoredProcedure
            '************************************************************** 
            ' Bind value to this object (Attention:please check Stored
            ' Procedure's input/output parameter to verify or correct
            ' the variable's name until it match)
            ' Usage : myCmd.Parameters("@mvarOutput").value = mvarField
            ' Usage : myCmd.Parameters("@mvarInput").direction = mvarField
            '**************************************************************
            myCmd.Parameters.AddWithValue("@mvarID", mvarID)
            Try
                myCmd.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Jumping past the Return leaves the function result at False, its default value.
                GoTo endProc
            End Try
        End If
endProc:
        myCmd = Nothing
    End Function
    ''' <summary>
    ''' OleDb counterpart of Delete on ACCWork, with the same result: True for ID 0 or a successful
    ''' delete, False after a failure message.
    ''' </summary>
    Public Overloads Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim myCmd As New OleDb.OleDbCommand
        If mvarID = 0 Then
            Return True
        Else
            myCmd = New OleDb.OleDbCommand
            myCmd.CommandText = TableName & "_Delete"
            myCmd.Connection = ACCWork
            myCmd.CommandType = CommandType.StoredProcedure
            myCmd.Parameters.AddWithValue("@mvarID", mvarID)
            Try
                myCmd.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                GoTo endProc
            End Try
        End If
endProc:
        myCmd = Nothing
    End Function

    ''' <summary>
    ''' Deletes the rows whose parent equals mvarParent through TableName_Delete_ByParent. It
    ''' returns True without any database call while mvarID is 0, and False after a failure message.
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        Dim myCmd As New SqlClient.SqlCommand
        If mvarID = 0 Then
            Return True
        Else
            myCmd = New SqlClient.SqlCommand
            myCmd.CommandText = TableName & "_Delete_ByParent"
            myCmd.Connection = DBWork
            myCmd.CommandType = CommandType.StoredProcedure
            '************************************************************** 
            ' Bind value to this object (Attention:please check Stored
            ' Procedure's input/output parameter to verify or correct
            ' the variable's name until it match)
            ' Usage : myCmd.Parameters("@mvarOutput").value = mvarField
            ' Usage : myCmd.Parameters("@mvarInput").direction = mvarField
            '**************************************************************
            myCmd.Parameters.AddWithValue("@mvarParent", mvarParent)
            Try
                myCmd.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                GoTo endProc
            End Try
        End If
endProc:
        myCmd = Nothing
    End Function
    ''' <summary>
    ''' OleDb counterpart of DeleteByParent on ACCWork, with the same check on mvarID and the same
    ''' deletion key mvarParent.
    ''' </summary>
    Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        Dim myCmd As New OleDb.OleDbCommand
        If mvarID = 0 Then
            Return True
        Else
            myCmd = New OleDb.OleDbCommand
            myCmd.CommandText = TableName & "_Delete_ByParent"
            myCmd.Connection = ACCWork
            myCmd.CommandType = CommandType.StoredProcedure
            myCmd.Parameters.AddWithValue("@mvarParent", mvarParent)
            Try
                myCmd.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                GoTo endProc
            End Try
        End If

endProc:
        myCmd = Nothing

    End Function

#End Region

#Region "List sub object"

    ''' <summary>
    ''' Draws the item lines into lvDoDung, which must have been linked by SetControlToObject first;
    ''' otherwise the call fails and shows a message. The result is not set, so this function
    ''' returns False.
    ''' </summary>
    Public Function ShowDoDung() As Boolean
        Try
            mvarDoDung.ShowToListView(Me.lvDoDung, True)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Draws the item lines into any list view the caller passes; AddNew is handed to the
    ''' collection's ShowToListView unchanged.
    ''' </summary>
    Public Function ShowDoDung(ByRef Lv As ListView, Optional ByRef AddNew As Boolean = True) As Boolean
        Try
            mvarDoDung.ShowToListView(Lv, AddNew)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '#End Region

    '#Region "Update status"
    ' Update Room Status
    Public Function UpdateTrangThaiPhong() As Boolean
        Dim myCmd As New SqlClient.SqlCommand
        myCmd.Parameters.AddWithValue("@mvarID", mvarID)
        myCmd.Parameters.AddWithValue("@mvarTrangThai", mvarTrangThai)

        myCmd.CommandText = TableName & "_UpdateTrangThai"
        myCmd.Connection = DBWork
        myCmd.CommandType = CommandType.StoredProcedure
        Try
            myCmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myCmd = Nothing
    End Function
    ''' <summary>
    ''' Writes the given status to this room's row and copies it into mvarTrangThai only after the
    ''' command succeeds, so after a failure the object keeps its old status.
    ''' </summary>
    Public Function UpdateTrangThaiPhong(ByVal nTrangThai As TypeTrangThaiCoKhongKhach) As Boolean
        Dim myCmd As New SqlClient.SqlCommand
        myCmd.Parameters.AddWithValue("@mvarID", mvarID)
        myCmd.Parameters.AddWithValue("@mvarTrangThai", nTrangThai)

        myCmd.CommandText = TableName & "_UpdateTrangThai"
        myCmd.Connection = DBWork
        myCmd.CommandType = CommandType.StoredProcedure
        Try
            myCmd.ExecuteNonQuery()
            mvarTrangThai = nTrangThai
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myCmd = Nothing
    End Function
    ''' <summary>
    ''' Sets the status of the room whose number is SoPhong on any open connection, without creating
    ''' or loading an object. The procedure name is fixed and does not follow TableName.
    ''' </summary>
    Public Shared Function UpdateTrangThaiPhong(ByRef DBW As SqlClient.SqlConnection, ByVal nTrangThai As TypeTrangThaiCoKhongKhach, ByVal SoPhong As String) As Boolean
        Dim myCmd As New SqlClient.SqlCommand
        myCmd.Parameters.AddWithValue("@mvarSoPhong", SoPhong)
        myCmd.Parameters.AddWithValue("@mvarTrangThai", nTrangThai)

        myCmd.CommandText = "DMUC_FOPhong_UpdateTrangThaiTheoSo"
        myCmd.Connection = DBW
        myCmd.CommandType = CommandType.StoredProcedure
        Try
            myCmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myCmd = Nothing

    End Function
    ' Cap nhat tinh trang phong'
    Public Shared Function UpdateTinhTrangPhong(ByRef DBW As SqlClient.SqlConnection, ByVal nTinhTrang As Integer, ByVal SoPhong As String, ByVal nIDNguoiDung As Integer) As Boolean
        Dim myCmd As New SqlClient.SqlCommand
        myCmd.CommandText = "DMUC_FOPhong_UpdateTinhTrangTheoSo"
        myCmd.Parameters.AddWithValue("@mvarSoPhong", SoPhong)
        myCmd.Parameters.AddWithValue("@mvarTinhTrang", nTinhTrang)
        myCmd.Parameters.AddWithValue("@mvarNguoiDung", nIDNguoiDung)
        myCmd.Connection = DBW
        myCmd.CommandType = CommandType.StoredProcedure
        Try
            myCmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        myCmd = Nothing
    End Function
    ''' <summary>
    ''' Same as the overload above, but finds the room by its ID instead of its number and calls
    ''' DMUC_FOPhong_UpdateTinhTrang.
    ''' </summary>
    Public Shared Function UpdateTinhTrangPhong(ByRef DBW As SqlClient.SqlConnection, ByVal nTinhTrang As Integer, ByVal nIDPhong As Integer, ByVal nIDNguoiDung As Integer) As Boolean
        Dim myCmd As New SqlClient.SqlCommand
        myCmd.CommandText = "DMUC_FOPhong_UpdateTinhTrang"
        myCmd.Parameters.AddWithValue("@mvarID", nIDPhong)
        myCmd.Parameters.AddWithValue("@mvarTinhTrang", nTinhTrang)
        myCmd.Parameters.AddWithValue("@mvarNguoiDung", nIDNguoiDung)
        myCmd.Connection = DBW
        myCmd.CommandType = CommandType.StoredProcedure
        Try
            myCmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        myCmd = Nothing
    End Function

    ''' <summary>
    ''' Sets the note of the room with ID nIDPhong on any open connection and passes the user ID; no
    ''' object is loaded or changed.
    ''' </summary>
    Public Shared Function UpdateGhiChu(ByRef DBW As SqlClient.SqlConnection, ByRef sGhChu As String, ByVal nIDPhong As Integer, ByVal nIDNguoiDung As Integer) As Boolean
        Dim myCmd As New SqlClient.SqlCommand
        myCmd.CommandText = "DMUC_FOPhong_UpdateGhiChu"
        myCmd.Parameters.AddWithValue("@mvarID", nIDPhong)
        myCmd.Parameters.AddWithValue("@mvarGhiChu", sGhChu)
        myCmd.Parameters.AddWithValue("@mvarNguoiDung", nIDNguoiDung)
        myCmd.Connection = DBW
        myCmd.CommandType = CommandType.StoredProcedure
        Try
            myCmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myCmd = Nothing

    End Function
    ''' <summary>
    ''' Sets this room's note in the database and copies it into mvarGhiChu only after the command
    ''' succeeds; the procedure name is fixed and does not follow TableName.
    ''' </summary>
    Public Function UpdateGhiChu(ByRef sGhChu As String, ByVal nIDNguoiDung As Integer) As Boolean
        Dim myCmd As New SqlClient.SqlCommand
        myCmd.CommandText = "DMUC_FOPhong_UpdateGhiChu"
        myCmd.Parameters.AddWithValue("@mvarID", mvarID)
        myCmd.Parameters.AddWithValue("@mvarGhiChu", sGhChu)
        myCmd.Parameters.AddWithValue("@mvarNguoiDung", nIDNguoiDung)
        myCmd.Connection = DBWork
        myCmd.CommandType = CommandType.StoredProcedure
        Try
            myCmd.ExecuteNonQuery()
            mvarGhiChu = sGhChu
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myCmd = Nothing
    End Function

    ' Change auto cleaning room
    Public Shared Function UpdateTrangThaiPhongSachBan(ByRef DBW As SqlClient.SqlConnection, ByVal nTrangThai As TypePhongSachBan, ByVal SoPhong As String) As Boolean
        Dim myCmd As New SqlClient.SqlCommand
        myCmd.Parameters.AddWithValue("@mvarSoPhong", SoPhong)
        myCmd.Parameters.AddWithValue("@mvarTrangThai", nTrangThai)

        myCmd.CommandText = "DMUC_FOPhong_UpdateTrangThaiPhongSachBanTheoSo"
        myCmd.Connection = DBW
        myCmd.CommandType = CommandType.StoredProcedure
        Try
            myCmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myCmd = Nothing

    End Function

    ''' <summary>
    ''' Writes the clean/dirty state for this room's ID and copies it into mvarNhom only when the
    ''' command succeeds, so SachBan and Nhom reflect the new value afterwards.
    ''' </summary>
    Public Function UpdateTrangThaiPhongSachBan(ByVal nTrangThai As TypePhongSachBan) As Boolean
        Dim myCmd As New SqlClient.SqlCommand
        myCmd.Parameters.AddWithValue("@mvarID", mvarID)
        myCmd.Parameters.AddWithValue("@mvarTrangThai", nTrangThai)

        myCmd.CommandText = TableName & "_UpdateTrangThaiPhongSachBan"
        myCmd.Connection = DBWork
        myCmd.CommandType = CommandType.StoredProcedure
        Try
            myCmd.ExecuteNonQuery()
            mvarNhom = nTrangThai
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myCmd = Nothing
    End Function

    ''' <summary>
    ''' Stores nID against this room through TableName_UpdateIDInHouse and copies it into
    ''' mvarIDInHouse only after the command succeeds.
    ''' </summary>
    Public Function UpdateIDInHouse(ByVal nID As Integer) As Boolean
        Dim myCmd As New SqlClient.SqlCommand
        myCmd.Parameters.AddWithValue("@mvarID", mvarID)
        myCmd.Parameters.AddWithValue("@mvarIDInHouse", nID)

        myCmd.CommandText = TableName & "_UpdateIDInHouse"
        myCmd.Connection = DBWork
        myCmd.CommandType = CommandType.StoredProcedure
        Try
            myCmd.ExecuteNonQuery()
            mvarIDInHouse = nID
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myCmd = Nothing
    End Function

    ''' <summary>
    ''' Returns the trimmed room number, which is the text a ListBox or ComboBox shows for this
    ''' object; if mvarSo is Nothing, a message is shown and Nothing is returned.
    ''' </summary>
    Public Overrides Function ToString() As String
        Try
            ToString = mvarSo.Trim
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '#End Region

    '#Region "Specials Business"
    Public Function KiemTraTrangThaiPhongTheoSoVaNgay(ByRef So As String, ByRef Ngay As Date) As BFOPhong
        Return Nothing
    End Function
    ''' <summary>
    ''' Asks DATA_FOTransactionsRooms_GetAssigenRoom about room So within the whole calendar day of
    ''' Ngay and returns the first column of the first result row as an Integer. On failure a
    ''' message is shown and 0 is returned.
    ''' </summary>
    Public Shared Function KiemTraPhongTheoSoVaNgayDaBiXepPhongChua(ByRef So As String, ByRef Ngay As Date, ByRef DBW As SqlClient.SqlConnection) As Integer
        Try
            Dim NgayDau As Date = Ngay.Date
            ' The window covers the whole day: a Ngay of 14:30 on some day becomes 00:00:00 to
            ' 23:59:59 of that same day.
            Dim NgayCuoi As Date = NgayDau.Add(New TimeSpan(23, 59, 59))
            Dim myCmd As New SqlClient.SqlCommand
            myCmd.CommandText = "DATA_FOTransactionsRooms_GetAssigenRoom"
            myCmd.Connection = DBW
            myCmd.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            myCmd.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            myCmd.Parameters.AddWithValue("@mvarSo", So)

            myCmd.CommandType = CommandType.StoredProcedure
            ' CInt turns an empty result (Nothing) into 0, while a DBNull value would raise an
            ' exception and end in the message box.
            Return CInt(myCmd.ExecuteScalar)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Check Assigned Room", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Same check over a span of days through DATA_FOTransactionsRooms_CheckSoPhongDaXepPhong: from
    ''' the start of NgayDau's day to 23:59:59 on NgayCuoi's day. Returns the scalar as an Integer,
    ''' or 0 after a failure message.
    ''' </summary>
    Public Shared Function KiemTraPhongTheoSoVaNgayDaBiXepPhongChua(ByRef So As String, ByRef NgayDau As Date, ByRef NgayCuoi As Date, ByRef DBW As SqlClient.SqlConnection) As Integer
        Try
            Dim NgayDauID As Date = NgayDau.Date
            ' Only the date part of each end is used, so 09:00 on the first day and 08:00 on the
            ' last day still cover both days completely.
            Dim NgayCuoiID As Date = NgayCuoi.Date.Add(New TimeSpan(23, 59, 59))
            Dim myCmd As New SqlClient.SqlCommand
            myCmd.CommandText = "DATA_FOTransactionsRooms_CheckSoPhongDaXepPhong"
            myCmd.Connection = DBW
            myCmd.Parameters.AddWithValue("@mvarNgayDau", NgayDauID)
            myCmd.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoiID)
            myCmd.Parameters.AddWithValue("@mvarSo", So)

            myCmd.CommandType = CommandType.StoredProcedure
            Return CInt(myCmd.ExecuteScalar)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Check Assigned Room", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    'Load stutus by phong number
    Public Shared Function GetTrangThaiPhong(ByVal So As String, ByRef DBW As System.Data.SqlClient.SqlConnection) As TypeTrangThaiCoKhongKhach
        Try
            Dim myCmd As New SqlClient.SqlCommand
            myCmd.CommandText = "DMUC_FOPhong_GetTrangThai"
            myCmd.Connection = DBW
            myCmd.Parameters.AddWithValue("@mvarSo", So)
            myCmd.CommandType = CommandType.StoredProcedure
            ' The scalar Object is converted to the enum on return, so a DBNull result fails the
            ' conversion and ends in the message box.
            Return myCmd.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show(ex.Message, "BFOPhong: Error Get Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Reads the Status column of the DATA_FOTransactionsRooms row with ID nIDInHouse, using a
    ''' parameterised text query instead of a stored procedure; it returns 0 after a failure
    ''' message.
    ''' </summary>
    Public Shared Function GetTrangThaiPhong(ByVal nIDInHouse As Integer, ByRef DBW As System.Data.SqlClient.SqlConnection) As TypeTrangThaiCoKhongKhach
        Try
            Dim myCmd As New SqlClient.SqlCommand
            ' The ID goes in through the @ID parameter rather than into the SQL text, so the query
            ' text stays the same for every call.
            Dim StrSql As String = "Select Status from DATA_FOTransactionsRooms where ID=@ID"
            myCmd.CommandText = StrSql
            myCmd.Parameters.AddWithValue("@ID", nIDInHouse)
            myCmd.Connection = DBW
            myCmd.CommandType = CommandType.Text
            Return myCmd.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show(ex.Message, "BFOPhong: Error Get Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    '#End Region

#End Region
End Class
