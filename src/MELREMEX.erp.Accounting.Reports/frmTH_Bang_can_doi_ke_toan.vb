' On OK, builds a balance table for the unit in madvcs and the chosen Release, from
' funcs.To_Top_OfYear of ngay_ct up to ngay_ct. It then passes the table and the form's inputs to
' a report window and shows it.
Imports MELREMEX.Coms
Imports MELREMEX.Controls

Public Class frmTH_Bang_can_doi_ke_toan
    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try
            Dim frpt As New MELREMEX.erp.Reports.frmReport()
            Dim tbl As DataTable = MELREMEX.erp.Accounting.Reports.frmTH_Bang_can_doi_tk.Dttbl_Bang_can_doi_ps_tk(funcs.To_Top_OfYear(ngay_ct.Value), ngay_ct.Value, madvcs.NText, "", "", "", "", "", False, Me.Release.Value)

            frpt.AddTable(tbl)

            frpt.InitParamsControl(Me)
            ' The release is sent both as a number and as display text, so the report can filter
            ' on one and print the other.
            frpt.addParam("ReleaseInt") = Me.Release.ValueInt
            frpt.addParam("ReleaseText") = Me.Release.ValueText
            frpt.Show(Me.Name)
        Catch ex As Exception
            LogDefect(ex)
        End Try
    End Sub
End Class
