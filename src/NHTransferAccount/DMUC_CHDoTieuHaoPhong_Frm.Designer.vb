<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DMUC_CHDoTieuHaoPhong_Frm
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
    Friend WithEvents lblRoom As System.Windows.Forms.Label
    Public WithEvents txtRoom As System.Windows.Forms.TextBox
    Friend WithEvents lblRoomNo As System.Windows.Forms.Label
    Public WithEvents txtRoomNo As System.Windows.Forms.TextBox
    Friend WithEvents lblMa_VT_MELREMEX As System.Windows.Forms.Label
    Public WithEvents txtMa_VT_MELREMEX As System.Windows.Forms.TextBox
    Friend WithEvents lblTen_VT_MELREMEX As System.Windows.Forms.Label
    Public WithEvents txtTen_VT_MELREMEX As System.Windows.Forms.TextBox
    Friend WithEvents lblSoLuong As System.Windows.Forms.Label
    Public WithEvents txtSoLuong As System.Windows.Forms.TextBox
    Friend WithEvents lblTGTN As System.Windows.Forms.Label
    Public WithEvents txtTGTN As System.Windows.Forms.TextBox
    Friend WithEvents lblNguoiDung As System.Windows.Forms.Label
    Public WithEvents cboNguoiDung As System.Windows.Forms.ComboBox
    Friend WithEvents lblTGTN2 As System.Windows.Forms.Label
    Public WithEvents txtTGTN2 As System.Windows.Forms.TextBox
    Friend WithEvents lblNguoiDung2 As System.Windows.Forms.Label
    Public WithEvents cboNguoiDung2 As System.Windows.Forms.ComboBox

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
        Me.lblRoom = New System.Windows.Forms.Label()
        Me.txtRoom = New System.Windows.Forms.TextBox()
        Me.lblRoomNo = New System.Windows.Forms.Label()
        Me.txtRoomNo = New System.Windows.Forms.TextBox()
        Me.lblMa_VT_MELREMEX = New System.Windows.Forms.Label()
        Me.txtMa_VT_MELREMEX = New System.Windows.Forms.TextBox()
        Me.lblTen_VT_MELREMEX = New System.Windows.Forms.Label()
        Me.txtTen_VT_MELREMEX = New System.Windows.Forms.TextBox()
        Me.lblSoLuong = New System.Windows.Forms.Label()
        Me.txtSoLuong = New System.Windows.Forms.TextBox()
        Me.lblTGTN = New System.Windows.Forms.Label()
        Me.txtTGTN = New System.Windows.Forms.TextBox()
        Me.lblNguoiDung = New System.Windows.Forms.Label()
        Me.cboNguoiDung = New System.Windows.Forms.ComboBox()
        Me.lblTGTN2 = New System.Windows.Forms.Label()
        Me.txtTGTN2 = New System.Windows.Forms.TextBox()
        Me.lblNguoiDung2 = New System.Windows.Forms.Label()
        Me.cboNguoiDung2 = New System.Windows.Forms.ComboBox()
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
        Me.cmdNone.DialogResult = System.Windows.Forms.DialogResult.None
        Me.cmdNone.Location = New System.Drawing.Point(294, 147)
        Me.cmdNone.Name = "cmdNone"
        Me.cmdNone.Size = New System.Drawing.Size(80, 25)
        Me.cmdNone.Text = "&Done"
        '
        'cmdPrint
        '
        Me.cmdPrint.DialogResult = System.Windows.Forms.DialogResult.None
        Me.cmdPrint.Location = New System.Drawing.Point(100, 147)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(80, 25)
        Me.cmdPrint.Text = "&Print"
        Me.cmdPrint.DialogResult = System.Windows.Forms.DialogResult.None
        Me.cmdPrint.Location = New System.Drawing.Point(100, 147)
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
        'lblRoom
        '
        Me.lblRoom.AutoSize = True
        Me.lblRoom.Location = New System.Drawing.Point(37, 76)
        Me.lblRoom.Name = "lblRoom"
        Me.lblRoom.Size = New System.Drawing.Size(87, 19)
        Me.lblRoom.Text = "Room"
        '
        'txtRoom
        '
        Me.txtRoom.Location = New System.Drawing.Point(147, 74)
        Me.txtRoom.MaxLength = 30
        Me.txtRoom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRoom.Name = "txtRoom"
        Me.txtRoom.Size = New System.Drawing.Size(116, 23)
        Me.txtRoom.TabIndex = 2
        Me.txtRoom.Text = "txtRoom"
        '
        'lblRoomNo
        '
        Me.lblRoomNo.AutoSize = True
        Me.lblRoomNo.Location = New System.Drawing.Point(37, 106)
        Me.lblRoomNo.Name = "lblRoomNo"
        Me.lblRoomNo.Size = New System.Drawing.Size(87, 19)
        Me.lblRoomNo.Text = "RoomNo"
        '
        'txtRoomNo
        '
        Me.txtRoomNo.Location = New System.Drawing.Point(147, 104)
        Me.txtRoomNo.MaxLength = 10
        Me.txtRoomNo.Name = "txtRoomNo"
        Me.txtRoomNo.Size = New System.Drawing.Size(116, 23)
        Me.txtRoomNo.TabIndex = 3
        Me.txtRoomNo.Text = "txtRoomNo"
        '
        'lblMa_VT_MELREMEX
        '
        Me.lblMa_VT_MELREMEX.AutoSize = True
        Me.lblMa_VT_MELREMEX.Location = New System.Drawing.Point(290, 16)
        Me.lblMa_VT_MELREMEX.Name = "lblMa_VT_MELREMEX"
        Me.lblMa_VT_MELREMEX.Size = New System.Drawing.Size(87, 19)
        Me.lblMa_VT_MELREMEX.Text = "Ma_VT_MELREMEX"
        '
        'txtMa_VT_MELREMEX
        '
        Me.txtMa_VT_MELREMEX.Location = New System.Drawing.Point(400, 14)
        Me.txtMa_VT_MELREMEX.MaxLength = 50
        Me.txtMa_VT_MELREMEX.Name = "txtMa_VT_MELREMEX"
        Me.txtMa_VT_MELREMEX.Size = New System.Drawing.Size(116, 23)
        Me.txtMa_VT_MELREMEX.TabIndex = 4
        Me.txtMa_VT_MELREMEX.Text = "txtMa_VT_MELREMEX"
        '
        'lblTen_VT_MELREMEX
        '
        Me.lblTen_VT_MELREMEX.AutoSize = True
        Me.lblTen_VT_MELREMEX.Location = New System.Drawing.Point(290, 46)
        Me.lblTen_VT_MELREMEX.Name = "lblTen_VT_MELREMEX"
        Me.lblTen_VT_MELREMEX.Size = New System.Drawing.Size(87, 19)
        Me.lblTen_VT_MELREMEX.Text = "Ten_VT_MELREMEX"
        '
        'txtTen_VT_MELREMEX
        '
        Me.txtTen_VT_MELREMEX.Location = New System.Drawing.Point(400, 44)
        Me.txtTen_VT_MELREMEX.MaxLength = 200
        Me.txtTen_VT_MELREMEX.Name = "txtTen_VT_MELREMEX"
        Me.txtTen_VT_MELREMEX.Size = New System.Drawing.Size(116, 23)
        Me.txtTen_VT_MELREMEX.TabIndex = 5
        Me.txtTen_VT_MELREMEX.Text = "txtTen_VT_MELREMEX"
        '
        'lblSoLuong
        '
        Me.lblSoLuong.AutoSize = True
        Me.lblSoLuong.Location = New System.Drawing.Point(290, 76)
        Me.lblSoLuong.Name = "lblSoLuong"
        Me.lblSoLuong.Size = New System.Drawing.Size(87, 19)
        Me.lblSoLuong.Text = "SoLuong"
        '
        'txtSoLuong
        '
        Me.txtSoLuong.Location = New System.Drawing.Point(400, 74)
        Me.txtSoLuong.MaxLength = 30
        Me.txtSoLuong.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSoLuong.Name = "txtSoLuong"
        Me.txtSoLuong.Size = New System.Drawing.Size(116, 23)
        Me.txtSoLuong.TabIndex = 6
        Me.txtSoLuong.Text = "txtSoLuong"
        '
        'lblTGTN
        '
        Me.lblTGTN.AutoSize = True
        Me.lblTGTN.Location = New System.Drawing.Point(290, 106)
        Me.lblTGTN.Name = "lblTGTN"
        Me.lblTGTN.Size = New System.Drawing.Size(87, 19)
        Me.lblTGTN.Text = "TGTN"
        '
        'txtTGTN
        '
        Me.txtTGTN.Location = New System.Drawing.Point(400, 104)
        Me.txtTGTN.MaxLength = 15
        Me.txtTGTN.Name = "txtTGTN"
        Me.txtTGTN.Size = New System.Drawing.Size(116, 23)
        Me.txtTGTN.TabIndex = 7
        Me.txtTGTN.Text = "txtTGTN"
        '
        'lblNguoiDung
        '
        Me.lblNguoiDung.AutoSize = True
        Me.lblNguoiDung.Location = New System.Drawing.Point(543, 16)
        Me.lblNguoiDung.Name = "lblNguoiDung"
        Me.lblNguoiDung.Size = New System.Drawing.Size(87, 19)
        Me.lblNguoiDung.Text = "NguoiDung"
        '
        'cboNguoiDung
        '
        Me.cboNguoiDung.Location = New System.Drawing.Point(653, 14)
        Me.cboNguoiDung.Name = "cboNguoiDung"
        Me.cboNguoiDung.Size = New System.Drawing.Size(116, 23)
        Me.cboNguoiDung.TabIndex = 8
        Me.cboNguoiDung.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNguoiDung.Text = "cboNguoiDung"
        '
        'lblTGTN2
        '
        Me.lblTGTN2.AutoSize = True
        Me.lblTGTN2.Location = New System.Drawing.Point(543, 46)
        Me.lblTGTN2.Name = "lblTGTN2"
        Me.lblTGTN2.Size = New System.Drawing.Size(87, 19)
        Me.lblTGTN2.Text = "TGTN2"
        '
        'txtTGTN2
        '
        Me.txtTGTN2.Location = New System.Drawing.Point(653, 44)
        Me.txtTGTN2.MaxLength = 15
        Me.txtTGTN2.Name = "txtTGTN2"
        Me.txtTGTN2.Size = New System.Drawing.Size(116, 23)
        Me.txtTGTN2.TabIndex = 9
        Me.txtTGTN2.Text = "txtTGTN2"
        '
        'lblNguoiDung2
        '
        Me.lblNguoiDung2.AutoSize = True
        Me.lblNguoiDung2.Location = New System.Drawing.Point(543, 76)
        Me.lblNguoiDung2.Name = "lblNguoiDung2"
        Me.lblNguoiDung2.Size = New System.Drawing.Size(87, 19)
        Me.lblNguoiDung2.Text = "NguoiDung2"
        '
        'cboNguoiDung2
        '
        Me.cboNguoiDung2.Location = New System.Drawing.Point(653, 74)
        Me.cboNguoiDung2.Name = "cboNguoiDung2"
        Me.cboNguoiDung2.Size = New System.Drawing.Size(116, 23)
        Me.cboNguoiDung2.TabIndex = 10
        Me.cboNguoiDung2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNguoiDung2.Text = "cboNguoiDung2"
        '
        'DMUC_CHDoTieuHaoPhong_Frm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.CancelButton = Me.cmdCancel
        Me.AcceptButton = Me.cmdOk
        Me.ClientSize = New System.Drawing.Size(780, 194)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.txtParent)
        Me.Controls.Add(Me.lblParent)
        Me.Controls.Add(Me.txtRoom)
        Me.Controls.Add(Me.lblRoom)
        Me.Controls.Add(Me.txtRoomNo)
        Me.Controls.Add(Me.lblRoomNo)
        Me.Controls.Add(Me.txtMa_VT_MELREMEX)
        Me.Controls.Add(Me.lblMa_VT_MELREMEX)
        Me.Controls.Add(Me.txtTen_VT_MELREMEX)
        Me.Controls.Add(Me.lblTen_VT_MELREMEX)
        Me.Controls.Add(Me.txtSoLuong)
        Me.Controls.Add(Me.lblSoLuong)
        Me.Controls.Add(Me.txtTGTN)
        Me.Controls.Add(Me.lblTGTN)
        Me.Controls.Add(Me.cboNguoiDung)
        Me.Controls.Add(Me.lblNguoiDung)
        Me.Controls.Add(Me.txtTGTN2)
        Me.Controls.Add(Me.lblTGTN2)
        Me.Controls.Add(Me.cboNguoiDung2)
        Me.Controls.Add(Me.lblNguoiDung2)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdNone)
        Me.Controls.Add(Me.cmdPrint)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DMUC_CHDoTieuHaoPhong_Frm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DMUC_CHDoTieuHaoPhong_Frm"
        Me.ResumeLayout(False)
    End Sub
End Class
