Option Compare Text

Imports MELREMEX.Coms

''' <summary>
''' Builds the input VAT listing for a chosen VAT form template. On load, the template combo is
''' filled from tblDM_THUE_MAU_GTGT. OK picks a report ID from the combo's position and runs Init,
''' which builds one nested query over ph1300 and sends the result to Label2.ExportHTKK and the lst
''' grid. F7 in lst opens frmReport with the report ID stored by the last OK.
''' </summary>
Public Class frmTH_Bang_ke_thue_dau_vao
    Dim RstID As String
    Private Sub frmTH_Bang_ke_thue_dau_vao_Load(ByVal sender As Object, _
                                ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dt As New DataTable
        sqlAdapter.sqlClientQuery(dt, _
                    "select Mau_GTGT, Mau_GTGT + '  -  ' + dien_giai  as MAUGTGT from tblDM_THUE_MAU_GTGT where is_in =1 order by Mau_GTGT", True)
        Mau_GTGT.Items.Clear()
        Mau_GTGT.DataSource = dt
        Mau_GTGT.DisplayMember = "MAUGTGT"
        Mau_GTGT.ValueMember = "Mau_GTGT"
        ' Assumes the query returns at least one row, because setting index 0 on an empty list
        ' throws.
        Mau_GTGT.SelectedIndex = 0
    End Sub

    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try
            ' The report ID depends only on list position: index 0 gives _03, index 1 gives _04,
            ' and every later entry shares _05.
            If Mau_GTGT.SelectedIndex = 0 Then
                RstID = Me.Name & "_03"
                Call Init(funcs.CString(Mau_GTGT.SelectedValue, True))
            ElseIf Mau_GTGT.SelectedIndex = 1 Then
                RstID = Me.Name & "_04"
                Call Init(funcs.CString(Mau_GTGT.SelectedValue, True))
            Else
                RstID = Me.Name & "_05"
                Call Init(funcs.CString(Mau_GTGT.SelectedValue, True))
            End If

        Catch ex As Exception
            Subs.LogDefect(ex, "")
        End Try
    End Sub

    Private Function SqlText(ByVal value As String) As String
        ' Doubles single quotes so typed text such as O'Neil stays inside its N'...' literal.
        Return Replace(value, "'", "''")
    End Function

    Private Sub Init(ByVal Mau_GTGT As String)
        Dim StrSQL As String
        StrSQL = "select ph1300.* from ph1300 where (ph1300.mau_so = N'" & SqlText(Mau_GTGT) & "')"

        ' Each filter is added only when its box is non-empty; the account filter is a prefix
        ' match on debit or credit, so 131 also matches 1311.
        If ma_tk.Text <> "" Then StrSQL = StrSQL & " and ((tk_no like N'" & SqlText(ma_tk.NText) & "%') or (tk_co like N'" & SqlText(ma_tk.NText) & "%'))"
        If pt_thue.Text <> "" Then StrSQL = StrSQL & " and (pt_thue=N'" & SqlText(pt_thue.NText) & "') "
        If HDma_kh.Text <> "" Then StrSQL = StrSQL & " and (ma_kh=N'" & SqlText(HDma_kh.NText) & "') "
        If HDma_km.Text <> "" Then StrSQL = StrSQL & " and (ma_km=N'" & SqlText(HDma_km.NText) & "') "
        If HDma_vv.Text <> "" Then StrSQL = StrSQL & " and (ma_vv=N'" & SqlText(HDma_vv.NText) & "') "
        If HDma_nhom_kh.Text <> "" Then StrSQL = StrSQL & " and (ma_kh in (select ma_so from ##Gen_Groups1s)) "
        StrSQL = "select c.*,tbldm_kh.ten_kh,tbldm_kh.ms_thue from (" & StrSQL & ") as c left outer join tbldm_kh on c.ma_kh=tbldm_kh.ma_kh"
        StrSQL = "select cc.*,dd.ten_vt,dd.dvt from (" & StrSQL & ") as cc left outer join tblDM_VT dd on cc.ma_vt=dd.ma_vt"
        ' The inner join keeps only lines whose voucher is in the chosen unit and date range;
        ' yyyyMMdd with the invariant culture keeps the date literal independent of locale.
        StrSQL = "select b.*,c.ma_ct, c.so_ct, c.ngay_ct,c.madvcs,c.Release,c.ModuleName from (" & StrSQL & _
                    ") as b inner join (select distinct RecID, ma_ct, so_ct, ngay_ct, madvcs, Release,ModuleName from MELREMEX_VIEW_TH00 where madvcs=N'" & SqlText(madvcs.NText) & "'" & Release.Value & " and (ngay_ct between '" & CTtu_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' and '" & CTden_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & _
                    "') ) c on b.recid = c.recid"
        ' The full outer join lists every tax code, even one with no lines.
        StrSQL = "select d.*, e.ma_thue, e.dien_giai as ten_ma_thue from (" & StrSQL & ") d full outer join tblDM_THUE e on d.pt_thue = e.ma_thue"
        ' Non-numeric tax codes sort first, then shorter codes before longer ones, so 5 precedes
        ' 10.
        StrSQL = "select * from (" & StrSQL & ") f  ORDER BY ISNUMERIC(f.ma_thue), LEN(f.ma_thue),f.ma_thue,f.ngay_hd"

        Dim dt1 As New DataTable
        dt1 = sqlAdapter.sqlClientQueryDttbl(sqlAdapter.GenGroup(StrSQL, HDma_nhom_kh.NText, 1), True)
        Label2.ExportHTKK(madvcs.Text, CTtu_ngay.Value, CTden_ngay.Value, dt1, 0)
        lst.refreshLst(String.Empty, "idf='frmTH_Bang_ke_thue_Vao_Ra%lst'", dt1)
        tbc.SelectedIndex = 1
    End Sub

    Private Sub lst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lst.KeyDown
        If e.KeyCode = Keys.F7 Then
            Dim f As New MELREMEX.erp.Reports.frmReport
            f.AddTable(lst.DataSource, -1)
            f.addParam("tu_ngay") = CTtu_ngay.Value
            f.addParam("den_ngay") = CTden_ngay.Value
            f.InitParamsControl(Me)
            f.addParam("ReleaseInt") = Release.ValueInt
            f.addParam("ReleaseText") = Release.ValueText
            f.addParam("Mau_GTGT") = Mau_GTGT.Text
            ' Uses the report ID from the last OK, matching the template that loaded the grid.
            f.Show(RstID, MELREMEX.erp.Reports.CaculateRpt.Report_ProcessStyle.Normal, False)
        End If
    End Sub

End Class
