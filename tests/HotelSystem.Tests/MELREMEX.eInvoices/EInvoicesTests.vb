Imports MELREMEX
Imports System.Net
Imports System.Net.Sockets
Imports MELREMEX.Coms
Imports MELREMEX.Controls
Imports MELREMEX.eInvoices
Imports MELREMEX.erp.Accounting.Reports
Imports HotelSystem.Tests.AccountingReportsTests

''' <summary>
''' E-invoices (MELREMEXerpAccountingReports's list and shared entry points through MELREMEX.eInvoices) against the e-invoice stand-in: a VAT
''' invoice voucher of the MELREMEX database is sent, numbered and written back, adjusted, cancelled and
''' downloaded. Each test writes its own unit (seller); the provider is the parameter common%TVANProvider.
''' </summary>
<Collection("MELREMEX")>
Public Class EInvoicesTests
    Implements IDisposable

    Private Shared ReadOnly Server As EInvoice.EInvoiceServer = StartServer()
    ''' <summary>
    ''' A fresh unit code for each test instance, "E" plus eight hex digits, keeps each test's
    ''' seller, vouchers and invoices apart in the common database.
    ''' </summary>
    Private ReadOnly U As String = "E" & Guid.NewGuid.ToString("N").Substring(0, 8)
    Private ReadOnly cn As SqlConnection = TestDb.Erp()
    Private ReadOnly Msg As New MessageCloser
    Private Shared ReadOnly Day As New Date(2025, 3, 10)

    ''' <summary>The stand-in on a free loopback port; the services' addresses are the settings the program reads.</summary>
    Private Shared Function StartServer() As EInvoice.EInvoiceServer
        ' Port 0 lets the OS choose a free loopback port; the listener is stopped at once so the
        ' EInvoice server can bind that same port.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim url As String = "http://127.0.0.1:" & CType(l.LocalEndpoint, IPEndPoint).Port & "/"
        l.Stop()
        ' The VNPT and Viettel settings must point at the server before any invoice call, and the
        ' field is Shared, so this runs once for the whole class.
        VNPT.PublishServiceUrl = url & "PublishService.asmx"
        VNPT.PortalServiceUrl = url & "PortalService.asmx"
        ViettelAPIHelper.BaseUrl = url
        Return New EInvoice.EInvoiceServer(url)
    End Function

    Public Sub New()
        ' Connects the program's shared adapter, makes U the current unit, then writes the seller
        ' row with U also as its tax code and the e-invoice login columns the provider calls use.
        Assert.True(sqlAdapter.ConnectDatabase(TestDb.ErpConnectionString))
        GlobalParams.madvcs = U
        Exec(cn, "INSERT INTO tblDM_DVCS (madvcs, tendvcs, ms_thue, dia_chi, eInvoice_UserName, eInvoice_Password, eInvoice_AccUserName, eInvoice_AccPassword) VALUES (@a, 'Khach san A', @a, 'Ha Noi', 'hotel', 'secret', 'hotel-admin', 'secret')", U)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' MessageCloser is disposed first, then every open form; ToList copies OpenForms because
        ' disposing a form removes it from that collection.
        Msg.Dispose()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        cn.Dispose()
    End Sub

    ''' <summary>
    ''' Rereads the invoice header after the program has written to it; Rows(0) throws when no
    ''' PH1300 row has that RecID.
    ''' </summary>
    Private Function PH1300(ByVal RecID As Long) As DataRow
        Dim t As New DataTable
        Using da As New SqlDataAdapter("SELECT * FROM PH1300 WHERE RecID = " & RecID, cn)
            da.Fill(t)
        End Using
        Return t.Rows(0)
    End Function

    Private Sub Provider(ByVal p As enumTVANProvider)
        ' Deleting first leaves exactly one provider row, which holds the enum's integer value as
        ' text.
        Exec(cn, "DELETE FROM tblSys_CtlText WHERE idf = 'common%TVANProvider'")
        Exec(cn, "INSERT INTO tblSys_CtlText (idf, caption) VALUES ('common%TVANProvider', @a)", CStr(CInt(p)))
    End Sub

    ''' <summary>A posted sales voucher with its VAT invoice (10 %) and two lines; invoiceTax overrides the invoice's tax.</summary>
    Private Function InvoiceVoucher(Optional ByVal invoiceTax As Double = 150000) As Long
        Dim id As Long = funcs.RndID()
        Exec(cn, "INSERT INTO PH1100 (madvcs, RecID, ma_ct, ngay_ct, so_ct, Release) VALUES (@a, CAST(@b AS bigint), 'PTT', CAST(@c AS timestamp), 'PT01', 1)", U, CStr(id), Day.ToString("yyyy-MM-dd"))
        Exec(cn, "INSERT INTO PH1101 (RecID, tk_no, tk_co, tien) VALUES (CAST(@a AS bigint), '111', '3331', 150000)", CStr(id))
        ' The header carries no so_hd, since the program fills the number in when the e-invoice is
        ' issued; tien_dt 1,500,000 and the default tax 150,000 equal the line sums below.
        Exec(cn, "INSERT INTO PH1300 (RecID, mau_so, so_serial, ngay_hd, tien_dt, tien, pt_thue, tk_no, tk_co, ten_kh1, ms_thue1, dia_chi1, hinh_thuc_thanh_toan, dien_giai) " &
             "VALUES (CAST(@a AS bigint), '01GTKT0/001', 'AA/20E', CAST(@b AS timestamp), 1500000, CAST(@c AS numeric), '10', '111', '3331', 'Cong ty B', '0102030405', 'Hai Phong', 'TM/CK', 'Tien phong')",
             CStr(id), Day.ToString("yyyy-MM-dd"), CStr(invoiceTax))
        ' Each row is code, name, unit, quantity, price, amount, tax, with the amount also used
        ' for tien_dt and tong_tien_truoc_thue: room 2 × 500,000 = 1,000,000 taxed 100,000,
        ' breakfast 5 × 100,000 = 500,000 taxed 50,000, so the lines total 150,000 of tax and a
        ' header tax of 140,000 falls 10,000 short.
        For Each l As String() In {({"P101", "Phong 101", "dem", "2", "500000", "1000000", "100000"}), ({"AN", "An sang", "suat", "5", "100000", "500000", "50000"})}
            Exec(cn, "INSERT INTO PH1301 (RecID, ma_vt, ten_vt, dvt, so_luong, don_gia, tien, tien_dt, tong_tien_truoc_thue, tien_thue) " &
                 "VALUES (CAST(@a AS bigint), @b, @c, @d, CAST(@e AS numeric), CAST(@f AS numeric), CAST(@g AS numeric), CAST(@g AS numeric), CAST(@g AS numeric), CAST(@h AS numeric))",
                 CStr(id), l(0), l(1), l(2), l(3), l(4), l(5), l(6))
        Next
        Return id
    End Function

    <Fact>
    Public Sub VNPT_CreateInvoice_WritesNumberAndTokenBackAndReturnsTheInvoice()
        Provider(enumTVANProvider.VNPT)
        Dim id As Long = InvoiceVoucher()
        Dim file As String = ""
        ' For VNPT the returned bytes are the invoice as UTF-16 HTML.
        Dim html As String = System.Text.Encoding.Unicode.GetString(frmTH_DanhSachHoaDonDienTu.TaoHoaDonVATDienTu(id, TestDb.ErpConnectionString, False, file))
        Dim r As DataRow = PH1300(id)
        ' VNPT numbers are seven digits; the reservation code joins template, serial and the
        ' number as an integer, so "0000012" would appear as 12.
        Assert.Matches("^\d{7}$", CStr(r("so_hd")))
        Assert.Equal(r("so_hd"), r("eInvoice_invoiceNo"))
        Assert.Equal("01GTKT0/001;AA/20E;" & CInt(r("so_hd")), r("eInvoice_reservationCode"))
        Assert.Equal(r("guid").ToString(), r("eInvoice_transactionID"))
        Assert.StartsWith("<html", html)
        Assert.Contains("<td>Phong 101</td>", html)
        Assert.Contains("Cong ty B", html)
    End Sub

    <Fact>
    Public Sub Viettel_CreateInvoice_WritesNumberBackAndDownloadsThePdf()
        Provider(enumTVANProvider.Viettel)
        Dim id As Long = InvoiceVoucher()
        ' The check passes because the header tax, 150,000, equals the sum of the line taxes.
        Assert.True(frmTH_DanhSachHoaDonDienTu.TaoHoaDonVATDienTu_Check(id, TestDb.ErpConnectionString))
        Dim file As String = ""
        Dim pdf As Byte() = frmTH_DanhSachHoaDonDienTu.TaoHoaDonVATDienTu(id, TestDb.ErpConnectionString, False, file)
        Dim r As DataRow = PH1300(id)
        ' A Viettel number is the serial followed by seven digits.
        Assert.Matches("^AA/20E\d{7}$", CStr(r("so_hd")))
        Assert.NotEqual("", CStr(r("eInvoice_reservationCode")))
        Assert.Contains(CStr(r("so_hd")), CStr(r("eInvoice_Response")))
        ' Downloading must give back the same bytes the creation returned; ASCII decoding is
        ' enough to search the PDF's text.
        Dim text As String = System.Text.Encoding.ASCII.GetString(frmTH_DanhSachHoaDonDienTu.LayFilePDFHoaDonVATDienTu(id, TestDb.ErpConnectionString, False, file))
        Assert.Equal(System.Text.Encoding.ASCII.GetString(pdf), text)
        Assert.StartsWith("%PDF-", text)
        Assert.Contains("(So hoa don: " & CStr(r("so_hd")) & ")", text)
        ' The line table pads the room name with spaces before the bar and the unit.
        Assert.Matches("\(Phong 101 +\| dem", text)
    End Sub

    <Fact>
    Public Sub CreateInvoice_TaxDiffersFromLines_IsRefusedAndNothingIsSent()
        Provider(enumTVANProvider.Viettel)
        Dim id As Long = InvoiceVoucher(140000)
        ' With the 10,000 gap the check fails, creation returns Nothing and a message is shown;
        ' the empty reservation code shows the invoice was never numbered.
        Assert.False(frmTH_DanhSachHoaDonDienTu.TaoHoaDonVATDienTu_Check(id, TestDb.ErpConnectionString))
        Assert.Null(frmTH_DanhSachHoaDonDienTu.TaoHoaDonVATDienTu(id, TestDb.ErpConnectionString, False, ""))
        Assert.Contains("Số tiền thuế trên hóa đơn khác với tổng tiền thuế của chi tiết hàng hóa", Msg.Texts)
        Assert.Equal("", funcs.CString(PH1300(id)("eInvoice_reservationCode")))
    End Sub

    ''' <summary>The e-invoice list as the menu opens it: unit and period, OK, then the buttons on the focused invoice.</summary>
    <Fact>
    Public Sub Viettel_List_CreateAdjustAmountAdjustInfoAndCancel()
        Provider(enumTVANProvider.Viettel)
        Dim id As Long = InvoiceVoucher()
        Dim f As New frmTH_DanhSachHoaDonDienTu
        f.Show()
        ' One-day period around the voucher; with chkOnlyEInvoice unchecked the list also shows
        ' vouchers with no e-invoice yet, which this one still is.
        Ctl(Of ctlLookup)(f, "madvcs").Text = U
        Ctl(Of dtpBase)(f, "CTtu_ngay").Value = Day
        Ctl(Of dtpBase)(f, "CTden_ngay").Value = Day
        Ctl(Of CheckBox)(f, "chkOnlyEInvoice").Checked = False
        Ctl(Of Button)(f, "btnOK").PerformClick()
        ' Selects the list item whose Tag row has the voucher's RecID, then clicks the named
        ' button on it; First throws when the voucher is not listed.
        Dim press = Sub(b As String)
                        Ctl(Of ListView)(f, "lstVATDauRa").Items.Cast(Of ListViewItem).First(Function(i) CLng(CType(i.Tag, DataRow)("RecID")) = id).Selected = True
                        Ctl(Of Button)(f, b).PerformClick()
                    End Sub
        press("btnTaoHoaDon")
        Dim first As String = CStr(PH1300(id)("so_hd"))
        Assert.Matches("^AA/20E\d{7}$", first)
        ' Each adjustment is issued under a new number, so so_hd changes after the amount and
        ' again after the information change.
        press("btnSuaTienHang")
        Dim adjusted As String = CStr(PH1300(id)("so_hd"))
        Assert.NotEqual(first, adjusted)
        press("btnSuaThongTin")
        Dim info As String = CStr(PH1300(id)("so_hd"))
        Assert.NotEqual(adjusted, info)
        ' The stored response holds one reservation code for each issue: creation, amount
        ' adjustment and information adjustment.
        Assert.Equal(3, System.Text.RegularExpressions.Regex.Matches(CStr(PH1300(id)("eInvoice_Response")), "reservationCode").Count)
        press("btnHuyHoaDonDienTu")
        Assert.Equal(1, CInt(PH1300(id)("eInvoice_IsCancel")))
        ' A second cancel on the same invoice only shows a message.
        press("btnHuyHoaDonDienTu")
        Assert.Contains(Msg.Texts, Function(m) m.Contains("already cancelled"))
    End Sub
End Class
