' Dialog form that edits one item record held in mvarObjCurrent, copying its fields into text
' boxes with ShowObject and back with TakeObject. When InputData is true, OK saves the record
' through the collection's DBWork, adds it to Col, then starts a blank record of type Loai so
' several items can be entered in a row. When InputData is false, OK only closes with
' DialogResult.OK. Callers set Col, mObject and, where wanted, NhomHang and Loai before showing
' the form, since the handlers use them directly.
Imports BERPLib.clsDMBase60
Imports BERPLib.clsUtility60
Imports BERPLib.clsXuLy60
Imports FentaNor
Friend Class frmVatTu1
    Private mvarCol As BLColVatTu1
    Private mvarInputData As Boolean
    Private mvarNhomHang As BLMaTenParent
    Private mvarObjCurrent As BLVatTu1

    ''' <summary>
    ''' Returns True in every case, so bad input is caught only by the conversions in TakeObject.
    ''' </summary>
    Private Function CheckValid() As Boolean
        Dim ret As Boolean = True
        Return ret
    End Function

    Public Property Col() As BLColVatTu1
        Get
            Return mvarCol
        End Get
        Set(ByVal Value As BLColVatTu1)
            mvarCol = Value
        End Set
    End Property

    Public Property InputData() As Boolean
        Get
            Return Me.mvarInputData
        End Get
        Set(ByVal Value As Boolean)
            Me.mvarInputData = Value
        End Set
    End Property

    ''' <summary>
    ''' TakeObject must fill the object before Save; if Save returns False the sub exits and the
    ''' typed text stays on screen for correction.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        If CheckValid() Then
            If TakeObject() Then
                If Me.mvarInputData Then
                    ' The group chosen for the dialog replaces the object's own group only when
                    ' one was set.
                    If NhomHang IsNot Nothing Then
                        Me.mvarObjCurrent.NhomHang = Me.mvarNhomHang
                    End If
                    Me.mvarObjCurrent.DBWork = Me.mvarCol.DBWork
                    Me.mvarObjCurrent.TableName = Me.mvarCol.TableName
                    If Not Me.mvarObjCurrent.Save Then Exit Sub
                    Me.mvarCol.Add(Me.mvarObjCurrent)
                    ' The fresh record gets the same table, connection and Loai type so the next
                    ' entry saves to the same place.
                    Me.mvarObjCurrent = New BLVatTu1(Me.mvarCol.TableName)
                    Me.mvarObjCurrent.DBWork = Me.mvarCol.DBWork
                    Me.mvarObjCurrent.TableName = Me.mvarCol.TableName
                    Me.mvarObjCurrent.PhanLoai = Loai
                    Me.mvarObjCurrent.SetControlToObject(Me)
                    ShowObject()
                    ' OK stays disabled until a watched box is edited again, which stops the
                    ' cleared form from being saved twice.
                    Me.cmdOk.Enabled = False
                    Me.txtMa.Select()
                Else
                    Me.DialogResult = DialogResult.OK
                End If
            End If
        End If
    End Sub

    Private Sub cmdNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub


    ''' <summary>
    ''' In non-input mode the order of the two moves matters: OK takes Cancel's spot first, then
    ''' Cancel takes the hidden None button's spot. Reversed, both buttons would land on None's
    ''' spot.
    ''' </summary>
    Private Sub frmVatTu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.cmdOk.NotifyDefault(True)
        Me.cmdOk.Enabled = False

        If Me.mvarInputData Then
            Me.cmdNone.Enabled = True
            Me.cmdNone.Visible = True
        Else
            Me.cmdNone.Enabled = False
            Me.cmdNone.Visible = False
            Me.cmdOk.Location = Me.cmdCancel.Location
            Me.cmdCancel.Location = Me.cmdNone.Location
        End If

    End Sub

    Public Property NhomHang() As BLMaTenParent
        Get
            Return mvarNhomHang
        End Get
        Set(ByVal Value As BLMaTenParent)
            Me.mvarNhomHang = Value
        End Set
    End Property

    ''' <summary>
    ''' OK is enabled only when txtTen and the box that raised the event are both non-blank after
    ''' trimming. For example, typing in txtMa while txtTen is empty leaves OK disabled. The sender
    ''' is read through late binding.
    ''' </summary>
    Private Sub txtMa_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMa.TextChanged, txtTen.TextChanged, txtDonViTinh.TextChanged, txtQuyCachNN.TextChanged, txtQuyCach.TextChanged, txtTenNN.TextChanged, txtDonGia.TextChanged, txtTenDayDu.TextChanged, txtMaTK.TextChanged, txtOutlet.TextChanged, txtOutlet.TextChanged
        If Me.txtTen.Text.Trim <> "" And sender.text.trim <> "" Then
            Me.cmdOk.Enabled = True
        Else
            Me.cmdOk.Enabled = False
        End If
    End Sub

    Friend Function PrepareControls() As Boolean
        Try
            PrepareControls = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' If any read throws, for example when .NhomHang is Nothing, the message is shown and False is
    ''' returned.
    ''' </summary>
    Public Function ShowObject() As Boolean
        Try
            With Me.mvarObjCurrent
                Me.txtNhomHang.Text = .NhomHang.Ten
                Me.txtMa.Text = .Ma
                Me.txtTen.Text = .Ten
                Me.txtDonGia.Text = .DonGia
                Me.txtOutlet.Text = .Outlet
                Me.txtTenNN.Text = .TenNN
                Me.txtQuyCach.Text = .QuyCach
                Me.txtQuyCachNN.Text = .QuyCachNN
                Me.txtDonViTinh.Text = .DonViTinh
                Me.txtDonViTinh2.Text = .DonViTinh2
                Me.txtGhiChu1.Text = .GhiChu1
                Me.txtGhiChu2.Text = .GhiChu2
                Me.txtTenDayDu.Text = .FullName
                Me.txtMaTK.Text = .AccountCode
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show Object", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' On a conversion error the message is shown and the function falls through to its default
    ''' False, which stops cmdOk_Click before saving.
    ''' </summary>
    Public Function TakeObject() As Boolean
        Try
            With Me.mvarObjCurrent
                .Ma = Me.txtMa.Text.Trim
                .Ten = Me.txtTen.Text.Trim
                ' A blank unit price becomes 0, and non-numeric text makes CDbl throw.
                .DonGia = CDbl(If(Me.txtDonGia.Text.Trim <> "", CDbl(Me.txtDonGia.Text.Trim), 0))
                .TenNN = Me.txtTenNN.Text.Trim
                .QuyCach = Me.txtQuyCach.Text.Trim
                .QuyCachNN = Me.txtQuyCachNN.Text.Trim
                .DonViTinh = Me.txtDonViTinh.Text.Trim
                .DonViTinh2 = Me.txtDonViTinh2.Text.Trim
                .GhiChu1 = Me.txtGhiChu1.Text.Trim
                .GhiChu2 = Me.txtGhiChu2.Text.Trim
                ' Outlet is parsed as Double and then rounded by CInt to even on halves: "2.5"
                ' gives 2 and "3.7" gives 4.
                .Outlet = CInt(If(Me.txtOutlet.Text.Trim <> "", CDbl(Me.txtOutlet.Text.Trim), 0))
                .FullName = Me.txtTenDayDu.Text.Trim
                .AccountCode = Me.txtMaTK.Text.Trim
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function

    Private Sub frmVatTu1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DoubleClick
        ' Double-clicking the form shows the ID of the record being edited.
        MessageBox.Show("Object ID: " & Me.mvarObjCurrent.ID, "Security", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub lblQuyCach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblQuyCach.Click

    End Sub

    ''' <summary>
    ''' Assigned as PhanLoai on each blank record created after a successful save.
    ''' </summary>
    Friend Loai As Integer
    Private mvarOutlet As Integer
    Public Property Outlet() As Integer
        Get
            Return mvarOutlet
        End Get
        Set(ByVal value As Integer)
            mvarOutlet = value
        End Set
    End Property
    ''' <summary>
    ''' Gives callers access to the record being edited; it must be set before the form loads so
    ''' ShowObject and TakeObject have a target.
    ''' </summary>
    Public Property mObject() As BLVatTu1
        Get
            Return mvarObjCurrent
        End Get
        Set(ByVal value As BLVatTu1)
            mvarObjCurrent = value
        End Set
    End Property
End Class
