Imports FentaNor

Partial Class frmMain
    ''' <summary>FentaNor's catalogue jobs on the catalogue tables the parts name.</summary>
    Private Sub AddFentaNorMenu()
        ' Each caption is followed by its action; every action builds a new collection on the
        ' named catalogue table.
        AddMenu("Danh mục",
            "Đơn vị tiền tệ...", Sub() NewColIndex("DMUC_CHDonViTienTe", True).ChoiseItemInListview("Đơn vị tiền tệ"),
            "Nhập đơn vị tiền tệ...", Sub() NewColIndex("DMUC_CHDonViTienTe", False).InputData("Đơn vị tiền tệ", "Tên"),
            "Nhóm hàng...", Sub() NewColMaTenParent("DMUC_CHNhomHang").ShowAndChoiseFromTreeList("Nhóm hàng"),
            "Danh sách nhóm hàng...", Sub() NewColMaTenParent("DMUC_CHNhomHang").ChoiseItemInListview("Nhóm hàng"),
            "Nhập nhóm hàng...", Sub() NewColMaTenParent("DMUC_CHNhomHang", False).InputData("Nhóm hàng", "Mã", "Tên"))
    End Sub

    ''' <summary>
    ''' The table name goes to the constructor, so one collection class serves any catalogue table;
    ''' Load must always be given here.
    ''' </summary>
    Private Function NewColIndex(ByVal Table As String, ByVal Load As Boolean) As BLColIndex
        Dim col As BLColIndex = WithDB(New BLColIndex(Table))
        If Load Then col.LoadAll()
        Return col
    End Function

    ''' <summary>
    ''' Load is optional and defaults to True, unlike in NewColIndex.
    ''' </summary>
    Private Function NewColMaTenParent(ByVal Table As String, Optional ByVal Load As Boolean = True) As BLColMaTenParent
        Dim col As BLColMaTenParent = WithDB(New BLColMaTenParent(Table))
        If Load Then col.LoadAll()
        Return col
    End Function
End Class
