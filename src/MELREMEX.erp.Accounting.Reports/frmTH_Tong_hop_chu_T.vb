' Shows, for one account and date range, debit and credit totals split by counterpart account and
' rolled up the account tree. It also opens drill-down details and an F7 printout. OK and F7 both
' call the shared drilldown function, which runs the GenTH00 SQL together with a nested summary
' query over #MELREMEX_VIEW_TH00, and each caller then drops that temp table. Opening the third
' tab loads the focused counterpart account's details from frmTH_Bang_can_doi_tk.Details using the
' same filters.
Option Explicit On

Imports System.Windows.Forms
Imports MELREMEX.Coms

Public Class frmTH_Tong_hop_chu_T
    ''' <summary>
    ''' Holds the GenTH00 batch from the latest drilldown call; being Shared, every call from any
    ''' instance overwrites it.
    ''' </summary>
    Private Shared DetailQueryString As String
    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try
            Tbc1.SelectedIndex = 1
            lst.refreshLst(String.Empty, "", Bang_can_doi_ps_tk_DrillDown(tu_ngay.Value, den_ngay.Value, madvcs.NText, ma_km.NText, ma_vv.NText, ma_kh.NText, ma_tk.NText, nhom_khach_hang.NText, Release.Value, ma_nt.NText))

            ' The drilldown batch left the temp table on the connection, so it is dropped once lst
            ' holds its rows.
            SqlAdapter.sqlClientQuery(" drop table #MELREMEX_VIEW_TH00 ", True, True)
        Catch ex As Exception
            Subs.LogDefect(ex, "")
        End Try
    End Sub

    Private Sub lst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lst.KeyDown
        If e.KeyCode = Keys.F7 Then
            If lst.DataSource Is Nothing Then Exit Sub
            Try
                Dim rpt As New erp.Reports.frmReport
                rpt.addParam("ten_tk") = ma_tk.Ten
                Call rpt.InitParamsControl(Me)
                rpt.addParam("ReleaseInt") = Release.ValueInt
                rpt.addParam("ReleaseText") = Release.ValueText
                ' The table is rebuilt from the current filter controls rather than taken from
                ' lst, so filter edits made since OK appear in the printout.
                rpt.AddTable(Bang_can_doi_ps_tk_DrillDown(tu_ngay.Value, den_ngay.Value, madvcs.NText, ma_km.NText, ma_vv.NText, ma_kh.NText, ma_tk.NText, nhom_khach_hang.NText, Release.Value, ma_nt.NText), GlobalParams.DefaultFixedRowsOnEmptyReport)
                ' cuối cùng xóa view
                rpt.SetSQLQuery(MELREMEX.Controls.mdlAccounting.SoDuDK_TK(tu_ngay.Value, ma_tk.NText, Release.Value, False) & " drop table #MELREMEX_VIEW_TH00 ", "", -1)
                rpt.Show(Me.Name)
            Catch ex As Exception
                Subs.LogDefect(ex, "")
            End Try
        ElseIf e.KeyCode = Keys.Return OrElse e.KeyCode = Keys.F2 Then
            ' Changing the tab to index 2 runs LoadDetail through SelectedIndexChanged.
            Tbc1.SelectedIndex = 2
        End If
    End Sub

    Private Sub lst_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.DoubleClick
        Tbc1.SelectedIndex = 2
    End Sub


    Private Sub Tbc1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tbc1.SelectedIndexChanged
        Try
            If Me.Tbc1.SelectedIndex = 2 Then LoadDetail()
        Catch ex As Exception
            Subs.LogDefect(ex, "")
        End Try
    End Sub
    Private Sub LoadDetail()
        If lst.DatarowFocused(False) IsNot Nothing Then
            ' ma_tk_ is the focused row's counterpart account, passed alongside the filter account
            ' ma_tk.NText.
            Dim ma_tk_ As String = funcs.CString(lst.DatarowFocused(True)("ma_tk"), True)
            lstDetails.refreshLst(frmTH_Bang_can_doi_tk.Details( _
                                                                        tu_ngay.Value, den_ngay.Value, _
                                                                        madvcs.NText, ma_km.NText, ma_vv.NText, _
                                                                        ma_kh.NText, ma_tk.NText, nhom_khach_hang.NText, _
                                                                        ma_tk_, Release.Value), "idf='frmTH_Bang_can_doi_tk%lstDetails'", Nothing)
        End If
    End Sub

    Public Shared Function Bang_can_doi_ps_tk_DrillDown(ByVal Fromdate_ As Date, ByVal toDate_ As Date, ByVal madvcs_ As String, ByVal ma_km_ As String, ByVal ma_vv_ As String, ByVal ma_kh_ As String, ByVal ma_tk_ As String, ByVal ma_nhom_kh_ As String, ByVal ReleaseFilter As String, ByVal ma_nt_ As String) As DataTable
        ' GenTH00 returns SQL that fills #MELREMEX_VIEW_TH00 up to toDate_, and it runs in the
        ' same batch as the summary query below so that table exists when the query reads it.
        DetailQueryString = MELREMEX.Controls.mdlAccounting.GenTH00(toDate_, madvcs_, ma_km_, ma_vv_, ma_kh_, ma_nhom_kh_, ma_tk_, "", ma_nt_, Date.MinValue, False, ReleaseFilter, "", "")
        Dim dtbResult As New DataTable
        Dim s As String
        ' Quotes are doubled because the code goes into N'...' LIKE literals as a prefix, so '111'
        ' matches 1111 and 1112.
        Dim ma_tk_sql As String = Replace(ma_tk_, "'", "''")
        ' Invariant yyyyMMdd strings keep the between test independent of client culture, and
        ' GenTH00 only bounds the temp table at toDate_.
        s = " select * from #MELREMEX_VIEW_TH00 where (ngay_ct between '" & Fromdate_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' and '" & toDate_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "')"
        s = "select sum(a.tien) as tien, sum(a.tien_nt) as tien_nt, a.tk_no, a.tk_co " & _
                " from (" & s & ") as a " & _
                "    group by a.tk_no,a.tk_co"
        ' The prefix-matching side decides: tk_no 1111 / tk_co 331 with ma_tk 111 gives tk_du 331
        ' and puts tien in ps_no. If only tk_co matches, tien goes to ps_co.
        s = "select b.*, " & _
            "case when tk_no like N'" & ma_tk_sql & "%' then tk_co else tk_no  end  as tk_du, " & _
            "case when tk_no like N'" & ma_tk_sql & "%' then tien else 0.00 end as ps_no, " & _
            " case when tk_co like N'" & ma_tk_sql & "%' then tien else 0.00 end as ps_co, " & _
             "case when tk_no like N'" & ma_tk_sql & "%' then tien_nt else 0.00 end as ps_no_nt, " & _
             " case when tk_co like N'" & ma_tk_sql & "%' then tien_nt else 0.00 end as ps_co_nt from (" & s & ") as b "
        ' The union adds a zero row for every tbldm_tk account, so parents with no direct postings
        ' exist for the roll-up.
        s = "select c.tk_du as ma_tk, sum(c.ps_no) as ps_no, sum(c.ps_co) as ps_co, sum(c.ps_no_nt) as ps_no_nt, sum(c.ps_co_nt) as ps_co_nt from (" & s & ") as c group by tk_du  union all " & _
                "select tbldm_tk.ma_tk,0.00, 0.00, 0.00, 0.00  from tbldm_tk"
        s = "select  ma_tk, sum(c.ps_no) as ps_no, sum(c.ps_co) as ps_co, sum(c.ps_no_nt) as ps_no_nt, sum(c.ps_co_nt) as ps_co_nt from (" & s & ") as c group by ma_tk"
        s = "select j.*, tbldm_tk.bac_tk, tbldm_tk.tk_me, tbldm_tk.ten_tk,tbldm_tk.hach_toan from (" & s & ") as j, tbldm_tk where j.ma_tk=tbldm_tk.ma_tk"
        ' Indents four spaces per level below the first; bac_tk 3 gives eight spaces.
        s = "select l.*, space((l.bac_tk-1)*4) + l.ma_tk as ma_tk0 from (" & s & ") as l order by ma_tk"
        dtbResult = New DataTable
        SqlAdapter.sqlClientQuery(dtbResult, DetailQueryString & s, True)
        Dim row As DataRowView
        ' Deepest levels are visited first, so a parent already holds its children's sums when it
        ' passes its total to its own tk_me. The sort switches to ma_tk only to find the parent.
        dtbResult.DefaultView.Sort = "bac_tk DESC,ma_tk"
        For Each row In dtbResult.DefaultView
            dtbResult.DefaultView.Sort = "ma_tk"
            Dim dr As DataRowView
            For Each dr In dtbResult.DefaultView.FindRows(row.Item("tk_me"))
                dr.Item("ps_no") = funcs.CDouble(dr.Item("ps_no"), 0) + funcs.CDouble((row.Item("ps_no")), 0)
                dr.Item("ps_co") = funcs.CDouble(dr.Item("ps_co"), 0) + funcs.CDouble(row.Item("ps_co"), 0)
                dr.Item("ps_no_nt") = funcs.CDouble(dr.Item("ps_no_nt"), 0) + funcs.CDouble(row.Item("ps_no_nt"), 0)
                dr.Item("ps_co_nt") = funcs.CDouble(dr.Item("ps_co_nt"), 0) + funcs.CDouble(row.Item("ps_co_nt"), 0)
            Next
            dtbResult.DefaultView.Sort = "bac_tk DESC,ma_tk"
        Next
        ' Only ps_no and ps_co are tested, so rows with only foreign-currency amounts are dropped
        ' too. Deleting index 0 repeats because each deleted row leaves the filtered view.
        Dim cng As New DataView(dtbResult, "(ps_no=0) and (ps_co=0) ", "", DataViewRowState.CurrentRows)
        While cng.Count <> 0
            cng.Delete(0)
        End While
        ' Commits the deletions so the rows leave the returned table.
        dtbResult.AcceptChanges()
        Return dtbResult
    End Function
End Class
