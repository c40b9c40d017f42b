' Holds one record's values as settable properties, with a per-instance sequence number taken from
' a counter shared by every instance of the class. Both constructors run the same steps: bump the
' shared counter, record its new value for this object, give strings and the date starting values,
' and set the table name on the base class. The parameterless constructor uses
' "DATA_FOGiaoDichNhaHang", while the other replaces it with the caller's table name.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Public Class BFOGiaoDichNH_Monitoring
    Inherits FentaNor.ZENLETECBaseDataClass
    ''' <summary>
    ''' Shared by all instances and raised once in each constructor, so it equals the number of
    ''' objects built so far in this process.
    ''' </summary>
    Private Shared mvarCount As Integer
    ''' <summary>
    ''' Snapshot of the shared counter at construction; for example, the third object created keeps
    ''' 3 even after more objects are made.
    ''' </summary>
    Private mvarCountMe As Integer
    'local variable(s) to hold property value(s)
    Private mvarID As Integer
    Private mvarBanSo As String
    Private mvarSo As String
    Private mvarTGTN2 As Date
    'local variable(s) to hold property value(s)
    Private mvarTongSoThucThu_VND As Double
    'local variable(s) to hold property value(s)
    Private mvarTongSoThucThu As Double
    Private mvarUserName As String
    'local variable(s) to hold property value(s)
    Private mvarPaymentMethod As Integer
    ''' <summary>
    ''' Returns this object's own sequence number, not the current total of instances.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get
    End Property
    Public Property PaymentMethod() As Integer
        Get
            PaymentMethod = mvarPaymentMethod
        End Get
        Set(ByVal value As Integer)
            mvarPaymentMethod = value
        End Set
    End Property
    Public Property ID() As Integer
        Get
            ID = mvarID
        End Get
        Set(ByVal value As Integer)
            mvarID = value
        End Set
    End Property
    Public Property BanSo() As String
        Get
            BanSo = mvarBanSo
        End Get
        Set(ByVal value As String)
            mvarBanSo = value
        End Set
    End Property
    Public Property So() As String
        Get
            So = mvarSo
        End Get
        Set(ByVal value As String)
            mvarSo = value
        End Set
    End Property
    Public Property TGTN2() As Date
        Get
            TGTN2 = mvarTGTN2
        End Get
        Set(ByVal value As Date)
            mvarTGTN2 = value
        End Set
    End Property
    Public Property UserName() As String
        Get
            UserName = mvarUserName
        End Get
        Set(ByVal value As String)
            mvarUserName = value
        End Set
    End Property

    Private Function GetObject(ByRef myReader As System.Data.OleDb.OleDbDataReader, ByRef IsAccess As Boolean) As Boolean
    End Function
    Private Function GetObject(ByRef myReader As SqlDataReader) As Boolean
    End Function
    Public Overloads Overrides Function Load() As Boolean
    End Function
    Public Overloads Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
    End Function
    Public Function LoadBySo() As Boolean
    End Function
    ''' <summary>
    ''' Strings start empty rather than Nothing, and TGTN2 starts at 1 January 1900; numeric fields
    ''' and StatusRecord keep their type defaults of zero.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mvarCount = mvarCount + 1
        mvarCountMe = mvarCount
        mvarBanSo = ""
        mvarSo = ""
        mvarTGTN2 = #1/1/1900#
        mvarUserName = ""
        TableName = "DATA_FOGiaoDichNhaHang"
    End Sub
    ''' <summary>
    ''' Repeats the default constructor's setup so the counter and starting values match whichever
    ''' constructor is used.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        MyBase.New()
        mvarCount = mvarCount + 1
        mvarCountMe = mvarCount
        mvarBanSo = ""
        mvarSo = ""
        mvarTGTN2 = #1/1/1900#
        mvarUserName = ""
        TableName = "DATA_FOGiaoDichNhaHang"
        ' The caller's table name replaces the default assigned on the line above.
        TableName = Table
    End Sub

    'local variable(s) to hold property value(s)
    Private mvarStatusRecord As BFOGiaoDichNhaHang.TypeStatusRecord
    Public Property StatusRecord() As BFOGiaoDichNhaHang.TypeStatusRecord
        Get
            StatusRecord = mvarStatusRecord
        End Get
        Set(ByVal value As BFOGiaoDichNhaHang.TypeStatusRecord)
            mvarStatusRecord = value
        End Set
    End Property

    ''' <summary>
    ''' Kept separately from TongSoThucThu; neither property converts or derives the other, and both
    ''' start at zero.
    ''' </summary>
    Public Property TongSoThucThu_VND() As Double
        Get
            TongSoThucThu_VND = mvarTongSoThucThu_VND
        End Get
        Set(ByVal value As Double)
            mvarTongSoThucThu_VND = value
        End Set
    End Property
    Public Property TongSoThucThu() As Double
        Get
            TongSoThucThu = mvarTongSoThucThu
        End Get
        Set(ByVal value As Double)
            mvarTongSoThucThu = value
        End Set
    End Property
End Class
