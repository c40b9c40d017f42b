' Holds the program's shared state, constants and two grid helpers. The constants are database
' table names, display titles paired with "_E" English variants, format strings, setting key names
' and grid column captions. GRID_SET_COLWIDTH and GRID_SAVE_COLWIDTH go through TECS_GET_SETTING
' and TECS_SAVE_SETTING to load and store Xceed grid column widths in the VB settings store.
' Widths are keyed by the namespace and assembly pair, the class name and each column's FieldName.
' A saved width is only read back if GRID_SAVE_COLWIDTH ran earlier with the same three strings;
' otherwise each column gets 50.
Imports FentaNor
Imports DorriVan

Module mConts

    ''' <summary>
    ''' These shared collections and the IsInitedMELREMEX flag start empty or False, and nothing in
    ''' this module assigns them.
    ''' </summary>
    Public mColAllNguyenLieu As MELREMEX_VIEW_DM_NVL_COLL
    Public mColAllNhom As BLColMaTenParent
    Public mColAllHangHoa As BLColVatTu1
    Public IsInitedMELREMEX As Boolean = False
    Public Const sTitleDonViTienTe As String = "Đơn vị tiền tệ"
    Public Const sTitleDonViTienTe_E As String = "Currency Unit"

    Public Const sTitleLoaiPhong As String = "Loại phòng"
    Public Const sTitleLoaiPhong_E As String = "Room Type"

    Public Const sTitleNgonNgu As String = "Ngôn ngữ"
    Public Const sTitleNgonNgu_E As String = "Languagues"

    Public Const sTitleTheTinDung As String = "Thẻ tín dụng"
    Public Const sTitleTheTinDung_E As String = "Credit card"

    Public Const TABLE_GuestType As String = "DMUC_FOGuestType"
    ''' <summary>
    ''' Unlike the table names around it, TABLE_Guest is a field rather than a Const, so it can be
    ''' reassigned at run time. The same holds for GRD_COL_STT.
    ''' </summary>
    Public TABLE_Guest As String = "DATA_FOGuest"
    Public Const TABLE_GuestLanguages As String = "DMUC_CHGuestLanguages"
    Public Const TABLE_GuestTitle As String = "DMUC_FOGuestTitle"
    Public Const TABLE_CCMadeBy As String = "DMUC_CHCreditCardMadeBy"
    Public Const TABLE_GuestSource As String = "DMUC_FOGuestSource"
    Public Const TABLE_CHQuocGia As String = "DMUC_CHQuocGia"
    Public Const TABLE_KhachHang As String = "DMUC_CHKhachHang"

    Public Const TABLE_Reservation As String = "DATA_FOReservation"
    Public Const TABLE_ReserMarket As String = "DMUC_FOReservationMarket"
    Public Const TABLE_ReservType As String = "DMUC_FOReservationType"
    Public Const TABLE_ReservSource As String = "DMUC_FOReservationSource"
    Public Const TABLE_DiscountReason As String = "DMUC_FODiscountReason"
    Public Const TABLE_DiscountAuthority As String = "DMUC_FODiscountAuthority"
    Public Const TABLE_PaymentMethod As String = "DMUC_CHPaymentMethod"
    Public Const TABLE_Packages As String = "DMUC_FOPackages"
    Public Const TABLE_Special As String = "DMUC_FOSpecial"
    Public Const TABLE_DonViTienTe As String = "DMUC_CHDonViTienTe"
    Public Const TABLE_DiaChi As String = ""
    Public Const TABLE_TinhTrang As String = "DMUC_CHTinhTrang"
    Public Const TABLE_TrangThaiPhong As String = "DMUC_FOTrangThaiPhong"
    Public Const TABLE_LoaiPhong As String = "DMUC_FOLoaiPhong"
    Public Const TABLE_PhanLoaiGiayTo As String = "DMUC_CHPhanLoaiGiayTo"
    Public Const TABLE_PhanLoaiKhachHang As String = "DMUC_CHPhanLoaiKhachHang"


    Public Const TABLE_GiaoDichGiatLa As String = "DATA_GiaoDichQuanAoGiatLa"
    Public Const TABLE_GiaoDichMiniBar As String = "DATA_FOGiaoDichHangHoaMiniBar"
    Public Const TABLE_GiaoDichHangHoaDichVuKhac As String = "DATA_GiaoDichHangHoaDichVuKhac"
    Public Const TABLE_ChiTietGiaoDichMiniBar As String = "DATA_FOChiTietGiaoDichMiniBar"
    Public Const TABLE_ChiTietGiaoDichGiatLa As String = "DATA_FOChiTietGiaoDichLaundry"
    Public Const TABLE_ChiTietGiaoDichHangHoaDichVuKhac As String = "DATA_FOChiTietGiaoDichHangHoaDichVuKhac"
    Public Const TABLE_HangHoaDichVu As String = "DMUC_CHHangHoaDichVu"
    Public Const TABLE_NhomHang As String = "DMUC_CHNhomHang"
    Public Const TABLE_DoDung As String = "DMUC_CHDoDung"
    Public Const TABLE_Phong As String = "DMUC_FOPhong"

    Public Const ZENLETEC_ROOT_TREEVIEW As String = "BNHROOTTREE"

    Public Const ADD_NEW_ITEM As String = "ZENLETEC_ADDNEW"

    Public Const FORMAT_DATE As String = "MM/dd/yyyy"
    Public Const FORMAT_DATE_TIME As String = "ddMMMyyyy hh:mm"
    ''' <summary>
    ''' The "#" placeholders drop leading zeros, so 1234.5 formats as "1,234.50" and 0.5 as ".50".
    ''' FORMAT_CURRENTCY behaves the same way.
    ''' </summary>
    Public Const FORMAT_NUMBER As String = "###,###,###,###.00"
    Public Const FORMAT_CURRENTCY As String = "###,###.00"
    Public Const STR_NO_RIGHT As String = "Bạn không có quyền sử dụng chức năng này!"
    Public Const STR_NO_DIST As String = "This Document Don't Distribution To You"
    Public Const CST_DIRECTORY_CODE As String = "BOD"
    Public Const CONFIG_FILENAME As String = "DOCMAN.INI"
    Public Const TREENODE_ZENLETEC_TAG As String = "ROOT"

    Public Const STR_KEY_SERVER_NAME As String = "SERVER_NAME"
    Public Const STR_KEY_DATABASE_NAME As String = "DATABASE_NAME"
    Public Const STR_KEY_DEF_USERNAME As String = "DEF_USERNAME"
    Public Const STR_KEY_DEF_PASSWORD As String = "DEF_PASSWORD"
    Public Const STR_KEY_PATHBMP As String = "PATHBMP"
    Public Const STR_KEY_PATH_REPORTS As String = "PATH_REPORTS"

    ''' <summary>
    ''' VB date literals are always read month first, so this value does not depend on the machine's
    ''' culture.
    ''' </summary>
    Public Const ZENLETEC_MIN_DATE As Date = #1/1/1900#
    ''' <summary>
    ''' These are mutable fields with defaults 1 and 2, not constants.
    ''' </summary>
    Public mIDCash As Integer = 1
    Public mIDCreditCard As Integer = 2

    Public Const GRID_COL_FIRST_NAME As String = "First Name"
    Public Const GRID_COL_LAST_NAME As String = "Last Name"
    Public Const GRID_COL_ROOM_NO As String = "Room"
    Public Const GRID_COL_ROOM_TYPE As String = "Room Type"
    Public Const GRID_COL_ARRIVAL As String = "Arrival"
    Public Const GRID_COL_DEPARTURE As String = "Departure"
    Public Const GRID_COL_STATUS As String = "Status"
    Public Const GRID_COL_AGENT_COMPANY As String = "Agent/Company"
    Public GRD_COL_STT As String = "STT"

    ''' <summary>
    ''' grdControl is typed Object, so the Columns access is late-bound and cast to ColumnList;
    ''' passing an object without a compatible Columns member fails at run time. A column with no
    ''' stored value gets "50", so its width is 50. A stored value that is not numeric after Trim
    ''' makes CInt throw.
    ''' </summary>
    Public Sub GRID_SET_COLWIDTH(ByRef ROOT_NAMESPACE As String, ByRef ASSEMBLY_NAME As String, _
        ByRef CLASS_NAME As String, ByRef grdControl As Object)
        Dim col As Xceed.Grid.Column
        For Each col In CType(grdControl.Columns, Xceed.Grid.Collections.ColumnList)
            col.Width = CInt(TECS_GET_SETTING(ROOT_NAMESPACE, ASSEMBLY_NAME, CLASS_NAME, col.FieldName, "50").Trim)
        Next
    End Sub

    ''' <summary>
    ''' Each width is written as a string under the column's FieldName. If two columns share a
    ''' FieldName, the one written last wins.
    ''' </summary>
    Public Sub GRID_SAVE_COLWIDTH(ByRef ROOT_NAMESPACE As String, ByRef ASSEMBLY_NAME As String, _
        ByRef CLASS_NAME As String, ByRef grdControl As Object)
        Dim col As Xceed.Grid.Column
        For Each col In CType(grdControl.Columns, Xceed.Grid.Collections.ColumnList)
            TECS_SAVE_SETTING(ROOT_NAMESPACE, ASSEMBLY_NAME, CLASS_NAME, col.FieldName, CStr(col.Width))
        Next
    End Sub

    ''' <summary>
    ''' The settings application name is the two strings joined with no separator. Passing
    ''' APP_ROOT_NAME and APP_ASSEMBLY_NAME gives "NHTransferAccountTransferAccount", with
    ''' CLASS_NAME as the section. The ByRef parameters are only read, not changed.
    ''' </summary>
    Public Sub TECS_SAVE_SETTING(ByRef ROOT_NAMESPACE As String, ByRef ASSEMBLY_NAME As String, _
                ByRef CLASS_NAME As String, ByRef mKEY As String, ByVal mDefValue As String)
        SaveSetting(ROOT_NAMESPACE & ASSEMBLY_NAME, CLASS_NAME, mKEY, mDefValue)
    End Sub
    ''' <summary>
    ''' GetSetting returns mDefValue when no value is stored under that application, section and
    ''' key.
    ''' </summary>
    Public Function TECS_GET_SETTING(ByRef ROOT_NAMESPACE As String, ByRef ASSEMBLY_NAME As String, _
                ByRef CLASS_NAME As String, ByRef mKEY As String, ByVal mDefValue As String) As String
        Return GetSetting(ROOT_NAMESPACE & ASSEMBLY_NAME, CLASS_NAME, mKEY, mDefValue)
    End Function

    ''' <summary>
    ''' Setting CurrentRow first and then clearing and refilling SelectedRows leaves dataRow as both
    ''' the current row and the only selected row.
    ''' </summary>
    Public Sub SelectDataRow(ByRef grd As Xceed.Grid.GridControl, ByRef dataRow As Xceed.Grid.DataRow)

        grd.CurrentRow = dataRow
        grd.SelectedRows.Clear()
        grd.SelectedRows.Add(dataRow)
    End Sub

    Public Const APP_ROOT_NAME As String = "NHTransferAccount"
    Public Const APP_ASSEMBLY_NAME As String = "TransferAccount"
End Module
