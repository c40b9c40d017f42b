' A Windows Forms dialog edits one BFORoomPlan record. ShowObject copies the object's fields into
' text boxes, and when OK is clicked TakeObject copies the edited text back. The caller sets
' mObject, Col, InputData and IsSaveInput before showing the form. With InputData off, OK simply
' closes with DialogResult.OK. With it on, the form stays open for batch entry: each accepted
' object takes the collection's settings, may be saved, is added to Col and is replaced by a fresh
' object.
Imports System.ComponentModel
Imports BNH_SECURYTY05
Friend Class BFORoomPlanFRM
    Inherits System.Windows.Forms.Form
#Region " Member Variables "
    ''' <summary>
    ''' The target collection in batch-entry mode; it supplies DBWork, DataIOMethod, TableName,
    ''' Title and the other settings copied onto each object. It must be set whenever InputData is
    ''' True, because cmdOk_Click reads it unconditionally in that mode.
    ''' </summary>
    Private mvarCol As BFORoomPlanCOLL
    ''' <summary>
    ''' True selects batch entry, where OK adds objects to Col and keeps the form open; False makes
    ''' the form a single-object editor that closes on OK.
    ''' </summary>
    Private mvarInputData As Boolean
#End Region
#Region " Public Properties "
    Private mvarObjCurrent As BFORoomPlan
    ''' <summary>
    ''' Read only in batch-entry mode: when True, each accepted object is written with Save before
    ''' being added to Col; otherwise it joins Col in memory only.
    ''' </summary>
    Private mvarIsSaveInput As Boolean
    ''' <summary>
    ''' Stored for callers; no code in this class reads this value or UserLogin.
    ''' </summary>
    Private mvarColNguoiDung As BNH_SECURYTY05.BSColNguoiDung
    Private mvarUserLogin As BNH_SECURYTY05.BSNguoiDung
    Public Property ColNguoiDung() As BNH_SECURYTY05.BSColNguoiDung
        Get
            Return mvarColNguoiDung
        End Get
        Set(ByVal Value As BNH_SECURYTY05.BSColNguoiDung)
            mvarColNguoiDung = Value
        End Set
    End Property
    Public Property IsSaveInput() As Boolean
        Get
            Return mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property
    Public Property UserLogin() As BNH_SECURYTY05.BSNguoiDung
        Get
            Return mvarUserLogin
        End Get
        Set(ByVal Value As BNH_SECURYTY05.BSNguoiDung)
            mvarUserLogin = Value
        End Set
    End Property

    Public Property mObject() As BFORoomPlan
        Get
            Return mvarObjCurrent
        End Get
        Set(ByVal Value As BFORoomPlan)
            mvarObjCurrent = Value
        End Set
    End Property

    ''' <summary>
    ''' Rejects OK for a read-only object. Any exception raised during the check is shown and also
    ''' counts as a rejection.
    ''' </summary>
    Private Function CheckValid() As Boolean
        Try
            If mvarObjCurrent.IsReadOnly = True Then
                MessageBox.Show("Object is Read Only!", mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

        Catch exp As Exception
            MessageBox.Show(exp.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        Return True
    End Function

    Public Property Col() As BFORoomPlanCOLL
        Get
            Return mvarCol
        End Get
        Set(ByVal Value As BFORoomPlanCOLL)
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
#End Region
#Region "Event Handlers"
    ''' <summary>
    ''' Shared by all sixteen text boxes. OK is enabled once any field on an editable object holds
    ''' non-blank text. Nothing here disables it again, so clearing the field afterwards leaves OK
    ''' enabled. The sender is accessed late-bound as Object.
    ''' </summary>
    Private Sub txt_KeyChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRoomType.TextChanged, txtStatus.TextChanged, txtFlagType.TextChanged, txtD.TextChanged, txtU.TextChanged, txtR.TextChanged, txtL.TextChanged, txtY.TextChanged, txtX.TextChanged, txtFloor.TextChanged, txtFloorName.TextChanged, txtSection.TextChanged, txtHouse.TextChanged, txtRoomName.TextChanged, txtRoomNo.TextChanged, txtCode.TextChanged
        If mvarObjCurrent Is Nothing Then Exit Sub
        If mvarObjCurrent.IsReadOnly <> True Then
            If sender.text.trim <> "" Then
                Me.cmdOk.Enabled = True
            End If
        End If
    End Sub

    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRoomType.KeyDown, txtStatus.KeyDown, txtFlagType.KeyDown, txtD.KeyDown, txtU.KeyDown, txtR.KeyDown, txtL.KeyDown, txtY.KeyDown, txtX.KeyDown, txtFloor.KeyDown, txtFloorName.KeyDown, txtSection.KeyDown, txtHouse.KeyDown, txtRoomName.KeyDown, txtRoomNo.KeyDown, txtCode.KeyDown
        ' Turns Enter into Tab so the user can step through the fields with the keyboard.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txt_Hilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRoomType.GotFocus, txtStatus.GotFocus, txtFlagType.GotFocus, txtD.GotFocus, txtU.GotFocus, txtR.GotFocus, txtL.GotFocus, txtY.GotFocus, txtX.GotFocus, txtFloor.GotFocus, txtFloorName.GotFocus, txtSection.GotFocus, txtHouse.GotFocus, txtRoomName.GotFocus, txtRoomNo.GotFocus, txtCode.GotFocus
        ' Read-only boxes keep their own color; only editable ones turn yellow while focused and
        ' white on leaving.
        If Not sender.ReadOnly Then
            sender.BackColor = Color.Yellow
        End If
    End Sub

    Private Sub txt_UnHilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRoomType.LostFocus, txtStatus.LostFocus, txtFlagType.LostFocus, txtD.LostFocus, txtU.LostFocus, txtR.LostFocus, txtL.LostFocus, txtY.LostFocus, txtX.LostFocus, txtFloor.LostFocus, txtFloorName.LostFocus, txtSection.LostFocus, txtHouse.LostFocus, txtRoomName.LostFocus, txtRoomNo.LostFocus, txtCode.LostFocus
        If Not sender.ReadOnly Then
            sender.BackColor = Color.White
        End If
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        ' Both checks must pass before anything is copied or saved. A failed TakeObject stops
        ' here, so an invalid number never reaches Save or Col.
        If Not Me.CheckValid Then Exit Sub
        If Not Me.TakeObject Then Exit Sub
        If mvarInputData Then
            ' The collection's context is copied onto the object before Save so that the save uses
            ' the same connection, IO method and table as the collection.
            mvarObjCurrent.DBWork = mvarCol.DBWork
            mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.TableName = mvarCol.TableName
            mvarObjCurrent.Title = mvarCol.Title
            mvarObjCurrent.ReportFileName = mvarCol.ReportFileName
            If mvarIsSaveInput Then mvarObjCurrent.Save()
            mvarCol.Add(mvarObjCurrent)
            ' A new object replaces the one just added. Without this, the next entry would
            ' overwrite the object already held in Col through the same reference.
            mvarObjCurrent = New BFORoomPlan(mvarCol.TableName)
            mvarObjCurrent.DBWork = mvarCol.DBWork
            mvarObjCurrent.ACCWork = mvarCol.ACCWork
            mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.Title = mvarCol.Title
            mvarObjCurrent.TableName = mvarCol.TableName
            ' Redisplays the blank object, so numeric boxes show "0". OK and Cancel stay disabled
            ' until an edit re-enables OK, and the user finishes the batch with cmdNone.
            Me.ShowObject()
            Me.cmdOk.Enabled = False
            Me.cmdCancel.Enabled = False
        Else
            ' In single-edit mode the caller reads the edited values back through mObject after
            ' the dialog returns OK.
            DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub cmdNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        ' Ends batch entry with OK, because accepted objects were already added to Col and saved
        ' as each OK was processed.
        DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BFORoomPlanFRM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Draws OK as the form's default button, and OK starts disabled until a field changes.
        Me.cmdOk.NotifyDefault(True)
        Me.cmdOk.Enabled = False
        If mvarInputData Then
            cmdNone.Enabled = True
            cmdNone.Visible = True
        Else
            cmdNone.Enabled = False
            cmdNone.Visible = False
            ' The order matters: OK takes Cancel's place before Cancel moves into the hidden Done
            ' button's place. For example, OK moves from 373 to 452 and Cancel from 452 to 294.
            cmdOk.Location = cmdCancel.Location
            cmdCancel.Location = cmdNone.Location
        End If
    End Sub

    ''' <summary>
    ''' For a read-only object, disables OK and cmdNone. It never re-enables them for editable
    ''' objects. It returns True on success, and on an exception it shows the message and returns
    ''' the default False.
    ''' </summary>
    Friend Function SetStatusControls() As Boolean
        Try
            If mvarObjCurrent.IsReadOnly = True Then
                Me.cmdOk.Enabled = False
                Me.cmdNone.Enabled = False
            End If

            Return True
        Catch exp As Exception
            MessageBox.Show(exp.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Applies to the ten numeric fields only. Any keystroke that IsNumber rejects is swallowed by
    ''' setting Handled.
    ''' </summary>
    Private Sub Check_NumberData(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRoomType.KeyPress, txtStatus.KeyPress, txtFlagType.KeyPress, txtD.KeyPress, txtU.KeyPress, txtR.KeyPress, txtL.KeyPress, txtY.KeyPress, txtX.KeyPress, txtFloor.KeyPress
        If Not IsNumber(e) Then
            e.Handled = True
        End If
    End Sub

    Friend Function ShowObject() As Boolean
        Try
            With mvarObjCurrent
                txtCode.Text = .Code
                txtRoomNo.Text = .RoomNo
                txtRoomName.Text = .RoomName
                txtHouse.Text = .House
                txtSection.Text = .Section
                txtFloorName.Text = .FloorName
                ' Zero is handled separately because a format made only of '#' renders 0 as an
                ' empty string. So 0 shows "0", and 12 shows "12" with no separators or decimals.
                ' IIf evaluates both branches and returns Object, which is assigned to Text.
                txtFloor.Text = IIf(.Floor <> 0, .Floor.ToString("##################"), 0)
                txtX.Text = IIf(.X <> 0, .X.ToString("##################"), 0)
                txtY.Text = IIf(.Y <> 0, .Y.ToString("##################"), 0)
                txtL.Text = IIf(.L <> 0, .L.ToString("##################"), 0)
                txtR.Text = IIf(.R <> 0, .R.ToString("##################"), 0)
                txtU.Text = IIf(.U <> 0, .U.ToString("##################"), 0)
                txtD.Text = IIf(.D <> 0, .D.ToString("##################"), 0)
                txtFlagType.Text = IIf(.FlagType <> 0, .FlagType.ToString("##################"), 0)
                ' Status goes through CInt before formatting, unlike the other numeric fields.
                txtStatus.Text = IIf(.Status <> 0, CInt(.Status).ToString("##################"), 0)
                txtRoomType.Text = IIf(.RoomType <> 0, .RoomType.ToString("##################"), 0)
                ' An object whose ID is 0 gets Print disabled, and nothing in this class enables
                ' it again.
                If .ID = 0 Then Me.cmdPrint.Enabled = False
            End With
            Return True
        Catch exp As Exception
            MessageBox.Show(exp.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Text fields are stored trimmed, and a blank numeric field becomes 0. CInt throws on text it
    ''' cannot convert or on values outside Int32, such as "99999999999". The message is then shown
    ''' and the default False is returned, but fields assigned before the failing one keep their new
    ''' values.
    ''' </summary>
    Friend Function TakeObject() As Boolean
        Try
            With mvarObjCurrent
                .Code = txtCode.Text.Trim
                .RoomNo = txtRoomNo.Text.Trim
                .RoomName = txtRoomName.Text.Trim
                .House = txtHouse.Text.Trim
                .Section = txtSection.Text.Trim
                .FloorName = txtFloorName.Text.Trim
                .Floor = If(txtFloor.Text.Trim <> "", CInt(txtFloor.Text.Trim), 0)
                .X = If(txtX.Text.Trim <> "", CInt(txtX.Text.Trim), 0)
                .Y = If(txtY.Text.Trim <> "", CInt(txtY.Text.Trim), 0)
                .L = If(txtL.Text.Trim <> "", CInt(txtL.Text.Trim), 0)
                .R = If(txtR.Text.Trim <> "", CInt(txtR.Text.Trim), 0)
                .U = If(txtU.Text.Trim <> "", CInt(txtU.Text.Trim), 0)
                .D = If(txtD.Text.Trim <> "", CInt(txtD.Text.Trim), 0)
                .FlagType = If(txtFlagType.Text.Trim <> "", CInt(txtFlagType.Text.Trim), 0)
                .Status = If(txtStatus.Text.Trim <> "", CInt(txtStatus.Text.Trim), 0)
                .RoomType = If(txtRoomType.Text.Trim <> "", CInt(txtRoomType.Text.Trim), 0)
            End With
            Return True
        Catch exp As Exception
            MessageBox.Show(exp.Message.ToString, mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Performs no work and returns True.
    ''' </summary>
    Function PrepareControls() As Boolean
        Try
            Return True
        Catch exp As Exception
            MessageBox.Show(exp.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Clears only the text boxes: text fields become empty and numeric fields become "0", matching
    ''' how ShowObject displays zero. mvarObjCurrent is left unchanged.
    ''' </summary>
    Protected Friend Function ResetControls() As Boolean
        Try
            txtCode.Text = ""
            txtRoomNo.Text = ""
            txtRoomName.Text = ""
            txtHouse.Text = ""
            txtSection.Text = ""
            txtFloorName.Text = ""
            txtFloor.Text = "0"
            txtX.Text = "0"
            txtY.Text = "0"
            txtL.Text = "0"
            txtR.Text = "0"
            txtU.Text = "0"
            txtD.Text = "0"
            txtFlagType.Text = "0"
            txtStatus.Text = "0"
            txtRoomType.Text = "0"
            Return True
        Catch exp As Exception
            MessageBox.Show(exp.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function


End Class
