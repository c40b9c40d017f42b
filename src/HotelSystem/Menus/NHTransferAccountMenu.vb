Imports FentaNor
Imports MELREMEX.Coms
Imports NHTransferAccount

Partial Class frmMain
    ''' <summary>NHTransferAccount's jobs: the transfer to the MELREMEX accounting database and its catalogues.</summary>
    Private Sub AddNHTransferAccountMenu()
        AddMenu("Chuyển kế toán",
            "Định nghĩa chuyển đổi tài khoản...", Sub() Transfer().DinhNghiaTaiKhoanChuyenDoi(DBWork),
            "Định mức món ăn...", Sub() Transfer().CreateInputDinhMucMELREMEX(DBWork, NewColMaTenParent("DMUC_CHNhomHang"), GoodsAndServices(), NguoiDung, Me),
            "Định mức món ăn (hộp thoại)...", Sub() Transfer().CreateInputDinhMucMELREMEX_Dialog(DBWork, GoodsAndServices(), NguoiDung, 900, 600),
            "Định mức đồ dùng phòng...", Sub() Transfer().CreateInputDinhMucAmenitiesMELREMEX(DBWork, Phong(), NguoiDung, Me),
            "Xuất kho theo hóa đơn nhà hàng trong ngày...", Sub() NightIssue(),
            "Chuyển một hóa đơn nhà hàng...", Sub() BillTransfer(),
            "Danh sách thanh toán cần chuyển...", Sub() Payments(),
            "Doanh thu...", Sub() View_DOANH_THU_CTRL.ShowCollection(Loaded(New View_DOANH_THU_COLL), New View_DOANH_THU_Cls, View_DOANH_THU_CTRL.COLL_FORM_SHOW_Type.COLL_FORM_SHOW_To_Update, "Doanh thu"),
            "Tiền thu được...", Sub() View_TIEN_THU_DUOC_CTRL.ShowCollection(Loaded(New View_TIEN_THU_DUOC_COLL), New View_TIEN_THU_DUOC_Cls, View_TIEN_THU_DUOC_CTRL.COLL_FORM_SHOW_Type.COLL_FORM_SHOW_To_Update, "Tiền thu được"),
            "Vật tư MELREMEX...", Sub() ShowMaterial(),
            "Bộ phận MELREMEX...", Sub() MELREMEX_VIEW_DM_BO_PHAN_Ctrl.InputData(DBWork, WithDB(New MELREMEX_VIEW_DM_BO_PHAN_COLL), NguoiDung, "Bộ phận"),
            "Phiếu chuyển công nợ...", Sub() DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Ctrl.InputData(DBWork, WithDB(New DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Col), NguoiDung, "Phiếu chuyển công nợ"),
            "Dòng chuyển kho...", Sub() ShowInventoryLine())
    End Sub

    ''' <summary>The transfer with the MELREMEX connection and the user's name on its vouchers.</summary>
    Private Function Transfer() As PRIRELOR_MELREMEX_DataTransfer
        Dim t As New PRIRELOR_MELREMEX_DataTransfer With {.ConnectionString = ErpConnectionString}
        If NguoiDung IsNot Nothing Then GlobalParams.UN = NguoiDung.UserName
        t.InitTransder(DBWork)
        Return t
    End Function

    Private Function Loaded(Of T As ZENLETECBaseDataClass)(ByVal col As T) As T
        WithDB(col)
        CallByName(col, "LoadAll", CallType.Method, New Object() {Nothing})
        Return col
    End Function

    Private Function Phong() As BLFOPhong05.BFOColPhong
        Dim c As New BLFOPhong05.BFOColPhong
        WithDB(c).LoadAll()
        Return c
    End Function

    ''' <summary>The unit of the MELREMEX vouchers: the first one of the MELREMEX database.</summary>
    Private Function ErpUnit() As String
        If sqlAdapter.ConnectDatabase(ErpConnectionString) AndAlso GlobalParams.madvcs = "" Then
            GlobalParams.madvcs = funcs.CString(sqlAdapter.sqlClientExecScalar("select top 1 madvcs from tblDM_DVCS order by madvcs", True))
        End If
        Return GlobalParams.madvcs
    End Function

    ''' <summary>The day the user types (today by default), or Nothing.</summary>
    Private Function AskDay(ByVal Title As String) As Date?
        Dim s As String = InputBox("Ngày", Title, Today.ToShortDateString).Trim
        If s = "" OrElse Not IsDate(s) Then Return Nothing
        Return CDate(s).Date
    End Function

    ''' <summary>The mapping accounts, loaded.</summary>
    Private Function Accounts() As BFOColTaiKhoanThongKe
        Dim c As New BFOColTaiKhoanThongKe
        WithDB(c).LoadAll()
        Return c
    End Function

    ''' <summary>The day's bills of every account that issues stock (MaTK7 set) become stock-issue vouchers.</summary>
    Private Sub NightIssue()
        Dim d = AskDay("Xuất kho theo hóa đơn nhà hàng")
        If d Is Nothing Then Exit Sub
        Dim t = Transfer()
        For Each tk As BFOTaiKhoanThongKe In Accounts()
            If tk.MaTK7.Trim <> "" Then t.CreatePhieuXuatKho_POS_MELREMEX(DBWork, tk, d.Value, d.Value.AddDays(1).AddSeconds(-1), ErpUnit(), "", NguoiDung.UserName, d.Value)
        Next
    End Sub

    ''' <summary>One bill (by its number) becomes a stock-issue voucher and a cash receipt on its account.</summary>
    Private Sub BillTransfer()
        Dim b As GiaoDichNhaHang.BFOGiaoDichNhaHang = WithDB(New GiaoDichNhaHang.BFOGiaoDichNhaHang)
        b.So = InputBox("Số hóa đơn", "Chuyển hóa đơn").Trim
        If b.So = "" OrElse Not b.LoadBySo() OrElse b.ID = 0 Then Exit Sub
        ' A transferred bill carries the RecIDs of its vouchers; the day's stock issue leaves it out too.
        If b.RecID_PH11 <> 0 OrElse b.RecID_PH15 <> 0 Then
            MessageBox.Show("Hóa đơn " & b.So & " đã chuyển kế toán.", "Chuyển hóa đơn", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim tk As BFOTaiKhoanThongKe = Accounts().FilterByMa(b.MaTK)
        If tk Is Nothing Then Exit Sub
        Dim t = Transfer()
        t.CreatePhieuXuatKho_POS_MELREMEX(DBWork, tk, b, ErpUnit(), "", NguoiDung.UserName)
        t.CreateHoaDonBanHang_FB_MELREMEX(DBWork, tk, b, ErpUnit(), "", NguoiDung.UserName)
    End Sub

    ''' <summary>The folio payments of a day on the accounts whose MaTK3 the user types.</summary>
    Private Sub Payments()
        Dim d = AskDay("Danh sách thanh toán")
        If d Is Nothing Then Exit Sub
        Dim tk As New BFOTaiKhoanThongKe With {.MaTK3 = InputBox("Tài khoản (Mã 3)", "Danh sách thanh toán").Trim}
        Dim col As PRIRELOR_MELREMEX_TransferPayments_Coll = WithDB(New PRIRELOR_MELREMEX_TransferPayments_Coll)
        col.LoadAllBy_User(tk, d.Value, d.Value)
        ShowList("Thanh toán " & d.Value.ToShortDateString, {"Phòng", "Khách", "Số tiền"}, 130,
                 Sub(lv) PRIRELOR_MELREMEX_TransferPayments_Ctrl.ShowToListView(col, lv)).Size = New Drawing.Size(800, 500)
    End Sub

    Private Sub ShowMaterial()
        Dim c As MELREMEX_VIEW_DM_NVL_COLL = WithDB(New MELREMEX_VIEW_DM_NVL_COLL)
        c.LoadAll()
        Dim m = c.FindByMa_vt(InputBox("Mã vật tư", "Vật tư MELREMEX").Trim)
        If m IsNot Nothing Then MELREMEX_VIEW_DM_NVL_CTRL.Show(m, "Vật tư " & m.ma_vt)
    End Sub

    ''' <summary>One inventory transfer line, by its number. Load is True even when no row was read;
    ''' a read line has its material (MaVT, IDVatTu), which an unread one leaves blank.</summary>
    Private Sub ShowInventoryLine()
        Dim l As TRANGetInventoryTranser = WithDB(New TRANGetInventoryTranser)
        l.ID = Val(InputBox("Số dòng", "Dòng chuyển kho"))
        If l.ID = 0 OrElse Not l.Load() Then Exit Sub
        If l.MaVT = "" AndAlso l.IDVatTu = 0 Then
            MessageBox.Show("Không tìm thấy dòng chuyển kho " & l.ID & ".", "Dòng chuyển kho", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If TRANGetInventoryTranser_Ctrl.Show(l, "Dòng chuyển kho") Then l.Save()
    End Sub
End Class
