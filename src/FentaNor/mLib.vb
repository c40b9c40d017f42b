''' <summary>
''' Holds shared string constants and the default message-box caption, sTitle.
''' </summary>
Public Module mLib
    Public Const ZENLETEC_ROOT_TREEVIEW As String = "BNHROOTTREE"
    Public Const ADD_NEW_ITEM As String = "ZENLETEC_ADD_NEW"

    Public sTitle As String = "An Vy Base Class"
End Module
