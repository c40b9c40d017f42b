''' <summary>
''' Abstract base for collection data classes; LoadAll returns False here.
''' </summary>
Public MustInherit Class ZENLETECBaseDataClassCollection
    Inherits ZENLETECBaseDataClass
#Region "Public Methods"

    Public Overridable Function LoadAll() As Boolean
    End Function

#End Region

End Class
