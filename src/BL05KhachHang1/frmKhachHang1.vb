' Edits one BLKhachHang1 record in a dialog. The caller sets mObject, Col, InputData, IsSaveInput
' and the combo sources, then calls PrepareControls to fill the combos and ShowObject to copy the
' record's fields into the controls. Edits enable the OK button, and on OK TakeObject copies the
' controls back into the same record. When InputData is False, OK closes with DialogResult.OK and
' the caller reads mObject. When True, each OK optionally saves the record, adds it to Col and
' starts a fresh record, so several records can be entered in one session.
Imports FentaNor
Imports BNH_SECURYTY05
Friend Class frmKhachHang1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The record shown and edited by the controls. Combo and checkbox handlers write into it
    ''' directly, while text boxes are only copied in by TakeObject. In input mode it is replaced by
    ''' a new record after each OK.
    ''' </summary>
    Private mvarObjCurrent As BLKhachHang1
    ''' <summary>
    ''' Only consulted in input mode. When True, the record is saved before it is added to Col.
    ''' </summary>
    Private mvarIsSaveInput As Boolean
    Private mvarColFlagType As FentaNor.BLColIndex
    ''' <summary>
    ''' Held as Object, so ShowToComboBox is called late-bound. PrepareControls skips it when it is
    ''' Nothing or a String.
    ''' </summary>
    Private mvarColRateCode As Object

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property ColRateCode() As Object
        Get
            Return mvarColRateCode
        End Get
        Set(ByVal value As Object)
            mvarColRateCode = value
        End Set
    End Property

    Public Property ColFlagType() As FentaNor.BLColIndex
        Get
            Return mvarColFlagType
        End Get
        Set(ByVal value As FentaNor.BLColIndex)
            mvarColFlagType = value
        End Set
    End Property

    Public Property IsSaveInput() As Boolean
        Get
            Return mvarIsSaveInput
        End Get
        Set(ByVal value As Boolean)
            mvarIsSaveInput = value
        End Set
    End Property

    Public Property mObject() As BLKhachHang1
        Get
            Return mvarObjCurrent
        End Get
        Set(ByVal value As BLKhachHang1)
            mvarObjCurrent = value
        End Set
    End Property

    Private Function CheckValid() As Boolean
        Return True
    End Function

#Region "-------- Data Column --------"
    ''' <summary>
    ''' Target collection in input mode. Its DBWork, DataIOMethod, TableName, Title and
    ''' ReportFileName are copied onto each record before it is added, and its settings seed each
    ''' new record.
    ''' </summary>
    Dim mvarCol As BLColKhachHang1
    ''' <summary>
    ''' Column
    ''' </summary>
    ''' <value>Collection</value>
    ''' <returns>The collection</returns>
    Public Property Col() As BLColKhachHang1
        Get
            Return mvarCol
        End Get
        Set(ByVal value As BLColKhachHang1)
            mvarCol = value
        End Set
    End Property
#End Region

