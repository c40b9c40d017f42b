<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTRANGetMoneyTransferACC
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdNone = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.lblID = New System.Windows.Forms.Label
        Me.txtID = New System.Windows.Forms.TextBox
        Me.lblParent = New System.Windows.Forms.Label
        Me.txtParent = New System.Windows.Forms.TextBox
        Me.lblMaTK = New System.Windows.Forms.Label
        Me.txtMaTK = New System.Windows.Forms.TextBox
        Me.lblTenTK = New System.Windows.Forms.Label
        Me.txtTenTK = New System.Windows.Forms.TextBox
        Me.lblSoTien = New System.Windows.Forms.Label
        Me.txtSoTien = New System.Windows.Forms.TextBox
        Me.lblSoTien1 = New System.Windows.Forms.Label
        Me.txtSoTien1 = New System.Windows.Forms.TextBox
        Me.lblSoTienVND = New System.Windows.Forms.Label
        Me.txtSoTienVND = New System.Windows.Forms.TextBox
        Me.lblSoTien1VND = New System.Windows.Forms.Label
        Me.txtSoTien1VND = New System.Windows.Forms.TextBox
        Me.lblInHouse = New System.Windows.Forms.Label
        Me.txtInHouse = New System.Windows.Forms.TextBox
        Me.lblInHouseOrigin = New System.Windows.Forms.Label
        Me.txtInHouseOrigin = New System.Windows.Forms.TextBox
        Me.lblSoPhong = New System.Windows.Forms.Label
        Me.txtSoPhong = New System.Windows.Forms.TextBox
        Me.lblUserName = New System.Windows.Forms.Label
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.lblGhiCHu = New System.Windows.Forms.Label
        Me.txtGhiCHu = New System.Windows.Forms.TextBox
        Me.lblFlagType = New System.Windows.Forms.Label
        Me.txtFlagType = New System.Windows.Forms.TextBox
        Me.lblFlagType1 = New System.Windows.Forms.Label
        Me.txtFlagType1 = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(452, 177)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 25)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(373, 177)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(80, 25)
        Me.cmdOk.TabIndex = 4
        Me.cmdOk.Text = "&OK"
        '
        'cmdNone
        '
        Me.cmdNone.DialogResult = System.Windows.Forms.DialogResult.None
        Me.cmdNone.Location = New System.Drawing.Point(294, 177)
        Me.cmdNone.Name = "cmdNone"
        Me.cmdNone.Size = New System.Drawing.Size(80, 25)
        Me.cmdNone.Text = "&Done"
        '
        'cmdPrint
        '
        Me.cmdPrint.DialogResult = System.Windows.Forms.DialogResult.None
        Me.cmdPrint.Location = New System.Drawing.Point(100, 177)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(80, 25)
        Me.cmdPrint.Text = "&Print"
        '
        'lblID
        '
        Me.lblID.AutoSize = True
        Me.lblID.Location = New System.Drawing.Point(37, 16)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(87, 19)
        Me.lblID.Text = "ID"

        '
        'txtID
        '
        Me.txtID.Location = New System.Drawing.Point(147, 14)
        Me.txtID.MaxLength = 30
        Me.txtID.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(116, 23)
        Me.txtID.TabIndex = 0
        Me.txtID.Text = "txtID"
        '
        'lblParent
        '
        Me.lblParent.AutoSize = True
        Me.lblParent.Location = New System.Drawing.Point(37, 46)
        Me.lblParent.Name = "lblParent"
        Me.lblParent.Size = New System.Drawing.Size(87, 19)
        Me.lblParent.Text = "Parent"

        '
        'txtParent
        '
        Me.txtParent.Location = New System.Drawing.Point(147, 44)
        Me.txtParent.MaxLength = 30
        Me.txtParent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtParent.Name = "txtParent"
        Me.txtParent.Size = New System.Drawing.Size(116, 23)
        Me.txtParent.TabIndex = 1
        Me.txtParent.Text = "txtParent"
        '
        'lblMaTK
        '
        Me.lblMaTK.AutoSize = True
        Me.lblMaTK.Location = New System.Drawing.Point(37, 76)
        Me.lblMaTK.Name = "lblMaTK"
        Me.lblMaTK.Size = New System.Drawing.Size(87, 19)
        Me.lblMaTK.Text = "MaTK"

        '
        'txtMaTK
        '
        Me.txtMaTK.Location = New System.Drawing.Point(147, 74)
        Me.txtMaTK.MaxLength = 50
        Me.txtMaTK.Name = "txtMaTK"
        Me.txtMaTK.Size = New System.Drawing.Size(116, 23)
        Me.txtMaTK.TabIndex = 2
        Me.txtMaTK.Text = "txtMaTK"
        '
        'lblTenTK
        '
        Me.lblTenTK.AutoSize = True
        Me.lblTenTK.Location = New System.Drawing.Point(37, 106)
        Me.lblTenTK.Name = "lblTenTK"
        Me.lblTenTK.Size = New System.Drawing.Size(87, 19)
        Me.lblTenTK.Text = "TenTK"

        '
        'txtTenTK
        '
        Me.txtTenTK.Location = New System.Drawing.Point(147, 104)
        Me.txtTenTK.MaxLength = 100
        Me.txtTenTK.Name = "txtTenTK"
        Me.txtTenTK.Size = New System.Drawing.Size(116, 23)
        Me.txtTenTK.TabIndex = 3
        Me.txtTenTK.Text = "txtTenTK"
        '
        'lblSoTien
        '
        Me.lblSoTien.AutoSize = True
        Me.lblSoTien.Location = New System.Drawing.Point(37, 136)
        Me.lblSoTien.Name = "lblSoTien"
        Me.lblSoTien.Size = New System.Drawing.Size(87, 19)
        Me.lblSoTien.Text = "SoTien"

        '
        'txtSoTien
        '
        Me.txtSoTien.Location = New System.Drawing.Point(147, 134)
        Me.txtSoTien.MaxLength = 30
        Me.txtSoTien.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSoTien.Name = "txtSoTien"
        Me.txtSoTien.Size = New System.Drawing.Size(116, 23)
        Me.txtSoTien.TabIndex = 4
        Me.txtSoTien.Text = "txtSoTien"
        '
        'lblSoTien1
        '
        Me.lblSoTien1.AutoSize = True
        Me.lblSoTien1.Location = New System.Drawing.Point(290, 16)
        Me.lblSoTien1.Name = "lblSoTien1"
        Me.lblSoTien1.Size = New System.Drawing.Size(87, 19)
        Me.lblSoTien1.Text = "SoTien1"

        '
        'txtSoTien1
        '
        Me.txtSoTien1.Location = New System.Drawing.Point(400, 14)
        Me.txtSoTien1.MaxLength = 30
        Me.txtSoTien1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSoTien1.Name = "txtSoTien1"
        Me.txtSoTien1.Size = New System.Drawing.Size(116, 23)
        Me.txtSoTien1.TabIndex = 5
        Me.txtSoTien1.Text = "txtSoTien1"
        '
        'lblSoTienVND
        '
        Me.lblSoTienVND.AutoSize = True
        Me.lblSoTienVND.Location = New System.Drawing.Point(290, 46)
        Me.lblSoTienVND.Name = "lblSoTienVND"
        Me.lblSoTienVND.Size = New System.Drawing.Size(87, 19)
        Me.lblSoTienVND.Text = "SoTienVND"

        '
        'txtSoTienVND
        '
        Me.txtSoTienVND.Location = New System.Drawing.Point(400, 44)
        Me.txtSoTienVND.MaxLength = 30
        Me.txtSoTienVND.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSoTienVND.Name = "txtSoTienVND"
        Me.txtSoTienVND.Size = New System.Drawing.Size(116, 23)
        Me.txtSoTienVND.TabIndex = 6
        Me.txtSoTienVND.Text = "txtSoTienVND"
        '
        'lblSoTien1VND
        '
        Me.lblSoTien1VND.AutoSize = True
        Me.lblSoTien1VND.Location = New System.Drawing.Point(290, 76)
        Me.lblSoTien1VND.Name = "lblSoTien1VND"
        Me.lblSoTien1VND.Size = New System.Drawing.Size(87, 19)
        Me.lblSoTien1VND.Text = "SoTien1VND"

        '
        'txtSoTien1VND
        '
        Me.txtSoTien1VND.Location = New System.Drawing.Point(400, 74)
        Me.txtSoTien1VND.MaxLength = 30
        Me.txtSoTien1VND.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSoTien1VND.Name = "txtSoTien1VND"
        Me.txtSoTien1VND.Size = New System.Drawing.Size(116, 23)
        Me.txtSoTien1VND.TabIndex = 7
        Me.txtSoTien1VND.Text = "txtSoTien1VND"
        '
        'lblInHouse
        '
        Me.lblInHouse.AutoSize = True
        Me.lblInHouse.Location = New System.Drawing.Point(290, 106)
        Me.lblInHouse.Name = "lblInHouse"
        Me.lblInHouse.Size = New System.Drawing.Size(87, 19)
        Me.lblInHouse.Text = "InHouse"

        '
        'txtInHouse
        '
        Me.txtInHouse.Location = New System.Drawing.Point(400, 104)
        Me.txtInHouse.MaxLength = 30
        Me.txtInHouse.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtInHouse.Name = "txtInHouse"
        Me.txtInHouse.Size = New System.Drawing.Size(116, 23)
        Me.txtInHouse.TabIndex = 8
        Me.txtInHouse.Text = "txtInHouse"
        '
        'lblInHouseOrigin
        '
        Me.lblInHouseOrigin.AutoSize = True
        Me.lblInHouseOrigin.Location = New System.Drawing.Point(290, 136)
        Me.lblInHouseOrigin.Name = "lblInHouseOrigin"
        Me.lblInHouseOrigin.Size = New System.Drawing.Size(87, 19)
        Me.lblInHouseOrigin.Text = "InHouseOrigin"

        '
        'txtInHouseOrigin
        '
        Me.txtInHouseOrigin.Location = New System.Drawing.Point(400, 134)
        Me.txtInHouseOrigin.MaxLength = 30
        Me.txtInHouseOrigin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtInHouseOrigin.Name = "txtInHouseOrigin"
        Me.txtInHouseOrigin.Size = New System.Drawing.Size(116, 23)
        Me.txtInHouseOrigin.TabIndex = 9
        Me.txtInHouseOrigin.Text = "txtInHouseOrigin"
        '
        'lblSoPhong
        '
        Me.lblSoPhong.AutoSize = True
        Me.lblSoPhong.Location = New System.Drawing.Point(543, 16)
        Me.lblSoPhong.Name = "lblSoPhong"
        Me.lblSoPhong.Size = New System.Drawing.Size(87, 19)
        Me.lblSoPhong.Text = "SoPhong"

        '
        'txtSoPhong
        '
        Me.txtSoPhong.Location = New System.Drawing.Point(653, 14)
        Me.txtSoPhong.MaxLength = 20
        Me.txtSoPhong.Name = "txtSoPhong"
        Me.txtSoPhong.Size = New System.Drawing.Size(116, 23)
        Me.txtSoPhong.TabIndex = 10
        Me.txtSoPhong.Text = "txtSoPhong"
        '
        'lblUserName
        '
        Me.lblUserName.AutoSize = True
        Me.lblUserName.Location = New System.Drawing.Point(543, 46)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(87, 19)
        Me.lblUserName.Text = "UserName"

        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(653, 44)
        Me.txtUserName.MaxLength = 30
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(116, 23)
        Me.txtUserName.TabIndex = 11
        Me.txtUserName.Text = "txtUserName"
        '
        'lblGhiCHu
        '
        Me.lblGhiCHu.AutoSize = True
        Me.lblGhiCHu.Location = New System.Drawing.Point(543, 76)
        Me.lblGhiCHu.Name = "lblGhiCHu"
        Me.lblGhiCHu.Size = New System.Drawing.Size(87, 19)
        Me.lblGhiCHu.Text = "GhiCHu"

        '
        'txtGhiCHu
        '
        Me.txtGhiCHu.Location = New System.Drawing.Point(653, 74)
        Me.txtGhiCHu.MaxLength = 100
        Me.txtGhiCHu.Name = "txtGhiCHu"
        Me.txtGhiCHu.Size = New System.Drawing.Size(116, 23)
        Me.txtGhiCHu.TabIndex = 12
        Me.txtGhiCHu.Text = "txtGhiCHu"
        Me.txtGhiCHu.Multiline = True
        '
        'lblFlagType
        '
        Me.lblFlagType.AutoSize = True
        Me.lblFlagType.Location = New System.Drawing.Point(543, 106)
        Me.lblFlagType.Name = "lblFlagType"
        Me.lblFlagType.Size = New System.Drawing.Size(87, 19)
        Me.lblFlagType.Text = "FlagType"

        '
        'txtFlagType
        '
        Me.txtFlagType.Location = New System.Drawing.Point(653, 104)
        Me.txtFlagType.MaxLength = 30
        Me.txtFlagType.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFlagType.Name = "txtFlagType"
        Me.txtFlagType.Size = New System.Drawing.Size(116, 23)
        Me.txtFlagType.TabIndex = 13
        Me.txtFlagType.Text = "txtFlagType"
        '
        'lblFlagType1
        '
        Me.lblFlagType1.AutoSize = True
        Me.lblFlagType1.Location = New System.Drawing.Point(543, 136)
        Me.lblFlagType1.Name = "lblFlagType1"
        Me.lblFlagType1.Size = New System.Drawing.Size(87, 19)
        Me.lblFlagType1.Text = "FlagType1"

        '
        'txtFlagType1
        '
        Me.txtFlagType1.Location = New System.Drawing.Point(653, 134)
        Me.txtFlagType1.MaxLength = 30
        Me.txtFlagType1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFlagType1.Name = "txtFlagType1"
        Me.txtFlagType1.Size = New System.Drawing.Size(116, 23)
        Me.txtFlagType1.TabIndex = 14
        Me.txtFlagType1.Text = "txtFlagType1"
        '
        'frmTRANGetMoneyTransferACC
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.CancelButton = Me.cmdCancel
        Me.AcceptButton = Me.cmdOk
        Me.ClientSize = New System.Drawing.Size(780, 224)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.txtParent)
        Me.Controls.Add(Me.lblParent)
        Me.Controls.Add(Me.txtMaTK)
        Me.Controls.Add(Me.lblMaTK)
        Me.Controls.Add(Me.txtTenTK)
        Me.Controls.Add(Me.lblTenTK)
        Me.Controls.Add(Me.txtSoTien)
        Me.Controls.Add(Me.lblSoTien)
        Me.Controls.Add(Me.txtSoTien1)
        Me.Controls.Add(Me.lblSoTien1)
        Me.Controls.Add(Me.txtSoTienVND)
        Me.Controls.Add(Me.lblSoTienVND)
        Me.Controls.Add(Me.txtSoTien1VND)
        Me.Controls.Add(Me.lblSoTien1VND)
        Me.Controls.Add(Me.txtInHouse)
        Me.Controls.Add(Me.lblInHouse)
        Me.Controls.Add(Me.txtInHouseOrigin)
        Me.Controls.Add(Me.lblInHouseOrigin)
        Me.Controls.Add(Me.txtSoPhong)
        Me.Controls.Add(Me.lblSoPhong)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.lblUserName)
        Me.Controls.Add(Me.txtGhiCHu)
        Me.Controls.Add(Me.lblGhiCHu)
        Me.Controls.Add(Me.txtFlagType)
        Me.Controls.Add(Me.lblFlagType)
        Me.Controls.Add(Me.txtFlagType1)
        Me.Controls.Add(Me.lblFlagType1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdNone)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdPrint)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTRANGetMoneyTransferACC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmTRANGetMoneyTransferACC"
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents cmdNone As System.Windows.Forms.Button
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents lblID As System.Windows.Forms.Label
    Public WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents lblParent As System.Windows.Forms.Label
    Public WithEvents txtParent As System.Windows.Forms.TextBox
    Friend WithEvents lblMaTK As System.Windows.Forms.Label
    Public WithEvents txtMaTK As System.Windows.Forms.TextBox
    Friend WithEvents lblTenTK As System.Windows.Forms.Label
    Public WithEvents txtTenTK As System.Windows.Forms.TextBox
    Friend WithEvents lblSoTien As System.Windows.Forms.Label
    Public WithEvents txtSoTien As System.Windows.Forms.TextBox
    Friend WithEvents lblSoTien1 As System.Windows.Forms.Label
    Public WithEvents txtSoTien1 As System.Windows.Forms.TextBox
    Friend WithEvents lblSoTienVND As System.Windows.Forms.Label
    Public WithEvents txtSoTienVND As System.Windows.Forms.TextBox
    Friend WithEvents lblSoTien1VND As System.Windows.Forms.Label
    Public WithEvents txtSoTien1VND As System.Windows.Forms.TextBox
    Friend WithEvents lblInHouse As System.Windows.Forms.Label
    Public WithEvents txtInHouse As System.Windows.Forms.TextBox
    Friend WithEvents lblInHouseOrigin As System.Windows.Forms.Label
    Public WithEvents txtInHouseOrigin As System.Windows.Forms.TextBox
    Friend WithEvents lblSoPhong As System.Windows.Forms.Label
    Public WithEvents txtSoPhong As System.Windows.Forms.TextBox
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Public WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblGhiCHu As System.Windows.Forms.Label
    Public WithEvents txtGhiCHu As System.Windows.Forms.TextBox
    Friend WithEvents lblFlagType As System.Windows.Forms.Label
    Public WithEvents txtFlagType As System.Windows.Forms.TextBox
    Friend WithEvents lblFlagType1 As System.Windows.Forms.Label
    Public WithEvents txtFlagType1 As System.Windows.Forms.TextBox
End Class
