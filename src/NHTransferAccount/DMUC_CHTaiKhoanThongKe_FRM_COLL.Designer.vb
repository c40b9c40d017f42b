Partial Friend Class DMUC_CHTaiKhoanThongKe_FRM_COLL
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Grid As Xceed.Grid.GridControl
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents lblID As System.Windows.Forms.Label
    Public WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents lblParent As System.Windows.Forms.Label
    Public WithEvents txtParent As System.Windows.Forms.TextBox
    Friend WithEvents lblMa As System.Windows.Forms.Label
    Public WithEvents txtMa As System.Windows.Forms.TextBox
    Friend WithEvents lblTen As System.Windows.Forms.Label
    Public WithEvents txtTen As System.Windows.Forms.TextBox
    Friend WithEvents lblGhiChu As System.Windows.Forms.Label
    Public WithEvents txtGhiChu As System.Windows.Forms.TextBox
    Friend WithEvents lblMaTK1 As System.Windows.Forms.Label
    Public WithEvents txtMaTK1 As System.Windows.Forms.TextBox
    Friend WithEvents lblMaTK2 As System.Windows.Forms.Label
    Public WithEvents txtMaTK2 As System.Windows.Forms.TextBox
    Friend WithEvents lblMaTK3 As System.Windows.Forms.Label
    Public WithEvents txtMaTK3 As System.Windows.Forms.TextBox
    Friend WithEvents lblMaTk4 As System.Windows.Forms.Label
    Public WithEvents txtMaTk4 As System.Windows.Forms.TextBox
    Friend WithEvents lblSoTK1 As System.Windows.Forms.Label
    Public WithEvents txtSoTK1 As System.Windows.Forms.TextBox
    Friend WithEvents lblSoTK2 As System.Windows.Forms.Label
    Public WithEvents txtSoTK2 As System.Windows.Forms.TextBox
    Friend WithEvents lblFlagType As System.Windows.Forms.Label
    Public WithEvents txtFlagType As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents lblTinhChat As System.Windows.Forms.Label
    Public WithEvents txtTinhChat As System.Windows.Forms.TextBox
    Friend WithEvents lblMaTK5 As System.Windows.Forms.Label
    Public WithEvents txtMaTK5 As System.Windows.Forms.TextBox
    Friend WithEvents lblMaTK6 As System.Windows.Forms.Label
    Public WithEvents txtMaTK6 As System.Windows.Forms.TextBox
    Friend WithEvents lblMaTK7 As System.Windows.Forms.Label
    Public WithEvents txtMaTK7 As System.Windows.Forms.TextBox
    Friend WithEvents lblMaTK8 As System.Windows.Forms.Label
    Public WithEvents txtMaTK8 As System.Windows.Forms.TextBox
    Friend WithEvents lblMaTK9 As System.Windows.Forms.Label
    Public WithEvents txtMaTK9 As System.Windows.Forms.TextBox
    Friend WithEvents lblMaTK10 As System.Windows.Forms.Label
    Public WithEvents txtMaTK10 As System.Windows.Forms.TextBox
    Friend WithEvents lblMaTK11 As System.Windows.Forms.Label
    Public WithEvents txtMaTK11 As System.Windows.Forms.TextBox
    Friend WithEvents lblMaTK12 As System.Windows.Forms.Label
    Public WithEvents txtMaTK12 As System.Windows.Forms.TextBox
    Friend WithEvents lblSoTK3 As System.Windows.Forms.Label
    Public WithEvents txtSoTK3 As System.Windows.Forms.TextBox
    Friend WithEvents lblSoTK4 As System.Windows.Forms.Label
    Public WithEvents txtSoTK4 As System.Windows.Forms.TextBox
    Friend WithEvents lblSoTK5 As System.Windows.Forms.Label
    Public WithEvents txtSoTK5 As System.Windows.Forms.TextBox
    Friend WithEvents lblSoTK6 As System.Windows.Forms.Label
    Public WithEvents txtSoTK6 As System.Windows.Forms.TextBox
    Friend WithEvents lblSoTK7 As System.Windows.Forms.Label
    Public WithEvents txtSoTK7 As System.Windows.Forms.TextBox
    Friend WithEvents lblSoTK8 As System.Windows.Forms.Label
    Public WithEvents txtSoTK8 As System.Windows.Forms.TextBox
    Friend WithEvents lblSoTK9 As System.Windows.Forms.Label
    Public WithEvents txtSoTK9 As System.Windows.Forms.TextBox
    Friend WithEvents lblSoTK10 As System.Windows.Forms.Label
    Public WithEvents txtSoTK10 As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.Grid = New Xceed.Grid.GridControl()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblID = New System.Windows.Forms.Label()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.lblParent = New System.Windows.Forms.Label()
        Me.txtParent = New System.Windows.Forms.TextBox()
        Me.lblMa = New System.Windows.Forms.Label()
        Me.txtMa = New System.Windows.Forms.TextBox()
        Me.lblTen = New System.Windows.Forms.Label()
        Me.txtTen = New System.Windows.Forms.TextBox()
        Me.lblGhiChu = New System.Windows.Forms.Label()
        Me.txtGhiChu = New System.Windows.Forms.TextBox()
        Me.lblMaTK1 = New System.Windows.Forms.Label()
        Me.txtMaTK1 = New System.Windows.Forms.TextBox()
        Me.lblMaTK2 = New System.Windows.Forms.Label()
        Me.txtMaTK2 = New System.Windows.Forms.TextBox()
        Me.lblMaTK3 = New System.Windows.Forms.Label()
        Me.txtMaTK3 = New System.Windows.Forms.TextBox()
        Me.lblMaTk4 = New System.Windows.Forms.Label()
        Me.txtMaTk4 = New System.Windows.Forms.TextBox()
        Me.lblSoTK1 = New System.Windows.Forms.Label()
        Me.txtSoTK1 = New System.Windows.Forms.TextBox()
        Me.lblSoTK2 = New System.Windows.Forms.Label()
        Me.txtSoTK2 = New System.Windows.Forms.TextBox()
        Me.lblFlagType = New System.Windows.Forms.Label()
        Me.txtFlagType = New System.Windows.Forms.TextBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.lblTinhChat = New System.Windows.Forms.Label()
        Me.txtTinhChat = New System.Windows.Forms.TextBox()
        Me.lblMaTK5 = New System.Windows.Forms.Label()
        Me.txtMaTK5 = New System.Windows.Forms.TextBox()
        Me.lblMaTK6 = New System.Windows.Forms.Label()
        Me.txtMaTK6 = New System.Windows.Forms.TextBox()
        Me.lblMaTK7 = New System.Windows.Forms.Label()
        Me.txtMaTK7 = New System.Windows.Forms.TextBox()
        Me.lblMaTK8 = New System.Windows.Forms.Label()
        Me.txtMaTK8 = New System.Windows.Forms.TextBox()
        Me.lblMaTK9 = New System.Windows.Forms.Label()
        Me.txtMaTK9 = New System.Windows.Forms.TextBox()
        Me.lblMaTK10 = New System.Windows.Forms.Label()
        Me.txtMaTK10 = New System.Windows.Forms.TextBox()
        Me.lblMaTK11 = New System.Windows.Forms.Label()
        Me.txtMaTK11 = New System.Windows.Forms.TextBox()
        Me.lblMaTK12 = New System.Windows.Forms.Label()
        Me.txtMaTK12 = New System.Windows.Forms.TextBox()
        Me.lblSoTK3 = New System.Windows.Forms.Label()
        Me.txtSoTK3 = New System.Windows.Forms.TextBox()
        Me.lblSoTK4 = New System.Windows.Forms.Label()
        Me.txtSoTK4 = New System.Windows.Forms.TextBox()
        Me.lblSoTK5 = New System.Windows.Forms.Label()
        Me.txtSoTK5 = New System.Windows.Forms.TextBox()
        Me.lblSoTK6 = New System.Windows.Forms.Label()
        Me.txtSoTK6 = New System.Windows.Forms.TextBox()
        Me.lblSoTK7 = New System.Windows.Forms.Label()
        Me.txtSoTK7 = New System.Windows.Forms.TextBox()
        Me.lblSoTK8 = New System.Windows.Forms.Label()
        Me.txtSoTK8 = New System.Windows.Forms.TextBox()
        Me.lblSoTK9 = New System.Windows.Forms.Label()
        Me.txtSoTK9 = New System.Windows.Forms.TextBox()
        Me.lblSoTK10 = New System.Windows.Forms.Label()
        Me.txtSoTK10 = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(622, 40)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 25)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(622, 13)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(80, 25)
        Me.cmdOk.TabIndex = 4
        Me.cmdOk.Text = "&Save"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(709, 40)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(80, 25)
        Me.cmdClose.TabIndex = 44
        Me.cmdClose.Text = "&Close"
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Location = New System.Drawing.Point(709, 13)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(80, 24)
        Me.cmdRefresh.TabIndex = 61
        Me.cmdRefresh.Text = "Refresh"
        '
        'Grid
        '
        Me.Grid.Location = New System.Drawing.Point(209, 27)
        Me.Grid.Name = "Grid"
        Me.Grid.Size = New System.Drawing.Size(510, 149)
        Me.Grid.TabIndex = 0
        Me.Grid.UIStyle = Xceed.UI.UIStyle.System
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Grid)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 261)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(800, 289)
        Me.Panel1.TabIndex = 13
        '
        'lblID
        '
        Me.lblID.AutoSize = True
        Me.lblID.Location = New System.Drawing.Point(25, 28)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(19, 17)
        Me.lblID.TabIndex = 14
        Me.lblID.Text = "Id"
        '
        'txtID
        '
        Me.txtID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtID.Location = New System.Drawing.Point(74, 22)
        Me.txtID.MaxLength = 30
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(116, 23)
        Me.txtID.TabIndex = 0
        Me.txtID.Text = "TXTID"
        Me.txtID.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblParent
        '
        Me.lblParent.AutoSize = True
        Me.lblParent.Location = New System.Drawing.Point(8, 45)
        Me.lblParent.Name = "lblParent"
        Me.lblParent.Size = New System.Drawing.Size(26, 17)
        Me.lblParent.TabIndex = 15
        Me.lblParent.Text = "TT"
        '
        'txtParent
        '
        Me.txtParent.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtParent.Location = New System.Drawing.Point(56, 42)
        Me.txtParent.MaxLength = 30
        Me.txtParent.Name = "txtParent"
        Me.txtParent.Size = New System.Drawing.Size(86, 23)
        Me.txtParent.TabIndex = 1
        Me.txtParent.Text = "TXTPARENT"
        Me.txtParent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMa
        '
        Me.lblMa.AutoSize = True
        Me.lblMa.Location = New System.Drawing.Point(8, 16)
        Me.lblMa.Name = "lblMa"
        Me.lblMa.Size = New System.Drawing.Size(27, 17)
        Me.lblMa.TabIndex = 16
        Me.lblMa.Text = "Mã"
        '
        'txtMa
        '
        Me.txtMa.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMa.Location = New System.Drawing.Point(56, 13)
        Me.txtMa.MaxLength = 10
        Me.txtMa.Name = "txtMa"
        Me.txtMa.Size = New System.Drawing.Size(86, 23)
        Me.txtMa.TabIndex = 2
        Me.txtMa.Text = "TXTMA"
        '
        'lblTen
        '
        Me.lblTen.AutoSize = True
        Me.lblTen.Location = New System.Drawing.Point(148, 16)
        Me.lblTen.Name = "lblTen"
        Me.lblTen.Size = New System.Drawing.Size(95, 17)
        Me.lblTen.TabIndex = 17
        Me.lblTen.Text = "Tên tài khoản"
        '
        'txtTen
        '
        Me.txtTen.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTen.Location = New System.Drawing.Point(249, 13)
        Me.txtTen.MaxLength = 50
        Me.txtTen.Name = "txtTen"
        Me.txtTen.Size = New System.Drawing.Size(368, 23)
        Me.txtTen.TabIndex = 3
        Me.txtTen.Text = "TXTTEN"
        '
        'lblGhiChu
        '
        Me.lblGhiChu.AutoSize = True
        Me.lblGhiChu.Location = New System.Drawing.Point(148, 45)
        Me.lblGhiChu.Name = "lblGhiChu"
        Me.lblGhiChu.Size = New System.Drawing.Size(94, 17)
        Me.lblGhiChu.TabIndex = 18
        Me.lblGhiChu.Text = "Tên Việt Nam"
        '
        'txtGhiChu
        '
        Me.txtGhiChu.Location = New System.Drawing.Point(249, 42)
        Me.txtGhiChu.MaxLength = 100
        Me.txtGhiChu.Multiline = True
        Me.txtGhiChu.Name = "txtGhiChu"
        Me.txtGhiChu.Size = New System.Drawing.Size(368, 23)
        Me.txtGhiChu.TabIndex = 4
        Me.txtGhiChu.Text = "TXTGHICHU"
        '
        'lblMaTK1
        '
        Me.lblMaTK1.AutoSize = True
        Me.lblMaTK1.Location = New System.Drawing.Point(8, 73)
        Me.lblMaTK1.Name = "lblMaTK1"
        Me.lblMaTK1.Size = New System.Drawing.Size(39, 17)
        Me.lblMaTK1.TabIndex = 19
        Me.lblMaTK1.Text = "Mã 1"
        '
        'txtMaTK1
        '
        Me.txtMaTK1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMaTK1.Location = New System.Drawing.Point(11, 94)
        Me.txtMaTK1.MaxLength = 10
        Me.txtMaTK1.Name = "txtMaTK1"
        Me.txtMaTK1.Size = New System.Drawing.Size(71, 23)
        Me.txtMaTK1.TabIndex = 5
        Me.txtMaTK1.Text = "TXTMATK1"
        '
        'lblMaTK2
        '
        Me.lblMaTK2.AutoSize = True
        Me.lblMaTK2.Location = New System.Drawing.Point(87, 73)
        Me.lblMaTK2.Name = "lblMaTK2"
        Me.lblMaTK2.Size = New System.Drawing.Size(39, 17)
        Me.lblMaTK2.TabIndex = 20
        Me.lblMaTK2.Text = "Mã 2"
        '
        'txtMaTK2
        '
        Me.txtMaTK2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMaTK2.Location = New System.Drawing.Point(88, 94)
        Me.txtMaTK2.MaxLength = 10
        Me.txtMaTK2.Name = "txtMaTK2"
        Me.txtMaTK2.Size = New System.Drawing.Size(71, 23)
        Me.txtMaTK2.TabIndex = 6
        Me.txtMaTK2.Text = "TXTMATK2"
        '
        'lblMaTK3
        '
        Me.lblMaTK3.AutoSize = True
        Me.lblMaTK3.Location = New System.Drawing.Point(165, 73)
        Me.lblMaTK3.Name = "lblMaTK3"
        Me.lblMaTK3.Size = New System.Drawing.Size(39, 17)
        Me.lblMaTK3.TabIndex = 21
        Me.lblMaTK3.Text = "Mã 3"
        '
        'txtMaTK3
        '
        Me.txtMaTK3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMaTK3.Location = New System.Drawing.Point(168, 94)
        Me.txtMaTK3.MaxLength = 10
        Me.txtMaTK3.Name = "txtMaTK3"
        Me.txtMaTK3.Size = New System.Drawing.Size(71, 23)
        Me.txtMaTK3.TabIndex = 7
        Me.txtMaTK3.Text = "TXTMATK3"
        '
        'lblMaTk4
        '
        Me.lblMaTk4.AutoSize = True
        Me.lblMaTk4.Location = New System.Drawing.Point(399, 73)
        Me.lblMaTk4.Name = "lblMaTk4"
        Me.lblMaTk4.Size = New System.Drawing.Size(39, 17)
        Me.lblMaTk4.TabIndex = 22
        Me.lblMaTk4.Text = "Mã 4"
        '
        'txtMaTk4
        '
        Me.txtMaTk4.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMaTk4.Location = New System.Drawing.Point(403, 94)
        Me.txtMaTk4.MaxLength = 30
        Me.txtMaTk4.Name = "txtMaTk4"
        Me.txtMaTk4.Size = New System.Drawing.Size(227, 23)
        Me.txtMaTk4.TabIndex = 8
        Me.txtMaTk4.Text = "TXTMATK4"
        '
        'lblSoTK1
        '
        Me.lblSoTK1.AutoSize = True
        Me.lblSoTK1.Location = New System.Drawing.Point(635, 73)
        Me.lblSoTK1.Name = "lblSoTK1"
        Me.lblSoTK1.Size = New System.Drawing.Size(37, 17)
        Me.lblSoTK1.TabIndex = 23
        Me.lblSoTK1.Text = "Số 1"
        '
        'txtSoTK1
        '
        Me.txtSoTK1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSoTK1.Location = New System.Drawing.Point(637, 93)
        Me.txtSoTK1.MaxLength = 30
        Me.txtSoTK1.Name = "txtSoTK1"
        Me.txtSoTK1.Size = New System.Drawing.Size(65, 23)
        Me.txtSoTK1.TabIndex = 9
        Me.txtSoTK1.Text = "TXTSOTK1"
        Me.txtSoTK1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSoTK2
        '
        Me.lblSoTK2.AutoSize = True
        Me.lblSoTK2.Location = New System.Drawing.Point(9, 120)
        Me.lblSoTK2.Name = "lblSoTK2"
        Me.lblSoTK2.Size = New System.Drawing.Size(37, 17)
        Me.lblSoTK2.TabIndex = 24
        Me.lblSoTK2.Text = "Số 2"
        '
        'txtSoTK2
        '
        Me.txtSoTK2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSoTK2.Location = New System.Drawing.Point(10, 140)
        Me.txtSoTK2.MaxLength = 30
        Me.txtSoTK2.Name = "txtSoTK2"
        Me.txtSoTK2.Size = New System.Drawing.Size(71, 23)
        Me.txtSoTK2.TabIndex = 10
        Me.txtSoTK2.Text = "TXTSOTK2"
        Me.txtSoTK2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblFlagType
        '
        Me.lblFlagType.AutoSize = True
        Me.lblFlagType.Location = New System.Drawing.Point(246, 73)
        Me.lblFlagType.Name = "lblFlagType"
        Me.lblFlagType.Size = New System.Drawing.Size(36, 17)
        Me.lblFlagType.TabIndex = 25
        Me.lblFlagType.Text = "Kiểu"
        '
        'txtFlagType
        '
        Me.txtFlagType.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFlagType.Location = New System.Drawing.Point(249, 94)
        Me.txtFlagType.MaxLength = 30
        Me.txtFlagType.Name = "txtFlagType"
        Me.txtFlagType.Size = New System.Drawing.Size(71, 23)
        Me.txtFlagType.TabIndex = 11
        Me.txtFlagType.Text = "TXTFLAGTYPE"
        Me.txtFlagType.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(654, 214)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(48, 17)
        Me.lblStatus.TabIndex = 26
        Me.lblStatus.Text = "Status"
        '
        'txtStatus
        '
        Me.txtStatus.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtStatus.Location = New System.Drawing.Point(650, 234)
        Me.txtStatus.MaxLength = 30
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(64, 23)
        Me.txtStatus.TabIndex = 12
        Me.txtStatus.Text = "TXTSTATUS"
        Me.txtStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTinhChat
        '
        Me.lblTinhChat.AutoSize = True
        Me.lblTinhChat.Location = New System.Drawing.Point(326, 73)
        Me.lblTinhChat.Name = "lblTinhChat"
        Me.lblTinhChat.Size = New System.Drawing.Size(47, 17)
        Me.lblTinhChat.TabIndex = 27
        Me.lblTinhChat.Text = "Nợ/Có"
        '
        'txtTinhChat
        '
        Me.txtTinhChat.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTinhChat.Location = New System.Drawing.Point(329, 94)
        Me.txtTinhChat.MaxLength = 2
        Me.txtTinhChat.Name = "txtTinhChat"
        Me.txtTinhChat.Size = New System.Drawing.Size(65, 23)
        Me.txtTinhChat.TabIndex = 13
        Me.txtTinhChat.Text = "TXTTINHCHAT"
        '
        'lblMaTK5
        '
        Me.lblMaTK5.AutoSize = True
        Me.lblMaTK5.Location = New System.Drawing.Point(8, 166)
        Me.lblMaTK5.Name = "lblMaTK5"
        Me.lblMaTK5.Size = New System.Drawing.Size(51, 17)
        Me.lblMaTK5.TabIndex = 28
        Me.lblMaTK5.Text = "MELREMEX Nợ"
        '
        'txtMaTK5
        '
        Me.txtMaTK5.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMaTK5.Location = New System.Drawing.Point(10, 188)
        Me.txtMaTK5.MaxLength = 30
        Me.txtMaTK5.Name = "txtMaTK5"
        Me.txtMaTK5.Size = New System.Drawing.Size(71, 23)
        Me.txtMaTK5.TabIndex = 14
        Me.txtMaTK5.Text = "TXTMATK5"
        '
        'lblMaTK6
        '
        Me.lblMaTK6.AutoSize = True
        Me.lblMaTK6.Location = New System.Drawing.Point(87, 166)
        Me.lblMaTK6.Name = "lblMaTK6"
        Me.lblMaTK6.Size = New System.Drawing.Size(50, 17)
        Me.lblMaTK6.TabIndex = 29
        Me.lblMaTK6.Text = "MELREMEX Có"
        '
        'txtMaTK6
        '
        Me.txtMaTK6.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMaTK6.Location = New System.Drawing.Point(88, 188)
        Me.txtMaTK6.MaxLength = 255
        Me.txtMaTK6.Name = "txtMaTK6"
        Me.txtMaTK6.Size = New System.Drawing.Size(385, 23)
        Me.txtMaTK6.TabIndex = 15
        Me.txtMaTK6.Text = "TXTMATK6"
        '
        'lblMaTK7
        '
        Me.lblMaTK7.AutoSize = True
        Me.lblMaTK7.Location = New System.Drawing.Point(12, 214)
        Me.lblMaTK7.Name = "lblMaTK7"
        Me.lblMaTK7.Size = New System.Drawing.Size(57, 17)
        Me.lblMaTK7.TabIndex = 30
        Me.lblMaTK7.Text = "PXK Nợ"
        '
        'txtMaTK7
        '
        Me.txtMaTK7.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMaTK7.Location = New System.Drawing.Point(15, 234)
        Me.txtMaTK7.MaxLength = 255
        Me.txtMaTK7.Name = "txtMaTK7"
        Me.txtMaTK7.Size = New System.Drawing.Size(305, 23)
        Me.txtMaTK7.TabIndex = 16
        Me.txtMaTK7.Text = "MELREMEX PXK NỢ"
        '
        'lblMaTK8
        '
        Me.lblMaTK8.AutoSize = True
        Me.lblMaTK8.Location = New System.Drawing.Point(326, 214)
        Me.lblMaTK8.Name = "lblMaTK8"
        Me.lblMaTK8.Size = New System.Drawing.Size(56, 17)
        Me.lblMaTK8.TabIndex = 31
        Me.lblMaTK8.Text = "PXK Có"
        '
        'txtMaTK8
        '
        Me.txtMaTK8.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMaTK8.Location = New System.Drawing.Point(329, 234)
        Me.txtMaTK8.MaxLength = 30
        Me.txtMaTK8.Name = "txtMaTK8"
        Me.txtMaTK8.Size = New System.Drawing.Size(143, 23)
        Me.txtMaTK8.TabIndex = 17
        Me.txtMaTK8.Text = "TXTMATK8"
        '
        'lblMaTK9
        '
        Me.lblMaTK9.AutoSize = True
        Me.lblMaTK9.Location = New System.Drawing.Point(489, 166)
        Me.lblMaTK9.Name = "lblMaTK9"
        Me.lblMaTK9.Size = New System.Drawing.Size(54, 17)
        Me.lblMaTK9.TabIndex = 32
        Me.lblMaTK9.Text = "Mã kho"
        '
        'txtMaTK9
        '
        Me.txtMaTK9.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMaTK9.Location = New System.Drawing.Point(492, 188)
        Me.txtMaTK9.MaxLength = 30
        Me.txtMaTK9.Name = "txtMaTK9"
        Me.txtMaTK9.Size = New System.Drawing.Size(65, 23)
        Me.txtMaTK9.TabIndex = 18
        Me.txtMaTK9.Text = "TXTMATK9"
        '
        'lblMaTK10
        '
        Me.lblMaTK10.AutoSize = True
        Me.lblMaTK10.Location = New System.Drawing.Point(563, 166)
        Me.lblMaTK10.Name = "lblMaTK10"
        Me.lblMaTK10.Size = New System.Drawing.Size(66, 17)
        Me.lblMaTK10.TabIndex = 33
        Me.lblMaTK10.Text = "Mã kho 2"
        '
        'txtMaTK10
        '
        Me.txtMaTK10.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMaTK10.Location = New System.Drawing.Point(566, 188)
        Me.txtMaTK10.MaxLength = 30
        Me.txtMaTK10.Name = "txtMaTK10"
        Me.txtMaTK10.Size = New System.Drawing.Size(71, 23)
        Me.txtMaTK10.TabIndex = 19
        Me.txtMaTK10.Text = "TXTMATK10"
        '
        'lblMaTK11
        '
        Me.lblMaTK11.AutoSize = True
        Me.lblMaTK11.Location = New System.Drawing.Point(641, 168)
        Me.lblMaTK11.Name = "lblMaTK11"
        Me.lblMaTK11.Size = New System.Drawing.Size(82, 17)
        Me.lblMaTK11.TabIndex = 34
        Me.lblMaTK11.Text = "Mã công nợ"
        '
        'txtMaTK11
        '
        Me.txtMaTK11.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMaTK11.Location = New System.Drawing.Point(643, 188)
        Me.txtMaTK11.MaxLength = 30
        Me.txtMaTK11.Name = "txtMaTK11"
        Me.txtMaTK11.Size = New System.Drawing.Size(71, 23)
        Me.txtMaTK11.TabIndex = 20
        Me.txtMaTK11.Text = "TXTMATK11"
        '
        'lblMaTK12
        '
        Me.lblMaTK12.AutoSize = True
        Me.lblMaTK12.Location = New System.Drawing.Point(569, 214)
        Me.lblMaTK12.Name = "lblMaTK12"
        Me.lblMaTK12.Size = New System.Drawing.Size(47, 17)
        Me.lblMaTK12.TabIndex = 35
        Me.lblMaTK12.Text = "Mã 12"
        '
        'txtMaTK12
        '
        Me.txtMaTK12.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMaTK12.Location = New System.Drawing.Point(572, 234)
        Me.txtMaTK12.MaxLength = 30
        Me.txtMaTK12.Name = "txtMaTK12"
        Me.txtMaTK12.Size = New System.Drawing.Size(71, 23)
        Me.txtMaTK12.TabIndex = 21
        Me.txtMaTK12.Text = "TXTMATK12"
        '
        'lblSoTK3
        '
        Me.lblSoTK3.AutoSize = True
        Me.lblSoTK3.Location = New System.Drawing.Point(87, 120)
        Me.lblSoTK3.Name = "lblSoTK3"
        Me.lblSoTK3.Size = New System.Drawing.Size(37, 17)
        Me.lblSoTK3.TabIndex = 36
        Me.lblSoTK3.Text = "Số 3"
        '
        'txtSoTK3
        '
        Me.txtSoTK3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSoTK3.Location = New System.Drawing.Point(90, 140)
        Me.txtSoTK3.MaxLength = 30
        Me.txtSoTK3.Name = "txtSoTK3"
        Me.txtSoTK3.Size = New System.Drawing.Size(71, 23)
        Me.txtSoTK3.TabIndex = 22
        Me.txtSoTK3.Text = "TXTSOTK3"
        Me.txtSoTK3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSoTK4
        '
        Me.lblSoTK4.AutoSize = True
        Me.lblSoTK4.Location = New System.Drawing.Point(168, 120)
        Me.lblSoTK4.Name = "lblSoTK4"
        Me.lblSoTK4.Size = New System.Drawing.Size(37, 17)
        Me.lblSoTK4.TabIndex = 37
        Me.lblSoTK4.Text = "Số 4"
        '
        'txtSoTK4
        '
        Me.txtSoTK4.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSoTK4.Location = New System.Drawing.Point(171, 140)
        Me.txtSoTK4.MaxLength = 30
        Me.txtSoTK4.Name = "txtSoTK4"
        Me.txtSoTK4.Size = New System.Drawing.Size(71, 23)
        Me.txtSoTK4.TabIndex = 23
        Me.txtSoTK4.Text = "TXTSOTK4"
        Me.txtSoTK4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSoTK5
        '
        Me.lblSoTK5.AutoSize = True
        Me.lblSoTK5.Location = New System.Drawing.Point(248, 120)
        Me.lblSoTK5.Name = "lblSoTK5"
        Me.lblSoTK5.Size = New System.Drawing.Size(37, 17)
        Me.lblSoTK5.TabIndex = 38
        Me.lblSoTK5.Text = "Số 5"
        '
        'txtSoTK5
        '
        Me.txtSoTK5.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSoTK5.Location = New System.Drawing.Point(251, 140)
        Me.txtSoTK5.MaxLength = 30
        Me.txtSoTK5.Name = "txtSoTK5"
        Me.txtSoTK5.Size = New System.Drawing.Size(69, 23)
        Me.txtSoTK5.TabIndex = 24
        Me.txtSoTK5.Text = "TXTSOTK5"
        Me.txtSoTK5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSoTK6
        '
        Me.lblSoTK6.AutoSize = True
        Me.lblSoTK6.Location = New System.Drawing.Point(331, 120)
        Me.lblSoTK6.Name = "lblSoTK6"
        Me.lblSoTK6.Size = New System.Drawing.Size(37, 17)
        Me.lblSoTK6.TabIndex = 39
        Me.lblSoTK6.Text = "Số 6"
        '
        'txtSoTK6
        '
        Me.txtSoTK6.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSoTK6.Location = New System.Drawing.Point(329, 140)
        Me.txtSoTK6.MaxLength = 30
        Me.txtSoTK6.Name = "txtSoTK6"
        Me.txtSoTK6.Size = New System.Drawing.Size(67, 23)
        Me.txtSoTK6.TabIndex = 25
        Me.txtSoTK6.Text = "TXTSOTK6"
        Me.txtSoTK6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSoTK7
        '
        Me.lblSoTK7.AutoSize = True
        Me.lblSoTK7.Location = New System.Drawing.Point(402, 120)
        Me.lblSoTK7.Name = "lblSoTK7"
        Me.lblSoTK7.Size = New System.Drawing.Size(37, 17)
        Me.lblSoTK7.TabIndex = 40
        Me.lblSoTK7.Text = "Số 7"
        '
        'txtSoTK7
        '
        Me.txtSoTK7.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSoTK7.Location = New System.Drawing.Point(402, 140)
        Me.txtSoTK7.MaxLength = 30
        Me.txtSoTK7.Name = "txtSoTK7"
        Me.txtSoTK7.Size = New System.Drawing.Size(71, 23)
        Me.txtSoTK7.TabIndex = 26
        Me.txtSoTK7.Text = "TXTSOTK7"
        Me.txtSoTK7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSoTK8
        '
        Me.lblSoTK8.AutoSize = True
        Me.lblSoTK8.Location = New System.Drawing.Point(483, 120)
        Me.lblSoTK8.Name = "lblSoTK8"
        Me.lblSoTK8.Size = New System.Drawing.Size(37, 17)
        Me.lblSoTK8.TabIndex = 41
        Me.lblSoTK8.Text = "Số 8"
        '
        'txtSoTK8
        '
        Me.txtSoTK8.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSoTK8.Location = New System.Drawing.Point(479, 140)
        Me.txtSoTK8.MaxLength = 30
        Me.txtSoTK8.Name = "txtSoTK8"
        Me.txtSoTK8.Size = New System.Drawing.Size(71, 23)
        Me.txtSoTK8.TabIndex = 27
        Me.txtSoTK8.Text = "TXTSOTK8"
        Me.txtSoTK8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSoTK9
        '
        Me.lblSoTK9.AutoSize = True
        Me.lblSoTK9.Location = New System.Drawing.Point(563, 120)
        Me.lblSoTK9.Name = "lblSoTK9"
        Me.lblSoTK9.Size = New System.Drawing.Size(37, 17)
        Me.lblSoTK9.TabIndex = 42
        Me.lblSoTK9.Text = "Số 9"
        '
        'txtSoTK9
        '
        Me.txtSoTK9.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSoTK9.Location = New System.Drawing.Point(559, 140)
        Me.txtSoTK9.MaxLength = 30
        Me.txtSoTK9.Name = "txtSoTK9"
        Me.txtSoTK9.Size = New System.Drawing.Size(71, 23)
        Me.txtSoTK9.TabIndex = 28
        Me.txtSoTK9.Text = "TXTSOTK9"
        Me.txtSoTK9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSoTK10
        '
        Me.lblSoTK10.AutoSize = True
        Me.lblSoTK10.Location = New System.Drawing.Point(643, 120)
        Me.lblSoTK10.Name = "lblSoTK10"
        Me.lblSoTK10.Size = New System.Drawing.Size(45, 17)
        Me.lblSoTK10.TabIndex = 43
        Me.lblSoTK10.Text = "Số 10"
        '
        'txtSoTK10
        '
        Me.txtSoTK10.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSoTK10.Location = New System.Drawing.Point(637, 140)
        Me.txtSoTK10.MaxLength = 30
        Me.txtSoTK10.Name = "txtSoTK10"
        Me.txtSoTK10.Size = New System.Drawing.Size(65, 23)
        Me.txtSoTK10.TabIndex = 29
        Me.txtSoTK10.Text = "TXTSOTK10"
        Me.txtSoTK10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtID)
        Me.GroupBox1.Controls.Add(Me.lblID)
        Me.GroupBox1.Location = New System.Drawing.Point(781, 216)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(196, 128)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Visible"
        Me.GroupBox1.Visible = False
        '
        'DMUC_CHTaiKhoanThongKe_FRM_COLL
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(800, 550)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtParent)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.txtStatus)
        Me.Controls.Add(Me.txtMa)
        Me.Controls.Add(Me.lblParent)
        Me.Controls.Add(Me.lblMa)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtTen)
        Me.Controls.Add(Me.lblTen)
        Me.Controls.Add(Me.txtGhiChu)
        Me.Controls.Add(Me.lblGhiChu)
        Me.Controls.Add(Me.txtMaTK1)
        Me.Controls.Add(Me.lblMaTK1)
        Me.Controls.Add(Me.txtMaTK2)
        Me.Controls.Add(Me.lblMaTK2)
        Me.Controls.Add(Me.txtMaTK3)
        Me.Controls.Add(Me.lblMaTK3)
        Me.Controls.Add(Me.txtMaTk4)
        Me.Controls.Add(Me.lblMaTk4)
        Me.Controls.Add(Me.txtSoTK1)
        Me.Controls.Add(Me.lblSoTK1)
        Me.Controls.Add(Me.txtSoTK2)
        Me.Controls.Add(Me.lblSoTK2)
        Me.Controls.Add(Me.txtFlagType)
        Me.Controls.Add(Me.lblFlagType)
        Me.Controls.Add(Me.txtTinhChat)
        Me.Controls.Add(Me.lblTinhChat)
        Me.Controls.Add(Me.txtMaTK5)
        Me.Controls.Add(Me.lblMaTK5)
        Me.Controls.Add(Me.txtMaTK6)
        Me.Controls.Add(Me.lblMaTK6)
        Me.Controls.Add(Me.txtMaTK7)
        Me.Controls.Add(Me.lblMaTK7)
        Me.Controls.Add(Me.txtMaTK8)
        Me.Controls.Add(Me.lblMaTK8)
        Me.Controls.Add(Me.txtMaTK9)
        Me.Controls.Add(Me.lblMaTK9)
        Me.Controls.Add(Me.txtMaTK10)
        Me.Controls.Add(Me.lblMaTK10)
        Me.Controls.Add(Me.txtMaTK11)
        Me.Controls.Add(Me.lblMaTK11)
        Me.Controls.Add(Me.txtMaTK12)
        Me.Controls.Add(Me.lblMaTK12)
        Me.Controls.Add(Me.txtSoTK3)
        Me.Controls.Add(Me.lblSoTK3)
        Me.Controls.Add(Me.txtSoTK4)
        Me.Controls.Add(Me.lblSoTK4)
        Me.Controls.Add(Me.txtSoTK5)
        Me.Controls.Add(Me.lblSoTK5)
        Me.Controls.Add(Me.txtSoTK6)
        Me.Controls.Add(Me.lblSoTK6)
        Me.Controls.Add(Me.txtSoTK7)
        Me.Controls.Add(Me.lblSoTK7)
        Me.Controls.Add(Me.txtSoTK8)
        Me.Controls.Add(Me.lblSoTK8)
        Me.Controls.Add(Me.txtSoTK9)
        Me.Controls.Add(Me.lblSoTK9)
        Me.Controls.Add(Me.txtSoTK10)
        Me.Controls.Add(Me.lblSoTK10)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DMUC_CHTaiKhoanThongKe_FRM_COLL"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DMUC_CHTaiKhoanThongKe_FRM"
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
