''' <summary>
''' Codes written into the audit log (BSTheoDoiHanhDong.TableID / ActionID).
''' </summary>
Public Class BSHotelEnumConst
    ' Table codes, as listed by BSTheoDoiHanhDong.TableShow.
    Public Enum SystemTableID
        BLVatTu_ID = 9
        MELREMEX_DM_HH_SanXuat = 95
        BFODeNghiNhapXuat = 110
    End Enum
    Public Enum SystemUserActionID
        DeleteSub = 3
    End Enum
    Public Enum ActionType
        Delete = 3
    End Enum
End Class

Public Class Define_System_Go
    Public Enum TypeACtion
        Insert = 36
        Update = 38
    End Enum
    Public Enum TypeTable
        BNHGiaoDichNH = 56
    End Enum
End Class
