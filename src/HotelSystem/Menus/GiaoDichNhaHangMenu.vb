Imports GiaoDichNhaHang

Partial Class frmMain
    ''' <summary>GiaoDichNhaHang's jobs: outlets, dining tables and their status, ticket sales.</summary>
    Private Sub AddGiaoDichNhaHangMenu()
        AddMenu("Nhà hàng",
            "Nhập nhà hàng...", Sub() WithDB(New BFOColNhaHang).InputData("Nhà hàng", True),
            "Sửa nhà hàng...", Sub() EditOutlet(),
            "Nhập bàn ăn...", Sub() InputTables(),
            "Sửa bàn ăn...", Sub() EditTable(),
            "Trạng thái bàn ăn...", Sub() ChangeTableStatus(),
            "Vé bán trong ngày...", Sub() ShowTickets(),
            "Hủy vé...", Sub() VoidTicket())
    End Sub

    ''' <summary>The outlet whose code the user types, or Nothing.</summary>
    Private Function AskOutlet() As BFONhaHang
        Dim n As BFONhaHang = WithDB(New BFONhaHang)
        n.Ma = InputBox("Mã nhà hàng", "Nhà hàng").Trim
        If n.Ma = "" OrElse Not n.LoadByMa() OrElse n.ID = 0 Then Return Nothing
        Return n
    End Function

    Private Sub EditOutlet()
        Dim n As BFONhaHang = AskOutlet()
        If n IsNot Nothing AndAlso n.Show("Nhà hàng " & n.Ma) Then n.Save()
    End Sub

    ''' <summary>Repeat entry of the dining tables of one outlet.</summary>
    Private Sub InputTables()
        Dim n As BFONhaHang = AskOutlet()
        If n Is Nothing Then Exit Sub
        Dim col As BFBColTable = WithDB(New BFBColTable)
        col.NguoiDung = NguoiDung
        col.InputData(n.ID, "Bàn ăn - " & n.Ten, True, NguoiDung)
    End Sub

    ''' <summary>The dining table whose code the user types, or Nothing.</summary>
    Private Function AskTable() As BFBTable
        Dim b As BFBTable = WithDB(New BFBTable)
        b.NguoiDung = NguoiDung
        b.Ma = InputBox("Mã bàn", "Bàn ăn").Trim
        If b.Ma = "" OrElse Not b.LoadByMa() OrElse b.ID = 0 Then Return Nothing
        Return b
    End Function

    Private Sub EditTable()
        Dim b As BFBTable = AskTable()
        If b IsNot Nothing AndAlso b.Show("Bàn " & b.Ma, NguoiDung) Then b.Save()
    End Sub

    ''' <summary>Shows a table's status and sets the one the user types (VC, VD or OCC).</summary>
    Private Sub ChangeTableStatus()
        Dim b As BFBTable = AskTable()
        If b Is Nothing Then Exit Sub
        Dim sNow As String = BFBTable.GetStatus(b.Ma, DBWork).ToString
        Dim sNew As String = InputBox("Trạng thái của bàn " & b.Ma & ": " & sNow & vbCrLf & "Trạng thái mới (VC, VD, OCC)", "Bàn ăn", sNow).Trim.ToUpper
        Dim nNew As BFBTable.TypeStatus
        If sNew <> "" AndAlso [Enum].TryParse(sNew, nNew) AndAlso [Enum].IsDefined(GetType(BFBTable.TypeStatus), nNew) Then BFBTable.UpdateStatus(DBWork, nNew, b.ID)
    End Sub

    ''' <summary>An MDI child with the tickets sold on the day the user types.</summary>
    Private Sub ShowTickets()
        Dim d As Date
        If Not Date.TryParse(InputBox("Ngày", "Vé bán", Today.ToShortDateString), d) Then Exit Sub
        Dim col As BFOColTicketSales = WithDB(New BFOColTicketSales)
        col.NguoiDung = NguoiDung
        col.TableNameNguoiDung = "BS_DMUC_NguoiDung"
        col.LoadByNgayThang(d, d)
        ShowList("Vé bán " & d.ToShortDateString, {"Mã", "Seri", "Diễn giải", "Thực thu", "Hủy"}, 120,
                 Sub(lv)
                     For Each t As BFOTicketSales In col
                         lv.Items.Add(New ListViewItem(New String() {t.ID, t.FullSeri, t.DienGiai, t.GiaTriThucThu.ToString("#,##0.00"),
                                                                    IIf(t.Status = BFOTicketSales.TypeStatus.Deactive, "x", "")}))
                     Next
                 End Sub)
    End Sub

    ''' <summary>Voids the ticket whose ID the user types. Load is False when no ticket has that ID.</summary>
    Private Sub VoidTicket()
        Dim t As BFOTicketSales = WithDB(New BFOTicketSales)
        t.ID = CInt(Val(InputBox("Mã vé", "Hủy vé")))
        If t.ID = 0 Then Exit Sub
        If Not t.Load() Then
            MessageBox.Show("Không tìm thấy vé " & t.ID & ".", "Hủy vé", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If MessageBox.Show("Hủy vé " & t.FullSeri & "?", "Hủy vé", MessageBoxButtons.YesNo) = DialogResult.Yes Then
            t.UpdateStatus(BFOTicketSales.TypeStatus.Deactive, NguoiDung.ID)
        End If
    End Sub
End Class
