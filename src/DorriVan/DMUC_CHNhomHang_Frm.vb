' Dialog that edits one DMUC_CHNhomHang_Cls record. ShowObject copies the object's fields into the
' text boxes, and TakeObject copies them back. cmdOk_Click checks the object with CheckValid, then
' either closes with OK or, when InputData is True, adds the object to Col and starts a fresh one
' so the user can keep entering records. The caller should set Col, mObject, InputData,
' IsSaveInput and mObjectParent before showing the form, because Load reads InputData to lay out
' the buttons. The shared text-box handlers give yellow focus highlighting, make Enter act as Tab,
' and enable OK once text is typed.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms


Friend Class DMUC_CHNhomHang_Frm
    Inherits System.Windows.Forms.Form
    Private mvarCol As DMUC_CHNhomHang_Coll
    ''' <summary>
    ''' Created up front so the handlers that test IsReadOnly have an object before mObject is
    ''' assigned; in input mode it is replaced after each accepted entry.
    ''' </summary>
    Private mvarObjCurrent As New DMUC_CHNhomHang_Cls
    Private mvarInputData As Boolean
    ''' <summary>
    ''' Read only in input mode, where it decides whether Save runs before the object is added to
    ''' the collection.
    ''' </summary>
    Private mvarIsSaveInput As Boolean
    Public mObjectParent As DMUC_CHNhomHang_Cls

    Public Property IsSaveInput() As Boolean
        Get
            IsSaveInput = mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property


    Public Property mObject() As DMUC_CHNhomHang_Cls
        Get
            mObject = mvarObjCurrent
        End Get
        Set(ByVal Value As DMUC_CHNhomHang_Cls)
            mvarObjCurrent = Value
        End Set
    End Property


    ''' <summary>
    ''' A read-only object gives a stop message and False. Any exception is shown and also gives
    ''' False, so cmdOk_Click stops without taking the text boxes.
    ''' </summary>
    Private Function CheckValid() As Boolean

        Try
            If mvarObjCurrent.IsReadOnly Then
                MessageBox.Show("Object is Read Only!", mvarObjCurrent.Title, _
                    MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Return False
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        End Try
    End Function


    Public Property Col() As DMUC_CHNhomHang_Coll
        Get
            Return mvarCol
        End Get
        Set(ByVal Value As DMUC_CHNhomHang_Coll)
            mvarCol = Value
        End Set
    End Property

    Public Property InputData() As Boolean
        Get
            Return mvarInputData
        End Get
        Set(ByVal Value As Boolean)
            mvarInputData = Value
        End Set
    End Property


    ''' <summary>
    ''' Enables OK once any watched box holds non-blank text on an editable object; nothing here
    ''' disables it again when the text is cleared. sender is late-bound (Option Strict Off), so
    ''' every handled control must expose Text.
    ''' </summary>
    Private Sub txt_KeyChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txtMa.TextChanged, _
       txtTen.TextChanged, _
       txtGhiChu.TextChanged, _
       txtGuid.TextChanged, _
         txtAccountCode.TextChanged, _
        txtOutlet.TextChanged
        If Not mvarObjCurrent Is Nothing Then
            If Not mvarObjCurrent.IsReadOnly Then
                If sender.text.trim <> "" Then
                    cmdOk.Enabled = True
                End If
            End If
        End If
    End Sub

    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
           txtMa.KeyDown, _
           txtTen.KeyDown, _
           txtGhiChu.KeyDown, _
           txtGuid.KeyDown, _
        txtAccountCode.KeyDown, _
        txtOutlet.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' ReadOnly and BackColor are read late-bound; read-only boxes keep their colour.
    ''' </summary>
    Private Sub txt_Hilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
           txtMa.GotFocus, _
           txtTen.GotFocus, _
           txtGhiChu.GotFocus, _
           txtGuid.GotFocus, _
       txtAccountCode.GotFocus, _
          txtOutlet.GotFocus
        If Not sender.ReadOnly Then
            sender.BackColor = Color.Yellow
        End If

    End Sub

    Private Sub txt_UnHilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txtMa.LostFocus, _
           txtTen.LostFocus, _
           txtGhiChu.LostFocus, _
           txtGuid.LostFocus, _
      txtAccountCode.LostFocus, _
         txtOutlet.LostFocus
        If Not sender.ReadOnly Then
            sender.BackColor = Color.White
        End If
    End Sub
    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        If CheckValid() Then
            If TakeObject() Then
                If mvarInputData Then
                    ' The object takes its data settings from the collection before Save, so it is
                    ' stored through the collection's table and connection.
                    mvarObjCurrent.DBWork = mvarCol.DBWork
                    mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
                    mvarObjCurrent.TableName = mvarCol.TableName
                    mvarObjCurrent.Title = mvarCol.Title
                    mvarObjCurrent.ReportFileName = mvarCol.ReportFileName
                    'Insert Save Call DB if needed

                    If mvarIsSaveInput Then
                        mvarObjCurrent.Save()
                    End If
                    ' The instance just saved is added as is; the next line points mvarObjCurrent
                    ' at a new instance so later edits do not change the added one.
                    mvarCol.Add(mvarObjCurrent)
                    'Fix the ID that will be used in the new object instance
                    mvarObjCurrent = New DMUC_CHNhomHang_Cls(mvarCol.TableName)
                    ' ACCWork is copied only here. ReportFileName is not copied here but is set
                    ' again when OK is next accepted.
                    mvarObjCurrent.DBWork = mvarCol.DBWork
                    mvarObjCurrent.ACCWork = mvarCol.ACCWork
                    mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
                    mvarObjCurrent.Title = mvarCol.Title
                    mvarObjCurrent.TableName = mvarCol.TableName

                    ShowObject()
                    cmdOk.Enabled = False
                    cmdCancel.Enabled = False
                Else
                    Me.DialogResult = DialogResult.OK
                    Close()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reports OK without calling TakeObject, so edits still in the boxes are not copied to the
    ''' object. On a modal form, setting DialogResult also closes it.
    ''' </summary>
    Private Sub cmdNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub DMUC_CHNhomHang_Frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdOk.NotifyDefault(True)
        cmdOk.Enabled = False
        ' When InputData is False, cmdNone is hidden. OK moves to Cancel's spot, and then Cancel
        ' moves to cmdNone's spot. OK must move first, or it would read the location Cancel had
        ' already been given.
        If mvarInputData Then
            cmdNone.Enabled = True : cmdNone.Visible = True
        Else
            cmdNone.Enabled = False : cmdNone.Visible = False
            cmdOk.Location = cmdCancel.Location
            cmdCancel.Location = cmdNone.Location
        End If
    End Sub


    ''' <summary>
    ''' On an exception the message is shown and the function falls through, returning the default
    ''' False.
    ''' </summary>
    Friend Function SetStatusControls() As Boolean
        Try
            If mvarObjCurrent.IsReadOnly Then
                cmdOk.Enabled = False
                cmdNone.Enabled = False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    Private Sub Check_NumberData(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOutlet.KeyPress
        ' Keys that mLib.IsNumber rejects are marked handled, so they never reach txtOutlet.
        If Not mLib.IsNumber(e) Then e.Handled = True
    End Sub

    Friend Function ShowObject() As Boolean
        Try
            With mvarObjCurrent
                txtMa.Text = .Ma
                txtTen.Text = .Ten
                txtGhiChu.Text = .GhiChu

                txtAccountCode.Text = .AccountCode
                ' A nonzero Outlet gets group separators, e.g. 12345 becomes "12,345" with the
                ' current culture's separator. Zero takes the other branch and shows 0, since
                ' "###,###" would render it as an empty string.
                txtOutlet.Text = IIf(.Outlet <> 0, .Outlet.ToString("###,###"), 0)

                ' Print stays off for a record whose ID is 0; this method never turns it back on.
                If .ID = 0 Then
                    cmdPrint.Enabled = False
                End If
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Nhóm hàng", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        End Try
    End Function

    Friend Function TakeObject() As Boolean
        Try
            mvarObjCurrent.Ma = txtMa.Text.Trim()
            mvarObjCurrent.Ten = txtTen.Text.Trim()
            mvarObjCurrent.GhiChu = txtGhiChu.Text.Trim()

            mvarObjCurrent.AccountCode = txtAccountCode.Text.Trim()
            ' A blank box gives 0. Text that CInt cannot convert throws; the Catch shows the
            ' message and the function returns the default False, so cmdOk_Click does nothing
            ' more.
            mvarObjCurrent.Outlet = If(txtOutlet.Text.Trim() <> "", CInt(txtOutlet.Text.Trim()), 0)

            ' Without a parent object, Parent keeps whatever value it already had.
            If Not mObjectParent Is Nothing Then
                mvarObjCurrent.Parent = mObjectParent.ID
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    Function PrepareControls() As Boolean
        Try
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function
    ''' <summary>
    ''' Only the text boxes are cleared, not mvarObjCurrent. Outlet is reset to "0" to match how
    ''' ShowObject shows a zero value.
    ''' </summary>
    Protected Friend Function ResetControls() As Boolean
        Try
            txtMa.Text = ""
            txtTen.Text = ""
            txtGhiChu.Text = ""
            txtGuid.Text = ""

            txtAccountCode.Text = ""
            txtOutlet.Text = "0"
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        End Try
    End Function
End Class
