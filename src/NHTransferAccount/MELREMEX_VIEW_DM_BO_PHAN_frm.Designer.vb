<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MELREMEX_VIEW_DM_BO_PHAN_frm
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
    Friend WithEvents lblma_bo_phan As System.Windows.Forms.Label
    Public WithEvents txtma_bo_phan As System.Windows.Forms.TextBox
    Friend WithEvents lblten_bo_phan As System.Windows.Forms.Label
    Public WithEvents txtten_bo_phan As System.Windows.Forms.TextBox
    Friend WithEvents lblIn_Lookup As System.Windows.Forms.Label
    Public WithEvents txtIn_Lookup As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdNone = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.lblID = New System.Windows.Forms.Label
        Me.txtID = New System.Windows.Forms.TextBox
        Me.lblmadvcs = New System.Windows.Forms.Label
        Me.txtmadvcs = New System.Windows.Forms.TextBox
        Me.lblma_bo_phan = New System.Windows.Forms.Label
        Me.txtma_bo_phan = New System.Windows.Forms.TextBox
        Me.lblten_bo_phan = New System.Windows.Forms.Label
        Me.txtten_bo_phan = New System.Windows.Forms.TextBox
        Me.lblIn_Lookup = New System.Windows.Forms.Label
        Me.txtIn_Lookup = New System.Windows.Forms.TextBox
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
        'lblma_bo_phan
        '
        Me.lblma_bo_phan.AutoSize = True
        Me.lblma_bo_phan.Location = New System.Drawing.Point(37, 76)
        Me.lblma_bo_phan.Name = "lblma_bo_phan"
        Me.lblma_bo_phan.Size = New System.Drawing.Size(87, 19)
        Me.lblma_bo_phan.Text = "ma_bo_phan"
        '
        'txtma_bo_phan
        '
        Me.txtma_bo_phan.Location = New System.Drawing.Point(147, 74)
        Me.txtma_bo_phan.MaxLength = 50
        Me.txtma_bo_phan.Name = "txtma_bo_phan"
        Me.txtma_bo_phan.Size = New System.Drawing.Size(116, 23)
        Me.txtma_bo_phan.TabIndex = 2
        Me.txtma_bo_phan.Text = "txtma_bo_phan"
        '
        'lblten_bo_phan
        '
        Me.lblten_bo_phan.AutoSize = True
        Me.lblten_bo_phan.Location = New System.Drawing.Point(37, 106)
        Me.lblten_bo_phan.Name = "lblten_bo_phan"
        Me.lblten_bo_phan.Size = New System.Drawing.Size(87, 19)
        Me.lblten_bo_phan.Text = "ten_bo_phan"
        '
        'txtten_bo_phan
        '
        Me.txtten_bo_phan.Location = New System.Drawing.Point(147, 104)
        Me.txtten_bo_phan.MaxLength = 200
        Me.txtten_bo_phan.Name = "txtten_bo_phan"
        Me.txtten_bo_phan.Size = New System.Drawing.Size(116, 23)
        Me.txtten_bo_phan.TabIndex = 3
        Me.txtten_bo_phan.Text = "txtten_bo_phan"
        '
        'lblIn_Lookup
        '
        Me.lblIn_Lookup.AutoSize = True
        Me.lblIn_Lookup.Location = New System.Drawing.Point(290, 16)
        Me.lblIn_Lookup.Name = "lblIn_Lookup"
        Me.lblIn_Lookup.Size = New System.Drawing.Size(87, 19)
        Me.lblIn_Lookup.Text = "In_Lookup"
        '
        'txtIn_Lookup
        '
        Me.txtIn_Lookup.Location = New System.Drawing.Point(400, 14)
        Me.txtIn_Lookup.Name = "txtIn_Lookup"
        Me.txtIn_Lookup.Size = New System.Drawing.Size(116, 23)
        Me.txtIn_Lookup.TabIndex = 4
        Me.txtIn_Lookup.Text = "txtIn_Lookup"
        '
        'MELREMEX_VIEW_DM_BO_PHAN_frm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.CancelButton = Me.cmdCancel
        Me.AcceptButton = Me.cmdOk
        Me.ClientSize = New System.Drawing.Size(557, 194)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.txtmadvcs)
        Me.Controls.Add(Me.lblmadvcs)
        Me.Controls.Add(Me.txtma_bo_phan)
        Me.Controls.Add(Me.lblma_bo_phan)
        Me.Controls.Add(Me.txtten_bo_phan)
        Me.Controls.Add(Me.lblten_bo_phan)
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
        Me.Name = "MELREMEX_VIEW_DM_BO_PHAN_frm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "MELREMEX_VIEW_DM_BO_PHAN_frm"
        Me.ResumeLayout(False)

    End Sub

End Class
