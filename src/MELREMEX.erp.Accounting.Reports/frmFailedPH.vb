Imports MELREMEX.SQLDatabase, MELREMEX.Controls
Imports MELREMEX.Coms
Imports MELREMEX.erp.Reports
Imports MELREMEX.Coms.Subs

Public Class frmFailedPH

    Private Sub tbc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbc.SelectedIndexChanged
        ' Loading waits until the handle exists. The Shown handler then picks the tab, and that
        ' raises this event to fill the tab's list.
        If Me.IsHandleCreated Then
            If tbc.SelectedIndex = 1 Then
                lst2.Items.Clear()
                lst2.refreshLst(" Melremex_Valid_PH11 @madvcs = N'" & GlobalParams.get_madvcs(True) & "'", "", Nothing)
            ElseIf tbc.SelectedIndex = 0 Then
                lst1.Items.Clear()
                lst1.refreshLst(" Melremex_Valid_PH15 @madvcs = N'" & GlobalParams.get_madvcs(True) & "'", "", Nothing)
            End If
        End If
    End Sub
    Private Sub frmFailedPH_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The tab to open comes from the caller's "index" parameter. Tab 0 is the first list and
        ' tab 1 the second. Tab 0 is already selected, so its list is filled here.
        tbc.SelectedIndex = funcs.CInt64(Me.Get_Set_Param("index", "string"))
        If tbc.SelectedIndex = 0 Then tbc_SelectedIndexChanged(tbc, EventArgs.Empty)
    End Sub
End Class
