' Provides an editing dialog for one record with the fields madvcs, ma_bo_phan and ten_bo_phan,
' backed by a MELREMEX_VIEW_DM_BO_PHAN_Cls object and its owning collection. The caller sets Col,
' mObject, InputData and IsSaveInput before showing the form, and calls ShowObject to copy the
' object's values into the text boxes. On OK, CheckValid and then TakeObject copy the trimmed text
' back. In input mode the record is optionally saved, added to the collection and replaced by a
' fresh object so the dialog stays open for the next entry. Otherwise the dialog closes with
' DialogResult.OK.
Imports BNH_SECURYTY05
Friend Class MELREMEX_VIEW_DM_BO_PHAN_frm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Collection that receives new records in input mode and supplies the connection, table and
    ''' title settings copied onto each object.
    ''' </summary>
    Private mvarCol As MELREMEX_VIEW_DM_BO_PHAN_COLL
    ''' <summary>
    ''' When True, OK adds the record and keeps the dialog open; when False, OK only closes the
    ''' dialog.
    ''' </summary>
    Private mvarInputData As Boolean

    Private mvarObjCurrent As MELREMEX_VIEW_DM_BO_PHAN_Cls
    ''' <summary>
    ''' Only matters in input mode: when True, each record is saved through its own Save before
    ''' being added to the collection.
    ''' </summary>
    Private mvarIsSaveInput As Boolean
    Private mvarColNguoiDung As BSColNguoiDung
    Private mvarUserLogin As BSNguoiDung
    Property ColNguoiDung() As BSColNguoiDung
        Get
            ColNguoiDung = mvarColNguoiDung
        End Get
        Set(ByVal Value As BSColNguoiDung)
            mvarColNguoiDung = Value
        End Set
    End Property

    Property IsSaveInput() As Boolean
        Get
            IsSaveInput = mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property

    Property UserLogin() As BSNguoiDung
        Get
            UserLogin = mvarUserLogin
        End Get
        Set(ByVal Value As BSNguoiDung)
            mvarUserLogin = Value
        End Set
    End Property

    Property mObject() As MELREMEX_VIEW_DM_BO_PHAN_Cls
        Get
            mObject = mvarObjCurrent
        End Get
        Set(ByVal Value As MELREMEX_VIEW_DM_BO_PHAN_Cls)
            mvarObjCurrent = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns False for a read-only object after telling the user. Any exception, such as no
    ''' current object, is shown and also yields False.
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
            Return False
        End Try

        CheckValid = True
    End Function
    Property Col() As MELREMEX_VIEW_DM_BO_PHAN_COLL
        Get
            Col = mvarCol
        End Get
        Set(ByVal Value As MELREMEX_VIEW_DM_BO_PHAN_COLL)
            mvarCol = Value
        End Set
    End Property

    Property InputData() As Boolean
        Get
            InputData = mvarInputData
        End Get
        Set(ByVal Value As Boolean)
            mvarInputData = Value
        End Set
    End Property

    ''' <summary>
    ''' Enables OK as soon as any watched box holds non-blank text, unless there is no object or it
    ''' is read-only. Clearing a box never disables OK again here. The sender is read through late
    ''' binding.
    ''' </summary>
    Private Sub txt_KeyChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtmadvcs.TextChanged, txtma_bo_phan.TextChanged, txtten_bo_phan.TextChanged, txtIn_Lookup.TextChanged
        If mvarObjCurrent Is Nothing Then Exit Sub

        If mvarObjCurrent.IsReadOnly Then Exit Sub
        If sender.text.trim <> "" Then
            cmdOK.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Turns Enter into Tab so Enter moves to the next field instead of triggering the default
    ''' button.
    ''' </summary>
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtmadvcs.KeyDown, txtma_bo_phan.KeyDown, txtten_bo_phan.KeyDown, txtIn_Lookup.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send("{TAB}")
    End Sub

    ''' <summary>
    ''' Marks the focused editable box in yellow; read-only boxes keep their colour. txt_UnHilight
    ''' restores white.
    ''' </summary>
    Private Sub txt_Hilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtmadvcs.GotFocus, txtma_bo_phan.GotFocus, txtten_bo_phan.GotFocus, txtIn_Lookup.GotFocus
        If Not sender.ReadOnly Then
            sender.BackColor = Color.Yellow
        End If
    End Sub

    Private Sub txt_UnHilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtmadvcs.LostFocus, txtma_bo_phan.LostFocus, txtten_bo_phan.LostFocus, txtIn_Lookup.LostFocus
        If Not sender.ReadOnly Then
            sender.BackColor = Color.White
        End If
    End Sub


    ''' <summary>
    ''' The record passes CheckValid before TakeObject overwrites its fields, so a read-only object
    ''' is never changed.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        If CheckValid() Then
            If TakeObject() Then
                If mvarInputData Then
                    ' Copies the collection's settings onto the object before Save so it writes to
                    ' the same table and store as the collection.
                    mvarObjCurrent.DBWork = mvarCol.DBWork
                    mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
                    mvarObjCurrent.TableName = mvarCol.TableName
                    mvarObjCurrent.Title = mvarCol.Title
                    mvarObjCurrent.ReportFileName = mvarCol.ReportFileName
                    If mvarIsSaveInput Then mvarObjCurrent.Save()
                    mvarCol.Add(mvarObjCurrent)
                    ' A fresh object replaces the one just added, so later edits do not change the
                    ' record now held by the collection.
                    mvarObjCurrent = New MELREMEX_VIEW_DM_BO_PHAN_Cls(mvarCol.TableName)
                    mvarObjCurrent.DBWork = mvarCol.DBWork
                    mvarObjCurrent.ACCWork = mvarCol.ACCWork
                    mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
                    mvarObjCurrent.Title = mvarCol.Title
                    mvarObjCurrent.TableName = mvarCol.TableName
                    Me.ShowObject()

                    ' Both buttons stay disabled until typing re-enables OK. Cancel is not
                    ' re-enabled here, so cmdNone is then the way to close.
                    cmdOK.Enabled = False
                    cmdCancel.Enabled = False
                Else
                    Me.DialogResult = DialogResult.OK
                End If
            End If
        End If
    End Sub

    Private Sub cmdNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' OK starts disabled and is drawn as the default button. Outside input mode cmdNone is hidden,
    ''' OK moves to Cancel's place and Cancel moves to cmdNone's place to close the gap.
    ''' </summary>
    Private Sub MELREMEX_VIEW_DM_BO_PHAN_frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
    ''' Locks OK and cmdNone for a read-only object. If an exception is caught, the function ends
    ''' without a Return and yields False.
    ''' </summary>
    Friend Function SetStatusControls() As Boolean
        Try
            If mvarObjCurrent.IsReadOnly Then
                cmdOK.Enabled = False
                cmdNone.Enabled = False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Copies the object's three fields into the text boxes. An ID of 0 disables Print, and nothing
    ''' here enables it again.
    ''' </summary>
    Friend Function ShowObject() As Boolean
        Try
            With mvarObjCurrent
                txtmadvcs.Text = .madvcs
                txtma_bo_phan.Text = .ma_bo_phan
                txtten_bo_phan.Text = .ten_bo_phan

                If .ID = 0 Then
                    cmdPrint.Enabled = False
                End If
            End With
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "MELREMEX: Danh mục bộ phận", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ShowObject = False
        End Try
    End Function
    ''' <summary>
    ''' Writes trimmed text back to the object. txtIn_Lookup is not copied. After a caught exception
    ''' the result is False, so cmdOk_Click stops.
    ''' </summary>
    Friend Function TakeObject() As Boolean
        Try
            With mvarObjCurrent
                .madvcs = txtmadvcs.Text.Trim()
                .ma_bo_phan = txtma_bo_phan.Text.Trim()
                .ten_bo_phan = txtten_bo_phan.Text.Trim()
            End With

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Function PrepareControls() As Boolean
        Try

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Blanks all four boxes without touching the current object. The resulting TextChanged events
    ''' leave OK as it is because the text is empty.
    ''' </summary>
    Protected Friend Function ResetControls() As Boolean
        Try

            txtmadvcs.Text = ""
            txtma_bo_phan.Text = ""
            txtten_bo_phan.Text = ""
            txtIn_Lookup.Text = ""

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function


End Class
