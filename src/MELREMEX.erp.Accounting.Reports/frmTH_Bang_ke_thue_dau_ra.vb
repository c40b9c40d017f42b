' Builds the output-VAT listing for one VAT form template and shows it in a grid, with an F7 print
' preview. Loading the form fills the template list, which gives the OK query its mau_so value. On
' OK, the query starts with the rows in ph1300 that match the filters that are filled in. It is
' then wrapped step by step in joins for customer and item names, document headers and tax codes.
' The result is exported, bound to lst and shown on the second tab.
Option Compare Text
Imports MELREMEX.Coms
Imports MELREMEX.Controls
Public Class frmTH_Bang_ke_thue_dau_ra

    ''' <summary>
    ''' Doubles single quotes, so a value can sit inside an N'...' literal without closing it.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try

            Dim strSQL As String = "select ph1300.* from ph1300 where ph1300.mau_so =N'" & SqlText(funcs.CString(Mau_GTGT.SelectedValue, True)) & "'"


            If ma_tk.Text <> "" Then
                ' An account number matches as a prefix on either the debit or the credit side, so
                ' "3331" also matches "33311".
                strSQL = strSQL & " and ((tk_no like N'" & SqlText(ma_tk.NText) & "%') or (tk_co like N'" & SqlText(ma_tk.NText) & "%'))"
            End If
            'Thue suat
            If pt_thue.Text <> "" Then
                strSQL = strSQL & " and (pt_thue=N'" & SqlText(pt_thue.NText) & "') "
            End If
            'Ma khach hang
            If HDma_kh.Text <> "" Then
                strSQL = strSQL & " and (ma_kh=N'" & SqlText(HDma_kh.NText) & "') "
            End If
            'Ma khoan muc
            If HDma_km.Text <> "" Then
                strSQL = strSQL & " and (ma_km=N'" & SqlText(HDma_km.NText) & "') "
            End If

            'Ma vu viec
            If HDma_vv.Text <> "" Then
                strSQL = strSQL & " and (ma_vv=N'" & SqlText(HDma_vv.NText) & "') "
            End If
            'Nhom khach hang
            If HDma_nhom_kh.Text <> "" Then
                ' The group filter reads the global temp table ##Gen_Groups1s, and the group code
                ' itself is passed to sqlAdapter.GenGroup together with the finished query.
                strSQL = strSQL & " and (ma_kh in (select ma_so from ##Gen_Groups1s)) "
            End If

            strSQL = "select c.*,tbldm_kh.ten_kh,tbldm_kh.ms_thue from (" & strSQL & ") as c left outer join tbldm_kh on c.ma_kh=tbldm_kh.ma_kh"

            strSQL = "select cc.*,dd.ten_vt,dd.dvt from (" & strSQL & ") as cc left outer join tblDM_VT dd on cc.ma_vt=dd.ma_vt"

            ' This value is spliced in as raw SQL right after the madvcs condition, so it must be
            ' empty or a condition that starts with its own connector.
            Dim strRelease As String = Me.Release.Value

            ' The inner join drops any line whose RecID has no document header for this unit and
            ' date range. Dates use invariant yyyyMMdd text, so the BETWEEN comparison does not
            ' depend on the machine's culture.
            strSQL = _
                "select b.*,c.ma_ct, c.so_ct, c.ngay_ct,c.madvcs,c.Release,c.ModuleName from (" & strSQL & ") as b " & _
                "inner join (select distinct RecID, ma_ct, so_ct, ngay_ct, madvcs, Release, ModuleName from MELREMEX_VIEW_TH00 " & _
                "where madvcs=N'" & SqlText(Me.madvcs.NText) & "'" & strRelease & " and (ngay_ct between '" & CTtu_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & _
                "' and '" & CTden_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "') ) c on b.recid = c.recid"
            ' The full outer join keeps every tax code, even one with no matching lines, so each
            ' rate still gets a row.
            strSQL = "select d.*, e.ma_thue, e.dien_giai as ten_ma_thue from (" & strSQL & ") d full outer join tblDM_THUE e " & _
                "on d.pt_thue = e.ma_thue"
            ' ISNUMERIC puts non-numeric codes first. LEN then puts "5" before "10", so the codes
            ' "10", "5" and "KCT" sort as KCT, 5, 10, with lines ordered by invoice date inside
            ' each code.
            strSQL = "select * from (" & strSQL & ") f  ORDER BY ISNUMERIC(f.ma_thue), LEN(f.ma_thue),f.ma_thue,f.ngay_hd"


            Dim v_Gen_Group As String = sqlAdapter.GenGroup(strSQL, Me.HDma_nhom_kh.NText, 1)
            Dim dtbT As New DataTable
            dtbT = sqlAdapter.sqlClientQueryDttbl(v_Gen_Group, True)
            Label2.ExportHTKK(Me.madvcs.Text, CTtu_ngay.Value, CTden_ngay.Value, dtbT, 1)

            Me.lst.refreshLst(String.Empty, "idf='frmTH_Bang_ke_thue_Vao_Ra%lst'", dtbT)
            tbc.SelectedIndex = 1

        Catch ex As Exception
            Subs.LogDefect(ex, "")
        End Try
    End Sub

    Private Sub frmTH_Bang_ke_thue_dau_ra_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim v_dataMaugtgt As New DataTable
        sqlAdapter.sqlClientQuery(v_dataMaugtgt, "select Mau_GTGT, Mau_GTGT + '  -  ' + dien_giai  as MAUGTGT from tblDM_THUE_MAU_GTGT where is_in =0 order by Mau_GTGT", True)
        Mau_GTGT.Items.Clear()
        Mau_GTGT.DataSource = v_dataMaugtgt
        Mau_GTGT.DisplayMember = "MAUGTGT"
        Mau_GTGT.ValueMember = "Mau_GTGT"
        ' Preselects the first template in code order, so mau_so is filled before OK is pressed.
        Mau_GTGT.SelectedIndex = 0

    End Sub


    Private Sub lst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lst.KeyDown
        If e.KeyCode = Keys.F7 Then
            Dim newReport As New MELREMEX.erp.Reports.frmReport()
            ' The report prints whatever lst currently holds, which is the result of the last OK.
            newReport.AddTable(Me.lst.DataSource, -1)
            newReport.addParam("tu_ngay") = Me.CTtu_ngay.Value
            newReport.addParam("den_ngay") = Me.CTden_ngay.Value
            newReport.InitParamsControl(Me)
            newReport.addParam("ReleaseInt") = Me.Release.ValueInt
            newReport.addParam("ReleaseText") = Me.Release.ValueText
            newReport.addParam("Mau_GTGT") = Me.Mau_GTGT.Text
            newReport.Show(Me.Name, MELREMEX.erp.Reports.CaculateRpt.Report_ProcessStyle.Normal, False)
        End If

    End Sub

End Class
