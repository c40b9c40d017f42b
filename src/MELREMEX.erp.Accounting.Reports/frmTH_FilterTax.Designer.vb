<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTH_FilterTax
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
        Me.Release = New MELREMEX.Controls.ctlRelease
        Me.chkNgay_ctFilter = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.HDma_kh = New MELREMEX.Controls.ctlLookup
        Me.HDma_nhom_kh = New MELREMEX.Controls.ctlLookup
        Me.HDma_km = New MELREMEX.Controls.ctlLookup
        Me.HDma_vv = New MELREMEX.Controls.ctlLookup
        Me.HDTu_ngay = New MELREMEX.Controls.dtpBase
        Me.HDden_ngay = New MELREMEX.Controls.dtpBase
        Me.ma_tk = New MELREMEX.Controls.ctlLookup
        Me.pt_thue = New MELREMEX.Controls.ctlLookup
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CTtu_ngay = New MELREMEX.Controls.dtpBase
        Me.CTden_ngay = New MELREMEX.Controls.dtpBase
        Me.CTma_kh = New MELREMEX.Controls.ctlLookup
        Me.CTma_nhom_kh = New MELREMEX.Controls.ctlLookup
        Me.CTma_km = New MELREMEX.Controls.ctlLookup
        Me.CTma_vv = New MELREMEX.Controls.ctlLookup
        Me.Mau_GTGT = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.BtnOK_Cancel1 = New MELREMEX.Controls.btnOK_Cancel
        Me.madvcs = New MELREMEX.Controls.ctlLookup
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.SpliterPanel1 = New MELREMEX.Controls.SpliterPanel
        Me.lstVAT = New MELREMEX.Controls.lstListView
        Me.lstCT = New MELREMEX.Controls.lstListView
        Me.Tbc1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SpliterPanel1.Panel1.SuspendLayout()
        Me.SpliterPanel1.Panel2.SuspendLayout()
        Me.SpliterPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tbc1
        '
        Me.Tbc1.Controls.Add(Me.TabPage1)
        Me.Tbc1.Controls.Add(Me.TabPage2)
        Me.Tbc1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tbc1.Location = New System.Drawing.Point(0, 0)
        Me.Tbc1.Name = "Tbc1"
        Me.Tbc1.SelectedIndex = 0
        Me.Tbc1.Size = New System.Drawing.Size(595, 582)
        Me.Tbc1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Release)
        Me.TabPage1.Controls.Add(Me.chkNgay_ctFilter)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.Mau_GTGT)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.BtnOK_Cancel1)
        Me.TabPage1.Controls.Add(Me.madvcs)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(587, 556)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Khai báo tham số"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Release
        '
        Me.Release.AutoSize = True
        Me.Release.Location = New System.Drawing.Point(132, 86)
        Me.Release.Name = "Release"
        Me.Release.Size = New System.Drawing.Size(335, 69)
        Me.Release.TabIndex = 4
        '
        'chkNgay_ctFilter
        '
        Me.chkNgay_ctFilter.AutoSize = True
        Me.chkNgay_ctFilter.Checked = True
        Me.chkNgay_ctFilter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNgay_ctFilter.Location = New System.Drawing.Point(136, 63)
        Me.chkNgay_ctFilter.Name = "chkNgay_ctFilter"
        Me.chkNgay_ctFilter.Size = New System.Drawing.Size(294, 17)
        Me.chkNgay_ctFilter.TabIndex = 3
        Me.chkNgay_ctFilter.Text = "Lọc theo ngày hạch toán (không lọc theo ngày hóa đơn)"
        Me.chkNgay_ctFilter.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.HDma_kh)
        Me.GroupBox2.Controls.Add(Me.HDma_nhom_kh)
        Me.GroupBox2.Controls.Add(Me.HDma_km)
        Me.GroupBox2.Controls.Add(Me.HDma_vv)
        Me.GroupBox2.Controls.Add(Me.HDTu_ngay)
        Me.GroupBox2.Controls.Add(Me.HDden_ngay)
        Me.GroupBox2.Controls.Add(Me.ma_tk)
        Me.GroupBox2.Controls.Add(Me.pt_thue)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 315)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(564, 197)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Lọc theo hóa đơn"
        '
        'HDma_kh
        '
        Me.HDma_kh.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HDma_kh.Location = New System.Drawing.Point(6, 102)
        Me.HDma_kh.Name = "HDma_kh"
        Me.HDma_kh.Set_AllowEmpty = True
        Me.HDma_kh.Set_DefaultFilter = Nothing
        Me.HDma_kh.Set_Select_tk_tonghop = True
        Me.HDma_kh.Set_Type = "ma_kh"
        Me.HDma_kh.Setlbl_Text = "Mã khách hàng"
        Me.HDma_kh.Setlbl_Width = 115
        Me.HDma_kh.Size = New System.Drawing.Size(552, 20)
        Me.HDma_kh.TabIndex = 4
        Me.HDma_kh.TextBoxWidth = 100
        Me.HDma_kh.ty_gia = 0
        '
        'HDma_nhom_kh
        '
        Me.HDma_nhom_kh.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HDma_nhom_kh.Location = New System.Drawing.Point(6, 165)
        Me.HDma_nhom_kh.Name = "HDma_nhom_kh"
        Me.HDma_nhom_kh.Set_AllowEmpty = True
        Me.HDma_nhom_kh.Set_Select_tk_tonghop = True
        Me.HDma_nhom_kh.Set_Type = "nhom_khach_hang"
        Me.HDma_nhom_kh.Setlbl_Text = "Mã nhóm khách hàng"
        Me.HDma_nhom_kh.Setlbl_Width = 115
        Me.HDma_nhom_kh.Size = New System.Drawing.Size(552, 20)
        Me.HDma_nhom_kh.TabIndex = 7
        Me.HDma_nhom_kh.TextBoxWidth = 100
        Me.HDma_nhom_kh.ty_gia = 0
        '
        'HDma_km
        '
        Me.HDma_km.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HDma_km.Location = New System.Drawing.Point(6, 123)
        Me.HDma_km.Name = "HDma_km"
        Me.HDma_km.Set_AllowEmpty = True
        Me.HDma_km.Set_DefaultFilter = Nothing
        Me.HDma_km.Set_Select_tk_tonghop = True
        Me.HDma_km.Set_Type = "ma_km"
        Me.HDma_km.Setlbl_Text = "Mã khoản mục"
        Me.HDma_km.Setlbl_Width = 115
        Me.HDma_km.Size = New System.Drawing.Size(552, 20)
        Me.HDma_km.TabIndex = 5
        Me.HDma_km.TextBoxWidth = 100
        Me.HDma_km.ty_gia = 0
        '
        'HDma_vv
        '
        Me.HDma_vv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HDma_vv.Location = New System.Drawing.Point(6, 144)
        Me.HDma_vv.Name = "HDma_vv"
        Me.HDma_vv.Set_AllowEmpty = True
        Me.HDma_vv.Set_DefaultFilter = Nothing
        Me.HDma_vv.Set_Select_tk_tonghop = True
        Me.HDma_vv.Set_Type = "ma_vv"
        Me.HDma_vv.Setlbl_Text = "Mã vụ việc"
        Me.HDma_vv.Setlbl_Width = 115
        Me.HDma_vv.Size = New System.Drawing.Size(552, 20)
        Me.HDma_vv.TabIndex = 6
        Me.HDma_vv.TextBoxWidth = 100
        Me.HDma_vv.ty_gia = 0
        '
        'HDTu_ngay
        '
        Me.HDTu_ngay.FormatDate = MELREMEX.Coms.Date_Type.DeclareAllType
        Me.HDTu_ngay.Location = New System.Drawing.Point(6, 18)
        Me.HDTu_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.HDTu_ngay.Name = "HDTu_ngay"
        Me.HDTu_ngay.Set_lblText = "Từ ngày"
        Me.HDTu_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.Tu_ngay
        Me.HDTu_ngay.Setlbl_Width = 115
        Me.HDTu_ngay.Size = New System.Drawing.Size(216, 20)
        Me.HDTu_ngay.TabIndex = 0
        Me.HDTu_ngay.Value = New Date(2007, 11, 1, 0, 0, 0, 0)
        '
        'HDden_ngay
        '
        Me.HDden_ngay.FormatDate = MELREMEX.Coms.Date_Type.DeclareAllType
        Me.HDden_ngay.Location = New System.Drawing.Point(6, 39)
        Me.HDden_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.HDden_ngay.Name = "HDden_ngay"
        Me.HDden_ngay.Set_lblText = "Đến ngày"
        Me.HDden_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.Den_ngay
        Me.HDden_ngay.Setlbl_Width = 115
        Me.HDden_ngay.Size = New System.Drawing.Size(216, 20)
        Me.HDden_ngay.TabIndex = 1
        Me.HDden_ngay.Value = New Date(2007, 11, 28, 0, 0, 0, 0)
        '
        'ma_tk
        '
        Me.ma_tk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_tk.Location = New System.Drawing.Point(6, 81)
        Me.ma_tk.Name = "ma_tk"
        Me.ma_tk.Set_AcceptPublicValue = False
        Me.ma_tk.Set_AllowEmpty = True
        Me.ma_tk.Set_DefaultFilter = " and ((ma_tk like N'133%') or (ma_tk like N'333%'))"
        Me.ma_tk.Set_Select_tk_tonghop = True
        Me.ma_tk.Set_Type = "ma_tk"
        Me.ma_tk.Setlbl_Text = "Tài khoản thuế"
        Me.ma_tk.Setlbl_Width = 115
        Me.ma_tk.Size = New System.Drawing.Size(552, 20)
        Me.ma_tk.TabIndex = 3
        Me.ma_tk.TextBoxWidth = 100
        Me.ma_tk.ty_gia = 0
        '
        'pt_thue
        '
        Me.pt_thue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pt_thue.Location = New System.Drawing.Point(6, 60)
        Me.pt_thue.Name = "pt_thue"
        Me.pt_thue.Set_AllowEmpty = True
        Me.pt_thue.Set_Select_tk_tonghop = True
        Me.pt_thue.Set_Type = "pt_thue"
        Me.pt_thue.Setlbl_Text = "Thuế suất"
        Me.pt_thue.Setlbl_Width = 115
        Me.pt_thue.Size = New System.Drawing.Size(552, 20)
        Me.pt_thue.TabIndex = 2
        Me.pt_thue.TextBoxWidth = 100
        Me.pt_thue.ty_gia = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.CTtu_ngay)
        Me.GroupBox1.Controls.Add(Me.CTden_ngay)
        Me.GroupBox1.Controls.Add(Me.CTma_kh)
        Me.GroupBox1.Controls.Add(Me.CTma_nhom_kh)
        Me.GroupBox1.Controls.Add(Me.CTma_km)
        Me.GroupBox1.Controls.Add(Me.CTma_vv)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 158)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(564, 153)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Lọc theo chứng từ"
        '
        'CTtu_ngay
        '
        Me.CTtu_ngay.FormatDate = MELREMEX.Coms.Date_Type.DeclareAllType
        Me.CTtu_ngay.Location = New System.Drawing.Point(6, 18)
        Me.CTtu_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.CTtu_ngay.Name = "CTtu_ngay"
        Me.CTtu_ngay.Set_lblText = "Từ ngày"
        Me.CTtu_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.Tu_ngay
        Me.CTtu_ngay.Setlbl_Width = 115
        Me.CTtu_ngay.Size = New System.Drawing.Size(216, 20)
        Me.CTtu_ngay.TabIndex = 0
        Me.CTtu_ngay.Value = New Date(2007, 11, 1, 0, 0, 0, 0)
        '
        'CTden_ngay
        '
        Me.CTden_ngay.FormatDate = MELREMEX.Coms.Date_Type.DeclareAllType
        Me.CTden_ngay.Location = New System.Drawing.Point(6, 39)
        Me.CTden_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.CTden_ngay.Name = "CTden_ngay"
        Me.CTden_ngay.Set_lblText = "Đến ngày"
        Me.CTden_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.Den_ngay
        Me.CTden_ngay.Setlbl_Width = 115
        Me.CTden_ngay.Size = New System.Drawing.Size(216, 20)
        Me.CTden_ngay.TabIndex = 1
        Me.CTden_ngay.Value = New Date(2007, 11, 28, 0, 0, 0, 0)
        '
        'CTma_kh
        '
        Me.CTma_kh.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CTma_kh.Location = New System.Drawing.Point(6, 60)
        Me.CTma_kh.Name = "CTma_kh"
        Me.CTma_kh.Set_AllowEmpty = True
        Me.CTma_kh.Set_DefaultFilter = Nothing
        Me.CTma_kh.Set_Select_tk_tonghop = True
        Me.CTma_kh.Set_Type = "ma_kh"
        Me.CTma_kh.Setlbl_Text = "Mã khách hàng"
        Me.CTma_kh.Setlbl_Width = 115
        Me.CTma_kh.Size = New System.Drawing.Size(552, 20)
        Me.CTma_kh.TabIndex = 2
        Me.CTma_kh.TextBoxWidth = 100
        Me.CTma_kh.ty_gia = 0
        '
        'CTma_nhom_kh
        '
        Me.CTma_nhom_kh.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CTma_nhom_kh.Location = New System.Drawing.Point(6, 123)
        Me.CTma_nhom_kh.Name = "CTma_nhom_kh"
        Me.CTma_nhom_kh.Set_AllowEmpty = True
        Me.CTma_nhom_kh.Set_Select_tk_tonghop = True
        Me.CTma_nhom_kh.Set_Type = "nhom_khach_hang"
        Me.CTma_nhom_kh.Setlbl_Text = "Mã nhóm khách hàng"
        Me.CTma_nhom_kh.Setlbl_Width = 115
        Me.CTma_nhom_kh.Size = New System.Drawing.Size(552, 20)
        Me.CTma_nhom_kh.TabIndex = 5
        Me.CTma_nhom_kh.TextBoxWidth = 100
        Me.CTma_nhom_kh.ty_gia = 0
        '
        'CTma_km
        '
        Me.CTma_km.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CTma_km.Location = New System.Drawing.Point(6, 81)
        Me.CTma_km.Name = "CTma_km"
        Me.CTma_km.Set_AllowEmpty = True
        Me.CTma_km.Set_DefaultFilter = Nothing
        Me.CTma_km.Set_Select_tk_tonghop = True
        Me.CTma_km.Set_Type = "ma_km"
        Me.CTma_km.Setlbl_Text = "Mã khoản mục"
        Me.CTma_km.Setlbl_Width = 115
        Me.CTma_km.Size = New System.Drawing.Size(552, 20)
        Me.CTma_km.TabIndex = 3
        Me.CTma_km.TextBoxWidth = 100
        Me.CTma_km.ty_gia = 0
        '
        'CTma_vv
        '
        Me.CTma_vv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CTma_vv.Location = New System.Drawing.Point(6, 102)
        Me.CTma_vv.Name = "CTma_vv"
        Me.CTma_vv.Set_AllowEmpty = True
        Me.CTma_vv.Set_DefaultFilter = Nothing
        Me.CTma_vv.Set_Select_tk_tonghop = True
        Me.CTma_vv.Set_Type = "ma_vv"
        Me.CTma_vv.Setlbl_Text = "Mã vụ việc"
        Me.CTma_vv.Setlbl_Width = 115
        Me.CTma_vv.Size = New System.Drawing.Size(552, 20)
        Me.CTma_vv.TabIndex = 4
        Me.CTma_vv.TextBoxWidth = 100
        Me.CTma_vv.ty_gia = 0
        '
        'Mau_GTGT
        '
        Me.Mau_GTGT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Mau_GTGT.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.Mau_GTGT.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.Mau_GTGT.FormattingEnabled = True
        Me.Mau_GTGT.Location = New System.Drawing.Point(136, 36)
        Me.Mau_GTGT.Name = "Mau_GTGT"
        Me.Mau_GTGT.Size = New System.Drawing.Size(437, 21)
        Me.Mau_GTGT.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Mẫu báo cáo thuế"
        '
        'BtnOK_Cancel1
        '
        Me.BtnOK_Cancel1.Location = New System.Drawing.Point(136, 529)
        Me.BtnOK_Cancel1.Name = "BtnOK_Cancel1"
        Me.BtnOK_Cancel1.Size = New System.Drawing.Size(128, 24)
        Me.BtnOK_Cancel1.TabIndex = 7
        '
        'madvcs
        '
        Me.madvcs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.madvcs.Location = New System.Drawing.Point(21, 15)
        Me.madvcs.Name = "madvcs"
        Me.madvcs.Set_AllowEmpty = True
        Me.madvcs.Set_DefaultFilter = Nothing
        Me.madvcs.Set_Select_tk_tonghop = False
        Me.madvcs.Set_Type = "madvcs"
        Me.madvcs.Setlbl_Text = "Mã đơn vị cơ sở"
        Me.madvcs.Setlbl_Width = 115
        Me.madvcs.Size = New System.Drawing.Size(558, 20)
        Me.madvcs.TabIndex = 0
        Me.madvcs.TextBoxWidth = 100
        Me.madvcs.ty_gia = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.SpliterPanel1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(587, 556)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Xem danh sách"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'SpliterPanel1
        '
        Me.SpliterPanel1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.SpliterPanel1.CausesValidation = False
        Me.SpliterPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpliterPanel1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SpliterPanel1.Location = New System.Drawing.Point(3, 3)
        Me.SpliterPanel1.Name = "SpliterPanel1"
        Me.SpliterPanel1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SpliterPanel1.Panel1
        '
        Me.SpliterPanel1.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SpliterPanel1.Panel1.Controls.Add(Me.lstVAT)
        '
        'SpliterPanel1.Panel2
        '
        Me.SpliterPanel1.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.SpliterPanel1.Panel2.Controls.Add(Me.lstCT)
        Me.SpliterPanel1.Size = New System.Drawing.Size(581, 550)
        Me.SpliterPanel1.SplitterDistance = 298
        Me.SpliterPanel1.SplitterWidth = 5
        Me.SpliterPanel1.TabIndex = 1
        '
        'lstVAT
        '
        Me.lstVAT.AllowColumnReorder = True
        Me.lstVAT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstVAT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstVAT.FullRowSelect = True
        Me.lstVAT.Get_SetFormatDate = MELREMEX.Coms.Date_Type.DeclareAllType
        Me.lstVAT.GridLines = True
        Me.lstVAT.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Clickable
        Me.lstVAT.HideSelection = False
        Me.lstVAT.Location = New System.Drawing.Point(0, 0)
        Me.lstVAT.Margin = New System.Windows.Forms.Padding(0)
        Me.lstVAT.Name = "lstVAT"
        Me.lstVAT.ShowGroups = False
        Me.lstVAT.ShowItemToolTips = True
        Me.lstVAT.Size = New System.Drawing.Size(581, 298)
        Me.lstVAT.Strikeout_FielName = ""
        Me.lstVAT.TabIndex = 0
        Me.lstVAT.UseCompatibleStateImageBehavior = False
        Me.lstVAT.View = System.Windows.Forms.View.Details
        '
        'lstCT
        '
        Me.lstCT.AllowColumnReorder = True
        Me.lstCT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstCT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstCT.FullRowSelect = True
        Me.lstCT.Get_SetFormatDate = MELREMEX.Coms.Date_Type.DeclareAllType
        Me.lstCT.GridLines = True
        Me.lstCT.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Clickable
        Me.lstCT.HideSelection = False
        Me.lstCT.Location = New System.Drawing.Point(0, 0)
        Me.lstCT.Margin = New System.Windows.Forms.Padding(0)
        Me.lstCT.Name = "lstCT"
        Me.lstCT.ShowGroups = False
        Me.lstCT.ShowItemToolTips = True
        Me.lstCT.Size = New System.Drawing.Size(581, 247)
        Me.lstCT.Strikeout_FielName = ""
        Me.lstCT.TabIndex = 1
        Me.lstCT.UseCompatibleStateImageBehavior = False
        Me.lstCT.View = System.Windows.Forms.View.Details
        '
        'frmTH_FilterTax
        '
        Me.ClientSize = New System.Drawing.Size(595, 582)
        Me.Controls.Add(Me.Tbc1)
        Me.Get_Set_ReportForm = True
        Me.Name = "frmTH_FilterTax"
        Me.Tbc1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.SpliterPanel1.Panel1.ResumeLayout(False)
        Me.SpliterPanel1.Panel2.ResumeLayout(False)
        Me.SpliterPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Tbc1 As MELREMEX.Controls.tbc
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents HDma_kh As MELREMEX.Controls.ctlLookup
    Friend WithEvents HDma_nhom_kh As MELREMEX.Controls.ctlLookup
    Friend WithEvents HDma_km As MELREMEX.Controls.ctlLookup
    Friend WithEvents HDma_vv As MELREMEX.Controls.ctlLookup
    Friend WithEvents HDTu_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents HDden_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents ma_tk As MELREMEX.Controls.ctlLookup
    Friend WithEvents pt_thue As MELREMEX.Controls.ctlLookup
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CTtu_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents CTden_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents CTma_kh As MELREMEX.Controls.ctlLookup
    Friend WithEvents CTma_nhom_kh As MELREMEX.Controls.ctlLookup
    Friend WithEvents CTma_km As MELREMEX.Controls.ctlLookup
    Friend WithEvents CTma_vv As MELREMEX.Controls.ctlLookup
    Friend WithEvents Mau_GTGT As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BtnOK_Cancel1 As MELREMEX.Controls.btnOK_Cancel
    Friend WithEvents madvcs As MELREMEX.Controls.ctlLookup
    Friend WithEvents lstVAT As MELREMEX.Controls.lstListView
    Friend WithEvents chkNgay_ctFilter As System.Windows.Forms.CheckBox
    Friend WithEvents SpliterPanel1 As MELREMEX.Controls.SpliterPanel
    Friend WithEvents lstCT As MELREMEX.Controls.lstListView
    Friend WithEvents Release As MELREMEX.Controls.ctlRelease
End Class
