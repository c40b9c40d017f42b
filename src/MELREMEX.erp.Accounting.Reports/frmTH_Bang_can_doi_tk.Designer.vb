Imports MELREMEX.Controls
Imports MELREMEX.Coms
Partial Class frmTH_Bang_can_doi_tk
    Inherits MELREMEX.Controls.BaseForm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents BtnOK_Cancel1 As MELREMEX.Controls.btnOK_Cancel
    Friend WithEvents den_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents tu_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents lst As MELREMEX.Controls.lstListView
    Friend WithEvents madvcs As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_tk As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_km As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_vv As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_kh As MELREMEX.Controls.ctlLookup
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents lstDetails As MELREMEX.Controls.lstListView
    Friend WithEvents nhom_khach_hang As MELREMEX.Controls.ctlLookup
    Friend WithEvents Release As MELREMEX.Controls.ctlRelease
    Friend WithEvents ma_nt As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_kho As MELREMEX.Controls.ctlLookup
    Friend WithEvents lstDrilldown As MELREMEX.Controls.lstListView
    Friend WithEvents tbc As System.Windows.Forms.TabControl
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tbc = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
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
        Me.lstDrilldown = New MELREMEX.Controls.lstListView
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.lstDetails = New MELREMEX.Controls.lstListView
        Me.ma_kho = New MELREMEX.Controls.ctlLookup
        Me.tbc.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbc
        '
        Me.tbc.Controls.Add(Me.TabPage1)
        Me.tbc.Controls.Add(Me.TabPage2)
        Me.tbc.Controls.Add(Me.TabPage4)
        Me.tbc.Controls.Add(Me.TabPage5)
        Me.tbc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbc.Location = New System.Drawing.Point(0, 0)
        Me.tbc.Margin = New System.Windows.Forms.Padding(0)
        Me.tbc.Name = "tbc"
        Me.tbc.Padding = New System.Drawing.Point(0, 0)
        Me.tbc.SelectedIndex = 0
        Me.tbc.Size = New System.Drawing.Size(748, 561)
        Me.tbc.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ma_kho)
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
        Me.TabPage1.Size = New System.Drawing.Size(740, 528)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Khai báo tham số"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ma_nt
        '
        Me.ma_nt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_nt.Location = New System.Drawing.Point(29, 188)
        Me.ma_nt.Name = "ma_nt"
        Me.ma_nt.Set_Type = "ma_nt"
        Me.ma_nt.Setlbl_Text = "Mã tiền tệ"
        Me.ma_nt.Setlbl_Width = 150
        Me.ma_nt.Size = New System.Drawing.Size(681, 20)
        Me.ma_nt.TabIndex = 8
        Me.ma_nt.TextBoxWidth = 120
        Me.ma_nt.ty_gia = 0
        '
        'Release
        '
        Me.Release.AutoSize = True
        Me.Release.Location = New System.Drawing.Point(173, 284)
        Me.Release.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Release.Name = "Release"
        Me.Release.Size = New System.Drawing.Size(497, 104)
        Me.Release.TabIndex = 9
        '
        'nhom_khach_hang
        '
        Me.nhom_khach_hang.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nhom_khach_hang.Location = New System.Drawing.Point(29, 167)
        Me.nhom_khach_hang.Name = "nhom_khach_hang"
        Me.nhom_khach_hang.Set_Type = "nhom_khach_hang"
        Me.nhom_khach_hang.Setlbl_Text = "Mã nhóm kh"
        Me.nhom_khach_hang.Setlbl_Width = 150
        Me.nhom_khach_hang.Size = New System.Drawing.Size(681, 20)
        Me.nhom_khach_hang.TabIndex = 7
        Me.nhom_khach_hang.TextBoxWidth = 120
        Me.nhom_khach_hang.ty_gia = 0
        '
        'ma_kh
        '
        Me.ma_kh.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_kh.Location = New System.Drawing.Point(29, 146)
        Me.ma_kh.Name = "ma_kh"
        Me.ma_kh.Set_DefaultFilter = Nothing
        Me.ma_kh.Set_Type = "ma_kh"
        Me.ma_kh.Setlbl_Text = "Mã khách hàng"
        Me.ma_kh.Setlbl_Width = 150
        Me.ma_kh.Size = New System.Drawing.Size(681, 20)
        Me.ma_kh.TabIndex = 6
        Me.ma_kh.TextBoxWidth = 120
        Me.ma_kh.ty_gia = 0
        '
        'ma_vv
        '
        Me.ma_vv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_vv.Location = New System.Drawing.Point(29, 125)
        Me.ma_vv.Name = "ma_vv"
        Me.ma_vv.Set_DefaultFilter = Nothing
        Me.ma_vv.Set_Type = "ma_vv"
        Me.ma_vv.Setlbl_Text = "Mã vụ việc"
        Me.ma_vv.Setlbl_Width = 150
        Me.ma_vv.Size = New System.Drawing.Size(681, 20)
        Me.ma_vv.TabIndex = 5
        Me.ma_vv.TextBoxWidth = 120
        Me.ma_vv.ty_gia = 0
        '
        'ma_km
        '
        Me.ma_km.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_km.Location = New System.Drawing.Point(29, 104)
        Me.ma_km.Name = "ma_km"
        Me.ma_km.Set_DefaultFilter = Nothing
        Me.ma_km.Set_Type = "ma_km"
        Me.ma_km.Setlbl_Text = "Mã khoản mục"
        Me.ma_km.Setlbl_Width = 150
        Me.ma_km.Size = New System.Drawing.Size(681, 20)
        Me.ma_km.TabIndex = 4
        Me.ma_km.TextBoxWidth = 120
        Me.ma_km.ty_gia = 0
        '
        'ma_tk
        '
        Me.ma_tk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_tk.Location = New System.Drawing.Point(29, 83)
        Me.ma_tk.Name = "ma_tk"
        Me.ma_tk.Set_Select_tk_tonghop = True
        Me.ma_tk.Set_Type = "ma_tk"
        Me.ma_tk.Setlbl_Text = "Mã tài khoản"
        Me.ma_tk.Setlbl_Width = 150
        Me.ma_tk.Size = New System.Drawing.Size(681, 20)
        Me.ma_tk.TabIndex = 3
        Me.ma_tk.TextBoxWidth = 120
        Me.ma_tk.ty_gia = 0
        '
        'madvcs
        '
        Me.madvcs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.madvcs.Location = New System.Drawing.Point(29, 20)
        Me.madvcs.Name = "madvcs"
        Me.madvcs.Set_DefaultFilter = Nothing
        Me.madvcs.Set_Type = "madvcs"
        Me.madvcs.Setlbl_Text = "Mã đơn vị"
        Me.madvcs.Setlbl_Width = 150
        Me.madvcs.Size = New System.Drawing.Size(681, 20)
        Me.madvcs.TabIndex = 0
        Me.madvcs.TextBoxWidth = 120
        Me.madvcs.ty_gia = 0
        '
        'tu_ngay
        '
        Me.tu_ngay.Location = New System.Drawing.Point(29, 41)
        Me.tu_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.tu_ngay.Name = "tu_ngay"
        Me.tu_ngay.Set_lblText = "Từ ngày"
        Me.tu_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.Thang_Nam
        Me.tu_ngay.Setlbl_Width = 150
        Me.tu_ngay.Size = New System.Drawing.Size(270, 20)
        Me.tu_ngay.TabIndex = 1
        Me.tu_ngay.Value = New Date(2007, 11, 1, 0, 0, 0, 0)
        '
        'BtnOK_Cancel1
        '
        Me.BtnOK_Cancel1.Location = New System.Drawing.Point(173, 433)
        Me.BtnOK_Cancel1.Name = "BtnOK_Cancel1"
        Me.BtnOK_Cancel1.Size = New System.Drawing.Size(148, 24)
        Me.BtnOK_Cancel1.TabIndex = 12
        '
        'den_ngay
        '
        Me.den_ngay.Location = New System.Drawing.Point(29, 62)
        Me.den_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.den_ngay.Name = "den_ngay"
        Me.den_ngay.Set_lblText = "Đến ngày"
        Me.den_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.Thang_Nam_NgayHienTai
        Me.den_ngay.Setlbl_Width = 150
        Me.den_ngay.Size = New System.Drawing.Size(270, 20)
        Me.den_ngay.TabIndex = 2
        Me.den_ngay.Value = New Date(2007, 11, 6, 0, 0, 0, 0)
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lst)
        Me.TabPage2.Location = New System.Drawing.Point(4, 29)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(740, 528)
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
        Me.lst.Get_SetFormatDate = MELREMEX.Coms.Date_Type.Date_dd_MM_YYYY
        Me.lst.GridLines = True
        Me.lst.HideSelection = False
        Me.lst.IDF = Nothing
        Me.lst.Location = New System.Drawing.Point(0, 0)
        Me.lst.Margin = New System.Windows.Forms.Padding(0)
        Me.lst.Name = "lst"
        Me.lst.SetHightlightColumns = "ma_tk"
        Me.lst.ShowGroups = False
        Me.lst.ShowID = False
        Me.lst.ShowItemToolTips = True
        Me.lst.Size = New System.Drawing.Size(740, 528)
        Me.lst.Strikeout_FielName = ""
        Me.lst.TabIndex = 1
        Me.lst.UseCompatibleStateImageBehavior = False
        Me.lst.View = System.Windows.Forms.View.Details
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.lstDrilldown)
        Me.TabPage4.Location = New System.Drawing.Point(4, 29)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(740, 528)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Tổng phát sinh tk đối ứng"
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
        Me.lstDrilldown.Get_SetFormatDate = MELREMEX.Coms.Date_Type.Date_dd_MM_YYYY
        Me.lstDrilldown.GridLines = True
        Me.lstDrilldown.HideSelection = False
        Me.lstDrilldown.IDF = Nothing
        Me.lstDrilldown.Location = New System.Drawing.Point(0, 0)
        Me.lstDrilldown.Margin = New System.Windows.Forms.Padding(0)
        Me.lstDrilldown.Name = "lstDrilldown"
        Me.lstDrilldown.SetHightlightColumns = "tk_du"
        Me.lstDrilldown.ShowGroups = False
        Me.lstDrilldown.ShowID = False
        Me.lstDrilldown.ShowItemToolTips = True
        Me.lstDrilldown.Size = New System.Drawing.Size(740, 528)
        Me.lstDrilldown.Strikeout_FielName = ""
        Me.lstDrilldown.TabIndex = 0
        Me.lstDrilldown.UseCompatibleStateImageBehavior = False
        Me.lstDrilldown.View = System.Windows.Forms.View.Details
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.lstDetails)
        Me.TabPage5.Location = New System.Drawing.Point(4, 29)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(740, 528)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Xem chi tiết các chứng từ"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'lstDetails
        '
        Me.lstDetails.AllowColumnReorder = True
        Me.lstDetails.AutoArrange = False
        Me.lstDetails.BackgroundImageTiled = True
        Me.lstDetails.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDetails.FullRowSelect = True
        Me.lstDetails.Get_SetFormatDate = MELREMEX.Coms.Date_Type.Date_dd_MM_YYYY
        Me.lstDetails.GridLines = True
        Me.lstDetails.HideSelection = False
        Me.lstDetails.IDF = Nothing
        Me.lstDetails.Location = New System.Drawing.Point(0, 0)
        Me.lstDetails.Margin = New System.Windows.Forms.Padding(0)
        Me.lstDetails.Name = "lstDetails"
        Me.lstDetails.ShowGroups = False
        Me.lstDetails.ShowItemToolTips = True
        Me.lstDetails.Size = New System.Drawing.Size(740, 528)
        Me.lstDetails.Strikeout_FielName = ""
        Me.lstDetails.TabIndex = 1
        Me.lstDetails.UseCompatibleStateImageBehavior = False
        Me.lstDetails.View = System.Windows.Forms.View.Details
        '
        'ma_kho
        '
        Me.ma_kho.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_kho.Location = New System.Drawing.Point(29, 209)
        Me.ma_kho.Name = "ma_kho"
        Me.ma_kho.Set_DefaultFilter = Nothing
        Me.ma_kho.Set_Type = "ma_kho"
        Me.ma_kho.Setlbl_Text = "Mã kho"
        Me.ma_kho.Setlbl_Width = 150
        Me.ma_kho.Size = New System.Drawing.Size(681, 20)
        Me.ma_kho.TabIndex = 9
        Me.ma_kho.TextBoxWidth = 120
        Me.ma_kho.ty_gia = 0
        '
        'frmTH_Bang_can_doi_tk
        '
        Me.ClientSize = New System.Drawing.Size(748, 561)
        Me.Controls.Add(Me.tbc)
        Me.Get_Set_ReportForm = True
        Me.Name = "frmTH_Bang_can_doi_tk"
        Me.tbc.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
