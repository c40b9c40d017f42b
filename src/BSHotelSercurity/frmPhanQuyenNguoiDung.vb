' Runs a dialog that edits which rights a user, or a user group, holds. The caller fills the
' collections, sets IsNhom and UserLogin, then calls PrepareControls so the combo lists either
' groups or users and the left list shows every available right. Picking an owner in the combo
' loads its rights into lvQuyen. Add, Add All, Apply Group, Remove and Remove All edit that
' owner's in-memory Rights collection. Additions reach storage only when OK saves every right and
' writes one action log record, but removals call Delete at once.
Imports BNH_SECURYTY05
Imports FentaNor

Public Class frmPhanQuyenNguoiDung

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Chooses the form's mode: True works on a group (mvarGroupCurrent, ColNhom), False on a user
    ''' (mvarUserCurrent, ColNguoiDung). Set it before PrepareControls, because the combo's contents
    ''' depend on it.
    ''' </summary>
    Private mvarIsNhom As Boolean
    Public Property IsNhom() As Boolean
        Get
            IsNhom = mvarIsNhom
        End Get
        Set(ByVal value As Boolean)
            mvarIsNhom = value
        End Set
    End Property


    Private mvarColNhom As BSColNhom
    Public Property ColNhom() As BSColNhom
        Get
            ColNhom = mvarColNhom
        End Get
        Set(ByVal value As BSColNhom)
            mvarColNhom = value
        End Set
    End Property

    ''' <summary>
    ''' The logged-in user. In group mode its DBWork and DataIOMethod supply the data connection for
    ''' new rights and for the log record, and it is always the log record's Parent.
    ''' </summary>
    Private mvarUserLogin As BSNguoiDung
    Public Property UserLogin() As BSNguoiDung
        Get
            UserLogin = mvarUserLogin
        End Get
        Set(ByVal value As BSNguoiDung)
            mvarUserLogin = value
        End Set
    End Property

    Private mvarColQuyenDaCo As BLColMaTenParent
    Public Property ColQuyenDaCo() As BLColMaTenParent
        Get
            ColQuyenDaCo = mvarColQuyenDaCo
        End Get
        Set(ByVal value As BLColMaTenParent)
            mvarColQuyenDaCo = value
        End Set
    End Property

    Private mvarColNguoiDung As BSColNguoiDung
    Public Property ColNguoiDung() As BSColNguoiDung
        Get
            ColNguoiDung = mvarColNguoiDung
        End Get
        Set(ByVal value As BSColNguoiDung)
            mvarColNguoiDung = value
        End Set
    End Property

    ''' <summary>
    ''' Every right that can be granted. PrepareControls lists it in lvRightsAvaible, and each row's
    ''' Tag holds the BLMaTenParent that the add handlers read back.
    ''' </summary>
    Private mvarColQuyen As FentaNor.BLColMaTenParent
    Public Property ColQuyen() As FentaNor.BLColMaTenParent
        Get
            ColQuyen = mvarColQuyen
        End Get
        Set(ByVal Value As FentaNor.BLColMaTenParent)
            mvarColQuyen = Value
        End Set
    End Property

#Region " Thành viên "

    ''' <summary>
    ''' Supplies the Title that every error message box uses, so it must be assigned before any
    ''' handler can report an error.
    ''' </summary>
    Private mvarObjCurrent As BSPhanQuyenNguoiDung
    Public Property mObject() As BSPhanQuyenNguoiDung
        Get
            mObject = mvarObjCurrent
        End Get
        Set(ByVal Value As BSPhanQuyenNguoiDung)
            mvarObjCurrent = Value
        End Set
    End Property

    Private mvarIsSaveInput As Boolean
    Public Property IsSaveInput() As Boolean
        Get
            IsSaveInput = mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property

#End Region

#Region " Các sub"


    Private Function CheckValid() As Boolean
        CheckValid = True
    End Function

    Private mvarCol As BSColPhanQuyenNguoiDung
    Public Property Col() As BSColPhanQuyenNguoiDung
        Get
            Col = mvarCol
        End Get
        Set(ByVal Value As BSColPhanQuyenNguoiDung)
            mvarCol = Value
        End Set
    End Property

    ''' <summary>
    ''' When True, the Load handler keeps cmdNone visible so the dialog can close with OK.
    ''' </summary>
    Private mvarInputData As Boolean

    Public Property InputData() As Boolean
        Get
            InputData = mvarInputData
        End Get
        Set(ByVal Value As Boolean)
            mvarInputData = Value
        End Set
    End Property


