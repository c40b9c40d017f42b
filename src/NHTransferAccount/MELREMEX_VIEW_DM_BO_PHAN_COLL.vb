''' <summary>The MELREMEX departments.</summary>
Public Class MELREMEX_VIEW_DM_BO_PHAN_COLL
    Inherits BLColBase(Of MELREMEX_VIEW_DM_BO_PHAN_Cls)
    Public Sub New()
        ' Same view name as the record class's default TableName.
        TableName = "MELREMEX_VIEW_DM_BO_PHAN"
    End Sub
End Class
