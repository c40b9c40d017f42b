Partial Class frmChiTietDinhMucMELREMEX
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    Public WithEvents txtDonGia As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents txtThanhTien As System.Windows.Forms.TextBox
    Friend WithEvents lblThanhTien As System.Windows.Forms.Label
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents cmdNone As System.Windows.Forms.Button
    Friend WithEvents lblHangHoa As System.Windows.Forms.Label
    Public WithEvents cboHangHoa As System.Windows.Forms.ComboBox
    Friend WithEvents lblSoLuong As System.Windows.Forms.Label
    Public WithEvents txtSoLuong As System.Windows.Forms.TextBox
    Friend WithEvents lblDonGia As System.Windows.Forms.Label
    Public WithEvents txtDonVi As System.Windows.Forms.TextBox
    Public WithEvents txtMa As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lvChiTiet As System.Windows.Forms.ListView
    Friend WithEvents chkLike As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents txtTen As System.Windows.Forms.TextBox
    Public WithEvents cmdOpenBeve As System.Windows.Forms.Button
    Public WithEvents cmdOpenMisc As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents txtGhiChu As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdNone = New System.Windows.Forms.Button()
        Me.lblHangHoa = New System.Windows.Forms.Label()
        Me.cboHangHoa = New System.Windows.Forms.ComboBox()
        Me.lblSoLuong = New System.Windows.Forms.Label()
        Me.txtSoLuong = New System.Windows.Forms.TextBox()
        Me.lblDonGia = New System.Windows.Forms.Label()
        Me.txtDonVi = New System.Windows.Forms.TextBox()
        Me.txtMa = New System.Windows.Forms.TextBox()
        Me.txtTen = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lvChiTiet = New System.Windows.Forms.ListView()
        Me.chkLike = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdOpenBeve = New System.Windows.Forms.Button()
        Me.cmdOpenMisc = New System.Windows.Forms.Button()
        Me.txtGhiChu = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDonGia = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtThanhTien = New System.Windows.Forms.TextBox()
        Me.lblThanhTien = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(374, 319)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 25)
        Me.cmdCancel.TabIndex = 19
        Me.cmdCancel.Text = "&Bỏ qua"
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(288, 319)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(80, 25)
        Me.cmdOk.TabIndex = 18
        Me.cmdOk.Text = "&Nhận"
        '
        'cmdNone
        '
        Me.cmdNone.Location = New System.Drawing.Point(462, 319)
        Me.cmdNone.Name = "cmdNone"
        Me.cmdNone.Size = New System.Drawing.Size(80, 25)
        Me.cmdNone.TabIndex = 20
        Me.cmdNone.Text = "&Dừng"
        '
        'lblHangHoa
        '
        Me.lblHangHoa.AutoSize = True
        Me.lblHangHoa.Location = New System.Drawing.Point(7, 7)
        Me.lblHangHoa.Name = "lblHangHoa"
        Me.lblHangHoa.Size = New System.Drawing.Size(27, 17)
        Me.lblHangHoa.TabIndex = 6
        Me.lblHangHoa.Text = "&Mã"
        '
        'cboHangHoa
        '
        Me.cboHangHoa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHangHoa.Location = New System.Drawing.Point(154, 218)
        Me.cboHangHoa.Name = "cboHangHoa"
        Me.cboHangHoa.Size = New System.Drawing.Size(388, 24)
        Me.cboHangHoa.TabIndex = 9
        '
        'lblSoLuong
        '
        Me.lblSoLuong.AutoSize = True
        Me.lblSoLuong.Location = New System.Drawing.Point(8, 250)
        Me.lblSoLuong.Name = "lblSoLuong"
        Me.lblSoLuong.Size = New System.Drawing.Size(64, 17)
        Me.lblSoLuong.TabIndex = 3
        Me.lblSoLuong.Text = "&Số lượng"
        '
        'txtSoLuong
        '
        Me.txtSoLuong.Location = New System.Drawing.Point(78, 249)
        Me.txtSoLuong.MaxLength = 30
        Me.txtSoLuong.Name = "txtSoLuong"
        Me.txtSoLuong.Size = New System.Drawing.Size(58, 23)
        Me.txtSoLuong.TabIndex = 4
        Me.txtSoLuong.Text = "txtSoLuong"
        Me.txtSoLuong.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDonGia
        '
        Me.lblDonGia.AutoSize = True
        Me.lblDonGia.Location = New System.Drawing.Point(151, 250)
        Me.lblDonGia.Name = "lblDonGia"
        Me.lblDonGia.Size = New System.Drawing.Size(48, 17)
        Me.lblDonGia.TabIndex = 10
        Me.lblDonGia.Text = "Đơn vị"
        '
        'txtDonVi
        '
        Me.txtDonVi.Enabled = False
        Me.txtDonVi.Location = New System.Drawing.Point(205, 250)
        Me.txtDonVi.MaxLength = 30
        Me.txtDonVi.Name = "txtDonVi"
        Me.txtDonVi.Size = New System.Drawing.Size(69, 23)
        Me.txtDonVi.TabIndex = 11
        Me.txtDonVi.Text = "txtDonVi"
        Me.txtDonVi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMa
        '
        Me.txtMa.Location = New System.Drawing.Point(44, 5)
        Me.txtMa.MaxLength = 30
        Me.txtMa.Name = "txtMa"
        Me.txtMa.Size = New System.Drawing.Size(116, 23)
        Me.txtMa.TabIndex = 7
        Me.txtMa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTen
        '
        Me.txtTen.Location = New System.Drawing.Point(202, 5)
        Me.txtTen.MaxLength = 30
        Me.txtTen.Name = "txtTen"
        Me.txtTen.Size = New System.Drawing.Size(254, 23)
        Me.txtTen.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(166, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "&Tên"
        '
        'lvChiTiet
        '
        Me.lvChiTiet.FullRowSelect = True
        Me.lvChiTiet.GridLines = True
        Me.lvChiTiet.Location = New System.Drawing.Point(13, 38)
        Me.lvChiTiet.MultiSelect = False
        Me.lvChiTiet.Name = "lvChiTiet"
        Me.lvChiTiet.Size = New System.Drawing.Size(529, 174)
        Me.lvChiTiet.TabIndex = 2
        Me.lvChiTiet.UseCompatibleStateImageBehavior = False
        Me.lvChiTiet.View = System.Windows.Forms.View.Details
        '
        'chkLike
        '
        Me.chkLike.Location = New System.Drawing.Point(470, 8)
        Me.chkLike.Name = "chkLike"
        Me.chkLike.Size = New System.Drawing.Size(68, 18)
        Me.chkLike.TabIndex = 16
        Me.chkLike.Text = "* &Like *"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 221)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(138, 17)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Nguyên liệu đã chọn"
        '
        'cmdOpenBeve
        '
        Me.cmdOpenBeve.Enabled = False
        Me.cmdOpenBeve.Location = New System.Drawing.Point(303, 409)
        Me.cmdOpenBeve.Name = "cmdOpenBeve"
        Me.cmdOpenBeve.Size = New System.Drawing.Size(94, 25)
        Me.cmdOpenBeve.TabIndex = 18
        Me.cmdOpenBeve.Text = "Open &Beve"
        Me.cmdOpenBeve.Visible = False
        '
        'cmdOpenMisc
        '
        Me.cmdOpenMisc.Enabled = False
        Me.cmdOpenMisc.Location = New System.Drawing.Point(303, 441)
        Me.cmdOpenMisc.Name = "cmdOpenMisc"
        Me.cmdOpenMisc.Size = New System.Drawing.Size(94, 25)
        Me.cmdOpenMisc.TabIndex = 19
        Me.cmdOpenMisc.Text = "Open &Misc"
        Me.cmdOpenMisc.Visible = False
        '
        'txtGhiChu
        '
        Me.txtGhiChu.Location = New System.Drawing.Point(78, 280)
        Me.txtGhiChu.MaxLength = 50
        Me.txtGhiChu.Name = "txtGhiChu"
        Me.txtGhiChu.Size = New System.Drawing.Size(464, 23)
        Me.txtGhiChu.TabIndex = 17
        Me.txtGhiChu.Text = "txtGhiChu"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 283)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(57, 17)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Ghi chú"
        '
        'txtDonGia
        '
        Me.txtDonGia.Location = New System.Drawing.Point(316, 253)
        Me.txtDonGia.MaxLength = 30
        Me.txtDonGia.Name = "txtDonGia"
        Me.txtDonGia.Size = New System.Drawing.Size(72, 23)
        Me.txtDonGia.TabIndex = 22
        Me.txtDonGia.Text = "0"
        Me.txtDonGia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(280, 253)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 17)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "&Giá"
        '
        'txtThanhTien
        '
        Me.txtThanhTien.Enabled = False
        Me.txtThanhTien.Location = New System.Drawing.Point(452, 253)
        Me.txtThanhTien.MaxLength = 30
        Me.txtThanhTien.Name = "txtThanhTien"
        Me.txtThanhTien.Size = New System.Drawing.Size(90, 23)
        Me.txtThanhTien.TabIndex = 24
        Me.txtThanhTien.Text = "0"
        Me.txtThanhTien.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblThanhTien
        '
        Me.lblThanhTien.AutoSize = True
        Me.lblThanhTien.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblThanhTien.Location = New System.Drawing.Point(394, 253)
        Me.lblThanhTien.Name = "lblThanhTien"
        Me.lblThanhTien.Size = New System.Drawing.Size(52, 17)
        Me.lblThanhTien.TabIndex = 23
        Me.lblThanhTien.Text = "Số tiền"
        '
        'frmChiTietDinhMucMELREMEX
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(550, 349)
        Me.Controls.Add(Me.txtDonGia)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtThanhTien)
        Me.Controls.Add(Me.lblThanhTien)
        Me.Controls.Add(Me.txtGhiChu)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtTen)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtMa)
        Me.Controls.Add(Me.lblHangHoa)
        Me.Controls.Add(Me.txtSoLuong)
        Me.Controls.Add(Me.lblSoLuong)
        Me.Controls.Add(Me.txtDonVi)
        Me.Controls.Add(Me.lblDonGia)
        Me.Controls.Add(Me.cmdOpenMisc)
        Me.Controls.Add(Me.cmdOpenBeve)
        Me.Controls.Add(Me.chkLike)
        Me.Controls.Add(Me.lvChiTiet)
        Me.Controls.Add(Me.cboHangHoa)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdNone)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChiTietDinhMucMELREMEX"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmChiTietDinhMuc"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
