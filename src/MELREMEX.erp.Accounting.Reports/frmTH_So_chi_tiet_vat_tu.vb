Imports MELREMEX.Controls
Imports MELREMEX.Controls.mdlAccounting
Imports MELREMEX.erp.Reports
Imports MELREMEX.erp.Reports.CaculateRpt
Imports MELREMEX.Coms.funcs

Public Class frmTH_So_chi_tiet_vat_tu
    ''' <summary>
    ''' Runs the period movement query and the opening-balance query, optionally adds placeholder
    ''' rows, then passes both tables and the filter captions to the report viewer.
    ''' </summary>
    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try
            Dim rpt As New MELREMEX.erp.Reports.frmReport
            Dim cmdString As String
            cmdString = init(tu_ngay.Value, den_ngay.Value, madvcs.NText, ma_kh.NText, NHOM_KH.NText, ma_vt.NText, nhom_vat_tu.NText, tk_no.NText, tk_co.NText, ma_kho.NText, nhom_kho.NText, Release.Value, ma_km.NText, ma_vv.NText, LoHang_ID.NText)
            Dim dtbl As DataTable = MELREMEX.Coms.sqlAdapter.sqlClientQueryDttbl(cmdString, True)
            ' This query reads #MELREMEX_VIEW_TH15 and then drops it. It must therefore run after
            ' the query from init, and nothing later can read that temp table.
            Dim pDtbl As DataTable = MELREMEX.Coms.sqlAdapter.sqlClientQueryDttbl("select x.*,y.ten_vt from (" & initTon(tu_ngay.Value, Release.Value) & ") x inner join tblDM_VT y on x.ma_vt=y.ma_vt drop table #MELREMEX_VIEW_TH15", True)

            ' Items with an opening quantity or value but no movement in the period would
            ' otherwise be missing from the report. A blank row dated DefaultDate is added for
            ' each such item.
            If Me.chkIncludeKhongPhatSinhTrongKy.Checked Then
                For Each pRow As DataRow In pDtbl.Rows
                    ' Opening balances are grouped per item and warehouse, so an item can appear
                    ' more than once. After the first placeholder is added, this view finds that
                    ' row, so each item gets at most one placeholder.
                    Dim pDvVatTu As New DataView(dtbl, "ma_vt='" & CString(pRow("ma_vt"), True) & "'", "", DataViewRowState.CurrentRows)
                    If pDvVatTu.Count = 0 AndAlso (CDouble(pRow("du_dau"), 0) <> 0 OrElse CDouble(pRow("ton_dau"), 0) <> 0) Then
                        Dim pNewRow As DataRow = dtbl.NewRow
                        MELREMEX.Coms.funcs.SetDefaultValueToDatarow(pNewRow, DefaultDate)
                        pNewRow("ma_vt") = pRow("ma_vt")
                        pNewRow("ten_vt") = pRow("ten_vt")
                        pNewRow("ngay_ct") = DefaultDate
                        dtbl.Rows.Add(pNewRow)
                    End If
                Next
            End If
            ' Movements are added first and opening balances second.
            rpt.AddTable(dtbl)
            rpt.AddTable(pDtbl)
            rpt.InitParamsControl(Me)
            rpt.addParam("ReleaseInt") = Me.Release.ValueInt
            rpt.addParam("ReleaseText") = Me.Release.ValueText
            rpt.addParam("ten_kh") = Me.ma_kh.Ten
            rpt.addParam("ten_kho") = Me.ma_kho.Ten
            rpt.addParam("ten_vt") = Me.ma_vt.Ten
            rpt.addParam("ten_km") = Me.ma_km.Ten
            rpt.addParam("ten_vv") = Me.ma_vv.Ten
            rpt.Show(Me.Name, Report_ProcessStyle.None)
        Catch ex As Exception
            MELREMEX.Coms.Subs.LogDefect(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The period filter compares ngay_ct with yyyyMMdd strings using BETWEEN, so both end dates
    ''' are included. GenTH15 receives only den_ngay_, so tu_ngay_ limits nothing but this filter.
    ''' </summary>
    Private Shared Function init(ByVal tu_ngay_ As DateTime, ByVal den_ngay_ As DateTime, ByVal madvcs_ As String, ByVal ma_kh_ As String, ByVal ma_nhom_kh_ As String, ByVal ma_vt_ As String, ByVal ma_nhom_vt_ As String, ByVal tk_no As String, ByVal tk_co As String, ByVal ma_kho_ As String, ByVal ma_nhom_kho_ As String, ByVal ReleaseFilter As String, ByVal ma_km_ As String, ByVal ma_vv_ As String, ByVal LoHangCode As String) As String
        Dim strSql As String
        ' The document-type codes are remapped because the final ORDER BY sorts on ma_ct within a
        ' day. For example, on the same date a PN_KHAU row (sorted as 'B') comes before a PNHTL
        ' row (sorted as 'C').
        strSql = " select  ngay_ct,case ma_ct when 'PXDC' then 'D' when 'PNHTL' then 'C' when 'PNKTP' then 'A' when 'PN_KHAU' then 'B' else ma_ct end as ma_ct,so_ct,dien_giai, ma_vt,ma_kho,gia,luong_nhap,tien_nhap,tien_nhap_nt ,luong_xuat ,tien_xuat ,tien_xuat_nt from #MELREMEX_VIEW_TH15  where (ma_vt <> '') and (ngay_ct between '" & _
                  tu_ngay_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' and '" & _
                  den_ngay_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "')"
        ' The inner joins drop movement rows whose item or warehouse is not in the catalogs.
        strSql = "select a.*, b.ten_vt,b.tk_vt,b.cach_tinh_gia, c.ten_kho from (" & strSql & ") a inner join tblDM_VT b on a.ma_vt = b.ma_vt inner join tblDM_KHO c on a.ma_kho = c.ma_kho  order by a.ma_vt, a.ngay_ct,a.ma_ct,a.so_ct,a.luong_nhap desc"
        Return GenTH15(den_ngay_, madvcs_, ma_kh_, ma_nhom_kh_, ma_kho_, ma_nhom_kho_, ma_vt_, ma_nhom_vt_, tk_no, tk_co, Nothing, ma_km_, ma_vv_, "", "", ReleaseFilter, LoHangCode) & strSql
    End Function

    ''' <summary>
    ''' Builds the opening balance as all inflow minus outflow dated before tu_ngay_, summed per
    ''' item and warehouse. ReleaseFilter is appended right after the date condition, so it must be
    ''' text that continues the WHERE clause.
    ''' </summary>
    Private Shared Function initTon(ByVal tu_ngay_ As DateTime, ByVal ReleaseFilter As String) As String
        Dim strSql As String = " select ma_vt,ma_kho, luong_nhap-luong_xuat as ton_dau, tien_nhap-tien_xuat as du_dau, tien_nhap_nt-tien_xuat_nt as du_dau_nt from #MELREMEX_VIEW_TH15 where (ngay_ct < '" & _
                    tu_ngay_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "')" & ReleaseFilter

        strSql = " select ma_vt,ma_kho, sum(ton_dau) as ton_dau, sum(du_dau) as du_dau, sum(du_dau_nt) as du_dau_nt from (" & strSql & ") as a group by ma_vt,ma_kho"
        ' SUM returns NULL when every value in a group is NULL, so such totals are reported as
        ' 0.00.
        strSql = " select ma_vt,ma_kho, case when ton_dau is null then 0.00 else ton_dau end as ton_dau, case when du_dau is null then 0.00 else du_dau end as du_dau, case when du_dau_nt is null then 0.00 else du_dau_nt end as du_dau_nt from (" & strSql & ") as b"
        Return strSql
    End Function

End Class
