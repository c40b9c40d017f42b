Imports MELREMEX.Coms

Public Class frmTH_Can_doi_ps_cong_no_nhieu_tk
    ''' <summary>
    ''' Builds per-customer, per-account debit and credit totals for the period from
    ''' #MELREMEX_VIEW_TH00, which the caller's script must already have created.
    ''' </summary>
    Private Shared Function CreateQ(ByVal Fromdate_ As DateTime, ByVal toDate_ As DateTime) As String
        Dim Q As String

        Q = "select ma_kh, tk_no,tk_co,tien,tien_nt from #MELREMEX_VIEW_TH00 where  " & _
        "(ngay_ct between '" & _
        Fromdate_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' and '" & _
        toDate_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "')"

        Q = "select ma_kh, tk_no, tk_co, sum(tien) as tien, sum(tien_nt) as tien_nt from (" & Q & ") as b group by ma_kh, tk_no, tk_co"

        ' Each posting counts twice: as a debit to tk_no and a credit to tk_co. A row (K, A, B,
        ' 100) yields (K, A, ps_no 100) and (K, B, ps_co 100).
        Q = " select ma_kh, tk_no as ma_tk, tien as ps_no, tien_nt as ps_no_nt,0 as ps_co, 0 as ps_co_nt from (" & Q & _
            ") as b union all select ma_kh, tk_co as ma_tk, 0 as ps_no, 0 as ps_no_nt, tien as ps_co, tien_nt as ps_co_nt from (" & Q & _
            ") as c "

        ' Regroups so an account that is both debited and credited for one customer ends up on a
        ' single row.
        Q = " select ma_kh, ma_tk, sum(ps_no) as ps_no, sum(ps_co) as ps_co, sum(ps_no_nt) as ps_no_nt, sum(ps_co_nt) as ps_co_nt from (" & Q & ") as d group by ma_kh,ma_tk"

        Return Q
    End Function
    Public Shared Function Bang_can_doi_ps_cong_no_nhieu_tk( _
                            ByVal Fromdate_ As DateTime, ByVal toDate_ As DateTime, _
                            ByVal madvcs_ As String, _
                            ByVal ma_km_ As String, _
                            ByVal ma_vv_ As String, ByVal ma_kh_ As String, ByVal ma_tk_ As String, ByVal ma_nhom_kh_ As String, _
                            ByVal ReleaseFilter As String, ByVal ma_nt_ As String) As String

        Dim Q, S As String

        '+ Tạo bảng theo yêu cầu tìm kiếm giao dịch làm nguồn dữ liệu
        '(chứ chưa gộp tính số dư, vì còn phải gộp với bảng so dư đầu kỳ)
        '  Sẽ xử lý gộp tính số dư sau khi gộp với bảng sdđk ở caption 2 dưới đây

        '  - Lấy dư đầu & tính tổng phát sinh các giao dịch để tạo ra số dư đầu cuối
        Q = "select  f.ma_kh, f.ma_tk,0.00 as du_no_dau, 0.00 as du_co_dau, 0.00 as du_no_dau_nt, 0.00 as du_co_dau_nt,f.ps_no,f.ps_co,f.ps_no_nt,f.ps_co_nt from(" & CreateQ(Fromdate_, toDate_) & ") as f "

        '+ Tạo bảng số dư đầu kỳ của tài khoản và gộp với bảng giao dịch ở trên (toàn là các tk chi tiết - báo cáo công nợ)
        ' để tính toán số dư mới
        Q = Q & " union all select  g.ma_kh, g.ma_tk,g.du_no_dau,g.du_co_dau,g.du_no_dau_nt,g.du_co_dau_nt,0.00 as ps_no,0.00 as ps_co,0.00 as ps_no_nt,0.00 as ps_co_nt from(" & _
            MELREMEX.Controls.mdlAccounting.SoDuDK_nTK_nKH(Fromdate_, ReleaseFilter) & ") as g"

        '+ Tính toán gộp tiếp tất cả các số dư và so sánh gộp với xử lý giống thẻ kho
        Q = "select ma_kh,ma_tk, sum(du_no_dau) as du_no_dau,sum(du_co_dau) as du_co_dau, sum(du_no_dau_nt) as du_no_dau_nt,sum(du_co_dau_nt) as du_co_dau_nt,sum(ps_no) as ps_no, sum(ps_co) as ps_co,sum(ps_no_nt) as ps_no_nt, sum(ps_co_nt) as ps_co_nt,sum(du_no_dau+ps_no-du_co_dau-ps_co) as du_cuoi,sum(du_no_dau_nt+ps_no_nt-du_co_dau_nt-ps_co_nt) as du_cuoi_nt from (" & _
            Q & ") as gg group by ma_kh,ma_tk"

        ' Splits the signed closing balance into debit and credit sides. For example, du_cuoi =
        ' -50 gives du_no_cuoi 0 and du_co_cuoi 50.
        Q = "select h.*,case when du_cuoi>=0 then du_cuoi else 0.00 end as du_no_cuoi,case when du_cuoi<0 then -du_cuoi else 0.00 end as du_co_cuoi,case when du_cuoi_nt>=0 then du_cuoi_nt else 0.00 end as du_no_cuoi_nt,case when du_cuoi_nt<0 then -du_cuoi_nt else 0.00 end as du_co_cuoi_nt from (" & Q & ") as h "

        'tbldm_kh
        Q = "select i.*,tbldm_kh.ten_kh from (" & Q & ") as i inner join tbldm_kh on i.ma_kh = tbldm_kh.ma_kh"

        'tbldm_tk
        Q = "select j.*, tbldm_tk.ten_tk, tbldm_tk.bac_tk, tbldm_tk.tk_me from (" & Q & _
        ") as j,tbldm_tk where (j.ma_tk = tbldm_tk.ma_tk) and (tbldm_tk.hach_toan = 1) and (tbldm_tk.tk_cn = 1)  order by j.ma_tk,j.ma_kh"
        '******************************************************************

        'Bảng Thống kê 00 tổng hợp
        S = MELREMEX.Controls.mdlAccounting.GenTH00(toDate_, madvcs_, ma_km_, ma_vv_, ma_kh_, ma_nhom_kh_, ma_tk_, "", ma_nt_, Date.MinValue, False, ReleaseFilter, "", "")

        ' Q and the final drop read #MELREMEX_VIEW_TH00, so S's script has to come first in the
        ' same batch.
        Bang_can_doi_ps_cong_no_nhieu_tk = S & Q & _
                                " drop table #MELREMEX_VIEW_TH00 "
    End Function

