Imports FentaNor
Imports BHMFolio
Imports BNH_SECURYTY05
Imports BHMDefine05.BHMDefineTypeObject

''' <summary>BHMFolio's jobs (folio lines, postings, night audit, balances, group folios, payments, VAT invoices).</summary>
<Collection("Forms")>
Public Class BHMFolioTests
    Implements IDisposable

    ''' <summary>
    ''' Tests the folio classes against a test hotel database and through their WinForms dialogs,
    ''' with each test opening its own connection from TestDb.Hotel. Helpers save folio lines and
    ''' group folios stamped with a random Tag and Stay, so a test finds only its own rows when it
    ''' reloads them to check what was written. Dialogs are driven by handlers registered with
    ''' DorriVanTests.WhenShown before the call that opens them, because that call returns only once
    ''' the handler closes the form. Msg collects message box texts, and Dispose fails any test that
    ''' leaves one, so a test that expects a message clears Texts itself.
    ''' </summary>
    Private ReadOnly Msg As New MessageCloser
    ''' <summary>The folio classes show their errors in message boxes; none may have been shown.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit calls Dispose after each test. Msg is disposed first and its recorded texts are
        ' checked afterwards.
        Msg.Dispose()
        Assert.Empty(Msg.Texts)
    End Sub

    ''' <summary>
    ''' Eight hex characters of a new GUID. xUnit builds a fresh instance per test, so each test
    ''' gets its own Tag, used as Ma, MaTK and So to find its own rows.
    ''' </summary>
    Private ReadOnly Tag As String = Guid.NewGuid.ToString("N").Substring(0, 8)
    ''' <summary>
    ''' A random stay number from 100000 to 99999999. Tests use Stay + 1 and Stay + 2 as further
    ''' numbers that must differ from it.
    ''' </summary>
    Private ReadOnly Stay As Integer = New Random().Next(100000, 100000000)
    ''' <summary>
    ''' The logged-in user, with ID 1. Some tests set its UserName or DBWork, which affects only the
    ''' current test's instance.
    ''' </summary>
    Private ReadOnly User As New BSNguoiDung With {.ID = 1}
    ''' <summary>
    ''' One fixed date for every line, so the date-range queries can name it exactly and a range
    ''' starting a day later finds nothing.
    ''' </summary>
    Private ReadOnly Day As Date = #3/15/2031#

    ''' <summary>
    ''' Saves one folio line on Stay and returns it. Debit goes to ThanhTien and Credit to
    ''' ThanhTien1. An empty MaTK falls back to Tag, and Ma is always Tag, which LoadByMa relies on.
    ''' Parent links the line to a group folio, and Status Invalid builds a line that totals must
    ''' skip.
    ''' </summary>
    Private Function Line(ByVal cn As SqlConnection, ByVal Flag As TypeFlagParent, ByVal Debit As Double, Optional ByVal Credit As Double = 0,
                          Optional ByVal MaTK As String = "", Optional ByVal nTag As TypeTagDetailsObject = TypeTagDetailsObject.RoomCharge,
                          Optional ByVal Parent As Integer = 0, Optional ByVal Status As TypeStatus = TypeStatus.Valid) As BFOFolio
        Dim f = Obj(cn, New BFOFolio With {.InHouse = Stay, .Parent = Parent, .FlagParent = Flag, .ThanhTien = Debit, .ThanhTien1 = Credit,
                                           .MaTK = If(MaTK = "", Tag, MaTK), .Tag = nTag, .Status = Status, .NgayThang = Day, .DateCreate = Day,
                                           .Ma = Tag, .DienGiai = "Line " & Tag, .NguoiDung = User})
        ' Fails the test at once if the insert is refused, so later asserts never run against a
        ' missing row.
        Assert.True(f.Save())
        Return f
    End Function

    ''' <summary>
    ''' Reads a line back by ID into a new object, so asserts see what the database holds rather
    ''' than values still set in memory.
    ''' </summary>
    Private Function Loaded(ByVal cn As SqlConnection, ByVal ID As Integer) As BFOFolio
        Dim f = Obj(cn, New BFOFolio With {.ID = ID})
        Assert.True(f.Load())
        Return f
    End Function

    ''' <summary>
    ''' Loads every row of the named lookup table into a BLColIndex, the form in which the payment
    ''' dialog takes its method, card issuer and currency lists.
    ''' </summary>
    Private Function Lookup(ByVal cn As SqlConnection, ByVal Table As String) As BLColIndex
        Dim c = Obj(cn, New BLColIndex(Table))
        c.LoadAll()
        Return c
    End Function

    ''' <summary>
    ''' Saves a group folio whose So is Tag, so tests and the menu number box can find it again with
    ''' LoadBySo.
    ''' </summary>
    Private Function Group(ByVal cn As SqlConnection) As BFOGroupFolio
        Dim g = Obj(cn, New BFOGroupFolio With {.So = Tag, .NgayThang = Day, .DateCreate = Day, .InHouse = Stay, .NguoiDung = User, .IsSpyAction = False})
        Assert.True(g.Save())
        Return g
    End Function

    ''' <summary>
    ''' The handler types a description and an amount and clicks cmdOK. The reload then shows 120.5
    ''' in place of the 100 the line was first saved with, so the typed values reached the database.
    ''' </summary>
    <Fact>
    Public Sub FolioLine_EditDialogSavesTheTypedValues()
        Using cn = TestDb.Hotel()
            ' The line is reloaded rather than reusing the object Line returned, so the dialog
            ' starts from the stored values.
            Dim f = Loaded(cn, Line(cn, TypeFlagParent.Room, 100).ID)
            DorriVanTests.WhenShown("frmFolio", Sub(frm)
                                                    frm.Controls("txtDienGiai").Text = "Room 101"
                                                    frm.Controls("txtThanhTien").Text = "120.5"
                                                    CType(frm.Controls("cmdOK"), Button).PerformClick()
                                                End Sub)
            ' Show returns True after the handler's cmdOK click, but writing the values is a
            ' separate Save step.
            Assert.True(f.Show("Folio"))
            Assert.True(f.Save())
            Dim again = Loaded(cn, f.ID)
            Assert.Equal("Room 101", again.DienGiai)
            Assert.Equal(120.5, again.ThanhTien)
        End Using
    End Sub

    ''' <summary>
    ''' One frmFolio session enters two lines, 10 and 32.25, each with Ma set to Tag, and cmdNone
    ''' then ends the batch. InputData saves both, and Balance over the lines reloaded by Ma gives
    ''' 10 + 32.25 = 42.25.
    ''' </summary>
    <Fact>
    Public Sub FolioLines_BatchEntrySavesEachLineAndBalanceSumsThem()
        Using cn = TestDb.Hotel()
            Dim col = Obj(cn, New BFOColFolio)
            DorriVanTests.WhenShown("frmFolio", Sub(frm)
                                                    For Each amount In {"10", "32.25"}
                                                        frm.Controls("txtMa").Text = Tag
                                                        frm.Controls("txtThanhTien").Text = amount
                                                        CType(frm.Controls("cmdOK"), Button).PerformClick()
                                                    Next
                                                    CType(frm.Controls("cmdNone"), Button).PerformClick()
                                                End Sub)
            Assert.True(col.InputData("Folio", True))
            Dim saved = Obj(cn, New BFOColFolio)
            Assert.True(saved.LoadByMa(Tag))
            Assert.Equal(42.25, saved.Balance())
        End Using
    End Sub

    ''' <summary>
    ''' Eight lines sit under one group folio. The three Room lines are split by tag into rc, sc and
    ''' vat, and only the RoomCharge line counts in nRoom. The payment, the YPost line of 2 and the
    ''' invalid line of 30 reach none of the five sums.
    ''' </summary>
    <Fact>
    Public Sub FolioAnalysis_SplitsRevenueByKindAndLeavesPaymentsAndRebatesOut()
        Using cn = TestDb.Hotel()
            Dim g = Group(cn)
            Line(cn, TypeFlagParent.Room, 100, nTag:=TypeTagDetailsObject.RoomCharge, Parent:=g.ID)
            Line(cn, TypeFlagParent.Room, 5, nTag:=TypeTagDetailsObject.SC, Parent:=g.ID)
            Line(cn, TypeFlagParent.Room, 10.5, nTag:=TypeTagDetailsObject.VAT, Parent:=g.ID)
            Line(cn, TypeFlagParent.MiniBar, 20, Parent:=g.ID)
            Line(cn, TypeFlagParent.Laundry, 7, Parent:=g.ID)
            Line(cn, TypeFlagParent.Payment, 50, Parent:=g.ID)
            Line(cn, TypeFlagParent.YPost, 2, Parent:=g.ID)
            Line(cn, TypeFlagParent.Restaurant, 30, Parent:=g.ID, Status:=TypeStatus.Invalid)
            Dim col = Obj(cn, New BFOColFolio)
            ' Loads every line whose Parent is the group folio, including the payment and the
            ' invalid line.
            Assert.True(col.LoadByParent(g.ID))
            Dim sc, vat, rc, mb, ld As Double, nRoom, nMb, nLd As Integer
            Assert.True(col.PhanTichDoanhThu(sc, vat, rc, mb, ld, nRoom, nMb, nLd))
            Assert.Equal({5, 10.5, 100, 20, 7}, {sc, vat, rc, mb, ld})
            Assert.Equal({1, 1, 1}, {nRoom, nMb, nLd})
            ' TongChiPhi is 100 + 5 + 10.5 + 20 + 7 + 2 + 30 = 174.5. The YPost line and the
            ' invalid restaurant line count here, but the payment does not.
            Assert.Equal(174.5, col.TongChiPhi())
            Assert.Equal(50, col.TongSoDaThanhToan())
            ' Unpaid starts from 172.5, the charges without the YPost line, and takes off the 50
            ' paid and the 2 of YPost, leaving 120.5.
            Assert.Equal(172.5 - 50 - 2, col.TongSoChuaThanhToan())
            ' The group total leaves the payment line and the invalid line out.
            Assert.Equal(144.5, BFOGroupFolio.GetTotalRevenueGroupFolio(cn, g.ID))
        End Using
    End Sub

    ''' <summary>
    ''' Correction returns a line that mirrors the charge on the credit side: the 80 debit becomes
    ''' an 80 credit with a zero debit, and the description gets a CORRECTION prefix. Once the test
    ''' saves it, the group revenue nets to 0.
    ''' </summary>
    <Fact>
    Public Sub Correction_PostsAReversingLineThatClearsTheCharge()
        Using cn = TestDb.Hotel()
            Dim g = Group(cn)
            Dim charge = Loaded(cn, Line(cn, TypeFlagParent.MiniBar, 80, Parent:=g.ID).ID)
            Dim fix = charge.Correction(charge, User)
            Assert.Equal("CORRECTION: " & charge.DienGiai, fix.DienGiai)
            Assert.Equal({0.0, 80.0}, {fix.ThanhTien, fix.ThanhTien1})
            Assert.Equal(TypeFlagTypePost._1_Cong_, fix.FlagType)
            Assert.True(fix.Save())
            Assert.Equal(0, BFOGroupFolio.GetTotalRevenueGroupFolio(cn, g.ID))
            ' The group folio's balance is its charges less its credits: the correction and a payment of 30.
            Line(cn, TypeFlagParent.Payment, 0, 30, Parent:=g.ID)
            Dim again = Obj(cn, New BFOGroupFolio With {.So = Tag})
            Assert.True(again.LoadBySo())
            ' The balance is 80 charged, less the 80 correction and the 30 payment, giving -30. A
            ' negative Balance therefore means credits beyond the charges.
            Assert.Equal(-30, again.Balance)
        End Using
    End Sub

    ''' <summary>
    ''' Lines posted from an outlet are keyed by ParentRoot (the source row's number) together with
    ''' FlagParent. Here slip is Stay + 1, which differs from the stay the line belongs to.
    ''' </summary>
    <Fact>
    Public Sub OutletPosting_UpdatesFindsAndDeletesTheLineOfASourceRow()
        Using cn = TestDb.Hotel()
            Dim slip = Stay + 1
            Dim f = Obj(cn, New BFOFolio With {.ParentRoot = slip, .FlagParent = TypeFlagParent.MiniBar, .MaTK = "202", .InHouse = Stay, .ThanhTien = 10, .NgayThang = Day})
            Assert.True(f.Save())
            ' Sets Ma and ThanhTien on the line found by slip and MiniBar.
            Assert.True(BFOFolio.UpdateMaThanhTienByParentRootAndFlagParent(cn, "MB-" & Tag, 25, slip, TypeFlagParent.MiniBar, 1))
            ' After this location-7 update the reload still shows ThanhTien1 as 0, while the Ma
            ' and amount set by the update above did take effect.
            Assert.True(BFOFolio.UpdateThanhTien1ByParentRootAndFlagParentAndLocation(cn, 3, slip, TypeFlagParent.MiniBar, 1, 7))
            Dim found = Obj(cn, New BFOFolio With {.ParentRoot = slip, .FlagParent = TypeFlagParent.MiniBar})
            Assert.True(found.LoadByParentRootAndFlagParent())
            Assert.Equal({f.ID.ToString, "MB-" & Tag, "25", "0"}, {found.ID.ToString, found.Ma, found.ThanhTien.ToString, found.ThanhTien1.ToString})
            Assert.Equal(f.ID, BFOFolio.GetFolioIDByMaTK_ParentRoot(cn, "202", slip))
            ' After the delete, the lookup by account 202 and slip returns 0, which is the value
            ' these ID lookups give when no row matches.
            Assert.True(BFOFolio.DeleteByParentRootAndFlagParent(cn, slip, TypeFlagParent.MiniBar))
            Assert.Equal(0, BFOFolio.GetFolioIDByMaTK_ParentRoot(cn, "202", slip))
        End Using
    End Sub

    ''' <summary>
    ''' UpdateMasterAfterRunNight moves the line from stay Stay to stay Stay + 2 under parent 77.
    ''' GetInHouseOriginOfFolio still answers Stay, so the origin survives the move, and
    ''' RestoreToInHouseOriginOfFolio can put the line back with parent 0.
    ''' </summary>
    <Fact>
    Public Sub NightAudit_MovesLinesToTheNewStayAndRestoresTheirOrigin()
        Using cn = TestDb.Hotel()
            Dim f = Line(cn, TypeFlagParent.Room, 60)
            Assert.True(BFOFolio.UpdateMasterAfterRunNight(cn, 77, Stay + 2, Stay, 1))
            Dim moved = Loaded(cn, f.ID)
            Assert.Equal({77, Stay + 2}, {moved.Parent, moved.InHouse})
            Assert.Equal(Stay, BFOFolio.GetInHouseOriginOfFolio(cn, f.ID))
            Assert.True(BFOFolio.RestoreToInHouseOriginOfFolio(cn, 0, Stay, f.ID))
            ' Marks the line as sent to accounts receivable with debitor 12. This is checked on
            ' the same reload as the restore.
            Assert.True(BFOFolio.UpdateTransferToARAndDebitor(cn, True, 12, f.ID, 1))
            Dim back = Loaded(cn, f.ID)
            Assert.Equal({0, Stay, 12}, {back.Parent, back.InHouse, back.Debitor})
            Assert.True(back.TransferToAR)
        End Using
    End Sub

    ''' <summary>
    ''' Three lines share account Tag: a 100 debit, a 30 credit and an invalid 999 debit. The
    ''' balance is 100 - 30 = 70 with the invalid line ignored. The trailing argument 1 gives 100
    ''' instead, and a range after Day finds nothing.
    ''' </summary>
    <Fact>
    Public Sub RevenueQueries_TotalAccountsStaysAndInterimPayments()
        Using cn = TestDb.Hotel()
            Line(cn, TypeFlagParent.Room, 100, MaTK:=Tag)
            Line(cn, TypeFlagParent.Room, 0, 30, MaTK:=Tag)
            Line(cn, TypeFlagParent.Room, 999, MaTK:=Tag, Status:=TypeStatus.Invalid)
            Assert.Equal(70, BFOFolio.GetBalanceByMaTK(cn, Day, Day, Tag))
            Assert.Equal(100, BFOFolio.GetBalanceByMaTK(cn, Day, Day, Tag, 1))
            Assert.Equal(0, BFOFolio.GetBalanceByMaTK(cn, Day.AddDays(1), Day.AddDays(2), Tag))
            Dim n As Integer, debit, credit As Double
            ' n counts the two valid lines, while debit and credit hold their separate sums, 100
            ' and 30.
            Assert.True(BFOFolio.GetDetailsByMaTK(cn, Day, Day, Tag, n, debit, credit))
            Assert.Equal({2.0, 100, 30}, {CDbl(n), debit, credit})
            Assert.Equal(70, BFOFolio.GetTotalRevenueByFlagParent(TypeFlagParent.Room, Stay, cn))
            ' The stay has no interim payment line until one with FlagType2 set to Interim is
            ' saved.
            Assert.False(BFOFolio.GetInterim(cn, Stay))
            Dim interim = Obj(cn, New BFOFolio With {.InHouse = Stay, .FlagType2 = TypePaymentReceived.Interim, .NgayThang = Day})
            Assert.True(interim.Save())
            Assert.True(BFOFolio.GetInterim(cn, Stay))
        End Using
    End Sub

    ''' <summary>
    ''' CreateGroupFolio adds two group folios for Stay to made, and GetFirstGroupFolio answers the
    ''' lowest of their IDs. Editing that one in its dialog gives it So Tag and total 250, and
    ''' LoadBySo then finds the same ID with InHouse unchanged.
    ''' </summary>
    <Fact>
    Public Sub GroupFolio_CreatedForAStayAndEditedInItsDialog()
        Using cn = TestDb.Hotel()
            Dim maker = Obj(cn, New BFOGroupFolio With {.NguoiDung = User, .IsSpyAction = False})
            Dim made = Obj(cn, New BFOColGroupFolio)
            Assert.True(maker.CreateGroupFolio(Stay, 2, made))
            Assert.Equal(2, made.Count)
            Dim first = BFOGroupFolio.GetFirstGroupFolio(cn, Stay)
            Assert.Equal(made.Cast(Of BFOGroupFolio).Min(Function(x) x.ID), first)
            Dim g = Obj(cn, New BFOGroupFolio With {.ID = first})
            Assert.True(g.Load())
            DorriVanTests.WhenShown("frmGroupFolio", Sub(frm)
                                                         frm.Controls("txtSo").Text = Tag
                                                         frm.Controls("txtTongSoTien").Text = "250"
                                                         CType(frm.Controls("cmdOK"), Button).PerformClick()
                                                     End Sub)
            Assert.True(g.Show("Nhóm folio"))
            Assert.True(g.Save())
            Dim again = Obj(cn, New BFOGroupFolio With {.So = Tag})
            Assert.True(again.LoadBySo())
            Assert.Equal({first, Stay}, {again.ID, again.InHouse})
            Assert.Equal(250, again.TongSoTien)
        End Using
    End Sub

    ''' <summary>Clicks an item of the main window's Folio menu, answering its number box with So.</summary>
    Private Sub Menu(ByVal cn As SqlConnection, ByVal Item As String, ByVal So As String)
        ' Builds the main window by reflection and hands it the test connection and User through
        ' its public fields.
        Dim frm = CType(Activator.CreateInstance(Type.GetType("HotelSystem.frmMain, HotelSystem")), Form)
        frm.GetType().GetField("DBWork").SetValue(frm, cn)
        frm.GetType().GetField("NguoiDung").SetValue(frm, User)
        ' Menu items are looked up by their text, so BuildMenu must have run before the click
        ' below.
        frm.GetType().GetMethod("BuildMenu").Invoke(frm, Nothing)
        ' This handler is for the unnamed number box. The box must hold exactly one TextBox or
        ' Single throws, and its AcceptButton confirms the typed number.
        DorriVanTests.WhenShown("", Sub(box)
                                        box.Controls.OfType(Of TextBox).Single().Text = So
                                        CType(box.AcceptButton, Button).PerformClick()
                                    End Sub)
        ' Single fails unless exactly one Folio menu and exactly one item with the given text
        ' exist, so a renamed item fails the test here.
        CType(frm.MainMenuStrip.Items.Cast(Of ToolStripMenuItem).Single(Function(x) x.Text = "Folio").DropDownItems.Cast(Of ToolStripItem).Single(Function(x) x.Text = Item), ToolStripItem).PerformClick()
    End Sub

    ''' <summary>
    ''' Saved without NguoiDung, this group folio has no user of its own. Loading it from the menu
    ''' must show that empty user in cboNguoiDung, while lines entered afterwards still carry the
    ''' logged-in user.
    ''' </summary>
    <Fact>
    Public Sub GroupFolioMenu_LoadingAGroupFolioKeepsTheLoggedInUserAndLinesEnteredGoOnIt()
        Using cn = TestDb.Hotel()
            ' A group folio saved with user 0.
            Dim g = Obj(cn, New BFOGroupFolio With {.So = Tag, .NgayThang = Day, .DateCreate = Day, .InHouse = Stay, .IsSpyAction = False})
            Assert.True(g.Save())
            Dim box As String = Nothing
            DorriVanTests.WhenShown("frmGroupFolio", Sub(frm)
                                                         box = frm.Controls("cboNguoiDung").Text
                                                         CType(frm.Controls("cmdCancel"), Button).PerformClick()
                                                     End Sub)
            ' UserName is set so the logged-in user has a name that would appear if the box took
            ' its value from User.
            User.UserName = "admin"
            ' The menu's number box gets Tag, the So of the group folio saved above.
            Menu(cn, "Sửa nhóm folio...", Tag)
            ' The box shows the group folio's own user (none), not the logged-in one.
            Assert.Equal({"1", ""}, {User.ID.ToString, box})
            ' One session enters a 70 line and cmdNone ends the entry. The reload must find that
            ' line under the group folio, with user 1 and the group's stay.
            DorriVanTests.WhenShown("frmFolio", Sub(frm)
                                                    frm.Controls("txtThanhTien").Text = "70"
                                                    CType(frm.Controls("cmdOK"), Button).PerformClick()
                                                    CType(frm.Controls("cmdNone"), Button).PerformClick()
                                                End Sub)
            Menu(cn, "Nhập dòng folio...", Tag)
            Dim lines = Obj(cn, New BFOColFolio)
            Assert.True(lines.LoadByParent(g.ID))
            Assert.Equal({"70", "1", Stay.ToString}, {lines.Item(0).ThanhTien.ToString, lines.Item(0).NguoiDung.ID.ToString, lines.Item(0).InHouse.ToString})
        End Using
    End Sub

    ''' <summary>
    ''' Cash typed as 300 in local currency is kept as 150 at the inserted rate of 2, and a card
    ''' payment of 80 stays 80. Each payment gets its own folio line whose ParentRoot is the
    ''' payment's ID and whose credit is its amount.
    ''' </summary>
    <Fact>
    Public Sub PaymentsMenu_EachPaymentIsPostedOnTheGroupFolioAtTheKeptRate()
        Using cn = TestDb.Hotel()
            Dim g = Group(cn)
            User.DBWork = cn
            ' The latest kept rate from the default currency (VND) to VND.
            Exec(cn, "INSERT INTO DATA_CHTheoDoiTyGia (TienTe1, TienTe2, GiaTri) VALUES (1, 1, 2)")
            DorriVanTests.WhenShown("frmPayment", Sub(frm)
                                                      Dim Pick = Sub(cbo As String, s As String) CType(frm.Controls(cbo), ComboBox).SelectedIndex = CType(frm.Controls(cbo), ComboBox).FindStringExact(s)
                                                      Pick("cboPaymentBy", "Cash")
                                                      frm.Controls("txtLocalCurrency").Text = "300"
                                                      CType(frm.Controls("cmdOk"), Button).PerformClick()
                                                      Pick("cboPaymentBy", "Credit Card")
                                                      Pick("cboCCMadeBy", "AMEX")
                                                      frm.Controls("txtSoTien").Text = "80"
                                                      CType(frm.Controls("cmdOk"), Button).PerformClick()
                                                      CType(frm.Controls("cmdNone"), Button).PerformClick()
                                                  End Sub)
            Menu(cn, "Nhập thanh toán...", Tag)
            Dim paid = Obj(cn, New BFOColPayment)
            Assert.True(paid.LoadByParent(g.ID))
            ' Payment dates come from Today, the day of entry, not from Day.
            Assert.Equal({"150 2 " & Today, "80 2 " & Today}, paid.Cast(Of BFOPayment).Select(Function(p) p.SoTien & " " & p.ExchangeRate & " " & p.NgayThang.Date))
            Dim lines = Obj(cn, New BFOColFolio)
            Assert.True(lines.LoadByParent(g.ID))
            ' Only the line side is sorted, so the payments must load in the same order that
            ' sorting produces.
            Assert.Equal(paid.Cast(Of BFOPayment).Select(Function(p) p.ID & " " & p.SoTien), lines.Cast(Of BFOFolio).Select(Function(f) f.ParentRoot & " " & f.ThanhTien1).OrderBy(Function(x) x))
            Dim again = Obj(cn, New BFOGroupFolio With {.So = Tag})
            Assert.True(again.LoadBySo())
            ' The balance is -(150 + 80) = -230, because the group has no charges, only the two
            ' credits.
            Assert.Equal(-230, again.Balance)
        End Using
    End Sub

    ''' <summary>
    ''' A card payment made through the group folio pay item posts its amount as a credit line. Its
    ''' description is built from the method, the issuer and the card number.
    ''' </summary>
    <Fact>
    Public Sub PayGroupFolioMenu_ACardPaymentIsPostedWithItsCardNumber()
        Using cn = TestDb.Hotel()
            Dim g = Group(cn)
            User.DBWork = cn
            DorriVanTests.WhenShown("frmPayment", Sub(frm)
                                                      Dim Pick = Sub(cbo As String, s As String) CType(frm.Controls(cbo), ComboBox).SelectedIndex = CType(frm.Controls(cbo), ComboBox).FindStringExact(s)
                                                      Pick("cboPaymentBy", "Credit Card")
                                                      Pick("cboCCMadeBy", "VISA")
                                                      frm.Controls("txtSoTien").Text = "80"
                                                      frm.Controls("txtCCNumber").Text = "4111111111111111"
                                                      CType(frm.Controls("cmdOk"), Button).PerformClick()
                                                  End Sub)
            Menu(cn, "Thanh toán nhóm folio...", Tag)
            Dim lines = Obj(cn, New BFOColFolio)
            Assert.True(lines.LoadByParent(g.ID))
            Assert.Equal({"80", "Credit Card - VISA(No: 4111111111111111)"}, {lines.Item(0).ThanhTien1.ToString, lines.Item(0).DienGiai})
        End Using
    End Sub

    ''' <summary>
    ''' Both menu items are refused: group folio GF + Tag was never saved, and stay Stay was never
    ''' created. Each refusal gives one message, in that order. Clearing Texts keeps Dispose from
    ''' failing on these expected messages, and GetFirstGroupFolio returning 0 shows that no group
    ''' folio was made.
    ''' </summary>
    <Fact>
    Public Sub FolioMenu_UnknownGroupFolioOrStayIsRefusedAndWritesNothing()
        Using cn = TestDb.Hotel()
            Menu(cn, "Nhập dòng folio...", "GF" & Tag)
            Menu(cn, "Tạo nhóm folio cho lượt ở...", Stay.ToString)
            Assert.Equal({"Không tìm thấy nhóm folio GF" & Tag & ".", "Không tìm thấy lượt ở " & Stay & "."}, Msg.Texts)
            Msg.Texts.Clear()
            Assert.Equal(0, BFOGroupFolio.GetFirstGroupFolio(cn, Stay))
        End Using
    End Sub

    ''' <summary>
    ''' One session enters two group folios, A with total 100 and B with 200, and A then gets
    ''' payments of 10, 20 and 30 with PaymentBy IDs 1, 2 and 3. StatisticRevenue gives a total of
    ''' 300, the sum of the two TongSoTien values. Cash is 10 from method 1 and card is 20 from
    ''' method 2, while the 30 of method 3 lands in neither.
    ''' </summary>
    <Fact>
    Public Sub GroupFolioList_BatchEntryAndRevenueByPaymentMethod()
        Using cn = TestDb.Hotel()
            Dim col = Obj(cn, New BFOColGroupFolio)
            DorriVanTests.WhenShown("frmGroupFolio", Sub(frm)
                                                         For Each x In {"A", "B"}
                                                             frm.Controls("txtSo").Text = Tag & x
                                                             frm.Controls("txtTongSoTien").Text = If(x = "A", "100", "200")
                                                             CType(frm.Controls("cmdOK"), Button).PerformClick()
                                                         Next
                                                         CType(frm.Controls("cmdNone"), Button).PerformClick()
                                                     End Sub)
            Assert.True(col.InputData("Nhóm folio", True))
            Dim a = col.Cast(Of BFOGroupFolio).Single(Function(x) x.So = Tag & "A")
            For Each m In {1, 2, 3}
                Dim p = Obj(cn, New BFOPayment With {.Parent = a.ID, .SoTien = 10 * m, .NgayThang = Day, .NguoiDung = User})
                ' PaymentBy is set through its ID after construction, and the cash and card
                ' figures above follow that ID.
                p.PaymentBy.ID = m
                Assert.True(p.Save())
            Next
            Dim loaded = Obj(cn, New BFOColGroupFolio)
            Assert.True(loaded.LoadLikeSo(Tag))
            Dim total, cash, card As Double
            Assert.True(loaded.StatisticRevenue(total, cash, card))
            Assert.Equal({300.0, 10, 20}, {total, cash, card})
        End Using
    End Sub

    ''' <summary>
    ''' The two card numbers differ only in their last digit, so CheckValidCard checks more than
    ''' length and characters. The dialog's Cash payment of 500 then casts to a folio credit line on
    ''' account 90001, described by method and currency.
    ''' </summary>
    <Fact>
    Public Sub Payment_EnteredInItsDialogIsPostedToTheFolioAsACreditLine()
        Using cn = TestDb.Hotel()
            Dim g = Group(cn)
            User.DBWork = cn
            ' Currency ID 1 is loaded and passed to Show as the default currency.
            Dim vnd = Obj(cn, New BLIndex("DMUC_CHDonViTienTe") With {.ID = 1})
            vnd.Load()
            Dim p = Obj(cn, New BFOPayment With {.Parent = g.ID, .NgayThang = Day, .NguoiDung = User})
            Dim goodCard, badCard As Object
            DorriVanTests.WhenShown("frmPayment", Sub(frm)
                                                      Dim check = frm.GetType().GetMethod("CheckValidCard")
                                                      goodCard = check.Invoke(frm, {"79927398713"})
                                                      badCard = check.Invoke(frm, {"79927398710"})
                                                      Dim cbo = CType(frm.Controls("cboPaymentBy"), ComboBox)
                                                      cbo.SelectedIndex = cbo.FindStringExact("Cash")
                                                      frm.Controls("txtSoTien").Text = "500"
                                                      CType(frm.Controls("cmdOk"), Button).PerformClick()
                                                  End Sub)
            Dim dLocal As Double, sCC As String = ""
            Assert.True(p.Show(Lookup(cn, "DMUC_CHPaymentMethod"), Lookup(cn, "DMUC_CHCreditCardMadeBy"), Lookup(cn, "DMUC_CHDonViTienTe"), "Payment", User, vnd, dLocal, sCC))
            Assert.Equal({True, False}, {goodCard, badCard})
            Assert.True(p.Save())
            Dim f As BFOFolio = Nothing
            Assert.True(p.Cast(f, g.ID))
            Assert.Equal({"90001", "1", "1", "500", "Cash - VND"}, {f.MaTK, f.SoLuong.ToString, f.IDChild.ToString, f.ThanhTien1.ToString, f.DienGiai})
            Assert.Equal(TypeFlagParent._9_Payment, f.FlagParent)
            ' Posting twice keeps one folio line for the payment, with the new amount.
            Dim first As BFOFolio = Nothing, second As BFOFolio = Nothing
            ' The first posting is made at the original 500 before the amount changes.
            Assert.True(p.UpadateFolioFB(first, 0))
            p.SoTien = 650
            Assert.True(p.UpadateFolioFB(second, 0))
            Assert.Equal(first.ID, second.ID)
            Assert.Equal(650, Loaded(cn, first.ID).ThanhTien1)
        End Using
    End Sub

    ''' <summary>
    ''' The dialog fills in number, guest and payment method on an invoice built with tax 100 and
    ''' serial FO/Tag, and the reload has status 0. A second invoice with FlagType 5 and serial
    ''' POS/Tag becomes the last POS serial while the last FO serial stays FO/Tag, so the two series
    ''' are tracked separately.
    ''' </summary>
    <Fact>
    Public Sub VatInvoice_EnteredInItsDialogKeepsTaxAndSerialsFollowTheOutlet()
        Using cn = TestDb.Hotel()
            Dim inv = Obj(cn, New BFOInvoiceVAT With {.NgayThang = Day, .SoTien = 1000, .SoTienThue = 100, .Seri = "FO/" & Tag, .NguoiDung = User, .ParentRoot = Stay, .IsSpyAction = False})
            DorriVanTests.WhenShown("frmInvoiceVAT", Sub(frm)
                                                         frm.Controls("txtSo").Text = Tag
                                                         frm.Controls("txtGuestName").Text = "Guest " & Tag
                                                         frm.Controls("txtPTThanhToan").Text = "Cash"
                                                         CType(frm.Controls("cmdOK"), Button).PerformClick()
                                                     End Sub)
            Assert.True(inv.Show("VAT", User))
            Assert.True(inv.Save())
            Dim again = Obj(cn, New BFOInvoiceVAT With {.So = Tag})
            Assert.True(again.LoadBySo())
            Assert.Equal({"Guest " & Tag, "Cash", "100", "0"}, {again.GuestName, again.PTThanhToan, again.SoTienThue.ToString, CInt(again.Status).ToString})
            Assert.Equal("FO/" & Tag, BFOInvoiceVAT.Get_LastSeri_FO(cn))
            Dim pos = Obj(cn, New BFOInvoiceVAT With {.NgayThang = Day, .So = Tag & "P", .Seri = "POS/" & Tag, .FlagType = 5, .NguoiDung = User, .IsSpyAction = False})
            Assert.True(pos.Save())
            Assert.Equal("POS/" & Tag, BFOInvoiceVAT.Get_LastSeri_POS(cn))
            Assert.Equal("FO/" & Tag, BFOInvoiceVAT.Get_LastSeri_FO(cn))
            Assert.Equal(again.ID, BFOInvoiceVAT.GetIDByParentRoot(cn, Stay))
            ' Once cancelled, the invoice no longer answers for its stay, and GetIDByParentRoot
            ' returns 0.
            Assert.True(BFOInvoiceVAT.UpdateStatus(cn, again.ID, BFOInvoiceVAT.TypeStatusInvoice.Cancellation, 1))
            Assert.Equal(0, BFOInvoiceVAT.GetIDByParentRoot(cn, Stay))
        End Using
    End Sub

    ''' <summary>
    ''' The first Show has VND as its default currency, and picking USD with 80 typed keeps 80 in
    ''' USD. The second Show passes no default, so the stored amount appears as is, and picking VND
    ''' converts it at ExchangeRate 2: 80 × 2 = 160, formatted with two decimals.
    ''' </summary>
    <Fact>
    Public Sub Payment_InUsdKeepsItsAmountAndAnotherCurrencyShowsTheConvertedAmount()
        Using cn = TestDb.Hotel()
            User.DBWork = cn
            Dim vnd = Obj(cn, New BLIndex("DMUC_CHDonViTienTe") With {.ID = 1})
            vnd.Load()
            ' ExchangeRate is set on the payment beforehand, and the conversion checked below uses
            ' it.
            Dim p = Obj(cn, New BFOPayment With {.NgayThang = Day, .NguoiDung = User, .ExchangeRate = 2})
            Dim Pick = Sub(frm As Form, cbo As String, s As String) CType(frm.Controls(cbo), ComboBox).SelectedIndex = CType(frm.Controls(cbo), ComboBox).FindStringExact(s)
            DorriVanTests.WhenShown("frmPayment", Sub(frm)
                                                      Pick(frm, "cboPaymentBy", "Cash")
                                                      frm.Controls("txtSoTien").Text = "80"
                                                      Pick(frm, "cboDonViTienTe", "USD")
                                                      CType(frm.Controls("cmdOk"), Button).PerformClick()
                                                  End Sub)
            Assert.True(p.Show(Lookup(cn, "DMUC_CHPaymentMethod"), Lookup(cn, "DMUC_CHCreditCardMadeBy"), Lookup(cn, "DMUC_CHDonViTienTe"), "Payment", User, vnd))
            Assert.Equal({"80", "USD"}, {p.SoTien.ToString, p.DonViTienTe.Ten})
            ' Shown again with no default currency, the USD payment shows its amount, and VND picked shows it converted.
            Dim shown As String = Nothing, converted As String = Nothing
            DorriVanTests.WhenShown("frmPayment", Sub(frm)
                                                      shown = frm.Controls("txtSoTien").Text
                                                      Pick(frm, "cboPaymentBy", "Cash")
                                                      Pick(frm, "cboDonViTienTe", "VND")
                                                      converted = frm.Controls("txtSoTienVND").Text
                                                      CType(frm.Controls("cmdCancel"), Button).PerformClick()
                                                  End Sub)
            ' Closing with cmdCancel makes Show return False.
            Assert.False(p.Show(Lookup(cn, "DMUC_CHPaymentMethod"), Lookup(cn, "DMUC_CHCreditCardMadeBy"), Lookup(cn, "DMUC_CHDonViTienTe"), "Payment", User))
            Assert.Equal("80", shown)
            Assert.Equal((160.0).ToString("###,###,###,###.00"), converted)
        End Using
    End Sub

    ''' <summary>
    ''' Remove is given the very object taken from the loaded list. Afterwards the list holds only
    ''' the other object, for both group folios and folio lines.
    ''' </summary>
    <Fact>
    Public Sub GroupFolioAndFolioLists_RemovingALoadedObjectDropsThatObject()
        Using cn = TestDb.Hotel()
            For Each x In {"A", "B"}
                Assert.True(Obj(cn, New BFOGroupFolio With {.So = Tag & x, .NgayThang = Day, .DateCreate = Day, .InHouse = Stay, .NguoiDung = User, .IsSpyAction = False}).Save())
            Next
            Dim groups = Obj(cn, New BFOColGroupFolio)
            Assert.True(groups.LoadLikeSo(Tag))
            groups.Remove(groups.Cast(Of BFOGroupFolio).Single(Function(x) x.So = Tag & "B"))
            Assert.Equal({Tag & "A"}, groups.Cast(Of BFOGroupFolio).Select(Function(x) x.So))
            Line(cn, TypeFlagParent.Room, 10)
            Line(cn, TypeFlagParent.Room, 20)
            Dim lines = Obj(cn, New BFOColFolio)
            Assert.True(lines.LoadByMa(Tag))
            lines.Remove(lines.Cast(Of BFOFolio).Single(Function(f) f.ThanhTien = 20))
            Assert.Equal({10.0}, lines.Cast(Of BFOFolio).Select(Function(f) f.ThanhTien))
        End Using
    End Sub

    ''' <summary>
    ''' This test needs no database; the list views get 7 and 6 empty columns. ShowToListView given
    ''' a ListView adds a row. Given that row as an Object, with or without index 0, it rewrites the
    ''' row in place, and SubItems(2) shows the new guest name or description.
    ''' </summary>
    <Fact>
    Public Sub VatInvoiceAndFolioLine_ARowPassedAsItsListItemIsRewritten()
        Dim lv As New ListView, lvFolio As New ListView
        For i As Integer = 1 To 7
            lv.Columns.Add("")
            If i < 7 Then lvFolio.Columns.Add("")
        Next
        Dim inv As New BFOInvoiceVAT With {.So = "1", .GuestName = "Guest A", .NgayThang = Day}
        Dim f As New BFOFolio With {.Ma = "M1", .DienGiai = "Line A", .NgayThang = Day}
        Assert.True(inv.ShowToListView(lv))
        Assert.True(f.ShowToListView(lvFolio))
        Dim row As Object = lv.Items(0), rowFolio As Object = lvFolio.Items(0)
        inv.GuestName = "Guest B"
        f.DienGiai = "Line B"
        Assert.True(inv.ShowToListView(row))
        Assert.True(f.ShowToListView(rowFolio))
        Assert.Equal({"Guest B", "Line B"}, {lv.Items(0).SubItems(2).Text, lvFolio.Items(0).SubItems(2).Text})
        inv.GuestName = "Guest C"
        f.DienGiai = "Line C"
        Assert.True(inv.ShowToListView(row, 0))
        Assert.True(f.ShowToListView(rowFolio, 0))
        Assert.Equal({"Guest C", "Line C"}, {lv.Items(0).SubItems(2).Text, lvFolio.Items(0).SubItems(2).Text})
    End Sub

    ''' <summary>
    ''' With Guest Ledger picked, typing an amount must leave cmdOk disabled. PerformClick on a
    ''' disabled button does nothing, so the handler clicks cmdCancel if DialogResult is still None,
    ''' which closes the form. The one expected message is then cleared.
    ''' </summary>
    <Fact>
    Public Sub Payment_ARefusedMethodKeepsOkDisabledAfterAnAmountIsTyped()
        Using cn = TestDb.Hotel()
            User.DBWork = cn
            Dim p = Obj(cn, New BFOPayment With {.NgayThang = Day, .NguoiDung = User})
            Dim okEnabled As Boolean
            DorriVanTests.WhenShown("frmPayment", Sub(frm)
                                                      Dim cbo = CType(frm.Controls("cboPaymentBy"), ComboBox)
                                                      cbo.SelectedIndex = cbo.FindStringExact("Guest Ledger")
                                                      frm.Controls("txtSoTien").Text = "500"
                                                      okEnabled = frm.Controls("cmdOk").Enabled
                                                      CType(frm.Controls("cmdOk"), Button).PerformClick()
                                                      If frm.DialogResult = DialogResult.None Then CType(frm.Controls("cmdCancel"), Button).PerformClick()
                                                  End Sub)
            Dim saved = p.Show(Lookup(cn, "DMUC_CHPaymentMethod"), Lookup(cn, "DMUC_CHCreditCardMadeBy"), Lookup(cn, "DMUC_CHDonViTienTe"), "Payment", User)
            Assert.False(okEnabled)
            Assert.False(saved)
            Assert.Equal({"Invalid payment method!"}, Msg.Texts)
            Msg.Texts.Clear()
        End Using
    End Sub

    ''' <summary>
    ''' Two lines share account Tag and differ only by Location. Both updates take location 1 as
    ''' their last argument and change only that line, giving RecID_PH11 77 against 0 and
    ''' TransferToAC True against False. The PH11 update matches on the first three characters of
    ''' the account code.
    ''' </summary>
    <Fact>
    Public Sub AccountCodeUpdates_AtALocationLeaveLinesOfOtherLocations()
        Using cn = TestDb.Hotel()
            Dim here = Obj(cn, New BFOFolio With {.InHouse = Stay, .MaTK = Tag, .NgayThang = Day, .Location = 1})
            Dim there = Obj(cn, New BFOFolio With {.InHouse = Stay, .MaTK = Tag, .NgayThang = Day, .Location = 2})
            Assert.True(here.Save())
            Assert.True(there.Save())
            Assert.True(BFOFolio.Update_RecID_PH11_By_MaTK3(cn, Tag.Substring(0, 3), 77, Day, Day, 1))
            Assert.Equal({77.0, 0}, {Loaded(cn, here.ID).RecID_PH11, Loaded(cn, there.ID).RecID_PH11})
            Assert.True(BFOFolio.Update_StatusTransferToAC_By_MaTK(cn, Tag, Day, Day, 1))
            Assert.Equal({True, False}, {Loaded(cn, here.ID).TransferToAC, Loaded(cn, there.ID).TransferToAC})
        End Using
    End Sub

    ''' <summary>
    ''' GetMainCode gives the first three characters of MaTK and GetChildCode gives the rest, so
    ''' 511301 splits into 511 and 301.
    ''' </summary>
    <Fact>
    Public Sub AccountCode_SplitsIntoMainCodeAndTheRest()
        Dim f As New BFOFolio With {.MaTK = "511301"}
        Assert.Equal({"511", "301"}, {f.GetMainCode, f.GetChildCode})
    End Sub
End Class
