''' <summary>
''' A Windows Forms dialog edits one room-type object held in mvarObjCurrent. ShowObject copies its
''' Ma, Ten, GhiChu and DonGia into the text boxes, and TakeObject copies the trimmed text back. The
''' caller sets mObject, Col, InputData and optionally IsSaveInput before showing the form, because
''' Load reads InputData to lay out the buttons. In input mode OK adds the filled object to Col and
''' replaces it with a fresh one, so several entries can be keyed in one session. Otherwise OK
''' closes with DialogResult.OK, and read-only objects are refused by CheckValid.
''' </summary>
Friend Class frmBFORoomType
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Receives each entered object in input mode and supplies DBWork, DataIOMethod, TableName and
    ''' Title to the objects built here.
    ''' </summary>
    Private mvarCol As BFOColRoomType
    ''' <summary>
    ''' True selects the multi-entry mode in cmdOk_Click and the three-button layout in Load.
    ''' </summary>
    Private mvarInputData As Boolean

    Private mvarObjCurrent As BFORoomType
    ''' <summary>
    ''' Read only in input mode, where it decides whether each object is saved before being added to
    ''' Col.
    ''' </summary>
    Private mvarIsSaveInput As Boolean
    Private mvarColNguoiDung As BNH_SECURYTY05.BSColNguoiDung
    Private mvarUserLogin As BNH_SECURYTY05.BSNguoiDung

    Public Sub New()
        InitializeComponent()
    End Sub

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

    Public Property UserLogin() As BNH_SECURYTY05.BSNguoiDung
        Get
            UserLogin = mvarUserLogin
        End Get
        Set(ByVal Value As BNH_SECURYTY05.BSNguoiDung)
            mvarUserLogin = Value
        End Set
    End Property

    Public Property mObject() As BFORoomType
        Get
            mObject = mvarObjCurrent
        End Get
        Set(ByVal Value As BFORoomType)
            mvarObjCurrent = Value
        End Set
    End Property
    ''' <summary>
    ''' Any exception raised by the read-only test is shown in a message box and also yields False,
    ''' so OK stops without taking input.
    ''' </summary>
    Private Function CheckValid() As Boolean
        Try
            If mvarObjCurrent.IsReadOnly Then
                MessageBox.Show("Object is Read Only!", mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                CheckValid = False
                Exit Function
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            CheckValid = False
            Exit Function
        End Try
        CheckValid = True
    End Function

    Public Property Col() As BFOColRoomType
        Get
            Col = mvarCol
        End Get
        Set(ByVal Value As BFOColRoomType)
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

    Private Sub txt_KeyChange(ByVal sender As Object, _
                    ByVal e As System.EventArgs) Handles txtMa.TextChanged, txtTen.TextChanged, txtGhiChu.TextChanged, txtDonGia.TextChanged
        ' OK is enabled once any watched box holds non-blank text and is never disabled here, so
        ' clearing a box leaves OK enabled.
        If mvarObjCurrent Is Nothing Then Exit Sub
        If mvarObjCurrent.IsReadOnly Then Exit Sub
        If sender.text.trim <> "" Then
            Me.cmdOk.Enabled = True
        End If
    End Sub

    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMa.KeyDown, txtTen.KeyDown, txtGhiChu.KeyDown, txtDonGia.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub

        ' Enter is turned into Tab, so pressing Enter moves focus to the next control in tab
        ' order.
        SendKeys.Send("{TAB}")
    End Sub

    Private Sub txt_Hilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMa.GotFocus, txtTen.GotFocus, txtGhiChu.GotFocus, txtDonGia.GotFocus
        ' Only editable boxes get the yellow focus colour, and LostFocus restores white.
        If Not sender.ReadOnly Then
            sender.BackColor = Color.Yellow
        End If
    End Sub

    Private Sub txt_UnHilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMa.LostFocus, txtTen.LostFocus, txtGhiChu.LostFocus, txtDonGia.LostFocus
        If Not sender.ReadOnly Then
            sender.BackColor = Color.White
        End If
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmdOk.Click
        ' If either check fails, the dialog stays open and nothing is added to Col.
        If Me.CheckValid = False Then Exit Sub
        If Me.TakeObject = False Then Exit Sub
        If mvarInputData Then
            '1. Them vao Col 
            mvarObjCurrent.DBWork = Me.mvarCol.DBWork
            mvarObjCurrent.DataIOMethod = Me.mvarCol.DataIOMethod
            mvarObjCurrent.TableName = Me.mvarCol.TableName
            mvarObjCurrent.Title = Me.mvarCol.Title
            mvarObjCurrent.ReportFileName = Me.mvarCol.ReportFileName

            If mvarIsSaveInput Then
                mvarObjCurrent.Save()
            End If
            mvarCol.Add(mvarObjCurrent)
            '2. Tao moi objcurrent
            mvarObjCurrent = New BFORoomType(mvarCol.TableName)
            mvarObjCurrent.DBWork = mvarCol.DBWork
            mvarObjCurrent.ACCWork = Me.mvarCol.ACCWork
            mvarObjCurrent.DataIOMethod = Me.mvarCol.DataIOMethod
            mvarObjCurrent.Title = Me.mvarCol.Title
            mvarObjCurrent.TableName = Me.mvarCol.TableName
            Me.ShowObject()
            Me.cmdOk.Enabled = False
            Me.cmdCancel.Enabled = False
        Else
            ' In edit mode the changes have already been written into mObject by TakeObject, so
            ' the caller reads them back after OK.
            DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub cmdNone_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmdNone.Click
        ' Also returns OK, so in input mode the caller cannot tell this button from an edit-mode
        ' OK by the result alone.
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmdCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmBFORoomType_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.cmdOk.NotifyDefault(True)
        Me.cmdOk.Enabled = False
        If mvarInputData Then
            Me.cmdNone.Enabled = True
            Me.cmdNone.Visible = True
        Else
            Me.cmdNone.Enabled = False
            Me.cmdNone.Visible = False
            ' OK must take Cancel's spot before Cancel moves to the hidden None button's spot, or
            ' both would end up at the same place.
            Me.cmdOk.Location = Me.cmdCancel.Location
            Me.cmdCancel.Location = Me.cmdNone.Location
        End If
    End Sub

    Friend Function SetStatusControls() As Boolean
        SetStatusControls = False
        Try
            ' An exception here, for example when no object is set, is reported and the function
            ' returns False.
            If mvarObjCurrent.IsReadOnly = True Then
                cmdOk.Enabled = False
                cmdNone.Enabled = False
            End If
            SetStatusControls = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Sub Check_NumberData(sender As Object, e As KeyPressEventArgs) Handles txtDonGia.KeyPress
        ' Keys that mLib.IsNumber rejects are discarded by marking the event handled, so they
        ' never reach the box.
        If mLib.IsNumber(e) = False Then
            e.Handled = True
            Exit Sub
        End If
    End Sub
    Friend Function ShowObject() As Boolean
        Try
            With mvarObjCurrent
                txtMa.Text = .Ma
                txtTen.Text = .Ten
                txtGhiChu.Text = .GhiChu
                ' The all-# custom format shows DonGia as a whole number, so 150000.6 displays as
                ' 150001. Zero would format to an empty string, so it is shown as 0 instead.
                txtDonGia.Text = IIf(.DonGia <> 0, .DonGia.ToString("##################"), 0)
                ' With ID 0 the print button is disabled. Nothing here enables it again.
                If .ID = 0 Then
                    Me.cmdPrint.Enabled = False
                End If
            End With
            ShowObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Room Type", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ShowObject = False
        End Try
    End Function

    Friend Function TakeObject() As Boolean
        Try
            mvarObjCurrent.Ma = txtMa.Text.Trim
            mvarObjCurrent.Ten = txtTen.Text.Trim
            mvarObjCurrent.GhiChu = Me.txtGhiChu.Text.Trim
            ' A blank price becomes 0. Text that CDbl cannot convert throws, the message is shown,
            ' and the function keeps its default False, so cmdOk_Click stops.
            mvarObjCurrent.DonGia = If(txtDonGia.Text.Trim <> "", CDbl(txtDonGia.Text.Trim), 0)
            TakeObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Does no work beyond returning True.
    ''' </summary>
    Public Function PrepareControls() As Boolean
        Try
            PrepareControls = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Protected Friend Function ResetControls() As Boolean
        Try
            txtMa.Text = ""
            txtTen.Text = ""
            txtGhiChu.Text = ""
            ' The price box is reset to "0", matching how ShowObject displays a zero price.
            txtDonGia.Text = "0"
            ResetControls = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ResetControls = False
        End Try
    End Function
End Class
