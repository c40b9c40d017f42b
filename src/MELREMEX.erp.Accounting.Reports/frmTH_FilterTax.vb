Option Compare Text
Imports MELREMEX.Coms
Imports MELREMEX.Controls
''' <summary>
''' A filter form for VAT invoice rows from ph1300. The OK handler builds one SQL batch: first the
''' text from GenTH00 for the voucher-side filters, then a query that filters ph1300, adds customer
''' name, tax code and address, keeps only RecIDs found in #MELREMEX_VIEW_TH00, and finally drops
''' that table. The batch fills lstVAT and switches to the second tab. Moving focus in lstVAT
''' reloads lstCT with that record's totals, and editing opens the document from lstCT's first row.
''' </summary>
Public Class frmTH_FilterTax
    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Dim mssql As String = "select ph1300.* from ph1300 where (1=1) "
        Dim mssql_filter As String

        ' Both checks are needed because typed text may match no listed template, which leaves
        ' SelectedValue as Nothing.
        If Mau_GTGT.Text <> "" AndAlso Mau_GTGT.SelectedValue IsNot Nothing Then
            mssql = mssql & " and (mau_so = N'" & funcs.CString(Mau_GTGT.SelectedValue, True) & "')"
        End If
        ' The account filter is a prefix match, so a value of 133 also matches 1331 on either the
        ' debit or the credit side.
        If ma_tk.Text <> "" Then mssql = mssql & " and ((tk_no like N'" & ma_tk.NText & "%') or (tk_co like N'" & ma_tk.NText & "%'))"
        If pt_thue.Text <> "" Then mssql = mssql & " and (pt_thue=N'" & pt_thue.NText & "') "
        If HDma_kh.Text <> "" Then mssql = mssql & " and (ma_kh=N'" & HDma_kh.NText & "') "
        If HDma_km.Text <> "" Then mssql = mssql & " and (ma_km=N'" & HDma_km.NText & "') "
        If HDma_vv.Text <> "" Then mssql = mssql & " and (ma_vv=N'" & HDma_vv.NText & "') "
        If (HDma_nhom_kh.Text <> "") Then
            ' This relies on ##Gen_Groups1s being filled in the same batch, which is why the group
            ' code is also passed to sqlAdapter.GenGroup below.
            mssql = mssql & " and (ma_kh in (select ma_so from ##Gen_Groups1s)) "
        End If

        If chkNgay_ctFilter.Checked Then
            mssql_filter = GenTH00(CTden_ngay.Value, madvcs.NText, CTma_km.NText, CTma_vv.NText, CTma_kh.NText, CTma_nhom_kh.NText, "", "", "", CTtu_ngay.Value, True, Release.Value, "", "")
        Else
            ' With the voucher-date filter off, GenTH00 gets a span from the default Date up to
            ' DefaultDate plus 100 years, so it does not limit by date. The invoice-date range on
            ' ngay_hd applies instead.
            mssql_filter = GenTH00(funcs.DefaultDate.AddYears(100), madvcs.NText, CTma_km.NText, CTma_vv.NText, CTma_kh.NText, CTma_nhom_kh.NText, "", "", "", #12:00:00 AM#, True, Release.Value, "", "")
            mssql = mssql & " and (ngay_hd between '" & HDTu_ngay.Value.ToString("yyyyMMdd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "' and '" & HDden_ngay.Value.ToString("yyyyMMdd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "') "
        End If

        mssql = "select c.*,tbldm_kh.ten_kh,tbldm_kh.ms_thue,tbldm_kh.dia_chi from (" & mssql & ") as c left outer join tbldm_kh on c.ma_kh=tbldm_kh.ma_kh"
        ' The inner join drops any invoice whose RecID is absent from #MELREMEX_VIEW_TH00, and
        ' adds ma_ct from it for editing.
        mssql = "select b.*,c.ma_ct from (" & mssql & ") b inner join #MELREMEX_VIEW_TH00 c on b.recid = c.recid order by b.ngay_hd"

        ' The drop comes last in the same batch, so the temp table exists for the join and does
        ' not persist afterward.
        lstVAT.refreshLst(sqlAdapter.GenGroup(mssql_filter & " " & mssql, HDma_nhom_kh.NText, 1) & " drop table #MELREMEX_VIEW_TH00", "(idf = 'common%datagridVAT') " & Glob.dtgVATFilter, Nothing)
        Tbc1.SelectedIndex = 1

    End Sub

    Private Sub frmTH_FilterTax_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim dt As New DataTable
        sqlAdapter.sqlClientQuery(dt, "select Mau_GTGT, Mau_GTGT + '  -  ' + dien_giai  as MAUGTGT from tblDM_THUE_MAU_GTGT  order by is_in,Mau_GTGT", True)
        Mau_GTGT.Items.Clear()
        Mau_GTGT.DataSource = dt
        Mau_GTGT.DisplayMember = "MAUGTGT"
        Mau_GTGT.ValueMember = "Mau_GTGT"
        Mau_GTGT.Text = ""
    End Sub

    Private Sub lstVAT_BeforeEditPH(ByRef cancel As Boolean) Handles lstVAT.BeforeEditPH
        Try
            ' cancel is set only after the event is raised without error, which suppresses the
            ' list's own edit. On an exception the edit proceeds as requested.
            Events_Throw.EventEditPH(funcs.CInt64(lstCT.Datarow(0).Item("recID")), funcs.CString(lstCT.Datarow(0).Item("ma_ct"), False), "", "")
            cancel = True
        Catch ex As Exception
            Subs.LogDefect(ex, "")
        End Try
    End Sub

    Private Sub lstVAT_FocusChanged(ByRef lstItm As System.Windows.Forms.ListViewItem) Handles lstVAT.FocusItemChanged
        ' The query sums tien and tien_nt across lines that share the focused RecID, giving one
        ' total row per voucher grouping.
        lstCT.refreshLst("SELECT sum(tien) as t_tien, sum(tien_nt) as t_tiennt, [RecID],ma_ct, [ngay_ct], [so_ct], [ma_nt], [ty_gia], [nguoi_tt] FROM [MELREMEX_VIEW_TH00] where recid = " & funcs.CInt64(lstVAT.DatarowFocused(True).Item("RecID")) & " group by [RecID],ma_ct, [ngay_ct], [so_ct], [ma_nt], [ty_gia], [nguoi_tt]", "", Nothing)
    End Sub
End Class
