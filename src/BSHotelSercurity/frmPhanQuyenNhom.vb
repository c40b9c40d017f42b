' Lets an operator assign rights to a group, or in user mode pick a user, and writes an
' action-history entry when OK is pressed. The caller sets IsNhom, InputData, the rights
' collection, the group or user collection and mObject, then calls PrepareControls, which builds
' the list columns, fills the available-rights list and fills the combo. Choosing a group loads
' its rights into the assigned list. Add and Add All append new right records to that group's
' Rights, skipping IDs already present. Removals call Delete on records at once, while added
' records reach Save only in OK's group-mode loop. Every error box is captioned with
' mObject.Title.
Imports BNH_SECURYTY05
Imports FentaNor
Public Class frmPhanQuyenNhom
    Inherits Form
    Private mvarCol As BSColPhanQuyenNguoiDung
    ''' <summary>
    ''' Read in Load to decide whether the None button is shown.
    ''' </summary>
    Private mvarInputData As Boolean
    ' Attribute
    Private mvarColQuyen As BLColMaTenParent
    Private mvarColNguoiDung As BSColNguoiDung
    Private mvarColNhom As BSColNhom
    Private mvarColQuyenDaCo As BLColMaTenParent
    ''' <summary>
    ''' Group chosen in the combo in group mode; the add, remove and save steps work through its
    ''' Rights collection, and new records copy its DBWork, DataIOMethod and ID.
    ''' </summary>
    Private mvarGroupCurrent As BSNhom
    ''' <summary>
    ''' First right of the selected group at selection time; it is replaced only when the newly
    ''' selected group has at least one right, so otherwise it keeps the previous group's value.
    ''' </summary>
    Private mvarOldRight As BSPhanQuyenNguoiDung
    Private mvarUserLogin As BSNguoiDung
    ''' <summary>
    ''' True means the combo lists groups and their rights are loaded and saved; False means it
    ''' lists users and OK only writes the history entry.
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
    Public Property ColNhom() As BSColNhom
        Get
            ColNhom = mvarColNhom
        End Get
        Set(ByVal value As BSColNhom)
            mvarColNhom = value
        End Set
    End Property
    Public Property UserLogin() As BSNguoiDung
        Get
            UserLogin = mvarUserLogin
        End Get
        Set(ByVal value As BSNguoiDung)
            mvarUserLogin = value
        End Set
    End Property
    Public Property ColQuyenDaCo() As BLColMaTenParent
        Get
            ColQuyenDaCo = mvarColQuyenDaCo
        End Get
        Set(ByVal value As BLColMaTenParent)
            mvarColQuyenDaCo = value
        End Set
    End Property
    Public Property ColNguoiDung() As BSColNguoiDung
        Get
            ColNguoiDung = mvarColNguoiDung
        End Get
        Set(ByVal value As BSColNguoiDung)
            mvarColNguoiDung = value
        End Set
    End Property
    Public Property ColQuyen() As BLColMaTenParent
        Get
            ColQuyen = mvarColQuyen
        End Get
        Set(ByVal Value As BLColMaTenParent)
            mvarColQuyen = Value
        End Set
    End Property

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region
#Region " Property "
    Private mvarIsSaveInput As Boolean
    Public Property IsSaveInput() As Boolean
        Get
            IsSaveInput = mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property
    Private mvarObjCurrent As BSPhanQuyenNguoiDung
    Public Property mObject() As BSPhanQuyenNguoiDung
        Get
            mObject = mvarObjCurrent
        End Get
        Set(ByVal Value As BSPhanQuyenNguoiDung)
            mvarObjCurrent = Value
        End Set
    End Property
#End Region

#Region " Entry Error Private Function "

    Private Function CheckValid() As Boolean
        ' Check if some controls is not valid
        CheckValid = True
    End Function
#End Region
#Region " Properties "
    Public Property Col() As BSColPhanQuyenNguoiDung
        ' This Col contain Group Right
        ' Поэтому по умолчанию применять Col в данной задаче считать Col Group Right
        Get
            Col = mvarCol
        End Get
        Set(ByVal Value As BSColPhanQuyenNguoiDung)
            mvarCol = Value
        End Set
    End Property
    Public Property InputData() As Boolean
        ' Property InputData = True: Input data, insert new data
        ' Property InputData = False: Update data
        Get
            InputData = mvarInputData
        End Get
        Set(ByVal Value As Boolean)
            mvarInputData = Value
        End Set
    End Property
