' Moves restaurant consumption and payment data from the connection passed in as DBW into an
' accounting database reached through ConnectionString, and opens the forms that maintain the norm
' and account-mapping data this flow reads. The Create* methods read material rows through stored
' procedures on DBW and take warehouse and account codes from a BFOTaiKhoanThongKe record. They
' then append INSERT text for header and detail tables to a List(Of String) through the
' *InsertHeader and *InsertDetail builders, header first, with every detail repeating the header's
' RecID. A list is run by sqlAdapter.sqlClientQuery only after
' sqlAdapter.ConnectDatabase(ConnectionString) has succeeded. Only after that run are the source
' rows stamped with the new RecID and marked as quantified, so a failed connection leaves that
' voucher's source rows unmarked.
Option Strict Off
Imports MELREMEX.Coms
Imports FentaNor
Imports DorriVan
Imports BNH_SECURYTY05
Imports BLFOPhong05
Imports BSHotelSercurity


''' <summary>
''' The Create* methods share this instance's ConnectionString. The query builders only append to
''' the caller's list and touch no database, except the two Delete*Header methods, which run at once
''' on the connection they are given.
''' </summary>
Public Class PRIRELOR_MELREMEX_DataTransfer
    Inherits ZENLETECBaseDataClass
    ''' <summary>
    ''' Table name given to every BLMaTenParent log row of the night run; each row gets Parent =
    ''' nIDNightRun, Ma = a date as text and Ten = the message, so all rows of one run share the
    ''' same Parent.
    ''' </summary>
    Public Const TABLE_LOG_NIGHT As String = "DATA_FOLogNight"
    ''' <summary>
    ''' Starts as empty text; every Create* method hands it to sqlAdapter.ConnectDatabase, so it has
    ''' to be set before those calls.
    ''' </summary>
    Private mvarConnectionString As String = ""
    Public Property ConnectionString() As String
        Get
            ConnectionString = mvarConnectionString
        End Get
        Set(ByVal Value As String)
            mvarConnectionString = Value
        End Set
    End Property
    ''' <summary>
    ''' Used only as text in the night-run log row written when the accounting connection fails; the
    ''' shown code never connects with it.
    ''' </summary>
    Private mvarMELREMEX_Database_Name As String = ""
    Public Property MELREMEX_Database_Name() As String
        Get
            MELREMEX_Database_Name = mvarMELREMEX_Database_Name
        End Get
        Set(ByVal Value As String)
            mvarMELREMEX_Database_Name = Value
        End Set
    End Property
    ''' <summary>
    ''' Loads the full material list into mConts.mColAllNguyenLieu over SQLOpen and raises
    ''' mConts.IsInitedMELREMEX; a load error is shown in a message box instead of being thrown.
    ''' </summary>
    Public Function InitTransder(ByRef SQLOpen As SqlClient.SqlConnection) As Boolean
        Try
            ' The flag is raised before LoadAll, so it stays True even when loading fails and the
            ' catch shows the error.
            mConts.IsInitedMELREMEX = True
            mConts.mColAllNguyenLieu = New MELREMEX_VIEW_DM_NVL_COLL
            ' DBWork is set before LoadAll, which reads through it.
            mConts.mColAllNguyenLieu.DBWork = SQLOpen
            mConts.mColAllNguyenLieu.LoadAll()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Tạo định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Opens the norm form without blocking, as an MDI child when fMDI is given, and stores the
    ''' caller's group and dish collections in mColAllNhom and mColAllHangHoa. True means the form
    ''' was shown, not that anything was saved.
    ''' </summary>
    Public Function CreateInputDinhMucMELREMEX(ByRef SQLOpen As SqlClient.SqlConnection, ByRef mColNhom As BLColMaTenParent, ByRef mColAllMonAn As BLColVatTu1, ByRef mObjUser As BSNguoiDung, Optional ByRef fMDI As Object = Nothing) As Boolean
        Try
            '====================== DEFINE LIST ========================
            Dim fDM As New frmTreeDinhMucSanPhamMELREMEX
            If Not fMDI Is Nothing Then
                ' Without fMDI the form opens as a top-level window.
                fDM.MdiParent = fMDI
            End If
            With fDM
                .Text = "Quản lý định mức MELREMEX"
                .lvListview.MultiSelect = False
                .SQLOpen = SQLOpen
                .mObjUserLogin = mObjUser
                ' The list view headers are created before the tree is filled and before the form
                ' is shown.
                .CreateHeaderListview()
                mColAllNhom = mColNhom
                ' The tree is filled from the caller's group collection as given, while the dialog
                ' variant below loads its own group list.
                mColAllNhom.ShowFirstObjectToTreeview(.tvTree)
                mColAllHangHoa = mColAllMonAn
                .WindowState = FormWindowState.Maximized
                ' Show does not wait for the form to close, so the method returns True right after
                ' opening it.
                .Show()
            End With
            Return True
        Catch ex As Exception
            ' Any error ends in this message, and the function then returns the Boolean default
            ' False.
            MessageBox.Show(ex.Message.ToString, "Tạo định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Modal variant: the group list is loaded from DMUC_CHNhomHang on SQLOpen instead of being
    ''' taken from the caller. The form is centred and shown with ShowDialog, so the method returns
    ''' only after the user closes it.
    ''' </summary>
    Public Function CreateInputDinhMucMELREMEX_Dialog(ByRef SQLOpen As SqlClient.SqlConnection, ByRef mColAllMonAn As BLColVatTu1, ByRef mObjUser As BSNguoiDung, ByVal width As Integer, ByVal height As Integer) As Boolean
        Try
            '====================== DEFINE LIST ========================
            Dim fDM As New frmTreeDinhMucSanPhamMELREMEX_Dialog
            ' Init
            mColAllNhom = New BLColMaTenParent("DMUC_CHNhomHang")
            ' The IO method, DBWork and Title are all set before LoadAll so the load goes through
            ' SQLOpen.
            mColAllNhom.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer
            mColAllNhom.DBWork = SQLOpen
            mColAllNhom.Title = "Nhóm hàng"
            mColAllNhom.LoadAll()
            With fDM
                .Text = "Quản lý định mức MELREMEX"
                .lvListview.MultiSelect = False
                .SQLOpen = SQLOpen
                .mObjUserLogin = mObjUser
                .CreateHeaderListview()
                mColAllNhom.ShowFirstObjectToTreeview(.tvTree)
                mColAllHangHoa = mColAllMonAn
                .StartPosition = FormStartPosition.CenterScreen
                ' ShowDialog blocks here; the True below is reached after the dialog is closed,
                ' whatever the user did in it.
                .ShowDialog()
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Tạo định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Opens the amenities norm form as a modeless, maximized window. Its tree has one root and one
    ''' child node per room in mColPhong, and the same rooms collection is handed to the form.
    ''' </summary>
    Public Function CreateInputDinhMucAmenitiesMELREMEX(ByRef SQLOpen As SqlClient.SqlConnection, ByRef mColPhong As BLFOPhong05.BFOColPhong, ByRef mObjUser As BSNguoiDung, Optional ByRef fMDI As Object = Nothing) As Boolean
        Try
            '====================== DEFINE LIST ========================
            Dim nTN As TreeNode
            Dim fDM As New frmTreeDinhMucAmenities
            If Not fMDI Is Nothing Then
                fDM.MdiParent = fMDI
            End If
            With fDM
                .Text = "Quản lý định mức MELREMEX"
                .lvListview.MultiSelect = False
                .DBW = SQLOpen
                .UserLogin = mObjUser
                .CreateHeaderListview()
                ' Root
                nTN = New TreeNode
                ' The root's Tag is this marker string while each room node's Tag is the BFOPhong
                ' object, so handlers can tell the root from a room by the Tag.
                nTN.Tag = "BNHROOTTREE"
                nTN.Text = "List Of Rooms"
                .tvTree.Nodes.Add(nTN)
                ' Them vao cac menu phu
                Dim cP As BLFOPhong05.BFOPhong
                ' Rooms appear in the order the collection enumerates them; an empty collection
                ' leaves only the root.
                For Each cP In mColPhong
                    Dim nTN1 As New TreeNode
                    ' Node text is the room number, a dash and the room type code, e.g. So "101"
                    ' with Loai.Ma "DLX" gives "101 - DLX"; a room whose Loai is Nothing makes the
                    ' whole method end in the catch.
                    nTN1.Text = cP.So & " - " & cP.Loai.Ma
                    nTN1.Tag = cP
                    nTN.Nodes.Add(nTN1)
                Next
                .ColPhong = mColPhong
                ' Expanded after all room nodes are added, so every room is visible at once.
                .tvTree.ExpandAll()
                .WindowState = FormWindowState.Maximized
                .Show()
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Tạo định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Loads every account-mapping record on SQLOpen and shows them in the collection form in
    ''' update mode under the title "Account Settings". mObjTKTK is an empty item bound to the same
    ''' connection, given to the form together with the list.
    ''' </summary>
    Public Function DinhNghiaTaiKhoanChuyenDoi(ByRef SQLOpen As SqlClient.SqlConnection) As Boolean
        Try
            Dim mColAllTKTK As New DMUC_CHTaiKhoanThongKe_COLL
            Dim mObjTKTK As New DMUC_CHTaiKhoanThongKe_Cls
            mObjTKTK.DBWork = SQLOpen
            mColAllTKTK.DBWork = SQLOpen
            ' The collection gets DBWork before LoadAll reads through it.
            mColAllTKTK.LoadAll()
            DMUC_CHTaiKhoanThongKe_CTRL.ShowCollection(mColAllTKTK, mObjTKTK, DMUC_CHTaiKhoanThongKe_CTRL.COLL_FORM_SHOW_Type.COLL_FORM_SHOW_To_Update, "Account Settings")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Định nghĩa chuyển đổi tài khoản", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Returns the group code of the item whose Ma equals sMaPRIRELOR by joining the item table to
    ''' the group table on NhomHang = ID. No match and a NULL code both give "".
    ''' </summary>
    Private Shared Function GetMaNhom_ByMaHangPRIRELOR(ByRef DBW As SqlClient.SqlConnection, ByVal sMaPRIRELOR As String) As String
        Try
            Dim sRet As String = ""
            Dim aValue As Object
            Dim mCmd As New SqlClient.SqlCommand
            Dim sQuery As String = ""
            sQuery = _
            " SELECT     dbo.DMUC_CHNhomHang.Ma " & _
            "FROM         dbo.DMUC_CHNhomHang INNER JOIN" & _
            " dbo.DMUC_CHHangHoaDichVu ON dbo.DMUC_CHNhomHang.ID = dbo.DMUC_CHHangHoaDichVu.NhomHang" & _
            " WHERE     (dbo.DMUC_CHHangHoaDichVu.Ma = @Ma)"
            mCmd.CommandText = sQuery
            mCmd.Connection = DBW
            mCmd.CommandType = CommandType.Text
            ' A Nothing code is sent as "" so the parameter always has a value; the query then
            ' looks for items whose Ma is empty.
            mCmd.Parameters.AddWithValue("@Ma", If(sMaPRIRELOR, ""))
            ' ExecuteScalar returns the first column of the first row; when the join finds no row
            ' it returns Nothing, which IsDBNull does not catch.
            aValue = mCmd.ExecuteScalar
            If Not IsDBNull(aValue) Then
                sRet = CType(aValue, String)
            End If
            ' Covers that no-row case, where the CType above left sRet as Nothing.
            If sRet Is Nothing Then sRet = ""
            Return sRet
        Catch ex As Exception
            ' The error is shown and "" is returned, so in the voucher flows a failed lookup is
            ' routed like a dish with no group.
            MessageBox.Show(ex.Message, "Error Get Code", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Reads the material's tk_vt from MELREMEX_VIEW_DM_NVL over DBW. A NULL value gives "", but a
    ''' code with no row gives Nothing, because ExecuteScalar returns Nothing and CType keeps it;
    ''' callers therefore test for Nothing as well as blank.
    ''' </summary>
    Public Shared Function Get_TK_VT_FROM_MELREMEX(ByRef DBW As SqlClient.SqlConnection, ByVal sMa_VT As String) As String
        Try
            Dim aValue As Object
            Dim mCmd As New SqlClient.SqlCommand
            Dim sQuery As String = ""
            sQuery = "SELECT tk_vt FROM  MELREMEX_VIEW_DM_NVL WHERE ma_vt=@ma_vt"
            mCmd.CommandText = sQuery
            mCmd.Connection = DBW
            mCmd.CommandType = CommandType.Text
            ' As in the group lookup, a Nothing code is sent as "".
            mCmd.Parameters.AddWithValue("@ma_vt", If(sMa_VT, ""))
            aValue = mCmd.ExecuteScalar
            If Not IsDBNull(aValue) Then
                Return CType(aValue, String)
            Else
                Return ""
            End If
        Catch ex As Exception
            ' Errors are silent and give "", which the callers then replace with MaTK8.
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' PhieuThu is 1, GBC 2, HoaDonDichVuBanRa 3 and PhieuXuatKho 10. GetVoucherID_MELREMEX picks the
    ''' table by value: below 9 means PH1100, 9 or more means PH1500. New members must keep to that
    ''' split.
    ''' </summary>
    Public Enum TypeVoucherMELREMEX
        PhieuThu = 1
        GBC
        HoaDonDichVuBanRa
        PhieuXuatKho = 10
    End Enum

    ''' <summary>
    ''' Builds a filter on ma_ct and a table name from the voucher type, then asks
    ''' funcs.AutoGenVoucherID for the next voucher number with the fixed column "Ma_CT", prefix
    ''' "CT" and order " ID desc". An exception is swallowed and the function then returns Nothing.
    ''' </summary>
    Public Shared Function GetVoucherID_MELREMEX(ByVal typeChungTu As TypeVoucherMELREMEX) As String
        Try
            ' The opening quote is written here and the closing quote is added in the call below,
            ' so each case only appends the bare code.
            Dim suffixStr As String = " AND ma_ct='"
            ' A value matching no case leaves the code empty, giving the filter " AND ma_ct=''".
            Select Case typeChungTu
                Case TypeVoucherMELREMEX.PhieuThu
                    suffixStr &= "PTT"
                Case TypeVoucherMELREMEX.GBC
                    suffixStr &= "GBC"
                Case TypeVoucherMELREMEX.HoaDonDichVuBanRa
                    suffixStr &= "PKT"
                Case TypeVoucherMELREMEX.PhieuXuatKho
                    suffixStr &= "PXKTP"
            End Select
            ' Enum values compare as numbers: PhieuThu (1), GBC (2) and HoaDonDichVuBanRa (3) give
            ' "PH1100", and PhieuXuatKho (10) gives "PH1500".
            Dim headerStr As String = If(typeChungTu < 9, "PH1100", "PH1500")
            ' For PhieuXuatKho the call receives "PH1500" and " AND ma_ct='PXKTP'".
            Return funcs.AutoGenVoucherID(headerStr, "Ma_CT", suffixStr & "'", "CT", " ID desc", 1)
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Night-run transfer for one account record and date range. It posts either one stock-issue
    ''' voucher or separate food and drink vouchers, depending on whether MaTK7 lists several
    ''' warehouse codes. Progress goes to TABLE_LOG_NIGHT under nIDNightRun. After the vouchers are
    ''' executed, the source rows are stamped with the voucher RecID and marked as quantified. It
    ''' returns False when there is no data or the accounting database cannot be reached.
    ''' </summary>
    Public Function CreatePhieuXuatKho_POS_MELREMEX(ByRef DBW As SqlClient.SqlConnection, ByRef mOBjTKTK As BFOTaiKhoanThongKe, ByVal dNgayDau As Date, ByVal dNgayCuoi As Date, ByVal sMaDVCS As String, ByVal sMaBoPhan As String, ByVal sUserLogin As String, ByVal dNgayNight As Date, Optional ByVal nIDNightRun As Integer = 0) As Boolean
        ' Declared outside the Try so the catch can close a reader left open by an error.
        Dim readerLoadND As SqlClient.SqlDataReader = Nothing
        Try
            ' First log row, written before any data is read, so a run that fails later still
            ' shows that it started.
            Dim bLog As New BLMaTenParent(TABLE_LOG_NIGHT)
            bLog.DBWork = DBW
            Dim dNgayLog As Date
            ' GetServeDate is given dNgayLog and DBW; Ma keeps the ToString text of the date, so
            ' its format follows the current culture.
            GetServeDate(dNgayLog, DBW)
            bLog.Parent = nIDNightRun
            bLog.Ma = dNgayLog.ToString
            bLog.Ten = "Starting create " & mOBjTKTK.Ten & " inventory"
            bLog.Save()
            Dim cmd As New SqlClient.SqlCommand
            Dim sQuery As String
            ' The stored procedure receives the date range and the account code Ma, and its rows
            ' are read by column position below.
            sQuery = "PRIRELOR_MELREMEX_GetMaterialsFromPOS"
            cmd.CommandText = sQuery
            cmd.Connection = DBW
            cmd.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
            cmd.Parameters.AddWithValue("@mvarNgayCuoi", dNgayCuoi)
            cmd.Parameters.AddWithValue("@mvarMaTK", mOBjTKTK.Ma)
            cmd.CommandType = CommandType.StoredProcedure
            ' All rows are copied into arrMaterial and the reader is closed before any other
            ' command runs on DBW. A SqlConnection without MARS cannot execute while a reader is
            ' open, and the per-line lookups below rely on that.
            readerLoadND = cmd.ExecuteReader()
            Dim bHasData As Boolean
            Dim arrMaterial As New ArrayList
            While readerLoadND.Read()
                bHasData = True
                ' Each pass allocates a fresh array sized to the column count, so every element of
                ' arrMaterial is its own row; index 1 becomes the quantity, 3 the material code, 4
                ' the bill number and 5 the dish code.
                Dim objArr(readerLoadND.FieldCount - 1) As Object
                readerLoadND.GetValues(objArr)
                arrMaterial.Add(objArr)
                objArr = Nothing
            End While
            readerLoadND.Close()
            Dim obj As Object
            ' With no rows, a "Data not found" log row is written and the function leaves without
            ' connecting to MELREMEX.
            If Not bHasData Then
                Dim bLog1 As New BLMaTenParent(TABLE_LOG_NIGHT)
                bLog1.DBWork = DBW
                Dim dNgayLog1 As Date
                GetServeDate(dNgayLog1, DBW)
                bLog1.Parent = nIDNightRun
                bLog1.Ma = dNgayLog1.ToString
                bLog1.Ten = "Create " & mOBjTKTK.Ten & " inventory: Data not found"
                bLog1.Save()
                ' Exit Function without assigning a result returns the Boolean default False.
                Exit Function
            End If

            'Insert Header
            '------------
            'Kiem tra ket noi MELREMEX
            If sqlAdapter.ConnectDatabase(ConnectionString) Then
                ' Every INSERT built below runs through the adapter connected above, while all
                ' lookups still use DBW; when that connection fails, the Else branch logs and
                ' returns False without marking any source row.
                Dim dNgay As Date
                ' This date is replaced further down by the date part of dNgayNight, which is what
                ' the voucher headers carry.
                GetServeDate(dNgay, DBW)
                Dim nIDPhieuNhap_Nuoc, nIDPhieuNhap_Doan, nIDPhieuNhap_Other As Double
                ' Each possible voucher gets its own RecID up front: food here, then the combined,
                ' drink and other ones below. Every detail row repeats the RecID of the header it
                ' belongs to.
                nIDPhieuNhap_Nuoc = funcs.RndID
                Dim arrPhieuNhap_Nuoc As New List(Of String)
                Dim arrPhieuNhap_Doan As New List(Of String)
                Dim arrPhieuNhap_Other As New List(Of String)
                Dim arrPhieu_Input As New List(Of String)
                Dim nID_PXK_ItemID As Double
                nID_PXK_ItemID = funcs.RndID
                nIDPhieuNhap_Doan = funcs.RndID
                nIDPhieuNhap_Other = funcs.RndID
                ' Header texts name the category and the night date as day/month/year without zero
                ' padding; day 5 of month 3 shows as 5/3/ followed by the four-digit year.
                Dim sDienGiai_PhieuNhap_Nuoc As String = "Xuất kho (Đồ ăn) cho " & mOBjTKTK.Ten & " ngày: " & dNgayNight.Day & "/" & dNgayNight.Month & "/" & dNgayNight.Year
                Dim sDienGiai_PhieuNhap_Doan As String = "Xuất kho (Đồ uống) cho " & mOBjTKTK.Ten & " ngày: " & dNgayNight.Day & "/" & dNgayNight.Month & "/" & dNgayNight.Year
                Dim sDienGiai_PhieuNhap_Other As String = "Xuất kho (Đồ khác) cho " & mOBjTKTK.Ten & " ngày: " & dNgayNight.Day & "/" & dNgayNight.Month & "/" & dNgayNight.Year

                Dim sDienGiai As String = "Xuất kho cho " & mOBjTKTK.Ten & " ngày: " & dNgayNight.Day & "/" & dNgayNight.Month & "/" & dNgayNight.Year
                Dim bLog2 As New BLMaTenParent(TABLE_LOG_NIGHT)
                bLog2.DBWork = DBW
                Dim dNgayLog2 As Date
                GetServeDate(dNgayLog2, DBW)
                bLog2.Parent = nIDNightRun
                bLog2.Ma = dNgayLog2.ToString
                ' Third log row records the combined header text before any voucher number is
                ' requested.
                bLog2.Ten = "Create " & mOBjTKTK.Ten & " inventory: " & sDienGiai
                bLog2.Save()
                ' One number is requested for the run and used by every header built below, split
                ' or not.
                Dim sSo_ct As String = GetVoucherID_MELREMEX(TypeVoucherMELREMEX.PhieuXuatKho)
                ' The time of day is dropped, so the voucher date is midnight of the night date.
                dNgay = New Date(dNgayNight.Year, dNgayNight.Month, dNgayNight.Day)
                Dim sVuViec As String = ""
                Dim sMaKhoanMuc As String = ""
                Try
                    ' These two reads have their own Try, so an error on these properties leaves
                    ' the codes empty and does not stop the transfer.
                    sVuViec = mOBjTKTK.MaVuViec
                    sMaKhoanMuc = mOBjTKTK.MaKhoanMuc
                Catch ex As Exception
                End Try
                ' MaTK7 may hold several warehouse codes separated by semicolons, in the order
                ' food, drink, other. MaTK8 is the fallback credit account for materials with no
                ' tk_vt of their own.
                Dim sTK_Kho As String = mOBjTKTK.MaTK7.Trim
                Dim sTK_ChuyenVT As String = mOBjTKTK.MaTK8.Trim
                Dim sTK_Kho_Nuoc As String
                Dim sTK_Kho_Doan As String
                Dim sTK_Kho_Other As String
                Dim bHasSpecifical As Boolean = False
                ' For "K1;K2;K3" the first ';' is at 2, so food is "K1". With no ';' at all, or
                ' one at index 0, bHasSpecifical stays False and a single combined voucher uses
                ' MaTK7 as a whole.
                Dim nViTriTK7_Nuoc As Integer = sTK_Kho.IndexOf(";", 0)
                If nViTriTK7_Nuoc > 0 Then
                    sTK_Kho_Nuoc = sTK_Kho.Substring(0, nViTriTK7_Nuoc)
                    bHasSpecifical = True
                End If
                Dim nViTriTK7_Doan As Integer = sTK_Kho.IndexOf(";", nViTriTK7_Nuoc + 1)
                If nViTriTK7_Doan > 0 Then
                    ' Text between the first and second separators, e.g. "K2" for "K1;K2;K3"
                    ' (start 3, length 5-2-1 = 2).
                    sTK_Kho_Doan = sTK_Kho.Substring(nViTriTK7_Nuoc + 1, nViTriTK7_Doan - nViTriTK7_Nuoc - 1)
                    sTK_Kho_Other = ""
                Else
                    ' With one separator, e.g. "K1;K2", drink takes everything after it (start 3,
                    ' length 5-2-1 = 2), other is empty and the third search is skipped. With no
                    ' separator nViTriTK7_Nuoc is -1, so this takes the whole string.
                    sTK_Kho_Doan = sTK_Kho.Substring(nViTriTK7_Nuoc + 1, sTK_Kho.Trim.Length - nViTriTK7_Nuoc - 1)
                    sTK_Kho_Other = ""
                    GoTo TIEP
                End If
                Dim nViTriTK7_Other As Integer = sTK_Kho.IndexOf(";", nViTriTK7_Doan + 1)
                If nViTriTK7_Other > 0 Then
                    sTK_Kho_Other = sTK_Kho.Substring(nViTriTK7_Doan + 1, nViTriTK7_Other - nViTriTK7_Doan - 1)
                    Dim sTK_Kho_Extend As String = sTK_Kho.Substring(nViTriTK7_Other + 1, sTK_Kho.Trim.Length - nViTriTK7_Other - 1)
                Else
                    ' With two separators and no third, other is the tail, e.g. "K3" for
                    ' "K1;K2;K3" (start 6, length 8-5-1 = 2).
                    sTK_Kho_Other = sTK_Kho.Substring(nViTriTK7_Doan + 1, sTK_Kho.Trim.Length - nViTriTK7_Doan - 1)
                End If
' Both parsing paths meet here with the food, drink and other codes either set or empty.
TIEP:
                ' With split warehouses three headers are queued, each into its own list with its
                ' own RecID and description but the same voucher number. Below, only the food and
                ' drink lists are executed, and each only when it received a line.
                If bHasSpecifical Then
                    PhieuNhap_XuatInsertHeader(arrPhieuNhap_Nuoc, PRIRELOR_MELREMEX_ma_ct.PhieuXuatKho, nIDPhieuNhap_Nuoc, sSo_ct, funcs.To_ShortDate(dNgay), sMaBoPhan, sDienGiai_PhieuNhap_Nuoc, sMaDVCS, "", "", Nothing, "VND", 0, "", "", Nothing, "", sUserLogin)
                    PhieuNhap_XuatInsertHeader(arrPhieuNhap_Doan, PRIRELOR_MELREMEX_ma_ct.PhieuXuatKho, nIDPhieuNhap_Doan, sSo_ct, funcs.To_ShortDate(dNgay), sMaBoPhan, sDienGiai_PhieuNhap_Doan, sMaDVCS, "", "", Nothing, "VND", 0, "", "", Nothing, "", sUserLogin)
                    PhieuNhap_XuatInsertHeader(arrPhieuNhap_Other, PRIRELOR_MELREMEX_ma_ct.PhieuXuatKho, nIDPhieuNhap_Other, sSo_ct, funcs.To_ShortDate(dNgay), sMaBoPhan, sDienGiai_PhieuNhap_Other, sMaDVCS, "", "", Nothing, "VND", 0, "", "", Nothing, "", sUserLogin)
                Else
                    ' Without a split, one combined header is queued into arrPhieu_Input.
                    PhieuNhap_XuatInsertHeader(arrPhieu_Input, PRIRELOR_MELREMEX_ma_ct.PhieuXuatKho, nID_PXK_ItemID, sSo_ct, funcs.To_ShortDate(dNgay), sMaBoPhan, sDienGiai, sMaDVCS, "", "", Nothing, "VND", 0, "", "", Nothing, "", sUserLogin)
                End If
                Dim sMaNhom As String = ""
                Dim sTK_VT As String = ""
                ' bNoQuestion turns False only when MaTK9 and MaTK10 both hold non-blank codes;
                ' with either blank, the group split below is not used.
                Dim bNoQuestion As Boolean = True
                Dim bHasNuoc As Boolean = False
                Dim bIsDoUong As Boolean = False
                If mOBjTKTK.MaTK9.Trim <> "" And mOBjTKTK.MaTK10.Trim <> "" Then bNoQuestion = False
                If bHasSpecifical Then
                    ' Split branch: each buffered row becomes one detail line in the food or the
                    ' drink list.
                    For Each obj In arrMaterial
                        ' obj is typed Object, so obj(0) is a late-bound index that compiles only
                        ' with Option Strict Off. IIf evaluates both arms, and the chosen value is
                        ' converted on assignment, turning DBNull into 0 or "".
                        Dim nSoChungTu As Integer = IIf(IsDBNull(obj(0)), 0, obj(0))
                        Dim nSoLuong As Double = IIf(IsDBNull(obj(1)), 0, obj(1))
                        Dim sMaVatTu As String = IIf(IsDBNull(obj(3)), "", obj(3))
                        Dim sMamon_an As String = IIf(IsDBNull(obj(5)), "", obj(5))
                        Dim sSoHoaDon As String = IIf(IsDBNull(obj(4)), "", obj(4))
                        ' Each line's description names its own bill number, overwriting the
                        ' run-level text held in sDienGiai.
                        sDienGiai = "Xuất kho cho hoá đơn số " & sSoHoaDon
                        Dim sDienGiai_PhieuNhap_Nuoc_Line As String = sDienGiai & " (Đồ ăn)"
                        Dim sDienGiai_PhieuNhap_Doan_Line As String = sDienGiai & " (Đồ uống)"
                        Dim sDienGiai_PhieuNhap_Other_Line As String = sDienGiai & " (Đồ khác)"
                        Dim bIsNuoc As Boolean = False
                        Dim bHasOther As Boolean = False
                        ' One group lookup per row, keyed by the dish code rather than the
                        ' material code.
                        sMaNhom = GetMaNhom_ByMaHangPRIRELOR(DBW, sMamon_an)
                        ' Group codes "F" and "OF" (any case) go to the food voucher with MaTK9.
                        ' Every other group goes to the drink voucher with MaTK10, including ""
                        ' when the dish has no group. When bNoQuestion is True every line goes to
                        ' the food voucher with MaTK9.
                        If bNoQuestion Then
                            sTK_VT = mOBjTKTK.MaTK9.Trim
                            bIsNuoc = True
                        ElseIf sMaNhom.ToUpper = "F" Or sMaNhom.ToUpper = "OF" Then
                            sTK_VT = mOBjTKTK.MaTK9.Trim
                            bIsNuoc = True
                        Else
                            sTK_VT = mOBjTKTK.MaTK10.Trim
                            bHasOther = True
                        End If
                        If sTK_VT.Trim = "" Then
                            sTK_VT = mOBjTKTK.MaTK9.Trim
                        End If
                        Dim sTK_VT_OnMELREMEX As String = ""
                        ' The credit account comes from the material's own tk_vt when it has one,
                        ' otherwise from MaTK8.
                        sTK_VT_OnMELREMEX = Get_TK_VT_FROM_MELREMEX(DBW, sMaVatTu)
                        If sTK_VT_OnMELREMEX Is Nothing Then sTK_VT_OnMELREMEX = ""
                        If sTK_VT_OnMELREMEX.Trim = "" Then sTK_VT_OnMELREMEX = sTK_ChuyenVT
                        ' Argument order of PhieuNhap_XuatInsertDetail: the account chosen from
                        ' MaTK9/MaTK10 goes into ma_kho, the warehouse segment from MaTK7 into
                        ' tk_no, and the material's account into tk_co.
                        If bIsNuoc Then
                            PhieuNhap_XuatInsertDetail(arrPhieuNhap_Nuoc, nIDPhieuNhap_Nuoc, sMaVatTu, sTK_VT, nSoLuong, sDienGiai_PhieuNhap_Nuoc_Line, sTK_Kho_Nuoc, sTK_VT_OnMELREMEX, 0, 0, 0, 0, "", sVuViec, sMaKhoanMuc, sMamon_an)
                            bHasNuoc = True
                        ElseIf bHasOther Then
                            ' Groups "M" and "OM" are compared case-sensitively, unlike "F" and
                            ' "OF". They stay in the drink voucher but take the other-warehouse
                            ' code and the (Đồ khác) text; a lower-case "m" is treated as a plain
                            ' drink line.
                            If sMaNhom = "M" Or sMaNhom = "OM" Then
                                PhieuNhap_XuatInsertDetail(arrPhieuNhap_Doan, nIDPhieuNhap_Doan, sMaVatTu, sTK_VT, nSoLuong, sDienGiai_PhieuNhap_Other_Line, sTK_Kho_Other, sTK_VT_OnMELREMEX, 0, 0, 0, 0, "", sVuViec, sMaKhoanMuc, sMamon_an)
                            Else
                                PhieuNhap_XuatInsertDetail(arrPhieuNhap_Doan, nIDPhieuNhap_Doan, sMaVatTu, sTK_VT, nSoLuong, sDienGiai_PhieuNhap_Doan_Line, sTK_Kho_Doan, sTK_VT_OnMELREMEX, 0, 0, 0, 0, "", sVuViec, sMaKhoanMuc, sMamon_an)
                            End If
                            ' Records that the drink list has at least one line, so it is executed
                            ' below.
                            bIsDoUong = True
                        Else
                            PhieuNhap_XuatInsertDetail(arrPhieu_Input, nID_PXK_ItemID, sMaVatTu, sTK_VT, nSoLuong, sDienGiai, sTK_Kho, sTK_VT_OnMELREMEX, 0, 0, 0, 0, "", sVuViec, sMaKhoanMuc, sMamon_an)
                        End If
                    Next
                    ' Food and drink vouchers are executed separately, each followed by a
                    ' RecID_PH15 update with the same date range and account code but that
                    ' voucher's RecID; the stored procedure decides which rows each update
                    ' touches.
                    If bHasNuoc Then
                        sqlAdapter.sqlClientQuery(arrPhieuNhap_Nuoc)
                        UpdateRecID_PH15(DBW, mOBjTKTK, dNgayDau, dNgayCuoi, nIDPhieuNhap_Nuoc)
                    End If
                    If bIsDoUong Then
                        sqlAdapter.sqlClientQuery(arrPhieuNhap_Doan)
                        UpdateRecID_PH15(DBW, mOBjTKTK, dNgayDau, dNgayCuoi, nIDPhieuNhap_Doan)
                    End If
                    ' Marked once, after the vouchers, for the same date range and account.
                    UpdateDaDinhLuong(DBW, mOBjTKTK, dNgayDau, dNgayCuoi)
                Else
                    ' Combined branch: every row goes into one voucher, with MaTK7 as a whole for
                    ' tk_no.
                    For Each obj In arrMaterial
                        Dim nSoChungTu As Integer = IIf(IsDBNull(obj(0)), 0, obj(0))
                        Dim nSoLuong As Double = IIf(IsDBNull(obj(1)), 0, obj(1))
                        Dim sMaVatTu As String = IIf(IsDBNull(obj(3)), "", obj(3))
                        Dim sMamon_an As String = IIf(IsDBNull(obj(5)), "", obj(5))
                        Dim sSoHoaDon As String = IIf(IsDBNull(obj(4)), "", obj(4))
                        sDienGiai = "Xuất kho cho hoá đơn số " & sSoHoaDon
                        sMaNhom = ""
                        '----------------------------------
                        sMaNhom = GetMaNhom_ByMaHangPRIRELOR(DBW, sMamon_an)
                        sTK_VT = ""
                        ' Same account choice as the split branch, but here it only changes the
                        ' account value, not which voucher the line joins.
                        If bNoQuestion Then
                            sTK_VT = mOBjTKTK.MaTK9.Trim
                        ElseIf sMaNhom.ToUpper = "F" Or sMaNhom.ToUpper = "OF" Then
                            sTK_VT = mOBjTKTK.MaTK9.Trim
                        Else
                            sTK_VT = mOBjTKTK.MaTK10.Trim
                        End If
                        If sTK_VT.Trim = "" Then
                            sTK_VT = mOBjTKTK.MaTK9.Trim
                        End If
                        Dim sTK_VT_OnMELREMEX As String = ""
                        sTK_VT_OnMELREMEX = Get_TK_VT_FROM_MELREMEX(DBW, sMaVatTu)
                        ' No row (Nothing), a NULL or a blank value falls back to MaTK8.
                        If sTK_VT_OnMELREMEX Is Nothing OrElse sTK_VT_OnMELREMEX.Trim = "" Then sTK_VT_OnMELREMEX = sTK_ChuyenVT
                        ' Same argument order as above: the chosen account goes to ma_kho and
                        ' sTK_Kho to tk_no.
                        PhieuNhap_XuatInsertDetail(arrPhieu_Input, nID_PXK_ItemID, sMaVatTu, sTK_VT, nSoLuong, sDienGiai, sTK_Kho, sTK_VT_OnMELREMEX, 0, 0, 0, 0, "", sVuViec, sMaKhoanMuc, sMamon_an)
                    Next
                    ' The single list holds the header followed by every line and is run in one
                    ' call; after it, the source rows get its RecID and are marked.
                    sqlAdapter.sqlClientQuery(arrPhieu_Input)
                    UpdateRecID_PH15(DBW, mOBjTKTK, dNgayDau, dNgayCuoi, nID_PXK_ItemID)
                    UpdateDaDinhLuong(DBW, mOBjTKTK, dNgayDau, dNgayCuoi)
                End If
            Else
                Dim bLog1 As New BLMaTenParent(TABLE_LOG_NIGHT)
                bLog1.DBWork = DBW
                Dim dNgayLog1 As Date
                GetServeDate(dNgayLog1, DBW)
                bLog1.Parent = nIDNightRun
                bLog1.Ma = dNgayLog1.ToString
                ' The log message carries the database name, so a failed night run shows which
                ' target could not be reached.
                bLog1.Ten = "Create " & mOBjTKTK.Ten & " inventory: " & mvarMELREMEX_Database_Name
                bLog1.Save()
                ' Returns before any voucher is executed or any source row is marked.
                Return False
            End If
        Catch ex As Exception
            ' Closes the reader only if the error came while it was still open, so DBW can run
            ' later commands.
            If readerLoadND IsNot Nothing AndAlso Not readerLoadND.IsClosed Then readerLoadND.Close()
            ' The error is shown and the function returns False; lists already sent by
            ' sqlClientQuery before the error are not undone here.
            MessageBox.Show(ex.Message.ToString, "MELREMEX: Tạo phiếu xuất kho", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    'Tao Phieu Kho Khong Tuy Theo Tai Khoan
    Public Function CreatePhieuXuatKho_POS_MELREMEX_CO_TK_CON(ByRef DBW As SqlClient.SqlConnection, ByRef mOBjTKTK As BFOTaiKhoanThongKe, ByVal dNgayDau As Date, ByVal dNgayCuoi As Date, ByVal sMaDVCS As String, ByVal sMaBoPhan As String, ByVal sUserLogin As String, ByVal dNgayNight As Date, ByVal mColAll_TKTT As BFOColTaiKhoanThongKe) As Boolean
        ' Single-voucher variant without logging: every row of the same stored procedure goes into
        ' one voucher with the fixed number "PXK". When SoTK6 is 1 and MaTK9 or MaTK10 is blank,
        ' each line takes its accounts from a child record looked up in mColAll_TKTT.
        Dim readerLoadND As SqlClient.SqlDataReader = Nothing
        Try
            Dim cmd As New SqlClient.SqlCommand
            Dim sQuery As String
            sQuery = "PRIRELOR_MELREMEX_GetMaterialsFromPOS"
            cmd.CommandText = sQuery
            cmd.Connection = DBW
            cmd.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
            cmd.Parameters.AddWithValue("@mvarNgayCuoi", dNgayCuoi)
            cmd.Parameters.AddWithValue("@mvarMaTK", mOBjTKTK.Ma)
            cmd.CommandType = CommandType.StoredProcedure
            ' Rows are buffered and the reader is closed before the per-line group lookups, as in
            ' the night-run method.
            readerLoadND = cmd.ExecuteReader()
            Dim bHasData As Boolean
            Dim arrMaterial As New ArrayList
            While readerLoadND.Read()
                bHasData = True
                Dim objArr(readerLoadND.FieldCount - 1) As Object
                readerLoadND.GetValues(objArr)
                arrMaterial.Add(objArr)
                objArr = Nothing
            End While
            readerLoadND.Close()
            Dim obj As Object
            ' With no rows, this leaves without logging and without connecting to MELREMEX.
            If Not bHasData Then
                Exit Function
            End If

            'Insert Header
            '------------
            'Kiem tra ket noi MELREMEX
            If sqlAdapter.ConnectDatabase(ConnectionString) Then
                Dim dNgay As Date
                GetServeDate(dNgay, DBW)
                Dim nIDPhieuNhap_Nuoc As Double
                ' Only one RecID is drawn, because this variant never splits by warehouse.
                nIDPhieuNhap_Nuoc = funcs.RndID
                Dim arrPhieuNhap_Nuoc As New List(Of String)
                Dim sDienGiai As String = "Xuất kho cho " & mOBjTKTK.Ten & " ngày: " & dNgayNight.Day & "/" & dNgayNight.Month & "/" & dNgayNight.Year
                ' The voucher number is the fixed text "PXK" here, not one from GetVoucherID_MELREMEX.
                Dim sSo_ct As String = "PXK"
                ' The header date is the night date without its time; the date filled just above
                ' is not used.
                dNgay = New Date(dNgayNight.Year, dNgayNight.Month, dNgayNight.Day)
                PhieuNhap_XuatInsertHeader(arrPhieuNhap_Nuoc, PRIRELOR_MELREMEX_ma_ct.PhieuXuatKho, nIDPhieuNhap_Nuoc, sSo_ct, funcs.To_ShortDate(dNgay), sMaBoPhan, sDienGiai, sMaDVCS, "", "", Nothing, "VND", 0, "", "", Nothing, "", sUserLogin)
                Dim sTK_Kho As String = mOBjTKTK.MaTK7.Trim
                Dim sTK_ChuyenVT As String = mOBjTKTK.MaTK8.Trim
                Dim bIsCon As Boolean = False
                ' Parent code used to build child codes, e.g. Ma "R" gives "R1" for a food group
                ' (F or OF) and "R2" for any other group.
                Dim sIDChung As String = mOBjTKTK.Ma
                Dim sTK_VT As String = ""
                Dim sTK_VT_CON_ID As String = ""
                Dim sMaNhom As String = ""
                Dim bNoQuestion As Boolean = True
                If mOBjTKTK.MaTK9.Trim <> "" And mOBjTKTK.MaTK10.Trim <> "" Then bNoQuestion = False
                ' SoTK6 = 1 turns on the child lookup; any other value keeps the parent's MaTK7
                ' and MaTK8 for every line.
                If mOBjTKTK.SoTK6 = 1 Then
                    bIsCon = True
                End If
                For Each obj In arrMaterial
                    Dim nSoChungTu As Integer = IIf(IsDBNull(obj(0)), 0, obj(0))
                    Dim nSoLuong As Double = IIf(IsDBNull(obj(1)), 0, obj(1))
                    Dim sMaVatTu As String = IIf(IsDBNull(obj(3)), "", obj(3))
                    Dim sMamon_an As String = IIf(IsDBNull(obj(5)), "", obj(5))
                    Dim sSoHoaDon As String = IIf(IsDBNull(obj(4)), "", obj(4))
                    sDienGiai = "Xuất kho cho hoá đơn số " & sSoHoaDon
                    sMaNhom = GetMaNhom_ByMaHangPRIRELOR(DBW, sMamon_an)
                    If bNoQuestion Then
                        If bIsCon Then
                            sTK_VT_CON_ID = ""
                            If sMaNhom.ToUpper = "F" Or sMaNhom.ToUpper = "OF" Then
                                sTK_VT_CON_ID = sIDChung & "1"
                            Else
                                sTK_VT_CON_ID = sIDChung & "2"
                            End If
                            ' The child supplies MaTK9, MaTK7 and MaTK8. sTK_Kho and sTK_ChuyenVT
                            ' are overwritten on every line, so each line uses the child of its
                            ' own group.
                            Dim objCon As BFOTaiKhoanThongKe = mColAll_TKTT.FilterByMa(sTK_VT_CON_ID)
                            sTK_VT = objCon.MaTK9.Trim
                            sTK_Kho = objCon.MaTK7.Trim
                            sTK_ChuyenVT = objCon.MaTK8.Trim
                        Else
                            sTK_VT = mOBjTKTK.MaTK9.Trim
                        End If
                    Else
                        ' With both MaTK9 and MaTK10 set, lines are split by group only and no
                        ' child record is consulted.
                        If sMaNhom.ToUpper = "F" Or sMaNhom.ToUpper = "OF" Then
                            sTK_VT = mOBjTKTK.MaTK9.Trim
                        Else
                            sTK_VT = mOBjTKTK.MaTK10.Trim
                        End If
                    End If
                    If sTK_VT.Trim = "" Then
                        sTK_VT = mOBjTKTK.MaTK9.Trim
                    End If
                    ' Here tk_co is MaTK8 (or the child's) for every line, with no per-material
                    ' tk_vt lookup, and the case and expense codes are left empty.
                    PhieuNhap_XuatInsertDetail(arrPhieuNhap_Nuoc, nIDPhieuNhap_Nuoc, sMaVatTu, sTK_VT, nSoLuong, sDienGiai, sTK_Kho, sTK_ChuyenVT, 0, 0, 0, 0, "", "", "", sMamon_an)

                Next
                ' The voucher is executed before the source rows are stamped and marked.
                sqlAdapter.sqlClientQuery(arrPhieuNhap_Nuoc)
                UpdateRecID_PH15(DBW, mOBjTKTK, dNgayDau, dNgayCuoi, nIDPhieuNhap_Nuoc)
                UpdateDaDinhLuong(DBW, mOBjTKTK, dNgayDau, dNgayCuoi)
            Else
                ' A connection failure returns False with no message and no marking.
                Return False
            End If
        Catch ex As Exception
            If readerLoadND IsNot Nothing AndAlso Not readerLoadND.IsClosed Then readerLoadND.Close()
            MessageBox.Show(ex.Message.ToString, "MELREMEX: Tạo phiếu xuất kho", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    'Tao phieu xuat kho theo tung hoa don - moi hoa don, 1 phieu. 
    Public Function CreatePhieuXuatKho_POS_MELREMEX_MoiHoaDonMotPhieu(ByRef DBW As SqlClient.SqlConnection, ByRef mOBjTKTK As BFOTaiKhoanThongKe, ByVal dNgayDau As Date, ByVal dNgayCuoi As Date, ByVal sMaDVCS As String, ByVal sMaBoPhan As String, ByVal sUserLogin As String, ByVal dNgayNight As Date) As Boolean
        ' One voucher per bill: a first stored procedure lists bill IDs, and for each ID a second
        ' one returns that bill's rows. Those rows become one voucher, stamped back onto that bill
        ' by ID. UpdateDaDinhLuong runs once for the whole range after the loop. If the connection
        ' fails for any bill the method returns there, so earlier bills keep their vouchers and
        ' RecIDs but nothing is marked quantified.
        Dim readerLoadND As SqlClient.SqlDataReader = Nothing
        Try
            Dim cmd As New SqlClient.SqlCommand
            Dim sQuery As String
            sQuery = "PRIRELOR_MELREMEX_GetMaterialsFromPOS_GetID"
            cmd.CommandText = sQuery
            cmd.Connection = DBW
            cmd.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
            cmd.Parameters.AddWithValue("@mvarNgayCuoi", dNgayCuoi)
            cmd.Parameters.AddWithValue("@mvarMaTK", mOBjTKTK.Ma)
            cmd.CommandType = CommandType.StoredProcedure
            readerLoadND = cmd.ExecuteReader()
            ' Set by any row, even when every ID is later skipped; then the loop does nothing, but
            ' the range is still marked.
            Dim bHasData As Boolean = False
            Dim arrMaterial As New ArrayList
            While readerLoadND.Read()
                bHasData = True
                Dim nID As Integer
                Try
                    ' A NULL gives 0; a value that cannot become an Integer is caught and also
                    ' gives 0.
                    nID = IIf(Not IsDBNull(readerLoadND(0)), readerLoadND(0), 0)
                Catch ex As Exception
                    nID = 0
                End Try
                ' Only positive IDs are kept, so zero, negative and failed values never get a
                ' voucher.
                If nID > 0 Then arrMaterial.Add(nID)
            End While
            readerLoadND.Close()
            If Not bHasData Then
                Exit Function
            End If
            For j As Integer = 0 To arrMaterial.Count - 1
                ' The ArrayList item is an Object and is converted to Integer implicitly under
                ' Option Strict Off.
                Dim nIDFind As Integer = arrMaterial(j)
                sQuery = "PRIRELOR_MELREMEX_GetMaterialsFromPOS_ByID"
                Dim cmdItem As New SqlClient.SqlCommand
                cmdItem.CommandText = sQuery
                cmdItem.Connection = DBW
                cmdItem.Parameters.AddWithValue("@mvarID", nIDFind)
                cmdItem.CommandType = CommandType.StoredProcedure
                ' The outer readerLoadND variable is reused so the catch can still close this
                ' reader.
                readerLoadND = cmdItem.ExecuteReader()
                ' bHasDataItem starts False for each bill, as a VB local declared inside a loop
                ' would otherwise keep its value from the bill before.
                Dim bHasDataItem As Boolean = False
                Dim arrMaterialItem As New ArrayList
                Dim obj As Object
                Dim sSoHoaDon As String = ""
                While readerLoadND.Read()
                    bHasDataItem = True
                    Dim objArr(readerLoadND.FieldCount - 1) As Object
                    readerLoadND.GetValues(objArr)
                    arrMaterialItem.Add(objArr)
                    ' Column 4 is read as the bill number on every row, and the last row's value
                    ' is kept for the header text. GetString throws on a NULL there, which ends
                    ' the whole method in the catch.
                    sSoHoaDon = readerLoadND.GetString(4)
                    objArr = Nothing
                End While
                readerLoadND.Close()
                ' A bill with no rows gets no voucher, and the next bill is taken.
                If Not bHasDataItem Then
                    Continue For
                End If

                'Insert Header
                '------------
                'Kiem tra ket noi MELREMEX
                If sqlAdapter.ConnectDatabase(ConnectionString) Then
                    ' The accounting connection is opened again for every bill that has rows.
                    Dim dNgay As Date
                    GetServeDate(dNgay, DBW)
                    Dim nIDPhieuNhap_Nuoc As Double
                    nIDPhieuNhap_Nuoc = funcs.RndID
                    Dim arrPhieuNhap_Nuoc As New List(Of String)
                    ' The header text names the bill and the night date; detail lines get their
                    ' own text below.
                    Dim sDienGiai As String = "Xuất kho cho hóa đơn số " & sSoHoaDon & " ngày " & dNgayNight.Day & "/" & dNgayNight.Month & "/" & dNgayNight.Year
                    Dim sSo_ct As String = "PXK"
                    dNgay = New Date(dNgayNight.Year, dNgayNight.Month, dNgayNight.Day)
                    PhieuNhap_XuatInsertHeader(arrPhieuNhap_Nuoc, PRIRELOR_MELREMEX_ma_ct.PhieuXuatKho, nIDPhieuNhap_Nuoc, sSo_ct, funcs.To_ShortDate(dNgay), sMaBoPhan, sDienGiai, sMaDVCS, "", "", Nothing, "VND", 0, "", "", Nothing, "", sUserLogin)
                    Dim sVuViec As String = ""
                    Dim sMaKhoanMuc As String = ""
                    Try
                        sVuViec = mOBjTKTK.MaVuViec
                        sMaKhoanMuc = mOBjTKTK.MaKhoanMuc
                    Catch ex As Exception
                    End Try
                    Dim sTK_Kho As String = mOBjTKTK.MaTK7.Trim
                    Dim sTK_ChuyenVT As String = mOBjTKTK.MaTK8.Trim
                    Dim sTK_VT As String = ""
                    Dim sTK_VT_OnMELREMEX As String = ""
                    Dim bNoQuestion As Boolean = True
                    ' Recomputed for each bill from the same record, so it has the same value for
                    ' every bill.
                    If mOBjTKTK.MaTK9.Trim <> "" And mOBjTKTK.MaTK10.Trim <> "" Then bNoQuestion = False
                    For Each obj In arrMaterialItem
                        Dim nSoChungTu As Integer = IIf(IsDBNull(obj(0)), 0, obj(0))
                        Dim nSoLuong As Double = IIf(IsDBNull(obj(1)), 0, obj(1))
                        Dim sMaVatTu As String = IIf(IsDBNull(obj(3)), "", obj(3))
                        Dim sMamon_an As String = IIf(IsDBNull(obj(5)), "", obj(5))
                        Dim sSoHoaDon1 As String = IIf(IsDBNull(obj(4)), "", obj(4))
                        sDienGiai = "Xuất kho cho hoá đơn số " & sSoHoaDon1
                        Dim sMaNhom As String = ""
                        sMaNhom = GetMaNhom_ByMaHangPRIRELOR(DBW, sMamon_an)
                        If bNoQuestion Then
                            sTK_VT = mOBjTKTK.MaTK9.Trim
                        ElseIf sMaNhom.ToUpper = "F" Or sMaNhom.ToUpper = "OF" Then
                            sTK_VT = mOBjTKTK.MaTK9.Trim
                        Else
                            sTK_VT = mOBjTKTK.MaTK10.Trim
                        End If
                        If sTK_VT.Trim = "" Then
                            sTK_VT = mOBjTKTK.MaTK9.Trim
                        End If
                        ' Same fallback as the night run: no row, NULL or blank tk_vt gives MaTK8.
                        sTK_VT_OnMELREMEX = Get_TK_VT_FROM_MELREMEX(DBW, sMaVatTu)
                        If sTK_VT_OnMELREMEX Is Nothing Then sTK_VT_OnMELREMEX = ""
                        If sTK_VT_OnMELREMEX.Trim = "" Then sTK_VT_OnMELREMEX = sTK_ChuyenVT
                        ' Same argument order as the night run: the chosen account goes into
                        ' ma_kho and MaTK7 into tk_no.
                        PhieuNhap_XuatInsertDetail(arrPhieuNhap_Nuoc, nIDPhieuNhap_Nuoc, sMaVatTu, sTK_VT, nSoLuong, sDienGiai, sTK_Kho, sTK_VT_OnMELREMEX, 0, 0, 0, 0, "", sVuViec, sMaKhoanMuc, sMamon_an)
                    Next
                    sqlAdapter.sqlClientQuery(arrPhieuNhap_Nuoc)
                    ' Stamps only this bill, using the ID from the first procedure and this bill's
                    ' voucher RecID.
                    UpdateRecID_PH15_TunhHoaDon(DBW, nIDFind, nIDPhieuNhap_Nuoc)
                Else
                    ' Leaves the loop and the method, so UpdateDaDinhLuong below is skipped.
                    Return False
                End If
            Next
            ' Marks by date range and account once, after every bill has been posted.
            UpdateDaDinhLuong(DBW, mOBjTKTK, dNgayDau, dNgayCuoi)
        Catch ex As Exception
            If readerLoadND IsNot Nothing AndAlso Not readerLoadND.IsClosed Then readerLoadND.Close()
            MessageBox.Show(ex.Message.ToString, "MELREMEX: Tạo phiếu xuất kho", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Marks the source rows of a date range and account code as quantified through a stored
    ''' procedure. It returns True on success and False after a message on error.
    ''' </summary>
    Private Function UpdateDaDinhLuong(ByRef DBW As SqlClient.SqlConnection, ByRef mOBjTKTK As BFOTaiKhoanThongKe, ByVal dNgayDau As Date, ByVal dNgayCuoi As Date) As Boolean
        Try
            Dim cmd As New SqlClient.SqlCommand
            Dim sQuery As String
            sQuery = "PRIRELOR_MELREMEX_UpdateDaDinhLuongPOS"
            cmd.CommandText = sQuery
            cmd.Connection = DBW
            cmd.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
            cmd.Parameters.AddWithValue("@mvarNgayCuoi", dNgayCuoi)
            cmd.Parameters.AddWithValue("@mvarMaTK", mOBjTKTK.Ma)
            cmd.CommandType = CommandType.StoredProcedure
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "MELREMEX: Cập nhật đã định lượng", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Passes the date range, account code and voucher RecID to the stored procedure that writes
    ''' RecID_PH15; PH15 is read but not changed, although it is passed ByRef.
    ''' </summary>
    Private Function UpdateRecID_PH15(ByRef DBW As SqlClient.SqlConnection, ByRef mOBjTKTK As BFOTaiKhoanThongKe, ByVal dNgayDau As Date, ByVal dNgayCuoi As Date, ByRef PH15 As Double) As Boolean
        Try
            Dim cmd As New SqlClient.SqlCommand
            Dim sQuery As String
            sQuery = "DATA_FOGiaoDichNhaHang_Update_RecID_PH15"
            cmd.CommandText = sQuery
            cmd.Connection = DBW
            cmd.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
            cmd.Parameters.AddWithValue("@mvarNgayCuoi", dNgayCuoi)
            cmd.Parameters.AddWithValue("@mvarMaTK", mOBjTKTK.Ma)
            cmd.Parameters.AddWithValue("@RecID_PH15", PH15)
            cmd.CommandType = CommandType.StoredProcedure
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "MELREMEX: Cập nhật PH15", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Writes RecID_PH15 for one bill chosen by its ID; used by the one-voucher-per-bill flow.
    ''' </summary>
    Private Function UpdateRecID_PH15_TunhHoaDon(ByRef DBW As SqlClient.SqlConnection, ByVal nID As Integer, ByRef PH15 As Double) As Boolean
        Try
            Dim cmd As New SqlClient.SqlCommand()
            Dim sQuery As String
            sQuery = "DATA_FOGiaoDichNhaHang_Update_RecID_PH15_byID"
            cmd.CommandText = sQuery
            cmd.Connection = DBW
            cmd.Parameters.AddWithValue("@mvarID", nID)
            cmd.Parameters.AddWithValue("@RecID_PH15", PH15)
            cmd.CommandType = CommandType.StoredProcedure
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "MELREMEX: Cập nhật PH15", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Per-bill overload. It builds one stock-issue voucher from the bill's detail rows and returns
    ''' its RecID. It returns 0 when MELREMEX cannot be reached or any step throws.
    ''' </summary>
    Public Function CreatePhieuXuatKho_POS_MELREMEX(ByRef DBW As SqlClient.SqlConnection, ByRef mOBjTKTK As BFOTaiKhoanThongKe, ByRef mObjGiaoDichNhaHang As GiaoDichNhaHang.BFOGiaoDichNhaHang, ByVal sMaDVCS As String, ByVal sMaBoPhan As String, ByVal sUserLogin As String) As Double
        ' Unlike the night-run methods, this one logs nothing and reads its lines from the bill's
        ' detail collection instead of a stored procedure.
        Try
            'Insert Header
            '------------
            'Kiem tra ket noi MELREMEX
            If sqlAdapter.ConnectDatabase(ConnectionString) Then
                Dim dNgay As Date
                ' The header date is the one filled by GetServeDate here, not a night date.
                GetServeDate(dNgay, DBW)
                Dim nIDPhieuNhap_Nuoc As Double
                nIDPhieuNhap_Nuoc = funcs.RndID
                Dim arrPhieuNhap_Nuoc As New List(Of String)
                Dim sDienGiai As String = "Xuất kho cho hoá đơn số " & mObjGiaoDichNhaHang.So
                Dim sSo_ct As String = "PXK"
                ' The voucher number is the fixed "PXK"; no number is requested.
                PhieuNhap_XuatInsertHeader(arrPhieuNhap_Nuoc, PRIRELOR_MELREMEX_ma_ct.PhieuXuatKho, nIDPhieuNhap_Nuoc, sSo_ct, funcs.To_ShortDate(dNgay), sMaBoPhan, sDienGiai, sMaDVCS, "", "", Nothing, "VND", 0, "", "", Nothing, "", sUserLogin)
                Dim mColSubInvTransCls As New GiaoDichNhaHang.BFOColChiTietGiaoDichNhaHang
                mColSubInvTransCls.DBWork = DBW
                ' The bill's detail rows are loaded with its ID as parent.
                mColSubInvTransCls.LoadByParent(mObjGiaoDichNhaHang.ID)
                Dim obj As GiaoDichNhaHang.BFOChiTietGiaoDichNhaHang
                For Each obj In mColSubInvTransCls
                    ' Seri is used as the material code and Pos as the dish code. MaTK9 fills
                    ' ma_kho, MaTK7 tk_no and MaTK8 tk_co, all untrimmed, whereas the night-run
                    ' methods trim them.
                    PhieuNhap_XuatInsertDetail(arrPhieuNhap_Nuoc, nIDPhieuNhap_Nuoc, obj.Seri, mOBjTKTK.MaTK9, obj.SoLuong, sDienGiai, mOBjTKTK.MaTK7, mOBjTKTK.MaTK8, 0, 0, 0, 0, "", "", "", obj.Pos)
                Next
                sqlAdapter.sqlClientQuery(arrPhieuNhap_Nuoc)
                ' Update_RecID takes the receipt RecID before the stock RecID. Here -1 fills the
                ' receipt slot, and CreateHoaDonBanHang_FB_MELREMEX passes them the other way round.
                mObjGiaoDichNhaHang.Update_RecID(DBW, mObjGiaoDichNhaHang.ID, -1, nIDPhieuNhap_Nuoc)
                ' Calls the ID overload, which marks the norm rows whose Parent is this bill ID.
                UpdateDaDinhLuong(DBW, mObjGiaoDichNhaHang.ID)
                ' The RecID is returned only after the list was executed and the bill stamped.
                CreatePhieuXuatKho_POS_MELREMEX = nIDPhieuNhap_Nuoc
            Else
                ' 0 signals that the accounting database could not be reached; nothing was written
                ' or marked.
                CreatePhieuXuatKho_POS_MELREMEX = 0
            End If
        Catch ex As Exception
            ' After a caught error the function returns the Double default 0, the same as the
            ' no-connection case.
            MessageBox.Show(ex.Message.ToString, "MELREMEX: Tạo phiếu xuất kho", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Sets DaDinhLuong = 1 on every DATA_FOChiTietDinhMucNhaHang row whose Parent is the given
    ''' bill ID, e.g. ID 42 gives "... Where Parent=42". The ID is an Integer, so the appended text
    ''' holds only digits and an optional minus sign.
    ''' </summary>
    Private Function UpdateDaDinhLuong(ByRef DBW As SqlClient.SqlConnection, ByRef nIDGiaoDichNhaHang As Integer) As Boolean
        Try
            Dim cmd As New SqlClient.SqlCommand
            Dim sQuery As String
            sQuery = "Update  dbo.DATA_FOChiTietDinhMucNhaHang SET dbo.DATA_FOChiTietDinhMucNhaHang.DaDinhLuong=1 Where Parent="
            sQuery = sQuery & nIDGiaoDichNhaHang
            cmd.CommandText = sQuery
            cmd.Connection = DBW
            cmd.CommandType = CommandType.Text
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "MELREMEX: Cập nhật đã định lượng", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Posts one cash receipt for a bill and returns its RecID. It returns 0 when MELREMEX cannot be
    ''' reached (after a message) or when a step throws.
    ''' </summary>
    Public Function CreateHoaDonBanHang_FB_MELREMEX(ByRef DBW As SqlClient.SqlConnection, ByRef mOBjTKTK As BFOTaiKhoanThongKe, ByRef mObjGiaoDichNhaHang As GiaoDichNhaHang.BFOGiaoDichNhaHang, ByVal sMaDVCS As String, ByVal sMaBoPhan As String, ByVal sUserLogin As String) As Double
        ' One receipt header and one line are built and executed together, and the bill is then
        ' stamped with the receipt RecID.
        Try
            'Kiem tra ket noi MELREMEX
            If sqlAdapter.ConnectDatabase(ConnectionString) Then
                Dim dNgay As Date
                GetServeDate(dNgay, DBW)
                Dim sDienGiai As String
                Dim sSo_ct As String
                Dim nIDHoaDonBanHang As Double
                nIDHoaDonBanHang = funcs.RndID
                Dim arrPhieuThu As New List(Of String)
                sDienGiai = "Thu tiền theo bill số " & mObjGiaoDichNhaHang.So
                ' Fixed voucher number; GetVoucherID_MELREMEX is not used here.
                sSo_ct = "PTT"
                Dim sMaKhoanMuc As String = ""
                ' MaTK6 is passed as tk_co and MaTK5 as tk_no below, whatever the variable names
                ' suggest.
                sMaKhoanMuc = mOBjTKTK.MaTK6.Trim
                Dim sMaVuViec As String = ""
                sMaVuViec = mOBjTKTK.MaTK5.Trim
                ' ngay_ct and ngay_ht get the same date, and the PhieuThuTien type makes ma_ct
                ' "PTT".
                PhieuThuInsertHeader(arrPhieuThu, nIDHoaDonBanHang, sSo_ct, funcs.To_ShortDate(dNgay), funcs.To_ShortDate(dNgay), "", sDienGiai, sMaDVCS, "", "VND", 0, PRIRELOR_MELREMEX_ma_ct.PhieuThuTien)
                ' The whole amount is TongSoThucThu_VND on a single line, with no foreign-currency
                ' amount.
                PhieuThuInsertDetail(arrPhieuThu, nIDHoaDonBanHang, sMaVuViec, sMaKhoanMuc, mObjGiaoDichNhaHang.TongSoThucThu_VND, sDienGiai)
                sqlAdapter.sqlClientQuery(arrPhieuThu)
                ' The bill is stamped only after the list was run; if the run throws, control goes
                ' to the catch and the bill stays unstamped.
                mObjGiaoDichNhaHang.Update_RecID(DBW, mObjGiaoDichNhaHang.ID, nIDHoaDonBanHang, -1)
                CreateHoaDonBanHang_FB_MELREMEX = nIDHoaDonBanHang
            Else
                ' Shows a message and returns the Double default 0.
                MessageBox.Show("Not Connect to MELREMEX", "MELREMEX Intergrated", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "MELREMEX: Tạo hoá đơn bán hàng", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    '---------------------------------METHOD-----------------------------------------
    Public Sub New()
        ' ConnectionString and MELREMEX_Database_Name start empty after construction.
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Runs a query list on the connection string given as argument, not on this instance's
    ''' ConnectionString. It returns what sqlClientQuery returns, or False when the connection
    ''' cannot be opened.
    ''' </summary>
    Public Function ExecQuery(ByVal arrQuery As List(Of String), ByVal connecttionString As String) As Boolean
        'Kiem tra ket noi MELREMEX
        If sqlAdapter.ConnectDatabase(connecttionString) Then
            Return sqlAdapter.sqlClientQuery(arrQuery)
        End If
    End Function
    '---------------------------------PHIEU THU TIEN --------------------------------------------
    Public Enum PRIRELOR_MELREMEX_ma_ct
        ''' <summary>
        ''' Voucher kinds for the query builders, numbered 1 to 8. PhieuXuatKho is 2 here but 10 in
        ''' TypeVoucherMELREMEX, so values of the two enums cannot stand in for each other.
        ''' </summary>
        PhieuNhapKho = 1
        PhieuXuatKho
        HoaDonBanHang
        PhieuThuTien
        PhieuChiTien
        PhieuKeToan
        GiayBaoCo
        HoaDonDichVuBanRa
    End Enum
    ''' <summary>
    ''' Appends one INSERT for a ph1100 header, with ma_ct chosen from nLoaiPhieu. PhieuKeToan and
    ''' HoaDonDichVuBanRa both give "PKT", and kinds without a case, such as PhieuNhapKho or
    ''' PhieuXuatKho, keep the default "PTT". The ph1101 lines must carry the same RecID.
    ''' </summary>
    Public Function PhieuThuInsertHeader(ByRef arrQuery As List(Of String), ByRef RecID As Double, ByVal so_ct As String, ByVal ngay_ct As Date, ByVal optional_ngay_lap_chung_tu As Date, ByVal ma_bo_phan As String, ByVal dien_giai As String, ByVal madvcs As String, Optional ByVal nguoi_tt As String = "", Optional ByVal ma_nt As String = "VND", Optional ByVal ty_gia As Double = 0, Optional ByVal nLoaiPhieu As PRIRELOR_MELREMEX_ma_ct = PRIRELOR_MELREMEX_ma_ct.PhieuThuTien) As Boolean
        Dim ma_ct As String = "PTT"
        Select Case nLoaiPhieu
            Case PRIRELOR_MELREMEX_ma_ct.PhieuThuTien
                ma_ct = "PTT"
            Case PRIRELOR_MELREMEX_ma_ct.PhieuKeToan
                ma_ct = "PKT"
            Case PRIRELOR_MELREMEX_ma_ct.HoaDonDichVuBanRa
                ma_ct = "PKT"
            Case PRIRELOR_MELREMEX_ma_ct.GiayBaoCo
                ma_ct = "GBC"
            Case PRIRELOR_MELREMEX_ma_ct.PhieuChiTien
                ma_ct = "PCT"
            Case PRIRELOR_MELREMEX_ma_ct.HoaDonBanHang
                ma_ct = "HDBH"
        End Select

        ' Insert Hearder
        Dim _cqh As New createQuery("ph1100")
        _cqh.addParam("so_ct", so_ct)
        _cqh.addParam("ngay_ct", ngay_ct, True)
        _cqh.addParam("ngay_ht", optional_ngay_lap_chung_tu, True)
        _cqh.addParam("ma_bo_phan", ma_bo_phan)
        _cqh.addParam("nguoi_tt", nguoi_tt)
        _cqh.addParam("ma_nt", ma_nt)
        _cqh.addParam("ty_gia", ty_gia)
        _cqh.addParam("dien_giai", dien_giai)
        _cqh.addParam("Release", 0)
        _cqh.addParam("ma_ct", ma_ct)
        ' Only HoaDonDichVuBanRa sets han_tt, and always to the same constant date.
        If nLoaiPhieu = PRIRELOR_MELREMEX_ma_ct.HoaDonDichVuBanRa Then
            _cqh.addParam("han_tt", New DateTime(2000, 1, 1), True)
        End If
        ' The info text is itself an SQL expression with N'...' literals and GETDATE(), added with
        ' DataType.none, so the creation time is taken when the statement runs. GlobalParams.UN
        ' has each ' doubled so it stays inside its literal.
        _cqh.addParam("info", "N'Ngày tạo: ' + CAST(GETDATE() AS NVARCHAR) + N'. Bởi: " & GlobalParams.UN.Replace("'", "''") & "'", createQuery.DataType.none)
        _cqh.addParam("madvcs", madvcs)
        ' RecID is stored as a column so the header can be matched with its lines and with the
        ' source bill.
        _cqh.addParam("RecID", RecID)
        arrQuery.Add(_cqh.CreateInsertQuery(True))
        Return True
    End Function
    ''' <summary>
    ''' Appends an UPDATE of the ph1100 row with this RecID. It sets the same columns as the insert,
    ''' but always with ma_ct "PTT" and never han_tt.
    ''' </summary>
    Public Function PhieuThuUpdateHeader(ByRef arrQuery As List(Of String), ByRef RecID As Double, ByVal so_ct As String, ByVal ngay_ct As Date, ByVal optional_ngay_lap_chung_tu As Date, ByVal ma_bo_phan As String, ByVal dien_giai As String, ByVal madvcs As String, Optional ByVal nguoi_tt As String = "", Optional ByVal ma_nt As String = "VND", Optional ByVal ty_gia As Double = 0) As Boolean
        Dim _cqh As New createQuery("ph1100")
        _cqh.addParam("so_ct", so_ct)
        _cqh.addParam("ngay_ct", ngay_ct, True)
        _cqh.addParam("ngay_ht", optional_ngay_lap_chung_tu, True)
        _cqh.addParam("ma_bo_phan", ma_bo_phan)
        _cqh.addParam("nguoi_tt", nguoi_tt)
        _cqh.addParam("ma_nt", ma_nt)
        _cqh.addParam("ty_gia", ty_gia)
        _cqh.addParam("dien_giai", dien_giai)
        _cqh.addParam("Release", 0)
        _cqh.addParam("ma_ct", "PTT")
        _cqh.addParam("info", "N'Ngày tạo: ' + CAST(GETDATE() AS NVARCHAR) + N'. Bởi: " & GlobalParams.UN.Replace("'", "''") & "'", createQuery.DataType.none)
        _cqh.addParam("madvcs", madvcs)
        'Set Update QueryUpdateQuery
        _cqh.addParam("RecID", RecID)
        ' The WHERE text is "RecID=" plus the Double's string form, e.g. 12345 gives
        ' "RecID=12345"; RecID is also set to its own value.
        arrQuery.Add(_cqh.CreateUpdateQuery("RecID=" & RecID))
        Return True
    End Function
    ''' <summary>
    ''' Deletes the ph1100 header immediately on SQLOpenMELREMEX instead of queuing it. This statement
    ''' does not touch the ph1101 lines.
    ''' </summary>
    Public Function PhieuThuDeleteHeader(ByRef SQLOpenMELREMEX As SqlClient.SqlConnection, ByVal RecID As Double) As Boolean
        ' Runs at once on SQLOpenMELREMEX with no Try, so the connection must already be open and
        ' any error reaches the caller.
        Dim commandHeader As SqlClient.SqlCommand = New SqlClient.SqlCommand
        Dim aSQL As String = ""
        '------------ thuc hien xoa header ----------
        aSQL = "DELETE FROM ph1100 WHERE RecID=" & RecID
        commandHeader.CommandText = aSQL
        commandHeader.Connection = SQLOpenMELREMEX
        commandHeader.CommandType = CommandType.Text
        commandHeader.ExecuteNonQuery()
        Return True
    End Function
    '---------------------------------PHIEU XUAT HOA DON --------------------------------------------
    Public Shared Sub Insert_VAT(ByRef arrQuery As List(Of String), ByVal RecID As Double, ByVal mau_so As String, ByVal so_serial As String, _
        ByVal ngay_hd As Date, ByVal ma_kh As String, ByVal ten_kh1 As String, _
        ByVal ms_thue1 As String, ByVal dia_chi1 As String, ByVal hinh_thuc_thanh_toan As String, _
        ByVal tai_khoan_thanh_toan As String, ByVal tk_no As String, ByVal tk_co As String, _
        ByVal tien_dt As Double, ByVal pt_thue As String, ByVal tien As Double, ByVal dien_giai As String, _
        ByVal ten_hh_dv As String, ByVal don_gia As Double, ByVal so_luong As Double, ByVal dvt1 As String, _
        ByVal FolioNo As Integer, ByVal RoomNo As String, ByVal GuestQuantity As Integer, ByVal Arrival As Date, _
        ByVal Departure As Date)
        ' Appends one ph1300 insert with an invoice's buyer, payment, account, amount and
        ' single-item fields plus folio, room, guest count and stay dates. Nothing is computed;
        ' each argument goes to the column of the same name.
        Dim _cqh As New createQuery("ph1300")
        _cqh.addParam("mau_so", mau_so)
        _cqh.addParam("so_serial", so_serial)
        _cqh.addParam("ngay_hd", ngay_hd, True)
        _cqh.addParam("ma_kh", ma_kh)
        _cqh.addParam("ten_kh1", ten_kh1)
        _cqh.addParam("ms_thue1", ms_thue1)
        _cqh.addParam("dia_chi1", dia_chi1)
        _cqh.addParam("hinh_thuc_thanh_toan", hinh_thuc_thanh_toan)
        _cqh.addParam("tai_khoan_thanh_toan", tai_khoan_thanh_toan)
        _cqh.addParam("tk_no", tk_no)
        _cqh.addParam("tk_co", tk_co)
        _cqh.addParam("tien_dt", tien_dt)
        _cqh.addParam("pt_thue", pt_thue)
        _cqh.addParam("tien", tien)
        _cqh.addParam("dien_giai", dien_giai)
        _cqh.addParam("FolioNo", FolioNo)
        _cqh.addParam("RoomNo", RoomNo)
        _cqh.addParam("GuestQuantity", GuestQuantity)
        ' Arrival and Departure are added as dates, like ngay_hd.
        _cqh.addParam("Arrival", Arrival, True)
        _cqh.addParam("Departure", Departure, True)

        _cqh.addParam("ten_hh_dv", ten_hh_dv)
        _cqh.addParam("don_gia", don_gia)
        _cqh.addParam("so_luong", so_luong)
        _cqh.addParam("dvt1", dvt1)
        _cqh.addParam("RecID", RecID)
        arrQuery.Add(_cqh.CreateInsertQuery(True))

    End Sub
    '--------------------------------------------------------------------------------------- ph1301
    Public Shared Sub Insert_VAT_ChiTietHangHoa(ByRef arrQuery As List(Of String), ByVal RecID As Double, ByVal ma_vt As String, ByVal ten_vt As String _
                           , ByVal dvt As String, ByVal don_gia As Double, ByVal so_luong As Double, ByVal pt_thue As String _
                           , Optional ByVal ghi_chu As String = "", Optional ByVal phan_tram_phi_dich_vu As Double = 0 _
                           , Optional ByVal phan_tram_thue_nhap_khau As Double = 0, Optional ByVal phan_tram_thue_TTDB As Double = 0)
        ' Appends one ph1301 line and derives its amounts in a fixed cascade: sales value, then a
        ' service fee on it, then import tax on value plus fee, then excise on value plus fee plus
        ' import tax, and last VAT on the total before tax.
        Dim _cqh As New createQuery("ph1301")
        _cqh.addParam("ma_vt", ma_vt)
        _cqh.addParam("ten_vt", ten_vt)
        _cqh.addParam("dvt", dvt)
        _cqh.addParam("don_gia", don_gia)
        _cqh.addParam("so_luong", so_luong)
        Dim tien_dt As Double
        ' Worked example: don_gia 100000 and so_luong 2 give tien_dt 200000.
        tien_dt = don_gia * so_luong
        _cqh.addParam("tien_dt", tien_dt)

        _cqh.addParam("pt_thue", pt_thue)
        ' Val reads the leading number of pt_thue, e.g. "10" gives 10 and text with no leading
        ' digits gives 0; this raw value is stored even when it is negative.
        _cqh.addParam("phan_tram_thue", Val(pt_thue))
        _cqh.addParam("phan_tram_phi_dich_vu", phan_tram_phi_dich_vu)
        _cqh.addParam("phan_tram_thue_nhap_khau", phan_tram_thue_nhap_khau)
        _cqh.addParam("phan_tram_thue_TTDB", phan_tram_thue_TTDB)

        Dim tien_phi_dich_vu As Double
        ' With phan_tram_phi_dich_vu 5: 5 × 100000 × 2 / 100 = 10000.
        tien_phi_dich_vu = phan_tram_phi_dich_vu * don_gia * so_luong / 100
        _cqh.addParam("tien_phi_dich_vu", tien_phi_dich_vu)

        Dim tien_thue_nhap_khau As Double
        ' Import tax is taken on value plus fee; with 0 percent it is 0.
        tien_thue_nhap_khau = (don_gia * so_luong + tien_phi_dich_vu) * phan_tram_thue_nhap_khau / 100
        _cqh.addParam("tien_thue_nhap_khau", tien_thue_nhap_khau)

        Dim tien_thue_TTDB As Double
        ' With phan_tram_thue_TTDB 10: (200000 + 10000 + 0) × 10 / 100 = 21000.
        tien_thue_TTDB = (don_gia * so_luong + tien_phi_dich_vu + tien_thue_nhap_khau) * phan_tram_thue_TTDB / 100
        _cqh.addParam("tien_thue_TTDB", tien_thue_TTDB)

        Dim tong_tien_truoc_thue As Double
        ' Continuing the example: 200000 + 10000 + 0 + 21000 = 231000.
        tong_tien_truoc_thue = don_gia * so_luong + tien_phi_dich_vu + tien_thue_nhap_khau + tien_thue_TTDB
        _cqh.addParam("tong_tien_truoc_thue", tong_tien_truoc_thue)

        Dim tien_thue As Double
        ' With pt_thue "10": 231000 × 10 / 100 = 23100. A negative rate such as "-1" is clamped to
        ' 0 here, giving no VAT, while phan_tram_thue above keeps -1.
        tien_thue = tong_tien_truoc_thue * Math.Max(0, Val(pt_thue)) / 100
        _cqh.addParam("tien_thue", tien_thue)
        ' ghi_chu is stored in the note column.
        _cqh.addParam("note", ghi_chu)
        _cqh.addParam("RecID", RecID)
        arrQuery.Add(_cqh.CreateInsertQuery(True))
    End Sub
    '---------------------------------------Tuong tu Chi tien ban VB - ----------------------------------

    ''' <summary>
    ''' Insert them truong de chay ung dung  cho viet nam
    ''' </summary>
    ''' <param name="arrQuery"></param>
    ''' <param name="RecID"></param>
    ''' <param name="ten_hh_dv"></param>
    ''' <param name="tien_dt"></param>
    ''' <param name="pt_thue"></param>
    ''' <param name="tien"></param>
    ''' <param name="ngay_hd"></param>
    ''' <param name="tk_no"></param>
    ''' <param name="tk_co"></param>
    ''' <param name="dien_giai"></param>
    ''' <param name="ma_kh"></param>
    ''' <param name="mau_so"></param>
    ''' <param name="so_serial"></param>
    ''' <param name="so_hd"></param>
    ''' <param name="don_gia"></param>
    ''' <param name="so_luong"></param>
    ''' <param name="dvt1"></param>
    ''' <param name="hinh_thuc_thanh_toan"></param>
    ''' <param name="tai_khoan_thanh_toan"></param>
    ''' <param name="KyHieuMauHoaDon"></param>
    ''' <param name="ten_kh1"></param>
    ''' <param name="ms_thue1"></param>
    ''' <param name="dia_chi1"></param>
    ''' <remarks></remarks>
    Public Shared Sub PhieuThuInsertDetail_GTGT(ByRef arrQuery As List(Of String), ByVal RecID As Double, ByVal ten_hh_dv As String, ByVal tien_dt As Double, ByVal pt_thue As String, ByVal tien As Double, ByVal ngay_hd As Date, ByVal tk_no As String, ByVal tk_co As String, ByVal dien_giai As String, ByVal ma_kh As String, Optional ByVal mau_so As String = "02/GTGT", Optional ByVal so_serial As String = "", Optional ByVal so_hd As String = "", Optional ByVal don_gia As Double = 0, Optional ByVal so_luong As Double = 0, Optional ByVal dvt1 As String = "", Optional ByVal hinh_thuc_thanh_toan As String = "", Optional ByVal tai_khoan_thanh_toan As String = "", Optional ByVal KyHieuMauHoaDon As String = "", Optional ByVal ten_kh1 As String = "", Optional ByVal ms_thue1 As String = "", Optional ByVal dia_chi1 As String = "")
        ' Appends a ph1300 row like Insert_VAT, but with the invoice number, template and serial
        ' fields and without folio or stay data; mau_so defaults to "02/GTGT" and the other
        ' optional texts to "".
        Dim _cqh As New createQuery("ph1300")
        _cqh.addParam("ten_hh_dv", ten_hh_dv)
        _cqh.addParam("tien_dt", tien_dt)
        _cqh.addParam("pt_thue", pt_thue)
        _cqh.addParam("tien", tien)
        _cqh.addParam("dien_giai", dien_giai)
        _cqh.addParam("mau_so", mau_so)
        _cqh.addParam("so_serial", so_serial)
        _cqh.addParam("so_hd", so_hd)
        ' ngay_hd is the only date column in this row.
        _cqh.addParam("ngay_hd", ngay_hd, True)
        _cqh.addParam("ma_kh", ma_kh)
        _cqh.addParam("don_gia", don_gia)
        _cqh.addParam("so_luong", so_luong)
        _cqh.addParam("dvt1", dvt1)
        _cqh.addParam("hinh_thuc_thanh_toan", hinh_thuc_thanh_toan)
        _cqh.addParam("tai_khoan_thanh_toan", tai_khoan_thanh_toan)
        _cqh.addParam("KyHieuMauHoaDon", KyHieuMauHoaDon)
        _cqh.addParam("ten_kh1", ten_kh1)
        _cqh.addParam("ms_thue1", ms_thue1)
        _cqh.addParam("dia_chi1", dia_chi1)
        _cqh.addParam("tk_no", tk_no)
        _cqh.addParam("tk_co", tk_co)
        _cqh.addParam("RecID", RecID)

        arrQuery.Add(_cqh.CreateInsertQuery(True))
    End Sub
    '-------------------------------------------------------------------------------Phieu thu update -----------------------------------
    Public Sub PhieuThuInsertDetail(ByRef arrQuery As List(Of String), ByVal RecID As Double, ByVal tk_no As String, ByVal tk_co As String, _
                               ByVal tien As Double, ByVal dien_giai As String, Optional ByVal ma_kh As String = "", Optional ByVal tien_nt As Double = 0, Optional ByVal ty_gia_hach_toan As Double = 0, Optional ByVal tk_chenh_lech_ty_gia As String = "", Optional ByVal Ma_KhoanMuc As String = "", Optional ByVal Ma_VV As String = "")
        ' Appends one ph1101 line for the receipt header with the same RecID: debit tk_no, credit
        ' tk_co, amount tien. The optional customer, currency, expense and case values default to
        ' empty or 0.
        Dim _cqh As New createQuery("ph1101")
        _cqh.addParam("tk_no", tk_no)
        _cqh.addParam("tk_co", tk_co)
        _cqh.addParam("tien_nt", tien_nt)
        _cqh.addParam("ty_gia_hach_toan", ty_gia_hach_toan)
        _cqh.addParam("tk_chenh_lech_ty_gia", tk_chenh_lech_ty_gia)
        _cqh.addParam("tien", tien)
        _cqh.addParam("dien_giai", dien_giai)
        _cqh.addParam("ma_kh", ma_kh)
        ' Ma_KhoanMuc fills ma_km and Ma_VV fills ma_vv; the receipt flow above leaves both empty.
        _cqh.addParam("ma_km", Ma_KhoanMuc)
        _cqh.addParam("ma_vv", Ma_VV)

        _cqh.addParam("RecID", RecID)
        arrQuery.Add(_cqh.CreateInsertQuery(True))
    End Sub
    ''' <summary>
    ''' Appends an UPDATE of the ph1101 rows with this RecID; unlike the insert, it does not include
    ''' ma_km or ma_vv.
    ''' </summary>
    Public Sub PhieuThuUpdateDetail(ByRef arrQuery As List(Of String), ByVal RecID As Double, ByVal tk_no As String, ByVal tk_co As String, _
                                      ByVal tien As Double, ByVal dien_giai As String, Optional ByVal ma_kh As String = "", Optional ByVal tien_nt As Double = 0, Optional ByVal ty_gia_hach_toan As Double = 0, Optional ByVal tk_chenh_lech_ty_gia As String = "")
        Dim _cqh As New createQuery("ph1101")
        _cqh.addParam("tk_no", tk_no)
        _cqh.addParam("tk_co", tk_co)
        _cqh.addParam("tien_nt", tien_nt)
        _cqh.addParam("ty_gia_hach_toan", ty_gia_hach_toan)
        _cqh.addParam("tk_chenh_lech_ty_gia", tk_chenh_lech_ty_gia)
        _cqh.addParam("tien", tien)
        _cqh.addParam("dien_giai", dien_giai)
        _cqh.addParam("ma_kh", ma_kh)
        _cqh.addParam("RecID", RecID)
        ' Every ph1101 row with this RecID matches the WHERE text, so a receipt with several lines
        ' gets the same values on all of them.
        arrQuery.Add(_cqh.CreateUpdateQuery("RecID=" & RecID))
    End Sub
    '-------------------------------------------------------------------------------------------------
    Public Function PhieuNhap_XuatDeleteHeader(ByRef SQLOpenMELREMEX As SqlClient.SqlConnection, ByVal RecID As Double) As Boolean
        ' Deletes the ph1500 header immediately on SQLOpenMELREMEX. This statement does not touch the
        ' ph1501 lines.
        Dim commandHeader As SqlClient.SqlCommand = New SqlClient.SqlCommand
        ' Runs at once with no Try, so the connection must already be open and errors reach the
        ' caller.
        Dim aSQL As String = ""
        '------------ thuc hien xoa header ----------
        aSQL = "DELETE FROM ph1500 WHERE RecID=" & RecID
        commandHeader.CommandText = aSQL
        commandHeader.Connection = SQLOpenMELREMEX
        commandHeader.CommandType = CommandType.Text
        commandHeader.ExecuteNonQuery()
        Return True
    End Function
    '----------------------------------------------------------------------- ph1500 phieu xuat ----------
    Public Function PhieuNhap_XuatInsertHeader(ByRef arrQuery As List(Of String), ByVal MaChungTu As PRIRELOR_MELREMEX_ma_ct, ByRef RecID As Double, ByVal so_ct As String, ByVal ngay_ct As Date, ByVal ma_bo_phan As String, _
                                                 ByVal dien_giai As String, ByVal madvcs As String, ByVal ma_kh As String, Optional ByVal nguoi_tt As String = "", _
                                                 Optional ByVal han_tt As Date = Nothing, Optional ByVal ma_nt As String = "VND", _
                                                 Optional ByVal ty_gia As Double = 0, Optional ByVal so_hd As String = "", _
                                                  Optional ByVal so_seri As String = "", Optional ByVal ngay_hoa_don As Date = Nothing, Optional ByVal ma_lo_hang As String = "", Optional ByVal NhanVienBanHang As String = "") As Boolean
        ' Insert Hearder
        Dim _cqh As New createQuery("ph1500")
        ' Appends one ph1500 insert. so_hd and so_seri are always written, but ngay_hoa_don and
        ' han_tt only when they differ from Nothing, the default Date, so omitted dates stay out
        ' of the statement.
        _cqh.addParam("so_hd", so_hd)
        _cqh.addParam("so_seri", so_seri)
        If ngay_hoa_don <> Nothing Then _cqh.addParam("ngay_hoa_don", ngay_hoa_don, True)
        _cqh.addParam("so_ct", so_ct)
        _cqh.addParam("ngay_ct", ngay_ct, True)
        _cqh.addParam("ma_nt", ma_nt)
        _cqh.addParam("ty_gia", ty_gia)
        _cqh.addParam("dien_giai", dien_giai)
        _cqh.addParam("Release", 0)
        _cqh.addParam("ma_kh", ma_kh)
        _cqh.addParam("nguoi_tt", nguoi_tt)
        If han_tt <> Nothing Then _cqh.addParam("han_tt", han_tt, True)
        _cqh.addParam("ma_bo_phan", ma_bo_phan)
        ' NhanVienBanHang fills nv_bh; ma_lo_hang is written only by the update builder.
        _cqh.addParam("nv_bh", NhanVienBanHang)
        ' HoaDonBanHang gives "HDBH", PhieuNhapKho gives "PNKTP", and every other kind,
        ' PhieuXuatKho included, gives "PXKTP".
        If MaChungTu = PRIRELOR_MELREMEX_ma_ct.HoaDonBanHang Then
            _cqh.addParam("ma_ct", "HDBH")
        ElseIf MaChungTu = PRIRELOR_MELREMEX_ma_ct.PhieuNhapKho Then
            _cqh.addParam("ma_ct", "PNKTP")
        Else
            _cqh.addParam("ma_ct", "PXKTP")
        End If
        ' Same server-side info expression as the receipt header.
        _cqh.addParam("info", "N'Ngày tạo: ' + CAST(GETDATE() AS NVARCHAR) + N'. Bởi: " & GlobalParams.UN.Replace("'", "''") & "'", createQuery.DataType.none)
        _cqh.addParam("madvcs", madvcs)
        ' Every ph1501 line of this voucher has to repeat the RecID written here.
        _cqh.addParam("RecID", RecID)
        arrQuery.Add(_cqh.CreateInsertQuery(True))
        Return True
    End Function

    ''' <summary>
    ''' Appends an UPDATE of the ph1500 row with this RecID. It sets the insert's columns plus
    ''' ma_lo_hang, with the same ma_ct mapping and the same rule for default dates.
    ''' </summary>
    Public Function PhieuNhap_XuatUpdateHeader(ByRef arrQuery As List(Of String), ByVal MaChungTu As PRIRELOR_MELREMEX_ma_ct, ByRef RecID As Double, ByVal so_ct As String, ByVal ngay_ct As Date, ByVal ma_bo_phan As String, ByVal dien_giai As String, ByVal madvcs As String, ByVal ma_kh As String, Optional ByVal nguoi_tt As String = "", Optional ByVal han_tt As Date = Nothing, Optional ByVal ma_nt As String = "VND", Optional ByVal ty_gia As Double = 0, Optional ByVal so_hd As String = "", Optional ByVal so_seri As String = "", Optional ByVal ngay_hoa_don As Date = Nothing, Optional ByVal ma_lo_hang As String = "", Optional ByVal NhanVienBanHang As String = "") As Boolean
        Dim _cqh As New createQuery("ph1500")
        _cqh.addParam("so_hd", so_hd)
        _cqh.addParam("so_seri", so_seri)
        If ngay_hoa_don <> Nothing Then _cqh.addParam("ngay_hoa_don", ngay_hoa_don, True)
        _cqh.addParam("so_ct", so_ct)
        _cqh.addParam("ngay_ct", ngay_ct, True)
        _cqh.addParam("ma_nt", ma_nt)
        _cqh.addParam("ty_gia", ty_gia)
        _cqh.addParam("dien_giai", dien_giai)
        _cqh.addParam("Release", 0)
        _cqh.addParam("ma_kh", ma_kh)
        _cqh.addParam("nguoi_tt", nguoi_tt)
        If han_tt <> Nothing Then _cqh.addParam("han_tt", han_tt, True)
        _cqh.addParam("ma_bo_phan", ma_bo_phan)
        _cqh.addParam("ma_lo_hang", ma_lo_hang)
        _cqh.addParam("nv_bh", NhanVienBanHang)
        If MaChungTu = PRIRELOR_MELREMEX_ma_ct.HoaDonBanHang Then
            _cqh.addParam("ma_ct", "HDBH")
        ElseIf MaChungTu = PRIRELOR_MELREMEX_ma_ct.PhieuNhapKho Then
            _cqh.addParam("ma_ct", "PNKTP")
        Else
            _cqh.addParam("ma_ct", "PXKTP")
        End If
        _cqh.addParam("info", "N'Ngày tạo: ' + CAST(GETDATE() AS NVARCHAR) + N'. Bởi: " & GlobalParams.UN.Replace("'", "''") & "'", createQuery.DataType.none)
        _cqh.addParam("madvcs", madvcs)
        'Set Update QueryUpdateQuery
        _cqh.addParam("RecID", RecID)
        ' The WHERE text is "RecID=" followed by the Double's string form.
        arrQuery.Add(_cqh.CreateUpdateQuery("RecID=" & RecID))
        Return True
    End Function
    '--------------------------------------------------------------------------------------- ph1501 phieu Xuat Kho Insert detail-----------------------------------
    Public Function PhieuNhap_XuatInsertDetail(ByRef arrQuery As List(Of String), ByRef RecID As Double, ByVal ma_vt As String, ByVal ma_kho As String, ByVal so_luong As Double, ByVal dien_giai As String, ByVal tk_no_KhaiBao_thuong_la_154 As String, ByVal tk_co_tai_khoan_vat_tu As String, Optional ByVal gia_ban As Double = 0, Optional ByVal tien_ban As Double = 0, Optional ByVal gia_ban_nt As Double = 0, Optional ByVal tien_ban_nt As Double = 0, Optional ByVal so_hopdong As String = "", Optional ByVal ma_vu_viec As String = "", Optional ByVal ma_khoan_muc As String = "", Optional ByVal ma_mon_an As String = "") As Boolean
        ' Appends one ph1501 line. Whatever the parameter names say, the callers here pass the
        ' account chosen from MaTK9/MaTK10 as ma_kho, the MaTK7 warehouse code as tk_no, and the
        ' material or MaTK8 account as tk_co. Selling prices default to 0 for stock issues.
        Dim _cqh As New createQuery("ph1501")
        _cqh.addParam("ma_vt", ma_vt)
        ' ma_mon_an records the dish the material was consumed for.
        _cqh.addParam("ma_mon_an", ma_mon_an)
        _cqh.addParam("ma_kho", ma_kho)
        _cqh.addParam("so_luong", so_luong)
        _cqh.addParam("gia_ban", gia_ban)
        _cqh.addParam("tien_ban", tien_ban)
        _cqh.addParam("gia_ban_nt", gia_ban_nt)
        _cqh.addParam("tien_ban_nt", tien_ban_nt)
        _cqh.addParam("dien_giai", dien_giai)
        _cqh.addParam("tk_no", tk_no_KhaiBao_thuong_la_154)
        _cqh.addParam("tk_co", tk_co_tai_khoan_vat_tu)
        _cqh.addParam("so_hopdong", so_hopdong)
        _cqh.addParam("ma_vv", ma_vu_viec)
        _cqh.addParam("ma_km", ma_khoan_muc)
        ' RecID links the line to its ph1500 header.
        _cqh.addParam("RecID", RecID)
        arrQuery.Add(_cqh.CreateInsertQuery(True))
        Return True
    End Function

    Public Function PhieuNhap_XuatUpdateDetail(ByRef arrQuery As List(Of String), ByRef RecID As Double, ByVal ma_vt As String, ByVal ma_kho As String, ByVal so_luong As Double, ByVal dien_giai As String, ByVal tk_no_KhaiBao_thuong_la_154 As String, ByVal tk_co_tai_khoan_vat_tu As String, Optional ByVal gia_ban As Double = 0, Optional ByVal tien_ban As Double = 0, Optional ByVal gia_ban_nt As Double = 0, Optional ByVal tien_ban_nt As Double = 0, Optional ByVal so_hopdong As String = "", Optional ByVal ma_vu_viec As String = "", Optional ByVal ma_khoan_muc As String = "", Optional ByVal ma_mon_an As String = "") As Boolean
        ' Appends an UPDATE for ph1501 rows with this RecID. Lines share their header's RecID, so
        ' the WHERE text matches every line of the voucher, not just one.
        Dim _cqh As New createQuery("ph1501")
        _cqh.addParam("ma_vt", ma_vt)
        _cqh.addParam("ma_mon_an", ma_mon_an)
        _cqh.addParam("ma_kho", ma_kho)
        _cqh.addParam("so_luong", so_luong)
        _cqh.addParam("gia_ban", gia_ban)
        _cqh.addParam("tien_ban", tien_ban)
        _cqh.addParam("gia_ban_nt", gia_ban_nt)
        _cqh.addParam("tien_ban_nt", tien_ban_nt)
        _cqh.addParam("dien_giai", dien_giai)
        _cqh.addParam("tk_no", tk_no_KhaiBao_thuong_la_154)
        _cqh.addParam("tk_co", tk_co_tai_khoan_vat_tu)
        _cqh.addParam("so_hopdong", so_hopdong)
        _cqh.addParam("ma_vv", ma_vu_viec)
        _cqh.addParam("ma_km", ma_khoan_muc)
        _cqh.addParam("RecID", RecID)
        arrQuery.Add(_cqh.CreateUpdateQuery("RecID=" & RecID))
        Return True
    End Function

    '-----------------------------------------------------------------------------------------------------------------
End Class
