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
        frm.NguoiDung = New BNH_SECURYTY05.BSNguoiDung
        frm.NguoiDung.DBWork = DBWork
        frm.NguoiDung.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer
        frm.NguoiDung.UserName = My.Settings.CurrentUser
        frm.NguoiDung.LoadByUserName()
        frm.BuildMenu()
        ' An error that a window does not catch is shown, and the program goes on, as under the Windows host
        AddHandler Application.ThreadException, Sub(sender, e) MessageBox.Show(e.Exception.Message, frm.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Application.Run(frm)
        DBWork.Close()
    End Sub
End Module
