' Edits one room quota line: the user picks a material item from a collection, either from a combo
' box or by searching code or name into a list view, and enters a quantity. The caller sets Col,
' ObjectParent, UserLogin, ColVatTuMELREMEX and mObject, then calls PrepareControls before
' ShowObject, because ShowObject looks up the combo text. On OK, CheckValid and then TakeObject
' copy the selection into mObject. With InputData off, the dialog closes with OK. With it on, the
' object may be saved, is added to Col, and is replaced by a fresh one so the form stays open for
' the next entry.
Option Strict OFF
Option Explicit ON

Imports MELREMEX.Forms
Imports MELREMEX.Win
Imports FentaNor
Imports BLFOPhong05
Imports BLKVT60
Imports GiaoDichNhaHang
Imports BNH_SECURYTY05
Imports QuanlyKhachSanOptions
Imports BSHotelSercurity

Friend Class frmChiTietDinhMucAmenitiesMELREMEX
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Receives each entry in input mode and supplies the DBWork, DataIOMethod, TableName and Title
    ''' that new objects inherit; its Title is also the caption of CheckValid's messages, so it must
    ''' be set before OK.
    ''' </summary>
    Private mvarCol As DMUC_CHDoTieuHaoPhong_Col
    ''' <summary>
    ''' True selects continuous-entry mode in cmdOk_Click and shows cmdNone on Load.
    ''' </summary>
    Private mvarInputData As Boolean
    Private mvarUserLogin As BNH_SECURYTY05.BSNguoiDung
    Private mvarChangePrice As Boolean
    ''' <summary>
    ''' Supplies ID for Parent and Room and So for RoomNo, so it must be set before OK is pressed
    ''' with an item selected.
    ''' </summary>
    Private mvarObjectParent As BLFOPhong05.BFOPhong
    ''' <summary>
    ''' Item currently selected, kept current by the combo and list view handlers; TakeObject copies
    ''' its ma_vt and ten_vt.
    ''' </summary>
    Private mvarObjVatTuMELREMEX As MELREMEX_VIEW_DM_NVL
    ''' <summary>
    ''' Source for both the combo and the two searches; the search handlers loop over it without a
    ''' Nothing check.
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


    Public Property ObjectParent() As BLFOPhong05.BFOPhong
        Get
            ObjectParent = mvarObjectParent
        End Get
        Set(ByVal Value As BLFOPhong05.BFOPhong)
            mvarObjectParent = Value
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

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Read only in input mode: when True, Save runs before the object is added to Col; otherwise
    ''' it is only added.
    ''' </summary>
    Private mvarIsSaveInput As Boolean
    Public Property IsSaveInput() As Boolean
        Get
            IsSaveInput = mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property

    ''' <summary>
    ''' Object written by TakeObject; in input mode it is replaced by a new instance after each
    ''' entry.
    ''' </summary>
    Private mvarObjCurrent As DMUC_CHDoTieuHaoPhong_Cls
    Public Property mObject() As DMUC_CHDoTieuHaoPhong_Cls
        Get
            mObject = mvarObjCurrent
        End Get
        Set(ByVal Value As DMUC_CHDoTieuHaoPhong_Cls)
            mvarObjCurrent = Value
        End Set
    End Property

    ''' <summary>
    ''' CDbl throws on empty or non-numeric text, giving the "invalid" message and focusing the box;
    ''' a parsed value of zero or less gives the "not entered" message. Example: "0" gives SL = 0
    ''' and "Chưa nhập số lượng!"; "abc" goes through the Catch.
    ''' </summary>
    Private Function CheckValid() As Boolean
        Dim mMsg As String
        Dim SL As Double
        Try
            SL = CDbl(txtSoLuong.Text.Trim)
            mMsg = "Chưa nhập số lượng!"
            If SL <= 0 Then GoTo Nhan_Thong_bao_loi
        Catch Exc As Exception
            mMsg = "Số lượng nhập vào không hợp lệ!"
            txtSoLuong.Select()
            GoTo Nhan_thong_bao_loi
        End Try

        CheckValid = True
        Exit Function
