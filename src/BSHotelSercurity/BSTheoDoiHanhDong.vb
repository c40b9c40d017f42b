' Holds one record of which user (a BSNguoiDung in Parent) performed which action code on which
' table code and object, and when (NgayThang), and moves that record between the database, an edit
' form and ListView rows. Persistence runs through stored procedures named TableName plus a
' suffix: _Load, _Insert, _Update, _Delete or _Delete_ByParent. Each operation has a SqlClient
' version on DBWork and an overload taking a Boolean that uses OleDb on ACCWork. Show wires the
' form's controls into this object's WithEvents fields before ShowObject fills them, and
' TakeObject reads the codes back. TableShow and ActionShow turn the numeric codes into text for
' ShowToListView.
Option Strict Off
Option Explicit On
Imports FentaNor
Imports BNH_SECURYTY05

''' <summary>
''' The base class supplies TableName, DBWork, ACCWork, DataIOMethod and Title, and every data
''' operation and error message below depends on them.
''' </summary>
Public Class BSTheoDoiHanhDong
    Inherits FentaNor.ZENLETECBaseDataClass
    ''' <summary>
    ''' Shared by every instance in the process. Each constructor adds one and nothing subtracts, so
    ''' it counts objects created, not objects alive.
    ''' </summary>
    Private Shared mintCount As Integer
    Private mvarCountMe As Integer
    ''' <summary>
    ''' Sequence number fixed at construction. For example, the third object built in the process
    ''' reports 3, even after the first two are gone.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get
    End Property
    Private mvarReportFileName As String
    Public Property ReportFileName() As String
        Get
            ReportFileName = mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property
    ''' <summary>
    ''' These fields point at controls on the form only after SetControlToObject runs. The Handles
    ''' clauses further down attach to whichever controls they currently hold. Before that, no
    ''' control event reaches this class, and ShowObject and ResetControls fail on Nothing.
    ''' </summary>
    Private WithEvents cmdOK As System.Windows.Forms.Button
    Private WithEvents cmdCancel As System.Windows.Forms.Button
    Private WithEvents cmdNone As System.Windows.Forms.Button
    Private WithEvents cmdPrint As System.Windows.Forms.Button
    Private WithEvents txtTableID As System.Windows.Forms.TextBox
    Private WithEvents txtActionID As System.Windows.Forms.TextBox
    Private WithEvents txtObjectID As System.Windows.Forms.TextBox

    'local variable to hold property value
    Private mvarID As Integer
    ''' <summary>
    ''' A new instance is made in each constructor, so Load can set Parent.ID straight away. Copy
    ''' hands its own instance to the copy, so the two objects share it.
    ''' </summary>
    Private mvarParent As BSNguoiDung
    Private mvarTableID As Integer
    Private mvarActionID As Integer
    Private mvarObjectID As Integer
    ''' <summary>
    ''' Time of the entry. The constructors leave it at DateTime.MinValue, and Save sends whatever
    ''' it holds.
    ''' </summary>
    Private mvarNgayThang As DateTime

    Public Sub New()
        MyBase.New()
        ' The counter is incremented before it is copied, so the first object gets 1, not 0.
        mintCount = mintCount + 1
        mvarCountMe = mintCount
        'Init your stuff here
        mvarParent = New BSNguoiDung

        ' Every stored procedure name is built from this value; for example, Load calls
        ' BS_DATA_TheoDoiHoatDong_Load.
        MyBase.TableName = "BS_DATA_TheoDoiHoatDong"
    End Sub
    ''' <summary>
    ''' Same as New(), except that the given name replaces the default table name for all stored
    ''' procedure calls.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        MyBase.New()
        mintCount = mintCount + 1
        mvarCountMe = mintCount
        'Init your stuff here
        mvarParent = New BSNguoiDung
        MyBase.TableName = "BS_DATA_TheoDoiHoatDong"
        ' The default is set and then overwritten, so the argument always wins: New("X") makes
        ' Save call X_Insert or X_Update.
        MyBase.TableName = Table
    End Sub

    ' Action and table codes written by callers (see ActionShow and TableShow).
    Public Enum EnumActionID
        ''' <summary>
        ''' Create and Update match ActionShow's codes 1 ("Insert Data") and 4 ("Update Data").
        ''' </summary>
        Create = 1
        Update = 4
    End Enum
    Public Enum TypePerformAction
        ''' <summary>
        ''' ActionShow displays code 50 as "Set Right".
        ''' </summary>
        Grant_SecurityUsers_For_User = 50
    End Enum
    Public Enum TypeTableIDReference
        ''' <summary>
        ''' TableShow returns "BS_DMUC_NguoiDung" for code 43.
        ''' </summary>
        PhanQuyenNguoiDung = 43
    End Enum
