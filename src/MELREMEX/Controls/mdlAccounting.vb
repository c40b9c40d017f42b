Imports MELREMEX.Coms

Namespace Controls
    ''' <summary>
    ''' The T-SQL the accounting reports start from. GenTH00 copies the postings, GenTH15 the
    ''' stock lines, into the temp tables #MELREMEX_VIEW_TH00 and #MELREMEX_VIEW_TH15; their text
    ''' ends inside the WHERE clause so callers can append " and (...)". The balance queries read
    ''' those temp tables. A filter value is a code, or a ready " and (...)" fragment.
    ''' </summary>
    Public Module mdlAccounting
        Private Function SqlDate(ByVal d As Date) As String
            Return "'" & d.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "'"
        End Function

        Private Function Cond(ByVal field As String, ByVal value As String) As String
            If String.IsNullOrEmpty(value) OrElse value.Trim() = "" Then Return ""
            Dim t As String = value.TrimStart().ToLowerInvariant()
            If t.StartsWith("and ") OrElse t.StartsWith("and(") Then Return " " & value
            Return " and (" & field & " = N'" & value.Trim().Replace("'", "''") & "')"
        End Function

        Private Function GroupCond(ByVal field As String, ByVal group As String) As String
            If String.IsNullOrEmpty(group) OrElse group.Trim() = "" Then Return ""
            Return " and (" & field & " in (select ma_so from tblDM_NHOM_CHI_TIET where ma_nhom = N'" & group.Trim().Replace("'", "''") & "'))"
        End Function

        Private Function LikeCond(ByVal field As String, ByVal prefix As String) As String
            If String.IsNullOrEmpty(prefix) OrElse prefix.Trim() = "" Then Return ""
            Return " and (" & field & " like N'" & prefix.Trim().Replace("'", "''") & "%')"
        End Function

        Private Function DateRange(ByVal toDate As Date, ByVal fromDate As Date) As String
            Return "(ngay_ct <= " & SqlDate(toDate) & ")" & If(fromDate > Date.MinValue, " and (ngay_ct >= " & SqlDate(fromDate) & ")", "")
        End Function

        ''' <summary>
        ''' Postings up to toDate (from fromDate when given) into #MELREMEX_VIEW_TH00; with
        ''' OneRowPerVoucher only the voucher columns, once per voucher.
        ''' </summary>
        Public Function GenTH00(ByVal toDate As Date, ByVal madvcs As String, Optional ByVal ma_km As String = "", Optional ByVal ma_vv As String = "", Optional ByVal ma_kh As String = "", Optional ByVal ma_nhom_kh As String = "", Optional ByVal ma_tk As String = "", Optional ByVal ma_ct As String = "", Optional ByVal ma_nt As String = "", Optional ByVal fromDate As Date = Nothing, Optional ByVal OneRowPerVoucher As Boolean = False, Optional ByVal ReleaseFilter As String = "", Optional ByVal ma_bo_phan As String = "", Optional ByVal OtherFilter As String = "") As String
            Dim tk As String = ""
            If Not String.IsNullOrEmpty(ma_tk) AndAlso ma_tk.Trim() <> "" Then
                Dim v As String = ma_tk.Trim().Replace("'", "''")
                tk = " and ((tk_no like N'" & v & "%') or (tk_co like N'" & v & "%'))"
            End If
            Return " select " & If(OneRowPerVoucher, "distinct RecID, ngay_ct, ma_ct, so_ct, ma_nt, ty_gia, nguoi_tt, madvcs, Release", "*") &
                " into #MELREMEX_VIEW_TH00 from MELREMEX_VIEW_TH00 where " & DateRange(toDate, fromDate) &
                Cond("madvcs", madvcs) & Cond("ma_km", ma_km) & Cond("ma_vv", ma_vv) & Cond("ma_kh", ma_kh) &
                GroupCond("ma_kh", ma_nhom_kh) & tk & Cond("ma_ct", ma_ct) & Cond("ma_nt", ma_nt) &
                Cond("ma_bo_phan", ma_bo_phan) & ReleaseFilter & OtherFilter
        End Function

        ''' <summary>Stock lines up to toDate (from fromDate when given) into #MELREMEX_VIEW_TH15.</summary>
        Public Function GenTH15(ByVal toDate As Date, ByVal madvcs As String, ByVal ma_kh As String, ByVal ma_nhom_kh As String, ByVal ma_kho As String, ByVal ma_nhom_kho As String, ByVal ma_vt As String, ByVal ma_nhom_vt As String, ByVal tk_no As String, ByVal tk_co As String, ByVal fromDate As Date, ByVal ma_km As String, ByVal ma_vv As String, ByVal OtherFilter1 As String, ByVal OtherFilter2 As String, ByVal ReleaseFilter As String, ByVal LoHangCode As String) As String
            Return " select * into #MELREMEX_VIEW_TH15 from MELREMEX_VIEW_TH_1500 where " & DateRange(toDate, fromDate) &
                Cond("madvcs", madvcs) & Cond("ma_kh", ma_kh) & GroupCond("ma_kh", ma_nhom_kh) &
                Cond("ma_kho", ma_kho) & GroupCond("ma_kho", ma_nhom_kho) & Cond("ma_vt", ma_vt) & GroupCond("ma_vt", ma_nhom_vt) &
                LikeCond("tk_no", tk_no) & LikeCond("tk_co", tk_co) & Cond("ma_km", ma_km) & Cond("ma_vv", ma_vv) &
                Cond("LoHang_ID", LoHangCode) & OtherFilter1 & OtherFilter2 & ReleaseFilter
        End Function

        ''' <summary>Signed movements on the accounts (ma_tk, or all) before d: debit +, credit -.</summary>
        Private Function Movements(ByVal d As Date, ByVal ma_tk As String, ByVal ReleaseFilter As String) As String
            Dim w As String = " from #MELREMEX_VIEW_TH00 where (ngay_ct < " & SqlDate(d) & ")" & ReleaseFilter
            Return "select tk_no as ma_tk, ma_kh, tien as du, tien_nt as du_nt" & w & LikeCond("tk_no", ma_tk) &
                " union all select tk_co as ma_tk, ma_kh, -tien as du, -tien_nt as du_nt" & w & LikeCond("tk_co", ma_tk)
        End Function

        ''' <summary>Net balances of Movements, split into debit and credit columns, per keys.</summary>
        Private Function Balances(ByVal movements As String, ByVal keys As String) As String
            Return "select " & If(keys = "", "", keys & ", ") &
                "case when sum(du) > 0 then sum(du) else 0 end as du_no_dau, case when sum(du) < 0 then -sum(du) else 0 end as du_co_dau, " &
                "case when sum(du_nt) > 0 then sum(du_nt) else 0 end as du_no_dau_nt, case when sum(du_nt) < 0 then -sum(du_nt) else 0 end as du_co_dau_nt" &
                " from (" & movements & ") as m" & If(keys = "", "", " group by " & keys)
        End Function

        ''' <summary>Opening balance of ma_tk before d (one row, or one per sub-account: ma_tk).</summary>
        Public Function SoDuDK_TK(ByVal d As Date, ByVal ma_tk As String, ByVal ReleaseFilter As String, ByVal perSubAccount As Boolean) As String
            Return Balances(Movements(d, ma_tk, ReleaseFilter), If(perSubAccount, "ma_tk", ""))
        End Function

        ''' <summary>Opening balance of ma_tk before d per customer (ma_kh).</summary>
        Public Function SoDuDK_TK_nKH(ByVal d As Date, ByVal ma_tk As String, ByVal ReleaseFilter As String) As String
            Return Balances(Movements(d, ma_tk, ReleaseFilter), "ma_kh")
        End Function

        ''' <summary>Opening balances before d per account and customer (ma_tk, ma_kh).</summary>
        Public Function SoDuDK_nTK_nKH(ByVal d As Date, ByVal ReleaseFilter As String) As String
            Return Balances(Movements(d, "", ReleaseFilter), "ma_tk, ma_kh")
        End Function

        ''' <summary>
        ''' Stock on hand at toDate from #MELREMEX_VIEW_TH15 per item and warehouse (per item only,
        ''' ma_kho = '', unless perKho): ma_vt, ma_kho, ton_dau, du_dau, du_dau_nt.
        ''' </summary>
        Public Function tonkho_nVT_nKHO(ByVal toDate As Date, ByVal madvcsFilter As String, ByVal ma_vt As String, ByVal nhom_vt As String, ByVal ma_kho As String, ByVal nhom_kho As String, ByVal tk_no As String, ByVal tk_co As String, ByVal perKho As Boolean, ByVal ReleaseFilter As String, ByVal b As Boolean) As String
            Dim kho As String = If(perKho, "ma_kho", "''")
            Return "select ma_vt, " & kho & " as ma_kho, sum(luong_nhap - luong_xuat) as ton_dau, sum(tien_nhap - tien_xuat) as du_dau, sum(tien_nhap_nt - tien_xuat_nt) as du_dau_nt" &
                " from #MELREMEX_VIEW_TH15 where (ngay_ct <= " & SqlDate(toDate) & ")" & madvcsFilter &
                Cond("ma_vt", ma_vt) & GroupCond("ma_vt", nhom_vt) & Cond("ma_kho", ma_kho) & GroupCond("ma_kho", nhom_kho) &
                LikeCond("tk_no", tk_no) & LikeCond("tk_co", tk_co) & ReleaseFilter &
                " group by ma_vt" & If(perKho, ", ma_kho", "")
        End Function
    End Module
End Namespace