#Region "Xử lý sự kiện & Lọc xem chi tiết"
    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick

        Try
            lst.refreshLst(Bang_can_doi_ps_cong_no_nhieu_tk(tu_ngay.Value, den_ngay.Value, madvcs.NText, ma_km.NText, ma_vv.NText, ma_kh.NText, ma_tk.NText, nhom_khach_hang.NText, Release.Value, ma_nt.NText), "", Nothing)

            ' The form only moves to the results tab when the refresh succeeds. On an error it
            ' stays on the parameter tab.
            tbc.SelectedIndex = 1

        Catch ex As Exception
            Subs.LogDefect(ex, "")
        End Try

    End Sub
    Private Sub tbc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbc.SelectedIndexChanged
        ' Index 2 is the detail tab. Its contents are rebuilt from the focused summary row each
        ' time it is selected. With no row focused, the previous detail stays.
        If tbc.SelectedIndex = 2 Then
            If lst.DatarowFocused(True) IsNot Nothing Then
                DetailsMa_KH(funcs.CString(lst.DatarowFocused(True)("ma_kh"), True), funcs.CString(lst.DatarowFocused(True)("ma_tk"), True))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds its own temp table, filtered by this row's customer and account instead of the lookup
    ''' fields.
    ''' </summary>
    Private Sub DetailsMa_KH(ByVal ma_kh_ As String, ByVal ma_tk_ As String)
        Try

            Dim S As String = ""
            '************************************************************

            ' Cac truong thêm tên tài khoản nợ & có
            ' Them vào theo yêu cầu
            S = "select e.*, tbldm_tk.ten_tk as ten_tk_no from #MELREMEX_VIEW_TH00 e inner join tbldm_tk on e.tk_no = tbldm_tk.ma_tk"
            ' Inner joins drop any transaction whose tk_no, tk_co or ma_kh has no catalog entry.
            S = "select ee.*, tbldm_tk.ten_tk as ten_tk_co from (" & S & ") as ee inner join tbldm_tk on ee.tk_co = tbldm_tk.ma_tk"
            S = "select f.*, tbldm_kh.ten_kh from (" & S & ") as f inner join tbldm_kh on f.ma_kh = tbldm_kh.ma_kh"
            S = "select g.* from (" & S & ") as g order by ngay_ct, so_ct"

            '************************************************************
            ' Truy vấn cuối cùng & xuất ra
            lstMa_kh_Ma_tk.refreshLst( _
                         MELREMEX.Controls.mdlAccounting.GenTH00(den_ngay.Value, madvcs.NText, ma_km.NText, ma_vv.NText, _
                         ma_kh_, nhom_khach_hang.NText, ma_tk_, _
                        "", "", tu_ngay.Value, False, Release.Value, "", "") & _
                        S & _
                        " drop table #MELREMEX_VIEW_TH00", "", Nothing)

        Catch ex As Exception
            Subs.LogDefect(ex, "")
        End Try

    End Sub
    Private Sub lst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lst.KeyDown
        Try
            If e.KeyCode = Keys.F7 Then
                Dim frp As New MELREMEX.erp.Reports.frmReport
                frp.AddTable(lst.DataSource)
                frp.InitParamsControl(TabPage1)

                frp.set_addParam("ReleaseInt", Release.ValueInt)
                frp.set_addParam("ReleaseText", Release.ValueText)
                frp.Show(Name)

            ElseIf e.KeyCode = Keys.Return Then
                ' Selecting the tab fires tbc_SelectedIndexChanged, which loads the focused row's
                ' detail.
                tbc.SelectedIndex = 2
            End If
        Catch ex As Exception
            Subs.LogDefect(ex, "")
        End Try
    End Sub
#End Region

End Class
