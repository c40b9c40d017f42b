' Builds a report of amounts summed per debit/credit account pair. On OK, one SQL batch generates
' #MELREMEX_VIEW_TH00 up to the latest chosen date. Six queries then read that table for the
' current period, the previous period and the span just before it, each paired with an opening
' query covering everything earlier. CreateQTrongKy and CreateQDauKy build these queries from the
' same three-layer shape. The temp table is dropped when the handler ends.
Imports MELREMEX.erp.Reports.CaculateRpt
Imports MELREMEX.Controls.mdlAccounting
Imports MELREMEX.Coms.funcs
Imports MELREMEX.Coms.Subs
Imports MELREMEX.Coms.sqlAdapter
Public Class frmTH_Bao_cao_luu_chuyen_tien_TT
    Inherits Controls.BaseForm
#Region " Windows Form Designer generated code "

#End Region
    Public Overridable Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try
            Dim min As Date = tu_ngay.Value
            If min > den_ngay.Value Then min = den_ngay.Value
            If min > dau_ky_truoc.Value Then min = dau_ky_truoc.Value
            If min > cuoi_ky_truoc.Value Then min = cuoi_ky_truoc.Value

            ' For a current period ending later than the previous-period dates, max equals
            ' den_ngay.
            Dim max As Date = tu_ngay.Value
            If max < den_ngay.Value Then max = den_ngay.Value
            If max < dau_ky_truoc.Value Then max = dau_ky_truoc.Value
            If max < cuoi_ky_truoc.Value Then max = cuoi_ky_truoc.Value
            Dim frm As New MELREMEX.erp.Reports.frmReport
            ' Uses the latest of the four dates so that one #MELREMEX_VIEW_TH00 result serves
            ' every range queried below.
            frm.SetSQLQuery(GenTH00(max, madvcs.NText, "", "", "", "", "", "", "", Date.MinValue, False, Release.Value, "", "") & CreateQTrongKy(tu_ngay.Value, den_ngay.Value), "Ky_nay", -1)
            ' The opening figures for the current period cover every entry dated before tu_ngay.
            frm.SetSQLQuery(CreateQDauKy(tu_ngay.Value), "Dau_Ky_nay", -1)

            frm.SetSQLQuery(CreateQTrongKy(dau_ky_truoc.Value, cuoi_ky_truoc.Value), "Ky_truoc", -1)
            frm.SetSQLQuery(CreateQDauKy(dau_ky_truoc.Value), "Dau_Ky_truoc", -1)

            ' This span ends the day before dau_ky_truoc, so it never overlaps the Ky_truoc range.
            frm.SetSQLQuery(CreateQTrongKy(To_Top_OfYear(dau_ky_truoc.Value.AddYears(-1)), dau_ky_truoc.Value.AddDays(-1)), "Ky_truoc_nua", -1)
            frm.SetSQLQuery(CreateQDauKy(To_Top_OfYear(dau_ky_truoc.Value.AddYears(-1))), "Dau_Ky_truoc_nua", -1)

            frm.InitParamsControl(Me)
            ' The report receives both the number and the text of the Release choice.
            frm.addParam("ReleaseInt") = Release.ValueInt
            frm.addParam("ReleaseText") = Release.ValueText
            frm.Show(Me.Name, Report_ProcessStyle.both, True)
        Catch ex As Exception
            LogDefect(ex, "")
        Finally
            ' The Finally block drops the table whether Show succeeded or threw.
            sqlClientQuery("drop table #MELREMEX_VIEW_TH00", False, True)
        End Try
        Return
    End Sub

    Public Shared Function CreateQTrongKy(ByVal Fromdate_ As Date, ByVal toDate_ As Date, Optional ByVal OtherFilter As String = "") As String
        ' BETWEEN includes both end dates. Dates are inserted as yyyyMMdd strings.
        ' OtherFilter is appended after the closing parenthesis, so it must begin with
        ' its own connector.
        Dim mSQL As String = "select tk_no,tk_co,tien,tien_nt from #MELREMEX_VIEW_TH00 where  (ngay_ct between '" & Fromdate_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' and '" & toDate_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "') " & OtherFilter
        ' Summing per tk_no/tk_co pair collapses every entry into one row per pair. For example,
        ' two rows 1111→131 of 100 and 50 become one row of 150.
        mSQL = "select sum(tien) as tien, sum(tien_nt) as tien_nt, tk_no, tk_co " & _
        " from (" & mSQL & ") as a group by tk_no,tk_co"

        ' The inner joins drop any pair whose debit or credit account has no tblDM_TK row.
        mSQL = "select b.*,c.Loai_chi_phi Loai_chi_phi_tk_no,d.Loai_chi_phi Loai_chi_phi_tk_co " & _
        " from (" & mSQL & ") b" & _
        " inner join tblDM_TK c on b.tk_no = c.ma_tk" & _
        " inner join tblDM_TK d on b.tk_co=d.ma_tk"

        Return mSQL
    End Function
    ''' <summary>
    ''' The strict "&lt;" leaves the start date itself to the period query, so opening and period
    ''' figures never double-count a day.
    ''' </summary>
    Public Shared Function CreateQDauKy(ByVal Fromdate_ As Date) As String
        Dim mSQL As String = "select tk_no,tk_co,tien,tien_nt from #MELREMEX_VIEW_TH00 where  (ngay_ct < '" & Fromdate_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "')"
        mSQL = "select sum(tien) as tien, sum(tien_nt) as tien_nt, tk_no, tk_co " & _
          " from (" & mSQL & ") as a group by tk_no,tk_co"


        mSQL = "select b.*,c.Loai_chi_phi Loai_chi_phi_tk_no,d.Loai_chi_phi Loai_chi_phi_tk_co " & _
        " from (" & mSQL & ") b" & _
        " inner join tblDM_TK c on b.tk_no = c.ma_tk" & _
        " inner join tblDM_TK d on b.tk_co=d.ma_tk"

        Return mSQL
    End Function
End Class
