Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports MELREMEX
Imports MELREMEX.Coms
Imports MELREMEX.Controls
Imports MELREMEX.Constants
Imports MELREMEX.SystemManagement
Imports MELREMEX.erp.Reports
Public Class frmTH_Tong_hop_chu_T_mot_khach_hang
    Inherits MELREMEX.Controls.BaseForm
    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try
            Dim report As New frmReport
            report.addParam("ten_tk") = ma_tk.Ten
            report.InitParamsControl(Me)

            report.addParam("ReleaseInt") = Release.ValueInt
            report.addParam("ReleaseText") = Release.ValueText

            report.AddTable(frmTH_Tong_hop_chu_T.Bang_can_doi_ps_tk_DrillDown(tu_ngay.Value, den_ngay.Value, _
                  madvcs.NText, ma_km.NText, ma_vv.NText, ma_kh.NText, ma_tk.NText, "", Release.Value, ma_nt.NText), GlobalParams.DefaultFixedRowsOnEmptyReport)

            ' Opening balances are taken as of tu_ngay; the batch then drops #MELREMEX_VIEW_TH00,
            ' so that temp table must exist by then.
            report.SetSQLQuery(SoDuDK_TK(tu_ngay.Value, ma_tk.NText, Release.Value, False) & " drop table #MELREMEX_VIEW_TH00 ", "", -1)

            report.Show(Me.Name, CaculateRpt.Report_ProcessStyle.None, False)
        Catch ex As Exception
            ' Failures are shown to the user and not rethrown, so no report opens and no error reaches
            ' the caller.
            Subs.LogDefect(ex, "")
        End Try
    End Sub
End Class
