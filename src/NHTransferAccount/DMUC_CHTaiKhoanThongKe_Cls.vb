' Maps one row of a stored table to typed fields and moves it to and from SQL Server through
' stored procedures named after TableName plus a suffix. The Load methods fill the fields through
' GetObject, which reads columns by position. Save sends the fields back as named parameters, and
' Delete and DeleteByParent remove rows by ID or by Parent. TableName, DBWork and Title come from
' the base class, and DBWork must be usable before any database call. A shared counter numbers
' every instance as it is constructed. Errors are shown in a message box and reported to the
' caller only as False.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Windows.Forms
''' <summary>
''' The DMUC_CHTaiKhoanThongKe_Cls class inherits TableName, DBWork and Title from
''' FentaNor.ZENLETECBaseDataClass, and every method below builds its command from these three
''' members.
''' </summary>
Public Class DMUC_CHTaiKhoanThongKe_Cls
    Inherits FentaNor.ZENLETECBaseDataClass

    ''' <summary>
    ''' mvarCount is shared by all instances and raised by one in each constructor. Nothing
    ''' decrements it, so it counts every object created since the program started.
    ''' </summary>
    Private Shared mvarCount As Integer
    ''' <summary>
    ''' mvarCountMe holds the value mvarCount had just after this instance was constructed.
    ''' </summary>
    Private mvarCountMe As Integer
    ''' <summary>
    ''' Key is assigned only by the parameterless constructor, as "K" plus the counter padded to
    ''' eight digits.
    ''' </summary>
    Public Key As String


#Region "Data Struct"


#Region "Column_DMUC_CHTaiKhoanThongKe"

    'Tabe [DMUC_CHTaiKhoanThongKe] Auto Generate
    Private Const mFUN_CODE As String = "DMUC_CHTaiKhoanThongKe"

    ''' <summary>
    ''' An ID of zero means the object has no stored row yet: Save then inserts instead of updating,
    ''' and Delete does nothing.
    ''' </summary>
    Private mvarID As Integer
    ''' <summary>
    ''' DeleteByParent uses Parent as its key, and a value of zero turns that method into a no-op.
    ''' </summary>
    Private mvarParent As Integer
    ''' <summary>
    ''' LoadByMa uses Ma as its lookup key. The Ma property trims the value on both get and set.
    ''' </summary>
    Private mvarMa As String
    Private mvarTen As String
    Private mvarGhiChu As String
    Private mvarMaTK1 As String
    Private mvarMaTK2 As String
    Private mvarMaTK3 As String
    Private mvarMaTk4 As String
    Private mvarSoTK1 As Integer
    Private mvarSoTK2 As Integer
    Private mvarFlagType As Integer
    Private mvarStatus As Integer
    Private mvarTinhChat As String
    Private mvarMaTK5 As String
    Private mvarMaTK6 As String
    Private mvarMaTK7 As String
    Private mvarMaTK8 As String
    Private mvarMaTK9 As String
    Private mvarMaTK10 As String
    Private mvarMaTK11 As String
    Private mvarMaTK12 As String
    Private mvarSoTK3 As Integer
    Private mvarSoTK4 As Integer
    Private mvarSoTK5 As Double
    Private mvarSoTK6 As Integer
    Private mvarSoTK7 As Double
    Private mvarSoTK8 As Double
    Private mvarSoTK9 As Double
    Private mvarSoTK10 As Double
    ''' <summary>
    ''' TenVN through SubTransactionType are filled only from reader columns 30 to 39 inside
    ''' GetObject's inner Try. SET_DEF_VAL does not reset them.
    ''' </summary>
    Private mvarTenVN As String
    Private mvarMaSub1 As String
    Private mvarMaSub2 As String
    Private mvarMaSub3 As String
    Private mvarMaSub4 As String
    Private mvarGroupCode As String
    Private mvarSubGroupCode As String
    Private mvarTransactionType As String
    Private mvarSubGroupType As String
    Private mvarSubTransactionType As String

