Option Compare Text
Imports MELREMEX.Coms
Imports MELREMEX.Controls
Imports MELREMEX.erp.Reports
Public Class frmTH_Bang_ke_chung_tu

    ''' <summary>
    ''' Builds one SQL batch: the text from mdlAccounting.GenTH00 comes first, then a select over
    ''' the temp table #MELREMEX_VIEW_TH00, then a drop of that table, and the list runs it all at
    ''' once.
    ''' </summary>
    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try
            Dim str As String
            ' Each amount filter is added only when its box is not empty, and the operator is
            ' taken from the combo box text. For example, ">=" with a value of 1000 adds " and
            ' (tien >= 1000 )".
            str = " select * from #MELREMEX_VIEW_TH00 where (recid <>0) " & _
             IIf(tien.Text = "", "", " and (tien " & cbotien.Text & " " & tien.Value(True) & " )") & _
             IIf(tien1.Text = "", "", " and (tien " & cbotien1.Text & " " & tien1.Value(True) & " )")
            ' The reference columns are joined only when this user table exists. Otherwise the
            ' lookup returns nothing and the query is left as it is.
            If funcs.CString(sqlAdapter.sqlClientExecScalar("SELECT object_id FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[PRIRELOR_MELREMEXRecordsReference]') AND type in (N'U')", False)) <> "" Then
                str = " select z.*, y.Parent,y.FlagType,y.Code,y.DateCreate from (" & str & ") as z left outer join PRIRELOR_MELREMEXRecordsReference y" & _
                        " on z.RecID = y.RecID "
            End If
            ' Each outer layer adds one name lookup with a left outer join, so rows with no
            ' matching customer or account are kept with a null name.
            str = " select a.*, tbldm_kh.ten_kh from (" & str & ") as a left outer join tbldm_kh" & _
                    " on a.ma_kh = tbldm_kh.ma_kh "
            str = " select b.*, tbldm_tk.ten_tk as ten_tk_no from (" & str & ") as b left outer join tbldm_tk" & _
                    " on b.tk_no = tbldm_tk.ma_tk "
            str = " select c.*, tbldm_tk.ten_tk as ten_tk_co from (" & str & ") as c left outer join tbldm_tk" & _
                    " on c.tk_co = tbldm_tk.ma_tk "
            str = " select d.* from (" & str & ") as d order by ma_ct desc,ngay_ct,so_ct"

            lst.refreshLst(mdlAccounting.GenTH00(den_ngay.Value, madvcs.NText, _
                ma_km.NText, ma_vv.NText, ma_kh.NText, nhom_khach_hang.NText, ma_tk.NText, ma_ct.Ntext, "", _
                tu_ngay.Value, False, Release.Value) & str & " drop table #MELREMEX_VIEW_TH00")

            ' Switches to the results tab. This only happens when no exception was raised.
            tbc.SelectedIndex = 1
        Catch ex As Exception
            ' Errors are logged and not rethrown.
            Subs.LogDefect(ex, "")
        End Try
    End Sub

    Private Sub lst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lst.KeyDown
        If e.KeyCode = Keys.F7 Then
            ' F7 does nothing until the list has been filled.
            If lst.DataSource Is Nothing Then
                Exit Sub
            End If
            Dim rpt As New MELREMEX.erp.Reports.frmReport
            rpt.AddTable(lst.DataSource)
            rpt.InitParamsControl(Me.TabPage1)
            rpt.addParam("ReleaseInt") = Me.Release.ValueInt
            rpt.addParam("ReleaseText") = Me.Release.ValueText
            rpt.Show(Name, CaculateRpt.Report_ProcessStyle.Button)
        End If
    End Sub


End Class
