''' <summary>
''' The main window: an MDI parent whose menu has one item per job of the parts.
''' Each part adds its items in Menus\MenuNNN.vb.
''' </summary>
Partial Class frmMain
    Inherits Form

    Public DBWork As SqlConnection
    Public ErpConnectionString As String
    Public NguoiDung As BNH_SECURYTY05.BSNguoiDung
    Friend WithEvents MainMenu As New MenuStrip

    Public Sub New()
        Me.Text = "Hotel"
        Me.IsMdiContainer = True
        Me.Size = New Drawing.Size(1024, 700)
        Me.WindowState = FormWindowState.Maximized
        MainMenu.LayoutStyle = ToolStripLayoutStyle.Flow
        Me.MainMenuStrip = MainMenu
        Me.Controls.Add(MainMenu)
    End Sub

    Public Sub BuildMenu()
        AddFentaNorMenu()
        AddRalmeTixMenu()
        AddBLFOPhong05Menu()
        AddBSHotelSercurityMenu()
        AddDorriVanMenu()
        AddBL05KhachHang1Menu()
        AddMELREMEXerpAccountingReportsMenu()
        AddBHMFolioMenu()
        AddGiaoDichNhaHangMenu()
        AddSyviVexMenu()
        AddPRIRELORMembersMenu()
        AddAlviLioMenu()
        AddBLFOGiaoDichVatTu1Menu()
        AddNHTransferAccountMenu()
    End Sub

    ''' <summary>Adds a top-level menu with one item per job.</summary>
    Private Sub AddMenu(ByVal Text As String, ByVal ParamArray Jobs() As Object)
        Dim mnu As New ToolStripMenuItem(Text)
        For i As Integer = 0 To Jobs.Length - 1 Step 2
            Dim d As [Delegate] = CType(Jobs(i + 1), [Delegate])
            Dim job As Action = CType([Delegate].CreateDelegate(GetType(Action), d.Target, d.Method), Action)
            mnu.DropDownItems.Add(CStr(Jobs(i)), Nothing, Sub() RunJob(job))
        Next
        MainMenu.Items.Add(mnu)
    End Sub

    Private Sub RunJob(ByVal Job As Action)
        Try
            Job()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>Hands a part's object the hotel database, the SQL Server path and the window's title.</summary>
    Private Function WithDB(Of T As FentaNor.ZENLETECBaseDataClass)(ByVal obj As T) As T
        obj.DBWork = DBWork
        obj.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer
        obj.Title = Me.Text
        Return obj
    End Function

    ''' <summary>Shows an MDI child with a list of these columns that Fill fills.</summary>
    Private Function ShowList(ByVal Title As String, ByVal Columns() As String, ByVal ColumnWidth As Integer, ByVal Fill As Action(Of ListView)) As Form
        Dim frm As New Form With {.Text = Title, .MdiParent = Me}
        Dim lv As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
        For Each s As String In Columns
            lv.Columns.Add(s, ColumnWidth)
        Next
        frm.Controls.Add(lv)
        Fill(lv)
        frm.Show()
        Return frm
    End Function
End Class
