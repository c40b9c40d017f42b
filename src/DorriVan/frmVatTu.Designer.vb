Partial Friend Class frmVatTu
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

	'This call is required by the Windows Form Designer.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdNone = New System.Windows.Forms.Button()
        Me.lblParent = New System.Windows.Forms.Label()
        Me.txtNhomHang = New System.Windows.Forms.TextBox()
        Me.lblMa = New System.Windows.Forms.Label()
        Me.txtMa = New System.Windows.Forms.TextBox()
        Me.lblTen = New System.Windows.Forms.Label()
        Me.txtTen = New System.Windows.Forms.TextBox()
        Me.lblTenNN = New System.Windows.Forms.Label()
        Me.txtTenNN = New System.Windows.Forms.TextBox()
        Me.lblQuyCach = New System.Windows.Forms.Label()
        Me.txtQuyCach = New System.Windows.Forms.TextBox()
        Me.lblQuyCachNN = New System.Windows.Forms.Label()
        Me.txtQuyCachNN = New System.Windows.Forms.TextBox()
        Me.lblDonViTinh = New System.Windows.Forms.Label()
        Me.txtDonViTinh = New System.Windows.Forms.TextBox()
        Me.lblDonViTinh2 = New System.Windows.Forms.Label()
        Me.txtDonViTinh2 = New System.Windows.Forms.TextBox()
        Me.lblGhiChu1 = New System.Windows.Forms.Label()
        Me.txtGhiChu1 = New System.Windows.Forms.TextBox()
        Me.lblGhiChu2 = New System.Windows.Forms.Label()
        Me.txtGhiChu2 = New System.Windows.Forms.TextBox()
        Me.tvNhomHang = New System.Windows.Forms.TreeView()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(344, 208)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 25)
        Me.cmdCancel.TabIndex = 9
        Me.cmdCancel.Text = "&Bỏ qua"
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(260, 208)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(80, 25)
        Me.cmdOk.TabIndex = 8
        Me.cmdOk.Text = "&Nhận"
        '
        'cmdNone
        '
        Me.cmdNone.Location = New System.Drawing.Point(427, 208)
        Me.cmdNone.Name = "cmdNone"
        Me.cmdNone.Size = New System.Drawing.Size(80, 25)
        Me.cmdNone.TabIndex = 10
        Me.cmdNone.Text = "&Dừng"
        '
        'lblParent
        '
        Me.lblParent.AutoSize = True
        Me.lblParent.ForeColor = System.Drawing.Color.Blue
        Me.lblParent.Location = New System.Drawing.Point(198, 12)
        Me.lblParent.Name = "lblParent"
        Me.lblParent.Size = New System.Drawing.Size(142, 17)
        Me.lblParent.TabIndex = 6
        Me.lblParent.Text = "Nhóm của vật tư này:"
        '
        'txtNhomHang
        '
        Me.txtNhomHang.BackColor = System.Drawing.SystemColors.Window
        Me.txtNhomHang.Enabled = False
        Me.txtNhomHang.ForeColor = System.Drawing.Color.Blue
        Me.txtNhomHang.Location = New System.Drawing.Point(340, 10)
        Me.txtNhomHang.MaxLength = 4
        Me.txtNhomHang.Name = "txtNhomHang"
        Me.txtNhomHang.Size = New System.Drawing.Size(166, 23)
        Me.txtNhomHang.TabIndex = 1
        '
        'lblMa
        '
        Me.lblMa.AutoSize = True
        Me.lblMa.Location = New System.Drawing.Point(10, 8)
        Me.lblMa.Name = "lblMa"
        Me.lblMa.Size = New System.Drawing.Size(31, 17)
        Me.lblMa.TabIndex = 6
        Me.lblMa.Text = "Mã:"
        '
        'txtMa
        '
        Me.txtMa.Location = New System.Drawing.Point(72, 9)
        Me.txtMa.MaxLength = 30
        Me.txtMa.Name = "txtMa"
        Me.txtMa.Size = New System.Drawing.Size(119, 23)
        Me.txtMa.TabIndex = 0
        '
        'lblTen
        '
        Me.lblTen.AutoSize = True
        Me.lblTen.Location = New System.Drawing.Point(10, 38)
        Me.lblTen.Name = "lblTen"
        Me.lblTen.Size = New System.Drawing.Size(37, 17)
        Me.lblTen.TabIndex = 6
        Me.lblTen.Text = "Tên:"
        '
        'txtTen
        '
        Me.txtTen.Location = New System.Drawing.Point(72, 36)
        Me.txtTen.MaxLength = 255
        Me.txtTen.Name = "txtTen"
        Me.txtTen.Size = New System.Drawing.Size(434, 23)
        Me.txtTen.TabIndex = 2
        '
        'lblTenNN
        '
        Me.lblTenNN.AutoSize = True
        Me.lblTenNN.Location = New System.Drawing.Point(10, 66)
        Me.lblTenNN.Name = "lblTenNN"
        Me.lblTenNN.Size = New System.Drawing.Size(57, 17)
        Me.lblTenNN.TabIndex = 6
        Me.lblTenNN.Text = "Tên NN"
        '
        'txtTenNN
        '
        Me.txtTenNN.Location = New System.Drawing.Point(72, 64)
        Me.txtTenNN.MaxLength = 255
        Me.txtTenNN.Name = "txtTenNN"
        Me.txtTenNN.Size = New System.Drawing.Size(434, 23)
        Me.txtTenNN.TabIndex = 3
        '
        'lblQuyCach
        '
        Me.lblQuyCach.AutoSize = True
        Me.lblQuyCach.Location = New System.Drawing.Point(8, 94)
        Me.lblQuyCach.Name = "lblQuyCach"
        Me.lblQuyCach.Size = New System.Drawing.Size(72, 17)
        Me.lblQuyCach.TabIndex = 6
        Me.lblQuyCach.Text = "Quy cách:"
        '
        'txtQuyCach
        '
        Me.txtQuyCach.Location = New System.Drawing.Point(72, 92)
        Me.txtQuyCach.MaxLength = 255
        Me.txtQuyCach.Name = "txtQuyCach"
        Me.txtQuyCach.Size = New System.Drawing.Size(434, 23)
        Me.txtQuyCach.TabIndex = 4
        '
        'lblQuyCachNN
        '
        Me.lblQuyCachNN.AutoSize = True
        Me.lblQuyCachNN.Location = New System.Drawing.Point(88, 280)
        Me.lblQuyCachNN.Name = "lblQuyCachNN"
        Me.lblQuyCachNN.Size = New System.Drawing.Size(92, 17)
        Me.lblQuyCachNN.TabIndex = 6
        Me.lblQuyCachNN.Text = "Quy cách NN"
        '
        'txtQuyCachNN
        '
        Me.txtQuyCachNN.Location = New System.Drawing.Point(178, 278)
        Me.txtQuyCachNN.MaxLength = 255
        Me.txtQuyCachNN.Name = "txtQuyCachNN"
        Me.txtQuyCachNN.Size = New System.Drawing.Size(116, 23)
        Me.txtQuyCachNN.TabIndex = 7
        '
        'lblDonViTinh
        '
        Me.lblDonViTinh.AutoSize = True
        Me.lblDonViTinh.Location = New System.Drawing.Point(9, 122)
        Me.lblDonViTinh.Name = "lblDonViTinh"
        Me.lblDonViTinh.Size = New System.Drawing.Size(62, 17)
        Me.lblDonViTinh.TabIndex = 6
        Me.lblDonViTinh.Text = "Đ.V tính:"
        '
        'txtDonViTinh
        '
        Me.txtDonViTinh.Location = New System.Drawing.Point(72, 120)
        Me.txtDonViTinh.MaxLength = 15
        Me.txtDonViTinh.Name = "txtDonViTinh"
        Me.txtDonViTinh.Size = New System.Drawing.Size(180, 23)
        Me.txtDonViTinh.TabIndex = 5
        '
        'lblDonViTinh2
        '
        Me.lblDonViTinh2.AutoSize = True
        Me.lblDonViTinh2.Location = New System.Drawing.Point(255, 122)
        Me.lblDonViTinh2.Name = "lblDonViTinh2"
        Me.lblDonViTinh2.Size = New System.Drawing.Size(87, 17)
        Me.lblDonViTinh2.TabIndex = 6
        Me.lblDonViTinh2.Text = "Đơn vị tính 2"
        '
        'txtDonViTinh2
        '
        Me.txtDonViTinh2.Location = New System.Drawing.Point(340, 120)
        Me.txtDonViTinh2.MaxLength = 15
        Me.txtDonViTinh2.Name = "txtDonViTinh2"
        Me.txtDonViTinh2.Size = New System.Drawing.Size(166, 23)
        Me.txtDonViTinh2.TabIndex = 6
        '
        'lblGhiChu1
        '
        Me.lblGhiChu1.AutoSize = True
        Me.lblGhiChu1.Location = New System.Drawing.Point(8, 152)
        Me.lblGhiChu1.Name = "lblGhiChu1"
        Me.lblGhiChu1.Size = New System.Drawing.Size(61, 17)
        Me.lblGhiChu1.TabIndex = 6
        Me.lblGhiChu1.Text = "Ghi chú:"
        '
        'txtGhiChu1
        '
        Me.txtGhiChu1.Location = New System.Drawing.Point(72, 148)
        Me.txtGhiChu1.MaxLength = 255
        Me.txtGhiChu1.Multiline = True
        Me.txtGhiChu1.Name = "txtGhiChu1"
        Me.txtGhiChu1.Size = New System.Drawing.Size(434, 47)
        Me.txtGhiChu1.TabIndex = 7
        '
        'lblGhiChu2
        '
        Me.lblGhiChu2.AutoSize = True
        Me.lblGhiChu2.Location = New System.Drawing.Point(61, 292)
        Me.lblGhiChu2.Name = "lblGhiChu2"
        Me.lblGhiChu2.Size = New System.Drawing.Size(69, 17)
        Me.lblGhiChu2.TabIndex = 6
        Me.lblGhiChu2.Text = "Ghi chú 2"
        '
        'txtGhiChu2
        '
        Me.txtGhiChu2.Enabled = False
        Me.txtGhiChu2.Location = New System.Drawing.Point(171, 290)
        Me.txtGhiChu2.MaxLength = 255
        Me.txtGhiChu2.Name = "txtGhiChu2"
        Me.txtGhiChu2.Size = New System.Drawing.Size(116, 23)
        Me.txtGhiChu2.TabIndex = 7
        Me.txtGhiChu2.Text = "txtGhiChu2"
        '
        'tvNhomHang
        '
        Me.tvNhomHang.Location = New System.Drawing.Point(14, 296)
        Me.tvNhomHang.Name = "tvNhomHang"
        Me.tvNhomHang.Size = New System.Drawing.Size(146, 218)
        Me.tvNhomHang.TabIndex = 8
        '
        'frmVatTu
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(512, 242)
        Me.Controls.Add(Me.tvNhomHang)
        Me.Controls.Add(Me.txtNhomHang)
        Me.Controls.Add(Me.lblParent)
        Me.Controls.Add(Me.txtMa)
        Me.Controls.Add(Me.lblMa)
        Me.Controls.Add(Me.txtTen)
        Me.Controls.Add(Me.lblTen)
        Me.Controls.Add(Me.txtTenNN)
        Me.Controls.Add(Me.lblTenNN)
        Me.Controls.Add(Me.txtQuyCach)
        Me.Controls.Add(Me.lblQuyCach)
        Me.Controls.Add(Me.txtQuyCachNN)
        Me.Controls.Add(Me.lblQuyCachNN)
        Me.Controls.Add(Me.txtDonViTinh)
        Me.Controls.Add(Me.lblDonViTinh)
        Me.Controls.Add(Me.txtDonViTinh2)
        Me.Controls.Add(Me.lblDonViTinh2)
        Me.Controls.Add(Me.txtGhiChu1)
        Me.Controls.Add(Me.lblGhiChu1)
        Me.Controls.Add(Me.txtGhiChu2)
        Me.Controls.Add(Me.lblGhiChu2)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdNone)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVatTu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmVatTu"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents cmdOk As System.Windows.Forms.Button
	Friend WithEvents cmdNone As System.Windows.Forms.Button
    Friend WithEvents lblParent As System.Windows.Forms.Label
    Friend WithEvents lblMa As System.Windows.Forms.Label
    Public WithEvents txtMa As System.Windows.Forms.TextBox
    Friend WithEvents lblTen As System.Windows.Forms.Label
    Public WithEvents txtTen As System.Windows.Forms.TextBox
    Friend WithEvents lblTenNN As System.Windows.Forms.Label
    Public WithEvents txtTenNN As System.Windows.Forms.TextBox
    Friend WithEvents lblQuyCach As System.Windows.Forms.Label
    Public WithEvents txtQuyCach As System.Windows.Forms.TextBox
    Friend WithEvents lblQuyCachNN As System.Windows.Forms.Label
    Public WithEvents txtQuyCachNN As System.Windows.Forms.TextBox
    Friend WithEvents lblDonViTinh As System.Windows.Forms.Label
    Public WithEvents txtDonViTinh As System.Windows.Forms.TextBox
    Friend WithEvents lblDonViTinh2 As System.Windows.Forms.Label
    Public WithEvents txtDonViTinh2 As System.Windows.Forms.TextBox
    Friend WithEvents lblGhiChu1 As System.Windows.Forms.Label
    Public WithEvents txtGhiChu1 As System.Windows.Forms.TextBox
    Friend WithEvents lblGhiChu2 As System.Windows.Forms.Label
    Public WithEvents txtGhiChu2 As System.Windows.Forms.TextBox
    Friend WithEvents tvNhomHang As System.Windows.Forms.TreeView
    Public WithEvents txtNhomHang As System.Windows.Forms.TextBox
#End Region 
End Class
