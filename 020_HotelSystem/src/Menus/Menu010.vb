Partial Class frmMain
    Private Sub AddMenu010()
    End Sub
End Class
