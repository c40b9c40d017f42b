' Holds one restaurant bill, meaning a header row of DATA_FOGiaoDichNhaHang with its line items
' and captain orders, and moves it to and from SQL Server or an OleDb store through stored
' procedures whose names start with TableName. Loading reads one row by column position into the
' private fields and closes the reader. It then loads each referenced lookup object and the detail
' and order collections. Saving writes the header first, takes its ID, logs the action, then saves
' every child with that ID and GUID. Three payment slots, each an account code and an amount,
' drive the IsPaid… checks, the per-method cashier totals, and the folio and VAT invoice postings.
' Save stores totals exactly as they stand, so ReCalculatorAmount1 or TinhCacGiaTri has to run
' first whenever the lines change.
Option Strict Off
Option Explicit On

Imports BLFOPhong05.BFOPhong
Imports BNH_SECURYTY05.BSNguoiDung
Imports BSHotelSercurity.BSTheoDoiHanhDong
Imports BHMDefine05.BHMDefineTypeObject
Imports BSHotelSercurity.BSHSubFunctions
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports FentaNor.BLColMaTenParent
Imports BL05KhachHang1.BLKhachHang1
Imports BHMFolio.BFOFolio
Imports BHMFolio.BFOInvoiceVAT
Imports System.Guid
Imports System.DateTime
'*********************************************
'CLASS NAME: GiaoDichNhaHang.BFOGiaoDichNhaHang
'
' Bảng chữ : DATA_FOGiaoDichNhaHang
' Mã SP    : SP_DATA_FOGiaoDichNhaHang_<Insert|Update|Delete|Load>
'*********************************************
Public Class BFOGiaoDichNhaHang
    Inherits FentaNor.ZENLETECBaseDataClass
    Public mCol_Void_Spart As BFOColChiTietGiaoDichNhaHang = New BFOColChiTietGiaoDichNhaHang
    '***************************************************************
    'Khai báo cho việc đếm các object, thuộc tính được implement
    '***************************************************************
    Private Shared mintCount As Integer
    Private mintCountMe As Integer

    ''' <summary>
    ''' Percentages read only by ReCalculatorAmount1, where 5 means 5%. IsChongLenThue makes that
    ''' method charge VAT on the service charge as well as on the discounted subtotal. None of these
    ''' public fields is loaded or saved by this class, so callers must set them before each
    ''' recalculation.
    ''' </summary>
    Public TyleSC As Double
    Public TyleVAT As Double
    Public IsChongLenThue As Boolean
    Public IsSC_Only As Boolean
    Public IsVAT_Only As Boolean

    ''' <summary>
    ''' Header status kept in StatusRecord (ordinal 32). CreatePaymentToFO1 posts nothing for a bill
    ''' marked Incorrect (1). SetStatusIncorrect sets this value and the Incorrect status of every
    ''' detail line in one pass.
    ''' </summary>
    Public Enum TypeStatusRecord
        Correct = 0
        Incorrect = 1
    End Enum
    Public Enum TypePhanLoaiHangHoaDichVu
        BNHHangHoaMiniBar = 1
        BNHDichVu = 2
        BNHHangHoaNhaHang1 = 3
        BNHHangHoaGiatLa = 4
        BNHHangHoa = 5
        BNHHangHoaNhaHang2 = 6
        BNHHangHoaNhaHang3 = 7
        BNHHangHoaNhaHang4 = 8
        BNHHangHoaNhaHang5 = 9
        BNHHangHoaNhaHang6 = 10
        BNHHangHoaNhaHang7 = 11
        BNHHangHoaNhaHang8 = 12
    End Enum

    ''' <summary>
    ''' Each new instance increments the shared counter and keeps that number both in mvarCountMe,
    ''' which Count returns, and as the default SoDauNgay, until Load or a caller replaces it.
    ''' Sub-objects are created here so that GetObject and Save can set their IDs without null
    ''' checks. The lookup indexes are bound to their catalogue tables at this point.
    ''' </summary>
    Public Sub New()
        mintCount = mintCount + 1
        mvarCountMe = mintCount
        mvarSoDauNgay = mintCount
        ' 1 Jan 1900 is the value used here for "no date"; GetObject writes the same value when a
        ' date column is NULL.
        mvarNgayThang = #1/1/1900#
        mvarNhaHang = New BFONhaHang
        mvarGhiChu = ""
        mvarRoomNo = ""
        mvarSoBan = New BFBTable
        mvarNguoiDung = New BNH_SECURYTY05.BSNguoiDung
        mvarNguoiDung2 = New BNH_SECURYTY05.BSNguoiDung
        mvarTGTN = #1/1/1900#
        mvarTGTN2 = #1/1/1900#
        mvarBanSo = ""
        mvarKhachHang = ""
        ' Each lookup index is tied to a catalogue table but holds only an ID until GetObject
        ' calls its Load.
        mvarLyDoGiam = New FentaNor.BLIndex("DMUC_FODiscountReason")
        mvarPaymentMethod = New FentaNor.BLIndex("DMUC_CHPaymentMethod")
        mvarSo = ""
        mvarDonViTienTe = New FentaNor.BLIndex("DMUC_CHDonViTienTe")
        mvarCCMadeBy = New FentaNor.BLIndex("DMUC_CHCreditCardMadeBy")
        mvarNguoiPhucVu = ""
        mvarMaSoThueKhach = ""
        mvarDienGiai = ""
        mvarKieuThanhToan = New FentaNor.BLIndex("DMUC_CHKieuThanhToan")
        mvarLoaiTienThanhToan = New FentaNor.BLIndex("DMUC_CHDonViTienTe")
        ' The detail and order collections start empty, so the calculation methods return zero
        ' totals on a new bill.
        mvarColChiTiet = New BFOColChiTietGiaoDichNhaHang
        mvarColOrder = New FentaNor.BLColMaTenParent("DATA_FBCaptainOrder")
        mvarMaTK = ""
        ' Company starts as an empty customer record of DMUC_CHKhachHang. Save writes it only when
        ' its ID is above zero, so this constructor never creates a customer.
        mvarCompany = New BL05KhachHang1.BLKhachHang1(TABLE_KhachHang)
        mvarReportFileNameExcludeVAT = ""
        ' TableName forms every procedure name used by Load, Save and Delete, for example
        ' DATA_FOGiaoDichNhaHang_Load.
        TableName = "DATA_FOGiaoDichNhaHang"
    End Sub

    ''' <summary>
    ''' Does the same setup as the parameterless constructor but takes the procedure prefix from
    ''' Table, so the same fields can be read from and written to another table with the same
    ''' procedure set (Table_Load, Table_Insert, Table_Update, Table_Delete). This constructor does
    ''' not copy the counter into SoDauNgay, so that field stays 0 until it is set or loaded.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        mintCount = mintCount + 1
        mvarCountMe = mintCount
        mvarNgayThang = #1/1/1900#
        mvarNhaHang = New BFONhaHang
        mvarGhiChu = ""
        mvarRoomNo = ""
        mvarSoBan = New BFBTable
        mvarNguoiDung = New BNH_SECURYTY05.BSNguoiDung
        mvarNguoiDung2 = New BNH_SECURYTY05.BSNguoiDung
        mvarTGTN = #1/1/1900#
        mvarTGTN2 = #1/1/1900#
        mvarBanSo = ""
        mvarKhachHang = ""
        mvarLyDoGiam = New FentaNor.BLIndex("DMUC_FODiscountReason")
        mvarPaymentMethod = New FentaNor.BLIndex("DMUC_CHPaymentMethod")
        mvarSo = ""
        mvarDonViTienTe = New FentaNor.BLIndex("DMUC_CHDonViTienTe")
        mvarCCMadeBy = New FentaNor.BLIndex("DMUC_CHCreditCardMadeBy")
        mvarNguoiPhucVu = ""
        mvarMaSoThueKhach = ""
        mvarDienGiai = ""
        mvarKieuThanhToan = New FentaNor.BLIndex("DMUC_CHKieuThanhToan")
        mvarLoaiTienThanhToan = New FentaNor.BLIndex("DMUC_CHDonViTienTe")
        mvarColChiTiet = New BFOColChiTietGiaoDichNhaHang
        mvarColOrder = New FentaNor.BLColMaTenParent("DATA_FBCaptainOrder")
        mvarMaTK = ""
        mvarReportFileNameExcludeVAT = ""
        mvarCompany = New BL05KhachHang1.BLKhachHang1(TABLE_KhachHang)
        TableName = Table
    End Sub

    Public Property IsAssignServerTime As Boolean = True
    Public Property KindOfBill() As String
        Get
            KindOfBill = mvarKindOfBill
        End Get
        Set(ByVal value As String)
            mvarKindOfBill = value
        End Set
    End Property

    ''' <summary>
    ''' Read from ordinal 73 inside GetObject's inner Try, sent by the SQL Save, and written alone
    ''' by Update_AutoID. It is a separate field from IDPrint (mvarIDAuto), which is the one used in
    ''' folio descriptions.
    ''' </summary>
    Public Property AutoID As Integer
        Get
            AutoID = mvarAutoID
        End Get
        Set(ByVal value As Integer)
            mvarAutoID = value
        End Set
    End Property

    ''' <summary>
    ''' IsReserved, Promotion to Promotion4, IsAbsoluteDiscount, IsDiscountAllBill and DepGUID are
    ''' all sent by the SQL Save, and GetObject reads none of them. After Load they keep their
    ''' previous values: False or Guid.Empty on a fresh instance.
    ''' </summary>
    Public Property IsReserved As Boolean
        Get
            IsReserved = mvarIsReserved
        End Get
        Set(ByVal value As Boolean)
            mvarIsReserved = value
        End Set
    End Property

    Public Property Promotion4 As Guid
        Get
            Promotion4 = mvarPromotion4
        End Get
        Set(ByVal value As Guid)
            mvarPromotion4 = value
        End Set
    End Property

    Public Property Promotion3 As Guid
        Get
            Promotion3 = mvarPromotion3
        End Get
        Set(ByVal value As Guid)
            mvarPromotion3 = value
        End Set
    End Property

    Public Property Promotion2 As Guid
        Get
            Promotion2 = mvarPromotion2
        End Get
        Set(ByVal value As Guid)
            mvarPromotion2 = value
        End Set
    End Property

    Public Property Promotion As Guid
        Get
            Promotion = mvarPromotion
        End Get
        Set(ByVal value As Guid)
            mvarPromotion = value
        End Set
    End Property

    Public Property IsAbsoluteDiscount As Boolean
        Get
            IsAbsoluteDiscount = mvarIsAbsoluteDiscount
        End Get
        Set(ByVal value As Boolean)
            mvarIsAbsoluteDiscount = value
        End Set
    End Property

    Public Property IsDiscountAllBill As Boolean
        Get
            IsDiscountAllBill = mvarIsDiscountAllBill
        End Get
        Set(ByVal value As Boolean)
            mvarIsDiscountAllBill = value
        End Set
    End Property

    ''' <summary>
    ''' Read from ordinal 65 in GetObject's inner Try. If that column cannot be read, the value from
    ''' before the load stays.
    ''' </summary>
    Public Property DepValue As Double
        Get
            DepValue = mvarDepValue
        End Get
        Set(ByVal value As Double)
            mvarDepValue = value
        End Set
    End Property

    Public Property DepGUID As Guid
        Get
            DepGUID = mvarDepGUID
        End Get
        Set(ByVal value As Guid)
            mvarDepGUID = value
        End Set
    End Property

    ''' <summary>
    ''' Integer status from ordinal 61. It is independent of StatusRecord: SetStatus,
    ''' SetStatusIncorrect and UpdateStatusRecord do not touch it.
    ''' </summary>
    Public Property Status As Integer
        Get
            Status = mvarStatus
        End Get
        Set(ByVal value As Integer)
            mvarStatus = value
        End Set
    End Property

    Public Property ParentGuid As Guid
        Get
            ParentGuid = mvarParentGuid
        End Get
        Set(ByVal value As Guid)
            mvarParentGuid = value
        End Set
    End Property

    ''' <summary>
    ''' Device, AuthenCode and ParentGuid come from ordinals 58 to 60 and are saved unchanged; no
    ''' calculation or posting method in this class reads them.
    ''' </summary>
    Public Property AuthenCode As Guid
        Get
            AuthenCode = mvarAuthenCode
        End Get
        Set(ByVal value As Guid)
            mvarAuthenCode = value
        End Set
    End Property

    Public Property Device As Guid
        Get
            Device = mvarDevice
        End Get
        Set(ByVal value As Guid)
            mvarDevice = value
        End Set
    End Property

    ''' <summary>
    ''' ProCode and ProCode2 come from ordinals 62 and 63 and fall back to "" when NULL.
    ''' </summary>
    Public Property ProCode2() As String
        Get
            ProCode2 = mvarProCode2
        End Get
        Set(ByVal value As String)
            mvarProCode2 = value
        End Set
    End Property
    Public Property ProCode() As String
        Get
            ProCode = mvarProCode
        End Get
        Set(ByVal value As String)
            mvarProCode = value
        End Set
    End Property

    ''' <summary>
    ''' Stored rates from ordinals 56 and 57. They are separate from the TyleSC and TyleVAT fields
    ''' used by ReCalculatorAmount1 and from the rates passed to TinhCacGiaTri; none of the
    ''' calculation methods here reads them.
    ''' </summary>
    Public Property VATChargeRate() As Double
        Get
            VATChargeRate = mvarVATChargeRate
        End Get
        Set(ByVal value As Double)
            mvarVATChargeRate = value
        End Set
    End Property

    Public Property ServicesChargeRate() As Double
        Get
            ServicesChargeRate = mvarServicesChargeRate
        End Get
        Set(ByVal value As Double)
            mvarServicesChargeRate = value
        End Set
    End Property
    ''' <summary>
    ''' Second print counter from ordinal 55. Update_SoLanIn2 writes only this column, so the count
    ''' can be stored without a full Save and its child writes.
    ''' </summary>
    Public Property SoLanIn2() As Integer
        Get
            SoLanIn2 = mvarSoLanIn2
        End Get
        Set(ByVal Value As Integer)
            mvarSoLanIn2 = Value
        End Set
    End Property

    ''' <summary>
    ''' Report file names are carried in memory only and are never loaded or saved. Copy takes over
    ''' ReportFileName, ReportFileNameFull and ReportFileNameOrder but not this one.
    ''' </summary>
    Public Property ReportFileNameExcludeVAT() As String
        Get
            ReportFileNameExcludeVAT = mvarReportFileNameExcludeVAT
        End Get
        Set(ByVal value As String)
            mvarReportFileNameExcludeVAT = value
        End Set
    End Property

    ''' <summary>
    ''' Member key from ordinal 54; Guid.Empty when NULL.
    ''' </summary>
    Public Property MemberGUID As Guid
        Get
            MemberGUID = mvarMemberGUID
        End Get
        Set(ByVal value As Guid)
            mvarMemberGUID = value
        End Set
    End Property

    ''' <summary>
    ''' The third slot of three payment pairs (code plus amount). PaymentValueTotal, Get_TotalPaid
    ''' and the per-code totals read all three pairs together.
    ''' </summary>
    Public Property PaymentValue3() As Double
        Get
            PaymentValue3 = mvarPaymentValue3
        End Get
        Set(ByVal Value As Double)
            mvarPaymentValue3 = Value
        End Set
    End Property

    Public Property PaymentBy3() As String
        Get
            PaymentBy3 = mvarPaymentBy3
        End Get
        Set(ByVal value As String)
            mvarPaymentBy3 = value
        End Set
    End Property

    Public Property PaymentValue2() As Double
        Get
            PaymentValue2 = mvarPaymentValue2
        End Get
        Set(ByVal Value As Double)
            mvarPaymentValue2 = Value
        End Set
    End Property

    Public Property PaymentBy2() As String
        Get
            PaymentBy2 = mvarPaymentBy2
        End Get
        Set(ByVal value As String)
            mvarPaymentBy2 = value
        End Set
    End Property

    ''' <summary>
    ''' Held in memory only. Neither Save overload sends it and GetObject does not read it, and no
    ''' total in this class adds it.
    ''' </summary>
    Public Property PrepaidValue() As Double
        Get
            PrepaidValue = mvarPrepaidValue
        End Get
        Set(ByVal Value As Double)
            mvarPrepaidValue = Value
        End Set
    End Property
    ''' <summary>
    ''' Sum of the three slot amounts rounded to two decimals. For example, 100.3 + 50.25 + 0 gives
    ''' 150.55. Get_TotalPaid returns the same sum without rounding.
    ''' </summary>
    Public ReadOnly Property PaymentValueTotal() As Double
        Get
            Return Math.Round(mvarPaymentValue + mvarPaymentValue2 + mvarPaymentValue3, 2)
        End Get
    End Property
    Public Property PaymentValue() As Double
        Get
            PaymentValue = mvarPaymentValue
        End Get
        Set(ByVal Value As Double)
            mvarPaymentValue = Value
        End Set
    End Property

    Public Property PaymentBy() As String
        Get
            PaymentBy = mvarPaymentBy
        End Get
        Set(ByVal value As String)
            mvarPaymentBy = value
        End Set
    End Property

    ''' <summary>
    ''' Key of the bill's table from ordinal 47; Guid.Empty when NULL.
    ''' </summary>
    Public Property TableGUID As Guid
        Get
            TableGUID = mvarTableGUID
        End Get
        Set(ByVal value As Guid)
            mvarTableGUID = value
        End Set
    End Property

    ''' <summary>
    ''' Save gives this a new Guid when it is empty, before the parameters are bound. Detail lines
    ''' then receive it as ParentGUID, and GetObject looks them up by it first. The Update_So,
    ''' Update_SoLanIn2 and Update_AutoID methods key their UPDATE on it whenever it is not empty.
    ''' </summary>
    Public Property GUID As Guid
        Get
            GUID = mvarGUID
        End Get
        Set(ByVal value As Guid)
            mvarGUID = value
        End Set
    End Property

    ''' <summary>
    ''' RecID_PH15 and RecID_PH11 come from ordinals 45 and 44. The shared Update_RecID method can
    ''' write both without loading the bill.
    ''' </summary>
    Public Property RecID_PH15() As Double
        Get
            RecID_PH15 = mvarRecID_PH15
        End Get
        Set(ByVal Value As Double)
            mvarRecID_PH15 = Value
        End Set
    End Property

    Public Property RecID_PH11() As Double
        Get
            RecID_PH11 = mvarRecID_PH11
        End Get
        Set(ByVal Value As Double)
            mvarRecID_PH11 = Value
        End Set
    End Property

    ''' <summary>
    ''' Customer record whose ID is ordinal 43. GetObject loads it only when that ID is above zero,
    ''' and the SQL Save saves it before the header.
    ''' </summary>
    Public Property Company() As BL05KhachHang1.BLKhachHang1
        Get
            Company = mvarCompany
        End Get
        Set(ByVal Value As BL05KhachHang1.BLKhachHang1)
            mvarCompany = Value
        End Set
    End Property

    ''' <summary>
    ''' Captain orders from DATA_FBCaptainOrder. They are loaded by numeric parent ID, never by
    ''' GUID, and the SQL Save stamps each one with the header ID.
    ''' </summary>
    Public Property ColOrder() As FentaNor.BLColMaTenParent
        Get
            ColOrder = mvarColOrder
        End Get
        Set(ByVal Value As FentaNor.BLColMaTenParent)
            mvarColOrder = Value
        End Set
    End Property

    Public Property ColOption() As SyviVex.BLColHotelOptions
        Get
            ColOption = mvarColOption
        End Get
        Set(ByVal Value As SyviVex.BLColHotelOptions)
            mvarColOption = Value
        End Set
    End Property

    ''' <summary>
    ''' IsCS and IsVAT switch the service charge and VAT on in ReCalculatorAmount1. They are not
    ''' saved or loaded, so they must be set on each instance before recalculating.
    ''' </summary>
    Public Property IsCS As Boolean
        Get
            IsCS = mvarIsCS
        End Get
        Set(ByVal value As Boolean)
            mvarIsCS = value
        End Set
    End Property

    Public Property IsVAT As Boolean
        Get
            IsVAT = mvarIsVAT
        End Get
        Set(ByVal value As Boolean)
            mvarIsVAT = value
        End Set
    End Property

    Public Property IsShowListview As Boolean
        Get
            IsShowListview = mvarIsShowListview
        End Get
        Set(ByVal value As Boolean)
            mvarIsShowListview = value
        End Set
    End Property

    Public Property Position() As Integer
        Get
            Position = mvarPosition
        End Get
        Set(ByVal value As Integer)
            mvarPosition = value
        End Set
    End Property

    ''' <summary>
    ''' Numeric values allow combining: ApplyAll (3) equals ApplySC (1) Or ApplyVAT (2).
    ''' </summary>
    Public Enum TypeApplySpecial
        ApplyNone = 0
        ApplySC = 1
        ApplyVAT = 2
        ApplyAll = 3
    End Enum
    Public Property ApplySpecials() As TypeApplySpecial
        Get
            Return mvarIsApplySpecials
        End Get
        Set(value As TypeApplySpecial)
            mvarIsApplySpecials = value
        End Set
    End Property

    ''' <summary>
    ''' Currency ID that ReCalculatorAmount1 passes, with mLib.mOptTienVND, to the exchange-rate
    ''' lookup; it is not saved.
    ''' </summary>
    Public Property DonViTienFO() As Integer
        Get
            DonViTienFO = mvarDonViTienFO
        End Get
        Set(ByVal Value As Integer)
            mvarDonViTienFO = Value
        End Set
    End Property

    Public Property IsCreateDinhMuc As Boolean = True

    ''' <summary>
    ''' VATDefault and IsCorrection live only in memory; Copy passes them on, but neither Save
    ''' overload writes them.
    ''' </summary>
    Public Property VATDefault() As Double
        Get
            VATDefault = mvarVATDefault
        End Get
        Set(ByVal Value As Double)
            mvarVATDefault = Value
        End Set
    End Property

    Public Property IsCorrection() As Boolean
        Get
            IsCorrection = mvarIsCorrection
        End Get
        Set(Value As Boolean)
            mvarIsCorrection = Value
        End Set
    End Property

    Public Property ColNhomHang() As FentaNor.BLColMaTenParent
        Get
            ColNhomHang = mvarColNhomHang
        End Get
        Set(Value As FentaNor.BLColMaTenParent)
            mvarColNhomHang = Value
        End Set
    End Property
    Public Property PrinterName() As String
        Get
            PrinterName = mvarPrinterName
        End Get
        Set(Value As String)
            mvarPrinterName = Value
        End Set
    End Property

    Public Property ColBan As BFBColTable
        Get
            ColBan = mvarColBan
        End Get
        Set(ByVal Value As BFBColTable)
            mvarColBan = Value
        End Set
    End Property

    Public Property ReportFileNameOrder() As String
        Get
            ReportFileNameOrder = mvarReportFileNameOrder
        End Get
        Set(ByVal value As String)
            mvarReportFileNameOrder = value
        End Set
    End Property
    ''' <summary>
    ''' Table object whose ID is ordinal 34. GetObject loads it only when that ID is above zero, and
    ''' Save writes only the ID. BanSo is a separate free-text table number.
    ''' </summary>
    Public Property SoBan As BFBTable
        Get
            SoBan = mvarSoBan
        End Get
        Set(ByVal Value As BFBTable)
            mvarSoBan = Value
        End Set
    End Property

    ''' <summary>
    ''' Creation time. The SQL Save refreshes it through GetServeDate only on insert, so later
    ''' updates keep the first value, while TGTN is refreshed on every SQL save.
    ''' </summary>
    Public Property TGTN2() As Date
        Get
            TGTN2 = mvarTGTN2
        End Get
        Set(ByVal value As Date)
            mvarTGTN2 = value
        End Set
    End Property

    ''' <summary>
    ''' Second user, from ordinal 39. GetObject loads it only when its ID is above zero.
    ''' </summary>
    Public Property NguoiDung2() As BNH_SECURYTY05.BSNguoiDung
        Get
            NguoiDung2 = mvarNguoiDung2
        End Get
        Set(ByVal Value As BNH_SECURYTY05.BSNguoiDung)
            mvarNguoiDung2 = Value
        End Set
    End Property

    ''' <summary>
    ''' OtherRate, OtherRateValue and the two SpecialsTax fields come from ordinals 35 to 38 and are
    ''' saved as given; nothing in this class recomputes them.
    ''' </summary>
    Public Property OtherRateValue() As Double
        Get
            OtherRateValue = mvarOtherRateValue
        End Get
        Set(ByVal Value As Double)
            mvarOtherRateValue = Value
        End Set
    End Property

    Public Property OtherRate() As Double
        Get
            OtherRate = mvarOtherRate
        End Get
        Set(ByVal Value As Double)
            mvarOtherRate = Value
        End Set
    End Property

    Public Property SpecialsTaxValue() As Double
        Get
            SpecialsTaxValue = mvarSpecialsTaxValue
        End Get
        Set(ByVal Value As Double)
            mvarSpecialsTaxValue = Value
        End Set
    End Property

    Public Property SpecialsTaxRate() As Double
        Get
            SpecialsTaxRate = mvarSpecialsTaxRate
        End Get
        Set(ByVal Value As Double)
            mvarSpecialsTaxRate = Value
        End Set
    End Property

    ''' <summary>
    ''' Room number used as SoPhong on folio postings. It is not part of the saved or loaded
    ''' columns, so it has to be set on the instance before posting.
    ''' </summary>
    Public Property RoomNo() As String
        Get
            RoomNo = mvarRoomNo
        End Get
        Set(value As String)
            mvarRoomNo = value
        End Set
    End Property

    Public Property IsCreateFolio() As Boolean
        Get
            IsCreateFolio = mvarIsCreateFolio
        End Get
        Set(value As Boolean)
            mvarIsCreateFolio = value
        End Set
    End Property

    ''' <summary>
    ''' Per-bill flag for the counting overload of TimSoTienTheoLoai. Once that method sets it, the
    ''' bill adds no more counts, even on later calls, until a caller sets it back to False.
    ''' </summary>
    Public Property IsCounted() As Boolean
        Get
            IsCounted = mvarIsCounted
        End Get
        Set(value As Boolean)
            mvarIsCounted = value
        End Set
    End Property
    Public Enum TypeTagNightAuditor
        NotRun = 0
        Runned = 1
    End Enum
    ''' <summary>
    ''' The backing field is an Integer read from ordinal 33 and converted to this enum on access.
    ''' </summary>
    Public Property NightAuditorRun() As TypeTagNightAuditor
        Get
            NightAuditorRun = mvarNightAuditorRun
        End Get
        Set(value As TypeTagNightAuditor)
            mvarNightAuditorRun = value
        End Set
    End Property


    '----------------Biến len truyền vào CreateObjectByTable
    Private mvarIsSpyAction As Boolean = True
    ''' <summary>
    ''' The instance number taken from the shared counter when the object was built. It is not a row
    ''' count.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get
    End Property


    ''' <summary>
    ''' When True, which is the default, the SQL Save, UpdateStatusRecord and Delete each write an
    ''' action-log row (BSTheoDoiHanhDong) with the user, object ID, action and table. The OleDb
    ''' overloads never write one.
    ''' </summary>
    Public Property IsSpyAction() As Boolean
        Get
            IsSpyAction = mvarIsSpyAction
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSpyAction = Value
        End Set
    End Property
    Private mvarCountMe As Integer
    Private mvarNightAuditorRun As Integer
    Private mvarIsCounted As Boolean
    Private mvarIsCreateFolio As Boolean = True
    Private mvarRoomNo As String
    Private mvarSoBan As BFBTable
    Private mvarColBan As BFBColTable
    Private mvarPrinterName As String
    Private mvarColNhomHang As FentaNor.BLColMaTenParent
    Private mvarIsCorrection As Boolean
    Private mvarVATDefault As Double
    ''' <summary>
    ''' FromFO is carried in memory and by Copy only; no load or save touches it.
    ''' </summary>
    Public Property FromFO() As Boolean
        Get
            FromFO = mvarFromFO
        End Get
        Set(ByVal Value As Boolean)
            mvarFromFO = Value
        End Set
    End Property
    '----------------Biến len truyền vào CreateObjectByTable

    '--------------Properties for reports
    Private mvarReportFileNameFull As String
    Private mvarReportFileNameExcludeVAT As String
    Private mvarReportFileName As String
    Private mvarReportFileNameOrder As String

    Private mvarIsShowListview As Boolean
    Private mvarFromFO As Boolean
    Public Property ReportFileNameFull() As String
        Get
            ReportFileNameFull = mvarReportFileNameFull
        End Get
        Set(ByVal value As String)
            mvarReportFileNameFull = value
        End Set
    End Property


    Public Property ReportFileName() As String
        Get
            ReportFileName = mvarReportFileName
        End Get
        Set(ByVal value As String)
            mvarReportFileName = value
        End Set
    End Property

    Private mvarIDAuto As Integer

    ''' <summary>
    ''' Backed by mvarIDAuto, not mvarAutoID. The folio posting methods use it as the bill number in
    ''' descriptions when So is blank and this value is above zero. It is neither loaded nor saved.
    ''' </summary>
    Public Property IDPrint() As Integer
        Get
            IDPrint = mvarIDAuto
        End Get
        Set(ByVal Value As Integer)
            mvarIDAuto = Value
        End Set
    End Property
    '--------------Properties for reports
    Private mvarMaTK As String

    ''' <summary>
    ''' Account code from ordinal 42; "" when NULL.
    ''' </summary>
    Public Property MaTK() As String
        Get
            MaTK = mvarMaTK
        End Get
        Set(ByVal Value As String)
            mvarMaTK = Value
        End Set
    End Property
    Private mvarTongSoThucThu_VND As Double

    ''' <summary>
    ''' Collected total in VND. ReCalculatorAmount1 sets it. The folio postings and the VAT invoice
    ''' round it to two decimals, and the cashier totals use it when the default currency is not
    ''' mLib.mOptTienUSD.
    ''' </summary>
    Public Property TongSoThucThu_VND() As Double
        Get
            TongSoThucThu_VND = mvarTongSoThucThu_VND
        End Get
        Set(ByVal Value As Double)
            mvarTongSoThucThu_VND = Value
        End Set
    End Property
    Private mvarTyGia As Double

    ''' <summary>
    ''' Exchange rate that ReCalculatorAmount1 loads. In that method a USD total times TyGia gives
    ''' the VND total, and any other total divided by TyGia gives TongSoThucThu.
    ''' </summary>
    Public Property TyGia() As Double
        Get
            TyGia = mvarTyGia
        End Get
        Set(ByVal Value As Double)
            mvarTyGia = Value
        End Set
    End Property
    ''' <summary>
    ''' Picks the most specific label. If a cash currency is set, the result is the method name plus
    ''' the currency name. Otherwise, if a card issuer is set, it is the method name plus the issuer
    ''' name. Otherwise it is the method name alone. For example, method "Cash" with currency "USD"
    ''' gives "Cash- USD".
    ''' </summary>
    Public ReadOnly Property PaymentFullName() As String
        Get
            If (mvarLoaiTienThanhToan.ID <> 0) Then
                Return mvarPaymentMethod.Ten + "- " + mvarLoaiTienThanhToan.Ten
            ElseIf (mvarCCMadeBy.ID <> 0) Then
                Return mvarPaymentMethod.Ten + "- " + mvarCCMadeBy.Ten
            Else
                Return mvarPaymentMethod.Ten
            End If
        End Get
    End Property
    ''' <summary>
    ''' Same priority as PaymentFullName applied to IDs: the currency ID, else the card issuer ID,
    ''' else the payment method ID.
    ''' </summary>
    Public ReadOnly Property PaymentDonViID() As Integer
        Get
            If (mvarLoaiTienThanhToan.ID <> 0) Then
                Return mvarLoaiTienThanhToan.ID
            ElseIf (mvarCCMadeBy.ID <> 0) Then
                Return mvarCCMadeBy.ID
            Else
                Return mvarPaymentMethod.ID
            End If
        End Get
    End Property

    ''' <summary>
    ''' Like PaymentDonViID, but it tests for greater than zero and falls back to 0 rather than the
    ''' method ID. CreatePaymentToFO1 stores the result as IDChild, so a plain method with no
    ''' currency or card gives 0.
    ''' </summary>
    Public ReadOnly Property GetChildCode() As Integer
        Get
            If (mvarLoaiTienThanhToan.ID > 0) Then
                Return mvarLoaiTienThanhToan.ID
            ElseIf (mvarCCMadeBy.ID > 0) Then
                Return mvarCCMadeBy.ID
            Else
                Return 0
            End If
        End Get
    End Property

    Public Property StatusRecord() As TypeStatusRecord
        Get
            StatusRecord = mvarStatusRecord
        End Get
        Set(ByVal Value As TypeStatusRecord)
            mvarStatusRecord = Value
        End Set
    End Property

    ''' <summary>
    ''' Collected total in the non-VND currency from ReCalculatorAmount1. A USD bill keeps the
    ''' computed total here; any other bill stores its VND total divided by TyGia.
    ''' </summary>
    Public Property TongSoThucThu() As Double
        Get
            TongSoThucThu = mvarTongSoThucThu
        End Get
        Set(ByVal Value As Double)
            mvarTongSoThucThu = Value
        End Set
    End Property

    ''' <summary>
    ''' Cash currency. ID 1 maps to "90001" and ID 2 to "90002" in GetAccountCodePayment, and the
    ''' same two IDs choose between the VND and USD buckets in the payment-method totals.
    ''' </summary>
    Public Property LoaiTienThanhToan() As FentaNor.BLIndex
        Get
            LoaiTienThanhToan = mvarLoaiTienThanhToan
        End Get
        Set(ByVal Value As FentaNor.BLIndex)
            mvarLoaiTienThanhToan = Value
        End Set
    End Property
