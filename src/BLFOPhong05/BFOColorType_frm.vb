''' <summary>
''' Edits one BFOColorType record in a form that works either as a single-record dialog or as a
''' repeated data-entry screen that adds each record to a BFOColorType_Coll. It relies on mObject,
''' UserLogin and, for entry mode, Col being set before use. ShowObject copies the object into the
''' text boxes and user combos, and SetStatusControls locks the buttons for read-only objects.
''' Shared change handlers re-enable OK after edits. OK runs CheckValid and then TakeObject, which
''' copies the fields back; the object is then either returned through DialogResult or saved, added
''' and replaced by a blank one. The date 1/1/1900 marks an unset date in both ShowObject and
''' TakeObject.
''' </summary>
Class BFOColorType_frm

    'local variable
    Private mvarCol As BFOColorType_Coll
    ''' <summary>
    ''' When True, OK adds the record and starts a new one instead of closing, and the None button
    ''' is shown.
    ''' </summary>
    Private mvarInputData As Boolean

    ''' <summary>
    ''' The record bound to the controls; in entry mode it is replaced by a fresh object after each
    ''' add.
    ''' </summary>
    Private mvarObjCurrent As BFOColorType
    ''' <summary>
    ''' Only read in entry mode: when False, records are added to the collection without calling
    ''' Save.
    ''' </summary>
    Private mvarIsSaveInput As Boolean

    Private mvarColNguoiDung As BNH_SECURYTY05.BSColNguoiDung
    Public Property ColNguoiDung() As BNH_SECURYTY05.BSColNguoiDung
        Get
            ColNguoiDung = mvarColNguoiDung
        End Get
        Set(ByVal Value As BNH_SECURYTY05.BSColNguoiDung)
            mvarColNguoiDung = Value
        End Set
    End Property

    Public Property IsSaveInput() As Boolean
        Get
            IsSaveInput = mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property
    Private mvarUserLogin As BNH_SECURYTY05.BSNguoiDung
    Public Property UserLogin() As BNH_SECURYTY05.BSNguoiDung
        Get
            UserLogin = mvarUserLogin
        End Get
        Set(ByVal Value As BNH_SECURYTY05.BSNguoiDung)
            mvarUserLogin = Value
        End Set
    End Property
    Public Property mObject() As BFOColorType
        Get
            mObject = mvarObjCurrent
        End Get
        Set(ByVal Value As BFOColorType)
            mvarObjCurrent = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns False after showing a message, so cmdOk_Click stops before TakeObject touches the
    ''' object.
    ''' </summary>
    Private Function CheckValid() As Boolean
        Try
            If mvarObjCurrent.IsReadOnly Then
                MessageBox.Show("Object is Read Only!", mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        Dim strError As String = ""
        'check ValidateInput here
        Try
            ' Only the second date is checked here: an empty box is allowed and becomes 1/1/1900
            ' in TakeObject, while other text must parse with CDate. txtTGTN is not checked
            ' because TakeObject overwrites TGTN with the current time.
            If Not (txtTGTN2.Text.Trim = "") Then
                Dim dtValue As Date = CDate(txtTGTN2.Text.Trim)
            End If
        Catch ex As Exception
            strError = "Invalid  TGTN2!"
            txtTGTN2.Focus()
            ' Jumps past Return True to the shared error block, so the message is shown after
            ' focus has moved to the bad field.
            GoTo ErrorHandler
        End Try
        '-- End of check ValidateInput here
        Return True
ErrorHandler:
        MessageBox.Show(strError, mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
    End Function

    Public Property Col() As BFOColorType_Coll
        Get
            Col = mvarCol
        End Get
        Set(ByVal Value As BFOColorType_Coll)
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

    Private Sub txt_KeyChange(ByVal sender As Object, ByVal e As System.EventArgs) _
       Handles txtMa.TextChanged, txtNhom.TextChanged, txtCode.TextChanged, txtColor.TextChanged, txtColorName.TextChanged, txtColorConstant.TextChanged, txtStatus.TextChanged, txtFlagType.TextChanged, txtCapDo.TextChanged, txtTGTN.TextChanged, txtTGTN2.TextChanged

        ' sender is typed as Object, so .text is resolved late at run time. Text that becomes
        ' empty does not disable OK again; only non-empty text enables it.
        If Not (mvarObjCurrent Is Nothing) AndAlso Not mvarObjCurrent.IsReadOnly AndAlso sender.text.trim <> "" Then
            cmdOk.Enabled = True
        End If
    End Sub

    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
       Handles txtMa.KeyDown, txtNhom.KeyDown, txtCode.KeyDown, txtColor.KeyDown, txtColorName.KeyDown, txtColorConstant.KeyDown, txtStatus.KeyDown, txtFlagType.KeyDown, txtCapDo.KeyDown, txtTGTN.KeyDown, txtTGTN2.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Enter moves to the next control in tab order, as Tab would.
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txt_Hilight(ByVal sender As Object, ByVal e As System.EventArgs) _
       Handles txtMa.GotFocus, txtNhom.GotFocus, txtCode.GotFocus, txtColor.GotFocus, txtColorName.GotFocus, txtColorConstant.GotFocus, txtStatus.GotFocus, txtFlagType.GotFocus, txtCapDo.GotFocus, txtTGTN.GotFocus, txtTGTN2.GotFocus

        ' Read-only boxes keep their colour, so yellow marks only fields the user can edit.
        If Not sender.ReadOnly Then
            sender.BackColor = Color.Yellow
        End If
    End Sub

    Private Sub txt_UnHilight(ByVal sender As Object, ByVal e As System.EventArgs) _
       Handles txtMa.LostFocus, txtNhom.LostFocus, txtCode.LostFocus, txtColor.LostFocus, txtColorName.LostFocus, txtColorConstant.LostFocus, txtStatus.LostFocus, txtFlagType.LostFocus, txtCapDo.LostFocus, txtTGTN.LostFocus, txtTGTN2.LostFocus


        If Not sender.ReadOnly Then
            sender.BackColor = Color.White
        End If
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        If CheckValid() AndAlso TakeObject() Then
            If mvarInputData Then
                ' Copies the collection's storage settings onto the record so that Save and later
                ' collection work use the same table and connection.
                mvarObjCurrent.DBWork = mvarCol.DBWork
                mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
                mvarObjCurrent.TableName = mvarCol.TableName
                mvarObjCurrent.Title = mvarCol.Title
                ' NguoiDung2 is set only for a new record (ID 0), while NguoiDung is updated to
                ' the current login on every save.
                If mvarObjCurrent.ID = 0 Then mvarObjCurrent.NguoiDung2 = mvarUserLogin
                mvarObjCurrent.NguoiDung = mvarUserLogin
                mvarObjCurrent.ReportFileName = mvarCol.ReportFileName
                If mvarIsSaveInput Then mvarObjCurrent.Save()
                mvarCol.Add(mvarObjCurrent)
                ' Starts the next entry with a blank record that shares the collection's settings.
                mvarObjCurrent = New BFOColorType(mvarCol.TableName)
                mvarObjCurrent.DBWork = mvarCol.DBWork
                mvarObjCurrent.ACCWork = mvarCol.ACCWork
                mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
                mvarObjCurrent.Title = mvarCol.Title
                mvarObjCurrent.TableName = mvarCol.TableName
                ShowObject()
                ' Must follow ShowObject, because filling the boxes raises TextChanged, which
                ' turns OK back on.
                cmdOk.Enabled = False
                cmdCancel.Enabled = False

            Else
                ' Closes the modal form; the edited values stay in mObject.
                Me.DialogResult = DialogResult.OK
            End If
        End If
    End Sub

    Private Sub cmdNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BFOColorType_frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Draws OK as the default button.
        cmdOk.NotifyDefault(True)
        cmdOk.Enabled = False
        If mvarInputData Then
            cmdNone.Enabled = True
            cmdNone.Visible = True
        Else
            cmdNone.Enabled = False
            cmdNone.Visible = False
            ' The order matters: OK first takes Cancel's spot, and then Cancel takes the hidden
            ' None button's spot. If the two lines were swapped, Cancel's old position would be
            ' lost.
            cmdOk.Location = cmdCancel.Location
            cmdCancel.Location = cmdNone.Location
        End If
    End Sub
    ''' <summary>
    ''' On an exception it shows a message and falls through, so it returns False by default.
    ''' </summary>
    Friend Function SetStatusControls() As Boolean
        Try
            If mvarObjCurrent.IsReadOnly Then
                cmdOk.Enabled = False
                cmdNone.Enabled = False
            End If
            Return True
        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Sub Check_NumberData(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
            Handles txtNhom.KeyPress, txtColor.KeyPress, txtColorConstant.KeyPress, txtStatus.KeyPress, txtFlagType.KeyPress, txtCapDo.KeyPress

        ' Keys that mLib.IsNumber rejects are swallowed. This covers only the integer fields; Ma,
        ' Code, ColorName and the dates accept any key.
        If Not mLib.IsNumber(e) Then
            e.Handled = True
        End If
    End Sub

    Friend Function ShowObject() As Boolean

        Try
            With mvarObjCurrent
                ' A new record takes the logged-in user for both user fields, so the combos below
                ' preselect that user.
                If .ID = 0 Then
                    .NguoiDung = mvarUserLogin
                    .NguoiDung2 = mvarUserLogin
                End If
                txtMa.Text = .Ma
                ' A custom format made only of # prints zero as an empty string, so zero is mapped
                ' to 0 explicitly: Nhom 5 shows "5", and Nhom 0 shows "0" instead of a blank.
                txtNhom.Text = IIf(.Nhom <> 0, .Nhom.ToString("##################"), 0)
                txtCode.Text = .Code
                txtColor.Text = IIf(.Color <> 0, .Color.ToString("##################"), 0)
                txtColorName.Text = .ColorName
                txtColorConstant.Text = IIf(.ColorConstant <> 0, .ColorConstant.ToString("##################"), 0)
                txtStatus.Text = IIf(.Status <> 0, .Status.ToString("##################"), 0)
                txtFlagType.Text = IIf(.FlagType <> 0, .FlagType.ToString("##################"), 0)
                ' FindStringExact returns -1 when no item matches, which clears the selection. A
                ' change of index raises Combo_SelectedIndexChanged, which writes the item back
                ' into the object and can enable OK.
                cboNguoiDung.SelectedIndex = cboNguoiDung.FindStringExact(.NguoiDung.UserName.Trim)
                txtCapDo.Text = IIf(.CapDo <> 0, .CapDo.ToString("##################"), 0)
                ' 1/1/1900 means the date was never set, so the current time is shown instead.
                txtTGTN.Text = IIf(.TGTN <> #1/1/1900#, .TGTN, Date.Now)
                cboNguoiDung2.SelectedIndex = cboNguoiDung2.FindStringExact(.NguoiDung2.UserName.Trim)
                txtTGTN2.Text = IIf(.TGTN2 <> #1/1/1900#, .TGTN2, Date.Now)
                If .ID = 0 Then
                    cmdPrint.Enabled = False
                End If
            End With
            Return True
        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' CInt or CLng fail on text they cannot convert, and the catch then shows the error and
    ''' returns False by default, which keeps cmdOk_Click from saving. For example, Nhom "5" becomes
    ''' 5 and an empty box becomes 0.
    ''' </summary>
    Friend Function TakeObject() As Boolean

        Try
            mvarObjCurrent.Ma = txtMa.Text.Trim()
            mvarObjCurrent.Nhom = If(txtNhom.Text.Trim <> "", CInt(txtNhom.Text.Trim), 0)
            mvarObjCurrent.Code = txtCode.Text.Trim()
            mvarObjCurrent.Color = If(txtColor.Text.Trim <> "", CLng(txtColor.Text.Trim), 0)
            mvarObjCurrent.ColorName = txtColorName.Text.Trim()
            mvarObjCurrent.ColorConstant = If(txtColorConstant.Text.Trim <> "", CLng(txtColorConstant.Text.Trim), 0)
            mvarObjCurrent.Status = If(txtStatus.Text.Trim <> "", CInt(txtStatus.Text.Trim), 0)
            mvarObjCurrent.FlagType = If(txtFlagType.Text.Trim <> "", CInt(txtFlagType.Text.Trim), 0)
            mvarObjCurrent.CapDo = If(txtCapDo.Text.Trim <> "", CInt(txtCapDo.Text.Trim), 0)
            ' TGTN is always stamped with the current time, whatever txtTGTN shows.
            mvarObjCurrent.TGTN = Date.Now()
            If txtTGTN2.Text.Trim <> "" Then
                mvarObjCurrent.TGTN2 = CDate(txtTGTN2.Text.Trim)
            Else
                ' An empty box is stored as the 1/1/1900 marker that ShowObject treats as unset.
                mvarObjCurrent.TGTN2 = #1/1/1900#
            End If
            Return True
        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    Public Function PrepareControls() As Boolean
        Try
            Return True
        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Protected Friend Function ResetControls() As Boolean
        Try
            txtMa.Text = ""
            ' Integer fields reset to "0" while the colour fields reset to blank; TakeObject turns
            ' a blank into 0, so both end up stored as zero.
            txtNhom.Text = "0"
            txtCode.Text = ""
            txtColor.Text = ""
            txtColorName.Text = ""
            txtColorConstant.Text = ""
            txtStatus.Text = "0"
            txtFlagType.Text = "0"
            cboNguoiDung.Text = ""
            txtCapDo.Text = "0"
            txtTGTN.Text = ""
            cboNguoiDung2.Text = ""
            txtTGTN2.Text = ""
            Return True
        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Public Sub Combo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles cboNguoiDung.SelectedIndexChanged, cboNguoiDung2.SelectedIndexChanged
        Try
            ' Select Case True runs the first branch whose comparison holds, which tells apart
            ' which of the two combos raised the event.
            Select Case True
                Case sender Is cboNguoiDung
                    mvarObjCurrent.NguoiDung = CType(cboNguoiDung.SelectedItem, BNH_SECURYTY05.BSNguoiDung)
                Case sender Is cboNguoiDung2
                    mvarObjCurrent.NguoiDung2 = CType(cboNguoiDung2.SelectedItem, BNH_SECURYTY05.BSNguoiDung)
            End Select
            ' Choosing a user counts as an edit, so OK is enabled unless the record is read-only.
            If Not mvarObjCurrent.IsReadOnly Then
                cmdOk.Enabled = True
            End If
        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
