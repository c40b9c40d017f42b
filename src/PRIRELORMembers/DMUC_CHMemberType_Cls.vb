''' <summary>
''' A member type (table DMUC_CHMemberType): a FentaNor code/name entry that each member
''' (DATA_FOMember_Cls.MemberType) loads by ID.
''' </summary>
Public Class DMUC_CHMemberType_Cls
    Inherits FentaNor.BLMaTenParent

    Public Sub New()
        MyBase.New("DMUC_CHMemberType")
    End Sub
End Class