#End Region

    ''' <summary>
    ''' Status is declared as Integer, not as this enum, so compare it with CInt(TypeStatus.Active).
    ''' The default value of 0 equals Active.
    ''' </summary>
    Public Enum TypeStatus As Integer
        Active = 0
        Deactive = 1
    End Enum

#End Region

#Region "Alway Same Code"
    ''' <summary>
    ''' Count returns this object's creation sequence number, not a row count. For example, the
    ''' third object constructed returns 3 even if the first two no longer exist.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get
    End Property


    ''' <summary>
    ''' The accessors from SubTransactionType to TenVN store and return values untrimmed, unlike the
    ''' string properties from Ma onward, so any whitespace reaches Save unchanged.
    ''' </summary>
    Public Property SubTransactionType() As String
        Get
            SubTransactionType = mvarSubTransactionType
        End Get
        Set(ByVal Value As String)
            mvarSubTransactionType = Value
        End Set
    End Property

    Public Property SubGroupType() As String
        Get
            SubGroupType = mvarSubGroupType
        End Get
        Set(ByVal Value As String)
            mvarSubGroupType = Value
        End Set
    End Property

    Public Property TransactionType() As String
        Get
            TransactionType = mvarTransactionType
        End Get
        Set(ByVal Value As String)
            mvarTransactionType = Value
        End Set
    End Property

    Public Property SubGroupCode() As String
        Get
            SubGroupCode = mvarSubGroupCode
        End Get
        Set(ByVal Value As String)
            mvarSubGroupCode = Value
        End Set
    End Property


    Public Property GroupCode() As String
        Get
            GroupCode = mvarGroupCode
        End Get
        Set(ByVal Value As String)
            mvarGroupCode = Value
        End Set
    End Property


    Public Property MaSub4() As String
        Get
            MaSub4 = mvarMaSub4
        End Get
        Set(ByVal Value As String)
            mvarMaSub4 = Value
        End Set
    End Property

    Public Property MaSub3() As String
        Get
            MaSub3 = mvarMaSub3
        End Get
        Set(ByVal Value As String)
            mvarMaSub3 = Value
        End Set
    End Property

    Public Property MaSub2() As String
        Get
            MaSub2 = mvarMaSub2
        End Get
        Set(ByVal Value As String)
            mvarMaSub2 = Value
        End Set
    End Property

    Public Property MaSub1() As String
        Get
            MaSub1 = mvarMaSub1
        End Get
        Set(ByVal Value As String)
            mvarMaSub1 = Value
        End Set
    End Property

    Public Property TenVN() As String
        Get
            TenVN = mvarTenVN
        End Get
        Set(ByVal Value As String)
            mvarTenVN = Value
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

    ''' <summary>
    ''' The Ma property trims on both get and set. Setting Nothing throws NullReferenceException
    ''' because Value.Trim is called on it. Both constructors set the field to "", so a get on a new
    ''' object does not fail.
    ''' </summary>
    Public Property Ma() As String
        Get
            Ma = mvarMa.Trim
        End Get
        Set(ByVal Value As String)
            mvarMa = Value.Trim
        End Set
    End Property

    Public Property Ten() As String
        Get
            Ten = mvarTen.Trim
        End Get
        Set(ByVal Value As String)
            mvarTen = Value.Trim
        End Set
    End Property

    Public Property GhiChu() As String
        Get
            GhiChu = mvarGhiChu.Trim
        End Get
        Set(ByVal Value As String)
            mvarGhiChu = Value.Trim
        End Set
    End Property

    ''' <summary>
    ''' MaTK1 through MaTK12 follow the same trim-on-get-and-set rule as Ma, including the exception
    ''' when Nothing is assigned.
    ''' </summary>
    Public Property MaTK1() As String
        Get
            MaTK1 = mvarMaTK1.Trim
        End Get
        Set(ByVal Value As String)
            mvarMaTK1 = Value.Trim
        End Set
    End Property

    Public Property MaTK2() As String
        Get
            MaTK2 = mvarMaTK2.Trim
        End Get
        Set(ByVal Value As String)
            mvarMaTK2 = Value.Trim
        End Set
    End Property

    Public Property MaTK3() As String
        Get
            MaTK3 = mvarMaTK3.Trim
        End Get
        Set(ByVal Value As String)
            mvarMaTK3 = Value.Trim
        End Set
    End Property

    Public Property MaTk4() As String
        Get
            MaTk4 = mvarMaTk4.Trim
        End Get
        Set(ByVal Value As String)
            mvarMaTk4 = Value.Trim
        End Set
    End Property

    ''' <summary>
    ''' SoTK1 to SoTK4 and SoTK6 are Integer, while SoTK5 and SoTK7 to SoTK10 are Double. GetObject
    ''' fills both kinds by implicit conversion from Object, which Option Strict Off allows.
    ''' </summary>
    Public Property SoTK1() As Integer
        Get
            SoTK1 = mvarSoTK1
        End Get
        Set(ByVal Value As Integer)
            mvarSoTK1 = Value
        End Set
    End Property

    Public Property SoTK2() As Integer
        Get
            SoTK2 = mvarSoTK2
        End Get
        Set(ByVal Value As Integer)
            mvarSoTK2 = Value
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

    ''' <summary>
    ''' Status holds the numeric values of TypeStatus. Any Integer is accepted here, with no range
    ''' check.
    ''' </summary>
    Public Property Status() As Integer
        Get
            Status = mvarStatus
        End Get
        Set(ByVal Value As Integer)
            mvarStatus = Value
        End Set
    End Property

    Public Property TinhChat() As String
        Get
            TinhChat = mvarTinhChat.Trim
        End Get
        Set(ByVal Value As String)
            mvarTinhChat = Value.Trim
        End Set
    End Property

    Public Property MaTK5() As String
        Get
            MaTK5 = mvarMaTK5.Trim
        End Get
        Set(ByVal Value As String)
            mvarMaTK5 = Value.Trim
        End Set
    End Property

    Public Property MaTK6() As String
        Get
            MaTK6 = mvarMaTK6.Trim
        End Get
        Set(ByVal Value As String)
            mvarMaTK6 = Value.Trim
        End Set
    End Property

    Public Property MaTK7() As String
        Get
            MaTK7 = mvarMaTK7.Trim
        End Get
        Set(ByVal Value As String)
            mvarMaTK7 = Value.Trim
        End Set
    End Property

    Public Property MaTK8() As String
        Get
            MaTK8 = mvarMaTK8.Trim
        End Get
        Set(ByVal Value As String)
            mvarMaTK8 = Value.Trim
        End Set
    End Property

    Public Property MaTK9() As String
        Get
            MaTK9 = mvarMaTK9.Trim
        End Get
        Set(ByVal Value As String)
            mvarMaTK9 = Value.Trim
        End Set
    End Property

    Public Property MaTK10() As String
        Get
            MaTK10 = mvarMaTK10.Trim
        End Get
        Set(ByVal Value As String)
            mvarMaTK10 = Value.Trim
        End Set
    End Property

    Public Property MaTK11() As String
        Get
            MaTK11 = mvarMaTK11.Trim
        End Get
        Set(ByVal Value As String)
            mvarMaTK11 = Value.Trim
        End Set
    End Property

    Public Property MaTK12() As String
        Get
            MaTK12 = mvarMaTK12.Trim
        End Get
        Set(ByVal Value As String)
            mvarMaTK12 = Value.Trim
        End Set
    End Property

    Public Property SoTK3() As Integer
        Get
            SoTK3 = mvarSoTK3
        End Get
        Set(ByVal Value As Integer)
            mvarSoTK3 = Value
        End Set
    End Property

    Public Property SoTK4() As Integer
        Get
            SoTK4 = mvarSoTK4
        End Get
        Set(ByVal Value As Integer)
            mvarSoTK4 = Value
        End Set
    End Property

    Public Property SoTK5() As Double
        Get
            SoTK5 = mvarSoTK5
        End Get
        Set(ByVal Value As Double)
            mvarSoTK5 = Value
        End Set
    End Property

    Public Property SoTK6() As Integer
        Get
            SoTK6 = mvarSoTK6
        End Get
        Set(ByVal Value As Integer)
            mvarSoTK6 = Value
        End Set
    End Property

    Public Property SoTK7() As Double
        Get
            SoTK7 = mvarSoTK7
        End Get
        Set(ByVal Value As Double)
            mvarSoTK7 = Value
        End Set
    End Property

    Public Property SoTK8() As Double
        Get
            SoTK8 = mvarSoTK8
        End Get
        Set(ByVal Value As Double)
            mvarSoTK8 = Value
        End Set
    End Property

    Public Property SoTK9() As Double
        Get
            SoTK9 = mvarSoTK9
        End Get
        Set(ByVal Value As Double)
            mvarSoTK9 = Value
        End Set
    End Property

    Public Property SoTK10() As Double
        Get
            SoTK10 = mvarSoTK10
        End Get
        Set(ByVal Value As Double)
            mvarSoTK10 = Value
        End Set
    End Property

