Imports MELREMEX.Coms
Imports MELREMEX.Controls
Imports MELREMEX.erp.Accounting.Reports

Partial Class frmMain
    ''' <summary>The accounting reports (MELREMEXerpAccountingReports), on the MELREMEX database.</summary>
    Private Sub AddMELREMEXerpAccountingReportsMenu()
        ' Each click creates a new form instance, so the same report can be opened several times
        ' side by side.
        AddMenu("Báo cáo kế toán",
            "Bảng cân đối tài khoản...", Sub() ShowReport(New frmTH_Bang_can_doi_tk),
            "Bảng cân đối kế toán...", Sub() ShowReport(New frmTH_Bang_can_doi_ke_toan),
            "Thuyết minh báo cáo tài chính (Excel)...", Sub() ShowReport(New frmTH_Thuyet_zaltebex_bao_cao),
            "Kết quả kinh doanh...", Sub() ShowReport(New frmTH_Bao_cao_kinh_doanh_Phan1),
            "Lưu chuyển tiền tệ (trực tiếp)...", Sub() ShowReport(New frmTH_Bao_cao_luu_chuyen_tien_TT),
            "Lưu chuyển tiền tệ (gián tiếp)...", Sub() ShowReport(New frmTH_Bao_cao_luu_chuyen_tien_GT),
            "Tờ khai thuế GTGT...", Sub() ShowReport(New frmTH_To_khai_thue),
            "Bảng kê thuế đầu ra (HTKK)...", Sub() ShowReport(New frmTH_Bang_ke_thue_dau_ra),
            "Bảng kê thuế đầu vào (HTKK)...", Sub() ShowReport(New frmTH_Bang_ke_thue_dau_vao),
            "Tìm hóa đơn GTGT...", Sub() ShowReport(New frmTH_FilterTax),
            "Hóa đơn điện tử...", Sub() ShowReport(New frmTH_DanhSachHoaDonDienTu),
            "Xem hóa đơn điện tử đã tải...", Sub() ShowEinvoiceFile(),
            "Sổ quỹ...", Sub() ShowReport(New frmTH_So_quy),
            "Sổ nhật ký chung...", Sub() ShowReport(New frmTH_So_nhat_ky_chung),
            "Sổ nhật ký thu tiền...", Sub() ShowReport(New frmTH_So_nhat_ky_thu_chi, "ma_ct", "1"),
            "Sổ nhật ký chi tiền...", Sub() ShowReport(New frmTH_So_nhat_ky_thu_chi, "ma_ct", "0"),
            "Sổ nhật ký bán hàng...", Sub() ShowReport(New frmTH_So_nhat_ky_mua_ban_hang, "ma_ct", "1"),
            "Sổ nhật ký mua hàng...", Sub() ShowReport(New frmTH_So_nhat_ky_mua_ban_hang, "ma_ct", "0"),
            "Sổ chi tiết tài khoản...", Sub() ShowReport(New frmTH_So_chi_tiet_tk),
            "Tổng hợp chữ T...", Sub() ShowReport(New frmTH_Tong_hop_chu_T),
            "Chữ T một khách hàng...", Sub() ShowReport(New frmTH_Tong_hop_chu_T_mot_khach_hang),
            "Cân đối phát sinh theo ngày...", Sub() ShowReport(New frmTH_Can_doi_ps_theo_ngay),
            "Cân đối phát sinh công nợ...", Sub() ShowReport(New frmTH_Can_doi_ps_cong_no),
            "Cân đối công nợ nhiều tài khoản...", Sub() ShowReport(New frmTH_Can_doi_ps_cong_no_nhieu_tk),
            "Sổ chi tiết công nợ...", Sub() ShowReport(New frmTH_So_chi_tiet_cong_no),
            "Chi phí theo khoản mục...", Sub() ShowReport(New frmTH_Chi_phi_theo_khoan_muc),
            "Thu chi và lãi vay...", Sub() ShowReport(New frmTH_ThongKeThuChiTinhLaiVay),
            "Bảng kê chứng từ...", Sub() ShowReport(New frmTH_Bang_ke_chung_tu),
            "Nhập xuất tồn...", Sub() ShowReport(New frmTH_Nhap_xuat_ton),
            "Tồn kho...", Sub() ShowReport(New frmTH_Bao_cao_ton_kho),
            "Sổ chi tiết vật tư...", Sub() ShowReport(New frmTH_So_chi_tiet_vat_tu),
            "Bảng kê nhập xuất...", Sub() ShowReport(New frmTH_Bang_ke_nhap_xuat),
            "Tổng hợp hàng nhập...", Sub() ShowReport(New frmTH_Hang_nhap_Hang_xuat, "ma_ct", "rptTH_HANG_NHAP"),
            "Tổng hợp hàng xuất...", Sub() ShowReport(New frmTH_Hang_nhap_Hang_xuat, "ma_ct", "rptTH_HANG_XUAT"),
            "Báo cáo bán hàng...", Sub() ShowReport(New frmTH_BaoCaoBanHang),
            "Báo cáo yêu cầu xuất hàng...", Sub() ShowReport(New frmX_BaoCaoTheoYeuCauXuatHang),
            "Chứng từ kho lỗi...", Sub() ShowReport(New frmFailedPH, "index", "0"),
            "Chứng từ kế toán lỗi...", Sub() ShowReport(New frmFailedPH, "index", "1"),
            "Xóa dữ liệu, chuyển thành số dư đầu kỳ...", Sub() ShowReport(New frmXoaDuLieu_ChuyenThanhSoDuDau))
    End Sub

    ''' <summary>Opens the MELREMEX connection, hands the user and unit on, and shows the report form.</summary>
    Private Sub ShowReport(ByVal f As BaseForm, ByVal ParamArray Params() As String)
        ' The connection is opened on every report; if it fails, an InvalidOperationException is
        ' thrown and no form is shown.
        If Not sqlAdapter.ConnectDatabase(ErpConnectionString) Then Throw New InvalidOperationException("MELREMEX: " & ErpConnectionString)
        ' With no logged-in user, the global user name keeps whatever value it already had.
        If NguoiDung IsNot Nothing Then GlobalParams.UN = NguoiDung.UserName
        ' Called only for its side effect of filling the global unit code; the returned value is
        ' ignored.
        ErpUnit()
        ' Params are read as name/value pairs: ("ma_ct","1") has Length 2, so the loop runs once
        ' with i = 0; an empty list gives an upper bound of -2 and no pass; a trailing odd item is
        ' skipped.
        For i As Integer = 0 To Params.Length - 2 Step 2
            f.Get_Set_Param(Params(i)) = Params(i + 1)
        Next
        ' The parameters are assigned before Show, so they are in place when the form opens.
        f.MdiParent = Me
        f.Show()
    End Sub

    Private Sub ShowEinvoiceFile()
        ' Using disposes the file dialog, while the viewer form is created outside that disposal.
        Using dlg As New OpenFileDialog()
            dlg.Filter = "HTML (*.html;*.htm)|*.html;*.htm"
            ' Anything but OK, including Cancel, opens nothing.
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Dim f As New frmEinvoice_htmlViewer
            f.MdiParent = Me
            ' The chosen path goes straight to the viewer's load routine, which is called as an
            ' ordinary method.
            f.frmEinvoice_htmlViewer_Load(dlg.FileName)
        End Using
    End Sub
End Class