Nhan_Thong_bao_loi:
        System.Windows.Forms.MessageBox.Show(mMsg, Col.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        CheckValid = False
    End Function

    Public Property Col() As DMUC_CHDoTieuHaoPhong_Col
        Get
            Col = mvarCol
        End Get
        Set(ByVal Value As DMUC_CHDoTieuHaoPhong_Col)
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
   

    ''' <summary>
    ''' Validation runs before TakeObject, so TakeObject never sees empty or non-positive quantity
    ''' text from this path.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        If CheckValid() = False Then Exit Sub
        If TakeObject() = False Then Exit Sub

        If mvarInputData Then
            mvarObjCurrent.DBWork = mvarCol.DBWork
            mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.TableName = mvarCol.TableName
            mvarObjCurrent.Title = mvarCol.Title
            mvarObjCurrent.ReportFileName = mvarCol.ReportFileName
            'ở đây chèn dữ liệu cho mã người dùng.
            If mvarObjCurrent.ID = 0 Then
                mvarObjCurrent.NguoiDung2 = mvarUserLogin
            End If
            mvarObjCurrent.NguoiDung = mvarUserLogin
            ' In input mode ObjectParent must be set, or this line throws out of the click
            ' handler.
            mvarObjCurrent.Parent = mvarObjectParent.ID
            If mvarIsSaveInput Then
                mvarObjCurrent.Save()
            End If

            ' Added after the optional Save, so Col holds the same instance that was saved.
            mvarCol.Add(mvarObjCurrent)

            ' The fresh object takes DBWork, ACCWork, DataIOMethod, Title and TableName from Col;
            ' ReportFileName is not copied here.
            mvarObjCurrent = New DMUC_CHDoTieuHaoPhong_Cls
            mvarObjCurrent.DBWork = mvarCol.DBWork
            mvarObjCurrent.ACCWork = mvarCol.ACCWork

            mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.Title = mvarCol.Title
            mvarObjCurrent.TableName = mvarCol.TableName


            ' OK is re-enabled by the next edit to the quantity or notes, or by an item selection;
            ' Cancel stays disabled, so cmdNone is the way out.
            cmdOk.Enabled = False
            cmdCancel.Enabled = False

            ' Focus returns to the name search to start the next entry.
            txtTen.Select()
            Return
        End If

        ' Outside input mode the caller reads mObject after the dialog returns OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Returns OK without validating or taking values; in input mode this ends the session after
    ''' the entries already added to Col.
    ''' </summary>
    Private Sub cmdNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' OK starts disabled until an edit or selection. Outside input mode cmdNone is hidden, and OK
    ''' and Cancel each shift into the next slot to close the gap.
    ''' </summary>
    Private Sub frmChiTietDinhMucAmenitiesMELREMEX_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
    ''' Returns False after a message on error; that message reads mObject.Title, so mObject must be
    ''' set first.
    ''' </summary>
    Public Function PrepareControls() As Boolean
        Try
            If Not mvarColVatTuMELREMEX Is Nothing Then
                mvarColVatTuMELREMEX.ShowToComboBox(cboHangHoa)
            End If

            PrepareControls = True
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Also fires when lvChiTiet sets SelectedItem. It keeps mvarObjVatTuMELREMEX and the unit in step
    ''' with the combo.
    ''' </summary>
    Sub Combo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHangHoa.SelectedIndexChanged
        Try
            If sender Is cboHangHoa Then
                mvarObjVatTuMELREMEX = CType(cboHangHoa.SelectedItem, MELREMEX_VIEW_DM_NVL)
                ' If no item is selected (SelectedIndex -1), reading dvt throws and the Catch
                ' shows the message.
                txtDonVi.Text = mvarObjVatTuMELREMEX.dvt
            End If

            cmdOk.Enabled = True
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtSoLuong_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSoLuong.TextChanged
        ' Errors are ignored; the only step is enabling OK.
        On Error Resume Next
        cmdOk.Enabled = True
    End Sub

    ''' <summary>
    ''' Moving focus to the list fires its Enter handler, which selects the first match.
    ''' </summary>
    Private Sub txtMa_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMa.Leave
        Me.lvChiTiet.Focus()
    End Sub

    ''' <summary>
    ''' Empty text leaves the previous list in place; otherwise the list is rebuilt. With chkLike
    ''' checked, "ab" becomes "*AB*" and matches "XAB1"; unchecked, "AB*" matches only codes
    ''' starting with AB. ToUpper makes it case-insensitive, and Like treats typed ?, # or [ as
    ''' pattern characters.
    ''' </summary>
    Private Sub txtMa_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMa.TextChanged
        Dim ObjectSearch As MELREMEX_VIEW_DM_NVL
        Try
            If txtMa.Text.Trim = "" Then Exit Sub
            lvChiTiet.Items.Clear()
            For Each ObjectSearch In mvarColVatTuMELREMEX
                If chkLike.Checked Then
                    If ObjectSearch.ma_vt.Trim.ToUpper Like "*" & txtMa.Text.Trim.ToUpper & "*" Then
                        MELREMEX_VIEW_DM_NVL_CTRL.ShowToListView(ObjectSearch, lvChiTiet)
                    End If
                Else
                    If ObjectSearch.ma_vt.Trim.ToUpper Like txtMa.Text.Trim.ToUpper & "*" Then
                        MELREMEX_VIEW_DM_NVL_CTRL.ShowToListView(ObjectSearch, lvChiTiet)
                    End If
                End If
            Next
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString, "Lỗi", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Friend Function SetStatusControls() As Boolean
        Try
            SetStatusControls = True
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString, "Lỗi", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Columns take 20%, 50% and 20% of the list width: a width of 500 gives 100, 250 and 100,
    ''' leaving 10% spare.
    ''' </summary>
    Friend Function CreateHeaderListview() As Boolean

        Try

            Dim len As Single

            lvChiTiet.Columns.Clear()
            len = lvChiTiet.Width
            lvChiTiet.Columns.Add("Mã", CInt(len * 2 / 10), HorizontalAlignment.Left)
            lvChiTiet.Columns.Add("Tên", CInt(len * 5 / 10), HorizontalAlignment.Left)
            lvChiTiet.Columns.Add("Đơn vị", CInt(len * 2 / 10), HorizontalAlignment.Right)

            CreateHeaderListview = True
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function ShowObject() As Boolean
        Try
            With mvarObjCurrent
                ' An exact text match selects the item and fires the combo handler, which sets
                ' mvarObjVatTuMELREMEX and the unit; no match gives -1.
                cboHangHoa.SelectedIndex = cboHangHoa.FindStringExact(.Ten_VT_MELREMEX.Trim)
                ' A non-zero value is shown with group separators and two decimals, so 1234.5
                ' becomes "1,234.50"; zero shows "0".
                txtSoLuong.Text = IIf(.SoLuong <> 0, .SoLuong.ToString("###,###,###,###.00"), 0)
                If Not mvarObjVatTuMELREMEX Is Nothing Then
                    txtDonVi.Text = mvarObjVatTuMELREMEX.dvt
                End If

                ' Notes are always cleared, not loaded from the object.
                txtGhiChu.Text = ""
            End With

            ShowObject = True
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString, "Định mức trong phòng", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ShowObject = False
        End Try
    End Function

    ''' <summary>
    ''' Same search as txtMa but on ten_vt, reading the text through the late-bound sender, which
    ''' Option Strict Off permits.
    ''' </summary>
    Private Sub txtTen_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTen.TextChanged


        Dim ObjectSearch As MELREMEX_VIEW_DM_NVL
        Try
            If txtTen.Text.Trim = "" Then Exit Sub
            lvChiTiet.Items.Clear()
            For Each ObjectSearch In mvarColVatTuMELREMEX
                If chkLike.Checked Then
                    If ObjectSearch.ten_vt.Trim.ToUpper Like "*" & sender.Text.trim.ToUpper & "*" Then
                        MELREMEX_VIEW_DM_NVL_CTRL.ShowToListView(ObjectSearch, lvChiTiet)
                    End If
                Else
                    If ObjectSearch.ten_vt.Trim.ToUpper Like sender.Text.trim.ToUpper & "*" Then
                        MELREMEX_VIEW_DM_NVL_CTRL.ShowToListView(ObjectSearch, lvChiTiet)
                    End If
                End If
            Next
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString, "Lỗi", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvChiTiet_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvChiTiet.Enter
        Try
            ' Selecting the first item fires SelectedIndexChanged, which syncs the combo.
            If lvChiTiet.Items.Count > 0 Then lvChiTiet.Items(0).Selected = True
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString, "Lỗi", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvChiTiet_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvChiTiet.SelectedIndexChanged
        Try
            If lvChiTiet.SelectedItems Is Nothing Then Exit Sub
            If lvChiTiet.SelectedItems.Count = 0 Then Exit Sub
            If lvChiTiet.SelectedItems(0) Is Nothing Then Exit Sub

            Dim ObjectQS As MELREMEX_VIEW_DM_NVL
            ' The item's Tag is cast to the item type; assigning it to the combo fires the combo
            ' handler, which sets the unit and enables OK.
            ObjectQS = lvChiTiet.SelectedItems(0).Tag
            mvarObjVatTuMELREMEX = ObjectQS
            cboHangHoa.SelectedItem = ObjectQS

        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString, "Lỗi", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtTen_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTen.GotFocus, txtMa.GotFocus
        Try
            ' Selecting all lets typing replace the previous search text.
            sender.SelectAll()
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString, "Lỗi", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub cmdOpenFood_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub cmdOpenBeve_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOpenBeve.Click
    End Sub

    Friend Function TakeObject() As Boolean
        Try
            With mvarObjCurrent
                ' IIf evaluates both arguments, so CDbl runs even for empty text and would throw
                ' into the Catch; CheckValid rejects that case first.
                .SoLuong = IIf(txtSoLuong.Text.Trim <> "", CDbl(txtSoLuong.Text.Trim), 0)
                ' Item and room fields change only when an item is selected; otherwise the
                ' object's earlier values stay.
                If Not mvarObjVatTuMELREMEX Is Nothing Then
                    .Ma_VT_MELREMEX = mvarObjVatTuMELREMEX.ma_vt.Trim
                    .Ten_VT_MELREMEX = mvarObjVatTuMELREMEX.ten_vt.Trim
                    .RoomNo = mvarObjectParent.So
                    .Room = mvarObjectParent.ID
                End If

                .NguoiDung = mvarUserLogin
                ' NguoiDung is set on every edit, NguoiDung2 only for a new object with ID 0.
                If .ID = 0 Then .NguoiDung2 = mvarUserLogin
            End With

            TakeObject = True
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            TakeObject = False
        End Try
    End Function

    Private Sub txtGhiChu_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGhiChu.TextChanged
        cmdOk.Enabled = True
    End Sub
End Class
