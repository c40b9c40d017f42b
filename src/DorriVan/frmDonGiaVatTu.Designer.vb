<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDonGiaVatTu
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents cmdNone As System.Windows.Forms.Button
    Friend WithEvents lblVatTu As System.Windows.Forms.Label
    Public WithEvents txtVatTu As System.Windows.Forms.TextBox
    Friend WithEvents lblNgayThang As System.Windows.Forms.Label
    Public WithEvents txtNgayThang As System.Windows.Forms.TextBox
    Friend WithEvents lblDonGiaNhap As System.Windows.Forms.Label
    Public WithEvents txtDonGiaNhap As System.Windows.Forms.TextBox
    Friend WithEvents lblDonGiaXuat As System.Windows.Forms.Label
    Public WithEvents txtDonGiaXuat As System.Windows.Forms.TextBox
    Friend WithEvents lblGhiChu As System.Windows.Forms.Label
    Public WithEvents txtGhiChu As System.Windows.Forms.TextBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDonGiaVatTu))
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdNone = New System.Windows.Forms.Button
        Me.lblVatTu = New System.Windows.Forms.Label
        Me.txtVatTu = New System.Windows.Forms.TextBox
        Me.lblNgayThang = New System.Windows.Forms.Label
        Me.txtNgayThang = New System.Windows.Forms.TextBox
        Me.lblDonGiaNhap = New System.Windows.Forms.Label
        Me.txtDonGiaNhap = New System.Windows.Forms.TextBox
        Me.lblDonGiaXuat = New System.Windows.Forms.Label
        Me.txtDonGiaXuat = New System.Windows.Forms.TextBox
        Me.lblGhiChu = New System.Windows.Forms.Label
        Me.txtGhiChu = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.cmdCancel, "cmdCancel")
        Me.cmdCancel.Name = "cmdCancel"
        '
        'cmdOk
        '
        resources.ApplyResources(Me.cmdOk, "cmdOk")
        Me.cmdOk.Name = "cmdOk"
        '
        'cmdNone
        '
        resources.ApplyResources(Me.cmdNone, "cmdNone")
        Me.cmdNone.Name = "cmdNone"
        '
        'lblVatTu
        '
        resources.ApplyResources(Me.lblVatTu, "lblVatTu")
        Me.lblVatTu.Name = "lblVatTu"
        '
        'txtVatTu
        '
        resources.ApplyResources(Me.txtVatTu, "txtVatTu")
        Me.txtVatTu.Name = "txtVatTu"
        '
        'lblNgayThang
        '
        resources.ApplyResources(Me.lblNgayThang, "lblNgayThang")
        Me.lblNgayThang.Name = "lblNgayThang"
        '
        'txtNgayThang
        '
        resources.ApplyResources(Me.txtNgayThang, "txtNgayThang")
        Me.txtNgayThang.Name = "txtNgayThang"
        '
        'lblDonGiaNhap
        '
        resources.ApplyResources(Me.lblDonGiaNhap, "lblDonGiaNhap")
        Me.lblDonGiaNhap.Name = "lblDonGiaNhap"
        '
        'txtDonGiaNhap
        '
        resources.ApplyResources(Me.txtDonGiaNhap, "txtDonGiaNhap")
        Me.txtDonGiaNhap.Name = "txtDonGiaNhap"
        '
        'lblDonGiaXuat
        '
        resources.ApplyResources(Me.lblDonGiaXuat, "lblDonGiaXuat")
        Me.lblDonGiaXuat.Name = "lblDonGiaXuat"
        '
        'txtDonGiaXuat
        '
        resources.ApplyResources(Me.txtDonGiaXuat, "txtDonGiaXuat")
        Me.txtDonGiaXuat.Name = "txtDonGiaXuat"
        '
        'lblGhiChu
        '
        resources.ApplyResources(Me.lblGhiChu, "lblGhiChu")
        Me.lblGhiChu.Name = "lblGhiChu"
        '
        'txtGhiChu
        '
        resources.ApplyResources(Me.txtGhiChu, "txtGhiChu")
        Me.txtGhiChu.Name = "txtGhiChu"
        '
        'frmDonGiaVatTu
        '
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.cmdCancel
        Me.Controls.Add(Me.txtVatTu)
        Me.Controls.Add(Me.lblVatTu)
        Me.Controls.Add(Me.txtNgayThang)
        Me.Controls.Add(Me.lblNgayThang)
        Me.Controls.Add(Me.txtDonGiaNhap)
        Me.Controls.Add(Me.lblDonGiaNhap)
        Me.Controls.Add(Me.txtDonGiaXuat)
        Me.Controls.Add(Me.lblDonGiaXuat)
        Me.Controls.Add(Me.txtGhiChu)
        Me.Controls.Add(Me.lblGhiChu)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdNone)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDonGiaVatTu"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
