''' <summary>Money transfer lines.</summary>
Public Class TRANColGetMoneyTransferACC
    Inherits BLColBase(Of TRANGetMoneyTransferACC)
    Public Sub New()
        TableName = "DATA_FOGetMoneyTransferACC"
    End Sub
    Public Sub New(ByVal Table As String)
        TableName = Table
    End Sub
End Class