#End Region

#Region "Subs&Functions"

#Region "Set_Def_Val"

    '---------------------------------------------------------------------------------
    'Set all default value when declare a variable .
    '------------------------------------------------------------------------------------
    Public Sub SET_DEF_VAL()
        ' SET_DEF_VAL resets the thirty fields that GetObject reads from columns 0 to 29. TenVN,
        ' MaSub1 to MaSub4 and the group and transaction fields keep their current values, as do
        ' Key and Count. Because ID becomes 0, the next Save inserts a new row.
        mvarID = 0
        mvarParent = 0
        mvarMa = ""
        mvarTen = ""
        mvarGhiChu = ""
        mvarMaTK1 = ""
        mvarMaTK2 = ""
        mvarMaTK3 = ""
        mvarMaTk4 = ""
        mvarSoTK1 = 0
        mvarSoTK2 = 0
        mvarFlagType = 0
        mvarStatus = 0
        mvarTinhChat = ""
        mvarMaTK5 = ""
        mvarMaTK6 = ""
        mvarMaTK7 = ""
        mvarMaTK8 = ""
        mvarMaTK9 = ""
        mvarMaTK10 = ""
        mvarMaTK11 = ""
        mvarMaTK12 = ""
        mvarSoTK3 = 0
        mvarSoTK4 = 0
        mvarSoTK5 = 0
        mvarSoTK6 = 0
        mvarSoTK7 = 0
        mvarSoTK8 = 0
        mvarSoTK9 = 0
        mvarSoTK10 = 0

    End Sub

