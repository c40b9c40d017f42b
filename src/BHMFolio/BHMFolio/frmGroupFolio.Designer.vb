Namespace BHMFolio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGroupFolio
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
        Me.lblTongSoTien = New System.Windows.Forms.Label
        Me.txtTongSoTien = New System.Windows.Forms.TextBox
        Me.lblTongSoDaTT = New System.Windows.Forms.Label
        Me.txtTongSoDaTT = New System.Windows.Forms.TextBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.lblFlagType = New System.Windows.Forms.Label
        Me.txtFlagType = New System.Windows.Forms.TextBox
        Me.lblNguoiDung = New System.Windows.Forms.Label
        Me.cboNguoiDung = New System.Windows.Forms.ComboBox
        Me.lblTGTN = New System.Windows.Forms.Label
        Me.txtTGTN = New System.Windows.Forms.TextBox
        Me.lblCapDo = New System.Windows.Forms.Label
        Me.txtCapDo = New System.Windows.Forms.TextBox
        Me.lblColFolios = New System.Windows.Forms.Label
        Me.lvColFolios = New System.Windows.Forms.ListView
        Me.lblColPayments = New System.Windows.Forms.Label
        Me.lvColPayments = New System.Windows.Forms.ListView
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdNone = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblSo
        '
        Me.lblSo.Location = New System.Drawing.Point(12, 15)
        Me.lblSo.Name = "lblSo"
        Me.lblSo.Size = New System.Drawing.Size(110, 13)
        Me.lblSo.Text = "Folio No"
        '
        'txtSo
        '
        Me.txtSo.Location = New System.Drawing.Point(128, 12)
        Me.txtSo.Name = "txtSo"
        Me.txtSo.Size = New System.Drawing.Size(500, 20)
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
        Me.txtNgayThang.Size = New System.Drawing.Size(500, 20)
        Me.txtNgayThang.TabIndex = 1
        '
        'lblTongSoTien
        '
        Me.lblTongSoTien.Location = New System.Drawing.Point(12, 67)
        Me.lblTongSoTien.Name = "lblTongSoTien"
        Me.lblTongSoTien.Size = New System.Drawing.Size(110, 13)
        Me.lblTongSoTien.Text = "Total"
        '
        'txtTongSoTien
        '
        Me.txtTongSoTien.Location = New System.Drawing.Point(128, 64)
        Me.txtTongSoTien.Name = "txtTongSoTien"
        Me.txtTongSoTien.Size = New System.Drawing.Size(500, 20)
        Me.txtTongSoTien.TabIndex = 2
        '
        'lblTongSoDaTT
        '
        Me.lblTongSoDaTT.Location = New System.Drawing.Point(12, 93)
        Me.lblTongSoDaTT.Name = "lblTongSoDaTT"
        Me.lblTongSoDaTT.Size = New System.Drawing.Size(110, 13)
        Me.lblTongSoDaTT.Text = "Paid"
        '
        'txtTongSoDaTT
        '
        Me.txtTongSoDaTT.Location = New System.Drawing.Point(128, 90)
        Me.txtTongSoDaTT.Name = "txtTongSoDaTT"
        Me.txtTongSoDaTT.Size = New System.Drawing.Size(500, 20)
        Me.txtTongSoDaTT.TabIndex = 3
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(12, 119)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(110, 13)
        Me.lblStatus.Text = "Status"
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(128, 116)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(500, 20)
        Me.txtStatus.TabIndex = 4
        '
        'lblFlagType
        '
        Me.lblFlagType.Location = New System.Drawing.Point(12, 145)
        Me.lblFlagType.Name = "lblFlagType"
        Me.lblFlagType.Size = New System.Drawing.Size(110, 13)
        Me.lblFlagType.Text = "Type"
        '
        'txtFlagType
        '
        Me.txtFlagType.Location = New System.Drawing.Point(128, 142)
        Me.txtFlagType.Name = "txtFlagType"
        Me.txtFlagType.Size = New System.Drawing.Size(500, 20)
        Me.txtFlagType.TabIndex = 5
        '
        'lblNguoiDung
        '
        Me.lblNguoiDung.Location = New System.Drawing.Point(12, 171)
        Me.lblNguoiDung.Name = "lblNguoiDung"
        Me.lblNguoiDung.Size = New System.Drawing.Size(110, 13)
        Me.lblNguoiDung.Text = "User"
        '
        'cboNguoiDung
        '
        Me.cboNguoiDung.Location = New System.Drawing.Point(128, 168)
        Me.cboNguoiDung.Name = "cboNguoiDung"
        Me.cboNguoiDung.Size = New System.Drawing.Size(500, 21)
        Me.cboNguoiDung.TabIndex = 6
        Me.cboNguoiDung.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblTGTN
        '
        Me.lblTGTN.Location = New System.Drawing.Point(12, 198)
        Me.lblTGTN.Name = "lblTGTN"
        Me.lblTGTN.Size = New System.Drawing.Size(110, 13)
        Me.lblTGTN.Text = "Updated"
        '
        'txtTGTN
        '
        Me.txtTGTN.Location = New System.Drawing.Point(128, 195)
        Me.txtTGTN.Name = "txtTGTN"
        Me.txtTGTN.Size = New System.Drawing.Size(500, 20)
        Me.txtTGTN.TabIndex = 7
        '
        'lblCapDo
        '
        Me.lblCapDo.Location = New System.Drawing.Point(12, 224)
        Me.lblCapDo.Name = "lblCapDo"
        Me.lblCapDo.Size = New System.Drawing.Size(110, 13)
        Me.lblCapDo.Text = "Level"
        '
        'txtCapDo
        '
        Me.txtCapDo.Location = New System.Drawing.Point(128, 221)
        Me.txtCapDo.Name = "txtCapDo"
        Me.txtCapDo.Size = New System.Drawing.Size(500, 20)
        Me.txtCapDo.TabIndex = 8
        '
        'lblColFolios
        '
        Me.lblColFolios.Location = New System.Drawing.Point(12, 250)
        Me.lblColFolios.Name = "lblColFolios"
        Me.lblColFolios.Size = New System.Drawing.Size(110, 13)
        Me.lblColFolios.Text = "Folio lines"
        '
        'lvColFolios
        '
        Me.lvColFolios.Location = New System.Drawing.Point(128, 247)
        Me.lvColFolios.Name = "lvColFolios"
        Me.lvColFolios.Size = New System.Drawing.Size(500, 140)
        Me.lvColFolios.TabIndex = 9
        Me.lvColFolios.FullRowSelect = True
        Me.lvColFolios.View = System.Windows.Forms.View.Details
        '
        'lblColPayments
        '
        Me.lblColPayments.Location = New System.Drawing.Point(12, 396)
        Me.lblColPayments.Name = "lblColPayments"
        Me.lblColPayments.Size = New System.Drawing.Size(110, 13)
        Me.lblColPayments.Text = "Payments"
        '
        'lvColPayments
        '
        Me.lvColPayments.Location = New System.Drawing.Point(128, 393)
        Me.lvColPayments.Name = "lvColPayments"
        Me.lvColPayments.Size = New System.Drawing.Size(500, 100)
        Me.lvColPayments.TabIndex = 10
        Me.lvColPayments.FullRowSelect = True
        Me.lvColPayments.View = System.Windows.Forms.View.Details
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(304, 505)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrint.TabIndex = 11
        Me.cmdPrint.Text = "Print"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(385, 505)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 12
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(466, 505)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 13
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdNone
        '
        Me.cmdNone.Location = New System.Drawing.Point(547, 505)
        Me.cmdNone.Name = "cmdNone"
        Me.cmdNone.Size = New System.Drawing.Size(75, 23)
        Me.cmdNone.TabIndex = 14
        Me.cmdNone.Text = "Close"
        '
        'frmGroupFolio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 540)
        Me.Controls.Add(Me.lblSo)
        Me.Controls.Add(Me.txtSo)
        Me.Controls.Add(Me.lblNgayThang)
        Me.Controls.Add(Me.txtNgayThang)
        Me.Controls.Add(Me.lblTongSoTien)
        Me.Controls.Add(Me.txtTongSoTien)
        Me.Controls.Add(Me.lblTongSoDaTT)
        Me.Controls.Add(Me.txtTongSoDaTT)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.txtStatus)
        Me.Controls.Add(Me.lblFlagType)
        Me.Controls.Add(Me.txtFlagType)
        Me.Controls.Add(Me.lblNguoiDung)
        Me.Controls.Add(Me.cboNguoiDung)
        Me.Controls.Add(Me.lblTGTN)
        Me.Controls.Add(Me.txtTGTN)
        Me.Controls.Add(Me.lblCapDo)
        Me.Controls.Add(Me.txtCapDo)
        Me.Controls.Add(Me.lblColFolios)
        Me.Controls.Add(Me.lvColFolios)
        Me.Controls.Add(Me.lblColPayments)
        Me.Controls.Add(Me.lvColPayments)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdNone)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGroupFolio"
        Me.Text = "Group Folio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSo As System.Windows.Forms.Label
    Public WithEvents txtSo As System.Windows.Forms.TextBox
    Friend WithEvents lblNgayThang As System.Windows.Forms.Label
    Public WithEvents txtNgayThang As System.Windows.Forms.TextBox
    Friend WithEvents lblTongSoTien As System.Windows.Forms.Label
    Public WithEvents txtTongSoTien As System.Windows.Forms.TextBox
    Friend WithEvents lblTongSoDaTT As System.Windows.Forms.Label
    Public WithEvents txtTongSoDaTT As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents lblFlagType As System.Windows.Forms.Label
    Public WithEvents txtFlagType As System.Windows.Forms.TextBox
    Friend WithEvents lblNguoiDung As System.Windows.Forms.Label
    Public WithEvents cboNguoiDung As System.Windows.Forms.ComboBox
    Friend WithEvents lblTGTN As System.Windows.Forms.Label
    Public WithEvents txtTGTN As System.Windows.Forms.TextBox
    Friend WithEvents lblCapDo As System.Windows.Forms.Label
    Public WithEvents txtCapDo As System.Windows.Forms.TextBox
    Friend WithEvents lblColFolios As System.Windows.Forms.Label
    Public WithEvents lvColFolios As System.Windows.Forms.ListView
    Friend WithEvents lblColPayments As System.Windows.Forms.Label
    Public WithEvents lvColPayments As System.Windows.Forms.ListView
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdNone As System.Windows.Forms.Button
End Class
End Namespace

