<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTH_Tong_hop_chu_T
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
        Me.nhom_khach_hang = New MELREMEX.Controls.ctlLookup()
        Me.ma_kh = New MELREMEX.Controls.ctlLookup()
        Me.ma_vv = New MELREMEX.Controls.ctlLookup()
        Me.ma_km = New MELREMEX.Controls.ctlLookup()
        Me.ma_tk = New MELREMEX.Controls.ctlLookup()
        Me.madvcs = New MELREMEX.Controls.ctlLookup()
        Me.tu_ngay = New MELREMEX.Controls.dtpBase()
        Me.BtnOK_Cancel1 = New MELREMEX.Controls.btnOK_Cancel()
        Me.den_ngay = New MELREMEX.Controls.dtpBase()
        Me.Release = New MELREMEX.Controls.ctlRelease()
        Me.ma_nt = New MELREMEX.Controls.ctlLookup()
        Me.Tbc1 = New MELREMEX.Controls.tbc()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lst = New MELREMEX.Controls.lstListView()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.lstDetails = New MELREMEX.Controls.lstListView()
        Me.Tbc1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'nhom_khach_hang
        '
        Me.nhom_khach_hang.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nhom_khach_hang.Location = New System.Drawing.Point(28, 174)
        Me.nhom_khach_hang.Name = "nhom_khach_hang"
        Me.nhom_khach_hang.Set_Type = "nhom_khach_hang"
        Me.nhom_khach_hang.Setlbl_Text = "Mã nhóm kh"
        Me.nhom_khach_hang.Setlbl_Width = 120
        Me.nhom_khach_hang.Size = New System.Drawing.Size(717, 20)
        Me.nhom_khach_hang.TabIndex = 7
        Me.nhom_khach_hang.TextBoxWidth = 140
        Me.nhom_khach_hang.ty_gia = 0.0R
        '
        'ma_kh
        '
        Me.ma_kh.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_kh.Location = New System.Drawing.Point(28, 153)
        Me.ma_kh.Name = "ma_kh"
        Me.ma_kh.Set_DefaultFilter = Nothing
        Me.ma_kh.Set_Type = "ma_kh"
        Me.ma_kh.Setlbl_Text = "Mã khách hàng"
        Me.ma_kh.Setlbl_Width = 120
        Me.ma_kh.Size = New System.Drawing.Size(717, 20)
        Me.ma_kh.TabIndex = 6
        Me.ma_kh.TextBoxWidth = 140
        Me.ma_kh.ty_gia = 0.0R
        '
        'ma_vv
        '
        Me.ma_vv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_vv.Location = New System.Drawing.Point(28, 132)
        Me.ma_vv.Name = "ma_vv"
        Me.ma_vv.Set_DefaultFilter = Nothing
        Me.ma_vv.Set_Type = "ma_vv"
        Me.ma_vv.Setlbl_Text = "Mã vụ việc"
        Me.ma_vv.Setlbl_Width = 120
        Me.ma_vv.Size = New System.Drawing.Size(717, 20)
        Me.ma_vv.TabIndex = 5
        Me.ma_vv.TextBoxWidth = 140
        Me.ma_vv.ty_gia = 0.0R
        '
        'ma_km
        '
        Me.ma_km.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_km.Location = New System.Drawing.Point(28, 111)
        Me.ma_km.Name = "ma_km"
        Me.ma_km.Set_DefaultFilter = Nothing
        Me.ma_km.Set_Type = "ma_km"
        Me.ma_km.Setlbl_Text = "Mã khoản mục"
        Me.ma_km.Setlbl_Width = 120
        Me.ma_km.Size = New System.Drawing.Size(717, 20)
        Me.ma_km.TabIndex = 4
        Me.ma_km.TextBoxWidth = 140
        Me.ma_km.ty_gia = 0.0R
        '
        'ma_tk
        '
        Me.ma_tk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_tk.Location = New System.Drawing.Point(28, 90)
        Me.ma_tk.Name = "ma_tk"
        Me.ma_tk.Set_AllowEmpty = False
        Me.ma_tk.Set_Select_tk_tonghop = True
        Me.ma_tk.Set_Type = "ma_tk"
        Me.ma_tk.Setlbl_Text = "Mã tài khoản"
        Me.ma_tk.Setlbl_Width = 120
        Me.ma_tk.Size = New System.Drawing.Size(717, 20)
        Me.ma_tk.TabIndex = 3
        Me.ma_tk.TextBoxWidth = 140
        Me.ma_tk.ty_gia = 0.0R
        '
        'madvcs
        '
        Me.madvcs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.madvcs.Location = New System.Drawing.Point(28, 27)
        Me.madvcs.Name = "madvcs"
        Me.madvcs.Set_DefaultFilter = Nothing
        Me.madvcs.Set_Type = "madvcs"
        Me.madvcs.Setlbl_Text = "Mã đơn vị"
        Me.madvcs.Setlbl_Width = 120
        Me.madvcs.Size = New System.Drawing.Size(717, 20)
        Me.madvcs.TabIndex = 0
        Me.madvcs.TextBoxWidth = 140
        Me.madvcs.ty_gia = 0.0R
        '
        'tu_ngay
        '
        Me.tu_ngay.Location = New System.Drawing.Point(28, 48)
        Me.tu_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.tu_ngay.Name = "tu_ngay"
        Me.tu_ngay.Set_lblText = "Từ ngày"
        Me.tu_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.tuNgayTimeBegin
        Me.tu_ngay.Setlbl_Width = 120
        Me.tu_ngay.Size = New System.Drawing.Size(259, 20)
        Me.tu_ngay.TabIndex = 1
        Me.tu_ngay.Value = New Date(2006, 10, 1, 0, 0, 0, 0)
        '
        'BtnOK_Cancel1
        '
        Me.BtnOK_Cancel1.Location = New System.Drawing.Point(146, 349)
        Me.BtnOK_Cancel1.Name = "BtnOK_Cancel1"
        Me.BtnOK_Cancel1.Size = New System.Drawing.Size(141, 24)
        Me.BtnOK_Cancel1.TabIndex = 10
        '
        'den_ngay
        '
        Me.den_ngay.Location = New System.Drawing.Point(28, 69)
        Me.den_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.den_ngay.Name = "den_ngay"
        Me.den_ngay.Set_lblText = "Đến ngày"
        Me.den_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.denNgayTimeEnd
        Me.den_ngay.Setlbl_Width = 120
        Me.den_ngay.Size = New System.Drawing.Size(259, 20)
        Me.den_ngay.TabIndex = 2
        Me.den_ngay.Value = New Date(2006, 10, 17, 0, 0, 0, 0)
        '
        'Release
        '
        Me.Release.AutoSize = True
        Me.Release.Location = New System.Drawing.Point(142, 234)
        Me.Release.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Release.Name = "Release"
        Me.Release.Size = New System.Drawing.Size(497, 104)
        Me.Release.TabIndex = 9
        '
        'ma_nt
        '
        Me.ma_nt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_nt.Location = New System.Drawing.Point(28, 195)
        Me.ma_nt.Name = "ma_nt"
        Me.ma_nt.Set_Type = "ma_nt"
        Me.ma_nt.Setlbl_Text = "Mã tiền tệ"
        Me.ma_nt.Setlbl_Width = 120
        Me.ma_nt.Size = New System.Drawing.Size(717, 20)
        Me.ma_nt.TabIndex = 8
        Me.ma_nt.TextBoxWidth = 140
        Me.ma_nt.ty_gia = 0.0R
        '
        'Tbc1
        '
        Me.Tbc1.Controls.Add(Me.TabPage1)
        Me.Tbc1.Controls.Add(Me.TabPage2)
        Me.Tbc1.Controls.Add(Me.TabPage3)
        Me.Tbc1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tbc1.Location = New System.Drawing.Point(0, 0)
        Me.Tbc1.Margin = New System.Windows.Forms.Padding(0)
        Me.Tbc1.Name = "Tbc1"
        Me.Tbc1.Padding = New System.Drawing.Point(0, 0)
        Me.Tbc1.SelectedIndex = 0
        Me.Tbc1.Size = New System.Drawing.Size(783, 456)
        Me.Tbc1.TabIndex = 12
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.madvcs)
        Me.TabPage1.Controls.Add(Me.ma_nt)
        Me.TabPage1.Controls.Add(Me.den_ngay)
        Me.TabPage1.Controls.Add(Me.Release)
        Me.TabPage1.Controls.Add(Me.BtnOK_Cancel1)
        Me.TabPage1.Controls.Add(Me.nhom_khach_hang)
        Me.TabPage1.Controls.Add(Me.tu_ngay)
        Me.TabPage1.Controls.Add(Me.ma_kh)
        Me.TabPage1.Controls.Add(Me.ma_tk)
        Me.TabPage1.Controls.Add(Me.ma_vv)
        Me.TabPage1.Controls.Add(Me.ma_km)
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(775, 423)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Khai báo tham số"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lst)
        Me.TabPage2.Location = New System.Drawing.Point(4, 29)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(775, 423)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Báo cáo tổng hợp"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lst
        '
        Me.lst.AllowColumnReorder = True
        Me.lst.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst.FullRowSelect = True
        Me.lst.Get_SetFormatDate = MELREMEX.Coms.Date_Type.NormalDate
        Me.lst.GridLines = True
        Me.lst.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Clickable
        Me.lst.HideSelection = False
        Me.lst.Location = New System.Drawing.Point(0, 0)
        Me.lst.Margin = New System.Windows.Forms.Padding(0)
        Me.lst.Name = "lst"
        Me.lst.ShowGroups = False
        Me.lst.ShowItemToolTips = True
        Me.lst.Size = New System.Drawing.Size(775, 423)
        Me.lst.Strikeout_FielName = ""
        Me.lst.TabIndex = 1
        Me.lst.UseCompatibleStateImageBehavior = False
        Me.lst.View = System.Windows.Forms.View.Details
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lstDetails)
        Me.TabPage3.Location = New System.Drawing.Point(4, 29)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(775, 423)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Báo cáo chi tiết"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'lstDetails
        '
        Me.lstDetails.AllowColumnReorder = True
        Me.lstDetails.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDetails.FullRowSelect = True
        Me.lstDetails.Get_SetFormatDate = MELREMEX.Coms.Date_Type.NormalDate
        Me.lstDetails.GridLines = True
        Me.lstDetails.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Clickable
        Me.lstDetails.HideSelection = False
        Me.lstDetails.Location = New System.Drawing.Point(3, 3)
        Me.lstDetails.Margin = New System.Windows.Forms.Padding(0)
        Me.lstDetails.Name = "lstDetails"
        Me.lstDetails.ShowGroups = False
        Me.lstDetails.ShowItemToolTips = True
        Me.lstDetails.Size = New System.Drawing.Size(769, 417)
        Me.lstDetails.Strikeout_FielName = ""
        Me.lstDetails.TabIndex = 2
        Me.lstDetails.UseCompatibleStateImageBehavior = False
        Me.lstDetails.View = System.Windows.Forms.View.Details
        '
        'frmTH_Tong_hop_chu_T
        '
        Me.ClientSize = New System.Drawing.Size(783, 456)
        Me.Controls.Add(Me.Tbc1)
        Me.Get_Set_ReportForm = True
        Me.Name = "frmTH_Tong_hop_chu_T"
        Me.Tbc1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents nhom_khach_hang As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_kh As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_vv As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_km As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_tk As MELREMEX.Controls.ctlLookup
    Friend WithEvents madvcs As MELREMEX.Controls.ctlLookup
    Friend WithEvents tu_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents BtnOK_Cancel1 As MELREMEX.Controls.btnOK_Cancel
    Friend WithEvents den_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents Release As MELREMEX.Controls.ctlRelease
    Friend WithEvents ma_nt As MELREMEX.Controls.ctlLookup
    Friend WithEvents Tbc1 As MELREMEX.Controls.tbc
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lst As MELREMEX.Controls.lstListView
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents lstDetails As MELREMEX.Controls.lstListView
End Class
