Partial Class frmMain
    ''' <summary>RalmeTix's LAN messenger.</summary>
    Private Sub AddRalmeTixMenu()
        ' Call lets the new messenger window's ShowDialog run as a statement, modal over the main
        ' window.
        AddMenu("Tiện ích",
            "Gửi tin nhắn trong mạng...", Sub() Call New RalmeTix.BLLANMessage().ShowDialog(Me))
    End Sub
End Class
