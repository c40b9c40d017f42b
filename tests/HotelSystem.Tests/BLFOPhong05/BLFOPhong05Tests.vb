Imports FentaNor
Imports BLFOPhong05
Imports ChiTietSoLuongVatTu1
Imports BNH_SECURYTY05

''' <summary>BLFOPhong05's jobs (rooms, lists, availability, room types, colours, room plan) through its own classes.</summary>
Public Class BLFOPhong05Tests
    ''' <summary>
    ''' xUnit makes a new instance for each test, so the tag, floor and room numbers belong to one
    ''' test only.
    ''' </summary>
    Private ReadOnly Tag As String = Guid.NewGuid.ToString("N").Substring(0, 8)
    ''' <summary>
    ''' Rooms are placed on a random floor so that counts and updates by floor touch only this
    ''' test's rooms.
    ''' </summary>
    Private ReadOnly Floor As Integer = New Random().Next(1000, 1000000)
    Private ReadOnly SQL As ZENLETECEnumData.ZENLETECDatabeseIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer
    Private ReadOnly User As New BSNguoiDung With {.ID = 1}

    ''' <summary>
    ''' The type's code is the tag and its price is 90; each test calls this helper at most once.
    ''' </summary>
    Private Function NewType(ByVal cn As SqlConnection) As BFORoomType
        Dim t As New BFORoomType("DMUC_FOLoaiPhong") With {.DBWork = cn, .Ma = Tag, .Ten = "Type " & Tag, .DonGia = 90}
        Assert.True(t.Save())
        Return t
    End Function

    Private Function NewRoom(ByVal cn As SqlConnection, ByVal So As String, ByVal Type As BFORoomType, Optional ByVal nFloor As Integer = 0) As BFOPhong
        ' The room number is the tag plus So; an nFloor of 0 means the test's own floor; the
        ' connecting suite is set so the edit test can show it is kept.
        Dim r As New BFOPhong With {.DBWork = cn, .DataIOMethod = SQL, .So = Tag & So, .Floor = If(nFloor = 0, Floor, nFloor), .ConnectingSuite = "S1"}
        r.Loai.ID = Type.ID
        r.TinhTrang.ID = 1
        r.NguoiDung = User
        ' The room's save also stores its minibar, and the batch test expects a non-zero
        ' MiniBar.ID, so the minibar needs the connection too.
        r.MiniBar.DBWork = cn
        Assert.True(r.Save())
        Return r
    End Function

    Private Function Conditions(ByVal cn As SqlConnection) As BLColIndex
        Dim c = Obj(cn, New BLColIndex("DMUC_CHTinhTrang"))
        c.LoadAll()
        Return c
    End Function

    Private Function Types(ByVal cn As SqlConnection) As BFOColRoomType
        Dim c = Obj(cn, New BFOColRoomType)
        c.LoadAll()
        Return c
    End Function

    <Fact>
    Public Sub EditRoom_DialogChangesAreSavedAndConnectingSuiteKept()
        Using cn = TestDb.Hotel()
            ' Only the ID is kept, and the room is loaded fresh before the edit.
            Dim id = NewRoom(cn, "A", NewType(cn)).ID
            Dim room As New BFOPhong With {.DBWork = cn, .DataIOMethod = SQL, .ID = id}
            Assert.True(room.Load())
            ' Captured when the dialog opens, so it holds what the dialog shows before any edit.
            Dim shown As String = ""
            DorriVanTests.WhenShown("frmPhong", Sub(f)
                                                    shown = f.Controls("txtNhom").Text
                                                    f.Controls("txtGhiChu").Text = "Sea view"
                                                    CType(f.Controls("cmdOk"), Button).PerformClick()
                                                End Sub)
            ' The condition, room type and currency lists feed the dialog's choices; OK makes Show
            ' return true, and the save follows explicitly.
            Assert.True(room.Show(Nothing, Conditions(cn), Types(cn), Nothing, Obj(cn, New BLColIndex("DMUC_CHDonViTienTe")), "Phòng", User))
            Assert.True(room.Save())
            Dim again As New BFOPhong With {.DBWork = cn, .ID = id}
            again.Load()
            Assert.Equal("Sea view", again.GhiChu)
            ' ConnectingSuite is not touched in the dialog and must survive the save.
            Assert.Equal("S1", again.ConnectingSuite)
            Assert.Equal("Phòng sạch", shown)
        End Using
    End Sub

    <Fact>
    Public Sub BatchRoomEntry_SavesEachRoomWithItsTypeAndMiniBar()
        Using cn = TestDb.Hotel()
            Dim type = NewType(cn)
            Dim rooms = Obj(cn, New BFOColPhong With {.NguoiDung = User})
            ' Both rooms are entered in one showing of the dialog, with the type picked again for
            ' each before OK, then one Close.
            DorriVanTests.WhenShown("frmPhong", Sub(f)
                                                    Dim cbo = CType(f.Controls("cboLoai"), ComboBox)
                                                    For Each so In {"B1", "B2"}
                                                        f.Controls("txtSo").Text = Tag & so
                                                        cbo.SelectedIndex = cbo.FindStringExact(type.Ten)
                                                        CType(f.Controls("cmdOk"), Button).PerformClick()
                                                    Next
                                                    CType(f.Controls("cmdNone"), Button).PerformClick()
                                                End Sub)
            Assert.True(rooms.InputData(Nothing, Conditions(cn), Types(cn), Nothing, Obj(cn, New BLColIndex("DMUC_CHDonViTienTe")), "Phòng", True, User))
            Dim saved = Obj(cn, New BFOColPhong)
            ' Loads the rooms whose number is like the tag; the test expects B1 then B2, in entry
            ' order.
            saved.LoadLikeSo(Tag)
            Assert.Equal({Tag & "B1", Tag & "B2"}, saved.Cast(Of BFOPhong).Select(Function(r) r.So).ToArray())
            Assert.All(saved.Cast(Of BFOPhong), Sub(r)
                                                    Assert.Equal(type.ID, r.Loai.ID)
                                                    ' Every room saved through batch entry gets its own
                                                    ' minibar row.
                                                    Assert.NotEqual(0, r.MiniBar.ID)
                                                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub RoomGoods_InRoomItemsAndMiniBarStockAreSavedUnderTheirParents()
        Using cn = TestDb.Hotel()
            Dim towel As New DorriVan.BLVatTu1("DMUC_CHVatTu") With {.DBWork = cn, .Ma = Tag, .Ten = "Towel " & Tag}
            Assert.True(towel.Save())
            Dim goods = Obj(cn, New DorriVan.BLColVatTu1)
            goods.LoadAll()
            ' An empty collection for in-room items; the dialog fills it.
            Dim items = Obj(cn, New BLColChiTietSoLuongVatTu1("DATA_FOChiTietDoDungTrongPhong"))
            DorriVanTests.WhenShown("frmChiTietSoLuongVatTu1", Sub(f)
                                                                   Dim cbo = CType(f.Controls("cboVatTu"), ComboBox)
                                                                   cbo.SelectedIndex = cbo.FindStringExact(towel.Ten)
                                                                   f.Controls("txtSoLuong").Text = "2"
                                                                   CType(f.Controls("cmdOk"), Button).PerformClick()
                                                                   CType(f.Controls("cmdNone"), Button).PerformClick()
                                                               End Sub)
            ' With False as the last argument, the entered line stays unsaved, as the ID 0 check
            ' below shows.
            Assert.True(items.InputData(goods, "Đồ dùng", False))
            Dim line As BLChiTietSoLuongVatTu1 = items.Cast(Of BLChiTietSoLuongVatTu1).Single()
            Assert.Equal(0, line.ID)

            ' The room is built in memory; its save stores both the unsaved in-room line and the
            ' minibar stock of 5.
            Dim room As New BFOPhong With {.DBWork = cn, .DataIOMethod = SQL, .So = Tag & "C"}
            room.NguoiDung = User
            room.MiniBar.DBWork = cn
            room.DoDung.Add(line)
            room.MiniBar.HangHoa.Add(New BLChiTietSoLuongVatTu1 With {.VatTu = towel.ID, .SoLuong = 5})
            Assert.True(room.Save())

            Dim again As New BFOPhong With {.DBWork = cn, .ID = room.ID}
            again.Load()
            Dim lv As New ListView
            ' ShowDoDung fills these three columns: date, name and quantity.
            lv.Columns.Add("Ngày tháng") : lv.Columns.Add("Tên") : lv.Columns.Add("Số lượng")
            again.ShowDoDung(lv)
            ' Row 0 carries a string in Tag, while row 1 carries the line object itself.
            Assert.IsType(Of String)(lv.Items(0).Tag)
            Assert.Equal({towel.Ten, "2"}, {lv.Items(1).SubItems(1).Text, lv.Items(1).SubItems(2).Text})
            ' Changing the line and redrawing it at row 1 rewrites that row's text from the
            ' object.
            CType(lv.Items(1).Tag, BLChiTietSoLuongVatTu1).SoLuong = 3
            Assert.True(CType(lv.Items(1).Tag, BLChiTietSoLuongVatTu1).ShowToListView(lv, 1))
            Assert.Equal("3", lv.Items(1).SubItems(2).Text)
            Dim stock = again.MiniBar.HangHoa.Cast(Of BLChiTietSoLuongVatTu1).Single()
            ' A fresh load fills in the stock's item name.
            Assert.Equal({towel.Ten, "5"}, {stock.TenVatTu, stock.SoLuong.ToString})
        End Using
    End Sub

    <Fact>
    Public Sub RoomCopy_SavesANewRoomWithItsOwnItemsAndMiniBarAndLeavesTheOriginal()
        Using cn = TestDb.Hotel()
            Dim towel As New DorriVan.BLVatTu1("DMUC_CHVatTu") With {.DBWork = cn, .Ma = Tag, .Ten = "Towel " & Tag}
            Assert.True(towel.Save())
            Dim room = NewRoom(cn, "H", NewType(cn))
            ' The in-room line gets the connection because the room's save writes it.
            room.DoDung.Add(New BLChiTietSoLuongVatTu1("DATA_FOChiTietDoDungTrongPhong") With {.DBWork = cn, .VatTu = towel.ID, .SoLuong = 2})
            room.MiniBar.HangHoa.Add(New BLChiTietSoLuongVatTu1 With {.VatTu = towel.ID, .SoLuong = 5})
            Assert.True(room.Save())
            Dim loaded As New BFOPhong With {.DBWork = cn, .DataIOMethod = SQL, .ID = room.ID}
            Assert.True(loaded.Load())
            Dim copy = loaded.Copy(False, True)
            ' Copying leaves the loaded room's own ID and minibar ID unchanged.
            Assert.Equal({room.ID, room.MiniBar.ID}, {loaded.ID, loaded.MiniBar.ID})
            For Each id In {room.ID, copy.ID}
                Dim again As New BFOPhong With {.DBWork = cn, .ID = id}
                Assert.True(again.Load())
                ' Both rooms, each loaded fresh, have their own single item and minibar line.
                Assert.Equal("2", again.DoDung.Cast(Of BLChiTietSoLuongVatTu1).Single().SoLuong.ToString)
                Assert.Equal("5", again.MiniBar.HangHoa.Cast(Of BLChiTietSoLuongVatTu1).Single().SoLuong.ToString)
            Next
            ' The copy has a minibar of its own and does not share the original's.
            Assert.NotEqual(room.MiniBar.ID, copy.MiniBar.ID)
        End Using
    End Sub

    <Fact>
    Public Sub RoomStatus_OccupancyConditionNoteAndAssignmentChecks()
        Using cn = TestDb.Hotel()
            Dim room = NewRoom(cn, "D", NewType(cn))
            Assert.True(room.UpdateTrangThaiPhong(BFOPhong.TypeTrangThaiCoKhongKhach.CoKhach))
            Assert.Equal(BFOPhong.TypeTrangThaiCoKhongKhach.CoKhach, BFOPhong.GetTrangThaiPhong(room.So, cn))
            ' Sets the condition to OOO by room number; the later load shows it as the condition's
            ' name.
            Assert.True(BFOPhong.UpdateTinhTrangPhong(cn, BFOPhong.TypeTinhTrangPhong.OOO, room.So, 1))
            Assert.True(room.UpdateGhiChu("Leak", 1))
            Dim again As New BFOPhong With {.DBWork = cn, .ID = room.ID}
            again.Load()
            Assert.Equal({"OOO", "Leak"}, {again.TinhTrang.Ten, again.GhiChu})

            ' A fixed day, so the stay's range and the checks around it are known.
            Dim day As New Date(2031, 3, 10)
            Dim stay = Assign(cn, room.So, day, day.AddDays(2))
            ' The room is booked from day to day + 2, so day + 1 counts as assigned and gives 1.
            Assert.Equal(1, BFOPhong.KiemTraPhongTheoSoVaNgayDaBiXepPhongChua(room.So, day.AddDays(1), cn))
            ' The range overload gives 0 for day + 3 to day + 9, which starts after the stay ends.
            Assert.Equal(0, BFOPhong.KiemTraPhongTheoSoVaNgayDaBiXepPhongChua(room.So, day.AddDays(3), day.AddDays(9), cn))
            ' The overload that takes the stay's ID also reports the room as occupied.
            Assert.Equal(BFOPhong.TypeTrangThaiCoKhongKhach.CoKhach, BFOPhong.GetTrangThaiPhong(stay, cn))
        End Using
    End Sub

    ''' <summary>Puts a stay (status 1, in house) on the room from Arrive to Leave; returns its ID.</summary>
    Private Function Assign(ByVal cn As SqlConnection, ByVal So As String, ByVal Arrive As Date, ByVal Leave As Date) As Integer
        ' The stay has only a room number, dates and status 1; no company or guest is needed for
        ' these checks.
        Dim cmd As New SqlCommand("INSERT INTO DATA_FOTransactRooms (so, ngayden, ngaydi, status) VALUES (@so, @den, @di, 1) RETURNING id", cn)
        cmd.Parameters.AddWithValue("@so", So)
        cmd.Parameters.AddWithValue("@den", Arrive)
        cmd.Parameters.AddWithValue("@di", Leave)
        Return CInt(cmd.ExecuteScalar())
    End Function

    <Fact>
    Public Sub RoomLists_ShowOccupancyAndCountByFloorAndStatus()
        Using cn = TestDb.Hotel()
            Dim type = NewType(cn)
            ' E1 is occupied; E3 is on the floor above, so it counts by status but not by floor.
            NewRoom(cn, "E1", type).UpdateTrangThaiPhong(BFOPhong.TypeTrangThaiCoKhongKhach.CoKhach)
            NewRoom(cn, "E2", type)
            NewRoom(cn, "E3", type, Floor + 1)
            Dim rooms = Obj(cn, New BFOColPhong)
            Assert.True(rooms.LoadLikeSo(Tag))
            ' Only E1 and E2 are on the test's floor.
            Assert.Equal(2, rooms.CountRoomByFloor(Floor))
            Assert.Equal(1, rooms.CountRoomByTrangThai(BFOPhong.TypeTrangThaiCoKhongKhach.CoKhach))
            ' E2 and E3 are vacant; the status count does not depend on floor.
            Assert.Equal(2, rooms.CountRoomByTrangThai(BFOPhong.TypeTrangThaiCoKhongKhach.KhongKhach))
            Dim lv As New ListView
            For Each c In {"Số", "Loại", "Tình trạng", "Trạng thái"}
                lv.Columns.Add(c)
            Next
            ' True adds the "Add New..." row, so the rooms start at row 1.
            rooms.ShowToListView(lv, True)
            Assert.Equal("Add New...", lv.Items(0).Text)
            ' The first four subitems read number, type, condition and occupancy.
            Assert.Equal({Tag & "E1", type.Ten, "OK", "Occupied"}, lv.Items(1).SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(4).Select(Function(s) s.Text).ToArray())
            Assert.Equal("Vacant", lv.Items(2).SubItems(3).Text)
        End Using
    End Sub

    <Fact>
    Public Sub Availability_VacantAndOccupiedRoomsByDate()
        Using cn = TestDb.Hotel()
            Dim type = NewType(cn)
            Dim a = NewRoom(cn, "F1", type), b = NewRoom(cn, "F2", type)
            Dim day As New Date(2031, 5, 1)
            Assign(cn, a.So, day, day.AddDays(3))
            Dim vacant = Obj(cn, New BFOColPhongMini), occ = Obj(cn, New BFOColPhongMini), later = Obj(cn, New BFOColPhongMini)
            ' All three lists are limited to the new type, so rooms from other tests stay out; the
            ' asked range, day + 1 to day + 2, falls inside room a's stay.
            vacant.LoadAllVacant(day.AddDays(1), day.AddDays(2), type.ID)
            occ.LoadAllOCC(day.AddDays(1), day.AddDays(2), type.ID)
            later.LoadAllVacant(day.AddDays(5), day.AddDays(6), type.ID)
            Assert.Equal({b.So}, vacant.Cast(Of BFOPhongMini).Select(Function(r) r.So).ToArray())
            Assert.Equal({a.So}, occ.Cast(Of BFOPhongMini).Select(Function(r) r.So).ToArray())
            Assert.Equal({type.Ten, "OK"}, {occ.FindBySo(a.So).Loai.Ten, occ.FindBySo(a.So).TinhTrang.Ten})
            ' Day + 5 to day + 6 is after a's stay ends, so both rooms are vacant then.
            Assert.Equal(2, later.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Housekeeping_CleanDirtyByRoomAndFloorAndListsByStatus()
        Using cn = TestDb.Hotel()
            Dim type = NewType(cn)
            Dim a = NewRoom(cn, "G1", type), b = NewRoom(cn, "G2", type)
            ' Only room a is marked dirty; room b keeps the clean state a new room has.
            BFOPhongMini.UpdateTrangThaiPhongSachBan(cn, BFOPhongMini.TypePhongSachBan.PhongBan, a.So)
            Assert.Equal(BFOPhongMini.TypePhongSachBan.PhongBan, BFOPhongMini.GetTrangThaiPhong_SachBan(a.So, cn))
            Assert.Equal(BFOPhongMini.TypePhongSachBan.PhongSach, BFOPhongMini.GetTrangThaiPhong_SachBan(b.So, cn))
            Dim dirty = Obj(cn, New BFOColPhongMini)
            dirty.LoadBy_VC_VD(BFOPhongMini.TypePhongSachBan.PhongBan)
            Assert.NotNull(dirty.FindBySo(a.So))
            Assert.Null(dirty.FindBySo(b.So))
            ' The floor-wide update also marks b dirty, since both rooms are on the test's floor.
            BFOPhongMini.UpdateTrangThaiPhongSachBan_Nhom_Floor(cn, BFOPhongMini.TypePhongSachBan.PhongBan, Floor)
            Assert.Equal(BFOPhongMini.TypePhongSachBan.PhongBan, BFOPhongMini.GetTrangThaiPhong_SachBan(b.So, cn))

            b.UpdateTrangThaiPhong(BFOPhong.TypeTrangThaiCoKhongKhach.CoKhach)
            Dim occupied = Obj(cn, New BFOColPhongMini)
            ' Lists the rooms by occupancy; b is now occupied and a is not.
            occupied.LoadByTrangThai(BFOPhongMini.TypeTrangThaiCoKhongKhach.CoKhach)
            Assert.NotNull(occupied.FindBySo(b.So))
            Assert.Null(occupied.FindBySo(a.So))
        End Using
    End Sub

    <Fact>
    Public Sub RoomTypes_BatchEntrySavesCodeNameAndPrice()
        Using cn = TestDb.Hotel()
            DorriVanTests.WhenShown("frmBFORoomType", Sub(f)
                                                          f.Controls("txtMa").Text = Tag
                                                          f.Controls("txtTen").Text = "Suite " & Tag
                                                          f.Controls("txtDonGia").Text = "250"
                                                          CType(f.Controls("cmdOk"), Button).PerformClick()
                                                          CType(f.Controls("cmdNone"), Button).PerformClick()
                                                      End Sub)
            Dim entered = Obj(cn, New BFOColRoomType)
            ' The entered collection keeps the saved type, and its ID matches the row loaded back
            ' by code.
            Assert.True(entered.InputData(User, "Loại phòng"))
            Dim saved = Types(cn).Cast(Of BFORoomType).Single(Function(t) t.Ma = Tag)
            Assert.Equal({"Suite " & Tag, "250"}, {saved.Ten, saved.DonGia.ToString})
            Assert.Equal(saved.ID, entered.Cast(Of BFORoomType).Single().ID)
        End Using
    End Sub

    <Fact>
    Public Sub ColourTypes_BatchEntrySavesAndConvertsToArgbColour()
        Using cn = TestDb.Hotel()
            Dim colours = Obj(cn, New BFOColorType_Coll)
            DorriVanTests.WhenShown("BFOColorType_frm", Sub(f)
                                                            f.Controls("txtMa").Text = Tag
                                                            ' ConvertToColor maps FlagType, Status and CapDo to
                                                            ' red, green and blue with alpha 0, so 255, 128 and
                                                            ' 64 become FromArgb(0, 255, 128, 64).
                                                            f.Controls("txtFlagType").Text = "255"
                                                            f.Controls("txtStatus").Text = "128"
                                                            f.Controls("txtCapDo").Text = "64"
                                                            CType(f.Controls("cmdOk"), Button).PerformClick()
                                                            CType(f.Controls("cmdNone"), Button).PerformClick()
                                                        End Sub)
            ' A shared InputData on the control class takes the connection and the collection to
            ' fill.
            Assert.True(BFOColorType_CTRL.InputData(cn, colours, User, "Màu"))
            Dim saved As New BFOColorType With {.DBWork = cn, .ID = colours.Cast(Of BFOColorType).Single().ID}
            Assert.True(saved.Load())
            Assert.Equal(Tag, saved.Ma)
            Assert.Equal(System.Drawing.Color.FromArgb(0, 255, 128, 64), saved.ConvertToColor())
        End Using
    End Sub

    <Fact>
    Public Sub RoomPlan_BatchEntrySavesRoomPosition()
        Using cn = TestDb.Hotel()
            Dim plan = Obj(cn, New BFORoomPlanCOLL)
            DorriVanTests.WhenShown("BFORoomPlanFRM", Sub(f)
                                                          f.Controls("txtRoomNo").Text = Tag
                                                          f.Controls("txtFloor").Text = "3"
                                                          f.Controls("txtX").Text = "40"
                                                          f.Controls("txtY").Text = "25"
                                                          CType(f.Controls("cmdOk"), Button).PerformClick()
                                                          CType(f.Controls("cmdNone"), Button).PerformClick()
                                                      End Sub)
            ' The plan collection holds the saved entry, whose ID is used to load it back.
            Assert.True(plan.InputData(User, "Sơ đồ phòng"))
            Dim saved As New BFORoomPlan With {.DBWork = cn, .ID = plan.Cast(Of BFORoomPlan).Single().ID}
            Assert.True(saved.Load())
            Assert.Equal({Tag, "3", "40", "25"}, {saved.RoomNo, saved.Floor.ToString, saved.X.ToString, saved.Y.ToString})
        End Using
    End Sub

    <Fact>
    Public Sub Forms_OpenWithEachFieldAndButtonClearOfTheOthersInsideTheWindow()
        ' Every type in the assembly that holds BFOPhong is passed to the shared layout check.
        NHTransferAccountTests.AssertLaidOut(GetType(BFOPhong).Assembly.GetTypes())
    End Sub
End Class
