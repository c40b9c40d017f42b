' Builds a cash receipts or cash payments journal. On show, a parameter picks the mode and
' prefills the cash accounts on the debit or the credit side. OK takes the cash-book query from
' frmTH_So_quy.Init, filters it by account prefixes, sorts it and loads the list. F7 hands the
' loaded rows to the report viewer. The mode flag set on show is read by both later handlers.
Option Compare Text
Imports MELREMEX.erp.Reports
Imports MELREMEX.Coms

Public Class frmTH_So_nhat_ky_thu_chi : Inherits MELREMEX.Controls.BaseForm

    Private nhat_ky_thu_tien As Boolean

    Private Sub frmTH_So_nhat_ky_thu_chi_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ' A missing "ma_ct" parameter defaults to "1", which means receipt mode.
        nhat_ky_thu_tien = Me.Get_Set_Param("ma_ct", "1") = "1"
        If nhat_ky_thu_tien Then
            tk_no.Text = "111;112"
        Else
            tk_co.Text = "111;112"
        End If
    End Sub

    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try
            Dim v_top As String = "" 'Top vào sau chữ select

            Dim tu_ngay As DateTime = Me.tu_ngay.Value
            Dim den_ngay As DateTime = Me.den_ngay.Value
            Dim madvcs As String = Me.madvcs.NText
            Dim makhoanmuc As String = Me.ma_km.NText
            Dim mavuviec As String = Me.ma_vv.NText
            Dim makhachhang As String = Me.ma_kh.NText
            Dim madoituong As String = ""
            Dim manhomkhachhang As String = Me.nhom_khach_hang.NText
            Dim vnd As Boolean = True
            Dim release_value As String = Me.Release.Value
            Dim ma_bo_phan As String = Me.ma_bo_phan.NText
            Dim ma_ngoai_te As String = Me.ma_nt.NText

            Dim sql, where_con As String
            where_con = ""
            sql = frmTH_So_quy.Init(tu_ngay, den_ngay, madvcs, makhoanmuc, mavuviec, makhachhang, madoituong, manhomkhachhang, vnd, v_top, release_value, ma_bo_phan, ma_ngoai_te, where_con, "")
            'remove TOP
            sql = sql.Replace(v_top, "")
            ' Wrapping the query as x lets the filters below reach tk_no and tk_co, and (1=1) lets
            ' each filter simply append " and ...".
            sql = "select x.* from (" + sql + ") x where (1=1)"
            ' "111;112" becomes (x.tk_no like N'111%') OR (x.tk_no like N'112%'), so each entry
            ' matches as a prefix.
            If Me.tk_no.Text <> "" Then sql += " and ((x.tk_no like N'" + Me.tk_no.Ntext.Replace("'", "''").Replace(";;", ";").Replace(";", "%') OR (x.tk_no like N'") + "%'))"
            If Me.tk_co.Text <> "" Then sql += " and ((x.tk_co like N'" + Me.tk_co.Ntext.Replace("'", "''").Replace(";;", ";").Replace(";", "%') OR (x.tk_co like N'") + "%'))"
            ' The sort differs by mode, and the batch ends by dropping #MELREMEX_VIEW_TH00.
            Me.lst.refreshLst(v_top + sql + CStr(IIf(nhat_ky_thu_tien, " order by ma_ct desc,ma_vv, ngay_ct, so_ct ", " order by ma_ct desc,ma_km, ngay_ct, so_ct ")) + " drop table #MELREMEX_VIEW_TH00 ", "idf='frmTH_So_nhat_ky_chung%lst'", Nothing)
            Tbc1.SelectedIndex = 1
        Catch ex As Exception
            ' Errors are logged, not rethrown.
            Subs.LogDefect(ex, "")
        End Try
    End Sub


    Private Sub lst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lst.KeyDown
        If (e.KeyCode = Keys.F7) Then
            ' The list has no data until OK has run.
            If (Me.lst.DataSource Is Nothing) Then Exit Sub
            Dim rpt As New MELREMEX.erp.Reports.frmReport
            rpt.AddTable(Me.lst.DataSource, -1)
            rpt.InitParamsControl(Me.TabPage1)
            rpt.set_addParam("ReleaseInt", Me.Release.ValueInt)
            rpt.set_addParam("ReleaseText", Me.Release.ValueText)
            ' The mode is added to the report name through funcs.Cbit.
            rpt.Show(Me.Name & funcs.Cbit(nhat_ky_thu_tien), MELREMEX.erp.Reports.CaculateRpt.Report_ProcessStyle.Normal, False)
        End If
    End Sub
End Class