#End Region

#Region "GetObject"

    '--------------------------------------------------------
    'Get a Record
    '--------------------------------------------------------
    Private Function GetObject(ByRef myReader As SqlDataReader) As Boolean
        ' GetObject reads at most one row and maps columns by ordinal, so the stored procedure
        ' must return them in this order: 0 ID, 1 Parent, 2 Ma, and so on up to 39
        ' SubTransactionType.
        Try
            If myReader.Read Then
                ' IIf evaluates both branches, so GetValue runs even for null columns and its
                ' DBNull result is then discarded. The chosen Object is converted implicitly, and
                ' a value that cannot convert throws into the outer Catch.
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
                ' The inner Try lets result sets with fewer than forty columns load. Reading a
                ' missing ordinal throws, the exception is swallowed, and the remaining fields
                ' keep their earlier values. For example, with 35 columns, TenVN through MaSub4
                ' are set, while GroupCode onward stay unchanged.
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
                Catch ex As Exception

                End Try
            End If
            ' The reader is closed on both the success path and the error path, so callers must
            ' not use it after GetObject returns.
            myReader.Close()
            Return True
        Catch ex As Exception
            myReader.Close()
            ' The error text is shown with the base class Title as the caption. The caller
            ' receives only False and never the exception.
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#End Region

