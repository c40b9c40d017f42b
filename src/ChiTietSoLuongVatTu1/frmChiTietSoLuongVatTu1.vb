''' <summary>
''' Dialog for one goods line. With InputData each OK adds the line to Col (saving it when
''' Col.IsSaveInput) and starts a blank one; Done closes with OK. Otherwise OK closes with OK.
''' </summary>
Friend Class frmChiTietSoLuongVatTu1
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboVatTu As New ComboBox
    Friend WithEvents dtpNgayThang As New DateTimePicker
    Friend WithEvents txtSoLuong As New TextBox
    Friend WithEvents cmdOk As New Button
    Friend WithEvents cmdCancel As New Button
    Friend WithEvents cmdNone As New Button

    ''' <summary>
    ''' Col is read only in input mode, so it must be set whenever InputData is True.
    ''' </summary>
    Public Col As BLColChiTietSoLuongVatTu1
    Public InputData As Boolean
    ''' <summary>
    ''' In edit mode this is the caller's line itself. In input mode it is replaced by a fresh line
    ''' after each OK.
    ''' </summary>
    Public mObject As BLChiTietSoLuongVatTu1

    Public Sub New()
        Me.Name = "frmChiTietSoLuongVatTu1"
        cboVatTu.Name = "cboVatTu" : dtpNgayThang.Name = "dtpNgayThang" : txtSoLuong.Name = "txtSoLuong"
        cmdOk.Name = "cmdOk" : cmdCancel.Name = "cmdCancel" : cmdNone.Name = "cmdNone"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(360, 150)
        ' The labels sit at y = 12, 42 and 72, plus 3 for alignment. These rows match the picker,
        ' combo box and text box placed below.
        Dim y As Integer = 12
        For Each lbl As String In New String() {"Ngày tháng", "Tên", "Số lượng"}
            Controls.Add(New Label With {.Text = lbl, .Location = New Point(12, y + 3), .AutoSize = True})
            y += 30
        Next
        dtpNgayThang.Location = New Point(100, 12) : dtpNgayThang.Width = 248
        dtpNgayThang.Format = DateTimePickerFormat.Short
        cboVatTu.Location = New Point(100, 42) : cboVatTu.Width = 248
        cboVatTu.DropDownStyle = ComboBoxStyle.DropDownList
        txtSoLuong.Location = New Point(100, 72) : txtSoLuong.Width = 100
        cmdOk.Text = "&OK" : cmdOk.Location = New Point(110, 112)
        cmdCancel.Text = "&Cancel" : cmdCancel.Location = New Point(190, 112)
        cmdNone.Text = "&Done" : cmdNone.Location = New Point(270, 112)
        Controls.AddRange(New Control() {dtpNgayThang, cboVatTu, txtSoLuong, cmdOk, cmdCancel, cmdNone})
        Me.AcceptButton = cmdOk
        Me.CancelButton = cmdCancel
    End Sub

    Friend Sub PrepareControls(ByVal mColVatTu As DorriVan.BLColVatTu1)
        ' If no collection is given, the combo box stays empty, and TakeObject then refuses every
        ' OK.
        If Not mColVatTu Is Nothing Then mColVatTu.ShowToComboBox(cboVatTu)
    End Sub

    Friend Sub ShowObject()
        ' The picker throws on a date below MinDate, so such dates are shown as today.
        dtpNgayThang.Value = IIf(mObject.NgayThang < dtpNgayThang.MinDate, Date.Today, mObject.NgayThang)
        ' The selection is cleared first, so a goods ID with no match leaves nothing selected.
        ' Items are late-bound and must expose an ID member.
        cboVatTu.SelectedIndex = -1
        For i As Integer = 0 To cboVatTu.Items.Count - 1
            If cboVatTu.Items(i).ID = mObject.VatTu Then cboVatTu.SelectedIndex = i
        Next
        txtSoLuong.Text = mObject.SoLuong.ToString
    End Sub

    Private Function TakeObject() As Boolean
        Try
            ' With no goods chosen, OK does nothing and shows no message.
            If cboVatTu.SelectedItem Is Nothing Then Return False
            mObject.VatTu = cboVatTu.SelectedItem.ID
            mObject.TenVatTu = cboVatTu.SelectedItem.ToString
            mObject.NgayThang = dtpNgayThang.Value.Date
            ' An empty box gives 0. Text that CDbl cannot parse throws, the error is shown, and
            ' False is returned. Fields assigned above keep their new values.
            mObject.SoLuong = If(txtSoLuong.Text.Trim <> "", CDbl(txtSoLuong.Text.Trim), 0)
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOk.Click
        If Not TakeObject() Then Exit Sub
        If InputData Then
            ' The line is added to Col whatever Save returns.
            If Col.IsSaveInput Then mObject.Save()
            Col.Add(mObject)
            ' The new line gets its connection, table and title from Col, and its date defaults to
            ' today.
            mObject = Col.NewObject()
            ShowObject()
            ' Once a line has been added, the dialog can close only through Done, which returns
            ' OK.
            cmdCancel.Enabled = False
        Else
            DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub cmdNone_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNone.Click
        ' Done does not run TakeObject, so values typed but not confirmed with OK are dropped.
        DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub frm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Done appears only in input mode. In edit mode, OK closes the dialog.
        cmdNone.Visible = InputData
    End Sub
End Class
