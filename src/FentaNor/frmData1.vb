' Dialog that either saves new BLData1 records one at a time into the collection set through Col,
' or, when InputData is False, only confirms or cancels. Callers must set Col and InputData before
' showing it: Load reads InputData to arrange the buttons, and cmdOk reads Col for each new item's
' DBWork and TableName.
Option Strict Off
Option Explicit On 
Friend Class frmData1
    Inherits System.Windows.Forms.Form
    'biến phụ trách bộ chứa dữ liệu bên ngoài form
    Private mvarCol As BLColData1
    'dữ liệu cần nhập hay không
    Private mvarInputData As Boolean
    'Hàm kiểm tra dữ liệu nhập vào ở form
    Private Function CheckValid() As Boolean
        Dim varRet As Boolean = True

        Return varRet
    End Function

    Public Property Col() As BLColData1
        Get
            Col = mvarCol
        End Get
        Set(ByVal Value As BLColData1)
            mvarCol = Value
        End Set
    End Property
    'xác định có cần nhập dữ liệu hay không
    Public Property InputData() As Boolean
        Get
            InputData = mvarInputData
        End Get
        Set(ByVal Value As Boolean)
            mvarInputData = Value
        End Set
    End Property

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        If CheckValid() = False Then Exit Sub

        ' In input mode the item is filled from the controls and saved, and it is added to Col
        ' only when Save returns True. If Save fails, the entered values stay on screen.
        If mvarInputData Then
            Dim objItem As BLData1 = New BLData1
            objItem.SetControlToObject(Me)
            objItem.TakeObject()
            objItem.DBWork = mvarCol.DBWork
            objItem.TableName = mvarCol.TableName
            If objItem.Save() Then
                mvarCol.Add(objItem)
                'xoa du lieu de cho nhap da lieu moi
                objItem.ResetControls(Me)
                'khoa nut Ghi
                Me.cmdOk.Enabled = False
                ' Nothing here re-enables cmdCancel, so after the first successful save the form
                ' stays open for more records and cmdNone is the button left for closing it.
                Me.cmdCancel.Enabled = False
                txtSo1.Select()
            End If
            objItem = Nothing
        Else
            ' Without input mode no record is built, and the caller only gets OK.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub cmdNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmData1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdOk.NotifyDefault(True)
        'khoa nut Ghi
        Me.cmdOk.Enabled = False

        If mvarInputData Then
            cmdNone.Enabled = True
            cmdNone.Visible = True
        Else
            cmdNone.Enabled = False
            cmdNone.Visible = False
            ' The order matters: cmdOk takes cmdCancel's old position before cmdCancel moves into
            ' the hidden cmdNone's slot.
            cmdOk.Location = cmdCancel.Location
            cmdCancel.Location = cmdNone.Location
        End If
    End Sub

    Private Sub txtTen_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTen.TextChanged
        ' Text that is only whitespace, such as "  ", trims to empty and keeps cmdOk disabled.
        Me.cmdOk.Enabled = (txtTen.Text.Trim <> "")
    End Sub
End Class
