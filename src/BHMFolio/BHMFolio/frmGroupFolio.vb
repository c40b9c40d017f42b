Namespace BHMFolio
''' <summary>
''' The group folio screen. BFOGroupFolio binds the controls itself (SetControlToObject) and shows
''' its values; the form fills the lists, reads the values back on OK and, in input mode, adds each
''' new group folio to Col, saving it when IsSaveInput is set, with UserLogin as its user.
''' </summary>
Public Class frmGroupFolio
    Public Property mObject As BFOGroupFolio
    Public Property InputData As Boolean
    Public Property IsSaveInput As Boolean
    Public Property Col As BFOColGroupFolio
    Public Property UserLogin As BNH_SECURYTY05.BSNguoiDung

    Public Function PrepareControls() As Boolean
        cmdNone.Visible = InputData
        If lvColFolios.Columns.Count = 0 Then
            For Each s As String In New String() {"Date", "Voucher", "Description", "Price", "Quantity", "Amount"}
                lvColFolios.Columns.Add(s, 90)
            Next
            For Each s As String In New String() {"Date", "Room", "Payment", "Amount", "User"}
                lvColPayments.Columns.Add(s, 100)
            Next
        End If
        If UserLogin IsNot Nothing Then mObject.NguoiDung = UserLogin
        cboNguoiDung.Items.Clear()
        If mObject.NguoiDung.UserName <> "" Then cboNguoiDung.Items.Add(mObject.NguoiDung.UserName)
        Return True
    End Function

    Public Function SetStatusControls() As Boolean
        txtTongSoDaTT.ReadOnly = True
        txtTGTN.ReadOnly = True
        Return True
    End Function

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        If Not mObject.TakeObject() Then Exit Sub
        If mObject.DateCreate = Date.MinValue Then mObject.DateCreate = CDate(mObject.NgayThang)
        If Not InputData Then
            DialogResult = DialogResult.OK
            Exit Sub
        End If
        mObject.DBWork = Col.DBWork
        mObject.ACCWork = Col.ACCWork
        mObject.DataIOMethod = Col.DataIOMethod
        mObject.Title = Col.Title
        If IsSaveInput AndAlso Not mObject.Save() Then Exit Sub
        Col.Add(mObject)
        mObject = New BFOGroupFolio(Col.TableName)
        mObject.SetControlToObject(Me)
        PrepareControls()
        mObject.ShowObject()
    End Sub

    Private Sub cmdNone_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNone.Click
        DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub
End Class
End Namespace
