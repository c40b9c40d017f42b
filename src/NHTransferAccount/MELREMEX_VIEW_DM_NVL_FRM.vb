' Shows one MELREMEX_VIEW_DM_NVL in text boxes and writes the edits back to it. ShowObject fills
' the boxes from mObject, and OK runs CheckValid and then TakeObject to copy the trimmed text
' back. When InputData is set, OK stamps the entry with Col's settings, saves it if IsSaveInput is
' set, adds it to Col and shows a fresh blank entry, so several entries can be keyed in one
' session. Otherwise OK just closes with DialogResult.OK. Callers set mObject, and Col in input
' mode, before the form is used.
Imports FentaNor

''' <summary>
''' Edits one MELREMEX_VIEW_DM_NVL. In input mode it stays open and adds each entry to Col;
''' otherwise OK closes it with DialogResult.OK.
''' </summary>
Friend Class MELREMEX_VIEW_DM_NVL_FRM
    Inherits System.Windows.Forms.Form

    Public Property IsSaveInput() As Boolean
        Get
            IsSaveInput = mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property
    Public Property mObject() As MELREMEX_VIEW_DM_NVL
        Get
            mObject = mvarObjCurrent
        End Get
        Set(ByVal Value As MELREMEX_VIEW_DM_NVL)
            mvarObjCurrent = Value
        End Set
    End Property
    ''' <summary>
    ''' Rejects a read-only object with a message. Any exception raised while checking is also shown
    ''' and counts as invalid.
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
    ''' <summary>
    ''' Receives each entry in input mode and supplies the table, storage and title settings copied
    ''' onto it.
    ''' </summary>
    Private mvarCol As MELREMEX_VIEW_DM_NVL_COLL
    ''' <summary>
    ''' Read at Load to lay out the buttons and on every OK, so it must be set before the form is
    ''' shown.
    ''' </summary>
    Private mvarInputData As Boolean
    Public Property Col() As MELREMEX_VIEW_DM_NVL_COLL
        Get
            Col = mvarCol
        End Get
        Set(ByVal Value As MELREMEX_VIEW_DM_NVL_COLL)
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

    Private mvarObjCurrent As MELREMEX_VIEW_DM_NVL
    Private mvarIsSaveInput As Boolean
#Region "Trapping Entry for a Hilight Text and KeyDown"
    ''' <summary>
    ''' Enables OK once any watched box holds non-blank text on an editable object. Nothing here
    ''' disables it again, so clearing the box afterwards leaves OK enabled. sender is typed Object,
    ''' so .text is resolved at run time.
    ''' </summary>
    Private Sub txt_KeyChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtmadvcs.TextChanged, txtcach_tinh_gia.TextChanged, txtma_vt.TextChanged, txtten_vt.TextChanged, txtdvt.TextChanged, txttk_vt.TextChanged, txttk_gv.TextChanged, txttk_dt.TextChanged, txttk_tl.TextChanged, txttk_spdd.TextChanged, txtIn_Lookup.TextChanged
        If mvarObjCurrent IsNot Nothing AndAlso mvarObjCurrent.IsReadOnly = False AndAlso sender.text.trim <> "" Then
            cmdOk.Enabled = True
        End If
    End Sub
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtmadvcs.KeyDown, txtcach_tinh_gia.KeyDown, txtma_vt.KeyDown, txtten_vt.KeyDown, txtdvt.KeyDown, txttk_vt.KeyDown, txttk_gv.KeyDown, txttk_dt.KeyDown, txttk_tl.KeyDown, txttk_spdd.KeyDown, txtIn_Lookup.KeyDown
        ' Enter is turned into Tab so it moves focus to the next control in tab order.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If
    End Sub
    Private Sub txt_Hilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtmadvcs.GotFocus, txtcach_tinh_gia.GotFocus, txtma_vt.GotFocus, txtten_vt.GotFocus, txtdvt.GotFocus, txttk_vt.GotFocus, txttk_gv.GotFocus, txttk_dt.GotFocus, txttk_tl.GotFocus, txttk_spdd.GotFocus, txtIn_Lookup.GotFocus
        ' Only editable boxes are highlighted; read-only ones keep their colour, and LostFocus
        ' restores white.
        If Not sender.ReadOnly Then sender.BackColor = Color.Yellow
    End Sub
    Private Sub txt_UnHilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtmadvcs.LostFocus, txtcach_tinh_gia.LostFocus, txtma_vt.LostFocus, txtten_vt.LostFocus, txtdvt.LostFocus, txttk_vt.LostFocus, txttk_gv.LostFocus, txttk_dt.LostFocus, txttk_tl.LostFocus, txttk_spdd.LostFocus, txtIn_Lookup.LostFocus
        If Not sender.ReadOnly Then sender.BackColor = Color.White
    End Sub
