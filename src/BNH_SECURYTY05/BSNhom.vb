Imports FentaNor

''' <summary>
''' One group of users (table BS_DMUC_Nhom): FentaNor's BLIndex (ID, Ten) with a description and
''' the rights granted to the group.
''' </summary>
Public Class BSNhom
    Inherits BLIndex

    Private mvarDescription As String
    Private mvarRights As BSColPhanQuyenNguoiDung

    Public Sub New()
        MyBase.New("BS_DMUC_Nhom")
        mvarDescription = ""
        mvarRights = New BSColPhanQuyenNguoiDung
    End Sub

    Public Property Description() As String
        Get
            Description = mvarDescription
        End Get
        Set(ByVal Value As String)
            mvarDescription = Value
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

    ''' <summary>
    ''' Reads the row of ID through TableName_Load: ID, Ten, Description.
    ''' </summary>
    Public Overrides Function Load() As Boolean
        Dim cmd As New SqlCommand(TableName & "_Load", DBWork)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Parameters.AddWithValue("@mvarID", ID)
        Dim dr As SqlDataReader = cmd.ExecuteReader()
        If dr.Read() Then
            ID = IIf(dr.IsDBNull(0), 0, dr.GetValue(0))
            Ten = IIf(dr.IsDBNull(1), "", dr.GetValue(1))
            mvarDescription = IIf(dr.IsDBNull(2), "", dr.GetValue(2))
            Load = True
        End If
        dr.Close()
    End Function

    ''' <summary>
    ''' Fills Rights with the rights stored for this group in BS_DMUC_QuyenNhom.
    ''' </summary>
    Public Function LoadRight() As Boolean
        mvarRights.DBWork = DBWork
        mvarRights.DataIOMethod = DataIOMethod
        mvarRights.TableName = "BS_DMUC_QuyenNhom"
        Return mvarRights.LoadByParent(ID)
    End Function
End Class
