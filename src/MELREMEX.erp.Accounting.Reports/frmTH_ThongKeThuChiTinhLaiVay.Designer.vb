<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTH_ThongKeThuChiTinhLaiVay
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
        Me.Tbc1 = New MELREMEX.Controls.tbc
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.ma_bo_phan = New MELREMEX.Controls.ctlLookup
        Me.Release = New MELREMEX.Controls.ctlRelease
        Me.madvcs = New MELREMEX.Controls.ctlLookup
        Me.BtnOK_Cancel1 = New MELREMEX.Controls.btnOK_Cancel
        Me.den_ngay = New MELREMEX.Controls.dtpBase
        Me.ma_kh = New MELREMEX.Controls.ctlLookup
        Me.tu_ngay = New MELREMEX.Controls.dtpBase
        Me.ma_vv = New MELREMEX.Controls.ctlLookup
        Me.nhom_khach_hang = New MELREMEX.Controls.ctlLookup
        Me.ma_km = New MELREMEX.Controls.ctlLookup
        Me.ma_tk = New MELREMEX.Controls.ctlLookup
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lst = New MELREMEX.Controls.lstListView
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.LstDetail = New MELREMEX.Controls.lstListView
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.lstBangTinhLaiVay = New MELREMEX.Controls.lstListView
        Me.Tbc1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tbc1
        '
        Me.Tbc1.Controls.Add(Me.TabPage1)
        Me.Tbc1.Controls.Add(Me.TabPage2)
        Me.Tbc1.Controls.Add(Me.TabPage3)
        Me.Tbc1.Controls.Add(Me.TabPage4)
        Me.Tbc1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tbc1.Location = New System.Drawing.Point(0, 0)
        Me.Tbc1.Margin = New System.Windows.Forms.Padding(0)
        Me.Tbc1.Name = "Tbc1"
        Me.Tbc1.Padding = New System.Drawing.Point(0, 0)
        Me.Tbc1.SelectedIndex = 0
        Me.Tbc1.Size = New System.Drawing.Size(830, 497)
        Me.Tbc1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ma_bo_phan)
        Me.TabPage1.Controls.Add(Me.Release)
        Me.TabPage1.Controls.Add(Me.madvcs)
        Me.TabPage1.Controls.Add(Me.BtnOK_Cancel1)
        Me.TabPage1.Controls.Add(Me.den_ngay)
        Me.TabPage1.Controls.Add(Me.ma_kh)
        Me.TabPage1.Controls.Add(Me.tu_ngay)
        Me.TabPage1.Controls.Add(Me.ma_vv)
        Me.TabPage1.Controls.Add(Me.nhom_khach_hang)
        Me.TabPage1.Controls.Add(Me.ma_km)
        Me.TabPage1.Controls.Add(Me.ma_tk)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(822, 471)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Khai báo tham số"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ma_bo_phan
        '
        Me.ma_bo_phan.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_bo_phan.Location = New System.Drawing.Point(19, 191)
        Me.ma_bo_phan.Name = "ma_bo_phan"
        Me.ma_bo_phan.Set_Type = "ma_bo_phan"
        Me.ma_bo_phan.Setlbl_Text = "Mã bộ phận"
        Me.ma_bo_phan.Setlbl_Width = 120
        Me.ma_bo_phan.Size = New System.Drawing.Size(785, 20)
        Me.ma_bo_phan.TabIndex = 8
        Me.ma_bo_phan.TextBoxWidth = 120
        Me.ma_bo_phan.ty_gia = 0
        '
        'Release
        '
        Me.Release.AutoSize = True
        Me.Release.Location = New System.Drawing.Point(135, 249)
        Me.Release.Name = "Release"
        Me.Release.Size = New System.Drawing.Size(343, 69)
        Me.Release.TabIndex = 9
        '
        'madvcs
        '
        Me.madvcs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.madvcs.Location = New System.Drawing.Point(19, 23)
        Me.madvcs.Name = "madvcs"
        Me.madvcs.Set_DefaultFilter = Nothing
        Me.madvcs.Set_Type = "madvcs"
        Me.madvcs.Setlbl_Text = "Mã đơn vị"
        Me.madvcs.Setlbl_Width = 120
        Me.madvcs.Size = New System.Drawing.Size(785, 20)
        Me.madvcs.TabIndex = 0
        Me.madvcs.TextBoxWidth = 120
        Me.madvcs.ty_gia = 0
        '
        'BtnOK_Cancel1
        '
        Me.BtnOK_Cancel1.Location = New System.Drawing.Point(140, 355)
        Me.BtnOK_Cancel1.Name = "BtnOK_Cancel1"
        Me.BtnOK_Cancel1.Size = New System.Drawing.Size(141, 24)
        Me.BtnOK_Cancel1.TabIndex = 10
        '
        'den_ngay
        '
        Me.den_ngay.Location = New System.Drawing.Point(19, 65)
        Me.den_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.den_ngay.Name = "den_ngay"
        Me.den_ngay.Set_lblText = "Đến ngày"
        Me.den_ngay.Setdtp_Style = CType(3, MELREMEX.Controls.Dtp_Style)
        Me.den_ngay.Setlbl_Width = 120
        Me.den_ngay.Size = New System.Drawing.Size(238, 20)
        Me.den_ngay.TabIndex = 2
        Me.den_ngay.Value = New Date(2007, 11, 6, 0, 0, 0, 0)
        '
        'ma_kh
        '
        Me.ma_kh.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_kh.Location = New System.Drawing.Point(19, 86)
        Me.ma_kh.Name = "ma_kh"
        Me.ma_kh.Set_DefaultFilter = Nothing
        Me.ma_kh.Set_Type = "ma_kh"
        Me.ma_kh.Setlbl_Text = "Mã khách hàng"
        Me.ma_kh.Setlbl_Width = 120
        Me.ma_kh.Size = New System.Drawing.Size(785, 20)
        Me.ma_kh.TabIndex = 3
        Me.ma_kh.TextBoxWidth = 120
        Me.ma_kh.ty_gia = 0
        '
        'tu_ngay
        '
        Me.tu_ngay.Location = New System.Drawing.Point(19, 44)
        Me.tu_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.tu_ngay.Name = "tu_ngay"
        Me.tu_ngay.Set_lblText = "Từ ngày"
        Me.tu_ngay.Setdtp_Style = CType(2, MELREMEX.Controls.Dtp_Style)
        Me.tu_ngay.Setlbl_Width = 120
        Me.tu_ngay.Size = New System.Drawing.Size(238, 20)
        Me.tu_ngay.TabIndex = 1
        Me.tu_ngay.Value = New Date(2007, 11, 1, 0, 0, 0, 0)
        '
        'ma_vv
        '
        Me.ma_vv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_vv.Location = New System.Drawing.Point(19, 170)
        Me.ma_vv.Name = "ma_vv"
        Me.ma_vv.Set_DefaultFilter = Nothing
        Me.ma_vv.Set_Type = "ma_vv"
        Me.ma_vv.Setlbl_Text = "Mã vụ việc"
        Me.ma_vv.Setlbl_Width = 120
        Me.ma_vv.Size = New System.Drawing.Size(785, 20)
        Me.ma_vv.TabIndex = 7
        Me.ma_vv.TextBoxWidth = 120
        Me.ma_vv.ty_gia = 0
        '
        'nhom_khach_hang
        '
        Me.nhom_khach_hang.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nhom_khach_hang.Location = New System.Drawing.Point(19, 107)
        Me.nhom_khach_hang.Name = "nhom_khach_hang"
        Me.nhom_khach_hang.Set_Type = "nhom_khach_hang"
        Me.nhom_khach_hang.Setlbl_Text = "Mã nhóm khách hàng"
        Me.nhom_khach_hang.Setlbl_Width = 120
        Me.nhom_khach_hang.Size = New System.Drawing.Size(785, 20)
        Me.nhom_khach_hang.TabIndex = 4
        Me.nhom_khach_hang.TextBoxWidth = 120
        Me.nhom_khach_hang.ty_gia = 0
        '
        'ma_km
        '
        Me.ma_km.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_km.Location = New System.Drawing.Point(19, 149)
        Me.ma_km.Name = "ma_km"
        Me.ma_km.Set_DefaultFilter = Nothing
        Me.ma_km.Set_Type = "ma_km"
        Me.ma_km.Setlbl_Text = "Mã khoản mục"
        Me.ma_km.Setlbl_Width = 120
        Me.ma_km.Size = New System.Drawing.Size(785, 20)
        Me.ma_km.TabIndex = 6
        Me.ma_km.TextBoxWidth = 120
        Me.ma_km.ty_gia = 0
        '
        'ma_tk
        '
        Me.ma_tk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_tk.Location = New System.Drawing.Point(19, 128)
        Me.ma_tk.Name = "ma_tk"
        Me.ma_tk.Set_Select_tk_tonghop = True
        Me.ma_tk.Set_Type = "ma_tk"
        Me.ma_tk.Setlbl_Text = "Mã tài khoản"
        Me.ma_tk.Setlbl_Width = 120
        Me.ma_tk.Size = New System.Drawing.Size(785, 20)
        Me.ma_tk.TabIndex = 5
        Me.ma_tk.TextBoxWidth = 120
        Me.ma_tk.ty_gia = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lst)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(822, 471)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Tổng hợp thu chi"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lst
        '
        Me.lst.AllowColumnReorder = True
        Me.lst.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst.FullRowSelect = True
        Me.lst.Get_SetFormatDate = MELREMEX.Coms.Date_Type.Standard
        Me.lst.GridLines = True
        Me.lst.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Clickable
        Me.lst.HideSelection = False
        Me.lst.Location = New System.Drawing.Point(0, 0)
        Me.lst.Margin = New System.Windows.Forms.Padding(0)
        Me.lst.Name = "lst"
        Me.lst.ShowGroups = False
        Me.lst.ShowItemToolTips = True
        Me.lst.Size = New System.Drawing.Size(822, 471)
        Me.lst.Strikeout_FielName = ""
        Me.lst.TabIndex = 1
        Me.lst.UseCompatibleStateImageBehavior = False
        Me.lst.View = System.Windows.Forms.View.Details
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.LstDetail)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(822, 471)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Chi tiết thu, chi"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'LstDetail
        '
        Me.LstDetail.AllowColumnReorder = True
        Me.LstDetail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LstDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstDetail.FullRowSelect = True
        Me.LstDetail.Get_SetFormatDate = MELREMEX.Coms.Date_Type.Standard
        Me.LstDetail.GridLines = True
        Me.LstDetail.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Clickable
        Me.LstDetail.HideSelection = False
        Me.LstDetail.Location = New System.Drawing.Point(0, 0)
        Me.LstDetail.Margin = New System.Windows.Forms.Padding(0)
        Me.LstDetail.Name = "LstDetail"
        Me.LstDetail.SetHightlightColumns = ""
        Me.LstDetail.ShowGroups = False
        Me.LstDetail.ShowItemToolTips = True
        Me.LstDetail.Size = New System.Drawing.Size(822, 471)
        Me.LstDetail.Strikeout_FielName = ""
        Me.LstDetail.TabIndex = 2
        Me.LstDetail.UseCompatibleStateImageBehavior = False
        Me.LstDetail.View = System.Windows.Forms.View.Details
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.lstBangTinhLaiVay)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(822, 471)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Bảng tính lãi vay"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'lstBangTinhLaiVay
        '
        Me.lstBangTinhLaiVay.AllowColumnReorder = True
        Me.lstBangTinhLaiVay.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstBangTinhLaiVay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstBangTinhLaiVay.FullRowSelect = True
        Me.lstBangTinhLaiVay.Get_SetFormatDate = MELREMEX.Coms.Date_Type.Standard
        Me.lstBangTinhLaiVay.GridLines = True
        Me.lstBangTinhLaiVay.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Clickable
        Me.lstBangTinhLaiVay.HideSelection = False
        Me.lstBangTinhLaiVay.Location = New System.Drawing.Point(0, 0)
        Me.lstBangTinhLaiVay.Margin = New System.Windows.Forms.Padding(0)
        Me.lstBangTinhLaiVay.Name = "lstBangTinhLaiVay"
        Me.lstBangTinhLaiVay.SetHightlightColumns = ""
        Me.lstBangTinhLaiVay.ShowGroups = False
        Me.lstBangTinhLaiVay.ShowItemToolTips = True
        Me.lstBangTinhLaiVay.Size = New System.Drawing.Size(822, 471)
        Me.lstBangTinhLaiVay.Strikeout_FielName = ""
        Me.lstBangTinhLaiVay.TabIndex = 3
        Me.lstBangTinhLaiVay.UseCompatibleStateImageBehavior = False
        Me.lstBangTinhLaiVay.View = System.Windows.Forms.View.Details
        '
        'frmTH_ThongKeThuChiTinhLaiVay
        '
        Me.ClientSize = New System.Drawing.Size(830, 497)
        Me.Controls.Add(Me.Tbc1)
        Me.Get_Set_ReportForm = True
        Me.Name = "frmTH_ThongKeThuChiTinhLaiVay"
        Me.Tbc1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Tbc1 As MELREMEX.Controls.tbc
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents ma_bo_phan As MELREMEX.Controls.ctlLookup
    Friend WithEvents Release As MELREMEX.Controls.ctlRelease
    Friend WithEvents madvcs As MELREMEX.Controls.ctlLookup
    Friend WithEvents BtnOK_Cancel1 As MELREMEX.Controls.btnOK_Cancel
    Friend WithEvents den_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents ma_kh As MELREMEX.Controls.ctlLookup
    Friend WithEvents tu_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents ma_vv As MELREMEX.Controls.ctlLookup
    Friend WithEvents nhom_khach_hang As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_km As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_tk As MELREMEX.Controls.ctlLookup
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lst As MELREMEX.Controls.lstListView
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents LstDetail As MELREMEX.Controls.lstListView
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents lstBangTinhLaiVay As MELREMEX.Controls.lstListView
End Class
