' Dialog that edits one payment record: the caller sets the payment object and the lookup lists,
' PrepareControls fills the three combo boxes and ShowObject copies the object into the controls.
' Combo_SelectedIndexChanged writes each combo choice straight into the object and enables or
' clears the currency, card-issuer and card-number controls for the chosen method. The numeric
' text boxes reach the object only through TakeObject when OK is pressed. With InputData set, OK
' validates, optionally saves, adds the object to Col and starts a fresh one while the dialog
' stays open; otherwise OK closes it with DialogResult.OK. Several handlers read
' mObject.PaymentBy, so the object must be set before the controls start changing.
Imports FentaNor
Imports BNH_SECURYTY05
Namespace QuaveTec
Friend Class frmPayment
    Inherits Form
    ''' <summary>
    ''' Target list in input mode: each accepted payment is added to it, and it supplies the DBWork,
    ''' DataIOMethod, TableName, Title and, when UserLogin is not set, the NguoiDung given to each
    ''' payment.
    ''' </summary>
    Dim mvarCol As BFOColPayment
    ''' <summary>
    ''' When True, OK keeps the dialog open for a series of entries and cmdNone is shown so the user
    ''' can close it.
    ''' </summary>
    Dim mvarInputData As Boolean

    Sub New()

        ' This call is required by the Windows Form Designer.
        Try
            ' The UI culture is set before InitializeComponent so that any culture-specific
            ' resources it loads follow the preferred language; here sPreferredUICulture still
            ' holds the registry value from its field initializer.
            Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(sPreferredUICulture)
        Catch Exception As Exception
            ' The CultureInfo constructor throws for a name it does not know; the invariant
            ' culture is used instead.
            Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("", False)
        End Try
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' The caller's language replaces the registry value before the culture is applied, with the
    ''' same fallback to the invariant culture.
    ''' </summary>
    Public Sub New(ByRef sUI As String)

        ' This call is required by the Windows Form Designer.
        sPreferredUICulture = sUI
        Try
            Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(sPreferredUICulture)
        Catch Exception As Exception
            Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("", False)
        End Try
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' The payment being edited; combo choices are written into it at once, text box values only by
    ''' TakeObject.
    ''' </summary>
    Dim mvarObjCurrent As BFOPayment
    ''' <summary>
    ''' In input mode, each accepted payment is saved to the database before it is added to Col.
    ''' </summary>
    Dim mvarIsSaveInput As Boolean

    ''' <summary>
    ''' This list and the card-issuer list start as Nothing and must be set before PrepareControls;
    ''' only the currency list has a default.
    ''' </summary>
    Dim mvarColPaymentMethod As BLColIndex
    Dim mvarColCCMadeBy As BLColIndex

    Dim mvarColDonViTienTe As New BLColIndex("DMUC_CHDonViTienTe")
    Dim sPreferredUICulture As String = BHMDefine05.BNHDefineApps.ReadRegistryKeyLangauge
    Dim mvarUserLogin As BSNguoiDung
    ''' <summary>
    ''' Default currency: preselected for cash and other methods, and it decides whether amounts are
    ''' divided or multiplied by the rate.
    ''' </summary>
    Dim mvarTienTeNgamDinh As BLIndex

    Public Property TienTeNgamDinh() As BLIndex
        Get
            Return mvarTienTeNgamDinh
        End Get
        Set(ByVal Value As BLIndex)
            mvarTienTeNgamDinh = Value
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
    Public Property ColDonViTienTe() As BLColIndex
        Get
            ColDonViTienTe = mvarColDonViTienTe
        End Get
        Set(ByVal Value As BLColIndex)
            mvarColDonViTienTe = Value
        End Set
    End Property


    Public Property ColCCMadeBy() As BLColIndex
        Get
            ColCCMadeBy = mvarColCCMadeBy
        End Get
        Set(ByVal Value As BLColIndex)
            mvarColCCMadeBy = Value
        End Set
    End Property

    Public Property ColPaymentMethod() As BLColIndex
        Get
            ColPaymentMethod = mvarColPaymentMethod
        End Get
        Set(ByVal Value As BLColIndex)
            mvarColPaymentMethod = Value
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
    Public Property mObject() As BFOPayment
        Get
            mObject = mvarObjCurrent
        End Get
        Set(ByVal Value As BFOPayment)
            mvarObjCurrent = Value
        End Set
    End Property
    ''' <summary>
    ''' Each method has its own required choice: a currency for cash, an issuer for a card, and a
    ''' nonzero ID other than the refused 4 and 7 or above for anything else. A typed card number
    ''' must pass the Luhn check whatever the method. After an exception the function returns False.
    ''' </summary>
    Private Function CheckValid() As Boolean
        Try
            ' PaymentBy holds whatever Combo_SelectedIndexChanged last stored, including a refused
            ' method, so it is checked again here.
            Select Case mvarObjCurrent.PaymentBy.ID
                Case mConts.mIDCash
                    If cboDonViTienTe.SelectedIndex < 0 Then
                        MessageBox.Show("Currency Unit is not correct!", "Payment", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        cboDonViTienTe.Focus()
                        Return False
                    End If
                Case mConts.mIDCreditCard
                    If cboCCMadeBy.SelectedIndex < 0 Then
                        MessageBox.Show("Credit Card maker is not correct!", "Payment", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        cboCCMadeBy.Focus()
                        Return False
                    End If
                Case Else
                    If mvarObjCurrent.PaymentBy.ID = 0 Or mvarObjCurrent.PaymentBy.ID >= 7 Or mvarObjCurrent.PaymentBy.ID = 4 Then
                        MessageBox.Show("Invali payment method!", "Payment", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        cboPaymentBy.Focus()
                        Return False
                    End If
            End Select
            If txtCCNumber.Text.Trim <> "" Then
                If CheckValidCard(txtCCNumber.Text.Trim) = False Then
                    MessageBox.Show("Invali Credit Card Number!", "Payment", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCCNumber.Focus()
                    txtCCNumber.SelectAll()
                    Return False
                End If
            End If
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function
    ''' <summary>
    ''' Luhn check: every second digit counted from the right is doubled, reduced to one digit, and
    ''' all are summed; the number passes when the sum ends in 0. For 79927398713 the digits give
    ''' 7+9+9+4+7+6+9+7+7+2+3 = 70, so it is accepted.
    ''' </summary>
    Public Function CheckValidCard(ByVal sCCNumber As String) As Boolean
        Try
            Dim i As Integer
            Dim checkSum As Integer = 0
            Dim len As Integer = sCCNumber.Length
            ' Which indexes are doubled depends on the length: parity 1 for 11 digits doubles
            ' indexes 1, 3, 5 and so on, so the rightmost digit is never doubled.
            Dim parity As Integer = len Mod 2
            Dim tempNum As Integer
            For i = 0 To len - 1
                tempNum = CInt(Char.GetNumericValue(sCCNumber.Chars(i)))
                If i Mod 2 = parity Then
                    tempNum *= 2
                End If
                ' A doubled digit above 9 is replaced by the sum of its digits: 8 doubled is 16,
                ' which becomes 7.
                If tempNum > 9 Then
                    tempNum = tempNum - 9
                End If
                checkSum += tempNum
            Next
            If checkSum Mod 10 = 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ' Any exception during the check counts as an invalid number.
            Return False
        End Try
    End Function
    Public Property Col() As BFOColPayment
        Get
            Col = mvarCol
        End Get
        Set(ByVal Value As BFOColPayment)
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

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        ' Validation reads the combos first; TakeObject then parses the text boxes and stops the
        ' click if any of them is not a number.
        If CheckValid() = False Then Exit Sub
        If TakeObject() = False Then Exit Sub

        If mvarInputData Then
            ' The payment takes its database settings from the target list so that Save and Add
            ' use the same table and connection.
            mvarObjCurrent.DBWork = mvarCol.DBWork
            mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.TableName = mvarCol.TableName
            mvarObjCurrent.Title = mvarCol.Title

            If mvarUserLogin Is Nothing Then
                mvarObjCurrent.NguoiDung = mvarCol.NguoiDung
            Else
                mvarObjCurrent.NguoiDung = mvarUserLogin
            End If
            ' Save runs before Add, so the payment goes into Col after it has been written.
            If mvarIsSaveInput Then
                mvarObjCurrent.Save()
            End If
            mvarCol.Add(mvarObjCurrent)
            ' The rate is saved before mvarObjCurrent is replaced by a fresh payment for the next
            ' entry.
            Dim dExchangeRate As Double = mvarObjCurrent.ExchangeRate

            mvarObjCurrent = New BFOPayment(mvarCol.TableName)
            mvarObjCurrent.DBWork = mvarCol.DBWork
            mvarObjCurrent.ACCWork = mvarCol.ACCWork
            mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.Title = mvarCol.Title
            mvarObjCurrent.TableName = mvarCol.TableName
            ' The new object keeps the chosen method and the rate so the next entry starts with them.
            mvarObjCurrent.PaymentBy = cboPaymentBy.SelectedItem
            mvarObjCurrent.ExchangeRate = dExchangeRate

            ShowObject()
            ' OK comes back once a combo or amount changes; Cancel stays disabled, so cmdNone is
            ' the way out in this mode.
            cmdOk.Enabled = False
            cmdCancel.Enabled = False
            Exit Sub
        End If

        ' Setting DialogResult closes the modal dialog; the caller then reads the edited payment
        ' through mObject.
        DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub cmdNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        ' Returns OK as well; in input mode the payments entered so far are already in Col.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmPayment_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' OK is drawn as the default button but stays disabled until a combo or amount changes.
        cmdOk.NotifyDefault(True)
        cmdOk.Enabled = False

        If mvarInputData Then
            cmdNone.Enabled = True
            cmdNone.Visible = True
        Else
            cmdNone.Enabled = False
            cmdNone.Visible = False

            ' OK takes Cancel's place before Cancel moves into the hidden button's place; the
            ' reverse order would stack both buttons in one spot.
            cmdOk.Location = cmdCancel.Location
            cmdCancel.Location = cmdNone.Location
        End If
    End Sub
    Friend Function SetStatusControls() As Boolean
    
        Try
            If mvarUserLogin Is Nothing = False Then
                ' When the user holds right 49, the exchange rate and currency cannot be edited.
                ' Without a user the controls stay as they are.
                If mvarUserLogin.CheckRight(49, False) Then
                    txtExchangeRate.Enabled = False
                    cboDonViTienTe.Enabled = False
                End If
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Payment", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function
    Public Function PrepareControls() As Boolean
        Try
            ' Fails with a message and returns False if either list without a default has not been
            ' set.
            mvarColPaymentMethod.ShowToComboBox(cboPaymentBy)
            mvarColCCMadeBy.ShowToComboBox(cboCCMadeBy)

            mvarColDonViTienTe.ShowToComboBox(cboDonViTienTe)
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Payment", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try
    End Function
    ''' <summary>
    ''' One handler serves all three combos: Select Case True runs the branch whose test matches the
    ''' sender. When code sets SelectedIndex and the index changes, this handler runs again for that
    ''' combo before the assigning line returns.
    ''' </summary>
    Public Sub Combo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCCMadeBy.SelectedIndexChanged, cboDonViTienTe.SelectedIndexChanged, cboPaymentBy.SelectedIndexChanged
        Try
            Select Case True
                ' khi user nhap vao cai Kieu thanh toán
                Case sender Is cboPaymentBy
                    ' The choice is stored before the refusal check, so a refused method stays in
                    ' the object.
                    If cboPaymentBy.SelectedItem Is Nothing = False Then
                        mvarObjCurrent.PaymentBy = CType(cboPaymentBy.SelectedItem, BLIndex)
                    End If
                    ' Exit Sub skips the final line that enables OK, and both dependent combos are
                    ' locked.
                    If mvarObjCurrent.PaymentBy.ID >= 7 Or mvarObjCurrent.PaymentBy.ID = 4 Then
                        MessageBox.Show("Invalid payment method!", "Payment", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        cmdOk.Enabled = False
                        cboCCMadeBy.Enabled = False
                        cboDonViTienTe.Enabled = False
                        cboPaymentBy.Focus()
                        Exit Sub
                    End If
                    Select Case mvarObjCurrent.PaymentBy.ID
                        Case mConts.mIDCash
                            cboDonViTienTe.Enabled = True
                            cboCCMadeBy.Enabled = False
                            ' Clearing the issuer can re-enter this handler; with no selected item
                            ' that branch leaves CCMadeBy alone, and the next line replaces it
                            ' with an empty entry.
                            cboCCMadeBy.SelectedIndex = -1

                            mvarObjCurrent.CCMadeBy = New BLIndex("DMUC_CHCreditCardMadeBy")
                            mvarObjCurrent.CCMadeBy.DBWork = mvarObjCurrent.DBWork

                            ' For cash the default currency is selected only when no currency is
                            ' chosen yet, which also runs the currency branch and its amount
                            ' conversion.
                            If mvarTienTeNgamDinh Is Nothing = False And cboDonViTienTe.SelectedIndex = -1 Then
                                cboDonViTienTe.SelectedIndex = cboDonViTienTe.FindStringExact(mvarTienTeNgamDinh.Ten.Trim)
                            End If

                            txtCCNumber.Enabled = False
                            txtLocalCurrency.Enabled = False

                        Case mConts.mIDCreditCard
                            cboDonViTienTe.Enabled = False
                            ' Clearing the currency can run the currency branch, which disables
                            ' txtCCNumber; the card controls are enabled after it so they stay
                            ' enabled.
                            cboDonViTienTe.SelectedIndex = -1

                            mvarObjCurrent.DonViTienTe = New BLIndex("DMUC_CHDonViTienTe")
                            mvarObjCurrent.DonViTienTe.DBWork = mvarObjCurrent.DBWork

                            cboCCMadeBy.Enabled = True
                            txtCCNumber.Enabled = True
                            txtLocalCurrency.Enabled = False

                        Case Else
                            cboDonViTienTe.Enabled = True
                            ' Unlike cash, any other method always resets the currency to the
                            ' default.
                            If Not mvarTienTeNgamDinh Is Nothing Then
                                cboDonViTienTe.SelectedIndex = cboDonViTienTe.FindStringExact(mvarTienTeNgamDinh.Ten.Trim)
                            End If

                            cboCCMadeBy.SelectedIndex = -1
                            mvarObjCurrent.CCMadeBy = New BLIndex("DMUC_CHCreditCardMadeBy")
                            mvarObjCurrent.CCMadeBy.DBWork = mvarObjCurrent.DBWork

                    End Select

                Case sender Is cboCCMadeBy
                    If cboCCMadeBy.SelectedItem Is Nothing = False Then
                        mvarObjCurrent.CCMadeBy = CType(cboCCMadeBy.SelectedItem, BLIndex)
                    End If


                Case sender Is cboDonViTienTe
                    If cboDonViTienTe.SelectedItem Is Nothing = False Then
                        mvarObjCurrent.DonViTienTe = CType(cboDonViTienTe.SelectedItem, BLIndex)
                    End If
                    ' The comparison is with the exact text "USD". SoTien and ExchangeRate are the
                    ' object's values, which TakeObject updates only when OK is pressed.
                    If mvarObjCurrent.DonViTienTe.Ten.ToString <> "USD" Then
                        txtSoTienVND.Enabled = True
                        txtLocalCurrency.Enabled = True
                        txtCCNumber.Enabled = False
                        ' An amount in the default currency is divided by the rate, any other is
                        ' multiplied (also when no default is set): SoTien 100 at rate 20 shows
                        ' 5.00 or 2,000.00. The format prints 0.5 as ".50".
                        If mvarTienTeNgamDinh IsNot Nothing AndAlso mvarTienTeNgamDinh.ID = mvarObjCurrent.DonViTienTe.ID Then
                            txtSoTienVND.Text = (mvarObjCurrent.SoTien / mvarObjCurrent.ExchangeRate).ToString("###,###,###,###.00")
                        Else
                            txtSoTienVND.Text = (mvarObjCurrent.SoTien * mvarObjCurrent.ExchangeRate).ToString("###,###,###,###.00")
                        End If
                    Else

                        txtLocalCurrency.Enabled = False
                        ' The local amount is cleared without txtLocalCurrency_TextChanged, so the
                        ' amount in txtSoTien stays as entered or shown.
                        RemoveHandler txtLocalCurrency.TextChanged, AddressOf txtLocalCurrency_TextChanged
                        txtLocalCurrency.Text = "0"
                        AddHandler txtLocalCurrency.TextChanged, AddressOf txtLocalCurrency_TextChanged
                        txtCCNumber.Enabled = False
                        txtSoTienVND.Enabled = False
                        txtSoTienVND.Text = 0

                    End If
            End Select
            ' Every branch that reaches here enables OK; only a refused method exits earlier.
            cmdOk.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Payment", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    Protected Friend Function ResetControls(ByRef mForm As Object) As Boolean
        Try
            ' Only the controls are cleared; the payment object keeps its values. Setting the
            ' amount boxes to "0" can raise txt_KeyChange and enable OK.
            cboPaymentBy.Text = ""
            txtSoTien.Text = "0"
            txtFlagType.Text = "0"
            txtStatus.Text = "0"
            cboCCMadeBy.Text = ""
            cboDonViTienTe.Text = ""

            txtExchangeRate.Text = "0"
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Payment", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try
    End Function
    Friend Function ShowObject() As Boolean
        Try
            With mvarObjCurrent
                ' Selecting the method first runs its handler branch, which may replace CCMadeBy
                ' or DonViTienTe with a new entry before the lines below look them up.
                cboPaymentBy.SelectedIndex = cboPaymentBy.FindStringExact(.PaymentBy.Ten.Trim)
                ' Zero is shown as 0; other values are rounded or formatted, so an exchange rate
                ' of 1234.5 shows as "1,234.50" where the comma groups digits.
                txtSoTien.Text = IIf(.SoTien <> 0, Math.Round(.SoTien, 2), 0)
                txtFlagType.Text = IIf(.FlagType <> 0, .FlagType.ToString("###,###,###,###.00"), 0)
                txtStatus.Text = IIf(.Status <> 0, .Status.ToString("###,###,###,###.00"), 0)
                txtExchangeRate.Text = IIf(.ExchangeRate <> 0, .ExchangeRate.ToString("###,###,###,###.00"), 0)

                ' FindStringExact returns -1 when no name matches, which clears the selection.
                cboDonViTienTe.SelectedIndex = cboDonViTienTe.FindStringExact(.DonViTienTe.Ten.Trim)
                cboCCMadeBy.SelectedIndex = cboCCMadeBy.FindStringExact(.CCMadeBy.Ten.Trim)
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Payment", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try
    End Function
    Friend Function TakeObject() As Boolean
        Try
            With mvarObjCurrent
                ' Empty boxes give 0; text that CDbl or CInt cannot convert throws, and the catch
                ' returns False.
                .SoTien = If(txtSoTien.Text.Trim <> "", CDbl(txtSoTien.Text.Trim), 0)
                .FlagType = If(txtFlagType.Text.Trim <> "", CInt(txtFlagType.Text.Trim), 0)
                .Status = If(txtStatus.Text.Trim <> "", CInt(txtStatus.Text.Trim), 0)
                .ExchangeRate = If(txtExchangeRate.Text.Trim <> "", CDbl(txtExchangeRate.Text.Trim), 0)

            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Payment", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function
    ''' <summary>
    ''' Any non-empty amount enables OK; clearing a box does not disable it.
    ''' </summary>
    Private Sub txt_KeyChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSoTien.TextChanged, txtFlagType.TextChanged, txtStatus.TextChanged
        ' A refused method (ID 4 or 7 and above) keeps OK disabled.
        If sender.text.trim <> "" And Not (mvarObjCurrent.PaymentBy.ID >= 7 Or mvarObjCurrent.PaymentBy.ID = 4) Then cmdOk.Enabled = True
    End Sub

    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtStatus.KeyDown, txtFlagType.KeyDown, txtSoTien.KeyDown
        ' Enter moves focus to the next control as Tab would.
        If e.KeyCode = Keys.Enter Then System.Windows.Forms.SendKeys.Send("{TAB}")
    End Sub

    Private Sub txt_Hilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStatus.GotFocus, txtFlagType.GotFocus, txtSoTien.GotFocus
        ' Editable boxes turn yellow while focused and white again on leaving; read-only boxes
        ' keep their color.
        If Not sender.ReadOnly Then sender.BackColor = Color.Yellow
    End Sub

    Private Sub txt_UnHilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStatus.LostFocus, txtFlagType.LostFocus, txtSoTien.LostFocus
        If Not sender.ReadOnly Then sender.BackColor = Color.White
    End Sub

    Private Sub Check_NumberData(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSoTien.KeyPress, txtFlagType.KeyPress, txtStatus.KeyPress, txtSoTienVND.KeyPress, txtLocalCurrency.KeyPress
        ' Keystrokes that IsNumber rejects are marked handled, so they never reach the box.
        If ZENLETECDataLibrary.IsNumber(e) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtLocalCurrency_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLocalCurrency.TextChanged
        ' Errors are skipped line by line: if the division fails, for example on an empty box,
        ' txtSoTien is left unchanged and the copy below still runs.
        On Error Resume Next
        ' The local amount is divided by the object's rate and rounded to two places: 2000 at rate
        ' 20 sets txtSoTien to 100. Setting it can raise txt_KeyChange.
        txtSoTien.Text = Math.Round((sender.text / mvarObjCurrent.ExchangeRate), 2)
        txtSoTienVND.Text = txtLocalCurrency.Text
    End Sub
End Class
End Namespace
