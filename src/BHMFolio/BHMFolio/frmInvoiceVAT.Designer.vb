Namespace BHMFolio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvoiceVAT
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblSo = New System.Windows.Forms.Label
        Me.txtSo = New System.Windows.Forms.TextBox
        Me.lblNgayThang = New System.Windows.Forms.Label
        Me.txtNgayThang = New System.Windows.Forms.TextBox
        Me.lblParentRoot = New System.Windows.Forms.Label
        Me.txtParentRoot = New System.Windows.Forms.TextBox
        Me.lblGuestName = New System.Windows.Forms.Label
        Me.txtGuestName = New System.Windows.Forms.TextBox
        Me.lblCompany = New System.Windows.Forms.Label
        Me.txtCompany = New System.Windows.Forms.TextBox
        Me.lblAddress = New System.Windows.Forms.Label
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.lblVATCode = New System.Windows.Forms.Label
        Me.txtVATCode = New System.Windows.Forms.TextBox
        Me.lblSoTien = New System.Windows.Forms.Label
        Me.txtSoTien = New System.Windows.Forms.TextBox
        Me.lblPTThanhToan = New System.Windows.Forms.Label
        Me.txtPTThanhToan = New System.Windows.Forms.TextBox
        Me.lblDVTienTe = New System.Windows.Forms.Label
        Me.txtDVTienTe = New System.Windows.Forms.TextBox
        Me.lblFolio = New System.Windows.Forms.Label
        Me.txtFolio = New System.Windows.Forms.TextBox
        Me.lblGroupMe = New System.Windows.Forms.Label
        Me.txtGroupMe = New System.Windows.Forms.TextBox
        Me.lblInHouse = New System.Windows.Forms.Label
        Me.txtInHouse = New System.Windows.Forms.TextBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.lblFlagType = New System.Windows.Forms.Label
        Me.txtFlagType = New System.Windows.Forms.TextBox
        Me.lblIsContinue = New System.Windows.Forms.Label
        Me.chkIsContinue = New System.Windows.Forms.CheckBox
        Me.lblNguoiDung = New System.Windows.Forms.Label
        Me.cboNguoiDung = New System.Windows.Forms.ComboBox
        Me.lblCapDo = New System.Windows.Forms.Label
        Me.txtCapDo = New System.Windows.Forms.TextBox
        Me.lblTGTN = New System.Windows.Forms.Label
        Me.txtTGTN = New System.Windows.Forms.TextBox
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblSo
        '
        Me.lblSo.Location = New System.Drawing.Point(12, 15)
        Me.lblSo.Name = "lblSo"
        Me.lblSo.Size = New System.Drawing.Size(110, 13)
        Me.lblSo.Text = "Invoice No"
        '
        'txtSo
        '
        Me.txtSo.Location = New System.Drawing.Point(128, 12)
        Me.txtSo.Name = "txtSo"
        Me.txtSo.Size = New System.Drawing.Size(340, 20)
        Me.txtSo.TabIndex = 0
        '
        'lblNgayThang
        '
        Me.lblNgayThang.Location = New System.Drawing.Point(12, 41)
        Me.lblNgayThang.Name = "lblNgayThang"
        Me.lblNgayThang.Size = New System.Drawing.Size(110, 13)
        Me.lblNgayThang.Text = "Date"
        '
        'txtNgayThang
        '
        Me.txtNgayThang.Location = New System.Drawing.Point(128, 38)
        Me.txtNgayThang.Name = "txtNgayThang"
        Me.txtNgayThang.Size = New System.Drawing.Size(340, 20)
        Me.txtNgayThang.TabIndex = 1
        '
        'lblParentRoot
        '
        Me.lblParentRoot.Location = New System.Drawing.Point(12, 67)
        Me.lblParentRoot.Name = "lblParentRoot"
        Me.lblParentRoot.Size = New System.Drawing.Size(110, 13)
        Me.lblParentRoot.Text = "Bill"
        '
        'txtParentRoot
        '
        Me.txtParentRoot.Location = New System.Drawing.Point(128, 64)
        Me.txtParentRoot.Name = "txtParentRoot"
        Me.txtParentRoot.Size = New System.Drawing.Size(340, 20)
        Me.txtParentRoot.TabIndex = 2
        '
        'lblGuestName
        '
        Me.lblGuestName.Location = New System.Drawing.Point(12, 93)
        Me.lblGuestName.Name = "lblGuestName"
        Me.lblGuestName.Size = New System.Drawing.Size(110, 13)
        Me.lblGuestName.Text = "Guest"
        '
        'txtGuestName
        '
        Me.txtGuestName.Location = New System.Drawing.Point(128, 90)
        Me.txtGuestName.Name = "txtGuestName"
        Me.txtGuestName.Size = New System.Drawing.Size(340, 20)
        Me.txtGuestName.TabIndex = 3
        '
        'lblCompany
        '
        Me.lblCompany.Location = New System.Drawing.Point(12, 119)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(110, 13)
        Me.lblCompany.Text = "Company"
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(128, 116)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(340, 20)
        Me.txtCompany.TabIndex = 4
        '
        'lblAddress
        '
        Me.lblAddress.Location = New System.Drawing.Point(12, 145)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(110, 13)
        Me.lblAddress.Text = "Address"
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(128, 142)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(340, 20)
        Me.txtAddress.TabIndex = 5
        '
        'lblVATCode
        '
        Me.lblVATCode.Location = New System.Drawing.Point(12, 171)
        Me.lblVATCode.Name = "lblVATCode"
        Me.lblVATCode.Size = New System.Drawing.Size(110, 13)
        Me.lblVATCode.Text = "VAT Code"
        '
        'txtVATCode
        '
        Me.txtVATCode.Location = New System.Drawing.Point(128, 168)
        Me.txtVATCode.Name = "txtVATCode"
        Me.txtVATCode.Size = New System.Drawing.Size(340, 20)
        Me.txtVATCode.TabIndex = 6
        '
        'lblSoTien
        '
        Me.lblSoTien.Location = New System.Drawing.Point(12, 197)
        Me.lblSoTien.Name = "lblSoTien"
        Me.lblSoTien.Size = New System.Drawing.Size(110, 13)
        Me.lblSoTien.Text = "Amount"
        '
        'txtSoTien
        '
        Me.txtSoTien.Location = New System.Drawing.Point(128, 194)
        Me.txtSoTien.Name = "txtSoTien"
        Me.txtSoTien.Size = New System.Drawing.Size(340, 20)
        Me.txtSoTien.TabIndex = 7
        '
        'lblPTThanhToan
        '
        Me.lblPTThanhToan.Location = New System.Drawing.Point(12, 223)
        Me.lblPTThanhToan.Name = "lblPTThanhToan"
        Me.lblPTThanhToan.Size = New System.Drawing.Size(110, 13)
        Me.lblPTThanhToan.Text = "Payment"
        '
        'txtPTThanhToan
        '
        Me.txtPTThanhToan.Location = New System.Drawing.Point(128, 220)
        Me.txtPTThanhToan.Name = "txtPTThanhToan"
        Me.txtPTThanhToan.Size = New System.Drawing.Size(340, 20)
        Me.txtPTThanhToan.TabIndex = 8
        '
        'lblDVTienTe
        '
        Me.lblDVTienTe.Location = New System.Drawing.Point(12, 249)
        Me.lblDVTienTe.Name = "lblDVTienTe"
        Me.lblDVTienTe.Size = New System.Drawing.Size(110, 13)
        Me.lblDVTienTe.Text = "Currency"
        '
        'txtDVTienTe
        '
        Me.txtDVTienTe.Location = New System.Drawing.Point(128, 246)
        Me.txtDVTienTe.Name = "txtDVTienTe"
        Me.txtDVTienTe.Size = New System.Drawing.Size(340, 20)
        Me.txtDVTienTe.TabIndex = 9
        '
        'lblFolio
        '
        Me.lblFolio.Location = New System.Drawing.Point(12, 275)
        Me.lblFolio.Name = "lblFolio"
        Me.lblFolio.Size = New System.Drawing.Size(110, 13)
        Me.lblFolio.Text = "Folio"
        '
        'txtFolio
        '
        Me.txtFolio.Location = New System.Drawing.Point(128, 272)
        Me.txtFolio.Name = "txtFolio"
        Me.txtFolio.Size = New System.Drawing.Size(340, 20)
        Me.txtFolio.TabIndex = 10
        '
        'lblGroupMe
        '
        Me.lblGroupMe.Location = New System.Drawing.Point(12, 301)
        Me.lblGroupMe.Name = "lblGroupMe"
        Me.lblGroupMe.Size = New System.Drawing.Size(110, 13)
        Me.lblGroupMe.Text = "Group"
        '
        'txtGroupMe
        '
        Me.txtGroupMe.Location = New System.Drawing.Point(128, 298)
        Me.txtGroupMe.Name = "txtGroupMe"
        Me.txtGroupMe.Size = New System.Drawing.Size(340, 20)
        Me.txtGroupMe.TabIndex = 11
        '
        'lblInHouse
        '
        Me.lblInHouse.Location = New System.Drawing.Point(12, 327)
        Me.lblInHouse.Name = "lblInHouse"
        Me.lblInHouse.Size = New System.Drawing.Size(110, 13)
        Me.lblInHouse.Text = "In-house"
        '
        'txtInHouse
        '
        Me.txtInHouse.Location = New System.Drawing.Point(128, 324)
        Me.txtInHouse.Name = "txtInHouse"
        Me.txtInHouse.Size = New System.Drawing.Size(340, 20)
        Me.txtInHouse.TabIndex = 12
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(12, 353)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(110, 13)
        Me.lblStatus.Text = "Status"
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(128, 350)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(340, 20)
        Me.txtStatus.TabIndex = 13
        '
        'lblFlagType
        '
        Me.lblFlagType.Location = New System.Drawing.Point(12, 379)
        Me.lblFlagType.Name = "lblFlagType"
        Me.lblFlagType.Size = New System.Drawing.Size(110, 13)
        Me.lblFlagType.Text = "Outlet"
        '
        'txtFlagType
        '
        Me.txtFlagType.Location = New System.Drawing.Point(128, 376)
        Me.txtFlagType.Name = "txtFlagType"
        Me.txtFlagType.Size = New System.Drawing.Size(340, 20)
        Me.txtFlagType.TabIndex = 14
        '
        'lblIsContinue
        '
        Me.lblIsContinue.Location = New System.Drawing.Point(12, 405)
        Me.lblIsContinue.Name = "lblIsContinue"
        Me.lblIsContinue.Size = New System.Drawing.Size(110, 13)
        Me.lblIsContinue.Text = "Continued"
        '
        'chkIsContinue
        '
        Me.chkIsContinue.Location = New System.Drawing.Point(128, 402)
        Me.chkIsContinue.Name = "chkIsContinue"
        Me.chkIsContinue.Size = New System.Drawing.Size(340, 20)
        Me.chkIsContinue.TabIndex = 15
        Me.chkIsContinue.Text = ""
        '
        'lblNguoiDung
        '
        Me.lblNguoiDung.Location = New System.Drawing.Point(12, 431)
        Me.lblNguoiDung.Name = "lblNguoiDung"
        Me.lblNguoiDung.Size = New System.Drawing.Size(110, 13)
        Me.lblNguoiDung.Text = "User"
        '
        'cboNguoiDung
        '
        Me.cboNguoiDung.Location = New System.Drawing.Point(128, 428)
        Me.cboNguoiDung.Name = "cboNguoiDung"
        Me.cboNguoiDung.Size = New System.Drawing.Size(340, 21)
        Me.cboNguoiDung.TabIndex = 16
        Me.cboNguoiDung.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblCapDo
        '
        Me.lblCapDo.Location = New System.Drawing.Point(12, 458)
        Me.lblCapDo.Name = "lblCapDo"
        Me.lblCapDo.Size = New System.Drawing.Size(110, 13)
        Me.lblCapDo.Text = "Level"
        '
        'txtCapDo
        '
        Me.txtCapDo.Location = New System.Drawing.Point(128, 455)
        Me.txtCapDo.Name = "txtCapDo"
        Me.txtCapDo.Size = New System.Drawing.Size(340, 20)
        Me.txtCapDo.TabIndex = 17
        '
        'lblTGTN
        '
        Me.lblTGTN.Location = New System.Drawing.Point(12, 484)
        Me.lblTGTN.Name = "lblTGTN"
        Me.lblTGTN.Size = New System.Drawing.Size(110, 13)
        Me.lblTGTN.Text = "Updated"
        '
        'txtTGTN
        '
        Me.txtTGTN.Location = New System.Drawing.Point(128, 481)
        Me.txtTGTN.Name = "txtTGTN"
        Me.txtTGTN.Size = New System.Drawing.Size(340, 20)
        Me.txtTGTN.TabIndex = 18
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(225, 513)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrint.TabIndex = 19
        Me.cmdPrint.Text = "Print"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(306, 513)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 20
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(387, 513)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 21
        Me.cmdCancel.Text = "Cancel"
        '
        'frmInvoiceVAT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 548)
        Me.Controls.Add(Me.lblSo)
        Me.Controls.Add(Me.txtSo)
        Me.Controls.Add(Me.lblNgayThang)
        Me.Controls.Add(Me.txtNgayThang)
        Me.Controls.Add(Me.lblParentRoot)
        Me.Controls.Add(Me.txtParentRoot)
        Me.Controls.Add(Me.lblGuestName)
        Me.Controls.Add(Me.txtGuestName)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.txtCompany)
        Me.Controls.Add(Me.lblAddress)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.lblVATCode)
        Me.Controls.Add(Me.txtVATCode)
        Me.Controls.Add(Me.lblSoTien)
        Me.Controls.Add(Me.txtSoTien)
        Me.Controls.Add(Me.lblPTThanhToan)
        Me.Controls.Add(Me.txtPTThanhToan)
        Me.Controls.Add(Me.lblDVTienTe)
        Me.Controls.Add(Me.txtDVTienTe)
        Me.Controls.Add(Me.lblFolio)
        Me.Controls.Add(Me.txtFolio)
        Me.Controls.Add(Me.lblGroupMe)
        Me.Controls.Add(Me.txtGroupMe)
        Me.Controls.Add(Me.lblInHouse)
        Me.Controls.Add(Me.txtInHouse)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.txtStatus)
        Me.Controls.Add(Me.lblFlagType)
        Me.Controls.Add(Me.txtFlagType)
        Me.Controls.Add(Me.lblIsContinue)
        Me.Controls.Add(Me.chkIsContinue)
        Me.Controls.Add(Me.lblNguoiDung)
        Me.Controls.Add(Me.cboNguoiDung)
        Me.Controls.Add(Me.lblCapDo)
        Me.Controls.Add(Me.txtCapDo)
        Me.Controls.Add(Me.lblTGTN)
        Me.Controls.Add(Me.txtTGTN)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInvoiceVAT"
        Me.Text = "VAT Invoice"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSo As System.Windows.Forms.Label
    Public WithEvents txtSo As System.Windows.Forms.TextBox
    Friend WithEvents lblNgayThang As System.Windows.Forms.Label
    Public WithEvents txtNgayThang As System.Windows.Forms.TextBox
    Friend WithEvents lblParentRoot As System.Windows.Forms.Label
    Public WithEvents txtParentRoot As System.Windows.Forms.TextBox
    Friend WithEvents lblGuestName As System.Windows.Forms.Label
    Public WithEvents txtGuestName As System.Windows.Forms.TextBox
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Public WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Public WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblVATCode As System.Windows.Forms.Label
    Public WithEvents txtVATCode As System.Windows.Forms.TextBox
    Friend WithEvents lblSoTien As System.Windows.Forms.Label
    Public WithEvents txtSoTien As System.Windows.Forms.TextBox
    Friend WithEvents lblPTThanhToan As System.Windows.Forms.Label
    Public WithEvents txtPTThanhToan As System.Windows.Forms.TextBox
    Friend WithEvents lblDVTienTe As System.Windows.Forms.Label
    Public WithEvents txtDVTienTe As System.Windows.Forms.TextBox
    Friend WithEvents lblFolio As System.Windows.Forms.Label
    Public WithEvents txtFolio As System.Windows.Forms.TextBox
    Friend WithEvents lblGroupMe As System.Windows.Forms.Label
    Public WithEvents txtGroupMe As System.Windows.Forms.TextBox
    Friend WithEvents lblInHouse As System.Windows.Forms.Label
    Public WithEvents txtInHouse As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents lblFlagType As System.Windows.Forms.Label
    Public WithEvents txtFlagType As System.Windows.Forms.TextBox
    Friend WithEvents lblIsContinue As System.Windows.Forms.Label
    Public WithEvents chkIsContinue As System.Windows.Forms.CheckBox
    Friend WithEvents lblNguoiDung As System.Windows.Forms.Label
    Public WithEvents cboNguoiDung As System.Windows.Forms.ComboBox
    Friend WithEvents lblCapDo As System.Windows.Forms.Label
    Public WithEvents txtCapDo As System.Windows.Forms.TextBox
    Friend WithEvents lblTGTN As System.Windows.Forms.Label
    Public WithEvents txtTGTN As System.Windows.Forms.TextBox
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
End Class
End Namespace

