' Holds one stock-transaction header (amounts, discount, service and VAT charges, guest, user,
' status) with its collection of detail lines, and moves it between the database, list views and
' an edit form. Data reaches the object through Load, LoadBySo or LoadByMa, each of which runs a
' stored procedure named after TableName and hands the reader to a GetObject overload that fills
' the fields and then loads the user, guest and detail lines. Each data method has a SqlClient
' form using DBWork and an OleDb form using ACCWork. The OleDb form is picked only by the presence
' of the IsAccess argument. Save writes the header first so that its ID can be given to every
' detail line as Parent. Delete removes the detail lines before the header.
Imports BNH_SECURYTY05
Imports BSHotelSercurity.BSHSubFunctions
Imports BFOGuest05
Imports System.Data.SqlClient
Imports DorriVan
Imports BFOInHouseRoom05.BFOInHouseRoom

''' <summary>
''' Business object for one transaction header; TableName decides which set of stored procedures it
''' uses, so one class can serve several transaction tables.
''' </summary>
Public Class BFOGiaoDichVatTu1
    Inherits FentaNor.ZENLETECBaseDataClass
    ''' <summary>
    ''' Shared across all instances and raised by both constructors, so it counts every object
    ''' created in the process.
    ''' </summary>
    Private Shared mintCount As Integer
