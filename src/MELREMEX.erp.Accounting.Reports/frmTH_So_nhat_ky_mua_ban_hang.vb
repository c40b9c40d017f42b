' When shown, the form picks sales or purchase journal mode from the "ma_ct" parameter and
' pre-fills debit and credit account prefixes to match. On OK, it builds a summary query through
' frmTH_So_quy.Init, wraps it as a subquery, filters it by those prefixes, loads it into lst and
' switches to the second tab. F7 on the list prints the loaded rows, and the report name carries
' the mode.
Option Compare Text

Imports MELREMEX.Coms

Public Class frmTH_So_nhat_ky_mua_ban_hang

    Private Sub frmTH_So_nhat_ky_mua_ban_hang_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' A parameter value of "1", which is also the default, selects sales mode.
        nhat_ky_ban_hang = Get_Set_Param("ma_ct", "1") = "1"
        If nhat_ky_ban_hang Then
            tk_no.Text = "131;111;112"
            tk_co.Text = "511;512;3331"
        Else
            tk_no.Text = "151;152;153;156;1331"
            tk_co.Text = "331;111;112;141"
        End If
    End Sub

    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try
            Dim tbl_out As String = ""
            Dim tu_ngay = Me.tu_ngay.Value
            Dim den_ngay = Me.den_ngay.Value
            Dim ma_dvcs = Me.madvcs.NText
            Dim ma_km = Me.ma_km.NText
            Dim ma_vv = Me.ma_vv.NText
            Dim ma_dt = Me.ma_kh.NText
            Dim ky_hieu = ""
            Dim ma_dt_gom_nhom = Me.nhom_khach_hang.NText
            Dim ps_tren_nt = True
            Dim lctt = Me.Release.Value
            Dim ma_bp = ma_bo_phan.NText
            Dim ma_nt = Me.ma_nt.NText

            Dim tbl_quy_str As String = ""
            Dim tbl_So_quy_th = frmTH_So_quy.Init(tu_ngay, den_ngay, ma_dvcs, ma_km, ma_vv, ma_dt, ky_hieu, ma_dt_gom_nhom, ps_tren_nt, tbl_out, lctt, ma_bp, ma_nt, tbl_quy_str, "")
            ' Strips tbl_out's text from the returned query so the select can be wrapped; tbl_out
            ' is put back in front when the list is refreshed.
            tbl_So_quy_th = tbl_So_quy_th.Replace(tbl_out, "")
            tbl_So_quy_th = "select x.* from (" & tbl_So_quy_th & ") x where (1=1)"

            If tk_no.Text <> "" Then
                ' Each semicolon-separated prefix becomes an OR'd LIKE, e.g. "131;111" gives
                ' ((x.tk_no like N'131%') OR (x.tk_no like N'111%')).
                tbl_So_quy_th &= " and ((x.tk_no like N'" & Me.tk_no.Ntext.Replace("'", "''").Replace(";;", ";").Replace(";", "%') OR (x.tk_no like N'") & "%'))"
            End If

            If tk_co.Text <> "" Then
                tbl_So_quy_th &= " and ((x.tk_co like N'" & Me.tk_co.Ntext.Replace("'", "''").Replace(";;", ";").Replace(";", "%') OR (x.tk_co like N'") & "%'))"
            End If

            ' Setup, query and temp-table drop run as one batch, using the frmTH_So_nhat_ky_chung
            ' list layout.
            lst.refreshLst(tbl_out & tbl_So_quy_th & " drop table #MELREMEX_VIEW_TH00 ", "idf='frmTH_So_nhat_ky_chung%lst'", Nothing)

            Tbc1.SelectedIndex = 1

        Catch ex As Exception
            LogDefect(ex, "")

        End Try
    End Sub

    Private Sub lst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lst.KeyDown
        If e.KeyCode = Keys.F7 Then
            ' No data exists until OK has run.
            If lst.DataSource Is Nothing Then Exit Sub
            Dim rpt As New MELREMEX.erp.Reports.frmReport
            rpt.AddTable(lst.DataSource, -1)
            rpt.InitParamsControl(Me.TabPage1)
            rpt.addParam("ReleaseInt") = Me.Release.ValueInt
            rpt.addParam("ReleaseText") = Me.Release.ValueText
            ' Appending the mode bit gives sales and purchase their own report names.
            rpt.Show(Me.Name & funcs.Cbit(Me.nhat_ky_ban_hang), MELREMEX.erp.Reports.CaculateRpt.Report_ProcessStyle.CrtAutoByPage, False)
        End If
    End Sub

    ''' <summary>
    ''' Set on Shown, read again when printing.
    ''' </summary>
    Private nhat_ky_ban_hang As Boolean

End Class
