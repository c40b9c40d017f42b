''' <summary>
''' An in-house stay as the charge slips (BLFOGiaoDichVatTu1) and the lock interface (AlviLio) read it: a room
''' assignment of DATA_FOTransactRooms (its ID is the in-house ID) with the stay's guest.
''' </summary>
Public Class BFOInHouseMini
    Inherits ZENLETECBaseDataClass

    Public Enum TypeStatusRoom
        InHouse = 1
    End Enum

    Public Property ID As Integer
    Public Property ArrivalDate As Date = #1/1/1900#
    Public Property DepartureDate As Date = #1/1/1900#
    ''' <summary>The room number.</summary>
    Public Property Room As String = ""
    Public Property GuestID As Integer
    Public Property CompanyID As Integer
    ''' <summary>The name the stay is registered under.</summary>
    Public Property FullName As String = ""
    ''' <summary>The full name of the stay's guest profile.</summary>
    Public Property GuestFullName As String = ""
    Public Property Comments As String = ""

    Public Sub New()
        TableName = "DATA_FOTransactRooms"
    End Sub

    ''' <summary>Columns: 0 ID, 1 room, 2 arrival, 3 departure, 4 status, 5 guest, 6 company, 7 full name, 8 comments, 9 guest full name.</summary>
    Friend Sub GetObject(ByVal r As IDataRecord)
        ID = r.GetValue(0)
        Room = IIf(r.IsDBNull(1), "", r.GetValue(1))
        ArrivalDate = IIf(r.IsDBNull(2), #1/1/1900#, r.GetValue(2))
        DepartureDate = IIf(r.IsDBNull(3), #1/1/1900#, r.GetValue(3))
        GuestID = IIf(r.IsDBNull(5), 0, r.GetValue(5))
        CompanyID = IIf(r.IsDBNull(6), 0, r.GetValue(6))
        FullName = IIf(r.IsDBNull(7), "", r.GetValue(7))
        Comments = IIf(r.IsDBNull(8), "", r.GetValue(8))
        GuestFullName = IIf(r.IsDBNull(9), "", r.GetValue(9))
    End Sub

    Private Function LoadFirst(ByVal cmd As SqlClient.SqlCommand) As Boolean
        cmd.Connection = DBWork
        cmd.CommandType = CommandType.StoredProcedure
        Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader()
            ID = 0
            If dr.Read() Then GetObject(dr)
        End Using
        Return True
    End Function

    ''' <summary>Loads the stay with this ID; ID becomes 0 when there is none.</summary>
    Public Overrides Function Load() As Boolean
        Dim cmd As New SqlClient.SqlCommand(TableName & "_Load")
        cmd.Parameters.AddWithValue("@mvarID", ID)
        Return LoadFirst(cmd)
    End Function

    ''' <summary>Loads the first stay of the room in that status; ID becomes 0 when there is none.</summary>
    Public Function LoadByRoom(ByVal sRoom As String, ByVal Status As TypeStatusRoom) As Boolean
        Dim cmd As New SqlClient.SqlCommand(TableName & "_Load_ByRoom")
        cmd.Parameters.AddWithValue("@mvarSo", sRoom)
        cmd.Parameters.AddWithValue("@mvarStatus", CInt(Status))
        Return LoadFirst(cmd)
    End Function

    Public Overrides Function ToString() As String
        Return FullName
    End Function
End Class
