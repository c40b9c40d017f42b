' Maps one ticket sale record between its fields and a database table, using either a SqlClient
' connection (DBWork) or an OleDb connection (ACCWork) depending on which overload is called. Most
' database calls go through a stored procedure named TableName plus a suffix such as _Load,
' _Insert, _Update, _Delete or _Delete_ByParent; the status update uses a fixed procedure name
' instead. Load runs the procedure and hands the reader to GetObject, which copies the columns by
' position, closes the reader and then loads the two linked user objects on the same connection.
' Save sends every field as a parameter and chooses insert or update by whether ID is 0. On the
' SqlClient path it also wraps the write in a transaction and then writes an audit record when
' IsSpyAction is set. ID must be set before Load, Delete or UpdateStatus, and Parent must be set
' before DeleteByParent.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports BSHotelSercurity.BSHSubFunctions
''' <summary>
''' DBWork, ACCWork and DataIOMethod are reached through Me, so they come from the base class; this
''' class only reads them and hands them on to the objects it loads or saves.
''' </summary>
Public Class BFOTicketSales
    Inherits FentaNor.ZENLETECBaseDataClass
#Region " Read Only Property "
    ''' <summary>
    ''' Shared across all instances: it counts how many objects the constructors have made in this
    ''' process, and each constructor increments it.
    ''' </summary>
    Private Shared mvarCount As Integer
    ''' <summary>
    ''' This instance's creation number, copied from mvarCount at construction; for example, the
    ''' third object created gets 3. It has no tie to the database ID.
    ''' </summary>
    Private mvarCountMe As Integer
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get
    End Property
#End Region

