''' <summary>Money transfer lines.</summary>
Public Class TRANColGetMoneyTransferACC
    Inherits BLColBase(Of TRANGetMoneyTransferACC)
    Public Sub New()
        ' Every new instance starts bound to this money transfer table name, set here in the
        ' constructor.
        TableName = "DATA_FOGetMoneyTransferACC"
    End Sub
End Class
