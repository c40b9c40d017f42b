' Edits one DMUC_CHDoTieuHaoPhong_Cls record in a dialog. ShowObject copies the record's fields
' into the text boxes and user combo, and TakeObject copies the typed values back before OK acts.
' In input mode (InputData True), each OK stamps the record with the login user and the
' collection's database settings, saves it when IsSaveInput is set, adds it to Col and swaps in a
' fresh blank record, so several entries can be made in one session. Otherwise OK just closes the
' dialog with DialogResult.OK. The caller must set mObject, and in input mode also Col and
' UserLogin, before OK is pressed.
Imports FentaNor
Imports BLKVT60
Imports BNH_SECURYTY05

Class DMUC_CHDoTieuHaoPhong_Frm
    ''' <summary>
    ''' Record currently bound to the controls; it is replaced by a new blank instance after each
    ''' input-mode OK.
    ''' </summary>
    Private mvarObjCurrent As DMUC_CHDoTieuHaoPhong_Cls
    Private mvarIsSaveInput As Boolean
    Private mvarColNguoiDung As BSColNguoiDung
    Private mvarUserLogin As BSNguoiDung
    Private mvarCol As DMUC_CHDoTieuHaoPhong_Col
    Public Property ColNguoiDung() As BSColNguoiDung
        Get
            ColNguoiDung = mvarColNguoiDung
        End Get
        Set(ByVal Value As BSColNguoiDung)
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
    Public Property UserLogin() As BSNguoiDung
        Get
            UserLogin = mvarUserLogin
        End Get
        Set(ByVal Value As BSNguoiDung)
            mvarUserLogin = Value
        End Set
    End Property
    Public Property mObject() As DMUC_CHDoTieuHaoPhong_Cls
        Get
            mObject = mvarObjCurrent
        End Get
        Set(ByVal Value As DMUC_CHDoTieuHaoPhong_Cls)
            mvarObjCurrent = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns False after showing an error when the record is read-only or the check throws, so
    ''' cmdOk_Click stops before TakeObject runs.
    ''' </summary>
    Private Function CheckValid() As Boolean
        Try
            If mvarObjCurrent.IsReadOnly Then
                MessageBox.Show("Object is Read Only!", mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                CheckValid = False
                Exit Function
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            CheckValid = False
            Exit Function
        End Try
        CheckValid = True
    End Function
    Public Property Col() As DMUC_CHDoTieuHaoPhong_Col
        Get
            Col = mvarCol
        End Get
        Set(ByVal Value As DMUC_CHDoTieuHaoPhong_Col)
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
    ''' <summary>
    ''' Sender is late-bound. OK becomes enabled as soon as any listed box holds non-blank text on
    ''' an editable record, and clearing a box never disables it again.
    ''' </summary>
    Private Sub txt_KeyChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRoom.TextChanged, txtRoomNo.TextChanged, txtMa_VT_MELREMEX.TextChanged, txtTen_VT_MELREMEX.TextChanged, txtSoLuong.TextChanged, txtTGTN.TextChanged, txtTGTN2.TextChanged
        If Not mvarObjCurrent Is Nothing Then
            If mvarObjCurrent.IsReadOnly = False Then
                If sender.text.trim <> "" Then cmdOk.Enabled = True
            End If
        End If
    End Sub

    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRoom.KeyDown, txtRoomNo.KeyDown, txtMa_VT_MELREMEX.KeyDown, txtTen_VT_MELREMEX.KeyDown, txtSoLuong.KeyDown, txtTGTN.KeyDown, txtTGTN2.KeyDown
        ' Enter is turned into Tab so that it moves focus to the next control.
        If e.KeyCode = Keys.Enter Then SendKeys.Send("{TAB}")
    End Sub

    Private Sub txt_Hilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRoom.GotFocus, txtRoomNo.GotFocus, txtMa_VT_MELREMEX.GotFocus, txtTen_VT_MELREMEX.GotFocus, txtSoLuong.GotFocus, txtTGTN.GotFocus, txtTGTN2.GotFocus
        ' Read-only boxes keep their color; editable ones turn yellow while focused and back to
        ' white once focus leaves.
        If Not sender.ReadOnly Then
            sender.BackColor = Color.Yellow
        End If
    End Sub

    Private Sub txt_UnHilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRoom.LostFocus, txtRoomNo.LostFocus, txtMa_VT_MELREMEX.LostFocus, txtTen_VT_MELREMEX.LostFocus, txtSoLuong.LostFocus, txtTGTN.LostFocus, txtTGTN2.LostFocus
        If Not sender.ReadOnly Then
            sender.BackColor = Color.White
        End If
    End Sub

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        If Not CheckValid Then Exit Sub
        ' TakeObject returns False, its default value, when converting a box throws, so nothing is
        ' saved or added.
        If Not TakeObject() Then Exit Sub
        If mvarInputData Then

            ' Input data
            mvarObjCurrent.DBWork = mvarCol.DBWork
            mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.TableName = mvarCol.TableName
            mvarObjCurrent.Title = mvarCol.Title

            ' NguoiDung2 is set only for a record not yet stored (ID 0), while NguoiDung always
            ' becomes the login user.
            If mvarObjCurrent.ID = 0 Then mvarObjCurrent.NguoiDung2 = mvarUserLogin
            mvarObjCurrent.NguoiDung = mvarUserLogin
            mvarObjCurrent.ReportFileName = mvarCol.ReportFileName

            ' Without IsSaveInput the record is only added to Col, leaving storage to whoever
            ' holds the collection.
            If mvarIsSaveInput Then mvarObjCurrent.Save()

            mvarCol.Add(mvarObjCurrent)

            ' Create new instance
            mvarObjCurrent = New DMUC_CHDoTieuHaoPhong_Cls(mvarCol.TableName)
            mvarObjCurrent.DBWork = mvarCol.DBWork
            mvarObjCurrent.ACCWork = mvarCol.ACCWork
            mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.Title = mvarCol.Title
            mvarObjCurrent.TableName = mvarCol.TableName

            ShowObject()

            ' Disabling after ShowObject matters, because filling the boxes fires txt_KeyChange
            ' and Combo_SelectedIndexChanged, which would leave OK enabled for an untouched blank
            ' record. With Cancel also disabled, the user ends the session through cmdNone.
            cmdOk.Enabled = False
            cmdCancel.Enabled = False

        Else
            DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub cmdNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        ' Returns OK without taking anything from the controls; in input mode the records already
        ' added to Col are the result.
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub DMUC_CHDoTieuHaoPhong_Frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' OK starts disabled and is enabled only by edits, through txt_KeyChange or
        ' Combo_SelectedIndexChanged.
        cmdOk.NotifyDefault(True)
        cmdOk.Enabled = False
        If mvarInputData Then
            cmdNone.Enabled = True
            cmdNone.Visible = True
        Else
            cmdNone.Enabled = False
            cmdNone.Visible = False
            ' This order matters: OK takes Cancel's spot before Cancel takes the hidden Done spot,
            ' so OK moves from 373 to 452 and Cancel from 452 to 294.
            cmdOk.Location = cmdCancel.Location
            cmdCancel.Location = cmdNone.Location
        End If
    End Sub

    ''' <summary>
    ''' Only disables buttons for a read-only record and never re-enables them; it returns False
    ''' only when an exception is caught.
    ''' </summary>
    Friend Function SetStatusControls() As Boolean
        Try
            If mvarObjCurrent.IsReadOnly Then
                cmdOk.Enabled = False
                cmdNone.Enabled = False
            End If
            SetStatusControls = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub Check_NumberData(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRoom.KeyPress, txtSoLuong.KeyPress
        ' Rejected keystrokes are marked handled, so the character never reaches txtRoom or
        ' txtSoLuong.
        If Not ZENLETECDataLibrary.IsNumber(e) Then e.Handled = True
    End Sub

    Friend Function ShowObject() As Boolean
        Try
            With mvarObjCurrent
                ' For a numeric ID, comparing with Nothing means ID = 0, so a new record is
                ' credited to the login user in both user fields.
                If .ID = Nothing Then
                    .NguoiDung = mvarUserLogin
                    .NguoiDung2 = mvarUserLogin
                End If

                'Alternate Columns
                txtRoom.Text = IIf(.Room <> Nothing, .Room.ToString("###,###,###,###.00"), 0)
                txtRoomNo.Text = .RoomNo
                txtMa_VT_MELREMEX.Text = .Ma_VT_MELREMEX
                txtTen_VT_MELREMEX.Text = .Ten_VT_MELREMEX
                txtSoLuong.Text = IIf(.SoLuong <> Nothing, .SoLuong.ToString("###,###,###,###.00"), 0)
                ' 1/1/1900 marks an unset time, which is shown as the current time instead.
                txtTGTN.Text = IIf(.TGTN <> #1/1/1900#, .TGTN, Date.Now)
                ' FindStringExact returns -1 when the user name is not listed, which clears the
                ' selection. When the index changes, Combo_SelectedIndexChanged fires and writes
                ' the selected item back to NguoiDung.
                cboNguoiDung.SelectedIndex = cboNguoiDung.FindStringExact(.NguoiDung.UserName.Trim)
                txtTGTN2.Text = IIf(.TGTN2 <> #1/1/1900#, .TGTN2, Date.Now)
                If .ID = Nothing Then
                    cmdPrint.Enabled = False
                End If

            End With
            ShowObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Show Object", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ShowObject = False
        End Try
    End Function

    Friend Function TakeObject() As Boolean
        Try
            With mvarObjCurrent
                ' CInt and CDbl throw on text they cannot convert, which lands in the catch and
                ' leaves TakeObject False; blank boxes become 0.
                .Room = If(txtRoom.Text.Trim <> "", CInt(txtRoom.Text.Trim), 0)
                .RoomNo = txtRoomNo.Text.Trim
                .Ma_VT_MELREMEX = txtMa_VT_MELREMEX.Text.Trim
                .Ten_VT_MELREMEX = txtTen_VT_MELREMEX.Text.Trim
                .SoLuong = If(txtSoLuong.Text.Trim <> "", CDbl(txtSoLuong.Text.Trim), 0)
                ' Both time fields are stamped with the current time, whatever txtTGTN and
                ' txtTGTN2 show.
                .TGTN = Date.Now
                .TGTN2 = Date.Now
            End With
            TakeObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function PrepareControls() As Boolean
        Try
            ' Has no preparation steps and always returns True.
            PrepareControls = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Protected Friend Function ResetControls() As Boolean
        Try
            ' Numeric boxes reset to "0" rather than blank. These writes fire txt_KeyChange, which
            ' enables OK when an editable record is bound.
            txtRoom.Text = "0"
            txtRoomNo.Text = ""
            txtMa_VT_MELREMEX.Text = ""
            txtTen_VT_MELREMEX.Text = ""
            txtSoLuong.Text = "0"
            txtTGTN.Text = ""
            cboNguoiDung.Text = ""
            txtTGTN2.Text = ""
            cboNguoiDung2.Text = ""
            ResetControls = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ResetControls = False
        End Try
    End Function
    Public Sub Combo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboNguoiDung.SelectedIndexChanged, cboNguoiDung2.SelectedIndexChanged
        Try
            ' Select Case True runs the branch whose sender test holds, mapping each combo to its
            ' own user field.
            Select Case True
                Case sender Is cboNguoiDung
                    mvarObjCurrent.NguoiDung = _
                        CType(cboNguoiDung.SelectedItem, BSNguoiDung)
                Case sender Is cboNguoiDung2
                    mvarObjCurrent.NguoiDung2 = _
                        CType(cboNguoiDung2.SelectedItem, BSNguoiDung)
            End Select
            ' Any selection, including the one ShowObject makes, enables OK on an editable record.
            If mvarObjCurrent.IsReadOnly = False Then cmdOk.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

End Class
