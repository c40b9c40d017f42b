Option Compare Text
Imports MELREMEX.Controls
Imports MELREMEX.Coms
Imports System.Data.SqlClient
Imports MELREMEX.erp.Reports
''' <summary>
''' The form builds a per-account trial balance for a date range: opening balance, debits, credits
''' and closing balance, with parent accounts rolled up. Tab 2 splits the focused account by contra
''' account, and tab 3 lists the matching vouchers. F7 hands the result, plus a stock-by-account
''' table, to a report designer.
''' </summary>
Public Class frmTH_Bang_can_doi_tk

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' These are stock movement rows per warehouse and account. The OK button fills them and F7
    ''' passes them to the report. The field stays Nothing until OK has run.
    ''' </summary>
    Private dtbNXTTheoTaiKhoanVatTu As DataTable
    Private Sub frmTH_Bang_can_doi_tk_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Rows whose hach_toan is 0 or whose bac_tk is 1 get the "FCBlue|B-" display format.
        lst.htbItemFormat.Add("(hach_toan = 0) or (bac_tk=1)", "FCBlue|B-")
    End Sub

#Region "Create Query"
    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try
            ' cong_don_tk_me is True, so parent accounts get rolled-up rows.
            ' IncludeTaiKhoanNgoaiBang is False, which adds the tk_nb = 0 filter.
            Dim dtbBangCanDoiTaiKhoan As DataTable = Dttbl_Bang_can_doi_ps_tk(tu_ngay.Value, den_ngay.Value, madvcs.NText, ma_km.NText, ma_vv.NText, ma_kh.NText, nhom_khach_hang.NText, ma_tk.NText, True, Release.Value, ma_nt.NText, False)
            lst.refreshLst("", "", dtbBangCanDoiTaiKhoan)
            tbc.SelectedIndex = 1
            ' The stock query text is frmTH_Nhap_xuat_ton.init followed by initTheoTaiKhoan. The
            ' loop below relies on the result having the columns tk_me, ma_kho, ten_kho, ma_tk,
            ' ten_tk, RawData, du_dau, tien_nhap, tien_xuat and du_cuoi.
            Dim strSql As String = frmTH_Nhap_xuat_ton.init(tu_ngay.Value, den_ngay.Value, madvcs.NText, ma_kh.NText, nhom_khach_hang.NText, "", "", ma_kho.NText, "", "", "", Release.Value, ma_km.NText, ma_vv.NText, "", True)
            dtbNXTTheoTaiKhoanVatTu = sqlAdapter.sqlClientQueryDttbl(strSql & " " & frmTH_Nhap_xuat_ton.initTheoTaiKhoan(tu_ngay.Value, den_ngay.Value, True), True)
            dtbNXTTheoTaiKhoanVatTu.TableName = "NXT_TheoTaiKhoanVatTu"
            Dim dtbDMTK As DataTable = sqlAdapter.sqlClientQueryDttbl("select ma_tk, tk_me, ten_tk from tblDM_TK", True)
            ' The loop enumerates a copy, so rows added to the original table inside the loop
            ' cannot disturb the enumeration.
            For Each r As DataRow In dtbNXTTheoTaiKhoanVatTu.Copy().Rows
                Dim tk_me As String = CString(r("tk_me"), False)
                Dim ma_kho As String = CString(r("ma_kho"), False)
                ' Rows whose tk_me is not an account in tblDM_TK are skipped, and they get no
                ' parent row.
                Dim dv_tk As New DataView(dtbDMTK, "ma_tk='" & CString(tk_me, True) & "'", "", DataViewRowState.CurrentRows)
                If dv_tk.Count > 0 Then
                    ' An existing row for the same warehouse and parent account is reused. Only a
                    ' newly created row gets its totals computed here.
                    Dim dv As New DataView(dtbNXTTheoTaiKhoanVatTu, "ma_kho='" & CString(ma_kho, True) & "' and ma_tk='" & CString(tk_me, True) & "'", "", DataViewRowState.CurrentRows)
                    Dim rw As DataRow
                    If dv.Count > 0 Then
                        rw = dv(0).Row
                    Else
                        rw = dtbNXTTheoTaiKhoanVatTu.NewRow
                        rw("RawData") = 0
                        rw("ma_kho") = ma_kho
                        rw("ten_kho") = r("ten_kho")
                        rw("ma_tk") = dv_tk(0)("ma_tk")
                        rw("ten_tk") = dv_tk(0)("ten_tk")
                        rw("tk_me") = dv_tk(0)("tk_me")

                        ' The parent's figure is the sum over all rows in the same warehouse whose
                        ' tk_me is this parent. For example, children 1521 (du_dau 100) and 1522
                        ' (du_dau 50) under 152 give 150.
                        rw("du_dau") = dtbNXTTheoTaiKhoanVatTu.Compute("sum(du_dau)", "ma_kho='" & CString(ma_kho, True) & "' and tk_me='" & CString(tk_me, True) & "'")
                        rw("tien_nhap") = dtbNXTTheoTaiKhoanVatTu.Compute("sum(tien_nhap)", "ma_kho='" & CString(ma_kho, True) & "' and tk_me='" & CString(tk_me, True) & "'")
                        rw("tien_xuat") = dtbNXTTheoTaiKhoanVatTu.Compute("sum(tien_xuat)", "ma_kho='" & CString(ma_kho, True) & "' and tk_me='" & CString(tk_me, True) & "'")
                        rw("du_cuoi") = dtbNXTTheoTaiKhoanVatTu.Compute("sum(du_cuoi)", "ma_kho='" & CString(ma_kho, True) & "' and tk_me='" & CString(tk_me, True) & "'")
                        dtbNXTTheoTaiKhoanVatTu.Rows.Add(rw)
                    End If

                    ' Each row built or found here is passed up the account tree, one level per
                    ' call.
                    RecursiveParentRow(rw, dtbNXTTheoTaiKhoanVatTu, dtbDMTK)
                End If
            Next
        Catch ex As Exception
            LogDefect(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' The child's parent account is looked up in the catalogue, and the recursion stops at an
    ''' account whose tk_me is not in it. Otherwise the parent row for the same warehouse is found
    ''' or created, its four totals are reset to the sum of its children's rows, and the call
    ''' repeats for the parent. The depth is therefore the number of account levels.
    ''' </summary>
    Private Shared Sub RecursiveParentRow(ByVal child As DataRow, ByVal dtbNXTTheoTaiKhoanVatTu As DataTable, ByVal dtbDMTaiKhoan As DataTable)
        Dim drparent As DataView = New DataView(dtbDMTaiKhoan, "ma_tk='" & CString(child("tk_me"), True) & "'", "", DataViewRowState.CurrentRows)
        If drparent.Count > 0 Then
            Dim parent As DataView = New DataView(dtbNXTTheoTaiKhoanVatTu, "ma_kho='" & CString(child("ma_kho"), True) & "' and ma_tk='" & CString(child("tk_me"), True) & "'", "", DataViewRowState.CurrentRows)
            Dim rw As DataRow
            If parent.Count > 0 Then
                rw = parent(0).Row
            Else
                rw = dtbNXTTheoTaiKhoanVatTu.NewRow
                rw("RawData") = 0
                rw("ma_kho") = child("ma_kho")
                rw("ten_kho") = child("ten_kho")
                rw("ma_tk") = drparent(0)("ma_tk")
                rw("ten_tk") = drparent(0)("ten_tk")
                rw("tk_me") = drparent(0)("tk_me")
                dtbNXTTheoTaiKhoanVatTu.Rows.Add(rw)
            End If
            ' The sums are recomputed even for an existing row. That way a parent reached from
            ' several children always ends with totals over all the children present at that
            ' moment.
            rw("du_dau") = dtbNXTTheoTaiKhoanVatTu.Compute("sum(du_dau)", "ma_kho='" & CString(child("ma_kho"), True) & "' and tk_me='" & CString(child("tk_me"), True) & "'")
            rw("tien_nhap") = dtbNXTTheoTaiKhoanVatTu.Compute("sum(tien_nhap)", "ma_kho='" & CString(child("ma_kho"), True) & "' and tk_me='" & CString(child("tk_me"), True) & "'")
            rw("tien_xuat") = dtbNXTTheoTaiKhoanVatTu.Compute("sum(tien_xuat)", "ma_kho='" & CString(child("ma_kho"), True) & "' and tk_me='" & CString(child("tk_me"), True) & "'")
            rw("du_cuoi") = dtbNXTTheoTaiKhoanVatTu.Compute("sum(du_cuoi)", "ma_kho='" & CString(child("ma_kho"), True) & "' and tk_me='" & CString(child("tk_me"), True) & "'")
            RecursiveParentRow(rw, dtbNXTTheoTaiKhoanVatTu, dtbDMTaiKhoan)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Index 2 needs the focused row in lst, and index 3 also needs the focused row in
    ''' lstDrilldown. So tab 3 only makes sense after tab 2 has been filled.
    ''' </summary>
    Private Sub tbc_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tbc.SelectedIndexChanged
        Try
            If tbc.SelectedIndex = 2 Then
                ' Here the SQL text from DrillDown is passed to refreshLst with a Nothing table,
                ' unlike the OK button, which passes a DataTable. The form's own account filter
                ' goes in as DrillDown's tk_du.
                Me.lstDrilldown.refreshLst(Me.DrillDown(Me.tu_ngay.Value, Me.den_ngay.Value, Me.madvcs.NText, Me.ma_km.NText, Me.ma_vv.NText, Me.ma_kh.NText, CString(Me.lst.DatarowFocused(True).Item("ma_tk"), True), Me.nhom_khach_hang.NText, Me.ma_tk.NText, Me.Release.Value), "", Nothing)
            ElseIf tbc.SelectedIndex = 3 Then
                Me.lstDetails.refreshLst(Me.Details(tu_ngay.Value, den_ngay.Value, Me.madvcs.NText, Me.ma_km.NText, Me.ma_vv.NText, ma_kh.NText, CString(Me.lst.DatarowFocused(True).Item("ma_tk"), True), nhom_khach_hang.NText, CString(Me.lstDrilldown.DatarowFocused(True).Item("tk_du"), True), Me.Release.Value), "", Nothing)
            End If
        Catch ex As Exception
            LogDefect(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Details builds one script that keeps only lines with the account on one side and the contra
    ''' account on the other. Both are matched by prefix through like. For example, ma_tk_ "131" and
    ''' tk_du "511" keep a line with debit 1311 and credit 5111. On error it logs the exception and
    ''' returns "".
    ''' </summary>
    Friend Shared Function Details(ByVal Fromdate_ As Date, ByVal toDate_ As Date, ByVal madvcs_ As String, ByVal ma_km_ As String, ByVal ma_vv_ As String, ByVal ma_kh_ As String, ByVal ma_tk_ As String, ByVal ma_nhom_kh_ As String, ByVal tk_du As String, ByVal ReleaseFilter As String) As String
        Try
            ' tk_du is the side that does not match ma_tk_. The amount goes to ps_no when the
            ' debit side matches, and to ps_co when the credit side matches. A line with both
            ' sides matching counts on both.
            Dim strSql As String = "select a.*, case when tk_no like N'" & ma_tk_ & "%' then tk_co else tk_no  end  as tk_du, case when tk_no like N'" & _
                                ma_tk_ & "%' then tien else 0.00 end as ps_no,  case when tk_co like N'" & _
                                ma_tk_ & "%' then tien else 0.00 end as ps_co, case when tk_no like N'" & _
                                ma_tk_ & "%' then tien_nt else 0.00 end as ps_no_nt,  case when tk_co like N'" & _
                                ma_tk_ & "%' then tien_nt else 0.00 end as ps_co_nt from #MELREMEX_VIEW_TH00 a "

            ' The left join keeps lines whose ma_kh has no customer row. Lines are sorted by date,
            ' then by voucher number.
            strSql = "select c.*, tbldm_kh.ten_kh from (" & strSql & ") as c left outer join tbldm_kh on c.ma_kh = tbldm_kh.ma_kh order by c.ngay_ct,c.so_ct"
            ' ReleaseFilter and the account-pair condition go to GenTH00 together as its last
            ' argument. The script reads #MELREMEX_VIEW_TH00 and drops it at the end.
            Details = GenTH00(toDate_, madvcs_, ma_km_, ma_vv_, ma_kh_, ma_nhom_kh_, "", "", "", Fromdate_, False, ReleaseFilter & " and (((tk_no like N'" & ma_tk_ & "%') and (tk_co like N'" & tk_du & "%')) or ((tk_co like N'" & ma_tk_ & "%') and (tk_no like N'" & tk_du & "%')))", "", "") & strSql & " drop table #MELREMEX_VIEW_TH00 "
        Catch ex As Exception : LogDefect(ex, "") : Return "" : End Try
    End Function
    ''' <summary>
    ''' DrillDown sums lines per debit and credit pair, maps each pair to its contra account and
    ''' side, then sums per contra account. For example, with ma_tk_ "111", the pairs (111, 511) for
    ''' 300 and (642, 111) for 40 give a 511 row with ps_no 300 and a 642 row with ps_co 40.
    ''' </summary>
    Friend Shared Function DrillDown(ByVal Fromdate_ As Date, ByVal toDate_ As Date, ByVal madvcs_ As String, ByVal ma_km_ As String, ByVal ma_vv_ As String, ByVal ma_kh_ As String, ByVal ma_tk_ As String, ByVal ma_nhom_kh_ As String, ByVal tk_du As String, ByVal ReleaseFilter As String) As String
        Try
            Dim strSql As String = "select sum(a.tien) as tien, sum(a.tien_nt) as tien_nt, a.tk_no, a.tk_co  from #MELREMEX_VIEW_TH00 a group by a.tk_no,a.tk_co"

            strSql = "select b.*, case when tk_no like N'" & ma_tk_ & "%' then tk_co else tk_no  end  as tk_du, case when tk_no like N'" & _
                        ma_tk_ & "%' then tien else 0.00 end as ps_no,  case when tk_co like N'" & _
                        ma_tk_ & "%' then tien else 0.00 end as ps_co, case when tk_no like N'" & _
                        ma_tk_ & "%' then tien_nt else 0.00 end as ps_no_nt,  case when tk_co like N'" & _
                        ma_tk_ & "%' then tien_nt else 0.00 end as ps_co_nt from (" & strSql & ") as b "

            strSql = "select c.tk_du, sum(c.ps_no) as ps_no, sum(c.ps_co) as ps_co, sum(c.ps_no_nt) as ps_no_nt, sum(c.ps_co_nt) as ps_co_nt from (" & strSql & ") as c group by tk_du"

            ' The left join keeps contra accounts missing from tbldm_tk, with an empty name. Rows
            ' are ordered by contra account.
            strSql = "select tbldm_tk.ten_tk, d.* from (" & strSql & ") as d left outer join tbldm_tk on d.tk_du = tbldm_tk.ma_tk order by d.tk_du"

            ' The text appended after GenTH00 keeps lines with the account on either side. When
            ' tk_du is not empty, it also requires the contra prefix on either side.
            DrillDown = GenTH00(toDate_, madvcs_, ma_km_, ma_vv_, ma_kh_, ma_nhom_kh_, ma_tk_, "", "", Fromdate_, False, ReleaseFilter, "", "") & _
                        " and ((tk_no like N'" & ma_tk_ & "%') or (tk_co like N'" & ma_tk_ & "%'))" & _
                        CStr(IIf(tk_du = "", "", " and ((tk_no like N'" & tk_du & "%') or (tk_co like N'" & tk_du & "%'))")) & strSql & " drop table #MELREMEX_VIEW_TH00 "

        Catch ex As Exception : LogDefect(ex, "") : Return "" : End Try
    End Function

    Private Sub lst_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lst.DoubleClick
        Me.tbc.SelectedIndex = 2
    End Sub
    Private Sub lst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lst.KeyDown
        ' F7 does nothing before the first OK, because lst then has no data source.
        If e.KeyCode = Keys.F7 Then
            If lst.DataSource Is Nothing Then Exit Sub
            Dim frm As New frmReport
            frm.AddTable(lst.DataSource, -1)
            frm.AddTable(dtbNXTTheoTaiKhoanVatTu, -1)
            ' The report's parameters are taken from the controls on TabPage1, plus the two
            ' Release values.
            frm.InitParamsControl(TabPage1)
            frm.set_addParam("ReleaseInt", Release.ValueInt)
            frm.set_addParam("ReleaseText", Release.ValueText)
            frm.Show(Name, CaculateRpt.Report_ProcessStyle.UserDesign, False)
        ElseIf e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.F2 Then
            Me.tbc.SelectedIndex = 2
        End If
    End Sub

    ''' <summary>
    ''' Moving to tab 3 runs tbc_SelectedIndexChanged, which loads the vouchers for the focused
    ''' contra account.
    ''' </summary>
    Private Sub lstDrilldown_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstDrilldown.DoubleClick
        Me.tbc.SelectedIndex = 3
    End Sub

    Private Sub lstDrilldown_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstDrilldown.KeyDown
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.F2 Then
            Me.tbc.SelectedIndex = 3
        End If
    End Sub

    ''' <summary>
    ''' CreateQ sums each period's debits and credits per posting account and customer. The dates
    ''' are written as yyyyMMdd in the invariant culture, and between includes both ends. Each
    ''' grouped line counts once as a debit to tk_no and once as a credit to tk_co. For example, a
    ''' 131-to-511 line of 500 gives (131, ps_no 500) and (511, ps_co 500).
    ''' </summary>
    Public Shared Function CreateQ(ByVal Fromdate_ As Date, ByVal toDate_ As Date, ByVal IncludeTaiKhoanNgoaiBang As Boolean) As String
        Dim strSql As String
        strSql = "select tk_no,tk_co,ma_kh,tien,tien_nt from #MELREMEX_VIEW_TH00 where (ngay_ct between '" & Fromdate_.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture) & _
                "' and '" & toDate_.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture) & "')"
        strSql = "select sum(tien) as tien, sum(tien_nt) as tien_nt, tk_no, tk_co,ma_kh  from (" & strSql & ") as a group by tk_no,tk_co,ma_kh"

        ' IIf returns Object, which is converted to String on assignment.
        Dim str1 As String = IIf(IncludeTaiKhoanNgoaiBang, "", " and (tbldm_tk.tk_nb=0) ")

        ' Accounts are joined by exact code, and only those with hach_toan = 1 take part.
        strSql = "select aa.tien as ps_no, 0.00 as ps_co,aa.tien_nt as ps_no_nt, 0.00 as ps_co_nt,tbldm_tk.ma_tk,aa.ma_kh  from (" & strSql & ") as aa inner join tbldm_tk on (aa.tk_no = tbldm_tk.ma_tk) where (tbldm_tk.hach_toan=1)" & str1 & _
                " union all select 0.00 as ps_no, aaa.tien as ps_co, 0.00 as ps_no_nt, aaa.tien_nt as ps_co_nt,tbldm_tk.ma_tk,aaa.ma_kh from (" & strSql & ") as aaa inner join tbldm_tk on (aaa.tk_co = tbldm_tk.ma_tk) where (tbldm_tk.hach_toan=1)" & str1

        strSql = "select c.ma_tk,ma_kh, sum(c.ps_no) as ps_no, sum(c.ps_co) as ps_co,sum(c.ps_no_nt) as ps_no_nt, sum(c.ps_co_nt) as ps_co_nt from (" & strSql & ") as c group by ma_tk,ma_kh"

        CreateQ = strSql
    End Function
    ''' <summary>
    ''' The function builds a list of SQL statements that create temp tables, runs them together,
    ''' and then reads the final select. Every temp table name is appended to strSqlCleanUp as it is
    ''' added, so the Finally block drops them after success or failure. It returns Nothing after an
    ''' error.
    ''' </summary>
    Public Shared Function Dttbl_Bang_can_doi_ps_tk(ByVal Fromdate_ As Date, ByVal toDate_ As Date, ByVal madvcs As String, ByVal ma_km As String, ByVal ma_vv As String, ByVal ma_kh As String, ByVal nhom_khach_hang As String, ByVal ma_tk As String, ByVal cong_don_tk_me As Boolean, ByVal ReleaseFilter As String, Optional ByVal ma_nt As String = "", Optional ByVal IncludeTaiKhoanNgoaiBang As Boolean = True) As DataTable
        Dim strAr As New List(Of String)
        strAr.Add(GenTH00(toDate_, madvcs, ma_km, ma_vv, ma_kh, nhom_khach_hang, ma_tk, "", ma_nt, Nothing, False, ReleaseFilter, "", ""))
        Dim strSqlCleanUp As String = "drop table #MELREMEX_VIEW_TH00 "
        Try
            Dim strSql As String

            ' SoDuDK_nTK_nKH supplies the opening balances as of Fromdate_. Its rows carry
            ' du_no_dau, du_co_dau and the matching _nt columns.
            strSql = SoDuDK_nTK_nKH(Fromdate_, ReleaseFilter)

            ' The opening balance is netted per account and customer: debit minus credit.
            strSql = " select ma_tk,ma_kh,sum(du_no_dau - du_co_dau) as du, sum(du_no_dau_nt - du_co_dau_nt) as du_nt from (" & strSql & ") as a group by ma_tk,ma_kh "

            ' Lưu số dư ngày bắt đầu
            Dim strSoDuDau2 As String = "select c.* from (" & strSql & ") as c,tbldm_tk where (c.ma_tk=tbldm_tk.ma_tk) and (tbldm_tk.hach_toan=1)" & CStr(IIf(IncludeTaiKhoanNgoaiBang, "", " and (tbldm_tk.tk_nb=0)"))

            ' The net balance is split by sign. For example, du = -200 gives du_no_dau 0 and
            ' du_co_dau 200. A zero net gives zero on both sides.
            strSoDuDau2 = "select case when e.du>0 then e.du else 0 end as du_no_dau, case when e.du <0 then -e.du else 0 end as du_co_dau,case when e.du_nt>0 then e.du_nt else 0 end as du_no_dau_nt, case when e.du_nt <0 then -e.du_nt else 0 end as du_co_dau_nt, ma_tk,ma_kh into #SoDuDau from (" & strSoDuDau2 & ") as e"

            strAr.Add(strSoDuDau2)

            strSqlCleanUp &= "drop table #SoDuDau "

            ' Tổng phát sinh
            strSql = CreateQ(Fromdate_, toDate_, IncludeTaiKhoanNgoaiBang)
            ' Accounts with neither debit nor credit movement are dropped here. Their opening
            ' balance still arrives through #SoDuDau.
            strSql = "select d.* from (" & strSql & ") as d where ((d.ps_no <>0) or (d.ps_co <>0))"

            ' Ghép nối số dư đầu và phát sinh với nhau
            strSql = "select ma_tk,ma_kh, ps_no, ps_co,ps_no_nt, ps_co_nt,0.00 as du_no_dau ,0.00 as du_co_dau,0.00 as du_no_dau_nt ,0.00 as du_co_dau_nt from (" & strSql & ") as f union all " & _
            "select ma_tk , ma_kh, 0.00 as ps_no, 0.00 as ps_co,0.00 as ps_no_nt, 0.00 as ps_co_nt, du_no_dau, du_co_dau,du_no_dau_nt, du_co_dau_nt from #SoDuDau  "
            ' Movements (with zero balances) and balances (with zero movements) are unioned and
            ' then summed. This gives one row per account and customer carrying both sets of
            ' figures.
            strSql = " select ma_tk ,ma_kh, sum(du_no_dau) as du_no_dau, sum(du_co_dau) as du_co_dau ,sum(du_no_dau_nt) as du_no_dau_nt, sum(du_co_dau_nt) as du_co_dau_nt, sum(ps_no) as ps_no, sum(ps_co) as ps_co,sum(ps_no_nt) as ps_no_nt, sum(ps_co_nt) as ps_co_nt from (" & strSql & ")  as h group by ma_tk ,ma_kh "

            ' Tính dư cuối
            strSql = " select *, case when (du_no_dau+ps_no-ps_co-du_co_dau) >=0 then (du_no_dau+ps_no-ps_co-du_co_dau) else 0 end as du_no_cuoi, case when (du_no_dau+ps_no-ps_co-du_co_dau) <=0 then (du_co_dau+ps_co-ps_no-du_no_dau) else 0 end as du_co_cuoi,case when (du_no_dau_nt+ps_no_nt-ps_co_nt-du_co_dau_nt) >=0 then (du_no_dau_nt+ps_no_nt-ps_co_nt-du_co_dau_nt) else 0 end as du_no_cuoi_nt, case when (du_no_dau_nt+ps_no_nt-ps_co_nt-du_co_dau_nt) <=0 then (du_co_dau_nt+ps_co_nt-ps_no_nt-du_no_dau_nt) else 0 end as du_co_cuoi_nt from (" & strSql & ") as i "

            ' The closing net per account and customer is du_no_dau + ps_no - ps_co - du_co_dau.
            ' For example, 100 + 50 - 200 - 0 = -50 gives du_no_cuoi 0 and du_co_cuoi 50. The join
            ' adds tk_cn for the netting step below.
            strSql = " select k.*,tblDM_TK.tk_cn into #tmpA from (" & strSql & ") as k  inner join tblDM_TK on k.ma_tk = tblDM_TK.ma_tk"
            strAr.Add(strSql)

            strSqlCleanUp &= " drop table #tmpA "

            ' Customer rows are summed per account. Each customer was split by sign on its own, so
            ' an account can carry both debit and credit sides here.
            Dim strSql2 As String = " select ma_tk,tk_cn,sum(du_no_dau) as du_no_dau,sum(du_no_dau_nt) as du_no_dau_nt, sum(du_co_dau) as du_co_dau, sum(du_co_dau_nt) as du_co_dau_nt, sum(ps_no) as ps_no,sum(ps_no_nt) as ps_no_nt,sum(ps_co) as ps_co,sum(ps_co_nt) as ps_co_nt,sum(du_no_cuoi) as du_no_cuoi, sum(du_no_cuoi_nt) as du_no_cuoi_nt,sum(du_co_cuoi) as du_co_cuoi,sum(du_co_cuoi_nt) as du_co_cuoi_nt into #tblBCDTK from #tmpA group by ma_tk,tk_cn "

            strAr.Add(strSql2)

            strSqlCleanUp &= " drop table #tblBCDTK "

            strSql = strSoDuDau2 & strSql & strSql2

            ' Accounts with tk_cn = 0 are netted to one side, while tk_cn = 1 accounts keep both
            ' sides. For example, du_no_dau 300 and du_co_dau 100 become 200 and 0 when tk_cn is
            ' 0, and stay 300 and 100 when tk_cn is 1.
            strSql2 = " select ma_tk,case when (du_no_dau-du_co_dau) >= 0 then du_no_dau-du_co_dau else 0 end as du_no_dau ,case when (du_no_dau_nt-du_co_dau_nt) >= 0 then du_no_dau_nt-du_co_dau_nt else 0 end as du_no_dau_nt, case when (du_no_dau-du_co_dau) <= 0 then du_co_dau-du_no_dau else 0 end as du_co_dau, case when (du_no_dau_nt-du_co_dau_nt) <= 0 then du_co_dau_nt-du_no_dau_nt else 0 end as du_co_dau_nt, ps_no, ps_no_nt, ps_co, ps_co_nt, case when (du_no_cuoi-du_co_cuoi) >= 0 then du_no_cuoi -du_co_cuoi else 0 end as du_no_cuoi ,case when (du_no_cuoi_nt-du_co_cuoi_nt) >= 0 then du_no_cuoi_nt -du_co_cuoi_nt else 0 end as du_no_cuoi_nt, case when (du_no_cuoi-du_co_cuoi) <= 0 then du_co_cuoi-du_no_cuoi else 0 end as du_co_cuoi, case when (du_no_cuoi_nt-du_co_cuoi_nt) <= 0 then du_co_cuoi_nt-du_no_cuoi_nt else 0 end as du_co_cuoi_nt from #tblBCDTK where tk_cn=0 "

            strSql2 &= " union all   " & _
            "select ma_tk,du_no_dau,du_no_dau_nt,du_co_dau, du_co_dau_nt, ps_no, ps_no_nt, ps_co, ps_co_nt, du_no_cuoi, du_no_cuoi_nt,du_co_cuoi, du_co_cuoi_nt from #tblBCDTK where tk_cn=1 "

            ' The posting-level table is named after the deepest level in tblDM_TK. For example,
            ' with a maximum bac_tk of 3 it is #A3A, and the loop then builds #A2A and #A1A.
            Dim bacTK As Integer = CInt(CInt64(sqlAdapter.sqlClientExecScalar(" select max(bac_tk) from tblDM_TK ", True))) - 1
            strSql2 = " select * into  #A" & bacTK + 1 & "A  from (" & strSql2 & ") as tmp "
            strAr.Add(strSql2)
            strSqlCleanUp &= " drop table #A" & bacTK + 1 & "A "
            Dim strSql3 As String = " select * from #A" & bacTK + 1 & "A"

            ' Each pass sums the previous table's rows by tk_me into the next lower-numbered
            ' table, dropping rows with a null or empty tk_me. strSql3 unions all the tables. With
            ' cong_don_tk_me False, only the posting-level table is used.
            While cong_don_tk_me AndAlso bacTK > 0
                strSql2 = " select #A" & bacTK + 1 & "A.*,tbldm_tk.tk_me  from #A" & bacTK + 1 & "A , tblDM_TK where #A" & bacTK + 1 & "A.ma_tk=tblDM_TK.ma_tk "
                strSql2 = " select tk_me as ma_tk , sum(du_no_dau) as du_no_dau,sum(du_no_dau_nt) as du_no_dau_nt, sum(du_co_dau) as du_co_dau, sum(du_co_dau_nt) as du_co_dau_nt, sum(ps_no) as ps_no,sum(ps_no_nt) as ps_no_nt,sum(ps_co) as ps_co,sum(ps_co_nt) as ps_co_nt,sum(du_no_cuoi) as du_no_cuoi, sum(du_no_cuoi_nt) as du_no_cuoi_nt,sum(du_co_cuoi) as du_co_cuoi,sum(du_co_cuoi_nt) as du_co_cuoi_nt into #A" & bacTK & "A from  (" & strSql2 & ") as j where (not tk_me is null) and (tk_me <> N'') group by tk_me "
                strSql3 &= " union all select * from #A" & bacTK & "A"

                strAr.Add(strSql2)
                strSqlCleanUp &= " drop table #A" & bacTK & "A "
                bacTK -= 1
            End While

            ' tk_cn is attached again so the rolled-up rows can be netted in the next step.
            strSql3 = " select ll.*,tbldm_tk.tk_cn into #ll from (" & strSql3 & ") as ll inner join tbldm_tk on ll.ma_tk = tbldm_tk.ma_tk "
            strAr.Add(strSql3)
            strSqlCleanUp &= " drop table #ll"

            ' For tk_cn = 0, only the closing balance is netted here. The opening sides are kept
            ' as summed.
            Dim strSql4 As String = " select ma_tk,du_no_dau,du_no_dau_nt,du_co_dau, du_co_dau_nt, ps_no, ps_no_nt, ps_co, ps_co_nt, case when (du_no_cuoi-du_co_cuoi) >= 0 then du_no_cuoi -du_co_cuoi else 0 end as du_no_cuoi ,case when (du_no_cuoi_nt-du_co_cuoi_nt) >= 0 then du_no_cuoi_nt -du_co_cuoi_nt else 0 end as du_no_cuoi_nt, case when (du_no_cuoi-du_co_cuoi) <= 0 then du_co_cuoi-du_no_cuoi else 0 end as du_co_cuoi, case when (du_no_cuoi_nt-du_co_cuoi_nt) <= 0 then du_co_cuoi_nt-du_no_cuoi_nt else 0 end as du_co_cuoi_nt from #ll where tk_cn=0 "
            ' BÁO CÁO
            strSql4 &= " union all " & _
                "select ma_tk,du_no_dau,du_no_dau_nt,du_co_dau, du_co_dau_nt, ps_no, ps_no_nt, ps_co, ps_co_nt, du_no_cuoi, du_no_cuoi_nt,du_co_cuoi, du_co_cuoi_nt from #ll where tk_cn=1 "

            ' An account that appears both as a posting row and as a roll-up has both summed into
            ' one row. Rows that are zero in all six base-currency columns are removed. The _nt
            ' columns are not tested.
            strSql4 = " select ma_tk, sum(du_no_dau) as du_no_dau,sum(du_no_dau_nt) as du_no_dau_nt, sum(du_co_dau) as du_co_dau, sum(du_co_dau_nt) as du_co_dau_nt, sum(ps_no) as ps_no,sum(ps_no_nt) as ps_no_nt,sum(ps_co) as ps_co,sum(ps_co_nt) as ps_co_nt,sum(du_no_cuoi) as du_no_cuoi, sum(du_no_cuoi_nt) as du_no_cuoi_nt,sum(du_co_cuoi) as du_co_cuoi,sum(du_co_cuoi_nt) as du_co_cuoi_nt from (" & strSql4 & ") as str3 where (du_no_dau <>0 or du_co_dau <>0 or ps_no<>0 or ps_co<>0 or du_no_cuoi<>0 or du_co_cuoi<>0 ) group by ma_tk"

            If cong_don_tk_me Then
                strSql4 = " select j.*, kk.bac_tk, kk.tk_me, kk.ten_tk, kk.hach_toan, kk.tk_cn, kk.[tk_nb],kk.Loai_chi_phi,kk.tk_cp from (" & strSql4 & ") as j inner join tbldm_tk as kk on (j.ma_tk=kk.ma_tk) "
                ' ma_tk0 indents the code by three spaces per level below 1. For example, bac_tk 3
                ' puts six spaces before the code.
                strSql4 = " select l.*, space((l.bac_tk-1)*3) + l.ma_tk as ma_tk0 from (" & strSql4 & ") as l"
            End If

            ' top 100 percent lets the derived table carry an order by. Codes sort as strings, so
            ' 131 comes before 1311.
            strSql4 = "select top 100 percent * from (" & strSql4 & ") u order by ma_tk  "

            ' All statements in strAr run in order on the connection, so the temp tables exist
            ' when the final select reads them.
            sqlAdapter.sqlClientQuery(strAr, False, False, True)

            Return sqlAdapter.sqlClientQueryDttbl(strSql4, True)
        Catch ex As Exception : LogDefect(ex, "") : Finally : sqlAdapter.sqlClientQuery(strSqlCleanUp, True, True) : End Try
        ' This line is reached only after an exception.
        Return Nothing
    End Function

End Class
