''' <summary>
''' The program's start: reads the settings, opens the hotel database and shows the main window.
''' </summary>
Module Program
    Sub Main()
        Application.EnableVisualStyles()
        Dim DBWork As New SqlConnection(My.Settings.HotelConnection)
        DBWork.Open()
        Dim frm As New frmMain
        frm.DBWork = DBWork
        frm.ErpConnectionString = My.Settings.ErpConnection
        frm.NguoiDung = My.Settings.CurrentUser
        frm.BuildMenu()
        Application.Run(frm)
        DBWork.Close()
    End Sub
End Module
