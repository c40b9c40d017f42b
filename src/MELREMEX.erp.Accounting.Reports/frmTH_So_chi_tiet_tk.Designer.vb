<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTH_So_chi_tiet_tk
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

    Friend WithEvents ma_kh As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_vv As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_km As MELREMEX.Controls.ctlLookup
    Friend WithEvents madvcs As MELREMEX.Controls.ctlLookup
    Friend WithEvents nhom_khach_hang As MELREMEX.Controls.ctlLookup
    Friend WithEvents tu_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents den_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents ma_tk As MELREMEX.Controls.ctlLookup
    Friend WithEvents ctlLookup1 As MELREMEX.Controls.ctlLookup
    Friend WithEvents ctlLookup2 As MELREMEX.Controls.ctlLookup
    Friend WithEvents ctlLookup3 As MELREMEX.Controls.ctlLookup
    Friend WithEvents ctlLookup4 As MELREMEX.Controls.ctlLookup
    Friend WithEvents ctlLookup5 As MELREMEX.Controls.ctlLookup
    Friend WithEvents ctlLookup6 As MELREMEX.Controls.ctlLookup
    Friend WithEvents DtpFrom_Date1 As MELREMEX.Controls.dtpBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

        Me.components = New System.ComponentModel.Container
        Me.BtnOK_Cancel1 = New MELREMEX.Controls.btnOK_Cancel
        Me.ma_kh = New MELREMEX.Controls.ctlLookup
        Me.ma_vv = New MELREMEX.Controls.ctlLookup
        Me.ma_km = New MELREMEX.Controls.ctlLookup
        Me.madvcs = New MELREMEX.Controls.ctlLookup
        Me.nhom_khach_hang = New MELREMEX.Controls.ctlLookup
        Me.tu_ngay = New MELREMEX.Controls.dtpBase
        Me.den_ngay = New MELREMEX.Controls.dtpBase
        Me.ma_tk = New MELREMEX.Controls.ctlLookup
        Me.ctlLookup1 = New MELREMEX.Controls.ctlLookup
        Me.ctlLookup2 = New MELREMEX.Controls.ctlLookup
        Me.ctlLookup3 = New MELREMEX.Controls.ctlLookup
        Me.ctlLookup4 = New MELREMEX.Controls.ctlLookup
        Me.ctlLookup5 = New MELREMEX.Controls.ctlLookup
        Me.ctlLookup6 = New MELREMEX.Controls.ctlLookup
        Me.DtpFrom_Date1 = New MELREMEX.Controls.dtpBase
        Me.BtnOK_Cancel2 = New MELREMEX.Controls.btnOK_Cancel
        Me.DtpTo_Date1 = New MELREMEX.Controls.dtpBase
        Me.tbc = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.ma_nt = New MELREMEX.Controls.ctlLookup
        Me.Release = New MELREMEX.Controls.ctlRelease
        Me.chkDetailPH = New System.Windows.Forms.RadioButton
        Me.chkGroupbyPH = New System.Windows.Forms.RadioButton
        Me.chkGroupbyDay = New System.Windows.Forms.RadioButton
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lst = New MELREMEX.Controls.lstListView
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.lstPH = New MELREMEX.Controls.lstListView
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.lstDrilldown = New MELREMEX.Controls.lstListView
        Me.tbc.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnOK_Cancel1
        '
        Me.BtnOK_Cancel1.Location = New System.Drawing.Point(148, 473)
        Me.BtnOK_Cancel1.Name = "BtnOK_Cancel1"
        Me.BtnOK_Cancel1.Size = New System.Drawing.Size(149, 24)
        Me.BtnOK_Cancel1.TabIndex = 13
        '
        'ma_kh
        '
        Me.ma_kh.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_kh.Location = New System.Drawing.Point(8, 151)
        Me.ma_kh.Name = "ma_kh"
        Me.ma_kh.Set_DefaultFilter = Nothing
        Me.ma_kh.Set_Type = "ma_kh"
        Me.ma_kh.Setlbl_Text = "Mã khách hàng"
        Me.ma_kh.Setlbl_Width = 140
        Me.ma_kh.Size = New System.Drawing.Size(830, 20)
        Me.ma_kh.TabIndex = 6
        Me.ma_kh.TextBoxWidth = 150
        Me.ma_kh.ty_gia = 0
        '
        'ma_vv
        '
        Me.ma_vv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_vv.Location = New System.Drawing.Point(8, 130)
        Me.ma_vv.Name = "ma_vv"
        Me.ma_vv.Set_DefaultFilter = Nothing
        Me.ma_vv.Set_Type = "ma_vv"
        Me.ma_vv.Setlbl_Text = "Mã vụ việc"
        Me.ma_vv.Setlbl_Width = 140
        Me.ma_vv.Size = New System.Drawing.Size(830, 20)
        Me.ma_vv.TabIndex = 5
        Me.ma_vv.TextBoxWidth = 150
        Me.ma_vv.ty_gia = 0
        '
        'ma_km
        '
        Me.ma_km.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_km.Location = New System.Drawing.Point(8, 109)
        Me.ma_km.Name = "ma_km"
        Me.ma_km.Set_DefaultFilter = Nothing
        Me.ma_km.Set_Type = "ma_km"
        Me.ma_km.Setlbl_Text = "Mã khoản mục"
        Me.ma_km.Setlbl_Width = 140
        Me.ma_km.Size = New System.Drawing.Size(830, 20)
        Me.ma_km.TabIndex = 4
        Me.ma_km.TextBoxWidth = 150
        Me.ma_km.ty_gia = 0
        '
        'madvcs
        '
        Me.madvcs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.madvcs.Location = New System.Drawing.Point(8, 25)
        Me.madvcs.Name = "madvcs"
        Me.madvcs.Set_DefaultFilter = Nothing
        Me.madvcs.Set_Type = "madvcs"
        Me.madvcs.Setlbl_Text = "Mã đơn vị"
        Me.madvcs.Setlbl_Width = 140
        Me.madvcs.Size = New System.Drawing.Size(830, 20)
        Me.madvcs.TabIndex = 0
        Me.madvcs.TextBoxWidth = 150
        Me.madvcs.ty_gia = 0
        '
        'nhom_khach_hang
        '
        Me.nhom_khach_hang.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nhom_khach_hang.Location = New System.Drawing.Point(8, 172)
        Me.nhom_khach_hang.Name = "nhom_khach_hang"
        Me.nhom_khach_hang.Set_Type = "nhom_khach_hang"
        Me.nhom_khach_hang.Setlbl_Text = "Mã nhóm khách hàng"
        Me.nhom_khach_hang.Setlbl_Width = 140
        Me.nhom_khach_hang.Size = New System.Drawing.Size(830, 20)
        Me.nhom_khach_hang.TabIndex = 7
        Me.nhom_khach_hang.TextBoxWidth = 150
        Me.nhom_khach_hang.ty_gia = 0
        '
        'tu_ngay
        '
        Me.tu_ngay.Location = New System.Drawing.Point(8, 46)
        Me.tu_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.tu_ngay.Name = "tu_ngay"
        Me.tu_ngay.Set_lblText = "Từ ngày"
        Me.tu_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.Begin
        Me.tu_ngay.Setlbl_Width = 140
        Me.tu_ngay.Size = New System.Drawing.Size(289, 20)
        Me.tu_ngay.TabIndex = 1
        Me.tu_ngay.Value = New Date(2007, 11, 1, 0, 0, 0, 0)
        '
        'den_ngay
        '
        Me.den_ngay.Location = New System.Drawing.Point(8, 67)
        Me.den_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.den_ngay.Name = "den_ngay"
        Me.den_ngay.Set_lblText = "Đến ngày"
        Me.den_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.[End]
        Me.den_ngay.Setlbl_Width = 140
        Me.den_ngay.Size = New System.Drawing.Size(289, 20)
        Me.den_ngay.TabIndex = 2
        Me.den_ngay.Value = New Date(2007, 11, 6, 0, 0, 0, 0)
        '
        'ma_tk
        '
        Me.ma_tk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_tk.Location = New System.Drawing.Point(8, 88)
        Me.ma_tk.Name = "ma_tk"
        Me.ma_tk.Set_AllowEmpty = False
        Me.ma_tk.Set_Select_tk_tonghop = True
        Me.ma_tk.Set_Type = "ma_tk"
        Me.ma_tk.Setlbl_Text = "Mã tài khoản"
        Me.ma_tk.Setlbl_Width = 140
        Me.ma_tk.Size = New System.Drawing.Size(830, 20)
        Me.ma_tk.TabIndex = 3
        Me.ma_tk.TextBoxWidth = 150
        Me.ma_tk.ty_gia = 0
        '
        'ctlLookup1
        '
        Me.ctlLookup1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlLookup1.Location = New System.Drawing.Point(59, 174)
        Me.ctlLookup1.Name = "ctlLookup1"
        Me.ctlLookup1.Set_Type = "nhom_khach_hang"
        Me.ctlLookup1.Setlbl_Text = "Mã nhóm kh"
        Me.ctlLookup1.Setlbl_Width = 95
        Me.ctlLookup1.Size = New System.Drawing.Size(671, 20)
        Me.ctlLookup1.TabIndex = 7
        Me.ctlLookup1.TextBoxWidth = 100
        Me.ctlLookup1.ty_gia = 0
        '
        'ctlLookup2
        '
        Me.ctlLookup2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlLookup2.Location = New System.Drawing.Point(59, 152)
        Me.ctlLookup2.Name = "ctlLookup2"
        Me.ctlLookup2.Set_DefaultFilter = Nothing
        Me.ctlLookup2.Set_Type = "ma_kh"
        Me.ctlLookup2.Setlbl_Text = "Mã khách hàng"
        Me.ctlLookup2.Setlbl_Width = 95
        Me.ctlLookup2.Size = New System.Drawing.Size(671, 20)
        Me.ctlLookup2.TabIndex = 6
        Me.ctlLookup2.TextBoxWidth = 100
        Me.ctlLookup2.ty_gia = 0
        '
        'ctlLookup3
        '
        Me.ctlLookup3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlLookup3.Location = New System.Drawing.Point(59, 130)
        Me.ctlLookup3.Name = "ctlLookup3"
        Me.ctlLookup3.Set_DefaultFilter = Nothing
        Me.ctlLookup3.Set_Type = "ma_vv"
        Me.ctlLookup3.Setlbl_Text = "Mã vụ việc"
        Me.ctlLookup3.Setlbl_Width = 95
        Me.ctlLookup3.Size = New System.Drawing.Size(671, 20)
        Me.ctlLookup3.TabIndex = 5
        Me.ctlLookup3.TextBoxWidth = 100
        Me.ctlLookup3.ty_gia = 0
        '
        'ctlLookup4
        '
        Me.ctlLookup4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlLookup4.Location = New System.Drawing.Point(59, 108)
        Me.ctlLookup4.Name = "ctlLookup4"
        Me.ctlLookup4.Set_DefaultFilter = Nothing
        Me.ctlLookup4.Set_Type = "ma_km"
        Me.ctlLookup4.Setlbl_Text = "Mã khoản mục"
        Me.ctlLookup4.Setlbl_Width = 95
        Me.ctlLookup4.Size = New System.Drawing.Size(671, 20)
        Me.ctlLookup4.TabIndex = 4
        Me.ctlLookup4.TextBoxWidth = 100
        Me.ctlLookup4.ty_gia = 0
        '
        'ctlLookup5
        '
        Me.ctlLookup5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlLookup5.Location = New System.Drawing.Point(59, 86)
        Me.ctlLookup5.Name = "ctlLookup5"
        Me.ctlLookup5.Set_Select_tk_tonghop = True
        Me.ctlLookup5.Set_Type = "ma_tk"
        Me.ctlLookup5.Setlbl_Text = "Mã tài khoản"
        Me.ctlLookup5.Setlbl_Width = 95
        Me.ctlLookup5.Size = New System.Drawing.Size(671, 20)
        Me.ctlLookup5.TabIndex = 3
        Me.ctlLookup5.TextBoxWidth = 100
        Me.ctlLookup5.ty_gia = 0
        '
        'ctlLookup6
        '
        Me.ctlLookup6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlLookup6.Location = New System.Drawing.Point(59, 20)
        Me.ctlLookup6.Name = "ctlLookup6"
        Me.ctlLookup6.Set_DefaultFilter = Nothing
        Me.ctlLookup6.Set_Type = "madvcs"
        Me.ctlLookup6.Setlbl_Text = "Mã đơn vị"
        Me.ctlLookup6.Setlbl_Width = 95
        Me.ctlLookup6.Size = New System.Drawing.Size(671, 20)
        Me.ctlLookup6.TabIndex = 0
        Me.ctlLookup6.TextBoxWidth = 100
        Me.ctlLookup6.ty_gia = 0
        '
        'DtpFrom_Date1
        '
        Me.DtpFrom_Date1.Location = New System.Drawing.Point(59, 42)
        Me.DtpFrom_Date1.Margin = New System.Windows.Forms.Padding(0)
        Me.DtpFrom_Date1.Name = "DtpFrom_Date1"
        Me.DtpFrom_Date1.Set_lblText = "Từ ngày"
        Me.DtpFrom_Date1.Setlbl_Width = 95
        Me.DtpFrom_Date1.Size = New System.Drawing.Size(193, 20)
        Me.DtpFrom_Date1.Submit_Value = False
        Me.DtpFrom_Date1.TabIndex = 1
        Me.DtpFrom_Date1.Value = New Date(2006, 4, 1, 0, 0, 0, 0)
        '
        'BtnOK_Cancel2
        '
        Me.BtnOK_Cancel2.Location = New System.Drawing.Point(236, 225)
        Me.BtnOK_Cancel2.Name = "BtnOK_Cancel2"
        Me.BtnOK_Cancel2.Size = New System.Drawing.Size(126, 24)
        Me.BtnOK_Cancel2.TabIndex = 9
        '
        'DtpTo_Date1
        '
        Me.DtpTo_Date1.Location = New System.Drawing.Point(59, 64)
        Me.DtpTo_Date1.Margin = New System.Windows.Forms.Padding(0)
        Me.DtpTo_Date1.Name = "DtpTo_Date1"
        Me.DtpTo_Date1.Set_lblText = "Đến ngày"
        Me.DtpTo_Date1.Setlbl_Width = 95
        Me.DtpTo_Date1.Size = New System.Drawing.Size(193, 20)
        Me.DtpTo_Date1.Submit_Value = False
        Me.DtpTo_Date1.TabIndex = 2
        Me.DtpTo_Date1.Value = New Date(2006, 4, 2, 0, 0, 0, 0)
        '
        'tbc
        '
        Me.tbc.Controls.Add(Me.TabPage1)
        Me.tbc.Controls.Add(Me.TabPage2)
        Me.tbc.Controls.Add(Me.TabPage3)
        Me.tbc.Controls.Add(Me.TabPage4)
        Me.tbc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbc.Location = New System.Drawing.Point(0, 0)
        Me.tbc.Margin = New System.Windows.Forms.Padding(0)
        Me.tbc.Name = "tbc"
        Me.tbc.Padding = New System.Drawing.Point(0, 0)
        Me.tbc.SelectedIndex = 0
        Me.tbc.Size = New System.Drawing.Size(863, 601)
        Me.tbc.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ma_nt)
        Me.TabPage1.Controls.Add(Me.Release)
        Me.TabPage1.Controls.Add(Me.chkDetailPH)
        Me.TabPage1.Controls.Add(Me.chkGroupbyPH)
        Me.TabPage1.Controls.Add(Me.chkGroupbyDay)
        Me.TabPage1.Controls.Add(Me.madvcs)
        Me.TabPage1.Controls.Add(Me.ma_tk)
        Me.TabPage1.Controls.Add(Me.BtnOK_Cancel1)
        Me.TabPage1.Controls.Add(Me.ma_kh)
        Me.TabPage1.Controls.Add(Me.den_ngay)
        Me.TabPage1.Controls.Add(Me.ma_vv)
        Me.TabPage1.Controls.Add(Me.tu_ngay)
        Me.TabPage1.Controls.Add(Me.ma_km)
        Me.TabPage1.Controls.Add(Me.nhom_khach_hang)
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(855, 568)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Khai báo tham số"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ma_nt
        '
        Me.ma_nt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_nt.Location = New System.Drawing.Point(8, 193)
        Me.ma_nt.Name = "ma_nt"
        Me.ma_nt.Set_Type = "ma_nt"
        Me.ma_nt.Setlbl_Text = "Mã tiền tệ"
        Me.ma_nt.Setlbl_Width = 140
        Me.ma_nt.Size = New System.Drawing.Size(830, 20)
        Me.ma_nt.TabIndex = 8
        Me.ma_nt.TextBoxWidth = 150
        Me.ma_nt.ty_gia = 0
        '
        'Release
        '
        Me.Release.AutoSize = True
        Me.Release.Location = New System.Drawing.Point(141, 315)
        Me.Release.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Release.Name = "Release"
        Me.Release.Size = New System.Drawing.Size(497, 104)
        Me.Release.TabIndex = 12
        '
        'chkDetailPH
        '
        Me.chkDetailPH.AutoSize = True
        Me.chkDetailPH.Checked = True
        Me.chkDetailPH.Location = New System.Drawing.Point(146, 281)
        Me.chkDetailPH.Name = "chkDetailPH"
        Me.chkDetailPH.Size = New System.Drawing.Size(194, 24)
        Me.chkDetailPH.TabIndex = 11
        Me.chkDetailPH.TabStop = True
        Me.chkDetailPH.Text = "Chi tiết các định khoản"
        Me.chkDetailPH.UseVisualStyleBackColor = True
        '
        'chkGroupbyPH
        '
        Me.chkGroupbyPH.AutoSize = True
        Me.chkGroupbyPH.Location = New System.Drawing.Point(146, 258)
        Me.chkGroupbyPH.Name = "chkGroupbyPH"
        Me.chkGroupbyPH.Size = New System.Drawing.Size(178, 24)
        Me.chkGroupbyPH.TabIndex = 10
        Me.chkGroupbyPH.Text = "Nhóm theo chứng từ"
        Me.chkGroupbyPH.UseVisualStyleBackColor = True
        '
        'chkGroupbyDay
        '
        Me.chkGroupbyDay.AutoSize = True
        Me.chkGroupbyDay.Location = New System.Drawing.Point(146, 235)
        Me.chkGroupbyDay.Name = "chkGroupbyDay"
        Me.chkGroupbyDay.Size = New System.Drawing.Size(150, 24)
        Me.chkGroupbyDay.TabIndex = 9
        Me.chkGroupbyDay.Text = "Nhóm theo ngày"
        Me.chkGroupbyDay.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lst)
        Me.TabPage2.Location = New System.Drawing.Point(4, 29)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(855, 568)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Nhóm theo ngày"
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
        Me.lst.Get_SetFormatDate = MELREMEX.Coms.Date_Type.Date
        Me.lst.GridLines = True
        Me.lst.HideSelection = False
        Me.lst.IDF = Nothing
        Me.lst.Location = New System.Drawing.Point(0, 0)
        Me.lst.Margin = New System.Windows.Forms.Padding(0)
        Me.lst.Name = "lst"
        Me.lst.ShowGroups = False
        Me.lst.ShowID = False
        Me.lst.ShowItemToolTips = True
        Me.lst.Size = New System.Drawing.Size(855, 568)
        Me.lst.Strikeout_FielName = ""
        Me.lst.TabIndex = 1
        Me.lst.UseCompatibleStateImageBehavior = False
        Me.lst.View = System.Windows.Forms.View.Details
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lstPH)
        Me.TabPage3.Location = New System.Drawing.Point(4, 29)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(855, 568)
        Me.TabPage3.TabIndex = 4
        Me.TabPage3.Text = "Nhóm theo chứng từ"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'lstPH
        '
        Me.lstPH.AllowColumnReorder = True
        Me.lstPH.AutoArrange = False
        Me.lstPH.BackgroundImageTiled = True
        Me.lstPH.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstPH.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstPH.FullRowSelect = True
        Me.lstPH.Get_SetFormatDate = MELREMEX.Coms.Date_Type.Date
        Me.lstPH.GridLines = True
        Me.lstPH.HideSelection = False
        Me.lstPH.IDF = Nothing
        Me.lstPH.Location = New System.Drawing.Point(0, 0)
        Me.lstPH.Margin = New System.Windows.Forms.Padding(0)
        Me.lstPH.Name = "lstPH"
        Me.lstPH.ShowGroups = False
        Me.lstPH.ShowID = False
        Me.lstPH.ShowItemToolTips = True
        Me.lstPH.Size = New System.Drawing.Size(855, 568)
        Me.lstPH.Strikeout_FielName = ""
        Me.lstPH.TabIndex = 2
        Me.lstPH.UseCompatibleStateImageBehavior = False
        Me.lstPH.View = System.Windows.Forms.View.Details
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.lstDrilldown)
        Me.TabPage4.Location = New System.Drawing.Point(4, 29)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(855, 568)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Xem chi tiết các định khoản"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'lstDrilldown
        '
        Me.lstDrilldown.AllowColumnReorder = True
        Me.lstDrilldown.AutoArrange = False
        Me.lstDrilldown.BackgroundImageTiled = True
        Me.lstDrilldown.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstDrilldown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDrilldown.FullRowSelect = True
        Me.lstDrilldown.Get_SetFormatDate = MELREMEX.Coms.Date_Type.Date
        Me.lstDrilldown.GridLines = True
        Me.lstDrilldown.HideSelection = False
        Me.lstDrilldown.IDF = Nothing
        Me.lstDrilldown.Location = New System.Drawing.Point(0, 0)
        Me.lstDrilldown.Margin = New System.Windows.Forms.Padding(0)
        Me.lstDrilldown.Name = "lstDrilldown"
        Me.lstDrilldown.ShowGroups = False
        Me.lstDrilldown.ShowID = False
        Me.lstDrilldown.ShowItemToolTips = True
        Me.lstDrilldown.Size = New System.Drawing.Size(855, 568)
        Me.lstDrilldown.Strikeout_FielName = ""
        Me.lstDrilldown.TabIndex = 0
        Me.lstDrilldown.UseCompatibleStateImageBehavior = False
        Me.lstDrilldown.View = System.Windows.Forms.View.Details
        '
        'frmTH_So_chi_tiet_tk
        '
        Me.ClientSize = New System.Drawing.Size(863, 601)
        Me.Controls.Add(Me.tbc)
        Me.Get_Set_ReportForm = True
        Me.Name = "frmTH_So_chi_tiet_tk"
        Me.tbc.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnOK_Cancel2 As MELREMEX.Controls.btnOK_Cancel
    Friend WithEvents DtpTo_Date1 As MELREMEX.Controls.dtpBase
    Friend WithEvents tbc As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lst As MELREMEX.Controls.lstListView
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents lstDrilldown As MELREMEX.Controls.lstListView
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents chkDetailPH As System.Windows.Forms.RadioButton
    Friend WithEvents chkGroupbyPH As System.Windows.Forms.RadioButton
    Friend WithEvents chkGroupbyDay As System.Windows.Forms.RadioButton
    Friend WithEvents lstPH As MELREMEX.Controls.lstListView
    Friend WithEvents Release As MELREMEX.Controls.ctlRelease
    Friend WithEvents ma_nt As MELREMEX.Controls.ctlLookup
    Friend WithEvents BtnOK_Cancel1 As MELREMEX.Controls.btnOK_Cancel
End Class