#End Region
#Region " Events "

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Try

            ' Saving runs before the history entry, so if any Save throws, the catch shows the
            ' error and neither the history entry nor the disabling of OK happens.
            If mvarIsNhom = True Then
                Dim o As BSPhanQuyenNguoiDung
                ' Rights are saved only in group mode, but the history entry below is written in
                ' either mode. The selected group, or in user mode the selected user, supplies the
                ' connection and the object ID.
                For Each o In mvarGroupCurrent.Rights
                    o.Save()
                Next
            End If

            ' Defined when user is click cmdOK
            ' Save data
            Dim objWriteHisory As New BSTheoDoiHanhDong
            ' Declared as Object and late-bound, so the same DBWork, DataIOMethod and ID lookups
            ' work on either the BSNhom or the user item in the combo.
            Dim objCurrent As Object = mvarGroupCurrent
            If mvarIsNhom = False Then objCurrent = cboNguoiDung.SelectedItem
            objWriteHisory.DBWork = objCurrent.DBWork
            objWriteHisory.DataIOMethod = objCurrent.DataIOMethod
            objWriteHisory.Parent = mvarUserLogin
            objWriteHisory.ActionID = BSTheoDoiHanhDong.TypePerformAction.Grant_SecurityUsers_For_User
            objWriteHisory.TableID = BSTheoDoiHanhDong.TypeTableIDReference.PhanQuyenNguoiDung
            objWriteHisory.NgayThang = Now
            ' The history entry points at the group's or user's ID, not at any single right.
            objWriteHisory.ObjectID = objCurrent.ID
            objWriteHisory.Save()

            ' OK stays disabled after a successful save until an edit or a new combo selection
            ' enables it again.
            cmdOk.Enabled = False

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the dialog with an OK result without saving anything.
    ''' </summary>
    Private Sub cmdNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        ' Defined when user is click cmdNone
        DialogResult = DialogResult.OK

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Defined when user is click cmdCancel
        DialogResult = DialogResult.Cancel
    End Sub
    Private Sub frmPhanQuyenNhom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Draws OK as the default button, but it starts disabled until something changes.
        Me.cmdOk.NotifyDefault(True)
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
    Friend Enum TypaSetStatusControls
        DisableCboUserName = 1
    End Enum
    Friend Function SetStatusControls() As Boolean
        Try
            ' And evaluates both sides, and the selection collections are not checked for Count
            ' here, so empty selections are left to the Count guards in the add and remove
            ' handlers.
            If Not cboNguoiDung.SelectedItem Is Nothing And Not lvRightsAvaible.SelectedItems Is Nothing Then
                cmdAdd.Enabled = True
            Else
                cmdAdd.Enabled = False
            End If
            If Not cboNguoiDung.SelectedItem Is Nothing And Not lvQuyen.SelectedItems Is Nothing Then
                cmdRemove.Enabled = True
            Else
                cmdRemove.Enabled = False
            End If

            ' Add All and Remove All need only a combo selection.
            If Not cboNguoiDung.SelectedItem Is Nothing Then
                cmdAddAll.Enabled = True
                cmdRemoveAll.Enabled = True
            Else
                cmdAddAll.Enabled = False
                cmdRemoveAll.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
#Region "Prepare data"
    Public Function PrepareControls() As Boolean
        Try
            ' Returns True only when every step succeeds; on an exception the message is shown and
            ' the default False is returned.
            CreateHeaderListview()
            ' Create ColumnHeader
            ' Eg: Name, Defaluse, Description
            mvarColQuyen.ShowToListView(lvRightsAvaible, False)
            If mvarIsNhom = True Then
                mvarColNhom.ShowToComboBox(cboNguoiDung)
            Else
                mvarColNguoiDung.ShowToComboBox(cboNguoiDung)
            End If
            PrepareControls = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' Event Add that user chooses select from listview (Quyen co san) to listview Quyen (bought)
        ' Этот ЭОИ так можно объяснить присваевание записям ид этого юзера говорить кому присвоит разрешение
        Try
            ' With nothing selected in the available list, no record is created.
            If lvRightsAvaible.SelectedItems Is Nothing Then Exit Sub
            If lvRightsAvaible.SelectedItems.Count <= 0 Then Exit Sub
            Dim ot As BLMaTenParent
            Dim lsvItem As ListViewItem
            For Each lsvItem In lvRightsAvaible.SelectedItems
                ' Проверка существует ли он уже...
                ot = DirectCast(lsvItem.Tag, BLMaTenParent)
                If CheckRightExist(ot.ID) = False Then
                    ' Entry number right
                    Dim o As New BSPhanQuyenNguoiDung("BS_DMUC_QuyenNhom")
                    o.DBWork = mvarGroupCurrent.DBWork
                    o.DataIOMethod = mvarGroupCurrent.DataIOMethod ' Add 18-04-2006
                    o.Quyen = ot
                    o.Parent.ID = mvarGroupCurrent.ID
                    mvarGroupCurrent.Rights.Add(o)
                    o.ShowToListViewQuyen(lvQuyen)
                    cmdOk.Enabled = True
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True at the first record whose Quyen.ID matches; no match, or an exception, falls
    ''' through to the default False. With rights 3 and 7 held, asking for 7 gives True and asking
    ''' for 5 gives False.
    ''' </summary>
    Private Function CheckRightExist(ByRef mRightID As Integer) As Boolean
        ' Lap qua danh sach cac quyen cua nhom
        ' Neu quyen duoc gan ton tai thi 
        Try
            Dim o As BSPhanQuyenNguoiDung
            For Each o In mvarGroupCurrent.Rights
                If o.Quyen.ID = mRightID Then Return True
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Friend Function CreateHeaderListview() As Boolean
        'Create ColumnHeader of Listview
        Try
            ' The code column gets a quarter of the width and the name column the remaining three
            ' quarters less 5; a 400-wide list gives 100 and 295.
            Dim mWidth As Integer = CInt(lvQuyen.Width / 4)
            lvQuyen.Columns.Add("Mã", mWidth, HorizontalAlignment.Left)
            lvQuyen.Columns.Add("Tên", 3 * mWidth - 5, HorizontalAlignment.Left)
            mWidth = CInt(lvRightsAvaible.Width / 4)
            lvRightsAvaible.Columns.Add("Mã", mWidth, HorizontalAlignment.Left)
            lvRightsAvaible.Columns.Add("Tên", 3 * mWidth - 5, HorizontalAlignment.Left)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Friend Function SetSatusControl(ByVal Status As BSPhanQuyenNguoiDung.TypeStatusControls) As Boolean
        Try
            Select Case Status
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

    Private Sub cboNguoiDung_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboNguoiDung.SelectedIndexChanged
        ' Procesing data
        Try
            ' The work is done only when the combo itself raised the event.
            If sender Is cboNguoiDung Then
                If mvarIsNhom = True Then
                    mvarGroupCurrent = DirectCast(cboNguoiDung.SelectedItem, BSNhom)
                    ' Rights are reloaded for the chosen group, then lvQuyen is cleared and
                    ' refilled from them, so rows of the previous group do not remain.
                    mvarGroupCurrent.LoadRight()
                    lvQuyen.Items.Clear()
                    txtDescription.Text = mvarGroupCurrent.Description.Trim
                    mvarGroupCurrent.Rights.ShowToListViewQuyen(lvQuyen, False)
                    If mvarGroupCurrent.Rights.Count > 0 Then
                        mvarOldRight = mvarGroupCurrent.Rights(0)
                    End If
                End If
                SetStatusControls()
            End If
            ' OK is enabled on every selection change, outside the sender check and in either
            ' mode.
            cmdOk.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddAll.Click
        Try
            Dim ot As BLMaTenParent
            Dim lsvItem As ListViewItem
            ' Walks every available item regardless of selection, with the same duplicate check as
            ' Add; if the group already holds 2 of 5 listed rights, 3 records are added.
            For Each lsvItem In lvRightsAvaible.Items
                ot = DirectCast(lsvItem.Tag, BLMaTenParent)
                If CheckRightExist(ot.ID) = False Then
                    Dim o As New BSPhanQuyenNguoiDung("BS_DMUC_QuyenNhom")
                    o.DBWork = mvarGroupCurrent.DBWork
                    o.DataIOMethod = mvarGroupCurrent.DataIOMethod ' Add 18-04-2006
                    o.Parent.ID = mvarGroupCurrent.ID
                    o.Quyen = ot
                    mvarGroupCurrent.Rights.Add(o)
                    o.ShowToListViewQuyen(lvQuyen)
                    cmdOk.Enabled = True
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveAll.Click
        Try
            If mvarIsNhom = True Then
                ' Each right is deleted, as single removal does, then the collection is emptied.
                For Each o As BSPhanQuyenNguoiDung In mvarGroupCurrent.Rights
                    o.Delete()
                Next
                mvarGroupCurrent.Rights.RemoveAll()
            End If
            ' The list is cleared in both modes, but in user mode no record is deleted.
            lvQuyen.Items.Clear()
            cmdOk.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Try
            If lvQuyen.SelectedItems Is Nothing Then Exit Sub
            If lvQuyen.SelectedItems.Count <= 0 Then Exit Sub
            Dim lvwItem As ListViewItem
            For Each lvwItem In lvQuyen.SelectedItems
                ' Each assigned item's Tag must hold its right record. In group mode the record
                ' leaves Rights first, so a later OK does not save it; Delete runs in either mode.
                Dim o As BSPhanQuyenNguoiDung = DirectCast(lvwItem.Tag, BSPhanQuyenNguoiDung)
                If mvarIsNhom = True Then
                    mvarGroupCurrent.Rights.Remove(o)
                End If
                o.Delete()
                lvQuyen.Items.Remove(lvwItem)
                cmdOk.Enabled = True
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvRightsAvaible_Double(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvRightsAvaible.DoubleClick
        ' The click handlers do not read sender or e, so passing Nothing is enough to reuse them.
        cmdAdd_Click(Nothing, Nothing)
    End Sub

    Private Sub lvQuyen_Double(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvQuyen.DoubleClick
        cmdRemove_Click(Nothing, Nothing)
    End Sub
End Class