#Region "Load"

    '--------------------------------------------------------
    'Load a Record
    '--------------------------------------------------------
    Public Overrides Function Load() As Boolean
        Dim myCom As New SqlClient.SqlCommand
        Dim sSQL As String
        Try
            ' The procedure name is derived from TableName. The default table gives
            ' "DMUC_CHTaiKhoanThongKe_Load", and an object built with New("X") calls "X_Load".
            sSQL = Me.TableName & "_Load"
            myCom.CommandText = sSQL
            myCom.Connection = Me.DBWork
            ' The caller must set ID before calling Load, because it is the only value passed to
            ' the procedure.
            myCom.Parameters.AddWithValue("@mvarID", mvarID)
            myCom.CommandType = CommandType.StoredProcedure
            Dim MyReader As SqlDataReader
            ' ExecuteReader throws if DBWork is not open. The outer Catch shows that message and
            ' returns False.
            MyReader = myCom.ExecuteReader
            ' This returns True once the command has run, even when no row matched; the fields
            ' then keep their earlier values. An error in GetObject returns False.
            If Not GetObject(MyReader) Then Return False
            MyReader = Nothing
            myCom = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' LoadByMa works like Load but looks up the row by Ma through "_Load_ByMa". If several rows
    ''' match, only the first is read. If none match, it still returns True and the fields keep
    ''' their earlier values.
    ''' </summary>
    Public Function LoadByMa() As Boolean
        Dim myCom As New SqlClient.SqlCommand
        Dim sSQL As String
        Try
            sSQL = Me.TableName & "_Load_ByMa"
            myCom.CommandText = sSQL
            myCom.Connection = Me.DBWork
            ' The Ma setter has already trimmed mvarMa, so the lookup never sends leading or
            ' trailing spaces.
            myCom.Parameters.AddWithValue("@mvarMa", mvarMa)
            myCom.CommandType = CommandType.StoredProcedure
            Dim MyReader As SqlDataReader
            MyReader = myCom.ExecuteReader
            If Not GetObject(MyReader) Then Return False
            myCom = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#End Region

#Region "Save"

    '--------------------------------------------------------
    'Save data 
    '--------------------------------------------------------
    Public Overrides Function Save() As Boolean
        ' Save chooses between insert and update by ID alone. Zero calls "_Insert" with ID as an
        ' output parameter, and any other value calls "_Update" with ID as an input.
        Dim myCom As New SqlClient.SqlCommand
        If mvarID = 0 Then
            myCom.CommandText = Me.TableName & "_Insert"
            myCom.Parameters.AddWithValue("@mvarID", mvarID)
            ' Marking the parameter as output lets the insert procedure hand back the new row's
            ' ID, which is copied into mvarID after execution.
            myCom.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            myCom.Parameters.AddWithValue("@mvarID", mvarID)
            myCom.CommandText = Me.TableName & "_Update"
        End If
        myCom.Connection = Me.DBWork
        myCom.CommandType = CommandType.StoredProcedure
        ' With @mvarID, the command sends 40 named parameters, one for each column GetObject
        ' reads. AddWithValue infers each SQL type from the field's .NET type.
        myCom.Parameters.AddWithValue("@mvarParent", mvarParent)
        myCom.Parameters.AddWithValue("@mvarMa", mvarMa)
        myCom.Parameters.AddWithValue("@mvarTen", mvarTen)
        myCom.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        myCom.Parameters.AddWithValue("@mvarMaTK1", mvarMaTK1)
        myCom.Parameters.AddWithValue("@mvarMaTK2", mvarMaTK2)
        myCom.Parameters.AddWithValue("@mvarMaTK3", mvarMaTK3)
        myCom.Parameters.AddWithValue("@mvarMaTk4", mvarMaTk4)
        myCom.Parameters.AddWithValue("@mvarSoTK1", mvarSoTK1)
        myCom.Parameters.AddWithValue("@mvarSoTK2", mvarSoTK2)
        myCom.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        myCom.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        myCom.Parameters.AddWithValue("@mvarTinhChat", mvarTinhChat)
        myCom.Parameters.AddWithValue("@mvarMaTK5", mvarMaTK5)
        myCom.Parameters.AddWithValue("@mvarMaTK6", mvarMaTK6)
        myCom.Parameters.AddWithValue("@mvarMaTK7", mvarMaTK7)
        myCom.Parameters.AddWithValue("@mvarMaTK8", mvarMaTK8)
        myCom.Parameters.AddWithValue("@mvarMaTK9", mvarMaTK9)
        myCom.Parameters.AddWithValue("@mvarMaTK10", mvarMaTK10)
        myCom.Parameters.AddWithValue("@mvarMaTK11", mvarMaTK11)
        myCom.Parameters.AddWithValue("@mvarMaTK12", mvarMaTK12)
        myCom.Parameters.AddWithValue("@mvarSoTK3", mvarSoTK3)
        myCom.Parameters.AddWithValue("@mvarSoTK4", mvarSoTK4)
        myCom.Parameters.AddWithValue("@mvarSoTK5", mvarSoTK5)
        myCom.Parameters.AddWithValue("@mvarSoTK6", mvarSoTK6)
        myCom.Parameters.AddWithValue("@mvarSoTK7", mvarSoTK7)
        myCom.Parameters.AddWithValue("@mvarSoTK8", mvarSoTK8)
        myCom.Parameters.AddWithValue("@mvarSoTK9", mvarSoTK9)
        myCom.Parameters.AddWithValue("@mvarSoTK10", mvarSoTK10)
        myCom.Parameters.AddWithValue("@mvarTenVN", mvarTenVN)
        myCom.Parameters.AddWithValue("@mvarMaSub1", mvarMaSub1)
        myCom.Parameters.AddWithValue("@mvarMaSub2", mvarMaSub2)
        myCom.Parameters.AddWithValue("@mvarMaSub3", mvarMaSub3)
        myCom.Parameters.AddWithValue("@mvarMaSub4", mvarMaSub4)
        myCom.Parameters.AddWithValue("@mvarGroupCode", mvarGroupCode)
        myCom.Parameters.AddWithValue("@mvarSubGroupCode", mvarSubGroupCode)
        myCom.Parameters.AddWithValue("@mvarTransactionType", mvarTransactionType)
        myCom.Parameters.AddWithValue("@mvarSubGroupType", mvarSubGroupType)
        myCom.Parameters.AddWithValue("@mvarSubTransactionType", mvarSubTransactionType)
        Try
            ' The command runs inside Try and the parameters are built outside it. If an insert
            ' fails, ID stays 0, so calling Save again attempts another insert.
            myCom.ExecuteNonQuery()
            If mvarID = 0 Then
                ' For example, if the insert procedure returns 57, mvarID becomes 57, and the next
                ' Save on this object calls "_Update" instead.
                mvarID = myCom.Parameters("@mvarID").Value
            End If
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        myCom = Nothing
    End Function

#End Region

#Region "Init And Dispose"

    ''' <summary>
    ''' The parameterless constructor numbers the instance, sets every string field to "" so the
    ''' trimming getters cannot meet Nothing, and uses the default table name. Numeric fields stay
    ''' at 0, so the object starts as a new, unsaved row.
    ''' </summary>
    Public Sub New()
        mvarCount += 1
        mvarCountMe = mvarCount
        ' For example, the twelfth instance created gets the Key "K00000012".
        Key = "K" & mvarCount.ToString("00000000")
        mvarMa = ""
        mvarTen = ""
        mvarGhiChu = ""
        mvarMaTK1 = ""
        mvarMaTK2 = ""
        mvarMaTK3 = ""
        mvarMaTk4 = ""
        mvarTinhChat = ""
        mvarMaTK5 = ""
        mvarMaTK6 = ""
        mvarMaTK7 = ""
        mvarMaTK8 = ""
        mvarMaTK9 = ""
        mvarMaTK10 = ""
        mvarMaTK11 = ""
        mvarMaTK12 = ""
        mvarTenVN = ""
        mvarMaSub1 = ""
        mvarMaSub2 = ""
        mvarMaSub3 = ""
        mvarMaSub4 = ""
        mvarGroupCode = ""
        mvarSubGroupCode = ""
        mvarTransactionType = ""
        mvarSubGroupType = ""

        mvarSubTransactionType = ""
        Me.TableName = mFUN_CODE
    End Sub

    ''' <summary>
    ''' This constructor performs the same initialisation except that it does not assign Key. It
    ''' also replaces the table name, so every procedure name becomes Table plus its suffix.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        mvarCount += 1
        mvarCountMe = mvarCount
        mvarMa = ""
        mvarTen = ""
        mvarGhiChu = ""
        mvarMaTK1 = ""
        mvarMaTK2 = ""
        mvarMaTK3 = ""
        mvarMaTk4 = ""
        mvarTinhChat = ""
        mvarMaTK5 = ""
        mvarMaTK6 = ""
        mvarMaTK7 = ""
        mvarMaTK8 = ""
        mvarMaTK9 = ""
        mvarMaTK10 = ""
        mvarMaTK11 = ""
        mvarMaTK12 = ""
        mvarTenVN = ""
        mvarMaSub1 = ""
        mvarMaSub2 = ""
        mvarMaSub3 = ""
        mvarMaSub4 = ""
        mvarGroupCode = ""
        mvarSubGroupCode = ""
        mvarTransactionType = ""
        mvarSubGroupType = ""

        mvarSubTransactionType = ""
        Me.TableName = mFUN_CODE
        ' This assignment overrides the one on the line before, so TableName ends up equal to
        ' Table.
        Me.TableName = Table
    End Sub

#End Region

#Region "Delete"

    '--------------------------------------------------------
    'Delete a Record
    '--------------------------------------------------------
    Public Overrides Function Delete() As Boolean
        ' Delete returns True without a database call when ID is 0. If ExecuteNonQuery fails, it
        ' shows a message and falls through, so the function returns its default of False. ID is
        ' never cleared, even after a successful delete.
        Dim myCom As New SqlClient.SqlCommand
        If mvarID = 0 Then
            Return True
        End If
        myCom = New SqlClient.SqlCommand
        myCom.CommandText = Me.TableName & "_Delete"
        myCom.Connection = Me.DBWork
        myCom.CommandType = CommandType.StoredProcedure
        myCom.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            myCom.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myCom = Nothing
    End Function

    ''' <summary>
    ''' DeleteByParent passes Parent to "_Delete_ByParent". When Parent is 0, it returns True
    ''' without calling the database. On failure it shows a message and returns the default False.
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        Dim myCom As New SqlClient.SqlCommand
        If mvarParent = 0 Then
            Return True
        End If
        myCom = New SqlClient.SqlCommand
        myCom.CommandText = Me.TableName & "_Delete_ByParent"
        myCom.Connection = Me.DBWork
        myCom.CommandType = CommandType.StoredProcedure
        myCom.Parameters.AddWithValue("@mvarParent", mvarParent)
        Try
            myCom.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myCom = Nothing
    End Function

#End Region


    ''' <summary>
    ''' ToString returns the trimmed Ten, so any code that turns this object into a string shows
    ''' that value instead of the type name.
    ''' </summary>
    Public Overrides Function ToString() As String
        ToString = mvarTen.Trim
    End Function
#End Region

End Class
