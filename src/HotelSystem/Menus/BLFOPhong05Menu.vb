Imports BLFOPhong05

Partial Class frmMain
    ''' <summary>BLFOPhong05's jobs: rooms, room lists and status, housekeeping views, room types, colour types, room plan.</summary>
    Private Sub AddBLFOPhong05Menu()
        ' AddMenu takes the menu title and then alternating arguments: a caption, then the action
        ' that caption runs.
        AddMenu("Phòng",
            "Sửa phòng...", Sub() EditPhong(InputBox("Số phòng", "Sửa phòng")),
            "Nhập phòng...", Sub() NewColPhong(False).InputData(NewColVatTu1(True), NewColIndex("DMUC_CHTinhTrang", True), NewColRoomType(), NewColVatTu1(True),
                                                                 NewColIndex("DMUC_CHDonViTienTe", True), "Phòng", True, NguoiDung),
            "Danh sách phòng", Sub() ShowRoomList("Danh sách phòng", Sub(lv) NewColPhong(True).ShowToListView(lv)),
            "Phòng trống hôm nay", Sub() ShowRoomList("Phòng trống", Sub(lv)
                                                                        Dim col As BFOColPhongMini = NewColPhongMini()
                                                                        ' The window covers the whole of today, from
                                                                        ' midnight to one second before the next midnight;
                                                                        ' for a day D that is D 00:00:00 to D 23:59:59.
                                                                        col.LoadAllVacant(Date.Today, Date.Today.AddDays(1).AddSeconds(-1))
                                                                        col.ShowToListView(lv)
                                                                    End Sub),
            "Phòng có khách hôm nay", Sub() ShowRoomList("Phòng có khách", Sub(lv)
                                                                              Dim col As BFOColPhongMini = NewColPhongMini()
                                                                              ' Uses the same one-day window as the vacant list,
                                                                              ' but loads occupied rooms.
                                                                              col.LoadAllOCC(Date.Today, Date.Today.AddDays(1).AddSeconds(-1))
                                                                              col.ShowToListView(lv)
                                                                          End Sub),
            "Phòng bẩn", Sub() ShowRoomList("Phòng bẩn", Sub(lv)
                                                             Dim col As BFOColPhongMini = NewColPhongMini()
                                                             ' Selects rooms by their clean/dirty state instead
                                                             ' of by dates, so the list does not depend on the
                                                             ' day.
                                                             col.LoadBy_VC_VD(BFOPhongMini.TypePhongSachBan.PhongBan)
                                                             col.ShowToListView(lv)
                                                         End Sub),
            "Đổi phòng sạch/bẩn...", Sub()
                                         Dim so As String = InputBox("Số phòng", "Phòng sạch/bẩn")
                                         ' An empty answer, including Cancel, leaves every room
                                         ' unchanged.
                                         If so = "" Then Exit Sub
                                         Dim nhom As BFOPhongMini.TypePhongSachBan = BFOPhongMini.GetTrangThaiPhong_SachBan(so, DBWork)
                                         ' The new state is 1 minus the current one, so 0 becomes
                                         ' 1 and 1 becomes 0; the state is read and written by
                                         ' room number.
                                         BFOPhongMini.UpdateTrangThaiPhongSachBan(DBWork, 1 - nhom, so)
                                     End Sub,
            "Nhập loại phòng...", Sub() NewColRoomType().InputData(NguoiDung, "Loại phòng"),
            "Nhập màu...", Sub() BFOColorType_CTRL.InputData(DBWork, WithDB(New BFOColorType_Coll), NguoiDung, "Màu"),
            "Nhập sơ đồ phòng...", Sub() WithDB(New BFORoomPlanCOLL).InputData(NguoiDung, "Sơ đồ phòng"))
    End Sub

    ''' <summary>
    ''' The user is assigned before any load, and callers that only enter data pass False to get an
    ''' empty collection.
    ''' </summary>
    Private Function NewColPhong(ByVal Load As Boolean) As BFOColPhong
        Dim col As BFOColPhong = WithDB(New BFOColPhong)
        col.NguoiDung = NguoiDung
        If Load Then col.LoadAll()
        Return col
    End Function

    Private Function NewColPhongMini() As BFOColPhongMini
        Return WithDB(New BFOColPhongMini)
    End Function

    ''' <summary>
    ''' Always loaded, because both room entry and room editing offer its types to choose from.
    ''' </summary>
    Private Function NewColRoomType() As BFOColRoomType
        Dim col As BFOColRoomType = WithDB(New BFOColRoomType)
        col.LoadAll()
        Return col
    End Function

    Private Sub EditPhong(ByVal So As String)
        ' A blank or all-space number exits before any object is created.
        If So.Trim = "" Then Exit Sub
        Dim room As BFOPhong = WithDB(New BFOPhong)
        room.So = So.Trim
        ' A failed lookup and an ID of 0 are both treated as "no such room", and the method exits
        ' without a message.
        If Not room.LoadBySo() OrElse room.ID = 0 Then Exit Sub
        ' The room is saved only when Show returns True; otherwise edits stay in memory and are
        ' discarded with the object.
        If room.Show(NewColVatTu1(True), NewColIndex("DMUC_CHTinhTrang", True), NewColRoomType(), NewColVatTu1(True),
                     NewColIndex("DMUC_CHDonViTienTe", True), "Phòng " & room.So, NguoiDung) Then room.Save()
    End Sub

    ''' <summary>An MDI child listing rooms: number, type, condition, occupancy.</summary>
    Private Sub ShowRoomList(ByVal Caption As String, ByVal Fill As Action(Of ListView))
        ' Every room list shares these four column headers, so each caller supplies only the
        ' routine that fills the rows.
        ShowList(Caption, {"Số phòng", "Loại phòng", "Tình trạng", "Trạng thái"}, 120, Fill)
    End Sub
End Class
