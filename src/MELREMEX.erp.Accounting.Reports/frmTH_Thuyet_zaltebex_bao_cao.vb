' When OK is clicked, the form queries a DataTable using its date range and filter fields, shows
' it in the list, then fills a user-chosen Excel template from that list's data.
Imports MELREMEX.Coms
Public Class frmTH_Thuyet_zaltebex_bao_cao

    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try
            Try
                Dim dt As DataTable = Nothing
                dt = frmTH_Bang_can_doi_tk.Dttbl_Bang_can_doi_ps_tk(MELREMEX.Coms.funcs.To_Top_OfDay(tu_ngay.Value), MELREMEX.Coms.funcs.To_Top_OfDay(den_ngay.Value), madvcs.NText, ma_km.NText, ma_vv.NText, ma_kh.NText, nhom_khach_hang.NText, ma_tk.NText, False, Release.Value, ma_nt.NText, True)
                lst.refreshLst("", "", dt)
                ' Index 1 is the second tab, so the refreshed list comes into view.
                Tbc1.SelectedIndex = 1
                Dim fbg As New OpenFileDialog()
                fbg.InitialDirectory = IO.Path.Combine(Application.StartupPath, "ExcelTemplates")
                fbg.Filter = "XLS Excel files (*.xls, *.xlsx)|*.xls*"
                fbg.Title = "Hay chon file Excel theo mau Thuyet zaltebex bao cao tai chinh"
                ' Cancelling the dialog keeps the list filled but skips the template step.
                If fbg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' The template is filled from lst.Data_Source, not directly from dt, with
                    ' "ma_tk" as the key column.
                    MELREMEX.Coms.Subs.OpenAndReplaceEXCEL(fbg.FileName, lst.Data_Source, "{.*}", "ma_tk", "", "")
                End If

            Catch ex As Exception
                ' Any failure here is shown to the user and never rethrown.
                MELREMEX.Coms.Subs.LogDefect(ex, "")
            End Try
        Finally
        End Try
    End Sub
End Class
