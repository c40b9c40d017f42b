Option Compare Text
Option Explicit On
''' <summary>
''' Builds a sales query over MELREMEX_VIEW_TOTAL_BanHang from the form's date range and lookup
''' filters when OK is clicked, optionally restricts items to a group, then opens the
''' BaoCaoBanHangTheoHDBH report with that query and name parameters.
''' </summary>
Public Class frmTH_BaoCaoBanHang

    ''' <summary>
    ''' Holds the query text, rebuilt from scratch on every OK click.
    ''' </summary>
    Private sQuery As String

    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        ' Dates use a fixed yyyyMMdd HH:mm:ss invariant format so the text does not depend on
        ' regional settings, and both bounds are inclusive.
        Try
            ' Thong tin chung
            sQuery = " select a.* from MELREMEX_VIEW_TOTAL_BanHang a " & _
                    "where ngay_ct>='" & tu_ngay.Value.ToString("yyyyMMdd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "' and ngay_ct<='" & den_ngay.Value.ToString("yyyyMMdd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "' " & _
                            madvcs.sQueryFilterMadvcs(False, " and ", "") & _
                            (ma_kh.sQueryFilterMa_So("", "", " and ")) & _
                            (ma_vt.sQueryFilterMa_So("", "", " and ")) & _
                            (ma_kho.sQueryFilterMa_So("", "", " and ")) & _
                            (LoHang_ID.sQueryFilterMa_So("", "", " and ")) & _
                            Release.Value

            ' An empty group name adds no item-group condition.
            If nhom_vat_tu.Text <> "" Then sQuery = sQuery & " and (ma_vt in (select ma_so from ##Gen_Groups))"
            Coms.sqlAdapter.GenGroup(sQuery, nhom_vat_tu.Text)
            ' Vì sử dụng store nên để dưới cùng
            Dim frm As New MELREMEX.erp.Reports.frmReport
            ' The report form receives the finished query text.
            frm.SetSQLQuery(sQuery, "", -1)
            frm.InitParamsControl(Me)
            frm.addParam("ReleaseInt") = Release.ValueInt
            frm.addParam("ReleaseText") = Release.ValueText

            frm.addParam("ten_kh") = ma_kh.Ten
            frm.addParam("ten_vt") = ma_vt.Ten
            frm.addParam("ten_nhom_vt") = nhom_vat_tu.Ten

            ' PLEASE_WAIT is the processing style passed to the report form.
            frm.Show("BaoCaoBanHangTheoHDBH", MELREMEX.erp.Reports.CaculateRpt.Report_ProcessStyle.PLEASE_WAIT, False)
        Catch ex As Exception
            ' Any exception goes to LogDefect instead of reaching the caller.
            Coms.Subs.LogDefect(ex, "")
        End Try
    End Sub
End Class
