Namespace BHMFolio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFolio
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
        Me.lblNgayThang = New System.Windows.Forms.Label
        Me.txtNgayThang = New System.Windows.Forms.TextBox
        Me.lblMa = New System.Windows.Forms.Label
        Me.txtMa = New System.Windows.Forms.TextBox
        Me.lblMaTK = New System.Windows.Forms.Label
        Me.txtMaTK = New System.Windows.Forms.TextBox
        Me.lblSoPhong = New System.Windows.Forms.Label
        Me.txtSoPhong = New System.Windows.Forms.TextBox
        Me.lblDienGiai = New System.Windows.Forms.Label
        Me.txtDienGiai = New System.Windows.Forms.TextBox
        Me.lblDonVi = New System.Windows.Forms.Label
        Me.txtDonVi = New System.Windows.Forms.TextBox
        Me.lblSoLuong = New System.Windows.Forms.Label
        Me.txtSoLuong = New System.Windows.Forms.TextBox
        Me.lblDonGia = New System.Windows.Forms.Label
        Me.txtDonGia = New System.Windows.Forms.TextBox
        Me.lblThanhTien = New System.Windows.Forms.Label
        Me.txtThanhTien = New System.Windows.Forms.TextBox
        Me.lblThanhTien1 = New System.Windows.Forms.Label
        Me.txtThanhTien1 = New System.Windows.Forms.TextBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdNone = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblNgayThang
        '
        Me.lblNgayThang.Location = New System.Drawing.Point(12, 15)
        Me.lblNgayThang.Name = "lblNgayThang"
        Me.lblNgayThang.Size = New System.Drawing.Size(110, 13)
        Me.lblNgayThang.Text = "Date"
        '
        'txtNgayThang
        '
        Me.txtNgayThang.Location = New System.Drawing.Point(128, 12)
        Me.txtNgayThang.Name = "txtNgayThang"
        Me.txtNgayThang.Size = New System.Drawing.Size(300, 20)
        Me.txtNgayThang.TabIndex = 0
        '
        'lblMa
        '
        Me.lblMa.Location = New System.Drawing.Point(12, 41)
        Me.lblMa.Name = "lblMa"
        Me.lblMa.Size = New System.Drawing.Size(110, 13)
        Me.lblMa.Text = "Voucher No"
        '
        'txtMa
        '
        Me.txtMa.Location = New System.Drawing.Point(128, 38)
        Me.txtMa.Name = "txtMa"
        Me.txtMa.Size = New System.Drawing.Size(300, 20)
        Me.txtMa.TabIndex = 1
        '
        'lblMaTK
        '
        Me.lblMaTK.Location = New System.Drawing.Point(12, 67)
        Me.lblMaTK.Name = "lblMaTK"
        Me.lblMaTK.Size = New System.Drawing.Size(110, 13)
        Me.lblMaTK.Text = "Account"
        '
        'txtMaTK
        '
        Me.txtMaTK.Location = New System.Drawing.Point(128, 64)
        Me.txtMaTK.Name = "txtMaTK"
        Me.txtMaTK.Size = New System.Drawing.Size(300, 20)
        Me.txtMaTK.TabIndex = 2
        '
        'lblSoPhong
        '
        Me.lblSoPhong.Location = New System.Drawing.Point(12, 93)
        Me.lblSoPhong.Name = "lblSoPhong"
        Me.lblSoPhong.Size = New System.Drawing.Size(110, 13)
        Me.lblSoPhong.Text = "Room"
        '
        'txtSoPhong
        '
        Me.txtSoPhong.Location = New System.Drawing.Point(128, 90)
        Me.txtSoPhong.Name = "txtSoPhong"
        Me.txtSoPhong.Size = New System.Drawing.Size(300, 20)
        Me.txtSoPhong.TabIndex = 3
        '
        'lblDienGiai
        '
        Me.lblDienGiai.Location = New System.Drawing.Point(12, 119)
        Me.lblDienGiai.Name = "lblDienGiai"
        Me.lblDienGiai.Size = New System.Drawing.Size(110, 13)
        Me.lblDienGiai.Text = "Description"
        '
        'txtDienGiai
        '
        Me.txtDienGiai.Location = New System.Drawing.Point(128, 116)
        Me.txtDienGiai.Name = "txtDienGiai"
        Me.txtDienGiai.Size = New System.Drawing.Size(300, 20)
        Me.txtDienGiai.TabIndex = 4
        '
        'lblDonVi
        '
        Me.lblDonVi.Location = New System.Drawing.Point(12, 145)
        Me.lblDonVi.Name = "lblDonVi"
        Me.lblDonVi.Size = New System.Drawing.Size(110, 13)
        Me.lblDonVi.Text = "Unit"
        '
        'txtDonVi
        '
        Me.txtDonVi.Location = New System.Drawing.Point(128, 142)
        Me.txtDonVi.Name = "txtDonVi"
        Me.txtDonVi.Size = New System.Drawing.Size(300, 20)
        Me.txtDonVi.TabIndex = 5
        '
        'lblSoLuong
        '
        Me.lblSoLuong.Location = New System.Drawing.Point(12, 171)
        Me.lblSoLuong.Name = "lblSoLuong"
        Me.lblSoLuong.Size = New System.Drawing.Size(110, 13)
        Me.lblSoLuong.Text = "Quantity"
        '
        'txtSoLuong
        '
        Me.txtSoLuong.Location = New System.Drawing.Point(128, 168)
        Me.txtSoLuong.Name = "txtSoLuong"
        Me.txtSoLuong.Size = New System.Drawing.Size(300, 20)
        Me.txtSoLuong.TabIndex = 6
        '
        'lblDonGia
        '
        Me.lblDonGia.Location = New System.Drawing.Point(12, 197)
        Me.lblDonGia.Name = "lblDonGia"
        Me.lblDonGia.Size = New System.Drawing.Size(110, 13)
        Me.lblDonGia.Text = "Price"
        '
        'txtDonGia
        '
        Me.txtDonGia.Location = New System.Drawing.Point(128, 194)
        Me.txtDonGia.Name = "txtDonGia"
        Me.txtDonGia.Size = New System.Drawing.Size(300, 20)
        Me.txtDonGia.TabIndex = 7
        '
        'lblThanhTien
        '
        Me.lblThanhTien.Location = New System.Drawing.Point(12, 223)
        Me.lblThanhTien.Name = "lblThanhTien"
        Me.lblThanhTien.Size = New System.Drawing.Size(110, 13)
        Me.lblThanhTien.Text = "Debit"
        '
        'txtThanhTien
        '
        Me.txtThanhTien.Location = New System.Drawing.Point(128, 220)
        Me.txtThanhTien.Name = "txtThanhTien"
        Me.txtThanhTien.Size = New System.Drawing.Size(300, 20)
        Me.txtThanhTien.TabIndex = 8
        '
        'lblThanhTien1
        '
        Me.lblThanhTien1.Location = New System.Drawing.Point(12, 249)
        Me.lblThanhTien1.Name = "lblThanhTien1"
        Me.lblThanhTien1.Size = New System.Drawing.Size(110, 13)
        Me.lblThanhTien1.Text = "Credit"
        '
        'txtThanhTien1
        '
        Me.txtThanhTien1.Location = New System.Drawing.Point(128, 246)
        Me.txtThanhTien1.Name = "txtThanhTien1"
        Me.txtThanhTien1.Size = New System.Drawing.Size(300, 20)
        Me.txtThanhTien1.TabIndex = 9
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(185, 278)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 10
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(266, 278)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdNone
        '
        Me.cmdNone.Location = New System.Drawing.Point(347, 278)
        Me.cmdNone.Name = "cmdNone"
        Me.cmdNone.Size = New System.Drawing.Size(75, 23)
        Me.cmdNone.TabIndex = 12
        Me.cmdNone.Text = "Close"
        '
        'frmFolio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(440, 313)
        Me.Controls.Add(Me.lblNgayThang)
        Me.Controls.Add(Me.txtNgayThang)
        Me.Controls.Add(Me.lblMa)
        Me.Controls.Add(Me.txtMa)
        Me.Controls.Add(Me.lblMaTK)
        Me.Controls.Add(Me.txtMaTK)
        Me.Controls.Add(Me.lblSoPhong)
        Me.Controls.Add(Me.txtSoPhong)
        Me.Controls.Add(Me.lblDienGiai)
        Me.Controls.Add(Me.txtDienGiai)
        Me.Controls.Add(Me.lblDonVi)
        Me.Controls.Add(Me.txtDonVi)
        Me.Controls.Add(Me.lblSoLuong)
        Me.Controls.Add(Me.txtSoLuong)
        Me.Controls.Add(Me.lblDonGia)
        Me.Controls.Add(Me.txtDonGia)
        Me.Controls.Add(Me.lblThanhTien)
        Me.Controls.Add(Me.txtThanhTien)
        Me.Controls.Add(Me.lblThanhTien1)
        Me.Controls.Add(Me.txtThanhTien1)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdNone)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFolio"
        Me.Text = "Folio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNgayThang As System.Windows.Forms.Label
    Public WithEvents txtNgayThang As System.Windows.Forms.TextBox
    Friend WithEvents lblMa As System.Windows.Forms.Label
    Public WithEvents txtMa As System.Windows.Forms.TextBox
    Friend WithEvents lblMaTK As System.Windows.Forms.Label
    Public WithEvents txtMaTK As System.Windows.Forms.TextBox
    Friend WithEvents lblSoPhong As System.Windows.Forms.Label
    Public WithEvents txtSoPhong As System.Windows.Forms.TextBox
    Friend WithEvents lblDienGiai As System.Windows.Forms.Label
    Public WithEvents txtDienGiai As System.Windows.Forms.TextBox
    Friend WithEvents lblDonVi As System.Windows.Forms.Label
    Public WithEvents txtDonVi As System.Windows.Forms.TextBox
    Friend WithEvents lblSoLuong As System.Windows.Forms.Label
    Public WithEvents txtSoLuong As System.Windows.Forms.TextBox
    Friend WithEvents lblDonGia As System.Windows.Forms.Label
    Public WithEvents txtDonGia As System.Windows.Forms.TextBox
    Friend WithEvents lblThanhTien As System.Windows.Forms.Label
    Public WithEvents txtThanhTien As System.Windows.Forms.TextBox
    Friend WithEvents lblThanhTien1 As System.Windows.Forms.Label
    Public WithEvents txtThanhTien1 As System.Windows.Forms.TextBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdNone As System.Windows.Forms.Button
End Class
End Namespace

