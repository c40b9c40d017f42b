' A dialog that edits one BFBTable record and either hands it back to the caller or, in input
' mode, keeps appending new records to a BFBColTable. The caller sets mObject, Col, InputData,
' IsSaveInput, IDNhaHang and UserLogin before showing the form, and Load arranges the buttons
' according to InputData. On OK, CheckValid runs first, then TakeObject copies the text boxes into
' the current object. In input mode the object is then added to the collection and replaced by a
' fresh one that shares the collection's DBWork, ACCWork, DataIOMethod, TableName and Title.
' Option Strict Off lets the shared handlers reach Text, ReadOnly and BackColor on the untyped
' sender through late binding.
Option Strict Off
Option Explicit On

Partial Friend Class frmTable

    ''' <summary>
    ''' Receives each accepted record in input mode and supplies the data context copied onto every
    ''' new record.
    ''' </summary>
    Private mvarCol As BFBColTable
    ''' <summary>
    ''' True keeps the form open after OK so more records can be entered; False closes it with
    ''' DialogResult.OK.
    ''' </summary>
    Private mvarInputData As Boolean
    ''' <summary>
    ''' The record being edited; in input mode it is replaced by a new BFBTable after each add.
    ''' </summary>
    Private mvarObjCurrent As BFBTable

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Only used to preset NhaHang on the fresh record created after each add.
    ''' </summary>
    Private mvarIDNhaHang As Integer
    Public Property IDNhaHang() As Integer
        Get
            Return mvarIDNhaHang
        End Get
        Set(ByVal Value As Integer)
            mvarIDNhaHang = Value
        End Set
    End Property

    Private mvarColNguoiDung As BNH_SECURYTY05.BSColNguoiDung
    Public Property ColNguoiDung() As BNH_SECURYTY05.BSColNguoiDung
        Get
            Return mvarColNguoiDung
        End Get
        Set(ByVal Value As BNH_SECURYTY05.BSColNguoiDung)
            mvarColNguoiDung = Value
        End Set
    End Property

    ''' <summary>
    ''' When True, cmdOk calls Save on the record before adding it to the collection; otherwise it
    ''' is only added.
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

    Private mvarUserLogin As BNH_SECURYTY05.BSNguoiDung
    Public Property UserLogin() As BNH_SECURYTY05.BSNguoiDung
        Get
            Return mvarUserLogin
        End Get
        Set(ByVal Value As BNH_SECURYTY05.BSNguoiDung)
            mvarUserLogin = Value
        End Set
    End Property

    Public Property mObject() As BFBTable
        Get
            Return mvarObjCurrent
        End Get
        Set(ByVal Value As BFBTable)
            mvarObjCurrent = Value
        End Set
    End Property

    ''' <summary>
    ''' Read-only records are refused with a message, and any exception while reading the flag also
    ''' counts as invalid.
    ''' </summary>
    Private Function CheckValid() As Boolean
        Try
            If mvarObjCurrent.IsReadOnly Then
                MessageBox.Show("Đối tượng này chỉ được XEM mà không thề SỬA được!!", mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error) : Return False
        End Try
        Return True
    End Function

    Public Property Col() As BFBColTable
        Get
            Return mvarCol
        End Get
        Set(ByVal Value As BFBColTable)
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
    ''' OK is enabled as soon as any field of an editable record holds non-blank text; this handler
    ''' never disables it again.
    ''' </summary>
    Private Sub txt_KeyChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMa.TextChanged, txtNhaHang.TextChanged, txtTang.TextChanged, txtSoCho.TextChanged, txtTen.TextChanged, txtStatus.TextChanged, txtFlagType.TextChanged, txtGhiChu.TextChanged
        If Not mvarObjCurrent Is Nothing Then
            If Not mvarObjCurrent.IsReadOnly Then
                If sender.text.trim <> "" Then cmdOk.Enabled = True
            End If
        End If
    End Sub

    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMa.KeyDown, txtNhaHang.KeyDown, txtTang.KeyDown, txtSoCho.KeyDown, txtTen.KeyDown, txtStatus.KeyDown, txtFlagType.KeyDown, txtGhiChu.KeyDown
        ' Enter behaves like Tab and moves focus to the next control in tab order.
        If e.KeyCode = Keys.Enter Then SendKeys.Send("{TAB}")
    End Sub

    ''' <summary>
    ''' Editable boxes turn yellow while focused and back to white on leaving; read-only boxes keep
    ''' their colour.
    ''' </summary>
    Private Sub txt_Hilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMa.GotFocus, txtNhaHang.GotFocus, txtTang.GotFocus, txtSoCho.GotFocus, txtTen.GotFocus, txtStatus.GotFocus, txtFlagType.GotFocus, txtGhiChu.GotFocus
        If Not sender.ReadOnly Then sender.BackColor = Color.Yellow
    End Sub
    Private Sub txt_UnHilight(ByVal see As Object, ByVal e As System.EventArgs) Handles txtMa.LostFocus, txtNhaHang.LostFocus, txtTang.LostFocus, txtSoCho.LostFocus, txtTen.LostFocus, txtStatus.LostFocus, txtFlagType.LostFocus, txtGhiChu.LostFocus
        If Not see.ReadOnly Then see.BackColor = Color.White
    End Sub

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        If CheckValid() Then
            If Not TakeObject() Then Exit Sub

            ' The user is stamped before the branch, so in edit mode the caller gets the record
            ' back with it already set.
            If Not mvarUserLogin Is Nothing Then mvarObjCurrent.NguoiDung = mvarUserLogin
            If mvarInputData Then
                mvarObjCurrent.DBWork = mvarCol.DBWork
                mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
                mvarObjCurrent.TableName = mvarCol.TableName
                mvarObjCurrent.Title = mvarCol.Title

                ' A supplied login takes precedence, and the collection's user is the fallback.
                If mvarUserLogin Is Nothing Then mvarObjCurrent.NguoiDung = mvarCol.NguoiDung _
                Else mvarObjCurrent.NguoiDung = mvarUserLogin

                ' The record is saved before it is added, so the collection only gains it once
                ' Save has returned.
                If mvarIsSaveInput Then mvarObjCurrent.Save()
                mvarCol.Add(mvarObjCurrent)

                ' Both buttons are disabled after the add, so typing re-enables OK; Cancel stays
                ' off, and cmdNone is then the way to close the form.
                mvarObjCurrent = New BFBTable(mvarCol.TableName)
                mvarObjCurrent.NhaHang = mvarIDNhaHang
                mvarObjCurrent.DBWork = mvarCol.DBWork
                mvarObjCurrent.ACCWork = mvarCol.ACCWork
                mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
                mvarObjCurrent.Title = mvarCol.Title
                mvarObjCurrent.TableName = mvarCol.TableName
                mvarObjCurrent.ShowObject(Me)
                cmdOk.Enabled = False
                cmdCancel.Enabled = False
            Else
                ' In edit mode the caller reads the edited record back through mObject.
                Me.DialogResult = DialogResult.OK
            End If
        End If
    End Sub

    Private Sub cmdNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub


    Private Sub frmTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdOk.NotifyDefault(True)
        cmdOk.Enabled = False
        If mvarInputData Then
            cmdNone.Enabled = True
            cmdNone.Visible = True
        Else
            cmdNone.Enabled = False
            cmdNone.Visible = False
            ' With cmdNone hidden, OK moves into Cancel's spot and Cancel into cmdNone's, which
            ' closes the gap.
            cmdOk.Location = cmdCancel.Location
            cmdCancel.Location = cmdNone.Location
        End If
    End Sub

    ''' <summary>
    ''' Disables OK and None for read-only records and returns True; an exception is reported and
    ''' the result stays False.
    ''' </summary>
    Friend Function SetStatusControls() As Boolean
        Try
            If mvarObjCurrent.IsReadOnly Then
                cmdOk.Enabled = False
                cmdNone.Enabled = False
            End If
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Keys rejected by mLib.IsNumber are swallowed through Handled, so typing cannot put
    ''' non-digits into these boxes.
    ''' </summary>
    Private Sub Check_NumberData(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNhaHang.KeyPress, txtTang.KeyPress, txtSoCho.KeyPress, txtStatus.KeyPress, txtFlagType.KeyPress
        If Not mLib.IsNumber(e) Then e.Handled = True
    End Sub

    Friend Function TakeObject() As Boolean
        Try
            mvarObjCurrent.Ma = txtMa.Text.Trim
            ' A blank box becomes 0 and "12" becomes 12. Text that cannot convert, such as a
            ' pasted value, throws, and then the function returns False so cmdOk stops. In input
            ' mode this overwrites the NhaHang preset taken from IDNhaHang.
            mvarObjCurrent.NhaHang = If(txtNhaHang.Text.Trim <> "", CType(txtNhaHang.Text.Trim, Integer), 0)
            mvarObjCurrent.Tang = If(txtTang.Text.Trim <> "", CType(txtTang.Text.Trim, Integer), 0)
            mvarObjCurrent.SoCho = If(txtSoCho.Text.Trim <> "", CType(txtSoCho.Text.Trim, Integer), 0)
            mvarObjCurrent.Ten = txtTen.Text.Trim
            mvarObjCurrent.GhiChu = txtGhiChu.Text.Trim
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function PrepareControls() As Boolean
        Try
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Protected Friend Function ResetControls() As Boolean
        Try
            ' Numeric boxes are reset to "0" rather than left blank, and each assignment raises
            ' TextChanged, which can enable OK for an editable record.
            txtMa.Text = ""
            txtNhaHang.Text = "0"
            txtTang.Text = "0"
            txtSoCho.Text = "0"
            txtTen.Text = ""
            txtStatus.Text = "0"
            txtFlagType.Text = "0"
            txtGhiChu.Text = ""
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error) : Return False
        End Try
    End Function

End Class