#Region " Các biến của đối tượng và các Property "
    '--------------------------------------------------------------------
    ' Tên bảng lưu trữ đối tượng: DATA_FOGiaoDichNhaHang
    '--------------------------------------------------------------------
    '[ID]             Id tu tang
    '[NgayThang]      Ngay thang du lieu
    '[NhaHang]         Id nha hang
    '[ThanhTien]      Tong gia tri cac hang hoa nhung chua co giam gia
    '[TyLeGiamTru]    Ty le giam tru tren so tien
    '[SoTienGiamTru]  So tien Giam tru tren so tien
    '[TongSoTien]     Tong so tien giao dich
    '[GhiChu]         Ghi chu
    '[NguoiDung]      Id Nguoi Dung
    '[CapDo]          Tag to know this record enter or check out
    '[TGTN]           Dung de log lai thoi gian serve date de phuc vu cho phan lich su
    '[BanSo]          So ban
    Private mvarTongSoThucThu As Double
    Private mvarLoaiTienThanhToan As FentaNor.BLIndex
    Private mvarStatusRecord As TypeStatusRecord

    ''' <summary>
    ''' First print counter from ordinal 28.
    ''' </summary>
    Public Property SoLanIn() As Integer
        Get
            SoLanIn = mvarSoLanIn
        End Get
        Set(ByVal Value As Integer)
            mvarSoLanIn = Value
        End Set
    End Property

    ''' <summary>
    ''' Line items. GetObject loads them by the header GUID, then by ID if none were found. Every
    ''' food, beverage, misc, discount and tax total in this class is summed from them.
    ''' </summary>
    Public Property ColChiTiet() As BFOColChiTietGiaoDichNhaHang
        Get
            ColChiTiet = mvarColChiTiet
        End Get
        Set(ByVal Value As BFOColChiTietGiaoDichNhaHang)
            mvarColChiTiet = Value
        End Set
    End Property

    ''' <summary>
    ''' Zero means the bill has not been inserted yet. Save then runs _Insert and reads the new ID
    ''' back, and Delete returns True without touching the database.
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
    ''' ID of the BFOPhong record that GetParent loads, and the key that DeleteByParent deletes by.
    ''' </summary>
    Public Property Parent() As Integer
        Get
            Parent = mvarParent
        End Get
        Set(ByVal Value As Integer)
            mvarParent = Value
        End Set
    End Property

    Public Property NgayThang() As Date
        Get
            NgayThang = mvarNgayThang
        End Get
        Set(ByVal value As Date)
            mvarNgayThang = value
        End Set
    End Property

    Public Property NhaHang() As BFONhaHang
        Get
            NhaHang = mvarNhaHang
        End Get
        Set(ByVal Value As BFONhaHang)
            mvarNhaHang = Value
        End Set
    End Property

    ''' <summary>
    ''' Gross amount before discount. ReCalculatorAmount1 sets it from the detail total rounded to
    ''' two decimals.
    ''' </summary>
    Public Property ThanhTien() As Double
        Get
            ThanhTien = mvarThanhTien
        End Get
        Set(ByVal Value As Double)
            mvarThanhTien = Value
        End Set
    End Property

    Public Property TyLeGiamTru() As Double
        Get
            TyLeGiamTru = mvarTyLeGiamTru
        End Get
        Set(ByVal Value As Double)
            mvarTyLeGiamTru = Value
        End Set
    End Property
    ''' <summary>
    ''' Gross minus the discount field. For example, 1000 − 100 gives 900. ReCalculatorAmount1
    ''' stores the discount as a negative number (−100), and with that value this property returns
    ''' 1100.
    ''' </summary>
    Public ReadOnly Property TongSoTienDaGiamTru() As Double
        Get
            Return (mvarThanhTien - mvarSoTienGiamTru)
        End Get
    End Property

    Public Property SoTienGiamTru() As Double
        Get
            SoTienGiamTru = mvarSoTienGiamTru
        End Get
        Set(ByVal Value As Double)
            mvarSoTienGiamTru = Value
        End Set
    End Property

    Public Property TongSoTien() As Double
        Get
            TongSoTien = mvarTongSoTien
        End Get
        Set(ByVal Value As Double)
            mvarTongSoTien = Value
        End Set
    End Property

    Public Property GhiChu() As String
        Get
            GhiChu = mvarGhiChu
        End Get
        Set(ByVal Value As String)
            mvarGhiChu = Value
        End Set
    End Property

    Public Property NguoiDung() As BNH_SECURYTY05.BSNguoiDung
        Get
            NguoiDung = mvarNguoiDung
        End Get
        Set(ByVal Value As BNH_SECURYTY05.BSNguoiDung)
            mvarNguoiDung = Value
        End Set
    End Property

    ''' <summary>
    ''' Flag typed by the detail class. The per-method total methods count a bill only when CapDo
    ''' equals the flag they are given, and ConvertToRowValueToPrintCashierControl fills the charge
    ''' columns only in that case.
    ''' </summary>
    Public Property CapDo() As BFOChiTietGiaoDichNhaHang.TypeFlagTypeChiTietGGNH
        Get
            CapDo = mvarCapDo
        End Get
        Set(ByVal Value As BFOChiTietGiaoDichNhaHang.TypeFlagTypeChiTietGGNH)
            mvarCapDo = Value
        End Set
    End Property

    ''' <summary>
    ''' Service time. The SQL Save refreshes it through GetServeDate on every insert and update; the
    ''' OleDb Save sends it unchanged.
    ''' </summary>
    Public Property TGTN() As Date
        Get
            TGTN = mvarTGTN
        End Get
        Set(ByVal Value As Date)
            mvarTGTN = Value
        End Set
    End Property

    Public Property BanSo() As String
        Get
            BanSo = mvarBanSo
        End Get
        Set(ByVal Value As String)
            mvarBanSo = Value
        End Set
    End Property

    Public Property KhachHang() As String
        Get
            KhachHang = mvarKhachHang
        End Get
        Set(ByVal Value As String)
            mvarKhachHang = Value
        End Set
    End Property

    Public Property LyDoGiam() As FentaNor.BLIndex
        Get
            LyDoGiam = mvarLyDoGiam
        End Get
        Set(ByVal Value As FentaNor.BLIndex)
            mvarLyDoGiam = Value
        End Set
    End Property

    Public Property ServicesCharge() As Double
        Get
            ServicesCharge = mvarServicesCharge
        End Get
        Set(ByVal Value As Double)
            mvarServicesCharge = Value
        End Set
    End Property

    Public Property VATCharge() As Double
        Get
            VATCharge = mvarVATCharge
        End Get
        Set(ByVal Value As Double)
            mvarVATCharge = Value
        End Set
    End Property

    Public Property Tips() As Double
        Get
            Tips = mvarTips
        End Get
        Set(ByVal Value As Double)
            mvarTips = Value
        End Set
    End Property

    ''' <summary>
    ''' True when any of the three slots, trimmed, equals "90009". GetAccountCodePayment maps
    ''' payment method 4 to that code, and CreateToInvoiceVAT uses this property to force invoice
    ''' CapDo to 4.
    ''' </summary>
    Public ReadOnly Property IsPaidGuestLedger() As Boolean
        Get
            If mvarPaymentBy.Trim = "90009" Or mvarPaymentBy2.Trim = "90009" Or mvarPaymentBy3.Trim = "90009" Then
                IsPaidGuestLedger = True
            Else
                IsPaidGuestLedger = False
            End If
        End Get
    End Property
    ''' <summary>
    ''' Plain sum of the three slot amounts without rounding; PaymentValueTotal is the rounded form.
    ''' </summary>
    Public Function Get_TotalPaid() As Double
        Return (mvarPaymentValue + mvarPaymentValue2 + mvarPaymentValue3)
    End Function
    ''' <summary>
    ''' Adds the amount of every slot whose code matches sMaTK, ignoring case and surrounding
    ''' spaces, so two slots with the same code are both counted. For example, slots "90001"=50 and
    ''' " 90001 "=30 with sMaTK "90001" give 80. A slot left as Nothing makes Trim throw.
    ''' </summary>
    Public Function Get_SoTienPaid(ByVal sMaTK As String) As Double
        Dim nValue As Double = 0
        If mvarPaymentBy.Trim.ToUpper = sMaTK.Trim.ToUpper Then
            nValue += mvarPaymentValue
        End If
        If mvarPaymentBy2.Trim.ToUpper = sMaTK.Trim.ToUpper Then
            nValue += mvarPaymentValue2
        End If
        If mvarPaymentBy3.Trim.ToUpper = sMaTK.Trim.ToUpper Then
            nValue += mvarPaymentValue3
        End If
        Return nValue
    End Function
    ''' <summary>
    ''' True when any slot holds "90004", the code GetAccountCodePayment returns for method 2 with
    ''' card issuer 2.
    ''' </summary>
    Public ReadOnly Property IsPaidMASTER() As Boolean
        Get
            If mvarPaymentBy.Trim = "90004" Or mvarPaymentBy2.Trim = "90004" Or mvarPaymentBy3.Trim = "90004" Then
                IsPaidMASTER = True
            Else
                IsPaidMASTER = False
            End If
        End Get
    End Property


    ''' <summary>
    ''' True when any slot holds "90001", the code for method 1 with currency 1 in
    ''' GetAccountCodePayment.
    ''' </summary>
    Public ReadOnly Property IsPaidVND() As Boolean
        Get
            If mvarPaymentBy.Trim = "90001" Or mvarPaymentBy2.Trim = "90001" Or mvarPaymentBy3.Trim = "90001" Then
                IsPaidVND = True
            Else
                IsPaidVND = False
            End If
        End Get
    End Property

    ''' <summary>
    ''' True when any slot holds "90002", the code for method 1 with currency 2.
    ''' </summary>
    Public ReadOnly Property IsPaidUSD() As Boolean
        Get
            If mvarPaymentBy.Trim = "90002" Or mvarPaymentBy2.Trim = "90002" Or mvarPaymentBy3.Trim = "90002" Then
                IsPaidUSD = True
            Else
                IsPaidUSD = False
            End If
        End Get
    End Property


    ''' <summary>
    ''' True when any slot holds "90006", the code for method 2 with card issuer 4.
    ''' </summary>
    Public ReadOnly Property IsPaidDINNER() As Boolean
        Get
            If mvarPaymentBy.Trim = "90006" Or mvarPaymentBy2.Trim = "90006" Or mvarPaymentBy3.Trim = "90006" Then
                IsPaidDINNER = True
            Else
                IsPaidDINNER = False
            End If
        End Get
    End Property

    ''' <summary>
    ''' True when any slot holds "90007", the code for method 2 with card issuer 5.
    ''' </summary>
    Public ReadOnly Property IsPaidJCB() As Boolean
        Get
            If mvarPaymentBy.Trim = "90007" Or mvarPaymentBy2.Trim = "90007" Or mvarPaymentBy3.Trim = "90007" Then
                IsPaidJCB = True
            Else
                IsPaidJCB = False
            End If
        End Get
    End Property

    ''' <summary>
    ''' True when any slot holds "90005", the code for method 2 with card issuer 3.
    ''' </summary>
    Public ReadOnly Property IsPaidAMEX() As Boolean
        Get
            If mvarPaymentBy.Trim = "90005" Or mvarPaymentBy2.Trim = "90005" Or mvarPaymentBy3.Trim = "90005" Then
                IsPaidAMEX = True
            Else
                IsPaidAMEX = False
            End If
        End Get
    End Property

    ''' <summary>
    ''' True when any slot holds "90012", the code for method 2 with card issuer 9.
    ''' </summary>
    Public ReadOnly Property IsPaidOTHERS() As Boolean
        Get
            If mvarPaymentBy.Trim = "90012" Or mvarPaymentBy2.Trim = "90012" Or mvarPaymentBy3.Trim = "90012" Then
                IsPaidOTHERS = True
            Else
                IsPaidOTHERS = False
            End If
        End Get
    End Property

    ''' <summary>
    ''' True when any slot holds "90003", the code for method 2 with card issuer 1.
    ''' </summary>
    Public ReadOnly Property IsPaidVISA() As Boolean
        Get
            If mvarPaymentBy.Trim = "90003" Or mvarPaymentBy2.Trim = "90003" Or mvarPaymentBy3.Trim = "90003" Then
                IsPaidVISA = True
            Else
                IsPaidVISA = False
            End If
        End Get
    End Property

    ''' <summary>
    ''' True when any slot holds "90008", the code for method 3. CreateToInvoiceVAT checks this
    ''' before the other slot tests.
    ''' </summary>
    Public ReadOnly Property IsPaidCityLedger() As Boolean
        Get
            If mvarPaymentBy.Trim = "90008" Or mvarPaymentBy2.Trim = "90008" Or mvarPaymentBy3.Trim = "90008" Then
                IsPaidCityLedger = True
            Else
                IsPaidCityLedger = False
            End If
        End Get
    End Property

    ''' <summary>
    ''' True when any slot holds "90011" (method 5). CreateToInvoiceVAT issues no invoice when this
    ''' or IsPaidENT is true.
    ''' </summary>
    Public ReadOnly Property IsPaidHSU() As Boolean
        Get
            If mvarPaymentBy.Trim = "90011" Or mvarPaymentBy2.Trim = "90011" Or mvarPaymentBy3.Trim = "90011" Then
                IsPaidHSU = True
            Else
                IsPaidHSU = False
            End If
        End Get
    End Property

    ''' <summary>
    ''' True when any slot holds "90010" (method 6).
    ''' </summary>
    Public ReadOnly Property IsPaidENT() As Boolean
        Get
            If mvarPaymentBy.Trim = "90010" Or mvarPaymentBy2.Trim = "90010" Or mvarPaymentBy3.Trim = "90010" Then
                IsPaidENT = True
            Else
                IsPaidENT = False
            End If
        End Get
    End Property
    ''' <summary>
    ''' Joins the three raw codes with single spaces and does not trim them. For example, "90001",
    ''' "90003" and "" give "90001 90003 " with a trailing space. CreateToInvoiceVAT uses it as the
    ''' invoice's starting payment text.
    ''' </summary>
    Public ReadOnly Property GetPaymentFullName() As String
        Get
            Return (mvarPaymentBy & " " & mvarPaymentBy2 & " " & mvarPaymentBy3)

        End Get
    End Property

    ''' <summary>
    ''' False only when all three codes are blank after Trim. The folio posting, cash-desk posting
    ''' and VAT invoice methods stop early on an unpaid bill.
    ''' </summary>
    Public ReadOnly Property IsPaid() As Boolean
        Get
            If mvarPaymentBy.Trim = "" And mvarPaymentBy2.Trim = "" And mvarPaymentBy3.Trim = "" Then
                IsPaid = False
            Else
                IsPaid = True
            End If
        End Get
    End Property
    ''' <summary>
    ''' Payment method ID that drives GetAccountCodePayment. Method 1 is resolved by currency,
    ''' method 2 by card issuer, and methods 3 to 6 each map to one fixed code. CreatePaymentToFO1
    ''' also copies it into the folio's SoLuong.
    ''' </summary>
    Public Property PaymentMethod() As FentaNor.BLIndex
        Get
            PaymentMethod = mvarPaymentMethod
        End Get
        Set(ByVal Value As FentaNor.BLIndex)
            mvarPaymentMethod = Value
        End Set
    End Property

    ''' <summary>
    ''' Bill number text. LoadBySo finds a bill by it, Update_So writes it alone, and the posting
    ''' methods put it in descriptions when it is not blank.
    ''' </summary>
    Public Property So() As String
        Get
            So = mvarSo
        End Get
        Set(ByVal Value As String)
            mvarSo = Value
        End Set
    End Property

    Public Property DonViTienTe() As FentaNor.BLIndex
        Get
            DonViTienTe = mvarDonViTienTe
        End Get
        Set(ByVal Value As FentaNor.BLIndex)
            mvarDonViTienTe = Value
        End Set
    End Property

    Public Property CCMadeBy() As FentaNor.BLIndex
        Get
            CCMadeBy = mvarCCMadeBy
        End Get
        Set(ByVal Value As FentaNor.BLIndex)
            mvarCCMadeBy = Value
        End Set
    End Property

    Public Property NguoiPhucVu() As String
        Get
            NguoiPhucVu = mvarNguoiPhucVu
        End Get
        Set(ByVal Value As String)
            mvarNguoiPhucVu = Value
        End Set
    End Property

    Public Property SoNguoi() As Integer
        Get
            SoNguoi = mvarSoNguoi
        End Get
        Set(ByVal Value As Integer)
            mvarSoNguoi = Value
        End Set
    End Property

    ''' <summary>
    ''' Day sequence number from ordinal 24. On a new parameterless instance it starts as the shared
    ''' counter value.
    ''' </summary>
    Public Property SoDauNgay() As Integer
        Get
            SoDauNgay = mvarSoDauNgay
        End Get
        Set(ByVal Value As Integer)
            mvarSoDauNgay = Value
        End Set
    End Property

    ''' <summary>
    ''' Customer tax code. CreateToInvoiceVAT copies it to VATCode, along with DienGiai as Company
    ''' and GhiChu as Address.
    ''' </summary>
    Public Property MaSoThueKhach() As String
        Get
            MaSoThueKhach = mvarMaSoThueKhach
        End Get
        Set(ByVal Value As String)
            mvarMaSoThueKhach = Value
        End Set
    End Property

    Public Property DienGiai() As String
        Get
            DienGiai = mvarDienGiai
        End Get
        Set(ByVal Value As String)
            mvarDienGiai = Value
        End Set
    End Property

    Public Property KieuThanhToan() As FentaNor.BLIndex
        Get
            KieuThanhToan = mvarKieuThanhToan
        End Get
        Set(ByVal Value As FentaNor.BLIndex)
            mvarKieuThanhToan = Value
        End Set
    End Property


    Private mvarID As Integer
    Private mvarParent As Integer
    Private mvarNgayThang As Date
    Private mvarNhaHang As BFONhaHang
    Private mvarThanhTien As Double
    Private mvarTyLeGiamTru As Double
    Private mvarSoTienGiamTru As Double
    Private mvarTongSoTien As Double
    Private mvarGhiChu As String
    Private mvarNguoiDung As BNH_SECURYTY05.BSNguoiDung
    Private mvarCapDo As BFOChiTietGiaoDichNhaHang.TypeFlagTypeChiTietGGNH
    Private mvarTGTN As Date
    Private mvarBanSo As String
    Private mvarKhachHang As String
    Private mvarLyDoGiam As FentaNor.BLIndex
    Private mvarServicesCharge As Double
    Private mvarVATCharge As Double
    Private mvarTips As Double
    Private mvarPaymentMethod As FentaNor.BLIndex
    Private mvarSo As String
    Private mvarDonViTienTe As FentaNor.BLIndex
    Private mvarCCMadeBy As FentaNor.BLIndex
    Private mvarNguoiPhucVu As String
    Private mvarSoNguoi As Integer
    Private mvarSoDauNgay As Integer
    Private mvarMaSoThueKhach As String
    Private mvarDienGiai As String
    Private mvarKieuThanhToan As FentaNor.BLIndex

    Private mvarColChiTiet As BFOColChiTietGiaoDichNhaHang
    Private mvarSoLanIn As Integer

    '****************************************************************
    'Copy từ database vào đối tượng
    '****************************************************************
    Private Function GetObject(ByRef myReader As SqlDataReader) As Boolean
        ' Column positions are fixed by the result shape of the _Load procedures: ordinals 0 to 63
        ' in order, 64 skipped, then 65 and 73. Adding or moving a column in those procedures
        ' means changing these ordinals too. The method returns True after a normal pass, even
        ' when no row came back, and returns False only when an exception stopped it.
        Try
            ' When Read returns False, nothing below is assigned. The fields keep their current
            ' values, and the sub-object loads after the Close still run against those values.
            If myReader.Read Then
                ' IIf evaluates both branches. That works here because GetValue on a NULL column
                ' returns DBNull.Value instead of throwing, and under Option Strict Off the chosen
                ' Object is converted to the field's type at run time. A value that cannot convert
                ' throws and lands in the outer Catch.
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0)) ' ID 
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1)) ' Parent 
                mvarNgayThang = IIf(myReader.IsDBNull(2), #1/1/1900#, myReader.GetValue(2)) 'Ngay thang du lieu 
                ' For sub-objects only the ID is filled in here; each loads its own data after the
                ' reader has closed.
                mvarNhaHang.ID = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3)) ' Id nha hang 
                mvarThanhTien = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4)) ' So tien phai thanh toan 
                mvarTyLeGiamTru = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5)) 'Ty le giam tru tren so tien 
                mvarSoTienGiamTru = IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6)) 'So tien Giam tru tren so tien 
                mvarTongSoTien = IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7)) 'Tong so tien giao dich 
                mvarGhiChu = IIf(myReader.IsDBNull(8), "", myReader.GetValue(8)) ' Ghi chu 
                mvarNguoiDung.ID = IIf(myReader.IsDBNull(9), 0, myReader.GetValue(9)) 'Id Nguoi Dung 
                ' The stored integer is converted to the detail class's flag enum without a range
                ' check, so any number is accepted.
                mvarCapDo = IIf(myReader.IsDBNull(10), 0, myReader.GetValue(10)) 'Tag to know this record enter or check out 
                mvarTGTN = IIf(myReader.IsDBNull(11), #1/1/1900#, myReader.GetValue(11)) 'Dung de log lai thoi gian serve date de phuc vu cho phan lich su 
                mvarBanSo = IIf(myReader.IsDBNull(12), "", myReader.GetValue(12)) 'So ban 
                mvarKhachHang = IIf(myReader.IsDBNull(13), "", myReader.GetValue(13)) 'So khach hang 
                mvarLyDoGiam.ID = IIf(myReader.IsDBNull(14), 0, myReader.GetValue(14)) 'Ly du giam 
                mvarServicesCharge = IIf(myReader.IsDBNull(15), 0, myReader.GetValue(15)) 'ServicesCharge 
                mvarVATCharge = IIf(myReader.IsDBNull(16), 0, myReader.GetValue(16)) 'VATCharge 
                mvarTips = IIf(myReader.IsDBNull(17), 0, myReader.GetValue(17)) 'Tips 
                mvarPaymentMethod.ID = IIf(myReader.IsDBNull(18), 0, myReader.GetValue(18))
                mvarSo = IIf(myReader.IsDBNull(19), "", myReader.GetValue(19)) 'So 
                mvarDonViTienTe.ID = IIf(myReader.IsDBNull(20), 0, myReader.GetValue(20))
                mvarCCMadeBy.ID = IIf(myReader.IsDBNull(21), 0, myReader.GetValue(21))
                mvarNguoiPhucVu = IIf(myReader.IsDBNull(22), "", myReader.GetValue(22))
                mvarSoNguoi = IIf(myReader.IsDBNull(23), 0, myReader.GetValue(23))
                mvarSoDauNgay = IIf(myReader.IsDBNull(24), 0, myReader.GetValue(24))
                mvarMaSoThueKhach = IIf(myReader.IsDBNull(25), "", myReader.GetValue(25))
                mvarDienGiai = IIf(myReader.IsDBNull(26), "", myReader.GetValue(26))
                mvarKieuThanhToan.ID = IIf(myReader.IsDBNull(27), 0, myReader.GetValue(27))

                mvarSoLanIn = IIf(myReader.IsDBNull(28), 0, myReader.GetValue(28))
                mvarTongSoThucThu = IIf(myReader.IsDBNull(29), 0, myReader.GetValue(29))
                mvarLoaiTienThanhToan.ID = IIf(myReader.IsDBNull(30), 0, myReader.GetValue(30))
                mvarTyGia = IIf(myReader.IsDBNull(31), 0, myReader.GetValue(31))
                mvarStatusRecord = IIf(myReader.IsDBNull(32), 0, myReader.GetValue(32))
                mvarNightAuditorRun = IIf(myReader.IsDBNull(33), 0, myReader.GetValue(33))
                'SoBan
                mvarSoBan.ID = IIf(myReader.IsDBNull(34), 0, myReader.GetValue(34))
                mvarSpecialsTaxRate = IIf(myReader.IsDBNull(35), 0, myReader.GetValue(35))
                mvarSpecialsTaxValue = IIf(myReader.IsDBNull(36), 0, myReader.GetValue(36))
                mvarOtherRate = IIf(myReader.IsDBNull(37), 0, myReader.GetValue(37))
                mvarOtherRateValue = IIf(myReader.IsDBNull(38), 0, myReader.GetValue(38))
                mvarNguoiDung2.ID = IIf(myReader.IsDBNull(39), 0, myReader.GetValue(39))
                mvarTGTN2 = IIf(myReader.IsDBNull(40), #1/1/1900#, myReader.GetValue(40))
                mvarTongSoThucThu_VND = IIf(myReader.IsDBNull(41), 0, myReader.GetValue(41))
                mvarMaTK = IIf(myReader.IsDBNull(42), "", myReader.GetValue(42))
                mvarCompany.ID = IIf(myReader.IsDBNull(43), 0, myReader.GetValue(43))
                mvarRecID_PH11 = IIf(myReader.IsDBNull(44), 0, myReader.GetValue(44))
                mvarRecID_PH15 = IIf(myReader.IsDBNull(45), 0, myReader.GetValue(45))
                ' GUID columns fall back to Guid.Empty. An empty GUID later makes Save generate a
                ' new one, and makes the Update_… methods use the ID instead.
                mvarGUID = IIf(myReader.IsDBNull(46), System.Guid.Empty, myReader.GetValue(46))
                mvarTableGUID = IIf(myReader.IsDBNull(47), System.Guid.Empty, myReader.GetValue(47))
                mvarPaymentBy = IIf(myReader.IsDBNull(48), "", myReader.GetValue(48))
                mvarPaymentValue = IIf(myReader.IsDBNull(49), 0, myReader.GetValue(49))
                mvarPaymentBy2 = IIf(myReader.IsDBNull(50), "", myReader.GetValue(50))
                mvarPaymentValue2 = IIf(myReader.IsDBNull(51), 0, myReader.GetValue(51))
                mvarPaymentBy3 = IIf(myReader.IsDBNull(52), "", myReader.GetValue(52))
                mvarPaymentValue3 = IIf(myReader.IsDBNull(53), 0, myReader.GetValue(53))
                mvarMemberGUID = IIf(myReader.IsDBNull(54), System.Guid.Empty, myReader.GetValue(54))
                mvarSoLanIn2 = IIf(myReader.IsDBNull(55), 0, myReader.GetValue(55))
                mvarServicesChargeRate = IIf(myReader.IsDBNull(56), 0, myReader.GetValue(56))
                mvarVATChargeRate = IIf(myReader.IsDBNull(57), 0, myReader.GetValue(57))
                mvarDevice = IIf(myReader.IsDBNull(58), System.Guid.Empty, myReader.GetValue(58))
                mvarAuthenCode = IIf(myReader.IsDBNull(59), System.Guid.Empty, myReader.GetValue(59))
                mvarParentGuid = IIf(myReader.IsDBNull(60), System.Guid.Empty, myReader.GetValue(60))
                mvarStatus = IIf(myReader.IsDBNull(61), 0, myReader.GetValue(61))
                mvarProCode = IIf(myReader.IsDBNull(62), "", myReader.GetValue(62))
                mvarProCode2 = IIf(myReader.IsDBNull(63), "", myReader.GetValue(63))
                'stamp_time
                Try
                    ' Ordinals 65 and 73 sit in their own Try. If a procedure returns fewer
                    ' columns, reading them throws (out of range) and the error is swallowed,
                    ' leaving DepValue and AutoID unchanged instead of failing the whole load.
                    mvarDepValue = IIf(myReader.IsDBNull(65), 0, myReader.GetValue(65)) 'mvarDepValue
                    mvarAutoID = IIf(myReader.IsDBNull(73), 0, myReader.GetValue(73)) 'mvarAutoID
                Catch ex As Exception

                End Try


            End If
            ' The reader is closed before any sub-object loads because those loads run their own
            ' commands on the same DBWork connection. A SqlConnection refuses a second command
            ' while a reader is open on it unless multiple active result sets are enabled.
            myReader.Close()


            '2. Bổ xung vào đây là load sub-object
            mvarCompany.DBWork = DBWork
            If (mvarCompany.ID > 0) Then mvarCompany.Load()
            mvarSoBan.DBWork = DBWork
            mvarSoBan.DataIOMethod = DataIOMethod
            If (mvarSoBan.ID > 0) Then mvarSoBan.Load()
            mvarNhaHang.DBWork = DBWork
            mvarNhaHang.DataIOMethod = DataIOMethod
            ' NhaHang loads even when its ID is 0. Every other lookup loads only when its ID is
            ' above zero, so a zero ID leaves the empty object created by the constructor.
            mvarNhaHang.Load()
            mvarNguoiDung.DBWork = DBWork
            mvarNguoiDung.DataIOMethod = DataIOMethod
            If mvarNguoiDung.ID > 0 Then mvarNguoiDung.Load()
            mvarLyDoGiam.DBWork = DBWork
            mvarLyDoGiam.DataIOMethod = DataIOMethod
            If mvarLyDoGiam.ID > 0 Then mvarLyDoGiam.Load()
            mvarNguoiDung2.DBWork = DBWork
            mvarNguoiDung2.DataIOMethod = DataIOMethod
            If mvarNguoiDung2.ID > 0 Then mvarNguoiDung2.Load()
            mvarPaymentMethod.DBWork = DBWork
            mvarPaymentMethod.DataIOMethod = DataIOMethod
            If mvarPaymentMethod.ID > 0 Then mvarPaymentMethod.Load()
            mvarCCMadeBy.DBWork = DBWork
            mvarCCMadeBy.DataIOMethod = DataIOMethod
            If mvarCCMadeBy.ID > 0 Then mvarCCMadeBy.Load()
            mvarDonViTienTe.DBWork = DBWork
            mvarDonViTienTe.DataIOMethod = DataIOMethod
            If mvarDonViTienTe.ID > 0 Then mvarDonViTienTe.Load()
            mvarLoaiTienThanhToan.DBWork = DBWork
            mvarLoaiTienThanhToan.DataIOMethod = DataIOMethod
            If mvarLoaiTienThanhToan.ID > 0 Then mvarLoaiTienThanhToan.Load()
            mvarColChiTiet.DBWork = DBWork
            mvarColChiTiet.DataIOMethod = DataIOMethod

            mvarColChiTiet.LoadByParent(mvarGUID)

            'Nếu không có guid thì mới load theo rootid, khi nhập mới không có rootid vẫn là 0
            If (mvarColChiTiet.Count <= 0) Then
                ' Runs only when the GUID lookup found no lines, so lines saved with the header
                ' GUID take priority over those linked only by numeric parent.
                mvarColChiTiet.LoadByParent(mvarID)
            End If
            mvarColOrder.DBWork = DBWork
            mvarColOrder.DataIOMethod = DataIOMethod
            ' Orders are always looked up by numeric ID, matching Save, which sets only Parent on
            ' them.
            mvarColOrder.LoadByParent(mvarID)
            GetObject = True
        Catch ex As Exception
            ' On failure the reader is closed if still open and the message is shown. The result
            ' stays False and the error is not rethrown, so callers must check the return value.
            If Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title,
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Overrides Function Load() As Boolean
        Dim strSQL As String
        Dim mySQLCommand As New SqlCommand
        Dim nReturnValue As Boolean
        Dim IsValid As Boolean
        Try
            strSQL = TableName & "_Load"
            mySQLCommand.CommandText = strSQL
            mySQLCommand.Connection = DBWork
            mySQLCommand.Parameters.AddWithValue("@mvarID", mvarID)
            mySQLCommand.CommandType = CommandType.StoredProcedure
            Dim mysqlReader As SqlDataReader = mySQLCommand.ExecuteReader
            IsValid = GetObject(mysqlReader)
            mysqlReader = Nothing
            mySQLCommand = Nothing
            ' This is GetObject's result: True whether or not a row was found, False when an
            ' error stopped the read.
            nReturnValue = IsValid
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title,
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return nReturnValue
    End Function

    ''' <summary>
    ''' Uses a fixed procedure name that does not depend on TableName, and passes nID rather than
    ''' the current ID. On a normal pass, GetObject then overwrites mvarID with the ID from the
    ''' returned row.
    ''' </summary>
    Public Function LoadAndCheckPayment(ByVal nID As Integer) As Boolean
        Dim strSQL As String
        Dim mySQLCommand As New SqlCommand
        Dim nReturnValue As Boolean
        Dim IsValid As Boolean
        Try
            strSQL = "DATA_FOGiaoDichNhaHang_Load_CheckPayment"
            mySQLCommand.CommandText = strSQL
            mySQLCommand.Connection = DBWork
            mySQLCommand.Parameters.AddWithValue("@mvarID", nID)
            mySQLCommand.CommandType = CommandType.StoredProcedure
            Dim mysqlReader As SqlDataReader = mySQLCommand.ExecuteReader
            IsValid = GetObject(mysqlReader)
            mysqlReader = Nothing
            mySQLCommand = Nothing
            nReturnValue = IsValid
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title,
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return nReturnValue
    End Function
    ''' <summary>
    ''' Looks the bill up by So through TableName_Load_BySo. Errors here return False without a
    ''' message, and the reader is closed by GetObject.
    ''' </summary>
    Public Function LoadBySo() As Boolean
        Dim strSQL As String
        Dim mySQLCommand As New SqlCommand
        Dim IsValid As Boolean
        Try
            strSQL = TableName & "_Load_BySo"
            mySQLCommand.CommandText = strSQL
            mySQLCommand.Connection = DBWork
            mySQLCommand.Parameters.AddWithValue("@mvarSo", mvarSo)
            mySQLCommand.CommandType = CommandType.StoredProcedure
            Dim mysqlReader As SqlDataReader = mySQLCommand.ExecuteReader
            IsValid = GetObject(mysqlReader)
            mySQLCommand = Nothing
            LoadBySo = IsValid
        Catch ex As Exception
            LoadBySo = False
        End Try
    End Function

    '****************************************************************
    'Copy từ đối tượng vào database
    '****************************************************************

    Public Overrides Function Save() As Boolean
        ' Chooses insert or update from the current ID, binds every persisted field, executes,
        ' then logs the action and saves details and orders under the header's ID and GUID. It
        ' returns True only when all of these finish.
        Dim myCommand As New SqlCommand
        Dim blnIsUpdate As Boolean
        ' With ID 0 the procedure is _Insert and @mvarID is an output parameter that carries the
        ' new identity back. Otherwise _Update receives the ID as a normal input.
        If mvarID = 0 Then
            myCommand.CommandText = TableName & "_Insert"
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            blnIsUpdate = True
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandText = TableName & "_Update"
        End If
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.StoredProcedure

        ' The customer is saved before the header, and only when it already has an ID. A customer
        ' with ID 0 is not created here, and the header then stores 0.
        If mvarCompany.ID > 0 Then
            mvarCompany.DBWork = DBWork
            mvarCompany.Save()
        End If
        ' The GUID is fixed before binding, so the header row and every detail's ParentGUID carry
        ' the same value.
        If mvarGUID = Guid.Empty Then
            mvarGUID = Guid.NewGuid
        End If

        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)

        myCommand.Parameters.AddWithValue("@mvarNgayThang", mvarNgayThang)

        myCommand.Parameters.AddWithValue("@mvarNhaHang", mvarNhaHang.ID)
        myCommand.Parameters.AddWithValue("@mvarThanhTien", mvarThanhTien)
        myCommand.Parameters.AddWithValue("@mvarTyLeGiamTru", mvarTyLeGiamTru)
        myCommand.Parameters.AddWithValue("@mvarSoTienGiamTru", mvarSoTienGiamTru)
        myCommand.Parameters.AddWithValue("@mvarTongSoTien", mvarTongSoTien)
        myCommand.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        myCommand.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        myCommand.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        ' GetServeDate receives the field itself, so whatever value it leaves there is what
        ' @mvarTGTN sends.
        GetServeDate(mvarTGTN, DBWork)
        myCommand.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        myCommand.Parameters.AddWithValue("@mvarBanSo", mvarBanSo)
        myCommand.Parameters.AddWithValue("@mvarKhachHang", mvarKhachHang)
        myCommand.Parameters.AddWithValue("@mvarLyDoGiam", mvarLyDoGiam.ID)
        myCommand.Parameters.AddWithValue("@mvarServicesCharge", mvarServicesCharge)
        myCommand.Parameters.AddWithValue("@mvarVATCharge", mvarVATCharge)
        myCommand.Parameters.AddWithValue("@mvarTips", mvarTips)
        myCommand.Parameters.AddWithValue("@mvarPaymentMethod", mvarPaymentMethod.ID)
        myCommand.Parameters.AddWithValue("@mvarSo", mvarSo)
        myCommand.Parameters.AddWithValue("@mvarDonViTienTe", mvarDonViTienTe.ID)
        myCommand.Parameters.AddWithValue("@mvarCCMadeBy", mvarCCMadeBy.ID)
        myCommand.Parameters.AddWithValue("@mvarNguoiPhucVu", mvarNguoiPhucVu)
        myCommand.Parameters.AddWithValue("@mvarSoNguoi", mvarSoNguoi)
        myCommand.Parameters.AddWithValue("@mvarSoDauNgay", mvarSoDauNgay)
        myCommand.Parameters.AddWithValue("@mvarMaSoThueKhach", mvarMaSoThueKhach)
        myCommand.Parameters.AddWithValue("@mvarDienGiai", mvarDienGiai)
        myCommand.Parameters.AddWithValue("@mvarKieuThanhToan", mvarKieuThanhToan.ID)

        myCommand.Parameters.AddWithValue("@mvarSoLanIn", mvarSoLanIn)
        myCommand.Parameters.AddWithValue("@mvarTongSoThucThu", mvarTongSoThucThu)
        myCommand.Parameters.AddWithValue("@mvarLoaiTienThanhToan", mvarLoaiTienThanhToan.ID)
        myCommand.Parameters.AddWithValue("@mvarTyGia", mvarTyGia)
        myCommand.Parameters.AddWithValue("@mvarStatusRecord", mvarStatusRecord)
        myCommand.Parameters.AddWithValue("@mvarNightAuditorRun", mvarNightAuditorRun)
        'mvarSoBan
        myCommand.Parameters.AddWithValue("@mvarSoBan", mvarSoBan.ID)
        myCommand.Parameters.AddWithValue("@mvarSpecialsTaxRate", mvarSpecialsTaxRate)
        myCommand.Parameters.AddWithValue("@mvarSpecialsTaxValue", mvarSpecialsTaxValue)
        myCommand.Parameters.AddWithValue("@mvarOtherRate", mvarOtherRate)
        myCommand.Parameters.AddWithValue("@mvarOtherRateValue", mvarOtherRateValue)
        myCommand.Parameters.AddWithValue("@mvarNguoiDung2", mvarNguoiDung2.ID)
        myCommand.Parameters.AddWithValue("@mvarTongSoThucThu_VND", mvarTongSoThucThu_VND)
        myCommand.Parameters.AddWithValue("@mvarMaTK", mvarMaTK)
        myCommand.Parameters.AddWithValue("@mvarCompany", mvarCompany.ID)
        myCommand.Parameters.AddWithValue("@mvarRecID_PH11", mvarRecID_PH11)
        myCommand.Parameters.AddWithValue("@mvarRecID_PH15", mvarRecID_PH15)
        myCommand.Parameters.AddWithValue("@mvarGUID", mvarGUID)
        myCommand.Parameters.AddWithValue("@mvarTableGUID", mvarTableGUID)
        myCommand.Parameters.AddWithValue("@mvarPaymentBy", mvarPaymentBy)
        myCommand.Parameters.AddWithValue("@mvarPaymentValue", mvarPaymentValue)
        myCommand.Parameters.AddWithValue("@mvarPaymentBy2", mvarPaymentBy2)
        myCommand.Parameters.AddWithValue("@mvarPaymentValue2", mvarPaymentValue2)
        myCommand.Parameters.AddWithValue("@mvarPaymentBy3", mvarPaymentBy3)
        myCommand.Parameters.AddWithValue("@mvarPaymentValue3", mvarPaymentValue3)
        myCommand.Parameters.AddWithValue("@mvarMemberGUID", mvarMemberGUID)
        myCommand.Parameters.AddWithValue("@mvarSoLanIn2", mvarSoLanIn2)
        myCommand.Parameters.AddWithValue("@mvarServicesChargeRate", mvarServicesChargeRate)
        myCommand.Parameters.AddWithValue("@mvarVATChargeRate", mvarVATChargeRate)
        myCommand.Parameters.AddWithValue("@mvarDevice", mvarDevice)
        myCommand.Parameters.AddWithValue("@mvarAuthenCode", mvarAuthenCode)
        myCommand.Parameters.AddWithValue("@mvarParentGuid", mvarParentGuid)
        myCommand.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        myCommand.Parameters.AddWithValue("@mvarProCode", mvarProCode)
        myCommand.Parameters.AddWithValue("@mvarProCode2", mvarProCode2)
        myCommand.Parameters.AddWithValue("@mvarDepGuid", mvarDepGUID)
        myCommand.Parameters.AddWithValue("@mvarDepValue", mvarDepValue)
        myCommand.Parameters.AddWithValue("@mvarIsDiscountAllBill", mvarIsDiscountAllBill)
        myCommand.Parameters.AddWithValue("@mvarIsAbsoluteDiscount", mvarIsAbsoluteDiscount)
        myCommand.Parameters.AddWithValue("@mvarPromotion", mvarPromotion)
        myCommand.Parameters.AddWithValue("@mvarPromotion2", mvarPromotion2)
        myCommand.Parameters.AddWithValue("@mvarPromotion3", mvarPromotion3)
        myCommand.Parameters.AddWithValue("@mvarPromotion4", mvarPromotion4)
        myCommand.Parameters.AddWithValue("@mvarIsReserved", mvarIsReserved)
        myCommand.Parameters.AddWithValue("@mvarAutoID", mvarAutoID)
        myCommand.Parameters.AddWithValue("@mvarKindOfBill", mvarKindOfBill)

        ' TGTN2 is refreshed only for a new bill, so on updates the stored creation time stays
        ' unchanged.
        If mvarID = 0 Then
            GetServeDate(mvarTGTN2, DBWork)
        End If

        myCommand.Parameters.AddWithValue("@mvarTGTN2", mvarTGTN2)

        Try
            ' Only the steps from here on are inside the Try. An exception while saving the
            ' customer or building parameters goes to the caller instead of showing a message.
            myCommand.ExecuteNonQuery()

            If mvarID = 0 Then
                ' Reads the identity from the output parameter before it is used for the log entry
                ' and as the children's Parent.
                mvarID = myCommand.Parameters("@mvarID").Value
            End If
            ' The log entry records the bill's user as parent and the new or existing ID. It uses
            ' the update action when an ID existed before the call and the insert action
            ' otherwise.
            If mvarIsSpyAction Then
                Dim mSpy As New BSHotelSercurity.BSTheoDoiHanhDong
                mSpy.DBWork = DBWork
                mSpy.DataIOMethod = DataIOMethod
                mSpy.Parent = mvarNguoiDung
                mSpy.ObjectID = mvarID
                If blnIsUpdate Then
                    mSpy.ActionID = BSHotelSercurity.Define_System_Go.TypeACtion.Update ' 38
                Else
                    mSpy.ActionID = BSHotelSercurity.Define_System_Go.TypeACtion.Insert ' 36
                End If
                mSpy.TableID = BSHotelSercurity.Define_System_Go.TypeTable.BNHGiaoDichNH ' 56
                GetServeDate(mSpy.NgayThang, DBWork)
                mSpy.Save()
            End If

            ' Children are saved after the header so they can receive its ID. Each gets the
            ' connection, the header GUID and the ID. No transaction spans header and children, so
            ' if one child throws, the header and any earlier children stay written and Save
            ' returns False.
            For Each mO As BFOChiTietGiaoDichNhaHang In mvarColChiTiet
                mO.DBWork = DBWork
                mO.ParentGUID = mvarGUID
                mO.Parent = mvarID
                mO.Save()
            Next
            ' Orders get only the connection and the header ID; their Ma, Ten and GhiChu are saved
            ' as they are.
            For Each mO As FentaNor.BLMaTenParent In mvarColOrder
                mO.DBWork = DBWork
                mO.Parent = mvarID
                mO.Save()
            Next
            Save = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, Title,
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        myCommand = Nothing
    End Function

    ''' <summary>
    ''' Writes only StatusRecord and the user through its own procedure, then logs an update when
    ''' IsSpyAction is on. With ID 0 nothing runs and the result is False.
    ''' </summary>
    Public Function UpdateStatusRecord() As Boolean
        Dim myCommand As New SqlCommand
        If mvarID <> 0 Then
            myCommand.CommandText = "DATA_FOGiaoDichNhaHang_UpdateStatusRecord"
            myCommand.Connection = DBWork
            myCommand.CommandType = CommandType.StoredProcedure
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
            myCommand.Parameters.AddWithValue("@mvarStatusRecord", mvarStatusRecord)
            Try
                myCommand.ExecuteNonQuery()
                If mvarID = 0 Then
                    mvarID = myCommand.Parameters("@mvarID").Value
                End If
                If mvarIsSpyAction Then
                    Dim mSpy As New BSHotelSercurity.BSTheoDoiHanhDong
                    mSpy.DBWork = DBWork
                    mSpy.DataIOMethod = DataIOMethod
                    mSpy.Parent = mvarNguoiDung
                    mSpy.ObjectID = mvarID
                    mSpy.ActionID = BSHotelSercurity.Define_System_Go.TypeACtion.Update ' 38
                    mSpy.TableID = BSHotelSercurity.Define_System_Go.TypeTable.BNHGiaoDichNH ' 56
                    GetServeDate(mSpy.NgayThang, DBWork)
                    mSpy.Save()
                End If
                UpdateStatusRecord = True
            Catch e As Exception
                MessageBox.Show(e.Message.ToString, Title,
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            myCommand = Nothing
        End If
    End Function
    ''' <summary>
    ''' OleDb variant for the ACCWork connection. OleDb binds stored-procedure parameters by
    ''' position, not by name, so their order here has to match the procedure's order. _Update gets
    ''' the ID first and _Insert has no ID parameter. This variant sends fewer columns than the SQL
    ''' Save (it stops at Company) and sends TGTN without refreshing it.
    ''' </summary>
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New OleDbCommand
        If mvarID = 0 Then
            myCommand.CommandText = TableName & "_Insert"
        Else
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandText = TableName & "_Update"
        End If
        myCommand.Connection = ACCWork
        myCommand.CommandType = CommandType.StoredProcedure

        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)

        myCommand.Parameters.AddWithValue("@mvarNgayThang", mvarNgayThang)

        myCommand.Parameters.AddWithValue("@mvarNhaHang", mvarNhaHang.ID)
        myCommand.Parameters.AddWithValue("@mvarThanhTien", mvarThanhTien)
        myCommand.Parameters.AddWithValue("@mvarTyLeGiamTru", mvarTyLeGiamTru)
        myCommand.Parameters.AddWithValue("@mvarSoTienGiamTru", mvarSoTienGiamTru)
        myCommand.Parameters.AddWithValue("@mvarTongSoTien", mvarTongSoTien)
        myCommand.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        myCommand.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        myCommand.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        myCommand.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        myCommand.Parameters.AddWithValue("@mvarBanSo", mvarBanSo)
        myCommand.Parameters.AddWithValue("@mvarKhachHang", mvarKhachHang)
        myCommand.Parameters.AddWithValue("@mvarLyDoGiam", mvarLyDoGiam.ID)
        myCommand.Parameters.AddWithValue("@mvarServicesCharge", mvarServicesCharge)
        myCommand.Parameters.AddWithValue("@mvarVATCharge", mvarVATCharge)
        myCommand.Parameters.AddWithValue("@mvarTips", mvarTips)
        myCommand.Parameters.AddWithValue("@mvarPaymentMethod", mvarPaymentMethod.ID)
        myCommand.Parameters.AddWithValue("@mvarSo", mvarSo)
        myCommand.Parameters.AddWithValue("@mvarDonViTienTe", mvarDonViTienTe.ID)
        myCommand.Parameters.AddWithValue("@mvarCCMadeBy", mvarCCMadeBy.ID)
        myCommand.Parameters.AddWithValue("@mvarNguoiPhucVu", mvarNguoiPhucVu)
        myCommand.Parameters.AddWithValue("@mvarSoNguoi", mvarSoNguoi)
        myCommand.Parameters.AddWithValue("@mvarSoDauNgay", mvarSoDauNgay)
        myCommand.Parameters.AddWithValue("@mvarMaSoThueKhach", mvarMaSoThueKhach)
        myCommand.Parameters.AddWithValue("@mvarDienGiai", mvarDienGiai)
        myCommand.Parameters.AddWithValue("@mvarKieuThanhToan", mvarKieuThanhToan.ID)
        myCommand.Parameters.AddWithValue("@mvarSoLanIn", mvarSoLanIn)
        myCommand.Parameters.AddWithValue("@mvarTongSoThucThu", mvarTongSoThucThu)
        myCommand.Parameters.AddWithValue("@mvarLoaiTienThanhToan", mvarLoaiTienThanhToan.ID)
        myCommand.Parameters.AddWithValue("@mvarTyGia", mvarTyGia)
        myCommand.Parameters.AddWithValue("@mvarStatusRecord", mvarStatusRecord)
        myCommand.Parameters.AddWithValue("@mvarNightAuditorRun", mvarNightAuditorRun)
        myCommand.Parameters.AddWithValue("@mvarTongSoThucThu_VND", mvarTongSoThucThu_VND)
        myCommand.Parameters.AddWithValue("@mvarMaTK", mvarMaTK)
        myCommand.Parameters.AddWithValue("@mvarCompany", mvarCompany.ID)

        Try
            myCommand.ExecuteNonQuery()

            If mvarID = 0 Then
                Dim trans As New OleDbCommand
                trans.Connection = ACCWork
                ' SELECT @@IDENTITY on the same connection returns the last identity generated on
                ' it, which is taken as the new bill's ID. If it fails, only a message is shown
                ' and mvarID stays 0.
                trans.CommandText = "SELECT @@IDENTITY "
                Try
                    mvarID = trans.ExecuteScalar()
                    trans = Nothing
                Catch e As Exception
                    trans = Nothing
                    MessageBox.Show(e.Message.ToString & "Can't get object's ID after inserted to database",
                        Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            End If

            ' In this variant details get only the parent ID. Their connection and ParentGUID are
            ' left as they were.
            For Each mO As BFOChiTietGiaoDichNhaHang In mvarColChiTiet
                mO.Parent = mvarID
                mO.Save()
            Next
            Save = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, Title,
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        myCommand = Nothing


    End Function

    ''' <summary>
    ''' A bill without an ID counts as already deleted. Otherwise it runs TableName_Delete, logs a
    ''' delete (action 39) when IsSpyAction is on, and removes the lines.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        If mvarID = 0 Then Return True
        Dim myCommand As New SqlCommand
        myCommand = New SqlCommand
        myCommand.CommandText = TableName & "_Delete"
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarID", mvarID)
        Try

            myCommand.ExecuteNonQuery()
            If mvarIsSpyAction Then
                Dim mSpy As New BSHotelSercurity.BSTheoDoiHanhDong
                mSpy.DBWork = DBWork
                mSpy.DataIOMethod = DataIOMethod
                mSpy.Parent = mvarNguoiDung
                mSpy.ObjectID = mvarID
                mSpy.ActionID = 39 ' Delete
                mSpy.TableID = BSHotelSercurity.Define_System_Go.TypeTable.BNHGiaoDichNH ' 56
                GetServeDate(mSpy.NgayThang, DBWork)
                mSpy.Save()
            End If
            ' Exit For means only the first detail item runs DeleteByParent; with no detail lines,
            ' no line delete is called at all.
            For Each mO As BFOChiTietGiaoDichNhaHang In mvarColChiTiet
                mO.DeleteByParent()
                Exit For
            Next
            Delete = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, Title,
            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete = False
        End Try
        myCommand = Nothing
    End Function

    ''' <summary>
    ''' OleDb delete of the header only; it writes no log entry and deletes no detail lines.
    ''' </summary>
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        If mvarID = 0 Then Return True
        Dim myCommand As New OleDbCommand
        myCommand = New OleDbCommand
        myCommand.CommandText = TableName & "_Delete"
        myCommand.Connection = ACCWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            myCommand.ExecuteNonQuery()
            Delete = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, Title,
            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete = False
        End Try
        myCommand = Nothing
    End Function

    ''' <summary>
    ''' The guard checks this bill's ID, but the delete runs TableName_Delete_ByParent with
    ''' mvarParent, so every bill whose Parent equals that value is targeted.
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        If mvarID = 0 Then Return True
        Dim myCommand As New SqlCommand
        myCommand = New SqlCommand
        myCommand.CommandText = TableName & "_Delete_ByParent"
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        Try
            myCommand.ExecuteNonQuery()
            DeleteByParent = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, Title,
            MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeleteByParent = False
        End Try
        myCommand = Nothing
    End Function

    ''' <summary>
    ''' OleDb form of DeleteByParent with the same ID guard and the same Parent key.
    ''' </summary>
    Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        If mvarID = 0 Then Return True
        Dim MyCommand As New OleDbCommand
        MyCommand = New OleDbCommand
        MyCommand.CommandText = TableName & "_Delete_ByParent"
        MyCommand.Connection = ACCWork
        MyCommand.CommandType = CommandType.StoredProcedure
        MyCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        Try
            MyCommand.ExecuteNonQuery()
            DeleteByParent = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, Title,
            MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeleteByParent = False
        End Try
        MyCommand = Nothing
    End Function

    ''' <summary>
    ''' Builds a BFOPhong with ID = Parent, gives it both connections and loads it. On error the
    ''' message is shown and the partly built object is returned.
    ''' </summary>
    Public Function GetParent() As BLFOPhong05.BFOPhong
        Try
            GetParent = New BLFOPhong05.BFOPhong
            GetParent.DBWork = DBWork
            GetParent.ACCWork = ACCWork
            GetParent.DataIOMethod = DataIOMethod
            GetParent.ID = mvarParent
            GetParent.Load()
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, Title,
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
#End Region

    ''' <summary>
    ''' Adds to the caller's running totals and never resets them, so callers start from zero or
    ''' from a previous bill's totals. Only lines whose FlagType equals the filter count. Group
    ''' codes F/OF go to food, B/OB to beverage and M/OM to misc, after trimming and upper-casing.
    ''' Lines with status Incorrect and lines with any other group code add nothing.
    ''' </summary>
    Public Function TimSoTienTheoLoai(ByRef nFood As Double,
                                      ByRef nBev As Double,
                                      ByRef nMisc As Double, ByVal IsDarftOnly As BFOChiTietGiaoDichNhaHang.TypeFlagTypeChiTietGGNH) As Boolean
        Try
            For Each mO As BFOChiTietGiaoDichNhaHang In mvarColChiTiet
                If mO.FlagType = IsDarftOnly Then
                    If (mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "F" Or mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "OF") _
                        And mO.Status <> BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Incorrect Then
                        nFood = nFood + mO.ThanhTien
                    End If

                    If (mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "B" Or mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "OB") _
                        And mO.Status <> BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Incorrect Then
                        nBev = nBev + mO.ThanhTien
                    End If

                    If (mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "M" Or mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "OM") _
                        And mO.Status <> BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Incorrect Then
                        nMisc = nMisc + mO.ThanhTien
                    End If
                End If
            Next
            TimSoTienTheoLoai = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same grouping and Incorrect exclusion as the filtered overload, but every line counts
    ''' whatever its FlagType.
    ''' </summary>
    Public Function TimSoTienTheoLoai(ByRef nFood As Double,
                                     ByRef nBev As Double,
                                        ByRef nMisc As Double) As Boolean
        Try
            For Each mO As BFOChiTietGiaoDichNhaHang In mvarColChiTiet

                If (mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "F" Or mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "OF") _
                    And mO.Status <> BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Incorrect Then
                    nFood = nFood + mO.ThanhTien
                End If

                If (mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "B" Or mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "OB") _
                    And mO.Status <> BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Incorrect Then
                    nBev = nBev + mO.ThanhTien
                End If

                If (mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "M" Or mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "OM") _
                    And mO.Status <> BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Incorrect Then
                    nMisc = nMisc + mO.ThanhTien
                End If
            Next

            TimSoTienTheoLoai = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Sums like the unfiltered overload, then reduces each total by TyLeGiamTru percent. For
    ''' example, food lines of 200 with a rate of 10 give 200 − 20 = 180. The reduction applies to
    ''' the whole ByRef total, including any amount the caller passed in.
    ''' </summary>
    Public Function TimSoTienTheoLoai_1(ByRef nFood As Double,
                           ByRef nBev As Double,
                           ByRef nMisc As Double) As Boolean
        Try
            For Each mO As BFOChiTietGiaoDichNhaHang In mvarColChiTiet
                '---------------Bo sung cot giam ty le
                If (mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "F" Or mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "OF") _
                    And mO.Status <> BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Incorrect Then
                    nFood = nFood + mO.ThanhTien
                End If

                If (mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "B" Or mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "OB") _
                    And mO.Status <> BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Incorrect Then
                    nBev = nBev + mO.ThanhTien
                End If

                If (mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "M" Or mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "OM") _
                    And mO.Status <> BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Incorrect Then
                    nMisc = nMisc + mO.ThanhTien
                End If
                '---------------Bo sung cot giam ty le
            Next


            If mvarTyLeGiamTru <> 0 Then
                nFood = nFood - nFood * mvarTyLeGiamTru / 100
                nBev = nBev - nBev * mvarTyLeGiamTru / 100
                nMisc = nMisc - nMisc * mvarTyLeGiamTru / 100
            End If

            TimSoTienTheoLoai_1 = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Tinh so tien cho moi TaiKhoan Food Account
    ''' </summary>
    Public Function TimSoTienTheoLoai_MKKKK(ByRef nFood As Double,
                           ByRef nBev As Double,
                           ByRef nMisc As Double) As Boolean
        ' Sums only lines with no account code, so that lines with a code can be taken separately
        ' by TimSoTienTheoLoai_SpecialAccount. Here the code is compared without Trim, so a code
        ' made of spaces counts as present and leaves the line out. The same percentage discount
        ' as TimSoTienTheoLoai_1 follows.
        Try
            For Each mO As BFOChiTietGiaoDichNhaHang In mvarColChiTiet
                '---------------------1.THANHTIEN-------------------------------
                If (mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "F" Or mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "OF") _
                  And mO.HangHoa.AccountCode = "" _
                   And mO.Status <> BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Incorrect Then
                    nFood = nFood + mO.ThanhTien
                End If

                If (mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "B" Or mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "OB") _
                    And mO.HangHoa.AccountCode = "" _
                     And mO.Status <> BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Incorrect Then
                    nBev = nBev + mO.ThanhTien
                End If

                If (mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "M" Or mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "OM") _
                    And mO.HangHoa.AccountCode = "" _
                    And mO.Status <> BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Incorrect Then
                    nMisc = nMisc + mO.ThanhTien
                End If


            Next


            If mvarTyLeGiamTru <> 0 Then
                nFood = nFood - nFood * mvarTyLeGiamTru / 100
                nBev = nBev - nBev * mvarTyLeGiamTru / 100
                nMisc = nMisc - nMisc * mvarTyLeGiamTru / 100
            End If

            TimSoTienTheoLoai_MKKKK = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Hàm này để tách tài khoản đặt biệt lưu riêng lại
    ''' </summary>
    Public Function TimSoTienTheoLoai_SpecialAccount(ByRef mO As BFOChiTietGiaoDichNhaHang, ByRef nValue As Double, ByRef sMaTK As String) As Boolean
        ' Handles one line. When it has a non-blank account code and is not Incorrect, its amount
        ' and trimmed code are returned. Otherwise nValue and sMaTK keep the caller's values. The
        ' discount then applies to nValue either way; for example, 500 with a rate of 10 gives
        ' 450.
        Try
            '---------------------1.THANHTIEN-------------------------------
            If mO.HangHoa.AccountCode.Trim <> "" _
               And mO.Status <> BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Incorrect Then
                nValue = mO.ThanhTien
                sMaTK = mO.HangHoa.AccountCode.Trim
            End If

            If mvarTyLeGiamTru <> 0 Then
                nValue = nValue - nValue * mvarTyLeGiamTru / 100
            End If

            TimSoTienTheoLoai_SpecialAccount = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same as TimSoTienTheoLoai_MKKKK except that the account code is trimmed before the emptiness
    ''' test, so a code of spaces counts as no code and the line is included.
    ''' </summary>
    Public Function TimSoTienTheoLoai_1_Correction(ByRef nFood As Double,
                                                ByRef nBev As Double,
                                                ByRef nMisc As Double) As Boolean
        Try
            For Each mO As BFOChiTietGiaoDichNhaHang In mvarColChiTiet
                '------------------2.Account=""----------------
                If (mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "F" Or mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "OF") _
                  And mO.HangHoa.AccountCode.Trim = "" _
                  And mO.Status <> BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Incorrect Then
                    nFood = nFood + mO.ThanhTien
                End If
                If (mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "B" Or mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "OB") _
                    And mO.HangHoa.AccountCode.Trim = "" _
                        And mO.Status <> BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Incorrect Then
                    nBev = nBev + mO.ThanhTien
                End If
                If (mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "M" Or mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "OM") _
                     And mO.HangHoa.AccountCode.Trim = "" _
                        And mO.Status <> BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Incorrect Then
                    nMisc = nMisc + mO.ThanhTien
                End If
            Next
            If mvarTyLeGiamTru <> 0 Then
                nFood = nFood - nFood * mvarTyLeGiamTru / 100
                nBev = nBev - nBev * mvarTyLeGiamTru / 100
                nMisc = nMisc - nMisc * mvarTyLeGiamTru / 100
            End If
            TimSoTienTheoLoai_1_Correction = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Select Case True takes the first group that matches, so each line lands in at most one
    ''' bucket. Incorrect lines add no amount, but the count step does not check Status. The first
    ''' matching line on a bill adds one to that group's count and sets IsCounted, after which later
    ''' lines and later calls add no count for this bill.
    ''' </summary>
    Public Function TimSoTienTheoLoai(ByRef nFood As Double,
                                     ByRef nBev As Double,
                                     ByRef nMisc As Double,
                                     ByRef nCountFood As Integer,
                                     ByRef nCountBev As Integer,
                                     ByRef nCountMisc As Integer, ByVal IsDarftOnly As BFOChiTietGiaoDichNhaHang.TypeFlagTypeChiTietGGNH) As Boolean
        Try
            For Each mO As BFOChiTietGiaoDichNhaHang In mvarColChiTiet
                If mO.FlagType = IsDarftOnly Then
                    Select Case True
                        Case (mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "F" Or mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "OF")
                            If mO.Status <> BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Incorrect Then
                                nFood = nFood + mO.ThanhTien
                            End If
                            If mvarIsCounted = False Then
                                nCountFood = nCountFood + 1
                                mvarIsCounted = True
                            End If

                        Case (mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "B" Or mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "OB")
                            If mO.Status <> BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Incorrect Then
                                nBev = nBev + mO.ThanhTien
                            End If
                            If mvarIsCounted = False Then
                                nCountBev = nCountBev + 1
                                mvarIsCounted = True
                            End If

                        Case (mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "M" Or mO.HangHoa.NhomHang.Ma.Trim.ToUpper = "OM")
                            If mvarIsCounted = False Then
                                nCountMisc = nCountMisc + 1
                                mvarIsCounted = True
                            End If
                            If mO.Status <> BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Incorrect Then
                                nMisc = nMisc + mO.ThanhTien
                            End If

                    End Select
                End If
            Next
            TimSoTienTheoLoai = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns the total of the slots whose trimmed code equals sMaTK, compared case-sensitively,
    ''' and only when CapDo matches the filter; otherwise 0. Duplicate codes across slots are
    ''' summed. On error a message is shown and the result is 0.
    ''' </summary>
    Public Function TimSoTienTheoPhuongThucThanhToan(ByVal sMaTK As String, ByVal IsDraftOnly As BFOChiTietGiaoDichNhaHang.TypeFlagTypeChiTietGGNH) As Double
        Try

            Dim nValue As Double = 0
            If mvarCapDo = IsDraftOnly Then
                If sMaTK.Trim = mvarPaymentBy.Trim Then
                    nValue += mvarPaymentValue
                End If
                If sMaTK.Trim = mvarPaymentBy2.Trim Then
                    nValue += mvarPaymentValue2
                End If
                If sMaTK.Trim = mvarPaymentBy3.Trim Then
                    nValue += mvarPaymentValue3
                End If
            End If
            TimSoTienTheoPhuongThucThanhToan = nValue
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Accumulates into the caller's nValue and nCount. Each matching slot adds its amount and one
    ''' to the count, so a bill paid with the same code in two slots counts twice.
    ''' </summary>
    Public Function TimSoTienTheoPhuongThucThanhToan(ByVal sMaTK As String, ByRef nValue As Double, ByRef nCount As Integer, ByVal IsDraftOnly As BFOChiTietGiaoDichNhaHang.TypeFlagTypeChiTietGGNH) As Boolean
        Try
            If mvarCapDo = IsDraftOnly Then
                If sMaTK.Trim = mvarPaymentBy.Trim Then
                    nValue += mvarPaymentValue
                    nCount += 1
                End If
                If sMaTK.Trim = mvarPaymentBy2.Trim Then
                    nValue += mvarPaymentValue2
                    nCount += 1
                End If
                If sMaTK.Trim = mvarPaymentBy3.Trim Then
                    nValue += mvarPaymentValue3
                    nCount += 1
                End If
            End If

            TimSoTienTheoPhuongThucThanhToan = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Assigns, rather than adds, one bill's collected total to the bucket for its method, so
    ''' repeated calls keep only the last bill per bucket. Buckets the bill does not hit keep the
    ''' caller's values. Nothing happens unless CapDo matches the filter.
    ''' </summary>
    Public Function TimSoTienTheoPhuongThucThanhToan(ByRef nUSD As Double,
                                                     ByRef nVND As Double,
                                                     ByRef nAMEX As Double, ByRef nDINR As Double,
                                                     ByRef nVISA As Double,
                                                     ByRef nMast As Double, ByRef nJCB As Double,
                                                     ByRef nCL As Double,
                                                     ByRef nGL As Double,
                                                     ByRef nHA As Double,
                                                     ByRef nEnt As Double,
                                                     ByRef nChina As Double, ByVal IsDraftOnly As BFOChiTietGiaoDichNhaHang.TypeFlagTypeChiTietGGNH, ByRef nIDTienNgamDinh As Integer) As Boolean
        Try

            If mvarCapDo = IsDraftOnly Then
                ' If the default currency equals mLib.mOptTienUSD, amounts come from
                ' TongSoThucThu; otherwise they come from TongSoThucThu_VND.
                If nIDTienNgamDinh = mLib.mOptTienUSD Then
                    If mvarPaymentMethod.ID = mLib.mOptIDCash Then
                        ' Cash is split by currency ID: 1 goes to nVND and 2 to nUSD, and any
                        ' other currency goes nowhere.
                        If mvarLoaiTienThanhToan.ID = 1 Then
                            nVND = mvarTongSoThucThu
                        End If
                        If mvarLoaiTienThanhToan.ID = 2 Then
                            nUSD = mvarTongSoThucThu
                        End If
                    End If
                    If mvarPaymentMethod.ID = mLib.mOptIDCreditCard Then
                        ' Card issuer IDs 1 to 5 choose VISA, Master, AMEX, Diners and JCB. The
                        ' separate name test for "CHINA" can also match, so one bill can fill two
                        ' card buckets.
                        If mvarCCMadeBy.ID = 1 Then
                            nVISA = mvarTongSoThucThu
                        End If
                        If mvarCCMadeBy.ID = 2 Then
                            nMast = mvarTongSoThucThu
                        End If
                        If mvarCCMadeBy.ID = 3 Then
                            nAMEX = mvarTongSoThucThu
                        End If
                        If mvarCCMadeBy.ID = 4 Then
                            nDINR = mvarTongSoThucThu
                        End If
                        If mvarCCMadeBy.ID = 5 Then
                            nJCB = mvarTongSoThucThu
                        End If
                        If mvarCCMadeBy.Ten.ToUpper = "CHINA" Then
                            nChina = mvarTongSoThucThu
                        End If
                    End If
                    ' Method IDs 3 to 6 go to nCL, nGL, nHA and nEnt, the same methods that
                    ' GetAccountCodePayment maps to "90008", "90009", "90011" and "90010".
                    If mvarPaymentMethod.ID = 3 Then
                        nCL = mvarTongSoThucThu
                    End If
                    If mvarPaymentMethod.ID = 4 Then
                        nGL = mvarTongSoThucThu
                    End If
                    If mvarPaymentMethod.ID = 5 Then
                        nHA = mvarTongSoThucThu
                    End If
                    If mvarPaymentMethod.ID = 6 Then
                        nEnt = mvarTongSoThucThu
                    End If
                Else
                    If mvarPaymentMethod.ID = mLib.mOptIDCash Then
                        If mvarLoaiTienThanhToan.ID = 1 Then
                            nVND = mvarTongSoThucThu_VND
                        End If
                        If mvarLoaiTienThanhToan.ID = 2 Then
                            nUSD = mvarTongSoThucThu_VND
                        End If
                    End If
                    If mvarPaymentMethod.ID = mLib.mOptIDCreditCard Then
                        If mvarCCMadeBy.ID = 1 Then
                            nVISA = mvarTongSoThucThu_VND
                        End If
                        If mvarCCMadeBy.ID = 2 Then
                            nMast = mvarTongSoThucThu_VND
                        End If
                        If mvarCCMadeBy.ID = 3 Then
                            nAMEX = mvarTongSoThucThu_VND
                        End If
                        If mvarCCMadeBy.ID = 4 Then
                            nDINR = mvarTongSoThucThu_VND
                        End If
                        If mvarCCMadeBy.ID = 5 Then
                            nJCB = mvarTongSoThucThu_VND
                        End If
                        If mvarCCMadeBy.Ten.ToUpper = "CHINA" Then
                            nChina = mvarTongSoThucThu_VND
                        End If
                    End If
                    If mvarPaymentMethod.ID = 3 Then
                        nCL = mvarTongSoThucThu_VND
                    End If
                    If mvarPaymentMethod.ID = 4 Then
                        nGL = mvarTongSoThucThu_VND
                    End If
                    If mvarPaymentMethod.ID = 5 Then
                        nHA = mvarTongSoThucThu_VND
                    End If
                    If mvarPaymentMethod.ID = 6 Then
                        nEnt = mvarTongSoThucThu_VND
                    End If
                End If

            End If
            TimSoTienTheoPhuongThucThanhToan = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Accumulating form of the bucket split. Each hit adds the amount rounded to two decimals and
    ''' one to the matching count, so it can be called once per bill over a whole list. The
    ''' parameter order differs from the assigning overload: nChina comes before nCL here.
    ''' </summary>
    Public Function TimSoTienTheoPhuongThucThanhToan(ByRef nUSD As Double,
                                              ByRef nVND As Double,
                                              ByRef nAMEX As Double, ByRef nDINR As Double,
                                              ByRef nVISA As Double,
                                              ByRef nMast As Double, ByRef nJCB As Double,
                                              ByRef nChina As Double,
                                              ByRef nCL As Double,
                                              ByRef nGL As Double,
                                              ByRef nHA As Double,
                                              ByRef nEnt As Double,
                                              ByRef nCountUSD As Integer,
                                              ByRef nCountVND As Integer,
                                              ByRef nCountVISA As Integer,
                                              ByRef nCountMAST As Integer,
                                              ByRef nCountAMEX As Integer,
                                              ByRef nCountDINR As Integer,
                                              ByRef nCountJCB As Integer,
                                              ByRef nCountChina As Integer,
                                              ByRef nCountCL As Integer,
                                              ByRef nCountGL As Integer,
                                              ByRef nCountHA As Integer,
                                              ByRef nCountENT As Integer, ByVal IsDraftOnly As BFOChiTietGiaoDichNhaHang.TypeFlagTypeChiTietGGNH, ByRef nIDTienNgamDinh As Integer) As Boolean
        Try
            If mvarCapDo = IsDraftOnly Then
                ' The source field is chosen by the default currency exactly as in the assigning
                ' overload; only the accumulation and the counts differ.
                If nIDTienNgamDinh = mLib.mOptTienUSD Then
                    If mvarPaymentMethod.ID = mLib.mOptIDCash Then
                        If mvarLoaiTienThanhToan.ID = 1 Then
                            nVND = nVND + Math.Round(mvarTongSoThucThu, 2)
                            nCountVND = nCountVND + 1
                        End If
                        If mvarLoaiTienThanhToan.ID = 2 Then
                            nUSD = nUSD + Math.Round(mvarTongSoThucThu, 2)
                            nCountUSD = nCountUSD + 1
                        End If
                    End If
                    If mvarPaymentMethod.ID = mLib.mOptIDCreditCard Then
                        If mvarCCMadeBy.ID = 1 Then
                            nVISA = nVISA + Math.Round(mvarTongSoThucThu, 2)
                            nCountVISA = nCountVISA + 1
                        End If
                        If mvarCCMadeBy.ID = 2 Then
                            nMast = nMast + Math.Round(mvarTongSoThucThu, 2)
                            nCountMAST = nCountMAST + 1
                        End If
                        If mvarCCMadeBy.ID = 3 Then
                            nAMEX = nAMEX + Math.Round(mvarTongSoThucThu, 2)
                            nCountAMEX = nCountAMEX + 1
                        End If
                        If mvarCCMadeBy.ID = 4 Then
                            nDINR = nDINR + Math.Round(mvarTongSoThucThu, 2)
                            nCountDINR += 1
                        End If
                        If mvarCCMadeBy.ID = 5 Then
                            nJCB = nJCB + Math.Round(mvarTongSoThucThu, 2)
                            nCountJCB = nCountJCB + 1
                        End If
                        ' This name test trims the issuer name, which the assigning overload does
                        ' not, and it runs in addition to the ID tests.
                        If mvarCCMadeBy.Ten.ToUpper.Trim = "CHINA" Then
                            nChina = nChina + Math.Round(mvarTongSoThucThu, 2)
                            nCountChina = nCountChina + 1
                        End If
                    End If
                    If mvarPaymentMethod.ID = 3 Then
                        nCL = nCL + Math.Round(mvarTongSoThucThu, 2)
                        nCountCL = nCountCL + 1
                    End If
                    If mvarPaymentMethod.ID = 4 Then
                        nGL = nGL + Math.Round(mvarTongSoThucThu, 2)
                        nCountGL = nCountGL + 1
                    End If
                    If mvarPaymentMethod.ID = 5 Then
                        nHA = nHA + Math.Round(mvarTongSoThucThu, 2)
                        nCountHA = nCountHA + 1
                    End If
                    If mvarPaymentMethod.ID = 6 Then
                        nEnt = nEnt + Math.Round(mvarTongSoThucThu, 2)
                        nCountENT = nCountENT + 1
                    End If
                Else
                    If mvarPaymentMethod.ID = mLib.mOptIDCash Then
                        If mvarLoaiTienThanhToan.ID = 1 Then
                            nVND = nVND + Math.Round(mvarTongSoThucThu_VND, 2)
                            nCountVND = nCountVND + 1
                        End If
                        If mvarLoaiTienThanhToan.ID = 2 Then
                            nUSD = nUSD + Math.Round(mvarTongSoThucThu_VND, 2)
                            nCountUSD = nCountUSD + 1
                        End If
                    End If
                    If mvarPaymentMethod.ID = mLib.mOptIDCreditCard Then
                        If mvarCCMadeBy.ID = 1 Then
                            nVISA = nVISA + Math.Round(mvarTongSoThucThu_VND, 2)
                            nCountVISA = nCountVISA + 1
                        End If
                        If mvarCCMadeBy.ID = 2 Then
                            nMast = nMast + Math.Round(mvarTongSoThucThu_VND, 2)
                            nCountMAST = nCountMAST + 1
                        End If
                        If mvarCCMadeBy.ID = 3 Then
                            nAMEX = nAMEX + Math.Round(mvarTongSoThucThu_VND, 2)
                            nCountAMEX += 1
                        End If
                        If mvarCCMadeBy.ID = 4 Then
                            nDINR = nDINR + Math.Round(mvarTongSoThucThu_VND, 2)
                            nCountDINR += 1
                        End If
                        If mvarCCMadeBy.ID = 5 Then
                            nJCB = nJCB + Math.Round(mvarTongSoThucThu_VND, 2)
                            nCountJCB += 1
                        End If
                        If mvarCCMadeBy.Ten.ToUpper.Trim = "CHINA" Then
                            nChina = nChina + Math.Round(mvarTongSoThucThu_VND, 2)
                            nCountChina += 1
                        End If
                    End If
                    If mvarPaymentMethod.ID = 3 Then
                        nCL = nCL + Math.Round(mvarTongSoThucThu_VND, 2)
                        nCountCL += 1
                    End If
                    If mvarPaymentMethod.ID = 4 Then
                        nGL = nGL + Math.Round(mvarTongSoThucThu_VND, 2)
                        nCountGL += 1
                    End If
                    If mvarPaymentMethod.ID = 5 Then
                        nHA = nHA + Math.Round(mvarTongSoThucThu_VND, 2)
                        nCountHA += 1
                    End If
                    If mvarPaymentMethod.ID = 6 Then
                        nEnt = nEnt + Math.Round(mvarTongSoThucThu_VND, 2)
                        nCountENT += 1
                    End If
                End If
            End If
            TimSoTienTheoPhuongThucThanhToan = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function


    ''' <summary>
    ''' Fills one cashier report row in place, so rowVal must hold at least 25 entries. The
    ''' function's own return value is never set; results come back only through rowVal.
    ''' </summary>
    Friend Function ConvertToRowValueToPrintCashierControl(ByRef rowVal As Object(), ByVal IsDarftOnly As BFOChiTietGiaoDichNhaHang.TypeFlagTypeChiTietGGNH, ByRef nIDTienNgamDinh As Integer) As Object
        Try
            Dim nFood As Double
            Dim nBev As Double
            Dim nMisc As Double
            'Ma hoa don hien thi cu - theo DB
            rowVal(0) = ID
            rowVal(1) = mvarSo
            'Run Audit
            rowVal(23) = mvarID
            rowVal(24) = mvarAutoID
            ' Food, beverage and misc start at zero on every call and are summed only from lines
            ' whose FlagType matches the filter.
            TimSoTienTheoLoai(nFood, nBev, nMisc, IsDarftOnly)
            rowVal(2) = nFood
            rowVal(3) = nBev
            rowVal(4) = nMisc
            ' Entries 5 to 9 (service charge, VAT, discount, tips, collected total) are written
            ' only when CapDo matches. Otherwise they keep whatever the caller's array held. The
            ' total is the VND figure when the default currency is mLib.mOptTienVND.
            If mvarCapDo = IsDarftOnly Then
                rowVal(5) = mvarServicesCharge
                rowVal(6) = mvarVATCharge
                rowVal(7) = mvarSoTienGiamTru
                rowVal(8) = mvarTips
                If nIDTienNgamDinh = mLib.mOptTienVND Then
                    rowVal(9) = mvarTongSoThucThu_VND
                Else
                    rowVal(9) = mvarTongSoThucThu
                End If
            End If
            Dim nFoodUSD As Double
            Dim nVNDUSD As Double
            Dim nAMEXUSD As Double
            Dim nDINRUSD As Double
            Dim nVISAUSD As Double
            Dim nMastUSD As Double
            Dim nJCBUSD As Double

            Dim nCLUSD As Double
            Dim nGLUSD As Double
            Dim nHAUSD As Double
            Dim nENTUSD As Double
            'US Account
            nFoodUSD = TimSoTienTheoPhuongThucThanhToan("90002", IsDarftOnly)
            nVNDUSD = TimSoTienTheoPhuongThucThanhToan("90001", IsDarftOnly)
            'Tim so tien theo Ex_Type
            nAMEXUSD = TimSoTienTheoPhuongThucThanhToan("90005", IsDarftOnly)
            nDINRUSD = TimSoTienTheoPhuongThucThanhToan("90006", IsDarftOnly)
            nVISAUSD = TimSoTienTheoPhuongThucThanhToan("90003", IsDarftOnly)
            nMastUSD = TimSoTienTheoPhuongThucThanhToan("90004", IsDarftOnly)

            nJCBUSD = TimSoTienTheoPhuongThucThanhToan("90007", IsDarftOnly)
            '---------------------Them City Ledger, Hause Lead Y 
            'cong ty tra cham
            nCLUSD = TimSoTienTheoPhuongThucThanhToan("90008", IsDarftOnly)
            'cong ty ky quy
            nGLUSD = TimSoTienTheoPhuongThucThanhToan("90009", IsDarftOnly)
            'Hausekeeper
            nHAUSD = TimSoTienTheoPhuongThucThanhToan("90011", IsDarftOnly)
            nENTUSD = TimSoTienTheoPhuongThucThanhToan("90010", IsDarftOnly)
            'OTHERS
            Dim nOthersUSD As Double
            nOthersUSD = TimSoTienTheoPhuongThucThanhToan("90012", IsDarftOnly)
            Dim nChinaUSD1 As Double
            nChinaUSD1 = TimSoTienTheoPhuongThucThanhToan("90013", IsDarftOnly)
            '---------------------Them City Ledger, Hause Lead Y 
            'gan du lieu
            rowVal(10) = nFoodUSD
            rowVal(11) = nVNDUSD
            rowVal(12) = nAMEXUSD
            rowVal(13) = nDINRUSD
            rowVal(14) = nVISAUSD
            rowVal(15) = nMastUSD
            rowVal(16) = nJCBUSD
            rowVal(17) = nCLUSD
            rowVal(18) = nGLUSD
            rowVal(19) = nHAUSD
            rowVal(20) = nENTUSD
            rowVal(21) = nOthersUSD
            rowVal(22) = nChinaUSD1
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Catalogue table that both constructors bind Company to.
    ''' </summary>
    Private Const TABLE_KhachHang As String = "DMUC_CHKhachHang"
    Private mvarSpecialsTaxRate As Double, mvarSpecialsTaxValue As Double
    Private mvarOtherRate As Double, mvarOtherRateValue As Double
    Private mvarNguoiDung2 As BNH_SECURYTY05.BSNguoiDung
    Private mvarTGTN2 As Date
    '------------------------------------------------
    Private mvarDonViTienFO As Integer
    Private mvarIsApplySpecials As TypeApplySpecial
    Private mvarPosition As Integer
    Private mvarIsVAT As Boolean
    Private mvarIsCS As Boolean
    Private mvarColOption As SyviVex.BLColHotelOptions
    Private mvarColOrder As FentaNor.BLColMaTenParent
    Private mvarCompany As BL05KhachHang1.BLKhachHang1
    Private mvarRecID_PH11 As Double
    Private mvarRecID_PH15 As Double
    ''' <summary>
    ''' GUID and payment-code fields start as Guid.Empty and "" rather than Nothing, so the Trim
    ''' calls in the IsPaid… properties work on a fresh instance.
    ''' </summary>
    Private mvarGUID As Guid = Guid.Empty
    Private mvarTableGUID As Guid = Guid.Empty
    Private mvarPaymentBy As String = ""
    Private mvarPaymentValue As Double
    Private mvarPaymentBy2 As String = ""
    Private mvarPaymentValue2 As Double
    Private mvarPaymentBy3 As String = ""
    Private mvarPaymentValue3 As Double
    Private mvarMemberGUID As Guid = Guid.Empty
    Private mvarPrepaidValue As Double
    Private mvarSoLanIn2 As Integer
    Private mvarServicesChargeRate As Double
    Private mvarVATChargeRate As Double
    Private mvarDevice As Guid = Guid.Empty

    Private mvarAuthenCode As Guid = Guid.Empty
    Private mvarParentGuid As Guid = Guid.Empty
    Private mvarStatus As Integer
    Private mvarProCode As String = ""
    Private mvarProCode2 As String = ""
    Private mvarDepGUID As Guid = Guid.Empty
    Private mvarDepValue As Double = 0
    Private mvarIsDiscountAllBill As Boolean = False
    Private mvarIsAbsoluteDiscount As Boolean = False
    Private mvarPromotion As Guid = Guid.Empty
    Private mvarPromotion2 As Guid = Guid.Empty
    Private mvarPromotion3 As Guid = Guid.Empty
    Private mvarPromotion4 As Guid = Guid.Empty
    Private mvarIsReserved As Boolean = False
    Private mvarAutoID As Integer = 0
    Private mvarKindOfBill As String = ""
    ''' <summary>
    ''' Returns a new bill whose ID is 0 and GUID empty, because neither is copied, so saving it
    ''' inserts a new row with a fresh GUID. Reference-typed members (lookup indexes, users,
    ''' restaurant, table) are assigned, not cloned, so both bills share those objects. Company,
    ''' Promotion and several other fields are not copied. With IsSave the copy is saved at once
    ''' through the SQL or OleDb Save chosen by IsAccess. On error a message is shown and Nothing is
    ''' returned.
    ''' </summary>
    Public Overloads Function [Copy](Optional ByVal IsAccess As Boolean = False, Optional ByVal IsSave As Boolean = False) As BFOGiaoDichNhaHang
        Try

            Copy = New BFOGiaoDichNhaHang
            Copy.BanSo = mvarBanSo
            Copy.CapDo = mvarCapDo
            Copy.CCMadeBy = mvarCCMadeBy
            Copy.DataIOMethod = DataIOMethod

            Copy.DBWork = DBWork
            Copy.DienGiai = mvarDienGiai
            Copy.DonViTienTe = mvarDonViTienTe
            Copy.FromFO = mvarFromFO
            Copy.GhiChu = mvarGhiChu
            Copy.IsCorrection = mvarIsCorrection
            Copy.IsCounted = mvarIsCounted
            Copy.IsCreateFolio = mvarIsCreateFolio
            Copy.IsReadOnly = IsReadOnly
            Copy.IsSpyAction = mvarIsSpyAction
            Copy.KhachHang = mvarKhachHang
            Copy.KieuThanhToan = mvarKieuThanhToan
            Copy.LoaiTienThanhToan = mvarLoaiTienThanhToan
            Copy.LyDoGiam = mvarLyDoGiam
            Copy.MaSoThueKhach = mvarMaSoThueKhach
            Copy.NgayThang = mvarNgayThang
            Copy.NguoiDung = mvarNguoiDung
            Copy.NguoiPhucVu = mvarNguoiPhucVu
            Copy.NhaHang = mvarNhaHang
            Copy.NightAuditorRun = mvarNightAuditorRun
            Copy.Parent = mvarParent
            Copy.PrinterName = mvarPrinterName
            Copy.ReportFileName = mvarReportFileName
            Copy.ReportFileNameFull = mvarReportFileNameFull
            Copy.ReportFileNameOrder = mvarReportFileNameOrder
            Copy.RoomNo = mvarRoomNo
            Copy.ServicesCharge = mvarServicesCharge
            Copy.So = mvarSo
            Copy.SoBan = mvarSoBan
            Copy.SoDauNgay = mvarSoDauNgay
            Copy.SoLanIn = mvarSoLanIn
            Copy.SoNguoi = mvarSoNguoi
            Copy.SoTienGiamTru = mvarSoTienGiamTru
            Copy.StatusRecord = mvarStatusRecord
            Copy.TableName = TableName
            Copy.TGTN = mvarTGTN
            Copy.ThanhTien = mvarThanhTien
            Copy.Tips = mvarTips

            Copy.Title = Title
            Copy.TongSoThucThu = mvarTongSoThucThu
            Copy.TongSoThucThu_VND = mvarTongSoThucThu_VND
            Copy.TongSoTien = mvarTongSoTien
            Copy.TyGia = mvarTyGia
            Copy.TyLeGiamTru = mvarTyLeGiamTru
            Copy.VATCharge = mvarVATCharge
            Copy.VATDefault = mvarVATDefault
            Copy.MaTK = mvarMaTK
            Copy.PaymentBy = mvarPaymentBy
            Copy.PaymentBy2 = mvarPaymentBy2
            Copy.PaymentBy3 = mvarPaymentBy3
            Copy.PaymentValue = mvarPaymentValue
            Copy.PaymentValue2 = mvarPaymentValue2
            Copy.PaymentValue3 = mvarPaymentValue3
            Copy.SoLanIn2 = mvarSoLanIn2

            '*****************************************************
            'Copy collection
            For Each mFrom As BFOChiTietGiaoDichNhaHang In mvarColChiTiet
                Dim mO As New BFOChiTietGiaoDichNhaHang
                mO.DBWork = mFrom.DBWork
                ' Each line is copied through its own Copy(False) and added to the new bill's
                ' collection.
                mO = mFrom.Copy(False)
                Copy.ColChiTiet.Add(mO)
            Next
            ' Orders are rebuilt with ID 0 and Parent 0 so they are inserted again, and the copy's
            ' Save sets their Parent.
            For Each mFrom As FentaNor.BLMaTenParent In mvarColOrder
                Dim mto As New FentaNor.BLMaTenParent("DATA_FBCaptainOrder")
                mto.DBWork = mFrom.DBWork
                mto.ID = 0
                mto.Parent = 0
                mto.Ma = mFrom.Ma
                mto.Ten = mFrom.Ten
                mto.GhiChu = mFrom.GhiChu
                Copy.ColOrder.Add(mto)
            Next
            ' Without IsSave the copy exists only in memory, and its lines and orders are unsaved.
            If IsSave = True Then
                If Not IsAccess Then
                    Copy.Save()
                Else
                    Copy.Save(True)
                End If

            End If
            Return Copy
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title,
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Posts the bill's VND total to a guest folio, with the first line's item name in the
    ''' description. A bill with no ID, no payment or no lines returns Nothing. The folio is saved
    ''' before it is returned, and on error a message is shown and Nothing is returned.
    ''' </summary>
    Public Function CreateToFolioGuest_Ticket(ByRef sLocationCode As String, ByRef sAccountCode As String, ByRef sAccountName As String, ByRef nIDInHouse As Integer, ByRef nGuestID As Integer, Optional bToThanhTien1 As Boolean = False) As BHMFolio.BFOFolio
        Try
            If mvarID <= 0 Or (Not IsPaid) Then Return Nothing
            If mvarColChiTiet.Count <= 0 Then Return Nothing
            Dim mo As New BHMFolio.BFOFolio
            mo.DBWork = DBWork
            'Chuyen du lieu
            mo.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer
            'Thiết lập giá trị cho transfer
            If nIDInHouse > 0 And mvarPaymentMethod.ID = 4 Then
                mo.InHouse = nIDInHouse
                mo.Parent = BHMFolio.BFOGroupFolio.GetFirstGroupFolio(DBWork, nIDInHouse)
            Else
                mo.InHouse = 0
                mo.Parent = 0
            End If


            mo.FlagType = BHMDefine05.BHMDefineTypeObject.TypeFlagTypePost.FolioGuest ' 0
            mo.FlagParent = CType(7, BHMDefine05.BHMDefineTypeObject.TypeFlagParent)
            mo.ParentRoot = mvarID
            mo.NguoiDung = mvarNguoiDung
            mo.NgayThang = mvarNgayThang
            mo.Ma = mvarSo
            mo.SoPhong = mvarRoomNo
            mo.Location = sLocationCode
            'Xét đây là việc làm bút toán chuyển từ tiền phạt sang phòng
            If bToThanhTien1 Then
                ' In the correction posting the amount goes into ThanhTien1, ThanhTien is 0, the
                ' status is Invalid and the description starts with "CORR: ". The normal posting
                ' below mirrors this with ThanhTien and Valid.
                mo.ThanhTien1 = Math.Round(mvarTongSoThucThu_VND, 2)
                mo.ThanhTien1VND = Math.Round(mvarTongSoThucThu_VND, 2)
                mo.ThanhTien = 0
                ' The description's number is So when it is not blank, else IDPrint when above
                ' zero, else ID. For example, a blank So and IDPrint 57 give "<item name> - #57".
                If mvarSo.Trim <> "" Then
                    mo.DienGiai = "CORR: " & mvarColChiTiet(0).HangHoa.Ten.Trim & " - #" & mvarSo.Trim
                Else
                    If mvarIDAuto > 0 Then
                        mo.DienGiai = "CORR: " & mvarColChiTiet(0).HangHoa.Ten.Trim & " - #" & CStr(mvarIDAuto)
                    Else
                        mo.DienGiai = "CORR: " & mvarColChiTiet(0).HangHoa.Ten.Trim & " - #" & CStr(mvarID)
                    End If

                End If
                mo.Status = BHMDefine05.BHMDefineTypeObject.TypeStatus.Invalid ' 1
            Else
                mo.ThanhTien = Math.Round(mvarTongSoThucThu_VND, 2)
                mo.ThanhTienVND = Math.Round(mvarTongSoThucThu_VND, 2)
                mo.ThanhTien1 = 0
                If mvarSo.Trim <> "" Then
                    mo.DienGiai = mvarColChiTiet(0).HangHoa.Ten.Trim & " - #" & mvarSo.Trim
                Else
                    If mvarIDAuto > 0 Then
                        mo.DienGiai = mvarColChiTiet(0).HangHoa.Ten.Trim & " - #" & CStr(mvarIDAuto)
                    Else
                        mo.DienGiai = mvarColChiTiet(0).HangHoa.Ten.Trim & " - #" & CStr(mvarID)
                    End If

                End If
                mo.Status = BHMDefine05.BHMDefineTypeObject.TypeStatus.Valid ' 0
            End If
            'Cả 02 đều hợp lệ, qui ước qua FO mới assign
            GetServeDate(mo.DateCreate, DBWork)
            'Phần thông tin này chuyển qua lập trình, khi tạo folio thì chuyển sẵn
            mo.Guest = nGuestID
            ' Tag, FlagType and account code are set last, after the amount and description;
            ' FlagType is assigned the same value twice.
            mo.Tag = TypeTagDetailsObject.NGoaiHang ' 3
            mo.FlagType = TypeFlagTypePost.FolioGuest
            mo.MaTK = sAccountCode
            mo.IDChild = mvarNhaHang.ID
            mo.Save()
            Return mo
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error Where Tranfer to Guest Folio", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Similar to CreateToFolioGuest_Ticket, but the only preconditions are a saved ID and a
    ''' payment method above zero, with no IsPaid check and no line check. The description uses
    ''' sAccountName rather than an item name, and ThanhTien takes the non-VND total while
    ''' ThanhTienVND takes the VND total.
    ''' </summary>
    Public Function CreateToFolioGuest1(ByRef sLocationCode As String, ByRef sAccountCode As String, ByRef sAccountName As String, ByRef nIDInHouse As Integer, ByRef nGuestID As Integer, Optional bToThanhTien1 As Boolean = False) As BHMFolio.BFOFolio
        Try
            If mvarID <= 0 Or mvarPaymentMethod.ID <= 0 Then Return Nothing
            Dim mo As New BHMFolio.BFOFolio

            mo.DBWork = DBWork
            'Chuyen du lieu
            mo.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer
            'Thiết lập giá trị cho transfer
            If nIDInHouse > 0 And mvarPaymentMethod.ID = 4 Then
                mo.InHouse = nIDInHouse
                mo.Parent = BHMFolio.BFOGroupFolio.GetFirstGroupFolio(DBWork, nIDInHouse)
            Else
                mo.InHouse = 0
                mo.Parent = 0
            End If


            mo.FlagType = BHMDefine05.BHMDefineTypeObject.TypeFlagTypePost.FolioGuest ' 0
            mo.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.Restaurant
            mo.ParentRoot = mvarID
            mo.NguoiDung = mvarNguoiDung
            mo.NgayThang = mvarNgayThang
            mo.Ma = mvarSo
            mo.SoPhong = mvarRoomNo
            mo.Location = sLocationCode
            'Xét đây là việc làm bút toán chuyển từ tiền phạt sang phòng
            If bToThanhTien1 Then
                mo.ThanhTien1 = Math.Round(mvarTongSoThucThu, 2)
                mo.ThanhTien1VND = Math.Round(mvarTongSoThucThu_VND, 2)
                mo.ThanhTien = 0
                ' IIf yields So when it is not blank and otherwise the numeric ID. IDPrint is not
                ' consulted here.
                mo.DienGiai = "CORR: " & sAccountName & " - #" & IIf(mvarSo.Trim <> "", mvarSo.Trim, mvarID)
                mo.Status = BHMDefine05.BHMDefineTypeObject.TypeStatus.Invalid ' 1
            Else
                mo.ThanhTien = Math.Round(mvarTongSoThucThu, 2)
                mo.ThanhTienVND = Math.Round(mvarTongSoThucThu_VND, 2)
                mo.ThanhTien1 = 0
                mo.DienGiai = sAccountName & " - #" & IIf(mvarSo.Trim <> "", mvarSo.Trim, mvarID)
                mo.Status = BHMDefine05.BHMDefineTypeObject.TypeStatus.Valid ' 0
            End If
            GetServeDate(mo.DateCreate, DBWork)
            'Phần thông tin này chuyển qua lập trình, khi tạo folio thì chuyển sẵn
            mo.Guest = nGuestID
            mo.Tag = TypeTagDetailsObject.NGoaiHang ' 3
            mo.FlagType = TypeFlagTypePost.FolioGuest
            mo.MaTK = sAccountCode
            mo.IDChild = mvarNhaHang.ID
            mo.Save()
            Return mo
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error Where Tranfer to Guest Folio", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Posts the bill's payment to the cash desk. It needs a saved, paid bill that is not marked
    ''' Incorrect and an open DBWork, and returns Nothing otherwise. The saved folio is returned.
    ''' </summary>
    Public Function CreatePaymentToFO1(ByRef sLocationCode As String, ByRef sAccountCode As String, ByRef sAccountName As String, ByRef sAccountCodeRevenue As String, Optional ByRef bIsCorrection As Boolean = False) As BHMFolio.BFOFolio
        Try
            If mvarID <= 0 Or Not IsPaid Then Return Nothing
            If mvarStatusRecord = TypeStatusRecord.Incorrect Then Return Nothing
            If DBWork Is Nothing Then Return Nothing
            Dim mo As New BHMFolio.BFOFolio
            mo.DBWork = DBWork
            mo.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer
            mo.FlagType = BHMDefine05.BHMDefineTypeObject.TypeFlagTypePost.FolioGuest ' 0
            mo.FlagParent = BHMDefine05.BHMDefineTypeObject.TypeFlagParent.Reservation_Cashier ' 9
            mo.ParentRoot = mvarID
            mo.NguoiDung = mvarNguoiDung
            mo.NgayThang = mvarNgayThang
            mo.Ma = mvarSo
            mo.SoPhong = mvarRoomNo
            '-------------------------Them phan Correction
            If bIsCorrection Then
                If mvarSo.Trim <> "" Then
                    mo.DienGiai = "CORRECTION: " & sAccountName & " - #" & mvarSo.Trim
                Else
                    If mvarIDAuto > 0 Then
                        mo.DienGiai = "CORRECTION: " & sAccountName & " - #" & CStr(mvarIDAuto)

                    Else
                        mo.DienGiai = "CORRECTION: " & sAccountName & " - #" & CStr(mvarID)
                    End If

                End If
            Else
                If mvarSo.Trim <> "" Then
                    mo.DienGiai = sAccountName & " - #" & mvarSo.Trim
                Else
                    If mvarIDAuto > 0 Then
                        mo.DienGiai = sAccountName & " - #" & CStr(mvarIDAuto)
                    Else
                        mo.DienGiai = sAccountName & " - #" & CStr(mvarID)
                    End If
                End If
            End If

            'Them so luong dua phuong thuc thanh toan vao, de phuc vu cho viec report
            mo.SoLuong = PaymentMethod.ID
            '----------------------------------------------------

            mo.Location = sLocationCode
            'Bỏ phần thuế và phí dịch vụ vì không chi tiết nó đến hạng mục dịch vụ, chỉ quy ước đủ giá trị là Ok
            GetServeDate(mo.DateCreate, DBWork)
            mo.Tag = BHMDefine05.BHMDefineTypeObject.TypeTagDetailsObject._9_Thanh_Toan
            mo.Status = BHMDefine05.BHMDefineTypeObject.TypeStatus.Valid ' 0
            mo.FlagType = BHMDefine05.BHMDefineTypeObject.TypeFlagTypePost.FolioGuest ' 0
            'Phần loại này  dùng để lưu thông tin payMethod, vì vậy mà tạo report dạ7 chỉ nên truyền qua nó

            mo.IDChild = GetChildCode
            mo.DonVi = sAccountCodeRevenue

            mo.MaTK = sAccountCode
            ' The amount side is the reverse of the guest folio methods: a normal payment goes
            ' into ThanhTien1, and a correction goes into ThanhTien. The rounded value goes into
            ' the base column and the unrounded VND value into the VND column.
            If bIsCorrection Then
                mo.ThanhTien = Math.Round(Me.TongSoThucThu_VND, 2)
                mo.ThanhTienVND = Me.TongSoThucThu_VND
            Else
                mo.ThanhTien1 = Math.Round(Me.TongSoThucThu_VND, 2)
                mo.ThanhTien1VND = Me.TongSoThucThu_VND
            End If

            mo.Save()
            Return mo
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Creates a VAT invoice from a saved, paid bill. Bills paid with either of the two codes
    ''' checked just below get no invoice. An early exit returns False, because Nothing converts to
    ''' False for a Boolean result.
    ''' </summary>
    Public Function CreateToInvoiceVAT(ByRef sLoactionCode As String, ByVal mOptCurrencyCode As Integer) As Boolean
        Try
            If mvarID = 0 Then Return Nothing
            If Not IsPaid Then Return Nothing
            If IsPaidENT Or IsPaidHSU Then Return Nothing
            Dim mInv As New BHMFolio.BFOInvoiceVAT
            'Chuyen du lieu
            mInv.DBWork = DBWork
            'Thiết lập giá trị cho transfer
            mInv.So = mvarSo
            GetServeDate(mInv.NgayThang, DBWork)
            mInv.ParentRoot = mvarID

            mInv.Folio = mvarID
            mInv.NguoiDung = mvarNguoiDung
            mInv.Company = mvarDienGiai
            mInv.Address = mvarGhiChu
            mInv.VATCode = mvarMaSoThueKhach
            ' With currency code 1 the VND total is split, otherwise the non-VND total, treating
            ' 10% as included. For example, 110000 / 1.1 gives 100000 net and 10000 tax. The tax
            ' is the rounded remainder, so net plus tax always equals the rounded total.
            If mOptCurrencyCode = 1 Then
                mInv.SoTien = Math.Round(mvarTongSoThucThu_VND / 1.1, 2)
                mInv.SoTienThue = Math.Round(mvarTongSoThucThu_VND - mInv.SoTien, 2)
            Else
                mInv.SoTien = Math.Round(mvarTongSoThucThu / 1.1, 2)
                mInv.SoTienThue = Math.Round(mvarTongSoThucThu - mInv.SoTien, 2)
            End If

            mInv.IsContinue = False
            mInv.PTThanhToan = GetPaymentFullName
            ' A blank customer name is replaced by the fixed text shown here.
            If mvarKhachHang.Trim <> "" Then
                mInv.GuestName = mvarKhachHang
            Else
                mInv.GuestName = "Khách ngoài"
            End If
            ' CapDo starts as the payment method ID and becomes 4 whenever any slot holds the code
            ' checked by IsPaidGuestLedger.
            mInv.CapDo = mvarPaymentMethod.ID
            If IsPaidGuestLedger Then
                mInv.CapDo = 4
            End If
            ' The first true case wins, so a bill with several slot codes is labelled by the
            ' earliest one in this order. When none match, the joined code string from
            ' GetPaymentFullName stays.
            Select Case True
                Case Me.IsPaidCityLedger
                    mInv.PTThanhToan = "Trả chậm"
                Case Me.IsPaidGuestLedger
                    mInv.PTThanhToan = "Chuyển sang HĐ phòng"
                Case Me.IsPaidAMEX
                    mInv.PTThanhToan = "AMEX"
                Case Me.IsPaidDINNER
                    mInv.PTThanhToan = "DINNER"
                Case Me.IsPaidJCB
                    mInv.PTThanhToan = "JCB"
                Case Me.IsPaidMASTER
                    mInv.PTThanhToan = "MASTER"
                Case Me.IsPaidVISA
                    mInv.PTThanhToan = "VISA"
                Case Me.IsPaidOTHERS
                    mInv.PTThanhToan = "OTHERS CARD"
                Case Me.IsPaidVND
                    mInv.PTThanhToan = "Tiền mặt - VNĐ"
                Case Me.IsPaidUSD
                    mInv.PTThanhToan = "Tiền mặt - USD"

            End Select
            mInv.GroupMe = 1
            mInv.FlagType = sLoactionCode
            mInv.InHouse = 0
            mInv.Save()

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Create FB", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Sets the header status and every line's Status to the same numeric value; the line status is
    ''' a different enum type, and the value is converted under Option Strict Off. Nothing is
    ''' written to the database here.
    ''' </summary>
    Public Function SetStatus(ByVal nStatus As TypeStatusRecord) As Boolean
        Try
            mvarStatusRecord = nStatus
            For Each mO As BFOChiTietGiaoDichNhaHang In mvarColChiTiet
                mO.Status = nStatus
            Next
            SetStatus = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Marks the header and every line Incorrect in memory only; a save or UpdateStatusRecord has
    ''' to follow to store it.
    ''' </summary>
    Public Function SetStatusIncorrect() As Boolean
        Try
            mvarStatusRecord = TypeStatusRecord.Incorrect ' Incorrect
            For Each mO As BFOChiTietGiaoDichNhaHang In mvarColChiTiet
                mO.Status = BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Incorrect
            Next
            SetStatusIncorrect = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Writes only the second print counter with a plain UPDATE on the fixed table name. The row is
    ''' found by GUID when one is known, else by ID. On error a message is shown and the result is
    ''' False.
    ''' </summary>
    Public Function Update_SoLanIn2() As Boolean
        Try
            Dim mySQLCommand As New SqlCommand
            Dim strSQL As String
            If mvarGUID = Guid.Empty Then
                strSQL = "Update DATA_FOGiaoDichNhaHang SET SoLanIn2 = @SoLanIn2 Where ID = @ID"
                mySQLCommand.Parameters.AddWithValue("@ID", mvarID)
            Else
                strSQL = "Update DATA_FOGiaoDichNhaHang SET SoLanIn2 = @SoLanIn2 Where GUID = @GUID"
                mySQLCommand.Parameters.AddWithValue("@GUID", mvarGUID)
            End If
            mySQLCommand.Parameters.AddWithValue("@SoLanIn2", mvarSoLanIn2)

            mySQLCommand.CommandText = strSQL
            mySQLCommand.Connection = DBWork
            mySQLCommand.CommandType = CommandType.Text
            mySQLCommand.ExecuteNonQuery()
            Update_SoLanIn2 = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, "GiaoDichNhaHang: Update SoLanIn2", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Writes only So, using the same GUID-or-ID key choice as Update_SoLanIn2.
    ''' </summary>
    Public Function Update_So() As Boolean
        Try
            Dim mySQLCommand As New SqlCommand
            Dim strSQL As String
            If mvarGUID = Guid.Empty Then
                strSQL = "Update DATA_FOGiaoDichNhaHang SET So = @So Where ID = @ID"
                mySQLCommand.Parameters.AddWithValue("@ID", mvarID)
            Else
                strSQL = "Update DATA_FOGiaoDichNhaHang SET So = @So Where GUID = @GUID"
                mySQLCommand.Parameters.AddWithValue("@GUID", mvarGUID)
            End If
            mySQLCommand.Parameters.AddWithValue("@So", mvarSo)

            mySQLCommand.CommandText = strSQL
            mySQLCommand.Connection = DBWork
            mySQLCommand.CommandType = CommandType.Text
            mySQLCommand.ExecuteNonQuery()
            Update_So = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, "GiaoDichNhaHang: Update SoLanIn2", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Writes only AutoID, using the same GUID-or-ID key choice as Update_SoLanIn2.
    ''' </summary>
    Public Function Update_AutoID() As Boolean
        Try
            Dim mySQLCommand As New SqlCommand
            Dim strSQL As String
            If mvarGUID = Guid.Empty Then
                strSQL = "Update DATA_FOGiaoDichNhaHang SET AutoID = @AutoID Where ID = @ID"
                mySQLCommand.Parameters.AddWithValue("@ID", mvarID)
            Else
                strSQL = "Update DATA_FOGiaoDichNhaHang SET AutoID = @AutoID Where GUID = @GUID"
                mySQLCommand.Parameters.AddWithValue("@GUID", mvarGUID)
            End If
            mySQLCommand.Parameters.AddWithValue("@AutoID", mvarAutoID)

            mySQLCommand.CommandText = strSQL
            mySQLCommand.Connection = DBWork
            mySQLCommand.CommandType = CommandType.Text
            mySQLCommand.ExecuteNonQuery()
            Update_AutoID = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, "GiaoDichNhaHang: Update AutoID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Shared helper that writes both record IDs for bill nID through its own procedure without
    ''' loading the bill. The default −1 values are passed to the procedure unchanged.
    ''' </summary>
    Public Shared Function Update_RecID(ByRef DBW As SqlConnection, ByRef nID As Integer,
                                        Optional ByRef nRecID_PH11 As Double = -1, Optional ByRef nRecID_PH15 As Double = -1) As Boolean
        Update_RecID = False
        Dim myCommand As New SqlCommand
        myCommand.CommandText = "DATA_FOGiaoDichNhaHang_Update_RecID"
        myCommand.Connection = DBW

        myCommand.Parameters.AddWithValue("@mvarID", nID)
        myCommand.Parameters.AddWithValue("@RecID_PH11", nRecID_PH11)
        myCommand.Parameters.AddWithValue("@RecID_PH15", nRecID_PH15)
        myCommand.CommandType = CommandType.StoredProcedure

        Try
            myCommand.ExecuteNonQuery()
            Update_RecID = True
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, "Update Rec ID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myCommand = Nothing
    End Function
    ''' <summary>
    ''' Turns the payment method, and the currency or card issuer where needed, into the slot code
    ''' that the IsPaid… properties check. For example, method 2 with issuer 3 gives "90005".
    ''' Combinations not listed, such as cash in a third currency, return "".
    ''' </summary>
    Public Function GetAccountCodePayment() As String
        Try
            Select Case PaymentMethod.ID
                Case 1
                    Select Case LoaiTienThanhToan.ID
                        Case 1
                            Return "90001"
                        Case 2
                            Return "90002"
                    End Select
                Case 3
                    Return "90008"
                Case 2
                    Select Case CCMadeBy.ID
                        Case 3
                            Return "90005"
                        Case 4
                            Return "90006"
                        Case 5
                            Return "90007"
                        Case 2
                            Return "90004"
                        Case 1
                            Return "90003"
                        Case 9
                            Return "90012"
                    End Select
                Case 4
                    Return "90009"
                Case 5
                    Return "90011"
                Case 6
                    Return "90010"
            End Select
            Return ""
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Get Payment", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Recomputes every line's discounted value, then takes the gross, discount and net totals from
    ''' the line collection. Service charge and VAT come from the collection too, or are 0 when
    ''' their flag is off. It does not touch the collected totals or the exchange rate, and callers
    ''' read the results from the fields.
    ''' </summary>
    Public Function TinhCacGiaTri(ByVal nTyLeSC As Double, ByVal nTyLeThueTTDB As Double, ByVal nTyLeVAT As Double, Optional bCoTinhSC As Boolean = True, Optional bCoTinhThue As Boolean = True) As Boolean
        For Each mO As BFOChiTietGiaoDichNhaHang In mvarColChiTiet
            mO.TinhGiaTriSauDiscount()
        Next
        mvarThanhTien = mvarColChiTiet.TongThanhTienChuaChietKhau()
        mvarSoTienGiamTru = mvarColChiTiet.TongSoTienChietKhau()
        mvarTongSoTien = mvarColChiTiet.TongThanhTienDaChietKhau()
        If bCoTinhSC = True Then
            mvarServicesCharge = mvarColChiTiet.TongSoTienSC(nTyLeSC, bCoTinhSC)
        Else
            mvarServicesCharge = 0
        End If
        If bCoTinhThue = True Then
            mvarVATCharge = mvarColChiTiet.TongTienThueVAT(nTyLeSC, nTyLeThueTTDB, nTyLeVAT, bCoTinhSC, bCoTinhThue)
        Else
            mvarVATCharge = 0
        End If

    End Function
    '-Día tính chưa tính tới đồng tiền
    Public Function TongGiaTriTinhThueVAT(ByVal nTyLeSC As Double, ByVal nTyLeThueTTDB As Double, Optional bCoTinhSC As Boolean = True, Optional bCoTinhThue As Boolean = True) As Double
        ' Taxable base of the lines as computed by the collection for these rates and flags, with
        ' no currency conversion.
        Return (mvarColChiTiet.TongGiaTriTinhThueVAT(nTyLeSC, nTyLeThueTTDB, bCoTinhSC, bCoTinhThue))
    End Function

    ''' <summary>
    ''' Taxable base plus VAT for the same rates. For example, a base of 1000 with 100 VAT returns
    ''' 1100.
    ''' </summary>
    Public Function TongGiaTriSauThueVAT(ByVal nTyLeSC As Double, ByVal nTyLeThueTTDB As Double, ByVal nTyLeVAT As Double, Optional bCoTinhSC As Boolean = True, Optional bCoTinhThue As Boolean = True) As Double
        Dim nThanhTien As Double = mvarColChiTiet.TongGiaTriTinhThueVAT(nTyLeSC, nTyLeThueTTDB, bCoTinhSC, bCoTinhThue)
        Dim nVAT As Double = mvarColChiTiet.TongTienThueVAT(nTyLeSC, nTyLeThueTTDB, nTyLeVAT, bCoTinhSC, bCoTinhThue)
        Return (nThanhTien + nVAT)

    End Function
    ''' <summary>
    ''' Rebuilds the header totals from the lines using TyleSC, TyleVAT, IsCS, IsVAT and
    ''' IsChongLenThue. For example: gross 1000 at 10% discount gives discount −100 and net 900. SC
    ''' at 5% is 45. VAT at 10% with IsChongLenThue is (900 + 45) × 10% = 94.5, so the total is
    ''' 1039.5.
    ''' </summary>
    Public Function ReCalculatorAmount1() As Boolean
        'Khai bao cac gia tri
        'Tong gia tri
        Dim nThanhTien As Double = Math.Round(mvarColChiTiet.TongThanhTienChuaChietKhau(), 2)
        mvarThanhTien = nThanhTien
        'Ty le giam
        Dim nTL_Giam As Double = mvarTyLeGiamTru
        'So tien giam
        Dim nTM_Giam As Double = -Math.Round((nThanhTien * nTL_Giam / 100), 2)
        mvarSoTienGiamTru = Math.Round(nTM_Giam, 2)
        'Xet o giao dich nay co vat hay khong
        Dim bIsVAT As Boolean = mvarIsVAT
        Dim bIsSC As Boolean = mvarIsCS
        'Phi phuc vu
        mvarTongSoTien = Math.Round(nThanhTien + nTM_Giam, 2)
        If bIsSC = True Then
            mvarServicesCharge = Math.Round(mvarTongSoTien * TyleSC / 100, 2)
        Else
            ' The string "0" is converted to 0.0 under Option Strict Off.
            mvarServicesCharge = "0"
        End If

        'Tinh thue VAT
        If bIsVAT = True Then
            ' With IsChongLenThue, VAT is charged on the service charge plus the net amount;
            ' without it, only on the net amount.
            If IsChongLenThue = True Then
                mvarVATCharge = Math.Round((mvarServicesCharge + mvarTongSoTien) * TyleVAT / 100, 2)
            Else
                mvarVATCharge = Math.Round(mvarTongSoTien * TyleVAT / 100, 2)
            End If

        Else
            mvarVATCharge = "0"

        End If

        'Cuoi cung tim tong so thuc thu
        Dim objOption As New SyviVex.BLTheoDoiTyGia
        objOption.DBWork = DBWork
        objOption.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer
        ' The latest rate between DonViTienFO and the VND currency is loaded on every call and
        ' replaces TyGia.
        objOption.LoadLast(mvarDonViTienFO, mLib.mOptTienVND)

        mvarTyGia = objOption.GiaTri
        Dim nTongSoThuThuc As Double = Math.Round(mvarTongSoTien + mvarServicesCharge + mvarVATCharge, 2)
        ' A USD bill keeps its total as TongSoThucThu and multiplies by the rate for VND; for
        ' example, 1039.5 at a rate of 23000 gives 23908500. Any other currency is treated as
        ' already VND and divided by the rate, and with a rate of 0 the Double division produces
        ' infinity.
        If mvarDonViTienTe.Ten.Trim.ToUpper = "USD" Then
            'Nếu không phải là VND mà là USD thì lưu giá trị USD
            mvarTongSoThucThu = nTongSoThuThuc
            mvarTongSoThucThu_VND = Math.Round(nTongSoThuThuc * mvarTyGia, 2)
        Else
            mvarTongSoThucThu_VND = nTongSoThuThuc
            nTongSoThuThuc = Math.Round(nTongSoThuThuc / mvarTyGia, 2)
            mvarTongSoThucThu = nTongSoThuThuc
        End If
    End Function
End Class
