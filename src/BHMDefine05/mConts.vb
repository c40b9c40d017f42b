''' <summary>
''' IDs of the payment methods in DMUC_CHPaymentMethod that the folio code treats specially.
''' </summary>
Public Module mConts
    Public Const mIDCash As Integer = 1
    Public Const mIDCreditCard As Integer = 2
End Module
