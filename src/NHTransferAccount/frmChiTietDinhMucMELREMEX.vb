' A dialog for entering or editing one norm line (BLDinhMucSanPhamMELREMEX): the user picks a
' material from the combo, or searches for it by code or name in the list view, then types a
' quantity, a unit price and a note. The total is recalculated as quantity times price. On OK,
' CheckValid runs first and then TakeObject copies the controls into mvarObjCurrent. In InputData
' mode the object is then stamped with the collection's settings, the user and the parent, saved
' only if IsSaveInput is set, added to Col, and replaced by a fresh object so another line can be
' entered. Otherwise the dialog closes with OK. mvarObjVatTuMELREMEX is state shared by the combo
' and list handlers, which set it, and by TakeObject and cmdOk_Click, which read it.
Option Explicit On
Option Strict Off
Imports System.Windows.Forms
Imports BNH_SECURYTY05
Imports DorriVan
Friend Class frmChiTietDinhMucMELREMEX
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Collection that receives new lines in input mode. Its DBWork, TableName, Title and similar
    ''' settings are copied onto each object. CheckValid uses its Title as the message caption, so
    ''' it must be set before OK is pressed.
    ''' </summary>
    Private mvarCol As BLColDinhMucSanPhamMELREMEX
    ''' <summary>
    ''' When True, OK adds the line and keeps the dialog open for the next entry, and cmdNone is
    ''' shown so the user can finish.
    ''' </summary>
    Private mvarInputData As Boolean

    Private mvarUserLogin As BSNguoiDung
    Private mvarChangePrice As Boolean
    ''' <summary>
    ''' Its ID and GUID become Parent and ParentGUID on every line added in input mode.
    ''' </summary>
    Private mvarObjectParent As BLVatTu1

    ''' <summary>
    ''' Material last chosen in the combo or the list. TakeObject reads its ma_vt, ID and GUID, and
    ''' cmdOk_Click reads its dvt. If nothing has been selected, TakeObject fails and returns False.
    ''' </summary>
    Private mvarObjVatTuMELREMEX As MELREMEX_VIEW_DM_NVL

    ''' <summary>
    ''' Source for the combo entries and for the code and name searches.
    ''' </summary>
    Private mvarColVatTuMELREMEX As MELREMEX_VIEW_DM_NVL_COLL

    Public Property ColVatTuMELREMEX() As MELREMEX_VIEW_DM_NVL_COLL
        Get
            ColVatTuMELREMEX = mvarColVatTuMELREMEX
        End Get
        Set(ByVal Value As MELREMEX_VIEW_DM_NVL_COLL)
            mvarColVatTuMELREMEX = Value
        End Set
    End Property

    Public Property ObjVatTuMELREMEX() As MELREMEX_VIEW_DM_NVL
        Get
            ObjVatTuMELREMEX = mvarObjVatTuMELREMEX
        End Get
        Set(ByVal Value As MELREMEX_VIEW_DM_NVL)
            mvarObjVatTuMELREMEX = Value
        End Set
    End Property

    Public Property ObjectParent() As BLVatTu1
        Get
            ObjectParent = mvarObjectParent
        End Get
        Set(ByVal Value As BLVatTu1)
            mvarObjectParent = Value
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

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub


    ''' <summary>
    ''' Line currently being edited. In input mode it is replaced by a new object after each add.
    ''' </summary>
    Dim mvarObjCurrent As BLDinhMucSanPhamMELREMEX
    ''' <summary>
    ''' Only when True is Save called before the line is added to Col.
    ''' </summary>
    Dim mvarIsSaveInput As Boolean
    Public Property IsSaveInput() As Boolean
        Get
            IsSaveInput = mvarIsSaveInput
        End Get
        Set(ByVal value As Boolean)
            mvarIsSaveInput = value
        End Set
    End Property
    Public Property mObject() As BLDinhMucSanPhamMELREMEX
        Get
            mObject = mvarObjCurrent
        End Get
        Set(ByVal value As BLDinhMucSanPhamMELREMEX)
            mvarObjCurrent = value
        End Set
    End Property
    ''' <summary>
    ''' The quantity must parse with CDbl and be above 0. Empty or "abc" makes CDbl throw, which
    ''' shows the invalid-number message and focuses the box. "0" or "-3" parses but fails the check
    ''' and shows the "not entered" message.
    ''' </summary>
    Private Function CheckValid() As Boolean
        Dim chkValue As Double
        Dim Msg As String
        Try
            chkValue = CDbl(txtSoLuong.Text.Trim)
            Msg = "Chưa nhập số lượng!"
            If chkValue <= 0 Then GoTo CheckFalse
        Catch ex As Exception
            Msg = "Số lượng nhập vào không hợp lệ!"
            txtSoLuong.Select()
            GoTo CheckFalse
        End Try
        Return True
