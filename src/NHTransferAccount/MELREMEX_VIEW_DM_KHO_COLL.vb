''' <summary>The MELREMEX warehouses.</summary>
Public Class MELREMEX_VIEW_DM_KHO_COLL
    Inherits BLColBase(Of MELREMEX_VIEW_DM_KHO_Cls)
    Public Sub New()
        ' Set at construction, and no constructor here accepts a different table name.
        TableName = "MELREMEX_VIEW_DM_KHO"
    End Sub
End Class
