Namespace QuaveTec
Partial Class frmPayment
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
    Public WithEvents txtSoTienVND As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents txtLocalCurrency As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents txtCCNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPayment))
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdNone = New System.Windows.Forms.Button
        Me.lblPaymentBy = New System.Windows.Forms.Label
        Me.cboPaymentBy = New System.Windows.Forms.ComboBox
        Me.lblSoTien = New System.Windows.Forms.Label
        Me.txtSoTien = New System.Windows.Forms.TextBox
        Me.lblFlagType = New System.Windows.Forms.Label
        Me.txtFlagType = New System.Windows.Forms.TextBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.lblCCMadeBy = New System.Windows.Forms.Label
        Me.cboCCMadeBy = New System.Windows.Forms.ComboBox
        Me.txtExchangeRate = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboDonViTienTe = New System.Windows.Forms.ComboBox
        Me.txtSoTienVND = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtLocalCurrency = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtCCNumber = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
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
        'lblPaymentBy
        '
        resources.ApplyResources(Me.lblPaymentBy, "lblPaymentBy")
        Me.lblPaymentBy.Name = "lblPaymentBy"
        '
        'cboPaymentBy
        '
        Me.cboPaymentBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboPaymentBy, "cboPaymentBy")
        Me.cboPaymentBy.Name = "cboPaymentBy"
        '
        'lblSoTien
        '
        resources.ApplyResources(Me.lblSoTien, "lblSoTien")
        Me.lblSoTien.Name = "lblSoTien"
        '
        'txtSoTien
        '
        resources.ApplyResources(Me.txtSoTien, "txtSoTien")
        Me.txtSoTien.Name = "txtSoTien"
        '
        'lblFlagType
        '
        resources.ApplyResources(Me.lblFlagType, "lblFlagType")
        Me.lblFlagType.Name = "lblFlagType"
        '
        'txtFlagType
        '
        resources.ApplyResources(Me.txtFlagType, "txtFlagType")
        Me.txtFlagType.Name = "txtFlagType"
        '
        'lblStatus
        '
        resources.ApplyResources(Me.lblStatus, "lblStatus")
        Me.lblStatus.Name = "lblStatus"
        '
        'txtStatus
        '
        resources.ApplyResources(Me.txtStatus, "txtStatus")
        Me.txtStatus.Name = "txtStatus"
        '
        'lblCCMadeBy
        '
        resources.ApplyResources(Me.lblCCMadeBy, "lblCCMadeBy")
        Me.lblCCMadeBy.Name = "lblCCMadeBy"
        '
        'cboCCMadeBy
        '
        Me.cboCCMadeBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboCCMadeBy, "cboCCMadeBy")
        Me.cboCCMadeBy.Name = "cboCCMadeBy"
        '
        'txtExchangeRate
        '
        resources.ApplyResources(Me.txtExchangeRate, "txtExchangeRate")
        Me.txtExchangeRate.Name = "txtExchangeRate"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cboDonViTienTe
        '
        Me.cboDonViTienTe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboDonViTienTe, "cboDonViTienTe")
        Me.cboDonViTienTe.Name = "cboDonViTienTe"
        '
        'txtSoTienVND
        '
        resources.ApplyResources(Me.txtSoTienVND, "txtSoTienVND")
        Me.txtSoTienVND.Name = "txtSoTienVND"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtLocalCurrency
        '
        resources.ApplyResources(Me.txtLocalCurrency, "txtLocalCurrency")
        Me.txtLocalCurrency.Name = "txtLocalCurrency"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtCCNumber
        '
        resources.ApplyResources(Me.txtCCNumber, "txtCCNumber")
        Me.txtCCNumber.Name = "txtCCNumber"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'frmPayment
        '
        Me.AcceptButton = Me.cmdOk
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.cmdCancel
        Me.Controls.Add(Me.txtCCNumber)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtLocalCurrency)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtSoTienVND)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboDonViTienTe)
        Me.Controls.Add(Me.txtExchangeRate)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblPaymentBy)
        Me.Controls.Add(Me.txtSoTien)
        Me.Controls.Add(Me.lblSoTien)
        Me.Controls.Add(Me.txtFlagType)
        Me.Controls.Add(Me.lblFlagType)
        Me.Controls.Add(Me.txtStatus)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lblCCMadeBy)
        Me.Controls.Add(Me.cboPaymentBy)
        Me.Controls.Add(Me.cboCCMadeBy)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdNone)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPayment"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents cmdNone As System.Windows.Forms.Button
    Friend WithEvents lblPaymentBy As System.Windows.Forms.Label
    Public WithEvents cboPaymentBy As System.Windows.Forms.ComboBox
    Friend WithEvents lblSoTien As System.Windows.Forms.Label
    Public WithEvents txtSoTien As System.Windows.Forms.TextBox
    Friend WithEvents lblFlagType As System.Windows.Forms.Label
    Public WithEvents txtFlagType As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents lblCCMadeBy As System.Windows.Forms.Label
    Public WithEvents cboCCMadeBy As System.Windows.Forms.ComboBox
    Public WithEvents txtExchangeRate As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents cboDonViTienTe As System.Windows.Forms.ComboBox
End Class
End Namespace
