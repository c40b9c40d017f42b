Imports FentaNor
Imports DorriVan
Imports GiaoDichNhaHang
Imports BNH_SECURYTY05
Imports BHMFolio
Imports Flag = GiaoDichNhaHang.BFOChiTietGiaoDichNhaHang.TypeFlagTypeChiTietGGNH

''' <summary>GiaoDichNhaHang's jobs: outlets, dining tables, F&amp;B bills, their totals, posting, cashier reports, monitoring, tickets.</summary>
Public Class GiaoDichNhaHangTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so Msg, Tag and Day are fresh for
    ''' every test.
    ''' </summary>
    Private ReadOnly Msg As New MessageCloser
    ''' <summary>
    ''' Eight hex characters added to every code and number the tests write, so lookups by code,
    ''' LoadLikeMa and FindBySo find only this test's rows.
    ''' </summary>
    Private ReadOnly Tag As String = Guid.NewGuid.ToString("N").Substring(0, 8)
    ''' <summary>
    ''' Every saved object is stamped with user ID 1, and the monitoring test expects that user's
    ''' name back.
    ''' </summary>
    Private ReadOnly User As New BSNguoiDung With {.ID = 1}
    ''' <summary>A day of its own for each test run, so date-range loads see only this run's bills.</summary>
    Private ReadOnly Day As Date = #1/1/2040#.AddDays(New Random().Next(0, 200000))

    ''' <summary>The restaurant classes show their errors in message boxes; none may have been shown.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Msg.Dispose()
        ' A message box raised at any point of the test fails it here, after the test body has
        ' run.
        Assert.Empty(Msg.Texts)
    End Sub

    Private Function Outlet(ByVal cn As SqlConnection) As BFONhaHang
        ' Code and name both carry Tag, so this outlet's ID limits the day's bills to the current
        ' test.
        Dim n = Obj(cn, New BFONhaHang With {.Ma = Tag, .Ten = "Outlet " & Tag})
        Assert.True(n.Save())
        Return n
    End Function

    Private Function Table(ByVal cn As SqlConnection, ByVal Ma As String) As BFBTable
        ' Ma doubles as Ten, and callers add Tag to Ma.
        Dim b = Obj(cn, New BFBTable With {.Ma = Ma, .Ten = Ma, .NguoiDung = User})
        Assert.True(b.Save())
        Return b
    End Function

    ''' <summary>An item of the goods and services catalogue in the goods group with this code (F food, B beverage, M misc ...).</summary>
    Private Function Item(ByVal cn As SqlConnection, ByVal Group As String) As BLVatTu1
        ' A new goods group with this code is saved on each call. The item is tied to it through
        ' NhomHang, and the sales split reads that group.
        Dim g As New BLMaTenParent("DMUC_CHNhomHang") With {.DBWork = cn, .Ma = Group, .Ten = Group}
        Assert.True(g.Save())
        ' The item row is written with plain SQL rather than through the catalogue classes. Its
        ' code carries Tag, so it is unique.
        Dim cmd As New SqlCommand("INSERT INTO DMUC_CHHangHoaDichVu (Ma, Ten, NhomHang, GUID) VALUES (@Ma, @Ten, @NhomHang, @GUID)", cn)
        cmd.Parameters.AddWithValue("@Ma", Tag & Group)
        cmd.Parameters.AddWithValue("@Ten", "Item " & Group)
        cmd.Parameters.AddWithValue("@NhomHang", g.ID)
        ' The GUID is chosen before the insert, so LoadGUID can find exactly this row and fill i's
        ' ID and other fields from it.
        Dim i = Obj(cn, New BLVatTu1("DMUC_CHHangHoaDichVu") With {.GUID = Guid.NewGuid})
        cmd.Parameters.AddWithValue("@GUID", i.GUID)
        cmd.ExecuteNonQuery()
        Assert.True(i.LoadGUID())
        Return i
    End Function

    Private Function Line(ByVal HangHoa As BLVatTu1, ByVal SoLuong As Double, ByVal DonGia As Double, Optional ByVal Discount As Double = 0) As BFOChiTietGiaoDichNhaHang
        Dim l As New BFOChiTietGiaoDichNhaHang With {.HangHoa = HangHoa, .SoLuong = SoLuong, .DonGia = DonGia, .Discount = Discount}
        ' Runs at once, so the line's value after discount exists before any bill total is
        ' computed.
        l.TinhGiaTriSauDiscount()
        Return l
    End Function

    ''' <summary>A bill of Day at the outlet, paid VND (method 1) unless said otherwise.</summary>
    Private Function Bill(ByVal cn As SqlConnection, ByVal n As BFONhaHang, ByVal Total As Double, ParamArray Lines() As BFOChiTietGiaoDichNhaHang) As BFOGiaoDichNhaHang
        ' So joins Tag and the total, so bills in one test need different totals to get different
        ' numbers.
        Dim b = Obj(cn, New BFOGiaoDichNhaHang With {.NgayThang = Day, .So = Tag & "-" & Total, .NguoiDung = User,
                                                    .TongSoThucThu = Total, .TongSoThucThu_VND = Total, .PaymentBy = "90001", .PaymentValue = Total})
        ' Outlet, payment method and currency are set as IDs on objects the bill already holds.
        b.NhaHang.ID = n.ID
        b.PaymentMethod.ID = 1
        b.LoaiTienThanhToan.ID = 1
        ' Lines are added in order, and a reloaded bill returns them in the same order.
        For Each l In Lines
            b.ColChiTiet.Add(l)
        Next
        Return b
    End Function

    Private Function DayBills(ByVal cn As SqlConnection, ByVal n As BFONhaHang) As BFOColGiaoDichNhaHang
        Dim col = Obj(cn, New BFOColGiaoDichNhaHang With {.TableNameNguoiDung = "BS_DMUC_NguoiDung"})
        ' The range runs from Day to Day at a single outlet, so only this test's bills are loaded,
        ' since both the day and the outlet are its own.
        Assert.True(col.LoadByNgayThang(Day, Day, n.ID))
        Return col
    End Function

    <Fact>
    Public Sub Outlets_RepeatEntrySavesEachOutletAndTheEditDialogChangesOne()
        Using cn = TestDb.Hotel()
            Dim col = Obj(cn, New BFOColNhaHang)
            ' The handler enters two outlets in one opening of the form. Each OK saves the typed
            ' values, and cmdNone then ends the repeated entry so InputData can return.
            DorriVanTests.WhenShown("frmNhaHang", Sub(frm)
                                                      For Each s In {"A", "B"}
                                                          frm.Controls("txtMa").Text = Tag & s
                                                          frm.Controls("txtTen").Text = "Bar " & s
                                                          CType(frm.Controls("cmdOk"), Button).PerformClick()
                                                      Next
                                                      CType(frm.Controls("cmdNone"), Button).PerformClick()
                                                  End Sub)
            Assert.True(col.InputData("Nhà hàng", True))
            Dim saved = Obj(cn, New BFOColNhaHang)
            Assert.True(saved.LoadLikeMa(Tag))
            Assert.Equal({"Bar A", "Bar B"}, saved.Cast(Of BFONhaHang).Select(Function(x) x.Ten).ToArray())

            Dim one = Obj(cn, New BFONhaHang With {.Ma = Tag & "A"})
            Assert.True(one.LoadByMa())
            DorriVanTests.WhenShown("frmNhaHang", Sub(frm)
                                                      frm.Controls("txtTen").Text = "Lobby bar"
                                                      ' A cleared seat field is read as zero, as the later
                                                      ' check of SoBan shows.
                                                      frm.Controls("txtSoBan").Text = ""
                                                      CType(frm.Controls("cmdOk"), Button).PerformClick()
                                                  End Sub)
            ' Show only edits the object; the Save after it writes the change.
            Assert.True(one.Show("Nhà hàng"))
            Assert.True(one.Save())
            Dim again = Obj(cn, New BFONhaHang With {.ID = one.ID})
            Assert.True(again.Load())
            Assert.Equal({"Lobby bar", "0"}, {again.Ten, again.SoBan.ToString})
        End Using
    End Sub

    <Fact>
    Public Sub DiningTables_RepeatEntrySavesTheTablesOfTheOutlet()
        Using cn = TestDb.Hotel()
            Dim n = Outlet(cn)
            Dim col = Obj(cn, New BFBColTable With {.NguoiDung = User})
            DorriVanTests.WhenShown("frmTable", Sub(frm)
                                                    For Each s In {"T1", "T2"}
                                                        frm.Controls("txtMa").Text = Tag & s
                                                        ' Seat text 4 becomes SoCho 4, which is read back
                                                        ' through FindByMa.
                                                        frm.Controls("txtSoCho").Text = "4"
                                                        CType(frm.Controls("cmdOk"), Button).PerformClick()
                                                    Next
                                                    CType(frm.Controls("cmdNone"), Button).PerformClick()
                                                End Sub)
            ' The outlet ID passed here becomes NhaHang of every table entered, and LoadByNhaHang
            ' then filters on it.
            Assert.True(col.InputData(n.ID, "Bàn ăn", True, User))
            Dim saved = Obj(cn, New BFBColTable)
            Assert.True(saved.LoadByNhaHang(n.ID))
            Assert.Equal({Tag & "T1", Tag & "T2"}, saved.Cast(Of BFBTable).Select(Function(x) x.Ma).ToArray())
            Assert.Equal(4, saved.FindByMa(Tag & "T2").SoCho)

            Dim one = Obj(cn, New BFBTable With {.Ma = Tag & "T1", .NguoiDung = User})
            Assert.True(one.LoadByMa())
            DorriVanTests.WhenShown("frmTable", Sub(frm)
                                                    frm.Controls("txtTen").Text = "Window"
                                                    CType(frm.Controls("cmdOk"), Button).PerformClick()
                                                End Sub)
            Assert.True(one.Show("Bàn", User))
            Assert.True(one.Save())
            Dim again = Obj(cn, New BFBTable With {.ID = one.ID})
            Assert.True(again.Load())
            ' Editing the name leaves intact the outlet link set during repeat entry.
            Assert.Equal({"Window", n.ID.ToString}, {again.Ten, again.NhaHang.ToString})
        End Using
    End Sub

    <Fact>
    Public Sub TableStatus_ChangedByCodeAndByIDAndReadBack()
        Using cn = TestDb.Hotel()
            Dim b = Table(cn, Tag & "S")
            ' A newly saved table reads back as VC.
            Assert.Equal(BFBTable.TypeStatus.VC, BFBTable.GetStatus(b.Ma, cn))
            ' UpdateStatus is called once with the code and once with the ID. Both reach the same
            ' row, and the ID form is checked by a full Load.
            Assert.True(BFBTable.UpdateStatus(cn, BFBTable.TypeStatus.OCC, b.Ma))
            Assert.Equal(BFBTable.TypeStatus.OCC, BFBTable.GetStatus(b.Ma, cn))
            Assert.True(BFBTable.UpdateStatus(cn, BFBTable.TypeStatus.VD, b.ID))
            Dim again = Obj(cn, New BFBTable With {.ID = b.ID})
            Assert.True(again.Load())
            Assert.Equal(BFBTable.TypeStatus.VD, again.Status)
        End Using
    End Sub

    <Fact>
    Public Sub Bill_SavedWithItsLinesLoadsBackWithTableAndLines()
        Using cn = TestDb.Hotel()
            Dim n = Outlet(cn)
            ' The total of 150 equals the lines, 2 × 50 plus 1 × 50, which
            ' TongThanhTienChuaChietKhau reproduces after reload.
            Dim b = Bill(cn, n, 150, Line(Item(cn, "F"), 2, 50), Line(Item(cn, "B"), 1, 50))
            ' SoBan holds a table object, and only its ID is compared after reload.
            b.SoBan = Table(cn, Tag & "B")
            Assert.True(b.Save())
            Dim again = Obj(cn, New BFOGiaoDichNhaHang With {.ID = b.ID})
            Assert.True(again.Load())
            Assert.Equal(b.So, again.So)
            Assert.Equal(b.SoBan.ID, again.SoBan.ID)
            Assert.Equal(n.Ten, again.NhaHang.Ten)
            Assert.Equal({"Item F", "Item B"}, again.ColChiTiet.Cast(Of BFOChiTietGiaoDichNhaHang).Select(Function(x) x.HangHoa.Ten).ToArray())
            Assert.Equal(150.0, again.ColChiTiet.TongThanhTienChuaChietKhau())
            ' A single line also loads on its own by its ID, together with its item's name.
            Dim one = Obj(cn, New BFOChiTietGiaoDichNhaHang With {.ID = again.ColChiTiet.Cast(Of BFOChiTietGiaoDichNhaHang).First.ID})
            Assert.True(one.Load())
            Assert.Equal("Item F", one.HangHoa.Ten)
        End Using
    End Sub

    <Fact>
    Public Sub BillList_SavesAndDeletesEveryBillItHolds()
        Using cn = TestDb.Hotel()
            Dim n = Outlet(cn)
            ' Totals 10 and 20 give the two bills different numbers.
            For Each total In {10.0, 20.0}
                Assert.True(Bill(cn, n, total, Line(Item(cn, "F"), 1, total)).Save())
            Next
            Dim col = DayBills(cn, n)
            For Each b As BFOGiaoDichNhaHang In col
                b.GhiChu = "checked " & Tag
            Next
            ' Save on the collection writes every bill in it, so both notes come back.
            Assert.True(col.Save())
            Dim saved = DayBills(cn, n)
            Assert.Equal({"checked " & Tag, "checked " & Tag}, saved.Cast(Of BFOGiaoDichNhaHang).Select(Function(x) x.GhiChu).ToArray())
            ' Delete on the loaded collection removes every bill, which leaves the day empty.
            Assert.True(saved.Delete())
            Assert.Equal(0, DayBills(cn, n).Count)
        End Using
    End Sub

    <Fact>
    Public Sub BillTotals_ServiceChargeSpecialTaxAndVATOnTheDiscountedLines()
        Using cn = TestDb.Hotel()
            Dim food = Item(cn, "F")
            ' Line one is 2 × 100 with a 10 percent discount, and line two is 1 × 50. The bill
            ' total passed in is 0, so every amount checked here comes from TinhCacGiaTri.
            Dim b = Bill(cn, Outlet(cn), 0, Line(food, 2, 100, 10), Line(food, 1, 50))
            b.TinhCacGiaTri(5, 10, 10)
            ' 250 is 200 + 50 before discount. 20 is 10 % of 200, 230 is what remains, and the 5 %
            ' service charge on 230 is 11.5.
            Assert.Equal(250.0, b.ThanhTien)
            Assert.Equal(20.0, b.SoTienGiamTru)
            Assert.Equal(230.0, b.TongSoTien)
            Assert.Equal(11.5, b.ServicesCharge, 6)
            ' VAT on 230 + 11.5 + special tax (230 + 11.5) * 10 % = 265.65
            Assert.Equal(265.65, b.TongGiaTriTinhThueVAT(5, 10), 6)
            Assert.Equal(26.565, b.VATCharge, 6)
            ' 292.215 = 265.65 + 26.565, where 26.565 is the VAT at 10 % of the taxable total.
            Assert.Equal(292.215, b.TongGiaTriSauThueVAT(5, 10, 10), 6)
            ' Without service charge, special tax is on the discounted amount alone; without tax there is no VAT.
            b.TinhCacGiaTri(5, 10, 10, False, True)
            Assert.Equal(0.0, b.ServicesCharge)
            ' With no service charge, special tax of 10 % on 230 gives 253, and VAT at 10 % of
            ' that is 25.3.
            Assert.Equal(25.3, b.VATCharge, 6)
            b.TinhCacGiaTri(5, 10, 10, True, False)
            Assert.Equal(0.0, b.VATCharge)
        End Using
    End Sub

    <Fact>
    Public Sub BillAmounts_RecalculatedWithDiscountServiceChargeVATAndTheLatestRate()
        Using cn = TestDb.Hotel()
            ' A random currency number makes it unlikely that rate rows from other runs share this
            ' pair. The row is dated Now so that it is the latest.
            Dim fx = New Random().Next(100000, 900000)
            Using cmd As New SqlCommand("INSERT INTO DATA_CHTheoDoiTyGia (NgayThang, TienTe1, TienTe2, GiaTri) VALUES (@d, @a, 1, 25000)", cn)
                cmd.Parameters.AddWithValue("@d", Now)
                cmd.Parameters.AddWithValue("@a", fx)
                cmd.ExecuteNonQuery()
            End Using
            ' One line worth 4 × 250000 = 1000000; the bill starts with a total of 0.
            Dim b = Bill(cn, Outlet(cn), 0, Line(Item(cn, "F"), 4, 250000))
            b.TyLeGiamTru = 10
            b.IsCS = True
            b.IsVAT = True
            b.TyleSC = 5
            b.TyleVAT = 10
            b.IsChongLenThue = True
            b.DonViTienFO = fx
            b.DonViTienTe.Ten = "VND"
            b.ReCalculatorAmount1()
            ' The 10 % discount is stored negative as -100000, which leaves 900000. The 5 %
            ' service charge is 45000. With IsChongLenThue, VAT is 10 % of 945000 = 94500, and the
            ' rate of 25000 comes from the inserted row.
            Assert.Equal({-100000.0, 900000.0, 45000.0, 94500.0, 25000.0}, {b.SoTienGiamTru, b.TongSoTien, b.ServicesCharge, b.VATCharge, b.TyGia})
            ' In VND the bill pays 900000 + 45000 + 94500 = 1039500, and 1039500 / 25000 = 41.58.
            Assert.Equal({1039500.0, 41.58}, {b.TongSoThucThu_VND, b.TongSoThucThu})
            ' A bill in USD keeps its total and converts it to VND; without IsChongLenThue VAT leaves the service charge out.
            b.DonViTienTe.Ten = "USD"
            b.IsChongLenThue = False
            b.ReCalculatorAmount1()
            ' VAT on 900000 alone is 90000. The total 900000 + 45000 + 90000 = 1035000 is kept as
            ' it is, and multiplied by 25000 it gives 25875000000 in VND.
            Assert.Equal({90000.0, 1035000.0, 25875000000.0}, {b.VATCharge, b.TongSoThucThu, b.TongSoThucThu_VND})
        End Using
    End Sub

    <Fact>
    Public Sub SalesSplit_FoodBeverageAndOtherByGoodsGroupLeavingOutIncorrectLines()
        Using cn = TestDb.Hotel()
            Dim wrong = Line(Item(cn, "B"), 1, 1000)
            wrong.Status = BFOChiTietGiaoDichNhaHang.TypeStatusChiTietGGNH.Incorrect
            ' By group code, F gives 80 and OF gives 5, making food 85. OB gives 30 for beverage,
            ' and M gives 7 for the third amount. The X item falls in none, and the Incorrect
            ' beverage line of 1000 is left out.
            Dim b = Bill(cn, Outlet(cn), 0, Line(Item(cn, "F"), 2, 40), Line(Item(cn, "OF"), 1, 5), Line(Item(cn, "OB"), 3, 10),
                         Line(Item(cn, "M"), 1, 7), wrong, Line(Item(cn, "X"), 1, 99))
            Dim f, bev, m As Double
            Assert.True(b.TimSoTienTheoLoai(f, bev, m))
            Assert.Equal({85.0, 30.0, 7.0}, {f, bev, m})
            ' A 10 percent discount takes a tenth off each group.
            b.TyLeGiamTru = 10
            Dim df, dbev, dm As Double
            Assert.True(b.TimSoTienTheoLoai_1(df, dbev, dm))
            ' 85 becomes 76.5, 30 becomes 27 and 7 becomes 6.3.
            Assert.Equal({76.5, 27.0, 6.3}, {df, dbev, dm})
        End Using
    End Sub

    <Fact>
    Public Sub PaymentTotals_EachMethodOfTheDaysBillsInTheRevenueReport()
        Using cn = TestDb.Hotel()
            Dim n = Outlet(cn)
            Dim food = Item(cn, "F")
            Dim cash = Bill(cn, n, 100, Line(food, 1, 100))
            Dim visa = Bill(cn, n, 200, Line(food, 2, 100))
            ' Besides its method and PaymentBy, the card bill also gets CCMadeBy set.
            visa.PaymentMethod.ID = 2
            visa.CCMadeBy.ID = 1
            visa.PaymentBy = "90003"
            Dim ledger = Bill(cn, n, 300, Line(food, 3, 100))
            ledger.PaymentMethod.ID = 4
            ledger.PaymentBy = "90009"
            For Each b In {cash, visa, ledger}
                Assert.True(b.Save())
            Next
            Dim col = DayBills(cn, n)
            ' Rows are keyed by Description, so the report must list each description once. A
            ' method with no bills still has a row, as Cash - USD with 0 shows.
            Dim rows = col.ConvertToDataSetToPrintCashier_Revenue(Flag.TinhTrucTiep, 1).Tables(0).Rows.Cast(Of DataRow).ToDictionary(Function(r) CStr(r("Description")), Function(r) r)
            Assert.Equal(100.0, rows("Cash - VND")("Amount"))
            ' NoChits counts bills, and there is one cash bill.
            Assert.Equal(1.0, rows("Cash - VND")("NoChits"))
            Assert.Equal(200.0, rows("Visa")("Amount"))
            Assert.Equal(300.0, rows("Guest Ledger")("Amount"))
            Assert.Equal(0.0, rows("Cash - USD")("Amount"))
            ' The lookup for one bill by payment code returns the ledger bill's whole 300.
            Assert.Equal(300.0, col.FindBySo(ledger.So).TimSoTienTheoPhuongThucThanhToan("90009", Flag.TinhTrucTiep))
        End Using
    End Sub

    <Fact>
    Public Sub CashierReports_ControlRowsAndSalesSummaryOfTheDaysBills()
        Using cn = TestDb.Hotel()
            Dim n = Outlet(cn)
            Dim b1 = Bill(cn, n, 120, Line(Item(cn, "F"), 1, 100))
            ' Service charge and VAT are set by hand, and 100 + 5 + 15 = 120, the bill's total.
            b1.ServicesCharge = 5
            b1.VATCharge = 15
            Dim b2 = Bill(cn, n, 40, Line(Item(cn, "B"), 2, 20))
            Assert.True(b1.Save())
            Assert.True(b2.Save())
            Dim col = DayBills(cn, n)
            Dim ctl = col.ConvertToDataSetToPrintCashierControl(Flag.TinhTrucTiep, 1).Tables(0)
            Assert.Equal(2, ctl.Rows.Count)
            ' DataTable.Select filters on the ID column and picks b1's row.
            Dim r1 = ctl.Select("ID = " & b1.ID)(0)
            ' Food is 100 from the F line and there is no beverage, followed by SC, TAX, total and
            ' VND as set on b1.
            Assert.Equal({100.0, 0.0, 5.0, 15.0, 120.0, 120.0}, {r1("Food"), r1("Beve"), r1("SC"), r1("TAX"), r1("Total"), r1("VND")})
            Dim sales = col.ConvertToDataSetToPrintCashier_Sales(Flag.TinhTrucTiep).Tables(0)
            ' There is one sales row per group, food first, each holding its line amounts: 100,
            ' and 2 × 20 = 40.
            Assert.Equal({"Food", "Beverage"}, {sales.Rows(0)("Description"), sales.Rows(1)("Description")})
            Assert.Equal({100.0, 40.0}, {sales.Rows(0)("Amount"), sales.Rows(1)("Amount")})
            Dim summary As DataTable = Nothing
            ' The call fills summary through its argument.
            col.ConvertToDataSetToPrintCashier_Sales_2(Flag.TinhTrucTiep, summary)
            Assert.Equal(160.0, summary.Rows(0)("GrossSales"))
            ' 160 is 120 + 40, the two bills' totals, for the same day and outlet.
            Assert.Equal(160.0, BFOColGiaoDichNhaHang.GetTotalRevenue(cn, Day, Day, n.ID))
        End Using
    End Sub

    <Fact>
    Public Sub Posting_ABillToTheGuestFolioAndAsAPayment()
        Using cn = TestDb.Hotel()
            Dim b = Bill(cn, Outlet(cn), 250, Line(Item(cn, "F"), 1, 250))
            ' TongSoThucThu is set to 10 while TongSoThucThu_VND stays 250, so the checks below
            ' show which total fills each folio field.
            b.TongSoThucThu = 10
            Assert.True(b.Save())
            ' The first string comes back as Location 12. The fourth argument becomes InHouse, as
            ' the later call with stay shows.
            Dim charge = b.CreateToFolioGuest1("12", "5111", "Restaurant", 0, 0)
            Dim f = Obj(cn, New BFOFolio With {.ID = charge.ID})
            Assert.True(f.Load())
            ' ThanhTien takes 10 from TongSoThucThu, and ThanhTienVND takes 250 from
            ' TongSoThucThu_VND.
            Assert.Equal({10.0, 250.0, 0.0}, {f.ThanhTien, f.ThanhTienVND, f.ThanhTien1})
            Assert.Equal(12, f.Location)
            ' ParentRoot links the folio row back to the bill.
            Assert.Equal(b.ID, f.ParentRoot)
            Assert.Equal("Restaurant - #" & b.So, f.DienGiai)

            Dim pay = b.CreatePaymentToFO1("12", "90001", "Cash", "5111")
            Dim p = Obj(cn, New BFOFolio With {.ID = pay.ID})
            Assert.True(p.Load())
            ' The payment row carries the VND 250 in ThanhTien1 and 0 in ThanhTien, with a
            ' quantity of 1.
            Assert.Equal({0.0, 250.0}, {p.ThanhTien, p.ThanhTien1})
            Assert.Equal(BHMDefine05.BHMDefineTypeObject.TypeFlagParent.Reservation_Cashier, p.FlagParent)
            Assert.Equal(1.0, p.SoLuong)
            ' A guest-ledger bill of an in-house guest goes to the stay's first group folio.
            Dim stay = New Random().Next(100000, 100000000)
            Dim g = Obj(cn, New BFOGroupFolio With {.So = Tag, .NgayThang = Day, .InHouse = stay, .DateCreate = Day, .NguoiDung = User, .IsSpyAction = False})
            Assert.True(g.Save())
            ' Method 4 is the one the revenue report shows as Guest Ledger.
            b.PaymentMethod.ID = 4
            Dim toRoom = b.CreateToFolioGuest1("12", "5111", "Restaurant", stay, 0)
            ' The posting carries the stay into InHouse and takes the group folio's ID as Parent.
            Assert.Equal({stay, g.ID}, {toRoom.InHouse, toRoom.Parent})
            ' An unpaid bill posts no payment.
            b.PaymentBy = ""
            Assert.Null(b.CreatePaymentToFO1("12", "90001", "Cash", "5111"))
        End Using
    End Sub

    <Fact>
    Public Sub VATInvoice_CreatedFromAPaidBillSplitsTheTotalIntoAmountAndTax()
        Using cn = TestDb.Hotel()
            Dim b = Bill(cn, Outlet(cn), 1100, Line(Item(cn, "F"), 1, 1000))
            b.DienGiai = "ACME Ltd"
            b.MaSoThueKhach = "0101234567"
            Assert.True(b.Save())
            ' The first argument comes back as FlagType 3. The paid total of 1100 is split into
            ' 1000 amount and 100 tax.
            Assert.True(b.CreateToInvoiceVAT("3", 1))
            ' The invoice is found by the bill's number.
            Dim inv = Obj(cn, New BFOInvoiceVAT With {.So = b.So})
            Assert.True(inv.LoadBySo())
            Assert.Equal({1000.0, 100.0}, {inv.SoTien, inv.SoTienThue})
            ' Company is taken from the bill's DienGiai.
            Assert.Equal("ACME Ltd", inv.Company)
            Assert.Equal("Tiền mặt - VNĐ", inv.PTThanhToan)
            Assert.Equal(3, inv.FlagType)
        End Using
    End Sub

    <Fact>
    Public Sub Monitoring_ListsTheOutletsBillsOfTheDayWithTheirUser()
        Using cn = TestDb.Hotel()
            Dim n = Outlet(cn)
            Dim b = Bill(cn, n, 75, Line(Item(cn, "F"), 1, 75))
            b.BanSo = "T9"
            Assert.True(b.Save())
            Dim col = Obj(cn, New BFOColGiaoDichNH_Monitoring)
            Assert.True(col.LoadByNgayThang(Day, Day, n.ID))
            Dim m = col.FindByID(b.ID)
            ' UserName is the name stored for user ID 1 in the test database.
            Assert.Equal({"T9", b.So, "admin"}, {m.BanSo, m.So, m.UserName})
            Assert.Equal(75.0, m.TongSoThucThu_VND)
        End Using
    End Sub

    <Fact>
    Public Sub BillNumbers_AccountingVoucherIDsKeptWhenMinusOne()
        Using cn = TestDb.Hotel()
            Dim b = Bill(cn, Outlet(cn), 10, Line(Item(cn, "F"), 1, 10))
            Assert.True(b.Save())
            ' This call sets the two voucher IDs to 11 and 15. The next call passes -1 for the
            ' first, which keeps 11, while the second becomes 16.
            Assert.True(BFOGiaoDichNhaHang.Update_RecID(cn, b.ID, 11, 15))
            Assert.True(BFOGiaoDichNhaHang.Update_RecID(cn, b.ID, -1, 16))
            Dim again = Obj(cn, New BFOGiaoDichNhaHang With {.ID = b.ID})
            Assert.True(again.Load())
            Assert.Equal({11.0, 16.0}, {again.RecID_PH11, again.RecID_PH15})
        End Using
    End Sub

    <Fact>
    Public Sub Tickets_SoldListedByDayAndVoided()
        Using cn = TestDb.Hotel()
            ' The serial number carries Tag, and all times fall on Day, so the day load finds this
            ' ticket.
            Dim t = Obj(cn, New BFOTicketSales With {.NgayThang = Day, .Seri = "AA", .SeriNumber = Tag, .GiaTri = 50, .GiaTriThucThu = 50,
                                                     .GiaTriThucThu_VND = 50, .NguoiDung = User, .TimeIn = Day, .TimeOut = Day})
            Assert.True(t.Save())
            Dim col = Obj(cn, New BFOColTicketSales With {.TableNameNguoiDung = "BS_DMUC_NguoiDung"})
            Assert.True(col.LoadByNgayThang(Day, Day))
            ' A new ticket is Active.
            Assert.Equal(BFOTicketSales.TypeStatus.Active, col.FindByID(t.ID).Status)
            ' Voiding changes only the status, and the paid value stays 50.
            Assert.True(t.UpdateStatus(BFOTicketSales.TypeStatus.Deactive, User.ID))
            Dim again = Obj(cn, New BFOTicketSales With {.ID = t.ID})
            Assert.True(again.Load())
            Assert.Equal(BFOTicketSales.TypeStatus.Deactive, again.Status)
            Assert.Equal(50.0, again.GiaTriThucThu)
        End Using
    End Sub

    <Fact>
    Public Sub Tickets_VoidFindsNoUnknownTicket()
        Using cn = TestDb.Hotel()
            ' Load of an ID no saved ticket uses, Integer.MaxValue, returns False rather than
            ' throwing.
            Assert.False(Obj(cn, New BFOTicketSales With {.ID = Integer.MaxValue}).Load())
        End Using
    End Sub

    <Fact>
    Public Sub DiningTables_SeatCountClearedInTheEditDialogSavesZero()
        Using cn = TestDb.Hotel()
            Dim one = Table(cn, Tag & "T9")
            ' SoCho is set in memory only, and the cleared text box in the dialog must override
            ' it.
            one.SoCho = 4
            DorriVanTests.WhenShown("frmTable", Sub(frm)
                                                    frm.Controls("txtTen").Text = "Window"
                                                    frm.Controls("txtSoCho").Text = ""
                                                    CType(frm.Controls("cmdOk"), Button).PerformClick()
                                                    ' Even with the seat field empty, OK must leave the
                                                    ' dialog with DialogResult.OK.
                                                    Assert.Equal(DialogResult.OK, frm.DialogResult)
                                                End Sub)
            Assert.True(one.Show("Bàn", User))
            Assert.True(one.Save())
            Dim again = Obj(cn, New BFBTable With {.ID = one.ID})
            Assert.True(again.Load())
            ' The cleared seat field is stored as 0.
            Assert.Equal(0, again.SoCho)
        End Using
    End Sub

    <Fact>
    Public Sub BillCopy_SavesANewBillWithItsCaptainOrders()
        Using cn = TestDb.Hotel()
            Dim b = Bill(cn, Outlet(cn), 40, Line(Item(cn, "F"), 1, 40))
            ' A captain order is attached to the bill before the first Save.
            b.ColOrder.Add(New BLMaTenParent("DATA_FBCaptainOrder") With {.Ma = "CO" & Tag, .Ten = "Order " & Tag})
            Assert.True(b.Save())
            ' The copy is saved under a new ID and reloads with the same captain order codes.
            Dim dup = b.Copy(False, True)
            Assert.NotEqual(b.ID, dup.ID)
            Dim again = Obj(cn, New BFOGiaoDichNhaHang With {.ID = dup.ID})
            Assert.True(again.Load())
            Assert.Equal({"CO" & Tag}, again.ColOrder.Cast(Of BLMaTenParent).Select(Function(x) x.Ma).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub BillList_TheUnpaidBillOfATableIsFound()
        ' There is no database here; the lookup runs over bills held in memory.
        Dim col As New BFOColGiaoDichNhaHang
        col.Add(New BFOGiaoDichNhaHang With {.BanSo = "T" & Tag, .PaymentBy = "90001"})
        Dim unpaid As New BFOGiaoDichNhaHang With {.BanSo = "T" & Tag}
        col.Add(unpaid)
        ' Both bills share the table, so the one without PaymentBy is the one returned.
        Assert.Same(unpaid, col.FindByBanSoChuaTT("T" & Tag))
    End Sub
End Class
