Imports MELREMEX.Coms
Imports MELREMEX.Controls
Imports MELREMEX.erp.Reports.CaculateRpt

''' <summary>
''' Daily debit/credit turnover report for one account. The OK button fills the day list. Tabs 2 to
''' 5 then drill down from the focused row of the level before, and F7 on a list prints it.
''' </summary>
Public Class frmTH_Can_doi_ps_theo_ngay

    ''' <summary>
    ''' The query text is built here and executed by lst.refreshLst. If anything fails, the error is
    ''' logged and the tab does not switch, so the old results stay on screen.
    ''' </summary>
    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try
            lst.refreshLst(Bang_can_doi_ps_tk_theo_ngay(tu_ngay.Value, den_ngay.Value, _
                                                        madvcs.NText, _
                                                        ma_km.NText, _
                                                        ma_vv.NText, _
                                                        ma_kh.NText, _
                                                        ma_tk.NText, _
                                                        nhom_khach_hang.NText, _
                                                        Release.Value, _
                                                        ma_nt.NText), "", Nothing)
            ' Tab 1 holds the day summary. Tabs 2 to 5 are filled lazily in
            ' tbc_SelectedIndexChanged from whichever day is focused here.
            tbc.SelectedIndex = 1
        Catch ex As Exception
            Subs.LogDefect(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Filled as a side effect of building the summary query and read only by the F7 printout of
    ''' lst. It keeps the last run's opening balance even if the filters are edited afterwards.
    ''' </summary>
    Private tblDuDau As DataTable
    ''' <summary>
    ''' Returns SQL text instead of data, but it also runs the view-building script plus the
    ''' opening-balance query immediately. The returned text reads the temporary view table without
    ''' creating it, so it depends on that table still existing from the query executed below.
    ''' </summary>
    Private Function Bang_can_doi_ps_tk_theo_ngay(ByVal Fromdate_ As Date, ByVal toDate_ As Date, _
                                                         ByVal madvcs_ As String, _
                                                         ByVal ma_km_ As String, _
                                                         ByVal ma_vv_ As String, _
                                                         ByVal ma_kh_ As String, _
                                                         ByVal ma_tk_ As String, _
                                                         ByVal ma_nhom_kh_ As String, _
                                                         ByVal ReleaseFilter As String, _
                                                         ByVal ma_nt_ As String) As String
        Dim sSql_ As String
        ' Apostrophes are doubled so the account code can sit inside the N'...' literals. For
        ' example, 13'1 becomes 13''1.
        Dim ma_tk_sql_ As String = Replace(ma_tk_, "'", "''")
        ' Dates are formatted as yyyyMMdd with the invariant culture so the server reads them the
        ' same way on any locale. BETWEEN includes both ends of the range.
        sSql_ = "  select * from #MELREMEX_VIEW_TH00 where (ngay_ct between '" & Fromdate_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' and '" & toDate_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "')"

        ' Collapses all entries with the same debit account, credit account and day into one row
        ' before the account test is applied.
        sSql_ = "select sum(a.tien) as tien, sum(a.tien_nt) as tien_nt, a.tk_no, a.tk_co, a.ngay_ct " & _
                " from (" & sSql_ & ") as a " & _
                "    group by a.tk_no,a.tk_co,a.ngay_ct"

        ' The account test is a prefix LIKE, so a parent code also matches its sub-accounts. For
        ' example, with code 131 a row tk_no 1311, tk_co 511, tien 100 gives ps_no 100 and ps_co
        ' 0. A row whose debit and credit accounts both match counts on both sides.
        sSql_ = "select b.ngay_ct, case when tk_no like N'" & ma_tk_sql_ & "%' then tien else 0.00 end as ps_no, " & _
                " case when tk_co like N'" & ma_tk_sql_ & "%' then tien else 0.00 end as ps_co," & _
                " case when tk_no like N'" & ma_tk_sql_ & "%' then tien_nt else 0.00 end as ps_no_nt, " & _
                " case when tk_co like N'" & ma_tk_sql_ & "%' then tien_nt else 0.00 end as ps_co_nt" & _
                " from (" & sSql_ & ") as b "

        ' Totals per day. The account test sits in CASE rather than WHERE, so a day whose entries
        ' never touch the account still appears with all four totals at 0.
        sSql_ = "select c.ngay_ct, sum(c.ps_no) as ps_no, sum(c.ps_co) as ps_co, sum(c.ps_no_nt) as ps_no_nt, sum(c.ps_co_nt) as ps_co_nt " & _
                "from (" & sSql_ & ") as c group by ngay_ct "

        sSql_ = "select d.* from (" & sSql_ & ") as d order by ngay_ct "
        ' The view is generated up to toDate_ only. The from-date cut is done by the outer
        ' BETWEEN, and the opening balance covers what lies before it.
        Dim sSqlGenView As String = GenTH00(toDate_, _
                                    madvcs_, _
                                    ma_km_, _
                                    ma_vv_, _
                                    ma_kh_, _
                                    ma_nhom_kh_, _
                                    ma_tk_, _
                                    "", _
                                    ma_nt_, Date.MinValue, False, ReleaseFilter, "", "")
        ' The opening balance as of Fromdate_ is appended to the view script and executed at once,
        ' which also leaves the temporary table in place for the returned query.
        tblDuDau = sqlClientQueryDttbl(sSqlGenView _
                                         & SoDuDK_TK(Fromdate_, _
                                         ma_tk_, ReleaseFilter, False), True)

        ' The trailing drop removes the temporary table once the summary has read it, so the next
        ' run can create it again.
        Return sSql_ & " drop table #MELREMEX_VIEW_TH00 "
    End Function

    ''' <summary>
    ''' Opens the per-customer breakdown for the focused day; the tab change triggers the load.
    ''' </summary>
    Private Sub lst_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.DoubleClick
        tbc.SelectedIndex = 2
    End Sub

    ''' <summary>
    ''' F7 prints the day list together with the opening-balance table. F2 behaves like a
    ''' double-click.
    ''' </summary>
    Private Sub lst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lst.KeyDown
        If e.KeyCode = Keys.F7 Then
            Dim frm As New MELREMEX.erp.Reports.frmReport
            frm.addParam("ten_tk") = ma_tk.Ten
            frm.InitParamsControl(TabPage1)
            frm.addParam("ReleaseInt") = Release.ValueInt
            frm.addParam("ReleaseText") = Release.ValueText

            ' Only the summary table gets the default fixed rows for an empty report; the
            ' opening-balance table is passed -1.
            frm.AddTable(lst.DataSource, GlobalParams.DefaultFixedRowsOnEmptyReport)
            frm.AddTable(tblDuDau, -1)
            frm.Show(Me.Name, Report_ProcessStyle.None, False)
        ElseIf e.KeyCode = Keys.F2 Then
            tbc.SelectedIndex = 2
        End If
    End Sub

    ''' <summary>
    ''' Opens the ledger lines for the focused day and the customer focused in lstDetail1.
    ''' </summary>
    Private Sub lstDetail1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDetail1.DoubleClick
        tbc.SelectedIndex = 3
    End Sub

    ''' <summary>
    ''' Prints the customer breakdown using the layout named after frmTH_Can_doi_ps_cong_no. The
    ''' range is the focused day at both ends because the breakdown covers one day.
    ''' </summary>
    Private Sub lstDetail1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstDetail1.KeyDown
        If e.KeyCode = Keys.F7 Then
            Dim frmDE As New MELREMEX.erp.Reports.frmReport
            frmDE.InitParamsControl(TabPage1)
            frmDE.addParam("ReleaseInt") = Release.ValueInt
            frmDE.addParam("ReleaseText") = Release.ValueText
            frmDE.addParam("ten_tk") = ma_tk.Ten

            ' Reads the focused row of lst, not lstDetail1, because the breakdown rows are all for
            ' that one day.
            frmDE.addParam("tu_ngay") = CDate(lst.DatarowFocused(True)("ngay_ct"))
            frmDE.addParam("den_ngay") = CDate(lst.DatarowFocused(True)("ngay_ct"))
            frmDE.AddTable(lstDetail1.DataSource, -1)
            frmDE.Show("frmTH_Can_doi_ps_cong_no", Report_ProcessStyle.None, False)
        ElseIf e.KeyCode = Keys.F2 Then
            tbc.SelectedIndex = 3
        End If
    End Sub

    ''' <summary>
    ''' Prints the ledger lines. The report also receives its own SQL: the view is rebuilt for the
    ''' focused day and customer, the opening balance is taken at that day, and the temporary table
    ''' is dropped afterwards.
    ''' </summary>
    Private Sub lstDetail2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstDetail2.KeyDown
        If e.KeyCode = Keys.F7 Then
            Dim frmDE As New MELREMEX.erp.Reports.frmReport
            frmDE.InitParamsControl(TabPage1)
            frmDE.addParam("ReleaseInt") = Release.ValueInt
            frmDE.addParam("ReleaseText") = Release.ValueText
            frmDE.AddTable(lstDetail2.DataSource, -1)

            ' Here the customer comes from the focused breakdown row and the customer group is
            ' passed empty, unlike the on-screen filters.
            frmDE.SetSQLQuery(mdlAccounting.GenTH00(CDate(lst.DatarowFocused(True)("ngay_ct")), _
                                                   madvcs.NText, _
                                                   ma_km.NText, _
                                                   ma_vv.NText, _
                                                   CString(lstDetail1.DatarowFocused(True)("ma_kh"), True), _
                                                   "", _
                                                   ma_tk.NText, _
                                                   "", ma_nt.NText, _
                                                   Date.MinValue, False, Release.Value, "", "") & _
                                            SoDuDK_TK(CDate(lst.DatarowFocused(True)("ngay_ct")), ma_tk.NText, Release.Value, False) & _
                                        " drop table #MELREMEX_VIEW_TH00 ", "", -1)

            frmDE.addParam("tu_ngay") = CDate(lst.DatarowFocused(True)("ngay_ct"))
            frmDE.addParam("den_ngay") = CDate(lst.DatarowFocused(True)("ngay_ct"))
            frmDE.addParam("ma_tk") = ma_tk.Text
            frmDE.addParam("ten_tk") = ma_tk.Ten.Trim

            frmDE.Show("frmTH_So_chi_tiet_tk_Details", Report_ProcessStyle.None, False)
        ElseIf e.KeyCode = Keys.F2 Then
            tbc.SelectedIndex = 3
        End If
    End Sub

    ''' <summary>
    ''' Every time a drill-down tab is selected it is reloaded from the focused row of the level
    ''' above, so going back and forth re-queries each time. If a list has no focused row, the
    ''' exception is caught and logged and the tab stays as it was.
    ''' </summary>
    Private Sub tbc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbc.SelectedIndexChanged
        Try
            If tbc.SelectedIndex = 2 Then
                lstDetail1.refreshLst(frmTH_Can_doi_ps_cong_no.Bang_can_doi_ps_cong_no(CDate(lst.DatarowFocused(True)("ngay_ct")), _
                                                       CDate(lst.DatarowFocused(True)("ngay_ct")), _
                                                       madvcs.NText, _
                                                       ma_km.NText, _
                                                       ma_vv.NText, _
                                                       ma_kh.NText, _
                                                       ma_tk.NText, _
                                                       nhom_khach_hang.NText, _
                                                       Release.Value, _
                                                       ma_nt.NText), "idF='frmTH_Can_doi_ps_cong_no%lst'", Nothing)
            ElseIf tbc.SelectedIndex = 3 Then
                ' The customer from lstDetail1 replaces the ma_kh filter, while the customer-group
                ' filter is still passed.
                lstDetail2.refreshLst(frmTH_So_chi_tiet_tk.Init1day(CDate(lst.DatarowFocused(True)("ngay_ct")), _
                                                                 madvcs.NText, _
                                                                 ma_km.NText, _
                                                                 ma_vv.NText, _
                                                                 CString(lstDetail1.DatarowFocused(True)("ma_kh"), True), _
                                                                 ma_tk.NText, _
                                                                 nhom_khach_hang.NText, _
                                                                 ma_nt.NText, _
                                                                 0, Release.Value), "idf='frmTH_So_chi_tiet_tk%lstDrilldown'", Nothing)
            ElseIf tbc.SelectedIndex = 4 Then
                ' Account balance drill-down limited to the single focused day.
                lst_tk.refreshLst(frmTH_Bang_can_doi_tk.DrillDown(CDate(lst.DatarowFocused(True)("ngay_ct")), _
                                    CDate(lst.DatarowFocused(True)("ngay_ct")), _
                                    madvcs.NText, _
                                    ma_km.NText, _
                                    ma_vv.NText, _
                                    ma_kh.NText, _
                                    ma_tk.NText, _
                                    nhom_khach_hang.NText, "", Release.Value), "idf='frmTH_Bang_can_doi_tk%lstDrilldown'", Nothing)

            ElseIf tbc.SelectedIndex = 5 Then
                ' Narrows tab 4's result to the counterpart account tk_du focused in lst_tk.
                lst_tk_Detail.refreshLst(frmTH_Bang_can_doi_tk.Details(CDate(lst.DatarowFocused(True)("ngay_ct")), _
                                    CDate(lst.DatarowFocused(True)("ngay_ct")), _
                                    madvcs.NText, _
                                    ma_km.NText, _
                                    ma_vv.NText, _
                                    ma_kh.NText, _
                                    ma_tk.NText, _
                                    nhom_khach_hang.NText, _
                                    CString(lst_tk.DatarowFocused(True)("tk_du"), True), Release.Value), "idf='frmTH_Bang_can_doi_tk%lstDetails'", Nothing)

            End If
        Catch ex As Exception
            Subs.LogDefect(ex, "")
        End Try
    End Sub

End Class
