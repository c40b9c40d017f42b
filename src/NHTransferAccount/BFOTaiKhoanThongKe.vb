' Reads, writes and deletes one row of the DMUC_CHTaiKhoanThongKe table, or of another table named
' at construction, by calling stored procedures whose names are the table name plus a suffix such
' as _Load, _Insert, _Update or _Delete. It can also show that row in a ListView. Load and
' LoadByMa run a procedure and pass the open reader to GetObject, which fills every field by
' column position. Save inserts when ID is 0 and updates otherwise, storing the new ID after an
' insert, so ID decides between insert and update and whether a delete does anything. Each SQL
' Server method uses the base DBWork connection, each OleDb overload uses ACCWork, and every
' failure is reported in a message box instead of being thrown.
Imports FentaNor
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports BNH_SECURYTY05

Public Class BFOTaiKhoanThongKe
     Inherits ZENLETECBaseDataClass
    ''' <summary>
    ''' Shared by all instances and raised once by each constructor, so it holds how many objects of
    ''' this class have been built in the process.
    ''' </summary>
    Private Shared mvarCount As Integer
    ''' <summary>
    ''' Sequence number of this instance, copied from the shared counter at construction: the third
    ''' object built gets 3.
    ''' </summary>
    Private mvarCountMe As Integer
    
    Public Const NATURE_DEBIT As String = "D"
    Public Const NATURE_CREDIT As String = "C"
    ''' <summary>
    ''' Starts as True and is read or written only through IsSpyAction in this class.
    ''' </summary>
    Private mvarIsSpyAction As Boolean = True
    Private mvarReportFileName As String
    Private mvarID As Integer
    Private mvarParent As Integer
    Private mvarMa As String = ""
    Private mvarTen As String = ""
    Private mvarGhiChu As String = ""
    Private mvarMaTK1 As String = ""
    Private mvarMaTK2 As String = ""
    Private mvarMaTK3 As String = ""
    Private mvarMaTk4 As String = ""
    Private mvarSoTK1 As Integer
    Private mvarSoTK2 As Integer
    Private mvarFlagType As Integer
    Private mvarStatus As Integer
    Private mvarTinhChat As String = ""
    Private mvarMaTK5 As String = ""
    Private mvarMaTK6 As String = ""
    Private mvarMaTK7 As String = ""
    Private mvarMaTK8 As String = ""
    Private mvarMaTK9 As String = ""
    Private mvarMaTK10 As String = ""
    Private mvarMaTK11 As String = ""
    Private mvarMaTK12 As String = ""
    Private mvarSoTK3 As Integer = 0
    Private mvarSoTK4 As Integer = 0
    Private mvarSoTK5 As Integer = 0
    Private mvarSoTK6 As Integer = 0
    Private mvarSoTK7 As Double = 0
    Private mvarSoTK8 As Double = 0
    Private mvarSoTK9 As Double = 0
    Private mvarSoTK10 As Double = 0
    Private mvarTenVN As String = ""
    Private mvarMaSub1 As String = ""
    Private mvarMaSub2 As String = ""
    Private mvarMaSub3 As String = ""
    Private mvarMaSub4 As String = ""
    Private mvarGroupCode As String = ""
    Private mvarSubGroupCode As String = ""
    Private mvarTransactionType As String = ""
    Private mvarSubGroupType As String = ""
    Private mvarSubTransactionType As String = ""
    ''' <summary>
    ''' The three rate fields are not read by GetObject and not sent by either Save. Only
    ''' Get_TyLeThuePhi loads them, and callers can also set them through their properties.
    ''' </summary>
    Private mvarTyLeVAT As Double
    Private mvarTyLeTTDB As Double
    Private mvarTyLePhiDichVu As Double
    Private mvarMaKhoanMuc As String = ""
    Private mvarMaVuViec As String = ""

#Region "Extended Auto Random"

    Public ReadOnly Property Count() As Integer
        Get
            ' Returns this instance's construction number, not the number of rows or objects.
            Return mvarCountMe
        End Get
    End Property

    Public Property IsSpyAction() As Boolean
        Get
            Return mvarIsSpyAction
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSpyAction = Value
        End Set
    End Property

    Public Property ReportFileName() As String
        Get
            Return mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property

    Public Property MaVuViec() As String
        Get
            Return mvarMaVuViec
        End Get
        Set(ByVal Value As String)
            mvarMaVuViec = Value
        End Set
    End Property


    Public Property MaKhoanMuc() As String
        Get
            Return mvarMaKhoanMuc
        End Get
        Set(ByVal Value As String)
            mvarMaKhoanMuc = Value
        End Set
    End Property

    Public Property TyLePhiDichVu() As Double ' Ty le phi dich vu
        Get
            Return mvarTyLePhiDichVu
        End Get
        Set(ByVal Value As Double)
            mvarTyLePhiDichVu = Value

        End Set
    End Property

    Public Property TyLeTTDB() As Double    'Ty le thue tieu thu dac biet
        Get
            Return mvarTyLeTTDB
        End Get
        Set(ByVal Value As Double)
            mvarTyLeTTDB = Value

        End Set
    End Property

    Public Property TyLeVAT() As Double ' Ty le thue VAT
        Get
            Return mvarTyLeVAT
        End Get
        Set(ByVal Value As Double)
            mvarTyLeVAT = Value

        End Set
    End Property


    Public Property SubTransactionType() As String 'NganHang: SubTransactionException,NhaHang: SubTran,Khach San: SubTran
        Get
            Return mvarSubTransactionType
        End Get
        Set(ByVal Value As String)
            mvarSubTransactionType = Value
        End Set
    End Property
    Public Property SubGroupType() As String 'NganHang:SubExceptionCODE, NhaHang:GroupType,Khach San:Subgroup
        Get
            Return mvarSubGroupType
        End Get
        Set(ByVal Value As String)
            mvarSubGroupType = Value
        End Set
    End Property

    Public Property TransactionType() As String
        Get
            Return mvarTransactionType
        End Get
        Set(ByVal Value As String)
            mvarTransactionType = Value
        End Set
    End Property

    Public Property SubGroupCode() As String   'Dung loc hoac tra ve chi tiet cho dich vu NganHang:SubExceptionType, NhaHang:SubType
        Get
            Return mvarSubGroupCode
        End Get
        Set(ByVal Value As String)
            mvarSubGroupCode = Value
        End Set
    End Property

    Public Property GroupCode() As String
        Get
            Return mvarGroupCode
        End Get
        Set(ByVal Value As String)
            mvarGroupCode = Value
        End Set
    End Property

    Public Property MaSub4() As String
        Get
            Return mvarMaSub4
        End Get
        Set(ByVal Value As String)
            mvarMaSub4 = Value
        End Set
    End Property

    Public Property MaSub3() As String
        Get
            Return mvarMaSub3
        End Get
        Set(ByVal Value As String)
            mvarMaSub3 = Value
        End Set
    End Property

    Public Property MaSub2() As String
        Get
            Return mvarMaSub2
        End Get
        Set(ByVal Value As String)
            mvarMaSub2 = Value
        End Set
    End Property

    Public Property MaSub1() As String
        Get
            Return mvarMaSub1
        End Get
        Set(ByVal Value As String)
            mvarMaSub1 = Value
        End Set
    End Property

    Public Property TenVN() As String
        Get
            Return mvarTenVN
        End Get
        Set(ByVal Value As String)
            mvarTenVN = Value
        End Set
    End Property

    Public Property SoTK10() As Double
        Get
            Return mvarSoTK10
        End Get
        Set(ByVal Value As Double)
            mvarSoTK10 = Value
        End Set
    End Property

    Public Property SoTK9() As Double
        Get
            Return mvarSoTK9
        End Get
        Set(ByVal Value As Double)
            mvarSoTK9 = Value
        End Set
    End Property

    Public Property SoTK8() As Double
        Get
            Return mvarSoTK8
        End Get
        Set(ByVal Value As Double)
            mvarSoTK8 = Value
        End Set
    End Property

    Public Property SoTK7() As Double
        Get
            Return mvarSoTK7
        End Get
        Set(ByVal Value As Double)
            mvarSoTK7 = Value
        End Set
    End Property

    Public Property SoTK6() As Integer
        Get
            Return mvarSoTK6
        End Get
        Set(ByVal Value As Integer)
            mvarSoTK6 = Value
        End Set
    End Property

    Public Property SoTK5() As Integer
        Get
            Return mvarSoTK5
        End Get
        Set(ByVal Value As Integer)
            mvarSoTK5 = Value
        End Set
    End Property

    Public Property SoTK4() As Integer
        Get
            Return mvarSoTK4
        End Get
        Set(ByVal Value As Integer)
            mvarSoTK4 = Value
        End Set
    End Property

    Public Property SoTK3() As Integer
        Get
            Return mvarSoTK3
        End Get
        Set(ByVal Value As Integer)
            mvarSoTK3 = Value
        End Set
    End Property

    Public Property MaTK12() As String
        Get
            Return mvarMaTK12
        End Get
        Set(ByVal Value As String)
            mvarMaTK12 = Value
        End Set
    End Property

    Public Property MaTK11() As String
        Get
            Return mvarMaTK11
        End Get
        Set(ByVal Value As String)
            mvarMaTK11 = Value
        End Set
    End Property

    Public Property MaTK10() As String
        Get
            Return mvarMaTK10
        End Get
        Set(ByVal Value As String)
            mvarMaTK10 = Value
        End Set
    End Property

    Public Property MaTK9() As String
        Get
            Return mvarMaTK9
        End Get
        Set(ByVal Value As String)
            mvarMaTK9 = Value
        End Set
    End Property

    Public Property MaTK8() As String
        Get
            Return mvarMaTK8
        End Get
        Set(ByVal Value As String)
            mvarMaTK8 = Value
        End Set
    End Property

    Public Property MaTK7() As String
        Get
            Return mvarMaTK7
        End Get
        Set(ByVal Value As String)
            mvarMaTK7 = Value
        End Set
    End Property

    Public Property MaTK6() As String
        Get
            Return mvarMaTK6
        End Get
        Set(ByVal Value As String)
            mvarMaTK6 = Value
        End Set
    End Property

    'Property MELREMEX
    Public ReadOnly Property MELREMEX_MA_TK_NO() As String
        Get
            ' MELREMEX_MA_TK_NO and the five read-only properties after it are aliases of MaTK5
            ' through MaTK10, in that order. Changing MaTK5 to "111" makes MELREMEX_MA_TK_NO
            ' return "111" as well.
            Return mvarMaTK5
        End Get
    End Property

    Public ReadOnly Property MELREMEX_MA_TK_CO() As String
        Get
            ' Alias of MaTK6.
            Return mvarMaTK6
        End Get
    End Property

    Public ReadOnly Property MELREMEX_MA_TKVT_NO() As String
        Get
            ' Alias of MaTK7.
            Return mvarMaTK7
        End Get
    End Property

    Public ReadOnly Property MELREMEX_MA_TKVT_CO() As String
        Get
            ' Alias of MaTK8.
            Return mvarMaTK8
        End Get
    End Property

    Public ReadOnly Property MELREMEX_MA_KHO() As String
        Get
            ' Alias of MaTK9.
            Return mvarMaTK9
        End Get
    End Property

    Public ReadOnly Property MELREMEX_MA_KHO2() As String
        Get
            ' Alias of MaTK10.
            Return mvarMaTK10
        End Get
    End Property

    Public Property MaTK5() As String
        Get
            Return mvarMaTK5
        End Get
        Set(ByVal Value As String)
            mvarMaTK5 = Value
        End Set
    End Property

    Public Property ID() As Integer
        Get
            Return mvarID
        End Get
        Set(ByVal Value As Integer)
            mvarID = Value
        End Set
    End Property

    Public Property Parent() As Integer
        Get
            Return mvarParent
        End Get
        Set(ByVal Value As Integer)
            mvarParent = Value
        End Set
    End Property

    Public Property Ma() As String
        Get
            Return mvarMa
        End Get
        Set(ByVal Value As String)
            mvarMa = Value
        End Set
    End Property

    Public Property Ten() As String
        Get
            ' The getter trims, but Save sends the untrimmed field, so stored values keep any
            ' surrounding spaces.
            Return mvarTen.Trim
        End Get
        Set(ByVal Value As String)
            mvarTen = Value
        End Set
    End Property

    Public Property GhiChu() As String
        Get
            Return mvarGhiChu
        End Get
        Set(ByVal Value As String)
            mvarGhiChu = Value
        End Set
    End Property

    Public Property MaTK1() As String
        Get
            Return mvarMaTK1
        End Get
        Set(ByVal Value As String)
            mvarMaTK1 = Value
        End Set
    End Property

    Public Property MaTK2() As String
        Get
            Return mvarMaTK2
        End Get
        Set(ByVal Value As String)
            mvarMaTK2 = Value
        End Set
    End Property

    Public Property MaTK3() As String
        Get
            Return mvarMaTK3
        End Get
        Set(ByVal Value As String)
            mvarMaTK3 = Value
        End Set
    End Property

    Public Property MaTk4() As String
        Get
            Return mvarMaTk4
        End Get
        Set(ByVal Value As String)
            mvarMaTk4 = Value
        End Set
    End Property

    Public Property SoTK1() As Integer
        Get
            Return mvarSoTK1
        End Get
        Set(ByVal Value As Integer)
            mvarSoTK1 = Value
        End Set
    End Property

    Public Property SoTK2() As Integer
        Get
            Return mvarSoTK2
        End Get
        Set(ByVal Value As Integer)
            mvarSoTK2 = Value
        End Set
    End Property

    Public Property FlagType() As Integer
        Get
            Return mvarFlagType
        End Get
        Set(ByVal Value As Integer)
            mvarFlagType = Value
        End Set
    End Property

    Public Property Status() As Integer
        Get
            Return mvarStatus
        End Get
        Set(ByVal Value As Integer)
            mvarStatus = Value
        End Set
    End Property

    Public Property TinhChat() As String
        Get
            Return mvarTinhChat
        End Get
        Set(ByVal Value As String)
            mvarTinhChat = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Reads at most one row. The ordinals 0 to 39 must match the column order of whatever result
    ''' set the calling procedure returns. If no row is read, every field keeps its previous value
    ''' and the function still returns True. It returns False, its default, only when an exception
    ''' reaches the outer Catch.
    ''' </summary>
    Private Function GetObject(ByRef myReader As SqlClient.SqlDataReader) As Boolean
        Try
            If myReader.Read Then
                ' IIf evaluates both arguments, so GetValue runs even for a null column, where it
                ' yields DBNull. IIf then returns the default, 0 or "", and that value is
                ' converted to the field's type.
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarMa = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                mvarTen = IIf(myReader.IsDBNull(3), "", myReader.GetValue(3))
                mvarGhiChu = IIf(myReader.IsDBNull(4), "", myReader.GetValue(4))
                mvarMaTK1 = IIf(myReader.IsDBNull(5), "", myReader.GetValue(5))
                mvarMaTK2 = IIf(myReader.IsDBNull(6), "", myReader.GetValue(6))
                mvarMaTK3 = IIf(myReader.IsDBNull(7), "", myReader.GetValue(7))
                mvarMaTk4 = IIf(myReader.IsDBNull(8), "", myReader.GetValue(8))
                mvarSoTK1 = IIf(myReader.IsDBNull(9), 0, myReader.GetValue(9))
                mvarSoTK2 = IIf(myReader.IsDBNull(10), 0, myReader.GetValue(10))
                mvarFlagType = IIf(myReader.IsDBNull(11), 0, myReader.GetValue(11))
                mvarStatus = IIf(myReader.IsDBNull(12), 0, myReader.GetValue(12))
                mvarTinhChat = IIf(myReader.IsDBNull(13), "", myReader.GetValue(13))
                mvarMaTK5 = IIf(myReader.IsDBNull(14), "", myReader.GetValue(14))
                mvarMaTK6 = IIf(myReader.IsDBNull(15), "", myReader.GetValue(15))
                mvarMaTK7 = IIf(myReader.IsDBNull(16), "", myReader.GetValue(16))
                mvarMaTK8 = IIf(myReader.IsDBNull(17), "", myReader.GetValue(17))
                mvarMaTK9 = IIf(myReader.IsDBNull(18), "", myReader.GetValue(18))
                mvarMaTK10 = IIf(myReader.IsDBNull(19), "", myReader.GetValue(19))
                mvarMaTK11 = IIf(myReader.IsDBNull(20), "", myReader.GetValue(20))
                mvarMaTK12 = IIf(myReader.IsDBNull(21), "", myReader.GetValue(21))
                mvarSoTK3 = IIf(myReader.IsDBNull(22), 0, myReader.GetValue(22))
                mvarSoTK4 = IIf(myReader.IsDBNull(23), 0, myReader.GetValue(23))
                mvarSoTK5 = IIf(myReader.IsDBNull(24), 0, myReader.GetValue(24))
                mvarSoTK6 = IIf(myReader.IsDBNull(25), 0, myReader.GetValue(25))
                mvarSoTK7 = IIf(myReader.IsDBNull(26), 0, myReader.GetValue(26))
                mvarSoTK8 = IIf(myReader.IsDBNull(27), 0, myReader.GetValue(27))
                mvarSoTK9 = IIf(myReader.IsDBNull(28), 0, myReader.GetValue(28))
                mvarSoTK10 = IIf(myReader.IsDBNull(29), 0, myReader.GetValue(29))

                ' Columns 30 to 39 are read in their own Try so that a result set with only 30
                ' columns still loads. The first missing ordinal throws and the exception is
                ' ignored. Fields assigned before that point keep their new values, and the rest
                ' keep their old ones.
                Try
                    mvarTenVN = IIf(myReader.IsDBNull(30), "", myReader.GetValue(30))
                    mvarMaSub1 = IIf(myReader.IsDBNull(31), "", myReader.GetValue(31))
                    mvarMaSub2 = IIf(myReader.IsDBNull(32), "", myReader.GetValue(32))
                    mvarMaSub3 = IIf(myReader.IsDBNull(33), "", myReader.GetValue(33))
                    mvarMaSub4 = IIf(myReader.IsDBNull(34), "", myReader.GetValue(34))
                    mvarGroupCode = IIf(myReader.IsDBNull(35), "", myReader.GetValue(35))
                    mvarSubGroupCode = IIf(myReader.IsDBNull(36), "", myReader.GetValue(36))
                    mvarTransactionType = IIf(myReader.IsDBNull(37), "", myReader.GetValue(37))
                    mvarSubGroupType = IIf(myReader.IsDBNull(38), "", myReader.GetValue(38))
                    mvarSubTransactionType = IIf(myReader.IsDBNull(39), "", myReader.GetValue(39))
                Catch EX As Exception
                End Try

            End If
            ' The reader is closed here on success and in the Catch on failure, so the connection
            ' is free for the next command in both cases.
            myReader.Close()

            GetObject = True
        Catch Ex As Exception
            If Not myReader Is Nothing Then myReader.Close()
            MessageBox.Show(Ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Looks up the row whose ID equals mvarID through TableName_Load. On an exception it shows the
    ''' message and returns the default False. If no row matches, it returns True and leaves the
    ''' fields unchanged, so a caller cannot tell "not found" from "loaded" by the result alone.
    ''' </summary>
    Public Overrides Function Load() As Boolean
        Dim aStr As String
        Dim myCommand As New SqlClient.SqlCommand
        Try
            aStr = MyBase.TableName & "_Load"
            myCommand.CommandText = aStr
            myCommand.Connection = MyBase.DBWork
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlClient.SqlDataReader
            myReader = myCommand.ExecuteReader
            ' GetObject closes the reader, so nothing here has to close it again.
            If Not Me.GetObject(myReader) Then Return False
            myReader = Nothing
            myCommand = Nothing
            Load = True
        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Same as Load but keyed on mvarMa through TableName_Load_ByMa. ID is overwritten from the
    ''' row, so a later Save updates that row instead of inserting.
    ''' </summary>
    Public Function LoadByMa() As Boolean
        Dim aStr As String
        Dim myCommand As New SqlClient.SqlCommand
        Try
            aStr = MyBase.TableName & "_Load_ByMa"
            myCommand.CommandText = aStr
            myCommand.Connection = MyBase.DBWork
            myCommand.Parameters.AddWithValue("@mvarMa", mvarMa)
            myCommand.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlClient.SqlDataReader
            myReader = myCommand.ExecuteReader
            If Not Me.GetObject(myReader) Then Return False

            myCommand = Nothing
            LoadByMa = True
        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Chooses the procedure from mvarID: 0 runs TableName_Insert, and any other value runs
    ''' TableName_Update. After an insert, a second Save on the same object updates the row it just
    ''' created.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Dim myCommand As New SqlClient.SqlCommand
        ' For an insert, @mvarID is an output parameter whose value is read back after execution.
        ' For example, an object with ID 0 that the procedure inserts as 42 leaves with mvarID =
        ' 42.
        If mvarID = 0 Then
            myCommand.CommandText = MyBase.TableName & "_Insert"
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandText = MyBase.TableName & "_Update"
        End If
        myCommand.Connection = MyBase.DBWork
        myCommand.CommandType = CommandType.StoredProcedure

        ' The parameter set must match the procedures' signatures by name. The three rate fields
        ' are not sent, so Save never changes them in the table.
        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        myCommand.Parameters.AddWithValue("@mvarMa", mvarMa)
        myCommand.Parameters.AddWithValue("@mvarTen", mvarTen)
        myCommand.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        myCommand.Parameters.AddWithValue("@mvarMaTK1", mvarMaTK1)
        myCommand.Parameters.AddWithValue("@mvarMaTK2", mvarMaTK2)
        myCommand.Parameters.AddWithValue("@mvarMaTK3", mvarMaTK3)
        myCommand.Parameters.AddWithValue("@mvarMaTk4", mvarMaTk4)
        myCommand.Parameters.AddWithValue("@mvarSoTK1", mvarSoTK1)
        myCommand.Parameters.AddWithValue("@mvarSoTK2", mvarSoTK2)
        myCommand.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        myCommand.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        myCommand.Parameters.AddWithValue("@mvarTinhChat", mvarTinhChat)
        myCommand.Parameters.AddWithValue("@mvarMaTK5", mvarMaTK5)
        myCommand.Parameters.AddWithValue("@mvarMaTK6", mvarMaTK6)
        myCommand.Parameters.AddWithValue("@mvarMaTK7", mvarMaTK7)
        myCommand.Parameters.AddWithValue("@mvarMaTK8", mvarMaTK8)
        myCommand.Parameters.AddWithValue("@mvarMaTK9", mvarMaTK9)
        myCommand.Parameters.AddWithValue("@mvarMaTK10", mvarMaTK10)
        myCommand.Parameters.AddWithValue("@mvarMaTK11", mvarMaTK11)
        myCommand.Parameters.AddWithValue("@mvarMaTK12", mvarMaTK12)
        myCommand.Parameters.AddWithValue("@mvarSoTK3", mvarSoTK3)
        myCommand.Parameters.AddWithValue("@mvarSoTK4", mvarSoTK4)
        myCommand.Parameters.AddWithValue("@mvarSoTK5", mvarSoTK5)
        myCommand.Parameters.AddWithValue("@mvarSoTK6", mvarSoTK6)
        myCommand.Parameters.AddWithValue("@mvarSoTK7", mvarSoTK7)
        myCommand.Parameters.AddWithValue("@mvarSoTK8", mvarSoTK8)
        myCommand.Parameters.AddWithValue("@mvarSoTK9", mvarSoTK9)
        myCommand.Parameters.AddWithValue("@mvarSoTK10", mvarSoTK10)
        myCommand.Parameters.AddWithValue("@mvarTenVN", mvarTenVN)
        myCommand.Parameters.AddWithValue("@mvarMaSub1", mvarMaSub1)
        myCommand.Parameters.AddWithValue("@mvarMaSub2", mvarMaSub2)
        myCommand.Parameters.AddWithValue("@mvarMaSub3", mvarMaSub3)
        myCommand.Parameters.AddWithValue("@mvarMaSub4", mvarMaSub4)
        myCommand.Parameters.AddWithValue("@mvarGroupCode", mvarGroupCode)
        myCommand.Parameters.AddWithValue("@mvarSubGroupCode", mvarSubGroupCode)
        myCommand.Parameters.AddWithValue("@mvarTransactionType", mvarTransactionType)
        myCommand.Parameters.AddWithValue("@mvarSubGroupType", mvarSubGroupType)
        myCommand.Parameters.AddWithValue("@mvarSubTransactionType", mvarSubTransactionType)



        Try
            myCommand.ExecuteNonQuery()
            If mvarID = 0 Then
                ' Reads the output value only in the insert case, because for an update the
                ' parameter is input only and its value is unchanged.
                mvarID = myCommand.Parameters("@mvarID").Value
            End If

            Save = True
        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On failure mvarID is left as it was, so a failed insert stays at 0 and another Save
            ' tries the insert again.
            Save = False
        End Try
        myCommand = Nothing
    End Function

    ''' <summary>
    ''' Access variant of Save. It sends only the fields up to TinhChat, so the remaining MaTK,
    ''' SoTK, MaSub, group and type values are not written by this overload. The IsAccess argument
    ''' only selects this overload and is not read.
    ''' </summary>
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New OleDbCommand
        If mvarID = 0 Then
            myCommand.CommandText = MyBase.TableName & "_Insert"
        Else
            ' OleDb binds parameters by position, not by name. For an update, ID goes first, ahead
            ' of the other values, and the _Update query must expect that order. The _Insert query
            ' takes no ID at all.
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandText = MyBase.TableName & "_Update"
        End If
        myCommand.Connection = MyBase.ACCWork
        myCommand.CommandType = CommandType.StoredProcedure

        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        myCommand.Parameters.AddWithValue("@mvarMa", mvarMa)
        myCommand.Parameters.AddWithValue("@mvarTen", mvarTen)
        myCommand.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        myCommand.Parameters.AddWithValue("@mvarMaTK1", mvarMaTK1)
        myCommand.Parameters.AddWithValue("@mvarMaTK2", mvarMaTK2)
        myCommand.Parameters.AddWithValue("@mvarMaTK3", mvarMaTK3)
        myCommand.Parameters.AddWithValue("@mvarMaTk4", mvarMaTk4)
        myCommand.Parameters.AddWithValue("@mvarSoTK1", mvarSoTK1)
        myCommand.Parameters.AddWithValue("@mvarSoTK2", mvarSoTK2)
        myCommand.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        myCommand.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        myCommand.Parameters.AddWithValue("@mvarTinhChat", mvarTinhChat)

        Try
            myCommand.ExecuteNonQuery()
            If mvarID = 0 Then
                Dim myCMD As New OleDbCommand
                myCMD.Connection = MyBase.ACCWork
                ' After the insert, @@IDENTITY on the same ACCWork connection returns the identity
                ' value generated last on that connection, which becomes this object's ID.
                myCMD.CommandText = "SELECT @@IDENTITY "
                Try
                    mvarID = myCMD.ExecuteScalar
                    myCMD = Nothing
                Catch Ex As Exception
                    myCMD = Nothing
                    ' If the ID cannot be read, the message is shown and mvarID stays 0, yet Save
                    ' still returns True because the insert itself succeeded.
                    MessageBox.Show((Ex.Message & "Can't get object's ID after inserted to database").ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If

            Save = True
        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        myCommand = Nothing
    End Function

    ''' <summary>
    ''' Each construction raises the shared counter before copying it, so numbering starts at 1.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mvarCount += 1
        mvarCountMe = mvarCount
        MyBase.TableName = "DMUC_CHTaiKhoanThongKe"
    End Sub

    ''' <summary>
    ''' Reads the three rate columns for the row with this ID, using the caller's connection instead
    ''' of DBWork and a literal table name instead of TableName. If several rows match, the last one
    ''' read wins. If none match, the rates keep their current values and the function still returns
    ''' True.
    ''' </summary>
    Public Function Get_TyLeThuePhi(ByRef DBW As SqlClient.SqlConnection) As Boolean
        Try
            Dim mySQL As New SqlClient.SqlCommand
            Dim sSQL As String

            sSQL = "SELECT TyLeThueVAT, TyLeThueTTDB,TyLePhiDichVu FROM DMUC_CHTaiKhoanThongKe Where ID=@ID"
            mySQL.CommandText = sSQL
            mySQL.Parameters.AddWithValue("@ID", mvarID)
            mySQL.Connection = DBW
            mySQL.CommandType = CommandType.Text
            Dim myReader As SqlClient.SqlDataReader = mySQL.ExecuteReader
            While myReader.Read
                ' Each rate has its own Try, so a value that fails to convert sets only that rate
                ' to 0 and the other two still load.
                Try
                    mvarTyLeVAT = IIf(Not IsDBNull(myReader(0)), myReader.Item(0), 0)
                Catch EX As Exception
                    mvarTyLeVAT = 0
                End Try

                Try
                    mvarTyLeTTDB = IIf(Not IsDBNull(myReader(1)), myReader.Item(1), 0)
                Catch EX As Exception
                    mvarTyLeTTDB = 0
                End Try

                Try
                    mvarTyLePhiDichVu = IIf(Not IsDBNull(myReader(2)), myReader.Item(2), 0)
                Catch EX As Exception
                    mvarTyLePhiDichVu = 0
                End Try

            End While
            myReader.Close()
            Return True

        Catch Ex As Exception
            ' On an exception, the message box appears with a fixed caption rather than Title, and
            ' the function returns the default False. The reader is not closed on this path.
            MessageBox.Show(Ex.Message.ToString, "Get ID InHouse Rooms", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' The default table name is set and then replaced by Table, so all procedure names built from
    ''' TableName use the given table. Get_TyLeThuePhi still queries DMUC_CHTaiKhoanThongKe.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        MyBase.New()
        mvarCount += 1
        mvarCountMe = mvarCount
        MyBase.TableName = "DMUC_CHTaiKhoanThongKe"
        MyBase.TableName = Table
    End Sub

    ''' <summary>
    ''' Accepts either a ListView, where a new item is appended, or an existing ListViewItem, where
    ''' that item is filled in. Tag is set to this object so the caller can get it back from the
    ''' item.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object) As Boolean
        Try
            Dim i As Integer, n As Integer, myLV As ListView
            Dim aLvItem As ListViewItem

            If TypeOf Lv Is ListView Then
                myLV = Lv
                ' The new item gets one extra subitem per column on top of the item's own first
                ' subitem. For example, with 2 columns the item has 3 subitems, so SubItems(1)
                ' exists for the two-column case below.
                aLvItem = myLV.Items.Add("")
                n = myLV.Columns.Count
                For i = 1 To n
                    aLvItem.SubItems.Add("")
                Next
            Else
                aLvItem = Lv
                myLV = aLvItem.ListView
            End If
            With aLvItem
                .Tag = Me
                ' Only lists with 1 or 2 columns get text. With 1 column the item shows Ten. With
                ' 2 columns it shows Ma, then Ten. With any other count only Tag is set and the
                ' cells stay blank.
                Select Case myLV.Columns.Count
                    Case 1
                        .Text = mvarTen
                    Case 2
                        .Text = mvarMa
                        .SubItems(1).Text = mvarTen
                End Select
            End With
            aLvItem = Nothing
            myLV = Nothing
            ShowToListView = True
        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Same layout as the first overload, but it overwrites the existing item at index nPos instead
    ''' of adding one. An nPos outside the list throws, the message is shown, and the function
    ''' returns False.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Try
            Dim myLV As ListView
            Dim aLvItem As ListViewItem

            If TypeOf Lv Is ListView Then
                myLV = Lv
                ' Unlike the first overload, no subitems are added here. With 2 columns, the item
                ' at nPos must already have a second subitem, or SubItems(1) throws.
                aLvItem = myLV.Items(nPos)
            Else
                aLvItem = Lv
                myLV = aLvItem.ListView
            End If
            With aLvItem
                .Tag = Me
                Select Case myLV.Columns.Count
                    Case 1
                        .Text = mvarTen
                    Case 2
                        .Text = mvarMa
                        .SubItems(1).Text = mvarTen
                End Select
            End With
            aLvItem = Nothing
            myLV = Nothing
            ShowToListView = True
        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Copy is a shallow clone of this instance, returned with its ID set to 0. With
    ''' IsSave it is then inserted as a new row.
    ''' </summary>
    Public Function Copy(Optional ByVal IsAccess As Boolean = False, Optional ByVal IsSave As Boolean = False) As BFOTaiKhoanThongKe
        Try
            Copy = New BFOTaiKhoanThongKe
            ' MemberwiseClone replaces the instance just created, so the result carries every
            ' field of this object, including mvarCountMe. The copy therefore reports the same
            ' Count as the original instead of a new number.
            Copy = CType(Me.MemberwiseClone(), BFOTaiKhoanThongKe)
            ' Resetting ID to 0 makes the following Save take the insert path, so the original row
            ' is never updated through the copy.
            Copy.ID = 0
            If IsSave Then
                If Not IsAccess Then
                    Copy.Save()
                Else
                    ' In this branch IsAccess is True, so the expression passes True. Because the
                    ' argument is a Boolean, it selects the OleDb Save overload.
                    Copy.Save(IsAccess = True)
                End If

            End If

        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' An object that was never saved, with ID 0, is reported as deleted without contacting the
    ''' database.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim aStr As String
        Dim myCommand As New SqlClient.SqlCommand
        If mvarID = 0 Then
            Return True
        Else
            myCommand = New SqlClient.SqlCommand
            aStr = MyBase.TableName & "_Delete"
            myCommand.CommandText = aStr
            myCommand.Connection = MyBase.DBWork
            myCommand.CommandType = CommandType.StoredProcedure
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            Try
                myCommand.ExecuteNonQuery()
                Delete = True
            Catch Ex As Exception
                MessageBox.Show(Ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Exit Function leaves the result at its default, False, so a failed delete
                ' returns False just as the Access overload does explicitly.
                Exit Function
            End Try
            myCommand = Nothing
        End If
    End Function

    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim aStr As String
        Dim myCommand As New OleDbCommand
        If mvarID = 0 Then
            Return True
        Else
            myCommand = New OleDbCommand
            aStr = MyBase.TableName & "_Delete"
            myCommand.CommandText = aStr
            myCommand.Connection = MyBase.ACCWork
            myCommand.CommandType = CommandType.StoredProcedure
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            Try
                myCommand.ExecuteNonQuery()
                Delete = True
            Catch Ex As Exception
                MessageBox.Show(Ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End Try
            myCommand = Nothing
        End If
    End Function

    ''' <summary>
    ''' Deletes by Parent through TableName &amp; "_Delete_ByParent". The call is skipped, returning
    ''' True, whenever Parent is 0.
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        Dim aStr As String
        Dim myCommand As New SqlClient.SqlCommand
        If mvarParent = 0 Then
            Return True
        Else
            myCommand = New SqlClient.SqlCommand
            aStr = MyBase.TableName & "_Delete_ByParent"
            myCommand.CommandText = aStr
            myCommand.Connection = MyBase.DBWork
            myCommand.CommandType = CommandType.StoredProcedure
            ' The procedure receives only the Parent value, so which rows it removes is decided by
            ' TableName_Delete_ByParent, not by this object's ID. This object's own fields are not
            ' cleared.
            myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
            Try
                myCommand.ExecuteNonQuery()
                DeleteByParent = True
            Catch Ex As Exception
                MessageBox.Show(Ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' A failure shows the message and returns the default False.
                Exit Function
            End Try
            myCommand = Nothing
        End If
    End Function

    ''' <summary>
    ''' Access version of DeleteByParent with the same Parent 0 skip.
    ''' </summary>
    Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        Dim aStr As String
        Dim myCommand As New OleDbCommand
        If mvarParent = 0 Then
            Return True
        Else
            myCommand = New OleDbCommand
            aStr = MyBase.TableName & "_Delete_ByParent"
            myCommand.CommandText = aStr
            myCommand.Connection = MyBase.ACCWork
            myCommand.CommandType = CommandType.StoredProcedure
            ' Positional OleDb binding: Parent is the only value passed to the Access query.
            myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
            Try
                myCommand.ExecuteNonQuery()
                DeleteByParent = True
            Catch Ex As Exception
                MessageBox.Show(Ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' On failure the message is shown and False is returned. On success the function
                ' returns True.
                Return False
            End Try
            myCommand = Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns the trimmed Ten, so any control or string conversion that relies on ToString shows
    ''' that value for this object.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return mvarTen.Trim
    End Function


End Class
