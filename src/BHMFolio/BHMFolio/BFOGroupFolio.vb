' Holds one group folio record in memory, shows it in a modal edit form, and moves it to and from
' a database. It can use SqlClient stored procedures on DBWork or OleDb commands on ACCWork.
' Loading runs the "_Load" procedure named after TableName and copies the row's columns by
' position into the private fields. It then loads the user and the child folio and payment
' collections whose parent is the loaded ID. Saving writes the header first, so a new ID exists
' before each child is stamped with it and saved. Shared helpers answer lookups by ID without an
' instance.
Imports BHMDefine05.BHMDefineTypeObject
Imports System.Data.SqlClient
Imports System.Windows.Forms

Imports FentaNor
Imports FentaNor.ZENLETECDataLibrary

Imports BNH_SECURYTY05
Imports BSHotelSercurity.BSHSubFunctions

Namespace BHMFolio
''' <summary>
''' Child rows live in mvarColFolios and mvarColPayments. Every load, save and delete path reaches
''' them through the header's mvarID, so that ID must be set, or left at 0 for a new record, before
''' these methods run.
''' </summary>
Public Class BFOGroupFolio
    Inherits ZENLETECBaseDataClass
    ''' <summary>
    ''' Shared across all instances and bumped by both constructors. The first object built in the
    ''' process gets Count 1, the second Count 2, and so on.
    ''' </summary>
    Private Shared mintCount As Integer
    ''' <summary>
    ''' Copy of mintCount taken at construction and exposed through Count.
    ''' </summary>
    Private mvarCountMe As Integer

    ''' <summary>
    ''' Returns True only when the dialog closes with DialogResult.OK; a cancelled dialog returns
    ''' the default False. The caption replaces the form title only when it is non-blank after
    ''' trimming. Any exception during setup or display shows a message box and returns False.
    ''' </summary>
    Public Overridable Function Show(Optional ByRef frmCaption As String = "") As Boolean
        Dim frm As New frmGroupFolio
        Try
            With frm
                If Trim(frmCaption) <> "" Then
                    .Text = frmCaption
                End If
                ' The form gets a back-reference to this object, and SetControlToObject then
                ' copies the form's controls into the WithEvents fields. Both must happen before
                ' ShowObject, which writes through those fields and would throw on controls that
                ' are still Nothing.
                .mObject = Me
                SetControlToObject(frm)
                ' PrepareControls runs before ShowObject. ShowObject picks the user with
                ' FindStringExact, so the items cboNguoiDung holds at this point decide which user
                ' gets selected.
                .PrepareControls()
                ShowObject()
                ' SetStatusControls runs after the values are filled in and before the dialog
                ' opens, so it sees the loaded state of the form.
                .SetStatusControls()
                .ShowDialog()
                ' DialogResult is read before Dispose, while the form object is still valid.
                If .DialogResult = Windows.Forms.DialogResult.OK Then
                    Show = True
                End If
                .Dispose()
            End With
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        End Try
    End Function

#Region "Screen elements"

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses in the events region attach to whatever controls
    ''' SetControlToObject assigns. Until then every one of these fields is Nothing.
    ''' </summary>
    Private WithEvents cmdOK As System.Windows.Forms.Button
    Private WithEvents cmdCancel As System.Windows.Forms.Button
    Private WithEvents cmdNone As System.Windows.Forms.Button
    Private WithEvents cmdPrint As System.Windows.Forms.Button

    Private WithEvents txtSo As System.Windows.Forms.TextBox
    Private WithEvents txtNgayThang As System.Windows.Forms.TextBox
    Private WithEvents txtTongSoTien As System.Windows.Forms.TextBox
    Private WithEvents txtStatus As System.Windows.Forms.TextBox
    Private WithEvents txtFlagType As System.Windows.Forms.TextBox
    Private WithEvents txtTongSoDaTT As System.Windows.Forms.TextBox
    Private WithEvents cboNguoiDung As System.Windows.Forms.ComboBox
    Private WithEvents txtTGTN As System.Windows.Forms.TextBox
    Private WithEvents txtCapDo As System.Windows.Forms.TextBox
    Private WithEvents lvColFolios As System.Windows.Forms.ListView
    Private WithEvents lvColPayments As System.Windows.Forms.ListView

#End Region

    ''' <summary>
    ''' These four values start as Guid.Empty or 0. Only the SqlClient Save sends them, and it
    ''' replaces an empty mvarGUID with a new Guid first. The OleDb Save never binds them.
    ''' </summary>
    Private mvarGUID As Guid = System.Guid.Empty
    Private mvarInHouseGUID As Guid = System.Guid.Empty
    Private mvarHotelID As Integer
    Private mvarHotelGUID As Guid = System.Guid.Empty

    Public Property HotelGUID() As Guid
        Get
            Return mvarHotelGUID
        End Get
        Set(ByVal Value As Guid)
            mvarHotelGUID = Value
        End Set
    End Property
    Public Property HotelID() As Integer
        Get
            Return mvarHotelID
        End Get
        Set(ByVal Value As Integer)
            mvarHotelID = Value
        End Set
    End Property
    Public Property InHouseGUID() As Guid
        Get
            Return mvarInHouseGUID
        End Get
        Set(ByVal Value As Guid)
            mvarInHouseGUID = Value
        End Set
    End Property
    Public Property GUID() As Guid
        Get
            Return mvarGUID
        End Get
        Set(ByVal Value As Guid)
            mvarGUID = Value
        End Set
    End Property

    ''' <summary>
    ''' Reports the instance number taken from the shared counter at construction. It is not a count
    ''' of folios or payments.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Return mvarCountMe
        End Get
    End Property

    Public Property DiaChi() As String
        Get
            Return mvarDiaChi
        End Get
        Set(ByVal Value As String)
            mvarDiaChi = Value
        End Set
    End Property
    Private mvarDiaChi As String = ""

    Public Property ConVoucher() As Boolean
        Get
            Return mvarConVoucher
        End Get
        Set(ByVal Value As Boolean)
            mvarConVoucher = Value
        End Set
    End Property
    Private mvarConVoucher As Boolean
    ''' <summary>
    ''' Typed as TypeFlagParent, but GetObject fills it from a CInt column value through implicit
    ''' conversion, and Save sends it as a parameter value.
    ''' </summary>
    Public Property FlagParent() As TypeFlagParent
        Get
            Return mvarFlagParent
        End Get
        Set(ByVal Value As TypeFlagParent)
            mvarFlagParent = Value
        End Set
    End Property
    Private mvarFlagParent As TypeFlagParent

    Public Property InHouse() As Integer
        Get
            Return mvarInHouse
        End Get
        Set(ByVal Value As Integer)
            mvarInHouse = Value
            ' Setting InHouse through the property also sets mvarIsLoadedInHouse. GetObject writes
            ' mvarInHouse directly, so loading a record leaves that flag as it was.
            mvarIsLoadedInHouse = True
        End Set
    End Property
    Private mvarInHouse As Integer
    Private mvarIsLoadedInHouse As Boolean

    Public Property Location() As Integer
        Get
            Return mvarLocation
        End Get
        Set(ByVal Value As Integer)
            mvarLocation = Value
        End Set
    End Property
    Private mvarLocation As Integer

    Public Property Rebate() As Boolean
        Get
            Return mvarRebate
        End Get
        Set(ByVal Value As Boolean)
            mvarRebate = Value
        End Set
    End Property
    Private mvarRebate As Boolean

    Public Property MaSoThue() As String
        Get
            Return mvarMaSoThue
        End Get
        Set(ByVal Value As String)
            mvarMaSoThue = Value
        End Set
    End Property
    Private mvarMaSoThue As String = ""


    Public Property TenCongTy() As String
        Get
            Return mvarTenCongTy
        End Get
        Set(ByVal Value As String)
            mvarTenCongTy = Value
        End Set
    End Property
    Private mvarTenCongTy As String = ""
    ''' <summary>
    ''' Defaults to True, so SqlClient Save, SaveUpdateFolio and Delete write an action log row
    ''' unless a caller sets this to False first.
    ''' </summary>
    Public Property IsSpyAction() As Boolean
        Get
            Return mvarIsSpyAction
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSpyAction = Value
        End Set
    End Property
    Private mvarIsSpyAction As Boolean = True
    Public Property TenKhach() As String
        Get
            Return mvarTenKhach
        End Get
        Set(ByVal Value As String)
            mvarTenKhach = Value
        End Set
    End Property
    Private mvarTenKhach As String = ""

    ''' <summary>
    ''' Report file names are stored here for callers; nothing in this class reads them.
    ''' </summary>
    Public Property ReportFileNameFolio() As String
        Get
            Return mvarReportFileNameFolio
        End Get
        Set(ByVal Value As String)
            mvarReportFileNameFolio = Value
        End Set
    End Property
    Private mvarReportFileNameFolio As String

    Public Property ReportFileNameDraft() As String
        Get
            Return mvarReportFileNameDraft
        End Get
        Set(ByVal Value As String)
            mvarReportFileNameDraft = Value
        End Set
    End Property
    Private mvarReportFileNameDraft As String

    ''' <summary>
    ''' Not cached: each read asks mvarColFolios for its current balance.
    ''' </summary>
    Public ReadOnly Property Balance() As Double
        Get
            Return mvarColFolios.Balance()
        End Get
    End Property


    Public Property Audited() As Boolean
        Get
            Return mvarAudited
        End Get
        Set(ByVal Value As Boolean)
            mvarAudited = Value
        End Set
    End Property
    Private mvarAudited As Boolean

    Public Property DateCreate() As Date
        Get
            Return mvarDateCreate
        End Get
        Set(ByVal Value As Date)
            mvarDateCreate = Value
        End Set
    End Property
    Private mvarDateCreate As Date
    Public Property FlagTypePost() As TypeFlagTypePost
        Get
            Return mvarFlagTypePost
        End Get
        Set(ByVal Value As TypeFlagTypePost)
            mvarFlagTypePost = Value
        End Set
    End Property
    Private mvarFlagTypePost As TypeFlagTypePost


    Public Property ID() As Integer
        Get
            Return mvarID
        End Get
        Set(ByVal Value As Integer)
            mvarID = Value
        End Set
    End Property
    Private mvarID As Integer

    Public Property Parent() As Integer
        Get
            Return mvarParent
        End Get
        Set(ByVal Value As Integer)
            mvarParent = Value
        End Set
    End Property
    Private mvarParent As Integer

    Public Property So() As String
        Get
            Return mvarSo
        End Get
        Set(ByVal Value As String)
            mvarSo = Value
        End Set
    End Property
    Private mvarSo As String = ""

    ''' <summary>
    ''' Exposed as String over a Date field. The getter turns the stored date into text using the
    ''' current culture. The setter parses text into a Date and throws InvalidCastException for text
    ''' that is not a date. An unloaded object holds #1/1/1900#.
    ''' </summary>
    Public Property NgayThang() As String
        Get
            Return mvarNgayThang
        End Get
        Set(ByVal Value As String)
            mvarNgayThang = Value
        End Set
    End Property
    Private mvarNgayThang As Date = #1/1/1900#

    ''' <summary>
    ''' When the stored total is exactly 0, the getter fills it from mvarColFolios.TongChiPhi and
    ''' keeps that value. For example, a new object whose folios total 500 reads 500 on the first
    ''' get and keeps 500 afterwards, even if the folios change, until the setter or a load
    ''' overwrites it. A genuine total of 0 is recomputed on every read.
    ''' </summary>
    Public Property TongSoTien() As Double
        Get
            If mvarTongSoTien = 0 Then
                mvarTongSoTien = mvarColFolios.TongChiPhi
            End If
            Return mvarTongSoTien
        End Get
        Set(ByVal Value As Double)
            mvarTongSoTien = Value
        End Set
    End Property
    Private mvarTongSoTien As Double

    ''' <summary>
    ''' Integer property over a TypeStatus field; values pass through implicit conversion in both
    ''' directions.
    ''' </summary>
    Public Property Status() As Integer
        Get
            Return mvarStatus
        End Get
        Set(ByVal Value As Integer)
            mvarStatus = Value
        End Set
    End Property
    Private mvarStatus As TypeStatus

    Public Property FlagType() As Integer
        Get
            Return mvarFlagType
        End Get
        Set(ByVal Value As Integer)
            mvarFlagType = Value
        End Set
    End Property
    Private mvarFlagType As Integer

    Public Property TongSoDaTT() As Double
        Get
            Return mvarTongSoDaTT
        End Get
        Set(ByVal Value As Double)
            mvarTongSoDaTT = Value
        End Set
    End Property
    Private mvarTongSoDaTT As Double

    ''' <summary>
    ''' Created eagerly so GetObject can set its ID without a null check. Save reads NguoiDung.ID,
    ''' so replacing it with Nothing would break saving.
    ''' </summary>
    Public Property NguoiDung() As BSNguoiDung
        Get
            Return mvarNguoiDung
        End Get
        Set(ByVal Value As BSNguoiDung)
            mvarNguoiDung = Value
        End Set
    End Property
    Private mvarNguoiDung As BSNguoiDung = New BSNguoiDung


    Public Property TGTN() As Date
        Get
            Return mvarTGTN
        End Get
        Set(ByVal Value As Date)
            mvarTGTN = Value
        End Set
    End Property
    ''' <summary>
    ''' #1/1/1900# acts as the "not set" value. ShowObject compares against it to decide whether to
    ''' show the stored date or the current time.
    ''' </summary>
    Private mvarTGTN As Date = #1/1/1900#


    Public Property CapDo() As Integer
        Get
            Return mvarCapDo
        End Get
        Set(ByVal Value As Integer)
            mvarCapDo = Value
        End Set
    End Property
    Private mvarCapDo As Integer

    ''' <summary>
    ''' Created eagerly so Load, Save, Delete and Balance can use the collection before anything is
    ''' assigned. The setter can swap in a collection built elsewhere.
    ''' </summary>
    Public Property ColFolios() As BFOColFolio
        Get
            Return mvarColFolios
        End Get
        Set(ByVal Value As BFOColFolio)
            mvarColFolios = Value
        End Set
    End Property
    Private mvarColFolios As BFOColFolio = New BFOColFolio


    ''' <summary>
    ''' When this is Nothing, GetObject keeps the collection's own TableName. Any non-Nothing value,
    ''' even an empty string, overrides it before the child load.
    ''' </summary>
    Public Property TableNameColFolios() As String
        Get
            Return mvarTableNameColFolios
        End Get
        Set(ByVal Value As String)
            mvarTableNameColFolios = Value
        End Set
    End Property
    Private mvarTableNameColFolios As String


    Public Property ColPayments() As BFOColPayment
        Get
            Return mvarColPayments
        End Get
        Set(ByVal Value As BFOColPayment)
            mvarColPayments = Value
        End Set
    End Property
    Private mvarColPayments As BFOColPayment = New BFOColPayment

    ''' <summary>
    ''' Same rule as TableNameColFolios, applied to the payments collection.
    ''' </summary>
    Public Property TableNameColPayments() As String
        Get
            Return mvarTableNameColPayments
        End Get
        Set(ByVal Value As String)
            mvarTableNameColPayments = Value
        End Set
    End Property
    Private mvarTableNameColPayments As String


    ''' <summary>
    ''' mForm is typed Object, so each member access is late-bound. A form lacking one of these
    ''' fifteen members throws MissingMemberException: the fields assigned before it stay set, the
    ''' rest keep their old values, and the method returns False after a message box.
    ''' </summary>
    Protected Friend Function SetControlToObject(ByRef mForm As Object) As Boolean
        Try
            txtSo = mForm.txtSo
            txtNgayThang = mForm.txtNgayThang
            txtTongSoTien = mForm.txtTongSoTien
            txtStatus = mForm.txtStatus
            txtFlagType = mForm.txtFlagType
            txtTongSoDaTT = mForm.txtTongSoDaTT
            cboNguoiDung = mForm.cboNguoiDung
            txtTGTN = mForm.txtTGTN
            txtCapDo = mForm.txtCapDo
            lvColFolios = mForm.lvColFolios
            lvColPayments = mForm.lvColPayments
            cmdOK = mForm.cmdOK
            cmdCancel = mForm.cmdCancel
            cmdNone = mForm.cmdNone
            cmdPrint = mForm.cmdPrint

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Clears the text fields to "" and the numeric fields to "0". The list views and buttons are
    ''' not touched. It needs SetControlToObject to have run, or the first assignment throws and is
    ''' reported in a message box.
    ''' </summary>
    Protected Friend Function ResetControls(ByRef mForm As Object) As Boolean
        Try
            txtSo.Text = ""
            txtNgayThang.Text = ""
            txtTongSoTien.Text = "0"
            txtStatus.Text = "0"
            txtFlagType.Text = "0"
            txtTongSoDaTT.Text = "0"
            cboNguoiDung.Text = ""
            txtTGTN.Text = ""
            txtCapDo.Text = "0"
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies the stored fields into the bound controls, then refreshes both list views. The order
    ''' matters only in that the whole method needs the fields from SetControlToObject; a failure
    ''' part-way leaves the later controls unchanged.
    ''' </summary>
    Friend Function ShowObject() As Boolean
        Try
            txtSo.Text = mvarSo
            ' Implicit Date-to-String conversion, so the date text follows the current culture.
            txtNgayThang.Text = mvarNgayThang
            ' A non-zero value uses a grouped format: 1234.5 shows as "1,234.50", and 0.5 shows as
            ' ".50" with no leading digit. A zero value makes IIf return the integer 0, which CStr
            ' turns into "0". IIf evaluates both branches, so ToString runs even for zero.
            txtTongSoTien.Text = CStr(IIf(mvarTongSoTien <> 0, mvarTongSoTien.ToString("###,###,###,###.00"), 0))
            ' Status uses the same money format, so a status of 2 shows as "2.00". TakeObject
            ' reads it back with CInt, which turns "2.00" into 2.
            txtStatus.Text = CStr(IIf(mvarStatus <> 0, CInt(mvarStatus).ToString("###,###,###,###.00"), 0))
            txtFlagType.Text = CStr(IIf(mvarFlagType <> 0, mvarFlagType.ToString("###,###,###,###.00"), 0))
            txtTongSoDaTT.Text = CStr(IIf(mvarTongSoDaTT <> 0, mvarTongSoDaTT.ToString("###,###,###,###.00"), 0))
            ' FindStringExact returns -1 when no item matches the user's name, and assigning -1
            ' clears the combo's selection instead of throwing.
            cboNguoiDung.SelectedIndex = cboNguoiDung.FindStringExact(mvarNguoiDung.UserName)
            ' A stored date is shown as MM/dd/yyyy, where "/" becomes the culture's date
            ' separator. The #1/1/1900# value instead shows the current date and time through
            ' CStr, in the culture's full format.
            txtTGTN.Text = CStr(IIf(mvarTGTN <> #1/1/1900#, mvarTGTN.ToString("MM/dd/yyyy"), Date.Now))
            txtCapDo.Text = CStr(IIf(mvarCapDo <> 0, mvarCapDo.ToString("###,###,###,###.00"), 0))
            ShowColFolios()
            ShowColPayments()
            ' Print stays disabled for a record that has never been saved. Nothing in this class
            ' enables it again.
            If ID = 0 Then
                cmdPrint.Enabled = False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills the form's own folio list view and passes AddNew as False to the collection.
    ''' </summary>
    Public Function ShowColFolios() As Boolean
        Try
            mvarColFolios.ShowToListView(lvColFolios, False)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function
    ''' <summary>
    ''' Lets callers fill any list view. AddNew defaults to True here, unlike the form overload, and
    ''' is passed straight to the collection.
    ''' </summary>
    Public Function ShowColFolios(ByRef Lv As ListView, Optional ByRef AddNew As Boolean = True) As Boolean
        Try
            mvarColFolios.ShowToListView(Lv, AddNew)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function


    ''' <summary>
    ''' Same pattern as ShowColFolios, using the form's payment list view and AddNew False.
    ''' </summary>
    Public Function ShowColPayments() As Boolean
        Try
            mvarColPayments.ShowToListView(lvColPayments, False)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    Public Function ShowColPayments(ByRef Lv As ListView, Optional ByRef AddNew As Boolean = True) As Boolean
        Try
            mvarColPayments.ShowToListView(Lv, AddNew)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function


    ''' <summary>
    ''' Reverses ShowObject for the editable fields. Fields are assigned in order, so an empty or
    ''' unparsable date box makes CDate throw after mvarSo is already updated; the remaining fields
    ''' keep their old values and a message box is shown.
    ''' </summary>
    Friend Function TakeObject() As Boolean
        Try
            mvarSo = txtSo.Text.Trim
            mvarNgayThang = CDate(txtNgayThang.Text.Trim)
            ' If() short-circuits, unlike IIf, so CDbl runs only on non-blank text. Blank gives 0,
            ' while text that is not a number throws and ends the method in the catch.
            mvarTongSoTien = If(txtTongSoTien.Text.Trim <> "", CDbl(txtTongSoTien.Text.Trim), 0)
            mvarStatus = If(txtStatus.Text.Trim <> "", CInt(txtStatus.Text.Trim), 0)
            mvarFlagType = If(txtFlagType.Text.Trim <> "", CInt(txtFlagType.Text.Trim), 0)
            mvarTongSoDaTT = If(txtTongSoDaTT.Text.Trim <> "", CDbl(txtTongSoDaTT.Text.Trim), 0)
            ' The edit time always comes from the local clock, not from txtTGTN. The SqlClient
            ' saves later pass mvarTGTN through GetServeDate before binding it.
            mvarTGTN = Date.Now
            mvarCapDo = If(txtCapDo.Text.Trim <> "", CInt(txtCapDo.Text.Trim), 0)
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    ''' <summary>
    ''' OleDb variant: reads columns 0 to 14 only, so TenCongTy, DiaChi, MaSoThue, Rebate,
    ''' FlagParent, InHouse, Location and ConVoucher keep whatever values they had before.
    ''' </summary>
    Private Function GetObject(ByRef myReader As System.Data.OleDb.OleDbDataReader, ByRef IsAccess As Boolean) As Boolean
        Try
            ' Only the first row is read. With no row, every field keeps its old value, yet the
            ' user and both collections are still loaded using the current mvarID.
            If myReader.Read Then
                mvarID = CInt(IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0)))
                mvarParent = CInt(IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1)))
                mvarSo = CStr(IIf(myReader.IsDBNull(2), "", myReader.GetValue(2)))
                mvarNgayThang = CDate(IIf(myReader.IsDBNull(3), "", myReader.GetValue(3)))
                mvarTongSoTien = CDbl(IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4)))
                mvarStatus = CInt(IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5)))
                mvarFlagType = CInt(IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6)))
                mvarTongSoDaTT = CDbl(IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7)))
                ' Only the user's ID comes from the row; the full user record is loaded after the
                ' reader is closed.
                mvarNguoiDung.ID = CInt(IIf(myReader.IsDBNull(8), 0, myReader.GetValue(8)))
                mvarTGTN = CDate(IIf(myReader.IsDBNull(9), 0, myReader.GetValue(9)))
                mvarCapDo = CInt(IIf(myReader.IsDBNull(10), 0, myReader.GetValue(10)))
                mvarFlagTypePost = CInt(IIf(myReader.IsDBNull(11), 0, myReader.GetValue(11)))
                mvarDateCreate = CDate(IIf(myReader.IsDBNull(12), 0, myReader.GetValue(12)))
                mvarAudited = CBool(IIf(myReader.IsDBNull(13), False, myReader.GetValue(13)))
                mvarTenKhach = CStr(IIf(myReader.IsDBNull(14), "", myReader.GetValue(14)))
            End If
            ' Closed before the follow-up loads, which run their own commands on the same
            ' connection.
            myReader.Close()


            mvarNguoiDung.ACCWork = ACCWork
            mvarNguoiDung.DataIOMethod = Me.DataIOMethod
            ' Gets ACCWork and the same DataIOMethod as this object before loading, and passes
            ' True to match the OleDb connection.
            mvarNguoiDung.Load(True)
            If Not (TableNameColFolios Is Nothing) Then
                mvarColFolios.TableName = TableNameColFolios
            End If
            mvarColFolios.ACCWork = ACCWork
            ' Children are loaded by the ID just read. If no row was found, this is the ID that
            ' was set before the load.
            mvarColFolios.LoadByParent(mvarID, True)


            If Not (TableNameColPayments Is Nothing) Then
                mvarColPayments.TableName = TableNameColPayments
            End If
            mvarColPayments.ACCWork = ACCWork
            mvarColPayments.LoadByParent(mvarID, True)

            Return True
        Catch ex As Exception
            If Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    ''' <summary>
    ''' SqlClient variant reading columns 0 to 22 in a fixed order. The "_Load" procedure must
    ''' return them in exactly this order; a different column order silently fills the wrong fields
    ''' or throws on conversion.
    ''' </summary>
    Private Function GetObject(ByRef myReader As SqlDataReader) As Boolean
        Try
            If myReader.Read Then
                mvarID = CInt(IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0)))
                mvarParent = CInt(IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1)))
                mvarSo = CStr(IIf(myReader.IsDBNull(2), "", myReader.GetValue(2)))
                mvarNgayThang = CDate(IIf(myReader.IsDBNull(3), "", myReader.GetValue(3)))
                mvarTongSoTien = CDbl(IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4)))
                mvarStatus = CInt(IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5)))
                mvarFlagType = CInt(IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6)))
                mvarTongSoDaTT = CDbl(IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7)))
                mvarNguoiDung.ID = CInt(IIf(myReader.IsDBNull(8), 0, myReader.GetValue(8)))
                mvarTGTN = CDate(IIf(myReader.IsDBNull(9), 0, myReader.GetValue(9)))
                mvarCapDo = CInt(IIf(myReader.IsDBNull(10), 0, myReader.GetValue(10)))
                mvarFlagTypePost = CInt(IIf(myReader.IsDBNull(11), 0, myReader.GetValue(11)))
                mvarDateCreate = CDate(IIf(myReader.IsDBNull(12), 0, myReader.GetValue(12)))
                mvarAudited = CBool(IIf(myReader.IsDBNull(13), False, myReader.GetValue(13)))
                mvarTenKhach = CStr(IIf(myReader.IsDBNull(14), "", myReader.GetValue(14)))
                mvarTenCongTy = CStr(IIf(myReader.IsDBNull(15), "", myReader.GetValue(15)))

                mvarDiaChi = CStr(IIf(myReader.IsDBNull(16), "", myReader.GetValue(16)))
                mvarMaSoThue = CStr(IIf(myReader.IsDBNull(17), "", myReader.GetValue(17)))
                mvarRebate = CBool(IIf(myReader.IsDBNull(18), False, myReader.GetValue(18)))
                ' Implicit conversion from the CInt column value into the TypeFlagParent field.
                mvarFlagParent = CInt(IIf(myReader.IsDBNull(19), 0, myReader.GetValue(19)))
                mvarInHouse = CInt(IIf(myReader.IsDBNull(20), 0, myReader.GetValue(20)))
                mvarLocation = CInt(IIf(myReader.IsDBNull(21), 0, myReader.GetValue(21)))
                mvarConVoucher = CBool(IIf(myReader.IsDBNull(22), False, myReader.GetValue(22)))
            End If
            ' The reader must be closed before the user and collection loads. A SqlConnection
            ' allows only one open reader unless multiple active result sets are enabled.
            myReader.Close()

            mvarNguoiDung.DBWork = DBWork
            mvarNguoiDung.DataIOMethod = Me.DataIOMethod
            mvarNguoiDung.Load()

            If Not (TableNameColFolios Is Nothing) Then
                mvarColFolios.TableName = TableNameColFolios
            End If
            mvarColFolios.DBWork = DBWork
            mvarColFolios.LoadByParent(mvarID)

            If Not (TableNameColPayments Is Nothing) Then
                mvarColPayments.TableName = TableNameColPayments
            End If
            mvarColPayments.DBWork = DBWork
            mvarColPayments.LoadByParent(mvarID)

            Return True
        Catch ex As Exception
            If Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function
    ''' <summary>
    ''' Same as the SqlClient GetObject, except that after loading the user it replaces mvarInHouse
    ''' with mObjInHouse. Whatever column 20 held is discarded.
    ''' </summary>
    Private Function GetObject(ByRef myReader As SqlDataReader, ByRef mObjInHouse As Integer) As Boolean
        Try
            If myReader.Read Then
                mvarID = CInt(IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0)))
                mvarParent = CInt(IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1)))
                mvarSo = CStr(IIf(myReader.IsDBNull(2), "", myReader.GetValue(2)))
                mvarNgayThang = CDate(IIf(myReader.IsDBNull(3), "", myReader.GetValue(3)))
                mvarTongSoTien = CDbl(IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4)))
                mvarStatus = CInt(IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5)))
                mvarFlagType = CInt(IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6)))
                mvarTongSoDaTT = CDbl(IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7)))
                mvarNguoiDung.ID = CInt(IIf(myReader.IsDBNull(8), 0, myReader.GetValue(8)))
                mvarTGTN = CDate(IIf(myReader.IsDBNull(9), 0, myReader.GetValue(9)))
                mvarCapDo = CInt(IIf(myReader.IsDBNull(10), 0, myReader.GetValue(10)))
                mvarFlagTypePost = CInt(IIf(myReader.IsDBNull(11), 0, myReader.GetValue(11)))
                mvarDateCreate = CDate(IIf(myReader.IsDBNull(12), 0, myReader.GetValue(12)))
                mvarAudited = CBool(IIf(myReader.IsDBNull(13), False, myReader.GetValue(13)))
                mvarTenKhach = CStr(IIf(myReader.IsDBNull(14), "", myReader.GetValue(14)))
                mvarTenCongTy = CStr(IIf(myReader.IsDBNull(15), "", myReader.GetValue(15)))

                mvarDiaChi = CStr(IIf(myReader.IsDBNull(16), "", myReader.GetValue(16)))
                mvarMaSoThue = CStr(IIf(myReader.IsDBNull(17), "", myReader.GetValue(17)))
                mvarRebate = CBool(IIf(myReader.IsDBNull(18), False, myReader.GetValue(18)))
                mvarFlagParent = CInt(IIf(myReader.IsDBNull(19), 0, myReader.GetValue(19)))
                mvarInHouse = CInt(IIf(myReader.IsDBNull(20), 0, myReader.GetValue(20)))
                mvarLocation = CInt(IIf(myReader.IsDBNull(21), 0, myReader.GetValue(21)))
                mvarConVoucher = CBool(IIf(myReader.IsDBNull(22), False, myReader.GetValue(22)))
            End If
            myReader.Close()

            mvarNguoiDung.DBWork = DBWork
            mvarNguoiDung.DataIOMethod = Me.DataIOMethod
            mvarNguoiDung.Load()
            ' Assigned to the field directly, so mvarIsLoadedInHouse is not set here either.
            mvarInHouse = mObjInHouse

            If Not (TableNameColFolios Is Nothing) Then
                mvarColFolios.TableName = TableNameColFolios
            End If
            mvarColFolios.DBWork = DBWork
            mvarColFolios.LoadByParent(mvarID)

            If Not (TableNameColPayments Is Nothing) Then
                mvarColPayments.TableName = TableNameColPayments
            End If
            mvarColPayments.DBWork = DBWork
            mvarColPayments.LoadByParent(mvarID)

            Return True
        Catch ex As Exception
            If Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    Public Overrides Function Load() As Boolean
        Dim cmd As New SqlCommand
        Dim mySQL As String
        Try
            mySQL = Me.TableName & "_Load"
            cmd.CommandText = mySQL
            cmd.Connection = DBWork
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandType = CommandType.StoredProcedure

            Dim myReader As SqlDataReader = cmd.ExecuteReader
            ' GetObject reports its own errors in a message box, and Load then returns False.
            If Not Me.GetObject(myReader) Then Return False

            ' Releases references only; GetObject has already closed the reader.
            myReader = Nothing
            cmd = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    ''' <summary>
    ''' Same procedure and parameter as Load; the caller's in-house value overrides the loaded one.
    ''' </summary>
    Public Overloads Function Load(ByRef mObjInHouse As Integer) As Boolean
        Dim cmd As New SqlCommand
        Dim mySQL As String
        Try
            mySQL = Me.TableName & "_Load"
            cmd.CommandText = mySQL
            cmd.Connection = DBWork
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandType = CommandType.StoredProcedure

            Dim myReader As SqlDataReader = cmd.ExecuteReader
            If Not Me.GetObject(myReader, mObjInHouse) Then Return False

            myReader = Nothing
            cmd = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function
    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New OleDb.OleDbCommand
        Dim mySQL As String
        Try
            mySQL = Me.TableName & "_Load"
            cmd.CommandText = mySQL
            cmd.Connection = ACCWork
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandType = CommandType.StoredProcedure

            Dim myReader As OleDb.OleDbDataReader = cmd.ExecuteReader
            If Not Me.GetObject(myReader, True) Then Return False

            myReader = Nothing
            cmd = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    ''' <summary>
    ''' Looks up by mvarSo through TableName &amp; "_Load_BySo". If several rows match, only the
    ''' first is used. A failure in this method returns False without a message box, though
    ''' GetObject still shows its own.
    ''' </summary>
    Public Function LoadBySo() As Boolean
        Dim cmd As New SqlCommand
        Dim mySQL As String
        Try
            mySQL = Me.TableName & "_Load_BySo"
            cmd.CommandText = mySQL
            cmd.Connection = DBWork
            cmd.Parameters.AddWithValue("@mvarSo", mvarSo)
            cmd.CommandType = CommandType.StoredProcedure

            Dim myReader As SqlDataReader = cmd.ExecuteReader
            If Not Me.GetObject(myReader) Then Return False

            cmd = Nothing
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' OleDb counterpart of LoadBySo. It calls the same "_Load_BySo" procedure with mvarSo on
    ''' ACCWork and passes True to the OleDb GetObject.
    ''' </summary>
    Public Function LoadByMa(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New OleDb.OleDbCommand
        Dim mySQL As String
        Try
            mySQL = Me.TableName & "_Load_BySo"
            cmd.CommandText = mySQL
            cmd.Connection = ACCWork
            cmd.Parameters.AddWithValue("@mvarSo", mvarSo)
            cmd.CommandType = CommandType.StoredProcedure

            Dim myReader As OleDb.OleDbDataReader = cmd.ExecuteReader
            If Not Me.GetObject(myReader, True) Then Return False

            cmd = Nothing
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Writes the header with the same procedures as Save but without the GUID and hotel
    ''' parameters. Folios are only re-parented through UpdateParent with the user's ID instead of
    ''' being saved in full; payments are still saved in full.
    ''' </summary>
    Public Function SaveUpdateFolio() As Boolean
        Dim cmd As New SqlCommand
        Dim bIsEdit As Boolean

        ' ID 0 selects the insert procedure, and @mvarID becomes an output parameter read after
        ' execution. For example, if the procedure returns 57, mvarID becomes 57 and every child
        ' below gets Parent 57. A non-zero ID selects update and sets bIsEdit for the log.
        If mvarID = 0 Then
            cmd.CommandText = Me.TableName & "_Insert"
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.Parameters.Item("@mvarID").Direction = Data.ParameterDirection.Output
        Else
            bIsEdit = True
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandText = Me.TableName & "_Update"
        End If

        cmd.Connection = Me.DBWork
        cmd.CommandType = CommandType.StoredProcedure

        cmd.Parameters.AddWithValue("@mvarParent", mvarParent)
        cmd.Parameters.AddWithValue("@mvarSo", mvarSo)
        cmd.Parameters.AddWithValue("@mvarNgayThang", mvarNgayThang)
        cmd.Parameters.AddWithValue("@mvarTongSoTien", mvarTongSoTien)
        cmd.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        cmd.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        cmd.Parameters.AddWithValue("@mvarTongSoDaTT", mvarTongSoDaTT)
        cmd.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        ' Called before @mvarTGTN is added. AddWithValue captures the Date value at that moment,
        ' so whatever GetServeDate leaves in mvarTGTN is what gets sent.
        BSHotelSercurity.BSHSubFunctions.GetServeDate(mvarTGTN, Me.DBWork)
        cmd.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        cmd.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        cmd.Parameters.AddWithValue("@mvarFlagTypePost", mvarFlagTypePost)
        cmd.Parameters.AddWithValue("@mvarDateCreate", mvarDateCreate)
        cmd.Parameters.AddWithValue("@mvarAudited", mvarAudited)
        cmd.Parameters.AddWithValue("@mvarTenKhach", mvarTenKhach)

        cmd.Parameters.AddWithValue("@mvarTenCongTy", mvarTenCongTy)

        cmd.Parameters.AddWithValue("@mvarDiaChi", mvarDiaChi)
        cmd.Parameters.AddWithValue("@mvarMaSoThue", mvarMaSoThue)
        cmd.Parameters.AddWithValue("@mvarRebate", mvarRebate)
        cmd.Parameters.AddWithValue("@mvarFlagParent", mvarFlagParent)
        cmd.Parameters.AddWithValue("@mvarInHouse", mvarInHouse)
        cmd.Parameters.AddWithValue("@mvarLocation", mvarLocation)
        cmd.Parameters.AddWithValue("@mvarConVoucher", mvarConVoucher)


        Try
            ' Nothing here uses a SqlTransaction. If a child write throws, the header and the
            ' children before it stay written, and the method returns False after a message box.
            cmd.ExecuteNonQuery()
            If mvarID = 0 Then
                mvarID = CInt(cmd.Parameters.Item("@mvarID").Value)
            End If

            ' Logs against this record's ID with the current user: 71 after an update, 72 after an
            ' insert, table 53. The log's date also comes from GetServeDate.
            If Me.mvarIsSpyAction Then
                Dim objSpy As New BSHotelSercurity.BSTheoDoiHanhDong
                With objSpy
                    .DBWork = Me.DBWork
                    .DataIOMethod = Me.DataIOMethod
                    .Parent = Me.mvarNguoiDung
                    .ObjectID = Me.mvarID
                    If bIsEdit Then
                        .ActionID = 71
                    Else
                        .ActionID = 72
                    End If
                    .TableID = 53
                    BSHotelSercurity.BSHSubFunctions.GetServeDate(.NgayThang, Me.DBWork)
                    .Save()
                End With
            End If


            ' Each folio gets this object's connection and ID before UpdateParent, so it must run
            ' after the insert has produced mvarID.
            For Each objFolio As BFOFolio In Me.mvarColFolios
                With objFolio
                    .DBWork = Me.DBWork
                    .DataIOMethod = Me.DataIOMethod
                    .Parent = Me.mvarID
                    .UpdateParent(Me.mvarNguoiDung.ID)
                End With
            Next

            ' Payments are fully saved with the new Parent. Each payment's own Save decides
            ' whether it inserts or updates.
            For Each objPayment As BFOPayment In Me.mvarColPayments
                With objPayment
                    .DBWork = Me.DBWork
                    .DataIOMethod = Me.DataIOMethod
                    .Parent = Me.mvarID
                    .Save()
                End With
            Next

            SaveUpdateFolio = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            SaveUpdateFolio = False
        End Try
        cmd = Nothing
    End Function
    ''' <summary>
    ''' Same header write as SaveUpdateFolio plus the GUID, in-house GUID and hotel parameters.
    ''' Every folio and payment is then saved in full under the header's ID.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Dim cmd As New SqlCommand
        Dim bIsEdit As Boolean

        If mvarID = 0 Then
            cmd.CommandText = Me.TableName & "_Insert"
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.Parameters.Item("@mvarID").Direction = Data.ParameterDirection.Output
        Else
            bIsEdit = True
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandText = Me.TableName & "_Update"
        End If

        cmd.Connection = Me.DBWork
        cmd.CommandType = CommandType.StoredProcedure

        cmd.Parameters.AddWithValue("@mvarParent", mvarParent)
        cmd.Parameters.AddWithValue("@mvarSo", mvarSo)
        cmd.Parameters.AddWithValue("@mvarNgayThang", mvarNgayThang)
        cmd.Parameters.AddWithValue("@mvarTongSoTien", mvarTongSoTien)
        cmd.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        cmd.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        cmd.Parameters.AddWithValue("@mvarTongSoDaTT", mvarTongSoDaTT)
        cmd.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        BSHotelSercurity.BSHSubFunctions.GetServeDate(mvarTGTN, Me.DBWork)
        cmd.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        cmd.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        cmd.Parameters.AddWithValue("@mvarFlagTypePost", mvarFlagTypePost)
        cmd.Parameters.AddWithValue("@mvarDateCreate", mvarDateCreate)
        cmd.Parameters.AddWithValue("@mvarAudited", mvarAudited)
        cmd.Parameters.AddWithValue("@mvarTenKhach", mvarTenKhach)

        cmd.Parameters.AddWithValue("@mvarTenCongTy", mvarTenCongTy)

        cmd.Parameters.AddWithValue("@mvarDiaChi", mvarDiaChi)
        cmd.Parameters.AddWithValue("@mvarMaSoThue", mvarMaSoThue)
        cmd.Parameters.AddWithValue("@mvarRebate", mvarRebate)
        cmd.Parameters.AddWithValue("@mvarFlagParent", mvarFlagParent)
        cmd.Parameters.AddWithValue("@mvarInHouse", mvarInHouse)
        cmd.Parameters.AddWithValue("@mvarLocation", mvarLocation)
        cmd.Parameters.AddWithValue("@mvarConVoucher", mvarConVoucher)

        ' A GUID is created only on the first save. Later saves of the same object reuse it, so
        ' the value stays stable across updates.
        If mvarGUID = System.Guid.Empty Then
            mvarGUID = System.Guid.NewGuid()
        End If
        cmd.Parameters.AddWithValue("@mvarGUID", mvarGUID)
        cmd.Parameters.AddWithValue("@mvarInHouseGUID", mvarInHouseGUID)
        cmd.Parameters.AddWithValue("@mvarHotelID", mvarHotelID)
        cmd.Parameters.AddWithValue("@mvarHotelGUID", mvarHotelGUID)

        Try
            cmd.ExecuteNonQuery()
            If mvarID = 0 Then
                mvarID = CInt(cmd.Parameters.Item("@mvarID").Value)
            End If

            If Me.mvarIsSpyAction Then
                Dim objSpy As New BSHotelSercurity.BSTheoDoiHanhDong
                With objSpy
                    .DBWork = Me.DBWork
                    .DataIOMethod = Me.DataIOMethod
                    .Parent = Me.mvarNguoiDung
                    .ObjectID = Me.mvarID
                    If bIsEdit Then
                        .ActionID = 71
                    Else
                        .ActionID = 72
                    End If
                    .TableID = 53
                    BSHotelSercurity.BSHSubFunctions.GetServeDate(.NgayThang, Me.DBWork)
                    .Save()
                End With
            End If

            ' Unlike SaveUpdateFolio, folios get a full Save here, so edits made to them in memory
            ' are written too.
            For Each objFolio As BFOFolio In Me.mvarColFolios
                With objFolio
                    .DBWork = Me.DBWork
                    .DataIOMethod = Me.DataIOMethod
                    .Parent = Me.mvarID
                    .Save()
                End With
            Next

            For Each objPayment As BFOPayment In Me.mvarColPayments
                With objPayment
                    .DBWork = Me.DBWork
                    .DataIOMethod = Me.DataIOMethod
                    .Parent = Me.mvarID
                    .Save()
                End With
            Next

            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Save = False
        End Try
        cmd = Nothing
    End Function


    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New OleDb.OleDbCommand

        If mvarID = 0 Then
            cmd.CommandText = Me.TableName & "_Insert"
        Else
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandText = Me.TableName & "_Update"
        End If

        cmd.Connection = Me.ACCWork
        cmd.CommandType = CommandType.StoredProcedure

        cmd.Parameters.AddWithValue("@mvarParent", mvarParent)
        cmd.Parameters.AddWithValue("@mvarSo", mvarSo)
        cmd.Parameters.AddWithValue("@mvarNgayThang", mvarNgayThang)
        cmd.Parameters.AddWithValue("@mvarTongSoTien", mvarTongSoTien)
        cmd.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        cmd.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        cmd.Parameters.AddWithValue("@mvarTongSoDaTT", mvarTongSoDaTT)
        cmd.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        cmd.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        cmd.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        cmd.Parameters.AddWithValue("@mvarFlagTypePost", mvarFlagTypePost)
        cmd.Parameters.AddWithValue("@mvarDateCreate", mvarDateCreate)
        cmd.Parameters.AddWithValue("@mvarAudited", mvarAudited)
        cmd.Parameters.AddWithValue("@mvarTenKhach", mvarTenKhach)

        cmd.Parameters.AddWithValue("@mvarTenCongTy", mvarTenCongTy)

        cmd.Parameters.AddWithValue("@mvarDiaChi", mvarDiaChi)
        cmd.Parameters.AddWithValue("@mvarMaSoThue", mvarMaSoThue)
        cmd.Parameters.AddWithValue("@mvarRebate", mvarRebate)
        cmd.Parameters.AddWithValue("@mvarFlagParent", mvarFlagParent)
        cmd.Parameters.AddWithValue("@mvarInHouse", mvarInHouse)
        cmd.Parameters.AddWithValue("@mvarLocation", mvarLocation)
        cmd.Parameters.AddWithValue("@mvarConVoucher", mvarConVoucher)

        Try
            cmd.ExecuteNonQuery()
            If mvarID = 0 Then
                Dim cmdID As New OleDb.OleDbCommand
                cmdID.Connection = ACCWork
                ' @@IDENTITY returns the last identity value generated on this connection, so it
                ' must run on ACCWork right after the insert. If it throws, mvarID stays 0 and the
                ' children below are saved with Parent 0.
                cmdID.CommandText = "SELECT @@IDENTITY "
                Try
                    mvarID = CInt(cmdID.ExecuteScalar)
                    cmdID = Nothing
                Catch ex As Exception
                    cmdID = Nothing
                    MessageBox.Show(ex.Message.ToString & "Can't get object's ID after inserted to database", Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                End Try
            End If

            ' Children are not given a connection here; each uses whatever ACCWork it already
            ' holds, through Save(True).
            For Each objFolio As BFOFolio In Me.mvarColFolios
                With objFolio
                    .Parent = Me.mvarID
                    .Save(True)
                End With
            Next

            For Each objPayment As BFOPayment In Me.mvarColPayments
                With objPayment
                    .Parent = Me.mvarID
                    .Save(True)
                End With
            Next

            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Save = False
        End Try
        cmd = Nothing
    End Function

#Region "The others events"
    ''' <summary>
    ''' Any non-blank text in one of the listed boxes enables OK. Clearing the text never disables
    ''' it again. sender is read late-bound, so only controls with a Text property may be wired
    ''' here.
    ''' </summary>
    Private Sub txt_KeyChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSo.TextChanged, _
                txtNgayThang.TextChanged, txtTongSoTien.TextChanged, txtStatus.TextChanged, txtFlagType.TextChanged, _
                txtTongSoDaTT.TextChanged, txtTGTN.TextChanged, txtCapDo.TextChanged

        'Cho phep nut Luu hoat dong khi user go thong tin vao Text Box
        If sender.text.trim <> "" Then
            cmdOK.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter is turned into a Tab keystroke, which moves focus to the next control in tab order.
    ''' </summary>
    Private Sub txt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSo.KeyDown, _
                txtNgayThang.KeyDown, txtTongSoTien.KeyDown, txtStatus.KeyDown, txtFlagType.KeyDown, _
                txtTongSoDaTT.KeyDown, txtTGTN.KeyDown, txtCapDo.KeyDown

        'Xu ly khi user nhan Enter
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Read-only boxes keep their colour, so only editable fields turn yellow on focus.
    ''' </summary>
    Private Sub txt_Hilight(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSo.GotFocus, _
                txtNgayThang.GotFocus, txtTongSoTien.GotFocus, txtStatus.GotFocus, txtFlagType.GotFocus, _
                txtTongSoDaTT.GotFocus, txtTGTN.GotFocus, txtCapDo.GotFocus

        'Highlight text box
        If Not sender.ReadOnly Then sender.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' Restores white only for editable boxes, matching the focus handler.
    ''' </summary>
    Private Sub txt_UnHilight(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSo.LostFocus, _
                txtNgayThang.LostFocus, txtTongSoTien.LostFocus, txtStatus.LostFocus, txtFlagType.LostFocus, _
                txtTongSoDaTT.LostFocus, txtTGTN.LostFocus, txtCapDo.LostFocus

        'UnHighlight text box
        If Not sender.ReadOnly Then sender.BackColor = Color.White
    End Sub

#End Region

    ''' <summary>
    ''' Bumps the shared counter, records this instance's number, and points TableName at
    ''' DATA_FOGroupFolio, which every "_Load", "_Insert" and similar procedure name is built from.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mintCount = mintCount + 1
        mvarCountMe = mintCount
        TableName = "DATA_FOGroupFolio"
    End Sub
    ''' <summary>
    ''' The default name is set and then replaced by Table, so New("X") makes Load call X_Load.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        MyBase.New()
        mintCount = mintCount + 1
        mvarCountMe = mintCount
        TableName = "DATA_FOGroupFolio"
        TableName = Table
    End Sub
    ''' <summary>
    ''' Only the five numeric boxes are wired here. A keystroke for which IsNumber returns False is
    ''' swallowed by setting Handled, so txtSo and the two date boxes accept any key.
    ''' </summary>
    Private Sub Check_NumberData(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTongSoTien.KeyPress, txtStatus.KeyPress, txtFlagType.KeyPress, txtTongSoDaTT.KeyPress, txtCapDo.KeyPress
        If Not IsNumber(e) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A ListView argument gets a new item with Columns.Count extra subitems added after its text.
    ''' With 4 columns the item has 5 subitems, enough for indexes 1 to 3 below. Any other argument
    ''' must be a ListViewItem already in a list.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object) As Boolean
        Dim objListItem As ListViewItem
        Dim objListView As ListView
        Try
            If TypeOf Lv Is ListView Then
                objListView = CType(Lv, ListView)
                objListItem = objListView.Items.Add("")
                For i As Integer = 1 To objListView.Columns.Count()
                    objListItem.SubItems.Add("")
                Next
            Else
                objListItem = CType(Lv, ListViewItem)
                objListView = objListItem.ListView
            End If

            With objListItem
                ' Tag holds this object so callers can get it back from a selected item.
                .Tag = Me
                ' The column count picks how many fields are shown: 1 shows So only; 4 adds
                ' NgayThang, TongSoTien and TongSoDaTT. Zero or more than four columns leave the
                ' text blank. Numbers convert implicitly, so 1234.5 shows as "1234.5", unlike the
                ' grouped format in ShowObject.
                Select Case objListView.Columns.Count
                    Case 1
                        .Text = mvarSo
                    Case 2
                        .Text = mvarSo
                        .SubItems.Item(1).Text = mvarNgayThang
                    Case 3
                        .Text = mvarSo
                        .SubItems.Item(1).Text = mvarNgayThang
                        .SubItems.Item(2).Text = mvarTongSoTien
                    Case 4
                        .Text = mvarSo
                        .SubItems.Item(1).Text = mvarNgayThang
                        .SubItems.Item(2).Text = mvarTongSoTien
                        .SubItems.Item(3).Text = mvarTongSoDaTT
                End Select
            End With
            objListItem = Nothing
            objListView = Nothing

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function
    ''' <summary>
    ''' Rewrites the existing item at nPos without adding subitems. The item must already have
    ''' enough subitems for the column count; otherwise the index throws and a message box is shown.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Dim objListItem As ListViewItem
        Dim objListView As ListView
        Try
            If TypeOf Lv Is ListView Then
                objListView = CType(Lv, ListView)
                objListItem = objListView.Items(nPos)
            Else
                objListItem = CType(Lv, ListViewItem)
                objListView = objListItem.ListView
            End If

            With objListItem
                .Tag = Me
                Select Case objListView.Columns.Count
                    Case 1
                        .Text = mvarSo
                    Case 2
                        .Text = mvarSo
                        .SubItems.Item(1).Text = mvarNgayThang
                    Case 3
                        .Text = mvarSo
                        .SubItems.Item(1).Text = mvarNgayThang
                        .SubItems.Item(2).Text = mvarTongSoTien
                    Case 4
                        .Text = mvarSo
                        .SubItems.Item(1).Text = mvarNgayThang
                        .SubItems.Item(2).Text = mvarTongSoTien
                        .SubItems.Item(3).Text = mvarTongSoDaTT
                End Select
            End With
            objListItem = Nothing
            objListView = Nothing

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function
    ''' <summary>
    ''' Clears the ID and, through late-bound access, the ID and Parent of every folio and payment.
    ''' A following save therefore takes the insert branch for all of them.
    ''' </summary>
    Public Function Copy(Optional ByVal IsAccess As Boolean = False, Optional ByVal IsSave As Boolean = False) As BFOGroupFolio
        Try
            Copy = New BFOGroupFolio
            Copy = Me

            Copy.ID = 0

            For Each objFO As Object In Copy.ColFolios
                objFO.ID = 0
                objFO.Parent = 0
            Next

            For Each objF As Object In Copy.ColPayments
                objF.ID = 0
                objF.Parent = 0
            Next

            ' IsSave triggers a save right away; IsAccess picks the OleDb Save(True) path over the
            ' SqlClient Save.
            If IsSave Then
                If Not IsAccess Then
                    Copy.Save()
                Else
                    Copy.Save(True)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function
    ''' <summary>
    ''' An unsaved record (ID 0) returns True with no database call. Children are removed before the
    ''' header, and the log row uses action 65, table 53.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim cmd As New SqlCommand

        If mvarID = 0 Then
            Return True
        Else
            ' The loop exits after the first item, so DeleteByParent runs once per collection and
            ' only when that collection has at least one item.
            For Each objFo As BFOFolio In mvarColFolios
                objFo.DeleteByParent()
                Exit For
            Next

            For Each objPa As BFOPayment In mvarColPayments
                objPa.DeleteByParent()
                Exit For
            Next

            cmd = New SqlCommand
            cmd.CommandText = Me.TableName & "_Delete"
            cmd.Connection = Me.DBWork
            cmd.CommandType = CommandType.StoredProcedure
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            Try
                ' When the delete throws, a message box is shown and the function returns its
                ' default False.
                cmd.ExecuteNonQuery()

                If mvarIsSpyAction Then
                    With New BSHotelSercurity.BSTheoDoiHanhDong
                        .DBWork = Me.DBWork
                        .DataIOMethod = Me.DataIOMethod
                        .Parent = mvarNguoiDung
                        .ObjectID = Me.mvarID
                        .ActionID = 65
                        .TableID = 53
                        BSHotelSercurity.BSHSubFunctions.GetServeDate(.NgayThang, Me.DBWork)
                        .Save()
                    End With
                End If

                Return True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End Try
            cmd = Nothing
        End If
    End Function

    ''' <summary>
    ''' OleDb counterpart of Delete on ACCWork, with the same child-first order. It writes no action
    ''' log.
    ''' </summary>
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New OleDb.OleDbCommand

        If mvarID = 0 Then
            Return True
        Else
            For Each objFo As BFOFolio In mvarColFolios
                objFo.DeleteByParent(True)
                Exit For
            Next

            For Each objPa As BFOPayment In mvarColPayments
                objPa.DeleteByParent(True)
                Exit For
            Next

            cmd = New OleDb.OleDbCommand
            cmd.CommandText = Me.TableName & "_Delete"
            cmd.Connection = Me.ACCWork
            cmd.CommandType = CommandType.StoredProcedure
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            Try
                cmd.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Return False
            End Try
            cmd = Nothing
        End If
    End Function

    Public Function DeleteByParent() As Boolean
        Dim cmd As New SqlCommand

        If mvarID = 0 Then
            Return True
        Else
            cmd = New SqlCommand
            cmd.CommandText = Me.TableName & "_Delete_ByParent"
            cmd.Connection = Me.DBWork
            cmd.CommandType = CommandType.StoredProcedure
            cmd.Parameters.AddWithValue("@mvarParent", mvarParent)
            Try
                cmd.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End Try
            cmd = Nothing
        End If
    End Function

    ''' <summary>
    ''' OleDb version of DeleteByParent with the same ID guard and Parent key, on ACCWork.
    ''' </summary>
    Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New OleDb.OleDbCommand

        If mvarID = 0 Then
            Return True
        Else
            cmd = New OleDb.OleDbCommand
            cmd.CommandText = Me.TableName & "_Delete_ByParent"
            cmd.Connection = Me.ACCWork
            cmd.CommandType = CommandType.StoredProcedure
            cmd.Parameters.AddWithValue("@mvarParent", mvarParent)
            Try
                cmd.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Return False
            End Try
            cmd = Nothing
        End If
    End Function

    ''' <summary>
    ''' Each pass overwrites the result, so only the last payment counts, and an empty collection
    ''' gives Nothing. The currency name wins over the card name when both are set. On Error Resume
    ''' Next skips a failing statement, so a payment whose name lookup throws leaves the earlier
    ''' payment's text in place.
    ''' </summary>
    Public ReadOnly Property PaymentFullName() As String
        Get
            On Error Resume Next
            Dim objPay As BFOPayment

            For Each objPay In Me.mvarColPayments
                If objPay.DonViTienTe IsNot Nothing Then
                    PaymentFullName = objPay.PaymentBy.Ten & "  " & objPay.DonViTienTe.Ten & " "
                Else
                    If objPay.CCMadeBy IsNot Nothing Then
                        PaymentFullName = objPay.PaymentBy.Ten & "  " & objPay.CCMadeBy.Ten & " "
                    Else
                        PaymentFullName = objPay.PaymentBy.Ten & " "
                    End If
                End If
            Next
        End Get
    End Property

    Public Function Print(Optional ByVal Draft As Boolean = True) As Boolean

    End Function

    Public Function PhanTichDoanhThuTheoNguon(ByRef nSC As Double, ByRef nTax As Double, ByRef nRoom As Double, ByRef nCafe As Double, ByRef nBBQ As Double, ByRef nMiniBar As Double, ByRef nLaudry As Double, ByRef nMisc As Double, ByRef nTransaport As Double) As Boolean
        Try
            Dim objFo As BFOColFolio
            For Each objFo In mvarColFolios
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    ''' <summary>
    ''' Creates Value new folio records, each saved at once with this object's connection, user and
    ''' IO method. An mObjIH of 0 equals Nothing for an Integer, so nothing is created and the
    ''' default False is returned. A Value of 0 or less creates none but returns True. For example,
    ''' Value 3 gives three inserts and, with logging on by default, three action rows.
    ''' </summary>
    Public Function CreateGroupFolio(ByRef mObjIH As Integer, ByRef InHouseGUID As Guid, ByRef Value As Integer, Optional ByRef mColReturn As BFOColGroupFolio = Nothing) As Boolean
        Try
            If mObjIH <> Nothing Then
                For i As Integer = 1 To Value
                    ' A fresh instance has ID 0, so its Save always takes the insert branch.
                    Dim nObjGroup As New BFOGroupFolio
                    nObjGroup.DBWork = Me.DBWork
                    nObjGroup.DataIOMethod = Me.DataIOMethod

                    BSHotelSercurity.BSHSubFunctions.GetServeDate(nObjGroup.NgayThang, Me.DBWork)
                    BSHotelSercurity.BSHSubFunctions.GetServeDate(nObjGroup.DateCreate, Me.DBWork)

                    nObjGroup.InHouseGUID = InHouseGUID
                    nObjGroup.InHouse = mObjIH
                    nObjGroup.NguoiDung = Me.NguoiDung
                    nObjGroup.Save()
                    ' Each saved object is added only when the caller passed a collection, so it
                    ' holds the new IDs after the loop.
                    If mColReturn IsNot Nothing Then
                        mColReturn.Add(nObjGroup)
                    End If
                Next
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function
    ''' <summary>
    ''' Same as the other overload, but InHouseGUID is never set, so each new record is saved with
    ''' Guid.Empty.
    ''' </summary>
    Public Function CreateGroupFolio(ByRef mObjIH As Integer, ByRef Value As Integer, Optional ByRef mColReturn As BFOColGroupFolio = Nothing) As Boolean
        Try
            If mObjIH <> Nothing Then
                For i As Integer = 1 To Value
                    Dim nObjGroup As New BFOGroupFolio
                    nObjGroup.DBWork = Me.DBWork
                    nObjGroup.DataIOMethod = Me.DataIOMethod

                    BSHotelSercurity.BSHSubFunctions.GetServeDate(nObjGroup.NgayThang, Me.DBWork)
                    BSHotelSercurity.BSHSubFunctions.GetServeDate(nObjGroup.DateCreate, Me.DBWork)

                    nObjGroup.InHouse = mObjIH
                    nObjGroup.NguoiDung = Me.NguoiDung
                    nObjGroup.Save()
                    If mColReturn IsNot Nothing Then
                        mColReturn.Add(nObjGroup)
                    End If
                Next
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function
    ''' <summary>
    ''' Always calls DATA_FOGroupFolio_FirstFolio, whatever TableName an instance would use. A
    ''' DBNull result and an empty result both come back as 0: ExecuteScalar returns Nothing for no
    ''' rows, and CInt(Nothing) is 0. An error shows a message box and also returns 0.
    ''' </summary>
    Public Shared Function GetFirstGroupFolio(ByRef DBW As SqlConnection, ByVal IDCheck As Integer) As Integer
        Dim cmd As New SqlCommand
        Dim mySQL As String
        Dim zReturn As Object
        Try
            mySQL = "DATA_FOGroupFolio_FirstFolio"
            cmd.CommandText = mySQL
            cmd.Connection = DBW
            cmd.Parameters.AddWithValue("@mvarInHouse", IDCheck)
            cmd.CommandType = CommandType.StoredProcedure
            zReturn = cmd.ExecuteScalar
            If Not IsDBNull(zReturn) Then
                Return CInt(zReturn)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Get Main Folio", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function
    ''' <summary>
    ''' Same procedure and parameter as GetFirstGroupFolio, but the scalar is cast to Guid. A DBNull
    ''' result returns the default Guid.Empty.
    ''' </summary>
    Public Shared Function GetFirstGroupFolio_GUID(ByRef DBW As SqlConnection, ByVal IDCheck As Integer) As Guid
        Dim cmd As New SqlCommand
        Dim mySQL As String
        Dim zReturn As Object
        Try
            mySQL = "DATA_FOGroupFolio_FirstFolio"
            cmd.CommandText = mySQL
            cmd.Connection = DBW
            cmd.Parameters.AddWithValue("@mvarInHouse", IDCheck)
            cmd.CommandType = CommandType.StoredProcedure
            zReturn = cmd.ExecuteScalar
            If Not IsDBNull(zReturn) Then
                Return CType(zReturn, Guid)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Get Main Folio", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function
    ''' <summary>
    ''' Reads every row and keeps the last one. No rows gives 0 and leaves guidMain as the caller
    ''' passed it. DBNull columns map to 0 and Guid.Empty.
    ''' </summary>
    Public Shared Function GetFirstGroupFolio(ByRef DBW As SqlConnection, ByVal IDCheck As Integer, ByRef guidMain As Guid) As Integer
        Dim cmd As New SqlCommand
        Dim mySQL As String
        Dim myReader As SqlDataReader
        Dim mIDReturn As Integer
        Try
            mySQL = "DATA_FOGroupFolio_FirstFolioGUID"
            cmd.CommandText = mySQL
            cmd.Connection = DBW
            cmd.Parameters.AddWithValue("@mvarInHouse", IDCheck)
            cmd.CommandType = CommandType.StoredProcedure

            myReader = cmd.ExecuteReader
            While myReader.Read
                mIDReturn = CInt(IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0)))
                guidMain = CType(IIf(myReader.IsDBNull(1), System.Guid.Empty, myReader.GetValue(1)), Guid)
            End While
            myReader.Close()
            Return mIDReturn
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Get Main Folio", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    ''' <summary>
    ''' Returns the folio total for one group folio; errors return 0 with no message.
    ''' </summary>
    Public Shared Function GetTotalRevenueGroupFolio(ByRef DBW As SqlConnection, ByVal GroupFolioID As Integer) As Double
        Dim cmd As New SqlCommand
        Dim strSQL As String
        Dim zReturn As Object
        Try
            ' The sum skips folio rows with FlagParent 9 or status 1. For example, two rows with
            ' THANHTIEN 100 and 50 and THANHTIEN1 20 and 0 give 150 - 20 = 130. No matching rows
            ' gives NULL, which the DBNull check turns into 0.
            strSQL = "Select SUM(THANHTIEN)-SUM(THANHTIEN1) from DATA_FOFolio where Parent=@GroupFolioID and FlagParent <>9 and status<>1 "
            cmd.CommandText = strSQL
            cmd.Connection = DBW
            cmd.CommandType = CommandType.Text
            cmd.Parameters.AddWithValue("@GroupFolioID", GroupFolioID)
            zReturn = cmd.ExecuteScalar
            If Not IsDBNull(zReturn) Then
                Return CDbl(zReturn)
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Returns the InHouse column of one group folio row. A missing row returns Nothing and a NULL
    ''' returns DBNull, and both come back as 0.
    ''' </summary>
    Public Shared Function GetInHouseID(ByRef DBW As SqlConnection, ByVal FolioID As Integer) As Integer
        Dim cmd As New SqlCommand
        Dim mySQL As String
        Dim zReturn As Object
        Try
            mySQL = "SELECT InHouse FROM DATA_FOGroupFolio WHERE ID=@FolioID"
            cmd.CommandText = mySQL
            cmd.Connection = DBW
            cmd.CommandType = CommandType.Text
            cmd.Parameters.AddWithValue("@FolioID", FolioID)
            zReturn = cmd.ExecuteScalar
            If Not IsDBNull(zReturn) Then
                Return CInt(zReturn)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Get InHouse By Folio ID", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function
End Class
End Namespace
