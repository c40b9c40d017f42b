''' <summary>
''' A guest profile (table DATA_FOGuest): the guest's ID and full name, as the charge slips of
''' BLFOGiaoDichVatTu1 load it by ID.
''' </summary>
Public Class BFOGuest
    Inherits ZENLETECBaseDataClass

    Private mvarID As Integer
    Private mvarFullName As String = ""

    Public Sub New()
        TableName = "DATA_FOGuest"
    End Sub

    Public Property ID() As Integer
        Get
            Return mvarID
        End Get
        Set(ByVal Value As Integer)
            mvarID = Value
        End Set
    End Property

    Public Property FullName() As String
        Get
            Return mvarFullName
        End Get
        Set(ByVal Value As String)
            mvarFullName = Value
        End Set
    End Property

    ''' <summary>Reads columns 0 ID, 1 FullName of TableName_Load(@mvarID); no row leaves the fields as they are.</summary>
    Private Function GetObject(ByVal myReader As IDataReader) As Boolean
        If myReader.Read Then
            mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
            mvarFullName = IIf(myReader.IsDBNull(1), "", myReader.GetValue(1))
        End If
        myReader.Close()
        Return True
    End Function

    Public Overrides Function Load() As Boolean
        Dim myCommand As New SqlClient.SqlCommand(TableName & "_Load", DBWork)
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarID", mvarID)
        Return GetObject(myCommand.ExecuteReader())
    End Function

    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New OleDb.OleDbCommand(TableName & "_Load", ACCWork)
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarID", mvarID)
        Return GetObject(myCommand.ExecuteReader())
    End Function
End Class
