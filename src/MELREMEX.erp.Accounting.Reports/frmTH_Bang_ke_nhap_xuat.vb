' Clicking OK builds one SQL batch from the form's filter controls and opens it in the report
' viewer, along with the display names of the chosen codes as parameters. init assembles the
' batch: the GenTH15 script, nested selects over its temp table, then a drop. The receipt/issue
' radio button picks both the columns in that SQL and the layout name.
Imports MELREMEX.Controls
Imports MELREMEX.Coms

Public Class frmTH_Bang_ke_nhap_xuat
    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try
            Dim rpt As New MELREMEX.erp.Reports.frmReport
            rpt.SetSQLQuery(init(tu_ngay.Value, den_ngay.Value, madvcs.NText, ma_kh.NText, NHOM_KH.NText, ma_vt.NText, nhom_vat_tu.NText, ma_kho.NText, nhom_kho.NText, tk_no.NText, tk_co.NText, rdbNhap.Checked, Release.Value, ma_vv.NText, ma_km.NText, LoHang_ID.NText), "", -1)
            rpt.InitParamsControl(Me)

            rpt.addParam("ReleaseInt") = Release.ValueInt
            rpt.addParam("ReleaseText") = Release.ValueText

            rpt.addParam("ten_kh") = ma_kh.Ten
            rpt.addParam("ten_nhom_kh") = NHOM_KH.Ten
            rpt.addParam("ten_kho") = ma_kho.Ten
            rpt.addParam("ten_nhom_kho") = nhom_kho.Ten
            rpt.addParam("ten_vt") = ma_vt.Ten
            rpt.addParam("ten_nhom_vt") = nhom_vat_tu.Ten
            rpt.addParam("ten_vv") = ma_vv.Ten
            rpt.addParam("ten_khoan_muc") = ma_km.Ten
            ' Receipt mode loads the layout named after the form with "_CTN", issue mode with
            ' "_CTX".
            rpt.Show(IIf(rdbNhap.Checked, Me.Name & "_CTN", Me.Name & "_CTX"), MELREMEX.erp.Reports.CaculateRpt.Report_ProcessStyle.Normal, False)
        Catch ex As Exception
            ' Errors are logged, not rethrown, so the form stays open after a failed report.
            LogDefect(ex, "")
        End Try

    End Sub

    Private Shared Function init(ByVal Fromdate_ As Date, ByVal toDate_ As Date, _
                                 ByVal madvcs_ As String, ByVal ma_kh_ As String, _
                                 ByVal ma_nhom_kh_ As String, ByVal ma_vt_ As String, _
                                 ByVal ma_nhom_vt_ As String, ByVal ma_kho_ As String, _
                                 ByVal ma_nhom_kho_ As String, ByVal tk_no As String, ByVal tk_co As String, ByVal NHAP_XUAT As Boolean, _
                                 ByVal ReleaseFilter As String, _
                                 ByVal ma_vv_ As String, ByVal ma_km_ As String, ByVal LoHangCode As String) As String
        Dim query As String
        ' Aliasing the chosen side's columns to so_luong, tien and tien_nt lets both layouts read
        ' the same names. A row is kept if either its quantity or its amount is nonzero, e.g.
        ' luong_nhap=0 with tien_nhap=5 still appears in receipt mode.
        query = " select *," & If(NHAP_XUAT, "luong_nhap as so_luong,tien_nhap as tien,tien_nhap_nt as tien_nt", "luong_xuat as so_luong,tien_xuat as tien,tien_xuat_nt as tien_nt") & " from #MELREMEX_VIEW_TH15  where " & If(NHAP_XUAT, " ((luong_nhap<>0) or (tien_nhap <> 0))", " ((luong_xuat<>0) or (tien_xuat <> 0))")


        ' The inner join drops any row whose ma_vt has no match in tbldm_vt.
        query = " select c.*, d.ten_vt, d.dvt,d.tk_vt,d.cach_tinh_gia from (" & query & ") as c inner join tbldm_vt as d on c.ma_vt=d.ma_vt "


        ' The left join keeps rows with no matching customer, and isnull turns their missing name,
        ' address and tax fields into empty strings.
        query = " select e.*, isnull(f.ten_kh,'') ten_kh, isnull(f.dia_chi,'') dia_chi,isnull(f.ms_thue,'') ms_thue from (" & query & ") as e left outer join tbldm_kh as f on e.ma_kh=f.ma_kh "


        query = " select e.* from (" & query & ") as e order by ngay_ct,so_ct"
        ' GenTH15's script must create #MELREMEX_VIEW_TH15 before these selects, and the drop
        ' comes last, so the whole string must run as one batch on one connection. Its arguments
        ' are positional: the end date comes first, the start date later.
        Return mdlAccounting.GenTH15(toDate_, madvcs_, _
                         ma_kh_, ma_nhom_kh_, _
                         ma_kho_, ma_nhom_kho_, _
                         ma_vt_, ma_nhom_vt_, _
                         tk_no, tk_co, Fromdate_, ma_km_, ma_vv_, "", "", ReleaseFilter, LoHangCode) & query & _
               " drop table #MELREMEX_VIEW_TH15"

    End Function
End Class
