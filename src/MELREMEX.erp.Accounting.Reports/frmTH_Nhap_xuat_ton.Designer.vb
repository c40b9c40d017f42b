<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTH_Nhap_xuat_ton
    Inherits MELREMEX.Controls.BaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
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
        Me.tk_co = New MELREMEX.Controls.ctlLookup()
        Me.LoHang_ID = New MELREMEX.Controls.ctlLookup()
        Me.ma_vv = New MELREMEX.Controls.ctlLookup()
        Me.ma_km = New MELREMEX.Controls.ctlLookup()
        Me.Release = New MELREMEX.Controls.ctlRelease()
        Me.tk_no = New MELREMEX.Controls.ctlLookup()
        Me.ma_kh = New MELREMEX.Controls.ctlLookup()
        Me.NHOM_KH = New MELREMEX.Controls.ctlLookup()
        Me.nhom_vat_tu = New MELREMEX.Controls.ctlLookup()
        Me.nhom_kho = New MELREMEX.Controls.ctlLookup()
        Me.ma_kho = New MELREMEX.Controls.ctlLookup()
        Me.madvcs = New MELREMEX.Controls.ctlLookup()
        Me.ma_vt = New MELREMEX.Controls.ctlLookup()
        Me.den_ngay = New MELREMEX.Controls.dtpBase()
        Me.tu_ngay = New MELREMEX.Controls.dtpBase()
        Me.BtnOK_Cancel1 = New MELREMEX.Controls.btnOK_Cancel()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lst = New MELREMEX.Controls.lstListView()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.lstDetails = New MELREMEX.Controls.lstListView()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.lstGroup = New MELREMEX.Controls.lstListView()
        Me.tbc.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbc
        '
        Me.tbc.Controls.Add(Me.TabPage1)
        Me.tbc.Controls.Add(Me.TabPage2)
        Me.tbc.Controls.Add(Me.TabPage5)
        Me.tbc.Controls.Add(Me.TabPage3)
        Me.tbc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbc.Location = New System.Drawing.Point(0, 0)
        Me.tbc.Margin = New System.Windows.Forms.Padding(0)
        Me.tbc.Name = "tbc"
        Me.tbc.Padding = New System.Drawing.Point(0, 0)
        Me.tbc.SelectedIndex = 0
        Me.tbc.Size = New System.Drawing.Size(855, 584)
        Me.tbc.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.tk_co)
        Me.TabPage1.Controls.Add(Me.LoHang_ID)
        Me.TabPage1.Controls.Add(Me.ma_vv)
        Me.TabPage1.Controls.Add(Me.ma_km)
        Me.TabPage1.Controls.Add(Me.Release)
        Me.TabPage1.Controls.Add(Me.tk_no)
        Me.TabPage1.Controls.Add(Me.ma_kh)
        Me.TabPage1.Controls.Add(Me.NHOM_KH)
        Me.TabPage1.Controls.Add(Me.nhom_vat_tu)
        Me.TabPage1.Controls.Add(Me.nhom_kho)
        Me.TabPage1.Controls.Add(Me.ma_kho)
        Me.TabPage1.Controls.Add(Me.madvcs)
        Me.TabPage1.Controls.Add(Me.ma_vt)
        Me.TabPage1.Controls.Add(Me.den_ngay)
        Me.TabPage1.Controls.Add(Me.tu_ngay)
        Me.TabPage1.Controls.Add(Me.BtnOK_Cancel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(847, 551)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Khai báo tham số"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'tk_co
        '
        Me.tk_co.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tk_co.Location = New System.Drawing.Point(20, 242)
        Me.tk_co.Name = "tk_co"
        Me.tk_co.Set_AcceptPublicValue = False
        Me.tk_co.Set_Select_tk_tonghop = True
        Me.tk_co.Set_Type = "ma_tk"
        Me.tk_co.Setlbl_Text = "Tài khoản có"
        Me.tk_co.Setlbl_Width = 120
        Me.tk_co.Size = New System.Drawing.Size(818, 20)
        Me.tk_co.TabIndex = 10
        Me.tk_co.TextBoxWidth = 120
        Me.tk_co.ty_gia = 0.0R
        '
        'LoHang_ID
        '
        Me.LoHang_ID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LoHang_ID.Location = New System.Drawing.Point(20, 305)
        Me.LoHang_ID.Name = "LoHang_ID"
        Me.LoHang_ID.Set_DefaultFilter = Nothing
        Me.LoHang_ID.Set_Type = "LoHang_ID"
        Me.LoHang_ID.Setlbl_Text = "Mã lô hàng"
        Me.LoHang_ID.Setlbl_Width = 120
        Me.LoHang_ID.Size = New System.Drawing.Size(722, 20)
        Me.LoHang_ID.TabIndex = 12
        Me.LoHang_ID.TextBoxWidth = 120
        Me.LoHang_ID.ty_gia = 0.0R
        '
        'ma_vv
        '
        Me.ma_vv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_vv.Location = New System.Drawing.Point(20, 284)
        Me.ma_vv.Name = "ma_vv"
        Me.ma_vv.Set_DefaultFilter = Nothing
        Me.ma_vv.Set_Type = "ma_vv"
        Me.ma_vv.Setlbl_Text = "Mã vụ việc"
        Me.ma_vv.Setlbl_Width = 120
        Me.ma_vv.Size = New System.Drawing.Size(722, 20)
        Me.ma_vv.TabIndex = 11
        Me.ma_vv.TextBoxWidth = 120
        Me.ma_vv.ty_gia = 0.0R
        '
        'ma_km
        '
        Me.ma_km.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_km.Location = New System.Drawing.Point(20, 263)
        Me.ma_km.Name = "ma_km"
        Me.ma_km.Set_DefaultFilter = Nothing
        Me.ma_km.Set_Type = "ma_km"
        Me.ma_km.Setlbl_Text = "Mã khoản mục"
        Me.ma_km.Setlbl_Width = 120
        Me.ma_km.Size = New System.Drawing.Size(722, 20)
        Me.ma_km.TabIndex = 10
        Me.ma_km.TextBoxWidth = 120
        Me.ma_km.ty_gia = 0.0R
        '
        'Release
        '
        Me.Release.AutoSize = True
        Me.Release.Location = New System.Drawing.Point(135, 355)
        Me.Release.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Release.Name = "Release"
        Me.Release.Size = New System.Drawing.Size(497, 104)
        Me.Release.TabIndex = 12
        '
        'tk_no
        '
        Me.tk_no.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tk_no.Location = New System.Drawing.Point(20, 221)
        Me.tk_no.Name = "tk_no"
        Me.tk_no.Set_AcceptPublicValue = False
        Me.tk_no.Set_Select_tk_tonghop = True
        Me.tk_no.Set_Type = "ma_tk"
        Me.tk_no.Setlbl_Text = "Tài khoản nợ"
        Me.tk_no.Setlbl_Width = 120
        Me.tk_no.Size = New System.Drawing.Size(818, 20)
        Me.tk_no.TabIndex = 9
        Me.tk_no.TextBoxWidth = 120
        Me.tk_no.ty_gia = 0.0R
        '
        'ma_kh
        '
        Me.ma_kh.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_kh.Location = New System.Drawing.Point(20, 95)
        Me.ma_kh.Name = "ma_kh"
        Me.ma_kh.Set_Type = "ma_kh"
        Me.ma_kh.Setlbl_Text = "Mã khách hàng"
        Me.ma_kh.Setlbl_Width = 120
        Me.ma_kh.Size = New System.Drawing.Size(818, 20)
        Me.ma_kh.TabIndex = 3
        Me.ma_kh.TextBoxWidth = 120
        Me.ma_kh.ty_gia = 0.0R
        '
        'NHOM_KH
        '
        Me.NHOM_KH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NHOM_KH.Location = New System.Drawing.Point(20, 116)
        Me.NHOM_KH.Name = "NHOM_KH"
        Me.NHOM_KH.Set_Type = "nhom_khach_hang"
        Me.NHOM_KH.Setlbl_Text = "Mã nhóm khách hàng"
        Me.NHOM_KH.Setlbl_Width = 120
        Me.NHOM_KH.Size = New System.Drawing.Size(818, 20)
        Me.NHOM_KH.TabIndex = 4
        Me.NHOM_KH.TextBoxWidth = 120
        Me.NHOM_KH.ty_gia = 0.0R
        '
        'nhom_vat_tu
        '
        Me.nhom_vat_tu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nhom_vat_tu.Location = New System.Drawing.Point(20, 200)
        Me.nhom_vat_tu.Name = "nhom_vat_tu"
        Me.nhom_vat_tu.Set_Type = "nhom_vat_tu"
        Me.nhom_vat_tu.Setlbl_Text = "Mã nhóm vật tư"
        Me.nhom_vat_tu.Setlbl_Width = 120
        Me.nhom_vat_tu.Size = New System.Drawing.Size(818, 20)
        Me.nhom_vat_tu.TabIndex = 8
        Me.nhom_vat_tu.TextBoxWidth = 120
        Me.nhom_vat_tu.ty_gia = 0.0R
        '
        'nhom_kho
        '
        Me.nhom_kho.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nhom_kho.Location = New System.Drawing.Point(20, 158)
        Me.nhom_kho.Name = "nhom_kho"
        Me.nhom_kho.Set_Type = "nhom_kho"
        Me.nhom_kho.Setlbl_Text = "Mã nhóm kho"
        Me.nhom_kho.Setlbl_Width = 120
        Me.nhom_kho.Size = New System.Drawing.Size(818, 20)
        Me.nhom_kho.TabIndex = 6
        Me.nhom_kho.TextBoxWidth = 120
        Me.nhom_kho.ty_gia = 0.0R
        '
        'ma_kho
        '
        Me.ma_kho.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_kho.Location = New System.Drawing.Point(20, 137)
        Me.ma_kho.Name = "ma_kho"
        Me.ma_kho.Set_DefaultFilter = Nothing
        Me.ma_kho.Set_Type = "ma_kho"
        Me.ma_kho.Setlbl_Text = "Mã kho"
        Me.ma_kho.Setlbl_Width = 120
        Me.ma_kho.Size = New System.Drawing.Size(818, 20)
        Me.ma_kho.TabIndex = 5
        Me.ma_kho.TextBoxWidth = 120
        Me.ma_kho.ty_gia = 0.0R
        '
        'madvcs
        '
        Me.madvcs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.madvcs.Location = New System.Drawing.Point(20, 32)
        Me.madvcs.Name = "madvcs"
        Me.madvcs.Set_DefaultFilter = Nothing
        Me.madvcs.Set_Type = "madvcs"
        Me.madvcs.Setlbl_Text = "Mã đơn vị"
        Me.madvcs.Setlbl_Width = 120
        Me.madvcs.Size = New System.Drawing.Size(818, 20)
        Me.madvcs.TabIndex = 0
        Me.madvcs.TextBoxWidth = 120
        Me.madvcs.ty_gia = 0.0R
        '
        'ma_vt
        '
        Me.ma_vt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_vt.Location = New System.Drawing.Point(20, 179)
        Me.ma_vt.Name = "ma_vt"
        Me.ma_vt.Set_Type = "ma_vt"
        Me.ma_vt.Setlbl_Text = "Mã vật tư"
        Me.ma_vt.Setlbl_Width = 120
        Me.ma_vt.Size = New System.Drawing.Size(818, 20)
        Me.ma_vt.TabIndex = 7
        Me.ma_vt.TextBoxWidth = 120
        Me.ma_vt.ty_gia = 0.0R
        '
        'den_ngay
        '
        Me.den_ngay.Location = New System.Drawing.Point(20, 74)
        Me.den_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.den_ngay.Name = "den_ngay"
        Me.den_ngay.Set_lblText = "Đến ngày"
        Me.den_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.dd_mm_yyyy_end
        Me.den_ngay.Setlbl_Width = 120
        Me.den_ngay.Size = New System.Drawing.Size(219, 20)
        Me.den_ngay.TabIndex = 2
        Me.den_ngay.Value = New Date(2007, 11, 6, 0, 0, 0, 0)
        '
        'tu_ngay
        '
        Me.tu_ngay.Location = New System.Drawing.Point(20, 53)
        Me.tu_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.tu_ngay.Name = "tu_ngay"
        Me.tu_ngay.Set_lblText = "Từ ngày"
        Me.tu_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.dd_mm_yyyy
        Me.tu_ngay.Setlbl_Width = 120
        Me.tu_ngay.Size = New System.Drawing.Size(219, 20)
        Me.tu_ngay.TabIndex = 1
        Me.tu_ngay.Value = New Date(2007, 11, 1, 0, 0, 0, 0)
        '
        'BtnOK_Cancel1
        '
        Me.BtnOK_Cancel1.Location = New System.Drawing.Point(138, 484)
        Me.BtnOK_Cancel1.Name = "BtnOK_Cancel1"
        Me.BtnOK_Cancel1.Size = New System.Drawing.Size(142, 24)
        Me.BtnOK_Cancel1.TabIndex = 13
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lst)
        Me.TabPage2.Location = New System.Drawing.Point(4, 29)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(847, 518)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Xem số liệu của báo cáo"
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
        Me.lst.Get_SetFormatDate = MELREMEX.Coms.Date_Type.dd_slash_MM_slash_yyyy
        Me.lst.GridLines = True
        Me.lst.HideSelection = False
        Me.lst.IDF = Nothing
        Me.lst.Location = New System.Drawing.Point(0, 0)
        Me.lst.Margin = New System.Windows.Forms.Padding(0)
        Me.lst.Name = "lst"
        Me.lst.ShowGroups = False
        Me.lst.ShowItemToolTips = True
        Me.lst.Size = New System.Drawing.Size(847, 518)
        Me.lst.Strikeout_FielName = ""
        Me.lst.TabIndex = 1
        Me.lst.UseCompatibleStateImageBehavior = False
        Me.lst.View = System.Windows.Forms.View.Details
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.lstDetails)
        Me.TabPage5.Location = New System.Drawing.Point(4, 29)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(847, 518)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Xem chi tiết các chứng từ"
        Me.TabPage5.UseVisualStyleBackColor = True
        Me.TabPage5.Visible = False
        '
        'lstDetails
        '
        Me.lstDetails.AllowColumnReorder = True
        Me.lstDetails.AutoArrange = False
        Me.lstDetails.BackgroundImageTiled = True
        Me.lstDetails.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDetails.FullRowSelect = True
        Me.lstDetails.Get_SetFormatDate = MELREMEX.Coms.Date_Type.dd_slash_MM_slash_yyyy
        Me.lstDetails.GridLines = True
        Me.lstDetails.HideSelection = False
        Me.lstDetails.IDF = Nothing
        Me.lstDetails.Location = New System.Drawing.Point(0, 0)
        Me.lstDetails.Margin = New System.Windows.Forms.Padding(0)
        Me.lstDetails.Name = "lstDetails"
        Me.lstDetails.ShowGroups = False
        Me.lstDetails.ShowItemToolTips = True
        Me.lstDetails.Size = New System.Drawing.Size(847, 518)
        Me.lstDetails.Strikeout_FielName = ""
        Me.lstDetails.TabIndex = 1
        Me.lstDetails.UseCompatibleStateImageBehavior = False
        Me.lstDetails.View = System.Windows.Forms.View.Details
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lstGroup)
        Me.TabPage3.Location = New System.Drawing.Point(4, 29)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(847, 518)
        Me.TabPage3.TabIndex = 5
        Me.TabPage3.Text = "Chi tiết theo mã hàng, nhóm theo kho"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'lstGroup
        '
        Me.lstGroup.AllowColumnReorder = True
        Me.lstGroup.AutoArrange = False
        Me.lstGroup.BackgroundImageTiled = True
        Me.lstGroup.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstGroup.FullRowSelect = True
        Me.lstGroup.Get_SetFormatDate = MELREMEX.Coms.Date_Type.dd_slash_MM_slash_yyyy
        Me.lstGroup.GridLines = True
        Me.lstGroup.HideSelection = False
        Me.lstGroup.IDF = Nothing
        Me.lstGroup.Location = New System.Drawing.Point(0, 0)
        Me.lstGroup.Margin = New System.Windows.Forms.Padding(0)
        Me.lstGroup.Name = "lstGroup"
        Me.lstGroup.ShowGroups = False
        Me.lstGroup.ShowItemToolTips = True
        Me.lstGroup.Size = New System.Drawing.Size(847, 518)
        Me.lstGroup.Strikeout_FielName = ""
        Me.lstGroup.TabIndex = 2
        Me.lstGroup.UseCompatibleStateImageBehavior = False
        Me.lstGroup.View = System.Windows.Forms.View.Details
        '
        'frmTH_Nhap_xuat_ton
        '
        Me.ClientSize = New System.Drawing.Size(855, 584)
        Me.Controls.Add(Me.tbc)
        Me.Get_Set_ReportForm = True
        Me.Name = "frmTH_Nhap_xuat_ton"
        Me.tbc.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbc As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents BtnOK_Cancel1 As MELREMEX.Controls.btnOK_Cancel
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lst As MELREMEX.Controls.lstListView
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents lstDetails As MELREMEX.Controls.lstListView
    Friend WithEvents den_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents nhom_vat_tu As MELREMEX.Controls.ctlLookup
    Friend WithEvents nhom_kho As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_kho As MELREMEX.Controls.ctlLookup
    Friend WithEvents madvcs As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_vt As MELREMEX.Controls.ctlLookup
    Friend WithEvents NHOM_KH As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_kh As MELREMEX.Controls.ctlLookup
    Friend WithEvents tk_no As MELREMEX.Controls.ctlLookup
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents lstGroup As MELREMEX.Controls.lstListView
    Friend WithEvents Release As MELREMEX.Controls.ctlRelease
    Friend WithEvents ma_vv As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_km As MELREMEX.Controls.ctlLookup
    Friend WithEvents LoHang_ID As MELREMEX.Controls.ctlLookup
    Friend WithEvents tk_co As MELREMEX.Controls.ctlLookup
    Friend WithEvents tu_ngay As MELREMEX.Controls.dtpBase
End Class
