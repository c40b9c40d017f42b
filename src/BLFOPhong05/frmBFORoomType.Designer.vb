Partial Class frmBFORoomType
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBFORoomType))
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
        Me.lblTen = New System.Windows.Forms.Label()
        Me.txtTen = New System.Windows.Forms.TextBox()
        Me.lblGhiChu = New System.Windows.Forms.Label()
        Me.txtGhiChu = New System.Windows.Forms.TextBox()
        Me.lblDonGia = New System.Windows.Forms.Label()
        Me.txtDonGia = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        'cmdCancel
        Me.cmdCancel.AccessibleDescription = Nothing
        Me.cmdCancel.AccessibleName = Nothing
        resources.ApplyResources(Me.cmdCancel, "cmdCancel")
        Me.cmdCancel.BackgroundImage = Nothing
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = Nothing
        Me.cmdCancel.Name = "cmdCancel"
        'cmdOk
        Me.cmdOk.AccessibleDescription = Nothing
        Me.cmdOk.AccessibleName = Nothing
        resources.ApplyResources(Me.cmdOk, "cmdOk")
        Me.cmdOk.BackgroundImage = Nothing
        Me.cmdOk.Font = Nothing
        Me.cmdOk.Name = "cmdOk"
        'cmdNone
        Me.cmdNone.AccessibleDescription = Nothing
        Me.cmdNone.AccessibleName = Nothing
        resources.ApplyResources(Me.cmdNone, "cmdNone")
        Me.cmdNone.BackgroundImage = Nothing
        Me.cmdNone.Font = Nothing
        Me.cmdNone.Name = "cmdNone"
        'cmdPrint
        Me.cmdPrint.AccessibleDescription = Nothing
        Me.cmdPrint.AccessibleName = Nothing
        resources.ApplyResources(Me.cmdPrint, "cmdPrint")
        Me.cmdPrint.BackgroundImage = Nothing
        Me.cmdPrint.Font = Nothing
        Me.cmdPrint.Name = "cmdPrint"
        'lblID
        Me.lblID.AccessibleDescription = Nothing
        Me.lblID.AccessibleName = Nothing
        resources.ApplyResources(Me.lblID, "lblID")
        Me.lblID.Font = Nothing
        Me.lblID.Name = "lblID"
        'txtID
        Me.txtID.AccessibleDescription = Nothing
        Me.txtID.AccessibleName = Nothing
        resources.ApplyResources(Me.txtID, "txtID")
        Me.txtID.BackgroundImage = Nothing
        Me.txtID.Font = Nothing
        Me.txtID.Name = "txtID"
        'lblParent
        Me.lblParent.AccessibleDescription = Nothing
        Me.lblParent.AccessibleName = Nothing
        resources.ApplyResources(Me.lblParent, "lblParent")
        Me.lblParent.Font = Nothing
        Me.lblParent.Name = "lblParent"
        'txtParent
        Me.txtParent.AccessibleDescription = Nothing
        Me.txtParent.AccessibleName = Nothing
        resources.ApplyResources(Me.txtParent, "txtParent")
        Me.txtParent.BackgroundImage = Nothing
        Me.txtParent.Font = Nothing
        Me.txtParent.Name = "txtParent"
        'lblMa
        Me.lblMa.AccessibleDescription = Nothing
        Me.lblMa.AccessibleName = Nothing
        resources.ApplyResources(Me.lblMa, "lblMa")
        Me.lblMa.Font = Nothing
        Me.lblMa.Name = "lblMa"
        'txtMa
        Me.txtMa.AccessibleDescription = Nothing
        Me.txtMa.AccessibleName = Nothing
        resources.ApplyResources(Me.txtMa, "txtMa")
        Me.txtMa.BackgroundImage = Nothing
        Me.txtMa.Font = Nothing
        Me.txtMa.Name = "txtMa"
        'lblTen
        Me.lblTen.AccessibleDescription = Nothing
        Me.lblTen.AccessibleName = Nothing
        resources.ApplyResources(Me.lblTen, "lblTen")
        Me.lblTen.Font = Nothing
        Me.lblTen.Name = "lblTen"
        'txtTen
        Me.txtTen.AccessibleDescription = Nothing
        Me.txtTen.AccessibleName = Nothing
        resources.ApplyResources(Me.txtTen, "txtTen")
        Me.txtTen.BackgroundImage = Nothing
        Me.txtTen.Font = Nothing
        Me.txtTen.Name = "txtTen"
        'lblGhiChu
        Me.lblGhiChu.AccessibleDescription = Nothing
        Me.lblGhiChu.AccessibleName = Nothing
        resources.ApplyResources(Me.lblGhiChu, "lblGhiChu")
        Me.lblGhiChu.Font = Nothing
        Me.lblGhiChu.Name = "lblGhiChu"
        'txtGhiChu
        Me.txtGhiChu.AccessibleDescription = Nothing
        Me.txtGhiChu.AccessibleName = Nothing
        resources.ApplyResources(Me.txtGhiChu, "txtGhiChu")
        Me.txtGhiChu.BackgroundImage = Nothing
        Me.txtGhiChu.Font = Nothing
        Me.txtGhiChu.Name = "txtGhiChu"
        'lblDonGia
        Me.lblDonGia.AccessibleDescription = Nothing
        Me.lblDonGia.AccessibleName = Nothing
        resources.ApplyResources(Me.lblDonGia, "lblDonGia")
        Me.lblDonGia.Font = Nothing
        Me.lblDonGia.Name = "lblDonGia"
        'txtDonGia
        Me.txtDonGia.AccessibleDescription = Nothing
        Me.txtDonGia.AccessibleName = Nothing
        resources.ApplyResources(Me.txtDonGia, "txtDonGia")
        Me.txtDonGia.BackgroundImage = Nothing
        Me.txtDonGia.Font = Nothing
        Me.txtDonGia.Name = "txtDonGia"
        'frmBFORoomType
        Me.AcceptButton = Me.cmdOk
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.cmdCancel
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.txtParent)
        Me.Controls.Add(Me.lblParent)
        Me.Controls.Add(Me.txtMa)
        Me.Controls.Add(Me.lblMa)
        Me.Controls.Add(Me.txtTen)
        Me.Controls.Add(Me.lblTen)
        Me.Controls.Add(Me.txtGhiChu)
        Me.Controls.Add(Me.lblGhiChu)
        Me.Controls.Add(Me.txtDonGia)
        Me.Controls.Add(Me.lblDonGia)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdNone)
        Me.Controls.Add(Me.cmdPrint)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBFORoomType"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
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
    Friend WithEvents lblTen As System.Windows.Forms.Label
    Public WithEvents txtTen As System.Windows.Forms.TextBox
    Friend WithEvents lblGhiChu As System.Windows.Forms.Label
    Public WithEvents txtGhiChu As System.Windows.Forms.TextBox
    Friend WithEvents lblDonGia As System.Windows.Forms.Label
    Public WithEvents txtDonGia As System.Windows.Forms.TextBox
End Class
