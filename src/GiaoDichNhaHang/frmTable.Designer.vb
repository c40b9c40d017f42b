Partial Friend Class frmTable
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents cmdNone As System.Windows.Forms.Button
    Friend WithEvents lblMa As System.Windows.Forms.Label
    Public WithEvents txtMa As System.Windows.Forms.TextBox
    Friend WithEvents lblNhaHang As System.Windows.Forms.Label
    Public WithEvents txtNhaHang As System.Windows.Forms.TextBox
    Friend WithEvents lblTang As System.Windows.Forms.Label
    Public WithEvents txtTang As System.Windows.Forms.TextBox
    Friend WithEvents lblSoCho As System.Windows.Forms.Label
    Public WithEvents txtSoCho As System.Windows.Forms.TextBox
    Friend WithEvents lblTen As System.Windows.Forms.Label
    Public WithEvents txtTen As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents lblFlagType As System.Windows.Forms.Label
    Public WithEvents txtFlagType As System.Windows.Forms.TextBox
    Friend WithEvents lblGhiChu As System.Windows.Forms.Label
    Public WithEvents txtGhiChu As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdNone = New System.Windows.Forms.Button()
        Me.lblMa = New System.Windows.Forms.Label()
        Me.txtMa = New System.Windows.Forms.TextBox()
        Me.lblNhaHang = New System.Windows.Forms.Label()
        Me.txtNhaHang = New System.Windows.Forms.TextBox()
        Me.lblTang = New System.Windows.Forms.Label()
        Me.txtTang = New System.Windows.Forms.TextBox()
        Me.lblSoCho = New System.Windows.Forms.Label()
        Me.txtSoCho = New System.Windows.Forms.TextBox()
        Me.lblTen = New System.Windows.Forms.Label()
        Me.txtTen = New System.Windows.Forms.TextBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.lblFlagType = New System.Windows.Forms.Label()
        Me.txtFlagType = New System.Windows.Forms.TextBox()
        Me.lblGhiChu = New System.Windows.Forms.Label()
        Me.txtGhiChu = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(256, 90)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 25)
        Me.cmdCancel.TabIndex = 9
        Me.cmdCancel.Text = "&Bỏ qua"
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(167, 90)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(80, 25)
        Me.cmdOk.TabIndex = 8
        Me.cmdOk.Text = "&Nhận"
        '
        'cmdNone
        '
        Me.cmdNone.Location = New System.Drawing.Point(344, 90)
        Me.cmdNone.Name = "cmdNone"
        Me.cmdNone.Size = New System.Drawing.Size(80, 25)
        Me.cmdNone.TabIndex = 10
        Me.cmdNone.Text = "&Dừng"
        '
        'lblMa
        '
        Me.lblMa.AutoSize = True
        Me.lblMa.Location = New System.Drawing.Point(8, 12)
        Me.lblMa.Name = "lblMa"
        Me.lblMa.Size = New System.Drawing.Size(24, 19)
        Me.lblMa.TabIndex = 0
        Me.lblMa.Text = "Mã"
        '
        'txtMa
        '
        Me.txtMa.Location = New System.Drawing.Point(66, 10)
        Me.txtMa.MaxLength = 10
        Me.txtMa.Name = "txtMa"
        Me.txtMa.Size = New System.Drawing.Size(60, 23)
        Me.txtMa.TabIndex = 1
        Me.txtMa.Text = "txtMa"
        '
        'lblNhaHang
        '
        Me.lblNhaHang.AutoSize = True
        Me.lblNhaHang.Enabled = False
        Me.lblNhaHang.Location = New System.Drawing.Point(54, 202)
        Me.lblNhaHang.Name = "lblNhaHang"
        Me.lblNhaHang.Size = New System.Drawing.Size(63, 19)
        Me.lblNhaHang.TabIndex = 4
        Me.lblNhaHang.Text = "NhaHang"
        Me.lblNhaHang.Visible = False
        '
        'txtNhaHang
        '
        Me.txtNhaHang.Enabled = False
        Me.txtNhaHang.Location = New System.Drawing.Point(130, 204)
        Me.txtNhaHang.MaxLength = 30
        Me.txtNhaHang.Name = "txtNhaHang"
        Me.txtNhaHang.Size = New System.Drawing.Size(116, 23)
        Me.txtNhaHang.TabIndex = 3
        Me.txtNhaHang.Text = "txtNhaHang"
        Me.txtNhaHang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNhaHang.Visible = False
        '
        'lblTang
        '
        Me.lblTang.AutoSize = True
        Me.lblTang.Enabled = False
        Me.lblTang.Location = New System.Drawing.Point(52, 182)
        Me.lblTang.Name = "lblTang"
        Me.lblTang.Size = New System.Drawing.Size(36, 19)
        Me.lblTang.TabIndex = 5
        Me.lblTang.Text = "Tang"
        Me.lblTang.Visible = False
        '
        'txtTang
        '
        Me.txtTang.Enabled = False
        Me.txtTang.Location = New System.Drawing.Point(104, 176)
        Me.txtTang.MaxLength = 30
        Me.txtTang.Name = "txtTang"
        Me.txtTang.Size = New System.Drawing.Size(116, 23)
        Me.txtTang.TabIndex = 4
        Me.txtTang.Text = "txtTang"
        Me.txtTang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTang.Visible = False
        '
        'lblSoCho
        '
        Me.lblSoCho.AutoSize = True
        Me.lblSoCho.Location = New System.Drawing.Point(332, 12)
        Me.lblSoCho.Name = "lblSoCho"
        Me.lblSoCho.Size = New System.Drawing.Size(48, 19)
        Me.lblSoCho.TabIndex = 4
        Me.lblSoCho.Text = "Số chỗ"
        '
        'txtSoCho
        '
        Me.txtSoCho.Location = New System.Drawing.Point(382, 10)
        Me.txtSoCho.MaxLength = 30
        Me.txtSoCho.Name = "txtSoCho"
        Me.txtSoCho.Size = New System.Drawing.Size(42, 23)
        Me.txtSoCho.TabIndex = 5
        Me.txtSoCho.Text = "txtSoCho"
        Me.txtSoCho.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTen
        '
        Me.lblTen.AutoSize = True
        Me.lblTen.Location = New System.Drawing.Point(134, 12)
        Me.lblTen.Name = "lblTen"
        Me.lblTen.Size = New System.Drawing.Size(29, 19)
        Me.lblTen.TabIndex = 2
        Me.lblTen.Text = "Tên"
        '
        'txtTen
        '
        Me.txtTen.Location = New System.Drawing.Point(170, 10)
        Me.txtTen.MaxLength = 30
        Me.txtTen.Name = "txtTen"
        Me.txtTen.Size = New System.Drawing.Size(156, 23)
        Me.txtTen.TabIndex = 3
        Me.txtTen.Text = "txtTen"
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Enabled = False
        Me.lblStatus.Location = New System.Drawing.Point(234, 204)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(44, 19)
        Me.lblStatus.TabIndex = 8
        Me.lblStatus.Text = "Status"
        Me.lblStatus.Visible = False
        '
        'txtStatus
        '
        Me.txtStatus.Enabled = False
        Me.txtStatus.Location = New System.Drawing.Point(114, 180)
        Me.txtStatus.MaxLength = 30
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(116, 23)
        Me.txtStatus.TabIndex = 7
        Me.txtStatus.Text = "txtStatus"
        Me.txtStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtStatus.Visible = False
        '
        'lblFlagType
        '
        Me.lblFlagType.AutoSize = True
        Me.lblFlagType.Enabled = False
        Me.lblFlagType.Location = New System.Drawing.Point(48, 178)
        Me.lblFlagType.Name = "lblFlagType"
        Me.lblFlagType.Size = New System.Drawing.Size(62, 19)
        Me.lblFlagType.TabIndex = 9
        Me.lblFlagType.Text = "FlagType"
        Me.lblFlagType.Visible = False
        '
        'txtFlagType
        '
        Me.txtFlagType.Enabled = False
        Me.txtFlagType.Location = New System.Drawing.Point(118, 186)
        Me.txtFlagType.MaxLength = 30
        Me.txtFlagType.Name = "txtFlagType"
        Me.txtFlagType.Size = New System.Drawing.Size(116, 23)
        Me.txtFlagType.TabIndex = 8
        Me.txtFlagType.Text = "txtFlagType"
        Me.txtFlagType.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFlagType.Visible = False
        '
        'lblGhiChu
        '
        Me.lblGhiChu.AutoSize = True
        Me.lblGhiChu.Location = New System.Drawing.Point(8, 42)
        Me.lblGhiChu.Name = "lblGhiChu"
        Me.lblGhiChu.Size = New System.Drawing.Size(52, 19)
        Me.lblGhiChu.TabIndex = 6
        Me.lblGhiChu.Text = "Ghi chú"
        '
        'txtGhiChu
        '
        Me.txtGhiChu.Location = New System.Drawing.Point(66, 40)
        Me.txtGhiChu.MaxLength = 50
        Me.txtGhiChu.Multiline = True
        Me.txtGhiChu.Name = "txtGhiChu"
        Me.txtGhiChu.Size = New System.Drawing.Size(358, 40)
        Me.txtGhiChu.TabIndex = 7
        Me.txtGhiChu.Text = "txtGhiChu"
        '
        'frmTable
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(432, 123)
        Me.Controls.Add(Me.txtMa)
        Me.Controls.Add(Me.lblMa)
        Me.Controls.Add(Me.txtNhaHang)
        Me.Controls.Add(Me.lblNhaHang)
        Me.Controls.Add(Me.txtTang)
        Me.Controls.Add(Me.lblTang)
        Me.Controls.Add(Me.txtSoCho)
        Me.Controls.Add(Me.lblSoCho)
        Me.Controls.Add(Me.txtTen)
        Me.Controls.Add(Me.lblTen)
        Me.Controls.Add(Me.txtStatus)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.txtFlagType)
        Me.Controls.Add(Me.lblFlagType)
        Me.Controls.Add(Me.txtGhiChu)
        Me.Controls.Add(Me.lblGhiChu)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdNone)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTable"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmTable"
        Me.ResumeLayout(False)

    End Sub

End Class
