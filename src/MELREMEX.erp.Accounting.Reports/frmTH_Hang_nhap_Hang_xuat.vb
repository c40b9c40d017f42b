' Builds and opens a summary report of goods received or goods issued over a date range, grouped
' by item. The OK handler reads the filter controls, asks init for one SQL batch, and passes that
' batch plus display values to a frmReport before showing it. The batch first fills a temp table
' through GenTH15, then reads from it, then drops it. Option Compare Text makes every string
' comparison here ignore case.
Option Compare Text
Imports MELREMEX.Coms.sqlAdapter
Imports MELREMEX.Controls.mdlAccounting
Imports MELREMEX.Coms.Subs
Imports MELREMEX.Controls
Imports MELREMEX.erp.Reports.CaculateRpt
Imports MELREMEX.erp.Reports
Public Class frmTH_Hang_nhap_Hang_xuat

    ''' <summary>
    ''' SetSQLQuery and the set_addParam calls must all come before Show, which opens the report
    ''' named in report.
    ''' </summary>
    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try
            Dim report As String
            Dim NHAP_XUAT As Boolean
            ' Any value other than the receipt code, including an empty one, selects the issue
            ' report.
            If Me.Get_Set_Param("ma_ct") = "rptTH_HANG_NHAP" Then
                report = "rptTH_HANG_NHAP"
                NHAP_XUAT = True
            Else
                report = "rptTH_HANG_XUAT"
                NHAP_XUAT = False
            End If
            Dim frm As New frmReport
            frm.SetSQLQuery(init(tu_ngay.Value, den_ngay.Value, _
                                 madvcs.NText, ma_kh.NText, NHOM_KH.NText, ma_vt.NText, nhom_vat_tu.NText, _
                                 ma_kho.NText, nhom_kho.NText, _
                                 tk_no.NText, tk_co.NText, NHAP_XUAT, Release.Value, ma_km.NText, ma_vv.NText, LoHang_ID.NText))
            frm.InitParamsControl(Me)
            ' Release goes in three forms: Value as the query filter, and ValueInt and ValueText
            ' as report parameters.
            frm.set_addParam("ReleaseInt", Release.ValueInt)
            frm.set_addParam("ReleaseText", Release.ValueText)

            frm.set_addParam("ten_kho", Me.ma_kho.Ten)
            frm.set_addParam("ten_vt", Me.ma_vt.Ten)

            frm.set_addParam("ten_km", Me.ma_km.Ten)
            frm.set_addParam("ten_vv", Me.ma_vv.Ten)
            frm.Show(report)

        Catch ex As Exception
            ' Any failure is shown to the user, and no report window opens.
            LogDefect(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns one SQL batch in three stages: per-row quantities and amounts, a sum per item, and a
    ''' join to item and group details. Only the warehouse, unit and item filters are applied again
    ''' here; every other filter reaches only GenTH15.
    ''' </summary>
    Private Shared Function init(ByVal Fromdate_ As Date, ByVal toDate_ As Date, _
                                 ByVal madvcs_ As String, ByVal ma_kh_ As String, _
                                 ByVal ma_nhom_kh_ As String, ByVal ma_vt_ As String, _
                                 ByVal ma_nhom_vt_ As String, ByVal ma_kho_ As String, _
                                 ByVal ma_nhom_kho_ As String, ByVal tk_no As String, ByVal tk_co As String, _
                                 ByVal NHAP_XUAT As Boolean, ByVal ReleaseFilter As String, _
                                 ByVal ma_km_ As String, ByVal ma_vv_ As String, ByVal LoHangCode As String) As String
        Dim ret As String
        Dim View_TH As String
        ' Both branches alias the receipt or issue columns as so_luong, tien and tien_nt, so the
        ' later stages need no branch.
        If (NHAP_XUAT = True) Then
            ' Dates become yyyyMMdd in the invariant culture and the between is inclusive at both
            ' ends. An empty filter adds no clause. Quotes are doubled, so a warehouse code O'K
            ' becomes N'O''K'.
            View_TH = " select ma_vt,ma_kho,luong_nhap as so_luong,tien_nhap as tien,tien_nhap_nt as tien_nt from #MELREMEX_VIEW_TH15  where (ngay_ct between '" & Fromdate_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' and '" & toDate_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "')" & _
              IIf(ma_kho_ = "", "", " and (ma_kho=N'" & Replace(ma_kho_, "'", "''") & "')") & _
            IIf(madvcs_ = "", "", " and (madvcs=N'" & Replace(madvcs_, "'", "''") & "')") & _
              IIf(ma_vt_ = "", "", " and (ma_vt=N'" & Replace(ma_vt_, "'", "''") & "')")
            ret = "rptTH_HANG_NHAP"
        Else
            View_TH = " select ma_vt,ma_kho,luong_xuat as so_luong,tien_xuat as tien ,tien_xuat_nt as tien_nt from #MELREMEX_VIEW_TH15  where (ngay_ct between '" & Fromdate_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' and '" & toDate_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "')" & _
              IIf(ma_kho_ = "", "", " and (ma_kho=N'" & Replace(ma_kho_, "'", "''") & "')") & _
                IIf(madvcs_ = "", "", " and (madvcs=N'" & Replace(madvcs_, "'", "''") & "')") & _
              IIf(ma_vt_ = "", "", " and (ma_vt=N'" & Replace(ma_vt_, "'", "''") & "')")
            ret = "rptTH_HANG_XUAT"
        End If
        ' The nonzero test runs on each row before grouping, so an item whose rows net to zero
        ' still gets a row.
        View_TH = "select ma_vt,sum(so_luong) as so_luong,sum(tien) as tien, sum(tien_nt) as tien_nt from (" & View_TH & ") as e where (so_luong <> 0) or (tien<>0)  group by ma_vt"

        ' The inner join drops items missing from tbldm_vt; the left join keeps items with no
        ' group, leaving its columns null.
        View_TH = " select f.*,tbldm_vt.ten_vt,tbldm_vt.dvt,tbldm_vt.tk_vt,tbldm_vt.cach_tinh_gia,g.[ParentID], g.ma_nhom, g.ten_nhom  from (" & View_TH & ") as f inner " _
                & "join tbldm_vt on f.ma_vt = tbldm_vt.ma_vt left outer join (" & QueryMa_Nhom("nhom_vt") & ") g on f.ma_vt = g.ma_so "

        ' The select reads #MELREMEX_VIEW_TH15, so the GenTH15 text must come first; the batch
        ' then drops that temp table.
        View_TH = GenTH15(toDate_, madvcs_, ma_kh_, ma_nhom_kh_, _
                          ma_kho_, ma_nhom_kho_, _
                          ma_vt_, ma_nhom_vt_, tk_no, tk_co, Fromdate_, ma_km_, ma_vv_, "", "", ReleaseFilter, LoHangCode) & View_TH & " " & "drop table #MELREMEX_VIEW_TH15"
        Return View_TH
    End Function

End Class