#Region "property varibale declaration"
    ''' <summary>
    ''' Kind of charge being posted; Show passes it to the form and RoutingFromFO maps two of its
    ''' values to routing procedures.
    ''' </summary>
    Enum TypeFlagParent
        RoomCharge
        RestaurantCharge
        MiniBarCharge
        LaundryCharge
        TelephoneCharge
        OtherCharge
        OtherPostingCode
        Ticket
        Massage
        Payment
        Rebate
        LostBroken
    End Enum
    Enum TypeStatusCharge
        Charge
        FreeCharge
    End Enum
    Enum TypeStatusGiaoDich
        StatusOK
        StatusNotOK
    End Enum
    ''' <summary>
    ''' Values stored in the NightAuditorRun column; GetObject uses NotRun when the column is null.
    ''' </summary>
    Enum TypeTagNightAuditor
        NotRun
        Runned
    End Enum
    Private mvarReportFileName As String
    Private mvarStatus As TypeFlagParent
    Private mvarFreeCharge As Boolean
    Private mvarIsChangePrice As Boolean
    Public Property IsChangePrice() As Boolean
        Get
            IsChangePrice = mvarIsChangePrice
        End Get
        Set(ByVal Value As Boolean)
            mvarIsChangePrice = Value
        End Set
    End Property
    Public Property FreeCharge() As Boolean
        Get
            FreeCharge = mvarFreeCharge
        End Get
        Set(ByVal Value As Boolean)
            mvarFreeCharge = Value
        End Set
    End Property
    Public Property Status() As TypeFlagParent
        Get
            Status = mvarStatus
        End Get
        Set(ByVal Value As TypeFlagParent)
            mvarStatus = Value
        End Set
    End Property
    Public Property ReportFileName() As String
        Get
            ReportFileName = mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property
#End Region

    Private mvarID As Integer
    Private mvarParent As Integer
    ''' <summary>
    ''' 1 January 1900 serves as the "no date" value, the same value GetObject uses when the date
    ''' column is null.
    ''' </summary>
    Private mvarNgayThang As Date = New Date(1900, 1, 1)
    Private mvarSo As String = ""
    Private mvarThanhTien As Double
    Private mvarTyLeGiamTru As Double
    Private mvarSoTienGiamTru As Double
    Private mvarTongSoTien As Double
    Private mvarGhiChu As String = ""
    ''' <summary>
    ''' Created up front so GetObject and Save can use its ID without a null check.
    ''' </summary>
    Private mvarNguoiDung As New BSNguoiDung
    Private mvarCapDo As Integer
    Private mvarTGTN As New Date(1900, 1, 1)
    ''' <summary>
    ''' Created up front for the same reason; Show and GetObject set only its ID, and Load fills in
    ''' the rest.
    ''' </summary>
    Private mvarGuest As New BFOGuest
    ''' <summary>
    ''' Detail lines of this header; each constructor creates it, Save gives each line the header ID
    ''' as Parent, and Copy gives the copy a new list.
    ''' </summary>
    Private mvarColChiTiet As BFOColChiTietGiaoDichVatTu1
    ''' <summary>
    ''' When set, GetObject copies it to the detail collection's TableName before loading, so the
    ''' lines can come from a table other than the collection's default.
    ''' </summary>
    Private mvarTableNameColChiTiet As String
    Private mvarServicesCharge As Double
    Private mvarVATCharge As Double
    ''' <summary>
    ''' Kept as an Integer and converted to and from TypeTagNightAuditor by the property below, so
    ''' the enum's numbers must match the values stored in the column.
    ''' </summary>
    Private mvarNightAuditorRun As Integer
    Private mvarIsGenNoiDung As Boolean

    Public Property Guest() As BFOGuest

        Get

            Guest = mvarGuest

        End Get

        Set(ByVal Value As BFOGuest)

            mvarGuest = Value

        End Set

    End Property
    Public Property ID() As Integer

        Get

            ID = mvarID

        End Get

        Set(ByVal Value As Integer)

            mvarID = Value

        End Set

    End Property

    Public Property Parent() As Integer

        Get

            Parent = mvarParent

        End Get

        Set(ByVal Value As Integer)

            mvarParent = Value

        End Set

    End Property

    Public Property NgayThang() As Date

        Get

            NgayThang = mvarNgayThang

        End Get

        Set(ByVal Value As Date)

            mvarNgayThang = Value

        End Set

    End Property

    Public Property So() As String

        Get

            So = mvarSo

        End Get

        Set(ByVal Value As String)

            mvarSo = Value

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

    Public Property TyLeGiamTru() As Double

        Get

            TyLeGiamTru = mvarTyLeGiamTru

        End Get

        Set(ByVal Value As Double)

            mvarTyLeGiamTru = Value

        End Set

    End Property

    Public Property SoTienGiamTru() As Double

        Get

            SoTienGiamTru = mvarSoTienGiamTru

        End Get

        Set(ByVal Value As Double)

            mvarSoTienGiamTru = Value

        End Set

    End Property

    Public Property TongSoTien() As Double

        Get

            TongSoTien = mvarTongSoTien

        End Get

        Set(ByVal Value As Double)

            mvarTongSoTien = Value

        End Set

    End Property

    Public Property GhiChu() As String

        Get

            GhiChu = mvarGhiChu

        End Get

        Set(ByVal Value As String)

            mvarGhiChu = Value

        End Set

    End Property

    Public Property NguoiDung() As BSNguoiDung

        Get

            NguoiDung = mvarNguoiDung

        End Get

        Set(ByVal Value As BSNguoiDung)

            mvarNguoiDung = Value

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

    Public Property TGTN() As Date

        Get

            TGTN = mvarTGTN

        End Get

        Set(ByVal Value As Date)

            mvarTGTN = Value

        End Set

    End Property

    Public Property ColChiTiet() As BFOColChiTietGiaoDichVatTu1

        Get

            ColChiTiet = mvarColChiTiet

        End Get

        Set(ByVal Value As BFOColChiTietGiaoDichVatTu1)

            mvarColChiTiet = Value

        End Set

    End Property

    Public Property TableNameColChiTiet() As String

        Get

            TableNameColChiTiet = mvarTableNameColChiTiet

        End Get

        Set(ByVal Value As String)

            mvarTableNameColChiTiet = Value

        End Set

    End Property
    Public Property IsGenNoiDung() As Boolean
        Get

            IsGenNoiDung = mvarIsGenNoiDung

        End Get

        Set(ByVal Value As Boolean)

            mvarIsGenNoiDung = Value

        End Set
    End Property
    ''' <summary>
    ''' Converts implicitly between the enum and the Integer field: NotRun is 0 and Runned is 1.
    ''' </summary>
    Public Property NightAuditorRun() As TypeTagNightAuditor
        Get

            NightAuditorRun = mvarNightAuditorRun

        End Get

        Set(ByVal Value As TypeTagNightAuditor)

            mvarNightAuditorRun = Value

        End Set
    End Property
    Public Property ServicesCharge() As Double

        Get

            ServicesCharge = mvarServicesCharge

        End Get

        Set(ByVal Value As Double)

            mvarServicesCharge = Value

        End Set
    End Property
    Public Property VATCharge() As Double

        Get

            VATCharge = mvarVATCharge

        End Get

        Set(ByVal Value As Double)

            mvarVATCharge = Value

        End Set
    End Property
    ''' <summary>
    ''' Opens the modal edit form for this object and returns True only when the form closes with
    ''' OK; cancel or an error returns False. mObjInHouse is late-bound and must expose ID and
    ''' GuestID.
    ''' </summary>
    Public Overridable Function Show(ByVal nFlagType As TypeFlagParent, ByRef mColHangHoa As BLColVatTu1, _
    Optional ByRef mObjInHouse As Object = Nothing, _
    Optional ByRef frmCaption As String = "", Optional ByVal bIsIncludeServicesCharge As Boolean = True, Optional ByVal bIsIncludeVATTax As Boolean = True) As Boolean
        Dim frmInput As New frmGiaoDichVatTu1
        Try
            With frmInput
                If Trim(frmCaption) <> "" Then
                    .Text = frmCaption
                End If
                ' The form edits this same instance, so changes made in the form stay on the
                ' object after the dialog closes, even if it is cancelled.
                .mObject = Me
                .IsGenNoiDung = mvarIsGenNoiDung
                .ColHangHoa = mColHangHoa
                ' When an in-house record is given, this transaction is tied to it: its ID becomes
                ' Parent and its GuestID becomes the guest, before the form shows the object.
                If Not mObjInHouse Is Nothing Then
                    .mObject.Parent = mObjInHouse.ID
                    .ObjectParent = mObjInHouse
                    .mObject.Guest.ID = mObjInHouse.GuestID
                End If
                .IsChangePrice = mvarIsChangePrice
                .IsIncludeServicesCharge = bIsIncludeServicesCharge
                .IsIncludeVAT = bIsIncludeVATTax
                .FlagType = nFlagType
                ' The form receives every flag and the object before these calls, so the list
                ' headers and controls are built from the chosen charge type and its price,
                ' service and VAT settings.
                .CreateHeaderListview()
                .PrepareControls()
                .ShowObject()
                .SetStatusControls()
                .ShowDialog()
                ' Show stays at its default False for any result other than OK.
                If .DialogResult = Windows.Forms.DialogResult.OK Then
                    Show = True
                End If
                .Dispose()
            End With
            frmInput = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Show = False
        End Try
    End Function
    ''' <summary>
    ''' Fills the fields from the first row of an OleDb reader and then loads related data through
    ''' ACCWork. The IsAccess value itself is never read; it only selects this overload. The
    ''' procedure must return the columns in the order shown, from 0 to 17.
    ''' </summary>
    Private Function GetObject(ByRef myReader As OleDb.OleDbDataReader, ByRef IsAccess As Boolean) As Boolean
        Try
            ' If the reader has no row, the fields keep their current values, but the user, guest
            ' and detail loads below still run for those values.
            If myReader.Read Then
                ' IIf evaluates both branches, so GetValue runs even on a null column; it returns
                ' DBNull without throwing, and only the chosen branch is converted to the field
                ' type.
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarNgayThang = IIf(myReader.IsDBNull(2), #1/1/1900#, myReader.GetValue(2))
                mvarSo = IIf(myReader.IsDBNull(3), "", myReader.GetValue(3))
                mvarThanhTien = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                mvarTyLeGiamTru = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
                mvarSoTienGiamTru = IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6))
                mvarTongSoTien = IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7))
                mvarGhiChu = IIf(myReader.IsDBNull(8), "", myReader.GetValue(8))
                mvarNguoiDung.ID = IIf(myReader.IsDBNull(9), 0, myReader.GetValue(9))
                mvarCapDo = IIf(myReader.IsDBNull(10), 0, myReader.GetValue(10))
                mvarTGTN = IIf(myReader.IsDBNull(11), #1/1/1900#, myReader.GetValue(11))
                mvarGuest.ID = IIf(myReader.IsDBNull(12), 0, myReader.GetValue(12))
                mvarFreeCharge = IIf(myReader.IsDBNull(13), False, myReader.GetValue(13))
                mvarStatus = IIf(myReader.IsDBNull(14), TypeStatusGiaoDich.StatusOK, myReader.GetValue(14))
                mvarServicesCharge = IIf(myReader.IsDBNull(15), 0, myReader.GetValue(15))
                mvarVATCharge = IIf(myReader.IsDBNull(16), 0, myReader.GetValue(16))
                mvarNightAuditorRun = IIf(myReader.IsDBNull(17), TypeTagNightAuditor.NotRun, myReader.GetValue(17))
            End If
            ' The reader is closed before the related objects load, because those loads issue
            ' their own commands on the same connection.
            myReader.Close()
            mvarNguoiDung.ACCWork = Me.ACCWork
            mvarNguoiDung.DataIOMethod = Me.DataIOMethod
            mvarNguoiDung.Load(True)
            mvarGuest.ACCWork = Me.ACCWork
            mvarGuest.DataIOMethod = Me.DataIOMethod
            mvarGuest.Load(True)
            ' A Nothing table name leaves the detail collection on its own default table.
            If Not mvarTableNameColChiTiet Is Nothing Then
                mvarColChiTiet.TableName = mvarTableNameColChiTiet
            End If
            mvarColChiTiet.ACCWork = Me.ACCWork
            ' Details are loaded by this header's ID, so after a no-row read they belong to
            ' whatever ID the object already had.
            mvarColChiTiet.LoadByParent(mvarID, True)
            GetObject = True
        Catch ex As Exception
            If Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' SqlClient twin of the OleDb GetObject: it maps columns the same way, then loads the user,
    ''' guest and details through DBWork. It returns True unless an exception occurs, in which case
    ''' it shows the message and returns False.
    ''' </summary>
    Private Function GetObject(ByRef myReader As SqlDataReader) As Boolean
        Try
            If myReader.Read Then
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarNgayThang = IIf(myReader.IsDBNull(2), #1/1/1900#, myReader.GetValue(2))
                mvarSo = IIf(myReader.IsDBNull(3), "", myReader.GetValue(3))
                mvarThanhTien = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                mvarTyLeGiamTru = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
                mvarSoTienGiamTru = IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6))
                mvarTongSoTien = IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7))
                mvarGhiChu = IIf(myReader.IsDBNull(8), "", myReader.GetValue(8))
                mvarNguoiDung.ID = IIf(myReader.IsDBNull(9), 0, myReader.GetValue(9))
                mvarCapDo = IIf(myReader.IsDBNull(10), 0, myReader.GetValue(10))
                mvarTGTN = IIf(myReader.IsDBNull(11), #1/1/1900#, myReader.GetValue(11))
                mvarGuest.ID = IIf(myReader.IsDBNull(12), 0, myReader.GetValue(12))
                mvarFreeCharge = IIf(myReader.IsDBNull(13), False, myReader.GetValue(13))
                mvarStatus = IIf(myReader.IsDBNull(14), TypeStatusGiaoDich.StatusOK, myReader.GetValue(14))
                mvarServicesCharge = IIf(myReader.IsDBNull(15), 0, myReader.GetValue(15))
                mvarVATCharge = IIf(myReader.IsDBNull(16), 0, myReader.GetValue(16))
                mvarNightAuditorRun = IIf(myReader.IsDBNull(17), TypeTagNightAuditor.NotRun, myReader.GetValue(17))
            End If
            ' A SqlConnection without multiple active result sets allows one open reader at a
            ' time, so the reader must be closed before the user, guest and detail Load calls.
            myReader.Close()
            mvarNguoiDung.DBWork = Me.DBWork
            mvarNguoiDung.DataIOMethod = Me.DataIOMethod
            mvarNguoiDung.Load()
            mvarGuest.DBWork = Me.DBWork
            mvarGuest.DataIOMethod = Me.DataIOMethod
            mvarGuest.Load()
            If Not mvarTableNameColChiTiet Is Nothing Then
                mvarColChiTiet.TableName = mvarTableNameColChiTiet
            End If
            mvarColChiTiet.DBWork = Me.DBWork
            mvarColChiTiet.LoadByParent(mvarID)
            GetObject = True
        Catch ex As Exception
            If Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Loads the header by mvarID through the "&lt;TableName&gt;_Load" procedure on DBWork. ID must
    ''' be set before the call.
    ''' </summary>
    Public Overrides Function Load() As Boolean
        Dim myCommand As New SqlCommand
        Dim myReader As SqlDataReader
        Dim mySQL As String
        Try
            ' For example, a TableName of DATA_FOGiaoDichHangHoaMiniBar gives the procedure
            ' DATA_FOGiaoDichHangHoaMiniBar_Load.
            mySQL = TableName + "_Load"
            myCommand.CommandText = mySQL
            myCommand.Connection = Me.DBWork()
            'Add the parameters for the SelectCommand.
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader()
            ' Return False skips the Load = True below, so the caller sees failure without a
            ' second message.
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            myCommand = Nothing
            ' Errors inside GetObject are shown there and make this return False.
            Load = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' OleDb version of Load that runs the same "_Load" procedure on ACCWork. The IsAccess value is
    ''' not read.
    ''' </summary>
    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New OleDb.OleDbCommand
        Dim myReader As OleDb.OleDbDataReader
        Dim mySQL As String
        Try
            mySQL = TableName + "_Load"
            myCommand.CommandText = mySQL
            myCommand.Connection = Me.ACCWork()
            'Add the parameters for the SelectCommand.
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader
            If Not GetObject(myReader, True) Then Return False
            myReader = Nothing
            myCommand = Nothing
            Load = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Loads by the document number mvarSo instead of the ID, using "&lt;TableName&gt;_Load_BySo".
    ''' When several rows match, GetObject uses only the first one.
    ''' </summary>
    Public Function LoadBySo() As Boolean
        Dim myCommand As New SqlCommand
        Dim myReader As SqlDataReader
        Dim mySQL As String
        Try
            mySQL = TableName + "_Load_BySo"
            myCommand.CommandText = mySQL
            myCommand.Connection = Me.DBWork()
            'Add the parameters for the SelectCommand.
            myCommand.Parameters.AddWithValue("@mvarSo", mvarSo)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader()
            If Not GetObject(myReader) Then Return False
            myCommand = Nothing
            LoadBySo = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Runs the same "_Load_BySo" procedure on ACCWork with mvarSo. Unlike the other loads, its own
    ''' errors show no message and only return False.
    ''' </summary>
    Public Function LoadByMa(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New OleDb.OleDbCommand
        Dim myReader As OleDb.OleDbDataReader
        Dim mySQL As String
        Try
            mySQL = TableName + "_Load_BySo"
            myCommand.CommandText = mySQL
            myCommand.Connection = Me.ACCWork()
            'Add the parameters for the SelectCommand.
            myCommand.Parameters.AddWithValue("@mvarSo", mvarSo)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader()
            If Not GetObject(myReader, True) Then Return False
            myCommand = Nothing
            LoadByMa = True
        Catch
            ' Errors raised inside GetObject have already been shown there; this branch covers
            ' only failures in building or running the command.
            LoadByMa = False
        End Try
    End Function
    ''' <summary>
    ''' Inserts the header when mvarID is 0 and updates it otherwise, then saves every detail line
    ''' under the header ID. Parameter setup happens outside the Try, so an exception there reaches
    ''' the caller instead of a message box.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Dim myCommand As New SqlClient.SqlCommand
        ' On insert, @mvarID is an output parameter that the procedure fills with the new key; on
        ' update it selects the row.
        If mvarID = 0 Then
            myCommand.CommandText = Me.TableName + "_Insert"
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandText = Me.TableName + "_Update"
        End If
        ' SqlClient matches stored-procedure parameters by name, so the order of the AddWithValue
        ' calls below does not matter here.
        myCommand.Connection = Me.DBWork()
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        myCommand.Parameters.AddWithValue("@mvarNgayThang", mvarNgayThang)
        myCommand.Parameters.AddWithValue("@mvarSo", mvarSo)
        myCommand.Parameters.AddWithValue("@mvarThanhTien", mvarThanhTien)
        myCommand.Parameters.AddWithValue("@mvarTyLeGiamTru", mvarTyLeGiamTru)
        myCommand.Parameters.AddWithValue("@mvarSoTienGiamTru", mvarSoTienGiamTru)
        myCommand.Parameters.AddWithValue("@mvarTongSoTien", mvarTongSoTien)
        myCommand.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        myCommand.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        myCommand.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        ' The entry time is replaced with the server's time before each SQL save, so the stored
        ' time comes from the database server and not from the workstation clock.
        Call GetServeDate(mvarTGTN, Me.DBWork)
        myCommand.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        myCommand.Parameters.AddWithValue("@mvarGuest", mvarGuest.ID)
        myCommand.Parameters.AddWithValue("@mvarFreeCharge", mvarFreeCharge)
        myCommand.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        myCommand.Parameters.AddWithValue("@mvarServicesCharge", mvarServicesCharge)
        myCommand.Parameters.AddWithValue("@mvarVATCharge", mvarVATCharge)
        myCommand.Parameters.AddWithValue("@mvarNightAuditorRun", mvarNightAuditorRun)
        ' The header is written before any detail line, because each line needs the header's final
        ' ID as its Parent.
        Try
            myCommand.ExecuteNonQuery()
            ' After an insert, the output parameter holds the new ID. For example, an ID of 0
            ' before the call and 125 after it gives every detail line Parent = 125.
            If mvarID = 0 Then
                mvarID = myCommand.Parameters("@mvarID").Value
            End If
            ' Each line receives this object's connection and data method before saving, so lines
            ' created elsewhere still write through the same DBWork.
            For Each mBFOChiTietGiaoDichVatTu1 As BFOChiTietGiaoDichVatTu1 In mvarColChiTiet
                mBFOChiTietGiaoDichVatTu1.DBWork = Me.DBWork
                mBFOChiTietGiaoDichVatTu1.DataIOMethod = Me.DataIOMethod
                mBFOChiTietGiaoDichVatTu1.Parent = mvarID
                mBFOChiTietGiaoDichVatTu1.Save()
            Next
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        myCommand = Nothing
    End Function
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New OleDb.OleDbCommand
        ' OleDb passes stored-procedure parameters by position, not by name, so the order of the
        ' AddWithValue calls must match the procedure's parameter list. The update therefore adds
        ' @mvarID first.
        If mvarID = 0 Then
            myCommand.CommandText = Me.TableName + "_Insert"
        Else
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandText = Me.TableName + "_Update"
        End If
        myCommand.Connection = Me.ACCWork
        myCommand.CommandType = CommandType.StoredProcedure
        ' This path sends mvarTGTN as it stands, without the server-time refresh used by the SQL
        ' Save.
        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        myCommand.Parameters.AddWithValue("@mvarNgayThang", mvarNgayThang)
        myCommand.Parameters.AddWithValue("@mvarSo", mvarSo)
        myCommand.Parameters.AddWithValue("@mvarThanhTien", mvarThanhTien)
        myCommand.Parameters.AddWithValue("@mvarTyLeGiamTru", mvarTyLeGiamTru)
        myCommand.Parameters.AddWithValue("@mvarSoTienGiamTru", mvarSoTienGiamTru)
        myCommand.Parameters.AddWithValue("@mvarTongSoTien", mvarTongSoTien)
        myCommand.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        myCommand.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        myCommand.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        myCommand.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        myCommand.Parameters.AddWithValue("@mvarGuest", mvarGuest.ID)
        myCommand.Parameters.AddWithValue("@mvarFreeCharge", mvarFreeCharge)
        myCommand.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        myCommand.Parameters.AddWithValue("@mvarServicesCharge", mvarServicesCharge)
        myCommand.Parameters.AddWithValue("@mvarVATCharge", mvarVATCharge)
        myCommand.Parameters.AddWithValue("@mvarNightAuditorRun", mvarNightAuditorRun)
        Try
            myCommand.ExecuteNonQuery()
            ' @@IDENTITY returns the last identity value created on this connection, so it must
            ' run on the same ACCWork connection right after the insert.
            If mvarID = 0 Then
                Dim myCommand2 As New OleDb.OleDbCommand
                myCommand2.Connection = Me.ACCWork
                ' If this query fails, the message is shown and mvarID keeps its previous value
                ' for the detail loop below.
                myCommand2.CommandText = "SELECT @@IDENTITY "
                Try
                    mvarID = myCommand2.ExecuteScalar
                    myCommand2 = Nothing
                Catch oExp As Exception
                    myCommand2 = Nothing
                    MessageBox.Show(oExp.Message.ToString & _
                        "Can't get object's ID after inserted to database", Title, _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
            ' Detail lines receive the header ID as Parent and save through their own OleDb path.
            For Each mBFOChiTietGiaoDichVatTu1 As BFOChiTietGiaoDichVatTu1 In mvarColChiTiet
                mBFOChiTietGiaoDichVatTu1.Parent = mvarID
                mBFOChiTietGiaoDichVatTu1.Save(True)
            Next
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        myCommand = Nothing
    End Function
    ''' <summary>
    ''' A default object works on DATA_FOGiaoDichHangHoaMiniBar and starts with an empty detail
    ''' collection.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mintCount += 1
        TableName = "DATA_FOGiaoDichHangHoaMiniBar"
        mvarColChiTiet = New BFOColChiTietGiaoDichVatTu1
    End Sub
    ''' <summary>
    ''' Lets the same class serve another transaction table; the table passed in replaces the
    ''' default name.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        MyBase.New()
        mintCount += 1
        TableName = "DATA_FOGiaoDichHangHoaMiniBar"
        TableName = Table
        mvarColChiTiet = New BFOColChiTietGiaoDichVatTu1
    End Sub
    ''' <summary>
    ''' Shows this object in a ListView row and stores the object in the row's Tag. Lv may be a
    ''' ListView, which gets a new row appended, or an existing ListViewItem, which is overwritten.
    ''' Returns False after showing a message if anything fails.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object) As Boolean
        Try
            Dim lIt As ListViewItem
            Dim lListView As ListView
            Dim lCount As Integer
            Dim nCol As Integer
            ' Any other type is cast to ListViewItem, so passing an object of another type raises
            ' an error that the Catch turns into a message.
            If TypeOf Lv Is ListView Then
                lListView = Lv
                lIt = lListView.Items.Add("")
                nCol = lListView.Columns.Count
                ' Adds one blank sub-item per column so that the SubItems indexes used below
                ' exist. An existing item passed in must already have them.
                For lCount = 1 To nCol
                    lIt.SubItems.Add("")
                Next
            Else
                lIt = Lv
            End If
            With lIt
                .Tag = Me
                ' The layout depends on the column count. With 5 columns, or more than 6, no case
                ' matches and the row keeps only its Tag and blank text.
                Select Case lIt.ListView.Columns.Count
                    Case 1
                        .Text = mvarNgayThang
                    Case 2
                        .Text = mvarNgayThang
                        .SubItems(1).Text = mvarSo
                    Case 3
                        .Text = mvarNgayThang
                        .SubItems(1).Text = mvarSo
                        .SubItems(2).Text = mvarTongSoTien
                    Case 4
                        .Text = mvarNgayThang
                        .SubItems(1).Text = mvarSo
                        .SubItems(2).Text = mvarTongSoTien
                        .SubItems(3).Text = mvarGhiChu
                    ' For example, a total of 1234567.5 is shown as "1,234,567.50". The room
                    ' number is looked up from Parent through DBWork, so the SQL connection must
                    ' be open even when the object was loaded from Access.
                    Case 6
                        .Text = mvarNgayThang
                        .SubItems(1).Text = mvarSo
                        .SubItems(2).Text = GetRoomNumber(Me.DBWork, mvarParent)
                        .SubItems(3).Text = mvarGuest.FullName
                        .SubItems(4).Text = mvarTongSoTien.ToString("###,###,###,##0.00")
                        .SubItems(5).Text = mvarNguoiDung.UserName.Trim
                End Select
            End With
            lIt = Nothing
            lListView = Nothing
            ShowToListView = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same layouts as the first overload, but rewrites the existing row at index nPos (zero-based)
    ''' instead of appending one. An index outside the range raises an error, which is shown as a
    ''' message.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Try
            Dim lIt As ListViewItem
            Dim lListView As ListView
            If TypeOf Lv Is ListView Then
                lListView = Lv
                ' No sub-items are added here, so the row at nPos must already have enough of them
                ' for the chosen layout.
                lIt = lListView.Items(nPos)
            Else
                lIt = Lv
            End If
            With lIt
                .Tag = Me
                Select Case lIt.ListView.Columns.Count
                    Case 1
                        .Text = mvarNgayThang
                    Case 2
                        .Text = mvarNgayThang
                        .SubItems(1).Text = mvarSo
                    Case 3
                        .Text = mvarNgayThang
                        .SubItems(1).Text = mvarSo
                        .SubItems(2).Text = mvarTongSoTien
                    Case 4
                        .Text = mvarNgayThang
                        .SubItems(1).Text = mvarSo
                        .SubItems(2).Text = mvarTongSoTien
                        .SubItems(3).Text = mvarGhiChu
                    Case 6
                        .Text = mvarNgayThang
                        .SubItems(1).Text = mvarSo
                        .SubItems(2).Text = GetRoomNumber(Me.DBWork, mvarParent)
                        .SubItems(3).Text = mvarGuest.FullName
                        .SubItems(4).Text = mvarTongSoTien.ToString("###,###,###,##0.00")
                        .SubItems(5).Text = mvarNguoiDung.UserName.Trim
                End Select
            End With
            lIt = Nothing
            lListView = Nothing
            ShowToListView = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Returns a new header with ID 0 and new detail lines copied from this one. When IsSave is
    ''' True, it saves the copy at once through SQL, or through OleDb when IsAccess is True.
    ''' </summary>
    Public Function Copy(Optional ByVal IsAccess As Boolean = False, Optional ByVal IsSave As Boolean = False) As BFOGiaoDichVatTu1
        Try
            Copy = New BFOGiaoDichVatTu1
            ' MemberwiseClone makes a shallow copy, so the copy shares the same Guest and
            ' NguoiDung objects with this one; changing either of those on the copy also changes
            ' this object.
            Copy = CType(Me.MemberwiseClone(), BFOGiaoDichVatTu1)
            ' An ID of 0 makes the copy's next Save insert a new header instead of updating this
            ' one.
            Copy.ID = 0
            ' The copy gets its own list of new lines (ID 0, Parent 0), so the next Save inserts
            ' them and links them to the new header ID, and this record keeps its own lines.
            Copy.ColChiTiet = New BFOColChiTietGiaoDichVatTu1(mvarColChiTiet.TableName)
            ' Only the listed fields are copied to each new line, so the line's own ID and Parent
            ' stay at their defaults and are set when the copy is saved.
            For Each oFrom As BFOChiTietGiaoDichVatTu1 In mvarColChiTiet
                Dim oBFOChiTiet As New BFOChiTietGiaoDichVatTu1(oFrom.TableName)
                oBFOChiTiet.DBWork = oFrom.DBWork
                oBFOChiTiet.ACCWork = oFrom.ACCWork
                oBFOChiTiet.DataIOMethod = oFrom.DataIOMethod
                oBFOChiTiet.Title = oFrom.Title
                oBFOChiTiet.HangHoa = oFrom.HangHoa
                oBFOChiTiet.SoLuong = oFrom.SoLuong
                oBFOChiTiet.DonGia = oFrom.DonGia
                oBFOChiTiet.ThanhTien = oFrom.ThanhTien
                oBFOChiTiet.Status = oFrom.Status
                oBFOChiTiet.IsChangePrice = oFrom.IsChangePrice
                Copy.ColChiTiet.Add(oBFOChiTiet)
            Next
            ' The copy is returned even when IsSave is False, and the caller decides when to store
            ' it.
            If IsSave Then
                If Not IsAccess Then
                    Copy.Save()
                Else
                    Copy.Save(True)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Deletes the detail lines and then the header through SqlClient. An object that was never
    ''' saved (ID 0) returns True without touching the database.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim myCommand As New SqlCommand
        If mvarID = 0 Then
            Return True
        End If
        ' DeleteByParent removes the lines by parent key, so a single call on the first line is
        ' enough; the loop exits after it. With no loaded lines, no detail delete runs.
        For Each mBFOChiTietGiaoDichVatTu1 As BFOChiTietGiaoDichVatTu1 In mvarColChiTiet
            mBFOChiTietGiaoDichVatTu1.DeleteByParent()
            Exit For
        Next

        ' The header goes after its lines, so no detail rows are left pointing at a removed
        ' header. An error here shows a message and leaves the result False.
        myCommand = New SqlCommand
        myCommand.CommandText = Me.TableName + "_Delete"
        myCommand.Connection = Me.DBWork()
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            myCommand.ExecuteNonQuery()
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
        myCommand = Nothing
    End Function
    ''' <summary>
    ''' OleDb version of Delete, with the same order: detail lines first through their OleDb
    ''' DeleteByParent, then the header by ID.
    ''' </summary>
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New OleDb.OleDbCommand
        If mvarID = 0 Then
            Return True
        End If
        For Each mBFOChiTietGiaoDichVatTu1 As BFOChiTietGiaoDichVatTu1 In mvarColChiTiet
            mBFOChiTietGiaoDichVatTu1.DeleteByParent(True)
            Exit For
        Next
        myCommand = New OleDb.OleDbCommand
        myCommand.CommandText = Me.TableName + "_Delete"
        myCommand.Connection = Me.ACCWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            myCommand.ExecuteNonQuery()
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete = False
        End Try
        myCommand = Nothing
    End Function
    ''' <summary>
    ''' Runs "&lt;TableName&gt;_Delete_ByParent" with mvarParent, removing every row of this table
    ''' that shares this object's Parent. An object with ID 0 returns True without running it.
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        Dim myCommand As New SqlCommand
        ' The guard tests this object's own ID, while the delete itself is keyed on Parent.
        If mvarID = 0 Then
            Return True
        End If
        myCommand = New SqlCommand
        myCommand.CommandText = Me.TableName + "_Delete_ByParent"
        myCommand.Connection = Me.DBWork()
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        Try
            myCommand.ExecuteNonQuery()
            DeleteByParent = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
        myCommand = Nothing
    End Function
    ''' <summary>
    ''' OleDb form of DeleteByParent with the same ID check and Parent key, returning False after
    ''' showing the error.
    ''' </summary>
    Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New OleDb.OleDbCommand
        If mvarID = 0 Then
            Return True
        End If
        myCommand = New OleDb.OleDbCommand
        myCommand.CommandText = Me.TableName + "_Delete_ByParent"
        myCommand.Connection = Me.ACCWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        Try
            myCommand.ExecuteNonQuery()
            DeleteByParent = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeleteByParent = False
        End Try
        myCommand = Nothing
    End Function
    ''' <summary>
    ''' Runs a routing procedure on the given SQL connection, passing the transaction ID, the new
    ''' in-house record as its parent, and the user who performs the move. Returns False after
    ''' showing an error message.
    ''' </summary>
    Public Shared Function RoutingFromFO(ByVal nFlagType As BFOGiaoDichVatTu1.TypeFlagParent, ByRef DBW As SqlConnection, _
    ByRef nID As Integer, ByRef nNewInHouse As Integer, ByRef nIDNguoiDung As Integer) As Boolean
        Dim mySQL As String
        Try
            Dim myCommand As New SqlCommand
            ' Only MiniBarCharge and OtherCharge select a procedure; each names its own table's
            ' routing procedure.
            Select Case nFlagType
                Case BFOGiaoDichVatTu1.TypeFlagParent.MiniBarCharge
                    mySQL = "DATA_GiaoDichHangHoaMiniBar_RoutingFromFO"
                Case BFOGiaoDichVatTu1.TypeFlagParent.OtherCharge
                    mySQL = "DATA_GiaoDichHangHoaDichVuKhac_RoutingFromFO"
            End Select
            myCommand.CommandText = mySQL
            myCommand.Connection = DBW
            myCommand.Parameters.AddWithValue("@mvarID", nID)
            myCommand.Parameters.AddWithValue("@mvarParent", nNewInHouse)
            myCommand.Parameters.AddWithValue("@mvarNguoiDung", nIDNguoiDung)
            myCommand.CommandType = CommandType.StoredProcedure
            ' The procedure does all the work in the database; no field of any instance is
            ' changed, because this method is Shared.
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Rounting Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Class