#End Region

#Region " Các Event "

    ''' <summary>
    ''' Saves every right in the selected owner's Rights collection, new ones included. Removed
    ''' rights were already deleted by the remove handlers, so they are not in the loop. Any failure
    ''' goes to the message box and leaves OK enabled, so the user can try again.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Try
            If mvarIsNhom Then
                For Each objRight As BSPhanQuyenNguoiDung In mvarGroupCurrent.Rights
                    objRight.Save()
                Next
            Else
                For Each objRight As BSPhanQuyenNguoiDung In mvarUserCurrent.Rights
                    objRight.Save()
                Next
            End If

            ' The action and table codes identify this action in the log. They are fixed values,
            ' not derived from the data.
            Dim objAction As New BSTheoDoiHanhDong
            ' The log record borrows its connection from the edited user in user mode and from the
            ' logged-in user in group mode. This matches where the rights themselves were given
            ' their connection.
            Dim objOwner As BSNguoiDung = mvarUserCurrent
            If mvarIsNhom Then objOwner = mvarUserLogin
            objAction.DBWork = objOwner.DBWork
            objAction.DataIOMethod = objOwner.DataIOMethod
            objAction.Parent = mvarUserLogin
            objAction.ActionID = BSTheoDoiHanhDong.TypePerformAction.Grant_SecurityUsers_For_User
            objAction.TableID = BSTheoDoiHanhDong.TypeTableIDReference.PhanQuyenNguoiDung
            objAction.NgayThang = Now
            ' ObjectID records whose rights changed: the group's ID in group mode, otherwise the
            ' user's ID.
            If mvarIsNhom Then
                objAction.ObjectID = mvarGroupCurrent.ID
            Else
                objAction.ObjectID = mvarUserCurrent.ID
            End If
            objAction.Save()

            ' Disabled only after both the saves and the log succeed, which marks the current
            ' state as stored.
            cmdOk.Enabled = False
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the dialog with OK without saving anything. Load shows this button only when
    ''' InputData is True.
    ''' </summary>
    Private Sub cmdNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub


    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmPhanQuyenNguoiDung_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' OK starts disabled and becomes enabled when an owner is picked or a right is added or
        ' removed.
        cmdOk.NotifyDefault(True)
        cmdOk.Enabled = False
        If mvarInputData Then
            cmdNone.Enabled = True
            cmdNone.Visible = True
        Else
            cmdNone.Enabled = False
            cmdNone.Visible = False
            ' The order matters: OK takes Cancel's old place before Cancel moves into the hidden
            ' cmdNone's place. Together these steps close the gap left by the hidden button.
            cmdOk.Location = cmdCancel.Location
            cmdCancel.Location = cmdNone.Location
        End If
    End Sub

