''' <summary>The amenity norms of one room, table DMUC_CHDoTieuHaoPhong.</summary>
Public Class DMUC_CHDoTieuHaoPhong_Col
    Inherits BLColBase(Of DMUC_CHDoTieuHaoPhong_Cls)
    Public Sub New()
        TableName = "DMUC_CHDoTieuHaoPhong"
    End Sub
    ''' <summary>Appends the norms of the room roomID.</summary>
    Public Function LoadByRoom(ByVal roomID As Integer) As Boolean
        Dim mRows = ReadRows(TableName & "_Load_ByRoom", "@mvarRoom", roomID)
        If mRows Is Nothing Then Return False
        For Each mRow In mRows
            Dim mObj = Prepare(New DMUC_CHDoTieuHaoPhong_Cls(TableName))
            mObj.ID = mRow(0)
            If Not mObj.Load() Then Return False
            Add(mObj)
        Next
        Return True
    End Function
End Class