CheckFalse:
        MessageBox.Show(Msg, Col.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
    End Function
    Public Property Col() As BLColDinhMucSanPhamMELREMEX
        Get
            Col = mvarCol
        End Get
        Set(ByVal Value As BLColDinhMucSanPhamMELREMEX)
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
    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        ' OrElse skips TakeObject when validation fails. TakeObject returns False when its Catch
        ' runs, so a bad number in price or total also stops the add.
        If CheckValid() = False OrElse TakeObject() = False Then Exit Sub
        ' Nhap du lieu ke tiep.
        If mvarInputData Then
            mvarObjCurrent.DBWork = mvarCol.DBWork
            mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.TableName = mvarCol.TableName
            mvarObjCurrent.Title = mvarCol.Title
            mvarObjCurrent.ReportFileName = mvarCol.ReportFileName

            ' NguoiDung2 is set only while ID is 0, whereas NguoiDung is overwritten on every
            ' save.
            If mvarObjCurrent.ID = 0 Then
                mvarObjCurrent.NguoiDung2 = mvarUserLogin
            End If
            mvarObjCurrent.NguoiDung = mvarUserLogin
            mvarObjCurrent.Parent = mvarObjectParent.ID
            mvarObjCurrent.ParentGUID = mvarObjectParent.GUID
            mvarObjCurrent.DonViTinh = mvarObjVatTuMELREMEX.dvt
            If mvarIsSaveInput Then
                mvarObjCurrent.Save()
            End If
            ' Cap nhat vao mCol
            mvarCol.Add(mvarObjCurrent)
            ' Khoi tao doi tuong moi.
            mvarObjCurrent = New BLDinhMucSanPhamMELREMEX(mvarCol.TableName)
            ' The fresh object inherits the collection's settings; this block copies ACCWork but
            ' not ReportFileName, the reverse of the block above.
            mvarObjCurrent.DBWork = mvarCol.DBWork
            mvarObjCurrent.ACCWork = mvarCol.ACCWork
            mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.Title = mvarCol.Title
            mvarObjCurrent.TableName = mvarCol.TableName

            ' OK stays disabled until a combo selection or a text change re-enables it, which
            ' stops the same entry from being added twice. Focus returns to the name search for
            ' the next line.
            cmdOk.Enabled = False
            cmdCancel.Enabled = False
            txtTen.Select()
            Exit Sub
        Else
            ' Setting DialogResult closes the modal dialog and returns OK to the caller.
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Closes with OK without validating or taking the current entry; in input mode the lines
    ''' already added remain in Col.
    ''' </summary>
    Private Sub cmdNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' OK starts disabled and is enabled only by an edit or a selection. NotifyDefault(True) draws
    ''' it as the default button.
    ''' </summary>
    Private Sub frmChiTietDinhMucMELREMEX_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdOk.NotifyDefault(True)
        cmdOk.Enabled = False
        If mvarInputData = True Then
            cmdNone.Enabled = True : cmdNone.Visible = True
            Exit Sub
        End If
        cmdNone.Enabled = False
        cmdNone.Visible = False
        ' In edit mode the hidden cmdNone's slot is reused. OK must take Cancel's position before
        ' Cancel moves into cmdNone's, or both would end up at the same point.
        cmdOk.Location = cmdCancel.Location
        cmdCancel.Location = cmdNone.Location

    End Sub
    ''' <summary>
    ''' Fills the combo from the material collection. On failure it shows the error and returns
    ''' False by default. The caption uses mObject.Title, so mObject must already be set.
    ''' </summary>
    Public Function PrepareControls() As Boolean
        Try

            mvarColVatTuMELREMEX.ShowToComboBox(cboHangHoa)


            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' This handler also fires when the list handler or ShowObject sets the combo, so those paths
    ''' set HangHoa and the unit text as well.
    ''' </summary>
    Public Sub Combo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        cboHangHoa.SelectedIndexChanged
        Try
            If sender Is cboHangHoa Then
                mvarObjCurrent.HangHoa = cboHangHoa.SelectedItem
                mvarObjVatTuMELREMEX = cboHangHoa.SelectedItem
                txtDonVi.Text = mvarObjCurrent.HangHoa.dvt
            End If
            cmdOk.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Option Strict Off lets the two strings be multiplied as numbers, e.g. "2" and "1.5" give
    ''' "3". Because of On Error Resume Next, unparseable text leaves the total unchanged but OK is
    ''' still enabled.
    ''' </summary>
    Private Sub txtSoLuong_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoLuong.TextChanged
        On Error Resume Next
        If txtSoLuong.Text.Trim = "" Or txtDonGia.Text.Trim = "" Then Exit Sub
        txtThanhTien.Text = txtSoLuong.Text * txtDonGia.Text
        cmdOk.Enabled = True
    End Sub

    ''' <summary>
    ''' Moving focus to the list raises its Enter handler, which selects the first match.
    ''' </summary>
    Private Sub txtMa_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMa.Leave
        lvChiTiet.Focus()
    End Sub

    ''' <summary>
    ''' The search is case-insensitive through ToUpper and Like. With chkLike checked, "AB" matches
    ''' any code containing it ("*AB*"); otherwise it matches only codes starting with it ("AB*").
    ''' Blank text leaves the previous results in place.
    ''' </summary>
    Private Sub txtMa_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMa.TextChanged
        Dim obj As MELREMEX_VIEW_DM_NVL
        Try
            If txtMa.Text.Trim = "" Then
                Exit Sub
            End If
            lvChiTiet.Items.Clear()
            For Each obj In mvarColVatTuMELREMEX
                If chkLike.Checked Then
                    If obj.ma_vt.Trim.ToUpper Like "*" & txtMa.Text.Trim.ToUpper & "*" Then
                        MELREMEX_VIEW_DM_NVL_CTRL.ShowToListView(obj, lvChiTiet)
                    End If
                Else
                    If obj.ma_vt.Trim.ToUpper Like txtMa.Text.Trim.ToUpper & "*" Then
                        MELREMEX_VIEW_DM_NVL_CTRL.ShowToListView(obj, lvChiTiet)
                    End If
                End If
            Next obj

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Lỗi", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Has no body and always returns True.
    ''' </summary>
    Friend Function SetStatusControls() As Boolean
        Try

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Lỗi", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Function
    ''' <summary>
    ''' Column widths are 20%, 50% and 20% of the list width; for a width of 500 that gives 100, 250
    ''' and 100, leaving 10% spare.
    ''' </summary>
    Friend Function CreateHeaderListview() As Boolean

        Dim X As Single
        Try
            lvChiTiet.Columns.Clear()
            X = lvChiTiet.Width
            lvChiTiet.Columns.Add("Mã", CInt(2 * X / 10), HorizontalAlignment.Left)
            lvChiTiet.Columns.Add("Tên", CInt(5 * X / 10), HorizontalAlignment.Left)
            lvChiTiet.Columns.Add("Đơn vị", CInt(2 * X / 10), HorizontalAlignment.Right)

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Loads mvarObjCurrent into the controls. Selecting the combo by exact name raises the combo
    ''' handler; a name that is not found gives index -1 and clears the selection. Nonzero amounts
    ''' use the format shown, e.g. 1234.5 shows as "1,234.50", while zero shows as "0".
    ''' </summary>
    Public Function ShowObject() As Boolean
        Dim objCurrent As BLDinhMucSanPhamMELREMEX
        Try
            objCurrent = mvarObjCurrent

            cboHangHoa.SelectedIndex = cboHangHoa.FindStringExact(objCurrent.HangHoa.ten_vt.Trim)

            txtSoLuong.Text = IIf(objCurrent.SoLuong <> 0, objCurrent.SoLuong.ToString("###,###,###,###.00"), 0)

            txtDonVi.Text = objCurrent.HangHoa.dvt

            txtDonGia.Text = IIf(objCurrent.DonGia <> 0, objCurrent.DonGia.ToString("###,###,###,###.00"), 0)

            txtThanhTien.Text = IIf(objCurrent.ThanhTien <> 0, objCurrent.ThanhTien.ToString("###,###,###,###.00"), 0)

            txtGhiChu.Text = objCurrent.GhiChu

            ' Clears only the local reference; mvarObjCurrent is untouched.
            objCurrent = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Định mức MELREMEX", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Same search as the code box, but on ten_vt. The text is read late-bound through sender,
    ''' which is always txtTen here.
    ''' </summary>
    Private Sub txtTen_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTen.TextChanged
        Dim obj As MELREMEX_VIEW_DM_NVL
        Try
            If txtTen.Text.Trim = "" Then
                Exit Sub
            End If
            lvChiTiet.Items.Clear()
            For Each obj In mvarColVatTuMELREMEX
                If chkLike.Checked Then
                    If obj.ten_vt.Trim.ToUpper Like "*" & sender.Text.trim.ToUpper & "*" Then
                        MELREMEX_VIEW_DM_NVL_CTRL.ShowToListView(obj, lvChiTiet)
                    End If
                Else
                    If obj.ten_vt.Trim.ToUpper Like sender.Text.trim.ToUpper & "*" Then
                        MELREMEX_VIEW_DM_NVL_CTRL.ShowToListView(obj, lvChiTiet)
                    End If
                End If
            Next obj

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Lỗi", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub lvChiTiet_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvChiTiet.Enter
        Try
            If lvChiTiet.Items.Count > 0 Then
                ' This raises SelectedIndexChanged, which sets mvarObjVatTuMELREMEX and the combo.
                lvChiTiet.Items(0).Selected = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Lỗi", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvChiTiet_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvChiTiet.SelectedIndexChanged
        Try
            ' Clicking empty space can leave no selection, so each guard exits before the Tag is
            ' read.
            If lvChiTiet.SelectedItems Is Nothing Then
                Exit Sub
            End If
            If lvChiTiet.SelectedItems.Count = 0 Then Exit Sub
            If lvChiTiet.SelectedItems(0) Is Nothing Then Exit Sub
            Dim objKho As MELREMEX_VIEW_DM_NVL = lvChiTiet.SelectedItems(0).Tag
            ' This handler and the combo handler set mvarObjVatTuMELREMEX. TakeObject reads it for the code, ID and
            ' GUID.
            mvarObjVatTuMELREMEX = objKho
            ' This raises the combo handler, which sets HangHoa on the current object and shows
            ' the unit.
            cboHangHoa.SelectedItem = objKho
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Lỗi", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Shared by the name and code boxes; SelectAll is late-bound on whichever box got focus, so
    ''' typing replaces the old search text.
    ''' </summary>
    Private Sub txtTen_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTen.GotFocus, txtMa.GotFocus
        Try
            sender.SelectAll()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Lỗi", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdOpenFood_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub cmdOpenBeve_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOpenBeve.Click

    End Sub
    ''' <summary>
    ''' Blank numeric fields become 0, and non-numeric text makes CDbl throw, so the function falls
    ''' through the Catch and returns False. HangHoa.ID is written onto the existing HangHoa, which
    ''' the combo handler sets on selection.
    ''' </summary>
    Friend Function TakeObject() As Boolean
        Try
            With mvarObjCurrent
                .SoLuong = If(txtSoLuong.Text.Trim <> "", CDbl(txtSoLuong.Text.Trim), 0)
                .DonGia = If(txtDonGia.Text.Trim <> "", CDbl(txtDonGia.Text.Trim), 0)
                .ThanhTien = If(txtThanhTien.Text.Trim <> "", CDbl(txtThanhTien.Text.Trim), 0)
                .GhiChu = txtGhiChu.Text.Trim
                .MaVT = mvarObjVatTuMELREMEX.ma_vt.Trim
                .HangHoa.ID = mvarObjVatTuMELREMEX.ID
                .HangHoaGUID = mvarObjVatTuMELREMEX.GUID
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' A change to the note alone is enough to re-enable OK.
    ''' </summary>
    Private Sub txtGhiChu_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGhiChu.TextChanged
        cmdOk.Enabled = True
    End Sub

    ''' <summary>
    ''' Same calculation as the quantity handler, so the total follows whichever of the two fields
    ''' changes.
    ''' </summary>
    Private Sub txtDonGia_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDonGia.TextChanged
        On Error Resume Next
        If txtSoLuong.Text.Trim = "" Or txtDonGia.Text.Trim = "" Then Exit Sub
        txtThanhTien.Text = txtSoLuong.Text * txtDonGia.Text
        cmdOk.Enabled = True
    End Sub

End Class
