Namespace BHMFolio
''' <summary>
''' The VAT invoice screen. BFOInvoiceVAT.ShowObject writes the values into the controls; OK reads
''' them back into mObject and closes, and the caller saves.
''' </summary>
Public Class frmInvoiceVAT
    Public Property mObject As BFOInvoiceVAT
    Public Property UserLogin As BNH_SECURYTY05.BSNguoiDung

    Public Function PrepareControls() As Boolean
        cboNguoiDung.Items.Clear()
        ' The invoice's own user and the logged-in user are listed, trimmed, each name at most
        ' once; Nothing or blank users are skipped. When both carry the name "ann", the list gets
        ' one item.
        For Each u As BNH_SECURYTY05.BSNguoiDung In New BNH_SECURYTY05.BSNguoiDung() {mObject.NguoiDung, UserLogin}
            If u IsNot Nothing AndAlso u.UserName.Trim <> "" AndAlso Not cboNguoiDung.Items.Contains(u.UserName.Trim) Then cboNguoiDung.Items.Add(u.UserName.Trim)
        Next
        Return True
    End Function

    ''' <summary>
    ''' A cancelled invoice cannot be changed.
    ''' </summary>
    Public Function SetStatusControls() As Boolean
        ' With OK disabled TakeObject never runs, so nothing on screen reaches a cancelled
        ' invoice; Cancel still closes the dialog.
        cmdOK.Enabled = mObject.Status <> BFOInvoiceVAT.TypeStatusInvoice.Cancellation
        txtTGTN.ReadOnly = True
        Return True
    End Function

    ''' <summary>
    ''' Blank gives 0, and other text goes through CDbl, which throws into TakeObject's handler. The
    ''' Double is then converted implicitly to each target property's type.
    ''' </summary>
    Private Function Num(ByVal t As TextBox) As Double
        Return If(t.Text.Trim = "", 0, CDbl(t.Text.Trim))
    End Function

    Private Function TakeObject() As Boolean
        Try
            With mObject
                .So = txtSo.Text.Trim
                .NgayThang = CDate(txtNgayThang.Text.Trim)
                .ParentRoot = Num(txtParentRoot)
                .GuestName = txtGuestName.Text.Trim
                .Company = txtCompany.Text.Trim
                .Address = txtAddress.Text.Trim
                .VATCode = txtVATCode.Text.Trim
                .SoTien = Num(txtSoTien)
                .PTThanhToan = txtPTThanhToan.Text.Trim
                .DVTienTe = Num(txtDVTienTe)
                .Folio = Num(txtFolio)
                .GroupMe = Num(txtGroupMe)
                .InHouse = Num(txtInHouse)
                ' Status is read as a number, so the box must hold the numeric value of a
                ' TypeStatusInvoice member.
                .Status = Num(txtStatus)
                .FlagType = Num(txtFlagType)
                .IsContinue = chkIsContinue.Checked
                .CapDo = Num(txtCapDo)
                ' On OK the logged-in user, when there is one, replaces the invoice's user;
                ' otherwise the stored user is kept.
                If UserLogin IsNot Nothing Then .NguoiDung = UserLogin
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        ' When TakeObject fails on a bad date or number, DialogResult stays unset and the dialog
        ' stays open.
        If TakeObject() Then DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub
End Class
End Namespace
