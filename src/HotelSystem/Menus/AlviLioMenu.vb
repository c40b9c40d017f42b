Imports FentaNor
Imports BFOInHouseRoom05
Imports AlviLio

Partial Class frmMain
    ''' <summary>
    ''' AlviLio's jobs: a key card encoded for a room's in-house guest and read back from the encoder (whose
    ''' port is PRIRELOR_PORT of BHM05.INI), the lock system told of check-in and check-out, the key-card
    ''' log, and the rooms' lock addresses.
    ''' </summary>
    Private Sub AddAlviLioMenu()
        AddMenu("Thẻ khóa",
            "Làm thẻ khóa...", Sub() CreateKeyCard(),
            "Đọc thẻ khóa...", Sub() ReadKeyCard(),
            "Báo nhận phòng cho hệ thống khóa...", Sub()
                                                      Dim stay As New BFOInHouseRoom With {.DBWork = DBWork, .ID = InHouse().ID}
                                                      If stay.ID <> 0 AndAlso stay.Load() Then PRIRELORLockInterface.SendInfoCheckInToLockDB(DBWork, stay, NguoiDung)
                                                  End Sub,
            "Trả phòng thẻ khóa...", Sub()
                                         Dim stay As BFOInHouseMini = InHouse()
                                         If stay.ID <> 0 Then PRIRELORLockInterface.SendInfoCheckOutToLockDB(DBWork, stay, NguoiDung)
                                     End Sub,
            "Nhật ký thẻ khóa", Sub() ShowKeyCardLog(),
            "Địa chỉ khóa phòng...", Sub() NewColMaTenParent("DMUC_FOPhongLock", False).InputData("Địa chỉ khóa phòng", "Số phòng", "Địa chỉ khóa"))
    End Sub

    ''' <summary>The in-house stay of the room the user names (ID 0 when there is none).</summary>
    Private Function InHouse() As BFOInHouseMini
        Dim stay As BFOInHouseMini = WithDB(New BFOInHouseMini)
        Dim so As String = InputBox("Số phòng", "Thẻ khóa").Trim
        If so <> "" Then stay.LoadByRoom(so, BFOInHouseMini.TypeStatusRoom.InHouse)
        If so <> "" AndAlso stay.ID = 0 Then MessageBox.Show("Phòng " & so & " không có khách.", "Thẻ khóa", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return stay
    End Function

    ''' <summary>The encoder's port: PRIRELOR_PORT of BHM05.INI.</summary>
    Private Function KeyPort() As Integer
        Dim ini As New SyviVex.BLHotelINI
        ini.Load()
        Return CInt(Val(ini.PRIRELOR_PORT))
    End Function

    Private Sub CreateKeyCard()
        Dim stay As BFOInHouseMini = InHouse()
        If stay.ID = 0 Then Exit Sub
        Dim sSystemCode As String = InputBox("Mã hệ thống khóa", "Thẻ khóa")
        Dim sHotelCode As String = InputBox("Mã khách sạn", "Thẻ khóa")
        PRIRELORLockInterface.CreatKeyCard(DBWork, NewColMaTenParent("DMUC_FOPhongLock"), stay.Room, stay.ArrivalDate, stay.DepartureDate, stay.ID,
                                           KeyPort(), sSystemCode, sHotelCode, NguoiDung)
    End Sub

    ''' <summary>Reads the card on the encoder and shows its number, room (by its lock address) and dates.</summary>
    Private Sub ReadKeyCard()
        Dim nCardNo, nCardType, nLevel As Integer
        Dim sPass As String = Space(32), sSystem As String = Space(32), sAddress As String = Space(32), sDates As String = Space(64)
        Dim nRet As Integer = mHUNE_RF.ReadMessage(KeyPort(), 4, 1, nCardNo, nCardType, nLevel, sPass, sSystem, sAddress, sDates)
        If nRet <> 0 Then
            MessageBox.Show("Read card failed! Code: " & nRet, "Guest Card", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        sAddress = sAddress.Split(ChrW(0))(0)
        Dim sRoom As String = ""
        For Each o As BLMaTenParent In NewColMaTenParent("DMUC_FOPhongLock")
            If o.Ten.Trim = sAddress Then sRoom = o.Ma
        Next
        MessageBox.Show("Card No: " & nCardNo & vbCrLf & "Room No: " & sRoom & " (" & sAddress & ")" & vbCrLf & sDates.Split(ChrW(0))(0),
                        "Guest Card", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>The key-card log in its six-column list (room, guest, arrival, departure, user, time).</summary>
    Private Sub ShowKeyCardLog()
        Dim col As DATA_FOLogKeyCard_COLL = WithDB(New DATA_FOLogKeyCard_COLL)
        col.LoadAll()
        ShowList("Nhật ký thẻ khóa", {"Số phòng", "Khách", "Ngày đến", "Ngày đi", "Người dùng", "Thời gian"}, 120,
                 Sub(lv) DATA_FOLogKeyCard_Ctrl.ShowToListView(col, lv))
    End Sub
End Class
