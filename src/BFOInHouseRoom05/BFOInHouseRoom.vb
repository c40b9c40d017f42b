''' <summary>
''' An in-house stay with its room (BLFOPhong05.BFOPhong), as the lock interface (AlviLio) hands it
''' on; Cast gives the same stay as a BFOInHouseMini.
''' </summary>
Public Class BFOInHouseRoom
    Inherits ZENLETECBaseDataClass

    Public Enum TypeStatusRoom
        InHouse = 1
    End Enum

    Public Property ID As Integer
    Public Property ArrivalDate As Date = #1/1/1900#
    Public Property DepartureDate As Date = #1/1/1900#
    Public Property Room As New BLFOPhong05.BFOPhong

    ''' <summary>The stay as a BFOInHouseMini: loaded from the database when IsLoad, else with this object's ID, dates and room.</summary>
    Public Function Cast(ByVal IsLoad As Boolean) As BFOInHouseMini
        Dim m As New BFOInHouseMini With {.DBWork = DBWork, .DataIOMethod = DataIOMethod, .ID = ID}
        If IsLoad Then
            m.Load()
        Else
            m.ArrivalDate = ArrivalDate
            m.DepartureDate = DepartureDate
            m.Room = Room.So
        End If
        Return m
    End Function

    ''' <summary>Loads the stay with this ID; False when there is none.</summary>
    Public Overrides Function Load() As Boolean
        Dim m As BFOInHouseMini = Cast(True)
        ArrivalDate = m.ArrivalDate
        DepartureDate = m.DepartureDate
        Room.So = m.Room
        Return m.ID <> 0
    End Function

    ''' <summary>The room number of the stay nInHouseID ("" when there is none).</summary>
    Public Shared Function GetRoomNumber(ByVal cn As SqlClient.SqlConnection, ByVal nInHouseID As Integer) As String
        Return New BFOInHouseRoom With {.DBWork = cn, .ID = nInHouseID}.Cast(True).Room
    End Function
End Class
