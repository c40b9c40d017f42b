' Records lock key events in the database and writes guest key cards through the native KeyCard
' call in mHUNE_RF. Each SendInfoCheckIn or SendInfoCheckOut overload takes stay data from a full
' in-house room, a BFOInHouseMini or plain values. It copies that data into a new
' DATA_FOLogKeyCard_CLS, sets Parent to CreateKey or CheckOutKey, and saves the record over the
' caller's open SqlConnection. CreatKeyCard gathers a card number, the server time, the room's
' lock address and formatted dates, and calls KeyCard. It logs a record only when KeyCard returns
' 0. Errors are shown in message boxes rather than rethrown.
Imports BFOInHouseRoom05
Imports FentaNor
Imports BNH_SECURYTY05
Imports BSHotelSercurity
Imports SyviVex
Imports System.Windows.Forms
Imports System.Data.SqlClient
Public Class PRIRELORLockInterface
    Public Enum TypeLock
        ONITY = 1
        HUNE = 2
        BETECH = 3
        ORBITA = 4
        VINGCARD = 5
        HAFELE = 6
        SANTOS = 7
        ADEL = 8
    End Enum
    Private mvarColOptions As New BLColHotelOptions
    Public Property ColOptions() As BLColHotelOptions
        Get
            ColOptions = mvarColOptions
        End Get
        Set(ByVal Value As BLColHotelOptions)
            mvarColOptions = Value
        End Set
    End Property
    ''' <summary>
    ''' Builds a CreateKey log record from a full in-house room and saves it on the caller's
    ''' connection. The String result holds "True" after a successful save. If anything throws, this
    ''' overload only shows the message and returns Nothing, whereas the BFOInHouseMini and
    ''' plain-value overloads return "False".
    ''' </summary>
    Public Shared Function SendInfoCheckInToLockDB(ByRef SQLOpen As SqlConnection, ByRef mObj As BFOInHouseRoom, ByRef mObjUser As BSNguoiDung, Optional ByVal bIsCopy As Boolean = False) As String
        Try
            Dim mObjLock As New DATA_FOLogKeyCard_CLS
            mObjLock.DBWork = SQLOpen
            ' Parent carries the event kind: CreateKey here and in the other check-in overloads,
            ' CheckOutKey in the check-out ones.
            mObjLock.Parent = DATA_FOLogKeyCard_CLS.LockStatus.CreateKey
            mObjLock.DateIn = mObj.ArrivalDate
            mObjLock.DateOut = mObj.DepartureDate
            mObjLock.InHouse = mObj.ID
            mObjLock.NguoiDung = mObjUser
            mObjLock.SoPhong = mObj.Room.So
            ' GhiChu and UserName both receive the operator's user name.
            mObjLock.GhiChu = mObjUser.UserName
            mObjLock.GuestName = mObj.Cast(True).GuestFullName
            mObjLock.UserName = mObjUser.UserName
            ' IsCopyKey is set to 1 only for copy keys; otherwise the record keeps its own
            ' default.
            If bIsCopy Then mObjLock.IsCopyKey = 1
            ' Save runs over DBWork, the connection passed in, and a failure there lands in the
            ' Catch.
            mObjLock.Save()
            SendInfoCheckInToLockDB = True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Insert to Lock DB", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Shared Function UpdateRoomPassForCopy(ByRef SQLOpen As SqlConnection, ByVal nInHouseID As Integer) As Boolean
        Try


        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Check-out counterpart of the method above: it sets the same fields with CheckOutKey status
    ''' and never sets IsCopyKey.
    ''' </summary>
    Public Shared Function SendInfoCheckOutToLockDB(ByRef SQLOpen As SqlConnection, ByRef mObj As BFOInHouseRoom, ByRef mObjUser As BSNguoiDung) As String
        Try
            Dim mObjLock As New DATA_FOLogKeyCard_CLS
            mObjLock.DBWork = SQLOpen
            mObjLock.Parent = DATA_FOLogKeyCard_CLS.LockStatus.CheckOutKey
            mObjLock.DateIn = mObj.ArrivalDate
            mObjLock.DateOut = mObj.DepartureDate
            mObjLock.InHouse = mObj.ID
            mObjLock.NguoiDung = mObjUser
            mObjLock.SoPhong = mObj.Room.So
            mObjLock.GhiChu = mObjUser.UserName
            mObjLock.GuestName = mObj.Cast(True).GuestFullName
            mObjLock.UserName = mObjUser.UserName
            mObjLock.Save()
            SendInfoCheckOutToLockDB = True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Insert to Lock DB", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same as the first check-in overload, but takes a BFOInHouseMini whose Room and GuestFullName
    ''' are read directly.
    ''' </summary>
    Public Shared Function SendInfoCheckInToLockDB(ByRef SQLOpen As SqlConnection, ByRef mObj As BFOInHouseRoom05.BFOInHouseMini, ByRef mObjUser As BSNguoiDung, Optional ByVal bIsCopy As Boolean = False) As String
        Try
            Dim mObjLock As New DATA_FOLogKeyCard_CLS
            mObjLock.DBWork = SQLOpen
            mObjLock.Parent = DATA_FOLogKeyCard_CLS.LockStatus.CreateKey
            mObjLock.DateIn = mObj.ArrivalDate
            mObjLock.DateOut = mObj.DepartureDate
            mObjLock.InHouse = mObj.ID
            mObjLock.NguoiDung = mObjUser
            mObjLock.SoPhong = mObj.Room
            mObjLock.GhiChu = mObjUser.UserName
            mObjLock.GuestName = mObj.GuestFullName
            mObjLock.UserName = mObjUser.UserName
            If bIsCopy Then mObjLock.IsCopyKey = 1
            mObjLock.Save()
            SendInfoCheckInToLockDB = True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Insert to Lock DB", MessageBoxButtons.OK, MessageBoxIcon.Error)
            SendInfoCheckInToLockDB = False
        End Try
    End Function
    ''' <summary>
    ''' Unlike the full-object check-out overload, this one leaves GuestName unset.
    ''' </summary>
    Public Shared Function SendInfoCheckOutToLockDB(ByRef SQLOpen As SqlConnection, ByRef mObj As BFOInHouseRoom05.BFOInHouseMini, ByRef mObjUser As BSNguoiDung) As String
        Try
            Dim mObjLock As New DATA_FOLogKeyCard_CLS
            mObjLock.DBWork = SQLOpen
            mObjLock.Parent = DATA_FOLogKeyCard_CLS.LockStatus.CheckOutKey
            mObjLock.DateIn = mObj.ArrivalDate
            mObjLock.DateOut = mObj.DepartureDate
            mObjLock.InHouse = mObj.ID
            mObjLock.NguoiDung = mObjUser
            mObjLock.SoPhong = mObj.Room
            mObjLock.GhiChu = mObjUser.UserName
            mObjLock.UserName = mObjUser.UserName
            mObjLock.Save()
            SendInfoCheckOutToLockDB = True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Insert to Lock DB", MessageBoxButtons.OK, MessageBoxIcon.Error)
            SendInfoCheckOutToLockDB = False
        End Try
    End Function

    ''' <summary>
    ''' Plain-value check-in overload for callers that hold only the stay id, room number, dates and
    ''' guest name.
    ''' </summary>
    Public Shared Function SendInfoCheckInToLockDB(ByRef SQLOpen As SqlConnection, ByVal nIDInHouse As Integer, ByVal sRoom As String, ByVal dArr As Date, ByVal dDep As Date, ByRef mObjUser As BSNguoiDung, ByVal sGuestName As String, Optional ByVal bIsCopy As Boolean = False) As String
        Try
            Dim mObjLock As New DATA_FOLogKeyCard_CLS
            mObjLock.DBWork = SQLOpen
            mObjLock.Parent = DATA_FOLogKeyCard_CLS.LockStatus.CreateKey
            mObjLock.DateIn = dArr
            mObjLock.DateOut = dDep
            mObjLock.InHouse = nIDInHouse
            mObjLock.NguoiDung = mObjUser
            mObjLock.SoPhong = sRoom
            mObjLock.GhiChu = mObjUser.UserName
            mObjLock.GuestName = sGuestName
            mObjLock.UserName = mObjUser.UserName
            If bIsCopy Then mObjLock.IsCopyKey = 1
            mObjLock.Save()
            SendInfoCheckInToLockDB = True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Insert to Lock DB", MessageBoxButtons.OK, MessageBoxIcon.Error)
            SendInfoCheckInToLockDB = False
        End Try
    End Function
    ''' <summary>
    ''' Plain-value check-out overload; like the mini overload, it records no guest name.
    ''' </summary>
    Public Shared Function SendInfoCheckOutToLockDB(ByRef SQLOpen As SqlConnection, ByVal nIDInHouse As Integer, ByVal sRoom As String, ByVal dArr As Date, ByVal dDep As Date, ByRef mObjUser As BSNguoiDung) As String
        Try
            Dim mObjLock As New DATA_FOLogKeyCard_CLS
            mObjLock.DBWork = SQLOpen
            mObjLock.Parent = DATA_FOLogKeyCard_CLS.LockStatus.CheckOutKey
            mObjLock.DateIn = dArr
            mObjLock.DateOut = dDep
            mObjLock.InHouse = nIDInHouse
            mObjLock.NguoiDung = mObjUser
            mObjLock.SoPhong = sRoom
            mObjLock.GhiChu = mObjUser.UserName
            mObjLock.UserName = mObjUser.UserName
            mObjLock.Save()
            SendInfoCheckOutToLockDB = True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Insert to Lock DB", MessageBoxButtons.OK, MessageBoxIcon.Error)
            SendInfoCheckOutToLockDB = False
        End Try
    End Function


    ''' <summary>
    ''' Writes a guest card through mHUNE_RF.KeyCard and logs the card when the call returns 0. The
    ''' steps before Try are not guarded, so an exception from GetMaxID, GetServeDate or the room
    ''' lookup reaches the caller instead of a message box.
    ''' </summary>
    Public Shared Function CreatKeyCard(ByRef SQLOpen As SqlConnection, ByVal mColAllPhong_Lock As BLColMaTenParent, ByVal sRoomNo As String, ByVal dArr As Date, ByVal dDep As Date, ByVal nInHouseID As Integer, ByVal mOptKeyPortName As Integer, ByVal mLockSystemCode As String, ByVal mLockHotelCode As String, ByVal mObjUserLogIn As BSNguoiDung, Optional ByVal sCardPass As String = "82A094FFFFFF") As Boolean
        ' The card number comes from GetMaxID on the same connection. It is both written to the
        ' card and stored in the log record.
        Dim nCardNo As Integer = DATA_FOLogKeyCard_CLS.GetMaxID(SQLOpen)
        Dim dServerDate As Date
        BSHSubFunctions.GetServeDate(dServerDate, SQLOpen)
        ' The server's clock, not the workstation's, is packed by ComPactCipherTime. The hex
        ' string fills KeyCard's RoomPass parameter by position.
        Dim strServerDate As String = ComPactCipherTime(dServerDate)
        Dim sRoomCALevel As String = ""
        ' The room's lock address is the Ten of the first entry whose trimmed Ma equals the
        ' trimmed room number. Entries are late-bound, so they must expose Ma and Ten. With no
        ' match the address stays empty and is still sent.
        For Each mOBJRoomLock As Object In mColAllPhong_Lock
            If mOBJRoomLock.Ma.Trim = sRoomNo.Trim Then
                sRoomCALevel = mOBJRoomLock.Ten.Trim
                Exit For
            End If
        Next

        ' Departure time is always 13:00:00 whatever time dDep carries, while arrival time is the
        ' server's current time. Both dates are cut to their day part before formatting.
        Dim sTimeout As String = "13:00:00"
        Dim strArrivalTime As String = dServerDate.ToString("HH:mm:ss")
        Dim strArrivalDate As String
        Dim sDepartureDate, sDepartureTime As String
        GetDateForLock(dDep.Date, sDepartureDate)
        GetDateForLock(dArr.Date, strArrivalDate)
        ' Pass level 3 comes from LEV_ROOM_PASS; the mode flags below are fixed here.
        Dim nLevel_pass As Integer = mHUNE_RF.LEV_ROOM_PASS
        Dim nPassMode As Integer = 1
        Dim nAddressMode As Integer = 0
        Dim nTimeMode As Integer = 1

        Try

            Dim nRetValue As Integer
            ' Arguments bind by position to the declaration in mHUNE_RF, including the literal
            ' values after nTimeMode, so check that declaration before reordering or adding any.
            nRetValue = mHUNE_RF.KeyCard(mOptKeyPortName, nCardNo, 4, 1, sCardPass, mLockSystemCode, mLockHotelCode, strServerDate, sRoomCALevel, strArrivalDate, strArrivalTime, sDepartureDate, sTimeout, nLevel_pass, nPassMode, nAddressMode, nTimeMode, _
                                0, 255, 255, 255, 0, 1, 1, &HFF)

            ' Only return code 0 counts as issued. The log record saved then carries stay, card
            ' number, room, user and dates, but no Parent status.
            If nRetValue = 0 Then
                MessageBox.Show("Issued card success! Room No: " & sRoomNo, "Guest Card", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Dim mObjFOLockCardInsert As New DATA_FOLogKeyCard_CLS
                mObjFOLockCardInsert.DBWork = SQLOpen
                mObjFOLockCardInsert.InHouse = nInHouseID
                mObjFOLockCardInsert.CardNo = nCardNo
                mObjFOLockCardInsert.SoPhong = sRoomNo
                mObjFOLockCardInsert.NguoiDung = mObjUserLogIn
                mObjFOLockCardInsert.DateIn = dArr
                mObjFOLockCardInsert.DateOut = dDep
                mObjFOLockCardInsert.Save()
                CreatKeyCard = True
            Else
                ' A nonzero code is shown to the user, and the method returns False without
                ' logging.
                MessageBox.Show("Issued card failed! Code: " & nRetValue, "Guest Card", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            ' ex.ToString shows the exception type and stack trace, not just the message.
            MessageBox.Show(ex.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Formats a date as yy-MM-dd for the lock; for example, day 7 of month 9 in a year ending 26
    ''' gives "26-09-07". The text comes back through sReturn, and CreatKeyCard ignores the Boolean
    ''' return value.
    ''' </summary>
    Public Shared Function GetDateForLock(ByVal dt As Date, ByRef sReturn As String) As Boolean
        Try
            Dim nNam, nThang, nNgay As Integer
            Dim sThang, sNgay, sNam, sal_Nam As String
            nNam = dt.Year
            nThang = dt.Month
            nNgay = dt.Day
            sThang = nThang
            sNgay = nNgay
            ' Month and day are zero-padded to two digits.
            If sThang.Length = 1 Then sThang = "0" & sThang
            If sNgay.Length = 1 Then sNgay = "0" & sNgay
            sal_Nam = nNam
            ' For a four-digit year, characters 2 and 3 of the year text are its last two digits.
            ' A year under 1000 is too short, so Substring throws into the Catch.
            sNam = sal_Nam.Substring(2, 2)
            sReturn = sNam & "-" & sThang & "-" & sNgay
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Get Date for Lock System", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class
