' Holds constants and module-level variables shared across the program: table names, grid column
' headings, date and number format strings, and option IDs, plus a key-press filter for numeric
' input. Everything is Public in a Module, so any form can read the variables and can also
' overwrite them.
Option Explicit On
Option Strict On
Module mLib
#Region "Constant"
    Public Const ADD_NEW_ITEM As String = "BNH_ADDNEW"
    Public Const FORMAT_DATE As String = "MM/dd/yyyy"
    ''' <summary>
    ''' hh is a 12-hour clock and the pattern has no AM/PM marker, so 13:05 and 01:05 print the same
    ''' time.
    ''' </summary>
    Public Const FORMAT_DATE_TIME As String = "ddMMMyyyy hh:mm"
    ''' <summary>
    ''' ##0.00 forces at least one integer digit and exactly two decimals, so 1234.5 formats as
    ''' 1,234.50 and 0 as 0.00, with separators taken from the current culture.
    ''' </summary>
    Public Const FORMAT_NUMBER As String = "###,###,###,###,##0.00"
    ''' <summary>
    ''' With only # placeholders there are no decimals and zero formats as an empty string, while
    ''' 1234567.6 rounds to 1,234,568.
    ''' </summary>
    Public Const FORMAT_NUMBER_VN As String = "###,###,###,###,###"
    Public Const BNH_ERR_CODE As Integer = -1


    'Table name
    Public Const TABLE_HangHoaDichVu As String = "DMUC_CHHangHoaDichVu"
    Public Const TABLE_NhomHang As String = "DMUC_CHNhomHang"
    Public Const TABLE_TaiKhoanThongKe As String = "DMUC_CHTaiKhoanThongKe"
    Public Const TABLE_CCMadeBy As String = "DMUC_CHCreditCardMadeBy"
    Public Const TABLE_RateCode As String = "DMUC_FORateCode"
    Public Const TABLE_DonViTienTe As String = "DMUC_CHDonViTienTe"
    Public Const TABLE_KieuThanhToan As String = "DMUC_CHKieuThanhToan"
    Public Const TABLE_DiscountReason As String = "DMUC_FODiscountReason"
    Public Const TABLE_PaymentMethod As String = "DMUC_CHPaymentMethod"
    Public Const TABLE_CaptaineOder As String = "DATA_FBCaptainOrder"

    'Grid Heading
    Public Const GRID_COL_MA As String = "Mã"
    Public Const GRID_COL_TEN As String = "Tên"
    Public Const GRID_COL_DON_VI As String = "Đơn vị"
    Public Const GRID_COL_DON_GIA As String = "Đơn giá"
    Public Const GRID_COL_SO_LUONG As String = "Số lượng"
    Public Const GRID_COL_THANH_TIEN As String = "Thành tiền"

    Public Const BNH_MIN_DATE As Date = #1/1/1900#
#End Region

#Region "Public variable"
    Public sCompany As String = "zbbxIoJAqNvoeeiqotgBXg=="
    Public sCompanyE As String = "zbbxIoJAqNvoeeiqotgBXg=="
    Public sDiaChi As String = "1 Sample Street, Sample Town"
    Public sTel As String = ""
    Public sMaSoThueBan As String = ""
#End Region

    Public nIDKhachHang As Integer = 5

    'Option ID
    Public Const CODE_REQUIRE_HOUSE As String = "HOUR"
    Public Const CODE_REQUIRE_SERI As String = "SERI"
    ''' <summary>
    ''' These are fields, not constants, so any caller can reassign these IDs at run time and every
    ''' later reader sees the new value.
    ''' </summary>
    Public mOptTienVND As Integer = 1
    Public mOptTienUSD As Integer = 2

    'Don vi tinh gia
    Public mOptIDFood As Integer = 13
    Public mOptIDBev As Integer = 14
    Public mOptIDMisc As Integer = 18

    Public mOptIDCash As Integer = 1
    Public mOptIDGuestLedger As Integer = 4
    Public mOptIDCreditCard As Integer = 2


    ''' <summary>
    ''' Returns True only for Backspace, LineFeed, Escape, the characters + - . , and the digits 0
    ''' to 9.
    ''' </summary>
    Public Function IsNumber(ByRef e As System.Windows.Forms.KeyPressEventArgs) As Boolean

        ' InStr is 1-based and returns 0 when the key is absent, so ',' yields 4 and passes while
        ' 'a' yields 0 and fails.
        IsNumber = (e.KeyChar = ChrW(Keys.Back) Or e.KeyChar = ChrW(Keys.LineFeed) Or e.KeyChar = Convert.ToChar(Keys.Escape)) OrElse _
                        (InStr("+-.,", e.KeyChar) <> 0 Or (e.KeyChar >= "0" And e.KeyChar <= "9"))
    End Function
   
End Module
