Imports FentaNor
Namespace BHMFolio
''' <summary>
''' Edits one folio line (BFOFolio.Show) or, in input mode, takes new lines into Col one after the
''' other (BFOColFolio.InputData), saving each when IsSaveInput is set, with UserLogin as its user
''' and on Col's group folio (ObjectParent) when Col has one.
''' </summary>
Public Class frmFolio
    ''' <summary>
    ''' The line shown and read back by the form. In input mode it is replaced by a new BFOFolio
    ''' after each accepted line, so the caller should read Col rather than this property.
    ''' </summary>
    Public Property mObject As BFOFolio
    ''' <summary>
    ''' Read only by SetStatusControls, so it must be set before that call to take effect.
    ''' </summary>
    Public Property IsCorrection As Boolean
    Public Property InputData As Boolean
    Public Property IsSaveInput As Boolean
    Public Property Col As BFOColFolio
    Public Property UserLogin As BNH_SECURYTY05.BSNguoiDung

    Public Function PrepareControls() As Boolean
        ' cmdNone is the only way to end an input run with OK, because cmdOK in input mode keeps
        ' the form open for the next line.
        cmdNone.Visible = InputData
        Return True
    End Function

    Public Function ShowObject() As Boolean
        Try
            With mObject
                ' A date of 1/1/1900 marks a line with no date yet, so the box offers the current
                ' time instead.
                txtNgayThang.Text = IIf(.NgayThang <> #1/1/1900#, .NgayThang, Now)
                txtMa.Text = .Ma
                txtMaTK.Text = .MaTK
                txtSoPhong.Text = .SoPhong
                txtDienGiai.Text = .DienGiai
                txtDonVi.Text = .DonVi
                txtSoLuong.Text = .SoLuong
                txtDonGia.Text = .DonGia
                txtThanhTien.Text = .ThanhTien
                txtThanhTien1.Text = .ThanhTien1
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A correction line keeps the amounts and account of the line it reverses; only its text and
    ''' voucher may change.
    ''' </summary>
    Public Function SetStatusControls() As Boolean
        ' ReadOnly follows IsCorrection both ways, so calling again with IsCorrection False makes
        ' these boxes editable again.
        For Each c As TextBox In New TextBox() {txtMaTK, txtSoLuong, txtDonGia, txtThanhTien, txtThanhTien1}
            c.ReadOnly = IsCorrection
        Next
        Return True
    End Function

    Private Function TakeObject() As Boolean
        Try
            With mObject
                ' CDate throws on text it cannot read as a date. The handler below shows the
                ' message and returns False, so cmdOK leaves the dialog open with the entries
                ' intact.
                .NgayThang = CDate(txtNgayThang.Text.Trim)
                ' The creation date is filled only while it still holds the 1/1/1900 marker, so
                ' later edits of NgayThang do not move it.
                If .DateCreate = #1/1/1900# Then .DateCreate = .NgayThang
                .Ma = txtMa.Text.Trim
                .MaTK = txtMaTK.Text.Trim
                .SoPhong = txtSoPhong.Text.Trim
                .DienGiai = txtDienGiai.Text.Trim
                .DonVi = txtDonVi.Text.Trim
                .SoLuong = Num(txtSoLuong)
                .DonGia = Num(txtDonGia)
                .ThanhTien = Num(txtThanhTien)
                .ThanhTien1 = Num(txtThanhTien1)
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A blank box counts as 0, and any other text goes through CDbl. For example, " 12.5 " gives
    ''' 12.5, while "abc" throws into the caller's handler.
    ''' </summary>
    Private Function Num(ByVal t As TextBox) As Double
        Return If(t.Text.Trim = "", 0, CDbl(t.Text.Trim))
    End Function

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        If Not TakeObject() Then Exit Sub
        ' In edit mode OK only closes the dialog; the caller decides whether to save.
        If Not InputData Then
            DialogResult = DialogResult.OK
            Exit Sub
        End If
        ' The new line takes Col's connections, data method and title, so Save writes to the same
        ' database as the collection.
        mObject.DBWork = Col.DBWork
        mObject.ACCWork = Col.ACCWork
        mObject.DataIOMethod = Col.DataIOMethod
        mObject.Title = Col.Title
        If UserLogin IsNot Nothing Then mObject.NguoiDung = UserLogin
        If Col.ObjectParent IsNot Nothing Then
            mObject.Parent = Col.ObjectParent.ID
            mObject.InHouse = Col.ObjectParent.InHouse
        End If
        ' A failed save exits before Col.Add, so the line is neither added nor cleared and can be
        ' corrected and retried.
        If IsSaveInput AndAlso Not mObject.Save() Then Exit Sub
        Col.Add(mObject)
        ' A fresh object on Col's table is shown for the next entry; the line just added stays in
        ' Col.
        mObject = New BFOFolio(Col.TableName)
        ShowObject()
    End Sub

    Private Sub cmdNone_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNone.Click
        DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub
End Class
End Namespace
