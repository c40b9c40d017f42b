' Implements the Windows Forms dialog that records a minibar or other-service charge against a
' hotel in-house stay, with its detail lines, discount, service charge, VAT and total. The caller
' sets the public properties: the collection, the item catalog, the flags and the current record.
' It then calls CreateHeaderListview, PrepareControls and ShowObject before showing the form. Room
' lookup, the guest combo and the detail list update mvarObjectParent and mvarObjCurrent, and
' every amount box change reruns the cascade that ends in txtTongSoTien. On OK, TakeObject copies
' the boxes into the record. In input mode the record may be saved, logged and posted to a folio,
' then added to mvarCol, and the form resets for the next entry. In edit mode only an existing
' folio is refreshed before the dialog closes.
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Threading
Imports FentaNor
Imports DorriVan
Imports BHMDefine05
Imports BFOGuest05
Imports BFOInHouseRoom05
Imports BSHotelSercurity
Imports BHMFolio
Imports SyviVex

''' <summary>
''' mvarInputData and mvarFlagType are read in most handlers below, so both must be set before the
''' form is shown.
''' </summary>
Public Class frmGiaoDichVatTu1

    ''' <summary>
    ''' #1/1/1900# means "not set". A later value is shown as the date of a new record and
    ''' overwrites the record date just before Save in input mode.
    ''' </summary>
    Public dBusinessDate As Date = #1/1/1900#
    ''' <summary>
    ''' The collection each accepted record is added to in input mode. Its DBWork, DataIOMethod,
    ''' table names, user and Title are copied onto every record entered here.
    ''' </summary>
    Private mvarCol As BFOColGiaoDichVatTu1
    ''' <summary>
    ''' True selects repeated entry (OK stores the record, clears the form and waits for the next
    ''' one). False selects single edit, where OK closes the dialog.
    ''' </summary>
    Private mvarInputData As Boolean 'local copy
    ''' <summary>
    ''' Item catalog handed to the detail-line input and edit dialogs opened from the list view.
    ''' </summary>
    Private mvarColHangHoa As DorriVan.BLColVatTu1
    Private mvarGuest As BFOGuest05.BFOGuest
    Private mvarIsChangePrice As Boolean 'local copy
    Private mvarIsIncludeServicesCharge As Boolean 'local copy
    Private mvarIsIncludeVAT As Boolean 'local copy
    ''' <summary>
    ''' Chooses between MiniBar and OtherCharge for the window title, the action log codes, the
    ''' folio text and account code, and the discount lookup.
    ''' </summary>
    Private mvarFlagType As BFOGiaoDichVatTu1.TypeFlagParent 'local copy
    ''' <summary>
    ''' The in-house stay the charge belongs to. It is replaced by the room lookup, the guest combo
    ''' or PrepareControls. ID 0 means no in-house guest was found, and OK refuses to continue in
    ''' input mode.
    ''' </summary>
    Private mvarObjectParent As BFOInHouseRoom05.BFOInHouseMini
    ''' <summary>
    ''' Guests currently in the typed room, reloaded on each lookup to fill cboGuets.
    ''' </summary>
    Private mvarColParent As BFOInHouseRoom05.BFOColInHouseMini

    ''' <summary>
    ''' The field initializer runs before either constructor body, so the parameterless constructor
    ''' uses the registry value and the other constructor overwrites it.
    ''' </summary>
    Dim sPreferredUICulture As String = BNHDefineApps.ReadRegistryKeyLangauge

    Private mvarIsGenNoiDung As Boolean 'local copy
    Public Property IsGenNoiDung() As Boolean
        Get
            IsGenNoiDung = mvarIsGenNoiDung
        End Get
        Set(ByVal value As Boolean)
            mvarIsGenNoiDung = value
        End Set
    End Property

    Public Property ObjectParent() As BFOInHouseRoom05.BFOInHouseMini
        Get
            ObjectParent = mvarObjectParent
        End Get
        Set(ByVal Value As BFOInHouseRoom05.BFOInHouseMini)
            mvarObjectParent = Value
        End Set
    End Property

    Public Property FlagType() As BFOGiaoDichVatTu1.TypeFlagParent
        Get
            FlagType = mvarFlagType
        End Get
        Set(ByVal Value As BFOGiaoDichVatTu1.TypeFlagParent)
            mvarFlagType = Value
        End Set
    End Property

    Public Property IsIncludeVAT() As Boolean
        Get
            IsIncludeVAT = mvarIsIncludeVAT
        End Get
        Set(ByVal Value As Boolean)
            mvarIsIncludeVAT = Value
        End Set
    End Property

    Public Property IsIncludeServicesCharge() As Boolean
        Get
            IsIncludeServicesCharge = mvarIsIncludeServicesCharge
        End Get
        Set(ByVal Value As Boolean)
            mvarIsIncludeServicesCharge = Value
        End Set
    End Property

    Public Property IsChangePrice() As Boolean
        Get
            IsChangePrice = mvarIsChangePrice
        End Get
        Set(ByVal Value As Boolean)
            mvarIsChangePrice = Value
        End Set
    End Property

    Public Property Guest() As BFOGuest05.BFOGuest
        Get
            Guest = mvarGuest
        End Get
        Set(ByVal Value As BFOGuest05.BFOGuest)
            mvarGuest = Value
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

    ''' <summary>
    ''' The UI culture is applied before InitializeComponent so that the designer's localized
    ''' resources load in that culture.
    ''' </summary>
    Sub New()
        MyBase.New()

        'Set Current Culture to Current Thead
        Try
            Thread.CurrentThread.CurrentUICulture = New CultureInfo(sPreferredUICulture)
        Catch
            ' An empty or unknown culture name makes CultureInfo throw, and the invariant culture
            ' is used instead.
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("", False)
        End Try

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Same as the default constructor, but with a caller-supplied culture name. The argument is
    ''' only read, despite ByRef.
    ''' </summary>
    Sub New(ByRef sUI As String)
        MyBase.New()

        sPreferredUICulture = sUI
        'Set Current Culture to Current Thead
        Try
            Thread.CurrentThread.CurrentUICulture = New CultureInfo(sPreferredUICulture)
        Catch
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("", False)
        End Try

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Default quantity passed to the detail collection's batch input on double-click.
    ''' </summary>
    Private mvarSoLuongNgamDinh As Double 'local copy
    Public Property SoLuongNgamDinh() As Double
        Get
            SoLuongNgamDinh = mvarSoLuongNgamDinh
        End Get
        Set(ByVal Value As Double)
            mvarSoLuongNgamDinh = Value
        End Set
    End Property


    ''' <summary>
    ''' In input mode, decides whether OK writes to the database (Save, action log, folio) before
    ''' adding the record to mvarCol. When False the record is only added to the collection.
    ''' </summary>
    Private mvarIsSaveInput As Boolean 'local copy
    Public Property IsSaveInput() As Boolean
        Get
            IsSaveInput = mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property

    ''' <summary>
    ''' The record being shown and edited. After each input-mode OK it is replaced by a blank record
    ''' built from mvarCol's settings.
    ''' </summary>
    Private mvarObjCurrent As BFOGiaoDichVatTu1
    Public Property mObject() As BFOGiaoDichVatTu1
        Get
            mObject = mvarObjCurrent
        End Get
        Set(ByVal Value As BFOGiaoDichVatTu1)
            mvarObjCurrent = Value
        End Set
    End Property

    ''' <summary>
    ''' Blocks read-only objects and rejects a date that CDate cannot parse in the thread's current
    ''' culture. An empty date passes.
    ''' </summary>
    Private Function CheckValid() As Boolean
        Dim sMsg As String
        Dim i As Date
        Try
            ' Any exception here, including one from a missing record, also blocks the save.
            If mvarObjCurrent.IsReadOnly Then
                MessageBox.Show("Object is Read Only!", mvarObjCurrent.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                CheckValid = False
                Exit Function
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            CheckValid = False
            Exit Function
        End Try
        Try
            If txtNgayThang.Text.Trim <> "" Then
                ' The converted value is discarded. This only proves the text parses under the
                ' thread's culture.
                i = CDate(txtNgayThang.Text.Trim)
            End If
        Catch ex As Exception
            sMsg = "NgayThang sai"
            GoTo exit_sub
        End Try

        CheckValid = True
        Exit Function
exit_sub:
        MessageBox.Show(sMsg, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        CheckValid = False
    End Function

    ''' <summary>
    ''' Percentage placed in the discount box for a new record whose discount shows 0 or empty.
    ''' Setting it runs the amount cascade.
    ''' </summary>
    Private mvarDiscountDefault As Double = 0
    Public Property DiscountDefault() As Double
        Get
            DiscountDefault = mvarDiscountDefault
        End Get
        Set(ByVal Value As Double)
            mvarDiscountDefault = Value
        End Set
    End Property


    ''' <summary>
    ''' Copied to the folio's Location when a new folio line is created.
    ''' </summary>
    Private mvarOutlet As Integer = 0
    Public Property Outlet() As Integer
        Get
            Outlet = mvarOutlet
        End Get
        Set(ByVal Value As Integer)
            mvarOutlet = Value
        End Set
    End Property


    Public Property Col() As BFOColGiaoDichVatTu1
        Get
            Col = mvarCol
        End Get
        Set(ByVal Value As BFOColGiaoDichVatTu1)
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
    ''' Validation and TakeObject must both pass first, so a bad date or number stops here with the
    ''' record unchanged.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        If CheckValid() = False Then Exit Sub
        If TakeObject() = False Then Exit Sub
        Dim exsit As Boolean
        ' Input mode: bind the record to the chosen stay and guest, optionally persist it, then
        ' append it and prepare a blank record.
        If mvarInputData Then
            ' A stay with ID 0 comes from a failed room lookup, or from no lookup at all after the
            ' form was reset.
            If mvarObjectParent.ID = 0 Then
                MessageBox.Show("Guest In House of Room " & txtRoomNo.Text.Trim & " not found!" & Chr(13) & "Please choise other room!", "Choise Room", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtRoomNo.Select()
                Exit Sub
            End If
            ' The record takes its storage settings and user from the collection, so every entry
            ' made in one session goes to the same tables.
            mvarObjCurrent.DBWork = mvarCol.DBWork
            mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.TableName = mvarCol.TableName
            mvarObjCurrent.TableNameColChiTiet = mvarCol.TableNameColChiTiet
            mvarObjCurrent.Parent = mvarObjectParent.ID
            mvarObjCurrent.Guest.ID = mvarObjectParent.GuestID
            mvarObjCurrent.NguoiDung = mvarCol.NguoiDung
            If mvarIsSaveInput Then
                ' Captured before Save, so the log can tell an update (non-zero ID) from a new
                ' record.
                If mvarObjCurrent.ID <> 0 Then
                    exsit = True
                Else
                    exsit = False
                End If
                If dBusinessDate > #1/1/1900# Then
                    mvarObjCurrent.NgayThang = dBusinessDate
                End If
                ' Logging and folio posting happen only when Save returns True. The collection add
                ' further down sits outside this block and runs in either case.
                If mvarObjCurrent.Save() Then
                    ' Action log entry keyed by user and record ID, with its date taken through
                    ' GetServeDate like the folio timestamps.
                    Dim aObj As New BSTheoDoiHanhDong
                    aObj.DBWork = mvarObjCurrent.DBWork
                    aObj.DataIOMethod = mvarObjCurrent.DataIOMethod
                    aObj.Parent = mvarObjCurrent.NguoiDung
                    aObj.ObjectID = mvarObjCurrent.ID
                    ' Each flag type has its own pair of action codes, one for an existing record
                    ' and one for a new one, plus its own table code. Any other flag value leaves
                    ' them unset.
                    Select Case mvarFlagType
                        Case BFOGiaoDichVatTu1.TypeFlagParent.MiniBarCharge
                            If exsit Then
                                aObj.ActionID = 30
                            Else
                                aObj.ActionID = 28
                            End If
                            aObj.TableID = 65
                        Case BFOGiaoDichVatTu1.TypeFlagParent.OtherCharge
                            If exsit Then
                                aObj.ActionID = 42
                            Else
                                aObj.ActionID = 40
                            End If
                            aObj.TableID = 66
                    End Select
                    BSHSubFunctions.GetServeDate(aObj.NgayThang, mvarObjCurrent.DBWork)
                    aObj.Save()
                    ' Free-of-charge records never reach the folio, and the collection's
                    ' IsCreateFolio can turn posting off for all records.
                    If mvarObjCurrent.FreeCharge = False And mvarCol.IsCreateFolio Then
                        Dim aFolioCol As New BFOFolio
                        aFolioCol.ParentRoot = mvarObjCurrent.ID
                        aFolioCol.FlagParent = mvarFlagType
                        aFolioCol.DBWork = mvarObjCurrent.DBWork
                        ' Looks for a folio line already linked to this record and flag type. ID 0
                        ' after loading means none exists yet.
                        aFolioCol.LoadByParentRootAndFlagParent()
                        If aFolioCol.ID = 0 Then
                            Dim aFolio As New BFOFolio
                            aFolio.DBWork = mvarObjCurrent.DBWork
                            aFolio.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer
                            aFolio.InHouse = mvarObjectParent.ID
                            ' The folio line must hang under a group folio of the stay. One is
                            ' created when GetFirstGroupFolio returns 0, then the lookup is
                            ' repeated so the new group's ID is used.
                            Dim nGroupID As Integer = BFOGroupFolio.GetFirstGroupFolio(mvarObjCurrent.DBWork, mvarObjectParent.ID)
                            If nGroupID = 0 Then
                                Dim aGroup As New BFOGroupFolio
                                aGroup.DBWork = mvarObjCurrent.DBWork
                                aGroup.CreateGroupFolio(mvarObjectParent.ID, 6, Nothing)
                            End If
                            aFolio.Parent = BFOGroupFolio.GetFirstGroupFolio(mvarObjCurrent.DBWork, mvarObjectParent.ID)
                            aFolio.ParentRoot = mvarObjCurrent.ID
                            aFolio.NguoiDung = mvarCol.NguoiDung
                            aFolio.Guest = mvarObjCurrent.Guest.ID
                            ' A single debit line with quantity 1 carries the whole record total,
                            ' service charge and VAT included.
                            aFolio.FlagType = BHMDefineTypeObject.TypeFlagTypePost.Debit
                            aFolio.NgayThang = mvarObjCurrent.NgayThang
                            aFolio.Ma = mvarObjCurrent.So
                            aFolio.SoPhong = txtRoomNo.Text.Trim
                            aFolio.FlagParent = mvarFlagType
                            Select Case mvarFlagType
                                Case BFOGiaoDichVatTu1.TypeFlagParent.MiniBarCharge
                                    ' A record numbered 15 with note "Coke" gets the text "MiniBar
                                    ' - #15(Coke)".
                                    aFolio.DienGiai = "MiniBar - #" & mvarObjCurrent.So & "(" & mvarObjCurrent.GhiChu.Trim & ")"
                                    aFolio.MaTK = "202"
                                Case BFOGiaoDichVatTu1.TypeFlagParent.OtherCharge
                                    ' OtherCharge takes its folio text from the first detail line,
                                    ' or from the note when there is no detail item.
                                    If mvarObjCurrent.ColChiTiet.Count > 0 Then
                                        aFolio.DienGiai = mvarObjCurrent.ColChiTiet.Item(0).HangHoa.Ten.Trim & " -#" & mvarObjCurrent.So
                                    Else
                                        aFolio.DienGiai = mvarObjCurrent.GhiChu.Trim & " -#" & mvarObjCurrent.So
                                    End If
                                    aFolio.MaTK = "205"
                            End Select
                            aFolio.SoLuong = 1
                            aFolio.ThanhTien = mvarObjCurrent.TongSoTien
                            aFolio.Status = BHMDefineTypeObject.TypeStatus.Active
                            aFolio.Tag = BHMDefineTypeObject.TypeTagDetailsObject.MiniBar
                            BSHSubFunctions.GetServeDate(aFolio.DateCreate, mvarObjCurrent.DBWork)
                            aFolio.Location = mvarOutlet
                            aFolio.Save()
                        Else
                            ' An existing folio line is updated in place with the current number
                            ' and total, so a re-save never posts a second charge.
                            BFOFolio.UpdateMaThanhTienByParentRootAndFlagParent(mvarObjCurrent.DBWork, mvarObjCurrent.So, mvarObjCurrent.TongSoTien, mvarObjCurrent.ID, mvarFlagType, mvarObjCurrent.NguoiDung.ID)
                        End If
                    End If
                End If
            End If
            mvarCol.Add(mvarObjCurrent)
            ' A fresh record gets the same settings, plus ACCWork and Title, so the next entry
            ' behaves like the first.
            mvarObjCurrent = New BFOGiaoDichVatTu1(mvarCol.TableName)
            mvarObjCurrent.DBWork = mvarCol.DBWork
            mvarObjCurrent.ACCWork = mvarCol.ACCWork
            mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
            mvarObjCurrent.Title = mvarCol.Title
            mvarObjCurrent.TableName = mvarCol.TableName
            mvarObjCurrent.TableNameColChiTiet = mvarCol.TableNameColChiTiet

            Select Case mvarFlagType
                Case BFOGiaoDichVatTu1.TypeFlagParent.MiniBarCharge
                    Me.Text = "Input MiniBar for guest: "
                Case BFOGiaoDichVatTu1.TypeFlagParent.OtherCharge
                    Me.Text = "Input Other Services for guest: "
            End Select

            ' Clears the previous guest's combo, note and detail rows. ShowObject then fills the
            ' blank record with the business date and the default discount.
            cboGuets.Items.Clear()
            txtGuestNote.Text = ""
            lvColChiTiet.Items.Clear()
            ShowObject()
            ' Done after ShowObject because filling the boxes raises txt_KeyChange, which turns OK
            ' on. Clearing the room text below keeps it off through txtRoomNo_TextChanged.
            cmdOk.Enabled = False
            cmdCancel.Enabled = False


            cboGuets.Text = ""
            txtRoomNo.Text = ""

            txtSo.Select()
        Else
            ' Edit mode does not call Save on the record here. It only brings an already posted
            ' folio line in line with the edited number and total, then closes with OK.
            Dim aFolioCol As New BFOFolio
            aFolioCol.ParentRoot = mvarObjCurrent.ID
            aFolioCol.FlagParent = mvarFlagType
            aFolioCol.DBWork = mvarObjCurrent.DBWork
            aFolioCol.LoadByParentRootAndFlagParent()
            If aFolioCol.ID <> 0 Then
                BFOFolio.UpdateMaThanhTienByParentRootAndFlagParent(mvarObjCurrent.DBWork, mvarObjCurrent.So, mvarObjCurrent.TongSoTien, mvarObjCurrent.ID, mvarFlagType, mvarObjCurrent.NguoiDung.ID)
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Copies the boxes into mvarCol's record. It returns True only when every conversion succeeds.
    ''' Otherwise the message is shown and the default False stops cmdOk.
    ''' </summary>
    Friend Function TakeObject() As Boolean
        Try
            If txtNgayThang.Text.Trim <> "" Then
                ' A non-empty date box hands the record's date to BSHSubFunctions.GetServeDate
                ' instead of converting the typed text. An empty box stores the #1/1/1900# marker.
                BSHSubFunctions.GetServeDate(mvarObjCurrent.NgayThang, mvarObjCurrent.DBWork)
            Else
                mvarObjCurrent.NgayThang = #1/1/1900#
            End If
            mvarObjCurrent.So = txtSo.Text.Trim
            If mvarObjCurrent.So.Trim = "" Then
                ' A blank number is replaced with the value mLib.GetMaxID returns for the record's
                ' table.
                mvarObjCurrent.So = mLib.GetMaxID(mvarObjCurrent.TableName, mvarObjCurrent.DBWork)
            End If
            ' Empty boxes count as 0. Text that CDbl cannot read in the current culture throws and
            ' ends the method with False.
            mvarObjCurrent.ThanhTien = If(txtThanhTien.Text.Trim <> "", CDbl(txtThanhTien.Text.Trim), 0)
            mvarObjCurrent.TyLeGiamTru = If(txtTyLeGiamTru.Text.Trim <> "", CDbl(txtTyLeGiamTru.Text.Trim), 0)
            mvarObjCurrent.SoTienGiamTru = If(txtSoTienGiamTru.Text.Trim <> "", CDbl(txtSoTienGiamTru.Text.Trim), 0)
            mvarObjCurrent.TongSoTien = If(txtTongSoTien.Text.Trim <> "", CDbl(txtTongSoTien.Text.Trim), 0)
            mvarObjCurrent.GhiChu = txtGhiChu.Text.Trim
            ' ShowObject displays CapDo with two decimals. CInt accepts that text and rounds, so
            ' "2.50" becomes 2.
            mvarObjCurrent.CapDo = If(txtCapDo.Text.Trim <> "", CInt(txtCapDo.Text.Trim), 0)

            mvarObjCurrent.ServicesCharge = If(txtServicesCharge.Text.Trim <> "", CDbl(txtServicesCharge.Text.Trim), 0)
            mvarObjCurrent.VATCharge = If(txtVATCharge.Text.Trim <> "", CDbl(txtVATCharge.Text.Trim), 0)
            mvarObjCurrent.FreeCharge = chkFreeCharge.Checked
            TakeObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Take Object", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Closes with OK without taking the current entry. In input mode, records already added to
    ''' mvarCol stay there.
    ''' </summary>
    Private Sub cmdNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub frmGiaoDichVatTu1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Draws OK as the default button without changing the form's AcceptButton.
        cmdOk.NotifyDefault(True)
        cmdOk.Enabled = False
        If mvarInputData Then
            cmdNone.Enabled = True
            cmdNone.Visible = True
        Else
            cmdNone.Enabled = False
            cmdNone.Visible = False
            ' With the None button hidden, OK moves to Cancel's place and Cancel to None's,
            ' closing the gap.
            cmdOk.Location = cmdCancel.Location
            cmdCancel.Location = cmdNone.Location
        End If


    End Sub
    ''' <summary>
    ''' Read-only records lose OK and None. If mvarObjCurrent is missing, the exception path returns
    ''' False.
    ''' </summary>
    Friend Function SetStatusControls() As Boolean
        Try
            If mvarObjCurrent.IsReadOnly Then
                cmdOk.Enabled = False
                cmdNone.Enabled = False
            End If
            SetStatusControls = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' For a record that already belongs to a stay, fills the room number, the stay, its note, the
    ''' title and the guest combo. ShowObject can select the guest in the combo only after this has
    ''' run.
    ''' </summary>
    Public Function PrepareControls() As Boolean
        Try
            If mvarObjCurrent.Parent <> 0 Then
                txtRoomNo.Text = BFOInHouseRoom05.BFOInHouseRoom.GetRoomNumber(mvarObjCurrent.DBWork, mvarObjCurrent.Parent)
                mvarObjectParent = New BFOInHouseRoom05.BFOInHouseMini
                mvarObjectParent.DBWork = mvarObjCurrent.DBWork
                mvarObjectParent.ID = mvarObjCurrent.Parent
                mvarObjectParent.Load()
                txtGuestNote.Text = mvarObjectParent.Comments
                Select Case mvarFlagType
                    Case BFOGiaoDichVatTu1.TypeFlagParent.MiniBarCharge
                        Me.Text = "Minibar for guest :" & mvarObjectParent.FullName
                    Case BFOGiaoDichVatTu1.TypeFlagParent.OtherCharge
                        Me.Text = "Other Services for guest :" & mvarObjectParent.FullName
                End Select
                mvarColParent = New BFOInHouseRoom05.BFOColInHouseMini
                mvarColParent.DBWork = mvarObjCurrent.DBWork
                ' Lists every in-house guest of that room, so the combo can move the charge to a
                ' roommate.
                mvarColParent.LoadByRoom(txtRoomNo.Text.Trim, BFOInHouseRoom05.BFOInHouseMini.TypeStatusRoom.InHouse)
                mvarColParent.ShowToComboBox(cboGuets)
            Else
                txtRoomNo.Text = ""
            End If
            PrepareControls = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Column widths are fractions of the list width. At 800 pixels they are 100, 400, 80, 75 and
    ''' 120, totalling 775 and leaving room for the scroll bar.
    ''' </summary>
    Friend Function CreateHeaderListview() As Boolean
        Try
            Dim nWidth As Single
            nWidth = lvColChiTiet.Width
            lvColChiTiet.Columns.Add("Mã", CInt(nWidth / 8), HorizontalAlignment.Left)
            lvColChiTiet.Columns.Add("Tên", CInt(4 * nWidth / 8), HorizontalAlignment.Left)
            lvColChiTiet.Columns.Add("Đơn giá", CInt(nWidth / 10), HorizontalAlignment.Left)
            lvColChiTiet.Columns.Add("Số lượng", CInt(nWidth / 10 - 5), HorizontalAlignment.Right)
            lvColChiTiet.Columns.Add("Thành tiền", CInt(1.5 * (nWidth / 10)), HorizontalAlignment.Right)
            CreateHeaderListview = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            CreateHeaderListview = False
        End Try
    End Function
    ''' <summary>
    ''' Recomputes discount, service charge, VAT and total whenever the gross, discount rate or
    ''' discount amount box changes.
    ''' </summary>
    Private Sub txtDonGia_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtThanhTien.TextChanged, txtTyLeGiamTru.TextChanged, txtSoTienGiamTru.TextChanged
        ' A failed conversion, for example of an empty box, skips only that statement and the
        ' cascade continues with 0.
        On Error Resume Next
        ' Set only while ShowObject writes the default discount, so that write does not trigger a
        ' recalculation.
        If Is_PrepareData Then Exit Sub
        Dim n_ThanhTien As Double = CDbl(txtThanhTien.Text.Trim)
        Dim n_DoGiamTru As Double = CDbl(txtTyLeGiamTru.Text.Trim)
        Dim nSoTienGiamTru As Double
        Dim nSoThanhTien As Double
        ' Example: gross 200 at 10 percent gives a discount of 20 and a net of 180.
        nSoTienGiamTru = n_ThanhTien * n_DoGiamTru / 100
        txtSoTienGiamTru.Text = nSoTienGiamTru
        nSoThanhTien = n_ThanhTien - nSoTienGiamTru
        Dim nServicesCharge As Double
        ' With a 5 percent mOptServicesCharge the net of 180 gives 9.00. When the flag is off, the
        ' box keeps its earlier value and nServicesCharge stays 0.
        If mvarIsIncludeServicesCharge Then
            nServicesCharge = System.Math.Round(nSoThanhTien * mLib.mOptServicesCharge / 100, 2)
            txtServicesCharge.Text = nServicesCharge
        End If
        ' mChongLenThue taxes net plus service charge: at 10 percent VAT, (180 + 9) gives 18.90.
        ' Otherwise only the net is taxed, giving 18.00.
        If mLib.mChongLenThue Then
            If mvarIsIncludeVAT Then
                Dim nVAT As Double
                Dim nTam As Double = 0
                nTam = nServicesCharge + nSoThanhTien
                nVAT = nTam * mLib.mOptVATCharge / 100
                txtVATCharge.Text = System.Math.Round(nVAT, 2)
            End If
        Else
            If mvarIsIncludeVAT Then
                txtVATCharge.Text = System.Math.Round(nSoThanhTien * mLib.mOptVATCharge / 100, 2)
            End If
        End If
        ' Uses whatever the service and VAT boxes hold, so with both flags off their previous
        ' contents still count. The example above totals 207.90.
        txtTongSoTien.Text = System.Math.Round(nSoThanhTien + CDbl(txtServicesCharge.Text) + CDbl(txtVATCharge.Text), 2)
    End Sub
    ''' <summary>
    ''' Opens either the batch input for new lines or the editor for one line, then pushes the new
    ''' line total into the gross box.
    ''' </summary>
    Private Sub lvColChiTiet_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvColChiTiet.DoubleClick
        Try
            If lvColChiTiet.SelectedItems Is Nothing Then Exit Sub
            If lvColChiTiet.SelectedItems.Count = 0 Then Exit Sub
            If lvColChiTiet.SelectedItems(0) Is Nothing Then Exit Sub
            ' A String tag marks the extra "add new" row that ShowToListView adds when called with
            ' True. Detail rows carry their BFOChiTietGiaoDichVatTu1 object instead.
            If TypeOf (lvColChiTiet.SelectedItems(0).Tag) Is String Then
                mvarObjCurrent.ColChiTiet.DBWork = mvarObjCurrent.DBWork
                mvarObjCurrent.ColChiTiet.DataIOMethod = mvarObjCurrent.DataIOMethod
                mvarObjCurrent.ColChiTiet.TableName = mvarObjCurrent.TableNameColChiTiet
                mvarObjCurrent.ColChiTiet.SoLuongNgamDinh = mvarSoLuongNgamDinh
                ' The detail collection gets the record's storage settings first. The list is
                ' rebuilt only when the input dialog reports True.
                If mvarObjCurrent.ColChiTiet.InputData(mvarColHangHoa, "Input Data", False, mvarIsChangePrice, mvarSoLuongNgamDinh) = True Then
                    lvColChiTiet.Items.Clear()
                    mvarObjCurrent.ColChiTiet.ShowToListView(lvColChiTiet, True)
                End If
            Else
                ' An existing line is edited in place and only its own row is redrawn, by its
                ' index.
                Dim obj As BFOChiTietGiaoDichVatTu1
                obj = lvColChiTiet.SelectedItems(0).Tag
                If obj.Show(mvarColHangHoa, "Update Data") Then
                    obj.ShowToListView(lvColChiTiet, lvColChiTiet.SelectedItems(0).Index)
                End If
            End If
            ' Assigning the gross amount raises the recalculation handler, so discount, charges
            ' and total follow the new lines.
            txtThanhTien.Text = mvarObjCurrent.ColChiTiet.TongSoTien
            If txtTyLeGiamTru.Text.Trim <> "" And txtTyLeGiamTru.Text.Trim <> "0" Then
            End If
            ' When set, the note is replaced by text generated from the detail lines, discarding
            ' anything typed there.
            If mvarIsGenNoiDung Then
                txtGhiChu.Text = mvarObjCurrent.ColChiTiet.GenNoiDung.Trim
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Picking another guest in the room makes that guest's stay the charge's parent for the next
    ''' OK.
    ''' </summary>
    Private Sub cboGuets_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGuets.SelectedIndexChanged
        Try
            ' Expects each combo item to be a BFOInHouseMini. Any other item makes the conversion
            ' throw, and the catch reports it.
            mvarObjectParent = cboGuets.SelectedItem
            Select Case mvarFlagType
                Case BFOGiaoDichVatTu1.TypeFlagParent.MiniBarCharge
                    Me.Text = "Minibar for guest :" & mvarObjectParent.FullName
                Case BFOGiaoDichVatTu1.TypeFlagParent.OtherCharge
                    Me.Text = "Other Services for guest :" & mvarObjectParent.FullName
            End Select
            txtGuestNote.Text = mvarObjectParent.Comments
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvColChiTiet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvColChiTiet.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    If lvColChiTiet.SelectedItems Is Nothing Then Exit Sub
                    ' Enter reuses the double-click logic, passing the selected items as the
                    ' sender.
                    lvColChiTiet_DoubleClick(lvColChiTiet.SelectedItems, Nothing)
                Case Keys.Delete
                    If lvColChiTiet.SelectedItems Is Nothing Then Exit Sub
                    If lvColChiTiet.SelectedItems.Count = 0 Then Exit Sub
                    ' String-tagged rows cannot be deleted. A real row is deleted from storage
                    ' first, then, only when that succeeded, removed from the collection and the
                    ' list, and the amount is then refreshed.
                    If TypeOf (lvColChiTiet.SelectedItems(0).Tag) Is String Then Exit Sub
                    If MessageBox.Show("Are you sure delete this item?", "Comfirmation", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    Dim obj As BFOChiTietGiaoDichVatTu1 = CType(lvColChiTiet.SelectedItems(0).Tag, BFOChiTietGiaoDichVatTu1)
                    If Not obj.Delete() Then Exit Sub
                    mvarObjCurrent.ColChiTiet.Remove(obj)
                    lvColChiTiet.Items.Remove(lvColChiTiet.SelectedItems(0))
                    txtThanhTien.Text = mvarObjCurrent.ColChiTiet.TongSoTien
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the first row when the list is entered with nothing selected, so Enter and Delete
    ''' have a target.
    ''' </summary>
    Private Sub lvColChiTiet_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvColChiTiet.GotFocus
        Try
            If lvColChiTiet.Items.Count = 0 Then Exit Sub
            If lvColChiTiet.SelectedItems.Count = 0 Then
                lvColChiTiet.Items.Item(0).Selected = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Leaving the room box resolves the in-house stay and roommates, sets the record's parent, and
    ''' for company guests loads a discount.
    ''' </summary>
    Private Sub txtRoomNo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRoomNo.LostFocus
        Try
            If txtRoomNo.Text.Trim = "" Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            mvarObjectParent = New BFOInHouseRoom05.BFOInHouseMini
            mvarColParent = New BFOInHouseRoom05.BFOColInHouseMini
            ' Input mode reads through the collection's connection, edit mode through the current
            ' record's.
            If mvarInputData Then
                mvarObjectParent.DBWork = mvarCol.DBWork
                mvarObjectParent.DataIOMethod = mvarCol.DataIOMethod
            Else
                mvarObjectParent.DBWork = mvarObjCurrent.DBWork
                mvarObjectParent.DataIOMethod = mvarObjCurrent.DataIOMethod
            End If
            ' Only stays whose status is in-house are matched.
            mvarObjectParent.LoadByRoom(txtRoomNo.Text.Trim, BFOInHouseRoom05.BFOInHouseRoom.TypeStatusRoom.InHouse) 'Bo sung them 1- Inhouse
            If mvarObjectParent.ID = 0 Then
                MessageBox.Show("Guest In House of Room " & txtRoomNo.Text.Trim & " not found!" & Chr(13) & "Please choise other room!", "Choise Room", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtRoomNo.Select()
            Else
                Select Case mvarFlagType
                    Case BFOGiaoDichVatTu1.TypeFlagParent.MiniBarCharge
                        Me.Text = "Input MiniBar for the guest: " & mvarObjectParent.FullName
                    Case BFOGiaoDichVatTu1.TypeFlagParent.OtherCharge
                        Me.Text = "Input Other Services for the guest: " & mvarObjectParent.FullName
                End Select
            End If
            ' Runs even when the lookup failed, so the record's parent becomes 0 and the note
            ' shows the empty stay's comments.
            mvarObjCurrent.Parent = mvarObjectParent.ID
            txtGuestNote.Text = mvarObjectParent.Comments
            mvarColParent.DBWork = mvarObjectParent.DBWork
            mvarColParent.LoadByRoom(txtRoomNo.Text.Trim, BFOInHouseRoom05.BFOInHouseMini.TypeStatusRoom.InHouse)
            mvarColParent.ShowToComboBox(cboGuets)
            Dim nDisCount As Double


            ' Only MiniBar has a company discount lookup. For OtherCharge nDisCount stays 0, and a
            ' company guest's discount box is reset to 0.
            If mvarObjectParent.CompanyID <> 0 Then
                Select Case mvarFlagType
                    Case BFOGiaoDichVatTu1.TypeFlagParent.MiniBarCharge
                        nDisCount = BLHDiscountComAgent.LoadLastDiscountMiniBar(mvarObjectParent.DBWork, mvarObjectParent.CompanyID)
                    Case BFOGiaoDichVatTu1.TypeFlagParent.OtherCharge
                End Select
                ' Writing the rate raises the recalculation handler, which updates the discount
                ' amount and total.
                txtTyLeGiamTru.Text = System.Math.Round(nDisCount, 2)
            End If

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking the form body shows the record ID, the last user and the TGTN time. Nothing
    ''' is shown when the record has no user.
    ''' </summary>
    Private Sub frmGiaoDichVatTu1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DoubleClick
        If mvarObjCurrent.NguoiDung Is Nothing Then Exit Sub
        MessageBox.Show("Object ID: " & mvarObjCurrent.ID & Chr(13) & "Cập nhật bởi người dùng: " & mvarObjCurrent.NguoiDung.UserName & " tại thời điểm " & mvarObjCurrent.TGTN, "Setcurity", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' OK needs both a room and a number. Each change to either box re-evaluates this.
    ''' </summary>
    Private Sub txtRoomNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRoomNo.TextChanged, txtSo.TextChanged
        cmdOk.Enabled = txtRoomNo.Text.Trim <> "" And txtSo.Text.Trim <> ""
    End Sub

    ''' <summary>
    ''' Enables OK but never disables it, so any non-empty amount or text box can turn OK on by
    ''' itself.
    ''' </summary>
    Private Sub txt_KeyChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoTienGiamTru.TextChanged, txtTyLeGiamTru.TextChanged, txtNgayThang.TextChanged, txtNguoiDung.TextChanged, txtGhiChu.TextChanged, txtCapDo.TextChanged, txtTGTN.TextChanged, txtTongSoTien.TextChanged, txtThanhTien.TextChanged, txtVATCharge.TextChanged, txtServicesCharge.TextChanged
        If sender.text.trim <> "" Then
            cmdOk.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter acts as Tab and moves focus to the next control.
    ''' </summary>
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSoTienGiamTru.KeyDown, txtTongSoTien.KeyDown, txtThanhTien.KeyDown, txtTyLeGiamTru.KeyDown, txtTGTN.KeyDown, txtServicesCharge.KeyDown, txtVATCharge.KeyDown, txtNgayThang.KeyDown, txtNguoiDung.KeyDown, txtCapDo.KeyDown, txtGhiChu.KeyDown, txtSo.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If

    End Sub

    ''' <summary>
    ''' sender is late-bound. Read-only boxes keep their color on focus and on leaving.
    ''' </summary>
    Private Sub txt_Hilight(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoTienGiamTru.GotFocus, txtTongSoTien.GotFocus, txtThanhTien.GotFocus, txtTyLeGiamTru.GotFocus, txtTGTN.GotFocus, txtServicesCharge.GotFocus, txtVATCharge.GotFocus, txtNgayThang.GotFocus, txtNguoiDung.GotFocus, txtCapDo.GotFocus, txtGhiChu.GotFocus, txtSo.GotFocus
        If Not (sender.ReadOnly) Then
            sender.BackColor = Color.Yellow
        End If
    End Sub

    Private Sub txt_UnHilight(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoTienGiamTru.LostFocus, txtTongSoTien.LostFocus, txtThanhTien.LostFocus, txtTyLeGiamTru.LostFocus, txtTGTN.LostFocus, txtServicesCharge.LostFocus, txtVATCharge.LostFocus, txtNgayThang.LostFocus, txtNguoiDung.LostFocus, txtCapDo.LostFocus, txtGhiChu.LostFocus, txtSo.LostFocus
        If Not (sender.ReadOnly) Then
            sender.BackColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Keystrokes that mLib.IsNumber rejects are swallowed before they reach these boxes.
    ''' </summary>
    Private Sub Check_NumberData(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtThanhTien.KeyPress, txtTyLeGiamTru.KeyPress, txtSoTienGiamTru.KeyPress, txtTongSoTien.KeyPress, txtNguoiDung.KeyPress, txtCapDo.KeyPress
        If mLib.IsNumber(e) = False Then e.Handled = True
    End Sub
    ''' <summary>
    ''' Numeric boxes are reset to "0" rather than "" so the recalculation and TakeObject read 0
    ''' instead of failing.
    ''' </summary>
    Protected Friend Function ResetControls() As Boolean
        Try
            txtNgayThang.Text = ""
            txtSo.Text = ""

            txtThanhTien.Text = "0"
            txtTyLeGiamTru.Text = "0"
            txtSoTienGiamTru.Text = "0"
            txtTongSoTien.Text = "0"
            txtGhiChu.Text = ""
            txtNguoiDung.Text = "0"
            txtCapDo.Text = "0"
            txtTGTN.Text = ""
            txtRoomNo.Text = ""
            cboGuets.Text = ""
            txtServicesCharge.Text = "0"
            txtVATCharge.Text = "0"
            chkFreeCharge.Checked = False

            ResetControls = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Reset Controls", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ResetControls = False
        End Try


    End Function

    Dim Is_PrepareData As Boolean = False
    ''' <summary>
    ''' Fills every box from mvarObjCurrent and then redraws the detail list. A new record (ID 0)
    ''' shows the business date and gets the default discount.
    ''' </summary>
    Friend Function ShowObject() As Boolean
        Try
            With mvarObjCurrent
                If mvarObjCurrent.ID = 0 Then
                    txtNgayThang.Text = dBusinessDate
                Else
                    ' IIf evaluates both branches. A stored #1/1/1900# falls back to the business
                    ' date.
                    txtNgayThang.Text = IIf(.NgayThang <> #1/1/1900#, .NgayThang, dBusinessDate)
                End If

                txtSo.Text = .So
                If mvarObjectParent IsNot Nothing Then
                    cboGuets.SelectedIndex = cboGuets.FindStringExact(mvarObjectParent.FullName.Trim)
                End If
                ' Non-zero amounts use the group pattern, for example 1234.5 as "1,234.50" under
                ' an en-US culture. Zero is shown as "0".
                txtThanhTien.Text = IIf(.ThanhTien <> 0, .ThanhTien.ToString("###,###,###,##0.00"), 0)
                txtTyLeGiamTru.Text = IIf(.TyLeGiamTru <> 0, .TyLeGiamTru.ToString("###,###,###,##0.00"), 0)
                txtSoTienGiamTru.Text = IIf(.SoTienGiamTru <> 0, .SoTienGiamTru.ToString("###,###,###,##0.00"), 0)
                txtTongSoTien.Text = IIf(.TongSoTien <> 0, .TongSoTien.ToString("###,###,###,##0.00"), 0)
                txtGhiChu.Text = .GhiChu
                txtCapDo.Text = IIf(.CapDo <> 0, .CapDo.ToString("###,###,###,##0.00"), 0)
                ' TGTN shows today's date when it holds the #1/1/1900# marker.
                txtTGTN.Text = IIf(.TGTN <> #1/1/1900#, .TGTN.ToString("MM/dd/yyyy"), Date.Today)

                txtServicesCharge.Text = IIf(.ServicesCharge <> 0, .ServicesCharge.ToString("###,###,###,##0.00"), 0)
                txtVATCharge.Text = IIf(.VATCharge <> 0, .VATCharge.ToString("###,###,###,##0.00"), 0)
                chkFreeCharge.Checked = .FreeCharge
                ' The default discount applies only to new records whose discount is empty or
                ' zero, and is written while Is_PrepareData suppresses the cascade.
                If mvarObjCurrent.ID = 0 Then
                    If txtTyLeGiamTru.Text.Trim = "0" Or txtTyLeGiamTru.Text.Trim = "" Then
                        Is_PrepareData = True
                        txtTyLeGiamTru.Text = mvarDiscountDefault
                        Is_PrepareData = False
                    End If
                End If
                ShowColChiTiet()
                ' A record never saved cannot be printed.
                If .ID = 0 Then
                    cmdPrint.Enabled = False
                End If
            End With
            ShowObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Show Object", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ShowObject = False
        End Try

    End Function
    ''' <summary>
    ''' Redraws the form's own detail list, including the "add new" row.
    ''' </summary>
    Function ShowColChiTiet() As Boolean
        Try
            mvarObjCurrent.ColChiTiet.ShowToListView(lvColChiTiet, True)

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Show Object", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same as above, but for any list view, and with the caller choosing whether the "add new" row
    ''' is added.
    ''' </summary>
    Function ShowColChiTiet(ByRef Lv As ListView, Optional ByRef AddNew As Boolean = True) As Boolean
        Try
            mvarObjCurrent.ColChiTiet.ShowToListView(Lv, AddNew)

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Show Object", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class
