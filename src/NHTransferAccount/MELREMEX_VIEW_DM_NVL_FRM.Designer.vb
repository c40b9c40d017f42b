<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MELREMEX_VIEW_DM_NVL_FRM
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
    Friend WithEvents lblmadvcs As System.Windows.Forms.Label
    Public WithEvents txtmadvcs As System.Windows.Forms.TextBox
    Friend WithEvents lblcach_tinh_gia As System.Windows.Forms.Label
    Public WithEvents txtcach_tinh_gia As System.Windows.Forms.TextBox
    Friend WithEvents lblma_vt As System.Windows.Forms.Label
    Public WithEvents txtma_vt As System.Windows.Forms.TextBox
    Friend WithEvents lblten_vt As System.Windows.Forms.Label
    Public WithEvents txtten_vt As System.Windows.Forms.TextBox
    Friend WithEvents lbldvt As System.Windows.Forms.Label
    Public WithEvents txtdvt As System.Windows.Forms.TextBox
    Friend WithEvents lbltk_vt As System.Windows.Forms.Label
    Public WithEvents txttk_vt As System.Windows.Forms.TextBox
    Friend WithEvents lbltk_gv As System.Windows.Forms.Label
    Public WithEvents txttk_gv As System.Windows.Forms.TextBox
    Friend WithEvents lbltk_dt As System.Windows.Forms.Label
    Public WithEvents txttk_dt As System.Windows.Forms.TextBox
    Friend WithEvents lbltk_tl As System.Windows.Forms.Label
    Public WithEvents txttk_tl As System.Windows.Forms.TextBox
    Friend WithEvents lbltk_spdd As System.Windows.Forms.Label
    Public WithEvents txttk_spdd As System.Windows.Forms.TextBox
    Friend WithEvents lblIn_Lookup As System.Windows.Forms.Label
    Public WithEvents txtIn_Lookup As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdNone = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.lblID = New System.Windows.Forms.Label()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.lblmadvcs = New System.Windows.Forms.Label()
        Me.txtmadvcs = New System.Windows.Forms.TextBox()
        Me.lblcach_tinh_gia = New System.Windows.Forms.Label()
        Me.txtcach_tinh_gia = New System.Windows.Forms.TextBox()
        Me.lblma_vt = New System.Windows.Forms.Label()
        Me.txtma_vt = New System.Windows.Forms.TextBox()
        Me.lblten_vt = New System.Windows.Forms.Label()
        Me.txtten_vt = New System.Windows.Forms.TextBox()
        Me.lbldvt = New System.Windows.Forms.Label()
        Me.txtdvt = New System.Windows.Forms.TextBox()
        Me.lbltk_vt = New System.Windows.Forms.Label()
        Me.txttk_vt = New System.Windows.Forms.TextBox()
        Me.lbltk_gv = New System.Windows.Forms.Label()
        Me.txttk_gv = New System.Windows.Forms.TextBox()
        Me.lbltk_dt = New System.Windows.Forms.Label()
        Me.txttk_dt = New System.Windows.Forms.TextBox()
        Me.lbltk_tl = New System.Windows.Forms.Label()
        Me.txttk_tl = New System.Windows.Forms.TextBox()
        Me.lbltk_spdd = New System.Windows.Forms.Label()
        Me.txttk_spdd = New System.Windows.Forms.TextBox()
        Me.lblIn_Lookup = New System.Windows.Forms.Label()
        Me.txtIn_Lookup = New System.Windows.Forms.TextBox()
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
        'lblmadvcs
        '
        Me.lblmadvcs.AutoSize = True
        Me.lblmadvcs.Location = New System.Drawing.Point(37, 46)
        Me.lblmadvcs.Name = "lblmadvcs"
        Me.lblmadvcs.Size = New System.Drawing.Size(87, 19)
        Me.lblmadvcs.Text = "madvcs"
        '
        'txtmadvcs
        '
        Me.txtmadvcs.Location = New System.Drawing.Point(147, 44)
        Me.txtmadvcs.MaxLength = 50
        Me.txtmadvcs.Name = "txtmadvcs"
        Me.txtmadvcs.Size = New System.Drawing.Size(116, 23)
        Me.txtmadvcs.TabIndex = 1
        Me.txtmadvcs.Text = "txtmadvcs"
        '
        'lblcach_tinh_gia
        '
        Me.lblcach_tinh_gia.AutoSize = True
        Me.lblcach_tinh_gia.Location = New System.Drawing.Point(37, 76)
        Me.lblcach_tinh_gia.Name = "lblcach_tinh_gia"
        Me.lblcach_tinh_gia.Size = New System.Drawing.Size(87, 19)
        Me.lblcach_tinh_gia.Text = "cach_tinh_gia"
        '
        'txtcach_tinh_gia
        '
        Me.txtcach_tinh_gia.Location = New System.Drawing.Point(147, 74)
        Me.txtcach_tinh_gia.MaxLength = 30
        Me.txtcach_tinh_gia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtcach_tinh_gia.Name = "txtcach_tinh_gia"
        Me.txtcach_tinh_gia.Size = New System.Drawing.Size(116, 23)
        Me.txtcach_tinh_gia.TabIndex = 2
        Me.txtcach_tinh_gia.Text = "txtcach_tinh_gia"
        '
        'lblma_vt
        '
        Me.lblma_vt.AutoSize = True
        Me.lblma_vt.Location = New System.Drawing.Point(37, 106)
        Me.lblma_vt.Name = "lblma_vt"
        Me.lblma_vt.Size = New System.Drawing.Size(87, 19)
        Me.lblma_vt.Text = "ma_vt"
        '
        'txtma_vt
        '
        Me.txtma_vt.Location = New System.Drawing.Point(147, 104)
        Me.txtma_vt.MaxLength = 50
        Me.txtma_vt.Name = "txtma_vt"
        Me.txtma_vt.Size = New System.Drawing.Size(116, 23)
        Me.txtma_vt.TabIndex = 3
        Me.txtma_vt.Text = "txtma_vt"
        '
        'lblten_vt
        '
        Me.lblten_vt.AutoSize = True
        Me.lblten_vt.Location = New System.Drawing.Point(290, 16)
        Me.lblten_vt.Name = "lblten_vt"
        Me.lblten_vt.Size = New System.Drawing.Size(87, 19)
        Me.lblten_vt.Text = "ten_vt"
        '
        'txtten_vt
        '
        Me.txtten_vt.Location = New System.Drawing.Point(400, 14)
        Me.txtten_vt.MaxLength = 200
        Me.txtten_vt.Name = "txtten_vt"
        Me.txtten_vt.Size = New System.Drawing.Size(116, 23)
        Me.txtten_vt.TabIndex = 4
        Me.txtten_vt.Text = "txtten_vt"
        '
        'lbldvt
        '
        Me.lbldvt.AutoSize = True
        Me.lbldvt.Location = New System.Drawing.Point(290, 46)
        Me.lbldvt.Name = "lbldvt"
        Me.lbldvt.Size = New System.Drawing.Size(87, 19)
        Me.lbldvt.Text = "dvt"
        '
        'txtdvt
        '
        Me.txtdvt.Location = New System.Drawing.Point(400, 44)
        Me.txtdvt.MaxLength = 50
        Me.txtdvt.Name = "txtdvt"
        Me.txtdvt.Size = New System.Drawing.Size(116, 23)
        Me.txtdvt.TabIndex = 5
        Me.txtdvt.Text = "txtdvt"
        '
        'lbltk_vt
        '
        Me.lbltk_vt.AutoSize = True
        Me.lbltk_vt.Location = New System.Drawing.Point(290, 76)
        Me.lbltk_vt.Name = "lbltk_vt"
        Me.lbltk_vt.Size = New System.Drawing.Size(87, 19)
        Me.lbltk_vt.Text = "tk_vt"
        '
        'txttk_vt
        '
        Me.txttk_vt.Location = New System.Drawing.Point(400, 74)
        Me.txttk_vt.MaxLength = 50
        Me.txttk_vt.Name = "txttk_vt"
        Me.txttk_vt.Size = New System.Drawing.Size(116, 23)
        Me.txttk_vt.TabIndex = 6
        Me.txttk_vt.Text = "txttk_vt"
        '
        'lbltk_gv
        '
        Me.lbltk_gv.AutoSize = True
        Me.lbltk_gv.Location = New System.Drawing.Point(290, 106)
        Me.lbltk_gv.Name = "lbltk_gv"
        Me.lbltk_gv.Size = New System.Drawing.Size(87, 19)
        Me.lbltk_gv.Text = "tk_gv"
        '
        'txttk_gv
        '
        Me.txttk_gv.Location = New System.Drawing.Point(400, 104)
        Me.txttk_gv.MaxLength = 50
        Me.txttk_gv.Name = "txttk_gv"
        Me.txttk_gv.Size = New System.Drawing.Size(116, 23)
        Me.txttk_gv.TabIndex = 7
        Me.txttk_gv.Text = "txttk_gv"
        '
        'lbltk_dt
        '
        Me.lbltk_dt.AutoSize = True
        Me.lbltk_dt.Location = New System.Drawing.Point(543, 16)
        Me.lbltk_dt.Name = "lbltk_dt"
        Me.lbltk_dt.Size = New System.Drawing.Size(87, 19)
        Me.lbltk_dt.Text = "tk_dt"
        '
        'txttk_dt
        '
        Me.txttk_dt.Location = New System.Drawing.Point(653, 14)
        Me.txttk_dt.MaxLength = 50
        Me.txttk_dt.Name = "txttk_dt"
        Me.txttk_dt.Size = New System.Drawing.Size(116, 23)
        Me.txttk_dt.TabIndex = 8
        Me.txttk_dt.Text = "txttk_dt"
        '
        'lbltk_tl
        '
        Me.lbltk_tl.AutoSize = True
        Me.lbltk_tl.Location = New System.Drawing.Point(543, 46)
        Me.lbltk_tl.Name = "lbltk_tl"
        Me.lbltk_tl.Size = New System.Drawing.Size(87, 19)
        Me.lbltk_tl.Text = "tk_tl"
        '
        'txttk_tl
        '
        Me.txttk_tl.Location = New System.Drawing.Point(653, 44)
        Me.txttk_tl.MaxLength = 50
        Me.txttk_tl.Name = "txttk_tl"
        Me.txttk_tl.Size = New System.Drawing.Size(116, 23)
        Me.txttk_tl.TabIndex = 9
        Me.txttk_tl.Text = "txttk_tl"
        '
        'lbltk_spdd
        '
        Me.lbltk_spdd.AutoSize = True
        Me.lbltk_spdd.Location = New System.Drawing.Point(543, 76)
        Me.lbltk_spdd.Name = "lbltk_spdd"
        Me.lbltk_spdd.Size = New System.Drawing.Size(87, 19)
        Me.lbltk_spdd.Text = "tk_spdd"
        '
        'txttk_spdd
        '
        Me.txttk_spdd.Location = New System.Drawing.Point(653, 74)
        Me.txttk_spdd.MaxLength = 50
        Me.txttk_spdd.Name = "txttk_spdd"
        Me.txttk_spdd.Size = New System.Drawing.Size(116, 23)
        Me.txttk_spdd.TabIndex = 10
        Me.txttk_spdd.Text = "txttk_spdd"
        '
        'lblIn_Lookup
        '
        Me.lblIn_Lookup.AutoSize = True
        Me.lblIn_Lookup.Location = New System.Drawing.Point(543, 106)
        Me.lblIn_Lookup.Name = "lblIn_Lookup"
        Me.lblIn_Lookup.Size = New System.Drawing.Size(87, 19)
        Me.lblIn_Lookup.Text = "In_Lookup"
        '
        'txtIn_Lookup
        '
        Me.txtIn_Lookup.Location = New System.Drawing.Point(653, 104)
        Me.txtIn_Lookup.Name = "txtIn_Lookup"
        Me.txtIn_Lookup.Size = New System.Drawing.Size(116, 23)
        Me.txtIn_Lookup.TabIndex = 11
        Me.txtIn_Lookup.Text = "txtIn_Lookup"
        '
        'MELREMEX_VIEW_DM_NVL_FRM
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.CancelButton = Me.cmdCancel
        Me.AcceptButton = Me.cmdOk
        Me.ClientSize = New System.Drawing.Size(780, 194)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.txtmadvcs)
        Me.Controls.Add(Me.lblmadvcs)
        Me.Controls.Add(Me.txtcach_tinh_gia)
        Me.Controls.Add(Me.lblcach_tinh_gia)
        Me.Controls.Add(Me.txtma_vt)
        Me.Controls.Add(Me.lblma_vt)
        Me.Controls.Add(Me.txtten_vt)
        Me.Controls.Add(Me.lblten_vt)
        Me.Controls.Add(Me.txtdvt)
        Me.Controls.Add(Me.lbldvt)
        Me.Controls.Add(Me.txttk_vt)
        Me.Controls.Add(Me.lbltk_vt)
        Me.Controls.Add(Me.txttk_gv)
        Me.Controls.Add(Me.lbltk_gv)
        Me.Controls.Add(Me.txttk_dt)
        Me.Controls.Add(Me.lbltk_dt)
        Me.Controls.Add(Me.txttk_tl)
        Me.Controls.Add(Me.lbltk_tl)
        Me.Controls.Add(Me.txttk_spdd)
        Me.Controls.Add(Me.lbltk_spdd)
        Me.Controls.Add(Me.txtIn_Lookup)
        Me.Controls.Add(Me.lblIn_Lookup)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdNone)
        Me.Controls.Add(Me.cmdPrint)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MELREMEX_VIEW_DM_NVL_FRM"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "MELREMEX_VIEW_DM_NVL_FRM"
        Me.ResumeLayout(False)

    End Sub
End Class
