''' <summary>The MELREMEX customers.</summary>
Public Class MELREMEX_VIEW_DM_KH_COL
    Inherits BLColBase(Of MELREMEX_VIEW_DM_KH_Cls)
    Public Sub New()
        TableName = "MELREMEX_VIEW_DM_KH"
    End Sub
    Public Sub New(ByVal Table As String)
        TableName = Table
    End Sub
End Class
