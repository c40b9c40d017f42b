' Lets the user view or enter one money-transfer account record and, in input mode, keep adding
' new records to a collection. The caller sets Col, mObject, InputData and IsSaveInput before
' showing the form and typically calls ShowObject to fill the boxes. OK runs CheckValid, then
' TakeObject, which copies the text boxes into the current object. In input mode the record is
' optionally saved, added to Col and replaced by a fresh object built from Col's settings, so the
' form stays open. Otherwise the form closes with DialogResult.OK.
Option Explicit On

Imports FentaNor

Friend Class frmTRANGetMoneyTransferACC
    Inherits System.Windows.Forms.Form

#Region " Public Control"

    ''' <summary>
    ''' Collection that receives entered records; its DBWork, DataIOMethod, TableName, Title and
    ''' ACCWork are copied onto each record.
    ''' </summary>
    Private mvarCol As TRANColGetMoneyTransferACC
    ''' <summary>
    ''' True selects batch-entry mode, where OK adds to Col and keeps the form open instead of
    ''' closing it.
    ''' </summary>
    Private mvarInputData As Boolean
    Private mvarObjCurrent As TRANGetMoneyTransferACC
    ''' <summary>
    ''' When True, each entered record is saved before it is added to Col.
    ''' </summary>
    Private mvarIsSaveInput As Boolean

    Public Property IsSaveInput() As Boolean
        Get
            Return mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property
    Public Property mObject() As TRANGetMoneyTransferACC
        Get
            Return mvarObjCurrent
        End Get
        Set(ByVal Value As TRANGetMoneyTransferACC)
            mvarObjCurrent = Value
        End Set
    End Property
    ''' <summary>
    ''' Any exception here shows its message and rejects the OK click.
    ''' </summary>
    Private Function CheckValid() As Boolean
        Try
            If mvarObjCurrent.IsReadOnly = True Then
                MessageBox.Show("Object is Read Only!", mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        Return True
    End Function

    Public Property Col() As TRANColGetMoneyTransferACC
        Get
            Return mvarCol
        End Get
        Set(ByVal Value As TRANColGetMoneyTransferACC)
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

#Region "Common Events "

    ''' <summary>
    ''' Only ever enables OK, never disables it. Because the numeric boxes are set to "0",
    ''' programmatic fills such as ResetControls also raise this event and enable OK when the object
    ''' is editable.
    ''' </summary>
    Private Sub txt_KeyChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaTK.TextChanged, txtTenTK.TextChanged, txtSoTien.TextChanged, txtSoTien1.TextChanged, txtSoTienVND.TextChanged, txtSoTien1VND.TextChanged, txtInHouse.TextChanged, txtInHouseOrigin.TextChanged, txtSoPhong.TextChanged, txtUserName.TextChanged, txtGhiCHu.TextChanged, txtFlagType.TextChanged, txtFlagType1.TextChanged
        If mvarObjCurrent Is Nothing Then Return
        If mvarObjCurrent.IsReadOnly = False Then
            ' sender is late-bound, so this relies on every listed handler source exposing a Text
            ' property.
            If sender.text.trim <> "" Then
                cmdOk.Enabled = True
            End If
        End If

    End Sub

    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaTK.KeyDown, txtTenTK.KeyDown, txtSoTien.KeyDown, txtSoTien1.KeyDown, txtSoTienVND.KeyDown, txtSoTien1VND.KeyDown, txtInHouse.KeyDown, txtInHouseOrigin.KeyDown, txtSoPhong.KeyDown, txtUserName.KeyDown, txtGhiCHu.KeyDown, txtFlagType.KeyDown, txtFlagType1.KeyDown
        ' Turns Enter into Tab so the user can move through the fields with the Enter key.
        If e.KeyCode() = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txt_Hilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaTK.GotFocus, txtTenTK.GotFocus, txtSoTien.GotFocus, txtSoTien1.GotFocus, txtSoTienVND.GotFocus, txtSoTien1VND.GotFocus, txtInHouse.GotFocus, txtInHouseOrigin.GotFocus, txtSoPhong.GotFocus, txtUserName.GotFocus, txtGhiCHu.GotFocus, txtFlagType.GotFocus, txtFlagType1.GotFocus
        ' Read-only boxes keep their own colour; only editable boxes are highlighted yellow on
        ' focus and set back to white on leave.
        If Not sender.ReadOnly Then
            sender.BackColor = Color.Yellow
        End If
    End Sub

    Private Sub txt_UnHilight(ByVal sender As Object, ByVal e As EventArgs) Handles txtMaTK.LostFocus, txtTenTK.LostFocus, txtSoTien.LostFocus, txtSoTien1.LostFocus, txtSoTienVND.LostFocus, txtSoTien1VND.LostFocus, txtInHouse.LostFocus, txtInHouseOrigin.LostFocus, txtSoPhong.LostFocus, txtUserName.LostFocus, txtGhiCHu.LostFocus, txtFlagType.LostFocus, txtFlagType1.LostFocus
        If Not sender.ReadOnly Then
            sender.BackColor = Color.White
        End If
    End Sub

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        ' Take data
        ' 1. Check permission edit on Object
        ' 2. take screen to Object
        If Not CheckValid() Then Exit Sub
        ' If TakeObject hits a conversion error, it falls off its end and returns False, so
        ' nothing is saved or added.
        If TakeObject() Then
            If mvarInputData Then
                ' take name
                mvarObjCurrent.DBWork = mvarCol.DBWork
                mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
                mvarObjCurrent.TableName = mvarCol.TableName
                mvarObjCurrent.Title = mvarCol.Title

                If mvarIsSaveInput Then mvarObjCurrent.Save()
                mvarCol.Add(mvarObjCurrent)

                ' A new blank object replaces the one just added, so the next entry does not
                ' overwrite the record already in Col.
                mvarObjCurrent = New TRANGetMoneyTransferACC(mvarCol.TableName)
                mvarObjCurrent.DBWork = mvarCol.DBWork
                mvarObjCurrent.ACCWork = mvarCol.ACCWork
                mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
                mvarObjCurrent.Title = mvarCol.Title
                mvarObjCurrent.TableName = mvarCol.TableName

                ' Hiển thị lại
                ShowObject()

                ' These lines run after ShowObject because refilling the boxes can raise
                ' TextChanged and re-enable OK. Disabling OK and Cancel leaves cmdNone as the way
                ' to close the form.
                cmdOk.Enabled = False
                cmdCancel.Enabled = False
            Else
                DialogResult = DialogResult.OK
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes the form with OK without taking the screen data. In input mode this ends a batch
    ''' whose records are already in Col.
    ''' </summary>
    Private Sub cmdNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        DialogResult = DialogResult.OK
    End Sub


    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub


    Private Sub frmTRANGetMoneyTransferACC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Makes OK look like the default button, but it stays disabled until a text box changes.
        cmdOk.NotifyDefault(True)
        cmdOk.Enabled = False
        If mvarInputData Then
            cmdNone.Enabled = True
            cmdNone.Visible = True
        Else
            cmdNone.Enabled = False
            cmdNone.Visible = False
            ' The order matters: OK takes Cancel's old position before Cancel moves into the
            ' hidden cmdNone's slot, so the two visible buttons close the gap.
            cmdOk.Location = cmdCancel.Location
            cmdCancel.Location = cmdNone.Location
        End If


    End Sub

    ''' <summary>
    ''' Only ever disables buttons, for read-only objects. On an exception it shows the message and
    ''' returns the default False.
    ''' </summary>
    Friend Function SetStatusControls() As Boolean
        Try
            If mvarObjCurrent.IsReadOnly = True Then
                cmdOk.Enabled = False
                cmdNone.Enabled = False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub Check_NumberData(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSoTien.KeyPress, txtSoTien1.KeyPress, txtSoTienVND.KeyPress, txtSoTien1VND.KeyPress, txtInHouse.KeyPress, txtInHouseOrigin.KeyPress, txtFlagType.KeyPress, txtFlagType1.KeyPress
        ' Any keystroke that the library check rejects is swallowed, so the numeric boxes only
        ' take characters it accepts.
        If ZENLETECDataLibrary.IsNumber(e) = False Then
            e.Handled = True
        End If
    End Sub

#End Region

#Region "Data binding"
    Friend Function ShowObject() As Boolean

        Try

            Dim r As TRANGetMoneyTransferACC = mvarObjCurrent
            txtMaTK.Text = r.MaTK
            txtTenTK.Text = r.TenTK
            ' For numeric fields, Nothing compares as 0, so a zero value shows "0". For example,
            ' 1234.5 becomes "1,234.50". IIf evaluates both branches before choosing.
            txtSoTien.Text = IIf(r.SoTien <> Nothing, r.SoTien.ToString("###,###,###,###.00"), "0").ToString
            txtSoTien1.Text = IIf(r.SoTien1 <> Nothing, r.SoTien1.ToString("###,###,###,###.00"), "0").ToString
            txtSoTienVND.Text = IIf(r.SoTienVND <> Nothing, r.SoTienVND.ToString("###,###,###,###.00"), "0").ToString
            txtSoTien1VND.Text = IIf(r.SoTien1VND <> Nothing, r.SoTien1VND.ToString("###,###,###,###.00"), "0").ToString
            txtInHouse.Text = IIf(r.InHouse <> Nothing, r.InHouse.ToString("###,###,###,###.00"), "0").ToString
            txtInHouseOrigin.Text = IIf(r.InHouseOrigin <> Nothing, r.InHouseOrigin.ToString("###,###,###,###.00"), "0").ToString
            txtSoPhong.Text = r.SoPhong
            txtUserName.Text = r.UserName
            txtGhiCHu.Text = r.GhiCHu
            txtFlagType.Text = IIf(r.FlagType <> Nothing, r.FlagType.ToString("###,###,###,###.00"), "0").ToString
            txtFlagType1.Text = IIf(r.FlagType1 <> Nothing, r.FlagType1.ToString("###,###,###,###.00"), "0").ToString
            ' An unsaved record (ID 0) cannot be printed. Print is never re-enabled here.
            If r.ID = 0 Then
                cmdPrint.Enabled = False
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Empty boxes become 0. Text such as "1,234.50" is converted by CDbl or CInt under the current
    ''' culture, and a value they cannot parse jumps to the Catch.
    ''' </summary>
    Friend Function TakeObject() As Boolean
        Try
            mvarObjCurrent.MaTK = txtMaTK.Text.Trim
            mvarObjCurrent.TenTK = txtTenTK.Text.Trim
            ' The same ternary If as above: only the chosen branch is converted.
            mvarObjCurrent.SoTien = If(txtSoTien.Text.Trim <> "", CDbl(txtSoTien.Text.Trim), 0)
            mvarObjCurrent.SoTien1 = If(txtSoTien1.Text.Trim <> "", CDbl(txtSoTien1.Text.Trim), 0)
            mvarObjCurrent.SoTienVND = If(txtSoTienVND.Text.Trim <> "", CDbl(txtSoTienVND.Text.Trim), 0)
            mvarObjCurrent.SoTien1VND = If(txtSoTien1VND.Text.Trim <> "", CDbl(txtSoTien1VND.Text.Trim), 0)
            mvarObjCurrent.InHouse = If(txtInHouse.Text.Trim <> "", CInt(txtInHouse.Text.Trim), 0)
            mvarObjCurrent.InHouseOrigin = If(txtInHouseOrigin.Text.Trim <> "", CInt(txtInHouseOrigin.Text.Trim), 0)
            mvarObjCurrent.SoPhong = txtSoPhong.Text.Trim
            mvarObjCurrent.UserName = txtUserName.Text.Trim
            mvarObjCurrent.GhiCHu = txtGhiCHu.Text.Trim
            mvarObjCurrent.FlagType = If(txtFlagType.Text.Trim <> "", CInt(txtFlagType.Text.Trim), 0)
            mvarObjCurrent.FlagType1 = If(txtFlagType1.Text.Trim <> "", CDbl(txtFlagType1.Text.Trim), 0)

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Always returns True.
    ''' </summary>
    Public Function PrepareControls() As Boolean
        Try
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Blanks the text fields and sets the numeric fields to "0", matching how ShowObject displays
    ''' zero values.
    ''' </summary>
    Protected Friend Function ResetControls() As Boolean

        Try
            txtMaTK.Text = ""
            txtTenTK.Text = ""
            txtSoTien.Text = "0"
            txtSoTien1.Text = "0"
            txtSoTienVND.Text = "0"
            txtSoTien1VND.Text = "0"
            txtInHouse.Text = "0"
            txtInHouseOrigin.Text = "0"
            txtSoPhong.Text = ""
            txtUserName.Text = ""
            txtGhiCHu.Text = ""
            txtFlagType.Text = "0"
            txtFlagType1.Text = "0"

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

#End Region

End Class