#End Region

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        ' Validation runs before TakeObject, so a read-only object is never written to. If either
        ' step fails the form stays open and nothing is added to Col.
        If CheckValid() = False Then Exit Sub
        If TakeObject() = False Then Exit Sub

        If mvarInputData Then
            ' The entry takes the collection's settings so that Save and later use target the same
            ' table and storage as Col.
            mvarObjCurrent.DBWork = mvarCol.DBWork
            mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.TableName = mvarCol.TableName
            mvarObjCurrent.Title = mvarCol.Title
            mvarObjCurrent.ReportFileName = mvarCol.ReportFileName
            ' Without IsSaveInput the entry is added to Col without Save being called here.
            If mvarIsSaveInput Then
                mvarObjCurrent.Save()
            End If
            mvarCol.Add(mvarObjCurrent)
            ' A new entry built from Col's table name and settings replaces the one just added.
            ' ShowObject then puts its values in the boxes for the next input.
            mvarObjCurrent = New MELREMEX_VIEW_DM_NVL(mvarCol.TableName)
            mvarObjCurrent.DBWork = mvarCol.DBWork
            mvarObjCurrent.ACCWork = mvarCol.ACCWork
            mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.Title = mvarCol.Title
            mvarObjCurrent.TableName = mvarCol.TableName
            ShowObject()
            ' Cancel stays disabled after the first added entry, so the session ends through
            ' cmdNone, which closes with OK. Typing re-enables OK through txt_KeyChange.
            cmdOk.Enabled = False
            cmdCancel.Enabled = False
        Else
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
    ''' <summary>
    ''' Closes with OK without taking the displayed fields, which ends an input session.
    ''' </summary>
    Private Sub cmdNone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNone.Click
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    Private Sub MELREMEX_VIEW_DM_NVL_FRM_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' OK starts disabled until txt_KeyChange sees text.
        cmdOk.NotifyDefault(True)
        cmdOk.Enabled = False
        If mvarInputData Then
            cmdNone.Enabled = True
            cmdNone.Visible = True
        Else
            cmdNone.Enabled = False
            cmdNone.Visible = False
            ' With cmdNone hidden, OK moves into Cancel's place and Cancel into cmdNone's. OK must
            ' read Cancel's location before Cancel moves.
            cmdOk.Location = cmdCancel.Location
            cmdCancel.Location = cmdNone.Location
        End If
    End Sub
    ''' <summary>
    ''' Disables OK and cmdNone for a read-only object. On an exception the message is shown and the
    ''' function returns the default False.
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
    Private Sub Check_NumberData(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcach_tinh_gia.KeyPress
        ' Keys rejected by ZENLETECDataLibrary.IsNumber are marked handled so they never reach the
        ' price box.
        If ZENLETECDataLibrary.IsNumber(e) = False Then
            e.Handled = True
        End If
    End Sub
    Friend Function ShowObject() As Boolean
        Try
            With mvarObjCurrent
txtmadvcs.Text = .madvcs
' Nonzero values get group separators and two decimals: 1234.5 shows as "1,234.50", 0.5 as ".50".
' Zero shows "0".
txtcach_tinh_gia.Text = IIf(.cach_tinh_gia <> 0, .cach_tinh_gia.ToString("###,###,###,###.00"), 0)
txtma_vt.Text = .ma_vt
txtten_vt.Text = .ten_vt
txtdvt.Text = .dvt
txttk_vt.Text = .tk_vt
txttk_gv.Text = .tk_gv
txttk_dt.Text = .tk_dt
txttk_tl.Text = .tk_tl
txttk_spdd.Text = .tk_spdd
                ' An entry with ID 0 has Print disabled; nothing here enables it again.
                If .ID = 0 Then
                    cmdPrint.Enabled = False
                End If

            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Account Transfer", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    Friend Function TakeObject() As Boolean
        Try
            With mvarObjCurrent
.madvcs = txtmadvcs.Text.Trim
' The text is converted implicitly to the numeric field. Blank or non-numeric text throws, the
' message is shown and the function returns the default False, so cmdOk_Click stops.
.cach_tinh_gia = txtcach_tinh_gia.Text.Trim
.ma_vt = txtma_vt.Text.Trim
.ten_vt = txtten_vt.Text.Trim
.dvt = txtdvt.Text.Trim
.tk_vt = txttk_vt.Text.Trim
.tk_gv = txttk_gv.Text.Trim
.tk_dt = txttk_dt.Text.Trim
.tk_tl = txttk_tl.Text.Trim
.tk_spdd = txttk_spdd.Text.Trim

            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Does no preparation and returns True.
    ''' </summary>
    Public Function PrepareControls() As Boolean
        Try
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Also clears txtIn_Lookup, which ShowObject and TakeObject never touch, and sets the price
    ''' box to "0" rather than blank.
    ''' </summary>
    Protected Friend Function ResetControls() As Boolean
        Try
            txtmadvcs.Text = ""
            txtcach_tinh_gia.Text = "0"
            txtma_vt.Text = ""
            txtten_vt.Text = ""
            txtdvt.Text = ""
            txttk_vt.Text = ""
            txttk_gv.Text = ""
            txttk_dt.Text = ""
            txttk_tl.Text = ""
            txttk_spdd.Text = ""
            txtIn_Lookup.Text = ""
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Class