#Region "-------- Input Data --------"
    ''' <summary>
    ''' Selects between single-edit mode and repeated-entry mode. False means OK closes the dialog;
    ''' True means OK adds the record to Col and clears the form for the next one.
    ''' </summary>
    Dim mvarInputData As Boolean
    ''' <summary>
    ''' Input Data
    ''' </summary>
    ''' <value>true/false</value>
    ''' <returns>True/False</returns>
    Public Property InputData() As Boolean
        Get
            Return mvarInputData
        End Get
        Set(ByVal value As Boolean)
            mvarInputData = value
        End Set
    End Property
#End Region

#Region "-------- User Controls --------"
    ''' <summary>
    ''' The control values are taken first. If TakeObject fails, for example on a non-numeric
    ''' GeoCode, it has already shown the error, and the dialog stays open with the record partly
    ''' updated.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        If (Not Me.CheckValid) Then Exit Sub

        If (Not Me.TakeObject()) Then Exit Sub

        If (mvarInputData) Then
            mvarObjCurrent.DBWork = mvarCol.DBWork
            mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.TableName = mvarCol.TableName
            mvarObjCurrent.Title = mvarCol.Title
            mvarObjCurrent.ReportFileName = mvarCol.ReportFileName
            ' When IsSaveInput is False, the record is only added to Col and is not saved here.
            If (mvarIsSaveInput) Then mvarObjCurrent.Save()
            mvarCol.Add(mvarObjCurrent)
            ' The fresh record copies the collection's settings and keeps the flag type currently
            ' selected, so consecutive entries default to the same flag type.
            mvarObjCurrent = New BLKhachHang1(Me.mvarCol.TableName)
            mvarObjCurrent.DBWork = mvarCol.DBWork
            mvarObjCurrent.ACCWork = mvarCol.ACCWork
            mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.Title = mvarCol.Title
            mvarObjCurrent.TableName = mvarCol.TableName
            mvarObjCurrent.FlagType = cboFlagType.SelectedItem
            ' ShowObject puts text such as "0" in the numeric boxes and changes combo selections,
            ' which fires handlers that enable OK. Disabling the buttons afterwards is what keeps
            ' OK off until the user actually edits. Cancel also stays disabled, so after the first
            ' add the dialog is closed with cmdNone.
            Me.ShowObject()
            cmdOk.Enabled = False
            cmdCancel.Enabled = False
            txtMa.Select()
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Closes with OK without calling TakeObject, so edits not yet taken are discarded. In input
    ''' mode, records already added stay in Col.
    ''' </summary>
    Private Sub cmdNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

#End Region

#Region "-------- Form Events --------"

    ''' <summary>
    ''' OK starts disabled and is enabled by the change handlers. Outside input mode, cmdNone is
    ''' hidden and the other two buttons slide over: OK takes Cancel's old position, and Cancel
    ''' takes cmdNone's, which is still unchanged at that point.
    ''' </summary>
    Private Sub frmKhachHang_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Default button
        cmdOk.NotifyDefault(True)
        cmdOk.Enabled = False
        If (mvarInputData) Then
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
    ''' Enables OK once txtTen holds non-blank text, whichever listed box changed. txt_KeyChange
    ''' also handles these same events.
    ''' </summary>
    Private Sub txtMa_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTen.TextChanged, _
       txtMa.TextChanged, txtDienThoai.TextChanged, txtFax.TextChanged, txtGiamDoc.TextChanged, txtDiaChiText.TextChanged, _
    txtEmail.TextChanged, txtGhiChu.TextChanged, txtKeToanTruong.TextChanged, txtNguoiGiaoDich.TextChanged, txtTaiKhoan.TextChanged, txtWebSite.TextChanged, txtMaSoThue.TextChanged, _
    txtAccCode.TextChanged
        If (txtTen.Text.ToString.Trim <> "") Then
            cmdOk.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Combo selections are written straight into the current record instead of waiting for
    ''' TakeObject. Any failure, such as there being no current record, is shown in a message box.
    ''' </summary>
    Public Sub Combo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDiaChi.SelectedIndexChanged, cboFlagType.SelectedIndexChanged, cboNguoiDung.SelectedIndexChanged
        Try
            With mvarObjCurrent
                Select Case True
                    Case sender Is cboDiaChi
                        .DiaChi = cboDiaChi.SelectedItem
                    Case sender Is cboFlagType
                        .FlagType = cboFlagType.SelectedItem
                    Case sender Is cboNguoiDung
                        .NguoiDung = cboNguoiDung.SelectedItem
                End Select
            End With
            cmdOk.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Must run before ShowObject, because ShowObject selects combo entries by exact text, and
    ''' FindStringExact finds nothing in an empty list.
    ''' </summary>
    Friend Function PrepareControls() As Boolean
        Try
            mvarColFlagType.ShowToComboBox(cboFlagType)
            If Not (mvarColRateCode Is Nothing) AndAlso Not TypeOf (mvarColRateCode) Is String Then
                mvarColRateCode.ShowToComboBox(cboRateCode)
                mvarColRateCode.ShowToComboBox(cboRateCode2)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Copies the current record into the controls. The "###,###" format renders zero as an empty
    ''' string, so zero is shown as "0" instead. For example, GeoCode 1234 shows as "1,234" under
    ''' comma grouping, and GeoCode 0 shows as "0".
    ''' </summary>
    Public Function ShowObject() As Boolean
        Try
            With mvarObjCurrent
                chkIsPrintRate.Checked = .IsPrintRate
                chkIsRateNet.Checked = .IsRateNet
                txtSalesID.Text = .SalesID
                txtGeoCode.Text = IIf(.GeoCode <> 0, .GeoCode.ToString("###,###"), 0)
                txtMa.Text = .Ma
                txtTen.Text = .Ten
                txtDiaChiText.Text = .DiaChiText
                txtGiamDoc.Text = .GiamDoc
                txtDienThoai.Text = .DienThoai
                txtFax.Text = .Fax
                txtTaiKhoan.Text = .TaiKhoan
                txtMaSoThue.Text = .MaSoThue
                txtKeToanTruong.Text = .KeToanTruong
                txtNguoiGiaoDich.Text = .NguoiGiaoDich
                txtWebSite.Text = .WebSite
                txtEmail.Text = .Email
                txtGhiChu.Text = .GhiChu

                txtStore1.Text = .Store1
                txtStore2.Text = .Store2
                txtStore3.Text = IIf(.Store3 <> 0, .Store3.ToString("###,###"), 0)
                ' Store4 is read back with CDbl, so it is shown with its decimals, e.g. 2.75 is
                ' displayed as "2.75".
                txtStore4.Text = .Store4.ToString()

                ' FindStringExact returns -1 when the name is not in the list, which leaves the
                ' combo with no selection.
                cboFlagType.SelectedIndex = cboFlagType.FindStringExact(.FlagType.Ten)
                cboNguoiDung.SelectedIndex = cboNguoiDung.FindStringExact(.NguoiDung.UserName)
                ' Lookup failures are ignored so the remaining fields still fill. On failure the
                ' rate combos are left with no selection.
                cboRateCode.SelectedIndex = -1
                ' Clearing a selection fires the rate combo's SelectedIndexChanged handler with no
                ' selected item. That handler swallows the resulting error, so the clear does not
                ' overwrite the record's rate codes.
                cboRateCode2.SelectedIndex = -1
                Try
                    ' A rate code of 0 or less means none is set. Otherwise the rate record is
                    ' loaded by ID through the record's DBWork, and its Ten is matched against the
                    ' combo text.
                    If (mvarObjCurrent.RateCode > 0) Then
                        Dim aBF As New BFORateCode_A
                        aBF.DBWork = mvarObjCurrent.DBWork
                        aBF.ID = mvarObjCurrent.RateCode
                        aBF.Load()
                        cboRateCode.SelectedIndex = cboRateCode.FindStringExact(aBF.Ten)
                    End If
                    If (mvarObjCurrent.RateCode2 > 0) Then
                        Dim aBF2 As New BFORateCode_A
                        aBF2.DBWork = mvarObjCurrent.DBWork
                        aBF2.ID = mvarObjCurrent.RateCode2
                        aBF2.Load()
                        cboRateCode2.SelectedIndex = cboRateCode2.FindStringExact(aBF2.Ten)
                    End If
                Catch ex As Exception

                End Try
                txtCapDo.Text = IIf(.CapDo <> 0, .CapDo.ToString("###,###"), 0)
                ' A record whose TGTN is unset shows the current time. Text typed here is not read
                ' back, because TakeObject stamps Now.
                txtTGTN.Text = IIf(.TGTN <> Nothing, .TGTN, Now)
                txtAccCode.Text = .AccCode
                ' A record with ID 0 gets the print button disabled.
                If .ID = 0 Then
                    cmdPrint.Enabled = False
                End If
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Show Object", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns True only after every field is copied. On a conversion error, the message is shown
    ''' and the function ends without a Return, so it yields False, with the fields before the
    ''' failing one already updated.
    ''' </summary>
    Friend Function TakeObject() As Boolean
        Try
            With mvarObjCurrent
                .IsPrintRate = chkIsPrintRate.Checked
                .IsRateNet = chkIsRateNet.Checked
                .SalesID = txtSalesID.Text.Trim
                ' A blank box is read as 0, matching how ShowObject and ResetControls fill these
                ' boxes.
                .GeoCode = If(txtGeoCode.Text.Trim <> "", CInt(txtGeoCode.Text.Trim), 0)
                .Ma = txtMa.Text.Trim
                .Ten = txtTen.Text.Trim
                .DiaChiText = txtDiaChiText.Text.Trim
                .GiamDoc = txtGiamDoc.Text.Trim
                .DienThoai = txtDienThoai.Text.Trim
                .Fax = txtFax.Text.Trim
                .TaiKhoan = txtTaiKhoan.Text.Trim
                .MaSoThue = txtMaSoThue.Text.Trim
                .KeToanTruong = txtKeToanTruong.Text.Trim
                .NguoiGiaoDich = txtNguoiGiaoDich.Text.Trim
                .WebSite = txtWebSite.Text.Trim
                .Email = txtEmail.Text.Trim
                .GhiChu = txtGhiChu.Text.Trim

                .Store1 = txtStore1.Text.Trim
                .Store2 = txtStore2.Text.Trim
                .Store3 = If(txtStore3.Text.Trim <> "", CInt(txtStore3.Text.Trim), 0)
                ' Store4 is converted with CDbl, so its decimals survive. Store3 and CapDo go
                ' through CInt, which rounds to a whole number, e.g. "2.5" becomes 2.
                .Store4 = If(txtStore4.Text.Trim <> "", CDbl(txtStore4.Text.Trim), 0)
                .CapDo = If(txtCapDo.Text.Trim <> "", CInt(txtCapDo.Text.Trim), 0)
                ' TGTN is always set to the current time here, regardless of what txtTGTN holds.
                .TGTN = Now
                .AccCode = txtAccCode.Text.Trim
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Take Object", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Points this form's control fields at the same-named controls of another form through late
    ''' binding. Because these fields carry Handles clauses, reassigning them moves this form's
    ''' event handlers onto the other form's controls. A missing member raises an error, which is
    ''' reported, and the function returns False.
    ''' </summary>
    Protected Friend Function SetControlToObject(ByRef mForm As Object) As Boolean
        Try
            txtGeoCode = mForm.txtGeoCode
            txtMa = mForm.txtMa
            txtTen = mForm.txtTen
            cboDiaChi = mForm.cboDiaChi
            txtDiaChiText = mForm.txtDiaChiText
            txtGiamDoc = mForm.txtGiamDoc
            txtDienThoai = mForm.txtDienThoai
            txtFax = mForm.txtFax
            txtTaiKhoan = mForm.txtTaiKhoan
            txtMaSoThue = mForm.txtMaSoThue
            txtKeToanTruong = mForm.txtKeToanTruong
            txtNguoiGiaoDich = mForm.txtNguoiGiaoDich
            txtWebSite = mForm.txtWebSite
            txtEmail = mForm.txtEmail
            txtGhiChu = mForm.txtGhiChu

            txtStore1 = mForm.txtStore1
            txtStore2 = mForm.txtStore2
            txtStore3 = mForm.txtStore3
            txtStore4 = mForm.txtStore4
            cboFlagType = mForm.cboFlagType
            cboNguoiDung = mForm.cboNguoiDung
            txtCapDo = mForm.txtCapDo
            txtTGTN = mForm.txtTGTN
            cmdOk = mForm.cmdOK
            cmdCancel = mForm.cmdCancel
            cmdNone = mForm.cmdNone
            cmdPrint = mForm.cmdPrint
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Set Controls To Object", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Blanks the text boxes and puts "0" in the numeric ones, the same way ShowObject shows a zero
    ''' value. Writing "0" also fires txt_KeyChange, which enables OK.
    ''' </summary>
    Protected Friend Function ResetControls(ByRef mForm As Object) As Boolean
        Try
            txtGeoCode.Text = "0"
            txtMa.Text = ""
            txtTen.Text = ""
            cboDiaChi.Text = ""
            txtDiaChiText.Text = ""
            txtGiamDoc.Text = ""
            txtDienThoai.Text = ""
            txtFax.Text = ""
            txtTaiKhoan.Text = ""
            txtMaSoThue.Text = ""
            txtKeToanTruong.Text = ""
            txtNguoiGiaoDich.Text = ""
            txtWebSite.Text = ""
            txtEmail.Text = ""
            txtGhiChu.Text = ""

            txtStore1.Text = ""
            txtStore2.Text = ""
            txtStore3.Text = "0"
            txtStore4.Text = "0"
            cboFlagType.Text = ""
            cboNguoiDung.Text = ""
            txtCapDo.Text = "0"
            txtTGTN.Text = ""
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Reset Controls", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Enables OK as soon as the changed box holds non-blank text. Text is read late-bound from
    ''' sender.
    ''' </summary>
    Private Sub txt_KeyChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTen.TextChanged, _
    txtMa.TextChanged, txtDienThoai.TextChanged, txtFax.TextChanged, txtGiamDoc.TextChanged, txtDiaChiText.TextChanged, txtStore1.TextChanged, _
    txtEmail.TextChanged, txtGhiChu.TextChanged, txtKeToanTruong.TextChanged, txtNguoiGiaoDich.TextChanged, txtTaiKhoan.TextChanged, txtWebSite.TextChanged, txtMaSoThue.TextChanged, _
    txtStore2.TextChanged, txtStore3.TextChanged, txtStore4.TextChanged, txtGeoCode.TextChanged, txtCapDo.TextChanged, txtTGTN.TextChanged

        If (sender.text.trim <> "") Then
            cmdOk.Enabled = True
        End If
    End Sub

    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTen.KeyDown, _
    txtMa.KeyDown, txtDienThoai.KeyDown, txtFax.KeyDown, txtGiamDoc.KeyDown, txtDiaChiText.KeyDown, txtStore1.KeyDown, _
    txtEmail.KeyDown, txtGhiChu.KeyDown, txtKeToanTruong.KeyDown, txtNguoiGiaoDich.KeyDown, txtTaiKhoan.KeyDown, txtWebSite.KeyDown, txtMaSoThue.KeyDown, _
    txtStore2.KeyDown, txtStore3.KeyDown, txtStore4.KeyDown, txtGeoCode.KeyDown, txtCapDo.KeyDown, txtTGTN.KeyDown

        ' Enter moves focus to the next control, as Tab would.
        If (e.KeyCode = Windows.Forms.Keys.Enter) Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txt_Hilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTen.GotFocus, _
    txtMa.GotFocus, txtDienThoai.GotFocus, txtFax.GotFocus, txtGiamDoc.GotFocus, txtDiaChiText.GotFocus, txtStore1.GotFocus, _
    txtEmail.GotFocus, txtGhiChu.GotFocus, txtKeToanTruong.GotFocus, txtNguoiGiaoDich.GotFocus, txtTaiKhoan.GotFocus, txtWebSite.GotFocus, txtMaSoThue.GotFocus, _
    txtStore2.GotFocus, txtStore3.GotFocus, txtStore4.GotFocus, txtGeoCode.GotFocus, txtCapDo.GotFocus, txtTGTN.GotFocus

        ' Editable boxes turn yellow while focused, and txt_UnHilight restores white on leaving.
        ' Read-only boxes keep their color.
        If Not sender.ReadOnly Then sender.BackColor = Color.Yellow
    End Sub

    Private Sub txt_UnHilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTen.LostFocus, _
    txtMa.LostFocus, txtDienThoai.LostFocus, txtFax.LostFocus, txtGiamDoc.LostFocus, txtDiaChiText.LostFocus, txtStore1.LostFocus, _
    txtEmail.LostFocus, txtGhiChu.LostFocus, txtKeToanTruong.LostFocus, txtNguoiGiaoDich.LostFocus, txtTaiKhoan.LostFocus, txtWebSite.LostFocus, txtMaSoThue.LostFocus, _
    txtStore2.LostFocus, txtStore3.LostFocus, txtStore4.LostFocus, txtGeoCode.LostFocus, txtCapDo.LostFocus, txtTGTN.LostFocus

        If Not sender.ReadOnly Then sender.BackColor = Color.White
    End Sub
#End Region

#Region "-------- Extended --------"
    Private Sub cboRateCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRateCode.SelectedIndexChanged
        Try
            ' The item's id is read late-bound. When the selection is cleared, SelectedItem is
            ' Nothing, and the error is swallowed, so RateCode keeps its value and OK is not
            ' enabled.
            mvarObjCurrent.RateCode = cboRateCode.SelectedItem.id
            cmdOk.Enabled = True
        Catch ex As Exception

        End Try
    End Sub
    Private Sub cboRateCode2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRateCode2.SelectedIndexChanged
        Try
            ' Same as cboRateCode: a cleared selection leaves RateCode2 unchanged.
            mvarObjCurrent.RateCode2 = cboRateCode2.SelectedItem.id
            cmdOk.Enabled = True
        Catch ex As Exception

        End Try
    End Sub
    Private Sub chkIsRateNet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIsRateNet.CheckedChanged, chkIsPrintRate.CheckedChanged
        ' Only enables OK. The checkbox values reach the record when TakeObject runs.
        cmdOk.Enabled = True
    End Sub


#End Region
End Class
