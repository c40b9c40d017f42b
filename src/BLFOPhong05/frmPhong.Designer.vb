Partial Class frmPhong
    Inherits System.Windows.Forms.Form
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents cmdNone As System.Windows.Forms.Button
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents lblSo As System.Windows.Forms.Label
    Public WithEvents txtSo As System.Windows.Forms.TextBox
    Friend WithEvents lblLoai As System.Windows.Forms.Label
    Public WithEvents cboLoai As System.Windows.Forms.ComboBox
    Friend WithEvents lblTinhTrang As System.Windows.Forms.Label
    Public WithEvents cboTinhTrang As System.Windows.Forms.ComboBox
    Friend WithEvents lblTrangThai As System.Windows.Forms.Label
    Public WithEvents txtTrangThai As System.Windows.Forms.TextBox
    Friend WithEvents lblDonGia As System.Windows.Forms.Label
    Public WithEvents txtDonGia As System.Windows.Forms.TextBox
    Friend WithEvents lblDienTich As System.Windows.Forms.Label
    Public WithEvents txtDienTich As System.Windows.Forms.TextBox
    Friend WithEvents lblDacDiem As System.Windows.Forms.Label
    Public WithEvents txtDacDiem As System.Windows.Forms.TextBox
    Friend WithEvents lblGhiChu As System.Windows.Forms.Label
    Public WithEvents txtGhiChu As System.Windows.Forms.TextBox
    Friend WithEvents lblNhom As System.Windows.Forms.Label
    Friend WithEvents lblNguoiDung As System.Windows.Forms.Label
    Friend WithEvents lblCapDo As System.Windows.Forms.Label
    Public WithEvents txtCapDo As System.Windows.Forms.TextBox
    Friend WithEvents lblTGTN As System.Windows.Forms.Label
    Public WithEvents txtTGTN As System.Windows.Forms.TextBox
    Public WithEvents cmdMiniBar As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lvDoDung As System.Windows.Forms.ListView
    Public WithEvents cboDonViTienTe As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents txtNhom As System.Windows.Forms.TextBox
    Public WithEvents cboNguoiDung As System.Windows.Forms.ComboBox
    Public WithEvents chkBackView As System.Windows.Forms.CheckBox
    Public WithEvents chkSizeView As System.Windows.Forms.CheckBox
    Public WithEvents chkFrontview As System.Windows.Forms.CheckBox
    Public WithEvents txtFloor As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents txtBlock As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents txtSections As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents cmdPhoto As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdNone = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.lblSo = New System.Windows.Forms.Label
        Me.txtSo = New System.Windows.Forms.TextBox
        Me.lblLoai = New System.Windows.Forms.Label
        Me.cboLoai = New System.Windows.Forms.ComboBox
        Me.lblTinhTrang = New System.Windows.Forms.Label
        Me.cboTinhTrang = New System.Windows.Forms.ComboBox
        Me.lblTrangThai = New System.Windows.Forms.Label
        Me.txtTrangThai = New System.Windows.Forms.TextBox
        Me.lblDonGia = New System.Windows.Forms.Label
        Me.txtDonGia = New System.Windows.Forms.TextBox
        Me.lblDienTich = New System.Windows.Forms.Label
        Me.txtDienTich = New System.Windows.Forms.TextBox
        Me.lblDacDiem = New System.Windows.Forms.Label
        Me.txtDacDiem = New System.Windows.Forms.TextBox
        Me.lblGhiChu = New System.Windows.Forms.Label
        Me.txtGhiChu = New System.Windows.Forms.TextBox
        Me.lblNhom = New System.Windows.Forms.Label
        Me.lblNguoiDung = New System.Windows.Forms.Label
        Me.lblCapDo = New System.Windows.Forms.Label
        Me.txtCapDo = New System.Windows.Forms.TextBox
        Me.lblTGTN = New System.Windows.Forms.Label
        Me.txtTGTN = New System.Windows.Forms.TextBox
        Me.cmdMiniBar = New System.Windows.Forms.Button
        Me.lvDoDung = New System.Windows.Forms.ListView
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkBackView = New System.Windows.Forms.CheckBox
        Me.chkSizeView = New System.Windows.Forms.CheckBox
        Me.chkFrontview = New System.Windows.Forms.CheckBox
        Me.cmdPhoto = New System.Windows.Forms.Button
        Me.cboDonViTienTe = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtNhom = New System.Windows.Forms.TextBox
        Me.cboNguoiDung = New System.Windows.Forms.ComboBox
        Me.txtFloor = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtBlock = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtSections = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtConnectingSuite = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(378, 388)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 25)
        Me.cmdCancel.TabIndex = 31
        Me.cmdCancel.Text = "&Bỏ qua"
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(288, 388)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(80, 25)
        Me.cmdOk.TabIndex = 30
        Me.cmdOk.Text = "&Nhận"
        '
        'cmdNone
        '
        Me.cmdNone.Location = New System.Drawing.Point(466, 388)
        Me.cmdNone.Name = "cmdNone"
        Me.cmdNone.Size = New System.Drawing.Size(80, 25)
        Me.cmdNone.TabIndex = 32
        Me.cmdNone.Text = "&Dừng"
        '
        'cmdPrint
        '
        Me.cmdPrint.Enabled = False
        Me.cmdPrint.Location = New System.Drawing.Point(14, 388)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(80, 25)
        Me.cmdPrint.TabIndex = 17
        Me.cmdPrint.Text = "&In"
        Me.cmdPrint.Visible = False
        '
        'lblSo
        '
        Me.lblSo.AutoSize = True
        Me.lblSo.Location = New System.Drawing.Point(6, 9)
        Me.lblSo.Name = "lblSo"
        Me.lblSo.Size = New System.Drawing.Size(67, 17)
        Me.lblSo.TabIndex = 0
        Me.lblSo.Text = "&Room No"
        '
        'txtSo
        '
        Me.txtSo.Location = New System.Drawing.Point(80, 7)
        Me.txtSo.MaxLength = 5
        Me.txtSo.Name = "txtSo"
        Me.txtSo.Size = New System.Drawing.Size(84, 23)
        Me.txtSo.TabIndex = 1
        Me.txtSo.Text = "txtSo"
        '
        'lblLoai
        '
        Me.lblLoai.AutoSize = True
        Me.lblLoai.Location = New System.Drawing.Point(168, 12)
        Me.lblLoai.Name = "lblLoai"
        Me.lblLoai.Size = New System.Drawing.Size(40, 17)
        Me.lblLoai.TabIndex = 2
        Me.lblLoai.Text = "&Type"
        '
        'cboLoai
        '
        Me.cboLoai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLoai.Location = New System.Drawing.Point(224, 7)
        Me.cboLoai.Name = "cboLoai"
        Me.cboLoai.Size = New System.Drawing.Size(126, 24)
        Me.cboLoai.TabIndex = 3
        '
        'lblTinhTrang
        '
        Me.lblTinhTrang.AutoSize = True
        Me.lblTinhTrang.Location = New System.Drawing.Point(6, 62)
        Me.lblTinhTrang.Name = "lblTinhTrang"
        Me.lblTinhTrang.Size = New System.Drawing.Size(52, 17)
        Me.lblTinhTrang.TabIndex = 12
        Me.lblTinhTrang.Text = "Q&uality"
        '
        'cboTinhTrang
        '
        Me.cboTinhTrang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTinhTrang.Location = New System.Drawing.Point(80, 60)
        Me.cboTinhTrang.Name = "cboTinhTrang"
        Me.cboTinhTrang.Size = New System.Drawing.Size(270, 24)
        Me.cboTinhTrang.TabIndex = 13
        '
        'lblTrangThai
        '
        Me.lblTrangThai.AutoSize = True
        Me.lblTrangThai.Location = New System.Drawing.Point(356, 7)
        Me.lblTrangThai.Name = "lblTrangThai"
        Me.lblTrangThai.Size = New System.Drawing.Size(87, 17)
        Me.lblTrangThai.TabIndex = 4
        Me.lblTrangThai.Text = "Room status"
        '
        'txtTrangThai
        '
        Me.txtTrangThai.Enabled = False
        Me.txtTrangThai.ForeColor = System.Drawing.Color.Blue
        Me.txtTrangThai.Location = New System.Drawing.Point(442, 7)
        Me.txtTrangThai.MaxLength = 30
        Me.txtTrangThai.Name = "txtTrangThai"
        Me.txtTrangThai.Size = New System.Drawing.Size(104, 23)
        Me.txtTrangThai.TabIndex = 5
        Me.txtTrangThai.Text = "txtTrangThai"
        Me.txtTrangThai.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDonGia
        '
        Me.lblDonGia.AutoSize = True
        Me.lblDonGia.Location = New System.Drawing.Point(4, 89)
        Me.lblDonGia.Name = "lblDonGia"
        Me.lblDonGia.Size = New System.Drawing.Size(73, 17)
        Me.lblDonGia.TabIndex = 16
        Me.lblDonGia.Text = "&Daily Rate"
        '
        'txtDonGia
        '
        Me.txtDonGia.Location = New System.Drawing.Point(80, 87)
        Me.txtDonGia.MaxLength = 30
        Me.txtDonGia.Name = "txtDonGia"
        Me.txtDonGia.Size = New System.Drawing.Size(84, 23)
        Me.txtDonGia.TabIndex = 17
        Me.txtDonGia.Text = "txtDonGia"
        Me.txtDonGia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDienTich
        '
        Me.lblDienTich.AutoSize = True
        Me.lblDienTich.Location = New System.Drawing.Point(356, 62)
        Me.lblDienTich.Name = "lblDienTich"
        Me.lblDienTich.Size = New System.Drawing.Size(87, 17)
        Me.lblDienTich.TabIndex = 14
        Me.lblDienTich.Text = "S&quare (m2)"
        '
        'txtDienTich
        '
        Me.txtDienTich.Location = New System.Drawing.Point(442, 59)
        Me.txtDienTich.MaxLength = 30
        Me.txtDienTich.Name = "txtDienTich"
        Me.txtDienTich.Size = New System.Drawing.Size(104, 23)
        Me.txtDienTich.TabIndex = 15
        Me.txtDienTich.Text = "txtDienTich"
        Me.txtDienTich.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDacDiem
        '
        Me.lblDacDiem.AutoSize = True
        Me.lblDacDiem.Location = New System.Drawing.Point(6, 117)
        Me.lblDacDiem.Name = "lblDacDiem"
        Me.lblDacDiem.Size = New System.Drawing.Size(57, 17)
        Me.lblDacDiem.TabIndex = 21
        Me.lblDacDiem.Text = "Feature"
        '
        'txtDacDiem
        '
        Me.txtDacDiem.Location = New System.Drawing.Point(80, 117)
        Me.txtDacDiem.MaxLength = 150
        Me.txtDacDiem.Name = "txtDacDiem"
        Me.txtDacDiem.Size = New System.Drawing.Size(272, 23)
        Me.txtDacDiem.TabIndex = 22
        Me.txtDacDiem.Text = "txtDacDiem"
        '
        'lblGhiChu
        '
        Me.lblGhiChu.AutoSize = True
        Me.lblGhiChu.Location = New System.Drawing.Point(6, 348)
        Me.lblGhiChu.Name = "lblGhiChu"
        Me.lblGhiChu.Size = New System.Drawing.Size(57, 17)
        Me.lblGhiChu.TabIndex = 28
        Me.lblGhiChu.Text = "Remark"
        '
        'txtGhiChu
        '
        Me.txtGhiChu.Location = New System.Drawing.Point(80, 348)
        Me.txtGhiChu.MaxLength = 255
        Me.txtGhiChu.Multiline = True
        Me.txtGhiChu.Name = "txtGhiChu"
        Me.txtGhiChu.Size = New System.Drawing.Size(466, 34)
        Me.txtGhiChu.TabIndex = 29
        Me.txtGhiChu.Text = "txtGhiChu"
        '
        'lblNhom
        '
        Me.lblNhom.AutoSize = True
        Me.lblNhom.Enabled = False
        Me.lblNhom.Location = New System.Drawing.Point(276, 442)
        Me.lblNhom.Name = "lblNhom"
        Me.lblNhom.Size = New System.Drawing.Size(45, 17)
        Me.lblNhom.TabIndex = 11
        Me.lblNhom.Text = "Nhóm"
        Me.lblNhom.Visible = False
        '
        'lblNguoiDung
        '
        Me.lblNguoiDung.AutoSize = True
        Me.lblNguoiDung.Enabled = False
        Me.lblNguoiDung.Location = New System.Drawing.Point(214, 436)
        Me.lblNguoiDung.Name = "lblNguoiDung"
        Me.lblNguoiDung.Size = New System.Drawing.Size(81, 17)
        Me.lblNguoiDung.TabIndex = 13
        Me.lblNguoiDung.Text = "Người dùng"
        Me.lblNguoiDung.Visible = False
        '
        'lblCapDo
        '
        Me.lblCapDo.AutoSize = True
        Me.lblCapDo.Location = New System.Drawing.Point(358, 117)
        Me.lblCapDo.Name = "lblCapDo"
        Me.lblCapDo.Size = New System.Drawing.Size(66, 17)
        Me.lblCapDo.TabIndex = 14
        Me.lblCapDo.Text = "Beds/WS"
        '
        'txtCapDo
        '
        Me.txtCapDo.Location = New System.Drawing.Point(442, 117)
        Me.txtCapDo.MaxLength = 30
        Me.txtCapDo.Name = "txtCapDo"
        Me.txtCapDo.Size = New System.Drawing.Size(104, 23)
        Me.txtCapDo.TabIndex = 13
        Me.txtCapDo.Text = "txtCapDo"
        Me.txtCapDo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTGTN
        '
        Me.lblTGTN.AutoSize = True
        Me.lblTGTN.Enabled = False
        Me.lblTGTN.Location = New System.Drawing.Point(116, 440)
        Me.lblTGTN.Name = "lblTGTN"
        Me.lblTGTN.Size = New System.Drawing.Size(47, 17)
        Me.lblTGTN.TabIndex = 15
        Me.lblTGTN.Text = "TGTN"
        Me.lblTGTN.Visible = False
        '
        'txtTGTN
        '
        Me.txtTGTN.Enabled = False
        Me.txtTGTN.Location = New System.Drawing.Point(138, 452)
        Me.txtTGTN.MaxLength = 15
        Me.txtTGTN.Name = "txtTGTN"
        Me.txtTGTN.Size = New System.Drawing.Size(116, 23)
        Me.txtTGTN.TabIndex = 14
        Me.txtTGTN.Text = "txtTGTN"
        Me.txtTGTN.Visible = False
        '
        'cmdMiniBar
        '
        Me.cmdMiniBar.Location = New System.Drawing.Point(358, 86)
        Me.cmdMiniBar.Name = "cmdMiniBar"
        Me.cmdMiniBar.Size = New System.Drawing.Size(188, 25)
        Me.cmdMiniBar.TabIndex = 20
        Me.cmdMiniBar.Text = "&Mini Bar"
        '
        'lvDoDung
        '
        Me.lvDoDung.FullRowSelect = True
        Me.lvDoDung.GridLines = True
        Me.lvDoDung.Location = New System.Drawing.Point(9, 202)
        Me.lvDoDung.Name = "lvDoDung"
        Me.lvDoDung.Size = New System.Drawing.Size(537, 140)
        Me.lvDoDung.TabIndex = 27
        Me.lvDoDung.UseCompatibleStateImageBehavior = False
        Me.lvDoDung.View = System.Windows.Forms.View.Details
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(6, 178)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(123, 17)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Furnitures in room"
        '
        'chkBackView
        '
        Me.chkBackView.Location = New System.Drawing.Point(182, 178)
        Me.chkBackView.Name = "chkBackView"
        Me.chkBackView.Size = New System.Drawing.Size(112, 18)
        Me.chkBackView.TabIndex = 24
        Me.chkBackView.Text = "&Back view"
        '
        'chkSizeView
        '
        Me.chkSizeView.Location = New System.Drawing.Point(306, 178)
        Me.chkSizeView.Name = "chkSizeView"
        Me.chkSizeView.Size = New System.Drawing.Size(112, 18)
        Me.chkSizeView.TabIndex = 25
        Me.chkSizeView.Text = "&Size view"
        '
        'chkFrontview
        '
        Me.chkFrontview.Location = New System.Drawing.Point(434, 178)
        Me.chkFrontview.Name = "chkFrontview"
        Me.chkFrontview.Size = New System.Drawing.Size(112, 18)
        Me.chkFrontview.TabIndex = 26
        Me.chkFrontview.Text = "&Front view"
        '
        'cmdPhoto
        '
        Me.cmdPhoto.Enabled = False
        Me.cmdPhoto.Location = New System.Drawing.Point(14, 388)
        Me.cmdPhoto.Name = "cmdPhoto"
        Me.cmdPhoto.Size = New System.Drawing.Size(80, 25)
        Me.cmdPhoto.TabIndex = 33
        Me.cmdPhoto.Text = "&Photo"
        Me.cmdPhoto.Visible = False
        '
        'cboDonViTienTe
        '
        Me.cboDonViTienTe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDonViTienTe.Location = New System.Drawing.Point(258, 87)
        Me.cboDonViTienTe.Name = "cboDonViTienTe"
        Me.cboDonViTienTe.Size = New System.Drawing.Size(94, 24)
        Me.cboDonViTienTe.TabIndex = 19
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(166, 89)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 17)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "&Currency unit"
        '
        'txtNhom
        '
        Me.txtNhom.Enabled = False
        Me.txtNhom.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNhom.Location = New System.Drawing.Point(358, 432)
        Me.txtNhom.MaxLength = 30
        Me.txtNhom.Name = "txtNhom"
        Me.txtNhom.Size = New System.Drawing.Size(116, 23)
        Me.txtNhom.TabIndex = 10
        Me.txtNhom.Text = "txtNhom"
        Me.txtNhom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNhom.Visible = False
        '
        'cboNguoiDung
        '
        Me.cboNguoiDung.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNguoiDung.Enabled = False
        Me.cboNguoiDung.Location = New System.Drawing.Point(404, 442)
        Me.cboNguoiDung.Name = "cboNguoiDung"
        Me.cboNguoiDung.Size = New System.Drawing.Size(116, 24)
        Me.cboNguoiDung.TabIndex = 31
        Me.cboNguoiDung.Visible = False
        '
        'txtFloor
        '
        Me.txtFloor.Location = New System.Drawing.Point(442, 33)
        Me.txtFloor.MaxLength = 5
        Me.txtFloor.Name = "txtFloor"
        Me.txtFloor.Size = New System.Drawing.Size(104, 23)
        Me.txtFloor.TabIndex = 11
        Me.txtFloor.Text = "txtFloor"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(356, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 17)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "F&loor No"
        '
        'txtBlock
        '
        Me.txtBlock.Location = New System.Drawing.Point(80, 33)
        Me.txtBlock.MaxLength = 5
        Me.txtBlock.Name = "txtBlock"
        Me.txtBlock.Size = New System.Drawing.Size(84, 23)
        Me.txtBlock.TabIndex = 7
        Me.txtBlock.Text = "TextBox1"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 38)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 17)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Block"
        '
        'txtSections
        '
        Me.txtSections.Location = New System.Drawing.Point(224, 33)
        Me.txtSections.MaxLength = 5
        Me.txtSections.Name = "txtSections"
        Me.txtSections.Size = New System.Drawing.Size(126, 23)
        Me.txtSections.TabIndex = 9
        Me.txtSections.Text = "txtSections"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(168, 38)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 17)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Section"
        '
        'txtConnectingSuite
        '
        Me.txtConnectingSuite.Location = New System.Drawing.Point(133, 146)
        Me.txtConnectingSuite.MaxLength = 150
        Me.txtConnectingSuite.Name = "txtConnectingSuite"
        Me.txtConnectingSuite.Size = New System.Drawing.Size(217, 23)
        Me.txtConnectingSuite.TabIndex = 35
        Me.txtConnectingSuite.Text = "txtConnectingSuite"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 146)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(115, 17)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "Connecting Suite"
        '
        'frmPhong
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(552, 424)
        Me.Controls.Add(Me.txtConnectingSuite)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtSections)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtBlock)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtFloor)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtSo)
        Me.Controls.Add(Me.lblSo)
        Me.Controls.Add(Me.lblLoai)
        Me.Controls.Add(Me.lblTinhTrang)
        Me.Controls.Add(Me.txtTrangThai)
        Me.Controls.Add(Me.lblTrangThai)
        Me.Controls.Add(Me.txtDonGia)
        Me.Controls.Add(Me.lblDonGia)
        Me.Controls.Add(Me.txtDienTich)
        Me.Controls.Add(Me.lblDienTich)
        Me.Controls.Add(Me.txtDacDiem)
        Me.Controls.Add(Me.lblDacDiem)
        Me.Controls.Add(Me.txtGhiChu)
        Me.Controls.Add(Me.lblGhiChu)
        Me.Controls.Add(Me.txtNhom)
        Me.Controls.Add(Me.lblNhom)
        Me.Controls.Add(Me.lblNguoiDung)
        Me.Controls.Add(Me.txtCapDo)
        Me.Controls.Add(Me.lblCapDo)
        Me.Controls.Add(Me.txtTGTN)
        Me.Controls.Add(Me.lblTGTN)
        Me.Controls.Add(Me.cboNguoiDung)
        Me.Controls.Add(Me.cboDonViTienTe)
        Me.Controls.Add(Me.cmdPhoto)
        Me.Controls.Add(Me.chkFrontview)
        Me.Controls.Add(Me.chkSizeView)
        Me.Controls.Add(Me.chkBackView)
        Me.Controls.Add(Me.lvDoDung)
        Me.Controls.Add(Me.cmdMiniBar)
        Me.Controls.Add(Me.cboLoai)
        Me.Controls.Add(Me.cboTinhTrang)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdNone)
        Me.Controls.Add(Me.cmdPrint)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPhong"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmPhong"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents txtConnectingSuite As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
