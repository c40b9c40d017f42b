<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTH_Can_doi_ps_theo_ngay
    Inherits MELREMEX.Controls.BaseForm

    'Overrides dispose to clean up the component list.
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
        Me.nhom_khach_hang = New MELREMEX.Controls.ctlLookup
        Me.ma_kh = New MELREMEX.Controls.ctlLookup
        Me.ma_vv = New MELREMEX.Controls.ctlLookup
        Me.ma_km = New MELREMEX.Controls.ctlLookup
        Me.madvcs = New MELREMEX.Controls.ctlLookup
        Me.tu_ngay = New MELREMEX.Controls.dtpBase
        Me.BtnOK_Cancel1 = New MELREMEX.Controls.btnOK_Cancel
        Me.den_ngay = New MELREMEX.Controls.dtpBase
        Me.ma_tk = New MELREMEX.Controls.ctlLookup
        Me.tbc = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.ma_nt = New MELREMEX.Controls.ctlLookup
        Me.Release = New MELREMEX.Controls.ctlRelease
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lst = New MELREMEX.Controls.lstListView
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.lstDetail1 = New MELREMEX.Controls.lstListView
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.lstDetail2 = New MELREMEX.Controls.lstListView
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.lst_tk = New MELREMEX.Controls.lstListView
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.lst_tk_Detail = New MELREMEX.Controls.lstListView
        Me.tbc.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.SuspendLayout()
        '
        'nhom_khach_hang
        '
        Me.nhom_khach_hang.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nhom_khach_hang.Location = New System.Drawing.Point(13, 179)
        Me.nhom_khach_hang.Name = "nhom_khach_hang"
        Me.nhom_khach_hang.Set_Type = "nhom_khach_hang"
        Me.nhom_khach_hang.Setlbl_Text = "Mã nhóm kh"
        Me.nhom_khach_hang.Setlbl_Width = 120
        Me.nhom_khach_hang.Size = New System.Drawing.Size(723, 20)
        Me.nhom_khach_hang.TabIndex = 7
        Me.nhom_khach_hang.TextBoxWidth = 150
        Me.nhom_khach_hang.ty_gia = 0
        '
        'ma_kh
        '
        Me.ma_kh.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_kh.Location = New System.Drawing.Point(13, 158)
        Me.ma_kh.Name = "ma_kh"
        Me.ma_kh.Set_DefaultFilter = Nothing
        Me.ma_kh.Set_Type = "ma_kh"
        Me.ma_kh.Setlbl_Text = "Mã khách hàng"
        Me.ma_kh.Setlbl_Width = 120
        Me.ma_kh.Size = New System.Drawing.Size(723, 20)
        Me.ma_kh.TabIndex = 6
        Me.ma_kh.TextBoxWidth = 150
        Me.ma_kh.ty_gia = 0
        '
        'ma_vv
        '
        Me.ma_vv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_vv.Location = New System.Drawing.Point(13, 137)
        Me.ma_vv.Name = "ma_vv"
        Me.ma_vv.Set_DefaultFilter = Nothing
        Me.ma_vv.Set_Type = "ma_vv"
        Me.ma_vv.Setlbl_Text = "Mã vụ việc"
        Me.ma_vv.Setlbl_Width = 120
        Me.ma_vv.Size = New System.Drawing.Size(723, 20)
        Me.ma_vv.TabIndex = 5
        Me.ma_vv.TextBoxWidth = 150
        Me.ma_vv.ty_gia = 0
        '
        'ma_km
        '
        Me.ma_km.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_km.Location = New System.Drawing.Point(13, 116)
        Me.ma_km.Name = "ma_km"
        Me.ma_km.Set_DefaultFilter = Nothing
        Me.ma_km.Set_Type = "ma_km"
        Me.ma_km.Setlbl_Text = "Mã khoản mục"
        Me.ma_km.Setlbl_Width = 120
        Me.ma_km.Size = New System.Drawing.Size(723, 20)
        Me.ma_km.TabIndex = 4
        Me.ma_km.TextBoxWidth = 150
        Me.ma_km.ty_gia = 0
        '
        'madvcs
        '
        Me.madvcs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.madvcs.Location = New System.Drawing.Point(13, 32)
        Me.madvcs.Name = "madvcs"
        Me.madvcs.Set_DefaultFilter = Nothing
        Me.madvcs.Set_Type = "madvcs"
        Me.madvcs.Setlbl_Text = "Mã đơn vị"
        Me.madvcs.Setlbl_Width = 120
        Me.madvcs.Size = New System.Drawing.Size(723, 20)
        Me.madvcs.TabIndex = 0
        Me.madvcs.TextBoxWidth = 150
        Me.madvcs.ty_gia = 0
        '
        'tu_ngay
        '
        Me.tu_ngay.FormatDate = CType(0, MELREMEX.Coms.Date_Type)
        Me.tu_ngay.Location = New System.Drawing.Point(13, 53)
        Me.tu_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.tu_ngay.Name = "tu_ngay"
        Me.tu_ngay.Set_lblText = "Từ ngày"
        Me.tu_ngay.Setdtp_Style = CType(2, MELREMEX.Controls.Dtp_Style)
        Me.tu_ngay.Setlbl_Width = 120
        Me.tu_ngay.Size = New System.Drawing.Size(268, 20)
        Me.tu_ngay.TabIndex = 1
        Me.tu_ngay.Value = New Date(2007, 11, 1, 0, 0, 0, 0)
        '
        'BtnOK_Cancel1
        '
        Me.BtnOK_Cancel1.Location = New System.Drawing.Point(130, 325)
        Me.BtnOK_Cancel1.Name = "BtnOK_Cancel1"
        Me.BtnOK_Cancel1.Size = New System.Drawing.Size(136, 24)
        Me.BtnOK_Cancel1.TabIndex = 10
        '
        'den_ngay
        '
        Me.den_ngay.FormatDate = CType(0, MELREMEX.Coms.Date_Type)
        Me.den_ngay.Location = New System.Drawing.Point(13, 74)
        Me.den_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.den_ngay.Name = "den_ngay"
        Me.den_ngay.Set_lblText = "Đến ngày"
        Me.den_ngay.Setdtp_Style = CType(3, MELREMEX.Controls.Dtp_Style)
        Me.den_ngay.Setlbl_Width = 120
        Me.den_ngay.Size = New System.Drawing.Size(268, 20)
        Me.den_ngay.TabIndex = 2
        Me.den_ngay.Value = New Date(2007, 11, 6, 0, 0, 0, 0)
        '
        'ma_tk
        '
        Me.ma_tk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_tk.Location = New System.Drawing.Point(13, 95)
        Me.ma_tk.Name = "ma_tk"
        Me.ma_tk.Set_AllowEmpty = False
        Me.ma_tk.Set_Select_tk_tonghop = True
        Me.ma_tk.Set_Type = "ma_tk"
        Me.ma_tk.Setlbl_Text = "Mã tài khoản"
        Me.ma_tk.Setlbl_Width = 120
        Me.ma_tk.Size = New System.Drawing.Size(723, 20)
        Me.ma_tk.TabIndex = 3
        Me.ma_tk.TextBoxWidth = 150
        Me.ma_tk.ty_gia = 0
        '
        'tbc
        '
        Me.tbc.Controls.Add(Me.TabPage1)
        Me.tbc.Controls.Add(Me.TabPage2)
        Me.tbc.Controls.Add(Me.TabPage4)
        Me.tbc.Controls.Add(Me.TabPage5)
        Me.tbc.Controls.Add(Me.TabPage3)
        Me.tbc.Controls.Add(Me.TabPage6)
        Me.tbc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbc.Location = New System.Drawing.Point(0, 0)
        Me.tbc.Margin = New System.Windows.Forms.Padding(0)
        Me.tbc.Multiline = True
        Me.tbc.Name = "tbc"
        Me.tbc.Padding = New System.Drawing.Point(0, 0)
        Me.tbc.SelectedIndex = 0
        Me.tbc.Size = New System.Drawing.Size(783, 465)
        Me.tbc.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ma_nt)
        Me.TabPage1.Controls.Add(Me.Release)
        Me.TabPage1.Controls.Add(Me.madvcs)
        Me.TabPage1.Controls.Add(Me.ma_tk)
        Me.TabPage1.Controls.Add(Me.den_ngay)
        Me.TabPage1.Controls.Add(Me.nhom_khach_hang)
        Me.TabPage1.Controls.Add(Me.BtnOK_Cancel1)
        Me.TabPage1.Controls.Add(Me.ma_kh)
        Me.TabPage1.Controls.Add(Me.tu_ngay)
        Me.TabPage1.Controls.Add(Me.ma_vv)
        Me.TabPage1.Controls.Add(Me.ma_km)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(775, 439)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Tham số"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ma_nt
        '
        Me.ma_nt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_nt.Location = New System.Drawing.Point(13, 200)
        Me.ma_nt.Name = "ma_nt"
        Me.ma_nt.Set_Type = "ma_nt"
        Me.ma_nt.Setlbl_Text = "Mã tiền tệ"
        Me.ma_nt.Setlbl_Width = 120
        Me.ma_nt.Size = New System.Drawing.Size(723, 20)
        Me.ma_nt.TabIndex = 8
        Me.ma_nt.TextBoxWidth = 150
        Me.ma_nt.ty_gia = 0
        '
        'Release
        '
        Me.Release.AutoSize = True
        Me.Release.Location = New System.Drawing.Point(127, 228)
        Me.Release.Name = "Release"
        Me.Release.Size = New System.Drawing.Size(343, 69)
        Me.Release.TabIndex = 9
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lst)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(775, 439)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Xem báo cáo"
        Me.TabPage2.UseVisualStyleBackColor = True
        Me.TabPage2.Visible = False
        '
        'lst
        '
        Me.lst.AllowColumnReorder = True
        Me.lst.AutoArrange = False
        Me.lst.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst.FullRowSelect = True
        Me.lst.Get_SetFormatDate = CType(0, MELREMEX.Coms.Date_Type)
        Me.lst.GridLines = True
        Me.lst.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Clickable
        Me.lst.HideSelection = False
        Me.lst.Location = New System.Drawing.Point(0, 0)
        Me.lst.Margin = New System.Windows.Forms.Padding(0)
        Me.lst.Name = "lst"
        Me.lst.ShowGroups = False
        Me.lst.ShowItemToolTips = True
        Me.lst.Size = New System.Drawing.Size(775, 439)
        Me.lst.Strikeout_FielName = ""
        Me.lst.TabIndex = 1
        Me.lst.UseCompatibleStateImageBehavior = False
        Me.lst.View = System.Windows.Forms.View.Details
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.lstDetail1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(775, 439)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Chi tiết 1 ngày nhóm theo mã khách"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'lstDetail1
        '
        Me.lstDetail1.AllowColumnReorder = True
        Me.lstDetail1.AutoArrange = False
        Me.lstDetail1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstDetail1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDetail1.FullRowSelect = True
        Me.lstDetail1.Get_SetFormatDate = CType(0, MELREMEX.Coms.Date_Type)
        Me.lstDetail1.GridLines = True
        Me.lstDetail1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Clickable
        Me.lstDetail1.HideSelection = False
        Me.lstDetail1.Location = New System.Drawing.Point(0, 0)
        Me.lstDetail1.Margin = New System.Windows.Forms.Padding(0)
        Me.lstDetail1.Name = "lstDetail1"
        Me.lstDetail1.ShowGroups = False
        Me.lstDetail1.ShowItemToolTips = True
        Me.lstDetail1.Size = New System.Drawing.Size(775, 439)
        Me.lstDetail1.Strikeout_FielName = ""
        Me.lstDetail1.TabIndex = 0
        Me.lstDetail1.UseCompatibleStateImageBehavior = False
        Me.lstDetail1.View = System.Windows.Forms.View.Details
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.lstDetail2)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(775, 439)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Chi tiết 1 ngày, 1 mã khách"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'lstDetail2
        '
        Me.lstDetail2.AllowColumnReorder = True
        Me.lstDetail2.AutoArrange = False
        Me.lstDetail2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstDetail2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDetail2.FullRowSelect = True
        Me.lstDetail2.Get_SetFormatDate = CType(0, MELREMEX.Coms.Date_Type)
        Me.lstDetail2.GridLines = True
        Me.lstDetail2.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Clickable
        Me.lstDetail2.HideSelection = False
        Me.lstDetail2.Location = New System.Drawing.Point(0, 0)
        Me.lstDetail2.Margin = New System.Windows.Forms.Padding(0)
        Me.lstDetail2.Name = "lstDetail2"
        Me.lstDetail2.ShowGroups = False
        Me.lstDetail2.ShowItemToolTips = True
        Me.lstDetail2.Size = New System.Drawing.Size(775, 439)
        Me.lstDetail2.Strikeout_FielName = ""
        Me.lstDetail2.TabIndex = 1
        Me.lstDetail2.UseCompatibleStateImageBehavior = False
        Me.lstDetail2.View = System.Windows.Forms.View.Details
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lst_tk)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(775, 439)
        Me.TabPage3.TabIndex = 5
        Me.TabPage3.Text = "Chi tiết 1 ngày nhóm theo tk đối ứng"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'lst_tk
        '
        Me.lst_tk.AllowColumnReorder = True
        Me.lst_tk.AutoArrange = False
        Me.lst_tk.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lst_tk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst_tk.FullRowSelect = True
        Me.lst_tk.Get_SetFormatDate = CType(0, MELREMEX.Coms.Date_Type)
        Me.lst_tk.GridLines = True
        Me.lst_tk.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Clickable
        Me.lst_tk.HideSelection = False
        Me.lst_tk.Location = New System.Drawing.Point(0, 0)
        Me.lst_tk.Margin = New System.Windows.Forms.Padding(0)
        Me.lst_tk.Name = "lst_tk"
        Me.lst_tk.ShowGroups = False
        Me.lst_tk.ShowItemToolTips = True
        Me.lst_tk.Size = New System.Drawing.Size(775, 439)
        Me.lst_tk.Strikeout_FielName = ""
        Me.lst_tk.TabIndex = 2
        Me.lst_tk.UseCompatibleStateImageBehavior = False
        Me.lst_tk.View = System.Windows.Forms.View.Details
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.lst_tk_Detail)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(775, 439)
        Me.TabPage6.TabIndex = 6
        Me.TabPage6.Text = "Chi tiết 1 ngày, 1 tài khoản"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'lst_tk_Detail
        '
        Me.lst_tk_Detail.AllowColumnReorder = True
        Me.lst_tk_Detail.AutoArrange = False
        Me.lst_tk_Detail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lst_tk_Detail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst_tk_Detail.FullRowSelect = True
        Me.lst_tk_Detail.Get_SetFormatDate = CType(0, MELREMEX.Coms.Date_Type)
        Me.lst_tk_Detail.GridLines = True
        Me.lst_tk_Detail.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Clickable
        Me.lst_tk_Detail.HideSelection = False
        Me.lst_tk_Detail.Location = New System.Drawing.Point(0, 0)
        Me.lst_tk_Detail.Margin = New System.Windows.Forms.Padding(0)
        Me.lst_tk_Detail.Name = "lst_tk_Detail"
        Me.lst_tk_Detail.ShowGroups = False
        Me.lst_tk_Detail.ShowItemToolTips = True
        Me.lst_tk_Detail.Size = New System.Drawing.Size(775, 439)
        Me.lst_tk_Detail.Strikeout_FielName = ""
        Me.lst_tk_Detail.TabIndex = 3
        Me.lst_tk_Detail.UseCompatibleStateImageBehavior = False
        Me.lst_tk_Detail.View = System.Windows.Forms.View.Details
        '
        'frmTH_Can_doi_ps_theo_ngay
        '
        Me.ClientSize = New System.Drawing.Size(783, 465)
        Me.Controls.Add(Me.tbc)
        Me.Get_Set_ReportForm = True
        Me.Name = "frmTH_Can_doi_ps_theo_ngay"
        Me.tbc.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents nhom_khach_hang As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_kh As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_vv As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_km As MELREMEX.Controls.ctlLookup
    Friend WithEvents madvcs As MELREMEX.Controls.ctlLookup
    Friend WithEvents tu_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents BtnOK_Cancel1 As MELREMEX.Controls.btnOK_Cancel
    Friend WithEvents den_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents ma_tk As MELREMEX.Controls.ctlLookup
    Friend WithEvents tbc As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lst As MELREMEX.Controls.lstListView
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents lstDetail1 As MELREMEX.Controls.lstListView
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents lstDetail2 As MELREMEX.Controls.lstListView
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents lst_tk As MELREMEX.Controls.lstListView
    Friend WithEvents lst_tk_Detail As MELREMEX.Controls.lstListView
    Friend WithEvents Release As MELREMEX.Controls.ctlRelease
    Friend WithEvents ma_nt As MELREMEX.Controls.ctlLookup

End Class
