Imports MELREMEX.Coms
Imports MELREMEX.Controls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmX_BaoCaoTheoYeuCauXuatHang
    Inherits BaseForm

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
    Friend WithEvents tbc As System.Windows.Forms.TabControl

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
        Me.Release = New MELREMEX.Controls.ctlRelease()
        Me.ma_kh = New MELREMEX.Controls.ctlLookup()
        Me.nhom_vat_tu = New MELREMEX.Controls.ctlLookup()
        Me.madvcs = New MELREMEX.Controls.ctlLookup()
        Me.ma_vt = New MELREMEX.Controls.ctlLookup()
        Me.den_ngay = New MELREMEX.Controls.dtpBase()
        Me.tu_ngay = New MELREMEX.Controls.dtpBase()
        Me.BtnOK_Cancel1 = New MELREMEX.Controls.btnOK_Cancel()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lst = New MELREMEX.Controls.lstListView()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.lstHangHoa = New MELREMEX.Controls.lstListView()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.lstHangHoaDetail = New MELREMEX.Controls.lstListView()
        Me.ma_kho = New MELREMEX.Controls.ctlLookup()
        Me.LoHang_ID = New MELREMEX.Controls.ctlLookup()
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
        Me.tbc.Size = New System.Drawing.Size(717, 537)
        Me.tbc.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.LoHang_ID)
        Me.TabPage1.Controls.Add(Me.ma_kho)
        Me.TabPage1.Controls.Add(Me.Release)
        Me.TabPage1.Controls.Add(Me.ma_kh)
        Me.TabPage1.Controls.Add(Me.nhom_vat_tu)
        Me.TabPage1.Controls.Add(Me.madvcs)
        Me.TabPage1.Controls.Add(Me.ma_vt)
        Me.TabPage1.Controls.Add(Me.den_ngay)
        Me.TabPage1.Controls.Add(Me.tu_ngay)
        Me.TabPage1.Controls.Add(Me.BtnOK_Cancel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(709, 504)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Khai báo tham số"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Release
        '
        Me.Release.AutoSize = True
        Me.Release.Location = New System.Drawing.Point(135, 279)
        Me.Release.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Release.Name = "Release"
        Me.Release.Size = New System.Drawing.Size(497, 104)
        Me.Release.TabIndex = 12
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
        Me.ma_kh.Size = New System.Drawing.Size(680, 20)
        Me.ma_kh.TabIndex = 3
        Me.ma_kh.TextBoxWidth = 120
        Me.ma_kh.ty_gia = 0
        '
        'nhom_vat_tu
        '
        Me.nhom_vat_tu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nhom_vat_tu.Location = New System.Drawing.Point(20, 138)
        Me.nhom_vat_tu.Name = "nhom_vat_tu"
        Me.nhom_vat_tu.Set_Type = "nhom_vat_tu"
        Me.nhom_vat_tu.Setlbl_Text = "Mã nhóm hàng"
        Me.nhom_vat_tu.Setlbl_Width = 120
        Me.nhom_vat_tu.Size = New System.Drawing.Size(680, 26)
        Me.nhom_vat_tu.TabIndex = 8
        Me.nhom_vat_tu.TextBoxWidth = 120
        Me.nhom_vat_tu.ty_gia = 0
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
        Me.madvcs.Size = New System.Drawing.Size(680, 20)
        Me.madvcs.TabIndex = 0
        Me.madvcs.TextBoxWidth = 120
        Me.madvcs.ty_gia = 0
        '
        'ma_vt
        '
        Me.ma_vt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_vt.Location = New System.Drawing.Point(20, 117)
        Me.ma_vt.Name = "ma_vt"
        Me.ma_vt.Set_Type = "ma_vt"
        Me.ma_vt.Setlbl_Text = "Mã hàng"
        Me.ma_vt.Setlbl_Width = 120
        Me.ma_vt.Size = New System.Drawing.Size(680, 20)
        Me.ma_vt.TabIndex = 7
        Me.ma_vt.TextBoxWidth = 120
        Me.ma_vt.ty_gia = 0
        '
        'den_ngay
        '
        Me.den_ngay.Location = New System.Drawing.Point(20, 74)
        Me.den_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.den_ngay.Name = "den_ngay"
        Me.den_ngay.Set_lblText = "Đến ngày"
        Me.den_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.Format_Medium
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
        Me.tu_ngay.Set_lblText = "Bán hàng từ"
        Me.tu_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.Format_Short
        Me.tu_ngay.Setlbl_Width = 120
        Me.tu_ngay.Size = New System.Drawing.Size(219, 20)
        Me.tu_ngay.TabIndex = 1
        Me.tu_ngay.Value = New Date(2007, 11, 1, 0, 0, 0, 0)
        '
        'BtnOK_Cancel1
        '
        Me.BtnOK_Cancel1.Location = New System.Drawing.Point(138, 421)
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
        Me.TabPage2.Size = New System.Drawing.Size(192, 67)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Danh sách hóa đơn"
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
        Me.lst.Get_SetFormatDate = MELREMEX.Coms.Date_Type.Sqlstring
        Me.lst.GridLines = True
        Me.lst.HideSelection = False
        Me.lst.IDF = Nothing
        Me.lst.Location = New System.Drawing.Point(0, 0)
        Me.lst.Margin = New System.Windows.Forms.Padding(0)
        Me.lst.Name = "lst"
        Me.lst.ShowGroups = False
        Me.lst.ShowItemToolTips = True
        Me.lst.Size = New System.Drawing.Size(192, 67)
        Me.lst.Strikeout_FielName = ""
        Me.lst.TabIndex = 1
        Me.lst.UseCompatibleStateImageBehavior = False
        Me.lst.View = System.Windows.Forms.View.Details
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.lstHangHoa)
        Me.TabPage5.Location = New System.Drawing.Point(4, 29)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(192, 67)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Danh sách hàng bán"
        Me.TabPage5.UseVisualStyleBackColor = True
        Me.TabPage5.Visible = False
        '
        'lstHangHoa
        '
        Me.lstHangHoa.AllowColumnReorder = True
        Me.lstHangHoa.AutoArrange = False
        Me.lstHangHoa.BackgroundImageTiled = True
        Me.lstHangHoa.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstHangHoa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstHangHoa.FullRowSelect = True
        Me.lstHangHoa.Get_SetFormatDate = MELREMEX.Coms.Date_Type.Sqlstring
        Me.lstHangHoa.GridLines = True
        Me.lstHangHoa.HideSelection = False
        Me.lstHangHoa.IDF = Nothing
        Me.lstHangHoa.Location = New System.Drawing.Point(0, 0)
        Me.lstHangHoa.Margin = New System.Windows.Forms.Padding(0)
        Me.lstHangHoa.Name = "lstHangHoa"
        Me.lstHangHoa.ShowGroups = False
        Me.lstHangHoa.ShowItemToolTips = True
        Me.lstHangHoa.Size = New System.Drawing.Size(192, 67)
        Me.lstHangHoa.Strikeout_FielName = ""
        Me.lstHangHoa.TabIndex = 1
        Me.lstHangHoa.UseCompatibleStateImageBehavior = False
        Me.lstHangHoa.View = System.Windows.Forms.View.Details
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lstHangHoaDetail)
        Me.TabPage3.Location = New System.Drawing.Point(4, 29)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(192, 67)
        Me.TabPage3.TabIndex = 5
        Me.TabPage3.Text = "Chi tiết theo mã hàng"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'lstHangHoaDetail
        '
        Me.lstHangHoaDetail.AllowColumnReorder = True
        Me.lstHangHoaDetail.AutoArrange = False
        Me.lstHangHoaDetail.BackgroundImageTiled = True
        Me.lstHangHoaDetail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstHangHoaDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstHangHoaDetail.FullRowSelect = True
        Me.lstHangHoaDetail.Get_SetFormatDate = MELREMEX.Coms.Date_Type.Sqlstring
        Me.lstHangHoaDetail.GridLines = True
        Me.lstHangHoaDetail.HideSelection = False
        Me.lstHangHoaDetail.IDF = Nothing
        Me.lstHangHoaDetail.Location = New System.Drawing.Point(0, 0)
        Me.lstHangHoaDetail.Margin = New System.Windows.Forms.Padding(0)
        Me.lstHangHoaDetail.Name = "lstHangHoaDetail"
        Me.lstHangHoaDetail.ShowGroups = False
        Me.lstHangHoaDetail.ShowItemToolTips = True
        Me.lstHangHoaDetail.Size = New System.Drawing.Size(192, 67)
        Me.lstHangHoaDetail.Strikeout_FielName = ""
        Me.lstHangHoaDetail.TabIndex = 2
        Me.lstHangHoaDetail.UseCompatibleStateImageBehavior = False
        Me.lstHangHoaDetail.View = System.Windows.Forms.View.Details
        '
        'ma_kho
        '
        Me.ma_kho.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_kho.Location = New System.Drawing.Point(20, 160)
        Me.ma_kho.Name = "ma_kho"
        Me.ma_kho.Set_DefaultFilter = Nothing
        Me.ma_kho.Set_Type = "ma_kho"
        Me.ma_kho.Setlbl_Text = "Mã kho"
        Me.ma_kho.Setlbl_Width = 120
        Me.ma_kho.Size = New System.Drawing.Size(680, 20)
        Me.ma_kho.TabIndex = 14
        Me.ma_kho.TextBoxWidth = 120
        Me.ma_kho.ty_gia = 0
        '
        'LoHang_ID
        '
        Me.LoHang_ID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LoHang_ID.Location = New System.Drawing.Point(20, 181)
        Me.LoHang_ID.Name = "LoHang_ID"
        Me.LoHang_ID.Set_DefaultFilter = Nothing
        Me.LoHang_ID.Set_Type = "LoHang_ID"
        Me.LoHang_ID.Setlbl_Text = "Mã lô hàng"
        Me.LoHang_ID.Setlbl_Width = 120
        Me.LoHang_ID.Size = New System.Drawing.Size(680, 20)
        Me.LoHang_ID.TabIndex = 15
        Me.LoHang_ID.TextBoxWidth = 120
        Me.LoHang_ID.ty_gia = 0
        '
        'frmX_BaoCaoTheoYeuCauXuatHang
        '
        Me.ClientSize = New System.Drawing.Size(717, 537)
        Me.Controls.Add(Me.tbc)
        Me.Get_Set_ReportForm = True
        Me.Name = "frmX_BaoCaoTheoYeuCauXuatHang"
        Me.tbc.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents BtnOK_Cancel1 As MELREMEX.Controls.btnOK_Cancel
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lst As MELREMEX.Controls.lstListView
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents lstHangHoa As MELREMEX.Controls.lstListView
    Friend WithEvents den_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents nhom_vat_tu As MELREMEX.Controls.ctlLookup
    Friend WithEvents madvcs As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_vt As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_kh As MELREMEX.Controls.ctlLookup
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents lstHangHoaDetail As MELREMEX.Controls.lstListView
    Friend WithEvents Release As MELREMEX.Controls.ctlRelease
    Friend WithEvents ma_kho As MELREMEX.Controls.ctlLookup
    Friend WithEvents LoHang_ID As MELREMEX.Controls.ctlLookup
    Friend WithEvents tu_ngay As MELREMEX.Controls.dtpBase
End Class
