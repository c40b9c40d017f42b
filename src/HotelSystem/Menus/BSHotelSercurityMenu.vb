Imports FentaNor
Imports BNH_SECURYTY05
Imports BSHotelSercurity

Partial Class frmMain
    ''' <summary>BSHotelSercurity's security jobs: rights of users and of groups, and the audit log.</summary>
    Private Sub AddBSHotelSercurityMenu()
        ' The arguments are caption/action pairs after the menu title; the rights catalogue entry
        ' only displays the list for picking.
        AddMenu("Bảo mật",
            "Danh mục quyền...", Sub() NewColMaTenParent("BS_DMUC_Quyen").ChoiseItemInListview("Quyền"),
            "Phân quyền người dùng...", Sub() ShowPhanQuyen(False),
            "Phân quyền nhóm...", Sub() ShowPhanQuyen(True),
            "Ghi hoạt động...", Sub() ShowTheoDoiHanhDong(),
            "Nhật ký hoạt động...", Sub() ShowColTheoDoiHanhDong())
    End Sub

    ''' <summary>Opens frmPhanQuyenNguoiDung (users) or frmPhanQuyenNhom (groups, IsNhom).</summary>
    Private Sub ShowPhanQuyen(ByVal IsNhom As Boolean)
        Dim colQuyen As BLColMaTenParent = NewColMaTenParent("BS_DMUC_Quyen")
        Dim colNhom As BSColNhom = WithDB(New BSColNhom)
        colNhom.LoadAll()
        Dim colNguoiDung As BSColNguoiDung = WithDB(New BSColNguoiDung)
        colNguoiDung.LoadAll()
        ' Declared As Object so one set of assignments serves both form classes; members are
        ' resolved at run time, so each form must expose every member set below.
        Dim frm As Object
        If IsNhom Then frm = New frmPhanQuyenNhom Else frm = New frmPhanQuyenNguoiDung
        frm.ColQuyen = colQuyen
        frm.ColNhom = colNhom
        frm.ColNguoiDung = colNguoiDung
        frm.UserLogin = NguoiDung
        ' Each dialog gets a new, empty rights object rather than a loaded one.
        frm.mObject = New BSPhanQuyenNguoiDung
        frm.IsNhom = IsNhom
        ' PrepareControls runs only after every collection and flag is assigned, so the form
        ' builds its controls from complete inputs.
        frm.PrepareControls()
        frm.ShowDialog(Me)
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here
        ' explicitly.
        frm.Dispose()
    End Sub

    ''' <summary>A new audit entry of the current user at the server's time; saved on OK.</summary>
    Private Sub ShowTheoDoiHanhDong()
        Dim o As BSTheoDoiHanhDong = WithDB(New BSTheoDoiHanhDong)
        o.Parent = NguoiDung
        GetServeDate(o.NgayThang, DBWork)
        ' The entry is written only when Show returns True.
        If o.Show() Then o.Save()
    End Sub

    ''' <summary>The audit log in frmListviewBS.</summary>
    Private Sub ShowColTheoDoiHanhDong()
        Dim col As BSColTheoDoiHanhDong = WithDB(New BSColTheoDoiHanhDong)
        col.LoadAll()
        Dim frm As New frmListviewBS
        frm.MdiParent = Me
        ' TypeClass tells the shared list form which kind of collection it is displaying.
        frm.TypeClass = BSSubFunction.TypePhanLoaiObejctBS.FunctionLogBS
        frm.mColActions = col
        frm.ShowCollectionToListview(False)
        ' Shown non-modally as an MDI child, so the form owns the loaded collection from here on.
        frm.Show()
    End Sub
End Class
