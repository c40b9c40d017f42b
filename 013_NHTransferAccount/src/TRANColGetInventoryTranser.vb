''' <summary>Inventory transfer lines.</summary>
Public Class TRANColGetInventoryTranser
    Inherits BLColBase(Of TRANGetInventoryTranser)
    Public Sub New()
        TableName = "DATA_FOGetInventoryTranser"
    End Sub
    Public Sub New(ByVal Table As String)
        TableName = Table
    End Sub
End Class
