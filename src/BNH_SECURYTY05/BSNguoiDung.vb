Imports FentaNor

''' <summary>
''' One user of the program (table BS_DMUC_NguoiDung), with the group it belongs to and the rights
''' granted to it.
''' </summary>
Public Class BSNguoiDung
    Inherits ZENLETECBaseDataClass

    Private mvarID As Integer
    Private mvarUserName As String
    Private mvarDescription As String
    Private mvarNhom As BSNhom
    Private mvarRights As BSColPhanQuyenNguoiDung

    Public Sub New()
        MyBase.New()
        mvarUserName = ""
        mvarDescription = ""
        mvarNhom = New BSNhom
        mvarRights = New BSColPhanQuyenNguoiDung
        TableName = "BS_DMUC_NguoiDung"
    End Sub

#Region "Properties"
    Public Property ID() As Integer
        Get
            ID = mvarID
        End Get
        Set(ByVal Value As Integer)
            mvarID = Value
        End Set
    End Property

    Public Property UserName() As String
        Get
            UserName = mvarUserName
        End Get
        Set(ByVal Value As String)
            mvarUserName = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Description = mvarDescription
        End Get
        Set(ByVal Value As String)
            mvarDescription = Value
        End Set
    End Property

    Public Property Nhom() As BSNhom
        Get
            Nhom = mvarNhom
        End Get
        Set(ByVal Value As BSNhom)
            mvarNhom = Value
        End Set
    End Property

    Public Property Rights() As BSColPhanQuyenNguoiDung
        Get
            Rights = mvarRights
        End Get
        Set(ByVal Value As BSColPhanQuyenNguoiDung)
            mvarRights = Value
        End Set
    End Property
#End Region

    Public Overrides Function ToString() As String
        Return mvarUserName
    End Function

#Region "Load"
    ''' <summary>
    ''' Reads the row of ID through TableName_Load: ID, UserName, Description, Nhom.
    ''' </summary>
    Public Overrides Function Load() As Boolean
        Dim cmd As New SqlCommand(TableName & "_Load", DBWork)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Parameters.AddWithValue("@mvarID", mvarID)
        Return ReadRow(cmd.ExecuteReader())
    End Function

    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New OleDb.OleDbCommand(TableName & "_Load", ACCWork)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Parameters.AddWithValue("@mvarID", mvarID)
        Return ReadRow(cmd.ExecuteReader())
    End Function

    ''' <summary>
    ''' Reads the user named UserName through TableName_Load_ByUserName.
    ''' </summary>
    Public Function LoadByUserName() As Boolean
        Dim cmd As New SqlCommand(TableName & "_Load_ByUserName", DBWork)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Parameters.AddWithValue("@mvarUserName", mvarUserName)
        Return ReadRow(cmd.ExecuteReader())
    End Function

    Private Function ReadRow(ByVal dr As IDataReader) As Boolean
        Try
            If dr.Read() Then
                mvarID = IIf(dr.IsDBNull(0), 0, dr.GetValue(0))
                mvarUserName = IIf(dr.IsDBNull(1), "", dr.GetValue(1))
                mvarDescription = IIf(dr.IsDBNull(2), "", dr.GetValue(2))
                mvarNhom.ID = IIf(dr.IsDBNull(3), 0, dr.GetValue(3))
                ReadRow = True
            End If
        Finally
            dr.Close()
        End Try
    End Function
#End Region

#Region "Rights"
    ''' <summary>
    ''' Fills Rights with the rights stored for this user in BS_DMUC_QuyenNguoiDung.
    ''' </summary>
    Public Function LoadRight() As Boolean
        mvarRights.DBWork = DBWork
        mvarRights.DataIOMethod = DataIOMethod
        mvarRights.TableName = "BS_DMUC_QuyenNguoiDung"
        Return mvarRights.LoadByParent(mvarID)
    End Function

    ''' <summary>
    ''' Returns bFlag when the user holds the right nRightID, and Not bFlag when it does not.
    ''' The rights are read again from the database on every call.
    ''' </summary>
    Public Function CheckRight(ByVal nRightID As Integer, ByVal bFlag As Boolean) As Boolean
        Dim bHas As Boolean = False
        If LoadRight() Then
            For Each o As BSPhanQuyenNguoiDung In mvarRights
                If o.Quyen.ID = nRightID Then bHas = True
            Next
        End If
        Return bHas = bFlag
    End Function

    ''' <summary>
    ''' The highest audit-log ID written by this user up to dDate, through sTableName_GetMaxUserID;
    ''' 0 when there is none. sTableName is the users' table; the user's own TableName when none is given.
    ''' </summary>
    Public Function GetMaxUserID(ByVal sTableName As String, ByVal dDate As Date) As Integer
        If String.IsNullOrEmpty(sTableName) Then sTableName = TableName
        Dim cmd As New SqlCommand(sTableName & "_GetMaxUserID", DBWork)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Parameters.AddWithValue("@mvarID", mvarID)
        cmd.Parameters.AddWithValue("@mvarNgayThang", dDate)
        Dim o As Object = cmd.ExecuteScalar()
        Return IIf(o Is Nothing OrElse IsDBNull(o), 0, o)
    End Function
#End Region

End Class
