Option Explicit On 
Imports FentaNor
Imports BHMDefine05
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Windows.Forms
Namespace BHMFolio
''' <summary>
''' One posting line on a guest bill. Procedure names are TableName plus a suffix, except in methods
''' that name DATA_FOFolio directly. Shared methods take the connection as a parameter; instance
''' methods use DBWork, which must already be open. Most methods catch their own errors and report
''' them through a return of False or 0, some with a message box, so callers check return values.
''' </summary>
Public Class BFOFolio
    Inherits ZENLETECBaseDataClass
    ''' <summary>
    ''' Shared by all instances and only ever incremented. Count exposes the value each instance
    ''' took when it was built. Example: the third object constructed reports 3, even if the first
    ''' two are gone.
    ''' </summary>
    Private Shared mvarCount As Integer
    ''' <summary>
    ''' Each constructor stores the shared counter here. Copy overwrites it in the clone with
    ''' mvarCount right after building a throwaway BFOFolio, so a copy reports the ordinal that
    ''' throwaway construction produced rather than the source's number.
    ''' </summary>
    Private mvarCountMe As Integer
    ''' <summary>
    ''' The two report file names are only stored and returned through their properties. Neither
    ''' Save, Save1 nor GetObject maps them to a column, so they never reach the database and a
    ''' loaded line keeps whatever names the object already held.
    ''' </summary>
    Private mvarReportFileNameDraft As String
    Private mvarReportFileNameFolio As String
    ''' <summary>
    ''' Starts False and is raised only by the InHouse setter. Nothing in this class lowers it
    ''' again, and Copy's MemberwiseClone carries it into the copy. The InHouseFrom and Guest flags
    ''' below follow the same rule with their own setters.
    ''' </summary>
    Private mvarIsLoadedInHouse As Boolean
    Private mvarIsLoadedInHouseFrom As Boolean
    Private mvarIsLoadGuest As Boolean
    ''' <summary>
    ''' A public field with no property. Save, Save1 and GetObject all leave it out, so it holds
    ''' only what callers put in it during the object's life, and Copy's clone takes its value
    ''' along.
    ''' </summary>
    Public mSoLuongConLaiSauTach As Double
    Private mvarID As Integer
    Private mvarParent As Integer
    Private mvarNgayThang As DateTime
    ''' <summary>
    ''' The in-house stay the line is billed to. Save copies it into InHouseOrigin while that is
    ''' still 0, and UpdateInHouse, RestoreToInHouseOriginOfFolio and the run-night updates move
    ''' lines between stays by rewriting this column in the database.
    ''' </summary>
    Private mvarInHouse As Integer
    Private mvarInHouseFrom As Integer
    ''' <summary>
    ''' Together with FlagParent this picks the lines an outlet posted: every
    ''' ByParentRootAndFlagParent load, update and delete selects on this pair, and the Location
    ''' variants add a third key so one outlet record can have separate lines per location.
    ''' </summary>
    Private mvarParentRoot As Integer
    Private mvarFlagParent As BHMDefineTypeObject.TypeFlagParent
    Private mvarAudited As Boolean
    Private mvarDateCreate As DateTime
    Private mvarMa As String
    Private mvarDienGiai As String
    Private mvarDonVi As String
    Private mvarDonGia As Double
    Private mvarSoLuong As Double
    ''' <summary>
    ''' Two amount columns are kept side by side with ThanhTien1 below. GetGiaTri prefers this one
    ''' unless it is exactly zero, Correction swaps the two, and each shared update writes one or
    ''' the other according to the parameter name it sends.
    ''' </summary>
    Private mvarThanhTien As Double
    Private mvarStatus As BHMDefineTypeObject.TypeStatus
    ''' <summary>
    ''' Created by the constructors and never replaced by GetObject, which only sets its ID and
    ''' reloads it. Save and Save1 read its ID outside their Try, so setting the property to Nothing
    ''' makes them throw to the caller before any command runs.
    ''' </summary>
    Private mvarNguoiDung As BNH_SECURYTY05.BSNguoiDung
    Private mvarTGTN As DateTime
    Private mvarCapDo As Integer
    Private mvarTag As BHMDefine05.BHMDefineTypeObject.TypeTagDetailsObject
    Private mvarFlagType As BHMDefineTypeObject.TypeFlagTypePost
    ''' <summary>
    ''' Held in memory only: neither Save nor GetObject maps it to a column. Correction copies the
    ''' reference and Copy's shallow clone shares it, so the source line and the new line point at
    ''' one group object.
    ''' </summary>
    Private mvarParentGroup As BFOGroupFolio
    Private mvarParentMe As Integer
    Private mvarGuest As Integer
    Private mvarSoPhong As String
    Private mvarLocation As Integer
    Private mvarRebate As Boolean
    Private mvarMaTK As String
    Private mvarThanhTien1 As Double
    Private mvarIDChild As Integer
    Private mvarCondense As Integer
    Private mvarSuplement As String
    Private mvarAdjustment As String
    Private mvarTransferToAR As Boolean
    ''' <summary>
    ''' Second user of the line. On insert Save and Save1 send the current user in its place, and
    ''' GetObject reloads this object only when the stored ID is above 0, so an ID of 0 keeps the
    ''' previous object's details.
    ''' </summary>
    Private mvarNguoiDung2 As BNH_SECURYTY05.BSNguoiDung
    Private mvarDebitor As Integer
    Private mvarTransferToAC As Boolean
    ''' <summary>
    ''' The stay the line first belonged to. Save fills it from InHouse when it is 0, so after any
    ''' Save it is never 0 unless InHouse was also 0; GetInHouseOriginOfFolio reads the column back
    ''' by line ID.
    ''' </summary>
    Private mvarInHouseOrigin As Integer
    ''' <summary>
    ''' The VND amounts and the rate are stored and loaded exactly as given. No method in this class
    ''' derives one from another, so callers that change an amount must keep the VND figures and
    ''' TyGia consistent themselves.
    ''' </summary>
    Private mvarThanhTienVND As Double
    Private mvarThanhTien1VND As Double
    Private mvarTyGia As Double
    ''' <summary>
    ''' Typed Double although they hold record IDs. Update_RecID sends -1 for either one the caller
    ''' leaves out, and the MaTK3 updates write them for many lines at once by date range and
    ''' account code.
    ''' </summary>
    Private mvarRecID_PH11 As Double
    Private mvarRecID_PH15 As Double
    ''' <summary>
    ''' Kept as a plain Integer behind an enum-typed property, so GetObject can store any column
    ''' value here and the getter hands it back cast to TypePaymentReceived without a range check.
    ''' </summary>
    Private mvarFlagType2 As Integer
    ''' <summary>
    ''' The GUID fields start empty. Save fills GUID, DockGUID and InHouseOriginGUID when they are
    ''' still empty.
    ''' </summary>
    Private mvarGUID As Guid = Guid.Empty
    ''' <summary>
    ''' GetObject maps a NULL in any of these GUID columns to Guid.Empty, which Save then treats as
    ''' not yet assigned, so a reloaded line with a NULL GUID receives a new one on its next Save.
    ''' </summary>
    Private mvarParentGUID As Guid = Guid.Empty
    Private mvarInHouseOriginGUID As Guid = Guid.Empty
    Private mvarInHouseGUID As Guid = Guid.Empty
    Private mvarInHouseFromGUID As Guid = Guid.Empty
    Private mvarParentRootGUID As Guid = Guid.Empty
    ''' <summary>
    ''' HotelID, HotelGUID, OutletCode, DockGUID and PackageCode are sent only by Save. Save1 leaves
    ''' them, and every GUID, out of its parameter list, so a line written through Save1 does not
    ''' update these columns from the object.
    ''' </summary>
    Private mvarHotelID As Integer
    Private mvarHotelGUID As Guid = Guid.Empty
    ''' <summary>
    ''' OutletCode gets its empty string at declaration, while PackageCode below is declared without
    ''' one; both constructors then set PackageCode to an empty string themselves, so both start
    ''' non-Nothing either way.
    ''' </summary>
    Private mvarOutletCode As String = ""
    Private mvarDockGUID As Guid = Guid.Empty
    Private mvarPackageCode As String


    ''' <summary>
    ''' The creation ordinal kept in mvarCountMe. It does not change when other objects are built or
    ''' disposed later, so two lines alive at the same time never report the same Count unless one
    ''' was produced by Copy.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get
    End Property


    Public Property PackageCode() As String
        Get
            PackageCode = mvarPackageCode
        End Get
        Set(ByVal Value As String)
            mvarPackageCode = Value
        End Set
    End Property

    ''' <summary>
    ''' When this is still empty at Save time it is pointed at the line's own GUID, so a line saved
    ''' without a dock is its own dock; a non-empty value set here survives every later Save
    ''' unchanged.
    ''' </summary>
    Public Property DockGUID() As Guid
        Get
            DockGUID = mvarDockGUID
        End Get
        Set(ByVal Value As Guid)
            mvarDockGUID = Value
        End Set
    End Property

    Public Property OutletCode() As String
        Get
            OutletCode = mvarOutletCode
        End Get
        Set(ByVal Value As String)
            mvarOutletCode = Value
        End Set
    End Property

    Public Property HotelGUID() As Guid
        Get
            HotelGUID = mvarHotelGUID
        End Get
        Set(ByVal Value As Guid)
            mvarHotelGUID = Value
        End Set
    End Property

    Public Property HotelID() As Integer
        Get
            HotelID = mvarHotelID
        End Get
        Set(ByVal Value As Integer)
            mvarHotelID = Value
        End Set
    End Property

    Public Property ParentRootGUID() As Guid
        Get
            ParentRootGUID = mvarParentRootGUID
        End Get
        Set(ByVal Value As Guid)
            mvarParentRootGUID = Value
        End Set
    End Property

    Public Property InHouseFromGUID() As Guid
        Get
            InHouseFromGUID = mvarInHouseFromGUID
        End Get
        Set(ByVal Value As Guid)
            mvarInHouseFromGUID = Value
        End Set
    End Property

    Public Property InHouseGUID() As Guid
        Get
            InHouseGUID = mvarInHouseGUID
        End Get
        Set(ByVal Value As Guid)
            mvarInHouseGUID = Value
        End Set
    End Property

    ''' <summary>
    ''' Save copies InHouseGUID here when this is empty, in the same way it fills InHouseOrigin from
    ''' InHouse. Once set, it is kept even if the line later moves to another stay.
    ''' </summary>
    Public Property InHouseOriginGUID() As Guid
        Get
            InHouseOriginGUID = mvarInHouseOriginGUID
        End Get
        Set(ByVal Value As Guid)
            mvarInHouseOriginGUID = Value
        End Set
    End Property

    Public Property ParentGUID() As Guid
        Get
            ParentGUID = mvarParentGUID
        End Get
        Set(ByVal Value As Guid)
            mvarParentGUID = Value
        End Set
    End Property

    ''' <summary>
    ''' Empty until the first Save creates one. Copy's MemberwiseClone carries this value into the
    ''' clone, and Save creates a GUID only when the field is empty, so Save on a copy sends the
    ''' source's GUID instead of a new one.
    ''' </summary>
    Public Property GUID() As Guid
        Get
            GUID = mvarGUID
        End Get
        Set(ByVal Value As Guid)
            mvarGUID = Value
        End Set
    End Property

    ''' <summary>
    ''' The property is typed TypePaymentReceived, but the field is an Integer, so any integer read
    ''' from the database passes through unchecked. GetInterim compares this column with
    ''' TypePaymentReceived.Interim.
    ''' </summary>
    Public Property FlagType2() As BHMDefineTypeObject.TypePaymentReceived
        Get
            FlagType2 = mvarFlagType2
        End Get
        Set(ByVal Value As BHMDefineTypeObject.TypePaymentReceived)
            mvarFlagType2 = Value
        End Set
    End Property

    Public Property RecID_PH15() As Double
        Get
            RecID_PH15 = mvarRecID_PH15
        End Get
        Set(ByVal Value As Double)
            mvarRecID_PH15 = Value
        End Set
    End Property

    Public Property RecID_PH11() As Double
        Get
            RecID_PH11 = mvarRecID_PH11
        End Get
        Set(ByVal Value As Double)
            mvarRecID_PH11 = Value
        End Set
    End Property

    Public Property ThanhTienVND() As Double
        Get
            ThanhTienVND = mvarThanhTienVND
        End Get
        Set(ByVal Value As Double)
            mvarThanhTienVND = Value
        End Set
    End Property

    Public Property ThanhTien1VND() As Double
        Get
            ThanhTien1VND = mvarThanhTien1VND
        End Get
        Set(ByVal Value As Double)
            mvarThanhTien1VND = Value
        End Set
    End Property

    Public Property TyGia() As Double
        Get
            TyGia = mvarTyGia
        End Get
        Set(ByVal Value As Double)
            mvarTyGia = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting 0 here lets the next Save refill it from the current InHouse; any other value is
    ''' sent unchanged, so a line moved to another stay keeps its original origin.
    ''' </summary>
    Public Property InHouseOrigin() As Integer
        Get
            InHouseOrigin = mvarInHouseOrigin
        End Get
        Set(ByVal Value As Integer)
            mvarInHouseOrigin = Value
        End Set
    End Property

    ''' <summary>
    ''' The Update_StatusTransferToAC methods set this column for many lines at once, selecting by
    ''' date range plus account code and either a location or a user; this object does not see those
    ''' changes until it is loaded again.
    ''' </summary>
    Public Property TransferToAC() As Boolean
        Get
            TransferToAC = mvarTransferToAC
        End Get
        Set(ByVal Value As Boolean)
            mvarTransferToAC = Value
        End Set
    End Property

    ''' <summary>
    ''' UpdateTransferToARAndDebitor writes this together with TransferToAR for a single line inside
    ''' its own transaction, so the two columns change together or not at all.
    ''' </summary>
    Public Property Debitor() As Integer
        Get
            Debitor = mvarDebitor
        End Get
        Set(ByVal Value As Integer)
            mvarDebitor = Value
        End Set
    End Property

    ''' <summary>
    ''' On insert Save and Save1 send the current user in place of this one, so a value set here
    ''' before the first Save is not what gets written; later updates send this object's ID back
    ''' unchanged.
    ''' </summary>
    Public Property NguoiDung2() As BNH_SECURYTY05.BSNguoiDung
        Get
            NguoiDung2 = mvarNguoiDung2
        End Get
        Set(ByVal Value As BNH_SECURYTY05.BSNguoiDung)
            mvarNguoiDung2 = Value
        End Set
    End Property

    Public Property TransferToAR() As Boolean
        Get
            TransferToAR = mvarTransferToAR
        End Get
        Set(ByVal Value As Boolean)
            mvarTransferToAR = Value
        End Set
    End Property

    Public Property Adjustment() As String
        Get
            Adjustment = mvarAdjustment
        End Get
        Set(ByVal Value As String)
            mvarAdjustment = Value
        End Set
    End Property

    Public Property Suplement() As String
        Get
            Suplement = mvarSuplement
        End Get
        Set(ByVal Value As String)
            mvarSuplement = Value
        End Set
    End Property

    Public Property Condense() As Integer
        Get
            Condense = mvarCondense
        End Get
        Set(ByVal Value As Integer)
            mvarCondense = Value
        End Set
    End Property

    Public Property IDChild() As Integer
        Get
            IDChild = mvarIDChild
        End Get
        Set(ByVal Value As Integer)
            mvarIDChild = Value
        End Set
    End Property

    Public Property ThanhTien1() As Double
        Get
            ThanhTien1 = mvarThanhTien1
        End Get
        Set(ByVal Value As Double)
            mvarThanhTien1 = Value
        End Set
    End Property

    ''' <summary>
    ''' GetMainCode and GetChildCode split this code after its third character, so it must hold at
    ''' least three characters before either property is read; the constructors start it as an empty
    ''' string, which is too short.
    ''' </summary>
    Public Property MaTK() As String
        Get
            MaTK = mvarMaTK
        End Get
        Set(ByVal Value As String)
            mvarMaTK = Value
        End Set
    End Property

    ''' <summary>
    ''' A separate flag from Status, even though TypeStatus has its own Rebate value of 2; no method
    ''' here sets one from the other, so callers decide which of the two they test.
    ''' </summary>
    Public Property Rebate() As Boolean
        Get
            Rebate = mvarRebate
        End Get
        Set(ByVal Value As Boolean)
            mvarRebate = Value
        End Set
    End Property

    ''' <summary>
    ''' Sent with ParentRoot and FlagParent by the Location variants, and used without them as a
    ''' filter by the transfer-to-accounting and RecID updates, where it defaults to 0 when the
    ''' caller omits it.
    ''' </summary>
    Public Property Location() As Integer
        Get
            Location = mvarLocation
        End Get
        Set(ByVal Value As Integer)
            mvarLocation = Value
        End Set
    End Property

    ''' <summary>
    ''' Room number as text. The MaTK3 RecID updates can filter by a room number too, sending an
    ''' empty string when the caller gives none.
    ''' </summary>
    Public Property SoPhong() As String
        Get
            SoPhong = mvarSoPhong
        End Get
        Set(ByVal Value As String)
            mvarSoPhong = Value
           
        End Set
    End Property

    Public Property Guest() As Integer
        Get
            Guest = mvarGuest
        End Get
        Set(ByVal Value As Integer)
            mvarGuest = Value
            ' Only this setter raises the flag. GetObject writes mvarGuest directly, so loading
            ' from the database leaves the flag unchanged.
            mvarIsLoadGuest = True
        End Set
    End Property

    ''' <summary>
    ''' UpdateParentMe writes this single column back for one line, while DeleteByParentMe deletes
    ''' every row whose ParentMe equals a given value, so many lines can hang off one ParentMe.
    ''' </summary>
    Public Property ParentMe() As Integer
        Get
            ParentMe = mvarParentMe
        End Get
        Set(ByVal Value As Integer)
            mvarParentMe = Value
        End Set
    End Property

    Public Property ParentGroup() As BFOGroupFolio
        Get
            ParentGroup = mvarParentGroup
        End Get
        Set(ByVal Value As BFOGroupFolio)
            mvarParentGroup = Value
        End Set
    End Property

    ''' <summary>
    ''' Zero means the debit side, since FolioGuest and Debit are both 0; Correction always writes 1
    ''' whatever the source line held.
    ''' </summary>
    Public Property FlagType() As BHMDefineTypeObject.TypeFlagTypePost
        Get
            FlagType = mvarFlagType
        End Get
        Set(ByVal Value As BHMDefineTypeObject.TypeFlagTypePost)
            mvarFlagType = Value
        End Set
    End Property

    ''' <summary>
    ''' The tag filters the advance loads and the tag-based totals, which send it as its number, for
    ''' example RoomCharge as 0.
    ''' </summary>
    Public Property Tag() As BHMDefineTypeObject.TypeTagDetailsObject
        Get
            Tag = mvarTag
        End Get
        Set(ByVal Value As BHMDefineTypeObject.TypeTagDetailsObject)
            mvarTag = Value
        End Set
    End Property

    Public Property ReportFileNameDraft() As String
        Get
            ReportFileNameDraft = mvarReportFileNameDraft
        End Get
        Set(ByVal Value As String)
            mvarReportFileNameDraft = Value
        End Set
    End Property

    Public Property ReportFileNameFolio() As String
        Get
            ReportFileNameFolio = mvarReportFileNameFolio
        End Get
        Set(ByVal Value As String)
            mvarReportFileNameFolio = Value
        End Set
    End Property

    Public Property ID() As Integer
        Get
            ID = mvarID
        End Get
        Set(ByVal Value As Integer)
            ' ID 0 marks a line that has no row yet: Save inserts it and Delete does nothing.
            mvarID = Value
            '(*)It is not necessary to load instance of ClassMe
        End Set
    End Property
    ''' <summary>
    ''' Only Save, Save1 and UpdateParent write this back; DeleteByParent removes every line that
    ''' shares the value, not just this one.
    ''' </summary>
    Public Property Parent() As Integer
        Get
            Parent = mvarParent
        End Get
        Set(ByVal Value As Integer)
            mvarParent = Value
        End Set
    End Property
    ''' <summary>
    ''' Posting date. Correction fills it from GetServeDate, and ShowToListView shows only its date
    ''' part, dropping any time of day.
    ''' </summary>
    Public Property NgayThang() As Date
        Get
            NgayThang = mvarNgayThang
        End Get
        Set(ByVal Value As Date)
            mvarNgayThang = Value
        End Set
    End Property
    Public Property InHouse() As Integer
        Get
            InHouse = mvarInHouse
        End Get
        Set(value As Integer)
            mvarInHouse = value
            ' Only this setter raises the flag. GetObject writes mvarInHouse directly, so a load
            ' does not set it.
            mvarIsLoadedInHouse = True
        End Set
    End Property
    Public Property InHouseFrom() As Integer
        Get
            InHouseFrom = mvarInHouseFrom
        End Get
        Set(value As Integer)
            mvarInHouseFrom = value
            ' Only this setter raises the flag. GetObject writes mvarInHouseFrom directly, so a
            ' load does not set it.
            mvarIsLoadedInHouseFrom = True
        End Set
    End Property
    Public Property ParentRoot() As Integer
        Get
            ParentRoot = mvarParentRoot
        End Get
        Set(ByVal Value As Integer)
            mvarParentRoot = Value
        End Set
    End Property
    Public Property FlagParent() As BHMDefineTypeObject.TypeFlagParent
        Get
            FlagParent = mvarFlagParent
        End Get
        Set(ByVal Value As BHMDefineTypeObject.TypeFlagParent)
            mvarFlagParent = Value
        End Set
    End Property
    Public Property Audited() As Boolean
        Get
            Audited = mvarAudited
        End Get
        Set(ByVal Value As Boolean)
            mvarAudited = Value
        End Set
    End Property
    ''' <summary>
    ''' Correction fills it from GetServeDate; otherwise Save sends whatever it holds, which is 1
    ''' January 1900 on a new object that never set it.
    ''' </summary>
    Public Property DateCreate() As Date
        Get
            DateCreate = mvarDateCreate
        End Get
        Set(ByVal Value As Date)
            mvarDateCreate = Value
        End Set
    End Property
    ''' <summary>
    ''' The voucher number. LoadByMa and LoadByMaVaMaTK look lines up by it, UpdateVoucherNo
    ''' rewrites it for one line by ID, and the ParentRoot updates write it for every line of an
    ''' outlet record.
    ''' </summary>
    Public Property Ma() As String
        Get
            Ma = mvarMa
        End Get
        Set(ByVal Value As String)
            mvarMa = Value
        End Set
    End Property
    Public Property DienGiai() As String
        Get
            DienGiai = mvarDienGiai
        End Get
        Set(ByVal Value As String)
            mvarDienGiai = Value
        End Set
    End Property
    Public Property DonVi() As String
        Get
            DonVi = mvarDonVi
        End Get
        Set(ByVal Value As String)
            mvarDonVi = Value
        End Set
    End Property
    Public Property DonGia() As Double
        Get
            DonGia = mvarDonGia
        End Get
        Set(ByVal Value As Double)
            mvarDonGia = Value
        End Set
    End Property
    Public Property SoLuong() As Double
        Get
            SoLuong = mvarSoLuong
        End Get
        Set(ByVal Value As Double)
            mvarSoLuong = Value
        End Set
    End Property
    Public Property ThanhTien() As Double
        Get
            ThanhTien = mvarThanhTien
        End Get
        Set(ByVal Value As Double)
            mvarThanhTien = Value
        End Set
    End Property
    
    ''' <summary>
    ''' ThanhTien wins whenever it is not exactly zero, including when it is negative. Only a zero
    ''' ThanhTien falls back to ThanhTien1. Examples: ThanhTien 0 and ThanhTien1 150 give 150;
    ''' ThanhTien -20 and ThanhTien1 150 give -20.
    ''' </summary>
    Public ReadOnly Property GetGiaTri() As Double
        Get
            'Tra ve gia tri Cuoi cung de su dung
            If mvarThanhTien <> 0.0 Then
                GetGiaTri = mvarThanhTien
            Else
                GetGiaTri = mvarThanhTien1
            End If
        End Get
    End Property

    Public Property Status() As BHMDefineTypeObject.TypeStatus
        Get
            Status = mvarStatus
        End Get
        Set(ByVal Value As BHMDefineTypeObject.TypeStatus)
            mvarStatus = Value
        End Set
    End Property
    Public Property NguoiDung() As BNH_SECURYTY05.BSNguoiDung
        Get
            NguoiDung = mvarNguoiDung
        End Get
        Set(ByVal Value As BNH_SECURYTY05.BSNguoiDung)
            mvarNguoiDung = Value
        End Set
    End Property
    ''' <summary>
    ''' Save and Save1 replace this with the result of GetServeDate before binding it, so a value
    ''' set here is not what either of them writes.
    ''' </summary>
    Public Property TGTN() As Date
        Get
            TGTN = mvarTGTN
        End Get
        Set(ByVal Value As Date)
            mvarTGTN = Value
        End Set
    End Property

    Public Property CapDo() As Integer
        Get
            CapDo = mvarCapDo
        End Get
        Set(ByVal Value As Integer)
            mvarCapDo = Value
        End Set
    End Property
    ''' <summary>
    ''' Opens frmFolio modally on this object. Returns True only when the dialog closes with OK; any
    ''' other close, or an exception, gives False. frmCaption is only read, and a blank or all-space
    ''' caption leaves the form's own title.
    ''' </summary>
    Public Overridable Function Show(Optional ByRef frmCaption As String = "") As Boolean
        ' The form is built before the Try, so an exception from its constructor reaches the
        ' caller instead of the message box and the False return.
        Dim f As New frmFolio
        Try
            With f
                If Trim(frmCaption) <> "" Then .Text = frmCaption
                ' The form receives this object itself, not a copy, and Show reports only whether
                ' the dialog ended with OK; it does not save or reload the line.
                .mObject = Me
                .PrepareControls()
                .ShowObject()
                .SetStatusControls()
                ' ShowDialog blocks until the form closes, and the outcome is read afterwards from
                ' the form's own DialogResult property.
                .ShowDialog()
                If .DialogResult = System.Windows.Forms.DialogResult.OK Then
                    Show = True
                End If
                .Dispose()
            End With
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message.ToString, Title, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Show = False
        End Try
    End Function


    '28.10.2014
    Public Overridable Function Show(ByRef bIsCorrection As Boolean, Optional ByRef frmCaption As String = "") As Boolean
        ' This overload differs from the first only in passing bIsCorrection to the form; the
        ' caption rule, the OK test and the error handling are the same, and bIsCorrection is read
        ' but never written back.
        Dim f As New frmFolio
        Try
            With f
                If Trim(frmCaption) <> "" Then .Text = frmCaption
                .mObject = Me
                ' The correction flag is set before PrepareControls and ShowObject, so the form
                ' setup already sees it.
                .IsCorrection = bIsCorrection
                .PrepareControls()
                .ShowObject()
                .SetStatusControls()
                .ShowDialog()
                If .DialogResult = System.Windows.Forms.DialogResult.OK Then
                    Show = True
                End If
                .Dispose()
            End With
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message.ToString, Title, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Show = False
        End Try
    End Function

    ''' <summary>
    ''' Fills every field from the first row of the reader by column position, 0 through 53, so any
    ''' procedure feeding this method must return its columns in exactly this order. A NULL column
    ''' becomes 0, an empty string or False. When the reader has no row, every field keeps the value
    ''' it already had and the method still returns True. Only the first row is read; any further
    ''' rows are ignored.
    ''' </summary>
    Private Function GetObject(ByRef myReader As SqlDataReader) As Boolean
        Try
            If myReader.Read() Then
                ' IIf evaluates both branches, so GetValue runs even for a NULL column; it then
                ' returns DBNull.Value, which IIf discards in favour of the default.
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarNgayThang = IIf(myReader.IsDBNull(2), 0, myReader.GetValue(2))
                mvarInHouse = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))
                mvarInHouseFrom = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                mvarParentRoot = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
                ' Enum fields take the stored integer unchecked, so a FlagParent of 7 loads
                ' without error even though TypeFlagParent has no member with that value; Status,
                ' Tag and FlagType below behave the same.
                mvarFlagParent = IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6))
                mvarAudited = IIf(myReader.IsDBNull(7), False, myReader.GetValue(7))
                mvarDateCreate = IIf(myReader.IsDBNull(8), 0, myReader.GetValue(8))
                mvarMa = IIf(myReader.IsDBNull(9), "", myReader.GetValue(9))
                mvarDienGiai = IIf(myReader.IsDBNull(10), "", myReader.GetValue(10))
                mvarDonVi = IIf(myReader.IsDBNull(11), "", myReader.GetValue(11))
                mvarDonGia = IIf(myReader.IsDBNull(12), 0, myReader.GetValue(12))
                mvarSoLuong = IIf(myReader.IsDBNull(13), 0, myReader.GetValue(13))
                ' ThanhTien here and ThanhTien1 from column 27 load independently, each NULL
                ' becoming 0; GetGiaTri later chooses between them.
                mvarThanhTien = IIf(myReader.IsDBNull(14), 0, myReader.GetValue(14))
                mvarStatus = IIf(myReader.IsDBNull(15), 0, myReader.GetValue(15))
                ' Only the user's ID is set here. The user object itself is loaded after the
                ' reader closes, because that load needs the connection the reader still holds.
                mvarNguoiDung.ID = IIf(myReader.IsDBNull(16), 0, myReader.GetValue(16))
                mvarTGTN = IIf(myReader.IsDBNull(17), 0, myReader.GetValue(17))
                mvarCapDo = IIf(myReader.IsDBNull(18), 0, myReader.GetValue(18))
                mvarTag = IIf(myReader.IsDBNull(19), 0, myReader.GetValue(19))
                mvarFlagType = IIf(myReader.IsDBNull(20), 0, myReader.GetValue(20))
                mvarParentMe = IIf(myReader.IsDBNull(21), 0, myReader.GetValue(21))
                mvarGuest = IIf(myReader.IsDBNull(22), 0, myReader.GetValue(22))
                mvarSoPhong = IIf(myReader.IsDBNull(23), "", myReader.GetValue(23))
                mvarLocation = IIf(myReader.IsDBNull(24), 0, myReader.GetValue(24))
                mvarRebate = IIf(myReader.IsDBNull(25), False, myReader.GetValue(25))
                mvarMaTK = IIf(myReader.IsDBNull(26), "", myReader.GetValue(26))
                mvarThanhTien1 = IIf(myReader.IsDBNull(27), 0, myReader.GetValue(27))
                mvarIDChild = IIf(myReader.IsDBNull(28), 0, myReader.GetValue(28))
                mvarCondense = IIf(myReader.IsDBNull(29), 0, myReader.GetValue(29))
                mvarSuplement = IIf(myReader.IsDBNull(30), "", myReader.GetValue(30))
                mvarAdjustment = IIf(myReader.IsDBNull(31), "", myReader.GetValue(31))
                mvarTransferToAR = IIf(myReader.IsDBNull(32), False, myReader.GetValue(32))
                ' Same for the second user, whose reload after the reader closes depends on this
                ' ID being above 0.
                mvarNguoiDung2.ID = IIf(myReader.IsDBNull(33), 0, myReader.GetValue(33))
                mvarDebitor = IIf(myReader.IsDBNull(34), 0, myReader.GetValue(34))
                mvarTransferToAC = IIf(myReader.IsDBNull(35), False, myReader.GetValue(35))
                mvarInHouseOrigin = IIf(myReader.IsDBNull(36), 0, myReader.GetValue(36))
                mvarThanhTienVND = IIf(myReader.IsDBNull(37), 0, myReader.GetValue(37))
                mvarThanhTien1VND = IIf(myReader.IsDBNull(38), 0, myReader.GetValue(38))
                mvarTyGia = IIf(myReader.IsDBNull(39), 0, myReader.GetValue(39))
                mvarRecID_PH11 = IIf(myReader.IsDBNull(40), 0, myReader.GetValue(40))
                mvarRecID_PH15 = IIf(myReader.IsDBNull(41), 0, myReader.GetValue(41))
                mvarFlagType2 = IIf(myReader.IsDBNull(42), 0, myReader.GetValue(42))
                ' Columns 43 to 53 are read inside their own Try so that a result set ending at
                ' column 42 still loads. The first missing column ends this block. Fields read
                ' before it take the new values, and the rest keep what they already held.
                Try
                    ' A NULL GUID becomes Guid.Empty, which Save treats as not yet assigned, so
                    ' such a line receives a fresh GUID the next time it is saved.
                    mvarGUID = IIf(myReader.IsDBNull(43), Guid.Empty, myReader.GetValue(43))
                    mvarParentGUID = IIf(myReader.IsDBNull(44), Guid.Empty, myReader.GetValue(44))
                    mvarInHouseOriginGUID = IIf(myReader.IsDBNull(45), Guid.Empty, myReader.GetValue(45))
                    mvarInHouseGUID = IIf(myReader.IsDBNull(46), Guid.Empty, myReader.GetValue(46))
                    mvarInHouseFromGUID = IIf(myReader.IsDBNull(47), Guid.Empty, myReader.GetValue(47))
                    mvarParentRootGUID = IIf(myReader.IsDBNull(48), Guid.Empty, myReader.GetValue(48))
                    mvarHotelID = IIf(myReader.IsDBNull(49), 0, myReader.GetValue(49))
                    mvarHotelGUID = IIf(myReader.IsDBNull(50), Guid.Empty, myReader.GetValue(50))
                    mvarOutletCode = IIf(myReader.IsDBNull(51), "", myReader.GetValue(51))
                    mvarDockGUID = IIf(myReader.IsDBNull(52), Guid.Empty, myReader.GetValue(52))
                    mvarPackageCode = IIf(myReader.IsDBNull(53), "", myReader.GetValue(53))
                Catch ex As Exception

                End Try



            End If
            ' The reader is closed before the user objects load because, without MARS, a
            ' SqlConnection cannot run another command while a reader is open on it. It is closed
            ' whether or not a row was found.
            myReader.Close()
            ' NguoiDung is reloaded on every call, even when its ID is 0. NguoiDung2 is reloaded
            ' only when its ID is above 0, so an ID of 0 leaves that object as it was.
            With mvarNguoiDung
                .DBWork = DBWork
                .DataIOMethod = DataIOMethod
                ' The user loads run on DBWork after the reader is closed. If one throws, the
                ' Catch below finds the reader already closed, shows the error and GetObject
                ' returns False.
                .Load()
            End With
            If mvarNguoiDung2.ID > 0 Then
                With mvarNguoiDung2
                    .DBWork = DBWork
                    .DataIOMethod = DataIOMethod
                    .Load()
                End With
            End If
            ' True covers both a found row and no row at all; the callers cannot tell them apart
            ' from this value alone.
            GetObject = True
        Catch ex As Exception
            ' On error the reader is closed if it is still open, so the connection can run further
            ' commands, and the function returns its default False after the message.
            If Not myReader.IsClosed Then myReader.Close()
            Windows.Forms.MessageBox.Show(ex.Message.ToString, Title, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Loads the line whose ID is mvarID. A missing row still returns True and leaves the fields as
    ''' they were. An error shows a message.
    ''' </summary>
    Public Overrides Function Load() As Boolean
        Dim myProc As String, myComm As New SqlCommand
        Try
            myProc = TableName & "_Load" 'Use TableName as prefix string of procedures name to run with
            myComm.CommandText = myProc
            myComm.Connection = DBWork
            ' The key is the ID already on the object, so set ID before calling Load.
            myComm.Parameters.AddWithValue("@mvarID", mvarID)
            myComm.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlDataReader
            ' ExecuteReader is called without CommandBehavior.CloseConnection, so GetObject's
            ' Close releases the reader but leaves DBWork open for the next command.
            myReader = myComm.ExecuteReader
            ' GetObject has already shown its own message when it returns False, so this path
            ' returns without showing a second one.
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            myComm = Nothing
            Load = True
        Catch ex As Exception
            ' Errors before GetObject runs, such as a missing procedure or a closed connection,
            ' show here and leave Load at its default False.
            Windows.Forms.MessageBox.Show(ex.Message.ToString, Title, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' The same loading rules as Load, but an error returns False with no message.
    ''' </summary>
    Public Function LoadByParentRootAndFlagParent() As Boolean
        Dim myProc As String, myComm As New SqlCommand
        Try
            myProc = TableName & "_Load_ByParentRootAndFlagParent" 'Use TableName as prefix string of procedures name to run with
            myComm.CommandText = myProc
            myComm.Connection = DBWork
            ' Both keys come from fields, so ParentRoot and FlagParent must be set before the
            ' call; with several matching lines only the first row returned is loaded.
            myComm.Parameters.AddWithValue("@mvarParentRoot", mvarParentRoot)
            ' The enum goes in as its underlying Integer value, for example MiniBar as 2.
            myComm.Parameters.AddWithValue("@mvarFlagParent", mvarFlagParent)
            myComm.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlDataReader
            myReader = myComm.ExecuteReader
            ' GetObject catches its own errors and shows them, so a failure while reading the row
            ' still produces a message; only errors from the command itself stay silent here.
            If Not GetObject(myReader) Then Return False
            myComm = Nothing
            LoadByParentRootAndFlagParent = True
        Catch ex As Exception
            LoadByParentRootAndFlagParent = False
        End Try
    End Function
    '28.04.2012
    Public Function LoadByParentRootAndFlagParentAndLocation() As Boolean
        Dim myProc As String, myComm As New SqlCommand
        Try
            ' A fixed procedure name, not built from TableName, so an object constructed with
            ' another table name still reads DATA_FOFolio here.
            myProc = "DATA_FOFolio_Load_ByParentRootAndFlagParentAndLocation"
            myComm.CommandText = myProc
            myComm.Connection = DBWork
            myComm.Parameters.AddWithValue("@mvarParentRoot", mvarParentRoot)
            myComm.Parameters.AddWithValue("@mvarFlagParent", mvarFlagParent)
            ' Location is the third key, so one parent root and flag can have a separate line per
            ' location, and this load picks the one for mvarLocation.
            myComm.Parameters.AddWithValue("@mvarLocation", mvarLocation)
            myComm.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlDataReader
            myReader = myComm.ExecuteReader
            If Not GetObject(myReader) Then Return False
            myComm = Nothing
            LoadByParentRootAndFlagParentAndLocation = True
        Catch ex As Exception
            LoadByParentRootAndFlagParentAndLocation = False
        End Try
    End Function

    ''' <summary>
    ''' This and the shared updates below run on the caller's connection with no transaction of
    ''' their own. Where they return False on an error, they show no message.
    ''' </summary>
    Public Shared Function UpdateMaThanhTien1ByParentRootAndFlagParent(ByRef DBW As SqlConnection, ByVal sMa As String, ByVal SoTien As Double, ByVal nParentRoot As Integer, ByVal nFlag As BHMDefineTypeObject.TypeFlagParent, ByVal nNguoiDung As Integer) As Boolean
        Dim myProc As String, myComm As New SqlCommand
        Try
            ' A fixed procedure name: the shared updates take no TableName, since they have no
            ' instance to read it from.
            myProc = "DATA_FOFolio_Update_MaThanhTien1ByParentRootAndFlagParent"
            myComm.CommandText = myProc
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarParentRoot", nParentRoot)
            myComm.Parameters.AddWithValue("@mvarFlagParent", nFlag)
            myComm.Parameters.AddWithValue("@mvarMa", sMa)
            ' The amount goes under @mvarThanhTien1, which is what separates this method from
            ' UpdateMaThanhTienByParentRootAndFlagParent.
            myComm.Parameters.AddWithValue("@mvarThanhTien1", SoTien)
            myComm.Parameters.AddWithValue("@mvarNguoiDung", nNguoiDung)
            myComm.CommandType = CommandType.StoredProcedure
            ' The affected row count is ignored, so a parent root and flag that match no line
            ' still return True.
            myComm.ExecuteNonQuery()
            myComm = Nothing
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Function UpdateMasterAfterRunNight(ByRef DBW As SqlConnection, ByVal nINewGroup As Integer, ByVal nNewInHouse As Integer, ByVal nIDInHouseMusUpdate As Integer, ByVal sMaTK As String, ByVal nNguoiDung As Integer) As Boolean
        Dim myProc As String, myComm As New SqlCommand
        Try
            ' The integers are concatenated into the SQL text, while MaTK goes in as a parameter.
            ' Nothing becomes "", which matches only rows whose MaTk is an empty string, because
            ' SQL equality never matches NULL. Every line of that in-house with that account code
            ' moves to the new group and in-house in one statement.
            myProc = "Update DATA_FOFolio SET Parent=" & nINewGroup & ", InHouse=" & nNewInHouse & "  Where DATA_FOFolio.InHouse=" & nIDInHouseMusUpdate & " AND MaTk=@mvarMaTK"
            myComm.CommandText = myProc
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarMaTK", If(sMaTK, ""))
            myComm.CommandType = CommandType.Text
            ' The row count is not checked either: an in-house with no lines for that account code
            ' still returns True.
            myComm.ExecuteNonQuery()
            myComm = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Update Folio", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Public Shared Function UpdateMasterAfterRunNight(ByRef DBW As SqlConnection, ByVal nINewGroup As Integer, ByVal nNewInHouse As Integer, ByVal nIDInHouseMusUpdate As Integer, ByVal nNguoiDung As Integer) As Boolean
        Dim myProc As String, myComm As New SqlCommand
        Try
            ' With no account code, every line of the in-house is moved.
            myProc = "Update DATA_FOFolio SET Parent=" & nINewGroup & ", InHouse=" & nNewInHouse & "  Where DATA_FOFolio.InHouse=" & nIDInHouseMusUpdate
            ' Example: group 12, new in-house 57 and old in-house 40 give Update DATA_FOFolio SET
            ' Parent=12, InHouse=57 Where DATA_FOFolio.InHouse=40, with two spaces before Where.
            myComm.CommandText = myProc
            myComm.Connection = DBW
            myComm.CommandType = CommandType.Text
            ' The filter uses the old in-house ID, so calling again with the same arguments finds
            ' nothing left to move unless the old and new IDs are equal.
            myComm.ExecuteNonQuery()
            myComm = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Update Folio", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    '10.05.2012
    Public Shared Function UpdateVoucherNo(ByRef DBW As SqlConnection, ByVal sNewVoucher As String, ByVal nNguoiDung As Integer, ByVal nID As Integer) As Boolean
        Dim myProc As String, myComm As New SqlCommand
        Try
            ' TGTN takes the SQL Server clock through GetDate(), not the client clock, and
            ' NguoiDung takes the given user.
            myProc = "Update DATA_FOFolio SET Ma=@mvarMa, NguoiDung=" & nNguoiDung & ", TGTN=GetDate() Where ID=" & nID
            myComm.CommandText = myProc
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarMa", If(sNewVoucher, ""))
            myComm.CommandType = CommandType.Text
            ' An ID that matches no line still returns True, since the row count is not read.
            myComm.ExecuteNonQuery()
            myComm = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Update Folio", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    '25.07.2012
    Public Shared Function UpdateDienGiai(ByRef DBW As SqlConnection, ByVal sDienGiai As String, ByVal nNguoiDung As Integer, ByVal nID As Integer) As Boolean
        Dim myProc As String, myComm As New SqlCommand
        Try
            ' The same stamping as UpdateVoucherNo: the server clock and the given user.
            myProc = "Update DATA_FOFolio SET DienGiai=@mvarDienGiai, NguoiDung=" & nNguoiDung & ", TGTN=GetDate() Where ID=" & nID
            myComm.CommandText = myProc
            myComm.Connection = DBW
            ' Nothing becomes an empty string as in UpdateVoucherNo, so a Nothing description
            ' blanks the column rather than leaving the parameter out.
            myComm.Parameters.AddWithValue("@mvarDienGiai", If(sDienGiai, ""))
            myComm.CommandType = CommandType.Text
            myComm.ExecuteNonQuery()
            myComm = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Update Folio", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    '09.08.2011
    Public Shared Function UpdateMaThanhTienByParentRootAndFlagParent(ByRef DBW As SqlConnection, ByVal sMa As String, ByVal SoTien As Double, ByVal nParentRoot As Integer, ByVal nFlag As BHMDefineTypeObject.TypeFlagParent, ByVal nNguoiDung As Integer) As Boolean
        ' Writes Ma and ThanhTien for the lines selected by parent root and flag. The ThanhTien1
        ' variants differ only in the amount parameter name.
        Dim myProc As String, myComm As New SqlCommand
        Try
            myProc = "DATA_FOFolio_Update_MaThanhTienByParentRootAndFlagParent"
            myComm.CommandText = myProc
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarParentRoot", nParentRoot)
            myComm.Parameters.AddWithValue("@mvarFlagParent", nFlag)
            myComm.Parameters.AddWithValue("@mvarMa", sMa)
            ' The amount goes under @mvarThanhTien here, where the ThanhTien1 variant sends
            ' @mvarThanhTien1.
            myComm.Parameters.AddWithValue("@mvarThanhTien", SoTien)
            myComm.Parameters.AddWithValue("@mvarNguoiDung", nNguoiDung)
            myComm.CommandType = CommandType.StoredProcedure
            myComm.ExecuteNonQuery()
            myComm = Nothing
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    '13.08.2011
    Public Shared Function UpdateMaThanhTienDienGiaiByParentRootAndFlagParent(ByRef DBW As SqlConnection, ByVal sMa As String, ByVal SoTien As Double, ByRef sDienGiai As String, ByVal nParentRoot As Integer, ByVal nFlag As BHMDefineTypeObject.TypeFlagParent, Optional ByVal nNguoiDung As Integer = 0) As Boolean
        ' sDienGiai is ByRef but only read. It is sent without the Nothing-to-empty guard of
        ' UpdateDienGiai, and a parameter whose value is Nothing counts as not supplied to the
        ' procedure.
        Dim myProc As String, myComm As New SqlCommand
        Try
            myProc = "DATA_FOFolio_Update_MaThanhTienDienGiaiByParentRootAndFlagParent"
            myComm.CommandText = myProc
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarParentRoot", nParentRoot)
            myComm.Parameters.AddWithValue("@mvarFlagParent", nFlag)
            myComm.Parameters.AddWithValue("@mvarMa", sMa)
            myComm.Parameters.AddWithValue("@mvarThanhTien", SoTien)
            myComm.Parameters.AddWithValue("@mvarDienGiai", sDienGiai)
            ' nNguoiDung defaults to 0 when the caller omits it, so the user sent is then 0.
            myComm.Parameters.AddWithValue("@mvarNguoiDung", nNguoiDung)
            myComm.CommandType = CommandType.StoredProcedure
            myComm.ExecuteNonQuery()
            myComm = Nothing
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Shared Function UpdateMaThanhTien1DienGiaiByParentRootAndFlagParent(ByRef DBW As SqlConnection, ByVal sMa As String, ByVal SoTien As Double, ByRef sDienGiai As String, ByVal nParentRoot As Integer, ByVal nFlag As BHMDefineTypeObject.TypeFlagParent, Optional ByVal nNguoiDung As Integer = 0) As Boolean
        Dim myProc As String, myComm As New SqlCommand
        Try
            ' The ThanhTien1 twin of the method above: the same keys, voucher and description,
            ' with the amount under @mvarThanhTien1.
            myProc = "DATA_FOFolio_Update_MaThanhTien1DienGiaiByParentRootAndFlagParent"
            myComm.CommandText = myProc
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarParentRoot", nParentRoot)
            myComm.Parameters.AddWithValue("@mvarFlagParent", nFlag)
            myComm.Parameters.AddWithValue("@mvarMa", sMa)
            myComm.Parameters.AddWithValue("@mvarThanhTien1", SoTien)
            myComm.Parameters.AddWithValue("@mvarDienGiai", sDienGiai)
            myComm.Parameters.AddWithValue("@mvarNguoiDung", nNguoiDung)
            myComm.CommandType = CommandType.StoredProcedure
            myComm.ExecuteNonQuery()
            myComm = Nothing
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    '22.04.2012
    Public Shared Function UpdateMaThanhTien1DienGiaiByParentRootAndFlagParentAndLocation(ByRef DBW As SqlConnection, ByVal sMa As String, ByVal SoTien As Double, ByRef sDienGiai As String, ByVal nParentRoot As Integer, ByVal nFlag As BHMDefineTypeObject.TypeFlagParent, ByVal nLocation As Integer, Optional ByVal nNguoiDung As Integer = 0) As Boolean
        Dim myProc As String, myComm As New SqlCommand
        Try
            ' Adds @mvarLocation so only the lines of one location are targeted; the other
            ' parameters match the method without location.
            myProc = "DATA_FOFolio_Update_MaThanhTien1DienGiaiByParentRootAndFlagParentAndLocation"
            myComm.CommandText = myProc
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarParentRoot", nParentRoot)
            myComm.Parameters.AddWithValue("@mvarFlagParent", nFlag)
            myComm.Parameters.AddWithValue("@mvarMa", sMa)
            myComm.Parameters.AddWithValue("@mvarThanhTien1", SoTien)
            myComm.Parameters.AddWithValue("@mvarDienGiai", sDienGiai)
            myComm.Parameters.AddWithValue("@mvarNguoiDung", nNguoiDung)
            myComm.Parameters.AddWithValue("@mvarLocation", nLocation)
            myComm.CommandType = CommandType.StoredProcedure
            myComm.ExecuteNonQuery()
            myComm = Nothing
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Shared Function UpdateMaThanhTienDienGiaiByParentRootAndFlagParentAndLocation(ByRef DBW As SqlConnection, ByVal sMa As String, ByVal SoTien As Double, ByRef sDienGiai As String, ByVal nParentRoot As Integer, ByVal nFlag As BHMDefineTypeObject.TypeFlagParent, ByVal nLocation As Integer, Optional ByVal nNguoiDung As Integer = 0) As Boolean
        Dim myProc As String, myComm As New SqlCommand
        Try
            ' The ThanhTien counterpart of the location update above, with the amount under
            ' @mvarThanhTien.
            myProc = "DATA_FOFolio_Update_MaThanhTienDienGiaiByParentRootAndFlagParentAndLocation"
            myComm.CommandText = myProc
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarParentRoot", nParentRoot)
            myComm.Parameters.AddWithValue("@mvarFlagParent", nFlag)
            myComm.Parameters.AddWithValue("@mvarMa", sMa)
            myComm.Parameters.AddWithValue("@mvarThanhTien", SoTien)
            myComm.Parameters.AddWithValue("@mvarDienGiai", sDienGiai)
            myComm.Parameters.AddWithValue("@mvarNguoiDung", nNguoiDung)
            myComm.Parameters.AddWithValue("@mvarLocation", nLocation)
            myComm.CommandType = CommandType.StoredProcedure
            myComm.ExecuteNonQuery()
            myComm = Nothing
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    '30.04.2012
    Public Shared Function UpdatePaymentFromFB(ByRef DBW As SqlConnection, ByVal sMa As String, ByVal SoTien As Double, ByRef sDienGiai As String, ByVal nParentRoot As Integer, ByVal nFlag As BHMDefineTypeObject.TypeFlagParent, Optional ByVal nNguoiDung As Integer = 0) As Boolean
        Dim myProc As String, myComm As New SqlCommand
        Try
            ' The same procedure with the same parameters as
            ' UpdateMaThanhTien1DienGiaiByParentRootAndFlagParent, so the two calls have the same
            ' effect.
            myProc = "DATA_FOFolio_Update_MaThanhTien1DienGiaiByParentRootAndFlagParent"
            myComm.CommandText = myProc
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarParentRoot", nParentRoot)
            myComm.Parameters.AddWithValue("@mvarFlagParent", nFlag)
            myComm.Parameters.AddWithValue("@mvarMa", sMa)
            myComm.Parameters.AddWithValue("@mvarThanhTien1", SoTien)
            myComm.Parameters.AddWithValue("@mvarDienGiai", sDienGiai)
            myComm.Parameters.AddWithValue("@mvarNguoiDung", nNguoiDung)
            myComm.CommandType = CommandType.StoredProcedure
            myComm.ExecuteNonQuery()
            myComm = Nothing
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    '14.08.2011
    Public Shared Function DeleteByParentRootAndFlagParent(ByRef DBW As SqlConnection, ByVal nParentRoot As Integer, ByVal nFlag As BHMDefineTypeObject.TypeFlagParent) As Boolean
        ' An error returns False with no message.
        Dim myProc As String, myComm As New SqlCommand
        Try
            myProc = "DATA_FOFolio_Delete_ByParentRootAndFlagParent"
            myComm.CommandText = myProc
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarParentRoot", nParentRoot)
            myComm.Parameters.AddWithValue("@mvarFlagParent", nFlag)
            myComm.CommandType = CommandType.StoredProcedure
            ' Every line with this parent root and flag goes in one call, with no transaction of
            ' its own and no check of how many rows were removed.
            myComm.ExecuteNonQuery()
            myComm = Nothing
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''18.04.2012
    Public Shared Function DeleteByParentRootAndFlagParentAndLocation(ByRef DBW As SqlConnection, ByVal nParentRoot As Integer, ByVal nFlag As BHMDefineTypeObject.TypeFlagParent, ByVal nLocation As Integer) As Boolean
        ' Unlike its sibling without a location, an error here shows a message before returning
        ' the default False.
        Dim myProc As String, myComm As New SqlCommand
        Try
            myProc = "DATA_FOFolio_Delete_ByParentRootAndFlagParentAndLocation"
            myComm.CommandText = myProc
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarParentRoot", nParentRoot)
            myComm.Parameters.AddWithValue("@mvarFlagParent", nFlag)
            myComm.Parameters.AddWithValue("@mvarLocation", nLocation)
            myComm.CommandType = CommandType.StoredProcedure
            myComm.ExecuteNonQuery()
            myComm = Nothing

            ' The Return is reached only when the delete ran; the Catch shows its message and then
            ' falls through to End Function.
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Delete Folio", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Shared Function UpdateThanhTienByParentRootAndFlagParent(ByRef DBW As SqlConnection, ByVal SoTien As Double, ByVal nParentRoot As Integer, ByVal nFlag As BHMDefineTypeObject.TypeFlagParent, ByVal nNguoiDung As Integer) As Boolean
        Dim myProc As String, myComm As New SqlCommand
        Try
            ' Only the amount and the user are sent, with no voucher number or description, unlike
            ' the MaThanhTien variants.
            myProc = "DATA_FOFolio_Update_ThanhTienByParentRootAndFlagParent"
            myComm.CommandText = myProc
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarParentRoot", nParentRoot)
            myComm.Parameters.AddWithValue("@mvarFlagParent", nFlag)
            myComm.Parameters.AddWithValue("@mvarThanhTien", SoTien)
            myComm.Parameters.AddWithValue("@mvarNguoiDung", nNguoiDung)
            myComm.CommandType = CommandType.StoredProcedure
            myComm.ExecuteNonQuery()
            myComm = Nothing
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''12.05.2012
    Public Shared Function UpdateThanhTienByParentRootAndFlagParentAndLocation(ByRef DBW As SqlConnection, ByVal SoTien As Double, ByVal nParentRoot As Integer, ByVal nFlag As BHMDefineTypeObject.TypeFlagParent, ByVal nNguoiDung As Integer) As Boolean
        Dim myProc As String, myComm As New SqlCommand
        Try
            myProc = "DATA_FOFolio_Update_ThanhTienByParentRootAndFlagParent"
            myComm.CommandText = myProc
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarParentRoot", nParentRoot)
            myComm.Parameters.AddWithValue("@mvarFlagParent", nFlag)
            myComm.Parameters.AddWithValue("@mvarThanhTien", SoTien)
            myComm.Parameters.AddWithValue("@mvarNguoiDung", nNguoiDung)
            myComm.CommandType = CommandType.StoredProcedure
            myComm.ExecuteNonQuery()
            myComm = Nothing
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Function UpdateThanhTien1ByParentRootAndFlagParent(ByRef DBW As SqlConnection, ByVal SoTien As Double, ByVal nParentRoot As Integer, ByVal nFlag As BHMDefineTypeObject.TypeFlagParent, ByVal nNguoiDung As Integer) As Boolean
        Dim myProc As String, myComm As New SqlCommand
        Try
            ' The ThanhTien1 counterpart: the amount goes under @mvarThanhTien1 and the same two
            ' keys select the lines.
            myProc = "DATA_FOFolio_Update_ThanhTien1ByParentRootAndFlagParent"
            myComm.CommandText = myProc
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarParentRoot", nParentRoot)
            myComm.Parameters.AddWithValue("@mvarFlagParent", nFlag)
            myComm.Parameters.AddWithValue("@mvarThanhTien1", SoTien)
            myComm.Parameters.AddWithValue("@mvarNguoiDung", nNguoiDung)
            myComm.CommandType = CommandType.StoredProcedure
            myComm.ExecuteNonQuery()
            myComm = Nothing
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Function UpdateThanhTien1ByParentRootAndFlagParentAndLocation(ByRef DBW As SqlConnection, ByVal SoTien As Double, ByVal nParentRoot As Integer, ByVal nFlag As BHMDefineTypeObject.TypeFlagParent, ByVal nNguoiDung As Integer, ByRef nLocation As Integer) As Boolean
        Dim myProc As String, myComm As New SqlCommand
        Try
            ' Adds the location to the ThanhTien1 update; nLocation is ByRef but only read.
            myProc = "DATA_FOFolio_Update_ThanhTien1ByParentRootAndFlagParentAndLocation"
            myComm.CommandText = myProc
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarParentRoot", nParentRoot)
            myComm.Parameters.AddWithValue("@mvarFlagParent", nFlag)
            myComm.Parameters.AddWithValue("@mvarThanhTien1", SoTien)
            myComm.Parameters.AddWithValue("@mvarNguoiDung", nNguoiDung)
            myComm.Parameters.AddWithValue("@mvarLocation", nLocation)
            myComm.CommandType = CommandType.StoredProcedure
            myComm.ExecuteNonQuery()
            myComm = Nothing
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    '26.04.2012
    Public Shared Function UpdatePaymentFromLocation(ByRef DBW As SqlConnection, ByVal SoTien As Double, ByRef sDienGiai As String, ByRef nPaymentID As Integer, ByVal nParentRoot As Integer, ByVal nFlag As BHMDefineTypeObject.TypeFlagParent, ByVal nNguoiDung As Integer, ByRef nLocation As Integer) As Boolean
        ' The payment ID is sent under the name @mvarSoLuong, and the procedure receives it by
        ' that name.
        Dim myProc As String, myComm As New SqlCommand
        Try
            myProc = "DATA_FOFolio_Update_PaymentFromLocation"
            myComm.CommandText = myProc
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarParentRoot", nParentRoot)
            myComm.Parameters.AddWithValue("@mvarFlagParent", nFlag)
            myComm.Parameters.AddWithValue("@mvarThanhTien1", SoTien)
            ' sDienGiai, nPaymentID and nLocation are ByRef but only read, so nothing is written
            ' back to the caller.
            myComm.Parameters.AddWithValue("@mvarDienGiai", sDienGiai)
            myComm.Parameters.AddWithValue("@mvarSoLuong", nPaymentID)
            myComm.Parameters.AddWithValue("@mvarNguoiDung", nNguoiDung)
            myComm.Parameters.AddWithValue("@mvarLocation", nLocation)
            myComm.CommandType = CommandType.StoredProcedure
            myComm.ExecuteNonQuery()
            myComm = Nothing
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    '09/12/2013
    Public Shared Function UpdatePaymentFromLocation(ByRef DBW As SqlConnection, ByVal SoTien As Double, ByRef sDienGiai As String, ByRef nPaymentID As Integer, ByVal nParentRoot As Integer, ByVal nFlag As BHMDefineTypeObject.TypeFlagParent, ByVal nNguoiDung As Integer, ByRef nLocation As Integer, ByVal bIsCorrection As Boolean) As Boolean
        ' Calling this overload runs the _Correction procedure whatever bIsCorrection holds. It
        ' sends the amount as @mvarThanhTien, where the other overload sends @mvarThanhTien1.
        Dim myProc As String, myComm As New SqlCommand
        Try
            myProc = "DATA_FOFolio_Update_PaymentFromLocation_Correction"
            myComm.CommandText = myProc
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarParentRoot", nParentRoot)
            myComm.Parameters.AddWithValue("@mvarFlagParent", nFlag)
            myComm.Parameters.AddWithValue("@mvarThanhTien", SoTien)
            myComm.Parameters.AddWithValue("@mvarDienGiai", sDienGiai)
            myComm.Parameters.AddWithValue("@mvarSoLuong", nPaymentID)
            myComm.Parameters.AddWithValue("@mvarNguoiDung", nNguoiDung)
            myComm.Parameters.AddWithValue("@mvarLocation", nLocation)
            myComm.CommandType = CommandType.StoredProcedure
            myComm.ExecuteNonQuery()
            myComm = Nothing
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Loads the first row matching Ma only. Errors return False silently.
    ''' </summary>
    Public Function LoadByMa() As Boolean
        Dim myProc As String, myComm As New SqlCommand
        Try
            ' Built from TableName like Load, while LoadByMaVaMaTK below uses a fixed DATA_FOFolio
            ' name.
            myProc = TableName & "_Load_ByMa" 'Use TableName as prefix string of procedures name to run with
            myComm.CommandText = myProc
            myComm.Connection = DBWork
            ' Uses the Ma already on the object; when several lines share a voucher number only
            ' the first row the procedure returns is loaded.
            myComm.Parameters.AddWithValue("@mvarMa", mvarMa)
            myComm.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlDataReader
            myReader = myComm.ExecuteReader
            If Not GetObject(myReader) Then Return False
            myComm = Nothing
            LoadByMa = True
        Catch ex As Exception
            LoadByMa = False
        End Try
    End Function

    ''' <summary>
    ''' Loads the first row matching both Ma and MaTK. Errors return False silently.
    ''' </summary>
    Public Function LoadByMaVaMaTK() As Boolean
        Dim myProc As String, myComm As New SqlCommand
        Try
            myProc = "DATA_FOFolio_Load_ByMaTK_So"
            myComm.CommandText = myProc
            myComm.Connection = DBWork
            myComm.Parameters.AddWithValue("@mvarMa", mvarMa)
            ' MaTK must be set on the object too, since both keys come from fields.
            myComm.Parameters.AddWithValue("@mvarMaTK", mvarMaTK)
            myComm.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlDataReader
            myReader = myComm.ExecuteReader
            If Not GetObject(myReader) Then Return False
            myComm = Nothing
            LoadByMaVaMaTK = True
        Catch ex As Exception
            LoadByMaVaMaTK = False
        End Try
    End Function
    ''' <summary>
    ''' The date-range overload and the single-day overload below run the same procedure with
    ''' different parameter names; SQL Server rejects a parameter the procedure does not declare, so
    ''' each set must match a declaration for its call to succeed.
    ''' </summary>
    Public Function LoadAdvancesRoomCharge(ByRef nIDInhouse As Integer, ByRef NgayDau As DateTime, ByRef NgayCuoi As DateTime, ByVal nTag As BHMDefineTypeObject.TypeTagDetailsObject) As Boolean
        Dim myProc As String, myComm As New SqlCommand
        Try
            myProc = "DATA_FOFolio_Load_ByNgayThang_Advances"
            myComm.CommandText = myProc
            myComm.Connection = DBWork
            myComm.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            myComm.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            myComm.Parameters.AddWithValue("@mvarInHouse", nIDInhouse)
            ' The tag to filter on goes as its number, for example RoomCharge as 0.
            myComm.Parameters.AddWithValue("@mvarTag", nTag)
            myComm.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlDataReader
            myReader = myComm.ExecuteReader
            ' Loads at most one line. With no match the fields keep their earlier values and True
            ' is still returned, so callers that need to detect a miss set ID to 0 first and test
            ' it afterwards.
            If Not GetObject(myReader) Then Return False
            myComm = Nothing
            LoadAdvancesRoomCharge = True
        Catch ex As Exception
            LoadAdvancesRoomCharge = False
        End Try
    End Function

    Public Function LoadAdvancesRoomCharge(ByRef nIDInhouse As Integer, ByRef NgayThang As DateTime, ByVal nTag As BHMDefineTypeObject.TypeTagDetailsObject) As Boolean
        Dim myProc As String, myComm As New SqlCommand
        Try
            myProc = "DATA_FOFolio_Load_ByNgayThang_Advances"
            myComm.CommandText = myProc
            myComm.Connection = DBWork
            ' A single date goes as @mvarNgay in place of the range parameters.
            myComm.Parameters.AddWithValue("@mvarNgay", NgayThang)
            myComm.Parameters.AddWithValue("@mvarInHouse", nIDInhouse)
            myComm.Parameters.AddWithValue("@mvarTag", nTag)
            myComm.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlDataReader
            myReader = myComm.ExecuteReader
            If Not GetObject(myReader) Then Return False
            myComm = Nothing
            LoadAdvancesRoomCharge = True
        Catch ex As Exception
            LoadAdvancesRoomCharge = False
        End Try
    End Function

    ''' <summary>
    ''' A separate procedure, filtered by account code instead of tag.
    ''' </summary>
    Public Function LoadAdvancesRoomCharge(ByRef nIDInhouse As Integer, ByRef NgayThang As DateTime, ByVal sMaTK As String) As Boolean
        Dim myProc As String, myComm As New SqlCommand
        Try
            myProc = "DATA_FOFolio_Load_ByNgayThang_AdvancesRC"
            myComm.CommandText = myProc
            myComm.Connection = DBWork
            myComm.Parameters.AddWithValue("@mvarNgay", NgayThang)
            myComm.Parameters.AddWithValue("@mvarInHouse", nIDInhouse)
            ' The account code replaces the tag as the filter, and the procedure differs as well.
            myComm.Parameters.AddWithValue("@mvarMaTK", sMaTK)
            myComm.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlDataReader
            myReader = myComm.ExecuteReader
            If Not GetObject(myReader) Then Return False
            myComm = Nothing
            LoadAdvancesRoomCharge = True
        Catch ex As Exception
            LoadAdvancesRoomCharge = False
        End Try
    End Function
    ''' <summary>
    ''' The command is built outside the Try, and only the execute is guarded. A failure shows a
    ''' message and returns False. NguoiDung is only read.
    ''' </summary>
    Public Function UpdateParentMe(ByRef NguoiDung As Integer) As Boolean
        Dim myComm As New SqlCommand
        myComm.Parameters.AddWithValue("@mvarID", mvarID)
        myComm.CommandText = TableName & "_UpdateParentMe"
        myComm.Connection = DBWork
        myComm.CommandType = CommandType.StoredProcedure
        ' Sends the ParentMe already on the object, so set it before calling.
        myComm.Parameters.AddWithValue("@mvarParentMe", mvarParentMe)
        myComm.Parameters.AddWithValue("@mvarNguoiDung", NguoiDung)
        Try
            ' No transaction: the write takes effect on its own as soon as it runs.
            myComm.ExecuteNonQuery()
            UpdateParentMe = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myComm = Nothing
    End Function

    ''' <summary>
    ''' The same pattern as UpdateParentMe, writing mvarParent.
    ''' </summary>
    Public Function UpdateParent(ByRef NguoiDung As Integer) As Boolean
        Dim myComm As New SqlCommand
        myComm.Parameters.AddWithValue("@mvarID", mvarID)
        myComm.CommandText = TableName & "_UpdateParent"
        myComm.Connection = DBWork
        myComm.CommandType = CommandType.StoredProcedure
        ' Sends the Parent already on the object, so set it before calling.
        myComm.Parameters.AddWithValue("@mvarParent", mvarParent)
        myComm.Parameters.AddWithValue("@mvarNguoiDung", NguoiDung)
        Try
            myComm.ExecuteNonQuery()
            UpdateParent = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myComm = Nothing
    End Function
    ''' <summary>
    ''' The same pattern as UpdateParentMe, writing mvarStatus.
    ''' </summary>
    Public Function UpdateStatus(ByRef NguoiDung As Integer) As Boolean
        Dim myComm As New SqlCommand
        myComm.Parameters.AddWithValue("@mvarID", mvarID)
        myComm.CommandText = TableName & "_UpdateStatus"
        myComm.Connection = DBWork
        myComm.CommandType = CommandType.StoredProcedure
        ' Status goes as its number, for example Invalid as 1.
        myComm.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        myComm.Parameters.AddWithValue("@mvarNguoiDung", NguoiDung)
        Try
            myComm.ExecuteNonQuery()
            UpdateStatus = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myComm = Nothing
    End Function
    '24.03.2011 - Cap nhat Status Group Folio khi cong no nhung khong xuat hoa don
    Public Shared Function UpdateStatusByMaTKAndParentRoot(ByRef DBW As SqlConnection, ByVal nStatus As BHMDefineTypeObject.TypeStatus, ByRef sMa As String, ByRef nParentRoot As Integer, Optional ByRef NguoiDung As Integer = 0) As Boolean
        ' The procedure picks the lines by account code and parent root, and may change several
        ' lines at once. A failure shows a message and returns False.
        Dim myComm As New SqlCommand
        myComm.CommandText = "DATA_FOFolio_UpdateStatus_ByMaTK_AndParentRoot"
        myComm.Connection = DBW
        myComm.CommandType = CommandType.StoredProcedure
        myComm.Parameters.AddWithValue("@mvarStatus", nStatus)
        myComm.Parameters.AddWithValue("@mvarMaTK", sMa)
        myComm.Parameters.AddWithValue("@mvarParentRoot", nParentRoot)
        ' NguoiDung defaults to 0 and is ByRef but only read.
        myComm.Parameters.AddWithValue("@mvarNguoiDung", NguoiDung)
        Try
            myComm.ExecuteNonQuery()
            UpdateStatusByMaTKAndParentRoot = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Update Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myComm = Nothing
    End Function
    Public Shared Function Get_InHouse_GroupID_ByMaTK_ParentRoot(ByRef DBW As SqlConnection, ByRef sMa As String, ByRef nParentRoot As Integer, ByRef nInHouseID As Integer, ByRef nGroupID As Integer) As Boolean
        'Get_InHouse_GroupFolio_Minibar_Laundry_ByMaTK_AndParentRoot
        Try
            ' Column 0 is the group and column 1 the in-house, the reverse of the parameter order.
            ' With no row the two outputs keep the caller's values and True is still returned. On
            ' error a message shows and False is returned.
            Dim myComm As New SqlCommand
            Dim myReader As SqlDataReader
            Dim myProc As String = ""
            myProc = "DATA_FOFolio_Get_InHouse_GroupFolio_Minibar_Laundry_ByMaTK_AndParentRoot"
            myComm.CommandText = myProc
            myComm.Connection = DBW
            ' Both keys are ByRef but only read; only the two ID outputs are written back.
            myComm.Parameters.AddWithValue("@mvarMaTK", sMa)
            myComm.Parameters.AddWithValue("@mvarParentRoot", nParentRoot)
            myComm.CommandType = CommandType.StoredProcedure
            myReader = myComm.ExecuteReader()
            If myReader.Read Then
                nGroupID = IIf(Not IsDBNull(myReader.Item(0)), myReader.Item(0), 0)
                nInHouseID = IIf(Not IsDBNull(myReader.Item(1)), myReader.Item(1), 0)
            End If
            myReader.Close()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Get ID Room Type", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Inserts when mvarID is 0 and updates otherwise, through TableName &amp; "_Insert" or
    ''' TableName &amp; "_Update". SqlClient binds stored procedure parameters by name, so the order
    ''' of the AddWithValue calls does not matter, but every name must match the procedure. A
    ''' parameter whose value is Nothing counts as not supplied. That is why the constructors set
    ''' the string fields to "".
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Dim myComm As New SqlCommand
        '07.10.2014
        If mvarID = 0 Then
            ' The new row's ID comes back through this output parameter and is copied into mvarID
            ' after the insert runs. A second Save on the same object therefore updates that row
            ' instead of inserting again.
            myComm.CommandText = TableName & "_Insert"
            ' With Output direction the 0 is not sent; after execution the parameter holds what
            ' the procedure assigned.
            myComm.Parameters.AddWithValue("@mvarID", mvarID)
            myComm.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            ' On update the same name carries the existing ID as input, selecting the row to
            ' change.
            myComm.Parameters.AddWithValue("@mvarID", mvarID)
            myComm.CommandText = TableName & "_Update"
        End If
        myComm.Connection = DBWork
        myComm.CommandType = CommandType.StoredProcedure

        myComm.Parameters.AddWithValue("@mvarParent", mvarParent)
        ' Dates go as they are; a new object that never set NgayThang or DateCreate sends 1
        ' January 1900.
        myComm.Parameters.AddWithValue("@mvarNgayThang", mvarNgayThang)
        myComm.Parameters.AddWithValue("@mvarInHouse", mvarInHouse)
        myComm.Parameters.AddWithValue("@mvarInHouseFrom", mvarInHouseFrom)
        myComm.Parameters.AddWithValue("@mvarParentRoot", mvarParentRoot)
        myComm.Parameters.AddWithValue("@mvarFlagParent", mvarFlagParent)
        myComm.Parameters.AddWithValue("@mvarAudited", mvarAudited)
        myComm.Parameters.AddWithValue("@mvarDateCreate", mvarDateCreate)
        myComm.Parameters.AddWithValue("@mvarMa", mvarMa)
        myComm.Parameters.AddWithValue("@mvarDienGiai", mvarDienGiai)
        myComm.Parameters.AddWithValue("@mvarDonVi", mvarDonVi)
        myComm.Parameters.AddWithValue("@mvarDonGia", mvarDonGia)
        myComm.Parameters.AddWithValue("@mvarSoLuong", mvarSoLuong)
        myComm.Parameters.AddWithValue("@mvarThanhTien", mvarThanhTien)
        ' Enum fields such as Status go as their numbers, for example Rebate as 2.
        myComm.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        ' The saving user is read here; mvarNguoiDung must not be Nothing, since its ID is read
        ' outside any Try.
        myComm.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        ' AddWithValue stores the value at the moment it is called, so GetServeDate must run
        ' before the next line. Whatever it leaves in mvarTGTN is what gets written.
        BSHotelSercurity.BSHSubFunctions.GetServeDate(mvarTGTN, DBWork)
        myComm.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        myComm.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        myComm.Parameters.AddWithValue("@mvarTag", mvarTag)
        myComm.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        myComm.Parameters.AddWithValue("@mvarParentMe", mvarParentMe)
        myComm.Parameters.AddWithValue("@mvarGuest", mvarGuest)
        myComm.Parameters.AddWithValue("@mvarSoPhong", mvarSoPhong)
        myComm.Parameters.AddWithValue("@mvarLocation", mvarLocation)
        myComm.Parameters.AddWithValue("@mvarRebate", mvarRebate)
        myComm.Parameters.AddWithValue("@mvarMaTK", mvarMaTK)
        myComm.Parameters.AddWithValue("@mvarThanhTien1", mvarThanhTien1)
        myComm.Parameters.AddWithValue("@mvarIDChild", mvarIDChild)
        myComm.Parameters.AddWithValue("@mvarCondense", mvarCondense)
        ' These strings start as empty strings, but a setter can put Nothing back, and that
        ' parameter then counts as not supplied.
        myComm.Parameters.AddWithValue("@mvarSuplement", mvarSuplement)
        myComm.Parameters.AddWithValue("@mvarAdjustment", mvarAdjustment)
        myComm.Parameters.AddWithValue("@mvarTransferToAR", mvarTransferToAR)

        ' On insert the second user is the current user. On update the stored second user is sent
        ' back unchanged, so the value set at insert survives later saves.
        If mvarID = 0 Then
            myComm.Parameters.AddWithValue("@mvarNguoiDung2", mvarNguoiDung.ID)
        Else
            myComm.Parameters.AddWithValue("@mvarNguoiDung2", mvarNguoiDung2.ID)
        End If

        myComm.Parameters.AddWithValue("@mvarDebitor", mvarDebitor)
        myComm.Parameters.AddWithValue("@mvarTransferToAC", mvarTransferToAC)
        ' An unset origin falls back to the current in-house, and the field itself is changed, so
        ' the object keeps that value after Save. Example: InHouse 57 and InHouseOrigin 0 become
        ' 57 and 57 from here on.
        If mvarInHouseOrigin = 0 Then mvarInHouseOrigin = mvarInHouse
        myComm.Parameters.AddWithValue("@mvarInHouseOrigin", mvarInHouseOrigin)
        myComm.Parameters.AddWithValue("@mvarThanhTienVND", mvarThanhTienVND)
        myComm.Parameters.AddWithValue("@mvarThanhTien1VND", mvarThanhTien1VND)
        myComm.Parameters.AddWithValue("@mvarTyGia", mvarTyGia)
        myComm.Parameters.AddWithValue("@mvarRecID_PH11", mvarRecID_PH11)
        myComm.Parameters.AddWithValue("@mvarRecID_PH15", mvarRecID_PH15)
        ' FlagType2 goes as its stored integer, for example Interim as 1.
        myComm.Parameters.AddWithValue("@mvarFlagType2", mvarFlagType2)

        ' The GUID is created once and kept on the object, so saving the same object again sends
        ' the same GUID. It is set before the DockGUID fallback below, so a new line with no dock
        ' points at its own GUID.
        If mvarGUID = Guid.Empty Then
            mvarGUID = Guid.NewGuid
        End If

        ' If InHouseGUID is also empty, the origin GUID stays empty.
        If mvarInHouseOriginGUID = Guid.Empty Then
            mvarInHouseOriginGUID = mvarInHouseGUID
        End If

        If mvarDockGUID = Guid.Empty Then
            mvarDockGUID = mvarGUID
        End If
        myComm.Parameters.AddWithValue("@mvarGUID", mvarGUID)
        myComm.Parameters.AddWithValue("@mvarParentGUID", mvarParentGUID)
        myComm.Parameters.AddWithValue("@mvarInHouseOriginGUID", mvarInHouseOriginGUID)
        myComm.Parameters.AddWithValue("@mvarInHouseGUID", mvarInHouseGUID)
        myComm.Parameters.AddWithValue("@mvarInHouseFromGUID", mvarInHouseFromGUID)
        myComm.Parameters.AddWithValue("@mvarParentRootGUID", mvarParentRootGUID)
        ' HotelID and HotelGUID are sent as held; Save fills neither of them.
        myComm.Parameters.AddWithValue("@mvarHotelID", mvarHotelID)
        myComm.Parameters.AddWithValue("@mvarHotelGUID", mvarHotelGUID)
        myComm.Parameters.AddWithValue("@mvarOutletCode", mvarOutletCode)

        myComm.Parameters.AddWithValue("@mvarDockGUID", mvarDockGUID)
        myComm.Parameters.AddWithValue("@mvarPackageCode", mvarPackageCode)

        ' SqlConnection allows only one local transaction at a time, so Save fails if the caller
        ' has already begun a transaction on DBWork. The command must also be given the
        ' transaction, because SqlClient refuses to run a command on a connection with a pending
        ' transaction unless the command carries it.
        Dim mtrans As SqlTransaction
        Try

            mtrans = DBWork.BeginTransaction()
            myComm.Transaction = mtrans

            ' Only this one command runs inside the transaction.
            myComm.ExecuteNonQuery()
            ' The procedure must set @mvarID: a NULL output makes this conversion throw, and the
            ' Catch then rolls the insert back.
            If mvarID = 0 Then mvarID = myComm.Parameters("@mvarID").Value
            mtrans.Commit()

            Save = True
        Catch ex As Exception
            ' mtrans is still Nothing when BeginTransaction itself fails, and then there is
            ' nothing to roll back.
            If mtrans IsNot Nothing Then mtrans.Rollback()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        myComm = Nothing
    End Function

    ''' <summary>
    ''' Writes the same row as Save but sends none of the GUID, HotelID, OutletCode, DockGUID or
    ''' PackageCode parameters and never creates a GUID; the procedure then uses its own defaults
    ''' for those, or fails if it has none.
    ''' </summary>
    Public Function Save1() As Boolean
        Dim myComm As New SqlCommand
        If mvarID = 0 Then
            myComm.CommandText = TableName & "_Insert"
            myComm.Parameters.AddWithValue("@mvarID", mvarID)
            myComm.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            myComm.Parameters.AddWithValue("@mvarID", mvarID)
            myComm.CommandText = TableName & "_Update"
        End If
        myComm.Connection = DBWork
        myComm.CommandType = CommandType.StoredProcedure

        myComm.Parameters.AddWithValue("@mvarParent", mvarParent)
        myComm.Parameters.AddWithValue("@mvarNgayThang", mvarNgayThang)
        myComm.Parameters.AddWithValue("@mvarInHouse", mvarInHouse)
        myComm.Parameters.AddWithValue("@mvarInHouseFrom", mvarInHouseFrom)
        myComm.Parameters.AddWithValue("@mvarParentRoot", mvarParentRoot)
        myComm.Parameters.AddWithValue("@mvarFlagParent", mvarFlagParent)
        myComm.Parameters.AddWithValue("@mvarAudited", mvarAudited)
        myComm.Parameters.AddWithValue("@mvarDateCreate", mvarDateCreate)
        myComm.Parameters.AddWithValue("@mvarMa", mvarMa)
        myComm.Parameters.AddWithValue("@mvarDienGiai", mvarDienGiai)
        myComm.Parameters.AddWithValue("@mvarDonVi", mvarDonVi)
        myComm.Parameters.AddWithValue("@mvarDonGia", mvarDonGia)
        myComm.Parameters.AddWithValue("@mvarSoLuong", mvarSoLuong)
        myComm.Parameters.AddWithValue("@mvarThanhTien", mvarThanhTien)
        myComm.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        myComm.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        ' As in Save, the server date replaces TGTN before it is bound.
        BSHotelSercurity.BSHSubFunctions.GetServeDate(mvarTGTN, DBWork)
        myComm.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        myComm.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        myComm.Parameters.AddWithValue("@mvarTag", mvarTag)
        myComm.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        myComm.Parameters.AddWithValue("@mvarParentMe", mvarParentMe)
        myComm.Parameters.AddWithValue("@mvarGuest", mvarGuest)
        myComm.Parameters.AddWithValue("@mvarSoPhong", mvarSoPhong)
        myComm.Parameters.AddWithValue("@mvarLocation", mvarLocation)
        myComm.Parameters.AddWithValue("@mvarRebate", mvarRebate)
        myComm.Parameters.AddWithValue("@mvarMaTK", mvarMaTK)
        myComm.Parameters.AddWithValue("@mvarThanhTien1", mvarThanhTien1)
        myComm.Parameters.AddWithValue("@mvarIDChild", mvarIDChild)
        myComm.Parameters.AddWithValue("@mvarCondense", mvarCondense)
        myComm.Parameters.AddWithValue("@mvarSuplement", mvarSuplement)
        myComm.Parameters.AddWithValue("@mvarAdjustment", mvarAdjustment)
        myComm.Parameters.AddWithValue("@mvarTransferToAR", mvarTransferToAR)

        If mvarID = 0 Then
            myComm.Parameters.AddWithValue("@mvarNguoiDung2", mvarNguoiDung.ID)
        Else
            myComm.Parameters.AddWithValue("@mvarNguoiDung2", mvarNguoiDung2.ID)
        End If

        myComm.Parameters.AddWithValue("@mvarDebitor", mvarDebitor)
        myComm.Parameters.AddWithValue("@mvarTransferToAC", mvarTransferToAC)
        ' The same origin fallback as Save, changing the field on the object as well.
        If mvarInHouseOrigin = 0 Then mvarInHouseOrigin = mvarInHouse
        myComm.Parameters.AddWithValue("@mvarInHouseOrigin", mvarInHouseOrigin)
        myComm.Parameters.AddWithValue("@mvarThanhTienVND", mvarThanhTienVND)
        myComm.Parameters.AddWithValue("@mvarThanhTien1VND", mvarThanhTien1VND)
        myComm.Parameters.AddWithValue("@mvarTyGia", mvarTyGia)
        myComm.Parameters.AddWithValue("@mvarRecID_PH11", mvarRecID_PH11)
        myComm.Parameters.AddWithValue("@mvarRecID_PH15", mvarRecID_PH15)
        myComm.Parameters.AddWithValue("@mvarFlagType2", mvarFlagType2)

        Dim mtrans As SqlTransaction
        Try

            mtrans = DBWork.BeginTransaction()
            myComm.Transaction = mtrans

            myComm.ExecuteNonQuery()
            ' The same output-ID read-back as Save, so a second Save1 updates instead of
            ' inserting.
            If mvarID = 0 Then mvarID = myComm.Parameters("@mvarID").Value
            mtrans.Commit()

            Save1 = True
        Catch ex As Exception
            If mtrans IsNot Nothing Then mtrans.Rollback()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save1 = False
        End Try
        myComm = Nothing
    End Function

    ''' <summary>
    ''' Every construction raises the shared counter and stores the new value, so Count is a
    ''' creation ordinal, not a number of live objects. Dates start at 1 January 1900 and strings at
    ''' "", so a freshly built object can be saved without any of them being Nothing.
    ''' </summary>
    Public Sub New()
        mvarCount = mvarCount + 1
        mvarCountMe = mvarCount
        mvarNgayThang = New DateTime(1900, 1, 1)
        mvarDateCreate = New DateTime(1900, 1, 1)
        mvarMa = ""
        mvarDienGiai = ""
        mvarDonVi = ""
        ' Each instance gets its own two user objects, which GetObject fills in place; Copy's
        ' clone and the NguoiDung setter are the ways two lines come to share one.
        mvarNguoiDung = New BNH_SECURYTY05.BSNguoiDung
        mvarNguoiDung2 = New BNH_SECURYTY05.BSNguoiDung
        mvarTGTN = New DateTime(1900, 1, 1)
        mvarSoPhong = ""
        mvarMaTK = ""
        mvarSuplement = ""
        mvarAdjustment = ""
        mvarPackageCode = ""
        TableName = "DATA_FOFolio" 'Change this to match with your table's name
    End Sub
    ''' <summary>
    ''' Sets up the same fields as the parameterless constructor, line for line; a change to the
    ''' defaults has to be made in both.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        mvarCount = mvarCount + 1
        mvarCountMe = mvarCount
        mvarNgayThang = New DateTime(1900, 1, 1)
        mvarDateCreate = New DateTime(1900, 1, 1)
        mvarMa = ""
        mvarDienGiai = ""
        mvarDonVi = ""
        mvarNguoiDung = New BNH_SECURYTY05.BSNguoiDung
        mvarNguoiDung2 = New BNH_SECURYTY05.BSNguoiDung
        mvarTGTN = New DateTime(1900, 1, 1)
        mvarSoPhong = ""
        mvarMaTK = ""
        mvarSuplement = ""
        mvarAdjustment = ""
        mvarPackageCode = ""

        TableName = "DATA_FOFolio" 'Change this to match with your table's name
        ' The second assignment wins, so every TableName-prefixed procedure (_Load, _Insert,
        ' _Update, _Delete and the rest) runs against Table. Methods that name DATA_FOFolio
        ' directly still use that name.
        TableName = Table

    End Sub

    ''' <summary>
    ''' The first three characters of MaTK. Example: "511301" gives "511". A MaTK shorter than three
    ''' characters, including the default "", makes Substring throw.
    ''' </summary>
    Public ReadOnly Property GetMainCode() As String
        Get
            GetMainCode = mvarMaTK.Substring(0, 3)
        End Get
    End Property

    ''' <summary>
    ''' The part of MaTK after the main code. Example: "511301" gives "301". A three-character code
    ''' gives ""; anything shorter throws.
    ''' </summary>
    Public ReadOnly Property GetChildCode() As String
        Get
            GetChildCode = mvarMaTK.Substring(3, mvarMaTK.Length() - 3)
        End Get
    End Property
    ''' <summary>
    ''' Given a ListView, appends a new item with one empty subitem per column. The item's own text
    ''' already counts as the first column, so the item ends up with one more subitem than there are
    ''' columns. Columns are filled by count: one to six columns show date, Ma, DienGiai, DonGia,
    ''' SoLuong and ThanhTien, in that order. Any other count leaves the item blank but tagged.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object) As Boolean
        Dim IT As ListViewItem
        Dim Lvw As ListView
        Try
            ' Anything that is not a ListView is taken as an existing ListViewItem; another type
            ' makes the assignment below throw, and the error is shown.
            If TypeOf (Lv) Is System.Windows.Forms.ListView Then
                Dim i As Integer, c As Integer
                Lvw = Lv
                IT = Lvw.Items.Add("")
                c = Lvw.Columns.Count
                ' Example: three columns add three empty subitems, giving four in all, of which
                ' subitems 1 and 2 are filled below.
                For i = 1 To c
                    IT.SubItems.Add("")
                Next
            Else
                IT = Lv
                ' An item not yet in a list has no ListView, so the column count read below fails
                ' and shows an error.
                Lvw = IT.ListView
            End If
            With IT
                ' The item's Tag holds this object, so a selected item leads back to its line.
                .Tag = Me
                ' Lines with FlagParent 9 are drawn green. The colour is only set here, never
                ' reset.
                If mvarFlagParent = BHMDefineTypeObject.TypeFlagParent.Payment Then
                    IT.ForeColor = Drawing.Color.Green
                End If

                ' The column count, not the item's subitem count, decides which fields are
                ' written.
                Select Case Lvw.Columns.Count
                    Case 1
                        ' A Date with no time part converts to text as the date alone, in the
                        ' current culture's short form.
                        .Text = mvarNgayThang.Date
                    Case 2
                        .Text = mvarNgayThang.Date
                        .SubItems(1).Text = mvarMa
                    Case 3
                        .Text = mvarNgayThang.Date
                        .SubItems(1).Text = mvarMa
                        .SubItems(2).Text = mvarDienGiai
                    Case 4
                        .Text = mvarNgayThang.Date
                        .SubItems(1).Text = mvarMa
                        .SubItems(2).Text = mvarDienGiai
                        ' Numbers convert with their general format in the current culture, so
                        ' 1234.5 shows as 1234.5 with no grouping, unlike ThanhTien in the
                        ' six-column case.
                        .SubItems(3).Text = mvarDonGia
                    Case 5
                        .Text = mvarNgayThang.Date
                        .SubItems(1).Text = mvarMa
                        .SubItems(2).Text = mvarDienGiai
                        .SubItems(3).Text = mvarDonGia
                        .SubItems(4).Text = mvarSoLuong
                    Case 6
                        .Text = mvarNgayThang.Date
                        .SubItems(1).Text = mvarMa
                        .SubItems(2).Text = mvarDienGiai
                        .SubItems(3).Text = mvarDonGia
                        .SubItems(4).Text = mvarSoLuong
                        ' Example: 1234567.5 shows as "1,234,567.50". A value of 0.5 shows as
                        ' ".50" and 0 as ".00", because # puts no leading zero. The separators
                        ' follow the current culture.
                        .SubItems(5).Text = mvarThanhTien.ToString("###,###,###,###.00")
                End Select


            End With
            ' True only when every step ran; any error shows a message and leaves the default
            ' False.
            ShowToListView = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Rewrites an existing item at position nPos instead of adding one. nPos must be a valid
    ''' index, or the lookup throws and the error is shown. The item must already have a subitem for
    ''' each column that gets filled.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Dim IT As ListViewItem
        Dim Lvw As ListView
        Try
            If TypeOf (Lv) Is System.Windows.Forms.ListView Then
                Lvw = Lv
                ' nPos indexes Items directly; the item keeps its position and only its texts, tag
                ' and colour change.
                IT = Lvw.Items(nPos)
            Else
                'Phai bang with cai nay de tu dich no lay IT Khi dang Rerturn
                IT = Lv
                Lvw = IT.ListView
            End If
            With IT
                .Tag = Me
                ' An item redrawn from a payment turns green, but an item redrawn from a
                ' non-payment keeps any green it had before.
                If mvarFlagParent = BHMDefineTypeObject.TypeFlagParent.Payment Then
                    IT.ForeColor = Drawing.Color.Green
                End If

                Select Case Lvw.Columns.Count
                    Case 1
                        .Text = mvarNgayThang.Date
                    Case 2
                        .Text = mvarNgayThang.Date
                        .SubItems(1).Text = mvarMa
                    Case 3
                        .Text = mvarNgayThang.Date
                        .SubItems(1).Text = mvarMa
                        .SubItems(2).Text = mvarDienGiai
                    Case 4
                        .Text = mvarNgayThang.Date
                        .SubItems(1).Text = mvarMa
                        .SubItems(2).Text = mvarDienGiai
                        .SubItems(3).Text = mvarDonGia
                    Case 5
                        .Text = mvarNgayThang.Date
                        .SubItems(1).Text = mvarMa
                        .SubItems(2).Text = mvarDienGiai
                        .SubItems(3).Text = mvarDonGia
                        .SubItems(4).Text = mvarSoLuong
                    Case 6
                        .Text = mvarNgayThang.Date
                        .SubItems(1).Text = mvarMa
                        .SubItems(2).Text = mvarDienGiai
                        .SubItems(3).Text = mvarDonGia
                        .SubItems(4).Text = mvarSoLuong
                        .SubItems(5).Text = mvarThanhTien.ToString("###,###,###,###.00")
                End Select
            End With
            ShowToListView = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function Copy(Optional ByVal IsAccess As Boolean = False, Optional ByVal IsSave As Boolean = False) As BFOFolio
        Try
            ' Building kq raises the shared counter; the next line replaces kq with a clone, so
            ' this construction only serves to take a new count.
            Dim kq As New BFOFolio
            ' MemberwiseClone is shallow: the two user objects and ParentGroup are shared with the
            ' source, so loading the copy also changes the source's users. GUID and DockGUID come
            ' along too, and Save keeps non-empty GUIDs.
            kq = CType(Me.MemberwiseClone(), BFOFolio)
            kq.mvarCountMe = mvarCount
            ' ID 0 makes the copy's Save an insert.
            kq.ID = 0
            ' Nothing is written unless IsSave is True, and IsAccess then picks the Access save.
            If IsSave Then
                If Not IsAccess Then
                    kq.Save()
                Else
                    kq.Save(True)
                End If
            End If
            ' On an exception the message shows and Copy returns Nothing, even if the save already
            ' ran.
            Copy = kq
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' A line with ID 0 counts as deleted without any database call. On failure the message shows,
    ''' and Exit Function leaves the default False.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim myComm As New SqlCommand
        If mvarID = 0 Then
            Delete = True
            Exit Function
        End If
        myComm = New SqlCommand
        myComm.CommandText = TableName & "_Delete"
        myComm.Connection = DBWork
        myComm.CommandType = CommandType.StoredProcedure
        myComm.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            ' Runs without a transaction. ID stays set after a successful delete, so a later Save
            ' on this object sends _Update for a row that is gone.
            myComm.ExecuteNonQuery()
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
        myComm = Nothing
    End Function
    ''' <summary>
    ''' IsAccess only selects this overload. The delete goes through OleDb on ACCWork instead of
    ''' DBWork.
    ''' </summary>
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim myComm As New OleDbCommand
        If mvarID = 0 Then
            Delete = True
            Exit Function
        End If
        myComm = New OleDbCommand
        myComm.CommandText = TableName & "_Delete"
        myComm.Connection = ACCWork
        myComm.CommandType = CommandType.StoredProcedure
        myComm.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            myComm.ExecuteNonQuery()
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The message shows and False is returned.
            Delete = False
            Exit Function
        End Try
        myComm = Nothing
    End Function
    ''' <summary>
    ''' The guard tests this line's ID, but the delete runs by mvarParent, so every line under the
    ''' same parent goes, this one included. An object with ID 0 returns True without deleting
    ''' anything, even if Parent is set.
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        Dim myComm As New SqlCommand
        If mvarID = 0 Then
            DeleteByParent = True
            Exit Function
        End If
        myComm = New SqlCommand
        myComm.CommandText = TableName & "_Delete_ByParent"
        myComm.Connection = DBWork
        myComm.CommandType = CommandType.StoredProcedure
        ' Example: a line with ID 15 and Parent 4 removes every line whose parent is 4.
        myComm.Parameters.AddWithValue("@mvarParent", mvarParent)
        Try
            myComm.ExecuteNonQuery()
            DeleteByParent = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
        myComm = Nothing
    End Function

    Public Shared Function DeleteByParentMe(ByRef DB As SqlClient.SqlConnection, ByVal nIDParent As Integer) As Boolean
        Dim myComm As New SqlCommand
        myComm = New SqlCommand
        ' Removes every row whose ParentMe equals the argument, not just one line. Passing 0
        ' removes every row whose ParentMe is 0. There is no transaction; a failure shows a
        ' message and returns False.
        myComm.CommandText = "DELETE FROM DATA_FOFolio Where ParentMe=" & nIDParent
        ' Example: nIDParent 88 gives DELETE FROM DATA_FOFolio Where ParentMe=88.
        myComm.Connection = DB
        myComm.CommandType = CommandType.Text
        Try
            myComm.ExecuteNonQuery()
            DeleteByParentMe = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Delete Parent Me", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
        myComm = Nothing
    End Function
    ''' <summary>
    ''' IsAccess only selects this overload, so the delete runs through OleDb on ACCWork by parent,
    ''' under the same ID guard as the SqlClient version.
    ''' </summary>
    Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        Dim myComm As New OleDbCommand
        If mvarID = 0 Then
            DeleteByParent = True
            Exit Function
        End If
        myComm = New OleDbCommand
        myComm.CommandText = TableName & "_Delete_ByParent"
        myComm.Connection = ACCWork
        myComm.CommandType = CommandType.StoredProcedure
        ' The parent comes from this object's field, as in the SqlClient version.
        myComm.Parameters.AddWithValue("@mvarParent", mvarParent)
        Try
            myComm.ExecuteNonQuery()
            DeleteByParent = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
        myComm = Nothing
    End Function

    ''' <summary>
    ''' rowVal needs at least seven slots. The order is date, Ma, DienGiai, DonVi, SoLuong,
    ''' ThanhTien1, ThanhTien, so ThanhTien1 comes before ThanhTien. A shorter array fills the slots
    ''' it has, and then the error is shown.
    ''' </summary>
    Public Function ConvertToRowReport(ByRef rowVal() As Object) As Boolean
        Try
            ' Writes into the caller's array in place; the values keep their types, a Date and
            ' Doubles, rather than formatted text.
            rowVal(0) = mvarNgayThang
            rowVal(1) = mvarMa
            rowVal(2) = mvarDienGiai
            rowVal(3) = mvarDonVi
            rowVal(4) = mvarSoLuong
            rowVal(5) = mvarThanhTien1
            rowVal(6) = mvarThanhTien
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '03.05.2011
    Public Shared Function RestoreToInHouseOriginOfFolio(ByRef DBW As SqlConnection, ByVal nParentOrigin As Integer, ByVal nInHouse As Integer, ByVal nIDFolio As Integer) As Boolean
        Try
            Dim myComm As New SqlCommand
            myComm.CommandText = "Update DATA_FOFolio SET Parent=" & nParentOrigin & ", InHouse=" & nInHouse & " WHERE ID=" & nIDFolio
            myComm.Connection = DBW
            myComm.CommandType = CommandType.Text
            myComm.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    '03.05.2011
    Public Shared Function GetInHouseOriginOfFolio(ByRef DBW As SqlConnection, ByVal nIDFolio As Integer) As Integer
        ' Returns 0 when the line does not exist (ExecuteScalar gives Nothing, which VB converts
        ' to 0), when the column is NULL, and on any error. A 0 therefore cannot tell these cases
        ' apart.
        Try
            Dim myComm As New SqlCommand
            Dim mstrSQL As String
            mstrSQL = "Select InHouseOrigin From DATA_FOFolio Where ID=" & nIDFolio
            myComm.CommandText = mstrSQL
            myComm.Connection = DBW
            myComm.CommandType = CommandType.Text
            GetInHouseOriginOfFolio = myComm.ExecuteScalar()
        Catch ex As Exception
            GetInHouseOriginOfFolio = 0
        End Try
    End Function

    '09.10.2011
    Public Shared Function GetTotalRevenueByFlagParent(ByVal nFlagParent As BHMDefineTypeObject.TypeFlagParent, ByVal nIDInHouse As Integer, ByRef DBW As SqlConnection) As Double
        ' No row, a NULL result and an error all give 0, with no message.
        Try
            Dim myComm As New SqlCommand
            Dim mstrSQL As String
            mstrSQL = "DATA_FOFolio_GetBalace_ByFlagParent"
            myComm.CommandText = mstrSQL
            myComm.Connection = DBW
            ' The in-house ID goes under @mvarInHouseID, not the @mvarInHouse used by the folio
            ' loads.
            myComm.Parameters.AddWithValue("@mvarInHouseID", nIDInHouse)
            ' FlagParent goes as its number, for example Restaurant as 1.
            myComm.Parameters.AddWithValue("@mvarFlagParent", nFlagParent)
            myComm.CommandType = CommandType.StoredProcedure
            GetTotalRevenueByFlagParent = myComm.ExecuteScalar()
        Catch ex As Exception
            Exit Function

        End Try
    End Function
    '04.10.2011
    Public Shared Function GetTotalRevenueOthers(ByVal nIDInHouse As Integer, ByRef DBW As SqlConnection) As Double
        ' The same rule applies here: no row, NULL or an error give 0, silently.
        Try
            Dim myComm As New SqlCommand
            Dim mstrSQL As String
            mstrSQL = "DATA_FOFolio_GetRevenue_Other"
            myComm.CommandText = mstrSQL
            myComm.Connection = DBW
            ' Only the in-house ID is sent, under the same @mvarInHouseID name.
            myComm.Parameters.AddWithValue("@mvarInHouseID", nIDInHouse)
            myComm.CommandType = CommandType.StoredProcedure
            GetTotalRevenueOthers = myComm.ExecuteScalar()
        Catch ex As Exception
            Exit Function

        End Try
    End Function
    '09.10.2011
    Public Shared Function GetInHouseFrom(ByVal nID As Integer, ByRef DBW As SqlConnection) As Integer
        ' The same rule applies here: no row, NULL or an error give 0, silently.
        Try
            Dim myComm As New SqlCommand
            Dim mstrSQL As String
            mstrSQL = "DATA_FOFolio_Get_InHouseFrom"
            myComm.CommandText = mstrSQL
            myComm.Connection = DBW
            ' nID is sent as @mvarInHouseID.
            myComm.Parameters.AddWithValue("@mvarInHouseID", nID)
            myComm.CommandType = CommandType.StoredProcedure
            GetInHouseFrom = myComm.ExecuteScalar()
        Catch ex As Exception
            Exit Function

        End Try
    End Function
    '09.07.2012
    Public Shared Function GetBalanceByMaTK(ByRef DBW As SqlConnection, ByVal dNgayDau As DateTime, ByVal dNgayCuoi As DateTime, ByVal sMa As String, Optional ByVal nDebit As Integer = 0) As Double
        ' Rounds to two decimals with Math.Round's default round-half-to-even. Example: 10.125
        ' gives 10.12, and 10.375 gives 10.38. A NULL result gives 0. An error shows a message and
        ' also returns 0. nDebit is sent as 0 when omitted.
        Try
            Dim myComm As New SqlCommand
            Dim MstrSQL As String = "DATA_FOFolio_GetBalance_ByMaTK"
            Dim kq As Object
            myComm.CommandText = MstrSQL
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
            myComm.Parameters.AddWithValue("@mvarNgayCuoi", dNgayCuoi)
            myComm.Parameters.AddWithValue("@mvarMaTK", sMa)
            ' nDebit defaults to 0 when omitted.
            myComm.Parameters.AddWithValue("@mvarDebit", nDebit)
            myComm.CommandType = CommandType.StoredProcedure
            kq = myComm.ExecuteScalar()
            ' No row gives Nothing, which IsDBNull does not catch; CDbl turns it into 0, so no row
            ' and a zero total look the same.
            If Not IsDBNull(kq) Then
                GetBalanceByMaTK = System.Math.Round(CDbl(kq), 2)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Shared Function GetBalanceByMaTK_TongThuKhoiPhong(ByRef DBW As SqlConnection, ByVal dNgayDau As DateTime, ByVal dNgayCuoi As DateTime, ByVal sMa As String, ByVal nIDThanhToan As Integer) As Double
        Try
            Dim myComm As New SqlCommand
            Dim MstrSQL As String = "NK_Get_TongThuKhoiPhong"
            Dim kq As Object
            myComm.CommandText = MstrSQL
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarThanhToan", nIDThanhToan)
            myComm.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
            myComm.Parameters.AddWithValue("@mvarNgayCuoi", dNgayCuoi)
            myComm.Parameters.AddWithValue("@mvarMaTK", sMa)
            myComm.CommandType = CommandType.StoredProcedure
            kq = myComm.ExecuteScalar()
            If Not IsDBNull(kq) Then
                GetBalanceByMaTK_TongThuKhoiPhong = System.Math.Round(CDbl(kq), 2)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' The same rules without a payment ID: only the date range and account code are sent.
    ''' </summary>
    Public Shared Function GetBalanceByMaTK_TongThuKhoiPhong_KinhDoanh(ByRef DBW As SqlConnection, ByVal dNgayDau As DateTime, ByVal dNgayCuoi As DateTime, ByVal sMa As String) As Double
        Try
            Dim myComm As New SqlCommand
            Dim MstrSQL As String = "NK_Get_TongThuKhoiPhong_KinhDoanh"
            Dim kq As Object
            myComm.CommandText = MstrSQL
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
            myComm.Parameters.AddWithValue("@mvarNgayCuoi", dNgayCuoi)
            myComm.Parameters.AddWithValue("@mvarMaTK", sMa)
            myComm.CommandType = CommandType.StoredProcedure
            kq = myComm.ExecuteScalar()
            If Not IsDBNull(kq) Then
                GetBalanceByMaTK_TongThuKhoiPhong_KinhDoanh = System.Math.Round(CDbl(kq), 2)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    '01.10.2011
    Public Shared Function GetBalanceByMaTK(ByRef DBW As SqlConnection, ByVal dNgayDau As DateTime, ByVal dNgayCuoi As DateTime, ByVal sMa As String, ByVal sTinhChat As String) As Double
        ' The same rounding and zero rules as the other GetBalanceByMaTK overload, through the _A
        ' procedure, with sTinhChat added.
        Try
            Dim myComm As New SqlCommand
            Dim MstrSQL As String = "DATA_FOFolio_GetBalance_ByMaTK_A"
            Dim kq As Object
            myComm.CommandText = MstrSQL
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
            myComm.Parameters.AddWithValue("@mvarNgayCuoi", dNgayCuoi)
            myComm.Parameters.AddWithValue("@mvarMaTK", sMa)
            myComm.Parameters.AddWithValue("@mvarTinhChat", sTinhChat)
            myComm.CommandType = CommandType.StoredProcedure
            kq = myComm.ExecuteScalar()
            If Not IsDBNull(kq) Then
                GetBalanceByMaTK = System.Math.Round(CDbl(kq), 2)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Shared Function GetBalanceByMaTK_LikeRoom(ByRef DBW As SqlConnection, ByVal dNgayDau As DateTime, ByVal dNgayCuoi As DateTime, ByVal sMa As String, ByVal sTinhChat As String, ByVal sLike As String) As Double
        Try
            Dim myComm As New SqlCommand
            Dim MstrSQL As String = "DATA_FOFolio_GetBalance_ByMaTK_LIKE"
            Dim kq As Object
            myComm.CommandText = MstrSQL
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
            myComm.Parameters.AddWithValue("@mvarNgayCuoi", dNgayCuoi)
            myComm.Parameters.AddWithValue("@mvarMaTK", sMa)
            myComm.Parameters.AddWithValue("@mvarTinhChat", sTinhChat)
            myComm.Parameters.AddWithValue("@mvarRoomLike", sLike)
            myComm.CommandType = CommandType.StoredProcedure

            kq = myComm.ExecuteScalar()

            If Not IsDBNull(kq) Then
                GetBalanceByMaTK_LikeRoom = System.Math.Round(CDbl(kq), 2)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Shared Function GetBalanceByMaTK_ByFoloio(ByRef DBW As SqlConnection, ByVal sMa As String, ByVal nIDGroupFolio As Integer, ByVal sLike As String) As Double
        Try
            Dim myComm As New SqlCommand
            Dim MstrSQL As String = "NK_Get_TongThuGroupFolio"
            Dim kq As Object
            myComm.CommandText = MstrSQL
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarParent", nIDGroupFolio)
            myComm.Parameters.AddWithValue("@mvarMaTK", sMa)
            myComm.CommandType = CommandType.StoredProcedure
            kq = myComm.ExecuteScalar()
            If Not IsDBNull(kq) Then
                GetBalanceByMaTK_ByFoloio = System.Math.Round(CDbl(kq), 2)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    '23.08.2011
    Public Shared Function GetBalanceByMaTKAndIDChild(ByRef DBW As SqlConnection, ByVal dNgayDau As DateTime, ByVal dNgayCuoi As DateTime, ByVal sMa As String, ByVal nIDChild As Integer, Optional ByVal nDebit As Integer = 0) As Double
        ' The same rounding and zero rules as GetBalanceByMaTK, with the child ID added.
        Try
            Dim myComm As New SqlCommand
            Dim MstrSQL As String = "DATA_FOFolio_GetBalance_ByMaTKAndIDChild"
            Dim kq As Object


            myComm.CommandText = MstrSQL
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
            myComm.Parameters.AddWithValue("@mvarNgayCuoi", dNgayCuoi)
            myComm.Parameters.AddWithValue("@mvarMaTK", sMa)
            myComm.Parameters.AddWithValue("@mvarIDChild", nIDChild)
            myComm.Parameters.AddWithValue("@mvarDebit", nDebit)
            myComm.CommandType = CommandType.StoredProcedure

            kq = myComm.ExecuteScalar()

            ' A NULL total leaves the default 0; an error shows a message and also returns 0.
            If Not IsDBNull(kq) Then
                GetBalanceByMaTKAndIDChild = System.Math.Round(CDbl(kq), 2)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '06.08.2012
    Public Shared Function GetBalanceByMaTKAndTAG(ByRef DBW As SqlConnection, ByVal dNgayDau As DateTime, ByVal dNgayCuoi As DateTime, ByVal sMa As String, ByVal nTag As Integer, Optional ByVal nDebit As Integer = 0) As Double
        Try
            Dim myComm As New SqlCommand
            Dim MstrSQL As String = "DATA_FOFolio_GetBalance_ByMaTK_AND_TAG"
            Dim kq As Object

            myComm.CommandText = MstrSQL
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
            myComm.Parameters.AddWithValue("@mvarNgayCuoi", dNgayCuoi)
            myComm.Parameters.AddWithValue("@mvarMaTK", sMa)
            ' The tag is sent under the name @mvarIDChild, and the procedure receives it by that
            ' name.
            myComm.Parameters.AddWithValue("@mvarIDChild", nTag)
            myComm.Parameters.AddWithValue("@mvarDebit", nDebit)
            myComm.CommandType = CommandType.StoredProcedure

            kq = myComm.ExecuteScalar()

            If Not IsDBNull(kq) Then
                GetBalanceByMaTKAndTAG = System.Math.Round(CDbl(kq), 2)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '09.07.2012
    Public Shared Function GetThanhTienByMaTK(ByRef DBW As SqlConnection, ByVal dNgayDau As DateTime, ByVal dNgayCuoi As DateTime, ByVal sMa As String) As Double
        ' Rounded to two decimals, half to even. A NULL result or an error gives 0.
        Try
            Dim myComm As New SqlCommand
            Dim MstrSQL As String = "DATA_FOFolio_GetThanhTien_ByMaTK"
            Dim kq As Object


            myComm.CommandText = MstrSQL
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
            myComm.Parameters.AddWithValue("@mvarNgayCuoi", dNgayCuoi)
            myComm.Parameters.AddWithValue("@mvarMaTK", sMa)
            myComm.CommandType = CommandType.StoredProcedure

            kq = myComm.ExecuteScalar()

            If Not IsDBNull(kq) Then
                GetThanhTienByMaTK = System.Math.Round(CDbl(kq), 2)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    '24.08.2011
    Public Shared Function GetThanhTienByMaTKAndIDChild(ByRef DBW As SqlConnection, ByVal dNgayDau As DateTime, ByVal dNgayCuoi As DateTime, ByVal sMa As String, ByVal nIDChild As Integer) As Double
        ' The same rules as GetThanhTienByMaTK, with the child ID added as @mvarIDChild.
        Try
            Dim myComm As New SqlCommand
            Dim MstrSQL As String = "DATA_FOFolio_GetThanhTien_ByMaTKAndIDChild"
            Dim kq As Object


            myComm.CommandText = MstrSQL
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
            myComm.Parameters.AddWithValue("@mvarNgayCuoi", dNgayCuoi)
            myComm.Parameters.AddWithValue("@mvarMaTK", sMa)
            myComm.Parameters.AddWithValue("@mvarIDChild", nIDChild)
            myComm.CommandType = CommandType.StoredProcedure

            kq = myComm.ExecuteScalar()

            If Not IsDBNull(kq) Then
                GetThanhTienByMaTKAndIDChild = System.Math.Round(CDbl(kq), 2)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    '02.01.2012
    Public Shared Function GetThanhTienByMaTKAndTAG(ByRef DBW As SqlConnection, ByVal dNgayDau As DateTime, ByVal dNgayCuoi As DateTime, ByVal sMa As String, ByVal nTAG As Integer) As Double
        ' The tag goes as @mvarTAG here, unlike GetBalanceByMaTKAndTAG, which sends it as
        ' @mvarIDChild.
        Try
            Dim myComm As New SqlCommand
            Dim MstrSQL As String = "DATA_FOFolio_GetThanhTien_ByMaTK_And_TAG"
            Dim kq As Object


            myComm.CommandText = MstrSQL
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
            myComm.Parameters.AddWithValue("@mvarNgayCuoi", dNgayCuoi)
            myComm.Parameters.AddWithValue("@mvarMaTK", sMa)
            myComm.Parameters.AddWithValue("@mvarTAG", nTAG)
            myComm.CommandType = CommandType.StoredProcedure

            kq = myComm.ExecuteScalar()

            If Not IsDBNull(kq) Then
                GetThanhTienByMaTKAndTAG = System.Math.Round(CDbl(kq), 2)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' The ThanhTien1 twin of the tag total above, with the same parameters and rounding.
    ''' </summary>
    Public Shared Function GetThanhTien1ByMaTKAndTAG(ByRef DBW As SqlConnection, ByVal dNgayDau As DateTime, ByVal dNgayCuoi As DateTime, ByVal sMa As String, ByVal nTAG As Integer) As Double
        Try
            Dim myComm As New SqlCommand
            Dim MstrSQL As String = "DATA_FOFolio_GetThanhTien1_ByMaTK_And_TAG"
            Dim kq As Object


            myComm.CommandText = MstrSQL
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
            myComm.Parameters.AddWithValue("@mvarNgayCuoi", dNgayCuoi)
            myComm.Parameters.AddWithValue("@mvarMaTK", sMa)
            myComm.Parameters.AddWithValue("@mvarTAG", nTAG)
            myComm.CommandType = CommandType.StoredProcedure

            kq = myComm.ExecuteScalar()

            If Not IsDBNull(kq) Then
                GetThanhTien1ByMaTKAndTAG = System.Math.Round(CDbl(kq), 2)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '09.08.2012
    Public Shared Function GetInterim(ByRef DBW As SqlConnection, nInHouseFolioID As Integer) As Boolean
        ' The query returns IDs, not a count. ExecuteScalar gives the first matching ID, and the
        ' result is True when that ID is above 0. No match gives Nothing, which CInt turns into 0,
        ' so the result is False; an error also gives False. The enum value is concatenated into
        ' the SQL as its number.
        Try

            Dim myComm As New SqlCommand
            Dim mstrSQL As String
            mstrSQL = "SELECT ID From DATA_FOFolio where InHouse=" & nInHouseFolioID & " And FlagType2=" & BHMDefineTypeObject.TypePaymentReceived.Interim
            Dim nCount As Integer = 0
            Dim kq As Object
            myComm.CommandText = mstrSQL
            myComm.Connection = DBW
            myComm.CommandType = CommandType.Text
            kq = myComm.ExecuteScalar()


            If Not IsDBNull(kq) Then
                ' Example: a first matching ID of 734 gives nCount 734 and True. Math.Round on an
                ' integer changes nothing here.
                nCount = System.Convert.ToInt32(System.Math.Round(CInt(kq), 2))
            End If
            If nCount > 0 Then
                GetInterim = True
            Else
                GetInterim = False
            End If

        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' The ThanhTien1 counterpart of GetThanhTienByMaTK, with the same parameters and rounding.
    ''' </summary>
    Public Shared Function GetThanhTien1ByMaTK(ByRef DBW As SqlConnection, ByVal dNgayDau As DateTime, ByVal dNgayCuoi As DateTime, ByVal sMa As String) As Double
        Try
            Dim myComm As New SqlCommand
            Dim MstrSQL As String = "DATA_FOFolio_GetThanhTien1_ByMaTK"
            Dim kq As Object


            myComm.CommandText = MstrSQL
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
            myComm.Parameters.AddWithValue("@mvarNgayCuoi", dNgayCuoi)
            myComm.Parameters.AddWithValue("@mvarMaTK", sMa)
            myComm.CommandType = CommandType.StoredProcedure

            kq = myComm.ExecuteScalar()

            If Not IsDBNull(kq) Then
                GetThanhTien1ByMaTK = System.Math.Round(CDbl(kq), 2)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    '27.08.2011
    Public Shared Function GetThanhTien1ByMaTKAndIDChild(ByRef DBW As SqlConnection, ByVal dNgayDau As DateTime, ByVal dNgayCuoi As DateTime, ByVal sMa As String, ByVal nIDChild As Integer) As Double
        ' The ThanhTien1 counterpart of GetThanhTienByMaTKAndIDChild.
        Try
            Dim myComm As New SqlCommand
            Dim MstrSQL As String = "DATA_FOFolio_GetThanhTien1_ByMaTKAndIDChild"
            Dim kq As Object


            myComm.CommandText = MstrSQL
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
            myComm.Parameters.AddWithValue("@mvarNgayCuoi", dNgayCuoi)
            myComm.Parameters.AddWithValue("@mvarMaTK", sMa)
            myComm.Parameters.AddWithValue("@mvarIDChild", nIDChild)
            myComm.CommandType = CommandType.StoredProcedure

            kq = myComm.ExecuteScalar()

            If Not IsDBNull(kq) Then
                GetThanhTien1ByMaTKAndIDChild = System.Math.Round(CDbl(kq), 2)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    '06.09.2012
    Public Shared Function GetDetailsByMaTK(ByRef DBW As SqlConnection, ByVal dNgayDau As DateTime, ByVal dNgayCuoi As DateTime, ByVal sMa As String, ByRef nCount As Integer, ByRef dThanhTien As Double, ByRef dThanhTien1 As Double) As Boolean
        ' Reads the amount, amount1 and row count from columns 0, 1 and 2 of the first row. With
        ' no row the ByRef outputs keep whatever the caller passed in and the function still
        ' returns True, so callers set them before the call.
        Try
            Dim myComm As New SqlCommand
            Dim MstrSQL As String = "DATA_FOFolio_GetDetails_ByMaTK"
            Dim myReader As SqlDataReader

            myComm.CommandText = MstrSQL
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
            myComm.Parameters.AddWithValue("@mvarNgayCuoi", dNgayCuoi)
            myComm.Parameters.AddWithValue("@mvarMaTK", sMa)
            myComm.CommandType = CommandType.StoredProcedure
            myReader = myComm.ExecuteReader()

            If myReader.Read = True Then
                dThanhTien = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                dThanhTien1 = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                nCount = IIf(myReader.IsDBNull(2), 0, myReader.GetValue(2))
                ' Example: 1250.456 becomes 1250.46; the count is left as read.
                dThanhTien = System.Math.Round(dThanhTien, 2)
                dThanhTien1 = System.Math.Round(dThanhTien1, 2)
            End If
            myReader.Close()
            GetDetailsByMaTK = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    '22.04.2012
    Public Shared Function GetDetailsByMaTK_OutletCode(ByRef DBW As SqlConnection, ByVal dNgayDau As DateTime, ByVal dNgayCuoi As DateTime, ByVal sMa As String, ByVal sOutletCode As String, ByRef nCount As Integer, ByRef dThanhTien As Double, ByRef dThanhTien1 As Double) As Boolean
        ' The same rules as GetDetailsByMaTK, filtered by outlet code as well.
        Try
            Dim myComm As New SqlCommand
            Dim MstrSQL As String = "DATA_FOFolio_GetDetails_ByMaTK_Outlet"
            Dim myReader As SqlDataReader

            myComm.CommandText = MstrSQL
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
            myComm.Parameters.AddWithValue("@mvarNgayCuoi", dNgayCuoi)
            myComm.Parameters.AddWithValue("@mvarMaTK", sMa)
            myComm.Parameters.AddWithValue("@mvarOutletCode", sOutletCode)
            myComm.CommandType = CommandType.StoredProcedure
            myReader = myComm.ExecuteReader()

            If myReader.Read = True Then
                dThanhTien = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                dThanhTien1 = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                nCount = IIf(myReader.IsDBNull(2), 0, myReader.GetValue(2))
                dThanhTien = System.Math.Round(dThanhTien, 2)
                dThanhTien1 = System.Math.Round(dThanhTien1, 2)
            End If
            myReader.Close()
            GetDetailsByMaTK_OutletCode = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '13.12.2012
    Public Shared Function GetDetailsByIDInHouse(ByRef DBW As SqlConnection, ByVal dNgayDau As DateTime, ByVal dNgayCuoi As DateTime, ByVal nIDInHouse As Integer, ByRef dThanhTien As Double, ByRef dThanhTien1 As Double) As Boolean
        ' Reads only the two amounts, from columns 0 and 1. With no row the outputs keep the
        ' caller's values and True is returned.
        Try
            Dim myComm As New SqlCommand
            Dim MstrSQL As String = "DATA_FOFolio_GetDetails_ByIDInHouse"
            Dim myReader As SqlDataReader

            myComm.CommandText = MstrSQL
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
            myComm.Parameters.AddWithValue("@mvarNgayCuoi", dNgayCuoi)
            myComm.Parameters.AddWithValue("@mvarInHouse", nIDInHouse)
            myComm.CommandType = CommandType.StoredProcedure
            myReader = myComm.ExecuteReader()

            If myReader.Read = True Then
                dThanhTien = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                dThanhTien1 = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                ' The same rounding as GetDetailsByMaTK.
                dThanhTien = System.Math.Round(dThanhTien, 2)
                dThanhTien1 = System.Math.Round(dThanhTien1, 2)
            End If
            myReader.Close()
            GetDetailsByIDInHouse = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '28.10.2014
    Public Function Correction(ByRef mObj As BFOFolio, ByRef mObjUserLogin As BNH_SECURYTY05.BSNguoiDung) As BFOFolio
        ' Builds a new, unsaved line from mObj with the two amount columns swapped. Example:
        ' ThanhTien 0 and ThanhTien1 200 give a correction with ThanhTien 200 and ThanhTien1 0.
        ' Only mObj is read, never Me. ID stays 0 and GUID stays empty, so the first Save inserts
        ' the line with a fresh GUID that is also its DockGUID. Fields not copied keep constructor
        ' defaults: ID, PackageCode, HotelID, the VND amounts, the RecIDs, Debitor, the transfer
        ' flags, Audited, CapDo and NguoiDung2. Returns Nothing if anything throws.
        Try
            Dim mFolio As New BFOFolio
            With mFolio
                .DBWork = mObj.DBWork
                ' The IO method is fixed to SQL Server rather than copied from mObj.
                .DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer
                .DienGiai = "CORRECTION: " & mObj.DienGiai
                .DonGia = mObj.DonGia
                .DonVi = mObj.DonVi
                .FlagParent = mObj.FlagParent
                ' FlagType is always 1 on a correction, whatever mObj had.
                .FlagType = BHMDefineTypeObject.TypeFlagTypePost._1_Cong_
                .FlagType2 = mObj.FlagType2
                ' Guest, InHouse and InHouseFrom go through their setters, so the correction has
                ' all three load flags raised.
                .Guest = mObj.Guest
                .InHouse = mObj.InHouse
                .InHouseFrom = mObj.InHouseFrom
                .Location = mObj.Location
                .Ma = mObj.Ma
                ' Passing a property ByRef makes VB copy the result back through the setter, so
                ' NgayThang takes whatever GetServeDate leaves in it.
                BSHotelSercurity.BSHSubFunctions.GetServeDate(.NgayThang, mObj.DBWork)
                ' The login user object is shared, not copied; Save reads its ID as both users on
                ' insert.
                .NguoiDung = mObjUserLogin
                .Parent = mObj.Parent
                .ParentGroup = mObj.ParentGroup
                .ParentMe = mObj.ParentMe
                .ParentRoot = mObj.ParentRoot
                .Rebate = mObj.Rebate
                .SoLuong = mObj.SoLuong
                .SoPhong = mObj.SoPhong
                .Status = mObj.Status
                .Tag = mObj.Tag
                .MaTK = mObj.MaTK
                .IDChild = mObj.IDChild
                .ThanhTien = mObj.ThanhTien1
                .ThanhTien1 = mObj.ThanhTien
                .TyGia = mObj.TyGia
                .InHouseFromGUID = mObj.InHouseFromGUID
                .InHouseGUID = mObj.InHouseGUID
                .InHouseOriginGUID = mObj.InHouseOriginGUID
                .ParentGUID = mObj.ParentGUID
                ' Set through the field directly, with the same effect as the property.
                .mvarParentRootGUID = mObj.mvarParentRootGUID
                .HotelGUID = mObj.HotelGUID
                .OutletCode = mObj.OutletCode
                BSHotelSercurity.BSHSubFunctions.GetServeDate(.DateCreate, mObj.DBWork)
                ' TGTN copies DateCreate only after GetServeDate has set it. Swapping these two
                ' lines would store the constructor's 1900 date.
                .TGTN = .DateCreate
            End With
            ' The correction is returned unsaved; the caller must call Save to write it.
            Correction = mFolio
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Correction Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Shared Function UpdateCondense(ByRef DBW As SqlConnection, ByVal nIDInHouse As Integer, ByRef nGroupFolio As Integer) As Boolean
        Dim myComm As New SqlCommand
        ' Condenses by in-house and group folio. A failure shows a message and returns False.
        myComm.CommandText = "DATA_FOFolio_Update_Condense"
        myComm.Connection = DBW
        myComm.CommandType = CommandType.StoredProcedure
        myComm.Parameters.AddWithValue("@mvarInHouse", nIDInHouse)
        ' The group folio ID travels as @mvarParent, the same name the group balance query uses.
        myComm.Parameters.AddWithValue("@mvarParent", nGroupFolio)
        Try
            myComm.ExecuteNonQuery()
            UpdateCondense = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Condense", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
        myComm = Nothing
    End Function

    Public Shared Function UpdateCondense(ByRef DBW As SqlConnection, ByRef nID As Integer) As Boolean
        Dim myComm As New SqlCommand
        ' Condenses a single line by its ID.
        myComm.CommandText = "DATA_FOFolio_Update_Condense_ByID"
        myComm.Connection = DBW
        myComm.CommandType = CommandType.StoredProcedure
        myComm.Parameters.AddWithValue("@mvarID", nID)
        Try
            myComm.ExecuteNonQuery()
            UpdateCondense = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Condense", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
        myComm = Nothing
    End Function

    ''' <summary>
    ''' Moves one line to another in-house. NguoiDung is sent as 0 when omitted.
    ''' </summary>
    Public Shared Function UpdateInHouse(ByRef DBW As SqlConnection, ByRef nID As Integer, ByRef nIDInHouse As Integer, Optional ByVal NguoiDung As Integer = 0) As Boolean
        Dim myComm As New SqlCommand
        myComm.Parameters.AddWithValue("@mvarID", nID)
        myComm.CommandText = "DATA_FOFolio_UpdateInHouse"
        myComm.Connection = DBW
        myComm.CommandType = CommandType.StoredProcedure
        myComm.Parameters.AddWithValue("@mvarInHouse", nIDInHouse)
        myComm.Parameters.AddWithValue("@mvarNguoiDung", NguoiDung)
        Try
            ' Only the in-house and the user are sent; no Parent is sent, unlike
            ' RestoreToInHouseOriginOfFolio and the run-night updates.
            myComm.ExecuteNonQuery()
            UpdateInHouse = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Update InHouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myComm = Nothing
    End Function

    Public Shared Function Update_RecID(ByRef DBW As SqlConnection, ByRef nID As Integer, Optional ByRef nRecID_PH11 As Double = -1, Optional ByRef nRecID_PH15 As Double = -1) As Boolean
        Dim myComm As New SqlCommand
        myComm.CommandText = "DATA_FOFolio_Update_RecID"
        myComm.Connection = DBW
        myComm.Parameters.AddWithValue("@mvarID", nID)
        ' Omitted RecIDs are not left out: the procedure receives -1 for each one.
        myComm.Parameters.AddWithValue("@RecID_PH11", nRecID_PH11)
        myComm.Parameters.AddWithValue("@RecID_PH15", nRecID_PH15)
        myComm.CommandType = CommandType.StoredProcedure
        Try
            ' A failure shows a message and returns False; there is no transaction.
            myComm.ExecuteNonQuery()
            Update_RecID = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Update Rec ID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myComm = Nothing
    End Function
    '30.09.2011
    Public Shared Function Update_RecID_PH15_By_MaTK3(ByRef DBW As SqlConnection, ByVal sMaTK3 As String, ByRef nRecID_PH15 As Double, ByVal dNgayDau As DateTime, ByVal dNgauCuoi As DateTime, Optional ByVal Location As Integer = 0, Optional ByVal sRoomNo As String = "") As Boolean
        ' When omitted, Location goes as 0 and sRoomNo as "".
        Dim myComm As New SqlCommand
        myComm.CommandText = "DATA_FOFolio_Update_RecID15_By_MaTK3"
        myComm.Connection = DBW
        ' nRecID_PH15 is ByRef but only read.
        myComm.Parameters.AddWithValue("@mvarRecID_PH15", nRecID_PH15)
        myComm.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
        myComm.Parameters.AddWithValue("@mvarNgayCuoi", dNgauCuoi)
        myComm.Parameters.AddWithValue("@mvarMaTK3", sMaTK3)
        myComm.Parameters.AddWithValue("@mvarLocation", Location)
        myComm.Parameters.AddWithValue("@mvarSoPhong", sRoomNo)
        myComm.CommandType = CommandType.StoredProcedure
        Try
            myComm.ExecuteNonQuery()
            Update_RecID_PH15_By_MaTK3 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Update Rec ID PH15", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
        myComm = Nothing
    End Function
    '10.12.2012
    Public Shared Function Update_StatusTransferToAC_By_MaTK3(ByRef DBW As SqlConnection, ByVal sMaTK3 As String, ByVal dNgayDau As DateTime, ByVal dNgauCuoi As DateTime, Optional ByVal Location As Integer = 0) As Boolean
        ' The date range, the three-character account code and the location select the lines.
        Dim myComm As New SqlCommand
        myComm.CommandText = "DATA_FOFolio_Update_TransferAC"
        myComm.Connection = DBW
        myComm.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
        myComm.Parameters.AddWithValue("@mvarNgayCuoi", dNgauCuoi)
        myComm.Parameters.AddWithValue("@mvarMaTK3", sMaTK3)
        myComm.Parameters.AddWithValue("@mvarLocation", Location)
        myComm.CommandType = CommandType.StoredProcedure
        Try
            myComm.ExecuteNonQuery()
            Update_StatusTransferToAC_By_MaTK3 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Update Transfer AC", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
        myComm = Nothing
    End Function

    Public Shared Function Update_StatusTransferToAC_By_MaTK(ByRef DBW As SqlConnection, ByVal sMaTK As String, ByVal dNgayDau As DateTime, ByVal dNgauCuoi As DateTime, Optional ByVal Location As Integer = 0) As Boolean
        Dim myComm As New SqlCommand
        ' Takes the full account code as @mvarMaTK, where the MaTK3 version takes the
        ' three-character code as @mvarMaTK3.
        myComm.CommandText = "DATA_FOFolio_Update_TransferAC_MaTK"
        myComm.Connection = DBW
        myComm.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
        myComm.Parameters.AddWithValue("@mvarNgayCuoi", dNgauCuoi)
        myComm.Parameters.AddWithValue("@mvarMaTK", sMaTK)
        myComm.Parameters.AddWithValue("@mvarLocation", Location)
        myComm.CommandType = CommandType.StoredProcedure
        Try
            myComm.ExecuteNonQuery()
            Update_StatusTransferToAC_By_MaTK = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Update Transfer AC", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
        myComm = Nothing
    End Function
    '10.12.2012
    Public Shared Function Update_StatusTransferToAC_By_MaTK3_User(ByRef DBW As SqlConnection, ByVal sMaTK3 As String, ByVal dNgayDau As DateTime, ByVal dNgauCuoi As DateTime, ByVal nIDNguoiDung As Integer) As Boolean
        ' The same selection with the user ID in place of the location.
        Dim myComm As New SqlCommand
        myComm.CommandText = "DATA_FOFolio_Update_TransferAC_User"
        myComm.Connection = DBW
        myComm.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
        myComm.Parameters.AddWithValue("@mvarNgayCuoi", dNgauCuoi)
        myComm.Parameters.AddWithValue("@mvarMaTK3", sMaTK3)
        myComm.Parameters.AddWithValue("@mvarNguoiDung", nIDNguoiDung)

        myComm.CommandType = CommandType.StoredProcedure
        Try
            myComm.ExecuteNonQuery()
            Update_StatusTransferToAC_By_MaTK3_User = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Update Transfer AC", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
        myComm = Nothing
    End Function

    '13.01.2014
    Public Shared Function Update_RecID_PH11_By_MaTK3_By_User(ByRef DBW As SqlConnection, ByVal sMaTK3 As String, ByRef nRecID_PH11 As Double, ByVal dNgayDau As DateTime, ByVal dNgauCuoi As DateTime, ByVal nIDNguoiDung As Integer) As Boolean
        Dim myComm As New SqlCommand
        ' The PH11 counterpart of the PH15 update, selected by user instead of location and room.
        myComm.CommandText = "DATA_FOFolio_Update_RecID11_By_MaTK3_User"
        myComm.Connection = DBW
        myComm.Parameters.AddWithValue("@mvarRecID_PH11", nRecID_PH11)
        myComm.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
        myComm.Parameters.AddWithValue("@mvarNgayCuoi", dNgauCuoi)
        myComm.Parameters.AddWithValue("@mvarMaTK3", sMaTK3)
        myComm.Parameters.AddWithValue("@mvarNguoiDung", nIDNguoiDung)
        myComm.CommandType = CommandType.StoredProcedure
        Try
            myComm.ExecuteNonQuery()
            Update_RecID_PH11_By_MaTK3_By_User = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Update Rec ID PH11", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
        myComm = Nothing
    End Function
    '30.09.2011
    Public Shared Function Update_RecID_PH11_By_MaTK3(ByRef DBW As SqlConnection, ByVal sMaTK3 As String, ByRef nRecID_PH11 As Double, ByVal dNgayDau As DateTime, ByVal dNgauCuoi As DateTime, Optional ByVal Location As Integer = 0, Optional ByVal sRoomNo As String = "") As Boolean
        Dim myComm As New SqlCommand
        ' The PH11 twin of Update_RecID_PH15_By_MaTK3, with the same defaults for location and
        ' room.
        myComm.CommandText = "DATA_FOFolio_Update_RecID11_By_MaTK3"
        myComm.Connection = DBW
        myComm.Parameters.AddWithValue("@mvarRecID_PH11", nRecID_PH11)
        myComm.Parameters.AddWithValue("@mvarNgayDau", dNgayDau)
        myComm.Parameters.AddWithValue("@mvarNgayCuoi", dNgauCuoi)
        myComm.Parameters.AddWithValue("@mvarMaTK3", sMaTK3)
        myComm.Parameters.AddWithValue("@mvarLocation", Location)
        myComm.Parameters.AddWithValue("@mvarSoPhong", sRoomNo)
        myComm.CommandType = CommandType.StoredProcedure
        Try
            myComm.ExecuteNonQuery()
            Update_RecID_PH11_By_MaTK3 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Update Rec ID PH11", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
        myComm = Nothing
    End Function
    '06.10.2011
    Public Shared Function UpdateTransferToARAndDebitor(ByRef DBW As SqlConnection, ByVal bIsTranferedToAR As Boolean, ByVal nIDDebitor As Integer, ByVal nIDFolio As Integer, Optional ByVal nIDNguoiDung As Integer = 0) As Boolean
        ' Runs in its own transaction on DBW, so it fails if the caller already has a transaction
        ' open on that connection.
        Dim mtrans As SqlTransaction
        Try
            Dim myComm As New SqlCommand
            Dim myProc As String
            myProc = "DATA_FOFolio_UpdateTransferToAR"
            myComm.CommandText = myProc
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarTransferToAR", bIsTranferedToAR)
            myComm.Parameters.AddWithValue("@mvarDebitor", nIDDebitor)
            myComm.Parameters.AddWithValue("@mvarID", nIDFolio)
            myComm.Parameters.AddWithValue("@mvarNguoiDung", nIDNguoiDung)
            myComm.CommandType = CommandType.StoredProcedure

            ' The transaction starts only after the command is built; if BeginTransaction throws,
            ' mtrans is still Nothing and the Catch skips the rollback.
            mtrans = DBW.BeginTransaction()
            myComm.Transaction = mtrans

            myComm.ExecuteNonQuery()

            mtrans.Commit()
            UpdateTransferToARAndDebitor = True
        Catch ex As Exception
            If mtrans IsNot Nothing Then mtrans.Rollback()
            MessageBox.Show(ex.Message.ToString, "Update Comment", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '18.01.2014
    Public Shared Function GetFolioIDByMaTK_ParentRoot(ByRef DBW As SqlConnection, ByRef sMa As String, ByRef nParentRoot As Integer) As Integer
        ' Returns the first column of the first row. No row gives 0 through VB's conversion of
        ' Nothing. A NULL value or an error also gives 0, silently.
        Try
            Dim myComm As New SqlCommand
            Dim mstrSQL As String
            mstrSQL = "DATA_FOFolio_GetFolioID_ByMaTK_AndParentRoot"
            myComm.CommandText = mstrSQL
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarMaTK", sMa)
            myComm.Parameters.AddWithValue("@mvarParentRoot", nParentRoot)
            myComm.CommandType = CommandType.StoredProcedure
            GetFolioIDByMaTK_ParentRoot = myComm.ExecuteScalar()
        Catch ex As Exception

        End Try
    End Function

    Public Shared Function GetFolioIDByMaTK_ParentRoot(ByRef DBW As SqlConnection, ByRef sMa As String, ByRef nParentRoot As Integer, nInHouseID As Integer) As Integer
        Try
            Dim myComm As New SqlCommand
            Dim mstrSQL As String
            mstrSQL = "DATA_FOFolio_GetFolioID_ByMaTK_AndParentRoot"
            myComm.CommandText = mstrSQL
            myComm.Connection = DBW
            myComm.Parameters.AddWithValue("@mvarMaTK", sMa)
            myComm.Parameters.AddWithValue("@mvarParentRoot", nParentRoot)
            ' Adds the in-house ID to the same procedure as the overload above; the procedure must
            ' declare @mvarInHouse for this call to succeed.
            myComm.Parameters.AddWithValue("@mvarInHouse", nInHouseID)
            myComm.CommandType = CommandType.StoredProcedure
            GetFolioIDByMaTK_ParentRoot = myComm.ExecuteScalar()
        Catch ex As Exception

        End Try
    End Function

End Class
End Namespace
