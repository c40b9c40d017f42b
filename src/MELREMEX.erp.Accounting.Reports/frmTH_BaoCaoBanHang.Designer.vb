<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTH_BaoCaoBanHang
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
        Me.LoHang_ID = New MELREMEX.Controls.ctlLookup
        Me.ma_kho = New MELREMEX.Controls.ctlLookup
        Me.Release = New MELREMEX.Controls.ctlRelease
        Me.ma_kh = New MELREMEX.Controls.ctlLookup
        Me.nhom_vat_tu = New MELREMEX.Controls.ctlLookup
        Me.madvcs = New MELREMEX.Controls.ctlLookup
        Me.ma_vt = New MELREMEX.Controls.ctlLookup
        Me.den_ngay = New MELREMEX.Controls.dtpBase
        Me.tu_ngay = New MELREMEX.Controls.dtpBase
        Me.BtnOK_Cancel1 = New MELREMEX.Controls.btnOK_Cancel
        Me.SuspendLayout()
        '
        'LoHang_ID
        '
        Me.LoHang_ID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LoHang_ID.Location = New System.Drawing.Point(18, 211)
        Me.LoHang_ID.Name = "LoHang_ID"
        Me.LoHang_ID.Set_DefaultFilter = Nothing
        Me.LoHang_ID.Set_Type = "LoHang_ID"
        Me.LoHang_ID.Setlbl_Text = "Mã lô hàng"
        Me.LoHang_ID.Setlbl_Width = 120
        Me.LoHang_ID.Size = New System.Drawing.Size(680, 20)
        Me.LoHang_ID.TabIndex = 25
        Me.LoHang_ID.TextBoxWidth = 120
        Me.LoHang_ID.ty_gia = 0
        '
        'ma_kho
        '
        Me.ma_kho.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_kho.Location = New System.Drawing.Point(18, 190)
        Me.ma_kho.Name = "ma_kho"
        Me.ma_kho.Set_DefaultFilter = Nothing
        Me.ma_kho.Set_Type = "ma_kho"
        Me.ma_kho.Setlbl_Text = "Mã kho"
        Me.ma_kho.Setlbl_Width = 120
        Me.ma_kho.Size = New System.Drawing.Size(680, 20)
        Me.ma_kho.TabIndex = 24
        Me.ma_kho.TextBoxWidth = 120
        Me.ma_kho.ty_gia = 0
        '
        'Release
        '
        Me.Release.AutoSize = True
        Me.Release.Location = New System.Drawing.Point(136, 280)
        Me.Release.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Release.Name = "Release"
        Me.Release.Size = New System.Drawing.Size(497, 104)
        Me.Release.TabIndex = 22
        '
        'ma_kh
        '
        Me.ma_kh.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_kh.Location = New System.Drawing.Point(18, 125)
        Me.ma_kh.Name = "ma_kh"
        Me.ma_kh.Set_Type = "ma_kh"
        Me.ma_kh.Setlbl_Text = "Mã khách hàng"
        Me.ma_kh.Setlbl_Width = 120
        Me.ma_kh.Size = New System.Drawing.Size(680, 20)
        Me.ma_kh.TabIndex = 19
        Me.ma_kh.TextBoxWidth = 120
        Me.ma_kh.ty_gia = 0
        '
        'nhom_vat_tu
        '
        Me.nhom_vat_tu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nhom_vat_tu.Location = New System.Drawing.Point(18, 168)
        Me.nhom_vat_tu.Name = "nhom_vat_tu"
        Me.nhom_vat_tu.Set_Type = "nhom_vat_tu"
        Me.nhom_vat_tu.Setlbl_Text = "Mã nhóm hàng"
        Me.nhom_vat_tu.Setlbl_Width = 120
        Me.nhom_vat_tu.Size = New System.Drawing.Size(680, 26)
        Me.nhom_vat_tu.TabIndex = 21
        Me.nhom_vat_tu.TextBoxWidth = 120
        Me.nhom_vat_tu.ty_gia = 0
        '
        'madvcs
        '
        Me.madvcs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.madvcs.Location = New System.Drawing.Point(18, 62)
        Me.madvcs.Name = "madvcs"
        Me.madvcs.Set_DefaultFilter = Nothing
        Me.madvcs.Set_Type = "madvcs"
        Me.madvcs.Setlbl_Text = "Mã đơn vị"
        Me.madvcs.Setlbl_Width = 120
        Me.madvcs.Size = New System.Drawing.Size(680, 20)
        Me.madvcs.TabIndex = 16
        Me.madvcs.TextBoxWidth = 120
        Me.madvcs.ty_gia = 0
        '
        'ma_vt
        '
        Me.ma_vt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_vt.Location = New System.Drawing.Point(18, 147)
        Me.ma_vt.Name = "ma_vt"
        Me.ma_vt.Set_Type = "ma_vt"
        Me.ma_vt.Setlbl_Text = "Mã hàng"
        Me.ma_vt.Setlbl_Width = 120
        Me.ma_vt.Size = New System.Drawing.Size(680, 20)
        Me.ma_vt.TabIndex = 20
        Me.ma_vt.TextBoxWidth = 120
        Me.ma_vt.ty_gia = 0
        '
        'den_ngay
        '
        Me.den_ngay.Location = New System.Drawing.Point(18, 104)
        Me.den_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.den_ngay.Name = "den_ngay"
        Me.den_ngay.Set_lblText = "Đến ngày"
        Me.den_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.DTP_MonthYearEnd
        Me.den_ngay.Setlbl_Width = 120
        Me.den_ngay.Size = New System.Drawing.Size(219, 20)
        Me.den_ngay.TabIndex = 18
        Me.den_ngay.Value = New Date(2007, 11, 6, 0, 0, 0, 0)
        '
        'tu_ngay
        '
        Me.tu_ngay.Location = New System.Drawing.Point(18, 83)
        Me.tu_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.tu_ngay.Name = "tu_ngay"
        Me.tu_ngay.Set_lblText = "Bán hàng từ"
        Me.tu_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.DTP_MonthYear
        Me.tu_ngay.Setlbl_Width = 120
        Me.tu_ngay.Size = New System.Drawing.Size(219, 20)
        Me.tu_ngay.TabIndex = 17
        Me.tu_ngay.Value = New Date(2007, 11, 1, 0, 0, 0, 0)
        '
        'BtnOK_Cancel1
        '
        Me.BtnOK_Cancel1.Location = New System.Drawing.Point(136, 451)
        Me.BtnOK_Cancel1.Name = "BtnOK_Cancel1"
        Me.BtnOK_Cancel1.Size = New System.Drawing.Size(142, 24)
        Me.BtnOK_Cancel1.TabIndex = 23
        '
        'frmTH_BaoCaoBanHang
        '
        Me.ClientSize = New System.Drawing.Size(717, 537)
        Me.Controls.Add(Me.LoHang_ID)
        Me.Controls.Add(Me.ma_kho)
        Me.Controls.Add(Me.Release)
        Me.Controls.Add(Me.ma_kh)
        Me.Controls.Add(Me.nhom_vat_tu)
        Me.Controls.Add(Me.madvcs)
        Me.Controls.Add(Me.ma_vt)
        Me.Controls.Add(Me.den_ngay)
        Me.Controls.Add(Me.tu_ngay)
        Me.Controls.Add(Me.BtnOK_Cancel1)
        Me.Name = "frmTH_BaoCaoBanHang"
        Me.SingleShow = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LoHang_ID As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_kho As MELREMEX.Controls.ctlLookup
    Friend WithEvents Release As MELREMEX.Controls.ctlRelease
    Friend WithEvents ma_kh As MELREMEX.Controls.ctlLookup
    Friend WithEvents nhom_vat_tu As MELREMEX.Controls.ctlLookup
    Friend WithEvents madvcs As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_vt As MELREMEX.Controls.ctlLookup
    Friend WithEvents den_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents tu_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents BtnOK_Cancel1 As MELREMEX.Controls.btnOK_Cancel
End Class
