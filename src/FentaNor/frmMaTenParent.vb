''' <summary>
''' A dialog for entering a code and name pair (txtMa, txtTen), which can also serve as a plain
''' confirm box. When InputData is set, OK builds a BLMaTenParent from the controls, links it to
''' mObject's ID, saves it and adds it to Col, and the form stays open for the next entry. Otherwise
''' OK just closes the dialog. Callers must set InputData before the form loads, since Load uses it
''' to lay out the buttons. In input mode Col must also be set before OK is pressed.
''' </summary>
Friend Class frmMaTenParent
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Private mvarCol As BLColMaTenParent
    Public Property Col() As BLColMaTenParent
        Get
            Col = mvarCol
        End Get
        Set(ByVal Value As BLColMaTenParent)
            mvarCol = Value
        End Set
    End Property

    Private mvarInputData As Boolean
    Public Property InputData() As Boolean
        Get
            InputData = mvarInputData
        End Get
        Set(ByVal Value As Boolean)
            mvarInputData = Value
        End Set
    End Property
    Private mvarObjParent As BLMaTenParent
    Public Property mObject() As BLMaTenParent
        Get
            mObject = mvarObjParent
        End Get
        Set(ByVal value As BLMaTenParent)
            mvarObjParent = value
        End Set
    End Property


    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim objT As BLMaTenParent

        ' In input mode a successful save clears the fields and disables OK and Cancel instead of
        ' closing, so several records can be entered in a row.
        If mvarInputData Then
            objT = New BLMaTenParent
            objT.SetControlToObject(Me)
            objT.TakeObject()
            objT.DBWork = mvarCol.DBWork
            objT.TableName = mvarCol.TableName
            ' mObject is optional, and without it Parent keeps whatever value TakeObject left.
            If Not mObject Is Nothing Then
                objT.Parent = mObject.ID
            End If
            ' Only a successful save adds the object to Col and clears the controls, so after a
            ' failure the typed values remain for correction.
            If objT.Save() Then
                mvarCol.Add(objT)
                objT.ResetControls(Me)
                cmdOK.Enabled = False
                cmdCancel.Enabled = False
                txtMa.Select()
            End If
            objT = Nothing
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub cmdNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmMaTenParent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shows OK as the default button.
        cmdOK.NotifyDefault(True)
        If mvarInputData Then
            cmdNone.Enabled = True
            cmdNone.Visible = True
        Else
            cmdNone.Enabled = False
            cmdNone.Visible = False
            ' With None hidden, OK moves into Cancel's slot and Cancel into None's, closing the
            ' gap.
            cmdOK.Location = cmdCancel.Location
            cmdCancel.Location = cmdNone.Location
        End If
    End Sub

    Private Sub txtMa_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMa.TextChanged, txtTen.TextChanged
        ' Shared by both text boxes, this enables OK when either trimmed field has text, so "  "
        ' in both keeps it disabled.
        cmdOK.Enabled = (txtMa.Text.Trim <> "" Or txtTen.Text.Trim <> "")
    End Sub

End Class
