<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial class frmTH_Bang_ke_chung_tu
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
        Me.tbc = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Release = New MELREMEX.Controls.ctlRelease()
        Me.tien1 = New MELREMEX.Controls.txtNumeric()
        Me.cbotien1 = New System.Windows.Forms.ComboBox()
        Me.lbltien1 = New System.Windows.Forms.Label()
        Me.tien = New MELREMEX.Controls.txtNumeric()
        Me.cbotien = New System.Windows.Forms.ComboBox()
        Me.lbltien = New System.Windows.Forms.Label()
        Me.lblMa_ct = New System.Windows.Forms.Label()
        Me.ma_ct = New MELREMEX.Controls.txtTextBox()
        Me.nhom_tk = New MELREMEX.Controls.ctlLookup()
        Me.nhom_khach_hang = New MELREMEX.Controls.ctlLookup()
        Me.ma_kh = New MELREMEX.Controls.ctlLookup()
        Me.ma_vv = New MELREMEX.Controls.ctlLookup()
        Me.ma_km = New MELREMEX.Controls.ctlLookup()
        Me.ma_tk = New MELREMEX.Controls.ctlLookup()
        Me.madvcs = New MELREMEX.Controls.ctlLookup()
        Me.tu_ngay = New MELREMEX.Controls.dtpBase()
        Me.BtnOK_Cancel1 = New MELREMEX.Controls.btnOK_Cancel()
        Me.den_ngay = New MELREMEX.Controls.dtpBase()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lst = New MELREMEX.Controls.lstListView()
        Me.tbc.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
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
        Me.tbc.Size = New System.Drawing.Size(822, 556)
        Me.tbc.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Release)
        Me.TabPage1.Controls.Add(Me.tien1)
        Me.TabPage1.Controls.Add(Me.cbotien1)
        Me.TabPage1.Controls.Add(Me.lbltien1)
        Me.TabPage1.Controls.Add(Me.tien)
        Me.TabPage1.Controls.Add(Me.cbotien)
        Me.TabPage1.Controls.Add(Me.lbltien)
        Me.TabPage1.Controls.Add(Me.lblMa_ct)
        Me.TabPage1.Controls.Add(Me.ma_ct)
        Me.TabPage1.Controls.Add(Me.nhom_tk)
        Me.TabPage1.Controls.Add(Me.nhom_khach_hang)
        Me.TabPage1.Controls.Add(Me.ma_kh)
        Me.TabPage1.Controls.Add(Me.ma_vv)
        Me.TabPage1.Controls.Add(Me.ma_km)
        Me.TabPage1.Controls.Add(Me.ma_tk)
        Me.TabPage1.Controls.Add(Me.madvcs)
        Me.TabPage1.Controls.Add(Me.tu_ngay)
        Me.TabPage1.Controls.Add(Me.BtnOK_Cancel1)
        Me.TabPage1.Controls.Add(Me.den_ngay)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(814, 530)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Khai báo tham số"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Release
        '
        Me.Release.AutoSize = True
        Me.Release.Location = New System.Drawing.Point(134, 314)
        Me.Release.Name = "Release"
        Me.Release.Size = New System.Drawing.Size(343, 69)
        Me.Release.TabIndex = 17
        '
        'tien1
        '
        Me.tien1.BackColor = System.Drawing.SystemColors.Window
        Me.tien1.formatNumeric = ""
        Me.tien1.Location = New System.Drawing.Point(237, 273)
        Me.tien1.MaxLength = 22
        Me.tien1.Name = "tien1"
        Me.tien1.Size = New System.Drawing.Size(101, 20)
        Me.tien1.TabIndex = 16
        Me.tien1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cbotien1
        '
        Me.cbotien1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbotien1.FormattingEnabled = True
        Me.cbotien1.Items.AddRange(New Object() {"=", ">", ">=", "<", "<=", "<>"})
        Me.cbotien1.Location = New System.Drawing.Point(137, 274)
        Me.cbotien1.Name = "cbotien1"
        Me.cbotien1.Size = New System.Drawing.Size(52, 21)
        Me.cbotien1.TabIndex = 15
        '
        'lbltien1
        '
        Me.lbltien1.Location = New System.Drawing.Point(17, 278)
        Me.lbltien1.Name = "lbltien1"
        Me.lbltien1.Size = New System.Drawing.Size(92, 20)
        Me.lbltien1.TabIndex = 14
        Me.lbltien1.Text = "Số tiền"
        '
        'tien
        '
        Me.tien.BackColor = System.Drawing.SystemColors.Window
        Me.tien.formatNumeric = ""
        Me.tien.Location = New System.Drawing.Point(237, 251)
        Me.tien.MaxLength = 22
        Me.tien.Name = "tien"
        Me.tien.Size = New System.Drawing.Size(101, 20)
        Me.tien.TabIndex = 13
        Me.tien.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cbotien
        '
        Me.cbotien.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbotien.FormattingEnabled = True
        Me.cbotien.Items.AddRange(New Object() {"=", ">", ">=", "<", "<=", "<>"})
        Me.cbotien.Location = New System.Drawing.Point(137, 251)
        Me.cbotien.Name = "cbotien"
        Me.cbotien.Size = New System.Drawing.Size(52, 21)
        Me.cbotien.TabIndex = 12
        '
        'lbltien
        '
        Me.lbltien.Location = New System.Drawing.Point(17, 255)
        Me.lbltien.Name = "lbltien"
        Me.lbltien.Size = New System.Drawing.Size(92, 20)
        Me.lbltien.TabIndex = 11
        Me.lbltien.Text = "Số tiền"
        '
        'lblMa_ct
        '
        Me.lblMa_ct.AutoSize = True
        Me.lblMa_ct.Location = New System.Drawing.Point(17, 232)
        Me.lblMa_ct.Name = "lblMa_ct"
        Me.lblMa_ct.Size = New System.Drawing.Size(67, 13)
        Me.lblMa_ct.TabIndex = 9
        Me.lblMa_ct.Text = "Mã chứng từ"
        '
        'ma_ct
        '
        Me.ma_ct.BackColor = System.Drawing.SystemColors.Window
        Me.ma_ct.Location = New System.Drawing.Point(137, 229)
        Me.ma_ct.MaxLength = 200
        Me.ma_ct.Name = "ma_ct"
        Me.ma_ct.Size = New System.Drawing.Size(100, 20)
        Me.ma_ct.TabIndex = 10
        '
        'nhom_tk
        '
        Me.nhom_tk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nhom_tk.Location = New System.Drawing.Point(17, 100)
        Me.nhom_tk.Name = "nhom_tk"
        Me.nhom_tk.Set_Select_tk_tonghop = True
        Me.nhom_tk.Set_Type = "nhom_tk"
        Me.nhom_tk.Setlbl_Text = "Mã nhóm tài khoản"
        Me.nhom_tk.Setlbl_Width = 120
        Me.nhom_tk.Size = New System.Drawing.Size(794, 20)
        Me.nhom_tk.TabIndex = 4
        Me.nhom_tk.TextBoxWidth = 150
        Me.nhom_tk.ty_gia = 0.0R
        '
        'nhom_khach_hang
        '
        Me.nhom_khach_hang.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nhom_khach_hang.Location = New System.Drawing.Point(17, 188)
        Me.nhom_khach_hang.Name = "nhom_khach_hang"
        Me.nhom_khach_hang.Set_Type = "nhom_khach_hang"
        Me.nhom_khach_hang.Setlbl_Text = "Nhóm khách hàng"
        Me.nhom_khach_hang.Setlbl_Width = 120
        Me.nhom_khach_hang.Size = New System.Drawing.Size(794, 20)
        Me.nhom_khach_hang.TabIndex = 8
        Me.nhom_khach_hang.TextBoxWidth = 150
        Me.nhom_khach_hang.ty_gia = 0.0R
        '
        'ma_kh
        '
        Me.ma_kh.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_kh.Location = New System.Drawing.Point(17, 166)
        Me.ma_kh.Name = "ma_kh"
        Me.ma_kh.Set_DefaultFilter = Nothing
        Me.ma_kh.Set_Type = "ma_kh"
        Me.ma_kh.Setlbl_Text = "Mã khách hàng"
        Me.ma_kh.Setlbl_Width = 120
        Me.ma_kh.Size = New System.Drawing.Size(794, 20)
        Me.ma_kh.TabIndex = 7
        Me.ma_kh.TextBoxWidth = 150
        Me.ma_kh.ty_gia = 0.0R
        '
        'ma_vv
        '
        Me.ma_vv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_vv.Location = New System.Drawing.Point(17, 144)
        Me.ma_vv.Name = "ma_vv"
        Me.ma_vv.Set_DefaultFilter = Nothing
        Me.ma_vv.Set_Type = "ma_vv"
        Me.ma_vv.Setlbl_Text = "Mã vụ việc"
        Me.ma_vv.Setlbl_Width = 120
        Me.ma_vv.Size = New System.Drawing.Size(794, 20)
        Me.ma_vv.TabIndex = 6
        Me.ma_vv.TextBoxWidth = 150
        Me.ma_vv.ty_gia = 0.0R
        '
        'ma_km
        '
        Me.ma_km.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_km.Location = New System.Drawing.Point(17, 122)
        Me.ma_km.Name = "ma_km"
        Me.ma_km.Set_DefaultFilter = Nothing
        Me.ma_km.Set_Type = "ma_km"
        Me.ma_km.Setlbl_Text = "Mã khoản mục"
        Me.ma_km.Setlbl_Width = 120
        Me.ma_km.Size = New System.Drawing.Size(794, 20)
        Me.ma_km.TabIndex = 5
        Me.ma_km.TextBoxWidth = 150
        Me.ma_km.ty_gia = 0.0R
        '
        'ma_tk
        '
        Me.ma_tk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ma_tk.Location = New System.Drawing.Point(17, 78)
        Me.ma_tk.Name = "ma_tk"
        Me.ma_tk.Set_Select_tk_tonghop = True
        Me.ma_tk.Set_Type = "ma_tk"
        Me.ma_tk.Setlbl_Text = "Mã tài khoản"
        Me.ma_tk.Setlbl_Width = 120
        Me.ma_tk.Size = New System.Drawing.Size(794, 20)
        Me.ma_tk.TabIndex = 3
        Me.ma_tk.TextBoxWidth = 150
        Me.ma_tk.ty_gia = 0.0R
        '
        'madvcs
        '
        Me.madvcs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.madvcs.Location = New System.Drawing.Point(17, 12)
        Me.madvcs.Name = "madvcs"
        Me.madvcs.Set_DefaultFilter = Nothing
        Me.madvcs.Set_Type = "madvcs"
        Me.madvcs.Setlbl_Text = "Mã đơn vị"
        Me.madvcs.Setlbl_Width = 120
        Me.madvcs.Size = New System.Drawing.Size(794, 20)
        Me.madvcs.TabIndex = 0
        Me.madvcs.TextBoxWidth = 150
        Me.madvcs.ty_gia = 0.0R
        '
        'tu_ngay
        '
        Me.tu_ngay.FormatDate = MELREMEX.Coms.Date_Type.DateTime
        Me.tu_ngay.Location = New System.Drawing.Point(17, 34)
        Me.tu_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.tu_ngay.Name = "tu_ngay"
        Me.tu_ngay.Set_lblText = "Từ ngày"
        Me.tu_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.Date_Click
        Me.tu_ngay.Setlbl_Width = 120
        Me.tu_ngay.Size = New System.Drawing.Size(249, 20)
        Me.tu_ngay.TabIndex = 1
        Me.tu_ngay.Value = New Date(2007, 11, 1, 0, 0, 0, 0)
        '
        'BtnOK_Cancel1
        '
        Me.BtnOK_Cancel1.Location = New System.Drawing.Point(136, 420)
        Me.BtnOK_Cancel1.Name = "BtnOK_Cancel1"
        Me.BtnOK_Cancel1.Size = New System.Drawing.Size(140, 24)
        Me.BtnOK_Cancel1.TabIndex = 18
        '
        'den_ngay
        '
        Me.den_ngay.FormatDate = MELREMEX.Coms.Date_Type.DateTime
        Me.den_ngay.Location = New System.Drawing.Point(17, 56)
        Me.den_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.den_ngay.Name = "den_ngay"
        Me.den_ngay.Set_lblText = "Đến ngày"
        Me.den_ngay.Setdtp_Style = MELREMEX.Controls.Dtp_Style.Date_With_Time_Max_Click
        Me.den_ngay.Setlbl_Width = 120
        Me.den_ngay.Size = New System.Drawing.Size(249, 20)
        Me.den_ngay.TabIndex = 2
        Me.den_ngay.Value = New Date(2007, 11, 6, 0, 0, 0, 0)
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lst)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(814, 530)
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
        Me.lst.Get_SetFormatDate = MELREMEX.Coms.Date_Type.DateTime
        Me.lst.GridLines = True
        Me.lst.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Clickable
        Me.lst.HideSelection = False
        Me.lst.Location = New System.Drawing.Point(0, 0)
        Me.lst.Margin = New System.Windows.Forms.Padding(0)
        Me.lst.Name = "lst"
        Me.lst.ShowGroups = False
        Me.lst.ShowItemToolTips = True
        Me.lst.Size = New System.Drawing.Size(814, 530)
        Me.lst.Strikeout_FielName = ""
        Me.lst.TabIndex = 1
        Me.lst.UseCompatibleStateImageBehavior = False
        Me.lst.View = System.Windows.Forms.View.Details
        '
        'frmTH_Bang_ke_chung_tu
        '
        Me.ClientSize = New System.Drawing.Size(822, 556)
        Me.Controls.Add(Me.tbc)
        Me.Get_Set_ReportForm = True
        Me.Name = "frmTH_Bang_ke_chung_tu"
        Me.tbc.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbc As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents nhom_khach_hang As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_kh As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_vv As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_km As MELREMEX.Controls.ctlLookup
    Friend WithEvents ma_tk As MELREMEX.Controls.ctlLookup
    Friend WithEvents madvcs As MELREMEX.Controls.ctlLookup
    Friend WithEvents tu_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents BtnOK_Cancel1 As MELREMEX.Controls.btnOK_Cancel
    Friend WithEvents den_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lst As MELREMEX.Controls.lstListView
    Friend WithEvents nhom_tk As MELREMEX.Controls.ctlLookup
    Friend WithEvents lblMa_ct As System.Windows.Forms.Label
    Friend WithEvents ma_ct As MELREMEX.Controls.txtTextBox
    Friend WithEvents tien As MELREMEX.Controls.txtNumeric
    Friend WithEvents cbotien As System.Windows.Forms.ComboBox
    Friend WithEvents lbltien As System.Windows.Forms.Label
    Friend WithEvents tien1 As MELREMEX.Controls.txtNumeric
    Friend WithEvents cbotien1 As System.Windows.Forms.ComboBox
    Friend WithEvents lbltien1 As System.Windows.Forms.Label
    Friend WithEvents Release As MELREMEX.Controls.ctlRelease
End Class
