' Edits one DMUC_CHTaiKhoanThongKe_Cls record in a dialog: ShowObject copies the current object's
' fields into the text boxes, and TakeObject copies the trimmed text back, converting the numeric
' boxes with CInt or CDbl. The caller sets mObject before showing the form, and for batch entry
' also sets Col and InputData. On OK the form checks the object and takes the input. It then
' either closes with DialogResult OK or, in input mode, gives the object the collection's
' settings, may save it, adds it to Col and starts a fresh object. All of these paths use
' mvarObjCurrent, so it must be set before ShowObject, TakeObject or OK runs.
Imports FentaNor
Friend Class DMUC_CHTaiKhoanThongKe_FRM
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Target collection for input mode: it supplies DataIOMethod, TableName and Title to every
    ''' object added and receives each accepted object.
    ''' </summary>
    Private mvarCol As DMUC_CHTaiKhoanThongKe_COLL
    ''' <summary>
    ''' True turns OK into batch entry (add to Col and start a new object) and shows cmdNone; False
    ''' makes OK just close the dialog.
    ''' </summary>
    Private mvarInputData As Boolean
    ''' <summary>
    ''' Object that ShowObject and TakeObject work on; it is replaced by a new instance after each
    ''' input-mode add.
    ''' </summary>
    Private mvarObjCurrent As DMUC_CHTaiKhoanThongKe_Cls

    Public Sub New()
        MyBase.New()
        ' The licence key is assigned before InitializeComponent, which builds the form's
        ' controls.
        Xceed.Grid.Licenser.LicenseKey = "<XCEED_GRID_LICENSE_KEY>"
        InitializeComponent()
    End Sub

