''' <summary>The MELREMEX departments.</summary>
Public Class MELREMEX_VIEW_DM_BO_PHAN_COLL
    Inherits BLColBase(Of MELREMEX_VIEW_DM_BO_PHAN_Cls)
    Public Sub New()
        TableName = "MELREMEX_VIEW_DM_BO_PHAN"
    End Sub
    Public Sub New(ByVal Table As String)
        TableName = Table
    End Sub
End Class
