' Builds an inventory receipt, issue and balance summary per item and warehouse, with drill-down
' tabs and printed reports. The shared functions only assemble SQL text that reads
' #MELREMEX_VIEW_TH15, appended after the text GenTH15 returns. On OK, init fills the main list
' and leaves that table in place for initTheoTaiKhoan, which fills the per-account table and then
' drops it. Tabs 2 and 3 each send one batch for the focused item that rebuilds the table, queries
' it and drops it. F7 on each list opens a report form with the list's data and the names of the
' chosen filters.
Option Compare Text
Imports MELREMEX.Coms
Imports MELREMEX.Controls
Imports MELREMEX.erp.Reports

Public Class frmTH_Nhap_xuat_ton
#Region "Declares"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
#End Region

    ''' <summary>
    ''' Loads the stored FilterMa_ct condition once per form load. It is kept either empty or
    ''' starting with " and ", so the click handlers can append it straight after Release.Value.
    ''' </summary>
    Public Overrides Sub BaseForm_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.BaseForm_Load(sender, e)
        FilterMa_ct = Get_Set_Param("FilterMa_ct", "")

        If FilterMa_ct <> String.Empty Then
            FilterMa_ct = " and " & FilterMa_ct
        End If


    End Sub

#Region " Init params and custom "

    ''' <summary>
    ''' Returns the GenTH15 text, followed, unless OnlyLoadTH15 is True, by a summary query with one
    ''' row per item and warehouse. The row holds opening quantity and values, period receipts and
    ''' issues, and closing figures, plus catalog and group names. Opening plus period minus issues
    ''' gives closing, for example ton_dau 6, luong_nhap 5, luong_xuat 3 gives ton_cuoi 8.
    ''' </summary>
    Public Shared Function init(ByVal tu_ngay As Date, _
                               ByVal den_ngay As Date, _
                                ByVal madvcs_ As String, _
                               ByVal ma_kh_ As String, _
                               ByVal ma_nhom_kh_ As String, _
                               ByVal ma_vt_ As String, _
                               ByVal ma_nhom_vt_ As String, _
                               ByVal ma_kho_ As String, _
                               ByVal ma_nhom_kho_ As String, _
                                  ByVal tk_no As String, _
                               ByVal tk_co As String, _
                               ByVal ReleaseFilter As String, _
                                 ByVal ma_km_ As String, _
                               ByVal ma_vv_ As String, ByVal LoHangCode As String, _
                               ByVal OnlyLoadTH15 As Boolean) As String

        ' Opening balance is every movement dated before tu_ngay. The date goes in as a literal in
        ' the yyyyMMdd form, which the server reads the same way whatever its date settings.
        Dim nhapxuatdaunam As String = " select ma_vt,ma_kho, luong_nhap-luong_xuat as ton_dau, tien_nhap-tien_xuat as du_dau, tien_nhap_nt-tien_xuat_nt as du_dau_nt from #MELREMEX_VIEW_TH15 where (ngay_ct < '" & tu_ngay.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "')"
        ' Collapses all earlier movements to one opening row per item and warehouse, so 10
        ' received and 4 issued before tu_ngay become ton_dau 6.
        nhapxuatdaunam = " select ma_vt,ma_kho, sum(ton_dau) as ton_dau, sum(du_dau) as du_dau, sum(du_dau_nt) as du_dau_nt from (" & nhapxuatdaunam & ") as a group by ma_vt,ma_kho"
        ' Turns any null opening sum into 0.00, so the additions in the closing columns below do
        ' not become null.
        nhapxuatdaunam = " select ma_vt,ma_kho, case when ton_dau is null then 0.00 else ton_dau end as ton_dau, case when du_dau is null then 0.00 else du_dau end as du_dau, case when du_dau_nt is null then 0.00 else du_dau_nt end as du_dau_nt from (" & nhapxuatdaunam & ") as b"

        Dim phatsinh As String
        ' Period totals use the same (ma_vt, ma_kho) key as the opening rows. They carry zero
        ' opening columns so both halves of the union line up by position.
        phatsinh = " select ma_vt, ma_kho, 0.00 as ton_dau,0.00 as du_dau, 0.00 as du_dau_nt, sum(luong_nhap) as luong_nhap,sum(tien_nhap) as tien_nhap,sum(tien_nhap_nt) as tien_nhap_nt,sum(luong_xuat) as luong_xuat,sum(tien_xuat) as tien_xuat,sum(tien_xuat_nt) as tien_xuat_nt from #MELREMEX_VIEW_TH15 where  (ngay_ct between '" & tu_ngay.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' and '" & den_ngay.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "') group by ma_vt,ma_kho"
        ' z.* yields ma_vt, ma_kho, ton_dau, du_dau, du_dau_nt in the same order as the first five
        ' columns above. Changing the column order in nhapxuatdaunam would misalign this union.
        phatsinh &= " union all  select z.*,0 as luong_nhap,0 as tien_nhap,0 as tien_nhap_nt, 0 as luong_xuat,0 as tien_xuat, 0 as tien_xuat_nt from (" & nhapxuatdaunam & ") as z"
        ' Summing the union merges each pair's opening row and period row into one row and derives
        ' ton_cuoi, du_cuoi and du_cuoi_nt from them. A pair with only opening stock still gets a
        ' row, with zero movements.
        phatsinh = " select ma_vt,ma_kho, sum(ton_dau) as ton_dau,sum(du_dau) as du_dau, sum(du_dau_nt) as du_dau_nt,sum(luong_nhap) as luong_nhap,sum(tien_nhap) as tien_nhap,sum(tien_nhap_nt) as tien_nhap_nt,sum(luong_xuat) as luong_xuat,sum(tien_xuat) as tien_xuat,sum(tien_xuat_nt) as tien_xuat_nt,sum(ton_dau+luong_nhap-luong_xuat) as ton_cuoi, sum(du_dau+tien_nhap-tien_xuat) as du_cuoi,sum(du_dau_nt+tien_nhap_nt-tien_xuat_nt) as du_cuoi_nt from (" & phatsinh & ") as h group by ma_vt,ma_kho"
        ' The inner join drops items missing from tbldm_vt. The left join keeps items with no
        ' group, giving '' for ma_nhom and ten_nhom. The where clause hides rows where every
        ' listed quantity and value column is zero.
        phatsinh = " select f.*, tbldm_vt.ten_vt,tbldm_vt.dvt, tbldm_vt.tk_vt,tbldm_vt.cach_tinh_gia ,g.[ParentID], isnull(g.ma_nhom,'') ma_nhom, isnull(g.ten_nhom,'') ten_nhom from (" & phatsinh & ") as f inner join tbldm_vt on (f.ma_vt=tbldm_vt.ma_vt)  left outer join (" & sqlAdapter.QueryMa_Nhom("nhom_vt") & ") g on f.ma_vt = g.ma_so where (f.ton_dau<>0 or f.du_dau <>0 or f.luong_nhap <>0 or f.tien_nhap <>0 or f.luong_xuat <>0 or f.tien_xuat <>0 or f.ton_cuoi <>0 or f.du_cuoi <>0) "

        ' The returned batch leaves #MELREMEX_VIEW_TH15 in place. The click handler relies on it
        ' still existing when initTheoTaiKhoan runs, and that query drops it. No from-date is
        ' passed here, unlike the tab views, because the opening balance needs rows dated before
        ' tu_ngay.
        Return GenTH15(den_ngay, madvcs_, ma_kh_, ma_nhom_kh_, ma_kho_, ma_nhom_kho_, ma_vt_, ma_nhom_vt_, tk_no, tk_co, Nothing, ma_km_, ma_vv_, "", "", ReleaseFilter, LoHangCode) & _
            If(OnlyLoadTH15 = True, "", phatsinh)
    End Function

    ''' <summary>
    ''' Returns a per-account breakdown read from #MELREMEX_VIEW_TH15, ending with a drop of that
    ''' table. It therefore has to run after a batch that left the table in place, and only once.
    ''' ExcludeMa_VT chooses grouping by warehouse and account only, or by item, warehouse and
    ''' account.
    ''' </summary>
    Public Shared Function initTheoTaiKhoan(ByVal tu_ngay As Date, ByVal den_ngay As Date, _
                                            ByVal ExcludeMa_VT As Boolean) As String
        ' Each movement is filed under tk_no when it has a received quantity and under tk_co
        ' otherwise. A row with luong_nhap 5 goes to tk_no, while an issue with luong_nhap 0 goes
        ' to tk_co. Opening movements land in the _dk columns with zero period columns.
        Dim Nam_dau As String = "select ma_vt,ma_kho, case when luong_nhap <>0 then tk_no else tk_co end ma_tk, tien_nhap as no_dk, tien_xuat as co_dk,luong_nhap as luongnhap_dk, luong_xuat as luongxuat_dk,0.00 luong_nhap,0.00 luong_xuat,0.00 tien_nhap,0.00 tien_xuat from #MELREMEX_VIEW_TH15 where (ngay_ct < '" & tu_ngay.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "')"
        ' Period rows mirror the opening rows with the zero and non-zero columns swapped, so the
        ' union below can sum both halves by position.
        Dim phat_sinh As String = "select ma_vt,ma_kho, case when luong_nhap <>0 then tk_no else tk_co end ma_tk, 0.00 no_dk,0.00 co_dk, 0.00 luongnhap_dk, 0.00 luongxuat_dk, luong_nhap, luong_xuat, tien_nhap,tien_xuat from #MELREMEX_VIEW_TH15 where (ngay_ct between '" & tu_ngay.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' and '" & den_ngay.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "')"

        If ExcludeMa_VT = True Then
            ' Opening value is no_dk minus co_dk. For example 100 received and 30 issued before
            ' tu_ngay give du_dau 70. Adding tien_nhap 50 and subtracting tien_xuat 20 gives
            ' du_cuoi 100. RawData is a constant 1 on every row.
            Dim tk_tong As String = "select ma_kho,ma_tk,cast(1 as int) as RawData, sum(no_dk-co_dk) du_dau, sum(luongnhap_dk-luongxuat_dk) ton_dau , sum(tien_nhap) tien_nhap, sum(tien_xuat) tien_xuat, sum(luong_nhap) luong_nhap, sum(luong_xuat) luong_xuat, sum(luongnhap_dk + luong_nhap - luongxuat_dk-luong_xuat) ton_cuoi,sum(no_dk+tien_nhap-co_dk-tien_xuat) du_cuoi from (" & Nam_dau & " union all " & phat_sinh & ") a group by ma_kho,ma_tk"
            ' Left joins keep accounts and warehouses missing from the catalogs. ten_kho falls
            ' back to '', while ten_tk and tk_me stay null.
            tk_tong = " select f.*,  isnull(h.ten_kho,'') ten_kho,  e.ten_tk,e.tk_me  from (" & tk_tong & ") as f left outer join tblDM_TK e on f.ma_tk = e.ma_tk left outer join tblDM_KHO h on f.ma_kho=h.ma_kho"


            Return tk_tong & " drop table #MELREMEX_VIEW_TH15"
        Else
            Dim tk_tong As String = "select ma_vt,ma_kho,ma_tk, sum(no_dk-co_dk) du_dau, sum(luongnhap_dk-luongxuat_dk) ton_dau , sum(tien_nhap) tien_nhap, sum(tien_xuat) tien_xuat, sum(luong_nhap) luong_nhap, sum(luong_xuat) luong_xuat, sum(luongnhap_dk + luong_nhap - luongxuat_dk-luong_xuat) ton_cuoi,sum(no_dk+tien_nhap-co_dk-tien_xuat) du_cuoi from (" & Nam_dau & " union all " & phat_sinh & ") a group by ma_vt,ma_kho,ma_tk"
            ' Same catalog, group, warehouse and account lookups as the main summary. The inner
            ' join on tbldm_vt again drops unknown items.
            tk_tong = " select f.*, tbldm_vt.ten_vt,tbldm_vt.dvt, tbldm_vt.tk_vt,tbldm_vt.cach_tinh_gia ,g.[ParentID], isnull(g.ma_nhom,'') ma_nhom, isnull(g.ten_nhom,'') ten_nhom, isnull(h.ten_kho,'') ten_kho, isnull(i.ten_tk,'') ten_tk from (" & tk_tong & ") as f inner join tbldm_vt on (f.ma_vt=tbldm_vt.ma_vt)  left outer join (" & sqlAdapter.QueryMa_Nhom("nhom_vt") & ") g on f.ma_vt = g.ma_so left outer join tblDM_KHO h on f.ma_kho=h.ma_kho left outer join tblDM_TK i on f.ma_tk = i.ma_tk"
            Return tk_tong & " drop table #MELREMEX_VIEW_TH15"
        End If

    End Function
