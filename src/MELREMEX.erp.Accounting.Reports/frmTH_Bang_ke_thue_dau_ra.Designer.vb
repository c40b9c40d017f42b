<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTH_Bang_ke_thue_dau_ra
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
        Me.BtnOK_Cancel1 = New MELREMEX.Controls.btnOK_Cancel()
        Me.madvcs = New MELREMEX.Controls.ctlLookup()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.HDma_kh = New MELREMEX.Controls.ctlLookup()
        Me.HDma_nhom_kh = New MELREMEX.Controls.ctlLookup()
        Me.HDma_km = New MELREMEX.Controls.ctlLookup()
        Me.HDma_vv = New MELREMEX.Controls.ctlLookup()
        Me.ma_tk = New MELREMEX.Controls.ctlLookup()
        Me.pt_thue = New MELREMEX.Controls.ctlLookup()
        Me.Mau_GTGT = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Release = New MELREMEX.Controls.ctlRelease()
        Me.tbc = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label2 = New CtlExportHTKK()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lst = New MELREMEX.Controls.lstListView()
        Me.CTtu_ngay = New MELREMEX.Controls.dtpBase()
        Me.CTden_ngay = New MELREMEX.Controls.dtpBase()
        Me.GroupBox2.SuspendLayout()
        Me.tbc.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnOK_Cancel1
        '
        Me.BtnOK_Cancel1.Location = New System.Drawing.Point(138, 430)
        Me.BtnOK_Cancel1.Name = "BtnOK_Cancel1"
        Me.BtnOK_Cancel1.Size = New System.Drawing.Size(128, 24)
        Me.BtnOK_Cancel1.TabIndex = 6
        '
        'madvcs
        '
        Me.madvcs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.madvcs.Location = New System.Drawing.Point(18, 20)
        Me.madvcs.Name = "madvcs"
        Me.madvcs.Set_AllowEmpty = False
        Me.madvcs.Set_DefaultFilter = Nothing
        Me.madvcs.Set_Type = "madvcs"
        Me.madvcs.Setlbl_Text = "Mã đơn vị cơ sở"
        Me.madvcs.Setlbl_Width = 120
        Me.madvcs.Size = New System.Drawing.Size(699, 20)
        Me.madvcs.TabIndex = 0
        Me.madvcs.TextBoxWidth = 100
        Me.madvcs.ty_gia = 0.0R
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.CTtu_ngay)
        Me.GroupBox2.Controls.Add(Me.CTden_ngay)
        Me.GroupBox2.Controls.Add(Me.HDma_kh)
        Me.GroupBox2.Controls.Add(Me.HDma_nhom_kh)
        Me.GroupBox2.Controls.Add(Me.HDma_km)
        Me.GroupBox2.Controls.Add(Me.HDma_vv)
        Me.GroupBox2.Controls.Add(Me.ma_tk)
        Me.GroupBox2.Controls.Add(Me.pt_thue)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 161)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(710, 213)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Lọc theo hóa đơn"
        '
        'HDma_kh
        '
        Me.HDma_kh.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HDma_kh.Location = New System.Drawing.Point(6, 109)
        Me.HDma_kh.Name = "HDma_kh"
        Me.HDma_kh.Set_DefaultFilter = Nothing
        Me.HDma_kh.Set_Select_tk_tonghop = True
        Me.HDma_kh.Set_Type = "ma_kh"
        Me.HDma_kh.Setlbl_Text = "Mã khách hàng"
        Me.HDma_kh.Setlbl_Width = 115
        Me.HDma_kh.Size = New System.Drawing.Size(698, 20)
        Me.HDma_kh.TabIndex = 4
        Me.HDma_kh.TextBoxWidth = 100
        Me.HDma_kh.ty_gia = 0.0R
        '
        'HDma_nhom_kh
        '
        Me.HDma_nhom_kh.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HDma_nhom_kh.Location = New System.Drawing.Point(6, 172)
        Me.HDma_nhom_kh.Name = "HDma_nhom_kh"
        Me.HDma_nhom_kh.Set_Select_tk_tonghop = True
        Me.HDma_nhom_kh.Set_Type = "nhom_khach_hang"
        Me.HDma_nhom_kh.Setlbl_Text = "Mã nhóm khách hàng"
        Me.HDma_nhom_kh.Setlbl_Width = 115
        Me.HDma_nhom_kh.Size = New System.Drawing.Size(698, 20)
        Me.HDma_nhom_kh.TabIndex = 7
        Me.HDma_nhom_kh.TextBoxWidth = 100
        Me.HDma_nhom_kh.ty_gia = 0.0R
        '
        'HDma_km
        '
        Me.HDma_km.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HDma_km.Location = New System.Drawing.Point(6, 130)
        Me.HDma_km.Name = "HDma_km"
        Me.HDma_km.Set_DefaultFilter = Nothing
        Me.HDma_km.Set_Select_tk_tonghop = True
        Me.HDma_km.Set_Type = "ma_km"
        Me.HDma_km.Setlbl_Text = "Mã khoản mục"
        Me.HDma_km.Setlbl_Width = 115
        Me.HDma_km.Size = New System.Drawing.Size(698, 20)
        Me.HDma_km.TabIndex = 5
        Me.HDma_km.TextBoxWidth = 100
        Me.HDma_km.ty_gia = 0.0R
        '
        'HDma_vv
        '
        Me.HDma_vv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HDma_vv.Location = New System.Drawing.Point(6, 151)
        Me.HDma_vv.Name = "HDma_vv"
        Me.HDma_vv.Set_DefaultFilter = Nothing
        Me.HDma_vv.Set_Select_tk_tonghop = True
        Me.HDma_vv.Set_Type = "ma_vv"
        Me.HDma_vv.Setlbl_Text = "Mã vụ việc"
        Me.HDma_vv.Setlbl_Width = 115
        Me.HDma_vv.Size = New System.Drawing.Size(698, 20)
        Me.HDma_vv.TabIndex = 6
        Me.HDma_vv.TextBoxWidth = 100
        Me.HDma_vv.ty_gia = 0.0R
        '
        'ma_tk
        '
        Me.ma_tk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_tk.Location = New System.Drawing.Point(6, 88)
        Me.ma_tk.Name = "ma_tk"
        Me.ma_tk.Set_DefaultFilter = " and (ma_tk like N'333%')"
        Me.ma_tk.Set_Select_tk_tonghop = True
        Me.ma_tk.Set_Type = "ma_tk"
        Me.ma_tk.Setlbl_Text = "Tài khoản thuế"
        Me.ma_tk.Setlbl_Width = 115
        Me.ma_tk.Size = New System.Drawing.Size(698, 20)
        Me.ma_tk.TabIndex = 3
        Me.ma_tk.TextBoxWidth = 100
        Me.ma_tk.ty_gia = 0.0R
        '
        'pt_thue
        '
        Me.pt_thue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pt_thue.Location = New System.Drawing.Point(6, 67)
        Me.pt_thue.Name = "pt_thue"
        Me.pt_thue.Set_Select_tk_tonghop = True
        Me.pt_thue.Set_Type = "pt_thue"
        Me.pt_thue.Setlbl_Text = "Thuế suất"
        Me.pt_thue.Setlbl_Width = 115
        Me.pt_thue.Size = New System.Drawing.Size(698, 20)
        Me.pt_thue.TabIndex = 2
        Me.pt_thue.TextBoxWidth = 100
        Me.pt_thue.ty_gia = 0.0R
        '
        'Mau_GTGT
        '
        Me.Mau_GTGT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Mau_GTGT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Mau_GTGT.FormattingEnabled = True
        Me.Mau_GTGT.Location = New System.Drawing.Point(138, 41)
        Me.Mau_GTGT.Name = "Mau_GTGT"
        Me.Mau_GTGT.Size = New System.Drawing.Size(583, 21)
        Me.Mau_GTGT.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(113, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Chọn mẫu thuế đầu ra"
        '
        'Release
        '
        Me.Release.AutoSize = True
        Me.Release.Location = New System.Drawing.Point(22, 73)
        Me.Release.Name = "Release"
        Me.Release.Size = New System.Drawing.Size(343, 69)
        Me.Release.TabIndex = 3
        '
        'tbc
        '
        Me.tbc.Controls.Add(Me.TabPage1)
        Me.tbc.Controls.Add(Me.TabPage2)
        Me.tbc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbc.Location = New System.Drawing.Point(0, 0)
        Me.tbc.Margin = New System.Windows.Forms.Padding(0)
        Me.tbc.Name = "tbc"
        Me.tbc.Padding = New System.Drawing.Point(0, 0)
        Me.tbc.SelectedIndex = 0
        Me.tbc.Size = New System.Drawing.Size(750, 562)
        Me.tbc.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.madvcs)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.BtnOK_Cancel1)
        Me.TabPage1.Controls.Add(Me.Release)
        Me.TabPage1.Controls.Add(Me.Mau_GTGT)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(742, 536)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Khai báo tham số"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(402, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(324, 69)
        Me.Label2.TabIndex = 3
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lst)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(742, 536)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Danh sách hóa đơn thuế"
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
        Me.lst.Get_SetFormatDate = MELREMEX.Coms.Date_Type.ddMMyyyy
        Me.lst.GridLines = True
        Me.lst.HideSelection = False
        Me.lst.IDF = Nothing
        Me.lst.Location = New System.Drawing.Point(0, 0)
        Me.lst.Margin = New System.Windows.Forms.Padding(0)
        Me.lst.Name = "lst"
        Me.lst.ShowGroups = False
        Me.lst.ShowItemToolTips = True
        Me.lst.Size = New System.Drawing.Size(742, 536)
        Me.lst.Strikeout_FielName = ""
        Me.lst.TabIndex = 1
        Me.lst.UseCompatibleStateImageBehavior = False
        Me.lst.View = System.Windows.Forms.View.Details
        '
        'CTtu_ngay
        '
        Me.CTtu_ngay.Location = New System.Drawing.Point(6, 25)
        Me.CTtu_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.CTtu_ngay.Name = "CTtu_ngay"
        Me.CTtu_ngay.Set_lblText = "Từ ngày"
        Me.CTtu_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.FirstDayOfMonth
        Me.CTtu_ngay.Setlbl_Width = 115
        Me.CTtu_ngay.Size = New System.Drawing.Size(216, 20)
        Me.CTtu_ngay.TabIndex = 8
        Me.CTtu_ngay.Value = New Date(2007, 1, 1, 0, 0, 0, 0)
        '
        'CTden_ngay
        '
        Me.CTden_ngay.Location = New System.Drawing.Point(6, 46)
        Me.CTden_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.CTden_ngay.Name = "CTden_ngay"
        Me.CTden_ngay.Set_lblText = "Đến ngày"
        Me.CTden_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.Today
        Me.CTden_ngay.Setlbl_Width = 115
        Me.CTden_ngay.Size = New System.Drawing.Size(216, 20)
        Me.CTden_ngay.TabIndex = 9
        Me.CTden_ngay.Value = New Date(2007, 1, 23, 0, 0, 0, 0)
        '
        'frmTH_Bang_ke_thue_dau_ra
        '
        Me.ClientSize = New System.Drawing.Size(750, 562)
        Me.Controls.Add(Me.tbc)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Get_Set_ReportForm = True
        Me.Name = "frmTH_Bang_ke_thue_dau_ra"
        Me.GroupBox2.ResumeLayout(False)
        Me.tbc.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnOK_Cancel1 As MELREMEX.Controls.btnOK_Cancel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents HDma_kh As MELREMEX.Controls.ctlLookup
    Friend WithEvents HDma_nhom_kh As MELREMEX.Controls.ctlLookup
    Friend WithEvents HDma_km As MELREMEX.Controls.ctlLookup
    Friend WithEvents HDma_vv As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_tk As MELREMEX.Controls.ctlLookup
    Friend WithEvents pt_thue As MELREMEX.Controls.ctlLookup
    Friend WithEvents Mau_GTGT As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Release As MELREMEX.Controls.ctlRelease
    Friend WithEvents Label2 As CtlExportHTKK
    Friend WithEvents tbc As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lst As MELREMEX.Controls.lstListView
    Friend WithEvents CTtu_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents CTden_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents madvcs As MELREMEX.Controls.ctlLookup
End Class
