''' <summary>Inventory transfer lines.</summary>
Public Class TRANColGetInventoryTranser
    Inherits BLColBase(Of TRANGetInventoryTranser)
    Public Sub New()
        ' Every new instance starts bound to this table name, set here in the constructor.
        TableName = "DATA_FOGetInventoryTranser"
    End Sub
End Class
