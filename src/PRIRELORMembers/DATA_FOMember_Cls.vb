' Holds one member record in memory and moves it between the object and a database. The SQL Server
' path uses the base class's DBWork connection and the OleDb path uses ACCWork. Each load runs a
' stored procedure named from TableName, and the matching GetObject overload copies the single
' result row into the fields by column position. GetObject then closes the reader and loads the
' member type and the two user objects through the same connection. Save chooses insert or update
' by whether ID is zero and sends every field as a stored-procedure parameter; only the SQL Server
' path wraps that in a transaction and can log the action afterwards. Delete and DeleteByParent
' skip the database for an unsaved record, and Copy turns a record into a new unsaved clone.
Imports FentaNor
Imports BNH_SECURYTY05
Imports BSHotelSercurity

Public Class DATA_FOMember_Cls
    Inherits ZENLETECBaseDataClass

    ''' <summary>
    ''' Shared by all instances and incremented by each constructor, so it holds the number of
    ''' objects created so far in this process; Copy also reads it directly.
    ''' </summary>
    Private Shared mvarCount As Int32
    ''' <summary>
    ''' The value mvarCount had right after this instance was built, so the first object created
    ''' gets 1 and the third gets 3.
    ''' </summary>
    Private mvarCountMe As Int32
    ''' <summary>
    ''' Returns this instance's own sequence number from mvarCountMe, not the shared total, so two
    ''' objects made one after the other report 1 and 2 even while both are alive.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Return (mvarCountMe)
        End Get
    End Property
    ''' <summary>
    ''' Starts True, so the SQL Server Save writes an action-log record after each successful commit
    ''' unless a caller turns it off first; the OleDb Save never reads it.
    ''' </summary>
    Private mvarIsSpyAction As Boolean = True
    Public Property IsSpyAction() As Boolean
        Get
            Return mvarIsSpyAction
        End Get
        Set(ByVal value As Boolean)
            mvarIsSpyAction = value
        End Set
    End Property

    Private mvarReportFileName As String
    ''' <summary>
    ''' Held only in memory: no load or save in this class reads or writes it.
    ''' </summary>
    Public Property ReportFileName() As String
        Get
            Return (mvarReportFileName)
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property
    'local property variables
    Private mvarID As Int32

    ''' <summary>
    ''' Zero means the record is not yet stored. Save then inserts and fills the new key in, Load
    ''' uses this value as its key, and Delete and DeleteByParent return True without running a
    ''' query.
    ''' </summary>
    Public Property ID() As Int32
        Get
            ID = mvarID
        End Get
        Set(ByVal Value As Int32)
            mvarID = Value
        End Set
    End Property

    Private mvarGuid As Guid
    ''' <summary>
    ''' Stays empty until the SQL Server Save assigns a new value to an empty one; the OleDb Save
    ''' sends whatever it holds, an empty Guid included.
    ''' </summary>
    Public Property Guid() As Guid
        Get
            Guid = mvarGuid
        End Get
        Set(ByVal Value As Guid)
            mvarGuid = Value
        End Set
    End Property

    Private mvarParent As Int32
    Public Property Parent() As Int32
        Get
            Parent = mvarParent
        End Get
        Set(ByVal Value As Int32)
            mvarParent = Value
        End Set
    End Property

    Private mvarParentGuid As Guid
    Public Property ParentGuid() As Guid
        Get
            ParentGuid = mvarParentGuid
        End Get
        Set(ByVal Value As Guid)
            mvarParentGuid = Value
        End Set
    End Property

    Private mvarGuest As Int32
    Public Property Guest() As Int32
        Get
            Guest = mvarGuest
        End Get
        Set(ByVal Value As Int32)
            mvarGuest = Value
        End Set
    End Property

    Private mvarGuestGuid As Guid
    Public Property GuestGuid() As Guid
        Get
            GuestGuid = mvarGuestGuid
        End Get
        Set(ByVal Value As Guid)
            mvarGuestGuid = Value
        End Set
    End Property

    Private mvarKhachHang As Int32
    Public Property KhachHang() As Int32
        Get
            KhachHang = mvarKhachHang
        End Get
        Set(ByVal Value As Int32)
            mvarKhachHang = Value
        End Set
    End Property

    Private mvarKhachHangGuid As Guid
    Public Property KhachHangGuid() As Guid
        Get
            KhachHangGuid = mvarKhachHangGuid
        End Get
        Set(ByVal Value As Guid)
            mvarKhachHangGuid = Value
        End Set
    End Property

    Private mvarCode As String = ""
    Public Property Code() As String
        Get
            Code = mvarCode
        End Get
        Set(ByVal Value As String)
            mvarCode = Value
        End Set
    End Property

    Private mvarName As String = ""
    Public Property Name() As String
        Get
            Name = mvarName
        End Get
        Set(ByVal Value As String)
            mvarName = Value
        End Set
    End Property

    Private mvarFullName As String = ""
    Public Property FullName() As String
        Get
            FullName = mvarFullName
        End Get
        Set(ByVal Value As String)
            mvarFullName = Value
        End Set
    End Property

    ''' <summary>
    ''' Created together with the object so that GetObject can set its ID from column 11 without a
    ''' null check. Save sends only its ID, and after a load the rest of it is filled by its own
    ''' Load.
    ''' </summary>
    Private mvarMemberType As New DMUC_CHMemberType_Cls
    Public Property MemberType() As DMUC_CHMemberType_Cls
        Get
            MemberType = mvarMemberType
        End Get
        Set(ByVal Value As DMUC_CHMemberType_Cls)
            mvarMemberType = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored and loaded as its own column, apart from MemberType.ID; nothing in this class keeps
    ''' the two in step.
    ''' </summary>
    Private mvarMemberTypeGuid As Guid
    Public Property MemberTypeGuid() As Guid
        Get
            MemberTypeGuid = mvarMemberTypeGuid
        End Get
        Set(ByVal Value As Guid)
            mvarMemberTypeGuid = Value
        End Set
    End Property

    ''' <summary>
    ''' Date fields start from the text #1/1/1900#, converted to Date when the object is built.
    ''' GetObject supplies the same text for NULL date columns, so an unset date and a NULL one end
    ''' up with the same value.
    ''' </summary>
    Private mvarJointDate As Date = "#1/1/1900#"
    Public Property JointDate() As Date
        Get
            JointDate = mvarJointDate
        End Get
        Set(ByVal Value As Date)
            mvarJointDate = Value
        End Set
    End Property

    Private mvarValidDate As Date = "#1/1/1900#"
    Public Property ValidDate() As Date
        Get
            ValidDate = mvarValidDate
        End Get
        Set(ByVal Value As Date)
            mvarValidDate = Value
        End Set
    End Property

    Private mvarPassport As String = ""
    Public Property Passport() As String
        Get
            Passport = mvarPassport
        End Get
        Set(ByVal Value As String)
            mvarPassport = Value
        End Set
    End Property

    Private mvarPassportDate As Date = "#1/1/1900#"
    Public Property PassportDate() As Date
        Get
            PassportDate = mvarPassportDate
        End Get
        Set(ByVal Value As Date)
            mvarPassportDate = Value
        End Set
    End Property

    Private mvarAddress As String = ""
    Public Property Address() As String
        Get
            Address = mvarAddress
        End Get
        Set(ByVal Value As String)
            mvarAddress = Value
        End Set
    End Property

    Private mvarAddress2 As String = ""
    Public Property Address2() As String
        Get
            Address2 = mvarAddress2
        End Get
        Set(ByVal Value As String)
            mvarAddress2 = Value
        End Set
    End Property

    Private mvarGeoAddress As Guid
    Public Property GeoAddress() As Guid
        Get
            GeoAddress = mvarGeoAddress
        End Get
        Set(ByVal Value As Guid)
            mvarGeoAddress = Value
        End Set
    End Property

    Private mvarMobile As String = ""
    Public Property Mobile() As String
        Get
            Mobile = mvarMobile
        End Get
        Set(ByVal Value As String)
            mvarMobile = Value
        End Set
    End Property

    Private mvarMobile2 As String = ""
    Public Property Mobile2() As String
        Get
            Mobile2 = mvarMobile2
        End Get
        Set(ByVal Value As String)
            mvarMobile2 = Value
        End Set
    End Property

    Private mvarPhone As String = ""
    Public Property Phone() As String
        Get
            Phone = mvarPhone
        End Get
        Set(ByVal Value As String)
            mvarPhone = Value
        End Set
    End Property

    Private mvarLanguage As Int32
    Public Property Language() As Int32
        Get
            Language = mvarLanguage
        End Get
        Set(ByVal Value As Int32)
            mvarLanguage = Value
        End Set
    End Property

    Private mvarBirthday As Date = "#1/1/1900#"
    Public Property Birthday() As Date
        Get
            Birthday = mvarBirthday
        End Get
        Set(ByVal Value As Date)
            mvarBirthday = Value
        End Set
    End Property

    Private mvarTotalPoint As Double
    Public Property TotalPoint() As Double
        Get
            TotalPoint = mvarTotalPoint
        End Get
        Set(ByVal Value As Double)
            mvarTotalPoint = Value
        End Set
    End Property

    Private mvarTotalRevenue As Double
    Public Property TotalRevenue() As Double
        Get
            TotalRevenue = mvarTotalRevenue
        End Get
        Set(ByVal Value As Double)
            mvarTotalRevenue = Value
        End Set
    End Property

    Private mvarWifeName As String = ""
    Public Property WifeName() As String
        Get
            WifeName = mvarWifeName
        End Get
        Set(ByVal Value As String)
            mvarWifeName = Value
        End Set
    End Property

    Private mvarBirthdayWife As Date = "#1/1/1900#"
    Public Property BirthdayWife() As Date
        Get
            BirthdayWife = mvarBirthdayWife
        End Get
        Set(ByVal Value As Date)
            mvarBirthdayWife = Value
        End Set
    End Property

    Private mvarNotes As String = ""
    Public Property Notes() As String
        Get
            Notes = mvarNotes
        End Get
        Set(ByVal Value As String)
            mvarNotes = Value
        End Set
    End Property

    Private mvarFlag As Int32
    Public Property Flag() As Int32
        Get
            Flag = mvarFlag
        End Get
        Set(ByVal Value As Int32)
            mvarFlag = Value
        End Set
    End Property

    Private mvarFlag2 As Int32
    Public Property Flag2() As Int32
        Get
            Flag2 = mvarFlag2
        End Get
        Set(ByVal Value As Int32)
            mvarFlag2 = Value
        End Set
    End Property

    Private mvarFlag3 As String = ""
    Public Property Flag3() As String
        Get
            Flag3 = mvarFlag3
        End Get
        Set(ByVal Value As String)
            mvarFlag3 = Value
        End Set
    End Property

    Private mvarFlag4 As String = ""
    Public Property Flag4() As String
        Get
            Flag4 = mvarFlag4
        End Get
        Set(ByVal Value As String)
            mvarFlag4 = Value
        End Set
    End Property

    Private mvarEmail As String = ""
    Public Property Email() As String
        Get
            Email = mvarEmail
        End Get
        Set(ByVal Value As String)
            mvarEmail = Value
        End Set
    End Property

    Private mvarWifeEmail As String = ""
    Public Property WifeEmail() As String
        Get
            WifeEmail = mvarWifeEmail
        End Get
        Set(ByVal Value As String)
            mvarWifeEmail = Value
        End Set
    End Property

    Private mvarFacebook As String = ""
    Public Property Facebook() As String
        Get
            Facebook = mvarFacebook
        End Get
        Set(ByVal Value As String)
            mvarFacebook = Value
        End Set
    End Property

    Private mvarTwitter As String = ""
    Public Property Twitter() As String
        Get
            Twitter = mvarTwitter
        End Get
        Set(ByVal Value As String)
            mvarTwitter = Value
        End Set
    End Property

    Private mvarGooglePlus As String = ""
    Public Property GooglePlus() As String
        Get
            GooglePlus = mvarGooglePlus
        End Get
        Set(ByVal Value As String)
            mvarGooglePlus = Value
        End Set
    End Property

    Private mvarLinkedIn As String = ""
    Public Property LinkedIn() As String
        Get
            LinkedIn = mvarLinkedIn
        End Get
        Set(ByVal Value As String)
            mvarLinkedIn = Value
        End Set
    End Property

    Private mvarInstagram As String = ""
    Public Property Instagram() As String
        Get
            Instagram = mvarInstagram
        End Get
        Set(ByVal Value As String)
            mvarInstagram = Value
        End Set
    End Property

    ''' <summary>
    ''' The property declares no type, so it is Object. A value set through it that is not an Image
    ''' fails at run time when it is converted for mvarAvatar. Nothing is the no-picture state that
    ''' both Save methods test for.
    ''' </summary>
    Private mvarAvatar As Image
    Public Property Avatar()
        Get
            Avatar = mvarAvatar
        End Get
        Set(ByVal Value)
            mvarAvatar = Value
        End Set
    End Property

    Private mvarTotalPoint2 As Double
    Public Property TotalPoint2() As Double
        Get
            TotalPoint2 = mvarTotalPoint2
        End Get
        Set(ByVal Value As Double)
            mvarTotalPoint2 = Value
        End Set
    End Property

    Private mvarNguoiDung As New BSNguoiDung
    Public Property NguoiDung() As BSNguoiDung
        Get
            NguoiDung = mvarNguoiDung
        End Get
        Set(ByVal Value As BSNguoiDung)
            mvarNguoiDung = Value
        End Set
    End Property

    Private mvarTGTN As Date = "#1/1/1900#"
    Public Property TGTN() As Date
        Get
            TGTN = mvarTGTN
        End Get
        Set(ByVal Value As Date)
            mvarTGTN = Value
        End Set
    End Property


    ''' <summary>
    ''' Second user reference, read from column 45. On insert, Save fills its parameter from
    ''' NguoiDung instead of this object, so this object's ID is sent only on update.
    ''' </summary>
    Private mvarNguoiDung2 As New BSNguoiDung
    Public Property NguoiDung2() As BSNguoiDung
        Get
            NguoiDung2 = mvarNguoiDung2
        End Get
        Set(ByVal Value As BSNguoiDung)
            mvarNguoiDung2 = Value
        End Set
    End Property

    ''' <summary>
    ''' Passed through GetServeDate only when the record is inserted, so an update sends back the
    ''' value loaded from column 46 unchanged.
    ''' </summary>
    Private mvarTGTN2 As Date = "#1/1/1900#"
    Public Property TGTN2() As Date
        Get
            TGTN2 = mvarTGTN2
        End Get
        Set(ByVal Value As Date)
            mvarTGTN2 = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads at most one row from an OleDb reader; the extra IsAccess argument keeps this overload
    ''' distinct from the SqlClient one. It returns True whenever no exception occurs, even when
    ''' Read found no row, and returns False after showing the error.
    ''' </summary>
    Private Function GetObject(ByRef myReader As OleDb.OleDbDataReader, ByRef IsAccess As Boolean) As Boolean
        Try
            ' With no row, every field keeps its previous value, including the child IDs that the
            ' nested loads below then use.
            If myReader.Read Then
                ' Columns are read by ordinal 0 to 46, so the stored procedure must return them in
                ' exactly this order. Each IIf maps NULL to 0, Guid.Empty, an empty string or the
                ' 1900 date text. Converting the Object result to the field's type throws into the
                ' Catch if a column holds an incompatible value.
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarGuid = IIf(myReader.IsDBNull(1), Guid.Empty, myReader.GetValue(1))
                mvarParent = IIf(myReader.IsDBNull(2), 0, myReader.GetValue(2))
                mvarParentGuid = IIf(myReader.IsDBNull(3), Guid.Empty, myReader.GetValue(3))
                mvarGuest = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                mvarGuestGuid = IIf(myReader.IsDBNull(5), Guid.Empty, myReader.GetValue(5))
                mvarKhachHang = IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6))
                mvarKhachHangGuid = IIf(myReader.IsDBNull(7), Guid.Empty, myReader.GetValue(7))
                mvarCode = IIf(myReader.IsDBNull(8), "", myReader.GetValue(8))
                mvarName = IIf(myReader.IsDBNull(9), "", myReader.GetValue(9))
                mvarFullName = IIf(myReader.IsDBNull(10), "", myReader.GetValue(10))
                mvarMemberType.ID = IIf(myReader.IsDBNull(11), 0, myReader.GetValue(11))
                mvarMemberTypeGuid = IIf(myReader.IsDBNull(12), Guid.Empty, myReader.GetValue(12))
                mvarJointDate = IIf(myReader.IsDBNull(13), "#1/1/1900#", myReader.GetValue(13))
                mvarValidDate = IIf(myReader.IsDBNull(14), "#1/1/1900#", myReader.GetValue(14))
                mvarPassport = IIf(myReader.IsDBNull(15), "", myReader.GetValue(15))
                mvarPassportDate = IIf(myReader.IsDBNull(16), "#1/1/1900#", myReader.GetValue(16))
                mvarAddress = IIf(myReader.IsDBNull(17), "", myReader.GetValue(17))
                mvarAddress2 = IIf(myReader.IsDBNull(18), "", myReader.GetValue(18))
                mvarGeoAddress = IIf(myReader.IsDBNull(19), Guid.Empty, myReader.GetValue(19))
                mvarMobile = IIf(myReader.IsDBNull(20), "", myReader.GetValue(20))
                mvarMobile2 = IIf(myReader.IsDBNull(21), "", myReader.GetValue(21))
                mvarPhone = IIf(myReader.IsDBNull(22), "", myReader.GetValue(22))
                mvarLanguage = IIf(myReader.IsDBNull(23), 0, myReader.GetValue(23))
                mvarBirthday = IIf(myReader.IsDBNull(24), "#1/1/1900#", myReader.GetValue(24))
                mvarTotalPoint = IIf(myReader.IsDBNull(25), 0, myReader.GetValue(25))
                mvarTotalRevenue = IIf(myReader.IsDBNull(26), 0, myReader.GetValue(26))
                mvarWifeName = IIf(myReader.IsDBNull(27), "", myReader.GetValue(27))
                mvarBirthdayWife = IIf(myReader.IsDBNull(28), "#1/1/1900#", myReader.GetValue(28))
                mvarNotes = IIf(myReader.IsDBNull(29), "", myReader.GetValue(29))
                mvarFlag = IIf(myReader.IsDBNull(30), 0, myReader.GetValue(30))
                mvarFlag2 = IIf(myReader.IsDBNull(31), 0, myReader.GetValue(31))
                mvarFlag3 = IIf(myReader.IsDBNull(32), "", myReader.GetValue(32))
                mvarFlag4 = IIf(myReader.IsDBNull(33), "", myReader.GetValue(33))
                mvarEmail = IIf(myReader.IsDBNull(34), "", myReader.GetValue(34))
                mvarWifeEmail = IIf(myReader.IsDBNull(35), "", myReader.GetValue(35))
                mvarFacebook = IIf(myReader.IsDBNull(36), "", myReader.GetValue(36))
                mvarTwitter = IIf(myReader.IsDBNull(37), "", myReader.GetValue(37))
                mvarGooglePlus = IIf(myReader.IsDBNull(38), "", myReader.GetValue(38))
                mvarLinkedIn = IIf(myReader.IsDBNull(39), "", myReader.GetValue(39))
                mvarInstagram = IIf(myReader.IsDBNull(40), "", myReader.GetValue(40))
                ' When column 41 is NULL the avatar is not cleared, so an object reused for a
                ' second load keeps the earlier member's picture.
                If Not myReader.IsDBNull(41) Then
                    ' Column 41 must hold image bytes that Image.FromStream can decode. Otherwise
                    ' it throws, and the load returns False with the fields before this point
                    ' already overwritten.
                    Dim picStr As Byte() = myReader.GetValue(41)
                    Dim ms As New System.IO.MemoryStream(picStr, 0, picStr.Length)
                    ms.Write(picStr, 0, picStr.Length)
                    mvarAvatar = Image.FromStream(ms)
                End If
                mvarTotalPoint2 = IIf(myReader.IsDBNull(42), 0, myReader.GetValue(42))
                mvarNguoiDung.ID = IIf(myReader.IsDBNull(43), 0, myReader.GetValue(43))
                mvarTGTN = IIf(myReader.IsDBNull(44), "#1/1/1900#", myReader.GetValue(44))
                mvarNguoiDung2.ID = IIf(myReader.IsDBNull(45), 0, myReader.GetValue(45))
                mvarTGTN2 = IIf(myReader.IsDBNull(46), "#1/1/1900#", myReader.GetValue(46))
            End If
            ' The reader is closed before the three nested loads, which each run their own command
            ' on ACCWork.
            myReader.Close()
            ' Each child gets this object's connection and DataIOMethod before its Load, and
            ' Load(True) selects the child's OleDb path. These loads run even when no row was
            ' read, using whatever IDs the children already had.
            mvarMemberType.ACCWork = ACCWork
            mvarMemberType.DataIOMethod = DataIOMethod
            mvarMemberType.Load(True)
            mvarNguoiDung.ACCWork = ACCWork
            mvarNguoiDung.DataIOMethod = DataIOMethod
            mvarNguoiDung.Load(True)
            mvarNguoiDung2.ACCWork = ACCWork
            mvarNguoiDung2.DataIOMethod = DataIOMethod
            mvarNguoiDung2.Load(True)
            GetObject = True
        Catch ex As Exception
            ' A failure in a nested load comes after the reader was already closed, so it is
            ' closed here only if still open.
            If Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' SQL Server twin of the reader above, with the same column order, the same NULL defaults and
    ''' the same True result even without a row. Here the nested loads get DBWork and call the
    ''' parameterless Load.
    ''' </summary>
    Private Function GetObject(ByRef myReader As SqlClient.SqlDataReader) As Boolean
        Try
            If myReader.Read Then
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarGuid = IIf(myReader.IsDBNull(1), Guid.Empty, myReader.GetValue(1))
                mvarParent = IIf(myReader.IsDBNull(2), 0, myReader.GetValue(2))
                mvarParentGuid = IIf(myReader.IsDBNull(3), Guid.Empty, myReader.GetValue(3))
                mvarGuest = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                mvarGuestGuid = IIf(myReader.IsDBNull(5), Guid.Empty, myReader.GetValue(5))
                mvarKhachHang = IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6))
                mvarKhachHangGuid = IIf(myReader.IsDBNull(7), Guid.Empty, myReader.GetValue(7))
                mvarCode = IIf(myReader.IsDBNull(8), "", myReader.GetValue(8))
                mvarName = IIf(myReader.IsDBNull(9), "", myReader.GetValue(9))
                mvarFullName = IIf(myReader.IsDBNull(10), "", myReader.GetValue(10))
                mvarMemberType.ID = IIf(myReader.IsDBNull(11), 0, myReader.GetValue(11))
                mvarMemberTypeGuid = IIf(myReader.IsDBNull(12), Guid.Empty, myReader.GetValue(12))
                mvarJointDate = IIf(myReader.IsDBNull(13), "#1/1/1900#", myReader.GetValue(13))
                mvarValidDate = IIf(myReader.IsDBNull(14), "#1/1/1900#", myReader.GetValue(14))
                mvarPassport = IIf(myReader.IsDBNull(15), "", myReader.GetValue(15))
                mvarPassportDate = IIf(myReader.IsDBNull(16), "#1/1/1900#", myReader.GetValue(16))
                mvarAddress = IIf(myReader.IsDBNull(17), "", myReader.GetValue(17))
                mvarAddress2 = IIf(myReader.IsDBNull(18), "", myReader.GetValue(18))
                mvarGeoAddress = IIf(myReader.IsDBNull(19), Guid.Empty, myReader.GetValue(19))
                mvarMobile = IIf(myReader.IsDBNull(20), "", myReader.GetValue(20))
                mvarMobile2 = IIf(myReader.IsDBNull(21), "", myReader.GetValue(21))
                mvarPhone = IIf(myReader.IsDBNull(22), "", myReader.GetValue(22))
                mvarLanguage = IIf(myReader.IsDBNull(23), 0, myReader.GetValue(23))
                mvarBirthday = IIf(myReader.IsDBNull(24), "#1/1/1900#", myReader.GetValue(24))
                mvarTotalPoint = IIf(myReader.IsDBNull(25), 0, myReader.GetValue(25))
                mvarTotalRevenue = IIf(myReader.IsDBNull(26), 0, myReader.GetValue(26))
                mvarWifeName = IIf(myReader.IsDBNull(27), "", myReader.GetValue(27))
                mvarBirthdayWife = IIf(myReader.IsDBNull(28), "#1/1/1900#", myReader.GetValue(28))
                mvarNotes = IIf(myReader.IsDBNull(29), "", myReader.GetValue(29))
                mvarFlag = IIf(myReader.IsDBNull(30), 0, myReader.GetValue(30))
                mvarFlag2 = IIf(myReader.IsDBNull(31), 0, myReader.GetValue(31))
                mvarFlag3 = IIf(myReader.IsDBNull(32), "", myReader.GetValue(32))
                mvarFlag4 = IIf(myReader.IsDBNull(33), "", myReader.GetValue(33))
                mvarEmail = IIf(myReader.IsDBNull(34), "", myReader.GetValue(34))
                mvarWifeEmail = IIf(myReader.IsDBNull(35), "", myReader.GetValue(35))
                mvarFacebook = IIf(myReader.IsDBNull(36), "", myReader.GetValue(36))
                mvarTwitter = IIf(myReader.IsDBNull(37), "", myReader.GetValue(37))
                mvarGooglePlus = IIf(myReader.IsDBNull(38), "", myReader.GetValue(38))
                mvarLinkedIn = IIf(myReader.IsDBNull(39), "", myReader.GetValue(39))
                mvarInstagram = IIf(myReader.IsDBNull(40), "", myReader.GetValue(40))
                If Not myReader.IsDBNull(41) Then
                    Dim picStr As Byte() = myReader.GetValue(41)
                    Dim ms As New System.IO.MemoryStream(picStr, 0, picStr.Length)
                    ms.Write(picStr, 0, picStr.Length)
                    mvarAvatar = Image.FromStream(ms)
                End If
                mvarTotalPoint2 = IIf(myReader.IsDBNull(42), 0, myReader.GetValue(42))
                mvarNguoiDung.ID = IIf(myReader.IsDBNull(43), 0, myReader.GetValue(43))
                mvarTGTN = IIf(myReader.IsDBNull(44), "#1/1/1900#", myReader.GetValue(44))
                mvarNguoiDung2.ID = IIf(myReader.IsDBNull(45), 0, myReader.GetValue(45))
                mvarTGTN2 = IIf(myReader.IsDBNull(46), "#1/1/1900#", myReader.GetValue(46))
            End If
            ' SqlClient allows one open reader per connection unless multiple active result sets
            ' are enabled, so the reader must be closed before the nested loads issue commands on
            ' DBWork.
            myReader.Close()
            mvarMemberType.DBWork = DBWork
            mvarMemberType.DataIOMethod = DataIOMethod
            ' An exception thrown from one of these loads skips the later ones, which are then
            ' left with only their IDs set, and GetObject returns False.
            mvarMemberType.Load()
            mvarNguoiDung.DBWork = DBWork
            mvarNguoiDung.DataIOMethod = DataIOMethod
            mvarNguoiDung.Load()
            mvarNguoiDung2.DBWork = DBWork
            mvarNguoiDung2.DataIOMethod = DataIOMethod
            mvarNguoiDung2.Load()
            GetObject = True
        Catch ex As Exception
            If Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns True whenever the query ran, even if no row matched, and in that case the fields
    ''' keep their old values. Check ID afterwards, or load into a fresh object. A failure inside
    ''' GetObject is shown to the user there and returns False.
    ''' </summary>
    Public Function LoadByCode(ByVal sCode As String) As Boolean
        Dim myReader As SqlClient.SqlDataReader
        Dim SQLString As String
        Dim myCommand As New SqlClient.SqlCommand
        Try
            ' The procedure name is TableName plus a suffix, so an object built with New(Table)
            ' reads from that table's procedures. GetObject takes only the first row even if
            ' several members share the code.
            SQLString = TableName & "_Load_ByCode"
            myCommand.CommandText = SQLString
            myCommand.Connection = DBWork
            myCommand.Parameters.AddWithValue("@mvarCode", sCode)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader
            ' GetObject has already shown its own error, so a False here returns at once without a
            ' second message.
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            myCommand = Nothing
            LoadByCode = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Same flow as LoadByCode, keyed by the Guest ID; it also returns True when no row matched,
    ''' leaving the fields as they were.
    ''' </summary>
    Public Function LoadByGuest(ByVal nGuestID As Int32) As Boolean
        Dim myReader As SqlClient.SqlDataReader
        Dim SQLString As String
        Dim myCommand As New SqlClient.SqlCommand
        Try
            SQLString = TableName & "_Load_ByGuest"
            myCommand.CommandText = SQLString
            myCommand.Connection = DBWork
            myCommand.Parameters.AddWithValue("@mvarGuest", nGuestID)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            myCommand = Nothing
            LoadByGuest = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function LoadByKhachHang(ByVal nKhachHangID As Int32) As Boolean
        Dim myReader As SqlClient.SqlDataReader
        Dim SQLString As String
        Dim myCommand As New SqlClient.SqlCommand
        Try
            SQLString = TableName & "_Load_ByKhachHang"
            myCommand.CommandText = SQLString
            myCommand.Connection = DBWork
            myCommand.Parameters.AddWithValue("@mvarKhachHang", nKhachHangID)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            myCommand = Nothing
            LoadByKhachHang = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Overrides Function Load() As Boolean
        Dim myReader As SqlClient.SqlDataReader
        Dim SQLString As String
        Dim myCommand As New SqlClient.SqlCommand
        Try
            SQLString = TableName & "_Load"
            myCommand.CommandText = SQLString
            myCommand.Connection = DBWork
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            myCommand = Nothing
            Load = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' OleDb counterpart of Load, run over ACCWork; passing True selects the OleDb GetObject.
    ''' </summary>
    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim myReader As OleDb.OleDbDataReader
        Dim SQLString As String
        Dim myCommand As New OleDb.OleDbCommand
        Try
            SQLString = TableName & "_Load"
            myCommand.CommandText = SQLString
            myCommand.Connection = ACCWork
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
    ''' Builds one stored-procedure call from every field, runs it in a transaction on DBWork, and
    ''' on insert copies the new key back. Returns True only when both the write and the optional
    ''' action log finish. Any error shows a message and returns False.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Dim myCommand As New SqlClient.SqlCommand
        Dim myTrans As SqlClient.SqlTransaction
        Dim IsEdit As Boolean
        ' ID 0 selects insert, and @mvarID is sent as an output parameter so the procedure can
        ' return the new key, which is read after execution. A non-zero ID selects update and sets
        ' IsEdit for the log entry.
        If mvarID = 0 Then
            myCommand.CommandText = TableName & "_Insert"
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            IsEdit = True
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandText = TableName & "_Update"
        End If
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.StoredProcedure
        ' An empty Guid is replaced here, before it is sent, so even an update of a row stored
        ' without one gets a Guid. The object keeps that new value afterwards.
        If mvarGuid = System.Guid.Empty Then
            mvarGuid = System.Guid.NewGuid
        End If
        myCommand.Parameters.AddWithValue("@mvarGuid", mvarGuid)
        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        myCommand.Parameters.AddWithValue("@mvarParentGuid", mvarParentGuid)
        myCommand.Parameters.AddWithValue("@mvarGuest", mvarGuest)
        myCommand.Parameters.AddWithValue("@mvarGuestGuid", mvarGuestGuid)
        myCommand.Parameters.AddWithValue("@mvarKhachHang", mvarKhachHang)
        myCommand.Parameters.AddWithValue("@mvarKhachHangGuid", mvarKhachHangGuid)
        myCommand.Parameters.AddWithValue("@mvarCode", mvarCode)
        myCommand.Parameters.AddWithValue("@mvarName", mvarName)
        myCommand.Parameters.AddWithValue("@mvarFullName", mvarFullName)
        myCommand.Parameters.AddWithValue("@mvarMemberType", mvarMemberType.ID)
        myCommand.Parameters.AddWithValue("@mvarMemberTypeGuid", mvarMemberTypeGuid)
        myCommand.Parameters.AddWithValue("@mvarJointDate", mvarJointDate)
        myCommand.Parameters.AddWithValue("@mvarValidDate", mvarValidDate)
        myCommand.Parameters.AddWithValue("@mvarPassport", mvarPassport)
        myCommand.Parameters.AddWithValue("@mvarPassportDate", mvarPassportDate)
        myCommand.Parameters.AddWithValue("@mvarAddress", mvarAddress)
        myCommand.Parameters.AddWithValue("@mvarAddress2", mvarAddress2)
        myCommand.Parameters.AddWithValue("@mvarGeoAddress", mvarGeoAddress)
        myCommand.Parameters.AddWithValue("@mvarMobile", mvarMobile)
        myCommand.Parameters.AddWithValue("@mvarMobile2", mvarMobile2)
        myCommand.Parameters.AddWithValue("@mvarPhone", mvarPhone)
        myCommand.Parameters.AddWithValue("@mvarLanguage", mvarLanguage)
        myCommand.Parameters.AddWithValue("@mvarBirthday", mvarBirthday)
        myCommand.Parameters.AddWithValue("@mvarTotalPoint", mvarTotalPoint)
        myCommand.Parameters.AddWithValue("@mvarTotalRevenue", mvarTotalRevenue)
        myCommand.Parameters.AddWithValue("@mvarWifeName", mvarWifeName)
        myCommand.Parameters.AddWithValue("@mvarBirthdayWife", mvarBirthdayWife)
        myCommand.Parameters.AddWithValue("@mvarNotes", mvarNotes)
        myCommand.Parameters.AddWithValue("@mvarFlag", mvarFlag)
        myCommand.Parameters.AddWithValue("@mvarFlag2", mvarFlag2)
        myCommand.Parameters.AddWithValue("@mvarFlag3", mvarFlag3)
        myCommand.Parameters.AddWithValue("@mvarFlag4", mvarFlag4)
        myCommand.Parameters.AddWithValue("@mvarEmail", mvarEmail)
        myCommand.Parameters.AddWithValue("@mvarWifeEmail", mvarWifeEmail)
        myCommand.Parameters.AddWithValue("@mvarFacebook", mvarFacebook)
        myCommand.Parameters.AddWithValue("@mvarTwitter", mvarTwitter)
        myCommand.Parameters.AddWithValue("@mvarGooglePlus", mvarGooglePlus)
        myCommand.Parameters.AddWithValue("@mvarLinkedIn", mvarLinkedIn)
        myCommand.Parameters.AddWithValue("@mvarInstagram", mvarInstagram)
        Dim ms = New System.IO.MemoryStream
        ' A member without a picture is saved with NULL.
        If mvarAvatar Is Nothing Then
            myCommand.Parameters.Add("@mvarAvatar", SqlDbType.Image).Value = DBNull.Value
        Else
            ' The image is encoded as JPEG on every save, whatever format it was loaded in.
            mvarAvatar.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
            myCommand.Parameters.AddWithValue("@mvarAvatar", ms.GetBuffer)
        End If
        myCommand.Parameters.AddWithValue("@mvarTotalPoint2", mvarTotalPoint2)
        myCommand.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        ' GetServeDate receives mvarTGTN on every save before the value is added, so @mvarTGTN
        ' carries whatever that call leaves in the field.
        Call GetServeDate(mvarTGTN, DBWork)
        myCommand.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        ' On insert, the second user parameter takes NguoiDung's ID and mvarTGTN2 also goes
        ' through GetServeDate, so both user/time pairs start from the same user. On update,
        ' NguoiDung2 and TGTN2 are sent as loaded.
        If mvarID = 0 Then
            myCommand.Parameters.AddWithValue("@mvarNguoiDung2", mvarNguoiDung.ID)
            Call GetServeDate(mvarTGTN2, DBWork)
        Else
            myCommand.Parameters.AddWithValue("@mvarNguoiDung2", mvarNguoiDung2.ID)
        End If
        myCommand.Parameters.AddWithValue("@mvarTGTN2", mvarTGTN2)
        Try
            ' The transaction covers only this one command. If BeginTransaction itself throws,
            ' myTrans stays Nothing and the Catch skips the rollback.
            myTrans = DBWork.BeginTransaction
            myCommand.Transaction = myTrans
            myCommand.ExecuteNonQuery()
            ' Reading the output value sets the object's ID, so a second Save of the same object
            ' takes the update branch.
            If mvarID = 0 Then
                mvarID = myCommand.Parameters("@mvarID").Value
            End If
            myTrans.Commit()
            ' The log entry is written only after Commit, so a failed write never produces one. It
            ' records this member's ID, the NguoiDung object as Parent, Update or Create from
            ' IsEdit, and 120 as TableID.
            If mvarIsSpyAction Then
                Dim cls As New BSHotelSercurity.BSTheoDoiHanhDong
                cls.DBWork = DBWork
                cls.DataIOMethod = DataIOMethod
                cls.Parent = mvarNguoiDung
                cls.ObjectID = mvarID
                If IsEdit Then
                    cls.ActionID = BSTheoDoiHanhDong.EnumActionID.Update
                Else
                    cls.ActionID = BSTheoDoiHanhDong.EnumActionID.Create
                End If
                cls.TableID = 120
                ' The log's date goes through the same GetServeDate call that is used for the
                ' record's own timestamps.
                Call GetServeDate(cls.NgayThang, DBWork)
                cls.Save()
            End If
            Save = True
        Catch ex As Exception
            If myTrans IsNot Nothing Then myTrans.Rollback()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        myCommand = Nothing
    End Function

    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New OleDb.OleDbCommand
        If mvarID = 0 Then
            myCommand.CommandText = TableName & "_Insert"
        Else
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandText = TableName & "_Update"
        End If

        myCommand.Connection = ACCWork
        myCommand.CommandType = CommandType.StoredProcedure

        ' Unlike the SQL Server Save, an empty Guid is sent as it is and not replaced with a new
        ' one.
        myCommand.Parameters.AddWithValue("@mvarGuid", mvarGuid)
        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        myCommand.Parameters.AddWithValue("@mvarParentGuid", mvarParentGuid)
        myCommand.Parameters.AddWithValue("@mvarGuest", mvarGuest)
        myCommand.Parameters.AddWithValue("@mvarGuestGuid", mvarGuestGuid)
        myCommand.Parameters.AddWithValue("@mvarKhachHang", mvarKhachHang)
        myCommand.Parameters.AddWithValue("@mvarKhachHangGuid", mvarKhachHangGuid)
        myCommand.Parameters.AddWithValue("@mvarCode", mvarCode)
        myCommand.Parameters.AddWithValue("@mvarName", mvarName)
        myCommand.Parameters.AddWithValue("@mvarFullName", mvarFullName)
        myCommand.Parameters.AddWithValue("@mvarMemberType", mvarMemberType.ID)
        myCommand.Parameters.AddWithValue("@mvarMemberTypeGuid", mvarMemberTypeGuid)
        myCommand.Parameters.AddWithValue("@mvarJointDate", mvarJointDate)
        myCommand.Parameters.AddWithValue("@mvarValidDate", mvarValidDate)
        myCommand.Parameters.AddWithValue("@mvarPassport", mvarPassport)
        myCommand.Parameters.AddWithValue("@mvarPassportDate", mvarPassportDate)
        myCommand.Parameters.AddWithValue("@mvarAddress", mvarAddress)
        myCommand.Parameters.AddWithValue("@mvarAddress2", mvarAddress2)
        myCommand.Parameters.AddWithValue("@mvarGeoAddress", mvarGeoAddress)
        myCommand.Parameters.AddWithValue("@mvarMobile", mvarMobile)
        myCommand.Parameters.AddWithValue("@mvarMobile2", mvarMobile2)
        myCommand.Parameters.AddWithValue("@mvarPhone", mvarPhone)
        myCommand.Parameters.AddWithValue("@mvarLanguage", mvarLanguage)
        myCommand.Parameters.AddWithValue("@mvarBirthday", mvarBirthday)
        myCommand.Parameters.AddWithValue("@mvarTotalPoint", mvarTotalPoint)
        myCommand.Parameters.AddWithValue("@mvarTotalRevenue", mvarTotalRevenue)
        myCommand.Parameters.AddWithValue("@mvarWifeName", mvarWifeName)
        myCommand.Parameters.AddWithValue("@mvarBirthdayWife", mvarBirthdayWife)
        myCommand.Parameters.AddWithValue("@mvarNotes", mvarNotes)
        myCommand.Parameters.AddWithValue("@mvarFlag", mvarFlag)
        myCommand.Parameters.AddWithValue("@mvarFlag2", mvarFlag2)
        myCommand.Parameters.AddWithValue("@mvarFlag3", mvarFlag3)
        myCommand.Parameters.AddWithValue("@mvarFlag4", mvarFlag4)
        myCommand.Parameters.AddWithValue("@mvarEmail", mvarEmail)
        myCommand.Parameters.AddWithValue("@mvarWifeEmail", mvarWifeEmail)
        myCommand.Parameters.AddWithValue("@mvarFacebook", mvarFacebook)
        myCommand.Parameters.AddWithValue("@mvarTwitter", mvarTwitter)
        myCommand.Parameters.AddWithValue("@mvarGooglePlus", mvarGooglePlus)
        myCommand.Parameters.AddWithValue("@mvarLinkedIn", mvarLinkedIn)
        myCommand.Parameters.AddWithValue("@mvarInstagram", mvarInstagram)
        Dim ms = New System.IO.MemoryStream
        ' As in the SQL Server Save, the picture is sent as JPEG bytes, and a member without one
        ' with NULL.
        If mvarAvatar Is Nothing Then
            myCommand.Parameters.AddWithValue("@mvarAvatar", DBNull.Value)
        Else
            mvarAvatar.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
            myCommand.Parameters.AddWithValue("@mvarAvatar", ms.GetBuffer)
        End If
        myCommand.Parameters.AddWithValue("@mvarTotalPoint2", mvarTotalPoint2)
        myCommand.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        ' GetServeDate is given DBWork, the SQL Server connection, even on this OleDb path.
        Call GetServeDate(mvarTGTN, DBWork)
        myCommand.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        If mvarID = 0 Then
            myCommand.Parameters.AddWithValue("@mvarNguoiDung2", mvarNguoiDung.ID)
            Call GetServeDate(mvarTGTN2, DBWork)
        Else
            myCommand.Parameters.AddWithValue("@mvarNguoiDung2", mvarNguoiDung2.ID)
        End If
        myCommand.Parameters.AddWithValue("@mvarTGTN2", mvarTGTN2)
        Try
            myCommand.ExecuteNonQuery()
            ' The new key is read with SELECT @@IDENTITY through a second command on the same
            ' connection, right after the insert. If that read fails, the message is shown but
            ' Save still returns True, with ID left at 0.
            If mvarID = 0 Then
                Dim myCMD As New OleDb.OleDbCommand
                myCMD.Connection = ACCWork
                myCMD.CommandText = "SELECT @@IDENTITY "
                Try
                    mvarID = myCMD.ExecuteScalar()
                    myCMD = Nothing
                Catch ex As Exception
                    myCMD = Nothing
                    MessageBox.Show(ex.Message.ToString & "Can't get object's ID after inserted to database", Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        myCommand = Nothing
    End Function

    'Hàm khởi tạo
    Sub New()
        ' Both constructors bump the shared counter before anything else, so even the throwaway
        ' instance built inside Copy takes a number.
        mvarCount += 1
        mvarCountMe = mvarCount
        TableName = "DATA_FOMember"
    End Sub

    ''' <summary>
    ''' Sets the default table name and then replaces it with Table, from which every procedure name
    ''' here is built; passing X, for example, makes Load call X_Load.
    ''' </summary>
    Sub New(ByVal Table As String)
        mvarCount += 1
        mvarCountMe = mvarCount
        TableName = "DATA_FOMember"
        TableName = Table
    End Sub

    ''' <summary>
    ''' Returns a shallow clone with ID 0, saved at once through the SQL Server or OleDb Save when
    ''' IsSave is True. The result of that Save is not checked, so a failed insert still returns the
    ''' copy with ID 0.
    ''' </summary>
    Public Function Copy(Optional ByVal IsAccess As Boolean = False, Optional ByVal IsSave As Boolean = False) As DATA_FOMember_Cls
        Try
            ' This instance is replaced at once by the clone, but its construction still
            ' increments mvarCount, for example from 5 to 6.
            Copy = New DATA_FOMember_Cls
            ' MemberwiseClone copies references, so the copy shares MemberType, both user objects
            ' and the Avatar image with the original; changing one's member type changes the
            ' other's. It also keeps TableName and Guid, so a saved copy carries the original's
            ' Guid, because Save replaces only an empty one.
            Copy = CType(Me.MemberwiseClone(), DATA_FOMember_Cls)
            ' Gives the copy the number just taken by the throwaway instance, 6 in the example
            ' above, instead of the original's number.
            Copy.mvarCountMe = mvarCount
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
    ''' An unsaved record with ID 0 counts as deleted without touching the database. On a database
    ''' error the message is shown and the function returns False, the default value of its result.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim myCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand
        If mvarID = 0 Then
            Delete = True
            Exit Function
        End If
        myCommand = New SqlClient.SqlCommand
        myCommand.CommandText = TableName & "_Delete"
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            myCommand.ExecuteNonQuery()
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Try
        End Try
        myCommand = Nothing
    End Function

    ''' <summary>
    ''' OleDb twin of Delete over ACCWork, with the same ID 0 shortcut and an explicit False on
    ''' error.
    ''' </summary>
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As OleDb.OleDbCommand = New OleDb.OleDbCommand
        If mvarID = 0 Then
            Delete = True
            Exit Function
        End If
        myCommand = New OleDb.OleDbCommand
        myCommand.CommandText = TableName & "_Delete"
        myCommand.Connection = ACCWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            myCommand.ExecuteNonQuery()
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete = False
            Exit Try
        End Try
        myCommand = Nothing
    End Function

    Public Function DeleteByParent() As Boolean
        Dim myCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand
        If mvarID = 0 Then
            DeleteByParent = True
            Exit Function
        End If
        myCommand = New SqlClient.SqlCommand
        myCommand.CommandText = TableName & "_Delete_ByParent"
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarGuid", Me.mvarGuid)
        Try
            myCommand.ExecuteNonQuery()
            DeleteByParent = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Try
        End Try
        myCommand = Nothing
    End Function

    ''' <summary>
    ''' OleDb form of DeleteByParent over ACCWork, which returns False explicitly on error.
    ''' </summary>
    Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As OleDb.OleDbCommand = New OleDb.OleDbCommand
        If mvarID = 0 Then
            DeleteByParent = True
            Exit Function
        End If
        myCommand = New OleDb.OleDbCommand
        myCommand.CommandText = TableName & "_Delete_ByParent"
        myCommand.Connection = ACCWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarGuid", Me.mvarGuid)
        Try
            myCommand.ExecuteNonQuery()
            DeleteByParent = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeleteByParent = False
            Exit Try
        End Try
        myCommand = Nothing
    End Function
    ''' <summary>
    ''' The display text is the member's Name with leading and trailing spaces removed.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return mvarName.Trim
    End Function
End Class
