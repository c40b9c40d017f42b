Imports MELREMEX.Controls
Imports MELREMEX.Coms

Public Class frmTH_Bao_cao_ton_kho

    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try
            Dim sTKConstraint As String = ""
            ' When the latest-receipt-price option is on, the same ma_ct<>'PXDC' exclusion used by
            ' the price lookup below is appended to the Release filter argument, so the stock
            ' query and the price query skip the same rows.
            If ChkLayGiaNhapGanNhat.Checked Then
                sTKConstraint = " and ma_ct<>'PXDC' "
            End If
            Dim sRpt As New MELREMEX.erp.Reports.frmReport

            Dim GenCmd As String = tonkho_nVT_nKHO(den_ngay.Value, madvcs.sQueryFilterMadvcs(False, " and ", ""), ma_vt.NText, nhom_vat_tu.NText, ma_kho.NText, _
                                                     nhom_kho.NText, tk_no.NText, tk_co.NText, chkNhom_theo_tung_kho.Checked, _
                                                     Release.Value & sTKConstraint, True)

            If ChkLayGiaNhapGanNhat.Checked Then

                ' For each ma_vt, take the largest ngay_ct and the largest ID_Ex separately among
                ' rows with luong_nhap>0 up to den_ngay, then read gia from the PH1501 row whose
                ' ID equals that ID_EX.
                Dim sqLay_gia_nhap_gan_nhat As String = String.Format("select a.ma_vt,b.gia " & _
                                               " from (Select ma_vt, max(ngay_ct) ngay_ct, max(ID_Ex) ID_EX from [dbo].[MELREMEX_VIEW_TH_1500] " & _
                                                     " where ma_ct<>'PXDC' and luong_nhap>0 and ngay_ct <='{0}' group by ma_vt )" & _
                                                  " a inner join PH1501 b on a.ID_EX=b.ID ", Format(den_ngay.Value, FormatStringClass.sFormatDate))
                GenCmd = String.Format("select top 100 percent gg.* from ({0}) as gg ", GenCmd)
                ' The left outer join keeps items with no qualifying receipt; their
                ' gia_nhap_gan_nhat is null.
                GenCmd = String.Format("select x.*, y.gia gia_nhap_gan_nhat from ({0}) as x left outer join ({1}) y on x.ma_vt=y.ma_vt ", GenCmd, sqLay_gia_nhap_gan_nhat)
            End If

            ' GenTH15's SQL comes first and the batch ends by dropping #MELREMEX_VIEW_TH15, so the
            ' stock query runs between them.
            sRpt.SetSQLQuery(GenTH15(den_ngay.Value, madvcs.NText, ma_kh.NText, _
                                            NHOM_KH.NText, ma_kho.NText, nhom_kho.NText, _
                                            ma_vt.NText, nhom_vat_tu.NText, tk_no.NText, _
                                            tk_co.NText, Date.MinValue, "", "", "", "", Release.Value, _
                                            LoHang_ID.NText) & GenCmd & " drop table #MELREMEX_VIEW_TH15 ", "", -1)
            sRpt.InitParamsControl(Me)
            sRpt.addParam("ReleaseInt") = Release.ValueInt
            sRpt.addParam("ReleaseText") = Release.ValueText
            sRpt.Show(Me.Name, MELREMEX.erp.Reports.CaculateRpt.Report_ProcessStyle.None, False)
        Catch ex As Exception

            ' On any exception nothing is shown and the error is only logged.
            Subs.LogDefect(ex, "")
        End Try
    End Sub
End Class
