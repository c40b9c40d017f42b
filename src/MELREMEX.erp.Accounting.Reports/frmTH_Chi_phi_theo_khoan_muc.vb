Imports System.Data.SqlClient
Imports MELREMEX.Coms
Imports MELREMEX.erp.Reports

''' <summary>
''' Builds a cost report grouped by cost item (ma_km), with its debit and credit accounts. On OK,
''' frmTH_So_quy.Init produces a base query (sQuery) and a setup script (TH00Query). From these the
''' form derives a summary list, a detail list, and current- and prior-period totals held in two
''' DataTables for printing. F7 on either list prints that list's data with both period tables.
''' Enter, F2 or double-click on the summary opens one item's detail rows, reusing sQuery and
''' TH00Query from the last OK.
''' </summary>
Public Class frmTH_Chi_phi_theo_khoan_muc
    Dim dtbKyNay As DataTable
    Dim dtbKyTruoc As DataTable
    Dim TH00Query As String
    Dim sQuery As String
    Dim fDate, tDate As Date
    Dim matk, tentk As String

    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try
            ' Reads a stored filter fragment, defaulting to one that excludes PKT_KET_CHUYEN
            ' vouchers, and passes it to Init as the last argument.
            Dim str As String = get_Get_Parameter("common%DefaultFilterReportChiPhiZaldeTia", " and (ma_ct<>'PKT_KET_CHUYEN')", , True, True, "Tham số lọc khi lập báo cáo chi phí của Công ty Mẫu")
            Dim strQuery As String = ""
            ' The range starts at dau_ky_truoc rather than tu_ngay, so the base query also holds
            ' earlier rows. Later queries split them by comparing ngay_ct with tu_ngay.
            frmTH_So_quy.Init(dau_ky_truoc.Value, den_ngay.Value, madvcs.NText, ma_km.sQueryFilterMa_So("", "", " and "), ma_vv.sQueryFilterMa_So("", "", " and "), ma_kh.NText, ma_tk.NText, nhom_khach_hang.NText, True, TH00Query, Release.Value, ma_bo_phan.NText, ma_nt.NText, strQuery, str)
            sQuery = strQuery

            ' The date is formatted as invariant yyyyMMdd so that the comparison with ngay_ct does
            ' not depend on the user's culture.
            strQuery = "select ma_km,tk_no,tk_co,sum(tien_nt) tien_nt,sum(tien) tien from (" + strQuery + ") a " + _
            " where a.ngay_ct >='" & tu_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' group by ma_km,tk_no,tk_co"
            strQuery = "select d.*,e.ten_km from (" + strQuery + ") d left outer join tbldm_km e on d.ma_km = e.ma_km"

            '----
            Dim strDetail As String = sQuery
            strDetail = "Select * from (" + strDetail + ") x where x.ngay_ct >='" & tu_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "'" + _
            " order by ma_km,ma_ct desc, ngay_ct, so_ct, tk_no"
            ' Call order matters here: only this detail refresh is prefixed with TH00Query, and
            ' only the later summary refresh drops #MELREMEX_VIEW_TH00.
            lstDetail.refreshLst(TH00Query + " " + strDetail, "")
            '------
            BaoCaoTapHopChiPhiTheoKhoanMuc()

            lst.refreshLst(strQuery + " drop table #MELREMEX_VIEW_TH00 ", "")
            ' Captured at OK time, so F7 prints the values from the last run even if the controls
            ' have changed since.
            fDate = tu_ngay.Value
            tDate = den_ngay.Value
            matk = ma_tk.Text
            tentk = ma_tk.Ten
            tbc.SelectedIndex = 1
        Catch ex As Exception
            Subs.LogDefect(ex)
        End Try
    End Sub

    Private Sub BaoCaoTapHopChiPhiTheoKhoanMuc()
        Try
            ' The {0} placeholder receives the date condition, so both periods share one grouping.
            Dim _Query As String = "select ma_km,tk_no,tk_co, sum(tien_nt) tien_nt,sum(tien) tien from (" + sQuery + ") a {0} group by ma_km,tk_no,tk_co"

            Dim sqlKyNay As String, sqlKyTruoc As String
            sqlKyNay = String.Format(_Query, " where a.ngay_ct >='" & tu_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "'")
            ' The prior period is every base row dated before tu_ngay, back to the dau_ky_truoc
            ' start given to Init.
            sqlKyTruoc = String.Format(_Query, " where a.ngay_ct <'" & tu_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "'")

            dtbKyNay = MELREMEX.Coms.sqlAdapter.sqlClientQueryDttbl(sqlKyNay, True)
            dtbKyNay.TableName = "Chi_phi_ky_nay"
            dtbKyTruoc = MELREMEX.Coms.sqlAdapter.sqlClientQueryDttbl(sqlKyTruoc, True)
            dtbKyTruoc.TableName = "Chi_phi_ky_truoc"
        Catch ex As Exception
            Subs.LogDefect(ex, "")
        End Try
    End Sub

    Private Sub lst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lst.KeyDown, lstDetail.KeyDown
        If e.KeyCode = Keys.F7 Then
            ' Exits when the list has not been filled yet.
            If CType(sender, Controls.lstListView).Data_Source Is Nothing Then Exit Sub
            Dim rpt As New frmReport
            rpt.AddTable(CType(sender, Controls.lstListView).Data_Source)
            rpt.AddTable(dtbKyNay)
            rpt.AddTable(dtbKyTruoc)
            rpt.InitParamsControl(TabPage1)
            rpt.addParam("ReleaseInt") = Release.ValueInt
            rpt.addParam("ReleaseText") = Release.ValueText
            rpt.addParam("tu_ngay") = fDate
            rpt.addParam("den_ngay") = tDate
            rpt.addParam("ma_tk") = matk
            rpt.addParam("ten_tk") = tentk
            rpt.Show(Me.Name & "." & CType(sender, Controls.lstListView).Name)
        ElseIf (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.F2) AndAlso sender Is lst Then
            DrillDown(CString(lst.DatarowFocused(True)("ma_km")))
            tbc.SelectedIndex = 2
        End If
    End Sub

    Private Sub lst_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.DoubleClick
        DrillDown(CString(lst.DatarowFocused(True)("ma_km"), True))
        tbc.SelectedIndex = 2
    End Sub

    Private Sub DrillDown(ByVal ma_km_ As String)
        Dim strDetail As String = sQuery
        ' Single quotes are doubled, so a code like A'B becomes A''B inside the N'' literal.
        strDetail = "Select * from (" + strDetail + ") x where ma_km=N'" & Replace(ma_km_, "'", "''") & "'" + _
        " order by ma_ct desc, ngay_ct, so_ct, tk_no"
        ' Runs TH00Query again and drops the table afterwards, so each drill-down stands on its
        ' own.
        lstDetail.refreshLst(TH00Query + " " + strDetail + " drop table #MELREMEX_VIEW_TH00 ", "", Nothing)
    End Sub

End Class
