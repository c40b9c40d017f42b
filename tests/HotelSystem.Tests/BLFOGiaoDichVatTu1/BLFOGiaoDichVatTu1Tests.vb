Imports System.Reflection
Imports FentaNor
Imports BHMFolio
Imports BNH_SECURYTY05
Imports BLFOGiaoDichVatTu1
Imports BLFOGiaoDichVatTu1.BFOGiaoDichVatTu1

''' <summary>BLFOGiaoDichVatTu1's jobs: minibar and other-service charges entered for an in-house room and posted to its folio, edited, routed, listed.</summary>
<Collection("Forms")>
Public Class BLFOGiaoDichVatTu1Tests
    Implements IDisposable

    ''' <summary>
    ''' Collects the text of every message box the classes and forms show during a test.
    ''' </summary>
    Private ReadOnly Msg As New MessageCloser
    ''' <summary>The classes and forms show their errors in message boxes; none may be left unchecked.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Msg.Dispose()
        ' Texts is read after the closer is disposed, so a test that expects a message must clear
        ' Texts itself or this assert fails it.
        Assert.Empty(Msg.Texts)
    End Sub

    Private ReadOnly Tag As String = Guid.NewGuid.ToString("N").Substring(0, 8)
    ''' <summary>
    ''' Random.Next excludes its upper bound, so the company number falls between 100000 and
    ''' 99999999 and differs between tests.
    ''' </summary>
    Private ReadOnly Company As Integer = New Random().Next(100000, 100000000)
    Private ReadOnly SQL As ZENLETECEnumData.ZENLETECDatabeseIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer
    ''' <summary>
    ''' User ID 1 goes to the main window's menu and to routing.
    ''' </summary>
    Private ReadOnly User As New BSNguoiDung With {.ID = 1}

    ''' <summary>An in-house stay (status 1) of room "R&lt;tag&gt;&lt;n&gt;" for the company.</summary>
    Private Function Stay(ByVal cn As SqlConnection, ByVal n As Integer) As Integer
        ' Status 1 marks the stay as in house; the room number is "R", the tag and n, so the room
        ' for stay 1 of this test is "R" & Tag & "1".
        Dim cmd As New SqlCommand("INSERT INTO DATA_FOTransactRooms (So, NgayDen, NgayDi, Status, Company, FullName) VALUES (@so, @a, @d, 1, @c, @f) RETURNING ID", cn)
        cmd.Parameters.AddWithValue("@so", "R" & Tag & n)
        cmd.Parameters.AddWithValue("@a", Today)
        cmd.Parameters.AddWithValue("@d", Today.AddDays(2))
        cmd.Parameters.AddWithValue("@c", Company)
        cmd.Parameters.AddWithValue("@f", "Guest " & Tag & n)
        Return CInt(cmd.ExecuteScalar())
    End Function

    ''' <summary>
    ''' The item code is the tag followed by the name, which the line dialog gets in txtMa; the
    ''' item's name, "Name Tag", comes back in folio descriptions.
    ''' </summary>
    Private Sub NewItem(ByVal cn As SqlConnection, ByVal Name As String, ByVal Price As Double)
        Dim cmd As New SqlCommand("INSERT INTO DMUC_CHHangHoaDichVu (Ma, Ten, DonGia) VALUES (@m, @t, @g)", cn)
        cmd.Parameters.AddWithValue("@m", Tag & Name)
        cmd.Parameters.AddWithValue("@t", Name & " " & Tag)
        cmd.Parameters.AddWithValue("@g", Price)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>Clicks an item of the main window's menu, built as the program starts it (frmMain is Friend to the start).</summary>
    Private Sub Click(ByVal cn As SqlConnection, ByVal Item As String)
        ' frmMain is Friend to the program, so it is created and filled through reflection; DBWork
        ' and NguoiDung must be set before BuildMenu runs.
        Dim frm = CType(Activator.CreateInstance(Type.GetType("HotelSystem.frmMain, HotelSystem")), Form)
        frm.GetType().GetField("DBWork").SetValue(frm, cn)
        frm.GetType().GetField("NguoiDung").SetValue(frm, User)
        frm.GetType().GetMethod("BuildMenu").Invoke(frm, Nothing)
        ' Only the drop-down items of the top-level menus are searched, and the first exact text
        ' match, ellipsis included, is clicked.
        For Each top As ToolStripMenuItem In frm.MainMenuStrip.Items
            For Each it As ToolStripItem In top.DropDownItems
                If it.Text = Item Then
                    it.PerformClick()
                    Return
                End If
            Next
        Next
        Assert.Fail("No menu item " & Item)
    End Sub

    ''' <summary>
    ''' Calls a private instance event handler by name with EventArgs.Empty; focus never moves in
    ''' these tests, so handlers such as LostFocus are invoked directly.
    ''' </summary>
    Private Shared Sub Handler(ByVal frm As Form, ByVal Name As String, ByVal Sender As Object)
        frm.GetType().GetMethod(Name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {Sender, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Drives the charge entry form as a clerk does: the room (its stay's company discount comes in),
    ''' one line per item code with its quantity, the slip number, then OK and Close.
    ''' </summary>
    Private Sub WhenEntryShown(ByVal Room As String, ByVal So As String, ByVal Lines As String(,), Optional ByVal Free As Boolean = False)
        ' Must be registered before the menu click that opens the form.
        DorriVanTests.WhenShown("frmGiaoDichVatTu1",
            Sub(frm)
                Dim txtRoomNo = frm.Controls("txtRoomNo")
                txtRoomNo.Text = Room
                ' Leaving the room box looks up the in-house stay of that room, and the stay's
                ' company discount comes in with it.
                Handler(frm, "txtRoomNo_LostFocus", txtRoomNo)
                ' The line dialog's handler is registered first; the double-click below is what
                ' opens that dialog.
                DorriVanTests.WhenShown("frmChiTietGiaoDichVatTu1",
                    Sub(dlg)
                        ' Each row of Lines is an item name and a quantity; every line gets OK,
                        ' and one Close ends the dialog.
                        For i As Integer = 0 To Lines.GetLength(0) - 1
                            dlg.Controls("txtMa").Text = Tag & Lines(i, 0)
                            dlg.Controls("txtSoLuong").Text = Lines(i, 1)
                            CType(dlg.Controls("cmdOk"), Button).PerformClick()
                        Next
                        CType(dlg.Controls("cmdNone"), Button).PerformClick()
                    End Sub)
                Dim lv = CType(frm.Controls("lvColChiTiet"), ListView)
                ' Row 0 is used to add lines; the edit test selects row 1 to change a line that is
                ' already there.
                lv.Items(0).Selected = True
                Handler(frm, "lvColChiTiet_DoubleClick", lv)
                frm.Controls("txtSo").Text = So
                CType(frm.Controls("chkFreeCharge"), CheckBox).Checked = Free
                ' OK saves the slip, and Close then shuts the entry form.
                CType(frm.Controls("cmdOk"), Button).PerformClick()
                CType(frm.Controls("cmdNone"), Button).PerformClick()
            End Sub)
    End Sub

    ''' <summary>
    ''' Any flag other than MiniBarCharge gets the other-service tables, so both slip kinds share
    ''' this helper.
    ''' </summary>
    Private Function Slips(ByVal cn As SqlConnection, ByVal Flag As TypeFlagParent) As BFOColGiaoDichVatTu1
        Dim mini As Boolean = Flag = TypeFlagParent.MiniBarCharge
        Return New BFOColGiaoDichVatTu1(IIf(mini, "DATA_FOGiaoDichHangHoaMiniBar", "DATA_GiaoDichHangHoaDichVuKhac")) With {.DBWork = cn, .DataIOMethod = SQL,
            .TableNameColChiTiet = IIf(mini, "DATA_FOChiTietGiaoDichMiniBar", "DATA_FOChiTietGiaoDichHangHoaDichVuKhac")}
    End Function

    ''' <summary>
    ''' Finds the folio line posted for a slip; the free-charge test expects ID 0 when no line was
    ''' posted.
    ''' </summary>
    Private Function FolioLine(ByVal cn As SqlConnection, ByVal Slip As Integer, ByVal Flag As TypeFlagParent) As BFOFolio
        Dim f As New BFOFolio With {.DBWork = cn, .DataIOMethod = SQL, .ParentRoot = Slip, .FlagParent = Flag}
        f.LoadByParentRootAndFlagParent()
        Return f
    End Function

    ''' <summary>
    ''' ExecuteScalar returns Nothing when there is no audit row, so a missing row fails the
    ''' equality checks that follow.
    ''' </summary>
    Private Function Audit(ByVal cn As SqlConnection, ByVal TableID As Integer, ByVal Slip As Integer) As Object
        Dim cmd As New SqlCommand("SELECT ActionID FROM BS_DATA_TheoDoiHoatDong WHERE TableID = @t AND ObjectID = @o", cn)
        cmd.Parameters.AddWithValue("@t", TableID)
        cmd.Parameters.AddWithValue("@o", Slip)
        Return cmd.ExecuteScalar()
    End Function

    <Fact>
    Public Sub MinibarEntry_FromTheMenuPostsTheChargeToTheStaysFirstGroupFolio()
        Using cn = TestDb.Hotel()
            NewItem(cn, "Beer", 100)
            ' An earlier minibar slip of the company gave 10 %, so the new one starts with it.
            Dim before As New BFOGiaoDichVatTu1 With {.DBWork = cn, .DataIOMethod = SQL, .Parent = Stay(cn, 1), .So = "MB0" & Tag, .TyLeGiamTru = 10}
            Assert.True(before.Save())
            ' Stay 2 has the same company as stay 1, so it takes over the earlier slip's 10 %
            ' discount.
            Dim nStay = Stay(cn, 2)
            WhenEntryShown("R" & Tag & "2", "MB" & Tag, {{"Beer", "2"}})
            Click(cn, "Nhập minibar...")

            Dim col = Slips(cn, TypeFlagParent.MiniBarCharge)
            Assert.True(col.LoadByParent(nStay))
            Dim slip = col.Item(0)
            ' 200 less 10 % is 180, service charge 5 % is 9, VAT 10 % of 189 is 18.9.
            Assert.Equal({"MB" & Tag, "200", "20", "9", "18.9", "207.9"},
                         {slip.So, slip.ThanhTien.ToString, slip.SoTienGiamTru.ToString, slip.ServicesCharge.ToString, slip.VATCharge.ToString, slip.TongSoTien.ToString})
            ' The line amount is quantity times price: 2 × 100 is 200.
            Assert.Equal({2.0, 100, 200}, {slip.ColChiTiet.Item(0).SoLuong, slip.ColChiTiet.Item(0).DonGia, slip.ColChiTiet.Item(0).ThanhTien})
            Dim f = FolioLine(cn, slip.ID, TypeFlagParent.MiniBarCharge)
            ' The folio line carries the slip's full total, 207.9, under account 202, on the
            ' stay's first group folio.
            Assert.Equal({"202", "207.9", nStay.ToString, BFOGroupFolio.GetFirstGroupFolio(cn, nStay).ToString},
                         {f.MaTK, f.ThanhTien.ToString, f.InHouse.ToString, f.Parent.ToString})
            ' The stay was inserted without a group folio, so a non-zero Parent shows that posting
            ' created one.
            Assert.NotEqual(0, f.Parent)
            ' The entry also writes an activity row for the slip under table 65 with action 28;
            ' the other-service entry uses 66 and 40.
            Assert.Equal(28, Audit(cn, 65, slip.ID))
        End Using
    End Sub

    <Fact>
    Public Sub OtherServiceEntry_PostsAccount205NamedAfterTheFirstItem()
        Using cn = TestDb.Hotel()
            NewItem(cn, "Taxi", 50)
            Dim nStay = Stay(cn, 1)
            ' 3 × 50 is 150, the base for the totals checked below.
            WhenEntryShown("R" & Tag & "1", "DV" & Tag, {{"Taxi", "3"}})
            Click(cn, "Nhập dịch vụ khác...")

            Dim col = Slips(cn, TypeFlagParent.OtherCharge)
            Assert.True(col.LoadByParent(nStay))
            Dim slip = col.Item(0)
            Dim f = FolioLine(cn, slip.ID, TypeFlagParent.OtherCharge)
            ' 150, service charge 7.5, VAT 15.75.
            Assert.Equal({"205", "Taxi " & Tag & " -#DV" & Tag, "173.25"}, {f.MaTK, f.DienGiai, f.ThanhTien.ToString})
            Assert.Equal(40, Audit(cn, 66, slip.ID))
        End Using
    End Sub

    ''' <summary>Fills the entry form's boxes by name (the room box then loses focus), then OK and Close.</summary>
    Private Sub WhenTyped(ByVal ParamArray Boxes As String())
        DorriVanTests.WhenShown("frmGiaoDichVatTu1",
            Sub(frm)
                For i As Integer = 0 To Boxes.Length - 1 Step 2
                    frm.Controls(Boxes(i)).Text = Boxes(i + 1)
                    If Boxes(i) = "txtRoomNo" Then Handler(frm, "txtRoomNo_LostFocus", frm.Controls(Boxes(i)))
                Next
                CType(frm.Controls("cmdOk"), Button).PerformClick()
                CType(frm.Controls("cmdNone"), Button).PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub OtherServiceEntry_AnAmountTypedWithoutLinesIsPostedUnderTheNote()
        Using cn = TestDb.Hotel()
            Dim nStay = Stay(cn, 1)
            ' There are no item lines; the amount is typed straight into txtThanhTien and the note
            ' stands in for an item name.
            WhenTyped("txtRoomNo", "R" & Tag & "1", "txtThanhTien", "100", "txtGhiChu", "Laundry", "txtSo", "NL" & Tag)
            Click(cn, "Nhập dịch vụ khác...")
            Dim col = Slips(cn, TypeFlagParent.OtherCharge)
            Assert.True(col.LoadByParent(nStay))
            ' The description is the note followed by " -#" and the slip number, just as the first
            ' item's name is used when there are lines.
            Assert.Equal("Laundry -#NL" & Tag, FolioLine(cn, col.Item(0).ID, TypeFlagParent.OtherCharge).DienGiai)
        End Using
    End Sub

    <Fact>
    Public Sub ChargeEntry_ARoomWithNoGuestInHouseIsRefusedAtOk()
        Using cn = TestDb.Hotel()
            ' No stay was made for room "X" & Tag, so no guest can be found.
            WhenTyped("txtRoomNo", "X" & Tag, "txtThanhTien", "100", "txtSo", "NG" & Tag)
            Click(cn, "Nhập minibar...")
            Dim col = Slips(cn, TypeFlagParent.MiniBarCharge)
            Assert.True(col.LoadBySo("NG" & Tag))
            ' LoadBySo succeeds even when it finds nothing; a count of 0 shows that nothing was
            ' saved.
            Assert.Equal(0, col.Count)
            ' Each time the room box is left, and once more at OK.
            Assert.All(Msg.Texts, Sub(t) Assert.StartsWith("Guest In House of Room X" & Tag & " not found!", t))
            ' Cleared so the Dispose check does not fail on these expected messages.
            Msg.Texts.Clear()
        End Using
    End Sub

    <Fact>
    Public Sub FreeCharge_IsKeptAndAuditedButNotPostedAndListsSplitCharges()
        Using cn = TestDb.Hotel()
            NewItem(cn, "Water", 20)
            Dim nStay = Stay(cn, 1)
            WhenEntryShown("R" & Tag & "1", "FC" & Tag, {{"Water", "1"}}, Free:=True)
            Click(cn, "Nhập minibar...")
            Dim free = Slips(cn, TypeFlagParent.MiniBarCharge)
            ' Only slips of the stay marked as free charge are loaded here.
            Assert.True(free.LoadByParentTypeCharge(nStay, TypeStatusCharge.FreeCharge))
            Dim slip = free.Item(0)
            Assert.True(slip.FreeCharge)
            ' ID 0 means no folio line was posted for the free slip.
            Assert.Equal(0, FolioLine(cn, slip.ID, TypeFlagParent.MiniBarCharge).ID)
            ' A free slip is still audited with the same numbers as a charged minibar slip.
            Assert.Equal(28, Audit(cn, 65, slip.ID))
            Dim charged = Slips(cn, TypeFlagParent.MiniBarCharge)
            Assert.True(charged.LoadByParentTypeCharge(nStay, TypeStatusCharge.Charge))
            ' The charged filter leaves the free slip out, so the stay has no charged slips.
            Assert.Equal(0, charged.Count)
            Dim day = Slips(cn, TypeFlagParent.MiniBarCharge)
            ' From and to are both the slip's own date, so this is a one-day list, and it still
            ' includes free slips.
            Assert.True(day.LoadByNgayThangANDFreeCharge(slip.NgayThang, slip.NgayThang))
            Assert.Contains(day.Cast(Of BFOGiaoDichVatTu1)(), Function(x) x.ID = slip.ID)
        End Using
    End Sub

    <Fact>
    Public Sub ChargeEdit_NewQuantityAndDiscountUpdateTheSlipAndItsFolioLine()
        Using cn = TestDb.Hotel()
            NewItem(cn, "Cola", 100)
            Dim nStay = Stay(cn, 1)
            WhenEntryShown("R" & Tag & "1", "ED" & Tag, {{"Cola", "1"}})
            Click(cn, "Nhập minibar...")
            ' The detail table name must be set, or the slip's lines would not be loaded with it.
            Dim slip As New BFOGiaoDichVatTu1 With {.DBWork = cn, .DataIOMethod = SQL, .So = "ED" & Tag, .TableNameColChiTiet = "DATA_FOChiTietGiaoDichMiniBar"}
            Assert.True(slip.LoadBySo())
            ' The item list is what Show uses to match item codes on the slip.
            Dim items As New DorriVan.BLColVatTu1("DMUC_CHHangHoaDichVu") With {.DBWork = cn}
            items.LoadAll()
            DorriVanTests.WhenShown("frmGiaoDichVatTu1",
                Sub(frm)
                    ' The dialog for an existing line gets only OK, whereas the entry loop ends
                    ' with Close.
                    DorriVanTests.WhenShown("frmChiTietGiaoDichVatTu1", Sub(dlg)
                                                                            dlg.Controls("txtSoLuong").Text = "2"
                                                                            CType(dlg.Controls("cmdOk"), Button).PerformClick()
                                                                        End Sub)
                    Dim lv = CType(frm.Controls("lvColChiTiet"), ListView)
                    lv.Items(1).Selected = True
                    Handler(frm, "lvColChiTiet_DoubleClick", lv)
                    frm.Controls("txtTyLeGiamTru").Text = "50"
                    ' The edit form gets only OK, and the slip is then saved explicitly.
                    CType(frm.Controls("cmdOk"), Button).PerformClick()
                End Sub)
            Assert.True(slip.Show(TypeFlagParent.MiniBarCharge, items))
            Assert.True(slip.Save())
            ' 200 less 50 % is 100, service charge 5, VAT 10.5.
            Dim again As New BFOGiaoDichVatTu1 With {.DBWork = cn, .DataIOMethod = SQL, .ID = slip.ID, .TableNameColChiTiet = "DATA_FOChiTietGiaoDichMiniBar"}
            Assert.True(again.Load())
            ' One line with quantity 2 shows the edit changed the line rather than adding a new
            ' one; 100 + 5 + 10.5 is 115.5.
            Assert.Equal({"50", "115.5", "1", "2", "200"}, {again.TyLeGiamTru.ToString, again.TongSoTien.ToString, again.ColChiTiet.Count.ToString,
                                                          again.ColChiTiet.Item(0).SoLuong.ToString, again.ColChiTiet.Item(0).ThanhTien.ToString})
            ' The folio line follows the edited total.
            Assert.Equal(115.5, FolioLine(cn, slip.ID, TypeFlagParent.MiniBarCharge).ThanhTien)
        End Using
    End Sub

    <Fact>
    Public Sub ChargeRouting_MovesTheSlipAndItsFolioLineToTheOtherStay()
        Using cn = TestDb.Hotel()
            NewItem(cn, "Nuts", 40)
            Dim nFrom = Stay(cn, 1), nTo = Stay(cn, 2)
            WhenEntryShown("R" & Tag & "1", "RT" & Tag, {{"Nuts", "1"}})
            Click(cn, "Nhập minibar...")
            Dim col = Slips(cn, TypeFlagParent.MiniBarCharge)
            Assert.True(col.LoadBySo("RT" & Tag))
            Dim slip = col.Item(0)
            ' Moves the slip of the given kind to stay nTo and returns true.
            Assert.True(BFOGiaoDichVatTu1.RoutingFromFO(TypeFlagParent.MiniBarCharge, cn, slip.ID, nTo, User.ID))
            Dim moved = Slips(cn, TypeFlagParent.MiniBarCharge)
            Assert.True(moved.LoadByParent(nTo))
            Assert.Equal(slip.ID, moved.Item(0).ID)
            ' The other stay had no group folio: routing makes it, as entry does, and puts the line on it.
            Dim f = FolioLine(cn, slip.ID, TypeFlagParent.MiniBarCharge)
            Assert.NotEqual(0, f.Parent)
            Assert.Equal({nTo, BFOGroupFolio.GetFirstGroupFolio(cn, nTo)}, {f.InHouse, f.Parent})
            ' Only minibar and other-service slips can be routed; any other kind is refused.
            Assert.False(BFOGiaoDichVatTu1.RoutingFromFO(TypeFlagParent.LaundryCharge, cn, slip.ID, nFrom, User.ID))
            ' The refusal shows exactly one message box.
            Assert.Single(Msg.Texts)
            Msg.Texts.Clear()
        End Using
    End Sub

    <Fact>
    Public Sub ChargeList_ShowsTheStaysSlipsWithRoomAndTotal()
        Using cn = TestDb.Hotel()
            Dim nStay = Stay(cn, 1)
            For Each amount In {120.5, 79.5}
                ' Both slips share one number, and their totals add up to 120.5 + 79.5 = 200.
                Assert.True(New BFOGiaoDichVatTu1 With {.DBWork = cn, .DataIOMethod = SQL, .Parent = nStay, .So = "L" & Tag, .TongSoTien = amount, .NgayThang = Today}.Save())
            Next
            Dim col = Slips(cn, TypeFlagParent.MiniBarCharge)
            Dim d As Date = Today
            Assert.True(col.LoadByParentAndDate(nStay, d, d))
            ' The collection total is the sum of the loaded slips' totals.
            Assert.Equal(200, col.TongSoTien())
            Dim lv As New ListView
            ' Six blank columns are supplied; subitems 1, 2 and 4 are read below as slip number,
            ' room and total.
            For i As Integer = 1 To 6
                lv.Columns.Add("")
            Next
            col.ShowToListView(lv)
            ' The 79.5 total is shown with two decimals, as "79.50".
            Assert.Equal({"L" & Tag, "R" & Tag & "1", "79.50"}, {lv.Items(1).SubItems(1).Text, lv.Items(1).SubItems(2).Text, lv.Items(1).SubItems(4).Text})
        End Using
    End Sub

    <Fact>
    Public Sub SlipCopy_SavesANewSlipWithItsOwnLinesAndLeavesTheOriginal()
        Using cn = TestDb.Hotel()
            Dim slip As New BFOGiaoDichVatTu1 With {.DBWork = cn, .DataIOMethod = SQL, .Parent = Stay(cn, 1), .So = "CP" & Tag, .TableNameColChiTiet = "DATA_FOChiTietGiaoDichMiniBar"}
            ' The line is added only in memory; Save writes it with the slip.
            slip.ColChiTiet.Add(New BFOChiTietGiaoDichVatTu1("DATA_FOChiTietGiaoDichMiniBar") With {.SoLuong = 2})
            Assert.True(slip.Save())
            Dim nSlip = slip.ID, nLine = slip.ColChiTiet.Item(0).ID
            ' The copy is saved as a new slip under a new ID.
            Dim dup = slip.Copy(False, True)
            ' The original slip and its line keep their IDs.
            Assert.Equal({nSlip, nLine}, {slip.ID, slip.ColChiTiet.Item(0).ID})
            Assert.NotEqual(nSlip, dup.ID)
            For Each nID In {nSlip, dup.ID}
                Dim again As New BFOGiaoDichVatTu1 With {.DBWork = cn, .DataIOMethod = SQL, .ID = nID, .TableNameColChiTiet = "DATA_FOChiTietGiaoDichMiniBar"}
                Assert.True(again.Load())
                ' Each slip, loaded fresh, has its own single line with quantity 2, so the copy
                ' duplicated the line and did not move it.
                Assert.Equal({"1", "2"}, {again.ColChiTiet.Count.ToString, again.ColChiTiet.Item(0).SoLuong.ToString})
            Next
        End Using
    End Sub

    <Fact>
    Public Sub SlipLines_ARemovedLineNoLongerCountsInTheTotal()
        ' Works on the line collection alone, without a database.
        Dim col As New BFOColChiTietGiaoDichVatTu1
        Dim a As New BFOChiTietGiaoDichVatTu1 With {.ID = 7, .ThanhTien = 30}
        col.Add(a)
        col.Add(New BFOChiTietGiaoDichVatTu1 With {.ID = 8, .ThanhTien = 12})
        col.Remove(a)
        ' Removing the 30 line leaves only the 12 line in the total.
        Assert.Equal(12, col.TongSoTien())
    End Sub

    <Fact>
    Public Sub SlipLines_ALineAddedAfterARemovalIsKept()
        Dim col As New BFOColChiTietGiaoDichVatTu1
        Dim a As New BFOChiTietGiaoDichVatTu1 With {.ThanhTien = 30}
        col.Add(a)
        col.Add(New BFOChiTietGiaoDichVatTu1 With {.ThanhTien = 12})
        col.Remove(a)
        col.Add(New BFOChiTietGiaoDichVatTu1 With {.ThanhTien = 5})
        ' The line added after the removal counts too: 12 + 5 is 17.
        Assert.Equal(17, col.TongSoTien())
    End Sub

    <Fact>
    Public Sub SlipLines_FirstItemAndItemAtAPositionAreThoseLines()
        Dim col As New BFOColChiTietGiaoDichVatTu1
        Dim a As New BFOChiTietGiaoDichVatTu1 With {.ThanhTien = 30}
        col.Add(a)
        col.Add(New BFOChiTietGiaoDichVatTu1 With {.ThanhTien = 12})
        Assert.Same(a, col.FirstItem)
        ' After the first line is removed, position 1 is the last of the three lines.
        Dim c As New BFOChiTietGiaoDichVatTu1 With {.ThanhTien = 5}
        col.Add(c)
        col.Remove(a)
        Assert.Same(c, col.Item(1))
    End Sub
End Class
