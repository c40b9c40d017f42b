<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTH_DanhSachHoaDonDienTu
    Inherits MELREMEX.Controls.BaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tbc = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.chkOnlyEInvoice = New MELREMEX.Controls.chkCheckBox()
        Me.CTtu_ngay = New MELREMEX.Controls.dtpBase()
        Me.CTden_ngay = New MELREMEX.Controls.dtpBase()
        Me.madvcs = New MELREMEX.Controls.ctlLookup()
        Me.HDma_kh = New MELREMEX.Controls.ctlLookup()
        Me.BtnOK_Cancel1 = New MELREMEX.Controls.btnOK_Cancel()
        Me.HDma_nhom_kh = New MELREMEX.Controls.ctlLookup()
        Me.Release = New MELREMEX.Controls.ctlRelease()
        Me.HDma_km = New MELREMEX.Controls.ctlLookup()
        Me.HDma_vv = New MELREMEX.Controls.ctlLookup()
        Me.pt_thue = New MELREMEX.Controls.ctlLookup()
        Me.ma_tk = New MELREMEX.Controls.ctlLookup()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.btnSyncDanhSachHoaDon = New System.Windows.Forms.Button()
        Me.btnTaiFilePDF = New System.Windows.Forms.Button()
        Me.btnHuyHoaDonDienTu = New System.Windows.Forms.Button()
        Me.btnSuaThongTin = New System.Windows.Forms.Button()
        Me.btnSuaTienHang = New System.Windows.Forms.Button()
        Me.btnTaoHoaDon = New System.Windows.Forms.Button()
        Me.lstVATDauRa = New MELREMEX.Controls.lstListView()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.btnDownloadFilePDFDauVao = New System.Windows.Forms.Button()
        Me.lstVATDauVao = New MELREMEX.Controls.lstListView()
        Me.btnDongBoDanhSachDauVao = New System.Windows.Forms.Button()
        Me.tbc.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbc
        '
        Me.tbc.Controls.Add(Me.TabPage1)
        Me.tbc.Controls.Add(Me.TabPage2)
        Me.tbc.Controls.Add(Me.TabPage3)
        Me.tbc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbc.Location = New System.Drawing.Point(0, 0)
        Me.tbc.Margin = New System.Windows.Forms.Padding(0)
        Me.tbc.Name = "tbc"
        Me.tbc.Padding = New System.Drawing.Point(0, 0)
        Me.tbc.SelectedIndex = 0
        Me.tbc.Size = New System.Drawing.Size(758, 502)
        Me.tbc.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.chkOnlyEInvoice)
        Me.TabPage1.Controls.Add(Me.CTtu_ngay)
        Me.TabPage1.Controls.Add(Me.CTden_ngay)
        Me.TabPage1.Controls.Add(Me.madvcs)
        Me.TabPage1.Controls.Add(Me.HDma_kh)
        Me.TabPage1.Controls.Add(Me.BtnOK_Cancel1)
        Me.TabPage1.Controls.Add(Me.HDma_nhom_kh)
        Me.TabPage1.Controls.Add(Me.Release)
        Me.TabPage1.Controls.Add(Me.HDma_km)
        Me.TabPage1.Controls.Add(Me.HDma_vv)
        Me.TabPage1.Controls.Add(Me.pt_thue)
        Me.TabPage1.Controls.Add(Me.ma_tk)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(750, 476)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Tham số lọc hóa đơn"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'chkOnlyEInvoice
        '
        Me.chkOnlyEInvoice.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkOnlyEInvoice.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOnlyEInvoice.ForeColor = System.Drawing.Color.Red
        Me.chkOnlyEInvoice.Location = New System.Drawing.Point(147, 220)
        Me.chkOnlyEInvoice.Name = "chkOnlyEInvoice"
        Me.chkOnlyEInvoice.Size = New System.Drawing.Size(536, 33)
        Me.chkOnlyEInvoice.TabIndex = 9
        Me.chkOnlyEInvoice.Text = "Chỉ tìm các hóa đơn đã tạo số hóa đơn điện tử"
        Me.chkOnlyEInvoice.UseLocalSettingMode = True
        Me.chkOnlyEInvoice.UseVisualStyleBackColor = False
        '
        'CTtu_ngay
        '
        Me.CTtu_ngay.Location = New System.Drawing.Point(27, 42)
        Me.CTtu_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.CTtu_ngay.Name = "CTtu_ngay"
        Me.CTtu_ngay.Set_lblText = "Từ ngày"
        Me.CTtu_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.BaseDate
        Me.CTtu_ngay.Setlbl_Width = 120
        Me.CTtu_ngay.Size = New System.Drawing.Size(216, 20)
        Me.CTtu_ngay.TabIndex = 1
        Me.CTtu_ngay.Value = New Date(2007, 1, 1, 0, 0, 0, 0)
        '
        'CTden_ngay
        '
        Me.CTden_ngay.Location = New System.Drawing.Point(27, 63)
        Me.CTden_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.CTden_ngay.Name = "CTden_ngay"
        Me.CTden_ngay.Set_lblText = "Đến ngày"
        Me.CTden_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.BaseDate_H
        Me.CTden_ngay.Setlbl_Width = 120
        Me.CTden_ngay.Size = New System.Drawing.Size(216, 20)
        Me.CTden_ngay.TabIndex = 2
        Me.CTden_ngay.Value = New Date(2007, 1, 23, 0, 0, 0, 0)
        '
        'madvcs
        '
        Me.madvcs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.madvcs.Enabled = False
        Me.madvcs.Location = New System.Drawing.Point(27, 21)
        Me.madvcs.Name = "madvcs"
        Me.madvcs.Set_AllowEmpty = False
        Me.madvcs.Set_DefaultFilter = Nothing
        Me.madvcs.Set_Type = "madvcs"
        Me.madvcs.Setlbl_Text = "Mã đơn vị cơ sở"
        Me.madvcs.Setlbl_Width = 120
        Me.madvcs.Size = New System.Drawing.Size(702, 20)
        Me.madvcs.TabIndex = 0
        Me.madvcs.TextBoxWidth = 120
        Me.madvcs.ty_gia = 0.0R
        '
        'HDma_kh
        '
        Me.HDma_kh.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HDma_kh.Location = New System.Drawing.Point(27, 126)
        Me.HDma_kh.Name = "HDma_kh"
        Me.HDma_kh.Set_DefaultFilter = Nothing
        Me.HDma_kh.Set_Select_tk_tonghop = True
        Me.HDma_kh.Set_Type = "ma_kh"
        Me.HDma_kh.Setlbl_Text = "Mã khách hàng"
        Me.HDma_kh.Setlbl_Width = 120
        Me.HDma_kh.Size = New System.Drawing.Size(702, 20)
        Me.HDma_kh.TabIndex = 5
        Me.HDma_kh.TextBoxWidth = 120
        Me.HDma_kh.ty_gia = 0.0R
        '
        'BtnOK_Cancel1
        '
        Me.BtnOK_Cancel1.Location = New System.Drawing.Point(147, 384)
        Me.BtnOK_Cancel1.Name = "BtnOK_Cancel1"
        Me.BtnOK_Cancel1.Size = New System.Drawing.Size(128, 24)
        Me.BtnOK_Cancel1.TabIndex = 11
        '
        'HDma_nhom_kh
        '
        Me.HDma_nhom_kh.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HDma_nhom_kh.Location = New System.Drawing.Point(27, 189)
        Me.HDma_nhom_kh.Name = "HDma_nhom_kh"
        Me.HDma_nhom_kh.Set_Select_tk_tonghop = True
        Me.HDma_nhom_kh.Set_Type = "nhom_khach_hang"
        Me.HDma_nhom_kh.Setlbl_Text = "Mã nhóm khách hàng"
        Me.HDma_nhom_kh.Setlbl_Width = 120
        Me.HDma_nhom_kh.Size = New System.Drawing.Size(702, 20)
        Me.HDma_nhom_kh.TabIndex = 8
        Me.HDma_nhom_kh.TextBoxWidth = 120
        Me.HDma_nhom_kh.ty_gia = 0.0R
        '
        'Release
        '
        Me.Release.AutoSize = True
        Me.Release.Location = New System.Drawing.Point(147, 263)
        Me.Release.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Release.Name = "Release"
        Me.Release.Size = New System.Drawing.Size(497, 104)
        Me.Release.TabIndex = 10
        '
        'HDma_km
        '
        Me.HDma_km.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HDma_km.Location = New System.Drawing.Point(27, 147)
        Me.HDma_km.Name = "HDma_km"
        Me.HDma_km.Set_DefaultFilter = Nothing
        Me.HDma_km.Set_Select_tk_tonghop = True
        Me.HDma_km.Set_Type = "ma_km"
        Me.HDma_km.Setlbl_Text = "Mã khoản mục"
        Me.HDma_km.Setlbl_Width = 120
        Me.HDma_km.Size = New System.Drawing.Size(702, 20)
        Me.HDma_km.TabIndex = 6
        Me.HDma_km.TextBoxWidth = 120
        Me.HDma_km.ty_gia = 0.0R
        '
        'HDma_vv
        '
        Me.HDma_vv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HDma_vv.Location = New System.Drawing.Point(27, 168)
        Me.HDma_vv.Name = "HDma_vv"
        Me.HDma_vv.Set_DefaultFilter = Nothing
        Me.HDma_vv.Set_Select_tk_tonghop = True
        Me.HDma_vv.Set_Type = "ma_vv"
        Me.HDma_vv.Setlbl_Text = "Mã vụ việc"
        Me.HDma_vv.Setlbl_Width = 120
        Me.HDma_vv.Size = New System.Drawing.Size(702, 20)
        Me.HDma_vv.TabIndex = 7
        Me.HDma_vv.TextBoxWidth = 120
        Me.HDma_vv.ty_gia = 0.0R
        '
        'pt_thue
        '
        Me.pt_thue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pt_thue.Location = New System.Drawing.Point(27, 84)
        Me.pt_thue.Name = "pt_thue"
        Me.pt_thue.Set_Select_tk_tonghop = True
        Me.pt_thue.Set_Type = "pt_thue"
        Me.pt_thue.Setlbl_Text = "Thuế suất"
        Me.pt_thue.Setlbl_Width = 120
        Me.pt_thue.Size = New System.Drawing.Size(702, 20)
        Me.pt_thue.TabIndex = 3
        Me.pt_thue.TextBoxWidth = 120
        Me.pt_thue.ty_gia = 0.0R
        '
        'ma_tk
        '
        Me.ma_tk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_tk.Location = New System.Drawing.Point(27, 105)
        Me.ma_tk.Name = "ma_tk"
        Me.ma_tk.Set_DefaultFilter = " and (ma_tk like N'333%')"
        Me.ma_tk.Set_Select_tk_tonghop = True
        Me.ma_tk.Set_Type = "ma_tk"
        Me.ma_tk.Setlbl_Text = "Tài khoản thuế"
        Me.ma_tk.Setlbl_Width = 120
        Me.ma_tk.Size = New System.Drawing.Size(702, 20)
        Me.ma_tk.TabIndex = 4
        Me.ma_tk.TextBoxWidth = 120
        Me.ma_tk.ty_gia = 0.0R
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.btnSyncDanhSachHoaDon)
        Me.TabPage2.Controls.Add(Me.btnTaiFilePDF)
        Me.TabPage2.Controls.Add(Me.btnHuyHoaDonDienTu)
        Me.TabPage2.Controls.Add(Me.btnSuaThongTin)
        Me.TabPage2.Controls.Add(Me.btnSuaTienHang)
        Me.TabPage2.Controls.Add(Me.btnTaoHoaDon)
        Me.TabPage2.Controls.Add(Me.lstVATDauRa)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(750, 476)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Danh sách hóa đơn đầu ra"
        Me.TabPage2.UseVisualStyleBackColor = True
        Me.TabPage2.Visible = False
        '
        'btnSyncDanhSachHoaDon
        '
        Me.btnSyncDanhSachHoaDon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSyncDanhSachHoaDon.Location = New System.Drawing.Point(355, 407)
        Me.btnSyncDanhSachHoaDon.Name = "btnSyncDanhSachHoaDon"
        Me.btnSyncDanhSachHoaDon.Size = New System.Drawing.Size(161, 23)
        Me.btnSyncDanhSachHoaDon.TabIndex = 5
        Me.btnSyncDanhSachHoaDon.Text = "Đồng bộ danh sách hóa đơn"
        Me.btnSyncDanhSachHoaDon.UseVisualStyleBackColor = True
        '
        'btnTaiFilePDF
        '
        Me.btnTaiFilePDF.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTaiFilePDF.Location = New System.Drawing.Point(189, 436)
        Me.btnTaiFilePDF.Name = "btnTaiFilePDF"
        Me.btnTaiFilePDF.Size = New System.Drawing.Size(130, 23)
        Me.btnTaiFilePDF.TabIndex = 4
        Me.btnTaiFilePDF.Text = "Tải file hóa đơn PDF"
        Me.btnTaiFilePDF.UseVisualStyleBackColor = True
        '
        'btnHuyHoaDonDienTu
        '
        Me.btnHuyHoaDonDienTu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHuyHoaDonDienTu.Location = New System.Drawing.Point(355, 436)
        Me.btnHuyHoaDonDienTu.Name = "btnHuyHoaDonDienTu"
        Me.btnHuyHoaDonDienTu.Size = New System.Drawing.Size(161, 23)
        Me.btnHuyHoaDonDienTu.TabIndex = 6
        Me.btnHuyHoaDonDienTu.Text = "Hủy hóa đơn điện tử"
        Me.btnHuyHoaDonDienTu.UseVisualStyleBackColor = True
        '
        'btnSuaThongTin
        '
        Me.btnSuaThongTin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSuaThongTin.Location = New System.Drawing.Point(189, 407)
        Me.btnSuaThongTin.Name = "btnSuaThongTin"
        Me.btnSuaThongTin.Size = New System.Drawing.Size(130, 23)
        Me.btnSuaThongTin.TabIndex = 3
        Me.btnSuaThongTin.Text = "Điều chỉnh thông tin"
        Me.btnSuaThongTin.UseVisualStyleBackColor = True
        '
        'btnSuaTienHang
        '
        Me.btnSuaTienHang.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSuaTienHang.Location = New System.Drawing.Point(16, 436)
        Me.btnSuaTienHang.Name = "btnSuaTienHang"
        Me.btnSuaTienHang.Size = New System.Drawing.Size(130, 23)
        Me.btnSuaTienHang.TabIndex = 2
        Me.btnSuaTienHang.Text = "Điều chỉnh tiền hàng"
        Me.btnSuaTienHang.UseVisualStyleBackColor = True
        '
        'btnTaoHoaDon
        '
        Me.btnTaoHoaDon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTaoHoaDon.Location = New System.Drawing.Point(16, 407)
        Me.btnTaoHoaDon.Name = "btnTaoHoaDon"
        Me.btnTaoHoaDon.Size = New System.Drawing.Size(130, 23)
        Me.btnTaoHoaDon.TabIndex = 1
        Me.btnTaoHoaDon.Text = "Tạo hóa đơn điện tử"
        Me.btnTaoHoaDon.UseVisualStyleBackColor = True
        '
        'lstVATDauRa
        '
        Me.lstVATDauRa.AllowColumnReorder = True
        Me.lstVATDauRa.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstVATDauRa.AutoArrange = False
        Me.lstVATDauRa.BackgroundImageTiled = True
        Me.lstVATDauRa.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstVATDauRa.FullRowSelect = True
        Me.lstVATDauRa.Get_SetFormatDate = MELREMEX.Coms.Date_Type.NOTFORMAT
        Me.lstVATDauRa.GridLines = True
        Me.lstVATDauRa.HideSelection = False
        Me.lstVATDauRa.IDF = Nothing
        Me.lstVATDauRa.Location = New System.Drawing.Point(0, 0)
        Me.lstVATDauRa.Margin = New System.Windows.Forms.Padding(0)
        Me.lstVATDauRa.Name = "lstVATDauRa"
        Me.lstVATDauRa.ShowGroups = False
        Me.lstVATDauRa.ShowItemToolTips = True
        Me.lstVATDauRa.Size = New System.Drawing.Size(745, 409)
        Me.lstVATDauRa.Strikeout_FielName = ""
        Me.lstVATDauRa.TabIndex = 0
        Me.lstVATDauRa.UseCompatibleStateImageBehavior = False
        Me.lstVATDauRa.View = System.Windows.Forms.View.Details
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.btnDownloadFilePDFDauVao)
        Me.TabPage3.Controls.Add(Me.lstVATDauVao)
        Me.TabPage3.Controls.Add(Me.btnDongBoDanhSachDauVao)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(192, 74)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Danh sách hóa đơn đầu vào"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'btnDownloadFilePDFDauVao
        '
        Me.btnDownloadFilePDFDauVao.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDownloadFilePDFDauVao.Location = New System.Drawing.Point(339, 29)
        Me.btnDownloadFilePDFDauVao.Name = "btnDownloadFilePDFDauVao"
        Me.btnDownloadFilePDFDauVao.Size = New System.Drawing.Size(161, 23)
        Me.btnDownloadFilePDFDauVao.TabIndex = 6
        Me.btnDownloadFilePDFDauVao.Text = "Tải file hóa đơn PDF"
        Me.btnDownloadFilePDFDauVao.UseVisualStyleBackColor = True
        '
        'lstVATDauVao
        '
        Me.lstVATDauVao.AllowColumnReorder = True
        Me.lstVATDauVao.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstVATDauVao.AutoArrange = False
        Me.lstVATDauVao.BackgroundImageTiled = True
        Me.lstVATDauVao.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstVATDauVao.FullRowSelect = True
        Me.lstVATDauVao.Get_SetFormatDate = MELREMEX.Coms.Date_Type.NOTFORMAT
        Me.lstVATDauVao.GridLines = True
        Me.lstVATDauVao.HideSelection = False
        Me.lstVATDauVao.IDF = Nothing
        Me.lstVATDauVao.Location = New System.Drawing.Point(0, 0)
        Me.lstVATDauVao.Margin = New System.Windows.Forms.Padding(0)
        Me.lstVATDauVao.Name = "lstVATDauVao"
        Me.lstVATDauVao.ShowGroups = False
        Me.lstVATDauVao.ShowItemToolTips = True
        Me.lstVATDauVao.Size = New System.Drawing.Size(187, 8)
        Me.lstVATDauVao.Strikeout_FielName = ""
        Me.lstVATDauVao.TabIndex = 5
        Me.lstVATDauVao.UseCompatibleStateImageBehavior = False
        Me.lstVATDauVao.View = System.Windows.Forms.View.Details
        '
        'btnDongBoDanhSachDauVao
        '
        Me.btnDongBoDanhSachDauVao.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDongBoDanhSachDauVao.Location = New System.Drawing.Point(125, 29)
        Me.btnDongBoDanhSachDauVao.Name = "btnDongBoDanhSachDauVao"
        Me.btnDongBoDanhSachDauVao.Size = New System.Drawing.Size(180, 23)
        Me.btnDongBoDanhSachDauVao.TabIndex = 3
        Me.btnDongBoDanhSachDauVao.Text = "Đồng bộ danh sách hóa đơn"
        Me.btnDongBoDanhSachDauVao.UseVisualStyleBackColor = True
        '
        'frmTH_DanhSachHoaDonDienTu
        '
        Me.ClientSize = New System.Drawing.Size(758, 502)
        Me.Controls.Add(Me.tbc)
        Me.Name = "frmTH_DanhSachHoaDonDienTu"
        Me.Text = "Quản lý danh sách hóa đơn điện tử"
        Me.tbc.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbc As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents lstVATDauRa As MELREMEX.Controls.lstListView
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents btnTaiFilePDF As Button
    Friend WithEvents btnHuyHoaDonDienTu As Button
    Friend WithEvents btnTaoHoaDon As Button
    Friend WithEvents btnSuaTienHang As Button
    Friend WithEvents btnSyncDanhSachHoaDon As Button
    Friend WithEvents btnDongBoDanhSachDauVao As Button
    Friend WithEvents madvcs As MELREMEX.Controls.ctlLookup
    Friend WithEvents BtnOK_Cancel1 As MELREMEX.Controls.btnOK_Cancel
    Friend WithEvents Release As MELREMEX.Controls.ctlRelease
    Friend WithEvents CTtu_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents CTden_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents HDma_kh As MELREMEX.Controls.ctlLookup
    Friend WithEvents HDma_nhom_kh As MELREMEX.Controls.ctlLookup
    Friend WithEvents HDma_km As MELREMEX.Controls.ctlLookup
    Friend WithEvents HDma_vv As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_tk As MELREMEX.Controls.ctlLookup
    Friend WithEvents pt_thue As MELREMEX.Controls.ctlLookup
    Friend WithEvents lstVATDauVao As MELREMEX.Controls.lstListView
    Friend WithEvents btnDownloadFilePDFDauVao As Button
    Friend WithEvents btnSuaThongTin As Button
    Friend WithEvents chkOnlyEInvoice As MELREMEX.Controls.chkCheckBox
End Class
