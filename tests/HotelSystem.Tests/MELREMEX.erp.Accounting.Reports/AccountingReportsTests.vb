Imports MELREMEX.Coms
Imports MELREMEX.Controls
Imports MELREMEX.erp.Accounting.Reports

''' <summary>
''' The accounting reports (MELREMEXerpAccountingReports) on vouchers each test writes for its own unit (madvcs), opened
''' and run as the menu and the user do: fill the filters, press OK, read the list or report.
''' </summary>
<Collection("MELREMEX")>
Public Class AccountingReportsTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh unit code for each test instance, "T" plus eight hex digits, so the vouchers and
    ''' lists of different tests never mix.
    ''' </summary>
    Private ReadOnly U As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 8)
    Private ReadOnly cn As SqlConnection = TestDb.Erp()
    ''' <summary>
    ''' The report period every Run fills into tu_ngay and den_ngay.
    ''' </summary>
    Private Shared ReadOnly Jan1 As New Date(2025, 1, 1), Jan31 As New Date(2025, 1, 31)

    Public Sub New()
        ' Connects the shared adapter and makes U the current unit before any form reads it.
        Assert.True(sqlAdapter.ConnectDatabase(TestDb.ErpConnectionString))
        GlobalParams.madvcs = U
        Exec(cn, "INSERT INTO tblDM_DVCS (madvcs, tendvcs) VALUES (@a, @a)", U)
        ' Each row is account, parent, level, hach_toan, tk_cn; the chart is shared by every unit,
        ' so ON CONFLICT DO NOTHING lets each test insert it again; 3331 is a level-2 child of
        ' 333, and 333 has hach_toan 0.
        For Each tk As String() In {({"111", "", "1", "1", "0"}), ({"131", "", "1", "1", "1"}), ({"331", "", "1", "1", "1"}), ({"333", "", "1", "0", "0"}),
                                    ({"3331", "333", "2", "1", "0"}), ({"411", "", "1", "1", "0"}), ({"511", "", "1", "1", "0"}), ({"156", "", "1", "1", "0"}),
                                    ({"632", "", "1", "1", "0"}), ({"642", "", "1", "1", "0"}), ({"1288", "", "1", "1", "1"})}
            Exec(cn, "INSERT INTO tblDM_TK (ma_tk, ten_tk, tk_me, bac_tk, hach_toan, tk_cn) VALUES (@a, @a, @b, CAST(@c AS int), CAST(@d AS int), CAST(@e AS int)) ON CONFLICT DO NOTHING", tk)
        Next
        ' Customer, item (stock account 156) and warehouse, named from U so tests don't collide.
        Exec(cn, "INSERT INTO tblDM_KH (ma_kh, ten_kh) VALUES (@a, @a)", U & "KH")
        Exec(cn, "INSERT INTO tblDM_VT (ma_vt, ten_vt, dvt, tk_vt) VALUES (@a, @a, 'c', '156')", U & "VT")
        Exec(cn, "INSERT INTO tblDM_KHO (ma_kho, ten_kho) VALUES (@a, @a)", U & "K")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList copies OpenForms because disposing a form removes it from that collection.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        cn.Dispose()
    End Sub

    ''' <summary>A general voucher with one posting line; returns its RecID.</summary>
    Private Function Voucher(ByVal ma_ct As String, ByVal d As Date, ByVal tk_no As String, ByVal tk_co As String, ByVal tien As Double, Optional ByVal ma_kh As String = "", Optional ByVal loan As String = "0,0,0,0", Optional ByVal ma_km As String = "") As Long
        ' The loan string splits into TienLaiMoiTrieu, SoNgayVay, ThuTienGoc and RecIDRelation;
        ' "0,0,0,0" marks an ordinary posting, and fewer than four parts throw IndexOutOfRange.
        Dim id As Long = funcs.RndID()
        Dim l As String() = loan.Split(","c)
        ' so_ct reuses the voucher code and Release = 1 posts the voucher, so the Release=0 filter
        ' in the GenTH00 test finds nothing.
        Exec(cn, "INSERT INTO PH1100 (madvcs, RecID, ma_ct, ngay_ct, so_ct, Release) VALUES (@a, CAST(@b AS bigint), @c, CAST(@d AS timestamp), @c, 1)", U, CStr(id), ma_ct, d.ToString("yyyy-MM-dd"))
        Exec(cn, "INSERT INTO PH1101 (RecID, tk_no, tk_co, tien, tien_nt, ma_kh, TienLaiMoiTrieu, SoNgayVay, ThuTienGoc, RecIDRelation, ma_km) VALUES (CAST(@a AS bigint), @b, @c, CAST(@d AS numeric), 0, @e, CAST(@f AS numeric), CAST(@g AS int), CAST(@h AS int), CAST(@i AS bigint), @j)",
             CStr(id), tk_no, tk_co, CStr(tien), ma_kh, l(0), l(1), l(2), l(3), ma_km)
        Return id
    End Function

    ''' <summary>A stock voucher (PN... receipt, PX... issue) with one line.</summary>
    Private Sub StockVoucher(ByVal ma_ct As String, ByVal d As Date, ByVal so_luong As Double, ByVal tien As Double, ByVal tk_no As String, ByVal tk_co As String, Optional ByVal tien_ban As Double = 0)
        ' One line for the unit's item and warehouse; tien_ban is the sale amount of an issue.
        Dim id As String = CStr(funcs.RndID())
        Exec(cn, "INSERT INTO PH1500 (madvcs, RecID, ma_ct, ngay_ct, so_ct, Release) VALUES (@a, CAST(@b AS bigint), @c, CAST(@d AS timestamp), @c, 1)", U, id, ma_ct, d.ToString("yyyy-MM-dd"))
        Exec(cn, "INSERT INTO PH1501 (RecID, ma_vt, ma_kho, so_luong, tien, tk_no, tk_co, tien_ban) VALUES (CAST(@a AS bigint), @b, @c, CAST(@d AS numeric), CAST(@e AS numeric), @f, @g, CAST(@h AS numeric))",
             id, U & "VT", U & "K", CStr(so_luong), CStr(tien), tk_no, tk_co, CStr(tien_ban))
    End Sub

    ''' <summary>The January 2025 book: an opening balance, cash and credit sales, an expense, a receipt, goods in and out.</summary>
    Private Sub JanuaryBook()
        ' The opening is dated before the period; after the book, 111 = 1,000,000 + 10,000,000 −
        ' 2,000,000 + 3,000,000 = 12,000,000, 131 = 5,000,000 − 3,000,000 = 2,000,000, and 511 has
        ' 15,000,000 of credits.
        Voucher("PKT", New Date(2024, 12, 31), "111", "411", 1000000)
        Voucher("PTT", New Date(2025, 1, 5), "111", "511", 10000000, U & "KH")
        Voucher("PCT", New Date(2025, 1, 10), "642", "111", 2000000)
        Voucher("PKT", New Date(2025, 1, 15), "131", "511", 5000000, U & "KH")
        Voucher("PTT", New Date(2025, 1, 20), "111", "131", 3000000, U & "KH")
        ' Stock: 10 received for 1,000,000, 4 issued at cost 400,000 and sold for 600,000, leaving
        ' 6 worth 600,000.
        StockVoucher("PNKTP", New Date(2025, 1, 3), 10, 1000000, "156", "331")
        StockVoucher("PXKTP", New Date(2025, 1, 12), 4, 400000, "632", "156", 600000)
    End Sub

    ''' <summary>The control of that name on a form (also used by NHTransferAccount's and MELREMEX.eInvoices's tests).</summary>
    Friend Shared Function Ctl(Of T As Control)(ByVal f As Control, ByVal name As String) As T
        ' Find searches nested containers; (0) throws when no control has the name, and CType
        ' throws when it is of another type.
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Opens the form as the menu does, sets the unit, the period and the given lookups, presses OK.</summary>
    Private Function Run(Of F As {BaseForm, New})(ByVal ParamArray lookups() As String) As F
        Return Run(Of F)(Nothing, lookups)
    End Function

    Private Function Run(Of F As {BaseForm, New})(ByVal setup As Action(Of F), ByVal ParamArray lookups() As String) As F
        ' Show raises Load first, so the form's own defaults cannot overwrite the values set
        ' below.
        Dim frm As New F
        frm.Show()
        Ctl(Of ctlLookup)(frm, "madvcs").Text = U
        ' Only forms that have tu_ngay or den_ngay get the January period; others keep their own
        ' dates.
        For Each d As dtpBase In {"tu_ngay", "den_ngay"}.Where(Function(n) frm.Controls.Find(n, True).Length > 0).Select(Function(n) Ctl(Of dtpBase)(frm, n))
            d.Value = If(d.Name = "tu_ngay", Jan1, Jan31)
        Next
        ' Lookups come as name, value pairs; an unpaired last name is ignored.
        For i As Integer = 0 To lookups.Length - 2 Step 2
            Ctl(Of Control)(frm, lookups(i)).Text = lookups(i + 1)
        Next
        ' setup runs after the dates and lookups, so it can override them, as the loan test does
        ' with den_ngay.
        If setup IsNot Nothing Then setup(frm)
        Ctl(Of Button)(frm, "btnOK").PerformClick()
        Return frm
    End Function

    Private Shared Function Rows(ByVal f As Control, ByVal list As String, ByVal filter As String) As DataRow()
        ' DataTable.Select with an empty filter returns every row.
        Return Ctl(Of lstListView)(f, list).DataSource.Select(filter)
    End Function

    Private Shared Function Sum(ByVal t As DataTable, ByVal col As String, Optional ByVal filter As String = "") As Double
        ' The filter limits the rows summed; a sum over no rows gives DBNull rather than a number.
        Return funcs.CDouble(t.Compute("sum(" & col & ")", filter), 0)
    End Function

    ''' <summary>The tables of the report window that a report job opened, by name.</summary>
    Private Shared Function Report(ByVal name As String) As Dictionary(Of String, DataTable)
        ' Last takes the newest window when several reports of that name are open.
        Dim rpt As Form = Application.OpenForms.Cast(Of Form).Last(Function(x) TypeOf x Is MELREMEX.erp.Reports.frmReport AndAlso x.Name = name)
        ' Each tab's first control is a grid; the key is the tab page's Name.
        Return Ctl(Of TabControl)(rpt, "tabs").TabPages.Cast(Of TabPage).ToDictionary(Function(p) p.Name, Function(p) CType(CType(p.Controls(0), DataGridView).DataSource, DataTable))
    End Function

    <Fact>
    Public Sub CashBook_ListsTheAccountsMovementsAndOpeningBalance()
        JanuaryBook()
        ' Three January movements on 111: 10,000,000 and 3,000,000 in, 2,000,000 out to 642; the
        ' opening voucher is before the period.
        Dim f = Run(Of frmTH_So_quy)("ma_tk", "111")
        Dim t As DataTable = Ctl(Of lstListView)(f, "lst").DataSource
        Assert.Equal(3, t.Rows.Count)
        Assert.Equal(13000000, Sum(t, "ps_no"))
        Assert.Equal(2000000, Sum(t, "ps_co"))
        Assert.Equal("642", t.Select("ps_co > 0")(0)("tk_du"))
    End Sub
    <Fact>
    Public Sub TrialBalance_RollsOpeningMovementsAndClosingUpToParentAccounts()
        JanuaryBook()
        ' 500,000 credited to 3331 must show as a closing credit on its parent 333.
        Voucher("PKT", New Date(2025, 1, 15), "131", "3331", 500000, U & "KH")
        Dim t As DataTable = Ctl(Of lstListView)(Run(Of frmTH_Bang_can_doi_tk)(), "lst").DataSource
        Dim cash As DataRow = t.Select("ma_tk = '111'")(0)
        ' Cash: opening 1,000,000, debits 13,000,000, credits 2,000,000, closing 12,000,000.
        Assert.Equal({1000000.0, 13000000, 2000000, 12000000}, {cash("du_no_dau"), cash("ps_no"), cash("ps_co"), cash("du_no_cuoi")}.Select(Function(o) funcs.CDouble(o, -1)).ToArray())
        Assert.Equal(15000000, funcs.CDouble(t.Select("ma_tk = '511'")(0)("ps_co"), 0))
        Assert.Equal(500000, funcs.CDouble(t.Select("ma_tk = '333'")(0)("du_co_cuoi"), 0))
        ' Every posting has both a debit and a credit account, so the level-1 totals must match.
        Assert.Equal(Sum(t, "ps_no", "bac_tk = 1"), Sum(t, "ps_co", "bac_tk = 1"))
    End Sub

    <Fact>
    Public Sub TrialBalance_RunsOnADayFirstWorkstation()
        JanuaryBook()
        ' vi-VN writes dates day first; the old culture is restored in Finally so later tests keep
        ' theirs.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("vi-VN")
        Try
            Using msgs As New MessageCloser
                Dim t As DataTable = Ctl(Of lstListView)(Run(Of frmTH_Bang_can_doi_tk)(), "lst").DataSource
                ' No message means no date failed to convert under the day-first culture.
                Assert.Empty(msgs.Texts)
                Assert.Equal(12000000, funcs.CDouble(t.Select("ma_tk = '111'")(0)("du_no_cuoi"), 0))
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub TrialBalance_AnOffBalanceAccountKeepsItsOpeningBalance()
        ' tk_nb = 1 marks 004 as off-balance; its vouchers have no credit account.
        Exec(cn, "INSERT INTO tblDM_TK (ma_tk, ten_tk, tk_me, bac_tk, hach_toan, tk_cn, tk_nb) VALUES ('004', '004', '', 1, 1, 0, 1) ON CONFLICT DO NOTHING")
        Voucher("PKT", New Date(2024, 12, 20), "004", "", 300000)
        Voucher("PKT", New Date(2025, 1, 10), "004", "", 200000)
        ' Off-balance accounts are included, as the notes to the financial statements ask.
        Dim r As DataRow = frmTH_Bang_can_doi_tk.Dttbl_Bang_can_doi_ps_tk(Jan1, Jan31, U, "", "", "", "", "", False, "").Select("ma_tk = '004'")(0)
        ' 300,000 before the period, 200,000 in it, 500,000 at the end.
        Assert.Equal({300000.0, 200000, 500000}, {"du_no_dau", "ps_no", "du_no_cuoi"}.Select(Function(c) funcs.CDouble(r(c), -1)).ToArray())
    End Sub

    <Fact>
    Public Sub StockInOutBalance_GivesClosingQuantityAndValuePerItemAndWarehouse()
        JanuaryBook()
        ' Opening stock: 2 for 180,000; then 2 + 10 − 4 = 8 and 180,000 + 1,000,000 − 400,000 =
        ' 780,000.
        StockVoucher("PNKTP", New Date(2024, 12, 20), 2, 180000, "156", "331")
        Dim r As DataRow = Ctl(Of lstListView)(Run(Of frmTH_Nhap_xuat_ton)(), "lst").DataSource.Rows(0)
        Assert.Equal({2.0, 180000, 10, 4, 8, 780000}, {"ton_dau", "du_dau", "luong_nhap", "luong_xuat", "ton_cuoi", "du_cuoi"}.Select(Function(c) funcs.CDouble(r(c), -1)).ToArray())
    End Sub

    <Fact>
    Public Sub LoanInterest_CompoundsEveryTermAndAddsSimpleInterestForTheRest()
        ' 100,000,000 lent at 300 per million per day, compounded every 30 days, for 65 days:
        ' two terms give 101,808,100, and 5 more days give 152,712.15 of interest.
        Voucher("PCT", New Date(2025, 1, 1), "1288", "111", 100000000, U & "KH", "300,30,0,0")
        ' 300 per million per day is 0.03 %, so each 30-day term multiplies by 1.009: 100,000,000
        ' × 1.009² = 101,808,100, then 101,808,100 × 0.0003 × 5 = 152,712.15; the next interest
        ' date falls 60 days after the loan.
        Dim f = Run(Of frmTH_ThongKeThuChiTinhLaiVay)(Sub(x) Ctl(Of dtpBase)(x, "den_ngay").Value = New Date(2025, 3, 7))
        Dim r As DataRow = Ctl(Of lstListView)(f, "lstBangTinhLaiVay").DataSource.Rows(0)
        Assert.Equal(101808100, funcs.CDouble(r("Tien_Lai_Cong_Goc"), 0), 2)
        Assert.Equal(152712.15, funcs.CDouble(r("tien_lai_theo_goc_moi"), 0), 2)
        Assert.Equal(New Date(2025, 3, 2), CDate(r("ngay_tinh_lai_vay_moi")))
    End Sub

    <Fact>
    Public Sub LoanInterest_APrincipalRepaymentLowersTheCompoundedBalance()
        Dim loan As Long = Voucher("PCT", New Date(2025, 1, 1), "1288", "111", 100000000, U & "KH", "300,30,0,0")
        ' ThuTienGoc = 1 marks a principal repayment, linked to the loan through RecIDRelation; it
        ' falls 30 days after the loan, exactly one term.
        Voucher("PTT", New Date(2025, 1, 31), "111", "1288", 50000000, U & "KH", "0,0,1," & loan)
        Dim f = Run(Of frmTH_ThongKeThuChiTinhLaiVay)()
        ' Rows in ord order; the second row is the balance after the repayment.
        Dim hits As DataRow() = Ctl(Of lstListView)(f, "lstBangTinhLaiVay").DataSource.Select("", "ord")
        ' After one 30-day term 100,000,000 becomes 100,900,000; the repayment leaves 50,900,000.
        Assert.Equal(50900000, funcs.CDouble(hits(1)("Tien_Goc_Con_Lai"), 0), 2)
    End Sub

    <Fact>
    Public Sub GenTH00_KeepsThePostingsTheFiltersChoose()
        JanuaryBook()
        ' The count and the drop run in the same batch, so the temp table is gone before the next
        ' GenTH00 call creates it.
        Dim count = Function(sql As String) funcs.CInt64(sqlAdapter.sqlClientExecScalar(sql & " select count(*) from #MELREMEX_VIEW_TH00 drop table #MELREMEX_VIEW_TH00", True))
        ' Five general postings and two stock postings, one of them before January.
        Assert.Equal(7, count(mdlAccounting.GenTH00(Jan31, U)))
        ' fromDate leaves out the opening voucher dated before January.
        Assert.Equal(6, count(mdlAccounting.GenTH00(Jan31, U, fromDate:=Jan1)))
        ' ma_tk "13" keeps the two postings on 131, the credit sale and the receipt.
        Assert.Equal(2, count(mdlAccounting.GenTH00(Jan31, U, ma_tk:="13")))
        ' Three general postings carry the customer code.
        Assert.Equal(3, count(mdlAccounting.GenTH00(Jan31, U, ma_kh:=U & "KH")))
        Assert.Equal(2, count(mdlAccounting.GenTH00(Jan31, U, ma_ct:="PTT")))
        ' Every voucher was written with Release = 1.
        Assert.Equal(0, count(mdlAccounting.GenTH00(Jan31, U, ReleaseFilter:=" and (Release=0)")))
        ' Only the 10,000,000 sale exceeds the amount; 5,000,000 is not strictly greater.
        Assert.Equal(1, count(mdlAccounting.GenTH00(Jan31, U, OtherFilter:=" and (tien > 5000000)")))
    End Sub

    <Fact>
    Public Sub GenTH15_KeepsTheStockLinesTheFiltersChoose()
        JanuaryBook()
        Dim count = Function(sql As String) funcs.CInt64(sqlAdapter.sqlClientExecScalar(sql & " select count(*) from #MELREMEX_VIEW_TH15 drop table #MELREMEX_VIEW_TH15", True))
        ' The item and warehouse filters keep both stock lines.
        Assert.Equal(2, count(mdlAccounting.GenTH15(Jan31, U, "", "", U & "K", "", U & "VT", "", "", "", Nothing, "", "", "", "", "", "")))
        ' The date argument leaves one of the two stock lines.
        Assert.Equal(1, count(mdlAccounting.GenTH15(Jan31, U, "", "", "", "", "", "", "", "", New Date(2025, 1, 10), "", "", "", "", "", "")))
        ' "63" matches only the issue, booked to 632.
        Assert.Equal(1, count(mdlAccounting.GenTH15(Jan31, U, "", "", "", "", "", "", "63", "", Nothing, "", "", "", "", "", "")))
        Assert.Equal(0, count(mdlAccounting.GenTH15(Jan31, U, "", "", "other", "", "", "", "", "", Nothing, "", "", "", "", "", "")))
    End Sub

    <Fact>
    Public Sub CustomerBalances_GiveOpeningMovementsAndClosingPerCustomer()
        JanuaryBook()
        ' Opening 700,000; 700,000 + 5,000,000 − 3,000,000 = 2,700,000.
        Voucher("PKT", New Date(2024, 12, 1), "131", "511", 700000, U & "KH")
        Dim r As DataRow = Ctl(Of lstListView)(Run(Of frmTH_Can_doi_ps_cong_no)("ma_tk", "131"), "lst").DataSource.Select("ma_kh = '" & U & "KH'")(0)
        Assert.Equal({700000.0, 5000000, 3000000, 2700000}, {"du_no_dau", "ps_no", "ps_co", "du_no_cuoi"}.Select(Function(c) funcs.CDouble(r(c), -1)).ToArray())
    End Sub

    <Fact>
    Public Sub AccountLedger_ByVoucher_ListsEachVoucherOnTheAccount()
        JanuaryBook()
        ' chkGroupbyPH fills lstPH with one row per voucher: the three January vouchers on 111.
        Dim f = Run(Of frmTH_So_chi_tiet_tk)(Sub(x) Ctl(Of RadioButton)(x, "chkGroupbyPH").Checked = True, "ma_tk", "111")
        Dim t As DataTable = Ctl(Of lstListView)(f, "lstPH").DataSource
        Assert.Equal(3, t.Rows.Count)
        Assert.Equal(13000000, Sum(t, "ps_no"))
        ' tblDuDau is Shared on the form class and holds the 1,000,000 opening.
        Assert.Equal(1000000, funcs.CDouble(frmTH_So_chi_tiet_tk.tblDuDau.Rows(0)("du_no_dau"), 0))
    End Sub

    <Fact>
    Public Sub SalesReport_ShowsTheItemsSoldInThePeriod()
        JanuaryBook()
        ' The issue sold 4 for 600,000.
        Run(Of frmTH_BaoCaoBanHang)()
        Dim t As DataTable = Report("BaoCaoBanHangTheoHDBH")("Table1")
        Assert.Equal(600000, Sum(t, "tien_ban"))
        Assert.Equal(4, Sum(t, "so_luong"))
    End Sub

    <Fact>
    Public Sub StockOnHand_GivesQuantityAndValueAtTheDate()
        JanuaryBook()
        Run(Of frmTH_Bao_cao_ton_kho)()
        ' 10 − 4 = 6 units worth 1,000,000 − 400,000 = 600,000.
        Dim r As DataRow = Report("frmTH_Bao_cao_ton_kho")("Table1").Rows(0)
        Assert.Equal({6.0, 600000}, {"ton_dau", "du_dau"}.Select(Function(c) funcs.CDouble(r(c), -1)).ToArray())
    End Sub

    <Fact>
    Public Sub FailedVouchers_ListsVouchersOnAccountsThatCannotBePosted()
        ' 333 has hach_toan 0, so only this voucher is listed; 111/411 posts normally.
        Voucher("PKT", Jan1, "333", "111", 1000)
        Voucher("PKT", Jan1, "111", "411", 1000)
        Dim f As New frmFailedPH
        ' The index chooses the tab before Show, and DoEvents lets the pending load run.
        f.Get_Set_Param("index") = "1"
        f.Show()
        Application.DoEvents()
        Assert.Equal(1, Ctl(Of lstListView)(f, "lst2").DataSource.Rows.Count)
        ' The stock tab, opened first: a voucher with no lines; a delivery request keeps its lines in PH1503.
        Exec(cn, "INSERT INTO PH1500 (madvcs, RecID, ma_ct, ngay_ct, so_ct) VALUES (@a, CAST(@b AS bigint), 'PXKTP', '2025-01-01', 'X')", U, CStr(funcs.RndID()))
        Dim req As String = CStr(funcs.RndID())
        Exec(cn, "INSERT INTO PH1500 (madvcs, RecID, ma_ct, ngay_ct, so_ct) VALUES (@a, CAST(@b AS bigint), 'DENGHIXUATHANG', '2025-01-01', 'R')", U, req)
        Exec(cn, "INSERT INTO PH1503 (RecID, ma_vt, so_luong_yeu_cau) VALUES (CAST(@a AS bigint), @b, 1)", req, U & "VT")
        ' On the stock tab the issue with no lines is listed, while the request whose lines sit in
        ' PH1503 is not, so one row.
        f = New frmFailedPH
        f.Get_Set_Param("index") = "0"
        f.Show()
        Application.DoEvents()
        Assert.Equal(1, Ctl(Of lstListView)(f, "lst1").DataSource.Rows.Count)
    End Sub
    ''' <summary>A VAT invoice of 5,000,000 at 10 %: output (template 01GTKT, 131/3331) or input (01GTKT_V, 1331/331).</summary>
    Private Sub Invoice(Optional ByVal input As Boolean = False)
        ' Templates and tax code are shared by all units, hence ON CONFLICT DO NOTHING.
        Exec(cn, "INSERT INTO tblDM_THUE_MAU_GTGT (Mau_GTGT, dien_giai, is_in) VALUES ('01GTKT', 'out', 0), ('01GTKT_V', 'in', 1) ON CONFLICT DO NOTHING")
        Exec(cn, "INSERT INTO tblDM_THUE (ma_thue, dien_giai) VALUES ('10', '10%') ON CONFLICT DO NOTHING")
        ' Template, debit account, credit account.
        Dim tk As String() = If(input, {"01GTKT_V", "1331", "331"}, {"01GTKT", "131", "3331"})
        Dim id As Long = Voucher("PKT", New Date(2025, 1, 16), tk(1), tk(2), 500000, U & "KH")
        ' so_hd is set to U so VatRegister can pick this unit's invoice out; 10 % of 5,000,000
        ' gives the 500,000 tax.
        Exec(cn, "INSERT INTO PH1300 (RecID, mau_so, so_serial, so_hd, ngay_hd, tien_dt, tien, pt_thue, tk_no, tk_co, ma_kh) VALUES (CAST(@a AS bigint), @d, 'AA', @b, '2025-01-16', 5000000, 500000, '10', @e, @f, @c)", CStr(id), U, U & "KH", tk(0), tk(1), tk(2))
    End Sub

    ''' <summary>Runs a VAT register form for January and gives the rows of the unit's invoice.</summary>
    Private Function VatRegister(Of F As {BaseForm, New})() As DataRow()
        ' These invoice-date boxes are apart from tu_ngay and den_ngay, and the template is chosen
        ' by the form's type.
        Dim frm = Run(Of F)(Sub(x)
                                Ctl(Of dtpBase)(x, "CTtu_ngay").Value = Jan1
                                Ctl(Of dtpBase)(x, "CTden_ngay").Value = Jan31
                                Ctl(Of ComboBox)(x, "Mau_GTGT").SelectedValue = If(TypeOf x Is frmTH_Bang_ke_thue_dau_vao, "01GTKT_V", "01GTKT")
                            End Sub)
        Return Rows(frm, "lst", "so_hd = '" & U & "'")
    End Function

    <Fact>
    Public Sub BalanceSheet_GivesYearToDateClosingBalances()
        JanuaryBook()
        ' The balance sheet is taken at the date in ngay_ct.
        Run(Of frmTH_Bang_can_doi_ke_toan)(Sub(x) Ctl(Of dtpBase)(x, "ngay_ct").Value = Jan31)
        Dim t As DataTable = Report("frmTH_Bang_can_doi_ke_toan")("Table1")
        ' Year-to-date closings: cash 12,000,000, receivable 5,000,000 − 3,000,000 = 2,000,000.
        Assert.Equal(12000000, funcs.CDouble(t.Select("ma_tk = '111'")(0)("du_no_cuoi"), 0))
        Assert.Equal(2000000, funcs.CDouble(t.Select("ma_tk = '131'")(0)("du_no_cuoi"), 0))
    End Sub

    <Fact>
    Public Sub IncomeStatement_SumsThePeriodsTurnoverByAccountPair()
        JanuaryBook()
        ' An older opening, four years before the period.
        Voucher("PKT", New Date(2020, 12, 31), "111", "411", 500000)
        Run(Of frmTH_Bao_cao_kinh_doanh_Phan1)()
        Dim r = Report("frmTH_Bao_cao_kinh_doanh_Phan1")
        ' January starts the year, so the period and the year to date both show 15,000,000 of
        ' sales; debits to 111 before the period are 1,000,000 + 500,000 = 1,500,000.
        Assert.Equal(15000000, Sum(r("Ky_nay"), "tien", "tk_co = '511'"))
        Assert.Equal(15000000, Sum(r("LuyKeTuDauNam"), "tien", "tk_co = '511'"))
        Assert.Equal(1500000, Sum(r("Dau_Ky_nay"), "tien", "tk_no = '111'"))
    End Sub

    <Fact>
    Public Sub CashFlow_GivesCashMovementsByCounterAccount()
        JanuaryBook()
        Run(Of frmTH_Bao_cao_luu_chuyen_tien_TT)()
        Dim r = Report("frmTH_Bao_cao_luu_chuyen_tien_TT")
        ' The 10,000,000 cash sale and the 2,000,000 expense; the 3,000,000 receipt from 131 falls
        ' outside both filters.
        Assert.Equal(10000000, Sum(r("Ky_nay"), "tien", "tk_no = '111' and tk_co = '511'"))
        Assert.Equal(2000000, Sum(r("Ky_nay"), "tien", "tk_no = '642' and tk_co = '111'"))
    End Sub

    <Fact>
    Public Sub VatReturn_GivesTurnoverAndTaxOfThePeriod()
        JanuaryBook()
        Invoice()
        Run(Of frmTH_To_khai_thue)()
        Dim r = Report("frmTH_To_khai_thue")
        ' Invoice adds 500,000 credited to 3331.
        Assert.Equal(500000, Sum(r("Bang_can_doi_ps_tk_trong_ky"), "tien", "tk_co = '3331'"))
        Assert.True(r("Bang_can_doi_ps_thue_trong_ky").Rows.Count > 0)
    End Sub

    <Fact>
    Public Sub OutputVatRegister_ListsTheInvoicesOfTheTemplate()
        JanuaryBook()
        Invoice()
        Dim hits As DataRow() = VatRegister(Of frmTH_Bang_ke_thue_dau_ra)()
        Assert.Equal(1, hits.Length)
        Assert.Equal({5000000.0, 500000}, {hits(0)("tien_dt"), hits(0)("tien")}.Select(Function(o) funcs.CDouble(o, 0)).ToArray())
    End Sub

    <Fact>
    Public Sub VatInvoiceSearch_FindsTheInvoicesOfTheUnitsVouchers()
        JanuaryBook()
        Invoice()
        ' One output and one input invoice.
        Invoice(input:=True)
        Dim f = Run(Of frmTH_FilterTax)(Sub(x)
                                             Ctl(Of CheckBox)(x, "chkNgay_ctFilter").Checked = True
                                             Ctl(Of dtpBase)(x, "CTtu_ngay").Value = Jan1
                                             Ctl(Of dtpBase)(x, "CTden_ngay").Value = Jan31
                                         End Sub)
        ' The template box is left empty as the form opens, so invoices of every template are found.
        Dim hits As DataRow() = Rows(f, "lstVAT", "")
        ' Sorting makes the check independent of row order.
        Assert.Equal({"01GTKT", "01GTKT_V"}, hits.Select(Function(r) CStr(r("mau_so"))).OrderBy(Function(m) m).ToArray())
        ' Both invoices sit on PKT vouchers, so either row may come first.
        Assert.Equal("PKT", hits(0)("ma_ct"))
    End Sub

    <Fact>
    Public Sub GeneralJournal_ListsThePeriodsPostings()
        JanuaryBook()
        ' Four January general postings (10,000,000 + 2,000,000 + 5,000,000 + 3,000,000) and two
        ' stock lines (1,000,000 + 400,000) give 6 rows and 21,400,000; the opening is outside the
        ' period.
        Dim t As DataTable = Ctl(Of lstListView)(Run(Of frmTH_So_nhat_ky_chung)(), "lst").DataSource
        Assert.Equal(6, t.Rows.Count)
        Assert.Equal(21400000, Sum(t, "tien"))
    End Sub

    <Fact>
    Public Sub ReceiptsJournal_ListsTheEntriesOnTheDebitAccount()
        JanuaryBook()
        ' Debits to 111: 10,000,000 + 3,000,000.
        Dim t As DataTable = Ctl(Of lstListView)(Run(Of frmTH_So_nhat_ky_thu_chi)(Sub(x) x.Get_Set_Param("ma_ct") = "1", "tk_no", "111"), "lst").DataSource
        Assert.Equal(13000000, Sum(t, "tien"))
    End Sub

    <Fact>
    Public Sub TAccount_GivesTheAccountsMovementsPerCounterAccount()
        JanuaryBook()
        ' Movements on 111 grouped by counter account.
        Dim t As DataTable = Ctl(Of lstListView)(Run(Of frmTH_Tong_hop_chu_T)("ma_tk", "111"), "lst").DataSource
        Assert.Equal(3000000, Sum(t, "ps_no", "ma_tk = '131'"))
        Assert.Equal(2000000, Sum(t, "ps_co", "ma_tk = '642'"))
    End Sub

    <Fact>
    Public Sub DailyBalance_GivesTheAccountsMovementsPerDay()
        JanuaryBook()
        ' Movements on three days; the 2,000,000 expense is the only credit on the 10th.
        Dim t As DataTable = Ctl(Of lstListView)(Run(Of frmTH_Can_doi_ps_theo_ngay)("ma_tk", "111"), "lst").DataSource
        Assert.Equal(3, t.Rows.Count)
        Assert.Equal(2000000, Sum(t, "ps_co", "ngay_ct = #1/10/2025#"))
    End Sub

    <Fact>
    Public Sub CustomerAccountBalances_GiveClosingPerCustomerAndAccount()
        JanuaryBook()
        ' Receivable closing: 5,000,000 − 3,000,000.
        Dim t As DataTable = Ctl(Of lstListView)(Run(Of frmTH_Can_doi_ps_cong_no_nhieu_tk)("ma_tk", "131"), "lst").DataSource
        Assert.Equal(2000000, Sum(t, "du_no_cuoi", "ma_kh = '" & U & "KH' and ma_tk = '131'"))
    End Sub

    <Fact>
    Public Sub CustomerLedger_ListsTheCustomersEntriesOnTheAccount()
        JanuaryBook()
        ' The credit sale and the receipt on 131.
        Dim t As DataTable = Ctl(Of lstListView)(Run(Of frmTH_So_chi_tiet_cong_no)("ma_tk", "131"), "lst").DataSource
        Assert.Equal({5000000.0, 3000000}, {Sum(t, "ps_no"), Sum(t, "ps_co")})
    End Sub

    <Fact>
    Public Sub VoucherRegister_KeepsTheEntriesAboveTheAmount()
        JanuaryBook()
        Dim f = Run(Of frmTH_Bang_ke_chung_tu)(Sub(x)
                                                   ' Only the 10,000,000 and 5,000,000 entries are
                                                   ' above 4,000,000.
                                                   Ctl(Of ComboBox)(x, "cbotien").Text = ">"
                                                   Ctl(Of TextBox)(x, "tien").Text = "4000000"
                                               End Sub)
        Assert.Equal(15000000, Sum(Ctl(Of lstListView)(f, "lst").DataSource, "tien"))
    End Sub

    <Fact>
    Public Sub ItemLedger_ListsTheItemsReceiptsAndIssues()
        JanuaryBook()
        ' 10 received, 4 issued.
        Run(Of frmTH_So_chi_tiet_vat_tu)()
        Dim t As DataTable = Report("frmTH_So_chi_tiet_vat_tu")("Table1")
        Assert.Equal({10.0, 4}, {Sum(t, "luong_nhap"), Sum(t, "luong_xuat")})
    End Sub

    <Fact>
    Public Sub IssuesRegister_ListsTheIssuedLines()
        JanuaryBook()
        ' rdbXuat selects issues, shown in the report named with _CTX.
        Run(Of frmTH_Bang_ke_nhap_xuat)(Sub(x) Ctl(Of RadioButton)(x, "rdbXuat").Checked = True)
        Dim t As DataTable = Report("frmTH_Bang_ke_nhap_xuat_CTX")("Table1")
        Assert.Equal({4.0, 400000}, {Sum(t, "so_luong"), Sum(t, "tien")})
    End Sub

    <Fact>
    Public Sub GoodsReceived_SumsTheReceivedItems()
        JanuaryBook()
        ' The ma_ct parameter makes this form the received-goods report: one receipt of 1,000,000.
        Run(Of frmTH_Hang_nhap_Hang_xuat)(Sub(x) x.Get_Set_Param("ma_ct") = "rptTH_HANG_NHAP")
        Dim t As DataTable = Report("rptTH_HANG_NHAP")("Table1")
        Assert.Equal(1000000, Sum(t, "tien"))
    End Sub
    <Fact>
    Public Sub YearEndClose_MovesTheVouchersToTheBinAndCarriesTheirBalances()
        JanuaryBook()
        ' Every message box the job shows is answered Yes.
        Dim answer As New Timer With {.Interval = 100}
        ' A WinForms Timer ticks on the UI thread even while a modal box runs its loop, so each
        ' tick answers every visible message box with Yes.
        AddHandler answer.Tick, Sub()
                                    For Each m As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso x.GetType().Name.Contains("MessageBox")).ToList()
                                        m.DialogResult = DialogResult.Yes
                                    Next
                                End Sub
        answer.Start()
        ' Closes from the start of the previous year, with the new opening date set to the day
        ' after the period and 411 as the opening account.
        Run(Of frmXoaDuLieu_ChuyenThanhSoDuDau)(Sub(x)
                                                     Ctl(Of dtpBase)(x, "tu_ngay").Value = New Date(2024, 1, 1)
                                                     Ctl(Of dtpBase)(x, "ngay_so_du").Value = New Date(2025, 2, 1)
                                                 End Sub, "ma_tk", "411")
        ' Stopped once Run returns so no later dialog is answered.
        answer.Stop()
        ' @u is replaced by the quoted unit code before the query runs.
        Dim scalar = Function(sql As String) funcs.CDouble(sqlAdapter.sqlClientExecScalar(sql.Replace("@u", "'" & U & "'"), True), 0)
        ' No undeleted voucher of the unit remains before the new opening date.
        Assert.Equal(0, scalar("select count(*) from PH1100 where madvcs = @u and del = 0 and ngay_ct < '2025-02-01'"))
        ' The cash balance, 12,000,000, survives in the carried balances.
        Assert.Equal(12000000, scalar("select sum(case when tk_no = '111' then tien else -tien end) from MELREMEX_VIEW_TH00 where madvcs = @u and (tk_no = '111' or tk_co = '111')"))
        Assert.Equal(2000000, scalar("select sum(tien) from MELREMEX_VIEW_TH00 where madvcs = @u and tk_no = '131' and ma_kh = @u + 'KH'"))
        ' 10 received − 4 issued = 6 units carried.
        Assert.Equal(6, scalar("select sum(luong_nhap - luong_xuat) from MELREMEX_VIEW_TH_1500 where madvcs = @u"))
    End Sub
    <Fact>
    Public Sub YearEndClose_AnUnknownOpeningAccountIsShownAndTheFormStaysOpen()
        Using msgs As New MessageCloser
            ' 999 is not in the chart, so the close stops with one message.
            Dim f = Run(Of frmXoaDuLieu_ChuyenThanhSoDuDau)("ma_tk", "999")
            Assert.Equal({"Tài khoản dư đầu kỳ: ""999"""}, msgs.Texts)
            Assert.True(f.Visible)
        End Using
    End Sub
    <Fact>
    Public Sub Report_AFailedQueryShowsItsErrorAndNoEmptyReport()
        Using msgs As New MessageCloser
            Dim rpt As New MELREMEX.erp.Reports.frmReport
            ' No table named U exists, so the query fails.
            rpt.SetSQLQuery("select * from " & U)
            rpt.Show("rpt" & U)
            Assert.Contains(U.ToLower(), Assert.Single(msgs.Texts).ToLower())
            ' Exactly one message naming the table, and no report window left showing.
            Assert.False(rpt.Visible)
        End Using
    End Sub
    <Fact>
    Public Sub FailedQuery_IsShownOnlyWhereTheCallerAsks()
        Using msgs As New MessageCloser
            ' With False the failure returns Nothing silently; with True it also shows one
            ' message.
            Assert.Null(sqlAdapter.sqlClientQueryDttbl("select * from " & U, False))
            Assert.Empty(msgs.Texts)
            Assert.Null(sqlAdapter.sqlClientQueryDttbl("select * from " & U, True))
            Assert.Contains(U.ToLower(), Assert.Single(msgs.Texts).ToLower())
        End Using
    End Sub
    <Fact>
    Public Sub CostsByItem_SplitTheCostItemsTurnoverFromThePreviousPeriod()
        ' Cost item U: 700,000 in the previous month and 2,000,000 in January.
        Voucher("PCT", New Date(2024, 12, 20), "642", "111", 700000, ma_km:=U)
        Voucher("PCT", New Date(2025, 1, 10), "642", "111", 2000000, ma_km:=U)
        ' dau_ky_truoc starts the previous period, so the December voucher falls there and not in
        ' the current total.
        Dim f = Run(Of frmTH_Chi_phi_theo_khoan_muc)(Sub(x) Ctl(Of dtpBase)(x, "dau_ky_truoc").Value = New Date(2024, 12, 1), "ma_km", U)
        Assert.Equal(2000000, Sum(Ctl(Of lstListView)(f, "lst").DataSource, "tien"))
        Assert.Equal(1, Ctl(Of lstListView)(f, "lstDetail").DataSource.Rows.Count)
    End Sub

    <Fact>
    Public Sub DeliveryRequests_SumTheRequestedItemsPerVoucher()
        Dim id As String = CStr(funcs.RndID())
        Exec(cn, "INSERT INTO PH1500 (madvcs, RecID, ma_ct, ngay_ct, ngay_hoa_don, so_ct, ma_kh) VALUES (@a, CAST(@b AS bigint), 'DENGHIXUATHANG', '2025-01-05', '2025-01-05', 'YC1', @c)", U, id, U & "KH")
        ' Two lines at 100,000: 3 + 2 = 5 units and 300,000 + 200,000 = 500,000, summed into one
        ' row for the voucher.
        Exec(cn, "INSERT INTO PH1503 (RecID, ma_vt, so_luong_yeu_cau, gia, tien) VALUES (CAST(@a AS bigint), @b, 3, 100000, 300000), (CAST(@a AS bigint), @b, 2, 100000, 200000)", id, U & "VT")
        Dim f = Run(Of frmX_BaoCaoTheoYeuCauXuatHang)()
        Dim r As DataRow = Rows(f, "lst", "")(0)
        Assert.Equal({5.0, 500000}, {r("so_luong_yeu_cau"), r("t_tien")}.Select(Function(o) funcs.CDouble(o, 0)).ToArray())
        Assert.Equal(5, Sum(Ctl(Of lstListView)(f, "lstHangHoa").DataSource, "so_luong_yeu_cau"))
    End Sub

    <Fact>
    Public Sub CustomerTAccount_PrintsTheCustomersMovementsAndOpeningBalance()
        JanuaryBook()
        Voucher("PKT", New Date(2024, 12, 1), "131", "511", 700000, U & "KH")
        Run(Of frmTH_Tong_hop_chu_T_mot_khach_hang)("ma_tk", "131", "ma_kh", U & "KH")
        Dim r = Report("frmTH_Tong_hop_chu_T_mot_khach_hang")
        ' The 3,000,000 receipt is credited to 131 against 111; Table2 holds the 700,000 opening.
        Assert.Equal(3000000, Sum(r("Table1"), "ps_co", "ma_tk = '111'"))
        Assert.Equal(700000, funcs.CDouble(r("Table2").Rows(0)("du_no_dau"), 0))
    End Sub
    <Fact>
    Public Sub InputVatRegister_ListsTheInvoicesOfTheTemplate()
        Invoice(input:=True)
        Dim hits As DataRow() = VatRegister(Of frmTH_Bang_ke_thue_dau_vao)()
        Assert.Equal(1, hits.Length)
        ' An input invoice debits 1331.
        Assert.Equal("1331", hits(0)("tk_no"))
    End Sub
    <Fact>
    Public Sub SalesJournal_ListsTheEntriesOnTheCreditAccount()
        JanuaryBook()
        ' Credits to 511: 10,000,000 + 5,000,000.
        Dim t As DataTable = Ctl(Of lstListView)(Run(Of frmTH_So_nhat_ky_mua_ban_hang)(Sub(x) x.Get_Set_Param("ma_ct") = "1", "tk_co", "511"), "lst").DataSource
        Assert.Equal(15000000, Sum(t, "tien"))
    End Sub
    <Fact>
    Public Sub NotesTemplate_FillsTheCellsThatNameAColumnAndAccount()
        ' The workbook is named by U so parallel runs don't share a file.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), U & ".xlsx")
        Using zip = IO.Compression.ZipFile.Open(file, IO.Compression.ZipArchiveMode.Create)
            ' A minimal workbook: shared strings "Cash" at index 0 and the placeholder at index 1,
            ' and a sheet whose A1 and B1 point at them.
            For Each part As String() In {({"xl/sharedStrings.xml", "<sst xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main""><si><t>Cash</t></si><si><t>{du_no_cuoi:111}</t></si></sst>"}),
                                          ({"xl/worksheets/sheet1.xml", "<worksheet xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main""><sheetData><row r=""1""><c r=""A1"" t=""s""><v>0</v></c><c r=""B1"" t=""s""><v>1</v></c></row></sheetData></worksheet>"})}
                Using w As New IO.StreamWriter(zip.CreateEntry(part(0)).Open())
                    w.Write(part(1))
                End Using
            Next
        End Using
        Dim data As New DataTable
        data.Columns.Add("ma_tk")
        data.Columns.Add("du_no_cuoi", GetType(Double))
        data.Rows.Add("111", 12000000)
        data.Rows.Add("112", 5)
        ' "{.*}" finds placeholders; the placeholder names column du_no_cuoi and key 111, matched
        ' on ma_tk, so B1 gets 12,000,000; row 112 is not referred to.
        Dim filled As String = Subs.OpenAndReplaceEXCEL(file, data, "{.*}", "ma_tk", "", "")
        Using zip = IO.Compression.ZipFile.OpenRead(filled), r As New IO.StreamReader(zip.GetEntry("xl/worksheets/sheet1.xml").Open())
            Dim sheet As String = r.ReadToEnd()
            Assert.Contains("<c r=""A1"" t=""s""><v>0</v></c>", sheet)
            ' B1 loses t="s" and holds the number itself; A1 keeps its shared-string reference.
            Assert.Contains("<c r=""B1""><v>12000000</v></c>", sheet)
        End Using
        ' Both the template and the filled copy are removed.
        IO.File.Delete(file)
        IO.File.Delete(filled)
    End Sub
End Class
