<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmXoaDuLieu_ChuyenThanhSoDuDau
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
        Me.madvcs = New MELREMEX.Controls.ctlLookup
        Me.BtnOK_Cancel1 = New MELREMEX.Controls.btnOK_Cancel
        Me.tu_ngay = New MELREMEX.Controls.dtpBase
        Me.den_ngay = New MELREMEX.Controls.dtpBase
        Me.ngay_so_du = New MELREMEX.Controls.dtpBase
        Me.Label1 = New System.Windows.Forms.Label
        Me.ma_tk = New MELREMEX.Controls.ctlLookup
        Me.SuspendLayout()
        '
        'madvcs
        '
        Me.madvcs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.madvcs.Location = New System.Drawing.Point(40, 25)
        Me.madvcs.Name = "madvcs"
        Me.madvcs.Set_AllowEmpty = False
        Me.madvcs.Set_DefaultFilter = Nothing
        Me.madvcs.Set_Type = "madvcs"
        Me.madvcs.Setlbl_Text = "Mã đơn vị"
        Me.madvcs.Setlbl_Width = 140
        Me.madvcs.Size = New System.Drawing.Size(583, 20)
        Me.madvcs.TabIndex = 4
        Me.madvcs.TextBoxWidth = 100
        Me.madvcs.ty_gia = 0
        '
        'BtnOK_Cancel1
        '
        Me.BtnOK_Cancel1.Location = New System.Drawing.Point(181, 205)
        Me.BtnOK_Cancel1.Name = "BtnOK_Cancel1"
        Me.BtnOK_Cancel1.Size = New System.Drawing.Size(140, 24)
        Me.BtnOK_Cancel1.TabIndex = 23
        '
        'tu_ngay
        '
        Me.tu_ngay.FormatDate = MELREMEX.Coms.Date_Type.DateOnly
        Me.tu_ngay.Location = New System.Drawing.Point(40, 48)
        Me.tu_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.tu_ngay.Name = "tu_ngay"
        Me.tu_ngay.Set_lblText = "Từ ngày"
        Me.tu_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.dtp_Type1
        Me.tu_ngay.Setlbl_Width = 140
        Me.tu_ngay.Size = New System.Drawing.Size(243, 20)
        Me.tu_ngay.TabIndex = 24
        Me.tu_ngay.Value = New Date(2007, 11, 1, 0, 0, 0, 0)
        '
        'den_ngay
        '
        Me.den_ngay.FormatDate = MELREMEX.Coms.Date_Type.DateOnly
        Me.den_ngay.Location = New System.Drawing.Point(40, 69)
        Me.den_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.den_ngay.Name = "den_ngay"
        Me.den_ngay.Set_lblText = "Đến ngày"
        Me.den_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.dtp_Type4
        Me.den_ngay.Setlbl_Width = 140
        Me.den_ngay.Size = New System.Drawing.Size(243, 20)
        Me.den_ngay.TabIndex = 25
        Me.den_ngay.Value = New Date(2007, 11, 6, 0, 0, 0, 0)
        '
        'ngay_so_du
        '
        Me.ngay_so_du.FormatDate = MELREMEX.Coms.Date_Type.DateOnly
        Me.ngay_so_du.Location = New System.Drawing.Point(40, 128)
        Me.ngay_so_du.Margin = New System.Windows.Forms.Padding(0)
        Me.ngay_so_du.Name = "ngay_so_du"
        Me.ngay_so_du.Set_lblText = "Tạo số dư vào ngày"
        Me.ngay_so_du.Setdtp_Style = MELREMEX.Controls.Dtp_Style.dtp_Type4
        Me.ngay_so_du.Setlbl_Width = 140
        Me.ngay_so_du.Size = New System.Drawing.Size(243, 20)
        Me.ngay_so_du.TabIndex = 26
        Me.ngay_so_du.Value = New Date(2007, 11, 6, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(315, 128)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(204, 39)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Dữ liệu trong khoảng: Từ ngày, Đến ngày sẽ bị xóa" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Số dư sẽ được chuyển vào: Tạo số dư vào ng" & _
            "ày"
        '
        'ma_tk
        '
        Me.ma_tk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_tk.Location = New System.Drawing.Point(40, 106)
        Me.ma_tk.Name = "ma_tk"
        Me.ma_tk.Set_AllowEmpty = False
        Me.ma_tk.Set_Select_tk_tonghop = True
        Me.ma_tk.Set_Type = "ma_tk"
        Me.ma_tk.Setlbl_Text = "Tài khoản dư đầu kỳ"
        Me.ma_tk.Setlbl_Width = 140
        Me.ma_tk.Size = New System.Drawing.Size(583, 20)
        Me.ma_tk.TabIndex = 28
        Me.ma_tk.TextBoxWidth = 100
        Me.ma_tk.ty_gia = 0
        '
        'frmXoaDuLieu_ChuyenThanhSoDuDau
        '
        Me.ClientSize = New System.Drawing.Size(635, 259)
        Me.Controls.Add(Me.ma_tk)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ngay_so_du)
        Me.Controls.Add(Me.tu_ngay)
        Me.Controls.Add(Me.den_ngay)
        Me.Controls.Add(Me.BtnOK_Cancel1)
        Me.Controls.Add(Me.madvcs)
        Me.Name = "frmXoaDuLieu_ChuyenThanhSoDuDau"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents madvcs As MELREMEX.Controls.ctlLookup
    Friend WithEvents BtnOK_Cancel1 As MELREMEX.Controls.btnOK_Cancel
    Friend WithEvents tu_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents den_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents ngay_so_du As MELREMEX.Controls.dtpBase
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ma_tk As MELREMEX.Controls.ctlLookup
End Class
