<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChiTietGiaoDichVatTu1
    Inherits System.Windows.Forms.Form

#Region "Dispose"
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

    Private components As System.ComponentModel.IContainer

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmChiTietGiaoDichVatTu1))
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdNone = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.lblHangHoa = New System.Windows.Forms.Label
        Me.cboHangHoa = New System.Windows.Forms.ComboBox
        Me.txtSoLuong = New System.Windows.Forms.TextBox
        Me.lblDonGia = New System.Windows.Forms.Label
        Me.txtDonGia = New System.Windows.Forms.TextBox
        Me.lblThanhTien = New System.Windows.Forms.Label
        Me.txtThanhTien = New System.Windows.Forms.TextBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtMa = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.AccessibleDescription = resources.GetString("cmdCancel.AccessibleDescription")
        Me.cmdCancel.AccessibleName = resources.GetString("cmdCancel.AccessibleName")
        Me.cmdCancel.Anchor = CType(resources.GetObject("cmdCancel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackgroundImage = CType(resources.GetObject("cmdCancel.BackgroundImage"), System.Drawing.Image)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Dock = CType(resources.GetObject("cmdCancel.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdCancel.Enabled = CType(resources.GetObject("cmdCancel.Enabled"), Boolean)
        Me.cmdCancel.FlatStyle = CType(resources.GetObject("cmdCancel.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdCancel.Font = CType(resources.GetObject("cmdCancel.Font"), System.Drawing.Font)
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = CType(resources.GetObject("cmdCancel.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdCancel.ImageIndex = CType(resources.GetObject("cmdCancel.ImageIndex"), Integer)
        Me.cmdCancel.ImeMode = CType(resources.GetObject("cmdCancel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdCancel.Location = CType(resources.GetObject("cmdCancel.Location"), System.Drawing.Point)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = CType(resources.GetObject("cmdCancel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdCancel.Size = CType(resources.GetObject("cmdCancel.Size"), System.Drawing.Size)
        Me.cmdCancel.TabIndex = CType(resources.GetObject("cmdCancel.TabIndex"), Integer)
        Me.cmdCancel.Text = resources.GetString("cmdCancel.Text")
        Me.cmdCancel.TextAlign = CType(resources.GetObject("cmdCancel.TextAlign"), System.Drawing.ContentAlignment)
        Me.cmdCancel.Visible = CType(resources.GetObject("cmdCancel.Visible"), Boolean)
        '
        'cmdOk
        '
        Me.cmdOk.AccessibleDescription = resources.GetString("cmdOk.AccessibleDescription")
        Me.cmdOk.AccessibleName = resources.GetString("cmdOk.AccessibleName")
        Me.cmdOk.Anchor = CType(resources.GetObject("cmdOk.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.BackgroundImage = CType(resources.GetObject("cmdOk.BackgroundImage"), System.Drawing.Image)
        Me.cmdOk.Dock = CType(resources.GetObject("cmdOk.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdOk.Enabled = CType(resources.GetObject("cmdOk.Enabled"), Boolean)
        Me.cmdOk.FlatStyle = CType(resources.GetObject("cmdOk.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdOk.Font = CType(resources.GetObject("cmdOk.Font"), System.Drawing.Font)
        Me.cmdOk.Image = CType(resources.GetObject("cmdOk.Image"), System.Drawing.Image)
        Me.cmdOk.ImageAlign = CType(resources.GetObject("cmdOk.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdOk.ImageIndex = CType(resources.GetObject("cmdOk.ImageIndex"), Integer)
        Me.cmdOk.ImeMode = CType(resources.GetObject("cmdOk.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdOk.Location = CType(resources.GetObject("cmdOk.Location"), System.Drawing.Point)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.RightToLeft = CType(resources.GetObject("cmdOk.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdOk.Size = CType(resources.GetObject("cmdOk.Size"), System.Drawing.Size)
        Me.cmdOk.TabIndex = CType(resources.GetObject("cmdOk.TabIndex"), Integer)
        Me.cmdOk.Text = resources.GetString("cmdOk.Text")
        Me.cmdOk.TextAlign = CType(resources.GetObject("cmdOk.TextAlign"), System.Drawing.ContentAlignment)
        Me.cmdOk.Visible = CType(resources.GetObject("cmdOk.Visible"), Boolean)
        '
        'cmdNone
        '
        Me.cmdNone.AccessibleDescription = resources.GetString("cmdNone.AccessibleDescription")
        Me.cmdNone.AccessibleName = resources.GetString("cmdNone.AccessibleName")
        Me.cmdNone.Anchor = CType(resources.GetObject("cmdNone.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdNone.BackgroundImage = CType(resources.GetObject("cmdNone.BackgroundImage"), System.Drawing.Image)
        Me.cmdNone.Dock = CType(resources.GetObject("cmdNone.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdNone.Enabled = CType(resources.GetObject("cmdNone.Enabled"), Boolean)
        Me.cmdNone.FlatStyle = CType(resources.GetObject("cmdNone.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdNone.Font = CType(resources.GetObject("cmdNone.Font"), System.Drawing.Font)
        Me.cmdNone.Image = CType(resources.GetObject("cmdNone.Image"), System.Drawing.Image)
        Me.cmdNone.ImageAlign = CType(resources.GetObject("cmdNone.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdNone.ImageIndex = CType(resources.GetObject("cmdNone.ImageIndex"), Integer)
        Me.cmdNone.ImeMode = CType(resources.GetObject("cmdNone.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdNone.Location = CType(resources.GetObject("cmdNone.Location"), System.Drawing.Point)
        Me.cmdNone.Name = "cmdNone"
        Me.cmdNone.RightToLeft = CType(resources.GetObject("cmdNone.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdNone.Size = CType(resources.GetObject("cmdNone.Size"), System.Drawing.Size)
        Me.cmdNone.TabIndex = CType(resources.GetObject("cmdNone.TabIndex"), Integer)
        Me.cmdNone.Text = resources.GetString("cmdNone.Text")
        Me.cmdNone.TextAlign = CType(resources.GetObject("cmdNone.TextAlign"), System.Drawing.ContentAlignment)
        Me.cmdNone.Visible = CType(resources.GetObject("cmdNone.Visible"), Boolean)
        '
        'cmdPrint
        '
        Me.cmdPrint.AccessibleDescription = resources.GetString("cmdPrint.AccessibleDescription")
        Me.cmdPrint.AccessibleName = resources.GetString("cmdPrint.AccessibleName")
        Me.cmdPrint.Anchor = CType(resources.GetObject("cmdPrint.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.BackgroundImage = CType(resources.GetObject("cmdPrint.BackgroundImage"), System.Drawing.Image)
        Me.cmdPrint.Dock = CType(resources.GetObject("cmdPrint.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdPrint.Enabled = CType(resources.GetObject("cmdPrint.Enabled"), Boolean)
        Me.cmdPrint.FlatStyle = CType(resources.GetObject("cmdPrint.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdPrint.Font = CType(resources.GetObject("cmdPrint.Font"), System.Drawing.Font)
        Me.cmdPrint.Image = CType(resources.GetObject("cmdPrint.Image"), System.Drawing.Image)
        Me.cmdPrint.ImageAlign = CType(resources.GetObject("cmdPrint.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdPrint.ImageIndex = CType(resources.GetObject("cmdPrint.ImageIndex"), Integer)
        Me.cmdPrint.ImeMode = CType(resources.GetObject("cmdPrint.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdPrint.Location = CType(resources.GetObject("cmdPrint.Location"), System.Drawing.Point)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = CType(resources.GetObject("cmdPrint.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdPrint.Size = CType(resources.GetObject("cmdPrint.Size"), System.Drawing.Size)
        Me.cmdPrint.TabIndex = CType(resources.GetObject("cmdPrint.TabIndex"), Integer)
        Me.cmdPrint.Text = resources.GetString("cmdPrint.Text")
        Me.cmdPrint.TextAlign = CType(resources.GetObject("cmdPrint.TextAlign"), System.Drawing.ContentAlignment)
        Me.cmdPrint.Visible = CType(resources.GetObject("cmdPrint.Visible"), Boolean)
        '
        'lblHangHoa
        '
        Me.lblHangHoa.AccessibleDescription = resources.GetString("lblHangHoa.AccessibleDescription")
        Me.lblHangHoa.AccessibleName = resources.GetString("lblHangHoa.AccessibleName")
        Me.lblHangHoa.Anchor = CType(resources.GetObject("lblHangHoa.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblHangHoa.AutoSize = CType(resources.GetObject("lblHangHoa.AutoSize"), Boolean)
        Me.lblHangHoa.Dock = CType(resources.GetObject("lblHangHoa.Dock"), System.Windows.Forms.DockStyle)
        Me.lblHangHoa.Enabled = CType(resources.GetObject("lblHangHoa.Enabled"), Boolean)
        Me.lblHangHoa.Font = CType(resources.GetObject("lblHangHoa.Font"), System.Drawing.Font)
        Me.lblHangHoa.Image = CType(resources.GetObject("lblHangHoa.Image"), System.Drawing.Image)
        Me.lblHangHoa.ImageAlign = CType(resources.GetObject("lblHangHoa.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblHangHoa.ImageIndex = CType(resources.GetObject("lblHangHoa.ImageIndex"), Integer)
        Me.lblHangHoa.ImeMode = CType(resources.GetObject("lblHangHoa.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblHangHoa.Location = CType(resources.GetObject("lblHangHoa.Location"), System.Drawing.Point)
        Me.lblHangHoa.Name = "lblHangHoa"
        Me.lblHangHoa.RightToLeft = CType(resources.GetObject("lblHangHoa.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblHangHoa.Size = CType(resources.GetObject("lblHangHoa.Size"), System.Drawing.Size)
        Me.lblHangHoa.TabIndex = CType(resources.GetObject("lblHangHoa.TabIndex"), Integer)
        Me.lblHangHoa.Text = resources.GetString("lblHangHoa.Text")
        Me.lblHangHoa.TextAlign = CType(resources.GetObject("lblHangHoa.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblHangHoa.Visible = CType(resources.GetObject("lblHangHoa.Visible"), Boolean)
        '
        'cboHangHoa
        '
        Me.cboHangHoa.AccessibleDescription = resources.GetString("cboHangHoa.AccessibleDescription")
        Me.cboHangHoa.AccessibleName = resources.GetString("cboHangHoa.AccessibleName")
        Me.cboHangHoa.Anchor = CType(resources.GetObject("cboHangHoa.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cboHangHoa.BackgroundImage = CType(resources.GetObject("cboHangHoa.BackgroundImage"), System.Drawing.Image)
        Me.cboHangHoa.Dock = CType(resources.GetObject("cboHangHoa.Dock"), System.Windows.Forms.DockStyle)
        Me.cboHangHoa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHangHoa.Enabled = CType(resources.GetObject("cboHangHoa.Enabled"), Boolean)
        Me.cboHangHoa.Font = CType(resources.GetObject("cboHangHoa.Font"), System.Drawing.Font)
        Me.cboHangHoa.ImeMode = CType(resources.GetObject("cboHangHoa.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cboHangHoa.IntegralHeight = CType(resources.GetObject("cboHangHoa.IntegralHeight"), Boolean)
        Me.cboHangHoa.ItemHeight = CType(resources.GetObject("cboHangHoa.ItemHeight"), Integer)
        Me.cboHangHoa.Location = CType(resources.GetObject("cboHangHoa.Location"), System.Drawing.Point)
        Me.cboHangHoa.MaxDropDownItems = CType(resources.GetObject("cboHangHoa.MaxDropDownItems"), Integer)
        Me.cboHangHoa.MaxLength = CType(resources.GetObject("cboHangHoa.MaxLength"), Integer)
        Me.cboHangHoa.Name = "cboHangHoa"
        Me.cboHangHoa.RightToLeft = CType(resources.GetObject("cboHangHoa.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cboHangHoa.Size = CType(resources.GetObject("cboHangHoa.Size"), System.Drawing.Size)
        Me.cboHangHoa.TabIndex = CType(resources.GetObject("cboHangHoa.TabIndex"), Integer)
        Me.cboHangHoa.Text = resources.GetString("cboHangHoa.Text")
        Me.cboHangHoa.Visible = CType(resources.GetObject("cboHangHoa.Visible"), Boolean)
        '
        'txtSoLuong
        '
        Me.txtSoLuong.AccessibleDescription = resources.GetString("txtSoLuong.AccessibleDescription")
        Me.txtSoLuong.AccessibleName = resources.GetString("txtSoLuong.AccessibleName")
        Me.txtSoLuong.Anchor = CType(resources.GetObject("txtSoLuong.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtSoLuong.AutoSize = CType(resources.GetObject("txtSoLuong.AutoSize"), Boolean)
        Me.txtSoLuong.BackgroundImage = CType(resources.GetObject("txtSoLuong.BackgroundImage"), System.Drawing.Image)
        Me.txtSoLuong.Dock = CType(resources.GetObject("txtSoLuong.Dock"), System.Windows.Forms.DockStyle)
        Me.txtSoLuong.Enabled = CType(resources.GetObject("txtSoLuong.Enabled"), Boolean)
        Me.txtSoLuong.Font = CType(resources.GetObject("txtSoLuong.Font"), System.Drawing.Font)
        Me.txtSoLuong.ImeMode = CType(resources.GetObject("txtSoLuong.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtSoLuong.Location = CType(resources.GetObject("txtSoLuong.Location"), System.Drawing.Point)
        Me.txtSoLuong.MaxLength = CType(resources.GetObject("txtSoLuong.MaxLength"), Integer)
        Me.txtSoLuong.Multiline = CType(resources.GetObject("txtSoLuong.Multiline"), Boolean)
        Me.txtSoLuong.Name = "txtSoLuong"
        Me.txtSoLuong.PasswordChar = CType(resources.GetObject("txtSoLuong.PasswordChar"), Char)
        Me.txtSoLuong.RightToLeft = CType(resources.GetObject("txtSoLuong.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtSoLuong.ScrollBars = CType(resources.GetObject("txtSoLuong.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtSoLuong.Size = CType(resources.GetObject("txtSoLuong.Size"), System.Drawing.Size)
        Me.txtSoLuong.TabIndex = CType(resources.GetObject("txtSoLuong.TabIndex"), Integer)
        Me.txtSoLuong.Text = resources.GetString("txtSoLuong.Text")
        Me.txtSoLuong.TextAlign = CType(resources.GetObject("txtSoLuong.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtSoLuong.Visible = CType(resources.GetObject("txtSoLuong.Visible"), Boolean)
        Me.txtSoLuong.WordWrap = CType(resources.GetObject("txtSoLuong.WordWrap"), Boolean)
        '
        'lblDonGia
        '
        Me.lblDonGia.AccessibleDescription = resources.GetString("lblDonGia.AccessibleDescription")
        Me.lblDonGia.AccessibleName = resources.GetString("lblDonGia.AccessibleName")
        Me.lblDonGia.Anchor = CType(resources.GetObject("lblDonGia.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblDonGia.AutoSize = CType(resources.GetObject("lblDonGia.AutoSize"), Boolean)
        Me.lblDonGia.Dock = CType(resources.GetObject("lblDonGia.Dock"), System.Windows.Forms.DockStyle)
        Me.lblDonGia.Enabled = CType(resources.GetObject("lblDonGia.Enabled"), Boolean)
        Me.lblDonGia.Font = CType(resources.GetObject("lblDonGia.Font"), System.Drawing.Font)
        Me.lblDonGia.Image = CType(resources.GetObject("lblDonGia.Image"), System.Drawing.Image)
        Me.lblDonGia.ImageAlign = CType(resources.GetObject("lblDonGia.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblDonGia.ImageIndex = CType(resources.GetObject("lblDonGia.ImageIndex"), Integer)
        Me.lblDonGia.ImeMode = CType(resources.GetObject("lblDonGia.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblDonGia.Location = CType(resources.GetObject("lblDonGia.Location"), System.Drawing.Point)
        Me.lblDonGia.Name = "lblDonGia"
        Me.lblDonGia.RightToLeft = CType(resources.GetObject("lblDonGia.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblDonGia.Size = CType(resources.GetObject("lblDonGia.Size"), System.Drawing.Size)
        Me.lblDonGia.TabIndex = CType(resources.GetObject("lblDonGia.TabIndex"), Integer)
        Me.lblDonGia.Text = resources.GetString("lblDonGia.Text")
        Me.lblDonGia.TextAlign = CType(resources.GetObject("lblDonGia.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblDonGia.Visible = CType(resources.GetObject("lblDonGia.Visible"), Boolean)
        '
        'txtDonGia
        '
        Me.txtDonGia.AccessibleDescription = resources.GetString("txtDonGia.AccessibleDescription")
        Me.txtDonGia.AccessibleName = resources.GetString("txtDonGia.AccessibleName")
        Me.txtDonGia.Anchor = CType(resources.GetObject("txtDonGia.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtDonGia.AutoSize = CType(resources.GetObject("txtDonGia.AutoSize"), Boolean)
        Me.txtDonGia.BackgroundImage = CType(resources.GetObject("txtDonGia.BackgroundImage"), System.Drawing.Image)
        Me.txtDonGia.Dock = CType(resources.GetObject("txtDonGia.Dock"), System.Windows.Forms.DockStyle)
        Me.txtDonGia.Enabled = CType(resources.GetObject("txtDonGia.Enabled"), Boolean)
        Me.txtDonGia.Font = CType(resources.GetObject("txtDonGia.Font"), System.Drawing.Font)
        Me.txtDonGia.ImeMode = CType(resources.GetObject("txtDonGia.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtDonGia.Location = CType(resources.GetObject("txtDonGia.Location"), System.Drawing.Point)
        Me.txtDonGia.MaxLength = CType(resources.GetObject("txtDonGia.MaxLength"), Integer)
        Me.txtDonGia.Multiline = CType(resources.GetObject("txtDonGia.Multiline"), Boolean)
        Me.txtDonGia.Name = "txtDonGia"
        Me.txtDonGia.PasswordChar = CType(resources.GetObject("txtDonGia.PasswordChar"), Char)
        Me.txtDonGia.RightToLeft = CType(resources.GetObject("txtDonGia.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtDonGia.ScrollBars = CType(resources.GetObject("txtDonGia.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtDonGia.Size = CType(resources.GetObject("txtDonGia.Size"), System.Drawing.Size)
        Me.txtDonGia.TabIndex = CType(resources.GetObject("txtDonGia.TabIndex"), Integer)
        Me.txtDonGia.Text = resources.GetString("txtDonGia.Text")
        Me.txtDonGia.TextAlign = CType(resources.GetObject("txtDonGia.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtDonGia.Visible = CType(resources.GetObject("txtDonGia.Visible"), Boolean)
        Me.txtDonGia.WordWrap = CType(resources.GetObject("txtDonGia.WordWrap"), Boolean)
        '
        'lblThanhTien
        '
        Me.lblThanhTien.AccessibleDescription = resources.GetString("lblThanhTien.AccessibleDescription")
        Me.lblThanhTien.AccessibleName = resources.GetString("lblThanhTien.AccessibleName")
        Me.lblThanhTien.Anchor = CType(resources.GetObject("lblThanhTien.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblThanhTien.AutoSize = CType(resources.GetObject("lblThanhTien.AutoSize"), Boolean)
        Me.lblThanhTien.Dock = CType(resources.GetObject("lblThanhTien.Dock"), System.Windows.Forms.DockStyle)
        Me.lblThanhTien.Enabled = CType(resources.GetObject("lblThanhTien.Enabled"), Boolean)
        Me.lblThanhTien.Font = CType(resources.GetObject("lblThanhTien.Font"), System.Drawing.Font)
        Me.lblThanhTien.Image = CType(resources.GetObject("lblThanhTien.Image"), System.Drawing.Image)
        Me.lblThanhTien.ImageAlign = CType(resources.GetObject("lblThanhTien.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblThanhTien.ImageIndex = CType(resources.GetObject("lblThanhTien.ImageIndex"), Integer)
        Me.lblThanhTien.ImeMode = CType(resources.GetObject("lblThanhTien.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblThanhTien.Location = CType(resources.GetObject("lblThanhTien.Location"), System.Drawing.Point)
        Me.lblThanhTien.Name = "lblThanhTien"
        Me.lblThanhTien.RightToLeft = CType(resources.GetObject("lblThanhTien.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblThanhTien.Size = CType(resources.GetObject("lblThanhTien.Size"), System.Drawing.Size)
        Me.lblThanhTien.TabIndex = CType(resources.GetObject("lblThanhTien.TabIndex"), Integer)
        Me.lblThanhTien.Text = resources.GetString("lblThanhTien.Text")
        Me.lblThanhTien.TextAlign = CType(resources.GetObject("lblThanhTien.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblThanhTien.Visible = CType(resources.GetObject("lblThanhTien.Visible"), Boolean)
        '
        'txtThanhTien
        '
        Me.txtThanhTien.AccessibleDescription = resources.GetString("txtThanhTien.AccessibleDescription")
        Me.txtThanhTien.AccessibleName = resources.GetString("txtThanhTien.AccessibleName")
        Me.txtThanhTien.Anchor = CType(resources.GetObject("txtThanhTien.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtThanhTien.AutoSize = CType(resources.GetObject("txtThanhTien.AutoSize"), Boolean)
        Me.txtThanhTien.BackgroundImage = CType(resources.GetObject("txtThanhTien.BackgroundImage"), System.Drawing.Image)
        Me.txtThanhTien.Dock = CType(resources.GetObject("txtThanhTien.Dock"), System.Windows.Forms.DockStyle)
        Me.txtThanhTien.Enabled = CType(resources.GetObject("txtThanhTien.Enabled"), Boolean)
        Me.txtThanhTien.Font = CType(resources.GetObject("txtThanhTien.Font"), System.Drawing.Font)
        Me.txtThanhTien.ImeMode = CType(resources.GetObject("txtThanhTien.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtThanhTien.Location = CType(resources.GetObject("txtThanhTien.Location"), System.Drawing.Point)
        Me.txtThanhTien.MaxLength = CType(resources.GetObject("txtThanhTien.MaxLength"), Integer)
        Me.txtThanhTien.Multiline = CType(resources.GetObject("txtThanhTien.Multiline"), Boolean)
        Me.txtThanhTien.Name = "txtThanhTien"
        Me.txtThanhTien.PasswordChar = CType(resources.GetObject("txtThanhTien.PasswordChar"), Char)
        Me.txtThanhTien.RightToLeft = CType(resources.GetObject("txtThanhTien.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtThanhTien.ScrollBars = CType(resources.GetObject("txtThanhTien.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtThanhTien.Size = CType(resources.GetObject("txtThanhTien.Size"), System.Drawing.Size)
        Me.txtThanhTien.TabIndex = CType(resources.GetObject("txtThanhTien.TabIndex"), Integer)
        Me.txtThanhTien.Text = resources.GetString("txtThanhTien.Text")
        Me.txtThanhTien.TextAlign = CType(resources.GetObject("txtThanhTien.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtThanhTien.Visible = CType(resources.GetObject("txtThanhTien.Visible"), Boolean)
        Me.txtThanhTien.WordWrap = CType(resources.GetObject("txtThanhTien.WordWrap"), Boolean)
        '
        'lblStatus
        '
        Me.lblStatus.AccessibleDescription = resources.GetString("lblStatus.AccessibleDescription")
        Me.lblStatus.AccessibleName = resources.GetString("lblStatus.AccessibleName")
        Me.lblStatus.Anchor = CType(resources.GetObject("lblStatus.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.AutoSize = CType(resources.GetObject("lblStatus.AutoSize"), Boolean)
        Me.lblStatus.Dock = CType(resources.GetObject("lblStatus.Dock"), System.Windows.Forms.DockStyle)
        Me.lblStatus.Enabled = CType(resources.GetObject("lblStatus.Enabled"), Boolean)
        Me.lblStatus.Font = CType(resources.GetObject("lblStatus.Font"), System.Drawing.Font)
        Me.lblStatus.Image = CType(resources.GetObject("lblStatus.Image"), System.Drawing.Image)
        Me.lblStatus.ImageAlign = CType(resources.GetObject("lblStatus.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblStatus.ImageIndex = CType(resources.GetObject("lblStatus.ImageIndex"), Integer)
        Me.lblStatus.ImeMode = CType(resources.GetObject("lblStatus.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblStatus.Location = CType(resources.GetObject("lblStatus.Location"), System.Drawing.Point)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.RightToLeft = CType(resources.GetObject("lblStatus.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblStatus.Size = CType(resources.GetObject("lblStatus.Size"), System.Drawing.Size)
        Me.lblStatus.TabIndex = CType(resources.GetObject("lblStatus.TabIndex"), Integer)
        Me.lblStatus.Text = resources.GetString("lblStatus.Text")
        Me.lblStatus.TextAlign = CType(resources.GetObject("lblStatus.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblStatus.Visible = CType(resources.GetObject("lblStatus.Visible"), Boolean)
        '
        'txtStatus
        '
        Me.txtStatus.AccessibleDescription = resources.GetString("txtStatus.AccessibleDescription")
        Me.txtStatus.AccessibleName = resources.GetString("txtStatus.AccessibleName")
        Me.txtStatus.Anchor = CType(resources.GetObject("txtStatus.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtStatus.AutoSize = CType(resources.GetObject("txtStatus.AutoSize"), Boolean)
        Me.txtStatus.BackgroundImage = CType(resources.GetObject("txtStatus.BackgroundImage"), System.Drawing.Image)
        Me.txtStatus.Dock = CType(resources.GetObject("txtStatus.Dock"), System.Windows.Forms.DockStyle)
        Me.txtStatus.Enabled = CType(resources.GetObject("txtStatus.Enabled"), Boolean)
        Me.txtStatus.Font = CType(resources.GetObject("txtStatus.Font"), System.Drawing.Font)
        Me.txtStatus.ImeMode = CType(resources.GetObject("txtStatus.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtStatus.Location = CType(resources.GetObject("txtStatus.Location"), System.Drawing.Point)
        Me.txtStatus.MaxLength = CType(resources.GetObject("txtStatus.MaxLength"), Integer)
        Me.txtStatus.Multiline = CType(resources.GetObject("txtStatus.Multiline"), Boolean)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.PasswordChar = CType(resources.GetObject("txtStatus.PasswordChar"), Char)
        Me.txtStatus.RightToLeft = CType(resources.GetObject("txtStatus.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtStatus.ScrollBars = CType(resources.GetObject("txtStatus.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtStatus.Size = CType(resources.GetObject("txtStatus.Size"), System.Drawing.Size)
        Me.txtStatus.TabIndex = CType(resources.GetObject("txtStatus.TabIndex"), Integer)
        Me.txtStatus.Text = resources.GetString("txtStatus.Text")
        Me.txtStatus.TextAlign = CType(resources.GetObject("txtStatus.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtStatus.Visible = CType(resources.GetObject("txtStatus.Visible"), Boolean)
        Me.txtStatus.WordWrap = CType(resources.GetObject("txtStatus.WordWrap"), Boolean)
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = resources.GetString("Label1.AccessibleDescription")
        Me.Label1.AccessibleName = resources.GetString("Label1.AccessibleName")
        Me.Label1.Anchor = CType(resources.GetObject("Label1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = CType(resources.GetObject("Label1.AutoSize"), Boolean)
        Me.Label1.Dock = CType(resources.GetObject("Label1.Dock"), System.Windows.Forms.DockStyle)
        Me.Label1.Enabled = CType(resources.GetObject("Label1.Enabled"), Boolean)
        Me.Label1.Font = CType(resources.GetObject("Label1.Font"), System.Drawing.Font)
        Me.Label1.Image = CType(resources.GetObject("Label1.Image"), System.Drawing.Image)
        Me.Label1.ImageAlign = CType(resources.GetObject("Label1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label1.ImageIndex = CType(resources.GetObject("Label1.ImageIndex"), Integer)
        Me.Label1.ImeMode = CType(resources.GetObject("Label1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.Point)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = CType(resources.GetObject("Label1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label1.Size = CType(resources.GetObject("Label1.Size"), System.Drawing.Size)
        Me.Label1.TabIndex = CType(resources.GetObject("Label1.TabIndex"), Integer)
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = CType(resources.GetObject("Label1.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label1.Visible = CType(resources.GetObject("Label1.Visible"), Boolean)
        '
        'txtMa
        '
        Me.txtMa.AccessibleDescription = resources.GetString("txtMa.AccessibleDescription")
        Me.txtMa.AccessibleName = resources.GetString("txtMa.AccessibleName")
        Me.txtMa.Anchor = CType(resources.GetObject("txtMa.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtMa.AutoSize = CType(resources.GetObject("txtMa.AutoSize"), Boolean)
        Me.txtMa.BackgroundImage = CType(resources.GetObject("txtMa.BackgroundImage"), System.Drawing.Image)
        Me.txtMa.Dock = CType(resources.GetObject("txtMa.Dock"), System.Windows.Forms.DockStyle)
        Me.txtMa.Enabled = CType(resources.GetObject("txtMa.Enabled"), Boolean)
        Me.txtMa.Font = CType(resources.GetObject("txtMa.Font"), System.Drawing.Font)
        Me.txtMa.ImeMode = CType(resources.GetObject("txtMa.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtMa.Location = CType(resources.GetObject("txtMa.Location"), System.Drawing.Point)
        Me.txtMa.MaxLength = CType(resources.GetObject("txtMa.MaxLength"), Integer)
        Me.txtMa.Multiline = CType(resources.GetObject("txtMa.Multiline"), Boolean)
        Me.txtMa.Name = "txtMa"
        Me.txtMa.PasswordChar = CType(resources.GetObject("txtMa.PasswordChar"), Char)
        Me.txtMa.RightToLeft = CType(resources.GetObject("txtMa.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtMa.ScrollBars = CType(resources.GetObject("txtMa.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtMa.Size = CType(resources.GetObject("txtMa.Size"), System.Drawing.Size)
        Me.txtMa.TabIndex = CType(resources.GetObject("txtMa.TabIndex"), Integer)
        Me.txtMa.Text = resources.GetString("txtMa.Text")
        Me.txtMa.TextAlign = CType(resources.GetObject("txtMa.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtMa.Visible = CType(resources.GetObject("txtMa.Visible"), Boolean)
        Me.txtMa.WordWrap = CType(resources.GetObject("txtMa.WordWrap"), Boolean)
        '
        'frmChiTietGiaoDichVatTu1
        '
        Me.AcceptButton = Me.cmdOk
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.txtMa)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblHangHoa)
        Me.Controls.Add(Me.txtSoLuong)
        Me.Controls.Add(Me.txtDonGia)
        Me.Controls.Add(Me.lblDonGia)
        Me.Controls.Add(Me.txtThanhTien)
        Me.Controls.Add(Me.lblThanhTien)
        Me.Controls.Add(Me.txtStatus)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.cboHangHoa)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdNone)
        Me.Controls.Add(Me.cmdPrint)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "frmChiTietGiaoDichVatTu1"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ResumeLayout(False)

    End Sub

#End Region

#Region " Form Declares"
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents cmdNone As System.Windows.Forms.Button
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents lblHangHoa As System.Windows.Forms.Label
    Public WithEvents cboHangHoa As System.Windows.Forms.ComboBox
    Public WithEvents txtSoLuong As System.Windows.Forms.TextBox
    Friend WithEvents lblDonGia As System.Windows.Forms.Label
    Public WithEvents txtDonGia As System.Windows.Forms.TextBox
    Friend WithEvents lblThanhTien As System.Windows.Forms.Label
    Public WithEvents txtThanhTien As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtMa As System.Windows.Forms.TextBox
#End Region

End Class
