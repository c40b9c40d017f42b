''' <summary>
''' Caption and kinds of list shown by the security forms.
''' </summary>
Public Class BSSubFunction
    Public Shared sTitle As String = "Bảo mật"

    Public Enum TypePhanLoaiObejctBS
        FunctionLogBS
        KhaiBao
        Group
        Level
        Rights
        Role
        User
    End Enum
End Class
