Partial Class frmNhaHang
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdOk = New System.Windows.Forms.Button
		Me.cmdNone = New System.Windows.Forms.Button
		Me.cmdPrint = New System.Windows.Forms.Button
		Me.lblMa = New System.Windows.Forms.Label
		Me.txtMa = New System.Windows.Forms.TextBox
		Me.lblTen = New System.Windows.Forms.Label
		Me.txtTen = New System.Windows.Forms.TextBox
		Me.lblSoBan = New System.Windows.Forms.Label
		Me.txtSoBan = New System.Windows.Forms.TextBox
		Me.lblSoNguoi = New System.Windows.Forms.Label
		Me.txtSoNguoi = New System.Windows.Forms.TextBox
		Me.lblDacDiem = New System.Windows.Forms.Label
		Me.txtDacDiem = New System.Windows.Forms.TextBox
		Me.lblGhiChu = New System.Windows.Forms.Label
		Me.txtGhiChu = New System.Windows.Forms.TextBox
		Me.SuspendLayout()
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.Location = New System.Drawing.Point(385, 190)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(80, 25)
		Me.cmdCancel.TabIndex = 5
		Me.cmdCancel.Text = "&B" & Global.Microsoft.VisualBasic.ChrW(7887) & " qua"
		Me.cmdOk.Location = New System.Drawing.Point(296, 190)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.Size = New System.Drawing.Size(80, 25)
		Me.cmdOk.TabIndex = 4
		Me.cmdOk.Text = "&Nh" & Global.Microsoft.VisualBasic.ChrW(7853) & "n"
		Me.cmdNone.Location = New System.Drawing.Point(472, 190)
		Me.cmdNone.Name = "cmdNone"
		Me.cmdNone.Size = New System.Drawing.Size(80, 25)
		Me.cmdNone.TabIndex = 9
		Me.cmdNone.Text = "&D" & Global.Microsoft.VisualBasic.ChrW(7915) & "ng"
		Me.cmdPrint.Enabled = False
		Me.cmdPrint.Location = New System.Drawing.Point(10, 190)
		Me.cmdPrint.Name = "cmdPrint"
		Me.cmdPrint.Size = New System.Drawing.Size(80, 25)
		Me.cmdPrint.TabIndex = 10
		Me.cmdPrint.Text = "&In"
		Me.cmdPrint.Visible = False
		Me.lblMa.AutoSize = True
		Me.lblMa.Location = New System.Drawing.Point(10, 8)
		Me.lblMa.Name = "lblMa"
		Me.lblMa.Size = New System.Drawing.Size(24, 19)
		Me.lblMa.TabIndex = 3
		Me.lblMa.Text = "M" & Global.Microsoft.VisualBasic.ChrW(227)
		Me.txtMa.Location = New System.Drawing.Point(44, 6)
		Me.txtMa.MaxLength = 20
		Me.txtMa.Name = "txtMa"
		Me.txtMa.Size = New System.Drawing.Size(116, 23)
		Me.txtMa.TabIndex = 2
		Me.txtMa.Text = "txtMa"
		Me.lblTen.AutoSize = True
		Me.lblTen.Location = New System.Drawing.Point(170, 8)
		Me.lblTen.Name = "lblTen"
		Me.lblTen.Size = New System.Drawing.Size(29, 19)
		Me.lblTen.TabIndex = 4
		Me.lblTen.Text = "T" & Global.Microsoft.VisualBasic.ChrW(234) & "n"
		Me.txtTen.Location = New System.Drawing.Point(204, 6)
		Me.txtTen.MaxLength = 50
		Me.txtTen.Name = "txtTen"
		Me.txtTen.Size = New System.Drawing.Size(348, 23)
		Me.txtTen.TabIndex = 3
		Me.txtTen.Text = "txtTen"
		Me.lblSoBan.AutoSize = True
		Me.lblSoBan.Location = New System.Drawing.Point(10, 37)
		Me.lblSoBan.Name = "lblSoBan"
		Me.lblSoBan.Size = New System.Drawing.Size(48, 19)
		Me.lblSoBan.TabIndex = 5
		Me.lblSoBan.Text = "S" & Global.Microsoft.VisualBasic.ChrW(7889) & " b" & Global.Microsoft.VisualBasic.ChrW(224) & "n"
		Me.txtSoBan.Location = New System.Drawing.Point(74, 35)
		Me.txtSoBan.MaxLength = 30
		Me.txtSoBan.Name = "txtSoBan"
		Me.txtSoBan.Size = New System.Drawing.Size(186, 23)
		Me.txtSoBan.TabIndex = 4
		Me.txtSoBan.Text = "txtSoBan"
		Me.txtSoBan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.lblSoNguoi.AutoSize = True
		Me.lblSoNguoi.Location = New System.Drawing.Point(274, 37)
		Me.lblSoNguoi.Name = "lblSoNguoi"
		Me.lblSoNguoi.Size = New System.Drawing.Size(92, 19)
		Me.lblSoNguoi.TabIndex = 6
		Me.lblSoNguoi.Text = "T" & Global.Microsoft.VisualBasic.ChrW(7893) & "ng s" & Global.Microsoft.VisualBasic.ChrW(7889) & " ng" & Global.Microsoft.VisualBasic.ChrW(432) & Global.Microsoft.VisualBasic.ChrW(7901) & "i"
		Me.txtSoNguoi.Location = New System.Drawing.Point(376, 35)
		Me.txtSoNguoi.MaxLength = 30
		Me.txtSoNguoi.Name = "txtSoNguoi"
		Me.txtSoNguoi.Size = New System.Drawing.Size(176, 23)
		Me.txtSoNguoi.TabIndex = 5
		Me.txtSoNguoi.Text = "txtSoNguoi"
		Me.txtSoNguoi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.lblDacDiem.AutoSize = True
		Me.lblDacDiem.Location = New System.Drawing.Point(10, 80)
		Me.lblDacDiem.Name = "lblDacDiem"
		Me.lblDacDiem.Size = New System.Drawing.Size(63, 19)
		Me.lblDacDiem.TabIndex = 7
		Me.lblDacDiem.Text = "" & Global.Microsoft.VisualBasic.ChrW(272) & "" & Global.Microsoft.VisualBasic.ChrW(7863) & "c " & Global.Microsoft.VisualBasic.ChrW(273) & "i" & Global.Microsoft.VisualBasic.ChrW(7875) & "m"
		Me.txtDacDiem.Location = New System.Drawing.Point(74, 63)
		Me.txtDacDiem.MaxLength = 250
		Me.txtDacDiem.Multiline = True
		Me.txtDacDiem.Name = "txtDacDiem"
		Me.txtDacDiem.Size = New System.Drawing.Size(478, 52)
		Me.txtDacDiem.TabIndex = 6
		Me.txtDacDiem.Text = "txtDacDiem"
		Me.lblGhiChu.AutoSize = True
		Me.lblGhiChu.Location = New System.Drawing.Point(10, 140)
		Me.lblGhiChu.Name = "lblGhiChu"
		Me.lblGhiChu.Size = New System.Drawing.Size(52, 19)
		Me.lblGhiChu.TabIndex = 8
		Me.lblGhiChu.Text = "Ghi ch" & Global.Microsoft.VisualBasic.ChrW(250)
		Me.txtGhiChu.Location = New System.Drawing.Point(74, 122)
		Me.txtGhiChu.MaxLength = 150
		Me.txtGhiChu.Multiline = True
		Me.txtGhiChu.Name = "txtGhiChu"
		Me.txtGhiChu.Size = New System.Drawing.Size(478, 54)
		Me.txtGhiChu.TabIndex = 7
		Me.txtGhiChu.Text = "txtGhiChu"
		Me.AcceptButton = Me.cmdOk
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(557, 223)
		Me.Controls.Add(Me.txtMa)
		Me.Controls.Add(Me.lblMa)
		Me.Controls.Add(Me.txtTen)
		Me.Controls.Add(Me.lblTen)
		Me.Controls.Add(Me.txtSoBan)
		Me.Controls.Add(Me.lblSoBan)
		Me.Controls.Add(Me.txtSoNguoi)
		Me.Controls.Add(Me.lblSoNguoi)
		Me.Controls.Add(Me.txtDacDiem)
		Me.Controls.Add(Me.lblDacDiem)
		Me.Controls.Add(Me.txtGhiChu)
		Me.Controls.Add(Me.lblGhiChu)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOk)
		Me.Controls.Add(Me.cmdNone)
		Me.Controls.Add(Me.cmdPrint)
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmNhaHang"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "frmNhaHang"
		Me.ResumeLayout(False)

	End Sub
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents cmdNone As System.Windows.Forms.Button
	Public WithEvents cmdPrint As System.Windows.Forms.Button
	Friend WithEvents lblMa As System.Windows.Forms.Label
	Public WithEvents txtMa As System.Windows.Forms.TextBox
	Friend WithEvents lblTen As System.Windows.Forms.Label
	Public WithEvents txtTen As System.Windows.Forms.TextBox
	Friend WithEvents lblSoBan As System.Windows.Forms.Label
	Public WithEvents txtSoBan As System.Windows.Forms.TextBox
	Friend WithEvents lblSoNguoi As System.Windows.Forms.Label
	Public WithEvents txtSoNguoi As System.Windows.Forms.TextBox
	Friend WithEvents lblDacDiem As System.Windows.Forms.Label
	Public WithEvents txtDacDiem As System.Windows.Forms.TextBox
	Friend WithEvents lblGhiChu As System.Windows.Forms.Label
	Public WithEvents txtGhiChu As System.Windows.Forms.TextBox
#End Region

End Class
