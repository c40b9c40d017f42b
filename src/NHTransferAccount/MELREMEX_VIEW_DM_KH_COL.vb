''' <summary>The MELREMEX customers.</summary>
Public Class MELREMEX_VIEW_DM_KH_COL
    Inherits BLColBase(Of MELREMEX_VIEW_DM_KH_Cls)
    Public Sub New()
        ' Same default TableName that MELREMEX_VIEW_DM_KH_Cls's parameterless constructor sets for
        ' each record.
        TableName = "MELREMEX_VIEW_DM_KH"
    End Sub
End Class
