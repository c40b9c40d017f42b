<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTRANGetInventoryTranser
    Inherits System.Windows.Forms.Form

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
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents cmdNone As System.Windows.Forms.Button
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdNone = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.lblID = New System.Windows.Forms.Label
        Me.txtID = New System.Windows.Forms.TextBox
        Me.lblParent = New System.Windows.Forms.Label
        Me.txtParent = New System.Windows.Forms.TextBox
        Me.lblIDVatTu = New System.Windows.Forms.Label
        Me.txtIDVatTu = New System.Windows.Forms.TextBox
        Me.lblMaVT = New System.Windows.Forms.Label
        Me.txtMaVT = New System.Windows.Forms.TextBox
        Me.lblTenVT = New System.Windows.Forms.Label
        Me.txtTenVT = New System.Windows.Forms.TextBox
        Me.lblSoLuong = New System.Windows.Forms.Label
        Me.txtSoLuong = New System.Windows.Forms.TextBox
        Me.lblDonGia = New System.Windows.Forms.Label
        Me.txtDonGia = New System.Windows.Forms.TextBox
        Me.lblThanhTien = New System.Windows.Forms.Label
        Me.txtThanhTien = New System.Windows.Forms.TextBox
        Me.lblMaTK = New System.Windows.Forms.Label
        Me.txtMaTK = New System.Windows.Forms.TextBox
        Me.lblUserName = New System.Windows.Forms.Label
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(452, 147)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 25)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(373, 147)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(80, 25)
        Me.cmdOk.TabIndex = 4
        Me.cmdOk.Text = "&OK"
        '
        'cmdNone
        '
        Me.cmdNone.Location = New System.Drawing.Point(294, 147)
        Me.cmdNone.Name = "cmdNone"
        Me.cmdNone.Size = New System.Drawing.Size(80, 25)
        Me.cmdNone.TabIndex = 11
        Me.cmdNone.Text = "&Done"
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(200, 147)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(80, 25)
        Me.cmdPrint.TabIndex = 12
        Me.cmdPrint.Text = "&Help"
        '
        'lblID
        '
        Me.lblID.AutoSize = True
        Me.lblID.Location = New System.Drawing.Point(37, 16)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(21, 17)
        Me.lblID.TabIndex = 1
        Me.lblID.Text = "ID"
        '
        'txtID
        '
        Me.txtID.Location = New System.Drawing.Point(147, 14)
        Me.txtID.MaxLength = 30
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(116, 23)
        Me.txtID.TabIndex = 0
        Me.txtID.Text = "txtID"
        Me.txtID.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblParent
        '
        Me.lblParent.AutoSize = True
        Me.lblParent.Location = New System.Drawing.Point(37, 46)
        Me.lblParent.Name = "lblParent"
        Me.lblParent.Size = New System.Drawing.Size(50, 17)
        Me.lblParent.TabIndex = 2
        Me.lblParent.Text = "Parent"
        '
        'txtParent
        '
        Me.txtParent.Location = New System.Drawing.Point(147, 44)
        Me.txtParent.MaxLength = 30
        Me.txtParent.Name = "txtParent"
        Me.txtParent.Size = New System.Drawing.Size(116, 23)
        Me.txtParent.TabIndex = 1
        Me.txtParent.Text = "txtParent"
        Me.txtParent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblIDVatTu
        '
        Me.lblIDVatTu.AutoSize = True
        Me.lblIDVatTu.Location = New System.Drawing.Point(37, 76)
        Me.lblIDVatTu.Name = "lblIDVatTu"
        Me.lblIDVatTu.Size = New System.Drawing.Size(59, 17)
        Me.lblIDVatTu.TabIndex = 3
        Me.lblIDVatTu.Text = "IDVatTu"
        '
        'txtIDVatTu
        '
        Me.txtIDVatTu.Location = New System.Drawing.Point(147, 74)
        Me.txtIDVatTu.MaxLength = 30
        Me.txtIDVatTu.Name = "txtIDVatTu"
        Me.txtIDVatTu.Size = New System.Drawing.Size(116, 23)
        Me.txtIDVatTu.TabIndex = 2
        Me.txtIDVatTu.Text = "txtIDVatTu"
        Me.txtIDVatTu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMaVT
        '
        Me.lblMaVT.AutoSize = True
        Me.lblMaVT.Location = New System.Drawing.Point(37, 106)
        Me.lblMaVT.Name = "lblMaVT"
        Me.lblMaVT.Size = New System.Drawing.Size(45, 17)
        Me.lblMaVT.TabIndex = 4
        Me.lblMaVT.Text = "MaVT"
        '
        'txtMaVT
        '
        Me.txtMaVT.Location = New System.Drawing.Point(147, 104)
        Me.txtMaVT.MaxLength = 50
        Me.txtMaVT.Name = "txtMaVT"
        Me.txtMaVT.Size = New System.Drawing.Size(116, 23)
        Me.txtMaVT.TabIndex = 3
        Me.txtMaVT.Text = "txtMaVT"
        '
        'lblTenVT
        '
        Me.lblTenVT.AutoSize = True
        Me.lblTenVT.Location = New System.Drawing.Point(290, 16)
        Me.lblTenVT.Name = "lblTenVT"
        Me.lblTenVT.Size = New System.Drawing.Size(51, 17)
        Me.lblTenVT.TabIndex = 5
        Me.lblTenVT.Text = "TenVT"
        '
        'txtTenVT
        '
        Me.txtTenVT.Location = New System.Drawing.Point(400, 14)
        Me.txtTenVT.MaxLength = 100
        Me.txtTenVT.Name = "txtTenVT"
        Me.txtTenVT.Size = New System.Drawing.Size(116, 23)
        Me.txtTenVT.TabIndex = 4
        Me.txtTenVT.Text = "txtTenVT"
        '
        'lblSoLuong
        '
        Me.lblSoLuong.AutoSize = True
        Me.lblSoLuong.Location = New System.Drawing.Point(290, 46)
        Me.lblSoLuong.Name = "lblSoLuong"
        Me.lblSoLuong.Size = New System.Drawing.Size(65, 17)
        Me.lblSoLuong.TabIndex = 6
        Me.lblSoLuong.Text = "SoLuong"
        '
        'txtSoLuong
        '
        Me.txtSoLuong.Location = New System.Drawing.Point(400, 44)
        Me.txtSoLuong.MaxLength = 30
        Me.txtSoLuong.Name = "txtSoLuong"
        Me.txtSoLuong.Size = New System.Drawing.Size(116, 23)
        Me.txtSoLuong.TabIndex = 5
        Me.txtSoLuong.Text = "txtSoLuong"
        Me.txtSoLuong.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDonGia
        '
        Me.lblDonGia.AutoSize = True
        Me.lblDonGia.Location = New System.Drawing.Point(290, 76)
        Me.lblDonGia.Name = "lblDonGia"
        Me.lblDonGia.Size = New System.Drawing.Size(56, 17)
        Me.lblDonGia.TabIndex = 7
        Me.lblDonGia.Text = "DonGia"
        '
        'txtDonGia
        '
        Me.txtDonGia.Location = New System.Drawing.Point(400, 74)
        Me.txtDonGia.MaxLength = 30
        Me.txtDonGia.Name = "txtDonGia"
        Me.txtDonGia.Size = New System.Drawing.Size(116, 23)
        Me.txtDonGia.TabIndex = 6
        Me.txtDonGia.Text = "txtDonGia"
        Me.txtDonGia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblThanhTien
        '
        Me.lblThanhTien.AutoSize = True
        Me.lblThanhTien.Location = New System.Drawing.Point(290, 106)
        Me.lblThanhTien.Name = "lblThanhTien"
        Me.lblThanhTien.Size = New System.Drawing.Size(77, 17)
        Me.lblThanhTien.TabIndex = 8
        Me.lblThanhTien.Text = "ThanhTien"
        '
        'txtThanhTien
        '
        Me.txtThanhTien.Location = New System.Drawing.Point(400, 104)
        Me.txtThanhTien.MaxLength = 30
        Me.txtThanhTien.Name = "txtThanhTien"
        Me.txtThanhTien.Size = New System.Drawing.Size(116, 23)
        Me.txtThanhTien.TabIndex = 7
        Me.txtThanhTien.Text = "txtThanhTien"
        Me.txtThanhTien.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMaTK
        '
        Me.lblMaTK.AutoSize = True
        Me.lblMaTK.Location = New System.Drawing.Point(543, 16)
        Me.lblMaTK.Name = "lblMaTK"
        Me.lblMaTK.Size = New System.Drawing.Size(45, 17)
        Me.lblMaTK.TabIndex = 9
        Me.lblMaTK.Text = "MaTK"
        '
        'txtMaTK
        '
        Me.txtMaTK.Location = New System.Drawing.Point(653, 14)
        Me.txtMaTK.MaxLength = 20
        Me.txtMaTK.Name = "txtMaTK"
        Me.txtMaTK.Size = New System.Drawing.Size(116, 23)
        Me.txtMaTK.TabIndex = 8
        Me.txtMaTK.Text = "txtMaTK"
        '
        'lblUserName
        '
        Me.lblUserName.AutoSize = True
        Me.lblUserName.Location = New System.Drawing.Point(543, 46)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(75, 17)
        Me.lblUserName.TabIndex = 10
        Me.lblUserName.Text = "UserName"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(653, 44)
        Me.txtUserName.MaxLength = 30
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(116, 23)
        Me.txtUserName.TabIndex = 9
        Me.txtUserName.Text = "txtUserName"
        '
        'frmTRANGetInventoryTranser
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(780, 194)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.txtParent)
        Me.Controls.Add(Me.lblParent)
        Me.Controls.Add(Me.txtIDVatTu)
        Me.Controls.Add(Me.lblIDVatTu)
        Me.Controls.Add(Me.txtMaVT)
        Me.Controls.Add(Me.lblMaVT)
        Me.Controls.Add(Me.txtTenVT)
        Me.Controls.Add(Me.lblTenVT)
        Me.Controls.Add(Me.txtSoLuong)
        Me.Controls.Add(Me.lblSoLuong)
        Me.Controls.Add(Me.txtDonGia)
        Me.Controls.Add(Me.lblDonGia)
        Me.Controls.Add(Me.txtThanhTien)
        Me.Controls.Add(Me.lblThanhTien)
        Me.Controls.Add(Me.txtMaTK)
        Me.Controls.Add(Me.lblMaTK)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.lblUserName)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdNone)
        Me.Controls.Add(Me.cmdPrint)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTRANGetInventoryTranser"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmTRANGetInventoryTranser"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblID As System.Windows.Forms.Label
    Public WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents lblParent As System.Windows.Forms.Label
    Public WithEvents txtParent As System.Windows.Forms.TextBox
    Friend WithEvents lblIDVatTu As System.Windows.Forms.Label
    Public WithEvents txtIDVatTu As System.Windows.Forms.TextBox
    Friend WithEvents lblMaVT As System.Windows.Forms.Label
    Public WithEvents txtMaVT As System.Windows.Forms.TextBox
    Friend WithEvents lblTenVT As System.Windows.Forms.Label
    Public WithEvents txtTenVT As System.Windows.Forms.TextBox
    Friend WithEvents lblSoLuong As System.Windows.Forms.Label
    Public WithEvents txtSoLuong As System.Windows.Forms.TextBox
    Friend WithEvents lblDonGia As System.Windows.Forms.Label
    Public WithEvents txtDonGia As System.Windows.Forms.TextBox
    Friend WithEvents lblThanhTien As System.Windows.Forms.Label
    Public WithEvents txtThanhTien As System.Windows.Forms.TextBox
    Friend WithEvents lblMaTK As System.Windows.Forms.Label
    Public WithEvents txtMaTK As System.Windows.Forms.TextBox
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Public WithEvents txtUserName As System.Windows.Forms.TextBox
End Class
