Imports BL05KhachHang1

Partial Class frmMain
    ''' <summary>BL05KhachHang1's job: customers and companies (frmKhachHang1).</summary>
    Private Sub AddBL05KhachHang1Menu()
        AddMenu("Khách hàng",
            "Loại khách hàng...", Sub() NewColIndex("DMUC_CHFlagType", True).ChoiseItemInListview("Loại khách hàng"),
            "Mã giá...", Sub() NewColIndex("DMUC_FORateCode", True).ChoiseItemInListview("Mã giá"),
            "Nhập khách hàng...", Sub() NewColKhachHang1(False).InputData(NewColIndex("DMUC_CHFlagType", True), NewColIndex("DMUC_FORateCode", True), "Khách hàng"),
            "Khách hàng...", Sub()
                                 ' The customer list is loaded in full for picking, while data
                                 ' entry above starts from an unloaded collection. A Nothing pick
                                 ' skips the form entirely.
                                 Dim obj As BLKhachHang1 = NewColKhachHang1(True).ChoiseItemInListview("Khách hàng")
                                 ' The customer is saved only when Show returns True, so
                                 ' cancelling the form leaves the stored row untouched.
                                 If obj IsNot Nothing AndAlso obj.Show(NewColIndex("DMUC_CHFlagType", True), NewColIndex("DMUC_FORateCode", True), "Khách hàng") Then obj.Save()
                             End Sub)
    End Sub

    ''' <summary>
    ''' Load picks between an empty collection, which data entry uses, and one filled with every
    ''' customer row, which the picker uses.
    ''' </summary>
    Private Function NewColKhachHang1(ByVal Load As Boolean) As BLColKhachHang1
        Dim col As BLColKhachHang1 = WithDB(New BLColKhachHang1)
        col.IsSaveInput = True
        If Load Then col.LoadAll()
        Return col
    End Function
End Class
