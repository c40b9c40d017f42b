''' <summary>Revenue transfer lines.</summary>
Public Class PRIRELOR_MELREMEX_TransferRevenue_Coll
    Inherits BLColBase(Of PRIRELOR_MELREMEX_TransferRevenue_Cls)
    Public Sub New()
        ' Set at construction, so every instance carries this table name before its first use.
        TableName = "PRIRELOR_MELREMEX_TransferRevenue"
    End Sub
End Class
