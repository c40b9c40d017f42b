''' <summary>
''' A dialog for entering or viewing one detail line of a materials transaction. The caller sets
''' mObject, Col, ColHangHoa, InputData and the flags, then calls PrepareControls to fill
''' cboHangHoa. The user picks an item from the combo, or types a code prefix into txtMa, and
''' txtThanhTien shows quantity times unit price. When InputData is true, OK copies Col's settings
''' onto the current object, optionally saves it, adds it to Col and starts a fresh object, so
''' several lines can be entered in one session. Otherwise OK closes the dialog with
''' DialogResult.OK.
''' </summary>
Friend Class frmChiTietGiaoDichVatTu1

    Private sPreferredUICulture As String

#Region " Constructors "
    Public Sub New()
        MyBase.New()
        ' The culture must be set before InitializeComponent so that controls load resources for
        ' it; if the name cannot build a CultureInfo, the catch falls back to the invariant
        ' culture.
        sPreferredUICulture = BHMDefine05.BNHDefineApps.ReadRegistryKeyLangauge()
        Try
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(sPreferredUICulture)
        Catch
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("", False)
        End Try
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' The caller supplies the culture name instead of the registry; sUI is only read, so ByRef
    ''' leaves the caller's variable unchanged.
    ''' </summary>
    Public Sub New(ByRef sUI As String)
        MyBase.New()
        sPreferredUICulture = sUI
        Try
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(sPreferredUICulture)
        Catch
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("", False)
        End Try
        InitializeComponent()
    End Sub
#End Region

#Region "Object Current"
    Private mvarObjCurrent As BFOChiTietGiaoDichVatTu1
    ''' <summary>
    ''' When true, each line entered in input mode is written through Save before it is added to
    ''' Col.
    ''' </summary>
    Private mvarIsSaveInput As Boolean

    Property IsSaveInput() As Boolean
        Get
            IsSaveInput = mvarIsSaveInput
        End Get

        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property

    Property mObject() As BFOChiTietGiaoDichVatTu1
        Get
            mObject = mvarObjCurrent
        End Get
        Set(ByVal Value As BFOChiTietGiaoDichVatTu1)
            mvarObjCurrent = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Returns True unconditionally, so cmdOk_Click always proceeds.
    ''' </summary>
    Private Function CheckValid() As Boolean
        Return True
    End Function
    'Collection 's Object
    Private mvarCol As BFOColChiTietGiaoDichVatTu1
    Property Col() As BFOColChiTietGiaoDichVatTu1
        Get
            Col = mvarCol
        End Get
        Set(ByVal Value As BFOColChiTietGiaoDichVatTu1)
            mvarCol = Value
        End Set
    End Property

    Private mvarInputData As Boolean ' Information display only if false 
    Property InputData() As Boolean
        Get
            InputData = mvarInputData
        End Get
        Set(ByVal Value As Boolean)
            mvarInputData = Value
        End Set
    End Property