#Region "Sub bổ sung"
    Friend Enum TypaSetStatusControls
        DisableCboUserName = 1
    End Enum
    ''' <summary>
    ''' Enables the add and remove buttons from the combo's selection. The list-selection tests
    ''' check only that the SelectedItems collections exist. An empty selection is filtered out
    ''' again inside cmdAdd_Click and cmdRemove_Click.
    ''' </summary>
    Friend Function SetStatusControls() As Boolean
        Try
            If Not cboNguoiDung.SelectedItem Is Nothing And _
            Not lvRightsAvaible.SelectedItems Is Nothing Then
                cmdAdd.Enabled = True
            Else
                cmdAdd.Enabled = False
            End If
            If Not cboNguoiDung.SelectedItem Is Nothing And _
            Not lvQuyen.SelectedItems Is Nothing Then
                cmdRemove.Enabled = True
            Else
                cmdRemove.Enabled = False
            End If

            If Not cboNguoiDung.SelectedItem Is Nothing Then
                cmdAddAll.Enabled = True
                cmdRemoveAll.Enabled = True
            Else
                cmdAddAll.Enabled = False
                cmdRemoveAll.Enabled = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Builds the list headers and fills both the available-rights list and the owner combo. It
    ''' returns True on success; after an exception it shows the message and returns the default
    ''' False. Call it only once per form, because each call adds more columns.
    ''' </summary>
    Public Function PrepareControls() As Boolean
        Try
            CreateHeaderListview()
            mvarColQuyen.ShowToListView(lvRightsAvaible, False)
            If mvarIsNhom Then
                mvarColNhom.ShowToComboBox(cboNguoiDung)
            Else
                mvarColNguoiDung.ShowToComboBox(cboNguoiDung)
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Turns each selected available right into a new BSPhanQuyenNguoiDung for the current owner
    ''' and shows it in lvQuyen. The new rights live only in memory until OK saves them. A right
    ''' whose ID the owner already has is skipped, so selecting duplicates adds nothing.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            'Tim cac quyen duoc chon add vao lvQuyen
            If lvRightsAvaible.SelectedItems Is Nothing Then Exit Sub
            If lvRightsAvaible.SelectedItems.Count <= 0 Then Exit Sub
            For Each lvItem As ListViewItem In Me.lvRightsAvaible.SelectedItems
                Dim objQuyen As BLMaTenParent
                objQuyen = lvItem.Tag

                If CheckRightExist(objQuyen.ID) = False Then
                    Dim objNewRight As New BSPhanQuyenNguoiDung

                    ' Group rights go to the BS_DMUC_QuyenNhom table and use the logged-in user's
                    ' connection. User rights keep the default table and use the edited user's
                    ' connection.
                    If mvarIsNhom Then
                        objNewRight.TableName = "BS_DMUC_QuyenNhom"
                        objNewRight.DBWork = mvarUserLogin.DBWork
                        objNewRight.DataIOMethod = mvarUserLogin.DataIOMethod
                    Else
                        objNewRight.DBWork = mvarUserCurrent.DBWork
                        objNewRight.DataIOMethod = mvarUserCurrent.DataIOMethod
                    End If
                    objNewRight.Quyen = objQuyen
                    If mvarIsNhom Then
                        ' Only the parent's ID is set here, which relies on the new right already
                        ' holding a Parent object. The user branch instead replaces Parent with
                        ' the user object itself.
                        objNewRight.Parent.ID = mvarGroupCurrent.ID
                        mvarGroupCurrent.Rights.Add(objNewRight)
                    Else
                        objNewRight.Parent = mvarUserCurrent
                        mvarUserCurrent.Rights.Add(objNewRight)
                    End If

                    objNewRight.ShowToListViewQuyen(lvQuyen)
                    cmdOk.Enabled = True
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Reports whether the current owner already holds a right with this ID, matching on Quyen.ID.
    ''' It searches the group's list in group mode and the user's list otherwise. When there is no
    ''' match, or an exception was shown, it returns the default False.
    ''' </summary>
    Private Function CheckRightExist(ByRef mRightID As Integer) As Boolean
        Try
            If mvarIsNhom Then
                For Each objRight As BSPhanQuyenNguoiDung In mvarGroupCurrent.Rights
                    If objRight.Quyen.ID = mRightID Then Return True
                Next
                Return False
            End If
            For Each objRight As BSPhanQuyenNguoiDung In mvarUserCurrent.Rights
                If objRight.Quyen.ID = mRightID Then Return True
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, _
              MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Splits each list's width into quarters: one quarter for the code column, and three quarters
    ''' minus 5 for the name column. For example, a width of 403 gives 100.75, which Integer rounds
    ''' to 101. The name column is then 3*101-5 = 298, leaving a little spare width for borders.
    ''' </summary>
    Friend Function CreateHeaderListview() As Boolean
        Try
            'Tao header cho listview hien thi quyen
            Dim angW As Integer = lvQuyen.Width / 4
            lvQuyen.Columns.Add("Mã", angW, HorizontalAlignment.Left)
            lvQuyen.Columns.Add("Tên", 3 * angW - 5, HorizontalAlignment.Left)

            angW = lvRightsAvaible.Width / 4
            lvRightsAvaible.Columns.Add("Mã", angW, HorizontalAlignment.Left)
            lvRightsAvaible.Columns.Add("Tên", 3 * angW - 5, HorizontalAlignment.Left)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Friend Function SetSatusControl(ByVal Status As BSPhanQuyenNguoiDung.TypeStatusControls) As Boolean
        Try
            Select Case Status

            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, _
             MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Exactly one of mvarUserCurrent and mvarGroupCurrent is in use, depending on IsNhom. Both are
    ''' Nothing until the combo has a selection, so a handler that uses them before then fails and
    ''' shows the error message.
    ''' </summary>
    Private mvarOldRight As BSPhanQuyenNguoiDung
    Private mvarUserCurrent As BSNguoiDung
    Private mvarGroupCurrent As BSNhom
    ''' <summary>
    ''' Switches the form to the newly selected owner: it reloads that owner's rights from storage
    ''' and redraws lvQuyen. Unsaved changes made to the previous owner stay only in that owner's
    ''' in-memory objects.
    ''' </summary>
    Private Sub cboNguoiDung_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNguoiDung.SelectedIndexChanged
        Try
            If sender Is cboNguoiDung Then
                If mvarIsNhom = False Then
                    mvarUserCurrent = cboNguoiDung.SelectedItem
                    mvarUserCurrent.LoadRight()
                    lvQuyen.Items.Clear()
                    txtDescription.Text = mvarUserCurrent.Description.Trim()

                    mvarUserCurrent.Rights.ShowToListViewQuyen(lvQuyen, False)
                    ' Copying a group's rights onto a user exists only in user mode, so the button
                    ' is enabled only in this branch.
                    cmdApplyGroup.Enabled = True

                    If mvarUserCurrent.Rights.Count > 0 Then
                        mvarOldRight = mvarUserCurrent.Rights(0)
                    End If
                Else
                    mvarGroupCurrent = cboNguoiDung.SelectedItem
                    mvarGroupCurrent.LoadRight()
                    lvQuyen.Items.Clear()
                    txtDescription.Text = mvarGroupCurrent.Description.Trim()
                    mvarGroupCurrent.Rights.ShowToListViewQuyen(lvQuyen, False)
                    If mvarGroupCurrent.Rights.Count > 0 Then
                        mvarOldRight = mvarGroupCurrent.Rights(0)
                    End If
                End If
                SetStatusControls()
            End If
            ' OK is enabled after any selection change, even when no right was edited.
            cmdOk.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, _
               MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Works like cmdAdd_Click, but over every row of lvRightsAvaible, so the owner ends up with
    ''' all available rights. Only rights it lacks are created.
    ''' </summary>
    Private Sub cmdAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddAll.Click
        Try
            'Tim cac quyen duoc chon add vao lvQuyen
            For Each lvItem As ListViewItem In Me.lvRightsAvaible.Items
                Dim objQuyen As BLMaTenParent
                objQuyen = lvItem.Tag

                If CheckRightExist(objQuyen.ID) = False Then
                    Dim objNewRight As New BSPhanQuyenNguoiDung

                    If mvarIsNhom Then
                        objNewRight.TableName = "BS_DMUC_QuyenNhom"
                        objNewRight.DBWork = mvarUserLogin.DBWork
                        objNewRight.DataIOMethod = mvarUserLogin.DataIOMethod
                        objNewRight.Parent.ID = mvarGroupCurrent.ID
                    Else
                        objNewRight.DBWork = mvarUserCurrent.DBWork
                        objNewRight.DataIOMethod = mvarUserCurrent.DataIOMethod
                        objNewRight.Parent = mvarUserCurrent
                    End If
                    objNewRight.Quyen = objQuyen
                    If mvarIsNhom Then
                        mvarGroupCurrent.Rights.Add(objNewRight)
                    Else
                        mvarUserCurrent.Rights.Add(objNewRight)
                    End If

                    objNewRight.ShowToListViewQuyen(lvQuyen)
                    cmdOk.Enabled = True
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every listed right through its Delete method, then empties the owner's in-memory
    ''' collection and the list. Each row's Tag holds a BSPhanQuyenNguoiDung here, not a
    ''' BLMaTenParent.
    ''' </summary>
    Private Sub cmdRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveAll.Click
        Try
            For Each lvItem As ListViewItem In Me.lvQuyen.Items
                Dim objQuyen As BSPhanQuyenNguoiDung
                objQuyen = lvItem.Tag
                objQuyen.Delete()
            Next

            If mvarIsNhom Then
                mvarGroupCurrent.Rights.RemoveAll()
            Else
                mvarUserCurrent.Rights.RemoveAll()
            End If
            lvQuyen.Items.Clear()
            cmdOk.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Try
            If lvQuyen.SelectedItems Is Nothing Then Exit Sub
            If lvQuyen.SelectedItems.Count <= 0 Then Exit Sub
            ' Each selected right is taken out of the owner's collection, deleted, and then
            ' removed from the list.
            For Each lvItem As ListViewItem In Me.lvQuyen.SelectedItems
                Dim objQuyen As BSPhanQuyenNguoiDung


                objQuyen = lvItem.Tag
                If mvarIsNhom Then
                    mvarGroupCurrent.Rights.Remove(objQuyen)
                Else
                    mvarUserCurrent.Rights.Remove(objQuyen)
                End If
                objQuyen.Delete()
                lvQuyen.Items.Remove(lvItem)
                cmdOk.Enabled = True
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking a list runs the matching button handler. Those handlers ignore sender and e,
    ''' so passing Nothing is harmless.
    ''' </summary>
    Private Sub lvRightsAvaible_Double(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvRightsAvaible.DoubleClick
        cmdAdd_Click(Nothing, Nothing)
    End Sub

    Private Sub lvQuyen_Double(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvQuyen.DoubleClick
        cmdRemove_Click(Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' In user mode, copies onto the selected user every right of the user's group that the user
    ''' lacks. The copies are added in memory and saved by OK.
    ''' </summary>
    Private Sub cmdApplyGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApplyGroup.Click
        Try
            Dim msg1 As String = "Bạn có muốn gán tất cả quyền của nhóm cho người dùng này không?"
            If cboNguoiDung.SelectedItem Is Nothing Then Exit Sub
            Dim objGroup As New BSNhom
            objGroup.DBWork = mvarUserCurrent.DBWork
            ' A group ID of 0 or less means the user has no group. The user then picks one from
            ' ColNhom in a one-combo dialog, and that choice changes only the user's in-memory
            ' Nhom.ID.
            If mvarUserCurrent.Nhom.ID <= 0 Then
                MessageBox.Show("Người dùng này không nằm trong nhóm nào!", "Phân quyền người dùng", _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                Dim objForm As New frmInputData1Combo
                objForm.Text = "Chọn nhóm"
                objForm.lblCombo1.Text = "Nhóm"
                ColNhom.ShowToComboBox(objForm.cboCombo1)
                objForm.PrepareData()
                objForm.ShowDialog()
                If objForm.DialogResult <> Windows.Forms.DialogResult.OK Then
                    objForm.Dispose()
                    Exit Sub
                End If
                mvarUserCurrent.Nhom.ID = objForm.cboCombo1.SelectedItem.id
                objForm.Dispose()
                objForm = Nothing
            Else
                ' Cancel is the default button here, so pressing Enter does not copy any rights.
                If MessageBox.Show(msg1, "Phân quyền người dùng", _
                    MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then Exit Sub
            End If
            ' The group's record and its rights are loaded through the user's DBWork connection.
            objGroup.ID = mvarUserCurrent.Nhom.ID
            objGroup.Load()
            objGroup.LoadRight()

            For Each objRight As BSPhanQuyenNguoiDung In objGroup.Rights
                ' The existence check runs in user mode, so it compares each group right against
                ' the user's current rights. This way a right the user already has is never added
                ' twice.
                If CheckRightExist(objRight.Quyen.ID) = False Then
                    'add quyen moi
                    Dim objNewRight As New BSPhanQuyenNguoiDung

                    objNewRight.DBWork = mvarUserCurrent.DBWork
                    objNewRight.DataIOMethod = mvarUserCurrent.DataIOMethod
                    objNewRight.Parent = mvarUserCurrent
                    objNewRight.Quyen = objRight.Quyen
                    mvarUserCurrent.Rights.Add(objNewRight)
                    objNewRight.ShowToListViewQuyen(lvQuyen)
                    cmdOk.Enabled = True
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
