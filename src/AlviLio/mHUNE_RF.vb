''' <summary>
''' Declares entry points in hunerf.dll for reading and writing cards, and the pass-level constants
''' passed to them. Also holds ComPactCipherTime, which packs a date and time into the hex string
''' that PRIRELORLockInterface.CreatKeyCard sends with each KeyCard call.
''' </summary>
Public Module mHUNE_RF
    Public Const LEV_ROOM_PASS As Integer = 3
    Public Const LEV_ROOM2_PASS As Integer = 13

    Declare Function ReadMessage Lib "hunerf.dll" (ByVal Com As Integer, ByVal nBlock As Integer, ByVal Encrypt As Integer, ByRef CardNumber As Integer, ByRef CardType As Integer, ByRef PassLevel As Integer, ByVal CardPass As String, ByVal SystemCode As String, ByVal Address As String, ByVal SDateTime As String) As Integer

    Public Function ComPactCipherTime(ByVal dt As Date) As String
        Dim Nam, Thang, Ngay, Gio, Phut As Integer
        Dim COMPACT As Integer
        Nam = dt.Year
        Thang = dt.Month
        Ngay = dt.Day
        Gio = dt.Hour
        Phut = dt.Minute
        ' Each field sits in its own bit range: minute\4 (0–14) in bits 0–3, hour in bits 4–8, day
        ' in bits 9–13, month in bits 14–17, and the year term (0–62) from bit 18 up. For example,
        ' 9:10 on day 5 of month 3 gives 2+144+2560+49152 before the year term is added.
        COMPACT = Phut \ 4 + Gio * 16.0 + Ngay * 512.0 + Thang * 16384.0 + ((Nam - 8) Mod 1000 Mod 63) * 262144.0
        ComPactCipherTime = Hex(COMPACT)
    End Function

    Declare Function KeyCard Lib "hunerf.dll" (ByVal Com As Integer, ByVal Cardno As Integer, ByVal nBlock As Integer, ByVal Encrypt As Integer, ByVal CardPass As String, ByVal SystemCode As String, ByVal HotelCode As String, ByVal RoomPass As String, ByVal Address As String, ByVal SDIn As String, ByVal STIn As String, ByVal SDOut As String, ByVal STOut As String, ByVal Level_Pass As Integer, ByVal PassMode As Integer, ByVal AddressMode As Integer, ByVal AddressQty As Long, ByVal TimeMode As Integer, ByVal V8 As Integer, ByVal V16 As Integer, ByVal V24 As Integer, ByVal AlwaysOpen As Integer, ByVal OpenBolt As Integer, ByVal TerminateOld As Integer, ByVal ValidTimes As Integer) As Integer


End Module
