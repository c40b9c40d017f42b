' Edits one TRANGetInventoryTranser record through a dialog. ShowObject copies the object's fields
' into the text boxes, TakeObject copies the trimmed box text back, and cmdOk_Click runs
' CheckValid and then TakeObject before acting. The caller sets mObject, Col, InputData and
' IsSaveInput before showing the form, because Load and the OK handler read them. When InputData
' is True the form stays open for repeated entry: each record is added to Col and a fresh object
' takes its place. Otherwise OK closes the dialog with DialogResult.OK.
Imports FentaNor
Friend Class frmTRANGetInventoryTranser
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' When True, cmdOk_Click calls Save on each record in entry mode before adding it to Col. The
    ''' record is added to Col whether or not it is saved.
    ''' </summary>
    Private mvarIsSaveInput As Boolean
    Public Property IsSaveInput() As Boolean
        Get
            IsSaveInput = mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property

    ''' <summary>
    ''' The record the form shows and edits. In entry mode cmdOk_Click replaces it with a new
    ''' instance after each add.
    ''' </summary>
    Private mvarObjCurrent As TRANGetInventoryTranser

    Public Property mObject() As TRANGetInventoryTranser
        Get
            mObject = mvarObjCurrent
        End Get
        Set(ByVal Value As TRANGetInventoryTranser)
            mvarObjCurrent = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns False and shows an error when the current object is read-only. Any exception raised
    ''' while checking is also shown and treated as invalid.
    ''' </summary>
    Private Function CheckValid() As Boolean
        'Purpose  : Check all data valid before Add or Save
        'Accept   : None
        'Return   : False - not qualified condition
        '           True - qualified condition
        '---------------------------------------------------------------------------------
        Dim exp As Exception
        Try
            If mvarObjCurrent.IsReadOnly Then
                MessageBox.Show("Object is Read Only!", mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                CheckValid = False
                Exit Function
            End If
        Catch exp
            MessageBox.Show(exp.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            CheckValid = False
            Exit Function
        End Try
        CheckValid = True
    End Function

    ''' <summary>
    ''' Collection that receives records in entry mode and supplies DBWork, ACCWork, DataIOMethod,
    ''' TableName and Title to each new record.
    ''' </summary>
    Private mvarCol As TRANColGetInventoryTranser

    Public Property Col() As TRANColGetInventoryTranser
        Get
            Col = mvarCol
        End Get
        Set(ByVal Value As TRANColGetInventoryTranser)
            mvarCol = Value
        End Set
    End Property

    ''' <summary>
    ''' Selects entry mode. True keeps the dialog open for adding many records and shows cmdNone;
    ''' False makes OK close the dialog after copying the inputs into the object.
    ''' </summary>
    Private mvarInputData As Boolean
    Public Property InputData() As Boolean
        Get
            InputData = mvarInputData
        End Get
        Set(ByVal Value As Boolean)
            mvarInputData = Value
        End Set
    End Property

    ''' <summary>
    ''' Typing non-blank text into any field enables OK, unless there is no current object or it is
    ''' read-only. Clearing a field does not disable OK again.
    ''' </summary>
    Private Sub txt_KeyChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIDVatTu.TextChanged, txtMaVT.TextChanged, txtTenVT.TextChanged, txtSoLuong.TextChanged, txtDonGia.TextChanged, txtThanhTien.TextChanged, txtMaTK.TextChanged, txtUserName.TextChanged
        If Not (mvarObjCurrent Is Nothing) Then
            If Not mvarObjCurrent.IsReadOnly Then
                If sender.text.trim <> "" Then cmdOk.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter moves focus to the next control by sending a Tab keystroke, so users can step through
    ''' the fields with Enter.
    ''' </summary>
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIDVatTu.KeyDown, txtMaVT.KeyDown, txtTenVT.KeyDown, txtSoLuong.KeyDown, txtDonGia.KeyDown, txtThanhTien.KeyDown, txtMaTK.KeyDown, txtUserName.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Editable boxes turn yellow while focused and back to white on leaving, while read-only boxes
    ''' keep their color. The handlers use late binding, so the sender must expose ReadOnly and
    ''' BackColor.
    ''' </summary>
    Private Sub txt_Hilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIDVatTu.GotFocus, txtMaVT.GotFocus, txtTenVT.GotFocus, txtSoLuong.GotFocus, txtDonGia.GotFocus, txtThanhTien.GotFocus, txtMaTK.GotFocus, txtUserName.GotFocus
        If Not sender.ReadOnly Then
            sender.BackColor = System.Drawing.Color.Yellow
        End If
    End Sub
    Private Sub txt_UnHilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIDVatTu.LostFocus, txtMaVT.LostFocus, txtTenVT.LostFocus, txtSoLuong.LostFocus, txtDonGia.LostFocus, txtThanhTien.LostFocus, txtMaTK.LostFocus, txtUserName.LostFocus
        If Not sender.ReadOnly Then
            sender.BackColor = System.Drawing.Color.White
        End If
    End Sub
    ''' <summary>
    ''' Validation and copying of box text come first, then the collection settings are copied, and
    ''' only then is Save called, so the record is saved through the collection's DBWork and table.
    ''' If TakeObject fails, nothing is saved or added.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        If CheckValid() Then
            If TakeObject() Then
                If mvarInputData Then
                    mvarObjCurrent.DBWork = mvarCol.DBWork
                    mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
                    mvarObjCurrent.TableName = mvarCol.TableName
                    mvarObjCurrent.Title = mvarCol.Title
                    If mvarIsSaveInput Then mvarObjCurrent.Save()
                    mvarCol.Add(mvarObjCurrent)

                    ' Starts a blank record for the next entry with the collection's settings,
                    ' shows it, and disables OK and Cancel until the user types again.
                    mvarObjCurrent = New TRANGetInventoryTranser(mvarCol.TableName)
                    mvarObjCurrent.DBWork = mvarCol.DBWork
                    mvarObjCurrent.ACCWork = mvarCol.ACCWork
                    mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
                    mvarObjCurrent.Title = mvarCol.Title
                    mvarObjCurrent.TableName = mvarCol.TableName
                    ShowObject()
                    cmdOk.Enabled = False
                    cmdCancel.Enabled = False
                Else
                    ' Edit mode: the values stay in the object, and the caller reads them after
                    ' the dialog returns OK.
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes with OK without taking the current inputs. In entry mode this ends the session, and
    ''' the records entered so far are already in Col.
    ''' </summary>
    Private Sub cmdNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    ''' <summary>
    ''' NotifyDefault marks OK as the default button, but OK stays disabled until text changes.
    ''' Outside entry mode cmdNone is hidden, OK moves to Cancel's place and Cancel moves to
    ''' cmdNone's place, so the visible buttons fill the slot of the hidden one.
    ''' </summary>
    Private Sub frmTRANGetInventoryTranser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdOk.NotifyDefault(True)
        cmdOk.Enabled = False
        If mvarInputData Then
            cmdNone.Enabled = True
            cmdNone.Visible = True
        Else
            cmdNone.Enabled = False
            cmdNone.Visible = False
            cmdOk.Location = cmdCancel.Location
            cmdCancel.Location = cmdNone.Location
        End If
    End Sub

    ''' <summary>
    ''' Disables OK and cmdNone for a read-only object. The result is never set in the Catch branch,
    ''' so False is returned only after an error has been shown.
    ''' </summary>
    Friend Function SetStatusControls() As Boolean
        'Purpose: Set controls status: enable or disable in readonly condition
        'Accept : obj datacollection
        'Return : True   - Status set successfully
        '         False  - Show message box error
        '----------------------------------------------------------------------
        Try
            If mvarObjCurrent.IsReadOnly Then
                cmdOk.Enabled = False
                cmdNone.Enabled = False
            End If
            SetStatusControls = True
        Catch excError As Exception
            MessageBox.Show(excError.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Keystrokes that ZENLETECDataLibrary.IsNumber rejects are marked handled, so they never reach
    ''' the numeric boxes.
    ''' </summary>
    Private Sub Check_NumberData(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIDVatTu.KeyPress, txtSoLuong.KeyPress, txtDonGia.KeyPress, txtThanhTien.KeyPress
        If ZENLETECDataLibrary.IsNumber(e) = False Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Nonzero amounts are shown with digit grouping and two decimals, for example 1234.5 displays
    ''' as 1,234.50, while zero displays as 0. Print is disabled when the record's ID is 0, and
    ''' nothing in this form enables it again.
    ''' </summary>
    Friend Function ShowObject() As Boolean
        Dim objCurrent As TRANGetInventoryTranser
        Try
            objCurrent = mvarObjCurrent
            With objCurrent
                txtIDVatTu.Text = IIf(.IDVatTu <> 0, .IDVatTu.ToString("###,###,###,###.00"), 0)
                txtMaVT.Text = .MaVT
                txtTenVT.Text = .TenVT
                txtSoLuong.Text = IIf(.SoLuong <> 0, .SoLuong.ToString("###,###,###,###.00"), 0)
                txtDonGia.Text = IIf(.DonGia <> 0, .DonGia.ToString("###,###,###,###.00"), 0)
                txtThanhTien.Text = IIf(.ThanhTien <> 0, .ThanhTien.ToString("###,###,###,###.00"), 0)
                txtMaTK.Text = .MaTK
                txtUserName.Text = .UserName
                If .ID = 0 Then cmdPrint.Enabled = False
            End With
            ShowObject = True
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ShowObject = False
        End Try
    End Function

    ''' <summary>
    ''' Blank boxes become 0 for numbers and empty strings for text. On a conversion error the
    ''' message is shown and False is returned, but fields assigned before the failure have already
    ''' changed.
    ''' </summary>
    Friend Function TakeObject() As Boolean
        Try
            With mvarObjCurrent
                .IDVatTu = If(txtIDVatTu.Text.Trim <> "", CInt(txtIDVatTu.Text.Trim), 0)
                .MaVT = txtMaVT.Text.Trim
                .TenVT = txtTenVT.Text.Trim
                .SoLuong = If(txtSoLuong.Text.Trim <> "", CDbl(txtSoLuong.Text.Trim), 0)
                .DonGia = If(txtDonGia.Text.Trim <> "", CDbl(txtDonGia.Text.Trim), 0)
                .ThanhTien = If(txtThanhTien.Text.Trim <> "", CDbl(txtThanhTien.Text.Trim), 0)
                .MaTK = txtMaTK.Text.Trim
                .UserName = txtUserName.Text.Trim
            End With
            TakeObject = True
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Always returns True; the Catch branch only shows a message.
    ''' </summary>
    Public Function PrepareControls() As Boolean
        Try
            PrepareControls = True
        Catch excError As Exception
            MessageBox.Show(excError.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Sets the boxes to the blank state, using "0" for numeric fields to match how ShowObject
    ''' displays zero amounts. The current object is not changed.
    ''' </summary>
    Protected Friend Function ResetControls() As Boolean
        Try
            txtIDVatTu.Text = "0"
            txtMaVT.Text = ""
            txtTenVT.Text = ""
            txtSoLuong.Text = "0"
            txtDonGia.Text = "0"
            txtThanhTien.Text = "0"
            txtMaTK.Text = ""
            txtUserName.Text = ""
            ResetControls = True
        Catch excError As Exception
            MessageBox.Show(excError.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ResetControls = False
        End Try

    End Function

End Class
