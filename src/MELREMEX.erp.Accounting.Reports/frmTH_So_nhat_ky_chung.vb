' Runs a filtered report and shows its rows in lst. OK passes the filter controls' values to
' frmTH_So_quy.Init to build the query text, then loads the result into lst. F7 on the loaded list
' opens it in a report window.
#Region "Imports"
Imports System.Windows.Forms
Imports Microsoft.VisualBasic

Imports MELREMEX.SYS
Imports MELREMEX.IReports
Imports MELREMEX.Coms
Imports MELREMEX.Controls
Imports MELREMEX.eInvoices
#End Region

Public Class frmTH_So_nhat_ky_chung

    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try

            ' Sent with a drop of #MELREMEX_VIEW_TH00 appended, so the temp table goes away in the
            ' same batch.
            lst.refreshLst(frmTH_So_quy.Init(tu_ngay.Value, den_ngay.Value, madvcs.NText, ma_km.NText, ma_vv.NText, ma_kh.NText, ma_tk.NText, nhom_khach_hang.NText, True, "", Release.Value, ma_bo_phan.NText, ma_nt.NText, "", "") & " drop table #MELREMEX_VIEW_TH00 ", "", Nothing)
            ' Switches to the list tab only after a successful load; a failure is logged instead.
            Tbc1.SelectedIndex = 1
        Catch ex As Exception
            Subs.LogDefect(ex, "")
        End Try

    End Sub

    Private Sub lst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lst.KeyDown
        If e.KeyCode = Keys.F7 Then
            ' Before the first OK run nothing is bound, so F7 does nothing.
            If lst.DataSource Is Nothing Then Exit Sub
            Dim frt As New erp.Reports.frmReport
            frt.AddTable(lst.DataSource)
            ' Report parameters come from the filter controls on TabPage1.
            frt.InitParamsControl(TabPage1)
            frt.set_addParam("ReleaseInt", Release.ValueInt)
            frt.set_addParam("ReleaseText", Release.ValueText)
            frt.Show(Me.Name)
        End If
    End Sub
End Class
