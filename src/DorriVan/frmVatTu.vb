' Dialog for entering or confirming item records, with its mode set through InputData before it is
' shown. In input mode each OK press builds a BLVatTu from the controls, tags it with NhomHang and
' Col's storage settings, and saves it; on success the object joins Col and the form resets for
' the next entry, and None closes with OK. In the other mode OK simply closes with OK.
Option Strict Off
Option Explicit On 

Imports BERPLibrary05
Imports FentaNor

Partial Friend Class frmVatTu
    Inherits System.Windows.Forms.Form
    Private mvarCol As BLColVatTu
    Private mvarInputData As Boolean
    Private mvarNhomHang As FentaNor.BLMaTenParent

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Function CheckValid() As Boolean
        CheckValid = True
    End Function
    Public Property Col() As BLColVatTu
        Get
            Col = mvarCol
        End Get
        Set(ByVal Value As BLColVatTu)
            mvarCol = Value
        End Set
    End Property
    Public Property InputData() As Boolean
        Get
            InputData = mvarInputData
        End Get
        Set(ByVal Value As Boolean)
            mvarInputData = Value
        End Set
    End Property
    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        If CheckValid() = False Then Exit Sub
        If mvarInputData Then
            Dim obj As New BLVatTu
            obj.NhomHang = mvarNhomHang
            obj.SetControlToObject(Me)
            obj.TakeObject()
            ' Save uses the collection's DBWork and TableName, so Col must be set before OK is
            ' pressed in input mode, or this line fails on Nothing.
            obj.DBWork = mvarCol.DBWork
            obj.TableName = mvarCol.TableName
            ' If Save fails, the object is discarded, Col is unchanged and the entered values stay
            ' on the form.
            If obj.Save() Then
                mvarCol.Add(obj)
                obj.ResetControls(Me)
                ' OK stays disabled after each save until the TextChanged handler sees a non-blank
                ' code and name again.
                cmdOk.Enabled = False
                txtMa.Select()
            End If
            obj = Nothing
        Else
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub cmdNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmVatTu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdOk.NotifyDefault(True)
        cmdOk.Enabled = False
        If mvarInputData Then
            cmdNone.Enabled = True
            cmdNone.Visible = True
        Else
            cmdNone.Enabled = False
            cmdNone.Visible = False
            ' OK takes Cancel's position before Cancel moves into None's, so Cancel's old location
            ' is read before it changes.
            cmdOk.Location = cmdCancel.Location
            cmdCancel.Location = cmdNone.Location
        End If
    End Sub


    Public Property NhomHang() As FentaNor.BLMaTenParent
        Get
            NhomHang = mvarNhomHang
        End Get
        Set(ByVal Value As FentaNor.BLMaTenParent)
            mvarNhomHang = Value
        End Set
    End Property

    ''' <summary>
    ''' Both text boxes share this handler, and whitespace-only entries count as empty, so a code of
    ''' "  " keeps OK disabled.
    ''' </summary>
    Private Sub txtMa_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTen.TextChanged, txtMa.TextChanged
        If txtMa.Text.Trim <> "" And txtTen.Text.Trim <> "" Then
            cmdOk.Enabled = True
        Else
            cmdOk.Enabled = False
        End If
    End Sub
End Class
