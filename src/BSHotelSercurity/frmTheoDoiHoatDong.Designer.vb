Partial Class frmTheoDoiHoatDong
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblTableID As Label
    Friend WithEvents lblActionID As Label
    Friend WithEvents lblObjectID As Label
    Public WithEvents txtTableID As TextBox
    Public WithEvents txtActionID As TextBox
    Public WithEvents txtObjectID As TextBox
    Public WithEvents cmdOK As Button
    Public WithEvents cmdCancel As Button
    Public WithEvents cmdNone As Button
    Public WithEvents cmdPrint As Button

    Private Sub InitializeComponent()
        Me.lblTableID = New Label With {.Text = "Bảng:", .Location = New Point(12, 15), .AutoSize = True}
        Me.lblActionID = New Label With {.Text = "Hoạt động:", .Location = New Point(12, 41), .AutoSize = True}
        Me.lblObjectID = New Label With {.Text = "Đối tượng:", .Location = New Point(12, 67), .AutoSize = True}
        Me.txtTableID = New TextBox With {.Location = New Point(100, 12), .Size = New Size(200, 20), .TabIndex = 0}
        Me.txtActionID = New TextBox With {.Location = New Point(100, 38), .Size = New Size(200, 20), .TabIndex = 1}
        Me.txtObjectID = New TextBox With {.Location = New Point(100, 64), .Size = New Size(200, 20), .TabIndex = 2}
        Me.cmdPrint = New Button With {.Text = "In", .Location = New Point(12, 100), .Size = New Size(65, 25), .TabIndex = 3}
        Me.cmdOK = New Button With {.Text = "Đồng ý", .Location = New Point(93, 100), .Size = New Size(65, 25), .TabIndex = 4}
        Me.cmdCancel = New Button With {.Text = "Hủy", .Location = New Point(164, 100), .Size = New Size(65, 25), .TabIndex = 5, .DialogResult = DialogResult.Cancel}
        Me.cmdNone = New Button With {.Text = "Bỏ qua", .Location = New Point(235, 100), .Size = New Size(65, 25), .TabIndex = 6}
        Me.Controls.AddRange(New Control() {lblTableID, lblActionID, lblObjectID, txtTableID, txtActionID, txtObjectID, cmdPrint, cmdOK, cmdCancel, cmdNone})
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
        Me.ClientSize = New Size(314, 137)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Theo dõi hoạt động"
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
