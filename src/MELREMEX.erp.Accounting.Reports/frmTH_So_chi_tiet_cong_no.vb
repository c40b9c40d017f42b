' Builds a per-customer detail ledger for one account prefix over a date range. On OK, Details
' returns one SQL batch: GenTH00 text fills the temp table #MELREMEX_VIEW_TH00, then a select
' reads it with item, account and customer lookups. The list is loaded from that batch and the
' temp table is dropped. F7 on a loaded list reruns the batch, adds opening balances per customer
' and hands everything to a report form. Errors in either path are logged and not rethrown.
Imports MELREMEX.Coms
Imports MELREMEX.Controls
Imports MELREMEX.erp.Reports.CaculateRpt
Imports MELREMEX.erp.Reports

Public Class frmTH_So_chi_tiet_cong_no
    Inherits MELREMEX.Controls.BaseForm

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try
            lst.refreshLst(Details(tu_ngay.Value, den_ngay.Value, madvcs.NText, ma_km.NText, ma_vv.NText, ma_kh.NText, ma_tk.NText, nhom_khach_hang.NText, Release.Value), "idf='frmTH_So_chi_tiet_tk%lstDrilldown'", Nothing)
            ' The list has already run the batch, so the temp table it built is dropped here; F7
            ' builds it again through Details.
            sqlClientQuery(" drop table #MELREMEX_VIEW_TH00 ", True, True)

            ' Skipped when an exception is raised above, so the tab stays where it was.
            Tbc1.SelectedIndex = 1
        Catch ex As Exception
            LogDefect(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the whole batch text rather than data; the currency filter is read from the ma_nt
    ''' control, not passed in.
    ''' </summary>
    Private Function Details(ByVal Fromdate As Date, ByVal toDate As Date, ByVal madvcs As String, _
                                   ByVal ma_km As String, ByVal ma_vv As String, ByVal ma_kh As String, ByVal ma_tk As String, ByVal nhom_khach_hang As String, ByVal ReleaseFilter As String) As String
        Dim strsql As String
        ' Quotes are doubled because the prefix is concatenated into LIKE patterns.
        Dim tk_like As String = Replace(ma_tk, "'", "''")
        ' A prefix match on tk_no picks the debit side. With prefix 131, tk_no 1311 and tk_co 511:
        ' tk_con is 1311, tk_du is 511, ps_no is tien and ps_co is 0. Dates use the invariant
        ' yyyyMMdd format.
        strsql = ("select b.*, case when tk_no like N'" & tk_like & "%' then tk_co else tk_no  end  as tk_du," & _
                        "case when tk_no like N'" & tk_like & "%' then tk_no else tk_co  end  as tk_con," & _
                        " case when tk_no like N'" & tk_like & "%' then tien else 0.00 end as ps_no, " & _
                        " case when tk_co like N'" & tk_like & "%' then tien else 0.00 end as ps_co," & _
                        " case when tk_no like N'" & tk_like & "%' then tien_nt else 0.00 end as ps_no_nt, " & _
                        " case when tk_co like N'" & tk_like & "%' then tien_nt else 0.00 end as ps_co_nt" & _
                       " from #MELREMEX_VIEW_TH00 b" & _
                       " where (b.ngay_ct between '" & Fromdate.ToString("yyyyMMdd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "' and '" & toDate.ToString("yyyyMMdd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "')")
        ' Left join keeps rows with no matching PH1501 line; their item columns come back null.
        strsql = "select z.*, zz.ma_vt,so_luong,gia,zz.tien tien_von ,gia_ban,tien_ban from (" & strsql & ") z left outer join PH1501 zz on " _
                & "z.recid= zz.recid and z.id_ex= zz.id"
        strsql = "select y.*, yy.ten_vt, yy.dvt from (" & strsql & ") y left outer join tblDM_VT yy on y.ma_vt = yy.ma_vt"

        strsql = "select w.*, ww.ten_tk ten_tk_con from (" & strsql & ") w left outer join tblDM_TK ww on w.tk_con = ww.ma_tk"

        ' Sorting by customer, then counter account, then date groups each customer's movements
        ' together.
        strsql = "select c.*,isnull(tbldm_kh.ten_kh,'') ten_kh from (" & strsql & ") as c left outer join tbldm_kh on c.ma_kh = tbldm_kh.ma_kh order by c.ma_kh, c.tk_du, c.ngay_ct"

        ' GenTH00 receives only the end date; the from-date filter is applied by the select above.
        Dim strCondition As String = MELREMEX.Controls.mdlAccounting.GenTH00(toDate, madvcs, ma_km, ma_vv, ma_kh, nhom_khach_hang, ma_tk, "", ma_nt.NText, Date.MinValue, False, ReleaseFilter, "", "")

        ' The GenTH00 text runs ahead of the select, which reads #MELREMEX_VIEW_TH00 in the same
        ' batch.
        Return strCondition & strsql

    End Function

    Private Sub lst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lst.KeyDown
        If e.KeyCode = Keys.F7 Then
            ' F7 does nothing until OK has loaded the list.
            If lst.DataSource Is Nothing Then Exit Sub
            Try

                Dim rpt As New frmReport, strsql As String
                strsql = Details(tu_ngay.Value, den_ngay.Value, madvcs.NText, ma_km.NText, ma_vv.NText, ma_kh.NText, ma_tk.NText, nhom_khach_hang.NText, Release.Value)
                Dim dtb As DataTable = sqlClientQueryDttbl(strsql, True)
                ' The inner join drops opening balances whose customer is missing from tbldm_kh.
                Dim dt_kh As DataTable = sqlClientQueryDttbl("select x.*,y.ten_kh from (" & MELREMEX.Controls.mdlAccounting.SoDuDK_TK_nKH(tu_ngay.Value, ma_tk.NText, Release.Value) & ") x inner join tbldm_kh y on x.ma_kh=y.ma_kh", True)
                If chkIncludeKhongPhatSinhTrongKy.Checked Then
                    For Each row As DataRow In dt_kh.Rows
                        ' Quotes in the customer code are doubled for the DataView filter syntax.
                        Dim Krow As DataView = New DataView(dtb, "ma_kh='" & Replace(CString(row.Item("ma_kh"), True), "'", "''") & "'", "", DataViewRowState.CurrentRows)
                        ' Customers with no movements in the period but a nonzero opening debit or
                        ' credit get a zero-amount row dated DefaultDate, so they still appear in
                        ' the report.
                        If Krow.Count = 0 AndAlso (CDouble(row("du_no_dau"), 0) <> 0 OrElse CDouble(row("du_co_dau"), 0) <> 0) Then
                            Dim mrow As DataRow = dtb.NewRow
                            SetDefaultValueToDatarow(mrow, DefaultDate)
                            mrow("ma_kh") = row("ma_kh")
                            mrow("ten_kh") = row("ten_kh")
                            mrow("ngay_ct") = DefaultDate
                            mrow("ps_no") = 0
                            mrow("ps_co") = 0
                            dtb.Rows.Add(mrow)
                        End If
                    Next
                End If

                rpt.AddTable(dtb, GlobalParams.DefaultFixedRowsOnEmptyReport)
                rpt.SetSQLQuery(mdlAccounting.SoDuDK_TK(tu_ngay.Value, ma_tk.NText, Release.Value, False), "", -1)
                ' The drop of the temp table is appended to the last query handed to the report.
                rpt.SetSQLQuery(mdlAccounting.SoDuDK_TK(tu_ngay.Value, ma_tk.NText, Release.Value, True) & " drop table #MELREMEX_VIEW_TH00 ", "Dau_Ky_Chi_Tiet_Tieu_Khoan", -1)
                rpt.AddTable(dt_kh, -1)
                'Parameters
                rpt.InitParamsControl(Me)
                rpt.addParam("ReleaseInt") = Release.ValueInt
                rpt.addParam("ReleaseText") = Release.ValueText
                rpt.addParam("ten_tk") = ma_tk.Ten

                rpt.Show(Me.Name, Report_ProcessStyle.Normal, False)

            Catch ex As Exception
                LogDefect(ex, "")
            End Try
        End If
    End Sub
End Class
