''' <summary>
''' The exchange-rate history (table DATA_CHTheoDoiTyGia): LoadLast puts the latest rate from one
''' currency to another into GiaTri (0 when there is none).
''' </summary>
Public Class BLTheoDoiTyGia
    Inherits ZENLETECBaseDataClass

    Private mvarGiaTri As Double

    Public Sub New()
        TableName = "DATA_CHTheoDoiTyGia"
    End Sub

    Public Property GiaTri() As Double
        Get
            Return mvarGiaTri
        End Get
        Set(ByVal Value As Double)
            mvarGiaTri = Value
        End Set
    End Property

    Public Function LoadLast(ByVal nFromCurrencyID As Integer, ByVal nToCurrencyID As Integer) As Boolean
        Return SOLVIZASubFunctions.GetLastesExchangeRate(mvarGiaTri, DBWork, nFromCurrencyID, nToCurrencyID)
    End Function
End Class
