<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmData1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdNone As System.Windows.Forms.Button
    Friend WithEvents lblParent As System.Windows.Forms.Label
    Public WithEvents txtParent As System.Windows.Forms.TextBox
    Friend WithEvents lblSo1 As System.Windows.Forms.Label
    Public WithEvents txtSo1 As System.Windows.Forms.TextBox
    Friend WithEvents lblSo2 As System.Windows.Forms.Label
    Public WithEvents txtSo2 As System.Windows.Forms.TextBox
    Friend WithEvents lblTen As System.Windows.Forms.Label
    Public WithEvents txtTen As System.Windows.Forms.TextBox
    Friend WithEvents lblGhiChu As System.Windows.Forms.Label
    Public WithEvents txtGhiChu As System.Windows.Forms.TextBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmData1))
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdNone = New System.Windows.Forms.Button
        Me.lblParent = New System.Windows.Forms.Label
        Me.txtParent = New System.Windows.Forms.TextBox
        Me.lblSo1 = New System.Windows.Forms.Label
        Me.txtSo1 = New System.Windows.Forms.TextBox
        Me.lblSo2 = New System.Windows.Forms.Label
        Me.txtSo2 = New System.Windows.Forms.TextBox
        Me.lblTen = New System.Windows.Forms.Label
        Me.txtTen = New System.Windows.Forms.TextBox
        Me.lblGhiChu = New System.Windows.Forms.Label
        Me.txtGhiChu = New System.Windows.Forms.TextBox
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
        'lblSo1
        '
        resources.ApplyResources(Me.lblSo1, "lblSo1")
        Me.lblSo1.Name = "lblSo1"
        '
        'txtSo1
        '
        resources.ApplyResources(Me.txtSo1, "txtSo1")
        Me.txtSo1.Name = "txtSo1"
        '
        'lblSo2
        '
        resources.ApplyResources(Me.lblSo2, "lblSo2")
        Me.lblSo2.Name = "lblSo2"
        '
        'txtSo2
        '
        resources.ApplyResources(Me.txtSo2, "txtSo2")
        Me.txtSo2.Name = "txtSo2"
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
        'frmData1
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.txtParent)
        Me.Controls.Add(Me.lblParent)
        Me.Controls.Add(Me.txtSo1)
        Me.Controls.Add(Me.lblSo1)
        Me.Controls.Add(Me.txtSo2)
        Me.Controls.Add(Me.lblSo2)
        Me.Controls.Add(Me.txtTen)
        Me.Controls.Add(Me.lblTen)
        Me.Controls.Add(Me.txtGhiChu)
        Me.Controls.Add(Me.lblGhiChu)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdNone)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmData1"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