#End Region

#Region "Params "
    ''' <summary>
    ''' Order matters: init must run first and leave #MELREMEX_VIEW_TH15 behind, because
    ''' initTheoTaiKhoan reads it and then drops it. Any failure is logged and the lists keep their
    ''' previous data.
    ''' </summary>
    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try
            ' ReleaseFilter is the release control's value followed by the stored FilterMa_ct
            ' condition.
            lst.refreshLst(init(tu_ngay.Value, den_ngay.Value, madvcs.NText, ma_kh.NText, NHOM_KH.NText, ma_vt.NText, nhom_vat_tu.NText, ma_kho.NText, nhom_kho.NText, tk_no.NText, tk_co.NText, Release.Value & FilterMa_ct, ma_km.NText, ma_vv.NText, LoHang_ID.NText, False), "", Nothing)
            dtbNXTTheoTaiKhoanVatTu = sqlAdapter.sqlClientQueryDttbl(
                 initTheoTaiKhoan(tu_ngay.Value, den_ngay.Value, False), True)
            dtbNXTTheoTaiKhoanVatTu.TableName = "NXT_TheoTaiKhoanVatTu"
            ' Tab index 1 does not trigger any query in tbc_SelectedIndexChanged, which acts only
            ' on tabs 2 and 3.
            tbc.SelectedIndex = 1
        Catch ex As Exception
            LogDefect(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Empty, or a condition starting with " and ", set in BaseForm_Load.
    ''' </summary>
    Private FilterMa_ct As String
