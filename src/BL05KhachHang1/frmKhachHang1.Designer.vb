Partial Class frmKhachHang1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKhachHang1))
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdNone = New System.Windows.Forms.Button()
        Me.lblMa = New System.Windows.Forms.Label()
        Me.txtMa = New System.Windows.Forms.TextBox()
        Me.lblTen = New System.Windows.Forms.Label()
        Me.txtTen = New System.Windows.Forms.TextBox()
        Me.lblDiaChi = New System.Windows.Forms.Label()
        Me.txtDiaChi = New System.Windows.Forms.TextBox()
        Me.lblDiaChiText = New System.Windows.Forms.Label()
        Me.txtDiaChiText = New System.Windows.Forms.TextBox()
        Me.lblGiamDoc = New System.Windows.Forms.Label()
        Me.txtGiamDoc = New System.Windows.Forms.TextBox()
        Me.lblDienThoai = New System.Windows.Forms.Label()
        Me.txtDienThoai = New System.Windows.Forms.TextBox()
        Me.lblFax = New System.Windows.Forms.Label()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.lblTaiKhoan = New System.Windows.Forms.Label()
        Me.txtTaiKhoan = New System.Windows.Forms.TextBox()
        Me.lblMaSoThue = New System.Windows.Forms.Label()
        Me.txtMaSoThue = New System.Windows.Forms.TextBox()
        Me.lblKeToanTruong = New System.Windows.Forms.Label()
        Me.txtKeToanTruong = New System.Windows.Forms.TextBox()
        Me.lblNguoiGiaoDich = New System.Windows.Forms.Label()
        Me.txtNguoiGiaoDich = New System.Windows.Forms.TextBox()
        Me.lblWebSite = New System.Windows.Forms.Label()
        Me.txtWebSite = New System.Windows.Forms.TextBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lblGhiChu = New System.Windows.Forms.Label()
        Me.txtGhiChu = New System.Windows.Forms.TextBox()
        Me.lblStore1 = New System.Windows.Forms.Label()
        Me.txtStore1 = New System.Windows.Forms.TextBox()
        Me.lblStore2 = New System.Windows.Forms.Label()
        Me.txtStore2 = New System.Windows.Forms.TextBox()
        Me.lblStore3 = New System.Windows.Forms.Label()
        Me.txtStore3 = New System.Windows.Forms.TextBox()
        Me.lblStore4 = New System.Windows.Forms.Label()
        Me.txtStore4 = New System.Windows.Forms.TextBox()
        Me.txtGeoCode = New System.Windows.Forms.TextBox()
        Me.lblGeoCode = New System.Windows.Forms.Label()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cboDiaChi = New System.Windows.Forms.ComboBox()
        Me.cboFlagType = New System.Windows.Forms.ComboBox()
        Me.lblNguoiDung = New System.Windows.Forms.Label()
        Me.cboNguoiDung = New System.Windows.Forms.ComboBox()
        Me.txtCapDo = New System.Windows.Forms.TextBox()
        Me.lblCapDo = New System.Windows.Forms.Label()
        Me.txtTGTN = New System.Windows.Forms.TextBox()
        Me.lblTGTN = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAccCode = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboRateCode = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSalesID = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkIsPrintRate = New System.Windows.Forms.CheckBox()
        Me.chkIsRateNet = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboRateCode2 = New System.Windows.Forms.ComboBox()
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
        'lblMa
        '
        resources.ApplyResources(Me.lblMa, "lblMa")
        Me.lblMa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMa.Name = "lblMa"
        '
        'txtMa
        '
        resources.ApplyResources(Me.txtMa, "txtMa")
        Me.txtMa.Name = "txtMa"
        '
        'lblTen
        '
        resources.ApplyResources(Me.lblTen, "lblTen")
        Me.lblTen.Name = "lblTen"
        '
        'txtTen
        '
        resources.ApplyResources(Me.txtTen, "txtTen")
        Me.txtTen.Name = "txtTen"
        '
        'lblDiaChi
        '
        resources.ApplyResources(Me.lblDiaChi, "lblDiaChi")
        Me.lblDiaChi.Name = "lblDiaChi"
        '
        'txtDiaChi
        '
        resources.ApplyResources(Me.txtDiaChi, "txtDiaChi")
        Me.txtDiaChi.Name = "txtDiaChi"
        '
        'lblDiaChiText
        '
        resources.ApplyResources(Me.lblDiaChiText, "lblDiaChiText")
        Me.lblDiaChiText.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDiaChiText.Name = "lblDiaChiText"
        '
        'txtDiaChiText
        '
        resources.ApplyResources(Me.txtDiaChiText, "txtDiaChiText")
        Me.txtDiaChiText.Name = "txtDiaChiText"
        '
        'lblGiamDoc
        '
        resources.ApplyResources(Me.lblGiamDoc, "lblGiamDoc")
        Me.lblGiamDoc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGiamDoc.Name = "lblGiamDoc"
        '
        'txtGiamDoc
        '
        resources.ApplyResources(Me.txtGiamDoc, "txtGiamDoc")
        Me.txtGiamDoc.Name = "txtGiamDoc"
        '
        'lblDienThoai
        '
        resources.ApplyResources(Me.lblDienThoai, "lblDienThoai")
        Me.lblDienThoai.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDienThoai.Name = "lblDienThoai"
        '
        'txtDienThoai
        '
        resources.ApplyResources(Me.txtDienThoai, "txtDienThoai")
        Me.txtDienThoai.Name = "txtDienThoai"
        '
        'lblFax
        '
        resources.ApplyResources(Me.lblFax, "lblFax")
        Me.lblFax.Name = "lblFax"
        '
        'txtFax
        '
        resources.ApplyResources(Me.txtFax, "txtFax")
        Me.txtFax.Name = "txtFax"
        '
        'lblTaiKhoan
        '
        resources.ApplyResources(Me.lblTaiKhoan, "lblTaiKhoan")
        Me.lblTaiKhoan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTaiKhoan.Name = "lblTaiKhoan"
        '
        'txtTaiKhoan
        '
        resources.ApplyResources(Me.txtTaiKhoan, "txtTaiKhoan")
        Me.txtTaiKhoan.Name = "txtTaiKhoan"
        '
        'lblMaSoThue
        '
        resources.ApplyResources(Me.lblMaSoThue, "lblMaSoThue")
        Me.lblMaSoThue.Name = "lblMaSoThue"
        '
        'txtMaSoThue
        '
        resources.ApplyResources(Me.txtMaSoThue, "txtMaSoThue")
        Me.txtMaSoThue.Name = "txtMaSoThue"
        '
        'lblKeToanTruong
        '
        resources.ApplyResources(Me.lblKeToanTruong, "lblKeToanTruong")
        Me.lblKeToanTruong.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblKeToanTruong.Name = "lblKeToanTruong"
        '
        'txtKeToanTruong
        '
        resources.ApplyResources(Me.txtKeToanTruong, "txtKeToanTruong")
        Me.txtKeToanTruong.Name = "txtKeToanTruong"
        '
        'lblNguoiGiaoDich
        '
        resources.ApplyResources(Me.lblNguoiGiaoDich, "lblNguoiGiaoDich")
        Me.lblNguoiGiaoDich.Name = "lblNguoiGiaoDich"
        '
        'txtNguoiGiaoDich
        '
        resources.ApplyResources(Me.txtNguoiGiaoDich, "txtNguoiGiaoDich")
        Me.txtNguoiGiaoDich.Name = "txtNguoiGiaoDich"
        '
        'lblWebSite
        '
        resources.ApplyResources(Me.lblWebSite, "lblWebSite")
        Me.lblWebSite.Name = "lblWebSite"
        '
        'txtWebSite
        '
        resources.ApplyResources(Me.txtWebSite, "txtWebSite")
        Me.txtWebSite.Name = "txtWebSite"
        '
        'lblEmail
        '
        resources.ApplyResources(Me.lblEmail, "lblEmail")
        Me.lblEmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEmail.Name = "lblEmail"
        '
        'txtEmail
        '
        resources.ApplyResources(Me.txtEmail, "txtEmail")
        Me.txtEmail.Name = "txtEmail"
        '
        'lblGhiChu
        '
        resources.ApplyResources(Me.lblGhiChu, "lblGhiChu")
        Me.lblGhiChu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGhiChu.Name = "lblGhiChu"
        '
        'txtGhiChu
        '
        resources.ApplyResources(Me.txtGhiChu, "txtGhiChu")
        Me.txtGhiChu.Name = "txtGhiChu"
        '
        'lblStore1
        '
        resources.ApplyResources(Me.lblStore1, "lblStore1")
        Me.lblStore1.Name = "lblStore1"
        '
        'txtStore1
        '
        resources.ApplyResources(Me.txtStore1, "txtStore1")
        Me.txtStore1.Name = "txtStore1"
        '
        'lblStore2
        '
        resources.ApplyResources(Me.lblStore2, "lblStore2")
        Me.lblStore2.Name = "lblStore2"
        '
        'txtStore2
        '
        resources.ApplyResources(Me.txtStore2, "txtStore2")
        Me.txtStore2.Name = "txtStore2"
        '
        'lblStore3
        '
        resources.ApplyResources(Me.lblStore3, "lblStore3")
        Me.lblStore3.Name = "lblStore3"
        '
        'txtStore3
        '
        resources.ApplyResources(Me.txtStore3, "txtStore3")
        Me.txtStore3.Name = "txtStore3"
        '
        'lblStore4
        '
        resources.ApplyResources(Me.lblStore4, "lblStore4")
        Me.lblStore4.Name = "lblStore4"
        '
        'txtStore4
        '
        resources.ApplyResources(Me.txtStore4, "txtStore4")
        Me.txtStore4.Name = "txtStore4"
        '
        'txtGeoCode
        '
        resources.ApplyResources(Me.txtGeoCode, "txtGeoCode")
        Me.txtGeoCode.Name = "txtGeoCode"
        '
        'lblGeoCode
        '
        resources.ApplyResources(Me.lblGeoCode, "lblGeoCode")
        Me.lblGeoCode.Name = "lblGeoCode"
        '
        'cmdPrint
        '
        resources.ApplyResources(Me.cmdPrint, "cmdPrint")
        Me.cmdPrint.Name = "cmdPrint"
        '
        'cboDiaChi
        '
        Me.cboDiaChi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboDiaChi, "cboDiaChi")
        Me.cboDiaChi.Name = "cboDiaChi"
        '
        'cboFlagType
        '
        Me.cboFlagType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboFlagType, "cboFlagType")
        Me.cboFlagType.Name = "cboFlagType"
        '
        'lblNguoiDung
        '
        resources.ApplyResources(Me.lblNguoiDung, "lblNguoiDung")
        Me.lblNguoiDung.Name = "lblNguoiDung"
        '
        'cboNguoiDung
        '
        Me.cboNguoiDung.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboNguoiDung, "cboNguoiDung")
        Me.cboNguoiDung.Name = "cboNguoiDung"
        '
        'txtCapDo
        '
        resources.ApplyResources(Me.txtCapDo, "txtCapDo")
        Me.txtCapDo.Name = "txtCapDo"
        '
        'lblCapDo
        '
        resources.ApplyResources(Me.lblCapDo, "lblCapDo")
        Me.lblCapDo.Name = "lblCapDo"
        '
        'txtTGTN
        '
        resources.ApplyResources(Me.txtTGTN, "txtTGTN")
        Me.txtTGTN.Name = "txtTGTN"
        '
        'lblTGTN
        '
        resources.ApplyResources(Me.lblTGTN, "lblTGTN")
        Me.lblTGTN.Name = "lblTGTN"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtAccCode
        '
        resources.ApplyResources(Me.txtAccCode, "txtAccCode")
        Me.txtAccCode.Name = "txtAccCode"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Name = "Label2"
        '
        'cboRateCode
        '
        Me.cboRateCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboRateCode, "cboRateCode")
        Me.cboRateCode.Name = "cboRateCode"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtSalesID
        '
        resources.ApplyResources(Me.txtSalesID, "txtSalesID")
        Me.txtSalesID.Name = "txtSalesID"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'chkIsPrintRate
        '
        resources.ApplyResources(Me.chkIsPrintRate, "chkIsPrintRate")
        Me.chkIsPrintRate.Name = "chkIsPrintRate"
        Me.chkIsPrintRate.UseVisualStyleBackColor = True
        '
        'chkIsRateNet
        '
        resources.ApplyResources(Me.chkIsRateNet, "chkIsRateNet")
        Me.chkIsRateNet.Name = "chkIsRateNet"
        Me.chkIsRateNet.UseVisualStyleBackColor = True
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'cboRateCode2
        '
        Me.cboRateCode2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboRateCode2, "cboRateCode2")
        Me.cboRateCode2.Name = "cboRateCode2"
        '
        'frmKhachHang1
        '
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.cmdCancel
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cboRateCode2)
        Me.Controls.Add(Me.chkIsRateNet)
        Me.Controls.Add(Me.chkIsPrintRate)
        Me.Controls.Add(Me.txtSalesID)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboRateCode)
        Me.Controls.Add(Me.txtAccCode)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtTGTN)
        Me.Controls.Add(Me.lblTGTN)
        Me.Controls.Add(Me.txtCapDo)
        Me.Controls.Add(Me.lblCapDo)
        Me.Controls.Add(Me.lblNguoiDung)
        Me.Controls.Add(Me.txtGeoCode)
        Me.Controls.Add(Me.lblGeoCode)
        Me.Controls.Add(Me.txtMa)
        Me.Controls.Add(Me.lblMa)
        Me.Controls.Add(Me.txtTen)
        Me.Controls.Add(Me.lblTen)
        Me.Controls.Add(Me.txtDiaChi)
        Me.Controls.Add(Me.lblDiaChi)
        Me.Controls.Add(Me.txtDiaChiText)
        Me.Controls.Add(Me.lblDiaChiText)
        Me.Controls.Add(Me.txtGiamDoc)
        Me.Controls.Add(Me.lblGiamDoc)
        Me.Controls.Add(Me.txtDienThoai)
        Me.Controls.Add(Me.lblDienThoai)
        Me.Controls.Add(Me.txtFax)
        Me.Controls.Add(Me.lblFax)
        Me.Controls.Add(Me.txtTaiKhoan)
        Me.Controls.Add(Me.lblTaiKhoan)
        Me.Controls.Add(Me.txtMaSoThue)
        Me.Controls.Add(Me.lblMaSoThue)
        Me.Controls.Add(Me.txtKeToanTruong)
        Me.Controls.Add(Me.lblKeToanTruong)
        Me.Controls.Add(Me.txtNguoiGiaoDich)
        Me.Controls.Add(Me.lblNguoiGiaoDich)
        Me.Controls.Add(Me.txtWebSite)
        Me.Controls.Add(Me.lblWebSite)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.txtGhiChu)
        Me.Controls.Add(Me.lblGhiChu)
        Me.Controls.Add(Me.txtStore1)
        Me.Controls.Add(Me.lblStore1)
        Me.Controls.Add(Me.txtStore2)
        Me.Controls.Add(Me.lblStore2)
        Me.Controls.Add(Me.txtStore3)
        Me.Controls.Add(Me.lblStore3)
        Me.Controls.Add(Me.txtStore4)
        Me.Controls.Add(Me.lblStore4)
        Me.Controls.Add(Me.cboNguoiDung)
        Me.Controls.Add(Me.cboFlagType)
        Me.Controls.Add(Me.cboDiaChi)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdNone)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKhachHang1"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents cmdNone As System.Windows.Forms.Button
    Friend WithEvents lblMa As System.Windows.Forms.Label
    Public WithEvents txtMa As System.Windows.Forms.TextBox
    Friend WithEvents lblTen As System.Windows.Forms.Label
    Public WithEvents txtTen As System.Windows.Forms.TextBox
    Friend WithEvents lblDiaChi As System.Windows.Forms.Label
    Public WithEvents txtDiaChi As System.Windows.Forms.TextBox
    Friend WithEvents lblDiaChiText As System.Windows.Forms.Label
    Public WithEvents txtDiaChiText As System.Windows.Forms.TextBox
    Friend WithEvents lblGiamDoc As System.Windows.Forms.Label
    Public WithEvents txtGiamDoc As System.Windows.Forms.TextBox
    Friend WithEvents lblDienThoai As System.Windows.Forms.Label
    Public WithEvents txtDienThoai As System.Windows.Forms.TextBox
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Public WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents lblTaiKhoan As System.Windows.Forms.Label
    Public WithEvents txtTaiKhoan As System.Windows.Forms.TextBox
    Friend WithEvents lblMaSoThue As System.Windows.Forms.Label
    Public WithEvents txtMaSoThue As System.Windows.Forms.TextBox
    Friend WithEvents lblKeToanTruong As System.Windows.Forms.Label
    Public WithEvents txtKeToanTruong As System.Windows.Forms.TextBox
    Friend WithEvents lblNguoiGiaoDich As System.Windows.Forms.Label
    Public WithEvents txtNguoiGiaoDich As System.Windows.Forms.TextBox
    Friend WithEvents lblWebSite As System.Windows.Forms.Label
    Public WithEvents txtWebSite As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Public WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblGhiChu As System.Windows.Forms.Label
    Public WithEvents txtGhiChu As System.Windows.Forms.TextBox
    Friend WithEvents lblStore1 As System.Windows.Forms.Label
    Public WithEvents txtStore1 As System.Windows.Forms.TextBox
    Friend WithEvents lblStore2 As System.Windows.Forms.Label
    Public WithEvents txtStore2 As System.Windows.Forms.TextBox
    Friend WithEvents lblStore3 As System.Windows.Forms.Label
    Public WithEvents txtStore3 As System.Windows.Forms.TextBox
    Friend WithEvents lblStore4 As System.Windows.Forms.Label
    Public WithEvents txtStore4 As System.Windows.Forms.TextBox
    Public WithEvents txtGeoCode As System.Windows.Forms.TextBox
    Friend WithEvents lblGeoCode As System.Windows.Forms.Label
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Public WithEvents cboDiaChi As System.Windows.Forms.ComboBox
    Public WithEvents cboFlagType As System.Windows.Forms.ComboBox
    Friend WithEvents lblNguoiDung As System.Windows.Forms.Label
    Public WithEvents cboNguoiDung As System.Windows.Forms.ComboBox
    Public WithEvents txtCapDo As System.Windows.Forms.TextBox
    Friend WithEvents lblCapDo As System.Windows.Forms.Label
    Public WithEvents txtTGTN As System.Windows.Forms.TextBox
    Friend WithEvents lblTGTN As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtAccCode As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents cboRateCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents txtSalesID As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkIsPrintRate As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsRateNet As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents cboRateCode2 As System.Windows.Forms.ComboBox

End Class
