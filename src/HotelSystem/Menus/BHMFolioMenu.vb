Imports FentaNor
Imports BHMFolio

Partial Class frmMain
    ''' <summary>BHMFolio's jobs: folio lines and corrections, group folios, payments, VAT invoices.</summary>
    Private Sub AddBHMFolioMenu()
        AddMenu("Folio",
            "Sửa dòng folio...", Sub() EditFolio(False),
            "Điều chỉnh dòng folio...", Sub() EditFolio(True),
            "Nhập dòng folio...", Sub() EnterFolioLines(),
            "Dòng folio của nhóm...", Sub() ShowGroupLines(),
            "Nhập nhóm folio...", Sub() WithDB(New BFOColGroupFolio).InputData("Nhóm folio", True, NguoiDung),
            "Sửa nhóm folio...", Sub() EditGroupFolio(),
            "Tạo nhóm folio cho lượt ở...", Sub() CreateGroupFolioForStay(),
            "Thanh toán nhóm folio...", Sub() PayGroupFolio(),
            "Nhập thanh toán...", Sub() EnterPayments(),
            "Hóa đơn VAT mới...", Sub() EditInvoice(""),
            "Sửa hóa đơn VAT...", Sub() EditInvoice(InputBox("Số hóa đơn", "Hóa đơn VAT")))
    End Sub

    Private Function FolioGroup(ByVal ID As Integer) As BFOGroupFolio
        Dim g As BFOGroupFolio = WithDB(New BFOGroupFolio)
        ' Its own user object, with no name: loading a group folio writes the row's user into it, and keeps the name when no such user is found.
        g.NguoiDung = New BNH_SECURYTY05.BSNguoiDung With {.ID = NguoiDung.ID}
        g.ID = ID
        Return g
    End Function

    Private Function FolioPayments() As BFOColPayment
        Dim col As BFOColPayment = WithDB(New BFOColPayment)
        col.NguoiDung = NguoiDung
        Return col
    End Function

    Private Function DefaultCurrency() As BLIndex
        Dim c As BLIndex = WithDB(New BLIndex("DMUC_CHDonViTienTe"))
        c.ID = 1
        c.Load()
        Return c
    End Function

    ''' <summary>The latest rate kept (Tùy chọn → Tỷ giá) from the default currency to VND (ID 1), as GiaoDichNhaHang and NHTransferAccount take it.</summary>
    Private Function ExchangeRate() As Double
        Dim rate As SyviVex.BLTheoDoiTyGia = WithDB(New SyviVex.BLTheoDoiTyGia)
        rate.LoadLast(DefaultCurrency().ID, 1)
        Return rate.GiaTri
    End Function

    ''' <summary>Says that the number the user typed is not found; returns False.</summary>
    Private Function NotFound(ByVal What As String) As Boolean
        MessageBox.Show("Không tìm thấy " & What & ".", "Folio", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
    End Function

    ''' <summary>The group folio whose number the user types; Nothing for a blank number, or for one not found (said so, and Found False).</summary>
    Private Function AskGroupFolio(Optional ByRef Found As Boolean = True) As BFOGroupFolio
        Dim g As BFOGroupFolio = FolioGroup(0)
        g.So = InputBox("Số nhóm folio", "Nhóm folio").Trim
        If g.So = "" Then Return Nothing
        If g.LoadBySo() AndAlso g.ID <> 0 Then Return g
        Found = NotFound("nhóm folio " & g.So)
        Return Nothing
    End Function

    ''' <summary>Folio lines onto the group folio whose number the user types (blank for none).</summary>
    Private Sub EnterFolioLines()
        Dim Found As Boolean = True, g As BFOGroupFolio = AskGroupFolio(Found)
        If Found Then WithDB(New BFOColFolio With {.ObjectParent = g}).InputData("Dòng folio", True, NguoiDung)
    End Sub

    ''' <summary>A group folio for the stay whose ID the user types.</summary>
    Private Sub CreateGroupFolioForStay()
        Dim stay As New BFOInHouseRoom05.BFOInHouseRoom With {.DBWork = DBWork, .ID = CInt(Val(InputBox("Mã lượt ở", "Nhóm folio")))}
        If stay.Load() Then
            FolioGroup(0).CreateGroupFolio(stay.ID, 1)
        ElseIf stay.ID <> 0 Then
            NotFound("lượt ở " & stay.ID)
        End If
    End Sub

    ''' <summary>Edits a folio line by its ID, or posts a correction line that reverses it.</summary>
    Private Sub EditFolio(ByVal Correction As Boolean)
        Dim f As BFOFolio = WithDB(New BFOFolio)
        f.ID = CInt(Val(InputBox("Mã dòng folio", "Folio")))
        If f.ID = 0 OrElse Not f.Load() Then Exit Sub
        ' Load keeps the typed ID when there is no such line; the date then stays "not set".
        If f.NgayThang = #1/1/1900# Then NotFound("dòng folio " & f.ID) : Exit Sub
        If Correction Then f = f.Correction(f, NguoiDung)
        If f IsNot Nothing AndAlso f.Show(Correction, IIf(Correction, "Điều chỉnh", "Dòng folio")) Then f.Save()
    End Sub

    Private Sub EditGroupFolio()
        Dim g As BFOGroupFolio = AskGroupFolio()
        If g IsNot Nothing AndAlso g.Show("Nhóm folio " & g.So) Then g.Save()
    End Sub

    ''' <summary>An MDI child with the lines of a group folio and its balance.</summary>
    Private Sub ShowGroupLines()
        Dim g As BFOGroupFolio = AskGroupFolio()
        If g Is Nothing Then Exit Sub
        ShowList("Nhóm folio " & g.So & ": số dư " & g.Balance.ToString("#,##0.00"), {"Ngày", "Chứng từ", "Diễn giải", "Đơn giá", "Số lượng", "Thành tiền"}, 110,
                 Sub(lv) g.ColFolios.ShowToListView(lv))
    End Sub

    ''' <summary>Takes a payment for a group folio and posts it to the folio as a credit line.</summary>
    Private Sub PayGroupFolio()
        Dim g As BFOGroupFolio = AskGroupFolio()
        If g Is Nothing Then Exit Sub
        Dim p As BFOPayment = WithDB(New BFOPayment)
        p.NguoiDung = NguoiDung
        p.ExchangeRate = ExchangeRate()
        Dim dLocal As Double, sCC As String = ""
        If p.Show(NewColIndex("DMUC_CHPaymentMethod", True), NewColIndex("DMUC_CHCreditCardMadeBy", True), NewColIndex("DMUC_CHDonViTienTe", True),
                  "Thanh toán " & g.So, NguoiDung, DefaultCurrency(), dLocal, sCC) Then PostPayment(g, p, dLocal, sCC)
    End Sub

    ''' <summary>Takes payments for a group folio one after another, each posted as Thanh toán nhóm folio posts one.</summary>
    Private Sub EnterPayments()
        Dim g As BFOGroupFolio = AskGroupFolio()
        If g Is Nothing Then Exit Sub
        Dim col As BFOColPayment = FolioPayments()
        col.InputData(NewColIndex("DMUC_CHPaymentMethod", True), NewColIndex("DMUC_CHCreditCardMadeBy", True), NewColIndex("DMUC_CHDonViTienTe", True),
                      "Thanh toán " & g.So, False, NguoiDung, DefaultCurrency(), ExchangeRate())
        For Each p As BFOPayment In col
            PostPayment(g, p, 0, "")
        Next
    End Sub

    ''' <summary>Saves a payment on the group folio, dated now, and posts it to the folio as a credit line.</summary>
    Private Sub PostPayment(ByVal g As BFOGroupFolio, ByVal p As BFOPayment, ByVal dLocal As Double, ByVal sCC As String)
        p.Parent = g.ID
        p.NgayThang = Now
        If Not p.Save() Then Exit Sub
        Dim f As BFOFolio = WithDB(New BFOFolio)
        p.Cast(f, g.ID, dLocal, sCC)
        f.NguoiDung = NguoiDung
        f.InHouse = g.InHouse
        f.DateCreate = f.NgayThang
        f.Save()
    End Sub

    ''' <summary>A new VAT invoice (blank number) or the invoice with this number.</summary>
    Private Sub EditInvoice(ByVal So As String)
        Dim inv As BFOInvoiceVAT = WithDB(New BFOInvoiceVAT)
        inv.NguoiDung = New BNH_SECURYTY05.BSNguoiDung With {.ID = NguoiDung.ID, .UserName = NguoiDung.UserName}
        If So.Trim <> "" Then
            inv.So = So.Trim
            If Not inv.LoadBySo() OrElse inv.ID = 0 Then NotFound("hóa đơn VAT " & inv.So) : Exit Sub
        Else
            inv.Seri = BFOInvoiceVAT.Get_LastSeri_FO(DBWork)
        End If
        If inv.Show("Hóa đơn VAT", NguoiDung) Then inv.Save()
    End Sub
End Class
