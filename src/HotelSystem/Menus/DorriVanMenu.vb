Imports FentaNor
Imports DorriVan

Partial Class frmMain
    ''' <summary>DorriVan's jobs: materials, legacy materials, material price history, goods groups.</summary>
    Private Sub AddDorriVanMenu()
        AddMenu("Vật tư",
            "Nhập vật tư...", Sub()
                                  ' Picking the group comes first; cancelling the pick (Nothing)
                                  ' skips entry entirely.
                                  Dim nhom As BLMaTenParent = NewColMaTenParent("DMUC_CHNhomHang").ChoiseItemInListview("Nhóm hàng")
                                  If nhom IsNot Nothing Then NewColVatTu1(False).InputData(0, nhom, "Vật tư")
                              End Sub,
            "Sửa vật tư...", Sub()
                                 Dim obj As BLVatTu1 = NewColVatTu1(True).ChoiseItemFromList("Vật tư")
                                 ' The edit dialog opens with the material's own group, and Save
                                 ' runs only if Show returns True.
                                 If obj IsNot Nothing AndAlso obj.Show(obj.NhomHang, "Vật tư") Then obj.Save()
                             End Sub,
            "Xóa vật tư...", Sub()
                                 Dim obj As BLVatTu1 = NewColVatTu1(True).ChoiseItemFromList("Xóa vật tư")
                                 ' The confirmation shows the material's name, and only OK deletes
                                 ' it.
                                 If obj IsNot Nothing AndAlso MessageBox.Show(obj.Ten, "Xóa vật tư", MessageBoxButtons.OKCancel) = DialogResult.OK Then obj.Delete()
                             End Sub,
            "Vật tư (danh mục cũ)...", Sub() NewColVatTu(True).ChoiseItemFromList("Vật tư"),
            "Nhập vật tư (danh mục cũ)...", Sub()
                                                Dim nhom As BLMaTenParent = NewColMaTenParent("DMUC_CHNhomHang").ChoiseItemInListview("Nhóm hàng")
                                                If nhom IsNot Nothing Then NewColVatTu(False).InputData(nhom, "Vật tư")
                                            End Sub,
            "Nhập đơn giá vật tư...", Sub() NewColDonGiaVatTu(False).InputData("Đơn giá vật tư"),
            "Đơn giá vật tư...", Sub() EditDonGiaVatTu(),
            "Nhập nhóm hàng...", Sub() Call New DMUC_CHNhomHang_Cls().InputData(NewColNhomHang(False), "Nhóm hàng"),
            "Sửa nhóm hàng...", Sub()
                                    Dim obj As DMUC_CHNhomHang_Cls = PickNhomHang()
                                    If obj IsNot Nothing AndAlso obj.Show("Nhóm hàng") Then obj.Save()
                                End Sub,
            "Xóa nhóm hàng...", Sub()
                                    Dim obj As DMUC_CHNhomHang_Cls = PickNhomHang()
                                    If obj IsNot Nothing AndAlso MessageBox.Show(obj.Ten, "Xóa nhóm hàng", MessageBoxButtons.OKCancel) = DialogResult.OK Then obj.Delete()
                                End Sub)
    End Sub

    ''' <summary>
    ''' Passing False gives an empty collection for entry forms, and passing True loads every
    ''' material for picking or as a catalogue.
    ''' </summary>
    Private Function NewColVatTu1(ByVal Load As Boolean) As BLColVatTu1
        Dim col As BLColVatTu1 = WithDB(New BLColVatTu1)
        If Load Then col.LoadAll()
        Return col
    End Function

    Private Function NewColVatTu(ByVal Load As Boolean) As BLColVatTu
        Dim col As BLColVatTu = WithDB(New BLColVatTu)
        If Load Then col.LoadAll()
        Return col
    End Function

    Private Function NewColDonGiaVatTu(ByVal Load As Boolean) As BLColDonGiaVatTu
        Dim col As BLColDonGiaVatTu = WithDB(New BLColDonGiaVatTu)
        ' The table name must be set before LoadAll, which reads from that table.
        col.TableName = "DMUC_CHDonGiaVatTu"
        If Load Then col.LoadAll()
        Return col
    End Function

    Private Function NewColNhomHang(ByVal Load As Boolean) As DMUC_CHNhomHang_Coll
        Dim col As DMUC_CHNhomHang_Coll = WithDB(New DMUC_CHNhomHang_Coll)
        ' IsSaveInput is set on every collection returned here, loaded or not.
        col.IsSaveInput = True
        If Load Then col.LoadAll()
        Return col
    End Function

    ''' <summary>The goods and services sold on the restaurant bills and the minibar and service slips.</summary>
    Private Function GoodsAndServices() As BLColVatTu1
        ' Uses the same collection class as NewColVatTu1 but passes a different table name to the
        ' constructor.
        Dim col As BLColVatTu1 = WithDB(New BLColVatTu1("DMUC_CHHangHoaDichVu"))
        col.LoadAll()
        Return col
    End Function

    ''' <summary>A goods group picked in FentaNor's list, as DorriVan's own group object.</summary>
    Private Function PickNhomHang() As DMUC_CHNhomHang_Cls
        Dim nhom As BLMaTenParent = NewColMaTenParent("DMUC_CHNhomHang").ChoiseItemInListview("Nhóm hàng")
        If nhom Is Nothing Then Return Nothing
        ' The pick is made in FentaNor's list, then the whole DorriVan collection is reloaded and
        ' searched by that ID, so both must share the table's IDs; whatever FindByID returns for a
        ' missing ID is passed on.
        Return NewColNhomHang(True).FindByID(nhom.ID)
    End Function

    ''' <summary>Lists the price history (BLColDonGiaVatTu.ShowToListView); a double click edits the row, Delete deletes it.</summary>
    Private Sub EditDonGiaVatTu()
        Dim col As BLColDonGiaVatTu = NewColDonGiaVatTu(True)
        ' A plain form is built here in code rather than using a designer form.
        Dim frm As New Form With {.Text = "Đơn giá vật tư", .Width = 420, .Height = 320}
        Dim lv As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
        lv.Columns.Add("Ngày", 150)
        lv.Columns.Add("Vật tư", 240)
        col.ShowToListView(lv)
        AddHandler lv.DoubleClick, Sub()
                                       Dim obj As BLDonGiaVatTu = lv.SelectedItems(0).Tag
                                       ' The steps run in order through AndAlso: edit, save, then
                                       ' reload the material so the row can show its data; the row
                                       ' is redrawn only if all three return True.
                                       If obj.Show("Đơn giá vật tư") AndAlso obj.Save() AndAlso obj.VatTu.Load() Then obj.ShowToListView(lv.SelectedItems(0))
                                   End Sub
        AddHandler lv.KeyDown, Sub(s As Object, e As KeyEventArgs)
                                   ' Delete acts only when a row is selected, and the row leaves
                                   ' the list only if Delete returned True, so a failed delete
                                   ' keeps it visible.
                                   If e.KeyCode = Keys.Delete AndAlso lv.SelectedItems.Count > 0 AndAlso CType(lv.SelectedItems(0).Tag, BLDonGiaVatTu).Delete() Then lv.SelectedItems(0).Remove()
                               End Sub
        frm.Controls.Add(lv)
        ' As a non-modal MDI child, the form keeps the collection and the ListView alive through
        ' the handlers that capture them.
        frm.MdiParent = Me
        frm.Show()
    End Sub
End Class