#Region "Properties"
    '**************************************************************************
    '** Name: NgayThang
    '** Desc: Properties
    '**************************************************************************
    Public Property NgayThang() As DateTime
        Get
            NgayThang = mvarNgayThang
        End Get
        Set(ByVal value As DateTime)
            mvarNgayThang = value
        End Set
    End Property

    ''' <summary>
    ''' Reads TableID through the Overridable property, so a subclass override changes this text,
    ''' while Save and ShowObject read the backing field directly. Codes run without gaps from 1 to
    ''' 117 and from 120 to 124. Everything else falls to Case Else, including 118, 119 and the
    ''' default 0; for example, TableID 0 gives "Incorrect Table - 0".
    ''' </summary>
    Public ReadOnly Property TableShow() As String
        Get
            Select Case TableID
                Case 1
                    Return "DMUC_FODonGiaPhong "
                Case 2
                    Return "DMUC_FODonGiaHangHoa"
                Case 3
                    Return "DMUC_FODonGiaDichVu "
                Case 4
                    Return "DMUC_CHNhomHang"
                Case 5
                    Return "DMUC_FOTrangThaiPhong "
                Case 6
                    Return "DMUC_FOLoaiPhong"
                Case 7
                    Return "DMUC_CHTinhTrang"
                Case 8
                    Return "DMUC_CHPhanLoaiGiayTo"
                Case 9
                    Return "DMUC_CHHangHoaDichVu"
                Case 10
                    Return "DMUC_CHDoDung"
                Case 11
                    Return "DMUC_FOMiniBar"
                Case 12
                    Return "DATA_FOChiTietDinhMucHangHoaMiniBar "
                Case 13
                    Return "DMUC_FOPhong"
                Case 14
                    Return "DATA_FOChiTietDoDungTrongPhong"
                Case 15
                    Return "DATA_CHThongTinGiayTo"
                Case 16
                    Return "DMUC_FONhaHang"
                Case 17
                    Return "DMUC_CHPhanLoaiKhachHang"
                Case 18
                    Return "DMUC_CHKhachHang"
                Case 19
                    Return "DATA_FOGiaoDichDienThoai"
                Case 20
                    Return "DMUC_CHDonViTienTe"
                Case 21
                    Return "DATA_FOTransactRooms"
                Case 22
                    Return "DMUC_FOGuestTitle"
                Case 23
                    Return "DMUC_FOGuestType"
                Case 24
                    Return "DMUC_CHGuestLanguages"
                Case 25
                    Return "DMUC_FOGuestSource"
                Case 26
                    Return "DMUC_CHCreditCardMadeBy"
                Case 27
                    Return "DMUC_FOReservationMarket"
                Case 28
                    Return "DMUC_CHPaymentMethod"
                Case 29
                    Return "DMUC_CHQuocGia"
                Case 30
                    Return "DMUC_FODiscountAuthority"
                Case 31
                    Return "DMUC_FOSpecial"
                Case 32
                    Return "DMUC_FOPackages"
                Case 33
                    Return "DMUC_FODiscountReason"
                Case 34
                    Return "DMUC_FOReservationSource"
                Case 35
                    Return "DMUC_FOReservationType"
                Case 36
                    Return "DMUC_FORateCode"
                Case 37
                    Return "DATA_FOPaymentExpenses"
                Case 38
                    Return "DATA_FOFlyInformation"
                Case 39
                    Return "DATA_FOReservation"
                Case 40
                    Return "DATA_FOGuest"

                Case 41
                    Return "BS_DATA_ThoiGianTruyNhap"
                Case 42
                    Return "BS_DMUC_Nhom"
                Case 43
                    Return "BS_DMUC_NguoiDung"
                Case 44
                    Return "BS_DMUC_Quyen"
                Case 45
                    Return "BS_DMUC_QuyenNguoiDung"
                Case 46
                    Return "BS_DMUC_QuyenNhom"
                Case 47
                    Return "BS_DATA_TheoDoiHoatDong"
                Case 48
                    Return "DATA_CHTheoDoiTyGia"
                Case 49
                    Return "DMUC_CHTuyChon"
                Case 50
                    Return "DATA_FOMessage"
                Case 51
                    Return "DATA_FOTracerMessage"
                Case 52
                    Return "DATA_CHTheoDoiGiaTri"
                Case 53
                    Return "DATA_FOGroupFolio"
                Case 54
                    Return "DATA_FOChiTietGiaoDichNhaHang"

                Case 55
                    Return "DMUC_CHTaiKhoanThongKe"
                Case 56
                    Return "DATA_FOGiaoDichNhaHang"
                Case 57
                    Return "DMUC_CHKieuThanhToan"
                Case 58
                    Return "DATA_CHAcountSummaryReport"
                Case 59
                    Return "DATA_CHAccountBalanceReport"
                Case 60
                    Return "DATA_FOChiTietGiaoDichMiniBar"
                Case 61
                    Return "DATA_FOChiTietGiaoDichLaundry"
                Case 62
                    Return "DATA_FOChiTietGiaoDichHangHoaDichVuKhac"
                Case 63
                    Return "DATA_FOFolio"
                Case 64
                    Return "DATA_FOGroupFolioPayment"
                Case 65
                    Return "DATA_FOGiaoDichHangHoaMiniBar"
                Case 66
                    Return "DATA_GiaoDichHangHoaDichVuKhac"
                Case 67
                    Return "DATA_GiaoDichQuanAoGiatLa "
                Case 68
                    Return "DATA_HSKRoomStatus"
                Case 69
                    Return "DATA_HSKRoomAssignment"
                Case 70
                    Return "DATA_CHCustomerDiscount"
                Case 71
                    Return "DATA_CHCustomerFree"
                Case 72
                    Return "DATA_CHCustomerFreeItem"
                Case 73
                    Return "DMUC_TaiKhoanGiamTru"
                Case 74
                    Return "DMUC_CHResortServices"
                Case 75
                    Return "DATA_CHCheckTicket"
                Case 76
                    Return "DATA_CHKhachHang2"
                Case 77
                    Return "DATA_CHTicket"
                Case 78
                    Return "DATA_CHChiTietTicket"
                Case 79
                    Return "DMUC_RSKindTicket "
                Case 80
                    Return "DMUC_CHLocation"
                Case 81
                    Return "DATA_RSMassage"
                Case 82
                    Return "DATA_RSGirl"
                Case 83
                    Return "DATA_FORebate"
                Case 84
                    Return "DATA_HSKDetailSupuvisorCheckList"
                Case 85
                    Return "DATA_HSKSupervisorCheckList"
                Case 86
                    Return "DATA_BOMGiaoDichDienThoai"
                Case 87
                    Return "DMUC_HSKPQuanAoGiatLa"
                Case 88
                    Return "DATA_HSKBlockRooms"
                Case 89
                    Return "BS_DATA_TheoDoiGiaTri"
                Case 90
                    Return "DATA_FONightAuditor"
                Case 91
                    Return "DMUC_FBTable"
                Case 92
                    Return "DATA_FOInvoiceVAT"
                Case 93
                    Return "DMUC_CHTaiKhoan"
                Case 94
                    Return "DATA_FOPostingCode"
                Case 95
                    Return "DMUC_CHDinhMucSanPham"
                Case 96
                    Return "DATA_KHPhieuXuatNhap"
                Case 97
                    Return "DATA_KHDonHangXuatNhap"
                Case 98
                    Return "DATA_FOChiTietDinhMucNhaHang"
                Case 99
                    Return "DATA_CHNightTemp"
                Case 100
                    Return "DATA_ARReminderLetter"
                Case 101
                    Return "DATA_ARAcountName"
                Case 102
                    Return "DATA_ARDetails"
                Case 103
                    Return "DATA_ARTranferTracer"
                Case 104
                    Return "DATA_HSKPLostFound"
                Case 105
                    Return "DATA_FOEvents "
                Case 106
                    Return "DATA_FOTicket"
                Case 107
                    Return "DMUC_CHDinhNghiaTK"
                Case 108
                    Return ""
                Case 109
                    Return ""
                Case 110
                    Return "DMUC_CHDoTieuHaoPhong"
                Case 111
                    Return "DATA_FOSpyPrintFolio"
                Case 112
                    Return "DATA_FOCancellationReason"
                Case 113
                    Return "DMUC_FOCancelReason"
                Case 114
                    Return "DATA_FOExtraCharge"
                Case 115
                    Return "DATA_HSKPRoomAttendant"
                Case 116
                    Return "DMUC_FOPackagesDetails"
                Case 117
                    Return "DATA_FOTransactRoomsRateDetails"
                Case 120
                    Return "DATA_FOMember"
                Case 121
                    Return "DATA_CHMemberType"
                Case 122
                    Return "DATA_FOEventDeposite"
                Case 123
                    Return "DATA_FOExchangeForeign"
                Case 124
                    Return "DMUC_CHHangHoaDichVuLostBroken"
                Case Else
                    ' The & operator converts the Integer without any format, so 1234 appears as
                    ' "1234".
                    Return "Incorrect Table - " & TableID
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Works like TableShow, but for ActionID. The cases are out of numeric order, but each value
    ''' appears once, so their order does not change the result. Handled codes are 1, 2, 4 to 43, 48
    ''' to 128, 138, 140 to 153, 3900 to 3914, 3917 to 3920 and 3922. For example, 3921 returns
    ''' "Incorrect Action - 3921". Some texts repeat (3913 and 3914; 149 and 3910), so the text
    ''' alone cannot recover the code.
    ''' </summary>
    Public ReadOnly Property ActionShow() As String
        Get
            Select Case ActionID
                Case 3922
                    Return "Change To Inspected"
                Case 15
                    Return "Cancel In House"
                Case 5
                    Return "Cancellation"
                Case 10
                    Return "Cancel Reservation"
                Case 27
                    Return "Delete Agent"
                Case 23
                    Return "Delete Company"
                Case 39
                    Return "Delete Food & Beverage"
                Case 19
                    Return "Delete Guest"
                Case 14
                    Return "Delete In House"
                Case 35
                    Return "Delete Laundry"
                Case 31
                    Return "Delete Minibar"
                Case 43
                    Return "Delete Other Services"
                Case 9
                    Return "Delete Reservation"
                Case 1
                    Return "Insert Data"
                Case 24
                    Return "New Agent"
                Case 20
                    Return "New Company"
                Case 36
                    Return "New Food and Beverage"
                Case 16
                    Return "New Guest"
                Case 11
                    Return "New In House"
                Case 32
                    Return "New Laundry"
                Case 28
                    Return "New Mini Bar"
                Case 40
                    Return "New Other Services"
                Case 6
                    Return "New Reservation"
                Case 25
                    Return "Show Agent"
                Case 21
                    Return "Show Company"
                Case 2
                    Return "Show Data"
                Case 37
                    Return "Show Food & Beverage"
                Case 17
                    Return "Show Guest"
                Case 12
                    Return "Show In House"
                Case 33
                    Return "Show Laundry"
                Case 29
                    Return "Show MiniBar"
                Case 41
                    Return "Show Other Services"
                Case 7
                    Return "Show Reservation"
                Case 26
                    Return "Update Agent"
                Case 22
                    Return "Update Company"
                Case 4
                    Return "Update Data"
                Case 38
                    Return "Update Food &Beverage"
                Case 18
                    Return "Update Guest"
                Case 13
                    Return "Update In House"
                Case 34
                    Return "Update Laundry"
                Case 30
                    Return "Update Mini Bar"
                Case 42
                    Return "Update Other Services"
                Case 8
                    Return "Update Reservation"
                Case 48
                    Return "Update Status Room"
                Case 49
                    Return "Change Exchange Rate"
                Case 50
                    Return "Set Right"
                Case 51
                    Return "System Setup Configuration"
                Case 52
                    Return "Show Report Admin"
                Case 53
                    Return "Show Report Front Office"
                Case 54
                    Return "Show Report Account"

                Case 55
                    Return "Change Price Item In FB"
                Case 56
                    Return "Change Room Rate"
                Case 57
                    Return "Change Price Item In FO"
                Case 58
                    Return "Change Price Item In HSKP"
                Case 59
                    Return "Change Discount Room Rate"
                Case 60
                    Return "Change Discount F&B"
                Case 61
                    Return "Change Discount MiniBar"
                Case 62
                    Return "Change Discount Laundry"
                Case 63
                    Return "Change Discount Other Services"

                Case 64
                    Return "Print Folio"
                Case 65
                    Return "Delete Folio"
                Case 66
                    Return "Routing Folio"
                Case 67
                    Return "Break Folio"
                Case 68
                    Return "Combine Folio"
                Case 69
                    Return "New Manual Folio"
                Case 70
                    Return "Show Folio"
                Case 71
                    Return "Update Folio"
                Case 72
                    Return "New Folio"
                Case 73
                    Return "Change System Options"
                Case 74
                    Return "Change Room Type"
                Case 75
                    Return "Block/Unblock Room Status"
                Case 76
                    Return "Change Status Room"
                Case 77
                    Return "Check In"
                Case 78
                    Return "Check Out"
                Case 79
                    Return "Change Rate InHouse"
                Case 80
                    Return "Change Room"
                Case 81
                    Return "Upgrate Room"
                Case 82
                    Return "Change Rate Code"
                Case 83
                    Return "Filter Folio"
                Case 84
                    Return "Split Folio"
                Case 85
                    Return "Rebate Folio"
                Case 86
                    Return "Transfer Folio"
                Case 87
                    Return "Adjust Room Charge"
                Case 88
                    Return "Adjust F and B"
                Case 89
                    Return "Adjust Mini Bar"
                Case 90
                    Return "Adjust Laundry"
                Case 91
                    Return "Adjust Telephone"
                Case 92
                    Return "Adjust Other Services"
                Case 93
                    Return "Correction Folio"
                Case 94
                    Return "Show Spy Trace Time"
                Case 95
                    Return "ShowSpy Trace Action"
                Case 96
                    Return "OpenItem F and B"
                Case 97
                    Return "Payment Folio"
                Case 99
                    Return "Re Active Reservation"
                Case 100
                    Return "Re Active In House Reservation"
                Case 101
                    Return "Cancel Check Out"
                Case 102
                    Return "Cancel Check In"
                Case 98
                    Return "General Data In FB"
                Case 103
                    Return "Combine Room"
                Case 104
                    Return "Breake Room"
                Case 3900
                    Return "Cancellation F and B"
                Case 3901
                    Return "Correction F and B"
                Case 3902
                    Return "Print Voucher FB"
                Case 3903
                    Return "Payment FB"
                Case 3904
                    Return "Print Alias FB"
                Case 3905
                    Return "Print Order FB"
                Case 3906
                    Return "Change Room In FB Voucher"
                Case 3907
                    Return "Merge Guets Profile"
                Case 3908
                    Return "Merge Company Profile"
                Case 3909
                    Return "Merge Agent Profile"
                Case 3910
                    Return "Assign Room"
                Case 3911
                    Return "Set Group Master"
                Case 3912
                    Return "Routing Room"
                Case 3913
                    Return "CancelIation Invoice VAT"
                Case 3914
                    Return "CancelIation Invoice VAT"
                Case 112
                    Return "Delete Invoice VAT"
                Case 3917
                    Return "Correction Payment"
                Case 3918
                    Return "Condense Folio"
                Case 3919
                    Return "Change Departure Date"


                Case 105
                    Return "Report Guest InHouse"
                Case 106
                    Return "Report Arrival"
                Case 107
                    Return "Report Departure"
                Case 108
                    Return "Report Company Agent"
                Case 109
                    Return "Report Reservation"
                Case 110
                    Return "Report Room Rate"
                Case 111
                    Return "Report Room Status"
                Case 113
                    Return "Show Invoice VAT"
                Case 114
                    Return "Admin Food and Beverage"
                Case 115
                    Return "Advance Room Charge"
                Case 116
                    Return "Manual Room Charge"

                Case 117
                    Return "New Account Receivable"
                Case 118
                    Return "Edit Account Receivable "
                Case 119
                    Return "Delete Account Receivable "
                Case 120
                    Return "Overrides BlackList "
                Case 121
                    Return "Transfer Trace Insert "
                Case 122
                    Return "Transfer Trace update "
                Case 123
                    Return "New Lost And Found"
                Case 124
                    Return "Edit Lost And Found "
                Case 125
                    Return "Delete Lost And Found "
                Case 126
                    Return "New AR Account Details"
                Case 127
                    Return "Edit AR Account Details"
                Case 128
                    Return "Delete AR Account Details"
                Case 3920
                    Return "Set Booking to NoShow"

                Case 138
                    Return "Unset Group Master"
                Case 140
                    Return "Print Folio FB"
                Case 141
                    Return "Undo Night Auditor"
                Case 142
                    Return "Set Exchange Rate"
                Case 143
                    Return "Input Sheet Income"
                Case 144
                    Return "Edit Sheet Incom"
                Case 145
                    Return "Delete  Sheet Incom"
                Case 146
                    Return "Input Sheet Out"
                Case 147
                    Return "Edit Sheet Out"
                Case 148
                    Return "Delete Sheet Out"
                Case 149
                    Return "Assign Room"
                Case 150
                    Return "Over Full Reservation"
                Case 151
                    Return "Show Room Plan"
                Case 152
                    Return "Show Room Rack"
                Case 153
                    Return "Change Fix Rate"

                Case Else
                    Return "Incorrect Action - " & ActionID
            End Select
        End Get
    End Property

    ''' <summary>
    ''' 0 marks an object that has not been saved. Save then inserts, Delete returns without
    ''' touching the database, and ShowObject disables Print.
    ''' </summary>
    Public Property ID() As Integer
        Get
            ID = mvarID
        End Get
        Set(ByVal Value As Integer)
            mvarID = Value
        End Set
    End Property

    ''' <summary>
    ''' Only the user's ID is stored with the entry. Load sets that ID and then loads the user, and
    ''' ShowToListView displays its UserName.
    ''' </summary>
    Public Property Parent() As BSNguoiDung
        Get
            Parent = mvarParent
        End Get
        Set(ByVal Value As BSNguoiDung)
            mvarParent = Value
        End Set
    End Property

    ''' <summary>
    ''' Overridable. TableShow and ActionShow go through these properties, but the form and database
    ''' code use the mvar fields.
    ''' </summary>
    Public Overridable Property TableID() As Integer
        Get
            'used when retrieving value of a property, on the right side of an assignment.

            TableID = mvarTableID
        End Get
        Set(ByVal Value As Integer)
            'used when assigning a value to the property, on the left side of an assignment.
            mvarTableID = Value
        End Set
    End Property

    Public Overridable Property ActionID() As Integer
        Get
            'used when retrieving value of a property, on the right side of an assignment.

            ActionID = mvarActionID
        End Get
        Set(ByVal Value As Integer)
            'used when assigning a value to the property, on the left side of an assignment.
            mvarActionID = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored, saved and shown in the fifth ListView column; nothing in this class interprets the
    ''' value.
    ''' </summary>
    Public Overridable Property ObjectID() As Integer
        Get
            'used when retrieving value of a property, on the right side of an assignment.

            ObjectID = mvarObjectID
        End Get
        Set(ByVal Value As Integer)
            'used when assigning a value to the property, on the left side of an assignment.
            mvarObjectID = Value
        End Set
    End Property
#End Region


#Region "Show"
    '**************************************************************************
    '** Desc: Display form to user to view, add, update object
    '** Return: True - User chooses OK, False - Otherwise
    '**************************************************************************
    Public Overridable Function Show(Optional ByRef frmCaption As String = "") As Boolean
        ' A new form is created on every call, and it receives this object through mObject before
        ' any control is touched.
        Dim frm As New frmTheoDoiHoatDong
        Try
            With frm
                ' A blank or whitespace-only caption keeps the form's own title.
                If Trim(frmCaption) <> "" Then .Text = frmCaption
                .mObject = Me
                ' Order matters here. ShowObject writes to the txt fields that SetControlToObject
                ' assigns, so reversing the calls would raise a null reference inside ShowObject
                ' and no values would be shown.
                SetControlToObject(frm)
                .PrepareControls()
                ShowObject()
                ' ShowDialog is modal, so the DialogResult test runs only after the form has
                ' closed.
                .ShowDialog()
                ' Show keeps its default False for Cancel or any other result.
                If .DialogResult = System.Windows.Forms.DialogResult.OK Then Show = True
            End With
            frm.Dispose()
            frm = Nothing
        Catch e As Exception
            ' If anything before or during ShowDialog throws, the message is shown and Show
            ' returns False.
            MessageBox.Show(e.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Show = False
        End Try
    End Function
#End Region

    ''' <summary>
    ''' mForm is late bound under Option Strict Off, so a form without one of these members throws
    ''' at run time; the error is shown and the function returns False. Assigning a WithEvents field
    ''' moves its Handles handlers from the previous control to the new one.
    ''' </summary>
    Protected Friend Function SetControlToObject(ByRef mForm As Object) As Boolean
        Try
            txtTableID = mForm.txtTableID
            txtActionID = mForm.txtActionID
            txtObjectID = mForm.txtObjectID

            cmdOK = mForm.cmdOK
            cmdCancel = mForm.cmdCancel
            cmdNone = mForm.cmdNone
            cmdPrint = mForm.cmdPrint
            SetControlToObject = True

        Catch e As Exception
            MessageBox.Show(e.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            SetControlToObject = False
        End Try
    End Function
    ''' <summary>
    ''' Writing "0" raises TextChanged on each box, and txt_KeyChange then enables cmdOK because "0"
    ''' is not blank. SetControlToObject must have run first.
    ''' </summary>
    Protected Friend Function ResetControls(ByRef mForm As Object) As Boolean
        Try
            txtTableID.Text = "0"
            txtActionID.Text = "0"
            txtObjectID.Text = "0"
            ResetControls = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ResetControls = False
        End Try
    End Function

#Region "import/export"
    '**************************************************************************
    '** Desc: Copy data from member variables to Form´s controls.
    '**************************************************************************
    Friend Function ShowObject() As Boolean
        Try
            ' IIf evaluates both branches, which does no harm here. Non-zero codes get group
            ' separators, so 3922 shows as "3,922" in a culture that uses commas. Zero is shown as
            ' "0".
            txtTableID.Text = IIf(mvarTableID <> 0, mvarTableID.ToString("###,###"), 0)
            txtActionID.Text = IIf(mvarActionID <> 0, mvarActionID.ToString("###,###"), 0)
            txtObjectID.Text = IIf(mvarObjectID <> 0, mvarObjectID.ToString("###,###"), 0)
            ' A record without an ID cannot be printed, and nothing in this class turns the button
            ' back on.
            If ID = 0 Then cmdPrint.Enabled = False
            ShowObject = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ShowObject = False
        End Try
    End Function
    '**************************************************************************
    '** Desc: Copy data from Form's controls to member variables.
    '** Return: True if success, False otherwise.
    '**************************************************************************
    Friend Function TakeObject() As Boolean
        Try
            ' If evaluates only the chosen branch, so an empty box gives 0. Any other text CInt
            ' cannot convert throws, the error is shown, and TakeObject returns False. Fields
            ' assigned before the failing one keep their new values.
            mvarTableID = If(txtTableID.Text.Trim <> "", CInt(txtTableID.Text.Trim), 0)
            mvarActionID = If(txtActionID.Text.Trim <> "", CInt(txtActionID.Text.Trim), 0)
            mvarObjectID = If(txtObjectID.Text.Trim <> "", CInt(txtObjectID.Text.Trim), 0)

            ' Reached only when all three conversions succeed. ID, Parent and NgayThang are never
            ' read from the form.
            TakeObject = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

#Region "  CRUD object: new, delete, save, load..."
    Public Overrides Function Load() As Boolean
        Dim Command As New SqlClient.SqlCommand
        Dim sSQL As String
        Dim reader As SqlClient.SqlDataReader
        Try
            sSQL = MyBase.TableName & "_Load"
            Command.CommandText = sSQL
            Command.Connection = MyBase.DBWork
            Command.Parameters.Add("@mvarID", mvarID)
            Command.CommandType = CommandType.StoredProcedure
            reader = Command.ExecuteReader()
            If reader.Read() Then
                ' Columns are read by position: 0 ID, 1 user ID, 2 TableID, 3 ActionID, 4
                ' ObjectID, 5 NgayThang. The procedure's select list must keep that order. A null
                ' numeric column becomes 0.
                mvarID = IIf(reader.IsDBNull(0), 0, reader.GetValue(0))
                mvarParent.ID = IIf(reader.IsDBNull(1), 0, reader.GetValue(1))
                mvarTableID = IIf(reader.IsDBNull(2), 0, reader.GetValue(2))
                mvarActionID = IIf(reader.IsDBNull(3), 0, reader.GetValue(3))
                mvarObjectID = IIf(reader.IsDBNull(4), 0, reader.GetValue(4))
                mvarNgayThang = IIf(reader.IsDBNull(5), 0, reader.GetValue(5))
            End If
            ' Parent receives the same DBWork connection next. A SqlConnection normally allows
            ' only one open reader at a time, so this reader is closed first.
            reader.Close()
            ' Parent takes this object's connection and DataIOMethod so that its Load reads from
            ' the same source.
            mvarParent.DBWork = MyBase.DBWork
            mvarParent.DataIOMethod = MyBase.DataIOMethod
            mvarParent.Load()
            Command = Nothing
            Load = True
        Catch e As Exception
            ' reader is still Nothing if the failure came before ExecuteReader, hence the check
            ' before closing it.
            If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()
            Load = False
            MessageBox.Show(e.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' OleDb counterpart on ACCWork. Passing any Boolean selects it, and the user is then loaded
    ''' with Parent.Load(True).
    ''' </summary>
    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim Command As New OleDb.OleDbCommand
        Dim sSQL As String
        Dim reader As OleDb.OleDbDataReader
        Try
            sSQL = MyBase.TableName & "_Load"
            Command.CommandText = sSQL
            Command.Connection = MyBase.ACCWork
            Command.Parameters.Add("@mvarID", mvarID)
            Command.CommandType = CommandType.StoredProcedure
            reader = Command.ExecuteReader()
            If reader.Read() Then
                mvarID = IIf(reader.IsDBNull(0), 0, reader.GetValue(0))
                mvarParent.ID = IIf(reader.IsDBNull(1), 0, reader.GetValue(1))
                mvarTableID = IIf(reader.IsDBNull(2), 0, reader.GetValue(2))
                mvarActionID = IIf(reader.IsDBNull(3), 0, reader.GetValue(3))
                mvarObjectID = IIf(reader.IsDBNull(4), 0, reader.GetValue(4))
                mvarNgayThang = IIf(reader.IsDBNull(5), 0, reader.GetValue(5))
            End If
            ' Closed before Parent.Load(True), which receives the same ACCWork connection.
            reader.Close()
            mvarParent.ACCWork = MyBase.ACCWork
            mvarParent.DataIOMethod = MyBase.DataIOMethod
            mvarParent.Load(True)
            Command = Nothing
            Load = True
        Catch e As Exception
            If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()
            Load = False
            MessageBox.Show(e.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function
    Public Overrides Function Save() As Boolean
        Dim Command As New SqlClient.SqlCommand
        If mvarID = 0 Then
            Command.CommandText = MyBase.TableName & "_Insert"
            ' The output direction lets the insert procedure return the new key through this same
            ' parameter.
            Command.Parameters.Add("@mvarID", mvarID)
            Command.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            Command.Parameters.Add("@mvarID", mvarID)
            Command.CommandText = MyBase.TableName & "_Update"
        End If
        Command.Connection = MyBase.DBWork
        Command.CommandType = CommandType.StoredProcedure
        ' The user is saved only by its ID; nothing else from Parent goes to the database.
        Command.Parameters.Add("@mvarParent", mvarParent.ID)
        Command.Parameters.Add("@mvarTableID", mvarTableID)
        Command.Parameters.Add("@mvarActionID", mvarActionID)
        Command.Parameters.Add("@mvarObjectID", mvarObjectID)
        Command.Parameters.Add("@mvarNgayThang", mvarNgayThang)
        ' The command is built outside the Try. Only errors raised while executing it are shown
        ' here and turned into False.
        Try
            Command.ExecuteNonQuery()
            ' Set only after an insert; an update leaves mvarID unchanged.
            If mvarID = 0 Then mvarID = Command.Parameters("@mvarID").Value
            Save = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        Command = Nothing
    End Function
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim Command As New OleDb.OleDbCommand
        If mvarID = 0 Then
            Command.CommandText = MyBase.TableName & "_Insert"
        Else
            Command.Parameters.Add("@mvarID", mvarID)
            Command.CommandText = MyBase.TableName & "_Update"
        End If
        Command.Connection = MyBase.ACCWork
        Command.CommandType = CommandType.StoredProcedure
        Command.Parameters.Add("@mvarParent", mvarParent.ID)
        Command.Parameters.Add("@mvarTableID", mvarTableID)
        Command.Parameters.Add("@mvarActionID", mvarActionID)
        Command.Parameters.Add("@mvarObjectID", mvarObjectID)
        Command.Parameters.Add("@mvarNgayThang", mvarNgayThang)
        Try
            Command.ExecuteNonQuery()
            ' The insert returns no key, so it is fetched with SELECT @@IDENTITY on the same
            ' ACCWork connection. That query returns the last identity generated on the
            ' connection, so it must run before anything else inserts through it.
            If mvarID = 0 Then
                Dim cmd As New OleDb.OleDbCommand
                cmd.Connection = MyBase.ACCWork
                cmd.CommandText = "SELECT @@IDENTITY "
                Try
                    mvarID = cmd.ExecuteScalar()
                    cmd = Nothing
                Catch ex As Exception
                    cmd = Nothing
                    ' A failed lookup only shows a message: mvarID stays 0 and Save still returns
                    ' True.
                    MessageBox.Show(ex.Message.ToString & "Can't get object's ID after inserted to database", Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
            Save = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        Command = Nothing
    End Function
    ''' <summary>
    ''' Enables OK as soon as any box holds non-blank text; clearing the box does not disable it
    ''' again. sender is late bound.
    ''' </summary>
    Private Sub txt_KeyChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTableID.TextChanged, txtActionID.TextChanged, txtObjectID.TextChanged
        If sender.text.trim <> "" Then cmdOK.Enabled = True
    End Sub
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtTableID.KeyDown, txtActionID.KeyDown, txtObjectID.KeyDown
        ' Enter acts like Tab and moves focus to the next control in tab order.
        If e.KeyCode = Keys.Enter Then SendKeys.Send("{TAB}")
    End Sub
    Private Sub txt_Hilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTableID.GotFocus, txtActionID.GotFocus, txtObjectID.GotFocus
        ' Read-only boxes keep their colour, so they do not look editable when focused.
        If Not sender.ReadOnly Then sender.BackColor = Color.Yellow
    End Sub
    Private Sub txt_UnHilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTableID.LostFocus, txtActionID.LostFocus, txtObjectID.LostFocus
        ' Sets white on leaving, not whatever colour the box had before.
        If Not sender.ReadOnly Then sender.BackColor = Color.White
    End Sub
    Private Sub Check_NumberData(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTableID.KeyPress, txtActionID.KeyPress, txtObjectID.KeyPress
        ' Keys that ZENLETECDataLibrary.IsNumber refuses are dropped. Pasted text does not raise
        ' KeyPress, so it is not filtered here.
        If Not ZENLETECDataLibrary.IsNumber(e) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Accepts either a ListView, to append a new row, or an existing ListViewItem, to refill it.
    ''' Tag stores this object so the row leads back to it. The column count decides how many fields
    ''' are written: with 3 columns a row gets the user name, ActionShow and TableShow. With 0 or
    ''' more than 5 columns only Tag is set.
    ''' </summary>
    Public Overridable Function ShowToListView(ByRef Lv As Object) As Boolean
        Dim lvItem As System.Windows.Forms.ListViewItem
        Dim MyLv As System.Windows.Forms.ListView = Nothing
        Try
            If TypeOf (Lv) Is ListView Then
                MyLv = CType(Lv, System.Windows.Forms.ListView)
                ' The new row starts with one subitem, its own text. The loop adds Columns.Count
                ' more, so every SubItems index used below exists for the column counts the Select
                ' handles.
                lvItem = MyLv.Items.Add("")
                Dim j As Integer
                For j = 1 To MyLv.Columns.Count
                    lvItem.SubItems.Add("")
                Next
            Else
                ' If the item belongs to no ListView, MyLv is Nothing and reading Columns throws.
                ' The message is shown and the function returns False.
                lvItem = CType(Lv, System.Windows.Forms.ListViewItem)
                MyLv = lvItem.ListView
            End If

            With lvItem
                .Tag = Me
                Select Case MyLv.Columns.Count
                    Case 1
                        .Text = Parent.UserName
                    Case 2
                        .Text = Parent.UserName
                        .SubItems(1).Text = ActionShow
                    Case 3
                        .Text = Parent.UserName
                        .SubItems(1).Text = ActionShow
                        .SubItems(2).Text = TableShow
                    Case 4
                        .Text = Parent.UserName
                        .SubItems(1).Text = ActionShow
                        .SubItems(2).Text = TableShow
                        ' Option Strict Off converts the date and ObjectID to text implicitly; the
                        ' date uses the current culture.
                        .SubItems(3).Text = mvarNgayThang
                    Case 5
                        .Text = Parent.UserName
                        .SubItems(1).Text = ActionShow
                        .SubItems(2).Text = TableShow
                        .SubItems(3).Text = mvarNgayThang
                        .SubItems(4).Text = mvarObjectID

                End Select

            End With
            lvItem = Nothing
            MyLv = Nothing
            ShowToListView = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Refills the row at index nPos instead of adding one. An nPos outside Items throws, is
    ''' reported, and the function returns False. No subitems are added here, so the row must
    ''' already have one for each column written.
    ''' </summary>
    Public Overridable Function ShowToListView(ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Dim lvItem As System.Windows.Forms.ListViewItem
        Dim MyLv As System.Windows.Forms.ListView = Nothing
        Try
            If TypeOf (Lv) Is ListView Then
                MyLv = CType(Lv, System.Windows.Forms.ListView)
                lvItem = MyLv.Items(nPos)
            Else
                lvItem = CType(Lv, System.Windows.Forms.ListViewItem)
                MyLv = lvItem.ListView
            End If

            With lvItem
                .Tag = Me
                Select Case MyLv.Columns.Count
                    Case 1
                        .Text = Parent.UserName
                    Case 2
                        .Text = Parent.UserName
                        .SubItems(1).Text = ActionShow
                    Case 3
                        .Text = Parent.UserName
                        .SubItems(1).Text = ActionShow
                        .SubItems(2).Text = TableShow
                    Case 4
                        .Text = Parent.UserName
                        .SubItems(1).Text = ActionShow
                        .SubItems(2).Text = TableShow
                        .SubItems(3).Text = mvarNgayThang

                    Case 5
                        .Text = Parent.UserName
                        .SubItems(1).Text = ActionShow
                        .SubItems(2).Text = TableShow
                        .SubItems(3).Text = mvarNgayThang
                        .SubItems(4).Text = mvarObjectID

                End Select

            End With
            lvItem = Nothing
            MyLv = Nothing
            ShowToListView = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Builds a new object with the same TableName, codes, date and connections, and with ID 0 so
    ''' that any save inserts a new row. Parent is the same BSNguoiDung instance, not a copy, so
    ''' changes made through the copy's Parent also appear in the source's Parent. Creating the copy
    ''' also advances the shared instance counter.
    ''' </summary>
    Public Function Copy(Optional ByVal IsAccess As Boolean = False, Optional ByVal IsSave As Boolean = False) As BSTheoDoiHanhDong
        Try
            Copy = New BSTheoDoiHanhDong(MyBase.TableName)
            Copy.Parent = mvarParent
            Copy.TableID = mvarTableID
            Copy.ActionID = mvarActionID
            Copy.ObjectID = mvarObjectID
            Copy.NgayThang = mvarNgayThang
            Copy.DBWork = MyBase.DBWork
            Copy.ACCWork = MyBase.ACCWork
            Copy.DataIOMethod = MyBase.DataIOMethod
            Copy.ID = 0
            ' With IsSave, the copy is saved at once, through SQL or OleDb as IsAccess chooses.
            ' The result of Save is not checked, so a failed save still returns the copy.
            If IsSave Then
                If Not IsAccess Then
                    Copy.Save()
                Else
                    Copy.Save(True)
                End If
            End If
        Catch e As Exception
            ' Copy is assigned first, so an error after construction returns the partly filled
            ' object.
            MessageBox.Show(e.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' ID 0 means nothing was saved, so the function returns True without calling the database. On
    ''' failure the message is shown and Delete keeps its default False.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim Command As New SqlClient.SqlCommand
        If mvarID = 0 Then
            Delete = True
            Exit Function
        End If
        Command = New SqlClient.SqlCommand
        Command.CommandText = MyBase.TableName & "_Delete"
        Command.Connection = MyBase.DBWork
        Command.CommandType = CommandType.StoredProcedure
        Command.Parameters.Add("@mvarID", mvarID)
        Try
            Command.ExecuteNonQuery()
            Delete = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Try
        End Try
        Command = Nothing
    End Function

    ''' <summary>
    ''' OleDb counterpart on ACCWork; it sets False explicitly when the procedure fails.
    ''' </summary>
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim Command As New OleDb.OleDbCommand
        If mvarID = 0 Then
            Delete = True
            Exit Function

        End If
        Command = New OleDb.OleDbCommand
        Command.CommandText = MyBase.TableName & "_Delete"
        Command.Connection = MyBase.ACCWork
        Command.CommandType = CommandType.StoredProcedure
        Command.Parameters.Add("@mvarID", mvarID)
        Try
            Command.ExecuteNonQuery()
            Delete = True

        Catch e As Exception
            MessageBox.Show(e.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete = False
            Exit Try

        End Try

        Command = Nothing
    End Function
    ''' <summary>
    ''' Runs TableName_Delete_ByParent with the user key taken from Parent; this object's own ID is
    ''' not sent.
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        Dim Command As New SqlClient.SqlCommand
        ' With Parent.ID 0 the method returns True without calling the procedure. When it does run,
        ' it deletes every entry whose user is Parent.ID, not only this one.
        If mvarParent.ID = 0 Then
            DeleteByParent = True
            Exit Function
        End If
        Command = New SqlClient.SqlCommand
        Command.CommandText = MyBase.TableName & "_Delete_ByParent"
        Command.Connection = MyBase.DBWork
        Command.CommandType = CommandType.StoredProcedure
        Command.Parameters.Add("@mvarParent", mvarParent.ID)
        Try
            Command.ExecuteNonQuery()
            DeleteByParent = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Try
        End Try
        Command = Nothing
    End Function

    ''' <summary>
    ''' OleDb counterpart on ACCWork: same early return for Parent.ID 0, and it returns False when
    ''' the procedure fails.
    ''' </summary>
    Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        Dim Command As New OleDb.OleDbCommand
        If mvarParent.ID = 0 Then
            DeleteByParent = True
            Exit Function

        End If
        Command = New OleDb.OleDbCommand
        Command.CommandText = MyBase.TableName & "_Delete_ByParent"
        Command.Connection = MyBase.ACCWork
        Command.CommandType = CommandType.StoredProcedure
        Command.Parameters.Add("@mvarParent", mvarParent.ID)
        Try
            Command.ExecuteNonQuery()
            DeleteByParent = True

        Catch e As Exception
            MessageBox.Show(e.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeleteByParent = False
            Exit Try

        End Try

        Command = Nothing
    End Function
#End Region
End Class
