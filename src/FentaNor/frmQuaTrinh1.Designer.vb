Partial Class frmQuaTrinh1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdNone As System.Windows.Forms.Button
    Friend WithEvents lblTuNgay As System.Windows.Forms.Label
    Public WithEvents txtTuNgay As System.Windows.Forms.TextBox
    Friend WithEvents lblDenNgay As System.Windows.Forms.Label
    Public WithEvents txtDenNgay As System.Windows.Forms.TextBox
    Friend WithEvents lblName1 As System.Windows.Forms.Label
    Public WithEvents txtName1 As System.Windows.Forms.TextBox
    Friend WithEvents lblName2 As System.Windows.Forms.Label
    Public WithEvents txtName2 As System.Windows.Forms.TextBox
    Friend WithEvents lblChiChu As System.Windows.Forms.Label
    Public WithEvents txtChiChu As System.Windows.Forms.TextBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdNone = New System.Windows.Forms.Button()
        Me.lblTuNgay = New System.Windows.Forms.Label()
        Me.txtTuNgay = New System.Windows.Forms.TextBox()
        Me.lblDenNgay = New System.Windows.Forms.Label()
        Me.txtDenNgay = New System.Windows.Forms.TextBox()
        Me.lblName1 = New System.Windows.Forms.Label()
        Me.txtName1 = New System.Windows.Forms.TextBox()
        Me.lblName2 = New System.Windows.Forms.Label()
        Me.txtName2 = New System.Windows.Forms.TextBox()
        Me.lblChiChu = New System.Windows.Forms.Label()
        Me.txtChiChu = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(298, 126)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 25)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "&Bỏ qua"
        '
        'cmdOk
        '
        Me.cmdOk.DialogResult = System.Windows.Forms.DialogResult.None
        Me.cmdOk.Location = New System.Drawing.Point(212, 126)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(80, 25)
        Me.cmdOk.TabIndex = 4
        Me.cmdOk.Text = "&Nhận"
        '
        'cmdNone
        '
        Me.cmdNone.Location = New System.Drawing.Point(383, 126)
        Me.cmdNone.Name = "cmdNone"
        Me.cmdNone.Size = New System.Drawing.Size(80, 25)
        Me.cmdNone.TabIndex = 6
        Me.cmdNone.Text = "&Dừng"
        '
        'lblTuNgay
        '
        Me.lblTuNgay.AutoSize = True
        Me.lblTuNgay.Location = New System.Drawing.Point(8, 12)
        Me.lblTuNgay.Name = "lblTuNgay"
        Me.lblTuNgay.Size = New System.Drawing.Size(58, 19)
        Me.lblTuNgay.TabIndex = 6
        Me.lblTuNgay.Text = "Từ ngày:"
        '
        'txtTuNgay
        '
        Me.txtTuNgay.Location = New System.Drawing.Point(92, 8)
        Me.txtTuNgay.MaxLength = 15
        Me.txtTuNgay.Name = "txtTuNgay"
        Me.txtTuNgay.Size = New System.Drawing.Size(138, 23)
        Me.txtTuNgay.TabIndex = 7
        Me.txtTuNgay.Text = "txtTuNgay"
        '
        'lblDenNgay
        '
        Me.lblDenNgay.AutoSize = True
        Me.lblDenNgay.Location = New System.Drawing.Point(250, 11)
        Me.lblDenNgay.Name = "lblDenNgay"
        Me.lblDenNgay.Size = New System.Drawing.Size(64, 19)
        Me.lblDenNgay.TabIndex = 6
        Me.lblDenNgay.Text = "Đến ngày"
        '
        'txtDenNgay
        '
        Me.txtDenNgay.Location = New System.Drawing.Point(323, 8)
        Me.txtDenNgay.MaxLength = 15
        Me.txtDenNgay.Name = "txtDenNgay"
        Me.txtDenNgay.Size = New System.Drawing.Size(140, 23)
        Me.txtDenNgay.TabIndex = 7
        Me.txtDenNgay.Text = "txtDenNgay"
        '
        'lblName1
        '
        Me.lblName1.AutoSize = True
        Me.lblName1.Location = New System.Drawing.Point(8, 38)
        Me.lblName1.Name = "lblName1"
        Me.lblName1.Size = New System.Drawing.Size(58, 19)
        Me.lblName1.TabIndex = 6
        Me.lblName1.Text = "Diễn giải"
        '
        'txtName1
        '
        Me.txtName1.Location = New System.Drawing.Point(92, 36)
        Me.txtName1.MaxLength = 100
        Me.txtName1.Name = "txtName1"
        Me.txtName1.Size = New System.Drawing.Size(371, 23)
        Me.txtName1.TabIndex = 7
        Me.txtName1.Text = "txtName1"
        '
        'lblName2
        '
        Me.lblName2.AutoSize = True
        Me.lblName2.Location = New System.Drawing.Point(8, 68)
        Me.lblName2.Name = "lblName2"
        Me.lblName2.Size = New System.Drawing.Size(58, 19)
        Me.lblName2.TabIndex = 6
        Me.lblName2.Text = "Diễn giải"
        '
        'txtName2
        '
        Me.txtName2.Location = New System.Drawing.Point(92, 64)
        Me.txtName2.MaxLength = 100
        Me.txtName2.Name = "txtName2"
        Me.txtName2.Size = New System.Drawing.Size(371, 23)
        Me.txtName2.TabIndex = 7
        Me.txtName2.Text = "txtName2"
        '
        'lblChiChu
        '
        Me.lblChiChu.AutoSize = True
        Me.lblChiChu.Location = New System.Drawing.Point(8, 96)
        Me.lblChiChu.Name = "lblChiChu"
        Me.lblChiChu.Size = New System.Drawing.Size(52, 19)
        Me.lblChiChu.TabIndex = 6
        Me.lblChiChu.Text = "Ghi chú"
        '
        'txtChiChu
        '
        Me.txtChiChu.Location = New System.Drawing.Point(92, 92)
        Me.txtChiChu.MaxLength = 200
        Me.txtChiChu.Name = "txtChiChu"
        Me.txtChiChu.Size = New System.Drawing.Size(371, 23)
        Me.txtChiChu.TabIndex = 7
        Me.txtChiChu.Text = "txtChiChu"
        '
        'frmQuaTrinh1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(471, 158)
        Me.Controls.Add(Me.txtTuNgay)
        Me.Controls.Add(Me.lblTuNgay)
        Me.Controls.Add(Me.txtDenNgay)
        Me.Controls.Add(Me.lblDenNgay)
        Me.Controls.Add(Me.txtName1)
        Me.Controls.Add(Me.lblName1)
        Me.Controls.Add(Me.txtName2)
        Me.Controls.Add(Me.lblName2)
        Me.Controls.Add(Me.txtChiChu)
        Me.Controls.Add(Me.lblChiChu)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdNone)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmQuaTrinh1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmQuaTrinh1"
        Me.ResumeLayout(False)

    End Sub

End Class
