' A Windows Forms dialog for entering or editing one DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Cls
' record. ShowObject copies the record into the text boxes and combo. On OK, CheckValid runs
' first, then TakeObject copies the boxes back into the record. With InputData True, the record
' takes its storage settings from Col, may be saved, and is added to Col, after which a fresh
' record is shown for the next entry. Otherwise OK simply closes the dialog, so the caller must
' set mObject, and Col when InputData is True, before showing it.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports FentaNor.ZENLETECDataLibrary
Imports BNH_SECURYTY05
Imports System.Drawing

Friend Class DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_frm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Supplies DBWork, DataIOMethod, TableName, Title and ReportFileName to each record entered in
    ''' input mode, and receives that record.
    ''' </summary>
    Private mvarCol As DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Col

    ''' <summary>
    ''' True gives continuous entry, where OK stores the record and clears the form for another;
    ''' False makes OK close the dialog.
    ''' </summary>
    Private mvarInputData As Boolean
    ''' <summary>
    ''' The record being edited. CheckValid, ShowObject, TakeObject and the combo handler read it
    ''' without a Nothing check.
    ''' </summary>
    Private mvarObjCurrent As DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Cls

    ''' <summary>
    ''' Only consulted in input mode: True saves the record before it is added to mvarCol.
    ''' </summary>
    Private mvarIsSaveInput As Boolean
    Private mvarColNguoiDung As BSColNguoiDung

    Private mvarUserLogin As BSNguoiDung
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

    Public Property mObject() As DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Cls
        Get
            mObject = mvarObjCurrent
        End Get
        Set(ByVal Value As DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Cls)
            mvarObjCurrent = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns False, after a message, for a read-only record or an unparsable date. The message
    ''' box uses the record's Title.
    ''' </summary>
    Private Function CheckValid() As Boolean

        Dim mMsg As String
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

        mMsg = ""

        'check NgayThang
        Try
            ' The parsed value is discarded. Only whether CDate throws matters. An empty box
            ' passes here, and TakeObject turns it into the 1/1/1900 sentinel.
            If txtNgayThang.Text.Trim <> "" Then Dim xNgayThang As Date = CDate(txtNgayThang.Text.Trim)
        Catch ex As Exception
            mMsg = "Invalid  NgayThang!"
            txtNgayThang.Focus()
            GoTo NotValid
        End Try

        CheckValid = True
        Exit Function
' Shared failure exit. mMsg holds the text of whichever check failed.
NotValid:
        MessageBox.Show(mMsg, mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        CheckValid = False
    End Function

    Public Property Col() As DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Col
        Set(ByVal Value As DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Col)
            mvarCol = Value
        End Set
        Get
            Col = mvarCol
        End Get
    End Property

    Public Property InputData() As Boolean
        Set(ByVal Value As Boolean)
            mvarInputData = Value
        End Set
        Get
            InputData = mvarInputData
        End Get
    End Property

    ''' <summary>
    ''' Any non-empty edit on a writable record enables OK. Clearing a box never disables it. The
    ''' late-bound sender.text call depends on Option Strict Off.
    ''' </summary>
    Private Sub txt_KeyChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNgayThang.TextChanged, txtLoaiChungTu.TextChanged, txtRecID.TextChanged, txtTGTN.TextChanged
        If mvarObjCurrent Is Nothing Then Exit Sub
        If mvarObjCurrent.IsReadOnly Then Exit Sub
        If sender.text.trim <> "" Then
            cmdOk.Enabled = True
        End If
    End Sub

    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNgayThang.KeyDown, txtLoaiChungTu.KeyDown, txtRecID.KeyDown, txtTGTN.KeyDown
        ' Enter acts like Tab, so the user can move through the boxes with the Enter key.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then SendKeys.Send("{TAB}")
    End Sub

    Private Sub txt_Hilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNgayThang.GotFocus, txtLoaiChungTu.GotFocus, txtRecID.GotFocus, txtTGTN.GotFocus
        ' Only editable boxes are tinted. Read-only boxes keep their own colour on focus and on
        ' leaving focus.
        If Not sender.ReadOnly Then sender.BackColor = System.Drawing.Color.Yellow
    End Sub

    Private Sub txt_UnHilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNgayThang.LostFocus, txtLoaiChungTu.LostFocus, txtRecID.LostFocus, txtTGTN.LostFocus
        If Not sender.ReadOnly Then sender.BackColor = System.Drawing.Color.White
    End Sub

    ''' <summary>
    ''' CheckValid runs first so a bad date is reported with focus on its box, rather than as a raw
    ''' exception message from TakeObject.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        If Not CheckValid() Then Exit Sub
        If Not TakeObject() Then Exit Sub

        If mvarInputData Then
            ' Storage settings come from the collection before Save, so the record writes to the
            ' collection's table and connection.
            mvarObjCurrent.DBWork = mvarCol.DBWork
            mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.TableName = mvarCol.TableName
            mvarObjCurrent.Title = mvarCol.Title
            mvarObjCurrent.NguoiDung = mvarUserLogin
            mvarObjCurrent.ReportFileName = mvarCol.ReportFileName
            'save
            If mvarIsSaveInput Then mvarObjCurrent.Save()
            'add to colection
            mvarCol.Add(mvarObjCurrent)

            ' A new object replaces the stored one, so the next entry cannot overwrite the record
            ' just added. ShowObject then gives it the login user when its ID is 0.
            mvarObjCurrent = New DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Cls(mvarCol.TableName)
            mvarObjCurrent.DBWork = mvarCol.DBWork
            mvarObjCurrent.ACCWork = mvarCol.ACCWork
            mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.Title = mvarCol.Title
            mvarObjCurrent.TableName = mvarCol.TableName

            ShowObject()

            ' Both buttons stay disabled until an edit or a user selection re-enables OK.
            cmdOk.Enabled = False
            cmdCancel.Enabled = False
        Else
            DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Closes with OK without reading the boxes. Records already added in input mode remain in
    ''' mvarCol.
    ''' </summary>
    Private Sub cmdNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub


    Private Sub DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' NotifyDefault makes OK look like the form's default button.
        cmdOk.NotifyDefault(True)
        cmdOk.Enabled = False
        If mvarInputData Then
            cmdNone.Enabled = True
            cmdNone.Visible = True
        Else
            cmdNone.Enabled = False
            cmdNone.Visible = False
            ' With None hidden, OK moves to Cancel's slot and Cancel to None's, so the hidden
            ' button's slot is reused.
            cmdOk.Location = cmdCancel.Location
            cmdCancel.Location = cmdNone.Location
        End If
    End Sub

    ''' <summary>
    ''' Disables OK and None for a read-only record. It returns False only when an exception is
    ''' caught.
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
    ''' <summary>
    ''' The handler discards any key that IsNumber rejects, so the box only receives accepted
    ''' keystrokes.
    ''' </summary>
    Private Sub Check_NumberData(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRecID.KeyPress
        If Not IsNumber(e) Then e.Handled = True
    End Sub
    '------------------------------------------------------------------------------------------------------
    '   Name:       ShowObject
    '------------------------------------------------------------------------------------------------------
    Friend Function ShowObject() As Boolean
        Try
            With mvarObjCurrent
                ' A record with ID 0 defaults to the logged-in user before the combo is
                ' positioned.
                If .ID = 0 Then .NguoiDung = mvarUserLogin
                ' 1/1/1900 is the "no date" sentinel, so the current time is shown instead. IIf
                ' evaluates both branches every time.
                txtNgayThang.Text = IIf(.NgayThang <> #1/1/1900#, .NgayThang, Now)
                txtLoaiChungTu.Text = .LoaiChungTu
                ' Grouping and two decimals are applied, e.g. 1234567 displays as "1,234,567.00".
                ' A zero shows as "0".
                txtRecID.Text = IIf(.RecID <> 0, .RecID.ToString("###,###,###,###.00"), 0)
                txtTGTN.Text = IIf(.TGTN <> #1/1/1900#, .TGTN, Now)
                ' FindStringExact yields -1 when no name matches, leaving nothing selected. A
                ' change in selection raises Combo_SelectedIndexChanged, which writes the user
                ' back and may enable OK.
                cboNguoiDung.SelectedIndex = cboNguoiDung.FindStringExact(.NguoiDung.UserName.Trim)

                ' Printing stays off for a record with ID 0.
                If .ID = 0 Then cmdPrint.Enabled = False

            End With
            ShowObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Show Object", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ShowObject = False
        End Try
    End Function

    ''' <summary>
    ''' Returns False, after a message, when a conversion throws. TGTN is always stamped with Now,
    ''' ignoring whatever txtTGTN shows.
    ''' </summary>
    Friend Function TakeObject() As Boolean
        Try
            If txtNgayThang.Text.Trim <> "" Then
                mvarObjCurrent.NgayThang = CDate(txtNgayThang.Text.Trim)
            Else
                mvarObjCurrent.NgayThang = #1/1/1900#
            End If
            mvarObjCurrent.LoaiChungTu = txtLoaiChungTu.Text.Trim
            ' An empty box is stored as 0, mirroring ShowObject's display of 0.
            mvarObjCurrent.RecID = If(txtRecID.Text.Trim <> "", CLng(txtRecID.Text.Trim), 0)
            mvarObjCurrent.TGTN = Now
            TakeObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Function PrepareControls() As Boolean
        Try

            PrepareControls = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Only the controls are blanked. mvarObjCurrent keeps its values.
    ''' </summary>
    Protected Friend Function ResetControls() As Boolean
        Try
            txtNgayThang.Text = ""
            txtLoaiChungTu.Text = ""
            txtRecID.Text = ""
            txtTGTN.Text = ""
            cboNguoiDung.Text = ""
            ResetControls = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ResetControls = False
        End Try
    End Function

    ''' <summary>
    ''' SelectedItem is assigned late-bound to NguoiDung, so it must be a BSNguoiDung. Any selection
    ''' on a writable record enables OK.
    ''' </summary>
    Sub Combo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboNguoiDung.SelectedIndexChanged
        Try
            If sender Is cboNguoiDung Then mvarObjCurrent.NguoiDung = cboNguoiDung.SelectedItem

            If Not mvarObjCurrent.IsReadOnly Then
                cmdOk.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
