Imports FentaNor
Imports BNH_SECURYTY05
Imports BSHotelSercurity

Partial Class frmMain
    ''' <summary>009's security jobs: rights of users and of groups, and the audit log.</summary>
    Private Sub AddMenu009()
        AddMenu("Bảo mật",
            "Danh mục quyền...", Sub() NewColMaTenParent("BS_DMUC_Quyen").ChoiseItemInListview("Quyền"),
            "Phân quyền người dùng...", Sub() ShowPhanQuyen009(False),
            "Phân quyền nhóm...", Sub() ShowPhanQuyen009(True),
            "Ghi hoạt động...", Sub() ShowTheoDoiHanhDong009(),
            "Nhật ký hoạt động...", Sub() ShowColTheoDoiHanhDong009())
    End Sub

    ''' <summary>Opens frmPhanQuyenNguoiDung (users) or frmPhanQuyenNhom (groups, IsNhom).</summary>
    Private Sub ShowPhanQuyen009(ByVal IsNhom As Boolean)
        Dim io = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer
        Dim colQuyen As New BLColMaTenParent("BS_DMUC_Quyen")
        colQuyen.DBWork = DBWork
        colQuyen.DataIOMethod = io
        colQuyen.LoadAll()
        Dim colNhom As New BSColNhom
        colNhom.DBWork = DBWork
        colNhom.DataIOMethod = io
        colNhom.LoadAll()
        Dim colNguoiDung As New BSColNguoiDung
        colNguoiDung.DBWork = DBWork
        colNguoiDung.DataIOMethod = io
        colNguoiDung.LoadAll()
        Dim frm As Object
        If IsNhom Then frm = New frmPhanQuyenNhom Else frm = New frmPhanQuyenNguoiDung
        frm.ColQuyen = colQuyen
        frm.ColNhom = colNhom
        frm.ColNguoiDung = colNguoiDung
        frm.UserLogin = NguoiDung
        frm.mObject = New BSPhanQuyenNguoiDung
        frm.IsNhom = IsNhom
        frm.PrepareControls()
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub

    ''' <summary>A new audit entry of the current user at the server's time; saved on OK.</summary>
    Private Sub ShowTheoDoiHanhDong009()
        Dim o As New BSTheoDoiHanhDong
        o.DBWork = DBWork
        o.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer
        o.Title = Me.Text
        o.Parent = NguoiDung
        GetServeDate(o.NgayThang, DBWork)
        If o.Show() Then o.Save()
    End Sub

    ''' <summary>The audit log in frmListviewBS.</summary>
    Private Sub ShowColTheoDoiHanhDong009()
        Dim col As New BSColTheoDoiHanhDong
        col.DBWork = DBWork
        col.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer
        col.Title = Me.Text
        col.LoadAll()
        Dim frm As New frmListviewBS
        frm.MdiParent = Me
        frm.TypeClass = BSSubFunction.TypePhanLoaiObejctBS.FunctionLogBS
        frm.mColActions = col
        frm.ShowCollectionToListview(False)
        frm.Show()
    End Sub
End Class
