' Builds a business report that compares several periods. It finds the latest date any period
' needs and builds the ledger work query once, up to that date. It then registers named queries
' for the current period, the previous period, the span before that, the same period last year and
' year-to-date. Finally it shows the report and drops the temp table.
Imports MELREMEX.Coms
Imports MELREMEX.Controls

Public Class frmTH_Bao_cao_kinh_doanh_Phan1
    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        GenRPT()
    End Sub
    Private Sub GenRPT()
        Try
            Dim frpt As New MELREMEX.erp.Reports.frmReport
            Dim d1 As Date = tu_ngay.Value
            ' Pull d1 back to the earliest start date of the ranges below, including last year's.
            ' The work table is not cut at d1: the opening (Dau_Ky) queries read every entry before
            ' their date.
            If d1 > funcs.To_Top_OfYear(tu_ngay.Value).AddYears(-1) Then d1 = funcs.To_Top_OfYear(tu_ngay.Value).AddYears(-1)
            If d1 > funcs.To_Top_OfYear(dau_ky_truoc.Value.AddYears(-1)) Then d1 = funcs.To_Top_OfYear(dau_ky_truoc.Value.AddYears(-1))
            If d1 > den_ngay.Value Then d1 = den_ngay.Value
            If d1 > dau_ky_truoc.Value Then d1 = dau_ky_truoc.Value
            If d1 > cuoi_ky_truoc.Value Then d1 = cuoi_ky_truoc.Value

            ' d2 becomes the latest of the four picked dates. Every end date queried below,
            ' including the shifted-back ones, is no later than d2.
            Dim d2 As Date = den_ngay.Value
            If d2 < tu_ngay.Value Then d2 = tu_ngay.Value
            If d2 < dau_ky_truoc.Value Then d2 = dau_ky_truoc.Value
            If d2 < cuoi_ky_truoc.Value Then d2 = cuoi_ky_truoc.Value

            ' GenTH00 is built once up to d2 with no start date, so it covers every range queried below.
            Dim strTh00 As String = mdlAccounting.GenTH00(d2, madvcs.NText, , , , , , , , Date.MinValue, False, Me.Release.Value, "")

            ' Only Ky_nay carries strTh00 in front of it. The other named queries run without
            ' their own copy of the work query.
            frpt.SetSQLQuery(strTh00 & frmTH_Bao_cao_luu_chuyen_tien_TT.CreateQTrongKy(tu_ngay.Value, den_ngay.Value), "Ky_nay")
            ' Opening balances as of the start of the current period.
            frpt.SetSQLQuery(frmTH_Bao_cao_luu_chuyen_tien_TT.CreateQDauKy(tu_ngay.Value), "Dau_Ky_nay")

            frpt.SetSQLQuery(frmTH_Bao_cao_luu_chuyen_tien_TT.CreateQTrongKy(dau_ky_truoc.Value, cuoi_ky_truoc.Value), "Ky_truoc")
            frpt.SetSQLQuery(frmTH_Bao_cao_luu_chuyen_tien_TT.CreateQDauKy(dau_ky_truoc.Value), "Dau_Ky_truoc")

            ' Runs from funcs.To_Top_OfYear of the year before dau_ky_truoc up to the day just
            ' before dau_ky_truoc, so it ends where Ky_truoc begins.
            frpt.SetSQLQuery(frmTH_Bao_cao_luu_chuyen_tien_TT.CreateQTrongKy(funcs.To_Top_OfYear(dau_ky_truoc.Value.AddYears(-1)), dau_ky_truoc.Value.AddDays(-1)), "Ky_truoc_nua")
            frpt.SetSQLQuery(frmTH_Bao_cao_luu_chuyen_tien_TT.CreateQDauKy(funcs.To_Top_OfYear(dau_ky_truoc.Value.AddYears(-1))), "Dau_Ky_truoc_nua")

            'cac truong hop dac biet
            Dim strLocUyThacBanTruc As String = funcs.Get_Parameter("common%DefaultFilterReportDoanhThuZaldeTia", " and (ma_ct<>'PKT_KET_CHUYEN_ChiDungChoNorbeVia')", , , , "Tham số lọc khi lập báo cáo doanh thu của Công ty Mẫu")
            ' The same dates as Ky_nay, each moved back exactly one year.
            frpt.SetSQLQuery(frmTH_Bao_cao_luu_chuyen_tien_TT.CreateQTrongKy(tu_ngay.Value.AddYears(-1), den_ngay.Value.AddYears(-1), strLocUyThacBanTruc), "CungKyNamTruoc")
            frpt.SetSQLQuery(frmTH_Bao_cao_luu_chuyen_tien_TT.CreateQTrongKy(funcs.To_Top_OfYear(tu_ngay.Value), den_ngay.Value, strLocUyThacBanTruc), "LuyKeTuDauNam")
            frpt.SetSQLQuery(frmTH_Bao_cao_luu_chuyen_tien_TT.CreateQTrongKy(funcs.To_Top_OfYear(tu_ngay.Value).AddYears(-1), den_ngay.Value.AddYears(-1), strLocUyThacBanTruc), "LuyKeTuDauNam_NamTruoc")

            frpt.InitParamsControl(Me)
            frpt.addParam("ReleaseInt") = Me.Release.ValueInt
            frpt.addParam("ReleaseText") = Me.Release.ValueText
            frpt.Show(Me.Name)

        Catch ex As Exception
            LogDefect(ex)
        Finally
            ' Because this is in Finally, the temp table is dropped both when the report opens and
            ' when an exception was logged.
            sqlClientQuery("drop table #MELREMEX_VIEW_TH00")

        End Try

    End Sub
End Class
