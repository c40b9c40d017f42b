Partial Class frmGiaoDichVatTu1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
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
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents lblNgayThang As System.Windows.Forms.Label
    Public WithEvents txtNgayThang As System.Windows.Forms.TextBox
    Friend WithEvents lblSo As System.Windows.Forms.Label
    Public WithEvents txtSo As System.Windows.Forms.TextBox
    Friend WithEvents lblThanhTien As System.Windows.Forms.Label
    Public WithEvents txtThanhTien As System.Windows.Forms.TextBox
    Friend WithEvents lblTyLeGiamTru As System.Windows.Forms.Label
    Public WithEvents txtTyLeGiamTru As System.Windows.Forms.TextBox
    Public WithEvents txtSoTienGiamTru As System.Windows.Forms.TextBox
    Friend WithEvents lblTongSoTien As System.Windows.Forms.Label
    Public WithEvents txtTongSoTien As System.Windows.Forms.TextBox
    Friend WithEvents lblGhiChu As System.Windows.Forms.Label
    Public WithEvents txtGhiChu As System.Windows.Forms.TextBox
    Friend WithEvents lblNguoiDung As System.Windows.Forms.Label
    Public WithEvents txtNguoiDung As System.Windows.Forms.TextBox
    Friend WithEvents lblCapDo As System.Windows.Forms.Label
    Public WithEvents txtCapDo As System.Windows.Forms.TextBox
    Friend WithEvents lblTGTN As System.Windows.Forms.Label
    Public WithEvents txtTGTN As System.Windows.Forms.TextBox
    Friend WithEvents lblColChiTiet As System.Windows.Forms.Label
    Public WithEvents lvColChiTiet As System.Windows.Forms.ListView
    Public WithEvents txtRoomNo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents cboGuets As System.Windows.Forms.ComboBox
    Public WithEvents chkFreeCharge As System.Windows.Forms.CheckBox
    Public WithEvents txtVATCharge As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents txtServicesCharge As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents txtGuestNote As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGiaoDichVatTu1))
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdNone = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.lblNgayThang = New System.Windows.Forms.Label()
        Me.txtNgayThang = New System.Windows.Forms.TextBox()
        Me.lblSo = New System.Windows.Forms.Label()
        Me.txtSo = New System.Windows.Forms.TextBox()
        Me.lblThanhTien = New System.Windows.Forms.Label()
        Me.txtThanhTien = New System.Windows.Forms.TextBox()
        Me.lblTyLeGiamTru = New System.Windows.Forms.Label()
        Me.txtTyLeGiamTru = New System.Windows.Forms.TextBox()
        Me.txtSoTienGiamTru = New System.Windows.Forms.TextBox()
        Me.lblTongSoTien = New System.Windows.Forms.Label()
        Me.txtTongSoTien = New System.Windows.Forms.TextBox()
        Me.lblGhiChu = New System.Windows.Forms.Label()
        Me.txtGhiChu = New System.Windows.Forms.TextBox()
        Me.lblNguoiDung = New System.Windows.Forms.Label()
        Me.txtNguoiDung = New System.Windows.Forms.TextBox()
        Me.lblCapDo = New System.Windows.Forms.Label()
        Me.txtCapDo = New System.Windows.Forms.TextBox()
        Me.lblTGTN = New System.Windows.Forms.Label()
        Me.txtTGTN = New System.Windows.Forms.TextBox()
        Me.lblColChiTiet = New System.Windows.Forms.Label()
        Me.lvColChiTiet = New System.Windows.Forms.ListView()
        Me.txtRoomNo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboGuets = New System.Windows.Forms.ComboBox()
        Me.chkFreeCharge = New System.Windows.Forms.CheckBox()
        Me.txtVATCharge = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtServicesCharge = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtGuestNote = New System.Windows.Forms.TextBox()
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
        'cmdPrint
        '
        resources.ApplyResources(Me.cmdPrint, "cmdPrint")
        Me.cmdPrint.Name = "cmdPrint"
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
        'lblSo
        '
        resources.ApplyResources(Me.lblSo, "lblSo")
        Me.lblSo.Name = "lblSo"
        '
        'txtSo
        '
        resources.ApplyResources(Me.txtSo, "txtSo")
        Me.txtSo.Name = "txtSo"
        '
        'lblThanhTien
        '
        resources.ApplyResources(Me.lblThanhTien, "lblThanhTien")
        Me.lblThanhTien.Name = "lblThanhTien"
        '
        'txtThanhTien
        '
        resources.ApplyResources(Me.txtThanhTien, "txtThanhTien")
        Me.txtThanhTien.Name = "txtThanhTien"
        '
        'lblTyLeGiamTru
        '
        resources.ApplyResources(Me.lblTyLeGiamTru, "lblTyLeGiamTru")
        Me.lblTyLeGiamTru.Name = "lblTyLeGiamTru"
        '
        'txtTyLeGiamTru
        '
        resources.ApplyResources(Me.txtTyLeGiamTru, "txtTyLeGiamTru")
        Me.txtTyLeGiamTru.Name = "txtTyLeGiamTru"
        '
        'txtSoTienGiamTru
        '
        resources.ApplyResources(Me.txtSoTienGiamTru, "txtSoTienGiamTru")
        Me.txtSoTienGiamTru.Name = "txtSoTienGiamTru"
        '
        'lblTongSoTien
        '
        resources.ApplyResources(Me.lblTongSoTien, "lblTongSoTien")
        Me.lblTongSoTien.Name = "lblTongSoTien"
        '
        'txtTongSoTien
        '
        resources.ApplyResources(Me.txtTongSoTien, "txtTongSoTien")
        Me.txtTongSoTien.Name = "txtTongSoTien"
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
        'lblNguoiDung
        '
        resources.ApplyResources(Me.lblNguoiDung, "lblNguoiDung")
        Me.lblNguoiDung.Name = "lblNguoiDung"
        '
        'txtNguoiDung
        '
        resources.ApplyResources(Me.txtNguoiDung, "txtNguoiDung")
        Me.txtNguoiDung.Name = "txtNguoiDung"
        '
        'lblCapDo
        '
        resources.ApplyResources(Me.lblCapDo, "lblCapDo")
        Me.lblCapDo.Name = "lblCapDo"
        '
        'txtCapDo
        '
        resources.ApplyResources(Me.txtCapDo, "txtCapDo")
        Me.txtCapDo.Name = "txtCapDo"
        '
        'lblTGTN
        '
        resources.ApplyResources(Me.lblTGTN, "lblTGTN")
        Me.lblTGTN.Name = "lblTGTN"
        '
        'txtTGTN
        '
        resources.ApplyResources(Me.txtTGTN, "txtTGTN")
        Me.txtTGTN.Name = "txtTGTN"
        '
        'lblColChiTiet
        '
        resources.ApplyResources(Me.lblColChiTiet, "lblColChiTiet")
        Me.lblColChiTiet.Name = "lblColChiTiet"
        '
        'lvColChiTiet
        '
        Me.lvColChiTiet.FullRowSelect = True
        Me.lvColChiTiet.GridLines = True
        resources.ApplyResources(Me.lvColChiTiet, "lvColChiTiet")
        Me.lvColChiTiet.Name = "lvColChiTiet"
        Me.lvColChiTiet.UseCompatibleStateImageBehavior = False
        Me.lvColChiTiet.View = System.Windows.Forms.View.Details
        '
        'txtRoomNo
        '
        resources.ApplyResources(Me.txtRoomNo, "txtRoomNo")
        Me.txtRoomNo.Name = "txtRoomNo"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'cboGuets
        '
        Me.cboGuets.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboGuets, "cboGuets")
        Me.cboGuets.Name = "cboGuets"
        '
        'chkFreeCharge
        '
        Me.chkFreeCharge.ForeColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.chkFreeCharge, "chkFreeCharge")
        Me.chkFreeCharge.Name = "chkFreeCharge"
        '
        'txtVATCharge
        '
        resources.ApplyResources(Me.txtVATCharge, "txtVATCharge")
        Me.txtVATCharge.Name = "txtVATCharge"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtServicesCharge
        '
        resources.ApplyResources(Me.txtServicesCharge, "txtServicesCharge")
        Me.txtServicesCharge.Name = "txtServicesCharge"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtGuestNote
        '
        resources.ApplyResources(Me.txtGuestNote, "txtGuestNote")
        Me.txtGuestNote.Name = "txtGuestNote"
        '
        'frmGiaoDichVatTu1
        '
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.cmdCancel
        Me.Controls.Add(Me.txtGuestNote)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtVATCharge)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtServicesCharge)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtRoomNo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtNgayThang)
        Me.Controls.Add(Me.lblNgayThang)
        Me.Controls.Add(Me.txtSo)
        Me.Controls.Add(Me.lblSo)
        Me.Controls.Add(Me.txtThanhTien)
        Me.Controls.Add(Me.lblThanhTien)
        Me.Controls.Add(Me.txtTyLeGiamTru)
        Me.Controls.Add(Me.lblTyLeGiamTru)
        Me.Controls.Add(Me.txtSoTienGiamTru)
        Me.Controls.Add(Me.txtTongSoTien)
        Me.Controls.Add(Me.lblTongSoTien)
        Me.Controls.Add(Me.txtGhiChu)
        Me.Controls.Add(Me.lblGhiChu)
        Me.Controls.Add(Me.txtNguoiDung)
        Me.Controls.Add(Me.lblNguoiDung)
        Me.Controls.Add(Me.txtCapDo)
        Me.Controls.Add(Me.lblCapDo)
        Me.Controls.Add(Me.txtTGTN)
        Me.Controls.Add(Me.lblTGTN)
        Me.Controls.Add(Me.lblColChiTiet)
        Me.Controls.Add(Me.chkFreeCharge)
        Me.Controls.Add(Me.cboGuets)
        Me.Controls.Add(Me.lvColChiTiet)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdNone)
        Me.Controls.Add(Me.cmdPrint)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGiaoDichVatTu1"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
