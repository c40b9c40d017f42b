' Dialog for adding BLIndex entries to the collection set through Col, or, when InputData is
' False, a plain OK/Cancel box. Col and InputData must be set before the form is shown. In input
' mode each saved entry is added to Col and the form stays open for the next one, until cmdNone
' closes it with OK.
Option Strict Off
Option Explicit On 

Friend Class frmIndex
    Inherits System.Windows.Forms.Form
    'biến phụ trách bộ chứa dữ liệu bên ngoài form
    Private mvarCol As BLColIndex
    'dữ liệu cần nhập hay không
    Private mvarInputData As Boolean

    Public Property Col() As BLColIndex
        Get
            Col = mvarCol
        End Get
        Set(ByVal Value As BLColIndex)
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

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' mvarCol is read here, so Col must be set whenever InputData is True. The entry is added
        ' to Col only if Save returns True.
        If InputData Then
            Dim objItem As BLIndex = New BLIndex
            objItem.SetControlToObject(Me)
            objItem.TakeObject()
            objItem.DBWork = mvarCol.DBWork
            objItem.TableName = mvarCol.TableName
            If objItem.Save() Then
                mvarCol.Add(objItem)
                'cho nhap da lieu moi
                Me.txtTen.Text = ""
                Me.txtTen.Select()
                'khoa nut Ghi
                Me.cmdOK.Enabled = False
                Me.cmdCancel.Enabled = False
            End If
            objItem = Nothing
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub cmdNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmIndex_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Unlike frmData1, cmdOK is not disabled here, so it starts enabled until txtTen's text
        ' first changes.
        cmdOK.NotifyDefault(True)
        If mvarInputData Then
            cmdNone.Enabled = True
            cmdNone.Visible = True
        Else
            cmdNone.Enabled = False
            cmdNone.Visible = False
            ' cmdOK must take cmdCancel's position before cmdCancel moves into the slot left by
            ' the hidden cmdNone.
            cmdOK.Location = cmdCancel.Location
            cmdCancel.Location = cmdNone.Location
        End If
    End Sub

    Private Sub txtTen_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTen.TextChanged
        ' A name that trims to empty, such as "   ", keeps cmdOK disabled.
        Me.cmdOK.Enabled = (txtTen.Text.Trim <> "")
    End Sub
End Class
