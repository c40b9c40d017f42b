' Replaces a unit's vouchers in a date range with opening-balance vouchers dated on a chosen
' balance date. On confirmation it reads closing balances per account, and per account and
' customer, and posts each one against a single offset account as lines of one new general
' voucher. It then builds one stock receipt from item quantities and values. Older vouchers in the
' range are flagged with Del = 1 instead of being removed. Every statement is queued in a list and
' passed to a single sqlClientQuery call.
Imports MELREMEX.Coms
Imports MELREMEX.Controls
Public Class frmXoaDuLieu_ChuyenThanhSoDuDau

    Private Sub BtnOK_Cancel1_btnOKClick() Handles BtnOK_Cancel1.btnOKClick
        Try
            ' Both code fields are checked before the confirmation is shown, because the SQL below
            ' depends on them.
            madvcs.ValidText(True)
            ma_tk.ValidText(True)

            If Msg("common%XoaDuLieuChuyenThanhSoDuDau", "Bạn có đồng ý xóa dữ liệu từ ngày {0} đến ngày {1} và chuyển nó thành số dư đầu kỳ của ngày {2} không ?", MsgBoxStyle.YesNo, "", Nothing, New String() {GetFormatedDate(tu_ngay.Value, Date_Type.DateOnly), GetFormatedDate(den_ngay.Value, Date_Type.DateOnly), GetFormatedDate(ngay_so_du.Value, Date_Type.DateOnly)}) = MsgBoxResult.Yes Then

                ' The new vouchers use the first currency flagged is_nguyen_te, and their exchange
                ' rate is written as a literal 1.
                Dim nt_mac_dinh As String = CString(sqlClientExecScalar("(Select top 1 ma_nt from tbldm_nt where (is_nguyen_te = 1))", True), False)
                Dim table As DataTable = frmTH_Bang_can_doi_tk.Dttbl_Bang_can_doi_ps_tk(tu_ngay.Value, den_ngay.Value, madvcs.NText, "", "", "", "", "", True, "", "", True)
                Dim queries As New List(Of String)
                ' The RecID is generated here so detail lines and the later delete filter can
                ' reference it before the header row exists.
                Dim recid_phieu_ketchuyen_dudauky As Long = RndID()
                ' Single quotes are doubled because these values are concatenated into SQL string
                ' literals.
                Dim madvcs_sql As String = Replace(madvcs.NText, "'", "''")
                Dim ma_tk_sql As String = Replace(ma_tk.NText, "'", "''")
                Dim nguoi_tao_sql As String = Replace(GlobalParams.UN(True), "'", "''")
                queries.Add("INSERT INTO [dbo].[PH1100]([Del],[madvcs],[RecID],[ma_ct],[ngay_ct],[ngay_ht],[so_ct],[dien_giai],[ma_nt],[ty_gia],[info],[is_local],[Release]) VALUES (0,'" & madvcs_sql & "'," & recid_phieu_ketchuyen_dudauky & ",'PKT','" & ngay_so_du.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "','" & ngay_so_du.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "','PKT_SODUDAUKY',N'Tạo số dư đầu kỳ tự động',N'" & nt_mac_dinh & "',1,N'Tạo tự động số dư đầu kỳ. Ngày tạo: ' + CAST(GETDATE() AS NVARCHAR) + N'. Bởi: " & nguoi_tao_sql & "', 1,1)")
                ' Placeholders: {0} is the debit account, {1} the credit account, {2} the amount
                ' and {3} the customer code (empty for non-customer lines).
                Dim format As String = "INSERT INTO [dbo].[PH1101]([RecID],[tk_no],[tk_co],[tien],[ma_kh]) VALUES (" & recid_phieu_ketchuyen_dudauky & ",N'{0}', N'{1}',{2},N'{3}')"
                ' Only posting accounts (hach_toan=1) that are not customer-detailed (tk_cn=0) are
                ' used, and the offset account is excluded. For example, account 111 with
                ' du_no_cuoi 5000 becomes a line debiting 111 and crediting ma_tk for 5000.
                Dim view As New DataView(table, "(hach_toan=1) and (tk_cn=0) and (ma_tk <> '" & ma_tk_sql & "') and (du_no_cuoi <>0)", "", DataViewRowState.CurrentRows)
                For Each drv As DataRowView In view
                    queries.Add(String.Format(format, Replace(CString(drv("ma_tk"), True), "'", "''"), ma_tk_sql, CDouble(drv("du_no_cuoi"), 0), ""))
                Next
                ' Credit balances are mirrored: the offset account is debited and the listed
                ' account is credited.
                view = New DataView(table, "(hach_toan=1) and (tk_cn=0) and (ma_tk <> '" & ma_tk_sql & "') and (du_co_cuoi <>0)", "", DataViewRowState.CurrentRows)
                For Each drv As DataRowView In view
                    queries.Add(String.Format(format, ma_tk_sql, Replace(CString(drv("ma_tk"), True), "'", "''"), CDouble(drv("du_co_cuoi"), 0), ""))
                Next

                ' Customer-detailed balances come from a separate query. Only rows with a customer
                ' code are kept, so each of these lines carries ma_kh.
                Dim query As String = frmTH_Can_doi_ps_cong_no_nhieu_tk.Bang_can_doi_ps_cong_no_nhieu_tk(tu_ngay.Value, den_ngay.Value, madvcs.NText, "", "", "", "", "", "", "")
                table = sqlClientQueryDttbl(query, True)
                view = New DataView(table, "(ma_tk <> '" & ma_tk_sql & "') and (du_no_cuoi <>0) and (ma_kh <>'')", "", DataViewRowState.CurrentRows)
                For Each drv As DataRowView In view
                    queries.Add(String.Format(format, Replace(CString(drv("ma_tk"), True), "'", "''"), ma_tk_sql, CDouble(drv("du_no_cuoi"), 0), Replace(CString(drv("ma_kh"), True), "'", "''")))
                Next
                view = New DataView(table, "(ma_tk <> '" & ma_tk_sql & "') and (du_co_cuoi <>0) and (ma_kh <>'')", "", DataViewRowState.CurrentRows)
                For Each drv As DataRowView In view
                    queries.Add(String.Format(format, ma_tk_sql, Replace(CString(drv("ma_tk"), True), "'", "''"), CDouble(drv("du_co_cuoi"), 0), Replace(CString(drv("ma_kh"), True), "'", "''")))
                Next
                ' Soft-deletes the unit's other vouchers in the range. Excluding the new RecID
                ' keeps the opening voucher even when ngay_so_du falls inside the range.
                queries.Add("UPDATE [dbo].[PH1100] SET [Del] = 1 WHERE  (del=0) and (recid<>" & recid_phieu_ketchuyen_dudauky & ") and (madvcs=N'" & madvcs_sql & "') and (ngay_ct between '" & tu_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' and '" & den_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "')")

                ' The generated script fills the temporary table that the appended stock query
                ' reads, and the trailing drop removes it in the same command.
                Dim th15 As String = GenTH15(den_ngay.Value, madvcs.NText, "", "", "", "", "", "", "", "", Date.MinValue, "", "", "", "", "", "") & tonkho_nVT_nKHO(den_ngay.Value, madvcs.sQueryFilterMadvcs(False, " and ", ""), "", "", "", "", "", "", True, "", True) & " drop table #MELREMEX_VIEW_TH15 "
                table = sqlClientQueryDttbl(th15, True)
                Dim recid_phieu_ketchuyen_tonkho_dudauky As Long = RndID()
                queries.Add("INSERT INTO [dbo].[PH1500] ([madvcs],[RecID],[ma_ct],[ngay_ct],[so_ct],[dien_giai],[ma_nt],[ty_gia],[info],[is_local],[Release]) VALUES (N'" & madvcs_sql & "'," & recid_phieu_ketchuyen_tonkho_dudauky & ",'PNKTP','" & ngay_so_du.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "','PNK_SODUDAUKY',N'Tạo số tồn kho đầu kỳ tự động',N'" & nt_mac_dinh & "',1,N'Tạo tự động số tồn kho đầu kỳ. Ngày tạo: ' + CAST(GETDATE() AS NVARCHAR) + N'. Bởi: " & nguoi_tao_sql & "', 1,1)")
                format = "INSERT INTO [dbo].[PH1501] ([RecID],[ma_vt],[ma_kho],[so_luong],[gia],[tien]) VALUES (" & recid_phieu_ketchuyen_tonkho_dudauky & ",N'{0}',N'{1}',{2},{3},{4})"
                ' Each line's unit price is du_dau / ton_dau; for example, a value of 1200 over 10
                ' units gives 120. The ton_dau<>0 filter keeps this division from running on zero.
                view = New DataView(table, "(ma_vt <> '') and (ton_dau<>0)", "", DataViewRowState.CurrentRows)
                For Each drv As DataRowView In view
                    queries.Add(String.Format(format, Replace(CString(drv("ma_vt"), True), "'", "''"), Replace(CString(drv("ma_kho"), True), "'", "''"), CDouble(drv("ton_dau"), 0), CDouble(drv("du_dau"), 0) / CDouble(drv("ton_dau"), 0), CDouble(drv("du_dau"), 0)))
                Next
                ' Same soft delete as for PH1100, applied to stock vouchers, with the new receipt
                ' spared.
                queries.Add("UPDATE [dbo].[PH1500] SET [Del] = 1 WHERE (del=0) and (recid<>" & recid_phieu_ketchuyen_tonkho_dudauky & ") and (madvcs=N'" & madvcs_sql & "') and (ngay_ct between '" & tu_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' and '" & den_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "')")

                ' The completion message is shown only when the batch call returns True.
                If sqlClientQuery(queries, True, False, True) Then
                    Msg("common%XoaDuLieuChuyenThanhSoDuDauFinished", "Đã hoàn thành xóa dữ liệu và chuyển sang số dư đầu kỳ. Chứng từ gốc sẽ không bị xóa hoàn toàn mà chỉ được chuyển vào RecycleBin. Người quản lý có thể truy nhập vào RecycleBin để xóa hẳn khỏi hệ thống", MsgBoxStyle.Information, "", Nothing, Nothing)
                End If

            End If
        Catch ex As Exception
            LogDefect(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Default of the balance date is set only on the first end-date change; later edits keep
    ''' whatever the user chose.
    ''' </summary>
    Dim first As Boolean = True
    Private Sub den_ngay_ValueChanged() Handles den_ngay.ValueChanged
        If first Then
            ngay_so_du.Value = To_End_OfYear(den_ngay.Value)
            first = False
        End If
    End Sub
End Class