#End Region

#Region "Preview click"


    ''' <summary>
    ''' Nothing until the first successful OK click, and replaced on each later click.
    ''' </summary>
    Private dtbNXTTheoTaiKhoanVatTu As DataTable
#End Region

    ''' <summary>
    ''' Each detail tab runs its own GenTH15 batch for the item on the focused summary row, passing
    ''' tu_ngay as the from-date. The batch ends with its own drop, so it does not depend on what
    ''' the OK click left behind.
    ''' </summary>
    Private Sub tbc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbc.SelectedIndexChanged
        Try
            If tbc.SelectedIndex = 2 Then
                Details(funcs.CString(lst.DatarowFocused(True).Item("ma_vt"), True))
            ElseIf tbc.SelectedIndex = 3 Then
                Dim sql As String
                ' Movements are left-joined to their cost lines in ph1502, matched on recid, item
                ' and warehouse with IsChi_phi=1. Movements without costs keep null tien_cp.
                sql = " select e.[ma_kho], e.[ma_vt], e.[luong_nhap], e.[tien_nhap], e.[tien_nhap_nt], e.[luong_xuat], e.[tien_xuat], e.[tien_xuat_nt], ph1502.tien as tien_cp,ph1502.tien_nt as tien_cp_nt from #MELREMEX_VIEW_TH15 as e left outer join ph1502 on (e.recid = ph1502.recid) and (ph1502.IsChi_phi=1) and (e.ma_vt = ph1502.ma_vt) and (e.ma_kho = ph1502.ma_kho) "
                ' Groups the focused item's movements and costs by warehouse, ordered by item then
                ' warehouse.
                sql = " SELECT [ma_kho], [ma_vt], sum([luong_nhap]) as [luong_nhap], sum([tien_nhap]) as [tien_nhap], sum([tien_nhap_nt]) as [tien_nhap_nt], sum([luong_xuat]) as [luong_xuat], sum([tien_xuat]) as [tien_xuat], sum([tien_xuat_nt]) as [tien_xuat_nt], sum(tien_cp) as tien_cp, sum(tien_cp_nt) as tien_cp_nt FROM (" & sql & ") c group by ma_vt, ma_kho order by ma_vt, ma_kho "
                ' Unlike Details, this passes "" for the item group, so only the focused item code
                ' narrows the data.
                lstGroup.refreshLst(GenTH15(den_ngay.Value, madvcs.NText, ma_kh.NText, NHOM_KH.NText, ma_kho.NText, nhom_kho.NText, funcs.CString(lst.DatarowFocused(True).Item("ma_vt"), True), "", tk_no.NText, tk_co.NText, tu_ngay.Value, ma_km.NText, ma_vv.NText, "", "", Release.Value & FilterMa_ct, "") & sql & " drop table #MELREMEX_VIEW_TH15", "", Nothing)
            End If
        Catch ex As Exception
            LogDefect(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Lists every movement of one item with its cost columns, ordered by date. On the same date,
    ''' larger receipts come before larger issues, then rows are ordered by voucher number.
    ''' </summary>
    Private Sub Details(ByVal ma_vt_ As String)
        Dim sql As String
        sql = " select e.*,ph1502.tien as tien_cp,ph1502.tien_nt as tien_cp_nt from #MELREMEX_VIEW_TH15 as e left outer join ph1502 on (e.recid = ph1502.recid) and (ph1502.IsChi_phi=1) and (e.ma_vt = ph1502.ma_vt) and (e.ma_kho = ph1502.ma_kho)"
        sql = " select b.* from (" & sql & ") as b order by b.ngay_ct,luong_nhap desc,luong_xuat desc,so_ct"
        lstDetails.refreshLst(GenTH15(den_ngay.Value, madvcs.NText, ma_kh.NText, NHOM_KH.NText, ma_kho.NText, nhom_kho.NText, ma_vt_, nhom_vat_tu.NText, tk_no.NText, tk_co.NText, tu_ngay.Value, ma_km.NText, ma_vv.NText, "", "", Release.Value & FilterMa_ct, "") & sql & " drop table #MELREMEX_VIEW_TH15", "", Nothing)
    End Sub

    ''' <summary>
    ''' Builds a one-row table with the focused summary row's opening figures, using the same column
    ''' types as the main list. It is sent with the detail rows so the report can show a starting
    ''' balance. Null values become 0.
    ''' </summary>
    Private Sub lstDetails_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstDetails.KeyDown
        If e.KeyCode = Keys.F7 Then
            Dim total As New DataTable
            total.Columns.Add("du_dau", lst.DataSource.Columns("du_dau").DataType)
            total.Columns.Add("du_dau_nt", lst.DataSource.Columns("du_dau_nt").DataType)
            total.Columns.Add("ton_dau", lst.DataSource.Columns("ton_dau").DataType)
            total.Rows.Add(funcs.CDouble(lst.DatarowFocused(True).Item("du_dau"), 0), funcs.CDouble(lst.DatarowFocused(True).Item("du_dau_nt"), 0), funcs.CDouble(lst.DatarowFocused(True).Item("ton_dau"), 0))

            Dim frm As New MELREMEX.erp.Reports.frmReport
            frm.AddTable(lstDetails.DataSource, -1) ' Bảng chi tiết
            frm.AddTable(total, -1)

            ' Filter values for the report are taken from the controls on TabPage1.
            frm.InitParamsControl(TabPage1)

            frm.addParam("ReleaseInt") = Release.ValueInt
            frm.addParam("ReleaseText") = Release.ValueText

            frm.addParam("ten_kho") = ma_kho.Ten
            frm.addParam("ten_vt") = lst.DatarowFocused(True).Item("ten_vt")
            frm.addParam("ten_km") = ma_km.Ten
            frm.addParam("ten_vv") = ma_vv.Ten

            frm.Show("frmTH_So_chi_tiet_vat_tu", CaculateRpt.Report_ProcessStyle.ps_Query, False)

            total.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Setting the tab to 2 raises SelectedIndexChanged, which loads details for the focused item.
    ''' If tab 2 is already selected, no event is raised and nothing reloads.
    ''' </summary>
    Private Sub lst_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.DoubleClick
        Try
            tbc.SelectedIndex = 2
        Catch ex As Exception
            LogDefect(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' F7 prints the summary together with the per-account table from the last OK click. Enter and
    ''' F2 open the details tab the same way a double-click does.
    ''' </summary>
    Private Sub lst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lst.KeyDown
        If e.KeyCode = Keys.F7 Then
            Dim frm As New MELREMEX.erp.Reports.frmReport
            frm.AddTable(lst.DataSource, -1)
            frm.AddTable(dtbNXTTheoTaiKhoanVatTu, -1)
            frm.InitParamsControl(TabPage1)

            frm.addParam("ReleaseInt") = Release.ValueInt
            frm.addParam("ReleaseText") = Release.ValueText

            frm.addParam("ten_kh") = ma_kh.Ten
            frm.addParam("nhom_khach_hang") = NHOM_KH.NText
            frm.addParam("ten_nhom_kh") = NHOM_KH.Ten
            frm.addParam("ten_kho") = ma_kho.Ten
            frm.addParam("ten_nhom_kho") = nhom_kho.Ten

            frm.addParam("ten_vt") = ma_vt.Ten
            frm.addParam("ten_nhom_vt") = nhom_vat_tu.Ten

            frm.addParam("ten_km") = ma_km.Ten
            frm.addParam("ten_vv") = ma_vv.Ten

            frm.Show(Name, CaculateRpt.Report_ProcessStyle.ps_Query, False)
        ElseIf e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.F2 Then
            tbc.SelectedIndex = 2
        End If
    End Sub

    ''' <summary>
    ''' F7 prints the per-warehouse grouping from tab 3, using a report name formed from the form
    ''' name plus "lstGroup".
    ''' </summary>
    Private Sub lstGroup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstGroup.KeyDown
        If e.KeyCode = Keys.F7 Then
            Dim frm As New MELREMEX.erp.Reports.frmReport
            frm.AddTable(lstGroup.DataSource, -1)

            frm.InitParamsControl(TabPage1)

            frm.addParam("ReleaseInt") = Release.ValueInt
            frm.addParam("ReleaseText") = Release.ValueText

            frm.addParam("ten_kh") = ma_kh.Ten
            frm.addParam("nhom_khach_hang") = NHOM_KH.NText
            frm.addParam("ten_nhom_kh") = NHOM_KH.Ten
            frm.addParam("ten_kho") = ma_kho.Ten
            frm.addParam("ten_nhom_kho") = nhom_kho.Ten

            frm.addParam("ten_km") = ma_km.Ten
            frm.addParam("ten_vv") = ma_vv.Ten

            frm.Show(Name & "lstGroup", CaculateRpt.Report_ProcessStyle.ps_Query, False)
        End If
    End Sub
End Class
