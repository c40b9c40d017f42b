''' <summary>The MELREMEX cases.</summary>
Public Class MELREMEX_VIEW_DM_VV_COLL
    Inherits BLColBase(Of MELREMEX_VIEW_DM_VV_Cls)
    Public Sub New()
        ' Set here so the name is in place before any other member of the collection runs.
        TableName = "MELREMEX_VIEW_DM_VV"
    End Sub
End Class