#Region " MEMBER VARIABLE "
    ''' <summary>
    ''' Defaults to True, so Save and UpdateStatus on the SqlClient path write an audit record
    ''' unless a caller clears this first. The OleDb Save never writes one.
    ''' </summary>
    Private mvarIsSpyAction As Boolean = True
    'Là biến dùng để hỗ trợ tìm khi Paging
    Private mvarReportFileName As String
    '
    Private mvarID As Integer
    ''' <summary>
    ''' Key of the owning record. DeleteByParent removes all rows carrying this value, and a value
    ''' of 0 makes it a no-op.
    ''' </summary>
    Private mvarParent As Integer
    ''' <summary>
    ''' 1/1/1900 serves as the empty date here. The constructors set it, and GetObject writes it
    ''' back for a null column, so a null date that is read and then saved is stored as 1/1/1900,
    ''' not as null.
    ''' </summary>
    Private mvarNgayThang As Date = #1/1/1900#
    ''' <summary>
    ''' Strings start as empty rather than Nothing so FullSeri can call Trim on them without a null
    ''' check; GetObject also maps null string columns to empty.
    ''' </summary>
    Private mvarSeri As String = ""
    Private mvarSeriNumber As String = ""
    Private mvarLocation As Integer
    Private mvarDienGiai As String = ""
    ''' <summary>
    ''' None of the amount and rate fields below is computed in this class; they are stored and
    ''' saved exactly as callers set them.
    ''' </summary>
    Private mvarGiaTri As Double
    Private mvarTyLeGiamGia As Double
    Private mvarGiaTriGiamGia As Double
    Private mvarVATValue As Double
    Private mvarServiceCharge As Double
    Private mvarSpecialTAXRate As Double
    Private mvarSpecialTaxValue As Double
    Private mvarOtherRate As Double
    Private mvarOtherValue As Double
    Private mvarTips As Double
    Private mvarGiaTriThucThu As Double
    Private mvarHinhThucThanhToan As Integer
    Private mvarGiaTriThucThu_VND As Double
    Private mvarTyGia As Double
    Private mvarNguoiPhucVu As String = ""
    Private mvarGhiChu As String = ""
    Private mvarNguoiDung As New BNH_SECURYTY05.BSNguoiDung
    ''' <summary>
    ''' Handed to GetServeDate on every Save before it is bound.
    ''' </summary>
    Private mvarTGTN As Date = #1/1/1900#
    Private mvarCapDo As Integer
    Private mvarNguoiDung2 As New BNH_SECURYTY05.BSNguoiDung
    ''' <summary>
    ''' Handed to GetServeDate only on insert; an update saves whatever value was loaded or set.
    ''' </summary>
    Private mvarTGTN2 As Date = #1/1/1900#
    '
    Private mvarStatus As TypeStatus
    Enum TypeStatus
        Active = 0
        Deactive = 1
    End Enum
    '
    Private mvarStatusRecord As Integer
    Private mvarFlagType As Integer
    '
    Private mvarStore1 As Double
    Private mvarStore2 As Integer
    Private mvarTimeIn As Date = #1/1/1900#
    Private mvarTimeOut As Date = #1/1/1900#
    Private mvarLoaiVe As Integer
    Private mvarInHouse As Integer
#End Region
    
#Region " PUBLIC PROPERTIES "
    Public Property VATValue() As Double
        Get
            VATValue = mvarVATValue
        End Get
        Set(ByVal Value As Double)
            mvarVATValue = Value
        End Set
    End Property
    Public Property ServiceCharge() As Double
        Get
            ServiceCharge = mvarServiceCharge
        End Get
        Set(ByVal Value As Double)
            mvarServiceCharge = Value
        End Set
    End Property
    Public Property SpecialTAXRate() As Double
        Get
            SpecialTAXRate = mvarSpecialTAXRate
        End Get
        Set(ByVal Value As Double)
            mvarSpecialTAXRate = Value
        End Set
    End Property
    Public Property SpecialTaxValue() As Double
        Get
            SpecialTaxValue = mvarSpecialTaxValue
        End Get
        Set(ByVal Value As Double)
            mvarSpecialTaxValue = Value
        End Set
    End Property
    Public Property OtherRate() As Double
        Get
            OtherRate = mvarOtherRate
        End Get
        Set(ByVal Value As Double)
            mvarOtherRate = Value
        End Set
    End Property
    Public Property OtherValue() As Double
        Get
            OtherValue = mvarOtherValue
        End Get
        Set(ByVal Value As Double)
            mvarOtherValue = Value
        End Set
    End Property
    Public Property Tips() As Double
        Get
            Tips = mvarTips
        End Get
        Set(ByVal Value As Double)
            mvarTips = Value
        End Set
    End Property
    Public Property GiaTriThucThu() As Double
        Get
            GiaTriThucThu = mvarGiaTriThucThu
        End Get
        Set(ByVal Value As Double)
            mvarGiaTriThucThu = Value
        End Set
    End Property
    Public Property HinhThucThanhToan() As Integer
        Get
            HinhThucThanhToan = mvarHinhThucThanhToan
        End Get
        Set(ByVal Value As Integer)
            mvarHinhThucThanhToan = Value
        End Set
    End Property
    Public Property GiaTriThucThu_VND() As Double
        Get
            GiaTriThucThu_VND = mvarGiaTriThucThu_VND
        End Get
        Set(ByVal Value As Double)
            mvarGiaTriThucThu_VND = Value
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
    Public Property NguoiPhucVu() As String
        Get
            NguoiPhucVu = mvarNguoiPhucVu
        End Get
        Set(ByVal Value As String)
            mvarNguoiPhucVu = Value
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
    ''' <summary>
    ''' The setter replaces the whole user object, so GetObject later writes the loaded ID into
    ''' whichever object is assigned at that time.
    ''' </summary>
    Public Property NguoiDung() As BNH_SECURYTY05.BSNguoiDung
        Get
            NguoiDung = mvarNguoiDung
        End Get
        Set(ByVal Value As BNH_SECURYTY05.BSNguoiDung)
            mvarNguoiDung = Value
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
    Public Property CapDo() As Integer
        Get
            CapDo = mvarCapDo
        End Get
        Set(ByVal Value As Integer)
            mvarCapDo = Value
        End Set
    End Property
    Public Property NguoiDung2() As BNH_SECURYTY05.BSNguoiDung
        Get
            NguoiDung2 = mvarNguoiDung2
        End Get
        Set(ByVal Value As BNH_SECURYTY05.BSNguoiDung)
            mvarNguoiDung2 = Value
        End Set
    End Property
    Public Property TGTN2() As Date
        Get
            TGTN2 = mvarTGTN2
        End Get
        Set(ByVal Value As Date)
            mvarTGTN2 = Value
        End Set
    End Property
    Public Property Status() As TypeStatus
        Get
            Status = mvarStatus
        End Get
        Set(ByVal Value As TypeStatus)
            mvarStatus = Value
        End Set
    End Property
    Public Property StatusRecord() As Integer
        Get
            StatusRecord = mvarStatusRecord
        End Get
        Set(ByVal Value As Integer)
            mvarStatusRecord = Value
        End Set
    End Property
    Public Property FlagType() As Integer
        Get
            FlagType = mvarFlagType
        End Get
        Set(ByVal Value As Integer)
            mvarFlagType = Value
        End Set
    End Property
    Public Property Store1() As Double
        Get
            Store1 = mvarStore1
        End Get
        Set(ByVal Value As Double)
            mvarStore1 = Value
        End Set
    End Property
    Public Property Store2() As Integer
        Get
            Store2 = mvarStore2
        End Get
        Set(ByVal Value As Integer)
            mvarStore2 = Value
        End Set
    End Property
#Region "Internal Property"
    Public Property IsSpyAction() As Boolean
        Get
            IsSpyAction = mvarIsSpyAction
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSpyAction = Value
        End Set
    End Property
    '
    ' Là thuộc tính hỗ trợ tìm khi Paging
    '
    Public Property ReportFileName() As String
        Get
            ReportFileName = mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property
#End Region
    '
    Public Property InHouse() As Integer
        Get
            InHouse = mvarInHouse
        End Get
        Set(ByVal Value As Integer)
            mvarInHouse = Value
        End Set
    End Property
    Public Property LoaiVe() As Integer
        Get
            LoaiVe = mvarLoaiVe
        End Get
        Set(ByVal Value As Integer)
            mvarLoaiVe = Value
        End Set
    End Property
    Public Property TimeOut() As Date
        Get
            TimeOut = mvarTimeOut
        End Get
        Set(ByVal Value As Date)
            mvarTimeOut = Value
        End Set
    End Property
    Public Property TimeIn() As Date
        Get
            TimeIn = mvarTimeIn
        End Get
        Set(ByVal Value As Date)
            mvarTimeIn = Value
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
    Public Property Seri() As String
        Get
            Seri = mvarSeri
        End Get
        Set(ByVal Value As String)
            mvarSeri = Value
        End Set
    End Property
    Public Property SeriNumber() As String
        Get
            SeriNumber = mvarSeriNumber
        End Get
        Set(ByVal Value As String)
            mvarSeriNumber = Value
        End Set
    End Property
    Public Property Location() As Integer
        Get
            Location = mvarLocation
        End Get
        Set(ByVal Value As Integer)
            mvarLocation = Value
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
    Public Property GiaTri() As Double
        Get
            GiaTri = mvarGiaTri
        End Get
        Set(ByVal Value As Double)
            mvarGiaTri = Value
        End Set
    End Property
    Public Property TyLeGiamGia() As Double
        Get
            TyLeGiamGia = mvarTyLeGiamGia
        End Get
        Set(ByVal Value As Double)
            mvarTyLeGiamGia = Value
        End Set
    End Property
    Public Property GiaTriGiamGia() As Double
        Get
            GiaTriGiamGia = mvarGiaTriGiamGia
        End Get
        Set(ByVal Value As Double)
            mvarGiaTriGiamGia = Value
        End Set
    End Property
#End Region

#Region " FUNCTION "
    ''' <summary>
    ''' Copies the first row of an OleDb reader into the fields by column position 0 to 36, so the
    ''' Load procedure's select list must keep this order. The reader is closed whether or not a row
    ''' came back, and then both user objects are loaded through ACCWork. Returns True when no
    ''' exception occurs, including when no row was read, in which case the fields keep their
    ''' previous values. On error it closes the reader, shows a message and returns False.
    ''' </summary>
    Private Function GetObject(ByRef myReader As System.Data.OleDb.OleDbDataReader, ByRef IsAccess As Boolean) As Boolean
        Try
            If myReader.Read Then
                ' IIf evaluates both branches, so GetValue runs even for a null column. The result
                ' is an Object that is implicitly converted to each field's type, so a column that
                ' does not convert throws and ends up in the Catch.
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarNgayThang = IIf(myReader.IsDBNull(2), #1/1/1900#, myReader.GetValue(2))
                mvarSeri = IIf(myReader.IsDBNull(3), "", myReader.GetValue(3))
                mvarSeriNumber = IIf(myReader.IsDBNull(4), "", myReader.GetValue(4))
                mvarLocation = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
                mvarDienGiai = IIf(myReader.IsDBNull(6), "", myReader.GetValue(6))
                mvarGiaTri = IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7))
                mvarTyLeGiamGia = IIf(myReader.IsDBNull(8), 0, myReader.GetValue(8))
                mvarGiaTriGiamGia = IIf(myReader.IsDBNull(9), 0, myReader.GetValue(9))

                mvarVATValue = IIf(myReader.IsDBNull(10), 0, myReader.GetValue(10))
                mvarServiceCharge = IIf(myReader.IsDBNull(11), 0, myReader.GetValue(11))
                mvarSpecialTAXRate = IIf(myReader.IsDBNull(12), 0, myReader.GetValue(12))
                mvarSpecialTaxValue = IIf(myReader.IsDBNull(13), 0, myReader.GetValue(13))
                mvarOtherRate = IIf(myReader.IsDBNull(14), 0, myReader.GetValue(14))
                mvarOtherValue = IIf(myReader.IsDBNull(15), 0, myReader.GetValue(15))
                mvarTips = IIf(myReader.IsDBNull(16), 0, myReader.GetValue(16))
                mvarGiaTriThucThu = IIf(myReader.IsDBNull(17), 0, myReader.GetValue(17))
                mvarHinhThucThanhToan = IIf(myReader.IsDBNull(18), 0, myReader.GetValue(18))
                mvarGiaTriThucThu_VND = IIf(myReader.IsDBNull(19), 0, myReader.GetValue(19))
                mvarTyGia = IIf(myReader.IsDBNull(20), 0, myReader.GetValue(20))
                mvarNguoiPhucVu = IIf(myReader.IsDBNull(21), "", myReader.GetValue(21))
                mvarGhiChu = IIf(myReader.IsDBNull(22), "", myReader.GetValue(22))
                ' Only the user's ID comes from the row; the rest of the user is filled by the
                ' Load calls after the reader is closed.
                mvarNguoiDung.ID = IIf(myReader.IsDBNull(23), 0, myReader.GetValue(23))
                mvarTGTN = IIf(myReader.IsDBNull(24), #1/1/1900#, myReader.GetValue(24))
                mvarCapDo = IIf(myReader.IsDBNull(25), 0, myReader.GetValue(25))
                mvarNguoiDung2.ID = IIf(myReader.IsDBNull(26), 0, myReader.GetValue(26))
                mvarTGTN2 = IIf(myReader.IsDBNull(27), #1/1/1900#, myReader.GetValue(27))
                mvarStatus = IIf(myReader.IsDBNull(28), 0, myReader.GetValue(28))
                mvarStatusRecord = IIf(myReader.IsDBNull(29), 0, myReader.GetValue(29))
                mvarFlagType = IIf(myReader.IsDBNull(30), 0, myReader.GetValue(30))

                mvarStore1 = IIf(myReader.IsDBNull(31), 0, myReader.GetValue(31))
                mvarStore2 = IIf(myReader.IsDBNull(32), 0, myReader.GetValue(32))
                mvarTimeIn = IIf(myReader.IsDBNull(33), #1/1/1900#, myReader.GetValue(33))
                mvarTimeOut = IIf(myReader.IsDBNull(34), #1/1/1900#, myReader.GetValue(34))

                mvarLoaiVe = IIf(myReader.IsDBNull(35), 0, myReader.GetValue(35))
                mvarInHouse = IIf(myReader.IsDBNull(36), 0, myReader.GetValue(36))
            End If

            ' The reader must be closed before the user Load calls run, because those calls issue
            ' their own commands on the same connection.
            myReader.Close()

            'Gọi hàm load thông tin nhân viên mua
            mvarNguoiDung.ACCWork = Me.ACCWork
            mvarNguoiDung.DataIOMethod = Me.DataIOMethod
            ' Runs even when no row was read, using whatever ID the user object held before.
            mvarNguoiDung.Load(True)
            'Gọi hàm load thông tin nhân viên thu
            mvarNguoiDung2.ACCWork = Me.ACCWork
            mvarNguoiDung2.DataIOMethod = Me.DataIOMethod
            mvarNguoiDung2.Load(True)

            Return True
        Catch ex As Exception
            ' The reader may already be closed if the failure came from one of the user Load
            ' calls.
            If Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same column mapping as the OleDb overload, but the users are loaded through DBWork with
    ''' their parameterless Load.
    ''' </summary>
    Private Function GetObject(ByRef myReader As System.Data.SqlClient.SqlDataReader) As Boolean
        Try
            If myReader.Read Then
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarNgayThang = IIf(myReader.IsDBNull(2), #1/1/1900#, myReader.GetValue(2))
                mvarSeri = IIf(myReader.IsDBNull(3), "", myReader.GetValue(3))
                mvarSeriNumber = IIf(myReader.IsDBNull(4), "", myReader.GetValue(4))
                mvarLocation = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
                mvarDienGiai = IIf(myReader.IsDBNull(6), "", myReader.GetValue(6))
                mvarGiaTri = IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7))
                mvarTyLeGiamGia = IIf(myReader.IsDBNull(8), 0, myReader.GetValue(8))
                mvarGiaTriGiamGia = IIf(myReader.IsDBNull(9), 0, myReader.GetValue(9))

                mvarVATValue = IIf(myReader.IsDBNull(10), 0, myReader.GetValue(10))
                mvarServiceCharge = IIf(myReader.IsDBNull(11), 0, myReader.GetValue(11))
                mvarSpecialTAXRate = IIf(myReader.IsDBNull(12), 0, myReader.GetValue(12))
                mvarSpecialTaxValue = IIf(myReader.IsDBNull(13), 0, myReader.GetValue(13))
                mvarOtherRate = IIf(myReader.IsDBNull(14), 0, myReader.GetValue(14))
                mvarOtherValue = IIf(myReader.IsDBNull(15), 0, myReader.GetValue(15))
                mvarTips = IIf(myReader.IsDBNull(16), 0, myReader.GetValue(16))
                mvarGiaTriThucThu = IIf(myReader.IsDBNull(17), 0, myReader.GetValue(17))
                mvarHinhThucThanhToan = IIf(myReader.IsDBNull(18), 0, myReader.GetValue(18))
                mvarGiaTriThucThu_VND = IIf(myReader.IsDBNull(19), 0, myReader.GetValue(19))
                mvarTyGia = IIf(myReader.IsDBNull(20), 0, myReader.GetValue(20))
                mvarNguoiPhucVu = IIf(myReader.IsDBNull(21), "", myReader.GetValue(21))
                mvarGhiChu = IIf(myReader.IsDBNull(22), "", myReader.GetValue(22))
                mvarNguoiDung.ID = IIf(myReader.IsDBNull(23), 0, myReader.GetValue(23))
                mvarTGTN = IIf(myReader.IsDBNull(24), #1/1/1900#, myReader.GetValue(24))
                mvarCapDo = IIf(myReader.IsDBNull(25), 0, myReader.GetValue(25))
                mvarNguoiDung2.ID = IIf(myReader.IsDBNull(26), 0, myReader.GetValue(26))
                mvarTGTN2 = IIf(myReader.IsDBNull(27), #1/1/1900#, myReader.GetValue(27))
                mvarStatus = IIf(myReader.IsDBNull(28), 0, myReader.GetValue(28))
                mvarStatusRecord = IIf(myReader.IsDBNull(29), 0, myReader.GetValue(29))
                mvarFlagType = IIf(myReader.IsDBNull(30), 0, myReader.GetValue(30))

                mvarStore1 = IIf(myReader.IsDBNull(31), 0, myReader.GetValue(31))
                mvarStore2 = IIf(myReader.IsDBNull(32), 0, myReader.GetValue(32))
                mvarTimeIn = IIf(myReader.IsDBNull(33), #1/1/1900#, myReader.GetValue(33))
                mvarTimeOut = IIf(myReader.IsDBNull(34), #1/1/1900#, myReader.GetValue(34))

                mvarLoaiVe = IIf(myReader.IsDBNull(35), 0, myReader.GetValue(35))
                mvarInHouse = IIf(myReader.IsDBNull(36), 0, myReader.GetValue(36))
            End If

            ' SqlClient allows one open reader per connection unless multiple active result sets
            ' are enabled, so the reader is closed before the user objects query DBWork.
            myReader.Close()

            'Gọi hàm load thông tin nhân viên mua
            mvarNguoiDung.DBWork = Me.DBWork
            mvarNguoiDung.DataIOMethod = Me.DataIOMethod
            mvarNguoiDung.Load()
            'Gọi hàm load thông tin nhân viên thu
            mvarNguoiDung2.DBWork = Me.DBWork
            mvarNguoiDung2.DataIOMethod = Me.DataIOMethod
            mvarNguoiDung2.Load()

            Return True
        Catch ex As Exception
            If Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Loads by the current ID, so ID must be set first. True means a row was found and read
    ''' without error.
    ''' </summary>
    Public Overrides Function Load() As Boolean
        Dim Comm As New SqlCommand
        Dim strSQL As String
        Try
            ' With the default TableName, this calls DATA_FOTicket_Load.
            strSQL = TableName & "_Load"

            Comm.CommandText = strSQL
            Comm.Connection = Me.DBWork

            Comm.Parameters.AddWithValue("@mvarID", mvarID)
            Comm.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlDataReader = Comm.ExecuteReader
            ' HasRows is read here because GetObject closes the reader. GetObject is still called
            ' on an empty result, so the linked users are reloaded either way; the AndAlso only
            ' decides the returned value.
            Dim IsFound As Boolean = myReader.HasRows
            ' For example, no matching row gives HasRows False and GetObject True, so the result
            ' is False. A row plus a user-load error makes GetObject return False, so the result
            ' is also False.
            IsFound = GetObject(myReader) AndAlso IsFound
            myReader = Nothing

            Comm = Nothing
            Return IsFound
        Catch ex As Exception
            ' On any failure a message box is shown and the function returns its default value,
            ' False.
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Unlike the SqlClient overload, this returns True whenever GetObject finishes without error,
    ''' so a missing row is not reported as False.
    ''' </summary>
    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim Comm As New OleDb.OleDbCommand
        Dim strSQL As String
        Try
            strSQL = TableName & "_Load"

            Comm.CommandText = strSQL
            Comm.Connection = Me.ACCWork

            ' OleDb binds stored procedure parameters by position, not by name, so what the
            ' procedure receives depends on where @mvarID sits in the list.
            Comm.Parameters.AddWithValue("@mvarID", mvarID)
            Comm.CommandType = CommandType.StoredProcedure
            Dim myReader As OleDb.OleDbDataReader = Comm.ExecuteReader
            If Not GetObject(myReader, True) Then Return False
            myReader = Nothing

            Comm = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Chooses insert when ID is 0 and update otherwise, then binds all fields and runs the write
    ''' in a transaction on DBWork. After an insert it stores the new key back into ID, and then it
    ''' logs the action. Returns True on success; any exception shows a message and returns False.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Dim Comm As New SqlCommand
        Dim mIsUpdate As Boolean
        If mvarID = 0 Then
            'Có nghĩa là đây là loại insert
            Comm.CommandText = TableName & "_Insert"
            ' The ID parameter is marked Output on insert so the _Insert procedure can hand the
            ' new key back through it.
            Comm.Parameters.AddWithValue("@mvarID", mvarID)
            Comm.Parameters.Item("@mvarID").Direction = ParameterDirection.Output
        Else
            'Update
            mIsUpdate = True
            Comm.Parameters.AddWithValue("@mvarID", mvarID)
            Comm.CommandText = TableName & "_Update"
        End If
        Comm.Connection = Me.DBWork
        Comm.CommandType = CommandType.StoredProcedure
        ' SqlClient matches these parameters by name, so their order does not matter on this path,
        ' but each name must exist on both the _Insert and _Update procedures.
        Comm.Parameters.AddWithValue("@mvarParent", mvarParent)
        Comm.Parameters.AddWithValue("@mvarNgayThang", mvarNgayThang)
        Comm.Parameters.AddWithValue("@mvarSeri", mvarSeri)
        Comm.Parameters.AddWithValue("@mvarSeriNumber", mvarSeriNumber)
        Comm.Parameters.AddWithValue("@mvarLocation", mvarLocation)
        Comm.Parameters.AddWithValue("@mvarDienGiai", mvarDienGiai)
        Comm.Parameters.AddWithValue("@mvarGiaTri", mvarGiaTri)
        Comm.Parameters.AddWithValue("@mvarTyLeGiamGia", mvarTyLeGiamGia)
        Comm.Parameters.AddWithValue("@mvarGiaTriGiamGia", mvarGiaTriGiamGia)

        Comm.Parameters.AddWithValue("@mvarVATValue", mvarVATValue)
        Comm.Parameters.AddWithValue("@mvarServiceCharge", mvarServiceCharge)
        Comm.Parameters.AddWithValue("@mvarSpecialTAXRate", mvarSpecialTAXRate)
        Comm.Parameters.AddWithValue("@mvarSpecialTaxValue", mvarSpecialTaxValue)
        Comm.Parameters.AddWithValue("@mvarOtherRate", mvarOtherRate)
        Comm.Parameters.AddWithValue("@mvarOtherValue", mvarOtherValue)
        Comm.Parameters.AddWithValue("@mvarTips", mvarTips)
        Comm.Parameters.AddWithValue("@mvarGiaTriThucThu", mvarGiaTriThucThu)
        Comm.Parameters.AddWithValue("@mvarHinhThucThanhToan", mvarHinhThucThanhToan)
        Comm.Parameters.AddWithValue("@mvarGiaTriThucThu_VND", mvarGiaTriThucThu_VND)
        Comm.Parameters.AddWithValue("@mvarTyGia", mvarTyGia)
        Comm.Parameters.AddWithValue("@mvarNguoiPhucVu", mvarNguoiPhucVu)
        Comm.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        Comm.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        ' mvarTGTN is handed to GetServeDate before it is bound, so the value it holds after that
        ' call is the one saved, on insert and update alike.
        GetServeDate(mvarTGTN, Me.DBWork)
        Comm.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        Comm.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        ' On insert, the first user's ID fills both user columns and TGTN2 goes through
        ' GetServeDate. On update, the stored second user and TGTN2 are sent back as loaded or
        ' set, so the current user does not overwrite them.
        If mvarID = 0 Then
            Comm.Parameters.AddWithValue("@mvarNguoiDung2", mvarNguoiDung.ID)
            GetServeDate(mvarTGTN2, Me.DBWork)
        Else
            Comm.Parameters.AddWithValue("@mvarNguoiDung2", mvarNguoiDung2.ID)
        End If
        Comm.Parameters.AddWithValue("@mvarTGTN2", mvarTGTN2)
        ' The enum is sent as its value, 0 or 1.
        Comm.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        Comm.Parameters.AddWithValue("@mvarStatusRecord", mvarStatusRecord)
        Comm.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        Comm.Parameters.AddWithValue("@mvarStore1", mvarStore1)
        Comm.Parameters.AddWithValue("@mvarStore2", mvarStore2)
        Comm.Parameters.AddWithValue("@mvarTimeIn", mvarTimeIn)
        Comm.Parameters.AddWithValue("@mvarTimeOut", mvarTimeOut)
        Comm.Parameters.AddWithValue("@mvarLoaiVe", mvarLoaiVe)
        Comm.Parameters.AddWithValue("@mvarInHouse", mvarInHouse)
        'Bat dau Transaction
        Dim Trans As SqlTransaction
        Try
            ' The transaction covers only the write itself; the audit record below is saved after
            ' Commit, outside it.
            Trans = Me.DBWork.BeginTransaction

            ' A SqlCommand on a connection with a pending local transaction must carry that
            ' transaction, or ExecuteNonQuery throws.
            Comm.Transaction = Trans
            Comm.ExecuteNonQuery()

            ' The output parameter is read before Commit while the command is still inside the
            ' transaction. mvarID stays 0 if ExecuteNonQuery throws.
            If mvarID = 0 Then
                mvarID = Comm.Parameters.Item("@mvarID").Value
            End If

            Trans.Commit()

            ' Example: a new record saved with ID 0 logs ActionID 129 under its new ID, and a
            ' later Save of the same object logs 131. TableID is 106 in both cases.
            If mvarIsSpyAction Then
                'Theo dõi hoạt động chèn bản ghi
                Dim BNH_SpyAction As New BSHotelSercurity.BSTheoDoiHanhDong

                BNH_SpyAction.DBWork = Me.DBWork
                BNH_SpyAction.DataIOMethod = Me.DataIOMethod

                BNH_SpyAction.Parent = mvarNguoiDung
                BNH_SpyAction.ObjectID = mvarID
                If mIsUpdate Then
                    '131:Chỉnh sửa 1 bản ghi ở 1 biểu mẫu
                    BNH_SpyAction.ActionID = 131
                Else
                    '129:Thêm mới 1 bản ghi ở 1 biểu mẫu
                    BNH_SpyAction.ActionID = 129
                End If
                BNH_SpyAction.TableID = 106

                ' The audit date goes through GetServeDate before the audit Save, the same way
                ' TGTN does.
                GetServeDate(BNH_SpyAction.NgayThang, Me.DBWork)

                BNH_SpyAction.Save()
            End If

            ' Reached only after the commit and, when enabled, the audit save have both succeeded.
            Return True
        Catch ex As Exception
            ' After Commit the transaction's Connection is Nothing, so an error in the audit step
            ' skips Rollback and the committed row stays; Save still returns False. Trans is also
            ' Nothing when BeginTransaction itself failed.
            If Trans IsNot Nothing AndAlso Trans.Connection IsNot Nothing Then Trans.Rollback()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        Comm = Nothing
    End Function

    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim Comm As New OleDb.OleDbCommand
        If mvarID = 0 Then
            'Có nghĩa là đây là loại insert
            Comm.CommandText = TableName & "_Insert"
        Else
            'Update
            Comm.Parameters.AddWithValue("@mvarID", mvarID)
            Comm.CommandText = TableName & "_Update"
        End If
        Comm.Connection = Me.ACCWork
        Comm.CommandType = CommandType.StoredProcedure
        Comm.Parameters.AddWithValue("@mvarParent", mvarParent)
        Comm.Parameters.AddWithValue("@mvarNgayThang", mvarNgayThang)
        Comm.Parameters.AddWithValue("@mvarSeri", mvarSeri)
        Comm.Parameters.AddWithValue("@mvarSeriNumber", mvarSeriNumber)
        Comm.Parameters.AddWithValue("@mvarLocation", mvarLocation)
        Comm.Parameters.AddWithValue("@mvarDienGiai", mvarDienGiai)
        Comm.Parameters.AddWithValue("@mvarGiaTri", mvarGiaTri)
        Comm.Parameters.AddWithValue("@mvarTyLeGiamGia", mvarTyLeGiamGia)
        Comm.Parameters.AddWithValue("@mvarGiaTriGiamGia", mvarGiaTriGiamGia)

        Comm.Parameters.AddWithValue("@mvarVATValue", mvarVATValue)
        Comm.Parameters.AddWithValue("@mvarServiceCharge", mvarServiceCharge)
        Comm.Parameters.AddWithValue("@mvarSpecialTAXRate", mvarSpecialTAXRate)
        Comm.Parameters.AddWithValue("@mvarSpecialTaxValue", mvarSpecialTaxValue)
        Comm.Parameters.AddWithValue("@mvarOtherRate", mvarOtherRate)
        Comm.Parameters.AddWithValue("@mvarOtherValue", mvarOtherValue)
        Comm.Parameters.AddWithValue("@mvarTips", mvarTips)
        Comm.Parameters.AddWithValue("@mvarGiaTriThucThu", mvarGiaTriThucThu)
        Comm.Parameters.AddWithValue("@mvarHinhThucThanhToan", mvarHinhThucThanhToan)
        Comm.Parameters.AddWithValue("@mvarGiaTriThucThu_VND", mvarGiaTriThucThu_VND)
        Comm.Parameters.AddWithValue("@mvarTyGia", mvarTyGia)
        Comm.Parameters.AddWithValue("@mvarNguoiPhucVu", mvarNguoiPhucVu)
        Comm.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        Comm.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        GetServeDate(mvarTGTN, Me.DBWork)
        Comm.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        Comm.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        If mvarID = 0 Then
            Comm.Parameters.AddWithValue("@mvarNguoiDung2", mvarNguoiDung.ID)
            GetServeDate(mvarTGTN2, Me.DBWork)
        Else
            Comm.Parameters.AddWithValue("@mvarNguoiDung2", mvarNguoiDung2.ID)
        End If
        Comm.Parameters.AddWithValue("@mvarTGTN2", mvarTGTN2)
        Comm.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        Comm.Parameters.AddWithValue("@mvarStatusRecord", mvarStatusRecord)
        Comm.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        Comm.Parameters.AddWithValue("@mvarStore1", mvarStore1)
        Comm.Parameters.AddWithValue("@mvarStore2", mvarStore2)
        Comm.Parameters.AddWithValue("@mvarTimeIn", mvarTimeIn)
        Comm.Parameters.AddWithValue("@mvarTimeOut", mvarTimeOut)
        Comm.Parameters.AddWithValue("@mvarLoaiVe", mvarLoaiVe)
        Comm.Parameters.AddWithValue("@mvarInHouse", mvarInHouse)
        Try
            Comm.ExecuteNonQuery()
            ' After an insert, SELECT @@IDENTITY on the same connection returns the key generated
            ' by the last insert on that connection, and that key becomes mvarID.
            If mvarID = 0 Then
                Dim Comm1 As New OleDb.OleDbCommand
                Comm1.Connection = Me.ACCWork
                Comm1.CommandText = "SELECT @@IDENTITY "
                Try
                    mvarID = Comm1.ExecuteScalar
                    Comm1 = Nothing
                Catch ex As Exception
                    Comm1 = Nothing
                    ' When reading the key fails, a message is shown and Save returns False
                    ' with mvarID left at 0.
                    MessageBox.Show(ex.Message.ToString & "Can't get object's ID after inserted to database", _
                                    Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End Try
            End If
            Return True
        Catch ex As Exception
            ' If the write itself fails, a message is shown and Save returns False with ID
            ' unchanged.
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        Comm = Nothing
    End Function

    ''' <summary>
    ''' Returns a shallow copy made with MemberwiseClone, so both user objects are shared with the
    ''' original rather than duplicated. When IsSave is True the copy is saved at once, through
    ''' SqlClient or, when IsAccess is True, through OleDb. Save's result is not passed back to the
    ''' caller.
    ''' </summary>
    Public Function Copy(Optional ByVal IsAccess As Boolean = False, Optional ByVal IsSave As Boolean = False) As BFOTicketSales
        Try
            Copy = New BFOTicketSales
            Copy = CType(Me.MemberwiseClone(), BFOTicketSales)
            ' The copy takes the creation number of the instance made above, so its Count key differs.
            Copy.mvarCountMe = mvarCount
            ' Setting ID to 0 is what makes Save take the insert branch for the copy.
            Copy.ID = 0

            If IsSave Then
                If IsAccess = False Then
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
    ''' An unsaved object (ID 0) counts as deleted and returns True with no database call. On
    ''' failure a message is shown and the default value False is returned.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim Comm As New SqlCommand
        If mvarID = 0 Then
            Delete = True
            Exit Function
        End If
        Comm = New SqlCommand
        Comm.CommandText = TableName & "_Delete"
        Comm.Connection = Me.DBWork
        Comm.CommandType = CommandType.StoredProcedure
        Comm.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            Comm.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
        Comm = Nothing
    End Function

    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim Comm As New OleDb.OleDbCommand
        If mvarID = 0 Then
            Delete = True
            Exit Function
        End If
        Comm = New OleDb.OleDbCommand
        Comm.CommandText = TableName & "_Delete"
        Comm.Connection = Me.ACCWork
        Comm.CommandType = CommandType.StoredProcedure
        Comm.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            Comm.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        Comm = Nothing
    End Function

    ''' <summary>
    ''' Deletes every row whose parent key equals mvarParent through the _Delete_ByParent procedure;
    ''' this object's own ID plays no part. A Parent of 0 returns True without touching the
    ''' database.
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        Dim Comm As New SqlCommand
        If mvarParent = 0 Then
            DeleteByParent = True
            Exit Function
        End If
        Comm = New SqlCommand
        Comm.CommandText = TableName & "_Delete_ByParent"
        Comm.Connection = Me.DBWork
        Comm.CommandType = CommandType.StoredProcedure
        Comm.Parameters.AddWithValue("@mvarParent", mvarParent)
        Try
            Comm.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
        Comm = Nothing
    End Function

    ''' <summary>
    ''' OleDb counterpart of DeleteByParent; on failure it returns False explicitly.
    ''' </summary>
    Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        Dim Comm As New OleDb.OleDbCommand
        If mvarParent = 0 Then
            DeleteByParent = True
            Exit Function
        End If
        Comm = New OleDb.OleDbCommand
        Comm.CommandText = TableName & "_Delete_ByParent"
        Comm.Connection = Me.ACCWork
        Comm.CommandType = CommandType.StoredProcedure
        Comm.Parameters.AddWithValue("@mvarParent", mvarParent)
        Try
            Comm.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        Comm = Nothing
    End Function

    ''' <summary>
    ''' Example: Seri "AB " and SeriNumber " 0012" give "AB0012". When both are empty, the result is
    ''' an empty string.
    ''' </summary>
    Public ReadOnly Property FullSeri() As String
        Get
            FullSeri = mvarSeri.Trim + mvarSeriNumber.Trim
        End Get
    End Property
    ''' <summary>
    ''' Dùng để cập nhật tình trạng hủy hóa đơn
    ''' </summary>
    ''' <param name="nStatus"></param>
    ''' <param name="nIDNguoiDung"></param>
    ''' <returns>True if cập nhật thành công, Else cập nhật lỗi</returns>
    ''' <remarks>Hàm này chỉ sử dụng để cập nhật trạng thái hủy hóa đơn thôi</remarks>
    Public Function UpdateStatus(ByVal nStatus As TypeStatus, ByVal nIDNguoiDung As Integer) As Boolean
        Dim Comm As New SqlCommand
        ' With no ID there is no record to change, so the function returns its default value,
        ' False, without a database call.
        If mvarID = 0 Then
            Exit Function
        End If
        ' The procedure name is fixed rather than built from TableName, so an object made with
        ' New(Table) still updates through DATA_FOTicket_Update_Status.
        Comm.CommandText = "DATA_FOTicket_Update_Status"
        Comm.Connection = Me.DBWork
        Comm.CommandType = CommandType.StoredProcedure

        Comm.Parameters.AddWithValue("@mvarID", mvarID)
        ' The user ID passed in is sent instead of the stored user fields. None of this object's
        ' fields, including mvarStatus, are changed here.
        Comm.Parameters.AddWithValue("@mvarNguoiDung", nIDNguoiDung)
        Comm.Parameters.AddWithValue("@mvarStatus", nStatus)
        Try
            Comm.ExecuteNonQuery()

            If mvarIsSpyAction Then
                'Theo dõi hoạt động chèn bản ghi
                Dim BNH_SpyAction As New BSHotelSercurity.BSTheoDoiHanhDong

                BNH_SpyAction.DBWork = Me.DBWork
                BNH_SpyAction.DataIOMethod = Me.DataIOMethod

                ' Sets the ID on the audit record's Parent object to the caller-supplied user,
                ' whereas Save assigns mvarNguoiDung itself as the Parent.
                BNH_SpyAction.Parent.ID = nIDNguoiDung
                BNH_SpyAction.ObjectID = mvarID
                '131:Chỉnh sửa 1 bản ghi ở 1 biểu mẫu
                BNH_SpyAction.ActionID = 131

                'Loại đối tượng tác động
                BNH_SpyAction.TableID = 106

                GetServeDate(BNH_SpyAction.NgayThang, Me.DBWork)

                BNH_SpyAction.Save()
            End If

            Return True
        Catch LoiCapNhat As Exception
            ' On failure a message is shown and the function returns False; no audit record is
            ' written.
            MessageBox.Show(LoiCapNhat.Message.ToString, Title, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
        Comm = Nothing
    End Function
#End Region

    ''' <summary>
    ''' Each constructor increments the shared counter before anything else, so Count reflects
    ''' creation order even for objects that are never saved. The default table is DATA_FOTicket, so
    ''' procedures such as DATA_FOTicket_Load and DATA_FOTicket_Insert are the ones called.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mvarCount += 1
        mvarCountMe = mvarCount
        mvarNgayThang = #1/1/1900#
        mvarSeri = ""
        mvarSeriNumber = ""
        mvarDienGiai = ""
        mvarNguoiPhucVu = ""
        mvarGhiChu = ""
        ' Each instance gets its own fresh user objects; these replace the ones the field
        ' initializers already created.
        mvarNguoiDung = New BNH_SECURYTY05.BSNguoiDung
        mvarTGTN = #1/1/1900#
        mvarNguoiDung2 = New BNH_SECURYTY05.BSNguoiDung
        mvarTGTN2 = #1/1/1900#
        mvarTimeIn = #1/1/1900#
        mvarTimeOut = #1/1/1900#

        TableName = "DATA_FOTicket"
    End Sub
    ''' <summary>
    ''' Same setup as the parameterless constructor, but TableName is then replaced by Table, so
    ''' every procedure name except the status update derives from it. For example, Table "X" makes
    ''' Load call X_Load.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        MyBase.New()
        mvarCount += 1
        mvarCountMe = mvarCount
        mvarNgayThang = #1/1/1900#
        mvarSeri = ""
        mvarSeriNumber = ""
        mvarDienGiai = ""
        mvarNguoiPhucVu = ""
        mvarGhiChu = ""
        mvarNguoiDung = New BNH_SECURYTY05.BSNguoiDung
        mvarTGTN = #1/1/1900#
        mvarNguoiDung2 = New BNH_SECURYTY05.BSNguoiDung
        mvarTGTN2 = #1/1/1900#
        mvarTimeIn = #1/1/1900#
        mvarTimeOut = #1/1/1900#

        TableName = "DATA_FOTicket"
        TableName = Table
    End Sub
End Class
