<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTH_Hang_nhap_Hang_xuat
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
        Me.nhom_kho = New MELREMEX.Controls.ctlLookup()
        Me.ma_kho = New MELREMEX.Controls.ctlLookup()
        Me.madvcs = New MELREMEX.Controls.ctlLookup()
        Me.den_ngay = New MELREMEX.Controls.dtpBase()
        Me.tu_ngay = New MELREMEX.Controls.dtpBase()
        Me.BtnOK_Cancel1 = New MELREMEX.Controls.btnOK_Cancel()
        Me.ma_vt = New MELREMEX.Controls.ctlLookup()
        Me.nhom_vat_tu = New MELREMEX.Controls.ctlLookup()
        Me.ma_kh = New MELREMEX.Controls.ctlLookup()
        Me.NHOM_KH = New MELREMEX.Controls.ctlLookup()
        Me.tk_no = New MELREMEX.Controls.ctlLookup()
        Me.Release = New MELREMEX.Controls.ctlRelease()
        Me.ma_vv = New MELREMEX.Controls.ctlLookup()
        Me.ma_km = New MELREMEX.Controls.ctlLookup()
        Me.LoHang_ID = New MELREMEX.Controls.ctlLookup()
        Me.tk_co = New MELREMEX.Controls.ctlLookup()
        Me.SuspendLayout()
        '
        'nhom_kho
        '
        Me.nhom_kho.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nhom_kho.Location = New System.Drawing.Point(20, 145)
        Me.nhom_kho.Name = "nhom_kho"
        Me.nhom_kho.Set_Type = "nhom_kho"
        Me.nhom_kho.Setlbl_Text = "Mã nhóm kho"
        Me.nhom_kho.Setlbl_Width = 120
        Me.nhom_kho.Size = New System.Drawing.Size(841, 20)
        Me.nhom_kho.TabIndex = 6
        Me.nhom_kho.TextBoxWidth = 120
        Me.nhom_kho.ty_gia = 0.0!
        '
        'ma_kho
        '
        Me.ma_kho.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_kho.Location = New System.Drawing.Point(20, 124)
        Me.ma_kho.Name = "ma_kho"
        Me.ma_kho.Set_DefaultFilter = Nothing
        Me.ma_kho.Set_Type = "ma_kho"
        Me.ma_kho.Setlbl_Text = "Mã kho"
        Me.ma_kho.Setlbl_Width = 120
        Me.ma_kho.Size = New System.Drawing.Size(841, 20)
        Me.ma_kho.TabIndex = 5
        Me.ma_kho.TextBoxWidth = 120
        Me.ma_kho.ty_gia = 0.0!
        '
        'madvcs
        '
        Me.madvcs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.madvcs.Location = New System.Drawing.Point(20, 19)
        Me.madvcs.Name = "madvcs"
        Me.madvcs.Set_DefaultFilter = Nothing
        Me.madvcs.Set_Type = "madvcs"
        Me.madvcs.Setlbl_Text = "Mã đơn vị"
        Me.madvcs.Setlbl_Width = 120
        Me.madvcs.Size = New System.Drawing.Size(841, 20)
        Me.madvcs.TabIndex = 0
        Me.madvcs.TextBoxWidth = 120
        Me.madvcs.ty_gia = 0.0!
        '
        'den_ngay
        '
        Me.den_ngay.Location = New System.Drawing.Point(20, 61)
        Me.den_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.den_ngay.Name = "den_ngay"
        Me.den_ngay.Set_lblText = "Đến ngày"
        Me.den_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.Date_Time
        Me.den_ngay.Setlbl_Width = 120
        Me.den_ngay.Size = New System.Drawing.Size(239, 20)
        Me.den_ngay.TabIndex = 2
        Me.den_ngay.Value = New Date(2006, 10, 2, 0, 0, 0, 0)
        '
        'tu_ngay
        '
        Me.tu_ngay.Location = New System.Drawing.Point(20, 40)
        Me.tu_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.tu_ngay.Name = "tu_ngay"
        Me.tu_ngay.Set_lblText = "Từ ngày"
        Me.tu_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.Date_Only
        Me.tu_ngay.Setlbl_Width = 120
        Me.tu_ngay.Size = New System.Drawing.Size(239, 20)
        Me.tu_ngay.TabIndex = 1
        Me.tu_ngay.Value = New Date(2006, 10, 1, 0, 0, 0, 0)
        '
        'BtnOK_Cancel1
        '
        Me.BtnOK_Cancel1.Location = New System.Drawing.Point(136, 472)
        Me.BtnOK_Cancel1.Name = "BtnOK_Cancel1"
        Me.BtnOK_Cancel1.Size = New System.Drawing.Size(134, 24)
        Me.BtnOK_Cancel1.TabIndex = 13
        '
        'ma_vt
        '
        Me.ma_vt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_vt.Location = New System.Drawing.Point(20, 166)
        Me.ma_vt.Name = "ma_vt"
        Me.ma_vt.Set_Type = "ma_vt"
        Me.ma_vt.Setlbl_Text = "Mã vật tư"
        Me.ma_vt.Setlbl_Width = 120
        Me.ma_vt.Size = New System.Drawing.Size(841, 20)
        Me.ma_vt.TabIndex = 7
        Me.ma_vt.TextBoxWidth = 120
        Me.ma_vt.ty_gia = 0.0!
        '
        'nhom_vat_tu
        '
        Me.nhom_vat_tu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nhom_vat_tu.Location = New System.Drawing.Point(20, 187)
        Me.nhom_vat_tu.Name = "nhom_vat_tu"
        Me.nhom_vat_tu.Set_Type = "nhom_vat_tu"
        Me.nhom_vat_tu.Setlbl_Text = "Mã nhóm vật tư"
        Me.nhom_vat_tu.Setlbl_Width = 120
        Me.nhom_vat_tu.Size = New System.Drawing.Size(841, 20)
        Me.nhom_vat_tu.TabIndex = 8
        Me.nhom_vat_tu.TextBoxWidth = 120
        Me.nhom_vat_tu.ty_gia = 0.0!
        '
        'ma_kh
        '
        Me.ma_kh.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_kh.Location = New System.Drawing.Point(20, 82)
        Me.ma_kh.Name = "ma_kh"
        Me.ma_kh.Set_Type = "ma_kh"
        Me.ma_kh.Setlbl_Text = "Mã khách hàng"
        Me.ma_kh.Setlbl_Width = 120
        Me.ma_kh.Size = New System.Drawing.Size(841, 20)
        Me.ma_kh.TabIndex = 3
        Me.ma_kh.TextBoxWidth = 120
        Me.ma_kh.ty_gia = 0.0!
        '
        'NHOM_KH
        '
        Me.NHOM_KH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NHOM_KH.Location = New System.Drawing.Point(20, 103)
        Me.NHOM_KH.Name = "NHOM_KH"
        Me.NHOM_KH.Set_Type = "nhom_khach_hang"
        Me.NHOM_KH.Setlbl_Text = "Mã nhóm khách hàng"
        Me.NHOM_KH.Setlbl_Width = 120
        Me.NHOM_KH.Size = New System.Drawing.Size(841, 20)
        Me.NHOM_KH.TabIndex = 4
        Me.NHOM_KH.TextBoxWidth = 120
        Me.NHOM_KH.ty_gia = 0.0!
        '
        'tk_no
        '
        Me.tk_no.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tk_no.Location = New System.Drawing.Point(20, 208)
        Me.tk_no.Name = "tk_no"
        Me.tk_no.Set_AcceptPublicValue = False
        Me.tk_no.Set_Select_tk_tonghop = True
        Me.tk_no.Set_Type = "ma_tk"
        Me.tk_no.Setlbl_Text = "Tài khoản nợ"
        Me.tk_no.Setlbl_Width = 120
        Me.tk_no.Size = New System.Drawing.Size(838, 20)
        Me.tk_no.TabIndex = 9
        Me.tk_no.TextBoxWidth = 120
        Me.tk_no.ty_gia = 0.0!
        '
        'Release
        '
        Me.Release.AutoSize = True
        Me.Release.Location = New System.Drawing.Point(136, 334)
        Me.Release.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Release.Name = "Release"
        Me.Release.Size = New System.Drawing.Size(497, 104)
        Me.Release.TabIndex = 12
        '
        'ma_vv
        '
        Me.ma_vv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_vv.Location = New System.Drawing.Point(20, 271)
        Me.ma_vv.Name = "ma_vv"
        Me.ma_vv.Set_DefaultFilter = Nothing
        Me.ma_vv.Set_Type = "ma_vv"
        Me.ma_vv.Setlbl_Text = "Mã vụ việc"
        Me.ma_vv.Setlbl_Width = 120
        Me.ma_vv.Size = New System.Drawing.Size(841, 20)
        Me.ma_vv.TabIndex = 11
        Me.ma_vv.TextBoxWidth = 120
        Me.ma_vv.ty_gia = 0.0!
        '
        'ma_km
        '
        Me.ma_km.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_km.Location = New System.Drawing.Point(20, 250)
        Me.ma_km.Name = "ma_km"
        Me.ma_km.Set_DefaultFilter = Nothing
        Me.ma_km.Set_Type = "ma_km"
        Me.ma_km.Setlbl_Text = "Mã khoản mục"
        Me.ma_km.Setlbl_Width = 120
        Me.ma_km.Size = New System.Drawing.Size(841, 20)
        Me.ma_km.TabIndex = 10
        Me.ma_km.TextBoxWidth = 120
        Me.ma_km.ty_gia = 0.0!
        '
        'LoHang_ID
        '
        Me.LoHang_ID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LoHang_ID.Location = New System.Drawing.Point(20, 292)
        Me.LoHang_ID.Name = "LoHang_ID"
        Me.LoHang_ID.Set_DefaultFilter = Nothing
        Me.LoHang_ID.Set_Type = "LoHang_ID"
        Me.LoHang_ID.Setlbl_Text = "Mã lô hàng"
        Me.LoHang_ID.Setlbl_Width = 120
        Me.LoHang_ID.Size = New System.Drawing.Size(841, 20)
        Me.LoHang_ID.TabIndex = 12
        Me.LoHang_ID.TextBoxWidth = 120
        Me.LoHang_ID.ty_gia = 0.0!
        '
        'tk_co
        '
        Me.tk_co.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tk_co.Location = New System.Drawing.Point(20, 229)
        Me.tk_co.Name = "tk_co"
        Me.tk_co.Set_AcceptPublicValue = False
        Me.tk_co.Set_Select_tk_tonghop = True
        Me.tk_co.Set_Type = "ma_tk"
        Me.tk_co.Setlbl_Text = "Tài khoản có"
        Me.tk_co.Setlbl_Width = 120
        Me.tk_co.Size = New System.Drawing.Size(837, 20)
        Me.tk_co.TabIndex = 10
        Me.tk_co.TextBoxWidth = 120
        Me.tk_co.ty_gia = 0.0!
        '
        'frmTH_Hang_nhap_Hang_xuat
        '
        Me.ClientSize = New System.Drawing.Size(869, 545)
        Me.Controls.Add(Me.tk_co)
        Me.Controls.Add(Me.LoHang_ID)
        Me.Controls.Add(Me.ma_vv)
        Me.Controls.Add(Me.ma_km)
        Me.Controls.Add(Me.Release)
        Me.Controls.Add(Me.tk_no)
        Me.Controls.Add(Me.ma_kh)
        Me.Controls.Add(Me.NHOM_KH)
        Me.Controls.Add(Me.nhom_vat_tu)
        Me.Controls.Add(Me.nhom_kho)
        Me.Controls.Add(Me.ma_kho)
        Me.Controls.Add(Me.madvcs)
        Me.Controls.Add(Me.den_ngay)
        Me.Controls.Add(Me.tu_ngay)
        Me.Controls.Add(Me.BtnOK_Cancel1)
        Me.Controls.Add(Me.ma_vt)
        Me.Name = "frmTH_Hang_nhap_Hang_xuat"
        Me.WindowStateShowDefault = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents nhom_kho As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_kho As MELREMEX.Controls.ctlLookup
    Friend WithEvents madvcs As MELREMEX.Controls.ctlLookup
    Friend WithEvents den_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents tu_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents BtnOK_Cancel1 As MELREMEX.Controls.btnOK_Cancel
    Friend WithEvents ma_vt As MELREMEX.Controls.ctlLookup
    Friend WithEvents nhom_vat_tu As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_kh As MELREMEX.Controls.ctlLookup
    Friend WithEvents NHOM_KH As MELREMEX.Controls.ctlLookup
    Friend WithEvents tk_no As MELREMEX.Controls.ctlLookup
    Friend WithEvents Release As MELREMEX.Controls.ctlRelease
    Friend WithEvents ma_vv As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_km As MELREMEX.Controls.ctlLookup
    Friend WithEvents LoHang_ID As MELREMEX.Controls.ctlLookup
    Friend WithEvents tk_co As MELREMEX.Controls.ctlLookup
End Class
