Option Compare Text

Imports MELREMEX.Coms
Imports MELREMEX.erp.Reports

''' <summary>
''' The form reads request lines into one base query kept in sQuery, then shows that query three
''' ways: totals per document in lst, totals per item in lstHangHoa, and the lines of one item in
''' lstHangHoaDetail. F7 on each list prints its rows through frmReport.
''' </summary>
Public Class frmX_BaoCaoTheoYeuCauXuatHang

    Dim ma_ct As String = "DENGHIXUATHANG"
    ''' <summary>
    ''' The OK handler sets this, and Details reuses it. Item details therefore follow the criteria
    ''' of the last OK, not whatever the filter controls show now.
    ''' </summary>
    Private sQuery As String


    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick

        Try


            ' The dates are written as year, month and day digits with the invariant culture, so
            ' the text compares the same way whatever the user's culture is. Both date bounds are
            ' inclusive. The unit, customer and item filters add their own " and " fragments, and
            ' Release.Value is appended to the query as it stands.
            sQuery = _
            "select a.RecID,a.Release,b.ID,b.ma_vt,b.so_luong_yeu_cau,b.gia,b.gia1,b.tien from PH1500 a inner join PH1503 b on a.RecID=b.RecID " & _
            "where a.ma_ct='" & ma_ct & "' and del=0 and ngay_hoa_don>='" & tu_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' and ngay_hoa_don<='" & den_ngay.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' " & _
                     madvcs.sQueryFilterMadvcs(False, " and ", "") & ma_kh.sQueryFilterMa_So("", "", " and ") & ma_vt.sQueryFilterMa_So("", "", " and ") & Release.Value


            ' This condition reads the global temp table ##Gen_Groups. Every query built from
            ' sQuery goes through GenGroup with the same group text before refreshLst runs it.
            If nhom_vat_tu.Text <> "" Then
                sQuery &= " and (ma_vt in (select ma_so from ##Gen_Groups))"
            End If

            Dim SQL As String
            ' The lines are summed per RecID. A document with lines of quantity 3 and 5 shows
            ' so_luong_yeu_cau 8.
            SQL = _
            "select RecID,sum(so_luong_yeu_cau) so_luong_yeu_cau, sum(tien) t_tien from " & _
            "(" & sQuery & ") b group by RecID"

            ' The customer table is left-joined, so a document with no matching customer still
            ' appears, with empty name, address and phone.
            SQL = _
            "select c.*,d.so_luong_yeu_cau, d.t_tien, IsNull(e.ten_kh,'') ten_kh,IsNull(e.dia_chi,'') dia_chi,IsNull(e.dien_thoai,'') dien_thoai from PH1500 c inner join (" & SQL & _
            ") d on c.RecID=d.RecID left outer join tblDM_KH e on c.ma_kh=e.ma_kh order by ngay_hoa_don"

            lst.refreshLst(GenGroup(SQL, nhom_vat_tu.Text), "", Nothing)
            ' This switches to the tab at index 1.
            tbc.SelectedIndex = 1

            Dim sq As String
            ' Prices are summed, not averaged. Two lines of the same item and Release priced 10
            ' and 12 give gia 22.
            sq = _
            "select ma_vt, Release, sum(gia) gia, sum(gia1) gia1,sum(so_luong_yeu_cau) so_luong_yeu_cau, sum(tien) tien from " & _
            "(" & sQuery & ") b group by ma_vt,Release"

            ' The inner join to tblDM_VT drops items that are not in the item catalog. An item
            ' linked to several material groups gives one row for each link.
            sq = "select c.*,d.Release,d.gia,d.gia1,d.so_luong_yeu_cau,d.tien, IsNull(f.ma_nhom,'') ma_nhom, IsNUll(f.ten_nhom,'') ten_nhom from (" & sq & _
            ") d inner join tblDM_VT c on d.ma_vt = c.ma_vt left outer join tblDM_NHOM_CHI_TIET e on c.ma_vt = e.ma_so left outer join " & _
            "(select * from tblDM_NHOM where loai_nhom='nhom_vat_tu') f on e.ma_nhom=f.ma_nhom " & _
            "order by c.ma_vt"

            lstHangHoa.refreshLst(GenGroup(sq, nhom_vat_tu.Text), "", Nothing)

        Catch ex As Exception
            ' On failure the error is logged and the lists keep their previous rows.
            Subs.LogDefect(ex, "")
        End Try
    End Sub
    Private Sub lst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lst.KeyDown
        If e.KeyCode = Keys.F7 Then
            Dim frm As New frmReport
            frm.AddTable(lst.DataSource, -1)
            frm.InitParamsControl(Me.TabPage1)
            frm.addParam("ReleaseInt") = Release.ValueInt
            frm.addParam("ReleaseText") = Release.ValueText
            frm.addParam("ten_kh") = ma_kh.Ten
            frm.addParam("ten_vt") = ma_vt.Ten
            frm.addParam("ten_nhom_vt") = nhom_vat_tu.Ten

            frm.Show("BaoCaoTheoYeuCauXuatHang_HoaDon")
        End If
    End Sub

    Private Sub lstHangHoa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstHangHoa.KeyDown
        If e.KeyCode = Keys.F7 Then

            Dim frm As New frmReport
            frm.AddTable(lstHangHoa.DataSource, -1)
            frm.InitParamsControl(Me.TabPage1)
            frm.addParam("ReleaseInt") = Release.ValueInt
            frm.addParam("ReleaseText") = Release.ValueText

            frm.Show("BaoCaoTheoYeuCauXuatHang_HangHoa")
        ElseIf e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.F2 Then
            ' Enter, F2 and a double-click all open the details of the focused item.
            Details(CString(lstHangHoa.DatarowFocused(True)!ma_vt, False))
        End If
    End Sub
    Private Sub dblClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstHangHoa.MouseDoubleClick
        Details(CString(lstHangHoa.DatarowFocused(True)!ma_vt, False))
    End Sub
    Private Sub Details(ByVal ma_vt_ As String)
        Dim sql As String
        sql = "select c.*,d.ten_vt,d.cach_tinh_gia,d.dvt, e.ngay_ct,e.so_ct,e.ngay_hoa_don,e.ma_kh,e.Deposite,e.CustomerName,e.CustomerAddress,e.CustomerPhone," & _
                    "f.ten_kh,f.dia_chi dia_chi_kh,f.dien_thoai from " & _
                    "(" & sQuery & ") c inner join tblDM_VT d on c.ma_vt=d.ma_vt inner join PH1500 e on c.RecID=e.RecID left outer join tblDM_KH f on e.ma_kh=f.ma_kh " & _
                    "where c.ma_vt=N'" & CString(ma_vt_, True) & "' order by ngay_hoa_don, so_ct "

        lstHangHoaDetail.refreshLst(GenGroup(sql, nhom_vat_tu.Text), "", Nothing)
        ' The details tab is at index 3.
        tbc.SelectedIndex = 3
    End Sub
   
    Private Sub lstHangHoaDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstHangHoaDetail.KeyDown
        If e.KeyCode = Keys.F7 Then
            Dim frm As New frmReport
            frm.AddTable(lstHangHoaDetail.DataSource, -1)
            frm.InitParamsControl(Me.TabPage1)
            frm.addParam("ReleaseInt") = Release.ValueInt
            frm.addParam("ReleaseText") = Release.ValueText
            frm.addParam("ten_kh") = ma_kh.Ten
            ' This report gets the customer name but not the item or group names.
            frm.Show("BaoCaoTheoYeuCauXuatHang_ChiTiet1MatHang")
        End If
    End Sub


End Class
