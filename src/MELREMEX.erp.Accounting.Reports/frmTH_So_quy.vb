' Loads an account ledger detail report and prints it. The OK handler runs the script from Init in
' the list and loads an opening-balance table. It then saves the filter values that the F7 handler
' passes to the printed report, so OK must succeed before F7 prints anything. Init prepends the
' GenTH00 text, which fills #MELREMEX_VIEW_TH00, to a select over that table for the date range,
' with customer names and the latest invoice record per RecID joined on.
Imports System.Data
Imports MELREMEX.Controls
Imports MELREMEX.Coms
Imports MELREMEX.erp.Reports
Public Class frmTH_So_quy

    ''' <summary>
    ''' fDate, tDate, matk and tentk are captured at OK time, so the printed report matches the
    ''' loaded rows even if the filter controls change afterwards.
    ''' </summary>
    Private fDate As DateTime
    Private tDate As DateTime
    Private matk, tentk As String
    ''' <summary>
    ''' Stays Nothing until the first successful OK.
    ''' </summary>
    Private dttblSO_DU As DataTable

    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try
            With lst
                ' The two skipped optional arguments are the ByRef outputs GenTH00String and
                ' sQuery, which this caller does not need.
                .refreshLst(Init(tu_ngay.Value, den_ngay.Value, madvcs.NText, ma_km.NText, ma_vv.NText, ma_kh.NText, ma_tk.NText, nhom_khach_hang.NText, False, , Release.Value, ma_bo_phan.NText, ma_nt.NText, , ""), "", Nothing)
            End With
            ' The drop is appended to the same batch as the balance query, so the temp table does
            ' not stay in the session.
            dttblSO_DU = sqlAdapter.sqlClientQueryDttbl(mdlAccounting.SoDuDK_TK(tu_ngay.Value, ma_tk.NText, Release.Value, False) + " drop table #MELREMEX_VIEW_TH00 ", True)
            fDate = tu_ngay.Value
            tDate = den_ngay.Value
            matk = ma_tk.Text
            tentk = ma_tk.Ten
            ' Reached only if both queries succeed; it switches to the results tab.
            Tbc1.SelectedIndex = 1
        Catch ex As Exception
            ' On failure the saved dates and account keep their previous values.
            LogDefect(ex, "")
        End Try
    End Sub
    Private Sub lst_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lst.KeyDown
        If e.KeyCode = Keys.F7 Then
            ' F7 does nothing until a list has been loaded.
            If Me.lst.DataSource Is Nothing Then Exit Sub
            Dim frmReport As New erp.Reports.frmReport
            frmReport.AddTable(Me.lst.Data_Source, GlobalParams.DefaultFixedRowsOnEmptyReport)
            frmReport.AddTable(Me.dttblSO_DU)

            frmReport.InitParamsControl(Me.TabPage1)
            frmReport.set_addParam("ReleaseInt", Me.Release.ValueInt)
            frmReport.set_addParam("ReleaseText", Me.Release.ValueText)
            frmReport.set_addParam("tu_ngay", fDate)
            frmReport.set_addParam("den_ngay", tDate)
            frmReport.set_addParam("ma_tk", matk)
            frmReport.set_addParam("ten_tk", tentk)
            frmReport.Show(Name, Report_ProcessStyle.Dialog)
        End If
    End Sub

    ''' <summary>
    ''' Returns the whole script; the ByRef GenTH00String and sQuery give callers its two parts
    ''' separately.
    ''' </summary>
    Friend Shared Function Init( _
                                ByVal Fromdate_ As DateTime, ByVal toDate_ As DateTime, _
                                ByVal madvcs_ As String, ByVal ma_km_ As String, _
                                ByVal ma_vv_ As String, ByVal ma_kh_ As String, ByVal ma_tk_ As String, _
                                ByVal ma_nhom_kh_ As String, Optional ByVal emptyMa_tk As Boolean = False, _
                                Optional ByRef GenTH00String As String = "", _
                                Optional ByVal ReleaseFilter As String = "", Optional ByVal ma_bo_phan As String = "", Optional ByVal ma_nt As String = "", _
                                Optional ByRef sQuery As String = "", Optional ByVal OtherFilter As String = "") As String

        ' Doubling single quotes keeps the account code inside its SQL literal.
        Dim safeMa_tk As String = Replace(ma_tk_, "'", "''")
        If emptyMa_tk Then
            sQuery = "select * from #MELREMEX_VIEW_TH00 a where (a.ngay_ct between '" + Fromdate_.ToString("yyyyMMdd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) + "' and '" + toDate_.ToString("yyyyMMdd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) + "') and (tien <> 0 or tien_nt <> 0)"
        Else
            ' Example: with ma_tk "111", a row with tk_no "1111", tk_co "131" and tien 500 gives
            ' tk_du "131", ps_no 500 and ps_co 0. If both accounts match the prefix, tk_du is
            ' tk_co and both ps columns equal tien.
            sQuery = "select *, case when tk_no like N'" + safeMa_tk + "%' then tk_co else tk_no end as tk_du ," _
                        + "case when tk_no like N'" + safeMa_tk + "%' then tien else  0.00 end as ps_no," _
                        + "case when tk_co like N'" + safeMa_tk + "%' then tien else 0.00 end as ps_co," _
                        + "case when tk_no like N'" + safeMa_tk + "%' then tien_nt else  0.00 end as ps_no_nt," _
                        + "case when tk_co like N'" + safeMa_tk + "%' then tien_nt else 0.00 end as ps_co_nt " _
                        + "from #MELREMEX_VIEW_TH00 a where (a.ngay_ct between '" + Fromdate_.ToString("yyyyMMdd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) + "' and '" + toDate_.ToString("yyyyMMdd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) + "') " _
                        + " and (tien <> 0 or tien_nt <> 0)"
        End If

        ' The left join keeps rows with no customer match, with ten_kh null.
        sQuery = "select b.*,tblDM_KH.ten_kh from (" + sQuery + ") as b left outer join tblDM_KH on b.ma_kh = tblDM_KH.ma_kh "

        ' Only the highest ID per RecID is joined, so each row picks up at most one PH1300 record
        ' and is not duplicated.
        sQuery = " select g.*, h.mau_so,h.so_serial,h.so_hd,ngay_hd," _
            + "h.tien_dt,h.tien tien_vat" _
            + ",h.KyHieuMauHoaDon" _
            + " from (" + sQuery + ") as g" _
            + " left outer join (select * from PH1300 where ID in (SELECT max(ID) FROM [dbo].[PH1300] group by RecID )) h" _
            + " on g.recid = h.recid"


        ' Sorted by date, then document type descending, then document number.
        sQuery = "select top 100 percent z.* from (" + sQuery + ") z order by z.ngay_ct,z.ma_ct desc,z.so_ct"
        If Not emptyMa_tk Then
            ' This branch passes Nothing as the from-date, while the empty-account branch passes
            ' Fromdate_. The date range is filtered in sQuery either way.
            GenTH00String = GenTH00(toDate_, madvcs_, ma_km_, ma_vv_, ma_kh_, ma_nhom_kh_, ma_tk_, "", _
                                    ma_nt, Nothing, False, ReleaseFilter, ma_bo_phan, OtherFilter)
        Else
            GenTH00String = GenTH00(toDate_, madvcs_, ma_km_, ma_vv_, ma_kh_, ma_nhom_kh_, ma_tk_, "", _
                                    ma_nt, Fromdate_, False, ReleaseFilter, ma_bo_phan, OtherFilter)
        End If

        ' The returned script runs the GenTH00 text first so that #MELREMEX_VIEW_TH00 exists
        ' before the select that reads it. Keep this order.
        Return GenTH00String + sQuery

    End Function

End Class
