Partial Class frmInputData1Combo
    Inherits System.Windows.Forms.Form

    Public WithEvents lblCombo1 As Label
    Public WithEvents cboCombo1 As ComboBox
    Public WithEvents cmdOK As Button
    Public WithEvents cmdCancel As Button

    Private Sub InitializeComponent()
        Me.lblCombo1 = New Label With {.Location = New Point(12, 15), .AutoSize = True}
        Me.cboCombo1 = New ComboBox With {.Location = New Point(100, 12), .Size = New Size(200, 21), .TabIndex = 0, .DropDownStyle = ComboBoxStyle.DropDownList}
        Me.cmdOK = New Button With {.Text = "Đồng ý", .Location = New Point(154, 45), .Size = New Size(70, 25), .TabIndex = 1, .DialogResult = DialogResult.OK}
        Me.cmdCancel = New Button With {.Text = "Hủy", .Location = New Point(230, 45), .Size = New Size(70, 25), .TabIndex = 2, .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {lblCombo1, cboCombo1, cmdOK, cmdCancel})
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
        Me.ClientSize = New Size(314, 82)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
