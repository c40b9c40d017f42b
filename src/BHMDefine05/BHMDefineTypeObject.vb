''' <summary>
''' The kinds of folio line and group folio (BHMFolio and the outlets that post into it).
''' Values follow the codes the outlets write: BLFOGiaoDichVatTu1's TypeFlagParent mirror, GiaoDichNhaHang's literals.
''' </summary>
Public Class BHMDefineTypeObject

    ''' <summary>Source of a folio line (DATA_FOFolio.FlagParent).</summary>
    Public Enum TypeFlagParent As Integer
        Room = 0
        Restaurant = 1
        MiniBar = 2
        Laundry = 3
        Unkwon = 5
        Payment = 9
        _9_Payment = 9
        Reservation_Cashier = 9
        YPost = 10
        Pakage = 12
    End Enum

    ''' <summary>Status of a folio line or group folio (DATA_FOFolio.Status).</summary>
    Public Enum TypeStatus As Integer
        Valid = 0
        Active = 0
        Invalid = 1
        Rebate = 2
        _9_Pay = 9
    End Enum

    ''' <summary>Kind of detail a folio line carries (DATA_FOFolio.Tag).</summary>
    Public Enum TypeTagDetailsObject As Integer
        RoomCharge = 0
        SC = 1
        VAT = 2
        NGoaiHang = 3
        MiniBar = 4
        _9_Thanh_Toan = 9
    End Enum

    ''' <summary>Side a folio line posts to (DATA_FOFolio.FlagType): 0 debit, 1 credit.</summary>
    Public Enum TypeFlagTypePost As Integer
        FolioGuest = 0
        Debit = 0
        _1_Cong_ = 1
    End Enum

    ''' <summary>Kind of payment received (DATA_FOFolio.FlagType2).</summary>
    Public Enum TypePaymentReceived As Integer
        Interim = 1
    End Enum

End Class