#Region "Events of form: Load, Click on buttons"

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        If CheckValid() Then
            ' TakeObject runs in both modes, before either the add path or the close path.
            mvarObjCurrent.TakeObject()
            If mvarInputData Then
                ' Connection, table, title and report settings come from Col, so the object is
                ' saved against the same table as its collection.
                mvarObjCurrent.DBWork = mvarCol.DBWork
                mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
                mvarObjCurrent.TableName = mvarCol.TableName
                mvarObjCurrent.Title = mvarCol.Title
                mvarObjCurrent.ReportFileName = mvarCol.ReportFileName
                mvarObjCurrent.IsChangePrice = mvarIsChangePrice
                If mvarIsSaveInput Then mvarObjCurrent.Save()
                mvarCol.Add(mvarObjCurrent)
                ' A new object replaces the one just added, so Col keeps its own instance and
                ' further edits go to a separate object bound to this form.
                mvarObjCurrent = New BFOChiTietGiaoDichVatTu1(mvarCol.TableName)
                mvarObjCurrent.DBWork = mvarCol.DBWork
                mvarObjCurrent.ACCWork = mvarCol.ACCWork
                mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
                mvarObjCurrent.Title = mvarCol.Title
                mvarObjCurrent.TableName = mvarCol.TableName
                mvarObjCurrent.SetControlToObject(Me)
                ' Reuses the item still selected in the combo, because no SelectedIndexChanged
                ' fires here to set it.
                mvarObjCurrent.HangHoa = CType(cboHangHoa.SelectedItem, DorriVan.BLVatTu1)
                mvarObjCurrent.ShowObject()
                ' Both buttons stay disabled until another item is picked; selecting one
                ' re-enables only OK, so the user leaves through cmdNone.
                cmdOk.Enabled = False
                cmdCancel.Enabled = False
                cboHangHoa.Select()
            Else
                Me.DialogResult = DialogResult.OK
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes with OK without taking the current values; this button is visible only in input mode.
    ''' </summary>
    Private Sub cmdNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub frmChiTietGiaoDichVatTu1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' OK stays disabled until Combo_SelectedIndexChanged runs.
        cmdOk.NotifyDefault(True)
        cmdOk.Enabled = False
        If mvarInputData Then
            cmdNone.Enabled = True
            cmdNone.Visible = True
        Else
            cmdNone.Enabled = False
            cmdNone.Visible = False
            ' The hidden cmdNone leaves a gap: OK moves to Cancel's spot and Cancel moves to
            ' cmdNone's spot.
            cmdOk.Location = cmdCancel.Location
            cmdCancel.Location = cmdNone.Location
        End If
    End Sub

#End Region

#Region "Properties"
    Private mvarColHangHoa As DorriVan.BLColVatTu1
    Property ColHangHoa() As DorriVan.BLColVatTu1
        Get
            ColHangHoa = mvarColHangHoa
        End Get
        Set(ByVal Value As DorriVan.BLColVatTu1)
            mvarColHangHoa = Value
        End Set
    End Property
    Private mvarUserLogin As BNH_SECURYTY05.BSNguoiDung
    Property UserLogin() As BNH_SECURYTY05.BSNguoiDung
        Get
            UserLogin = mvarUserLogin
        End Get
        Set(ByVal Value As BNH_SECURYTY05.BSNguoiDung)
            mvarUserLogin = Value
        End Set
    End Property

#End Region

#Region "Form-Method"

    Private mvarIsChangePrice As Boolean
    Property IsChangePrice() As Boolean
        Get
            IsChangePrice = mvarIsChangePrice
        End Get
        Set(ByVal Value As Boolean)
            mvarIsChangePrice = Value
        End Set
    End Property

    Private mvarSoLuongNgamDinh As Double
    Property SoLuongNgamDinh() As Double
        Get
            SoLuongNgamDinh = mvarSoLuongNgamDinh
        End Get
        Set(ByVal Value As Double)
            mvarSoLuongNgamDinh = Value
        End Set
    End Property
    Friend Function SetStatusControls() As Boolean
        Try
            ' Price and total are editable only when IsChangePrice is set; otherwise they are
            ' filled in by code.
            If mvarIsChangePrice Then
                txtDonGia.Enabled = True
                txtThanhTien.Enabled = True
            Else
                txtDonGia.Enabled = False
                txtThanhTien.Enabled = False
            End If
            ' The properties of the controls is defined through other codes. Also, the return value is not effected. Use return value to stop the form if needed 
            ' e.g. return false if some control or component is broken
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Function
    ''' <summary>
    ''' ColHangHoa must be set first. The error message reads mObject.Title, and on failure the
    ''' function returns the default False.
    ''' </summary>
    Public Function PrepareControls() As Boolean
        Try
            mvarColHangHoa.ShowToComboBox(cboHangHoa)
            ' all data of the combobox must be prepared in this Sub. Other code used in other methods (not here), while the preparing data here need just for once
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Function


#End Region


    ''' <summary>
    ''' Picking an item copies its DonGia and resets the quantity to SoLuongNgamDinh; both edits
    ''' recompute the total, e.g. 2 × 1500 gives 3000.
    ''' </summary>
    Sub Combo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHangHoa.SelectedIndexChanged
        Try
            If sender Is cboHangHoa Then
                mvarObjCurrent.HangHoa = CType(cboHangHoa.SelectedItem, DorriVan.BLVatTu1)
                txtDonGia.Text = mvarObjCurrent.HangHoa.DonGia
                txtSoLuong.Text = mvarSoLuongNgamDinh
            End If
            cmdOk.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub txtSoLuong_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSoLuong.TextChanged, txtDonGia.TextChanged
        ' If either box holds non-numeric text, such as an empty box while typing, CDbl fails and
        ' the total keeps its previous value; conversion follows the current culture.
        On Error Resume Next
        txtThanhTien.Text = CDbl(txtSoLuong.Text) * CDbl(txtDonGia.Text)
    End Sub

    Private Sub txtMa_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMa.TextChanged
        Dim i As DorriVan.BLVatTu1
        Try
            For Each i In mvarColHangHoa
                ' Selects the first item in ColHangHoa whose code starts with the typed text,
                ' ignoring case, e.g. "ab" matches "AB01". Like treats typed *, ?, # or [ as
                ' pattern characters. Empty text matches the first item, and if nothing matches
                ' the combo is left unchanged.
                If i.Ma.ToUpper Like sender.Text.ToUpper & "*" Then
                    cboHangHoa.Text = i.Ten
                    ' Setting SelectedItem raises SelectedIndexChanged, which fills price and
                    ' quantity and enables OK.
                    cboHangHoa.SelectedItem = i
                    Exit For
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

End Class
