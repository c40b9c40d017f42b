<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTH_So_nhat_ky_mua_ban_hang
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
        Me.Tbc1 = New MELREMEX.Controls.tbc
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ma_nt = New MELREMEX.Controls.ctlLookup
        Me.ma_bo_phan = New MELREMEX.Controls.ctlLookup
        Me.Release = New MELREMEX.Controls.ctlRelease
        Me.tk_co = New MELREMEX.Controls.txtTextBox
        Me.lbltk_co = New System.Windows.Forms.Label
        Me.tk_no = New MELREMEX.Controls.txtTextBox
        Me.tblTk_no = New System.Windows.Forms.Label
        Me.madvcs = New MELREMEX.Controls.ctlLookup
        Me.den_ngay = New MELREMEX.Controls.dtpBase
        Me.BtnOK_Cancel1 = New MELREMEX.Controls.btnOK_Cancel
        Me.tu_ngay = New MELREMEX.Controls.dtpBase
        Me.ma_kh = New MELREMEX.Controls.ctlLookup
        Me.nhom_khach_hang = New MELREMEX.Controls.ctlLookup
        Me.ma_vv = New MELREMEX.Controls.ctlLookup
        Me.ma_km = New MELREMEX.Controls.ctlLookup
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lst = New MELREMEX.Controls.lstListView
        Me.Tbc1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tbc1
        '
        Me.Tbc1.Controls.Add(Me.TabPage1)
        Me.Tbc1.Controls.Add(Me.TabPage2)
        Me.Tbc1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tbc1.Location = New System.Drawing.Point(0, 0)
        Me.Tbc1.Margin = New System.Windows.Forms.Padding(0)
        Me.Tbc1.Name = "Tbc1"
        Me.Tbc1.Padding = New System.Drawing.Point(0, 0)
        Me.Tbc1.SelectedIndex = 0
        Me.Tbc1.Size = New System.Drawing.Size(616, 493)
        Me.Tbc1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ma_nt)
        Me.TabPage1.Controls.Add(Me.ma_bo_phan)
        Me.TabPage1.Controls.Add(Me.Release)
        Me.TabPage1.Controls.Add(Me.tk_co)
        Me.TabPage1.Controls.Add(Me.lbltk_co)
        Me.TabPage1.Controls.Add(Me.tk_no)
        Me.TabPage1.Controls.Add(Me.tblTk_no)
        Me.TabPage1.Controls.Add(Me.madvcs)
        Me.TabPage1.Controls.Add(Me.den_ngay)
        Me.TabPage1.Controls.Add(Me.BtnOK_Cancel1)
        Me.TabPage1.Controls.Add(Me.tu_ngay)
        Me.TabPage1.Controls.Add(Me.ma_kh)
        Me.TabPage1.Controls.Add(Me.nhom_khach_hang)
        Me.TabPage1.Controls.Add(Me.ma_vv)
        Me.TabPage1.Controls.Add(Me.ma_km)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(608, 467)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Khai báo tham số"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ma_nt
        '
        Me.ma_nt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_nt.Location = New System.Drawing.Point(23, 233)
        Me.ma_nt.Name = "ma_nt"
        Me.ma_nt.Set_DefaultFilter = Nothing
        Me.ma_nt.Set_Type = "ma_nt"
        Me.ma_nt.Setlbl_Text = "Mã ngoại tệ"
        Me.ma_nt.Setlbl_Width = 120
        Me.ma_nt.Size = New System.Drawing.Size(566, 20)
        Me.ma_nt.TabIndex = 10
        Me.ma_nt.TextBoxWidth = 120
        Me.ma_nt.ty_gia = 0
        '
        'ma_bo_phan
        '
        Me.ma_bo_phan.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_bo_phan.Location = New System.Drawing.Point(23, 212)
        Me.ma_bo_phan.Name = "ma_bo_phan"
        Me.ma_bo_phan.Set_Type = "ma_bo_phan"
        Me.ma_bo_phan.Setlbl_Text = "Mã bộ phận"
        Me.ma_bo_phan.Setlbl_Width = 120
        Me.ma_bo_phan.Size = New System.Drawing.Size(566, 20)
        Me.ma_bo_phan.TabIndex = 9
        Me.ma_bo_phan.TextBoxWidth = 120
        Me.ma_bo_phan.ty_gia = 0
        '
        'Release
        '
        Me.Release.AutoSize = True
        Me.Release.Location = New System.Drawing.Point(143, 291)
        Me.Release.Name = "Release"
        Me.Release.Size = New System.Drawing.Size(343, 69)
        Me.Release.TabIndex = 11
        '
        'tk_co
        '
        Me.tk_co.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tk_co.BackColor = System.Drawing.SystemColors.Window
        Me.tk_co.Location = New System.Drawing.Point(143, 107)
        Me.tk_co.MaxLength = 200
        Me.tk_co.Name = "tk_co"
        Me.tk_co.Size = New System.Drawing.Size(429, 20)
        Me.tk_co.TabIndex = 4
        '
        'lbltk_co
        '
        Me.lbltk_co.Location = New System.Drawing.Point(22, 111)
        Me.lbltk_co.Name = "lbltk_co"
        Me.lbltk_co.Size = New System.Drawing.Size(100, 18)
        Me.lbltk_co.TabIndex = 5
        Me.lbltk_co.Text = "Tài khoản có"
        '
        'tk_no
        '
        Me.tk_no.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tk_no.BackColor = System.Drawing.SystemColors.Window
        Me.tk_no.Location = New System.Drawing.Point(143, 86)
        Me.tk_no.MaxLength = 200
        Me.tk_no.Name = "tk_no"
        Me.tk_no.Size = New System.Drawing.Size(429, 20)
        Me.tk_no.TabIndex = 3
        '
        'tblTk_no
        '
        Me.tblTk_no.Location = New System.Drawing.Point(21, 90)
        Me.tblTk_no.Name = "tblTk_no"
        Me.tblTk_no.Size = New System.Drawing.Size(100, 18)
        Me.tblTk_no.TabIndex = 3
        Me.tblTk_no.Text = "Tài khoản nợ"
        '
        'madvcs
        '
        Me.madvcs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.madvcs.Location = New System.Drawing.Point(23, 23)
        Me.madvcs.Name = "madvcs"
        Me.madvcs.Set_DefaultFilter = Nothing
        Me.madvcs.Set_Type = "madvcs"
        Me.madvcs.Setlbl_Text = "Mã đơn vị"
        Me.madvcs.Setlbl_Width = 120
        Me.madvcs.Size = New System.Drawing.Size(580, 20)
        Me.madvcs.TabIndex = 0
        Me.madvcs.TextBoxWidth = 120
        Me.madvcs.ty_gia = 0.0R
        '
        'den_ngay
        '
        Me.den_ngay.FormatDate = MELREMEX.Coms.Date_Type.ddMMyyyy
        Me.den_ngay.Location = New System.Drawing.Point(23, 65)
        Me.den_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.den_ngay.Name = "den_ngay"
        Me.den_ngay.Set_lblText = "Đến ngày"
        Me.den_ngay.Setdtp_Style = CType(3, MELREMEX.Controls.Dtp_Style)
        Me.den_ngay.Setlbl_Width = 120
        Me.den_ngay.Size = New System.Drawing.Size(221, 20)
        Me.den_ngay.TabIndex = 2
        Me.den_ngay.Value = New Date(2007, 11, 6, 0, 0, 0, 0)
        '
        'BtnOK_Cancel1
        '
        Me.BtnOK_Cancel1.Location = New System.Drawing.Point(148, 404)
        Me.BtnOK_Cancel1.Name = "BtnOK_Cancel1"
        Me.BtnOK_Cancel1.Size = New System.Drawing.Size(137, 24)
        Me.BtnOK_Cancel1.TabIndex = 12
        '
        'tu_ngay
        '
        Me.tu_ngay.FormatDate = MELREMEX.Coms.Date_Type.ddMMyyyy
        Me.tu_ngay.Location = New System.Drawing.Point(23, 44)
        Me.tu_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.tu_ngay.Name = "tu_ngay"
        Me.tu_ngay.Set_lblText = "Từ ngày"
        Me.tu_ngay.Setdtp_Style = CType(2, MELREMEX.Controls.Dtp_Style)
        Me.tu_ngay.Setlbl_Width = 120
        Me.tu_ngay.Size = New System.Drawing.Size(221, 20)
        Me.tu_ngay.TabIndex = 1
        Me.tu_ngay.Value = New Date(2007, 11, 1, 0, 0, 0, 0)
        '
        'ma_kh
        '
        Me.ma_kh.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_kh.Location = New System.Drawing.Point(23, 170)
        Me.ma_kh.Name = "ma_kh"
        Me.ma_kh.Set_DefaultFilter = Nothing
        Me.ma_kh.Set_Type = "ma_kh"
        Me.ma_kh.Setlbl_Text = "Mã khách hàng"
        Me.ma_kh.Setlbl_Width = 120
        Me.ma_kh.Size = New System.Drawing.Size(580, 20)
        Me.ma_kh.TabIndex = 7
        Me.ma_kh.TextBoxWidth = 120
        Me.ma_kh.ty_gia = 0.0R
        '
        'nhom_khach_hang
        '
        Me.nhom_khach_hang.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nhom_khach_hang.Location = New System.Drawing.Point(23, 191)
        Me.nhom_khach_hang.Name = "nhom_khach_hang"
        Me.nhom_khach_hang.Set_Type = "nhom_khach_hang"
        Me.nhom_khach_hang.Setlbl_Text = "Mã nhóm khách hàng"
        Me.nhom_khach_hang.Setlbl_Width = 120
        Me.nhom_khach_hang.Size = New System.Drawing.Size(580, 20)
        Me.nhom_khach_hang.TabIndex = 8
        Me.nhom_khach_hang.TextBoxWidth = 120
        Me.nhom_khach_hang.ty_gia = 0
        '
        'ma_vv
        '
        Me.ma_vv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_vv.Location = New System.Drawing.Point(23, 149)
        Me.ma_vv.Name = "ma_vv"
        Me.ma_vv.Set_DefaultFilter = Nothing
        Me.ma_vv.Set_Type = "ma_vv"
        Me.ma_vv.Setlbl_Text = "Mã vụ việc"
        Me.ma_vv.Setlbl_Width = 120
        Me.ma_vv.Size = New System.Drawing.Size(580, 20)
        Me.ma_vv.TabIndex = 6
        Me.ma_vv.TextBoxWidth = 120
        Me.ma_vv.ty_gia = 0.0R
        '
        'ma_km
        '
        Me.ma_km.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_km.Location = New System.Drawing.Point(23, 128)
        Me.ma_km.Name = "ma_km"
        Me.ma_km.Set_DefaultFilter = Nothing
        Me.ma_km.Set_Type = "ma_km"
        Me.ma_km.Setlbl_Text = "Mã khoản mục"
        Me.ma_km.Setlbl_Width = 120
        Me.ma_km.Size = New System.Drawing.Size(580, 20)
        Me.ma_km.TabIndex = 5
        Me.ma_km.TextBoxWidth = 120
        Me.ma_km.ty_gia = 0.0R
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lst)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(608, 467)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Xem số liệu của báo cáo"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lst
        '
        Me.lst.AllowColumnReorder = True
        Me.lst.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst.FullRowSelect = True
        Me.lst.Get_SetFormatDate = MELREMEX.Coms.Date_Type.ddMMyyyy
        Me.lst.GridLines = True
        Me.lst.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Clickable
        Me.lst.HideSelection = False
        Me.lst.Location = New System.Drawing.Point(0, 0)
        Me.lst.Margin = New System.Windows.Forms.Padding(0)
        Me.lst.Name = "lst"
        Me.lst.ShowGroups = False
        Me.lst.ShowItemToolTips = True
        Me.lst.Size = New System.Drawing.Size(608, 467)
        Me.lst.Strikeout_FielName = ""
        Me.lst.TabIndex = 0
        Me.lst.UseCompatibleStateImageBehavior = False
        Me.lst.View = System.Windows.Forms.View.Details
        '
        'frmTH_So_nhat_ky_mua_ban_hang
        '
        Me.ClientSize = New System.Drawing.Size(616, 493)
        Me.Controls.Add(Me.Tbc1)
        Me.Get_Set_ReportForm = True
        Me.Name = "frmTH_So_nhat_ky_mua_ban_hang"
        Me.Tbc1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Tbc1 As MELREMEX.Controls.tbc
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents tk_co As MELREMEX.Controls.txtTextBox
    Friend WithEvents lbltk_co As System.Windows.Forms.Label
    Friend WithEvents tk_no As MELREMEX.Controls.txtTextBox
    Friend WithEvents tblTk_no As System.Windows.Forms.Label
    Friend WithEvents madvcs As MELREMEX.Controls.ctlLookup
    Friend WithEvents den_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents BtnOK_Cancel1 As MELREMEX.Controls.btnOK_Cancel
    Friend WithEvents tu_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents ma_kh As MELREMEX.Controls.ctlLookup
    Friend WithEvents nhom_khach_hang As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_vv As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_km As MELREMEX.Controls.ctlLookup
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lst As MELREMEX.Controls.lstListView
    Friend WithEvents Release As MELREMEX.Controls.ctlRelease
    Friend WithEvents ma_nt As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_bo_phan As MELREMEX.Controls.ctlLookup
End Class
