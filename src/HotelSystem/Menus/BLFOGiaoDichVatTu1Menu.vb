Imports BFOInHouseRoom05
Imports BLFOGiaoDichVatTu1

Partial Class frmMain
    ''' <summary>
    ''' BLFOGiaoDichVatTu1's jobs: minibar and other-service charge slips entered for an in-house room (each posts its
    ''' total to the stay's folio), edited, routed to another stay, and listed.
    ''' </summary>
    Private Sub AddBLFOGiaoDichVatTu1Menu()
        Dim MiniBar As BFOGiaoDichVatTu1.TypeFlagParent = BFOGiaoDichVatTu1.TypeFlagParent.MiniBarCharge
        Dim Other As BFOGiaoDichVatTu1.TypeFlagParent = BFOGiaoDichVatTu1.TypeFlagParent.OtherCharge
        AddMenu("Minibar, dịch vụ",
            "Nhập minibar...", Sub() Charges(MiniBar).InputData(0, MiniBar, GoodsAndServices(), Nothing, "Minibar", True, False, True, True, 1),
            "Nhập minibar theo ngày kinh doanh...", Sub() InputByBusinessDate(MiniBar),
            "Nhập dịch vụ khác...", Sub() Charges(Other).InputData(0, Other, GoodsAndServices(), Nothing, "Dịch vụ khác", True, False, True, True, 1),
            "Nhập dịch vụ khác theo ngày kinh doanh...", Sub() InputByBusinessDate(Other),
            "Sửa phiếu minibar...", Sub() EditCharge(MiniBar),
            "Sửa phiếu dịch vụ khác...", Sub() EditCharge(Other),
            "Chuyển phiếu minibar sang phòng khác...", Sub() RouteCharge(MiniBar),
            "Chuyển phiếu dịch vụ khác sang phòng khác...", Sub() RouteCharge(Other),
            "Phiếu minibar trong ngày...", Sub() ShowCharges(MiniBar, False),
            "Phiếu dịch vụ khác trong ngày...", Sub() ShowCharges(Other, False),
            "Phiếu minibar của phòng...", Sub() ShowCharges(MiniBar, True),
            "Phiếu dịch vụ khác của phòng...", Sub() ShowCharges(Other, True))
    End Sub

    ''' <summary>The slip table and its line table of a kind of charge.</summary>
    Private Function Tables(ByVal Flag As BFOGiaoDichVatTu1.TypeFlagParent) As String()
        If Flag = BFOGiaoDichVatTu1.TypeFlagParent.MiniBarCharge Then Return {"DATA_FOGiaoDichHangHoaMiniBar", "DATA_FOChiTietGiaoDichMiniBar"}
        Return {"DATA_GiaoDichHangHoaDichVuKhac", "DATA_FOChiTietGiaoDichHangHoaDichVuKhac"}
    End Function

    Private Function Charges(ByVal Flag As BFOGiaoDichVatTu1.TypeFlagParent) As BFOColGiaoDichVatTu1
        Dim t() As String = Tables(Flag)
        Return WithDB(New BFOColGiaoDichVatTu1(t(0)) With {.NguoiDung = NguoiDung, .TableNameColChiTiet = t(1), .IsGenNoiDung = True})
    End Function

    ''' <summary>Entry dated on the business day the user types; the server's date is the slip's own date until then.</summary>
    Private Sub InputByBusinessDate(ByVal Flag As BFOGiaoDichVatTu1.TypeFlagParent)
        Dim d, dServer As Date
        If Not Date.TryParse(InputBox("Ngày kinh doanh", "Minibar, dịch vụ", Today.ToShortDateString), d) Then Exit Sub
        BSHotelSercurity.BSHSubFunctions.GetServeDate(dServer, DBWork)
        Charges(Flag).InputData_BusinessDate(d, 0, Flag, GoodsAndServices(), dServer, Nothing, "Minibar, dịch vụ", True, False, True, True, 1)
    End Sub

    ''' <summary>The slip whose number the user types, or Nothing.</summary>
    Private Function AskCharge(ByVal Flag As BFOGiaoDichVatTu1.TypeFlagParent) As BFOGiaoDichVatTu1
        Dim t() As String = Tables(Flag)
        Dim slip As BFOGiaoDichVatTu1 = WithDB(New BFOGiaoDichVatTu1(t(0)) With {.TableNameColChiTiet = t(1)})
        slip.So = InputBox("Số phiếu", "Minibar, dịch vụ").Trim
        If slip.So = "" OrElse Not slip.LoadBySo() OrElse slip.ID = 0 Then Return Nothing
        Return slip
    End Function

    Private Sub EditCharge(ByVal Flag As BFOGiaoDichVatTu1.TypeFlagParent)
        Dim slip As BFOGiaoDichVatTu1 = AskCharge(Flag)
        If slip Is Nothing OrElse Not slip.Show(Flag, GoodsAndServices(), Nothing, "Phiếu " & slip.So) Then Exit Sub
        slip.NguoiDung = NguoiDung
        slip.Save()
    End Sub

    ''' <summary>Moves a slip, and its folio line, to the in-house stay of the room the user types.</summary>
    Private Sub RouteCharge(ByVal Flag As BFOGiaoDichVatTu1.TypeFlagParent)
        Dim slip As BFOGiaoDichVatTu1 = AskCharge(Flag)
        If slip Is Nothing Then Exit Sub
        Dim stay As BFOInHouseMini = WithDB(New BFOInHouseMini)
        Dim so As String = InputBox("Chuyển phiếu " & slip.So & " sang phòng", "Minibar, dịch vụ").Trim
        If so <> "" Then stay.LoadByRoom(so, BFOInHouseMini.TypeStatusRoom.InHouse)
        If stay.ID = 0 Then Exit Sub
        BFOGiaoDichVatTu1.RoutingFromFO(Flag, DBWork, slip.ID, stay.ID, NguoiDung.ID)
    End Sub

    ''' <summary>An MDI child with the slips of a day, or of the in-house stay of a room, and their total.</summary>
    Private Sub ShowCharges(ByVal Flag As BFOGiaoDichVatTu1.TypeFlagParent, ByVal ByRoom As Boolean)
        Dim col As BFOColGiaoDichVatTu1 = Charges(Flag)
        Dim sTitle As String = InputBox(IIf(ByRoom, "Số phòng", "Ngày"), "Minibar, dịch vụ", IIf(ByRoom, "", Today.ToShortDateString)).Trim
        If ByRoom Then
            Dim stay As BFOInHouseMini = WithDB(New BFOInHouseMini)
            If sTitle <> "" Then stay.LoadByRoom(sTitle, BFOInHouseMini.TypeStatusRoom.InHouse)
            If stay.ID = 0 Then Exit Sub
            col.LoadByParent(stay.ID)
        Else
            Dim d As Date
            If Not Date.TryParse(sTitle, d) Then Exit Sub
            col.LoadByNgayThang(d, d)
        End If
        ShowList(sTitle & ": " & col.TongSoTien().ToString("#,##0.00"), {"Ngày", "Số phiếu", "Phòng", "Khách", "Tổng tiền", "Người nhập"}, 110,
                 Sub(lv) col.ShowToListView(lv))
    End Sub
End Class
