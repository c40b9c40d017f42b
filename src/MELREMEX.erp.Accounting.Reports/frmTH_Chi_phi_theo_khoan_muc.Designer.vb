<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTH_Chi_phi_theo_khoan_muc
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
        Me.components = New System.ComponentModel.Container
        Me.tbc = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.CtlLookup2 = New MELREMEX.Controls.ctlLookup
        Me.CtlLookup1 = New MELREMEX.Controls.ctlLookup
        Me.ma_bo_phan = New MELREMEX.Controls.ctlLookup
        Me.ma_nt = New MELREMEX.Controls.ctlLookup
        Me.Release = New MELREMEX.Controls.ctlRelease
        Me.nhom_khach_hang = New MELREMEX.Controls.ctlLookup
        Me.ma_kh = New MELREMEX.Controls.ctlLookup
        Me.ma_vv = New MELREMEX.Controls.ctlLookup
        Me.ma_km = New MELREMEX.Controls.ctlLookup
        Me.ma_tk = New MELREMEX.Controls.ctlLookup
        Me.madvcs = New MELREMEX.Controls.ctlLookup
        Me.tu_ngay = New MELREMEX.Controls.dtpBase
        Me.BtnOK_Cancel1 = New MELREMEX.Controls.btnOK_Cancel
        Me.den_ngay = New MELREMEX.Controls.dtpBase
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lst = New MELREMEX.Controls.lstListView
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.lstDetail = New MELREMEX.Controls.lstListView
        Me.dau_ky_truoc = New MELREMEX.Controls.dtpBase
        Me.tbc.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbc
        '
        Me.tbc.Controls.Add(Me.TabPage1)
        Me.tbc.Controls.Add(Me.TabPage2)
        Me.tbc.Controls.Add(Me.TabPage4)
        Me.tbc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbc.Location = New System.Drawing.Point(0, 0)
        Me.tbc.Margin = New System.Windows.Forms.Padding(0)
        Me.tbc.Name = "tbc"
        Me.tbc.Padding = New System.Drawing.Point(0, 0)
        Me.tbc.SelectedIndex = 0
        Me.tbc.Size = New System.Drawing.Size(752, 550)
        Me.tbc.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.dau_ky_truoc)
        Me.TabPage1.Controls.Add(Me.CtlLookup2)
        Me.TabPage1.Controls.Add(Me.CtlLookup1)
        Me.TabPage1.Controls.Add(Me.ma_bo_phan)
        Me.TabPage1.Controls.Add(Me.ma_nt)
        Me.TabPage1.Controls.Add(Me.Release)
        Me.TabPage1.Controls.Add(Me.nhom_khach_hang)
        Me.TabPage1.Controls.Add(Me.ma_kh)
        Me.TabPage1.Controls.Add(Me.ma_vv)
        Me.TabPage1.Controls.Add(Me.ma_km)
        Me.TabPage1.Controls.Add(Me.ma_tk)
        Me.TabPage1.Controls.Add(Me.madvcs)
        Me.TabPage1.Controls.Add(Me.tu_ngay)
        Me.TabPage1.Controls.Add(Me.BtnOK_Cancel1)
        Me.TabPage1.Controls.Add(Me.den_ngay)
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(744, 517)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Khai báo tham số"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'CtlLookup2
        '
        Me.CtlLookup2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtlLookup2.Location = New System.Drawing.Point(36, 167)
        Me.CtlLookup2.Name = "CtlLookup2"
        Me.CtlLookup2.Set_DefaultFilter = Nothing
        Me.CtlLookup2.Set_Type = "nhom_vv"
        Me.CtlLookup2.Setlbl_Text = "Nhóm vụ việc"
        Me.CtlLookup2.Setlbl_Width = 120
        Me.CtlLookup2.Size = New System.Drawing.Size(675, 20)
        Me.CtlLookup2.TabIndex = 7
        Me.CtlLookup2.TextBoxWidth = 120
        Me.CtlLookup2.ty_gia = 0.0R
        '
        'CtlLookup1
        '
        Me.CtlLookup1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtlLookup1.Location = New System.Drawing.Point(36, 125)
        Me.CtlLookup1.Name = "CtlLookup1"
        Me.CtlLookup1.Set_DefaultFilter = Nothing
        Me.CtlLookup1.Set_Type = "nhom_km"
        Me.CtlLookup1.Setlbl_Text = "Nhóm khoản mục"
        Me.CtlLookup1.Setlbl_Width = 120
        Me.CtlLookup1.Size = New System.Drawing.Size(675, 20)
        Me.CtlLookup1.TabIndex = 5
        Me.CtlLookup1.TextBoxWidth = 120
        Me.CtlLookup1.ty_gia = 0.0R
        '
        'ma_bo_phan
        '
        Me.ma_bo_phan.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_bo_phan.Location = New System.Drawing.Point(36, 230)
        Me.ma_bo_phan.Name = "ma_bo_phan"
        Me.ma_bo_phan.Set_Type = "ma_bo_phan"
        Me.ma_bo_phan.Setlbl_Text = "Mã bộ phận"
        Me.ma_bo_phan.Setlbl_Width = 120
        Me.ma_bo_phan.Size = New System.Drawing.Size(640, 20)
        Me.ma_bo_phan.TabIndex = 10
        Me.ma_bo_phan.TextBoxWidth = 120
        Me.ma_bo_phan.ty_gia = 0.0R
        '
        'ma_nt
        '
        Me.ma_nt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_nt.Location = New System.Drawing.Point(36, 251)
        Me.ma_nt.Name = "ma_nt"
        Me.ma_nt.Set_Type = "ma_nt"
        Me.ma_nt.Setlbl_Text = "Mã tiền tệ"
        Me.ma_nt.Setlbl_Width = 120
        Me.ma_nt.Size = New System.Drawing.Size(675, 20)
        Me.ma_nt.TabIndex = 11
        Me.ma_nt.TextBoxWidth = 120
        Me.ma_nt.ty_gia = 0.0R
        '
        'Release
        '
        Me.Release.AutoSize = True
        Me.Release.Location = New System.Drawing.Point(151, 297)
        Me.Release.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Release.Name = "Release"
        Me.Release.Size = New System.Drawing.Size(497, 104)
        Me.Release.TabIndex = 12
        '
        'nhom_khach_hang
        '
        Me.nhom_khach_hang.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nhom_khach_hang.Location = New System.Drawing.Point(36, 209)
        Me.nhom_khach_hang.Name = "nhom_khach_hang"
        Me.nhom_khach_hang.Set_Type = "nhom_khach_hang"
        Me.nhom_khach_hang.Setlbl_Text = "Mã nhóm kh"
        Me.nhom_khach_hang.Setlbl_Width = 120
        Me.nhom_khach_hang.Size = New System.Drawing.Size(675, 20)
        Me.nhom_khach_hang.TabIndex = 9
        Me.nhom_khach_hang.TextBoxWidth = 120
        Me.nhom_khach_hang.ty_gia = 0.0R
        '
        'ma_kh
        '
        Me.ma_kh.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_kh.Location = New System.Drawing.Point(36, 188)
        Me.ma_kh.Name = "ma_kh"
        Me.ma_kh.Set_DefaultFilter = Nothing
        Me.ma_kh.Set_Type = "ma_kh"
        Me.ma_kh.Setlbl_Text = "Mã khách hàng"
        Me.ma_kh.Setlbl_Width = 120
        Me.ma_kh.Size = New System.Drawing.Size(675, 20)
        Me.ma_kh.TabIndex = 8
        Me.ma_kh.TextBoxWidth = 120
        Me.ma_kh.ty_gia = 0.0R
        '
        'ma_vv
        '
        Me.ma_vv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_vv.Location = New System.Drawing.Point(36, 146)
        Me.ma_vv.Name = "ma_vv"
        Me.ma_vv.Set_AllowReturnMultiValues = True
        Me.ma_vv.Set_DefaultFilter = Nothing
        Me.ma_vv.Set_Type = "ma_vv"
        Me.ma_vv.Setlbl_Text = "Mã vụ việc"
        Me.ma_vv.Setlbl_Width = 120
        Me.ma_vv.Size = New System.Drawing.Size(675, 20)
        Me.ma_vv.TabIndex = 6
        Me.ma_vv.TextBoxWidth = 120
        Me.ma_vv.ty_gia = 0.0R
        '
        'ma_km
        '
        Me.ma_km.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_km.Location = New System.Drawing.Point(36, 104)
        Me.ma_km.Name = "ma_km"
        Me.ma_km.Set_AllowReturnMultiValues = True
        Me.ma_km.Set_DefaultFilter = Nothing
        Me.ma_km.Set_Type = "ma_km"
        Me.ma_km.Setlbl_Text = "Mã khoản mục"
        Me.ma_km.Setlbl_Width = 120
        Me.ma_km.Size = New System.Drawing.Size(675, 20)
        Me.ma_km.TabIndex = 4
        Me.ma_km.TextBoxWidth = 120
        Me.ma_km.ty_gia = 0.0R
        '
        'ma_tk
        '
        Me.ma_tk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_tk.Location = New System.Drawing.Point(36, 83)
        Me.ma_tk.Name = "ma_tk"
        Me.ma_tk.Set_Select_tk_tonghop = True
        Me.ma_tk.Set_Type = "ma_tk"
        Me.ma_tk.Setlbl_Text = "Mã tài khoản"
        Me.ma_tk.Setlbl_Width = 120
        Me.ma_tk.Size = New System.Drawing.Size(675, 20)
        Me.ma_tk.TabIndex = 3
        Me.ma_tk.TextBoxWidth = 120
        Me.ma_tk.ty_gia = 0.0R
        '
        'madvcs
        '
        Me.madvcs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.madvcs.Location = New System.Drawing.Point(36, 20)
        Me.madvcs.Name = "madvcs"
        Me.madvcs.Set_DefaultFilter = Nothing
        Me.madvcs.Set_Type = "madvcs"
        Me.madvcs.Setlbl_Text = "Mã đơn vị"
        Me.madvcs.Setlbl_Width = 120
        Me.madvcs.Size = New System.Drawing.Size(675, 20)
        Me.madvcs.TabIndex = 0
        Me.madvcs.TextBoxWidth = 120
        Me.madvcs.ty_gia = 0.0R
        '
        'tu_ngay
        '
        Me.tu_ngay.Location = New System.Drawing.Point(36, 41)
        Me.tu_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.tu_ngay.Name = "tu_ngay"
        Me.tu_ngay.Set_lblText = "Từ ngày"
        Me.tu_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.DayFirstDayOfYear
        Me.tu_ngay.Setlbl_Width = 120
        Me.tu_ngay.Size = New System.Drawing.Size(239, 20)
        Me.tu_ngay.TabIndex = 1
        Me.tu_ngay.Value = New Date(2007, 11, 1, 0, 0, 0, 0)
        '
        'BtnOK_Cancel1
        '
        Me.BtnOK_Cancel1.Location = New System.Drawing.Point(155, 398)
        Me.BtnOK_Cancel1.Name = "BtnOK_Cancel1"
        Me.BtnOK_Cancel1.Size = New System.Drawing.Size(148, 24)
        Me.BtnOK_Cancel1.TabIndex = 13
        '
        'den_ngay
        '
        Me.den_ngay.Location = New System.Drawing.Point(36, 62)
        Me.den_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.den_ngay.Name = "den_ngay"
        Me.den_ngay.Set_lblText = "Đến ngày"
        Me.den_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.DayMonthOfYear
        Me.den_ngay.Setlbl_Width = 120
        Me.den_ngay.Size = New System.Drawing.Size(239, 20)
        Me.den_ngay.TabIndex = 2
        Me.den_ngay.Value = New Date(2007, 11, 6, 0, 0, 0, 0)
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lst)
        Me.TabPage2.Location = New System.Drawing.Point(4, 29)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(744, 517)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Số liệu tổng hợp"
        Me.TabPage2.UseVisualStyleBackColor = True
        Me.TabPage2.Visible = False
        '
        'lst
        '
        Me.lst.AllowColumnReorder = True
        Me.lst.AutoArrange = False
        Me.lst.BackgroundImageTiled = True
        Me.lst.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst.FullRowSelect = True
        Me.lst.Get_SetFormatDate = MELREMEX.Coms.Date_Type.UK
        Me.lst.GridLines = True
        Me.lst.HideSelection = False
        Me.lst.Location = New System.Drawing.Point(0, 0)
        Me.lst.Margin = New System.Windows.Forms.Padding(0)
        Me.lst.Name = "lst"
        Me.lst.SetHightlightColumns = "ma_tk"
        Me.lst.ShowGroups = False
        Me.lst.ShowItemToolTips = True
        Me.lst.Size = New System.Drawing.Size(744, 517)
        Me.lst.Strikeout_FielName = ""
        Me.lst.TabIndex = 1
        Me.lst.UseCompatibleStateImageBehavior = False
        Me.lst.View = System.Windows.Forms.View.Details
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.lstDetail)
        Me.TabPage4.Location = New System.Drawing.Point(4, 29)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(744, 517)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Bảng kê chi tiết"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'lstDetail
        '
        Me.lstDetail.AllowColumnReorder = True
        Me.lstDetail.AutoArrange = False
        Me.lstDetail.BackgroundImageTiled = True
        Me.lstDetail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDetail.FullRowSelect = True
        Me.lstDetail.Get_SetFormatDate = MELREMEX.Coms.Date_Type.UK
        Me.lstDetail.GridLines = True
        Me.lstDetail.HideSelection = False
        Me.lstDetail.Location = New System.Drawing.Point(0, 0)
        Me.lstDetail.Margin = New System.Windows.Forms.Padding(0)
        Me.lstDetail.Name = "lstDetail"
        Me.lstDetail.SetHightlightColumns = "tk_du"
        Me.lstDetail.ShowGroups = False
        Me.lstDetail.ShowItemToolTips = True
        Me.lstDetail.Size = New System.Drawing.Size(744, 517)
        Me.lstDetail.Strikeout_FielName = ""
        Me.lstDetail.TabIndex = 0
        Me.lstDetail.UseCompatibleStateImageBehavior = False
        Me.lstDetail.View = System.Windows.Forms.View.Details
        '
        'dau_ky_truoc
        '
        Me.dau_ky_truoc.Location = New System.Drawing.Point(327, 41)
        Me.dau_ky_truoc.Margin = New System.Windows.Forms.Padding(0)
        Me.dau_ky_truoc.Name = "dau_ky_truoc"
        Me.dau_ky_truoc.Set_lblText = "Ngày đầu kỳ trước"
        Me.dau_ky_truoc.Setdtp_Style = MELREMEX.Controls.Dtp_Style.MonthFirstDayOfYear
        Me.dau_ky_truoc.Setlbl_Width = 150
        Me.dau_ky_truoc.Size = New System.Drawing.Size(322, 20)
        Me.dau_ky_truoc.Submit_Value = False
        Me.dau_ky_truoc.TabIndex = 14
        Me.dau_ky_truoc.Value = New Date(2006, 2, 27, 0, 0, 0, 0)
        '
        'frmTH_Chi_phi_theo_khoan_muc
        '
        Me.ClientSize = New System.Drawing.Size(752, 550)
        Me.Controls.Add(Me.tbc)
        Me.Get_Set_ReportForm = True
        Me.Name = "frmTH_Chi_phi_theo_khoan_muc"
        Me.tbc.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbc As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents ma_nt As MELREMEX.Controls.ctlLookup
    Friend WithEvents Release As MELREMEX.Controls.ctlRelease
    Friend WithEvents nhom_khach_hang As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_kh As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_vv As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_km As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_tk As MELREMEX.Controls.ctlLookup
    Friend WithEvents madvcs As MELREMEX.Controls.ctlLookup
    Friend WithEvents tu_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents BtnOK_Cancel1 As MELREMEX.Controls.btnOK_Cancel
    Friend WithEvents den_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lst As MELREMEX.Controls.lstListView
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents lstDetail As MELREMEX.Controls.lstListView
    Friend WithEvents ma_bo_phan As MELREMEX.Controls.ctlLookup
    Friend WithEvents CtlLookup2 As MELREMEX.Controls.ctlLookup
    Friend WithEvents CtlLookup1 As MELREMEX.Controls.ctlLookup
    Friend WithEvents dau_ky_truoc As MELREMEX.Controls.dtpBase
End Class
