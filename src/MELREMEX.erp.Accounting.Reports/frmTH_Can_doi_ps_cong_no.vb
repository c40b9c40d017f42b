' Builds and shows a customer receivables/payables balance report for an account prefix over a
' date range, entirely as SQL text. Each query builder returns one batch: the GenTH00 script that
' fills #MELREMEX_VIEW_TH00, then SELECTs over that temp table, then a DROP of it. Running the
' summary (OK button) fills lst and switches to tab 1. Enter or switching to tab 2 loads the
' focused customer's entries into lstDetails. F7 opens the payment-period reports, which are
' restricted to the customers currently in lst, so the summary must be run first.
Option Compare Text

Imports MELREMEX.Coms
Imports MELREMEX.Controls.mdlControls

Imports MELREMEX.erp.Reports


Imports MELREMEX.Controls.mdlReport

Public Class frmTH_Can_doi_ps_cong_no
    ''' <summary>
    ''' Customer whose entries are loaded in lstDetails. Details compares against it to skip
    ''' reloading, and a new summary run clears it.
    ''' </summary>
    Dim ma_kh_Details As String

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside an N'...' literal, e.g. a'b becomes a''b.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Builds three nested layers. Dated rows are filtered to the range, then tien/tien_nt are
    ''' summed per (ma_kh, tk_no, tk_co), then each total is split into debit and credit by prefix
    ''' match on ma_tk. The dates are formatted yyyyMMdd with the invariant culture so the literal
    ''' does not depend on the user's locale.
    ''' </summary>
    Private Shared Function CreateQ(ByVal Fromdate_ As Date, ByVal toDate_ As Date, ByVal ma_tk_ As String) As String
        Dim q As String
        ' Reads #MELREMEX_VIEW_TH00, so this text only works after the GenTH00 script that
        ' Bang_can_doi_ps_cong_no puts in front of it. The date filter keeps only movements inside
        ' the chosen range.
        q = "select ma_kh, tk_no,tk_co,tien,tien_nt from #MELREMEX_VIEW_TH00 where (ngay_ct between '" & Fromdate_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' and '" & toDate_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "')"
        q = "select ma_kh, tk_no, tk_co, sum(tien) as tien, sum(tien_nt) as tien_nt from (" & q & ") as b " & _
            " group by ma_kh, tk_no, tk_co"

        ' Example with ma_tk 131: a group with tk_no 1311, tk_co 1111 and tien 500 gives ps_no 500
        ' and ps_co 0. A group where both sides start with 131 puts tien in both columns.
        q = "select ma_kh, case when tk_no like N'" & SqlText(ma_tk_) & "%' then tien else 0.00 end as ps_no, " & _
            "case when tk_co like N'" & SqlText(ma_tk_) & "%' then tien else 0.00 end as ps_co, " & _
            "case when tk_no like N'" & SqlText(ma_tk_) & "%' then tien_nt else 0.00 end as ps_no_nt, " & _
            "case when tk_co like N'" & SqlText(ma_tk_) & "%' then tien_nt else 0.00 end as ps_co_nt" & _
            " from (" & q & ") as c"
        Return q
    End Function


    ''' <summary>
    ''' Combines period movements (CreateQ) with opening balances (SoDuDK_TK_nKH at Fromdate_) into
    ''' one row per customer. It then derives closing debit/credit, adds the customer name and drops
    ''' all-zero rows.
    ''' </summary>
    Public Shared Function Bang_can_doi_ps_cong_no(ByVal Fromdate_ As Date, ByVal toDate_ As Date, _
            ByVal madvcs_ As String, ByVal ma_km_ As String, ByVal ma_vv_ As String, _
            ByVal ma_kh_ As String, ByVal ma_tk_ As String, ByVal ma_nhom_kh_ As String, _
            ByVal ReleaseFilter As String, ByVal ma_nt_ As String) As String
        Dim q As String
        ' Movement rows get zero opening columns and the opening-balance rows below get zero
        ' movement columns, so UNION ALL lines up and the later SUM merges both per customer.
        q = "select  f.ma_kh,0.00 as du_no_dau, 0.00 as du_co_dau, 0.00 as du_no_dau_nt, 0.00 as du_co_dau_nt,f.ps_no,f.ps_co" & _
            ",f.ps_no_nt,f.ps_co_nt from(" & CreateQ(Fromdate_, toDate_, ma_tk_) & ") as f "

        q += " union all " & "select  g.ma_kh,g.du_no_dau,g.du_co_dau,g.du_no_dau_nt,g.du_co_dau_nt,0.00 as ps_no" & _
            ",0.00 as ps_co,0.00 as ps_no_nt,0.00 as ps_co_nt from(" & MELREMEX.Controls.mdlAccounting.SoDuDK_TK_nKH(Fromdate_, ma_tk_, ReleaseFilter) & ") as g"

        ' Net closing balance is debit minus credit. Example: du_no_dau 100, ps_no 50, du_co_dau
        ' 0, ps_co 200 gives du_cuoi -50.
        q = "select ma_kh, sum(du_no_dau) as du_no_dau,sum(du_co_dau) as du_co_dau" & _
            ", sum(du_no_dau_nt) as du_no_dau_nt,sum(du_co_dau_nt) as du_co_dau_nt" & _
            ",sum(ps_no) as ps_no, sum(ps_co) as ps_co,sum(ps_no_nt) as ps_no_nt" & _
            ", sum(ps_co_nt) as ps_co_nt" & _
            ",sum(du_no_dau+ps_no-du_co_dau-ps_co) as du_cuoi" & _
            ",sum(du_no_dau_nt+ps_no_nt-du_co_dau_nt-ps_co_nt) as du_cuoi_nt" & _
            " from (" & q & ") as g group by ma_kh"

        ' Splits the net figure back into one side. The -50 above becomes du_no_cuoi 0 and
        ' du_co_cuoi 50, and zero lands on the debit side as 0.
        q = "select h.*,case when du_cuoi>=0 then du_cuoi else 0.00 end as du_no_cuoi" & _
            ",case when du_cuoi<0 then -du_cuoi else 0.00 end as du_co_cuoi" & _
            ",case when du_cuoi_nt>=0 then du_cuoi_nt else 0.00 end as du_no_cuoi_nt" & _
            ",case when du_cuoi_nt<0 then -du_cuoi_nt else 0.00 end as du_co_cuoi_nt" & _
            " from (" & q & ") as h"


        ' Left join keeps customers missing from tbldm_kh, with ten_kh null.
        q = "select i.*,tbldm_kh.ten_kh from (" & q & ") as i left outer join tbldm_kh on i.ma_kh = tbldm_kh.ma_kh "

        ' Only base-currency columns are tested, so a customer whose nonzero figures are all in
        ' the _nt columns is left out.
        q = "select * from (" & q & ") as j where (du_no_dau <> 0) or (du_co_dau <> 0) or (ps_no <> 0) or (ps_co <> 0) or (du_no_cuoi <> 0) or (du_co_cuoi <> 0)" & _
            " order by j.ma_kh"

        ' The script receives toDate_ and Nothing where Details passes tu_ngay, and the range
        ' filter is applied inside CreateQ instead.
        Dim temp As String = MELREMEX.Controls.mdlAccounting.GenTH00(toDate_, madvcs_, ma_km_, ma_vv_, ma_kh_, ma_nhom_kh_, ma_tk_, "", ma_nt_, Nothing, False, ReleaseFilter, "", "")

        ' Order matters: the temp table must exist before the SELECT runs, and the DROP ends the
        ' batch so the next run can recreate it.
        temp += q
        temp += " drop table #MELREMEX_VIEW_TH00 "

        Return temp
    End Function

    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try
            ' Release.Value is passed as ReleaseFilter, which both the opening-balance query and
            ' the GenTH00 script receive.
            lst.refreshLst(Me.Bang_can_doi_ps_cong_no(tu_ngay.Value, den_ngay.Value, madvcs.NText, ma_km.NText, ma_vv.NText, _
                    ma_kh.NText, ma_tk.NText, nhom_khach_hang.NText, Release.Value, ma_nt.NText), "", Nothing)
            Me.tbc.SelectedIndex = 1
            ' Cleared so that Details reloads even if the focused customer is the same one shown
            ' before the rerun.
            ma_kh_Details = ""
        Catch ex As Exception
            LogDefect(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Receivable report keyed by payment period (KyThanhToan from PH1101, defaulting to 1-1-2000
    ''' when a row has no match). The result is a list of (ma_kh, KyThanhToan, ps) rows. Fixed dates
    ''' in KyThanhToan mark the row kind: 1900 is opening debit, 1901 is opening credit, 1902 is
    ''' total period debit, and 2030/2031 are the closing figures. Real periods carry credit
    ''' movements.
    ''' </summary>
    Private Function BaoCaoCongNo131TheoKy() As String
        Dim q As String
        q = "select a.*,isnull(b.KyThanhToan,'1-1-2000') KyThanhToan from #MELREMEX_VIEW_TH00 a left outer join PH1101 b on a.ID_Ex=b.ID and a.RecID=b.RecID" & _
             " where (a.ngay_ct between '" & Me.tu_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' and '" & Me.den_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "')"
        q = "select c.ma_kh,c.KyThanhToan,case when tk_no like N'" & SqlText(Me.ma_tk.Text) & "%' then tien else 0.00 end as ps_no, " & _
            "case when tk_co like N'" & SqlText(Me.ma_tk.Text) & "%' then tien else 0.00 end as ps_co , " & _
            "case when tk_co like N'" & SqlText(Me.ma_tk.Text) & "%' then tien else 0.00 end ps_cuoi" & _
            " from (" & q & ") as c"
        Dim tmp As String
        tmp = "select ma_kh, sum(ps_no) ps_no, sum(ps_co) ps_co from (" & q & ") w group by ma_kh"
        Dim dudk As String
        dudk = MELREMEX.Controls.mdlAccounting.SoDuDK_TK_nKH(Me.tu_ngay.Value, Me.ma_tk.Text, Me.Release.Value)

        Dim qdu_cuoi0 As String
        ' Per customer, this is the opening debit minus credit, plus all period debits, minus only
        ' credits whose period is on or before the end date. Example: opening 1000, ps_no 300,
        ' ps_co 400 due by the end date and 200 due later gives 900 here.
        qdu_cuoi0 = "select ma_kh,   (0-ps_co) du_cuoi from (" & q & " ) x " & _
                           " where KyThanhToan <='" & Me.den_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "'" & _
          " union all select ma_kh, ps_no du_cuoi from (" & q & " ) x" & _
          " UNION ALL select ma_kh, ( du_no_dau-du_co_dau) du_cuoi from (" & dudk & ") xx"
        qdu_cuoi0 = "select ma_kh, sum (du_cuoi) du_cuoi from (" & qdu_cuoi0 & ") xxx group by ma_kh"

        Dim qdu_cuoi1 As String
        ' Credits due after the end date are collected separately, giving 200 in the example. They
        ' are shown with abs under the 2031 marker.
        qdu_cuoi1 = "select ma_kh, ps_co du_cuoi from (" & q & " ) x" & _
                           " where KyThanhToan >'" & Me.den_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "'"
        qdu_cuoi1 = "select ma_kh,sum(du_cuoi) du_cuoi from (" & qdu_cuoi1 & ") xxx group by ma_kh"


        Dim sql As String
        sql = "select q.ma_kh,cast('1-1-1900' as datetime) KyThanhToan, du_no_dau as ps from (" & dudk & ") q where du_no_dau<>0"
        sql += " union all select ma_kh,cast('1-1-1901' as datetime) KyThanhToan, du_co_dau as ps from (" & dudk & ") e where du_co_dau<>0"
        sql += " union all select ma_kh,cast('1-1-1902' as datetime) KyThanhToan, ps_no as ps from (" & tmp & ") r where ps_no<>0"
        sql += " union all select ma_kh,isnull(KyThanhToan,'1-1-2000') KyThanhToan, ps_co as ps from (" & q & ") y where ps_co<>0"

        sql += " union all select ma_kh,cast('1-1-2030' as datetime) KyThanhToan, du_cuoi as ps from (" & qdu_cuoi0 & ") u "
        sql += " union all select ma_kh,cast('1-1-2031' as datetime) KyThanhToan, abs(du_cuoi) as ps from (" & qdu_cuoi1 & ") i "

        sql = "select i.*,tbldm_kh.ten_kh from (" & sql & ") as i left outer join tbldm_kh on i.ma_kh = tbldm_kh.ma_kh "
        Dim cnd_kh As String = String.Empty
        ' The customer list comes from rows already loaded in lst, so this report reflects the
        ' last summary run.
        For Each dr As DataRow In lst.Data_Source.Rows
            cnd_kh += "N'" & SqlText(funcs.CString(dr("ma_kh"), True)) & "',"
        Next
        ' With no rows the clause becomes in (NULL), which stays valid SQL and matches no ma_kh.
        cnd_kh = " and ma_kh in (" & If(cnd_kh = String.Empty, "NULL", cnd_kh.TrimEnd(","c)) & ") "
        Dim tmp1 As String

        tmp1 = MELREMEX.Controls.mdlAccounting.GenTH00(Me.den_ngay.Value, Me.madvcs.Text, Me.ma_km.Text, _
                Me.ma_vv.Text, Me.ma_kh.Text, Me.nhom_khach_hang.Text, Me.ma_tk.Text, "", Me.ma_nt.Text, Nothing, False, Me.Release.Value, "", cnd_kh)

        Return tmp1 + sql + " drop table #MELREMEX_VIEW_TH00 "
    End Function

    ''' <summary>
    ''' Payable mirror of the receivable report. Credit is the growing side: the opening balance is
    ''' du_co_dau minus du_no_dau, all period credits are added, and only debits due by the end date
    ''' are subtracted. Real periods carry debit movements and 1903 carries total period credit. The
    ''' marker pairing is swapped: 2030 holds the later-due debits and 2031 holds the net balance.
    ''' </summary>
    Private Function BaoCaoCongNo331TheoKy() As String
        Dim q As String
        q = "select a.*,isnull(b.KyThanhToan,'1-1-2000') KyThanhToan from #MELREMEX_VIEW_TH00 a left outer join PH1101 b on a.ID_Ex=b.ID and a.RecID=b.RecID" & _
             " where (a.ngay_ct between '" & Me.tu_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' and '" & Me.den_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "')"
        q = "select c.ma_kh,c.KyThanhToan,case when tk_no like N'" & SqlText(Me.ma_tk.Text) & "%' then tien else 0.00 end as ps_no, " & _
            "case when tk_co like N'" & SqlText(Me.ma_tk.Text) & "%' then tien else 0.00 end as ps_co , " & _
            "case when tk_co like N'" & SqlText(Me.ma_tk.Text) & "%' then tien else 0.00 end ps_cuoi" & _
            " from (" & q & ") as c"
        Dim tmp As String
        tmp = "select ma_kh, sum(ps_no) ps_no, sum(ps_co) ps_co from (" & q & ") w group by ma_kh"
        Dim dudk As String
        dudk = MELREMEX.Controls.mdlAccounting.SoDuDK_TK_nKH(Me.tu_ngay.Value, Me.ma_tk.Text, Me.Release.Value)

        Dim qdu_cuoi0 As String
        qdu_cuoi0 = "select ma_kh,   (0-ps_no) du_cuoi from (" & q & " ) x " & _
                           " where KyThanhToan <='" & Me.den_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "'" & _
          " union all select ma_kh, ps_co du_cuoi from (" & q & " ) x" & _
          " UNION ALL select ma_kh, ( du_co_dau-du_no_dau) du_cuoi from (" & dudk & ") xx"
        qdu_cuoi0 = "select ma_kh, sum (du_cuoi) du_cuoi from (" & qdu_cuoi0 & ") xxx group by ma_kh"

        Dim qdu_cuoi1 As String
        qdu_cuoi1 = "select ma_kh, ps_no du_cuoi from (" & q & " ) x" & _
                           " where KyThanhToan >'" & Me.den_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "'"
        qdu_cuoi1 = "select ma_kh,sum(du_cuoi) du_cuoi from (" & qdu_cuoi1 & ") xxx group by ma_kh"


        Dim sql As String
        sql = "select q.ma_kh,cast('1-1-1900' as datetime) KyThanhToan, du_no_dau as ps from (" & dudk & ") q where du_no_dau<>0"
        sql += " union all select ma_kh,cast('1-1-1901' as datetime) KyThanhToan, du_co_dau as ps from (" & dudk & ") e where du_co_dau<>0"
        sql += " union all select ma_kh,cast('1-1-1903' as datetime) KyThanhToan, ps_co as ps from (" & tmp & ") t where ps_co<>0"
        sql += " union all select ma_kh,isnull(KyThanhToan,'1-1-2000') KyThanhToan, ps_no as ps from (" & q & ") y where ps_no<>0"
        sql += " union all select ma_kh,cast('1-1-2030' as datetime) KyThanhToan, abs(du_cuoi) as ps from (" & qdu_cuoi1 & ") i "
        sql += " union all select ma_kh,cast('1-1-2031' as datetime) KyThanhToan, du_cuoi as ps from (" & qdu_cuoi0 & ") u "

        sql = "select i.*,tbldm_kh.ten_kh from (" & sql & ") as i left outer join tbldm_kh on i.ma_kh = tbldm_kh.ma_kh "
        Dim cnd_kh As String = String.Empty
        ' Same customer restriction as the receivable report, built from the current lst rows.
        For Each dr As DataRow In lst.Data_Source.Rows
            cnd_kh += "N'" & SqlText(funcs.CString(dr("ma_kh"), True)) & "',"
        Next
        cnd_kh = " and ma_kh in (" & If(cnd_kh = String.Empty, "NULL", cnd_kh.TrimEnd(","c)) & ") "
        Dim tmp1 As String

        tmp1 = MELREMEX.Controls.mdlAccounting.GenTH00(Me.den_ngay.Value, Me.madvcs.Text, Me.ma_km.Text, _
                Me.ma_vv.Text, Me.ma_kh.Text, Me.nhom_khach_hang.Text, Me.ma_tk.Text, "", Me.ma_nt.Text, Nothing, False, Me.Release.Value, "", cnd_kh)

        Return tmp1 + sql + " drop table #MELREMEX_VIEW_TH00 "
    End Function
    Private Sub lst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lst.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Moving to tab 2 fires tbc_SelectedIndexChanged, which loads the details.
            Me.tbc.SelectedIndex = 2
        ElseIf e.KeyCode = Keys.F7 Then
            Dim f As New frmReport
            ' The report gets the summary grid data plus both period queries under the names its
            ' layouts use. Both builders run here, so each adds its own GenTH00 script and DROP.
            f.AddTable(lst.DataSource, GlobalParams.DefaultFixedRowsOnEmptyReport)
            f.SetSQLQuery(Me.BaoCaoCongNo131TheoKy(), "CongNoTheoKyThanhToan", -1)
            f.SetSQLQuery(Me.BaoCaoCongNo331TheoKy(), "CongNo331TheoKyThanhToan", -1)
            f.InitParamsControl(TabPage1)
            f.addParam("ReleaseInt") = Release.ValueInt
            f.addParam("ReleaseText") = Release.ValueText
            f.addParam("ten_tk") = ma_tk.Ten

            f.Show(Me.Name, MELREMEX.erp.Reports.CaculateRpt.Report_ProcessStyle.Normal, False)
        End If
    End Sub

    Private Sub tbc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbc.SelectedIndexChanged
        If Me.tbc.SelectedIndex = 2 Then
            ' Nothing loads when no row is focused.
            If Me.lst.DatarowFocused(True) IsNot Nothing Then
                Me.Details(funcs.CString(Me.lst.DatarowFocused(True)("ma_kh"), True))
            End If

        End If
    End Sub

    Private Sub Details(ByVal ma_kh_ As String)
        ' The text comparison is case-insensitive under Option Compare Text, so a key differing
        ' only in case also skips the reload.
        If ma_kh_Details = ma_kh_ Then Exit Sub

        Dim sql As String
        sql = "select recID,ma_kh,ma_ct,ngay_ct, so_ct,tien, tien_nt,dien_giai, tk_no, tk_co,ma_km,ma_vv  from #MELREMEX_VIEW_TH00 "

        ' tk_du is the counter account: if the debit side matches ma_tk, the credit account is
        ' shown, otherwise the debit account. Example with ma_tk 131: tk_no 1311, tk_co 5111 and
        ' tien 70 gives tk_du 5111 and ps_no 70.
        sql = "select a.*, case when tk_no like N'" & SqlText(Me.ma_tk.NText) & "%' then tk_co else tk_no  end  as tk_du, case when tk_no like N'" & SqlText(Me.ma_tk.NText) & "%' then tien else 0.00 end as ps_no, " & _
            " case when tk_co like N'" & SqlText(Me.ma_tk.NText) & "%' then tien else 0.00 end as ps_co," & _
            " case when tk_no like N'" & SqlText(Me.ma_tk.NText) & "%' then tien_nt else 0.00 end as ps_no_nt, " & _
            " case when tk_co like N'" & SqlText(Me.ma_tk.NText) & "%' then tien_nt else 0.00 end as ps_co_nt" & _
            " from (" & sql & ") as a "

        sql = "select recID,ma_kh,ma_ct,c.ps_no, c.ps_co,c.ngay_ct,c.so_ct, c.tk_du, c.dien_giai,c.ma_km,c.ma_vv" & _
            " from (" & sql & ") as c "

        sql = "select e.* from (" & sql & ") as e order by ngay_ct, so_ct"
        ' No ngay_ct filter is written here. Instead the selected customer goes in the customer
        ' position and tu_ngay in the position where the summary passes Nothing, with the script
        ' prefixed and the DROP appended as in the other builders.
        sql = MELREMEX.Controls.mdlAccounting.GenTH00(Me.den_ngay.Value, Me.madvcs.NText, Me.ma_km.NText, Me.ma_vv.NText, ma_kh_, _
           Me.nhom_khach_hang.NText, Me.ma_tk.NText, "", Me.ma_nt.NText, Me.tu_ngay.Value, False, Me.Release.Value, "", "") & _
            sql & "  DROP TABLE #MELREMEX_VIEW_TH00 "
        Me.lstDetails.refreshLst(sql, "", Nothing)
        ' Updated only after refreshLst returns, so a failed load does not mark the customer as
        ' shown.
        ma_kh_Details = ma_kh_
    End Sub
End Class