#Region "Declare variables"
#End Region
    ''' <summary>
    ''' When True, input mode calls Save on each object before adding it to Col; when False the
    ''' object is only added.
    ''' </summary>
    Public Property IsSaveInput() As Boolean
        Get
            Return mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property
    Private mvarIsSaveInput As Boolean
    Public Property mObject() As DMUC_CHTaiKhoanThongKe_Cls
        Get
            Return mvarObjCurrent
        End Get
        Set(ByVal Value As DMUC_CHTaiKhoanThongKe_Cls)
            mvarObjCurrent = Value
        End Set
    End Property
    ''' <summary>
    ''' Stops OK for a read-only object and returns True otherwise; it does not check field
    ''' contents, which TakeObject converts.
    ''' </summary>
    Private Function CheckValid() As Boolean
        Try
            If mvarObjCurrent.IsReadOnly = True Then
                MessageBox.Show("Object is Read Only!", mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        Return True
    End Function
    Public Property Col() As DMUC_CHTaiKhoanThongKe_COLL
        Get
            Return mvarCol
        End Get
        Set(ByVal Value As DMUC_CHTaiKhoanThongKe_COLL)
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
    ''' CheckValid and TakeObject run first, so a read-only object or an unconvertible number ends
    ''' the click before anything is saved or added.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        If Not Me.CheckValid() Then Exit Sub
        If Not Me.TakeObject() Then Exit Sub
        If mvarInputData = True Then
            ' The collection's data settings are copied before Save, so the object is stored with
            ' the same method, table and title as Col.
            mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.TableName = mvarCol.TableName
            mvarObjCurrent.Title = mvarCol.Title
            If mvarIsSaveInput Then
                mvarObjCurrent.Save()
            End If
            ' Add runs whether or not Save ran, and Col now holds this reference, which is why a
            ' new instance replaces mvarObjCurrent below.
            mvarCol.Add(mvarObjCurrent)
            'create a new Object 
            mvarObjCurrent = New DMUC_CHTaiKhoanThongKe_Cls(mvarCol.TableName)
            mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.Title = mvarCol.Title
            mvarObjCurrent.TableName = mvarCol.TableName
            Call ShowObject()
            ' After an add, Ok and Cancel are disabled, which leaves cmdNone to close the dialog
            ' with OK.
            cmdOk.Enabled = False
            cmdCancel.Enabled = False
        Else
            ' Outside input mode the edited object stays in mObject for the caller, and setting
            ' DialogResult closes a modal dialog.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Returns OK without reading the text boxes, so any input not yet submitted with cmdOk is
    ''' dropped.
    ''' </summary>
    Private Sub cmdNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub DMUC_CHTaiKhoanThongKe_FRM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        cmdOk.NotifyDefault(True)
        cmdOk.Enabled = False
        cmdOk.NotifyDefault(True)
        cmdOk.Enabled = False

        If mvarInputData = True Then
            cmdNone.Enabled = True
            cmdNone.Visible = True
        Else
            cmdNone.Enabled = False
            cmdNone.Visible = False
            ' cmdOk takes cmdCancel's old position before cmdCancel moves into the hidden
            ' cmdNone's spot; swapping these two lines would put both buttons at cmdNone's
            ' location.
            cmdOk.Location = cmdCancel.Location
            cmdCancel.Location = cmdNone.Location
        End If

    End Sub
    ''' <summary>
    ''' Only disables buttons for a read-only object and never enables them again; on an exception,
    ''' control leaves the Catch and the function returns the default False.
    ''' </summary>
    Friend Function SetStatusControls() As Boolean
        'This function is used to set status control 
        Try
            If mvarObjCurrent.IsReadOnly = True Then
                cmdOk.Enabled = False
                cmdNone.Enabled = False
            End If
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#Region "Form Method"


    ''' <summary>
    ''' Keys rejected by ZENLETECDataLibrary.IsNumber are swallowed through e.Handled. This covers typed
    ''' keys only, so TakeObject can still meet text it cannot convert.
    ''' </summary>
    Private Sub Check_NumberData(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSoTK1.KeyPress, txtSoTK2.KeyPress, txtFlagType.KeyPress, txtStatus.KeyPress, txtSoTK3.KeyPress, txtSoTK4.KeyPress, txtSoTK5.KeyPress, txtSoTK6.KeyPress, txtSoTK7.KeyPress, txtSoTK8.KeyPress, txtSoTK9.KeyPress, txtSoTK10.KeyPress
        If ZENLETECDataLibrary.IsNumber(e) = False Then
            e.Handled = True
            Exit Sub
        End If
    End Sub
#End Region

    Friend Function ShowObject() As Boolean
    
        Try
            With mvarObjCurrent
                txtMa.Text = .Ma
                txtTen.Text = .Ten
                txtGhiChu.Text = .GhiChu
                txtMaTK1.Text = .MaTK1
                txtMaTK2.Text = .MaTK2
                txtMaTK3.Text = .MaTK3
                txtMaTk4.Text = .MaTk4
                ' A nonzero value is shown with thousands separators and two decimals, so 1234567
                ' becomes "1,234,567.00"; zero passes through IIf as the number 0 and displays as
                ' "0", which matches what ResetControls writes.
                txtSoTK1.Text = IIf(.SoTK1 <> 0, .SoTK1.ToString("###,###,###,###.00"), 0)
                txtSoTK2.Text = IIf(.SoTK2 <> 0, .SoTK2.ToString("###,###,###,###.00"), 0)
                txtFlagType.Text = IIf(.FlagType <> 0, .FlagType.ToString("###,###,###,###.00"), 0)
                txtStatus.Text = IIf(.Status <> 0, .Status.ToString("###,###,###,###.00"), 0)
                txtTinhChat.Text = .TinhChat

                txtMaTK5.Text = .MaTK5
                txtMaTK6.Text = .MaTK6
                txtMaTK7.Text = .MaTK7
                txtMaTK8.Text = .MaTK8
                txtMaTK9.Text = .MaTK9
                txtMaTK10.Text = .MaTK10
                txtMaTK11.Text = .MaTK11
                txtMaTK12.Text = .MaTK12
                txtSoTK3.Text = IIf(.SoTK3 <> 0, .SoTK3.ToString("###,###,###,###.00"), 0)
                txtSoTK4.Text = IIf(.SoTK4 <> 0, .SoTK4.ToString("###,###,###,###.00"), 0)
                txtSoTK5.Text = IIf(.SoTK5 <> 0, .SoTK5.ToString("###,###,###,###.00"), 0)
                txtSoTK6.Text = IIf(.SoTK6 <> 0, .SoTK6.ToString("###,###,###,###.00"), 0)
                txtSoTK7.Text = IIf(.SoTK7 <> 0, .SoTK7.ToString("###,###,###,###.00"), 0)
                txtSoTK8.Text = IIf(.SoTK8 <> 0, .SoTK8.ToString("###,###,###,###.00"), 0)
                txtSoTK9.Text = IIf(.SoTK9 <> 0, .SoTK9.ToString("###,###,###,###.00"), 0)
                txtSoTK10.Text = IIf(.SoTK10 <> 0, .SoTK10.ToString("###,###,###,###.00"), 0)
            End With
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, "DMUC_CHTaiKhoanThongKe_Cls", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    Friend Function TakeObject() As Boolean
        Try
            With mvarObjCurrent
                .Ma = txtMa.Text.Trim()
                .Ten = txtTen.Text.Trim()
                .GhiChu = txtGhiChu.Text.Trim()
                .MaTK1 = txtMaTK1.Text.Trim()
                .MaTK2 = txtMaTK2.Text.Trim()
                .MaTK3 = txtMaTK3.Text.Trim()
                .MaTk4 = txtMaTk4.Text.Trim()
                ' Empty text becomes 0, and other text goes through CInt, which rounds halves to
                ' the even integer (2.5 gives 2, 3.5 gives 4). Text that cannot convert throws,
                ' the Catch shows the message and the function returns the default False, while
                ' fields assigned earlier keep their new values.
                .SoTK1 = If(txtSoTK1.Text.Trim() <> "", CInt(txtSoTK1.Text.Trim()), 0)
                .SoTK2 = If(txtSoTK2.Text.Trim() <> "", CInt(txtSoTK2.Text.Trim()), 0)
                .FlagType = If(txtFlagType.Text.Trim() <> "", CInt(txtFlagType.Text.Trim()), 0)
                .Status = If(txtStatus.Text.Trim() <> "", CInt(txtStatus.Text.Trim()), 0)
                .TinhChat = txtTinhChat.Text.Trim()

                .MaTK5 = txtMaTK5.Text.Trim()
                .MaTK6 = txtMaTK6.Text.Trim()
                .MaTK7 = txtMaTK7.Text.Trim()
                .MaTK8 = txtMaTK8.Text.Trim()
                .MaTK9 = txtMaTK9.Text.Trim()
                .MaTK10 = txtMaTK10.Text.Trim()
                .MaTK11 = txtMaTK11.Text.Trim()
                .MaTK12 = txtMaTK12.Text.Trim()
                .SoTK3 = If(txtSoTK3.Text.Trim() <> "", CInt(txtSoTK3.Text.Trim()), 0)
                .SoTK4 = If(txtSoTK4.Text.Trim() <> "", CInt(txtSoTK4.Text.Trim()), 0)
                .SoTK5 = If(txtSoTK5.Text.Trim() <> "", CInt(txtSoTK5.Text.Trim()), 0)
                .SoTK6 = If(txtSoTK6.Text.Trim() <> "", CInt(txtSoTK6.Text.Trim()), 0)
                ' SoTK7 to SoTK10 go through CDbl, so their fractional part is kept, unlike the
                ' CInt fields above.
                .SoTK7 = If(txtSoTK7.Text.Trim() <> "", CDbl(txtSoTK7.Text.Trim()), 0)
                .SoTK8 = If(txtSoTK8.Text.Trim() <> "", CDbl(txtSoTK8.Text.Trim()), 0)
                .SoTK9 = If(txtSoTK9.Text.Trim() <> "", CDbl(txtSoTK9.Text.Trim()), 0)
                .SoTK10 = If(txtSoTK10.Text.Trim() <> "", CDbl(txtSoTK10.Text.Trim()), 0)
            End With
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
    ''' <summary>
    ''' Clears the text boxes only: text fields become empty and numeric ones "0". mvarObjCurrent is
    ''' left unchanged until TakeObject reads the boxes.
    ''' </summary>
    Protected Friend Function ResetControls() As Boolean
        Try
            ' Ma
            txtMa.Text = ""
            ' Ten
            txtTen.Text = ""
            ' GhiChu
            txtGhiChu.Text = ""
            ' MaTK1
            txtMaTK1.Text = ""
            ' MaTK2
            txtMaTK2.Text = ""
            ' MaTK3
            txtMaTK3.Text = ""
            ' MaTk4
            txtMaTk4.Text = ""
            ' SoTK1
            txtSoTK1.Text = "0"
            ' SoTK2
            txtSoTK2.Text = "0"
            ' FlagType
            txtFlagType.Text = "0"
            ' Status
            txtStatus.Text = "0"
            ' TinhChat
            txtTinhChat.Text = ""

            ' MaTK5
            txtMaTK5.Text = ""
            ' MaTK6
            txtMaTK6.Text = ""
            ' MaTK7
            txtMaTK7.Text = ""
            ' MaTK8
            txtMaTK8.Text = ""
            ' MaTK9
            txtMaTK9.Text = ""
            ' MaTK10
            txtMaTK10.Text = ""
            ' MaTK11
            txtMaTK11.Text = ""
            ' MaTK12
            txtMaTK12.Text = ""
            ' SoTK3
            txtSoTK3.Text = "0"
            ' SoTK4
            txtSoTK4.Text = "0"
            ' SoTK5
            txtSoTK5.Text = "0"
            ' SoTK6
            txtSoTK6.Text = "0"
            ' SoTK7
            txtSoTK7.Text = "0"
            ' SoTK8
            txtSoTK8.Text = "0"
            ' SoTK9
            txtSoTK9.Text = "0"
            ' SoTK10
            txtSoTK10.Text = "0"
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class
