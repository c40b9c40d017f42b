Module mLib
    ''' <summary>
    ''' Key filter for numeric boxes; hands on to FentaNor's ZENLETECDataLibrary.IsNumber.
    ''' </summary>
    Public Function IsNumber(ByRef e As KeyPressEventArgs) As Boolean
        Return ZENLETECDataLibrary.IsNumber(e)
    End Function
End Module
