<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BFOColorType_frm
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

    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents cmdNone As System.Windows.Forms.Button
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents lblID As System.Windows.Forms.Label
    Public WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents lblParent As System.Windows.Forms.Label
    Public WithEvents txtParent As System.Windows.Forms.TextBox
    Friend WithEvents lblMa As System.Windows.Forms.Label
    Public WithEvents txtMa As System.Windows.Forms.TextBox
    Friend WithEvents lblNhom As System.Windows.Forms.Label
    Public WithEvents txtNhom As System.Windows.Forms.TextBox
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Public WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents lblColor As System.Windows.Forms.Label
    Public WithEvents txtColor As System.Windows.Forms.TextBox
    Friend WithEvents lblColorName As System.Windows.Forms.Label
    Public WithEvents txtColorName As System.Windows.Forms.TextBox
    Friend WithEvents lblColorConstant As System.Windows.Forms.Label
    Public WithEvents txtColorConstant As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents lblFlagType As System.Windows.Forms.Label
    Public WithEvents txtFlagType As System.Windows.Forms.TextBox
    Friend WithEvents lblNguoiDung As System.Windows.Forms.Label
    Public WithEvents cboNguoiDung As System.Windows.Forms.ComboBox
    Friend WithEvents lblCapDo As System.Windows.Forms.Label
    Public WithEvents txtCapDo As System.Windows.Forms.TextBox
    Friend WithEvents lblTGTN As System.Windows.Forms.Label
    Public WithEvents txtTGTN As System.Windows.Forms.TextBox
    Friend WithEvents lblNguoiDung2 As System.Windows.Forms.Label
    Public WithEvents cboNguoiDung2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblTGTN2 As System.Windows.Forms.Label
    Public WithEvents txtTGTN2 As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdNone = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.lblID = New System.Windows.Forms.Label()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.lblParent = New System.Windows.Forms.Label()
        Me.txtParent = New System.Windows.Forms.TextBox()
        Me.lblMa = New System.Windows.Forms.Label()
        Me.txtMa = New System.Windows.Forms.TextBox()
        Me.lblNhom = New System.Windows.Forms.Label()
        Me.txtNhom = New System.Windows.Forms.TextBox()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.lblColor = New System.Windows.Forms.Label()
        Me.txtColor = New System.Windows.Forms.TextBox()
        Me.lblColorName = New System.Windows.Forms.Label()
        Me.txtColorName = New System.Windows.Forms.TextBox()
        Me.lblColorConstant = New System.Windows.Forms.Label()
        Me.txtColorConstant = New System.Windows.Forms.TextBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.lblFlagType = New System.Windows.Forms.Label()
        Me.txtFlagType = New System.Windows.Forms.TextBox()
        Me.lblNguoiDung = New System.Windows.Forms.Label()
        Me.cboNguoiDung = New System.Windows.Forms.ComboBox()
        Me.lblCapDo = New System.Windows.Forms.Label()
        Me.txtCapDo = New System.Windows.Forms.TextBox()
        Me.lblTGTN = New System.Windows.Forms.Label()
        Me.txtTGTN = New System.Windows.Forms.TextBox()
        Me.lblNguoiDung2 = New System.Windows.Forms.Label()
        Me.cboNguoiDung2 = New System.Windows.Forms.ComboBox()
        Me.lblTGTN2 = New System.Windows.Forms.Label()
        Me.txtTGTN2 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(452, 440)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 25)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(373, 440)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(80, 25)
        Me.cmdOk.TabIndex = 4
        Me.cmdOk.Text = "&OK"
        '
        'cmdNone
        '
        Me.cmdNone.DialogResult = System.Windows.Forms.DialogResult.None
        Me.cmdNone.Location = New System.Drawing.Point(294, 440)
        Me.cmdNone.Name = "cmdNone"
        Me.cmdNone.Size = New System.Drawing.Size(80, 25)
        Me.cmdNone.Text = "&Done"
        '
        'cmdPrint
        '
        Me.cmdPrint.DialogResult = System.Windows.Forms.DialogResult.None
        Me.cmdPrint.Location = New System.Drawing.Point(100, 440)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(80, 25)
        Me.cmdPrint.Text = "&Print"
        '
        'cmdHelp
        '
        Me.cmdPrint.DialogResult = System.Windows.Forms.DialogResult.None
        Me.cmdPrint.Location = New System.Drawing.Point(200, 440)
        Me.cmdPrint.Name = "cmdHelp"
        Me.cmdPrint.Size = New System.Drawing.Size(80, 25)
        Me.cmdPrint.Text = "&Help"
        '
        'lblID
        '
        Me.lblID.AutoSize = True
        Me.lblID.Location = New System.Drawing.Point(37, 14)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(87, 19)
        Me.lblID.Text = "ID"
        '
        'txtID
        '
        Me.txtID.Location = New System.Drawing.Point(147, 12)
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
        Me.lblParent.Location = New System.Drawing.Point(37, 42)
        Me.lblParent.Name = "lblParent"
        Me.lblParent.Size = New System.Drawing.Size(87, 19)
        Me.lblParent.Text = "Parent"
        '
        'txtParent
        '
        Me.txtParent.Location = New System.Drawing.Point(147, 40)
        Me.txtParent.MaxLength = 30
        Me.txtParent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtParent.Name = "txtParent"
        Me.txtParent.Size = New System.Drawing.Size(116, 23)
        Me.txtParent.TabIndex = 1
        Me.txtParent.Text = "txtParent"
        '
        'lblMa
        '
        Me.lblMa.AutoSize = True
        Me.lblMa.Location = New System.Drawing.Point(37, 70)
        Me.lblMa.Name = "lblMa"
        Me.lblMa.Size = New System.Drawing.Size(87, 19)
        Me.lblMa.Text = "Ma"
        '
        'txtMa
        '
        Me.txtMa.Location = New System.Drawing.Point(147, 68)
        Me.txtMa.MaxLength = 10
        Me.txtMa.Name = "txtMa"
        Me.txtMa.Size = New System.Drawing.Size(116, 23)
        Me.txtMa.TabIndex = 2
        Me.txtMa.Text = "txtMa"
        '
        'lblNhom
        '
        Me.lblNhom.AutoSize = True
        Me.lblNhom.Location = New System.Drawing.Point(37, 98)
        Me.lblNhom.Name = "lblNhom"
        Me.lblNhom.Size = New System.Drawing.Size(87, 19)
        Me.lblNhom.Text = "Nhom"
        '
        'txtNhom
        '
        Me.txtNhom.Location = New System.Drawing.Point(147, 96)
        Me.txtNhom.MaxLength = 30
        Me.txtNhom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNhom.Name = "txtNhom"
        Me.txtNhom.Size = New System.Drawing.Size(116, 23)
        Me.txtNhom.TabIndex = 3
        Me.txtNhom.Text = "txtNhom"
        '
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.Location = New System.Drawing.Point(37, 126)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(87, 19)
        Me.lblCode.Text = "Code"
        '
        'txtCode
        '
        Me.txtCode.Location = New System.Drawing.Point(147, 124)
        Me.txtCode.MaxLength = 10
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(116, 23)
        Me.txtCode.TabIndex = 4
        Me.txtCode.Text = "txtCode"
        '
        'lblColor
        '
        Me.lblColor.AutoSize = True
        Me.lblColor.Location = New System.Drawing.Point(37, 154)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(87, 19)
        Me.lblColor.Text = "Color"
        '
        'txtColor
        '
        Me.txtColor.Location = New System.Drawing.Point(147, 152)
        Me.txtColor.MaxLength = 30
        Me.txtColor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtColor.Name = "txtColor"
        Me.txtColor.Size = New System.Drawing.Size(116, 23)
        Me.txtColor.TabIndex = 5
        Me.txtColor.Text = "txtColor"
        '
        'lblColorName
        '
        Me.lblColorName.AutoSize = True
        Me.lblColorName.Location = New System.Drawing.Point(37, 182)
        Me.lblColorName.Name = "lblColorName"
        Me.lblColorName.Size = New System.Drawing.Size(87, 19)
        Me.lblColorName.Text = "ColorName"
        '
        'txtColorName
        '
        Me.txtColorName.Location = New System.Drawing.Point(147, 180)
        Me.txtColorName.MaxLength = 20
        Me.txtColorName.Name = "txtColorName"
        Me.txtColorName.Size = New System.Drawing.Size(116, 23)
        Me.txtColorName.TabIndex = 6
        Me.txtColorName.Text = "txtColorName"
        '
        'lblColorConstant
        '
        Me.lblColorConstant.AutoSize = True
        Me.lblColorConstant.Location = New System.Drawing.Point(37, 210)
        Me.lblColorConstant.Name = "lblColorConstant"
        Me.lblColorConstant.Size = New System.Drawing.Size(87, 19)
        Me.lblColorConstant.Text = "ColorConstant"
        '
        'txtColorConstant
        '
        Me.txtColorConstant.Location = New System.Drawing.Point(147, 208)
        Me.txtColorConstant.MaxLength = 30
        Me.txtColorConstant.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtColorConstant.Name = "txtColorConstant"
        Me.txtColorConstant.Size = New System.Drawing.Size(116, 23)
        Me.txtColorConstant.TabIndex = 7
        Me.txtColorConstant.Text = "txtColorConstant"
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(37, 238)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(87, 19)
        Me.lblStatus.Text = "Status"
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(147, 236)
        Me.txtStatus.MaxLength = 30
        Me.txtStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(116, 23)
        Me.txtStatus.TabIndex = 8
        Me.txtStatus.Text = "txtStatus"
        '
        'lblFlagType
        '
        Me.lblFlagType.AutoSize = True
        Me.lblFlagType.Location = New System.Drawing.Point(37, 266)
        Me.lblFlagType.Name = "lblFlagType"
        Me.lblFlagType.Size = New System.Drawing.Size(87, 19)
        Me.lblFlagType.Text = "FlagType"
        '
        'txtFlagType
        '
        Me.txtFlagType.Location = New System.Drawing.Point(147, 264)
        Me.txtFlagType.MaxLength = 30
        Me.txtFlagType.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFlagType.Name = "txtFlagType"
        Me.txtFlagType.Size = New System.Drawing.Size(116, 23)
        Me.txtFlagType.TabIndex = 9
        Me.txtFlagType.Text = "txtFlagType"
        '
        'lblNguoiDung
        '
        Me.lblNguoiDung.AutoSize = True
        Me.lblNguoiDung.Location = New System.Drawing.Point(37, 294)
        Me.lblNguoiDung.Name = "lblNguoiDung"
        Me.lblNguoiDung.Size = New System.Drawing.Size(87, 19)
        Me.lblNguoiDung.Text = "NguoiDung"
        '
        'cboNguoiDung
        '
        Me.cboNguoiDung.Location = New System.Drawing.Point(147, 292)
        Me.cboNguoiDung.Name = "cboNguoiDung"
        Me.cboNguoiDung.Size = New System.Drawing.Size(116, 23)
        Me.cboNguoiDung.TabIndex = 10
        Me.cboNguoiDung.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNguoiDung.Text = "cboNguoiDung"
        '
        'lblCapDo
        '
        Me.lblCapDo.AutoSize = True
        Me.lblCapDo.Location = New System.Drawing.Point(37, 322)
        Me.lblCapDo.Name = "lblCapDo"
        Me.lblCapDo.Size = New System.Drawing.Size(87, 19)
        Me.lblCapDo.Text = "CapDo"
        '
        'txtCapDo
        '
        Me.txtCapDo.Location = New System.Drawing.Point(147, 320)
        Me.txtCapDo.MaxLength = 30
        Me.txtCapDo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCapDo.Name = "txtCapDo"
        Me.txtCapDo.Size = New System.Drawing.Size(116, 23)
        Me.txtCapDo.TabIndex = 11
        Me.txtCapDo.Text = "txtCapDo"
        '
        'lblTGTN
        '
        Me.lblTGTN.AutoSize = True
        Me.lblTGTN.Location = New System.Drawing.Point(37, 350)
        Me.lblTGTN.Name = "lblTGTN"
        Me.lblTGTN.Size = New System.Drawing.Size(87, 19)
        Me.lblTGTN.Text = "TGTN"
        '
        'txtTGTN
        '
        Me.txtTGTN.Location = New System.Drawing.Point(147, 348)
        Me.txtTGTN.MaxLength = 15
        Me.txtTGTN.Name = "txtTGTN"
        Me.txtTGTN.Size = New System.Drawing.Size(116, 23)
        Me.txtTGTN.TabIndex = 12
        Me.txtTGTN.Text = "txtTGTN"
        '
        'lblNguoiDung2
        '
        Me.lblNguoiDung2.AutoSize = True
        Me.lblNguoiDung2.Location = New System.Drawing.Point(37, 378)
        Me.lblNguoiDung2.Name = "lblNguoiDung2"
        Me.lblNguoiDung2.Size = New System.Drawing.Size(87, 19)
        Me.lblNguoiDung2.Text = "NguoiDung2"
        '
        'cboNguoiDung2
        '
        Me.cboNguoiDung2.Location = New System.Drawing.Point(147, 376)
        Me.cboNguoiDung2.Name = "cboNguoiDung2"
        Me.cboNguoiDung2.Size = New System.Drawing.Size(116, 23)
        Me.cboNguoiDung2.TabIndex = 13
        Me.cboNguoiDung2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNguoiDung2.Text = "cboNguoiDung2"
        '
        'lblTGTN2
        '
        Me.lblTGTN2.AutoSize = True
        Me.lblTGTN2.Location = New System.Drawing.Point(37, 406)
        Me.lblTGTN2.Name = "lblTGTN2"
        Me.lblTGTN2.Size = New System.Drawing.Size(87, 19)
        Me.lblTGTN2.Text = "TGTN2"
        '
        'txtTGTN2
        '
        Me.txtTGTN2.Location = New System.Drawing.Point(147, 404)
        Me.txtTGTN2.MaxLength = 15
        Me.txtTGTN2.Name = "txtTGTN2"
        Me.txtTGTN2.Size = New System.Drawing.Size(116, 23)
        Me.txtTGTN2.TabIndex = 14
        Me.txtTGTN2.Text = "txtTGTN2"
        '
        'BFOColorType_frm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.CancelButton = Me.cmdCancel
        Me.AcceptButton = Me.cmdOk
        Me.ClientSize = New System.Drawing.Size(600, 477)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.txtParent)
        Me.Controls.Add(Me.lblParent)
        Me.Controls.Add(Me.txtMa)
        Me.Controls.Add(Me.lblMa)
        Me.Controls.Add(Me.txtNhom)
        Me.Controls.Add(Me.lblNhom)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.lblCode)
        Me.Controls.Add(Me.txtColor)
        Me.Controls.Add(Me.lblColor)
        Me.Controls.Add(Me.txtColorName)
        Me.Controls.Add(Me.lblColorName)
        Me.Controls.Add(Me.txtColorConstant)
        Me.Controls.Add(Me.lblColorConstant)
        Me.Controls.Add(Me.txtStatus)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.txtFlagType)
        Me.Controls.Add(Me.lblFlagType)
        Me.Controls.Add(Me.cboNguoiDung)
        Me.Controls.Add(Me.lblNguoiDung)
        Me.Controls.Add(Me.txtCapDo)
        Me.Controls.Add(Me.lblCapDo)
        Me.Controls.Add(Me.txtTGTN)
        Me.Controls.Add(Me.lblTGTN)
        Me.Controls.Add(Me.cboNguoiDung2)
        Me.Controls.Add(Me.lblNguoiDung2)
        Me.Controls.Add(Me.txtTGTN2)
        Me.Controls.Add(Me.lblTGTN2)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdNone)
        Me.Controls.Add(Me.cmdPrint)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BFOColorType_frm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "BFOColorType_frm"
        Me.ResumeLayout(False)

    End Sub
End Class
