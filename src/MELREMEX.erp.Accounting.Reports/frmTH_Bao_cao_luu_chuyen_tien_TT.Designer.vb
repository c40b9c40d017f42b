<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTH_Bao_cao_luu_chuyen_tien_TT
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
    Friend WithEvents madvcs As MELREMEX.Controls.ctlLookup
    Friend WithEvents tu_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents BtnOK_Cancel1 As MELREMEX.Controls.btnOK_Cancel
    Friend WithEvents dau_ky_truoc As MELREMEX.Controls.dtpBase
    Friend WithEvents Release As MELREMEX.Controls.ctlRelease
    Friend WithEvents cuoi_ky_truoc As MELREMEX.Controls.dtpBase
    Friend WithEvents den_ngay As MELREMEX.Controls.dtpBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.madvcs = New MELREMEX.Controls.ctlLookup
        Me.tu_ngay = New MELREMEX.Controls.dtpBase
        Me.BtnOK_Cancel1 = New MELREMEX.Controls.btnOK_Cancel
        Me.den_ngay = New MELREMEX.Controls.dtpBase
        Me.dau_ky_truoc = New MELREMEX.Controls.dtpBase
        Me.Release = New MELREMEX.Controls.ctlRelease
        Me.cuoi_ky_truoc = New MELREMEX.Controls.dtpBase
        Me.SuspendLayout()
        '
        'madvcs
        '
        Me.madvcs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.madvcs.Location = New System.Drawing.Point(33, 12)
        Me.madvcs.Name = "madvcs"
        Me.madvcs.Set_DefaultFilter = Nothing
        Me.madvcs.Set_Type = "madvcs"
        Me.madvcs.Setlbl_Text = "Mã đơn vị cơ sở"
        Me.madvcs.Setlbl_Width = 120
        Me.madvcs.Size = New System.Drawing.Size(561, 20)
        Me.madvcs.TabIndex = 0
        Me.madvcs.TextBoxWidth = 120
        Me.madvcs.ty_gia = 0R
        '
        'tu_ngay
        '
        Me.tu_ngay.FormatDate = MELREMEX.Coms.Date_Type.ngay_thang_nam
        Me.tu_ngay.Location = New System.Drawing.Point(33, 34)
        Me.tu_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.tu_ngay.Name = "tu_ngay"
        Me.tu_ngay.Set_lblText = "Từ ngày"
        Me.tu_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.save_date
        Me.tu_ngay.Setlbl_Width = 120
        Me.tu_ngay.Size = New System.Drawing.Size(239, 20)
        Me.tu_ngay.TabIndex = 1
        Me.tu_ngay.Value = New Date(2006, 2, 1, 0, 0, 0, 0)
        '
        'BtnOK_Cancel1
        '
        Me.BtnOK_Cancel1.Location = New System.Drawing.Point(461, 229)
        Me.BtnOK_Cancel1.Name = "BtnOK_Cancel1"
        Me.BtnOK_Cancel1.Size = New System.Drawing.Size(130, 24)
        Me.BtnOK_Cancel1.TabIndex = 6
        '
        'den_ngay
        '
        Me.den_ngay.FormatDate = MELREMEX.Coms.Date_Type.ngay_thang_nam
        Me.den_ngay.Location = New System.Drawing.Point(33, 56)
        Me.den_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.den_ngay.Name = "den_ngay"
        Me.den_ngay.Set_lblText = "Đến ngày"
        Me.den_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.luu
        Me.den_ngay.Setlbl_Width = 120
        Me.den_ngay.Size = New System.Drawing.Size(239, 20)
        Me.den_ngay.TabIndex = 2
        Me.den_ngay.Value = New Date(2006, 2, 27, 0, 0, 0, 0)
        '
        'dau_ky_truoc
        '
        Me.dau_ky_truoc.FormatDate = MELREMEX.Coms.Date_Type.ngay_thang_nam
        Me.dau_ky_truoc.Location = New System.Drawing.Point(33, 85)
        Me.dau_ky_truoc.Margin = New System.Windows.Forms.Padding(0)
        Me.dau_ky_truoc.Name = "dau_ky_truoc"
        Me.dau_ky_truoc.Set_lblText = "Ngày đầu kỳ trước"
        Me.dau_ky_truoc.Setdtp_Style = MELREMEX.Controls.Dtp_Style.rp_Dau_ky
        Me.dau_ky_truoc.Setlbl_Width = 120
        Me.dau_ky_truoc.Size = New System.Drawing.Size(239, 20)
        Me.dau_ky_truoc.Submit_Value = False
        Me.dau_ky_truoc.TabIndex = 3
        Me.dau_ky_truoc.Value = New Date(2006, 2, 27, 0, 0, 0, 0)
        '
        'Release
        '
        Me.Release.AutoSize = True
        Me.Release.Location = New System.Drawing.Point(33, 145)
        Me.Release.Name = "Release"
        Me.Release.Size = New System.Drawing.Size(343, 69)
        Me.Release.TabIndex = 5
        '
        'cuoi_ky_truoc
        '
        Me.cuoi_ky_truoc.FormatDate = MELREMEX.Coms.Date_Type.ngay_thang_nam
        Me.cuoi_ky_truoc.Location = New System.Drawing.Point(33, 105)
        Me.cuoi_ky_truoc.Margin = New System.Windows.Forms.Padding(0)
        Me.cuoi_ky_truoc.Name = "cuoi_ky_truoc"
        Me.cuoi_ky_truoc.Set_lblText = "Ngày cuối kỳ trước"
        Me.cuoi_ky_truoc.Setdtp_Style = MELREMEX.Controls.Dtp_Style.rp_Dau_ky
        Me.cuoi_ky_truoc.Setlbl_Width = 120
        Me.cuoi_ky_truoc.Size = New System.Drawing.Size(239, 20)
        Me.cuoi_ky_truoc.Submit_Value = False
        Me.cuoi_ky_truoc.TabIndex = 4
        Me.cuoi_ky_truoc.Value = New Date(2006, 2, 27, 0, 0, 0, 0)
        '
        'frmTH_Bao_cao_luu_chuyen_tien_TT
        '
        Me.ClientSize = New System.Drawing.Size(606, 284)
        Me.Controls.Add(Me.cuoi_ky_truoc)
        Me.Controls.Add(Me.Release)
        Me.Controls.Add(Me.dau_ky_truoc)
        Me.Controls.Add(Me.madvcs)
        Me.Controls.Add(Me.tu_ngay)
        Me.Controls.Add(Me.BtnOK_Cancel1)
        Me.Controls.Add(Me.den_ngay)
        Me.Name = "frmTH_Bao_cao_luu_chuyen_tien_TT"
        Me.WindowStateShowDefault = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
