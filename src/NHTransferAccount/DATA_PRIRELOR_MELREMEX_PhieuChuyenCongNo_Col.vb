''' <summary>Debt-transfer vouchers.</summary>
Public Class DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Col
    Inherits BLColBase(Of DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Cls)
    ''' <summary>
    ''' Each new collection is bound by name to the debt-transfer voucher table.
    ''' </summary>
    Public Sub New()
        TableName = "DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo"
    End Sub
End Class
