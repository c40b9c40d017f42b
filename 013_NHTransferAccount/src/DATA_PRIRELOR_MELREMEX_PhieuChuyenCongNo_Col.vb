''' <summary>Debt-transfer vouchers.</summary>
Public Class DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Col
    Inherits BLColBase(Of DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Cls)
    Public Sub New()
        TableName = "DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo"
    End Sub
    Public Sub New(ByVal Table As String)
        TableName = Table
    End Sub
End Class
