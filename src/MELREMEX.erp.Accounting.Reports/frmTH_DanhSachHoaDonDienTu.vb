Option Compare Text
Imports MELREMEX.Coms

Public Class frmTH_DanhSachHoaDonDienTu
    ''' <summary>
    ''' These credentials are Shared, so every form instance and the static entry points
    ''' TaoHoaDonVATDienTu and LayFilePDFHoaDonVATDienTu read the same values. LoadTVANSettings is
    ''' the only method that writes them. The Viettel calls log in with the combined "user:password"
    ''' string, and the VNPT calls use the four separate values. The combined string and the VNPT
    ''' user name and password both come from the eInvoice_UserName and eInvoice_Password columns.
    ''' </summary>
    Private Shared Viettel_EInvoiceUserNamePassword$, VNPTUserName$, VNPTPassword$, VNPT_AccUserName$, VNPT_AccPassword$
    ''' <summary>
    ''' Biến toàn cục chứa nhà cung cấp dịch vụ hóa đơn điện tử
    ''' </summary>
    Public Shared TVANProvider As enumTVANProvider

    ''' <summary>
    ''' Runs when the form opens. It stores the provider setting in the shared TVANProvider, which
    ''' the button handlers below branch on, and loads credentials from the dtr_DVCS unit row.
    ''' </summary>
    Private Sub frmTH_DanhSachHoaDonDienTu_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' Val reads the leading number of the stored text, so a blank or non-numeric setting
            ' becomes 0. The prompt text passed here lists which number belongs to which provider.
            TVANProvider = Val(Get_Parameter("common%TVANProvider", , , True, True, "Khai báo nhà cung cấp TVAN: 0. VNPT   1. Viettel   2. Thai Sơn   3. SoftDreams    4. NextSoft"))

            ' When dtr_DVCS is Nothing, LoadTVANSettings changes nothing, and the shared
            ' credentials keep whatever an earlier call stored.
            LoadTVANSettings(dtr_DVCS) 'load cấu hình
        Catch ex As Exception
            ' A failure here is only logged and the form still opens, with TVANProvider and the
            ' credentials possibly never set.
            LogDefect(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Called from TaoHoaDonVATDienTu before a create request, for callers that never opened this
    ''' form. It reloads only while the combined Viettel string is blank. LoadTVANSettings always
    ''' puts ":" between user and password, so after any earlier load, even for a different unit,
    ''' the string is non-blank and the cached credentials are reused. Its caller does not read the
    ''' Boolean result.
    ''' </summary>
    Private Shared Function CheckAndLoadTVANSettings(ByVal RecID As Long) As Boolean
        Try
            If String.IsNullOrWhiteSpace(Viettel_EInvoiceUserNamePassword) Then
                ' MELREMEX_VIEW_TH00 supplies the document's unit code for this RecID, joined to
                ' tblDM_DVCS. The credentials therefore belong to the unit that owns the document,
                ' and top 1 keeps a single row if the view returns several for one RecID.
                Dim dtrMadvcs As DataRow = sqlAdapter.sqlClientQueryReturnDataRow($"SELECT top 1 b.* FROM [dbo].[MELREMEX_VIEW_TH00] a inner join [dbo].[tblDM_DVCS] b on a.madvcs=b.madvcs where a.RecID={RecID}", , True)
                LoadTVANSettings(dtrMadvcs)
            End If
        Catch ex As Exception
            ' Errors are logged, not thrown, so TaoHoaDonVATDienTu goes on with whatever
            ' credentials were already cached.
            LogDefect(ex)
        End Try
    End Function
    ''' <summary>
    ''' Copies the four credential columns of a unit row into the shared fields and builds the
    ''' combined Viettel string from the first two. For example, user "a" and password "b" give
    ''' "a:b", and two blank columns still give ":". If an exception occurs, such as an absent
    ''' column, the empty handler swallows it, and fields assigned before the failing line keep
    ''' their new values.
    ''' </summary>
    Private Shared Sub LoadTVANSettings(ByVal dtrMadvcs_ As DataRow)
        Try
            ' A Nothing row leaves every shared field as it was.
            If Not dtrMadvcs_ Is Nothing Then
                VNPTUserName = CString(dtrMadvcs_("eInvoice_UserName"))
                VNPTPassword = CString(dtrMadvcs_("eInvoice_Password"))
                VNPT_AccUserName = CString(dtrMadvcs_("eInvoice_AccUserName"))
                VNPT_AccPassword = CString(dtrMadvcs_("eInvoice_AccPassword"))
                Viettel_EInvoiceUserNamePassword = VNPTUserName & ":" & VNPTPassword
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds one SQL template for both tax tables, loads the output list (accounts 333) and the
    ''' input list (accounts 133) from it, then switches to the result tab.
    ''' </summary>
    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try
            ' {0} is a String.Format placeholder that is filled later with the account prefix, so
            ' one template serves both lists. Dates are written as yyyyMMdd in the invariant
            ' culture, so the text does not depend on the user's regional settings. Both date
            ' bounds are inclusive.
            Dim tr$ = "select * from [dbo].[MELREMEX_VIEW_PH1300] where ((tk_no like N'{0}%') or (tk_co like N'{0}%')) and ngay_hd >='" + CTtu_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) + "' and ngay_hd <='" + CTden_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) + "'"
            ' The typed account is added on top of the 333/133 prefix. For example, ma_tk "3331"
            ' keeps in the input list only rows where one side starts with 133 and one side starts
            ' with 3331.
            If ma_tk.Text <> "" Then
                tr &= " and ((tk_no like N'" & ma_tk.NText & "%') or (tk_co like N'" & ma_tk.NText & "%'))"
            End If
            ' The tax rate is matched as exact text, not as a range or prefix.
            If pt_thue.Text <> "" Then
                tr &= " and (pt_thue=N'" & pt_thue.NText & "') "
            End If
            ' Keeps only documents that already have an electronic invoice. A non-empty
            ' reservation code is the marker this form uses everywhere for an issued invoice.
            If Me.chkOnlyEInvoice.Checked Then
                tr &= " and (eInvoice_reservationCode <>'') "
            End If
            ' The customer, promotion and project filters compare exact codes, unlike the prefix
            ' match used for accounts.
            If HDma_kh.Text <> "" Then
                tr &= " and (ma_kh=N'" & HDma_kh.NText & "') "
            End If
            If HDma_km.Text <> "" Then
                tr &= " and (ma_km=N'" & HDma_km.NText & "') "
            End If
            If HDma_vv.Text <> "" Then
                tr &= " and (ma_vv=N'" & HDma_vv.NText & "') "
            End If
            If HDma_nhom_kh.Text <> "" Then
                ' The customer-group filter reads the global temporary table ##Gen_Groups1s
                ' instead of the typed text. The group code itself goes separately to GenGroup at
                ' both load calls below.
                tr &= " and (ma_kh in (select ma_so from ##Gen_Groups1s)) "
            End If
            ' The filtered rows become b and are joined on RecID to the distinct document headers
            ' of the current unit, which adds voucher code, number, date, unit, currency, Release
            ' and ModuleName. Release.Value is spliced in as raw SQL right after the unit
            ' condition, so its text must be empty or a valid continuation of that WHERE clause.
            tr = "select b.*,c.ma_ct, c.so_ct, c.ngay_ct,c.madvcs,c.ma_nt,c.Release,c.ModuleName from (" & tr & ") as b " _
                & "inner join (select distinct RecID, ma_ct, so_ct, ngay_ct, madvcs, Release, ModuleName,ma_nt from MELREMEX_VIEW_TH00 where madvcs=N'" & madvcs.NText & "'" & Release.Value & " ) c on b.recid = c.recid"
            Dim _TraThue, _TraThue133 As String
            'load bảng thuế đầu ra
            Dim sSQL$ = String.Format(tr, "333")
            ' GenGroup receives the finished output-tax query plus the customer-group code. Its
            ' return value is what refreshLst uses as the list source.
            _TraThue = sqlAdapter.GenGroup(sSQL, HDma_nhom_kh.NText, 1)
            ' Both lists use the same listing configuration key, so they share one column layout.
            lstVATDauRa.refreshLst(_TraThue, "idf='frmTH_Bang_ke_thue_Vao_Ra%lst'")

            'load bảng thuế đầu vào
            sSQL = String.Format(tr, "133")
            ' The input-tax list reuses the same template, formatted with "133" instead of "333".
            _TraThue133 = sqlAdapter.GenGroup(sSQL, HDma_nhom_kh.NText, 1)

            lstVATDauVao.refreshLst(_TraThue133, "idf='frmTH_Bang_ke_thue_Vao_Ra%lst'")

            ' Switches to the second tab page (index 1), where the two lists are shown.
            tbc.SelectedIndex = 1
        Catch ex As Exception
            LogDefect(ex, "")
        End Try
    End Sub


    ''' <summary>
    ''' F7 prints the output-tax list. The report gets the list's current DataSource, the date
    ''' range, the parameters from the controls on TabPage1, and the Release choice as both number
    ''' and text, in that order.
    ''' </summary>
    Private Sub lstVATDauRa_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lstVATDauRa.KeyDown
        If e.KeyCode = Keys.F7 Then
            Dim rpt As New MELREMEX.erp.Reports.frmReport
            rpt.AddTable(lstVATDauRa.DataSource)

            rpt.set_addParam("tu_ngay", CTtu_ngay.Value)
            rpt.set_addParam("den_ngay", CTden_ngay.Value)
            rpt.InitParamsControl(TabPage1)

            rpt.set_addParam("ReleaseInt", Release.ValueInt)
            rpt.set_addParam("ReleaseText", Release.ValueText)

            ' The report is opened under the form name plus "_DauRa", so the output and input
            ' lists can use different layouts.
            rpt.Show(Me.Name & "_DauRa")
        End If
    End Sub
    ''' <summary>
    ''' Works the same as the output-list F7 handler, but prints the input-tax list under the form
    ''' name plus "_DauVao".
    ''' </summary>
    Private Sub lstVATDauVao_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lstVATDauVao.KeyDown
        If e.KeyCode = Keys.F7 Then
            Dim rpt As New MELREMEX.erp.Reports.frmReport
            rpt.AddTable(lstVATDauVao.DataSource)

            rpt.set_addParam("tu_ngay", CTtu_ngay.Value)
            rpt.set_addParam("den_ngay", CTden_ngay.Value)
            rpt.InitParamsControl(TabPage1)

            rpt.set_addParam("ReleaseInt", Release.ValueInt)
            rpt.set_addParam("ReleaseText", Release.ValueText)

            rpt.Show(Me.Name & "_DauVao")
        End If
    End Sub

    ''' <summary>
    ''' Kiểm tra điều kiện tạo hóa đơn VAT điện tử
    ''' </summary>
    ''' <param name="RecID">Id chứng từ</param>
    ''' <param name="DatabaseConnection">Database kết nối. Giá trị rỗng hoặc nothing nếu không muốn thay đổi kết nối dang sử dụng</param>
    Public Shared Function TaoHoaDonVATDienTu_Check(RecID As Int64, DatabaseConnection As String) As Boolean
        ' Validates a document before any provider call. The rules run in order: template, serial,
        ' detail rows, pre-tax total, tax total. The first one that fails shows its own message
        ' box and returns False.
        Try
            ' When the shared adapter is already open, DatabaseConnection is ignored. Otherwise a
            ' failed connect returns False without any message.
            If sqlAdapter.ConnectionState <> ConnectionState.Open Then
                If Not sqlAdapter.ConnectDatabase(DatabaseConnection) Then Return False
            End If
            ' The header row comes from MELREMEX_VIEW_PH1300 through GetPh1300; the detail lines
            ' are read directly from the PH1301 table.
            Dim dtrPH1300 As DataRow = GetPh1300(RecID)
            If Not dtrPH1300 Is Nothing Then
                If String.IsNullOrWhiteSpace(dtrPH1300.ExString("mau_so")) Then
                    MsgBox("Bạn phải nhập mẫu hóa đơn trước khi tạo hóa đơn VAT")
                    Return False
                End If
                If String.IsNullOrWhiteSpace(dtrPH1300.ExString("so_serial")) Then
                    MsgBox("Bạn phải nhập số serial (ký hiệu hóa đơn) trước khi tạo hóa đơn VAT")
                    Return False
                End If
                Dim dtPH1301 As DataTable = sqlAdapter.sqlClientQueryDttbl($"SELECT * FROM [dbo].[PH1301] where RecID={RecID}", True)
                If dtPH1301 Is Nothing OrElse dtPH1301.Rows.Count = 0 Then
                    MsgBox("Không tìm thấy chi tiết hàng hóa để tạo hóa đơn VAT")
                    Return False
                End If
                ' The detail total must equal the header exactly, compared as Double with no
                ' tolerance. Lines of 100000 and 50000 pass against a tien_dt of 150000, while a
                ' header of 150000.5 fails.
                Dim dbl As Double = CDouble(dtPH1301.Compute("Sum(tong_tien_truoc_thue)", ""), 0)
                If dbl <> dtrPH1300.ExDouble("tien_dt", 0) Then
                    MsgBox("Số tiền chưa tính thuế trên hóa đơn khác với tổng tiền của chi tiết hàng hóa")
                    Return False
                End If
                ' The same rule applies to tax: detail tien_thue values of 10000 and 5000 must add
                ' up exactly to a header tien of 15000.
                dbl = CDouble(dtPH1301.Compute("Sum(tien_thue)", ""), 0)
                If dbl <> dtrPH1300.ExDouble("tien", 0) Then
                    MsgBox("Số tiền thuế trên hóa đơn khác với tổng tiền thuế của chi tiết hàng hóa")
                    Return False
                End If
            Else
                MsgBox("Không tìm thấy thông tin để tạo hóa đơn VAT")
                Return False
            End If
        Catch ex As Exception
            ' Exceptions go back to the caller instead of being logged, unlike in the button
            ' handlers of the form.
            Throw ex
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Tạo hóa đơn VAT điện tử
    ''' </summary>
    ''' <param name="RecID">Id chứng từ</param> 
    ''' <param name="DatabaseConnection">Database kết nối. Giá trị rỗng hoặc nothing nếu không muốn thay đổi kết nối dang sử dụng</param>
    ''' <param name="SaveToFileInform">True= Hiển thị dialog cho người dùng chọn tên file + vị trí lưu file</param>
    ''' <param name="SavedToFileName">Ra: Ghi tên file sau khi có thao tác lưu hoặc đã tạo hóa đơn rồi</param> 
    ''' <returns>Mảng byte chứa dữ liệu file hóa đơn điện tử PDF</returns>
    Public Shared Function TaoHoaDonVATDienTu(ByVal RecID As Int64, ByVal DatabaseConnection As String, SaveToFileInform As Boolean, ByRef SavedToFileName As String) As Byte()
        ' Public entry for other modules. It connects if needed, reads the provider from the
        ' database, validates, loads the document unit's credentials, creates the invoice with the
        ' matching provider, and then fetches its file. It returns Nothing when the header is
        ' absent, the check fails, creation fails, or the provider is neither Viettel nor VNPT.
        Try
            If sqlAdapter.ConnectionState <> ConnectionState.Open Then
                If Not sqlAdapter.ConnectDatabase(DatabaseConnection) Then Return Nothing
            End If
            ' The provider is read from the stored setting rather than the shared TVANProvider
            ' field, so this path works even if the form was never loaded.
            Dim provider As enumTVANProvider = GetTVANProvider()
            Dim dtrPH1300 As DataRow = GetPh1300(RecID)
            If Not dtrPH1300 Is Nothing Then
                ' TaoHoaDonVATDienTu_Check connects and re-reads the header on its own. Its
                ' message boxes are the only feedback when validation fails.
                If TaoHoaDonVATDienTu_Check(RecID, DatabaseConnection) Then
                    CheckAndLoadTVANSettings(RecID)
                    If provider = enumTVANProvider.Viettel Then
                        ' The create helpers also return True when the document already has a
                        ' reservation code, so an invoice that was already issued goes straight to
                        ' the file download.
                        If btnTaoHoaDon_Viettel(dtrPH1300) Then
                            Return LayFilePDFHoaDonVATDienTu(RecID, DatabaseConnection, SaveToFileInform, SavedToFileName)
                        End If
                    ElseIf provider = enumTVANProvider.VNPT Then
                        ' The VNPT path ends in the same download call, but
                        ' LayFilePDFHoaDonVATDienTu returns HTML bytes for this provider, not a
                        ' PDF.
                        If btnTaoHoaDon_VNPT(dtrPH1300) Then
                            Return LayFilePDFHoaDonVATDienTu(RecID, DatabaseConnection, SaveToFileInform, SavedToFileName)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Reads the same setting key that Get_Parameter uses when the form loads, taking the caption
    ''' straight from tblSys_CtlText. Val turns the caption's leading digits into the enum value,
    ''' and a blank caption gives 0.
    ''' </summary>
    Private Shared Function GetTVANProvider() As enumTVANProvider
        Return Val(sqlAdapter.sqlClientExecScalar("SELECT [caption] FROM [dbo].[tblSys_CtlText] where idf='common%TVANProvider'", True))
    End Function
    ''' <summary>
    ''' Returns one header row from MELREMEX_VIEW_PH1300 by RecID. Every caller in this class checks
    ''' it for Nothing before use.
    ''' </summary>
    Private Shared Function GetPh1300(RecID As Int64) As DataRow
        Return sqlAdapter.sqlClientQueryReturnDataRow($"select * from [dbo].[MELREMEX_VIEW_PH1300] where RecID={RecID}", , True)
    End Function
    ''' <summary>
    ''' Lấy file hóa đơn VAT điện tử
    ''' </summary>
    ''' <param name="RecID">Id chứng từ</param> 
    ''' <param name="DatabaseConnection">Database kết nối. Giá trị rỗng hoặc nothing nếu không muốn thay đổi kết nối dang sử dụng</param>
    ''' <param name="SaveToFileInform">True= Hiển thị dialog cho người dùng chọn tên file + vị trí lưu file</param>
    ''' <param name="SavedToFileName">Ra: Ghi tên file sau khi có thao tác lưu hoặc đã tạo hóa đơn rồi</param> 
    ''' <returns>Mảng byte chứa dữ liệu file hóa đơn điện tử PDF</returns>
    Public Shared Function LayFilePDFHoaDonVATDienTu(RecID As Int64, DatabaseConnection As String, SaveToFileInform As Boolean, ByRef SavedToFileName As String) As Byte()
        ' Downloads the file of an invoice that is already issued, branching on the provider read
        ' from the database. It does not load credentials itself, so it relies on values cached by
        ' the form load or by TaoHoaDonVATDienTu.
        Try
            If sqlAdapter.ConnectionState <> ConnectionState.Open Then
                If Not sqlAdapter.ConnectDatabase(DatabaseConnection) Then Return Nothing
            End If
            Dim provider As enumTVANProvider = GetTVANProvider()
            Dim dtrPH1300 As DataRow = GetPh1300(RecID)
            If Not dtrPH1300 Is Nothing Then
                If provider = enumTVANProvider.Viettel Then
                    ' The Viettel helper returns PDF bytes, while the VNPT helper returns HTML
                    ' text encoded as UTF-16. Callers therefore get a different format depending
                    ' on the provider setting.
                    Return btnTaiFilePDF_Viettel(dtrPH1300, SaveToFileInform, SavedToFileName)
                ElseIf provider = enumTVANProvider.VNPT Then
                    Return btnTaiFilePDF_VNPT(dtrPH1300, SaveToFileInform, SavedToFileName)
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Tạo hóa đơn
    ''' </summary>
    Private Sub btnTaoHoaDon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaoHoaDon.Click
        ' Issues an invoice for the focused row of the output-tax list, using the provider chosen
        ' at form load. The list is refreshed only when the helper reports success, which includes
        ' a row that was already issued.
        Try
            Dim iSQL As Boolean = False
            If TVANProvider = enumTVANProvider.Viettel Then
                iSQL = btnTaoHoaDon_Viettel(lstVATDauRa.DatarowFocused(True))
            ElseIf TVANProvider = enumTVANProvider.VNPT Then
                iSQL = btnTaoHoaDon_VNPT(lstVATDauRa.DatarowFocused(True))
            End If
            If iSQL Then
                lstVATDauRa.refreshLst()
            End If

        Catch ex As Exception
            LogDefect(ex, "")
        End Try
    End Sub

    Private Sub btnSuaTienHang_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuaTienHang.Click
        ' The money adjustment of an issued invoice is sent only through the Viettel helper, which
        ' itself reads the focused output row.
        Try
            If TVANProvider = enumTVANProvider.Viettel Then
                btnSuaTienHang_Viettel()
            ElseIf TVANProvider = enumTVANProvider.VNPT Then
            End If
        Catch ex As Exception
            LogDefect(ex, "")
        End Try
    End Sub
    Private Sub btnSuaThongTin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuaThongTin.Click
        ' The information adjustment is also sent only through the Viettel helper, which works on
        ' the focused output row.
        Try
            If TVANProvider = enumTVANProvider.Viettel Then
                btnSuaThongTin_Viettel()
            ElseIf TVANProvider = enumTVANProvider.VNPT Then
            End If
        Catch ex As Exception
            LogDefect(ex, "")
        End Try
    End Sub

    Private Sub btnTaiFilePDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaiFilePDF.Click
        Try
            Dim filename$ = String.Empty
            ' The download passes String.Empty as the connection, so it depends on the adapter
            ' already being open. filename is filled only when the user confirms the save dialog.
            Dim byxData() As Byte = LayFilePDFHoaDonVATDienTu(lstVATDauRa.DatarowFocused(True).ExLong("RecID", 0), String.Empty, True, filename)
            ' The viewer opens only for a saved file. A cancelled dialog or a failed download
            ' leaves filename empty, and nothing is shown.
            If Not String.IsNullOrWhiteSpace(filename) Then
                Dim docViewer As New frmEinvoice_htmlViewer
                docViewer.frmEinvoice_htmlViewer_Load(filename)
            End If

        Catch ex As Exception
            LogDefect(ex, "")
        End Try
    End Sub
    Private Sub btnSyncDanhSachHoaDon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSyncDanhSachHoaDon.Click
        Try
            If TVANProvider = enumTVANProvider.Viettel Then
            ElseIf TVANProvider = enumTVANProvider.VNPT Then
            End If

        Catch ex As Exception
            LogDefect(ex, "")
        End Try
    End Sub
    Private Sub btnHuyHoaDonDienTu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHuyHoaDonDienTu.Click
        Try
            ' Cancellation is sent only through the Viettel helper, for the focused output row.
            If TVANProvider = enumTVANProvider.Viettel Then
                btnHuyHoaDonDienTu_Viettel()
            ElseIf TVANProvider = enumTVANProvider.VNPT Then
            End If

        Catch ex As Exception
            LogDefect(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Fills thongtinhoadon.itemInfo for the Viettel request. It adds one item per PH1301 detail
    ''' row, or a single item built from the header when the document has no detail rows. Its checks
    ''' throw, so the caller's Catch logs the problem and the invoice is never sent.
    ''' </summary>
    Private Shared Sub LoadChiTietVAT(ByVal dtrPH1300 As DataRow, thongtinhoadon As eInvoices.ThongTinHoaDon)
        Dim dtchitiet As DataTable = sqlAdapter.sqlClientQueryDttbl($"SELECT * FROM [dbo].[PH1301] where RecID={CInt64(dtrPH1300("RecID"))}", True)
        If Not dtchitiet Is Nothing AndAlso dtchitiet.Rows.Count > 0 Then
            If Not dtchitiet Is Nothing AndAlso dtchitiet.Rows.Count > 0 Then
                ' Uses funcs.GetSum instead of DataTable.Compute, but applies the same exact
                ' comparisons as TaoHoaDonVATDienTu_Check: tong_tien_truoc_thue against tien_dt,
                ' and tien_thue against tien.
                Dim dbl As Double = funcs.GetSum(dtchitiet, "tong_tien_truoc_thue", "")
                If dbl <> dtrPH1300.ExDouble("tien_dt", 0) Then
                    Dim s1$ = "Tổng tiền trước thuế không bằng với tiền doanh thu trong chi tiết hàng hóa."
                    MsgBox(s1)
                    ' Throwing right after the message box stops the whole request build. The
                    ' calling helper catches the exception, logs it and returns False.
                    Throw New Exception(s1)
                End If
                dbl = funcs.GetSum(dtchitiet, "tien_thue", "")
                If dbl <> dtrPH1300.ExDouble("tien", 0) Then
                    Dim s2$ = "Tiền thuế không bằng với tổng tiền thuế trong chi tiết hàng hóa."
                    MsgBox(s2)
                    Throw New Exception(s2)
                End If
            End If
            ' Line numbers start at 1 and follow the row order returned by the query.
            Dim currenrow% = 0
            For Each rows As DataRow In dtchitiet.Rows
                Dim iteminfoaitem As New eInvoices.Iteminfo
                currenrow += 1

                iteminfoaitem.lineNumber = currenrow
                iteminfoaitem.itemCode = CString(rows("ma_vt"))
                iteminfoaitem.itemName = CString(rows("ten_vt"))
                iteminfoaitem.unitName = CString(rows("dvt"))
                iteminfoaitem.quantity = CDouble(rows("so_luong"), 0)
                iteminfoaitem.unitPrice = CDouble(rows("don_gia"), 0)
                ' The item's pre-tax amount comes from the detail column tien, while the check
                ' above sums tong_tien_truoc_thue. This code does not tie the two columns to each
                ' other.
                iteminfoaitem.itemTotalAmountWithoutTax = CDouble(rows("tien"), 0)
                iteminfoaitem.taxPercentage = CDouble(dtrPH1300("pt_thue"), 0)
                ' Each item's tax is recomputed from the header rate instead of read from the
                ' detail's tien_thue. For example, 200000 at pt_thue 10 gives 200000 * 10 / 100 =
                ' 20000, and every item uses the header's rate.
                iteminfoaitem.taxAmount = iteminfoaitem.itemTotalAmountWithoutTax * CDouble(dtrPH1300("pt_thue"), 0) / 100
                thongtinhoadon.itemInfo.Add(iteminfoaitem)
            Next
        Else
            Dim iteminfoaitem As New eInvoices.Iteminfo
            iteminfoaitem.lineNumber = 1
            iteminfoaitem.itemCode = CString(dtrPH1300("ma_vt"))
            iteminfoaitem.itemName = If(CString(dtrPH1300("ten_hh_dv")) = "", CString(dtrPH1300("ten_vt")), CString(dtrPH1300("ten_hh_dv")))
            iteminfoaitem.unitName = If(CString(dtrPH1300("dvt")) = "", CString(dtrPH1300("dvt1")), CString(dtrPH1300("dvt")))
            iteminfoaitem.quantity = CDouble(dtrPH1300("so_luong"), 0)
            iteminfoaitem.unitPrice = CDouble(dtrPH1300("don_gia"), 0)
            iteminfoaitem.itemTotalAmountWithoutTax = CDouble(dtrPH1300("tien_dt"), 0)
            iteminfoaitem.taxPercentage = CDouble(dtrPH1300("pt_thue"), 0)
            iteminfoaitem.taxAmount = CDouble(dtrPH1300("tien"), 0)
            thongtinhoadon.itemInfo.Add(iteminfoaitem)
        End If
    End Sub

    ''' <summary>
    ''' Creates a new Viettel invoice for one header row. It returns True on success or when the row
    ''' already has a reservation code. Every other outcome shows a message and returns False, and
    ''' exceptions are logged and also end in False.
    ''' </summary>
    Private Shared Function btnTaoHoaDon_Viettel(selectedPH1300Row As DataRow) As Boolean
        Try
            If Not selectedPH1300Row Is Nothing Then
                Dim eInvoice_reservationCode = CString(selectedPH1300Row("eInvoice_reservationCode"))
                ' A blank reservation code is the only sign in this code that the row has no
                ' invoice yet, and it is what stops a second click from sending another create
                ' request.
                If String.IsNullOrWhiteSpace(eInvoice_reservationCode) Then
                    'tạo mới
                    Dim ThongTinHoaDon As New eInvoices.ThongTinHoaDon

                    ThongTinHoaDon.generalInvoiceInfo = New eInvoices.Generalinvoiceinfo
                    ' The row's eInvoice_Guid column is sent as the transaction id of the request.
                    ThongTinHoaDon.generalInvoiceInfo.transactionUuid = ExGuid(selectedPH1300Row, "eInvoice_Guid").ToString
                    ThongTinHoaDon.generalInvoiceInfo.templateCode = CString(selectedPH1300Row("mau_so")) 'mẫu số hóa đơn
                    ' The invoice type is the first six characters of the template code when the
                    ' code is longer than five. For example, "ABCDEFG/1" gives "ABCDEF", while a
                    ' shorter code such as "ABCD" is used whole. A six-character code passes
                    ' through Substring(0, 6) and also stays whole.
                    ThongTinHoaDon.generalInvoiceInfo.invoiceType = If(ThongTinHoaDon.generalInvoiceInfo.templateCode.Length > 5, ThongTinHoaDon.generalInvoiceInfo.templateCode.Substring(0, 6), ThongTinHoaDon.generalInvoiceInfo.templateCode)

                    ThongTinHoaDon.generalInvoiceInfo.invoiceSeries = CString(selectedPH1300Row("so_serial")) 'ký hiệu hóa đơn
                    ' Converts the stored date to milliseconds since 1970-01-01, without any
                    ' time-zone conversion. One day after that epoch gives 86400000.
                    ThongTinHoaDon.generalInvoiceInfo.invoiceIssuedDate = CInt64(CDate(selectedPH1300Row("ngay_hd")).Subtract(New Date(1970, 1, 1)).TotalMilliseconds)
                    ThongTinHoaDon.generalInvoiceInfo.currencyCode = CString(selectedPH1300Row("ma_nt"))
                    ThongTinHoaDon.generalInvoiceInfo.adjustmentType = eInvoices.enumTrangThaiDieuChinhHoaDon.HoaDonGoc
                    ThongTinHoaDon.generalInvoiceInfo.invoiceNo = CString(selectedPH1300Row("so_hd"))
                    ThongTinHoaDon.generalInvoiceInfo.paymentStatus = True
                    ThongTinHoaDon.generalInvoiceInfo.paymentType = CString(selectedPH1300Row("hinh_thuc_thanh_toan")) ' hình thức thanh toán
                    ThongTinHoaDon.generalInvoiceInfo.paymentTypeName = ThongTinHoaDon.generalInvoiceInfo.paymentType ' hình thức thanh toán
                    ' Payment status and the buyer's right to receive the invoice are always sent
                    ' as True. The buyer id fields are cleared here and copied into buyerInfo
                    ' below.
                    ThongTinHoaDon.generalInvoiceInfo.cusGetInvoiceRight = True
                    ThongTinHoaDon.generalInvoiceInfo.buyerIdNo = Nothing
                    ThongTinHoaDon.generalInvoiceInfo.buyerIdType = Nothing

                    ThongTinHoaDon.buyerInfo = New eInvoices.Buyerinfo
                    ' Buyer name, tax code and address each use the main column and fall back to
                    ' the matching column ending in 1 when the main one is empty.
                    ThongTinHoaDon.buyerInfo.buyerName = If(CString(selectedPH1300Row("ten_kh")) = "", CString(selectedPH1300Row("ten_kh1")), CString(selectedPH1300Row("ten_kh")))
                    ThongTinHoaDon.buyerInfo.buyerLegalName = If(CString(selectedPH1300Row("ten_kh")) = "", CString(selectedPH1300Row("ten_kh1")), CString(selectedPH1300Row("ten_kh")))
                    ThongTinHoaDon.buyerInfo.buyerTaxCode = If(CString(selectedPH1300Row("ms_thue")) = "", CString(selectedPH1300Row("ms_thue1")), CString(selectedPH1300Row("ms_thue")))
                    ThongTinHoaDon.buyerInfo.buyerAddressLine = If(CString(selectedPH1300Row("dia_chi")) = "", CString(selectedPH1300Row("dia_chi1")), CString(selectedPH1300Row("dia_chi")))
                    ThongTinHoaDon.buyerInfo.buyerIdType = ThongTinHoaDon.generalInvoiceInfo.buyerIdType
                    ThongTinHoaDon.buyerInfo.buyerIdNo = ThongTinHoaDon.generalInvoiceInfo.buyerIdNo
                    ThongTinHoaDon.sellerInfo = New eInvoices.Sellerinfo
                    'dữ liệu bên bán
                    ThongTinHoaDon.sellerInfo.sellerLegalName = CString(dtr_DVCS("tendvcs")) 'tên đơn vị cơ sở
                    ThongTinHoaDon.sellerInfo.sellerTaxCode = CString(dtr_DVCS("ms_thue")) 'mã số thuế
                    ThongTinHoaDon.sellerInfo.sellerAddressLine = CString(dtr_DVCS("dia_chi")) 'địa chỉ
                    'dữ liệu thanh toán
                    Dim payment1 As New eInvoices.Payment
                    ' The payment method is sent twice: in generalInvoiceInfo above and as the
                    ' only entry of the payments array here.
                    payment1.paymentMethodName = CString(selectedPH1300Row("hinh_thuc_thanh_toan")) 'hình thức thanh toán
                    ThongTinHoaDon.payments = New eInvoices.Payment() {payment1}
                    'chi tiết hàng hóa
                    LoadChiTietVAT(selectedPH1300Row, ThongTinHoaDon)
                    'dữ liệu tổng tiền
                    ThongTinHoaDon.summarizeInfo = New eInvoices.Summarizeinfo
                    ' The totals come from the header, not from the items built above.
                    ' totalAmountWithTax = tien + tien_dt, so 100000 of tax plus 1000000 pre-tax
                    ' gives 1100000.
                    ThongTinHoaDon.summarizeInfo.sumOfTotalLineAmountWithoutTax = CDouble(selectedPH1300Row("tien_dt"), 0)
                    ThongTinHoaDon.summarizeInfo.totalAmountWithoutTax = CDouble(selectedPH1300Row("tien_dt"), 0)
                    ThongTinHoaDon.summarizeInfo.totalTaxAmount = CDouble(selectedPH1300Row("tien"), 0)
                    ThongTinHoaDon.summarizeInfo.totalAmountWithTax = CDouble(selectedPH1300Row("tien"), 0) + CDouble(selectedPH1300Row("tien_dt"), 0)
                    ThongTinHoaDon.summarizeInfo.taxPercentage = CDouble(selectedPH1300Row("pt_thue"), 0)
                    ' Both adjustment methods below call the same helper; here adjustmentType is
                    ' HoaDonGoc.
                    Dim res As eInvoices.Response = eInvoices.ViettelAPIHelper.LapMoi_DieuChinhHoaDon_DauRa(ThongTinHoaDon, Viettel_EInvoiceUserNamePassword)
                    If (res Is Nothing) Then
                        MsgBox("Không gửi được yêu cầu tạo hóa đơn điện tử.")
                        Return False
                    ElseIf (Not String.IsNullOrEmpty(res.errorCode)) Then
                        MsgBox($"Đã xảy ra lỗi khi tạo hóa đơn điện tử: {res.errorCode}-{res.description}")
                        Return False
                    Else
                        'lưu vào cơ sở dữ liệu
                        Dim strUpdate As String = $"Update PH1300 set eInvoice_CreateDate=getdate(),so_hd=N'{CString(res.result.invoiceNo, True)}',eInvoice_invoiceNo=N'{CString(res.result.invoiceNo, True)}',eInvoice_reservationCode=N'{CString(res.result.reservationCode, True)}', eInvoice_transactionID=N'{CString(res.result.transactionID, True)}',eInvoice_Response=N'{CString(jSonToString(res), True)}' where ID={CDouble(selectedPH1300Row("ID"), 0)}"
                        If sqlAdapter.sqlClientQuery(strUpdate, True, True) Then
                            MsgBox("Hóa đơn điện tử đã được tạo thành công với số hóa đơn là: " + res.result.invoiceNo)
                            ' The in-memory row gets the same values, so the grid shows the new
                            ' invoice without a reload.
                            selectedPH1300Row("so_hd") = res.result.invoiceNo
                            selectedPH1300Row("eInvoice_invoiceNo") = res.result.invoiceNo
                            selectedPH1300Row("eInvoice_reservationCode") = res.result.reservationCode
                            selectedPH1300Row("eInvoice_transactionID") = res.result.transactionID.ToString()
                            Return True
                        Else
                            ' When the database update fails, the invoice exists at the provider
                            ' but the stored reservation code stays blank, and that blank is what
                            ' this method checks before it sends.
                            MsgBox("Hóa đơn điện tử đã được tạo thành công với mã số điện tử là: " + res.result.reservationCode + " Nhưng bị lỗi khi lưu lại thông tin")
                            Return False
                        End If
                    End If
                Else
                    ' An already issued row counts as success, so TaoHoaDonVATDienTu goes on to
                    ' download its file.
                    MsgBox("Chứng từ này đã được tạo hóa đơn điện tử: " + eInvoice_reservationCode)
                    Return True
                End If
            End If
        Catch ex As Exception
            LogDefect(ex, "")
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Sends a money adjustment for the focused output row, which must already have a reservation
    ''' code. The request repeats the original invoice data with adjustmentType HoaDonDieuChinhTang
    ''' and adjustmentInvoiceType DieuChinhTienHoaDon.
    ''' </summary>
    Private Sub btnSuaTienHang_Viettel()
        Try
            Dim selectedPH1300Row As DataRow = lstVATDauRa.DatarowFocused(True)
            If Not selectedPH1300Row Is Nothing Then
                Dim eInvoice_reservationCode = CString(selectedPH1300Row("eInvoice_reservationCode"))
                If Not String.IsNullOrWhiteSpace(eInvoice_reservationCode) Then
                    'sửa
                    Dim ThongTinHoaDon As New eInvoices.ThongTinHoaDon
                    ThongTinHoaDon.generalInvoiceInfo = New eInvoices.Generalinvoiceinfo
                    ThongTinHoaDon.generalInvoiceInfo.transactionUuid = ExGuid(selectedPH1300Row, "eInvoice_Guid").ToString
                    ThongTinHoaDon.generalInvoiceInfo.templateCode = CString(selectedPH1300Row("mau_so")) 'mẫu số hóa đơn
                    ThongTinHoaDon.generalInvoiceInfo.invoiceType = If(ThongTinHoaDon.generalInvoiceInfo.templateCode.Length > 5, ThongTinHoaDon.generalInvoiceInfo.templateCode.Substring(0, 6), ThongTinHoaDon.generalInvoiceInfo.templateCode)

                    ThongTinHoaDon.generalInvoiceInfo.invoiceSeries = CString(selectedPH1300Row("so_serial")) 'ký hiệu hóa đơn
                    ThongTinHoaDon.generalInvoiceInfo.invoiceIssuedDate = CInt64(CDate(selectedPH1300Row("ngay_hd")).Subtract(New Date(1970, 1, 1)).TotalMilliseconds)
                    ThongTinHoaDon.generalInvoiceInfo.currencyCode = CString(selectedPH1300Row("ma_nt"))
                    ThongTinHoaDon.generalInvoiceInfo.adjustmentType = eInvoices.enumTrangThaiDieuChinhHoaDon.HoaDonDieuChinhTang
                    ThongTinHoaDon.generalInvoiceInfo.invoiceNo = CString(selectedPH1300Row("so_hd"))
                    ThongTinHoaDon.generalInvoiceInfo.paymentStatus = True
                    ThongTinHoaDon.generalInvoiceInfo.paymentType = CString(selectedPH1300Row("hinh_thuc_thanh_toan")) ' hình thức thanh toán
                    ThongTinHoaDon.generalInvoiceInfo.paymentTypeName = ThongTinHoaDon.generalInvoiceInfo.paymentType ' hình thức thanh toán
                    ThongTinHoaDon.generalInvoiceInfo.cusGetInvoiceRight = True
                    ThongTinHoaDon.generalInvoiceInfo.buyerIdNo = Nothing
                    ThongTinHoaDon.generalInvoiceInfo.buyerIdType = Nothing
                    ' thông tin hóa đơn cần thay thế
                    ThongTinHoaDon.generalInvoiceInfo.invoiceNote = CString(selectedPH1300Row("dien_giai"))
                    ThongTinHoaDon.generalInvoiceInfo.adjustmentInvoiceType = eInvoices.enumLoaiDieuChinhHoaDon.DieuChinhTienHoaDon
                    ' The original invoice id and issue date are taken from the row being
                    ' adjusted, so this request must be built before the row's so_hd is replaced
                    ' by the number returned below.
                    ThongTinHoaDon.generalInvoiceInfo.originalInvoiceId = CString(selectedPH1300Row("so_hd"))
                    ThongTinHoaDon.generalInvoiceInfo.originalInvoiceIssueDate = CInt64(CDate(selectedPH1300Row("ngay_hd")).Subtract(New Date(1970, 1, 1)).TotalMilliseconds)
                    'Thực tế các thông tin trên hóa đơn này giống với hóa đơn đã phát hành.

                    ThongTinHoaDon.generalInvoiceInfo.additionalReferenceDesc = CString(selectedPH1300Row("dien_giai"))
                    ThongTinHoaDon.generalInvoiceInfo.additionalReferenceDate = CInt64(CDate(selectedPH1300Row("ngay_hd")).Subtract(New Date(1970, 1, 1)).TotalMilliseconds)

                    ThongTinHoaDon.buyerInfo = New eInvoices.Buyerinfo
                    ' Unlike creation, buyerLegalName is not set here, so only the display name is
                    ' sent for the buyer.
                    ThongTinHoaDon.buyerInfo.buyerName = If(CString(selectedPH1300Row("ten_kh")) = "", CString(selectedPH1300Row("ten_kh1")), CString(selectedPH1300Row("ten_kh")))
                    ThongTinHoaDon.buyerInfo.buyerTaxCode = If(CString(selectedPH1300Row("ms_thue")) = "", CString(selectedPH1300Row("ms_thue1")), CString(selectedPH1300Row("ms_thue")))
                    ThongTinHoaDon.buyerInfo.buyerAddressLine = If(CString(selectedPH1300Row("dia_chi")) = "", CString(selectedPH1300Row("dia_chi1")), CString(selectedPH1300Row("dia_chi")))
                    ThongTinHoaDon.buyerInfo.buyerIdType = ThongTinHoaDon.generalInvoiceInfo.buyerIdType
                    ThongTinHoaDon.buyerInfo.buyerIdNo = ThongTinHoaDon.generalInvoiceInfo.buyerIdNo
                    ThongTinHoaDon.sellerInfo = New eInvoices.Sellerinfo
                    'dữ liệu bên bán
                    ThongTinHoaDon.sellerInfo.sellerLegalName = CString(dtr_DVCS("tendvcs")) 'tên đơn vị cơ sở
                    ThongTinHoaDon.sellerInfo.sellerTaxCode = CString(dtr_DVCS("ms_thue")) 'mã số thuế
                    ThongTinHoaDon.sellerInfo.sellerAddressLine = CString(dtr_DVCS("dia_chi")) 'địa chỉ
                    'dữ liệu thanh toán
                    Dim payment1 As New eInvoices.Payment
                    payment1.paymentMethodName = CString(selectedPH1300Row("hinh_thuc_thanh_toan")) 'hình thức thanh toán
                    ThongTinHoaDon.payments = New eInvoices.Payment() {payment1}
                    'chi tiết hàng hóa
                    LoadChiTietVAT(selectedPH1300Row, ThongTinHoaDon)
                    ' Every item is marked as an increase and has adjustmentTaxAmount set to 1.0,
                    ' whatever its amounts.
                    For Each it As eInvoices.Iteminfo In ThongTinHoaDon.itemInfo
                        it.adjustmentTaxAmount = 1.0#
                        it.isIncreaseItem = True
                    Next
                    'dữ liệu tổng tiền
                    ThongTinHoaDon.summarizeInfo = New eInvoices.Summarizeinfo
                    ' The totals are the same header values used at creation, so the whole invoice
                    ' amount is sent again, not just the difference.
                    ThongTinHoaDon.summarizeInfo.sumOfTotalLineAmountWithoutTax = CDouble(selectedPH1300Row("tien_dt"), 0)
                    ThongTinHoaDon.summarizeInfo.totalAmountWithoutTax = CDouble(selectedPH1300Row("tien_dt"), 0)
                    ThongTinHoaDon.summarizeInfo.totalTaxAmount = CDouble(selectedPH1300Row("tien"), 0)
                    ThongTinHoaDon.summarizeInfo.totalAmountWithTax = CDouble(selectedPH1300Row("tien"), 0) + CDouble(selectedPH1300Row("tien_dt"), 0)
                    ThongTinHoaDon.summarizeInfo.taxPercentage = CDouble(selectedPH1300Row("pt_thue"), 0)
                    Dim res As eInvoices.Response = eInvoices.ViettelAPIHelper.LapMoi_DieuChinhHoaDon_DauRa(ThongTinHoaDon, Viettel_EInvoiceUserNamePassword)
                    If (res Is Nothing) Then
                        MsgBox("Không gửi được yêu cầu sửa hóa đơn điện tử.")
                        Return
                    ElseIf (Not String.IsNullOrEmpty(res.errorCode)) Then
                        MsgBox($"Đã xảy ra lỗi khi gửi lệnh sửa hóa đơn điện tử: {res.description}")
                        Return
                    Else
                        'lưu vào cơ sở dữ liệu
                        Dim strUpdate As String = $"Update PH1300 set so_hd=N'{CString(res.result.invoiceNo, True)}',eInvoice_invoiceNo=N'{CString(res.result.invoiceNo, True)}',eInvoice_reservationCode=N'{CString(res.result.reservationCode, True)}', eInvoice_transactionID=N'{CString(res.result.transactionID, True)}',eInvoice_Response= eInvoice_Response + N'{CString(jSonToString(res), True)}' where ID={CDouble(selectedPH1300Row("ID"), 0)}"
                        If sqlAdapter.sqlClientQuery(strUpdate, True, True) Then
                            MsgBox("Hóa đơn điện tử đã được sửa thành công số hóa đơn là: " + res.result.invoiceNo)
                            ' Overwriting so_hd here means that a later adjustment of this row
                            ' names the returned number as its original invoice.
                            selectedPH1300Row("so_hd") = res.result.invoiceNo
                            selectedPH1300Row("eInvoice_invoiceNo") = res.result.invoiceNo
                            selectedPH1300Row("eInvoice_reservationCode") = res.result.reservationCode
                            selectedPH1300Row("eInvoice_transactionID") = res.result.transactionID.ToString()
                        Else
                            MsgBox("Hóa đơn điện tử dã được tạo thành công với mã số bí mật là: " + res.result.reservationCode)
                        End If
                    End If
                Else
                    MsgBox("Chứng từ này chưa được tạo hóa đơn điện tử")
                End If
            End If
        Catch ex As Exception
            LogDefect(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Builds the same request as the money adjustment above, except that adjustmentInvoiceType is
    ''' DieuChinhThongTinDienGiaiHoaDon. It uses the same row fields, item flags and header totals,
    ''' and stores the result the same way.
    ''' </summary>
    Private Sub btnSuaThongTin_Viettel()
        Try
            Dim selectedPH1300Row As DataRow = lstVATDauRa.DatarowFocused(True)
            If Not selectedPH1300Row Is Nothing Then
                Dim eInvoice_reservationCode = CString(selectedPH1300Row("eInvoice_reservationCode"))
                If Not String.IsNullOrWhiteSpace(eInvoice_reservationCode) Then
                    'sửa
                    Dim ThongTinHoaDon As New eInvoices.ThongTinHoaDon
                    ThongTinHoaDon.generalInvoiceInfo = New eInvoices.Generalinvoiceinfo
                    ThongTinHoaDon.generalInvoiceInfo.transactionUuid = ExGuid(selectedPH1300Row, "eInvoice_Guid").ToString
                    ThongTinHoaDon.generalInvoiceInfo.templateCode = CString(selectedPH1300Row("mau_so")) 'mẫu số hóa đơn
                    ThongTinHoaDon.generalInvoiceInfo.invoiceType = If(ThongTinHoaDon.generalInvoiceInfo.templateCode.Length > 5, ThongTinHoaDon.generalInvoiceInfo.templateCode.Substring(0, 6), ThongTinHoaDon.generalInvoiceInfo.templateCode)

                    ThongTinHoaDon.generalInvoiceInfo.invoiceSeries = CString(selectedPH1300Row("so_serial")) 'ký hiệu hóa đơn
                    ThongTinHoaDon.generalInvoiceInfo.invoiceIssuedDate = CInt64(CDate(selectedPH1300Row("ngay_hd")).Subtract(New Date(1970, 1, 1)).TotalMilliseconds)
                    ThongTinHoaDon.generalInvoiceInfo.currencyCode = CString(selectedPH1300Row("ma_nt"))
                    ThongTinHoaDon.generalInvoiceInfo.adjustmentType = eInvoices.enumTrangThaiDieuChinhHoaDon.HoaDonDieuChinhTang
                    ThongTinHoaDon.generalInvoiceInfo.invoiceNo = CString(selectedPH1300Row("so_hd"))
                    ThongTinHoaDon.generalInvoiceInfo.paymentStatus = True
                    ThongTinHoaDon.generalInvoiceInfo.paymentType = CString(selectedPH1300Row("hinh_thuc_thanh_toan")) ' hình thức thanh toán
                    ThongTinHoaDon.generalInvoiceInfo.paymentTypeName = ThongTinHoaDon.generalInvoiceInfo.paymentType ' hình thức thanh toán
                    ThongTinHoaDon.generalInvoiceInfo.cusGetInvoiceRight = True
                    ThongTinHoaDon.generalInvoiceInfo.buyerIdNo = Nothing
                    ThongTinHoaDon.generalInvoiceInfo.buyerIdType = Nothing
                    ' thông tin hóa đơn cần thay thế
                    ThongTinHoaDon.generalInvoiceInfo.invoiceNote = CString(selectedPH1300Row("dien_giai"))
                    ' This value is the only field in which this request differs from the money
                    ' adjustment.
                    ThongTinHoaDon.generalInvoiceInfo.adjustmentInvoiceType = eInvoices.enumLoaiDieuChinhHoaDon.DieuChinhThongTinDienGiaiHoaDon
                    ThongTinHoaDon.generalInvoiceInfo.originalInvoiceId = CString(selectedPH1300Row("so_hd"))
                    ThongTinHoaDon.generalInvoiceInfo.originalInvoiceIssueDate = CInt64(CDate(selectedPH1300Row("ngay_hd")).Subtract(New Date(1970, 1, 1)).TotalMilliseconds)
                    'Thực tế các thông tin trên hóa đơn này giống với hóa đơn đã phát hành.

                    ThongTinHoaDon.generalInvoiceInfo.additionalReferenceDesc = CString(selectedPH1300Row("dien_giai"))
                    ThongTinHoaDon.generalInvoiceInfo.additionalReferenceDate = CInt64(CDate(selectedPH1300Row("ngay_hd")).Subtract(New Date(1970, 1, 1)).TotalMilliseconds)

                    ThongTinHoaDon.buyerInfo = New eInvoices.Buyerinfo
                    ThongTinHoaDon.buyerInfo.buyerName = If(CString(selectedPH1300Row("ten_kh")) = "", CString(selectedPH1300Row("ten_kh1")), CString(selectedPH1300Row("ten_kh")))
                    ThongTinHoaDon.buyerInfo.buyerTaxCode = If(CString(selectedPH1300Row("ms_thue")) = "", CString(selectedPH1300Row("ms_thue1")), CString(selectedPH1300Row("ms_thue")))
                    ThongTinHoaDon.buyerInfo.buyerAddressLine = If(CString(selectedPH1300Row("dia_chi")) = "", CString(selectedPH1300Row("dia_chi1")), CString(selectedPH1300Row("dia_chi")))
                    ThongTinHoaDon.buyerInfo.buyerIdType = ThongTinHoaDon.generalInvoiceInfo.buyerIdType
                    ThongTinHoaDon.buyerInfo.buyerIdNo = ThongTinHoaDon.generalInvoiceInfo.buyerIdNo
                    ThongTinHoaDon.sellerInfo = New eInvoices.Sellerinfo
                    'dữ liệu bên bán
                    ThongTinHoaDon.sellerInfo.sellerLegalName = CString(dtr_DVCS("tendvcs")) 'tên đơn vị cơ sở
                    ThongTinHoaDon.sellerInfo.sellerTaxCode = CString(dtr_DVCS("ms_thue")) 'mã số thuế
                    ThongTinHoaDon.sellerInfo.sellerAddressLine = CString(dtr_DVCS("dia_chi")) 'địa chỉ
                    'dữ liệu thanh toán
                    Dim payment1 As New eInvoices.Payment
                    payment1.paymentMethodName = CString(selectedPH1300Row("hinh_thuc_thanh_toan")) 'hình thức thanh toán
                    ThongTinHoaDon.payments = New eInvoices.Payment() {payment1}
                    'chi tiết hàng hóa
                    LoadChiTietVAT(selectedPH1300Row, ThongTinHoaDon)
                    For Each it As eInvoices.Iteminfo In ThongTinHoaDon.itemInfo
                        it.adjustmentTaxAmount = 1.0#
                        it.isIncreaseItem = True
                    Next
                    'dữ liệu tổng tiền
                    ThongTinHoaDon.summarizeInfo = New eInvoices.Summarizeinfo
                    ThongTinHoaDon.summarizeInfo.sumOfTotalLineAmountWithoutTax = CDouble(selectedPH1300Row("tien_dt"), 0)
                    ThongTinHoaDon.summarizeInfo.totalAmountWithoutTax = CDouble(selectedPH1300Row("tien_dt"), 0)
                    ThongTinHoaDon.summarizeInfo.totalTaxAmount = CDouble(selectedPH1300Row("tien"), 0)
                    ThongTinHoaDon.summarizeInfo.totalAmountWithTax = CDouble(selectedPH1300Row("tien"), 0) + CDouble(selectedPH1300Row("tien_dt"), 0)
                    ThongTinHoaDon.summarizeInfo.taxPercentage = CDouble(selectedPH1300Row("pt_thue"), 0)
                    Dim res As eInvoices.Response = eInvoices.ViettelAPIHelper.LapMoi_DieuChinhHoaDon_DauRa(ThongTinHoaDon, Viettel_EInvoiceUserNamePassword)
                    If (res Is Nothing) Then
                        MsgBox("Không gửi được yêu cầu sửa hóa đơn điện tử.")
                        Return
                    ElseIf (Not String.IsNullOrEmpty(res.errorCode)) Then
                        MsgBox($"Đã xảy ra lỗi khi gửi lệnh sửa hóa đơn điện tử: {res.description}")
                        Return
                    Else
                        'lưu vào cơ sở dữ liệu
                        Dim strUpdate As String = $"Update PH1300 set so_hd=N'{CString(res.result.invoiceNo, True)}',eInvoice_invoiceNo=N'{CString(res.result.invoiceNo, True)}',eInvoice_reservationCode=N'{CString(res.result.reservationCode, True)}', eInvoice_transactionID=N'{CString(res.result.transactionID, True)}',eInvoice_Response= eInvoice_Response + N'{CString(jSonToString(res), True)}' where ID={CDouble(selectedPH1300Row("ID"), 0)}"
                        If sqlAdapter.sqlClientQuery(strUpdate, True, True) Then
                            MsgBox("Hóa đơn điện tử đã được sửa thành công số hóa đơn là: " + res.result.invoiceNo)
                            selectedPH1300Row("so_hd") = res.result.invoiceNo
                            selectedPH1300Row("eInvoice_invoiceNo") = res.result.invoiceNo
                            selectedPH1300Row("eInvoice_reservationCode") = res.result.reservationCode
                            selectedPH1300Row("eInvoice_transactionID") = res.result.transactionID.ToString()
                        Else
                            MsgBox("Hóa đơn điện tử dã được tạo thành công với mã số bí mật là: " + res.result.reservationCode)
                        End If
                    End If
                Else
                    MsgBox("Chứng từ này chưa được tạo hóa đơn điện tử")
                End If
            End If
        Catch ex As Exception
            LogDefect(ex, "")
        End Try
    End Sub


    ''' <summary>
    ''' Fetches the issued PDF from Viettel using the seller tax code, invoice number, issue date
    ''' and template. It returns the bytes on success whether or not the user saves them, and
    ''' Nothing after any failure or when the row has no reservation code.
    ''' </summary>
    Private Shared Function btnTaiFilePDF_Viettel(dtrPH1300 As DataRow, SaveToFileInform As Boolean, ByRef SavedToFileName As String) As Byte()
        Try
            If Not dtrPH1300 Is Nothing Then
                Dim eInvoice_reservationCode As String = CString(dtrPH1300("eInvoice_reservationCode"))
                If Not String.IsNullOrWhiteSpace(eInvoice_reservationCode) Then
                    Dim fileInvoice As New eInvoices.RequestInvoiceFile
                    fileInvoice.supplierTaxCode = CString(dtr_DVCS("ms_thue"))
                    fileInvoice.invoiceNo = CString(dtrPH1300("so_hd"))
                    ' The issue date is sent as yyyyMMddHHmmss; a time of 14:05:09 on the invoice
                    ' date becomes the date digits followed by 140509.
                    fileInvoice.strIssueDate = CDate(dtrPH1300("ngay_hd")).ToString("yyyyMMddHHmmss")
                    fileInvoice.pattern = CString(dtrPH1300("mau_so"))

                    Dim resFile As eInvoices.ResponseInvoiceFile = eInvoices.ViettelAPIHelper.LayFileHoaDonPDF(fileInvoice, Viettel_EInvoiceUserNamePassword)
                    If (resFile Is Nothing) Then
                        MsgBox("Không gửi được yêu cầu lấy file hóa đơn điện tử PDF.")
                        Return Nothing
                    ElseIf (Not String.IsNullOrEmpty(resFile.errorCode)) Then
                        MsgBox($"Đã xảy ra lỗi khi gửi lệnh lấy file hóa đơn điện tử PDF: {resFile.description}")
                        Return Nothing
                    Else
                        ' The save dialog appears only when SaveToFileInform is True.
                        ' SavedToFileName is set only when the user confirms, so an unchanged
                        ' value tells the caller nothing was written.
                        If SaveToFileInform Then
                            Dim save As New SaveFileDialog
                            save.FileName = CorrectingFileName($"HoaDonDienTu-{fileInvoice.invoiceNo}.pdf", "_")
                            If save.ShowDialog() = DialogResult.OK Then
                                ' FileMode.Create overwrites any existing file with the same name.
                                Dim fs As New System.IO.FileStream(save.FileName, IO.FileMode.Create, IO.FileAccess.Write)
                                Dim writer As New System.IO.BinaryWriter(fs)
                                writer.Write(resFile.fileToBytes, 0, resFile.fileToBytes.Length)
                                writer.Close()
                                fs.Close()
                                SavedToFileName = save.FileName
                            End If
                        End If
                        Return resFile.fileToBytes
                    End If
                Else
                    MsgBox("Chứng từ này chưa được tạo hóa đơn điện tử")
                End If
            End If
        Catch ex As Exception
            LogDefect(ex, "")
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Cancels the Viettel invoice of the focused output row. dien_giai is sent as the reason, and
    ''' the seller tax code comes from dtr_DVCS.
    ''' </summary>
    Private Sub btnHuyHoaDonDienTu_Viettel()
        Try
            Dim selectedPH1300Row As DataRow = lstVATDauRa.DatarowFocused(True)
            If Not selectedPH1300Row Is Nothing Then
                Dim eInvoice_reservationCode = CString(selectedPH1300Row("eInvoice_reservationCode"))
                If Not String.IsNullOrWhiteSpace(eInvoice_reservationCode) Then
                    'hủy
                    'thông tin seller
                    'và thông tin hóa đơn        
                    Dim reqByeInvoice As New eInvoices.RequestHuyHoaDon
                    reqByeInvoice.supplierTaxCode = CString(dtr_DVCS("ms_thue"))
                    reqByeInvoice.invoiceNo = CString(selectedPH1300Row("so_hd")) 'Số hóa đơn
                    reqByeInvoice.strIssueDate = CDate(selectedPH1300Row("ngay_hd")).ToString("yyyyMMddHHmmss")
                    reqByeInvoice.additionalReferenceDesc = CString(selectedPH1300Row("dien_giai")) 'Lý do xóa bỏ hóa đơn
                    ' The cancellation date is the invoice date, in the same yyyyMMddHHmmss form,
                    ' not the current time.
                    reqByeInvoice.additionalReferenceDate = CDate(selectedPH1300Row("ngay_hd")).ToString("yyyyMMddHHmmss") 'Ngày xóa bỏ hóa đơn
                    Dim res As eInvoices.ResponseHuyHoaDon = eInvoices.ViettelAPIHelper.HuyHoaDon(reqByeInvoice, Viettel_EInvoiceUserNamePassword)
                    If (res Is Nothing) Then
                        MsgBox("Không gửi được yêu cầu hủy hóa đơn điện tử.")
                        Return
                    ElseIf (Not String.IsNullOrEmpty(res.errorCode)) Then
                        MsgBox($"Đã xảy ra lỗi khi gửi lệnh hủy hóa đơn điện tử: {res.description}")
                        Return
                    Else
                        'lưu vào cơ sở dữ liệu
                        Dim strUpdate As String = $"Update PH1300 set eInvoice_IsCancel=1 where ID={CDouble(selectedPH1300Row("ID"), 0)}"
                        If sqlAdapter.sqlClientQuery(strUpdate, True, True) Then
                            MsgBox($"Hóa đơn điện tử: {reqByeInvoice.invoiceNo} đã được hủy thành công")
                            selectedPH1300Row("eInvoice_IsCancel") = 1
                        Else
                            ' The same success message appears when the local update fails, and in
                            ' that case the in-memory row keeps its old eInvoice_IsCancel value.
                            MsgBox($"Hóa đơn điện tử: {reqByeInvoice.invoiceNo} đã được hủy thành công")
                        End If
                    End If
                Else
                    MsgBox("Chứng từ này chưa được tạo hóa đơn điện tử")
                End If
            End If
        Catch ex As Exception
            LogDefect(ex, "")
        End Try
    End Sub


    ''' <summary>
    ''' Creates a VNPT invoice: the header and its PH1301 lines are mapped into an Invoices object,
    ''' serialized to XML, and sent with both the account and the service credentials. The OK reply
    ''' is split into number, transaction id and reservation code, which are stored on the PH1300
    ''' row. Returns True on success or when a reservation code already exists.
    ''' </summary>
    Private Shared Function btnTaoHoaDon_VNPT(selectedPH1300Row As DataRow) As Boolean
        Try
            If Not selectedPH1300Row Is Nothing Then
                Dim eInvoice_reservationCode = CString(selectedPH1300Row("eInvoice_reservationCode"))
                If String.IsNullOrWhiteSpace(eInvoice_reservationCode) Then
                    ' Detail lines are required here, unlike the Viettel path, where
                    ' LoadChiTietVAT falls back to the header.
                    Dim dtPH1301 As DataTable = sqlAdapter.sqlClientQueryDttbl($"SELECT * FROM [dbo].[PH1301] where RecID={CInt64(selectedPH1300Row("RecID"))}", True)
                    If dtPH1301 Is Nothing OrElse dtPH1301.Rows.Count = 0 Then
                        MsgBox("Bạn chưa nhập chi tiết hàng hóa cho hóa đơn VAT.")
                        Return False
                    End If
                    'tạo mới
                    Dim inv As New eInvoices.InvoicesInvInvoice
                    inv.CusCode = CString(selectedPH1300Row("ma_kh"))
                    inv.CusName = If(CString(selectedPH1300Row("ten_kh")) = "", CString(selectedPH1300Row("ten_kh1")), CString(selectedPH1300Row("ten_kh")))
                    inv.CusAddress = If(CString(selectedPH1300Row("dia_chi")) = "", CString(selectedPH1300Row("dia_chi1")), CString(selectedPH1300Row("dia_chi")))
                    inv.CusPhone = ""
                    inv.CusTaxCode = If(CString(selectedPH1300Row("ms_thue")) = "", CString(selectedPH1300Row("ms_thue1")), CString(selectedPH1300Row("ms_thue")))
                    inv.PaymentMethod = CString(selectedPH1300Row("hinh_thuc_thanh_toan"))
                    ' KindOfService holds the invoice month as a two-digit month, a slash and the
                    ' four-digit year.
                    inv.KindOfService = CDate(selectedPH1300Row("ngay_hd")).ToString("MM/yyyy")
                    inv.VATRate = CDouble(selectedPH1300Row("pt_thue"), 0)
                    ' FolioNo, RoomNo, GuestQuantity, Arrival and Departure are read from the
                    ' header row, so the view must provide these columns. Otherwise indexing
                    ' throws and the method logs the error and returns False.
                    inv.FolioNo = CString(selectedPH1300Row("FolioNo")) 'Folio Number
                    inv.RoomNo = CString(selectedPH1300Row("RoomNo")) 'Room number
                    inv.QuestQuantity = CDouble(selectedPH1300Row("GuestQuantity"), 0) 'Guest quantity
                    inv.Arrival = C_Date(selectedPH1300Row("Arrival")) 'Arrival
                    inv.Departure = C_Date(selectedPH1300Row("Departure")) 'Departure

                    If Not dtPH1301 Is Nothing AndAlso dtPH1301.Rows.Count > 0 Then
                        For Each rows As DataRow In dtPH1301.Rows
                            Dim Prod As New eInvoices.InvoicesInvInvoiceProduct
                            Prod.ProdName = CString(rows("ten_vt"))
                            Prod.ProdUnit = CString(rows("dvt"))
                            Prod.ProdQuantity = CDouble(rows("so_luong"), 0)
                            Prod.ProdPrice = CDouble(rows("don_gia"), 0)
                            ' Each product's amount is the detail's tien_dt, whereas the Viettel
                            ' items use tien.
                            Prod.Amount = CDouble(rows("tien_dt"), 0)
                            inv.Products.Add(Prod)
                        Next
                        ' The totals are rebuilt from the details rather than taken from the
                        ' header: Amount = tien_dt sum + tien_phi_dich_vu sum + tien_thue_TTDB
                        ' sum, and VAT is applied to that figure. For example, 1000000 + 50000 + 0
                        ' = 1050000; at pt_thue 10, VATAmount is 105000 and Amount becomes
                        ' 1155000.
                        inv.Total = funcs.GetSum(dtPH1301, "tien_dt", "")
                        inv.ServicechargeAmount = funcs.GetSum(dtPH1301, "tien_phi_dich_vu", "")
                        inv.VatAmount30 = funcs.GetSum(dtPH1301, "tien_thue_TTDB", "")
                        inv.Amount = inv.Total + inv.ServicechargeAmount + inv.VatAmount30
                        inv.VATAmount = inv.Amount * CDouble(selectedPH1300Row("pt_thue"), 0) / 100
                        inv.Amount += inv.VATAmount
                        ' Num2String converts the final Amount, after VAT has been added.
                        inv.AmountInWords = Num2String(inv.Amount, True)
                    End If

                    Dim invoice As New eInvoices.InvoicesInv
                    ' The key comes from the header's guid column, not from eInvoice_Guid, which
                    ' the Viettel path uses.
                    invoice.key = ExGuid(selectedPH1300Row, "guid").ToString
                    invoice.Invoice = inv

                    Dim invs As New eInvoices.Invoices
                    invs.Inv = invoice

                    ' An empty serialization result stops the method before any provider call.
                    Dim strXmlInvoices As String = eInvoices.Extensions.SerializeToXml(invs, True)
                    If String.IsNullOrWhiteSpace(strXmlInvoices) Then
                        MsgBox("Không tạo được chuỗi XML để tạo hóa đơn điện tử.")
                        Return False
                    End If
                    ' The call takes the account credentials, the XML, the service credentials,
                    ' then the template (mau_so) and serial (so_serial); the trailing 0 is passed
                    ' through unchanged.
                    Dim s$ = eInvoices.VNPT.CreateVATInvoice(VNPT_AccUserName, VNPT_AccPassword, strXmlInvoices, VNPTUserName, VNPTPassword, CString(selectedPH1300Row("mau_so")), CString(selectedPH1300Row("so_serial")), 0)
                    If s Is Nothing Then
                        MsgBox("Không gửi được yêu cầu tạo hóa đơn điện tử.")
                        Return False
                    End If
                    ' Any reply that does not start with "OK:" (case-insensitive) is shown to the
                    ' user as the error text and ends in False.
                    If Not s.StartsWith("OK:", StringComparison.OrdinalIgnoreCase) Then
                        MsgBox("Đã xảy ra lỗi khi tạo hóa đơn điện tử: " & s)
                        Return False
                    End If
                    ' The reply is cut with getPartString on ";" and then "-". Splitting that
                    ' result on "_" gives the invoice number, and the True variant of the same
                    ' split gives the transaction id.
                    Dim eInvoice_transactionID$ = getPartString(s, ";")
                    eInvoice_transactionID = getPartString(eInvoice_transactionID, "-")
                    Dim so_hd$ = getPartString(eInvoice_transactionID, "_")
                    eInvoice_transactionID = getPartString(eInvoice_transactionID, "_", True)

                    ' The reservation code is rebuilt from the reply through "-" (True variant)
                    ' and ":", then ";" plus the unpadded number is appended. btnTaiFilePDF_VNPT
                    ' later sends this whole text back to downloadInvPDF.
                    Dim s1$ = getPartString(s, "-", True)
                    s1 = getPartString(s1, ":")
                    s1 &= $";{so_hd}"

                    ' The number is padded with leading zeros to seven digits in both so_hd and
                    ' eInvoice_invoiceNo, so "42" becomes "0000042". The reservation code keeps
                    ' the unpadded form, and the raw reply goes to eInvoice_Response.
                    Dim strUpdate As String = $"Update PH1300 set eInvoice_CreateDate=getdate(),so_hd=N'{CString(so_hd.PadLeft(7, "0"c), True)}',eInvoice_invoiceNo=N'{CString(so_hd.PadLeft(7, "0"c), True)}',eInvoice_reservationCode=N'{CString(s1, True)}', eInvoice_transactionID=N'{CString(eInvoice_transactionID, True)}',eInvoice_Response=N'{CString(s, True)}' where ID={CInt64(selectedPH1300Row("ID"))}"
                    If sqlAdapter.sqlClientQuery(strUpdate, True, True) Then
                        MsgBox($"Hóa đơn điện tử đã được tạo thành công với số hóa đơn là: {so_hd}")
                        selectedPH1300Row("so_hd") = so_hd.PadLeft(7, "0"c)
                        selectedPH1300Row("eInvoice_invoiceNo") = so_hd.PadLeft(7, "0"c)
                        selectedPH1300Row("eInvoice_reservationCode") = s1
                        selectedPH1300Row("eInvoice_transactionID") = eInvoice_transactionID
                        Return True
                    End If
                    ' Reaching this line means the provider issued the number but the row was not
                    ' updated, so its reservation code stays blank.
                    MsgBox($"Hóa đơn điện tử đã được tạo thành công với số hóa đơn là: {so_hd} Nhưng bị lỗi khi lưu lại thông tin")
                    Return False
                Else
                    MsgBox("Chứng từ này đã được tạo hóa đơn điện tử: " + eInvoice_reservationCode)
                    Return True
                End If
            End If
        Catch ex As Exception
            LogDefect(ex, "")
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Fetches the VNPT invoice view by reservation code, and the reply must start with "&lt;html"
    ''' (case-insensitive). The returned bytes are that HTML text encoded as UTF-16 by
    ''' Encoding.Unicode, while a saved file is written as UTF-8.
    ''' </summary>
    Private Shared Function btnTaiFilePDF_VNPT(dtrPH1300 As DataRow, SaveToFileInform As Boolean, ByRef SavedToFileName As String) As Byte()
        Try
            If Not dtrPH1300 Is Nothing Then
                Dim eInvoice_reservationCode As String = CString(dtrPH1300("eInvoice_reservationCode"))
                If Not String.IsNullOrWhiteSpace(eInvoice_reservationCode) Then
                    Dim s$ = eInvoices.VNPT.downloadInvPDF(eInvoice_reservationCode, VNPTUserName, VNPTPassword)
                    If s Is Nothing Then
                        MsgBox("Không gửi được yêu cầu lấy file hóa đơn điện tử PDF.")
                        Return Nothing
                    End If
                    If Not s.StartsWith("<html", StringComparison.OrdinalIgnoreCase) Then
                        MsgBox(" Đã xảy ra lỗi khi gửi lệnh lấy file hóa đơn điện tử: " + eInvoice_reservationCode)
                        Return Nothing
                    End If
                    ' Without SaveToFileInform, the bytes are returned at once and SavedToFileName
                    ' keeps the value the caller passed in.
                    If Not SaveToFileInform Then
                        Return System.Text.Encoding.Unicode.GetBytes(s)
                    End If

                    Dim save As New SaveFileDialog
                    ' The file name prefers ten_kh1 over ten_kh, the reverse of the fallback used
                    ' elsewhere, then adds " -" and so_hd. The suggested name starts with a space
                    ' and ends in .html.
                    Dim s1$ = dtrPH1300.ExString("ten_kh1")
                    If s1 = "" Then s1 = dtrPH1300.ExString("ten_kh")
                    s1 &= " -" & dtrPH1300.ExString("so_hd")
                    save.FileName = CorrectingFileName($" HoaDonDienTu-{s1}.html", "_")
                    If save.ShowDialog() = DialogResult.OK Then
                        Dim fs As New System.IO.FileStream(save.FileName, IO.FileMode.Create, IO.FileAccess.Write)
                        ' SavedToFileName is set before the file is written, so if writing fails
                        ' the name stays set while the Catch logs the error and the method returns
                        ' Nothing.
                        SavedToFileName = save.FileName
                        Dim writer As New System.IO.BinaryWriter(fs)
                        writer.Write(System.Text.Encoding.UTF8.GetBytes(s))
                        writer.Close()
                        fs.Close()
                    End If
                    Return System.Text.Encoding.Unicode.GetBytes(s)
                Else
                    MsgBox("Chứng từ này chưa được tạo hóa đơn điện tử")
                End If
            End If
        Catch ex As Exception
            LogDefect(ex, "")
        End Try
        Return Nothing
    End Function

    Private Sub btnDongBoDanhSachDauVao_Click(sender As Object, e As EventArgs) Handles btnDongBoDanhSachDauVao.Click
    End Sub

    ''' <summary>
    ''' Downloads an input-tax invoice through the Viettel helper LayFileHoaDon, whatever provider
    ''' is set. The supplier tax code is the counterparty's, taken from ms_thue or ms_thue1, and no
    ''' template is sent.
    ''' </summary>
    Private Sub btnDownloadFilePDFDauVao_Click(sender As Object, e As EventArgs) Handles btnDownloadFilePDFDauVao.Click
        Try
            Dim selectedPH1300Row As DataRow = lstVATDauVao.DatarowFocused(True)
            If Not selectedPH1300Row Is Nothing Then
                Dim eInvoice_reservationCode = CString(selectedPH1300Row("eInvoice_reservationCode"))
                If Not String.IsNullOrWhiteSpace(eInvoice_reservationCode) Then
                    Dim fileInvoice As New eInvoices.RequestInvoiceFile
                    fileInvoice.supplierTaxCode = If(CString(selectedPH1300Row("ms_thue")) = "", CString(selectedPH1300Row("ms_thue1")), CString(selectedPH1300Row("ms_thue")))
                    fileInvoice.invoiceNo = CString(selectedPH1300Row("so_hd"))
                    fileInvoice.strIssueDate = CDate(selectedPH1300Row("ngay_hd")).ToString("yyyyMMddHHmmss")

                    Dim resFile As eInvoices.ResponseInvoiceFile = eInvoices.ViettelAPIHelper.LayFileHoaDon(fileInvoice, Viettel_EInvoiceUserNamePassword)
                    If (resFile Is Nothing) Then
                        MsgBox("Không gửi được yêu cầu lấy file hóa đơn điện tử PDF.")
                        Return
                    ElseIf (Not String.IsNullOrEmpty(resFile.errorCode)) Then
                        MsgBox($"Đã xảy ra lỗi khi gửi lệnh lấy file hóa đơn điện tử PDF: {resFile.description}")
                        Return
                    Else
                        Dim save As New SaveFileDialog
                        ' The suggested file name uses the supplier tax code, not the invoice
                        ' number. The dialog always appears, and the downloaded bytes are used
                        ' only for this file.
                        save.FileName = CorrectingFileName($"HoaDonDienTu_{fileInvoice.supplierTaxCode}.pdf", "_")
                        If save.ShowDialog() = DialogResult.OK Then
                            Dim fs As New System.IO.FileStream(save.FileName, IO.FileMode.Create, IO.FileAccess.Write)
                            Dim writer As New System.IO.BinaryWriter(fs)
                            writer.Write(resFile.fileToBytes, 0, resFile.fileToBytes.Length)
                            writer.Close()
                            fs.Close()
                        End If
                    End If
                Else
                    MsgBox("Chứng từ này chưa được tạo hóa đơn điện tử")
                End If
            End If
        Catch ex As Exception
            LogDefect(ex, "")
        End Try
    End Sub
End Class
