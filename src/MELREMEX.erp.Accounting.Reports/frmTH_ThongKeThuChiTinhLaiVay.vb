' Builds a loan-interest report from cash and bank documents. Payments (PCT, GBN) are treated as
' loans given, and receipts (PTT, GBC) as repayments of principal or interest depending on
' ThuTienGoc. The OK handler fills a per-customer, per-currency summary of opening (before
' tu_ngay) and in-period amounts, then the interest table from BangTinhLaiVay. Double-click, Enter
' or F2 on the summary loads that customer's in-period detail through sQueryDetail, and F7 sends
' all three data sets to the report form. All three queries share the same filter controls and the
' den_ngay upper bound, and pass through sqlAdapter.GenGroup when a customer group is chosen.
Option Compare Text

Imports MELREMEX.Coms

Public Class frmTH_ThongKeThuChiTinhLaiVay
    ''' <summary>
    ''' Holds the first statement of the summary batch, which selects into the temp table #total. It
    ''' is rebuilt on every OK click.
    ''' </summary>
    Dim sTotal As String

    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try
            ' Dates are formatted yyyyMMdd with the invariant culture, so the string compared with
            ' ngay_ct does not change with the user's locale. IsThuTien marks receipts PTT/GBC as
            ' 1 and payments PCT/GBN as 0, and every later bucket is chosen from it.
            sTotal = "select a.ma_nt,a.ngay_ct,a.so_ct, b.ma_kh, b.tien_nt, b.tien,b.KyThanhToan,b.TienLaiMoiTrieu,b.SoNgayVay,b.ThuTienGoc,case " & _
                    " when (ma_ct='PTT' or ma_ct='GBC') then 1 else 0 end as IsThuTien" & _
                    " into #total from [PH1100] a left outer join [PH1101] b on (a.RecID = b.RecID) where a.del=0 and a.ngay_ct<='" & den_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' and a.ma_ct in ('PTT','GBC','PCT','GBN') " & _
                    madvcs.sQueryFilterMadvcs(False, " and ", "a") & _
                    ma_kh.sQueryFilterMa_So("", "", " and ") & _
                    ma_tk.sQueryFilterMa_So("", "", " and ") & _
                    ma_km.sQueryFilterMa_So("", "", " and ") & _
                    ma_vv.sQueryFilterMa_So("", "", " and ") & _
                    ma_bo_phan.sQueryFilterMa_So("", "", " and ") & _
                    IIf(nhom_khach_hang.Text <> "", " and (ma_kh in (select ma_so from ##Gen_Groups))", "")

            ' Opening amounts are rows before tu_ngay, split into three buckets that share one
            ' 8-column shape. Payments go to chi, receipts with ThuTienGoc=1 to thu_goc, and
            ' receipts with ThuTienGoc=0 to thu_lai. Each branch fills one pair and zeroes the
            ' rest, and a receipt whose ThuTienGoc is neither 0 nor 1 lands in no bucket.
            Dim sQueryCurrBeforeStart As String = "select ma_nt,ma_kh,(tien_nt) tien_nt_chi_dk,(tien) tien_chi_dk,0.0 tien_nt_thu_goc_dk,0.0 tien_thu_goc_dk,0.0 tien_nt_thu_lai_dk,0.0 tien_thu_lai_dk from #total a where a.IsThuTien=0 and a.ngay_ct<'" & tu_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "'" & _
                                                  " union all select ma_nt,ma_kh,0.0 tien_nt_chi_dk,0.0 tien_chi_dk,(tien_nt) tien_nt_thu_goc_dk,(tien) tien_thu_goc_dk,0.0 tien_nt_thu_lai_dk,0.0 tien_thu_lai_dk from #total a where IsThuTien=1 and thutiengoc=1 and a.ngay_ct<'" & tu_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "'" & _
                                                  " union all select ma_nt,ma_kh,0.0 tien_nt_chi_dk,0.0 tien_chi_dk,0.0 tien_nt_thu_goc_dk,0.0 tien_thu_goc_dk,(tien_nt) tien_nt_thu_lai_dk,(tien) tien_thu_lai_dk from #total a where IsThuTien=1 and thutiengoc=0 and a.ngay_ct<'" & tu_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "'"

            ' These are the same three buckets for ngay_ct on or after tu_ngay, giving the
            ' in-period (tk) columns.
            Dim sQueryCurrAfterStart As String = "select ma_nt,ma_kh,(tien_nt) tien_nt_chi_tk,(tien) tien_chi_tk,0.0 tien_nt_thu_goc_tk,0.0 tien_thu_goc_tk,0.0 tien_nt_thu_lai_tk,0.0 tien_thu_lai_tk from #total a where IsThuTien=0 and a.ngay_ct>='" & tu_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "'" & _
                                                 " union all select ma_nt,ma_kh,0.0 tien_nt_chi_tk,0.0 tien_chi_tk,(tien_nt) tien_nt_thu_goc_tk,(tien) tien_thu_goc_tk,0.0 tien_nt_thu_lai_tk,0.0 tien_thu_lai_tk from #total a where IsThuTien=1 and thutiengoc=1 and a.ngay_ct>='" & tu_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "'" & _
                                                 " union all select ma_nt,ma_kh,0.0 tien_nt_chi_tk,0.0 tien_chi_tk,0.0 tien_nt_thu_goc_tk,0.0 tien_thu_goc_tk,(tien_nt) tien_nt_thu_lai_tk,(tien) tien_thu_lai_tk from #total a where IsThuTien=1 and thutiengoc=0 and a.ngay_ct>='" & tu_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "'"

            ' Union all matches columns by position. The first branch adds six zero tk columns
            ' after x.*'s eight, and the second puts eight zero dk columns before its six tk
            ' columns. Any new field must keep the same order in both branches.
            Dim sQueryAllCurrencyBeforeStart_I As String = "select x.*,0.0 tien_nt_chi_tk,0.0 tien_chi_tk,0.0 tien_nt_thu_goc_tk,0.0 tien_thu_goc_tk,0.0 tien_nt_thu_lai_tk,0.0 tien_thu_lai_tk from (" & sQueryCurrBeforeStart & ") x" & _
                                                        " union all select ma_nt,ma_kh,0.0 tien_nt_chi_dk,0.0 tien_chi_dk,0.0 tien_nt_thu_goc_dk,0.0 tien_thu_goc_dk,0.0 tien_nt_thu_lai_dk,0.0 tien_thu_lai_dk, tien_nt_chi_tk, tien_chi_tk, tien_nt_thu_goc_tk, tien_thu_goc_tk, tien_nt_thu_lai_tk, tien_thu_lai_tk from (" & sQueryCurrAfterStart & ") y"

            ' Summing per customer and currency collapses the zero-padded rows into one row each.
            ' Example: a payment of 100 before tu_ngay, a principal receipt of 30 before it and an
            ' interest receipt of 5 after it give tien_chi_dk 100, tien_thu_goc_dk 30,
            ' tien_thu_lai_tk 5 and all other columns 0.
            Dim sQueryAllCurrencyBeforeStart_II As String = " select ma_kh,ma_nt,sum(tien_nt_chi_dk) tien_nt_chi_dk,sum(tien_chi_dk) tien_chi_dk,sum(tien_nt_thu_goc_dk) tien_nt_thu_goc_dk,sum(tien_thu_goc_dk) tien_thu_goc_dk,sum(tien_nt_thu_lai_dk) tien_nt_thu_lai_dk,sum(tien_thu_lai_dk) tien_thu_lai_dk,sum(tien_nt_chi_tk) tien_nt_chi_tk,sum(tien_chi_tk) tien_chi_tk,sum(tien_nt_thu_goc_tk) tien_nt_thu_goc_tk,sum(tien_thu_goc_tk) tien_thu_goc_tk,sum(tien_nt_thu_lai_tk) tien_nt_thu_lai_tk,sum(tien_thu_lai_tk) tien_thu_lai_tk from (" & sQueryAllCurrencyBeforeStart_I & ") z group by ma_kh,ma_nt "

            Dim sQuery As String = "select zz.*, yy.ten_kh,yy.dia_chi,yy.dien_thoai from (" & sQueryAllCurrencyBeforeStart_II & ") zz left outer join tblDM_KH yy on zz.ma_kh=yy.ma_kh order by zz.ma_kh, ma_nt"
            ' Only sTotal is passed to GenGroup, because it is the first statement of the batch
            ' and holds the ##Gen_Groups condition.
            If nhom_khach_hang.Text <> "" Then sTotal = sqlAdapter.GenGroup(sTotal, nhom_khach_hang.Text)
            ' Filling #total, selecting the summary and dropping #total run as one command.
            ' Dropping the table at the end lets the next OK click create #total again with select
            ' into.
            lst.refreshLst(sTotal & sQuery & " drop table #total", "", Nothing)
            ' VB calls a parameterless function named without AddressOf, so BangTinhLaiVay runs
            ' here and its DataTable is passed in place of a SQL string.
            lstBangTinhLaiVay.refreshLst(String.Empty, "", BangTinhLaiVay)
            tbc1.SelectedIndex = 3
        Catch ex As Exception
            ' Errors are logged and not rethrown, so a failed query just ends the click.
            Subs.LogDefect(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the summary list and the interest list, so F7 and F2/Enter behave the same in
    ''' both.
    ''' </summary>
    Private Sub lst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lst.KeyDown, lstBangTinhLaiVay.KeyDown
        If e.KeyCode = Keys.F7 Then
            Dim rpt As erp.Reports.frmReport = New erp.Reports.frmReport
            ' The report gets three sources in order: the summary, a fresh detail query for all
            ' customers named DetailAll, and the interest table. An empty customer code adds no
            ' ma_kh condition to the detail query.
            rpt.AddTable(lst.DataSource, -1)
            rpt.SetSQLQuery(sQueryDetail(""), "DetailAll", -1)
            rpt.AddTable(lstBangTinhLaiVay.DataSource, -1)
            rpt.InitParamsControl(TabPage1)
            rpt.addParam("ReleaseInt") = Release.ValueInt
            rpt.addParam("ReleaseText") = Release.ValueText
            rpt.addParam("ten_tk") = ma_tk.Ten
            rpt.Show(Me.Name, MELREMEX.erp.Reports.CaculateRpt.Report_ProcessStyle.None, False)
        ElseIf e.KeyCode = Keys.F2 OrElse e.KeyCode = Keys.Enter Then
            ' Passing Nothing is fine because the double-click handler never reads e. It always
            ' uses the focused row of lst, even when the key was pressed in lstBangTinhLaiVay.
            lst_MouseDoubleClick(sender, Nothing)
        End If
    End Sub

    Private Sub lst_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lst.MouseDoubleClick
        ' Takes the customer code of the focused summary row, whose rows are one per customer and
        ' currency.
        Dim customerCode As String = funcs.CString(lst.DatarowFocused(True).Item("ma_kh"), False)
        LstDetail.refreshLst(sQueryDetail(customerCode), "", Nothing)
        tbc1.SelectedIndex = 2
    End Sub

    ''' <summary>
    ''' Unlike the summary, this keeps only documents from tu_ngay to den_ngay, and only the given
    ''' customer when customerCode is not empty.
    ''' </summary>
    Private Function sQueryDetail(ByVal customerCode As String) As String
        Dim sQuery As String = "select a.*, b.ma_kh, b.tien_nt,b.tien,b.KyThanhToan,b.TienLaiMoiTrieu,b.SoNgayVay,b.ThuTienGoc,case " & _
                                " when (ma_ct='PTT' or ma_ct='GBC') then 1 else 0 end as IsThuTien" & _
                                " from [PH1100] a left outer join [PH1101] b on (a.RecID = b.RecID) where a.del=0 and a.ngay_ct<='" & den_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' and a.ma_ct in ('PTT','GBC','PCT','GBN') " & _
                                madvcs.sQueryFilterMadvcs(False, " and ", "a") & _
                                ma_kh.sQueryFilterMa_So("", "", " and ") & _
                                ma_tk.sQueryFilterMa_So("", "", " and ") & _
                                ma_km.sQueryFilterMa_So("", "", " and ") & _
                                ma_vv.sQueryFilterMa_So("", "", " and ") & _
                                ma_bo_phan.sQueryFilterMa_So("", "", " and ") & _
                                IIf(nhom_khach_hang.Text <> "", " and (ma_kh in (select ma_so from ##Gen_Groups))", "") & _
                                " and ngay_ct >='" & tu_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "'" & _
                                IIf(customerCode <> "", " and (ma_kh =N'" & funcs.CString(customerCode, True) & "')", "")

        ' Each amount is split into three column pairs. Payments go to vay_goc, receipts with
        ' ThuTienGoc=1 to tra_goc and receipts with ThuTienGoc=0 to tra_lai. Ordering by IsThuTien
        ' last puts a day's loans before that day's receipts.
        sQuery = "select c.*,yy.ten_kh,yy.dia_chi,yy.dien_thoai,case when IsThuTien=0 then tien_nt else 0 end as vay_goc_nt, case when IsThuTien=0 then tien else 0 end as vay_goc, case when ThuTienGoc=1 and IsThuTien=1 then tien_nt else 0 end as tra_goc_nt, case when ThuTienGoc=1 and IsThuTien=1 then tien else 0 end as tra_goc, case when ThuTienGoc=0 and IsThuTien=1 then tien_nt else 0 end as tra_lai_nt, case when ThuTienGoc=0 and IsThuTien=1 then tien else 0 end as tra_lai from (" & sQuery & ") c left outer join tblDM_KH yy on c.ma_kh=yy.ma_kh order by c.ma_kh, c.ngay_ct, c.IsThuTien"

        ' The whole detail query is wrapped because it runs on its own, not after the summary
        ' batch.
        If nhom_khach_hang.Text <> "" Then sQuery = sqlAdapter.GenGroup(sQuery, nhom_khach_hang.Text)
        Return sQuery
    End Function

    ''' <summary>
    ''' Each key is a row filter expression and each value a format code applied by the list control
    ''' to matching rows.
    ''' </summary>
    Private Sub frmTH_ThongKeThuChiTinhLaiVay_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LstDetail.htbItemFormat.Add("(ThuTienGoc = 1)", "FCBlue")
        LstDetail.htbItemFormat.Add("(IsThuTien <> 0)", "BCWhiteSmoke")
        lstBangTinhLaiVay.htbItemFormat.Add("(ThuTienGoc = 1)", "FCBlue")
        lstBangTinhLaiVay.htbItemFormat.Add("(IsThuTien = 0)", "B-")
    End Sub

    ''' <summary>
    ''' Loads loans and their linked receipts up to den_ngay, then walks each loan's receipts in
    ''' date order. Principal is compounded once per full loan term, and simple daily interest
    ''' accrues on the compounded principal for the leftover days. Running figures are written on
    ''' each receipt and final figures on the loan row.
    ''' </summary>
    Private Function BangTinhLaiVay() As DataTable
        Dim sSQL As String
        ' These zero and default-date columns are placeholders, so the DataTable already has
        ' columns the loop below can write into.
        sSQL = "select 0 profileGroup, 0 ord, 0.0 Tien_Lai_Cong_Goc,0.0 he_so_cong_goc,0.0 tien_lai_theo_goc_moi, 0.0 tong_so_ngay_vay, 0.0 so_ngay_tinh_lai_sau_khi_cong_goc,"
        sSQL &= " 0.0 Tien_Goc_Con_Lai, 0.0 Tien_Lai_Con_Lai,[dbo].[DefaultDate1] () ngay_tinh_lai_vay_moi, a.RecID,a.ma_ct,a.ma_nt,a.ngay_ct,a.so_ct,b.RecIDRelation, b.ma_kh, b.tien_nt, b.tien,b.KyThanhToan,b.TienLaiMoiTrieu,b.SoNgayVay,b.ThuTienGoc,case when b.Cong_Ngay_Khi_Gop_Lai=1 then 1 else 0 end Cong_Ngay_Khi_Gop_Lai ,case  when (ma_ct='PTT' or ma_ct='GBC') then 1 else 0 end as IsThuTien"
        ' Loans are payments with a non-zero SoNgayVay. Repayments are receipts with a non-zero
        ' RecIDRelation, which the loop matches to a loan's RecID. There is no tu_ngay bound
        ' because interest accrues from the loan date.
        sSQL &= " from [PH1100] a left outer join [PH1101] b on (a.RecID = b.RecID) where a.del=0 and (((ma_ct='PCT' or ma_ct='GBN') and SoNgayVay<>0) or ((ma_ct='PTT' or ma_ct='GBC') and (RecIDRelation<>0))) and a.ngay_ct<='" & den_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' and a.ma_ct in ('PTT','GBC','PCT','GBN') "
        sSQL &= madvcs.sQueryFilterMadvcs(False, " and ", "a")
        sSQL &= ma_kh.sQueryFilterMa_So("", "", " and ") & _
                ma_tk.sQueryFilterMa_So("", "", " and ") & _
                ma_km.sQueryFilterMa_So("", "", " and ") & _
                ma_vv.sQueryFilterMa_So("", "", " and ") & _
                ma_bo_phan.sQueryFilterMa_So("", "", " and ") & _
                IIf(nhom_khach_hang.Text <> "", " and (ma_kh in (select ma_so from ##Gen_Groups))", "")
        sSQL = "select a.*,b.ten_kh,b.dien_thoai,b.dia_chi from (" & sSQL & ") a left outer join tblDM_KH b on a.ma_kh = b.ma_kh order by a.ma_kh,a.ngay_ct "
        If nhom_khach_hang.Text <> "" Then
            sSQL = sqlAdapter.GenGroup(sSQL, nhom_khach_hang.Text)
        End If
        Dim dt As DataTable = sqlAdapter.sqlClientQueryDttbl(sSQL, True)
        ' Lists the distinct customer codes so each customer's loans are processed separately.
        Dim dtCustomerCode As DataTable = dt.DefaultView.ToTable(True, "ma_kh")
        Dim iIndex As Integer = 0
        For Each row As DataRow In dtCustomerCode.Rows
            Dim vay As New DataView(dt, "(ma_ct='PCT' or ma_ct='GBN') and ma_kh='" & funcs.CString(row("ma_kh"), True) & "'", "ngay_ct", DataViewRowState.CurrentRows)
            ' ord numbers a customer's rows in display order and keeps counting across that
            ' customer's loans. profileGroup (iIndex) is unique per loan across all customers and
            ' is shared by the loan and its receipts.
            Dim ord As Integer = 0
            For Each r As DataRowView In vay
                ' The SQL maps this flag to 0 or 1. It adds one extra day to every day count and
                ' to each compounding step that compounds at least one term.
                Dim _Cong_Ngay_Khi_Gop_Goc As Integer = CInt(funcs.CDouble(r("Cong_Ngay_Khi_Gop_Lai"), 0))
                r("ord") = ord
                ord += 1
                iIndex += 1
                r("profileGroup") = iIndex

                ' These are the receipts linked to this loan, sorted by date and then ThuTienGoc,
                ' so on a shared date the interest receipt (0) is applied before the principal
                ' receipt (1).
                Dim rIncurred As New DataView(dt, "RecIDRelation =" & funcs.CInt64(r("RecID")) & " and ma_kh='" & funcs.CString(row("ma_kh"), True) & "'", "ngay_ct,ThuTienGoc", DataViewRowState.CurrentRows)
                Dim rIncurredGroupDate As DataTable = rIncurred.ToTable(True, "ngay_ct")

                'vay công lãi
                Dim _date_X As Date = r("ngay_ct")
                Dim _day_Interest_Period As Integer = r("SoNgayVay") 'kỳ hạn vay
                ' Prevents division by zero in the integer division by the term below. The SQL
                ' already drops loans with SoNgayVay 0.
                If _day_Interest_Period = 0 Then _day_Interest_Period = 1000
                ' Interest is this value per million per day, so the daily rate is value /
                ' 1,000,000. Storing it in an Integer rounds any fraction.
                Dim _Interest_Rate As Integer = r("TienLaiMoiTrieu")
                '#Tiền vay gốc
                Dim _Tien_Vay_Cua_Ngay_vay As Double = funcs.CDouble(r("tien"), 0)
                '#Ngày tính lãi
                Dim _IncurredDate As Date = den_ngay.Value

                Dim _Ngay_Hien_Tai As Date = den_ngay.Value
                ' The first calculation runs up to the first repayment date, or to den_ngay when
                ' the loan has no repayments.
                If rIncurred.Count > 0 Then _Ngay_Hien_Tai = rIncurred(0)("ngay_ct")


                Dim _Tong_So_Ngay_Vay As Integer = DateDiff(DateInterval.Day, _date_X, _Ngay_Hien_Tai, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + _Cong_Ngay_Khi_Gop_Goc    'tổng số ngày vay
                ' Integer division gives the number of full terms elapsed.
                Dim _He_So_Cong_Goc As Integer = _Tong_So_Ngay_Vay \ _day_Interest_Period
                ' Example: 10,000,000 at 500 per million per day, with a 30-day term, flag 0 and
                ' 75 days elapsed. The coefficient is 75\30=2 and the factor is 1+0.0005*30=1.015,
                ' so the principal becomes 10,000,000*1.015^2=10,302,250.
                Dim _Tien_Goc_Cong_Lai As Double = _Tien_Vay_Cua_Ngay_vay * ((1 + (_Interest_Rate / 1000000 * _day_Interest_Period)) ^ _He_So_Cong_Goc)

                ' Moves the accrual start past the compounded terms (60 days in the example), plus
                ' the extra day when at least one term was compounded. Math.Max keeps it from
                ' moving backwards.
                _date_X = _date_X.AddDays(Math.Max(0, _He_So_Cong_Goc * _day_Interest_Period + CInt(IIf(_He_So_Cong_Goc > 0, _Cong_Ngay_Khi_Gop_Goc, 0)))) 'Ngày tính lãi vay mới

                Dim _So_Ngay_Tinh_Lai_Sau_Khi_Cong_Goc As Integer = DateDiff(DateInterval.Day, _date_X, _Ngay_Hien_Tai, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + _Cong_Ngay_Khi_Gop_Goc 'số ngày tính lãi sau khi cộng gốc
                ' Simple interest on the compounded principal for the leftover days. In the
                ' example that is 75-60=15 days, so 15*0.0005*10,302,250=77,266.875.
                Dim _Tien_Lai_Lan_Nay As Double = _So_Ngay_Tinh_Lai_Sau_Khi_Cong_Goc * (_Interest_Rate / 1000000) * _Tien_Goc_Cong_Lai

                If rIncurred.Count > 0 Then
                    For Each rc As DataRowView In rIncurred
                        rc("ord") = ord
                        ord += 1
                        rc("profileGroup") = iIndex
                        _IncurredDate = rc("ngay_ct")
                        ' The first receipt always takes this branch, because _Ngay_Hien_Tai came
                        ' from its date. Later receipts on the same date also take it and see
                        ' figures already reduced by the earlier ones.
                        If _Ngay_Hien_Tai = _IncurredDate Then
                            rc("Tien_Lai_Cong_Goc") = _Tien_Goc_Cong_Lai
                            rc("tien_lai_theo_goc_moi") = _Tien_Lai_Lan_Nay
                            rc("tong_so_ngay_vay") = _Tong_So_Ngay_Vay
                            rc("so_ngay_tinh_lai_sau_khi_cong_goc") = _So_Ngay_Tinh_Lai_Sau_Khi_Cong_Goc
                            ' A principal repayment lowers the compounded principal and restarts
                            ' accrual from the receipt date plus the flag day. An interest
                            ' repayment lowers the accrued interest and restarts accrual the same
                            ' way.
                            If funcs.Cbit(rc("ThuTienGoc")) = 1 Then
                                _Tien_Goc_Cong_Lai -= funcs.CDouble(rc("tien"), 0)
                                rc("Tien_Goc_Con_Lai") = _Tien_Goc_Cong_Lai
                                rc("he_so_cong_goc") = _He_So_Cong_Goc
                                _date_X = _IncurredDate.AddDays(_Cong_Ngay_Khi_Gop_Goc)
                            Else
                                _date_X = _IncurredDate.AddDays(_Cong_Ngay_Khi_Gop_Goc)
                                _Tien_Lai_Lan_Nay -= funcs.CDouble(rc("tien"), 0) 'giảm số tiền lãi đã trả
                                rc("Tien_Lai_Con_Lai") = _Tien_Lai_Lan_Nay
                            End If
                        Else

                            ' For a receipt on a later date, the calculation advances to that
                            ' date. The remaining principal is compounded for the full terms since
                            ' _date_X, and the new interest is added to what is still unpaid.
                            _Ngay_Hien_Tai = _IncurredDate
                            _Tong_So_Ngay_Vay = DateDiff(DateInterval.Day, _date_X, _Ngay_Hien_Tai, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + _Cong_Ngay_Khi_Gop_Goc    'tổng số ngày vay
                            _He_So_Cong_Goc = _Tong_So_Ngay_Vay \ _day_Interest_Period
                            _Tien_Goc_Cong_Lai *= ((1 + (_Interest_Rate / 1000000 * _day_Interest_Period)) ^ _He_So_Cong_Goc)

                            _date_X = _date_X.AddDays(Math.Max(0, _He_So_Cong_Goc * _day_Interest_Period + CInt(IIf(_He_So_Cong_Goc > 0, _Cong_Ngay_Khi_Gop_Goc, 0)))) 'Ngày tính lãi vay mới

                            _So_Ngay_Tinh_Lai_Sau_Khi_Cong_Goc = DateDiff(DateInterval.Day, _date_X, _Ngay_Hien_Tai, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + _Cong_Ngay_Khi_Gop_Goc 'số ngày tính lãi sau khi cộng gốc
                            _Tien_Lai_Lan_Nay += _So_Ngay_Tinh_Lai_Sau_Khi_Cong_Goc * (_Interest_Rate / 1000000) * _Tien_Goc_Cong_Lai

                            rc("Tien_Lai_Cong_Goc") = _Tien_Goc_Cong_Lai
                            rc("tien_lai_theo_goc_moi") = _Tien_Lai_Lan_Nay
                            rc("tong_so_ngay_vay") = _Tong_So_Ngay_Vay
                            rc("so_ngay_tinh_lai_sau_khi_cong_goc") = _So_Ngay_Tinh_Lai_Sau_Khi_Cong_Goc
                            If funcs.Cbit(rc("ThuTienGoc")) = 1 Then
                                _Tien_Goc_Cong_Lai -= funcs.CDouble(rc("tien"), 0)
                                rc("Tien_Goc_Con_Lai") = _Tien_Goc_Cong_Lai
                                rc("he_so_cong_goc") = _He_So_Cong_Goc
                                _date_X = _IncurredDate.AddDays(_Cong_Ngay_Khi_Gop_Goc)
                            Else
                                _date_X = _IncurredDate.AddDays(_Cong_Ngay_Khi_Gop_Goc)
                                _Tien_Lai_Lan_Nay -= funcs.CDouble(rc("tien"), 0) 'giảm số tiền lãi đã trả
                                rc("Tien_Lai_Con_Lai") = _Tien_Lai_Lan_Nay
                            End If
                        End If
                    Next
                    ' If the last receipt came before den_ngay, accrual continues to den_ngay with
                    ' the same compounding and interest steps.
                    If den_ngay.Value > _IncurredDate Then
                        _Ngay_Hien_Tai = den_ngay.Value
                        _Tong_So_Ngay_Vay = DateDiff(DateInterval.Day, _date_X, _Ngay_Hien_Tai, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + _Cong_Ngay_Khi_Gop_Goc    'tổng số ngày vay
                        _He_So_Cong_Goc = _Tong_So_Ngay_Vay \ _day_Interest_Period
                        _Tien_Goc_Cong_Lai *= ((1 + (_Interest_Rate / 1000000 * _day_Interest_Period)) ^ _He_So_Cong_Goc)

                        _date_X = _date_X.AddDays(Math.Max(0, _He_So_Cong_Goc * _day_Interest_Period + CInt(IIf(_He_So_Cong_Goc > 0, _Cong_Ngay_Khi_Gop_Goc, 0)))) 'Ngày tính lãi vay mới

                        _So_Ngay_Tinh_Lai_Sau_Khi_Cong_Goc = DateDiff(DateInterval.Day, _date_X, _Ngay_Hien_Tai, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + _Cong_Ngay_Khi_Gop_Goc 'số ngày tính lãi sau khi cộng gốc
                        _Tien_Lai_Lan_Nay += _So_Ngay_Tinh_Lai_Sau_Khi_Cong_Goc * (_Interest_Rate / 1000000) * _Tien_Goc_Cong_Lai
                    End If
                End If
                ' The loan row gets the figures as of the final point reached. Remaining principal
                ' equals the compounded principal, and remaining interest is accrued minus paid.
                r("Tien_Lai_Cong_Goc") = _Tien_Goc_Cong_Lai
                r("tien_lai_theo_goc_moi") = _Tien_Lai_Lan_Nay
                r("tong_so_ngay_vay") = _Tong_So_Ngay_Vay
                r("so_ngay_tinh_lai_sau_khi_cong_goc") = _So_Ngay_Tinh_Lai_Sau_Khi_Cong_Goc
                r("ngay_tinh_lai_vay_moi") = _date_X
                r("Tien_Goc_Con_Lai") = _Tien_Goc_Cong_Lai
                r("Tien_Lai_Con_Lai") = _Tien_Lai_Lan_Nay
            Next
        Next
        ' Sorting by customer, profileGroup and ord puts each loan right before its receipts.
        ' Receipts not matched to any loaded loan keep profileGroup 0 and ord 0, so they sort
        ' first within their customer.
        Dim dv As New DataView(dt, "", "ma_kh,profileGroup,ord", DataViewRowState.CurrentRows)
        Return dv.ToTable("ChiTietLaiVay")
    End Function
End Class
