<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DMUC_CHNhomHang_Frm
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents cmdNone As System.Windows.Forms.Button
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents lblID As System.Windows.Forms.Label
    Public WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents lblParent As System.Windows.Forms.Label
    Public WithEvents txtParent As System.Windows.Forms.TextBox
    Friend WithEvents lblMa As System.Windows.Forms.Label
    Public WithEvents txtMa As System.Windows.Forms.TextBox
    Friend WithEvents lblTen As System.Windows.Forms.Label
    Public WithEvents txtTen As System.Windows.Forms.TextBox
    Friend WithEvents lblGhiChu As System.Windows.Forms.Label
    Public WithEvents txtGhiChu As System.Windows.Forms.TextBox
    Friend WithEvents lblGuid As System.Windows.Forms.Label
    Public WithEvents txtGuid As System.Windows.Forms.TextBox
    Friend WithEvents lblAccountCode As System.Windows.Forms.Label
    Public WithEvents txtAccountCode As System.Windows.Forms.TextBox
    Friend WithEvents lblOutlet As System.Windows.Forms.Label
    Public WithEvents txtOutlet As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DMUC_CHNhomHang_Frm))
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdNone = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.lblID = New System.Windows.Forms.Label
        Me.txtID = New System.Windows.Forms.TextBox
        Me.lblParent = New System.Windows.Forms.Label
        Me.txtParent = New System.Windows.Forms.TextBox
        Me.lblMa = New System.Windows.Forms.Label
        Me.txtMa = New System.Windows.Forms.TextBox
        Me.lblTen = New System.Windows.Forms.Label
        Me.txtTen = New System.Windows.Forms.TextBox
        Me.lblGhiChu = New System.Windows.Forms.Label
        Me.txtGhiChu = New System.Windows.Forms.TextBox
        Me.lblGuid = New System.Windows.Forms.Label
        Me.txtGuid = New System.Windows.Forms.TextBox
        Me.lblAccountCode = New System.Windows.Forms.Label
        Me.txtAccountCode = New System.Windows.Forms.TextBox
        Me.lblOutlet = New System.Windows.Forms.Label
        Me.txtOutlet = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        resources.ApplyResources(Me.cmdCancel, "cmdCancel")
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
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
        'lblID
        '
        resources.ApplyResources(Me.lblID, "lblID")
        Me.lblID.Name = "lblID"
        '
        'txtID
        '
        resources.ApplyResources(Me.txtID, "txtID")
        Me.txtID.Name = "txtID"
        '
        'lblParent
        '
        resources.ApplyResources(Me.lblParent, "lblParent")
        Me.lblParent.Name = "lblParent"
        '
        'txtParent
        '
        resources.ApplyResources(Me.txtParent, "txtParent")
        Me.txtParent.Name = "txtParent"
        '
        'lblMa
        '
        resources.ApplyResources(Me.lblMa, "lblMa")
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
        'lblGuid
        '
        resources.ApplyResources(Me.lblGuid, "lblGuid")
        Me.lblGuid.Name = "lblGuid"
        '
        'txtGuid
        '
        resources.ApplyResources(Me.txtGuid, "txtGuid")
        Me.txtGuid.Name = "txtGuid"
        '
        'lblAccountCode
        '
        resources.ApplyResources(Me.lblAccountCode, "lblAccountCode")
        Me.lblAccountCode.Name = "lblAccountCode"
        '
        'txtAccountCode
        '
        resources.ApplyResources(Me.txtAccountCode, "txtAccountCode")
        Me.txtAccountCode.Name = "txtAccountCode"
        '
        'lblOutlet
        '
        resources.ApplyResources(Me.lblOutlet, "lblOutlet")
        Me.lblOutlet.Name = "lblOutlet"
        '
        'txtOutlet
        '
        resources.ApplyResources(Me.txtOutlet, "txtOutlet")
        Me.txtOutlet.Name = "txtOutlet"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.lblID)
        Me.GroupBox1.Controls.Add(Me.txtParent)
        Me.GroupBox1.Controls.Add(Me.txtID)
        Me.GroupBox1.Controls.Add(Me.lblParent)
        Me.GroupBox1.Controls.Add(Me.lblGuid)
        Me.GroupBox1.Controls.Add(Me.txtGuid)
        Me.GroupBox1.Controls.Add(Me.cmdPrint)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'DMUC_CHNhomHang_Frm
        '
        Me.AcceptButton = Me.cmdOk
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.cmdCancel
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtMa)
        Me.Controls.Add(Me.lblMa)
        Me.Controls.Add(Me.txtTen)
        Me.Controls.Add(Me.lblTen)
        Me.Controls.Add(Me.txtGhiChu)
        Me.Controls.Add(Me.lblGhiChu)
        Me.Controls.Add(Me.txtAccountCode)
        Me.Controls.Add(Me.lblAccountCode)
        Me.Controls.Add(Me.txtOutlet)
        Me.Controls.Add(Me.lblOutlet)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdNone)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DMUC_CHNhomHang_Frm"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
