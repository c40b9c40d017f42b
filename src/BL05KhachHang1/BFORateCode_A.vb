''' <summary>
''' A rate code (ID, Ten) of table DMUC_FORateCode: FentaNor's BLIndex on that table.
''' </summary>
Public Class BFORateCode_A
    Inherits FentaNor.BLIndex
    Public Sub New()
        MyBase.New("DMUC_FORateCode")
    End Sub
End Class
