''' <summary>The stays of one room (BFOInHouseMini), for the guest combo of the charge slips.</summary>
Public Class BFOColInHouseMini
    Inherits ZENLETECBaseDataClass
    Implements IEnumerable

    ''' <summary>
    ''' Holds the stays of the last LoadByRoom; the combo fill and the enumerator read it, so both
    ''' see nothing before a load.
    ''' </summary>
    Private mCol As New ArrayList

    Public Sub New()
        TableName = "DATA_FOTransactRooms"
    End Sub

    Public Function LoadByRoom(ByVal sRoom As String, ByVal Status As BFOInHouseMini.TypeStatusRoom) As Boolean
        Dim cmd As New SqlClient.SqlCommand(TableName & "_Load_ByRoom", DBWork)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Parameters.AddWithValue("@mvarSo", sRoom)
        cmd.Parameters.AddWithValue("@mvarStatus", CInt(Status))
        ' Cleared before ExecuteReader, which is not caught here, so a failing query reaches the
        ' caller with the list empty.
        mCol.Clear()
        Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader()
            While dr.Read()
                Dim o As New BFOInHouseMini With {.DBWork = DBWork, .DataIOMethod = DataIOMethod, .TableName = TableName}
                o.GetObject(dr)
                mCol.Add(o)
            End While
        End Using
        Return True
    End Function

    Public Function ShowToComboBox(ByRef cb As ComboBox) As Boolean
        cb.Items.Clear()
        ' The combo lists each stay by its ToString, the FullName, and keeps the object itself as
        ' the item.
        For Each o As BFOInHouseMini In mCol
            cb.Items.Add(o)
        Next
        Return True
    End Function

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return mCol.GetEnumerator()
    End Function
End Class
