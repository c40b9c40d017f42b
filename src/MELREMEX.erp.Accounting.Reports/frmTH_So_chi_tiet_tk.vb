' Builds and shows an account's detail ledger for a date range, as SQL text run against the
' temporary transaction table #MELREMEX_VIEW_TH00. Pressing OK picks one of three layouts by
' checkbox: totals per day and counterpart account, totals per voucher, or line detail. It fills
' the matching list and then switches tab. Init composes the range query and, as a side effect,
' loads the opening balance into the shared tblDuDau; Init1day composes the query for one day or
' one voucher, used when the user drills into a row. F7 on each list opens a print preview of its
' rows with the filter values as parameters.
Imports MELREMEX.Coms
Imports MELREMEX.Controls
Imports MELREMEX.erp.Reports.CaculateRpt

Public Class frmTH_So_chi_tiet_tk
    ''' <summary>
    ''' Filled as a side effect of each Init call and shared by every instance of this form. The
    ''' by-day F7 report prints this form's copy of it, taken at its last OK press, not edits made afterwards.
    ''' </summary>
    Public Shared tblDuDau As DataTable
    ''' <summary>
    ''' Set only in the by-day branch of OK; the other branches leave the previous snapshot in
    ''' place.
    ''' </summary>
    Private tblDuDauForm As DataTable
    ''' <summary>
    ''' Each branch passes a different groupBY to Init: 0 for by-day into lst, 1 for by-voucher into
    ''' lstPH, 3 for line detail into lstDrilldown. The tab index set afterwards shows that list.
    ''' Errors go to the defect log instead of leaving the button event.
    ''' </summary>
    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try
            If chkGroupbyDay.Checked Then
                lst.refreshLst(Init(tu_ngay.Value, den_ngay.Value, madvcs.NText, ma_km.NText, ma_vv.NText, ma_kh.NText, ma_tk.NText, nhom_khach_hang.NText, 0, Release.Value, ma_nt.NText), "", Nothing)
                ' The copy has to be taken right after Init refilled tblDuDau, since a later Init
                ' from any form instance replaces the shared table.
                tblDuDauForm = tblDuDau
                tbc.SelectedIndex = 1
            ElseIf chkGroupbyPH.Checked Then
                lstPH.refreshLst(Init(tu_ngay.Value, den_ngay.Value, madvcs.NText, ma_km.NText, ma_vv.NText, ma_kh.NText, ma_tk.NText, nhom_khach_hang.NText, 1, Release.Value, ma_nt.NText), "", Nothing)
                tbc.SelectedIndex = 2
            Else
                ' Setting index 3 raises tbc_SelectedIndexChanged, but with neither grouping box
                ' checked that handler reloads nothing, so the detail just loaded stays.
                lstDrilldown.refreshLst(Init(tu_ngay.Value, den_ngay.Value, madvcs.NText, ma_km.NText, ma_vv.NText, ma_kh.NText, ma_tk.NText, nhom_khach_hang.NText, 3, Release.Value, ma_nt.NText), "", Nothing)
                tbc.SelectedIndex = 3
            End If

        Catch ex As Exception
            Subs.LogDefect(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the report query for the range, shaped by groupBY: 0 by day, 1 by voucher, any other
    ''' value line detail. The returned batch reads #MELREMEX_VIEW_TH00 and ends by dropping it, and
    ''' callers run it after Init returns.
    ''' </summary>
    Public Shared Function Init(ByVal Fromdate_ As Date, ByVal toDate_ As Date, ByVal madvcs_ As String, ByVal ma_km_ As String, ByVal ma_vv_ As String, ByVal ma_kh_ As String, ByVal ma_tk_ As String, ByVal ma_nhom_kh_ As String, ByVal groupBY As Short, ByVal ReleaseFilter As String, ByVal ma_nt_ As String) As String
        ' Quotes are doubled so the account code can sit inside N'...' literals. The trailing %
        ' appended below turns each comparison into a prefix match, so 131 also matches 1311 and
        ' 1312.
        Dim ma_tk_sql As String = Replace(ma_tk_, "'", "''")

        'B1: tạo bảng view chứa các giao dịch làm phát sinh TK theo tham số truyền vào
        Dim strSql As String
        ' The dates go out as yyyyMMdd, which the server reads the same way whatever its date settings.
        strSql = "select * from #MELREMEX_VIEW_TH00 where  (ngay_ct between '" & Fromdate_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' and '" & toDate_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "')"

        'B2: tạo view hiển thị dưới dạng: mỗi dòng thể hiện psn, psc và các tk đối ứng thể hiện trên 1 cột
        strSql = "select *, case when tk_no like N'" & ma_tk_sql & "%' then tk_co else tk_no end as tk_du " & _
                        ",case when tk_no like N'" & ma_tk_sql & "%' then tien else  0.00 end as ps_no" & _
                        ",case when tk_co like N'" & ma_tk_sql & "%' then tien else 0.00  end as ps_co" & _
                        ",case when tk_no like N'" & ma_tk_sql & "%' then tien_nt else  0.00 end as ps_no_nt" & _
                        ",case when tk_co like N'" & ma_tk_sql & "%' then tien_nt else 0.00 end as ps_co_nt " & _
                        "  from (" & strSql & ") as a "
        ' The layer built above gives each row a counterpart tk_du and splits tien into
        ' ps_no/ps_co. With ma_tk 131, a row debiting 1311 and crediting 511 gets tk_du 511, ps_no
        ' = tien and ps_co 0. A row whose two sides both start with 131 counts in both columns and
        ' takes tk_co as tk_du. By-day mode then sums these per date and counterpart.
        If groupBY = 0 Then
            strSql = "select b.ngay_ct,b.tk_du,sum(b.ps_no) as ps_no,sum(b.ps_co) as ps_co, sum(b.ps_no_nt) as ps_no_nt, sum(b.ps_co_nt) as ps_co_nt " & _
                   " from (" & strSql & ") as b " & _
                   " group by ngay_ct,tk_du "
            ' The left join keeps counterpart accounts missing from tbldm_tk, giving them a null
            ' ten_tk_du.
            strSql = " select c.*, tbldm_tk.ten_tk as ten_tk_du from (" & strSql & ") as c" _
                    & " left outer join tbldm_tk on c.tk_du = tbldm_tk.ma_tk "
        ElseIf groupBY = 1 Then

            ' One row per voucher, keyed by recID plus its header fields; lines of one voucher
            ' that differ in any of these fields split it into several rows.
            strSql = " select  recID,ngay_ct,MA_CT,so_ct,ma_nt,ty_gia,nguoi_tt, sum(b.ps_no) as ps_no,sum(b.ps_co) as ps_co, sum(b.ps_no_nt) as ps_no_nt, sum(b.ps_co_nt) as ps_co_nt " & _
                " from (" & strSql & ") as b " & _
                " group by recID,ngay_ct,MA_CT,so_ct,ma_nt,ty_gia,nguoi_tt "
            ' #tmp does not exist yet when this text is built; the batch assembled further down
            ' creates it before this select runs.
            strSql = " select aa.*, #tmp.dien_giai from (" & strSql & ") as aa" _
                & " left outer join #tmp on aa.recid = #tmp.recid"
        Else
             ' Line detail keeps every row of the view within the range, unaggregated, and adds
             ' the customer name.
             strSql = "select b.*,tblDM_KH.ten_kh from (" & strSql & ") as b" _
                     & " left outer join tblDM_KH on b.ma_kh = tblDM_KH.ma_kh "

            strSql = " select c.*, tbldm_tk.ten_tk as ten_tk_du from (" & strSql & ") as c" _
                    & " left outer join tbldm_tk on c.tk_du = tbldm_tk.ma_tk "

            ' Only the PH1300 row with the highest ID per RecID is joined, so a voucher with
            ' several invoice records still yields one row per line rather than one per invoice.
            strSql = " select g.*, h.mau_so,h.so_serial,h.so_hd,ngay_hd,h.tien_dt,h.tien tien_vat,h.KyHieuMauHoaDon" _
                & " from (" & strSql & ") as g" _
                & " left outer join (select * from PH1300 where ID in (SELECT max(ID) FROM [dbo].[PH1300] group by RecID )) h on g.recid = h.recid"
        End If


        ' Final ordering and temp-table setup differ by mode; by-day needs no extra tables.
        If groupBY = 0 Then
            strSql = " select bb.* from (" & strSql & ") as bb order by  ngay_ct,tk_du "
        ElseIf groupBY = 1 Then
            Dim strtmp As String
            ' UNION drops identical recID/description pairs, but a recID carrying two different
            ' descriptions across these sources gets two #tmp rows, and the voucher then appears
            ' twice after the join.
            strtmp = "select recID, dien_giai from PH1100 union select recID, dien_giai from PH1500" _
            & " union select recID, Ten_but_toan_kc as dien_giai from tbldm_kc union select recid,ten_but_toan_pb as dien_giai from tbldm_pb "
            strtmp = " select recid,dien_giai into #tmp from (" & strtmp & ") as cc "
            Dim str_tong_ps As String
            ' t_ps is the voucher's total over all its lines in the view, not just the side on
            ' this account. SELECT INTO fails if #tong_ps already exists, which is why the batch
            ' drops it at the end.
            str_tong_ps = " select RecID, sum(tien) as t_ps, sum(tien_nt) as t_ps_nt" _
            & " into #tong_ps from #MELREMEX_VIEW_TH00 group by recID "
            strSql = " select aa.*,#tong_ps.t_ps,#tong_ps.t_ps_nt from (" & strSql & ") as aa" _
            & " left outer join #tong_ps on aa.recid =  #tong_ps.recid "
            ' Order inside the batch matters: #tmp and #tong_ps are created before the select that
            ' joins them and dropped after it. Within a day, ma_ct desc sorts voucher types
            ' descending.
            strSql = strtmp & str_tong_ps & " select bb.* from (" & strSql & ") as bb order by ngay_ct,ma_ct desc,so_ct " _
            & " drop table #tong_ps drop table #tmp "
        Else
            ' Same voucher total as the by-voucher branch, without #tmp, since line detail already
            ' carries dien_giai from the view.
            Dim str_tong_ps As String
            str_tong_ps = " select RecID, sum(tien) as t_ps, sum(tien_nt) as t_ps_nt" _
            & " into #tong_ps from #MELREMEX_VIEW_TH00 group by recID "
            strSql = "select aa.*,#tong_ps.t_ps,#tong_ps.t_ps_nt from (" & strSql & ") as aa" _
            & " left outer join #tong_ps on aa.recid =  #tong_ps.recid "
            strSql = str_tong_ps & " select bb.* from (" & strSql & ") as bb order by ngay_ct,ma_ct desc,so_ct " _
            & " drop table #tong_ps "
        End If
        ' GenTH00 is given toDate_ and Nothing as its date arguments; the lower bound of the range
        ' comes from the between filter at the top of the query.
        Dim strView0 As String = mdlAccounting.GenTH00(toDate_, madvcs_, ma_km_, ma_vv_, ma_kh_, ma_nhom_kh_, ma_tk_, "", ma_nt_, Nothing, False, ReleaseFilter, "", "")
        ' The view text and the opening-balance query as of Fromdate_ run here as one batch, and
        ' the result replaces the shared tblDuDau before the report query is returned.
        tblDuDau = sqlAdapter.sqlClientQueryDttbl(strView0 & mdlAccounting.SoDuDK_TK(Fromdate_, ma_tk_, ReleaseFilter, False), True)
        ' The batch drops #MELREMEX_VIEW_TH00 last, after every select and other drop that reads
        ' from it.
        Return strSql & " drop table #MELREMEX_VIEW_TH00 "
    End Function
    ''' <summary>
    ''' Builds the drill-down query for one day: with recID 0 it lists every line of that day
    ''' touching the account, otherwise every line of that one voucher. Unlike Init, the returned
    ''' text begins with the view creation, so it can run on its own.
    ''' </summary>
    Public Shared Function Init1day(ByVal ngay_ct_ As Date, ByVal madvcs_ As String, ByVal ma_km_ As String, ByVal ma_vv_ As String, ByVal ma_kh_ As String, ByVal ma_tk_ As String, ByVal ma_nhom_kh_ As String, ByVal ma_nt_ As String, Optional ByVal recID As Int64 = 0, Optional ByVal ReleaseFilter As String = "") As String
        Dim ma_tk_sql As String = Replace(ma_tk_, "'", "''")

        'B1: tạo bảng view chứa các giao dịch làm phát sinh TK theo tham số truyền vào
        Dim strView As String = mdlAccounting.GenTH00(ngay_ct_, madvcs_, ma_km_, ma_vv_, ma_kh_, ma_nhom_kh_, ma_tk_, "", ma_nt_, ngay_ct_, False, ReleaseFilter, "", "") _
            & CStr(IIf(recID = 0, " and ((tk_no like N'" & ma_tk_sql & "%') or (tk_co like N'" & ma_tk_sql & "%'))", " and (recID=" & recID & ")"))
        ' ngay_ct must equal the passed value down to the second, which holds when the value is
        ' read from the focused row of the by-day or by-voucher list.
        Dim strSql As String = " select recID, ngay_ct,MA_CT, so_ct, nguoi_tt,ma_nt,ty_gia,ma_kh,dien_giai,tk_no,tk_co,tien,tien_nt from #MELREMEX_VIEW_TH00" _
                & " where ngay_ct = '" & ngay_ct_.ToString("yyyyMMdd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "'"

        ' With a recID filter a line may touch neither side of the account; tk_du then shows both
        ' accounts, for example 331 - 111, and both movement columns are 0. tien_tmp keeps the
        ' line amount for the voucher branch below.
        strSql = " select recID, ngay_ct,MA_CT, so_ct, nguoi_tt,ma_nt,ty_gia,ma_kh,dien_giai" _
                    & ", case when tk_no like N'" & ma_tk_sql & "%' then tk_co" _
                    & " when tk_co like N'" & ma_tk_sql & "%' then tk_no else tk_no + ' - ' + tk_co  end as tk_du " _
                    & ",case when tk_no like N'" & ma_tk_sql & "%' then tien" _
                    & " else  0.00 end as ps_no" _
                    & ",case when tk_co like N'" & ma_tk_sql & "%' then tien" _
                    & " else 0.00 end as ps_co" _
                    & ",case when tk_no like N'" & ma_tk_sql & "%' then tien_nt" _
                    & " else  0.00 end as ps_no_nt" _
                    & ",case when tk_co like N'" & ma_tk_sql & "%' then tien_nt" _
                    & " else 0.00 end as ps_co_nt ,tien as tien_tmp , tien_nt as tien_tmp_nt" _
                    & " from (" & strSql & ") as a "

        strSql = " select b.*,tblDM_KH.ten_kh from (" & strSql & ") as b" _
                    & " left outer join tblDM_KH on b.ma_kh = tblDM_KH.ma_kh "
        ' t_ps is the voucher total from #tong_ps in day mode, but the line's own amount in
        ' voucher mode.
        If recID = 0 Then
            Dim str_tong_ps As String
            str_tong_ps = " select RecID, sum(tien) as t_ps, sum(tien_nt) as t_ps_nt" _
            & " into #tong_ps from #MELREMEX_VIEW_TH00  group by recID "
            strSql = "select aa.*,#tong_ps.t_ps,#tong_ps.t_ps_nt from (" & strSql & ") as aa" _
            & " left outer join #tong_ps on aa.recid =  #tong_ps.recid "
            strSql = " select c.*, tbldm_tk.ten_tk as ten_tk_du from (" & strSql & ") as c" _
                    & " left outer join tbldm_tk on c.tk_du = tbldm_tk.ma_tk " _
                    & " order by c.ngay_ct,c.ma_ct desc,c.so_ct "
            ' #tong_ps is created after the view and before the select that joins it.
            Return strView & str_tong_ps & strSql & " drop table #tong_ps drop table #MELREMEX_VIEW_TH00 "
        Else
            strSql = " select c.*,c.tien_tmp as t_ps,c.tien_tmp_nt as t_ps_nt, tbldm_tk.ten_tk as ten_tk_du from (" & strSql & ") as c" _
                & " left outer join tbldm_tk on c.tk_du = tbldm_tk.ma_tk " _
                & " order by c.ngay_ct,c.ma_ct desc,c.so_ct "
            Return strView & strSql & " drop table #MELREMEX_VIEW_TH00 "
        End If
    End Function

    ''' <summary>
    ''' F7 prints the by-day rows with the opening-balance snapshot from the last OK. F2 or Enter
    ''' move to the detail tab, whose change handler loads the focused day; if that tab is already
    ''' selected, no index changes and nothing reloads.
    ''' </summary>
    Private Sub lst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lst.KeyDown
        If e.KeyCode = Keys.F7 Then
            Dim Rpt As New MELREMEX.erp.Reports.frmReport
            Rpt.AddTable(lst.DataSource, Coms.GlobalParams.DefaultFixedRowsOnEmptyReport)
            Rpt.AddTable(tblDuDauForm, -1)
            Rpt.InitParamsControl(Me.TabPage1)
            Rpt.addParam("ReleaseInt") = Release.ValueInt
            Rpt.addParam("ReleaseText") = Release.ValueText
            Rpt.addParam("ten_tk") = ma_tk.Ten
            Rpt.Show(Name & "_grbyDay", Report_ProcessStyle.Preview, False)
        ElseIf e.KeyCode = Keys.F2 OrElse e.KeyCode = Keys.Enter Then
            tbc.SelectedIndex = 3
        End If
    End Sub

    Private Sub lstDrilldown_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstDrilldown.KeyDown
        If e.KeyCode = Keys.F7 Then
            Dim Rpt As New MELREMEX.erp.Reports.frmReport
            Rpt.AddTable(lstDrilldown.DataSource, Coms.GlobalParams.DefaultFixedRowsOnEmptyReport)
            ' Instead of tblDuDau, this report gets a view-plus-opening-balance query to run
            ' itself, built from the current filter controls. Edits made after OK therefore change
            ' the balance printed here, while the rows stay as loaded at OK.
            Rpt.SetSQLQuery(mdlAccounting.GenTH00(tu_ngay.Value, madvcs.NText, ma_km.NText, ma_vv.NText, ma_kh.NText, nhom_khach_hang.NText, ma_tk.NText, "", ma_nt.NText, Nothing, False, Release.Value, "", "") _
              & mdlAccounting.SoDuDK_TK(tu_ngay.Value, ma_tk.NText, Release.Value, False) & " drop table #MELREMEX_VIEW_TH00 ", "", -1)
            Rpt.InitParamsControl(Me.TabPage1)
            Rpt.addParam("ReleaseInt") = Release.ValueInt
            Rpt.addParam("ReleaseText") = Release.ValueText
            Rpt.addParam("ten_tk") = ma_tk.Ten
            Rpt.Show(Name & "_Details", Report_ProcessStyle.Preview, False)
        End If
    End Sub

    Private Sub LstPH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstPH.KeyDown
        Try
            If e.KeyCode = Keys.F7 Then
                Dim Rpt As New MELREMEX.erp.Reports.frmReport
                Rpt.AddTable(lstPH.DataSource, Coms.GlobalParams.DefaultFixedRowsOnEmptyReport)
                Rpt.SetSQLQuery(mdlAccounting.GenTH00(tu_ngay.Value, madvcs.NText, ma_km.NText, ma_vv.NText, ma_kh.NText, nhom_khach_hang.NText, ma_tk.NText, "", ma_nt.NText, Nothing, False, Release.Value, "", "") _
                  & mdlAccounting.SoDuDK_TK(tu_ngay.Value, ma_tk.NText, Release.Value, False) & " drop table #MELREMEX_VIEW_TH00 ", "", -1)
                Rpt.InitParamsControl(Me.TabPage1)
                Rpt.addParam("ReleaseInt") = Release.ValueInt
                Rpt.addParam("ReleaseText") = Release.ValueText
                Rpt.addParam("ten_tk") = ma_tk.Ten.Trim
                ' Uses the bare form name as the report name, unlike the _grbyDay and _Details
                ' variants.
                Rpt.Show(Name, Report_ProcessStyle.Preview, False)
            ElseIf e.KeyCode = Keys.F3 OrElse e.KeyCode = Keys.Enter Then
                ' This list goes to the detail tab on F3 or Enter, where the by-day list uses F2.
                tbc.SelectedIndex = 3
            End If
        Catch ex As Exception
            Subs.LogDefect(ex, "")
        End Try
    End Sub

    Private Sub tbc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbc.SelectedIndexChanged
        Try
            ' With chkDetailPH checked, switching tabs leaves the detail list untouched. Voucher
            ' mode passes the focused row's recID, so only that voucher's lines load; day mode
            ' passes 0 to load every line of the focused date.
            If tbc.SelectedIndex = 3 AndAlso Not chkDetailPH.Checked Then
                If chkGroupbyPH.Checked Then
                    lstDrilldown.refreshLst(Init1day(CDate(lstPH.DatarowFocused(True)("ngay_ct")), madvcs.NText, ma_km.NText, ma_vv.NText, ma_kh.NText, ma_tk.NText, nhom_khach_hang.NText, ma_nt.NText, funcs.CInt64(lstPH.DatarowFocused(True)("recID")), Release.Value), "", Nothing)
                ElseIf chkGroupbyDay.Checked Then
                    lstDrilldown.refreshLst(Init1day(CDate(lst.DatarowFocused(True)("ngay_ct")), madvcs.NText, ma_km.NText, ma_vv.NText, ma_kh.NText, ma_tk.NText, nhom_khach_hang.NText, ma_nt.NText, 0, Release.Value), "", Nothing)
                End If

            End If
        Catch ex As Exception
            Subs.LogDefect(ex, "")
        End Try
    End Sub
End Class
