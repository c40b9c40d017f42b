''' <summary>
''' A Windows Forms dialog that edits one BFOPhong object, either adding new ones to a BFOColPhong
''' collection (InputData True) or editing an existing one (InputData False). Before the form is
''' used, the caller sets Col, mObject, UserLogin and the lookup collections, then calls
''' PrepareControls to fill the combo boxes and SetStatusControls to lock them by user right. Combo
''' changes write straight into the current object, and every edit re-enables OK. In add mode each
''' OK copies the collection's settings onto the object, may save it, adds it to Col, then starts a
''' fresh object bound to the same controls.
''' </summary>
Friend Class frmPhong
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Receives new objects in add mode and supplies the DBWork, DataIOMethod, TableName and Title
    ''' copied onto them; CheckValid also reads its Title in both modes.
    ''' </summary>
    Private mvarCol As BFOColPhong
    ''' <summary>
    ''' Chooses the mode: it decides what OK does, how Load lays out the buttons, and where
    ''' CreateInputDoDung takes its connection settings from.
    ''' </summary>
    Private mvarInputData As Boolean
    Private mvarColHangHoa As DorriVan.BLColVatTu1
    Private mvarColDoDung As DorriVan.BLColVatTu1
    Private mvarColLoai As BFOColRoomType
    Private mvarColTinhTrang As FentaNor.BLColIndex
    Private mvarColDonViTienTe As FentaNor.BLColIndex
    ''' <summary>
    ''' The object bound to the form; in add mode it is replaced by a new instance after every
    ''' successful OK.
    ''' </summary>
    Private mvarObjCurrent As BFOPhong
    ''' <summary>
    ''' Only read in add mode, where it decides whether OK calls Save before adding the object to
    ''' Col.
    ''' </summary>
    Private mvarIsSaveInput As Boolean
    Private mvarUserLogin As BNH_SECURYTY05.BSNguoiDung
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Public Property UserLogin() As BNH_SECURYTY05.BSNguoiDung
        Get
            UserLogin = mvarUserLogin
        End Get
        Set(ByVal Value As BNH_SECURYTY05.BSNguoiDung)
            mvarUserLogin = Value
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
    Public Property mObject() As BFOPhong
        Get
            mObject = mvarObjCurrent
        End Get
        Set(ByVal Value As BFOPhong)
            mvarObjCurrent = Value
        End Set
    End Property
    ''' <summary>
    ''' The only check is that txtTGTN converts with CDate; empty or unparseable text throws, shows
    ''' an error titled with Col.Title and returns False so the form stays open.
    ''' </summary>
    Private Function CheckValid() As Boolean
        Dim mMessage As String
        Try
            ' The date is not used; the conversion exists only to raise the exception.
            Dim mDate As Date = CDate(txtTGTN.Text.Trim)
        Catch ex As Exception
            mMessage = "TGTN sai"
            GoTo PROC_ERR
        End Try
        CheckValid = True
        Exit Function
PROC_ERR:
        MessageBox.Show(mMessage, Col.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        CheckValid = False
    End Function
    Public Property Col() As BFOColPhong
        Get
            Col = mvarCol
        End Get
        Set(ByVal Value As BFOColPhong)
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
        If Not CheckValid() Then Exit Sub
        mvarObjCurrent.NguoiDung = mvarUserLogin
        If mvarInputData Then
            'Get control value-->object
            mvarObjCurrent.TakeObject()
            ' The collection's settings are copied before Save so the object is saved with them;
            ' NguoiDung set above is overwritten from the collection here.
            mvarObjCurrent.DBWork = mvarCol.DBWork
            mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.TableName = mvarCol.TableName
            mvarObjCurrent.Title = mvarCol.Title
            mvarObjCurrent.ReportFileName = mvarCol.ReportFileName
            mvarObjCurrent.MiniBar.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.MiniBar.DBWork = mvarCol.DBWork
            mvarObjCurrent.NguoiDung = mvarCol.NguoiDung
            If mvarIsSaveInput Then mvarObjCurrent.Save()
            ' The object is added to Col whether or not it was saved.
            mvarCol.Add(mvarObjCurrent)
            'Create newitem is same as old, except Key
            mvarObjCurrent = New BFOPhong
            mvarObjCurrent.DBWork = mvarCol.DBWork
            mvarObjCurrent.ACCWork = mvarCol.ACCWork
            mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.Title = mvarCol.Title
            mvarObjCurrent.TableName = mvarCol.TableName
            mvarObjCurrent.MiniBar.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.MiniBar.DBWork = mvarCol.DBWork

            'Set control->object
            mvarObjCurrent.SetControlToObject(Me)
            'Clear controls
            mvarObjCurrent.ResetControls(Me)
            'Set object->control
            mvarObjCurrent.ShowObject()
            'No add---> disable cmdOK
            cmdOk.Enabled = False
            cmdCancel.Enabled = False
        Else
            ' Neither TakeObject nor Save runs here; the object holds only what the combo handlers
            ' and list edits already wrote into it.
            DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub cmdNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        ' Closes with OK without touching the object; in add mode the objects already added stay
        ' in Col.
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmPhong_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' OK starts disabled and is switched on only by a change event.
        cmdOk.NotifyDefault(True)
        cmdOk.Enabled = False
        If mvarInputData Then
            cmdNone.Enabled = True
            cmdNone.Visible = True
        Else
            cmdNone.Enabled = False
            cmdNone.Visible = False
            ' In edit mode cmdNone is hidden. OK takes Cancel's place and Cancel takes None's, and
            ' that order is needed because Cancel's old location must be read before it moves.
            cmdOk.Location = cmdCancel.Location
            cmdCancel.Location = cmdNone.Location
        End If
    End Sub
    ''' <summary>
    ''' Needs ColLoai, ColTinhTrang and ColDonViTienTe set; it returns True, or the default False
    ''' after showing the exception message.
    ''' </summary>
    Public Function PrepareControls() As Boolean
        Try
            mvarColLoai.ShowToComboBox(cboLoai)
            mvarColTinhTrang.ShowToComboBox(cboTinhTrang)
            mvarColDonViTienTe.ShowToComboBox(cboDonViTienTe)
            PrepareControls = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Sub Combo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLoai.SelectedIndexChanged, cboTinhTrang.SelectedIndexChanged, cboDonViTienTe.SelectedIndexChanged
        Try
            'Cac control thay doi can enable cmdok de nguoi dung an vao thi du lieu moi thay doi duoc ghi nhan vao DB.
            Select Case True
                ' The selected item is stored directly on the object, so in edit mode the change
                ' is already on mObject when OK closes the form.
                Case sender Is cboLoai
                    mvarObjCurrent.Loai = cboLoai.SelectedItem
                Case sender Is cboTinhTrang
                    mvarObjCurrent.TinhTrang = cboTinhTrang.SelectedItem
                Case sender Is cboDonViTienTe
                    mvarObjCurrent.DonViTienTe = cboDonViTienTe.SelectedItem
            End Select
            cmdOk.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Property ColDonViTienTe() As FentaNor.BLColIndex
        Get
            ColDonViTienTe = mvarColDonViTienTe
        End Get
        Set(ByVal Value As FentaNor.BLColIndex)
            mvarColDonViTienTe = Value
        End Set
    End Property
    Public Property ColDoDung() As DorriVan.BLColVatTu1
        Get
            ColDoDung = mvarColDoDung
        End Get
        Set(ByVal Value As DorriVan.BLColVatTu1)
            mvarColDoDung = Value
        End Set
    End Property

    Public Property ColTinhTrang() As FentaNor.BLColIndex
        Get
            ColTinhTrang = mvarColTinhTrang
        End Get
        Set(ByVal Value As FentaNor.BLColIndex)
            mvarColTinhTrang = Value
        End Set
    End Property

    Public Property ColLoai() As BFOColRoomType
        Get
            ColLoai = mvarColLoai
        End Get
        Set(ByVal Value As BFOColRoomType)
            mvarColLoai = Value
        End Set
    End Property


    Public Property ColHangHoa() As DorriVan.BLColVatTu1
        Get
            ColHangHoa = mvarColHangHoa
        End Get
        Set(ByVal Value As DorriVan.BLColVatTu1)
            mvarColHangHoa = Value
        End Set
    End Property


    Private Sub cmdMiniBar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMiniBar.Click
        Try
            ' So is copied from txtSo first, so the mini bar shows the number as currently typed,
            ' with ColHangHoa as its item list.
            mvarObjCurrent.MiniBar.So = txtSo.Text.Trim
            mvarObjCurrent.MiniBar.Show(mvarColHangHoa, "Mini bar")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a detail collection for the given table with its own saving turned off, taking its
    ''' connection settings from Col in add mode and from the current object in edit mode. If the
    ''' input dialog returns True, each entered item is also appended to mColAdd. It returns the new
    ''' collection, or Nothing if an exception occurred.
    ''' </summary>
    Private Function CreateInputDoDung(Optional ByRef mColAdd As ChiTietSoLuongVatTu1.BLColChiTietSoLuongVatTu1 = Nothing) As ChiTietSoLuongVatTu1.BLColChiTietSoLuongVatTu1
        Dim mReturn As ChiTietSoLuongVatTu1.BLColChiTietSoLuongVatTu1
        Try
            mReturn = New ChiTietSoLuongVatTu1.BLColChiTietSoLuongVatTu1("DATA_FOChiTietDoDungTrongPhong")
            mReturn.IsSaveInput = False
            If mvarInputData Then
                mReturn.DBWork = mvarCol.DBWork
                mReturn.ACCWork = mvarCol.ACCWork
                mReturn.Title = mvarCol.Title
                mReturn.DataIOMethod = mvarCol.DataIOMethod
            Else
                mReturn.DBWork = mvarObjCurrent.DBWork
                mReturn.ACCWork = mvarObjCurrent.ACCWork
                mReturn.Title = mvarObjCurrent.Title
                mReturn.DataIOMethod = mvarObjCurrent.DataIOMethod
            End If
            If mReturn.InputData(mvarColDoDung, "Thêm đồ dùng trong phòng", False) Then
                If Not mColAdd Is Nothing Then
                    For Each mObjectAdd As ChiTietSoLuongVatTu1.BLChiTietSoLuongVatTu1 In mReturn
                        mColAdd.Add(mObjectAdd)
                        ' This only clears the loop variable; the item stays in both collections.
                        mObjectAdd = Nothing
                    Next
                End If
            End If
            CreateInputDoDung = mReturn
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub lvDoDung_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvDoDung.DoubleClick
        Dim mItem As ChiTietSoLuongVatTu1.BLChiTietSoLuongVatTu1
        Dim mColAdd As ChiTietSoLuongVatTu1.BLColChiTietSoLuongVatTu1
        Try
            If lvDoDung.SelectedItems.Count = 0 Then Exit Sub
            ' A row whose Tag is a String starts adding new items; any other Tag is treated as an
            ' existing detail item and edited in place.
            If TypeOf lvDoDung.SelectedItems(0).Tag Is String Then
                ' New items are appended to mvarObjCurrent.DoDung. The list then shows every item
                ' of the returned collection, which is looped over even when its input dialog did
                ' not return True.
                mColAdd = CreateInputDoDung(mvarObjCurrent.DoDung)
                If Not mColAdd Is Nothing Then
                    For Each mItemAdd As ChiTietSoLuongVatTu1.BLChiTietSoLuongVatTu1 In mColAdd
                        mItemAdd.ShowToListView(lvDoDung)
                    Next
                    cmdCancel.Enabled = False
                    cmdOk.Enabled = True
                End If
            Else
                mItem = lvDoDung.SelectedItems(0).Tag
                If mItem.Show(mvarColDoDung, "Cập nhật đồ dùng") Then
                    ' An edited item is saved at once, independent of OK, and its row is redrawn
                    ' at the same index.
                    If mItem.Save() Then
                        mItem.ShowToListView(lvDoDung, lvDoDung.SelectedItems(0).Index)
                        cmdCancel.Enabled = False
                        cmdOk.Enabled = True
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Columns take a quarter, half and quarter of the list width, the last less 5 pixels; for
    ''' example a width of 400 gives 100, 200 and 95.
    ''' </summary>
    Friend Function CreateHeaderListview()
        Try
            Dim mWidth As Single = lvDoDung.Width
            lvDoDung.Columns.Add("Ngày tháng", CInt(mWidth / 4), HorizontalAlignment.Left)
            lvDoDung.Columns.Add("Tên", CInt(2 * mWidth / 4), HorizontalAlignment.Left)
            lvDoDung.Columns.Add("Số lượng", CInt(mWidth / 4 - 5), HorizontalAlignment.Right)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub chkBackView_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSizeView.CheckedChanged, chkFrontview.CheckedChanged, chkBackView.CheckedChanged
        cmdOk.Enabled = True
    End Sub

    Private Sub txtSections_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSections.KeyPress
        ' Only typed characters are uppercased; text set or pasted without a key press is
        ' unchanged.
        e.KeyChar = Char.ToUpper(e.KeyChar)
    End Sub
    Public Function SetStatusControls() As Boolean
        Try
            ' Each combo is enabled only if the logged-in user passes the matching right check, so
            ' UserLogin must be set first; cboDonViTienTe is not changed here.
            If mvarUserLogin.CheckRight(74, True) Then
                cboLoai.Enabled = True
            Else
                cboLoai.Enabled = False
            End If
            If mvarUserLogin.CheckRight(76, True) Then
                cboTinhTrang.Enabled = True
            Else
                cboTinhTrang.Enabled = False
            End If
            SetStatusControls = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Any text edit enables OK, which in add mode is how OK comes back after an object has been
    ''' added.
    ''' </summary>
    Private Sub txtDacDiem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDacDiem.TextChanged, txtDienTich.TextChanged, txtBlock.TextChanged, txtFloor.TextChanged, txtDonGia.TextChanged, txtSections.TextChanged, txtGhiChu.TextChanged, txtConnectingSuite.TextChanged
        cmdOk.Enabled = True
    End Sub
End Class
