Imports NHTransferAccount
Imports HotelSystem.Tests.AccountingReportsTests

''' <summary>The transfer to accounting (NHTransferAccount) as its menu drives it, against both databases.</summary>
Public Class NHTransferAccountTests
    ''' <summary>
    ''' A six-digit random suffix, drawn once per test-class instance. Every code, account and bill
    ''' a test writes carries it, so rows from separate tests and runs in the shared databases do
    ''' not meet. Several tests also use it as a number: room IDs (Key, Key*10+i), a day offset, and
    ''' Key Mod 27 + 1, which always gives a day from 1 to 27 and so exists in every month.
    ''' </summary>
    Private ReadOnly Key As String = New Random().Next(100000, 999999).ToString

    Private Shared Function Scalar(ByVal cn As SqlConnection, ByVal sql As String, ByVal ParamArray nv() As Object) As Object
        Using cmd As New SqlCommand(sql, cn)
            ' Stepping by 2 up to Length-2 pairs them. An odd last element has no partner and is
            ' skipped (length 3 gives only i = 0), and no arguments give no parameters.
            For i As Integer = 0 To nv.Length - 2 Step 2
                cmd.Parameters.AddWithValue(CStr(nv(i)), nv(i + 1))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Returns a new transfer object on every call, set to the ERP connection string. The tests
    ''' call it again for each run instead of reusing one object.
    ''' </summary>
    Private Function Transfer() As PRIRELOR_MELREMEX_DataTransfer
        ' A shared global rather than a property of the object, so it is set again on every call
        ' instead of once per test.
        MELREMEX.Coms.GlobalParams.UN = "admin"
        Return New PRIRELOR_MELREMEX_DataTransfer With {.ConnectionString = TestDb.ErpConnectionString}
    End Function

    ''' <summary>
    ''' A material in MELREMEX, a dish whose norm uses 0.2 of it, and a bill of 3 dishes on the
    ''' account R&lt;key&gt; on 2031-03-0d; returns the bill's ID.
    ''' </summary>
    Private Function NewBill(ByVal cn As SqlConnection, ByVal erp As SqlConnection, ByVal d As Date, Optional ByVal Sfx As String = "", Optional ByVal Group As String = "") As Integer
        ' Sfx keeps materials, dishes and bill numbers distinct when one test makes several bills.
        ' The bill's account below uses Key alone, so all of a test's bills land on the same
        ' account unless the test moves one.
        Dim k = Key & Sfx
        ' The ERP material has stock account 1521, which later appears as the credit account of
        ' stock-issue lines.
        Scalar(erp, "INSERT INTO tblDM_VT (ma_vt, ten_vt, dvt, tk_vt) VALUES (@m, 'Coffee beans', 'kg', '1521')", "@m", "V" & k)
        ' With no Group the dish gets group 0 and no group row is written. One test relies on a
        ' grouped dish and an ungrouped one being issued to different warehouses.
        Dim grp = If(Group = "", 0, CInt(Scalar(cn, "INSERT INTO DMUC_CHNhomHang (Ma, Ten) VALUES (@g, @g) RETURNING ID", "@g", Group)))
        Dim dish = CInt(Scalar(cn, "INSERT INTO DMUC_CHHangHoaDichVu (Ma, Ten, NhomHang) VALUES (@m, 'Espresso', @g) RETURNING ID", "@m", "D" & k, "@g", grp))
        ' One dish uses 0.2 of the material, so a bill of 3 dishes issues 3 × 0.2 = 0.6 of it.
        Scalar(cn, "INSERT INTO DMUC_CHDinhMucSanPham (Parent, MaVT, SoLuong) VALUES (@p, @m, 0.2)", "@p", dish, "@m", "V" & k)
        ' The bill is timed at 20:00 on day d. That lies inside the window from d to d + 1 day − 1
        ' second that the nightly issue tests pass.
        Dim bill = CInt(Scalar(cn, "INSERT INTO DATA_FOGiaoDichNhaHang (So, NgayThang, MaTK) VALUES (@s, @d, @t) RETURNING ID",
                               "@s", "B" & k, "@d", d.AddHours(20), "@t", "R" & Key))
        ' The detail line stores the material code in Seri and the dish code in Pos, alongside the
        ' dish ID and quantity 3.
        Scalar(cn, "INSERT INTO DATA_FOChiTietGiaoDichNhaHang (Parent, HangHoa, SoLuong, Seri, Pos) VALUES (@b, @h, 3, @m, @p)",
               "@b", bill, "@h", dish, "@m", "V" & k, "@p", "D" & k)
        Return bill
    End Function

    ''' <summary>
    ''' A statistics account matching NewBill's bills. The tests check these values: MaTK5 and MaTK6
    ''' become the debit and credit of the cash voucher, MaTK7 the debit and MaTK9 the warehouse of
    ''' stock-issue lines, and MaTK8 the credit when a material has no stock account. MaTK10 empty
    ''' means no second warehouse.
    ''' </summary>
    Private Function Account() As BFOTaiKhoanThongKe
        Return New BFOTaiKhoanThongKe With {.Ma = "R" & Key, .Ten = "Cafe", .MaTK5 = "1111", .MaTK6 = "5113", .MaTK7 = "6211",
                                            .MaTK8 = "1522", .MaTK9 = "K1", .MaTK10 = ""}
    End Function

    ''' <summary>Runs Act on the first shown form of type TypeName.</summary>
    Private Shared Sub WhenShown(ByVal TypeName As String, ByVal Act As Action(Of Form))
        ' This Windows Forms timer ticks on the UI thread's message loop. It therefore keeps
        ' polling while a modal form, opened after this call, runs its own loop; that is why each
        ' test arms it before the call that shows the form.
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 ' The form is matched by type name only, and only once visible. A
                                 ' form created but not yet shown is passed over until a later
                                 ' tick.
                                 Dim f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType().Name = TypeName AndAlso x.Visible)
                                 If f Is Nothing Then Exit Sub
                                 ' The timer is stopped before Act, so a tick arriving while Act's
                                 ' clicks pump messages cannot run Act a second time.
                                 tmr.Stop()
                                 Act(f)
                             End Sub
        tmr.Start()
    End Sub

    <Fact>
    Public Sub AccountMapping_ARowPickedInTheGridIsEditedAndSaved()
        Using cn = TestDb.Hotel()
            ' The record is saved first through its class, so the list form has a row to find by
            ' its code.
            Dim acc As New DMUC_CHTaiKhoanThongKe_Cls With {.DBWork = cn, .Ma = "M" & Key, .Ten = "Bar", .MaTK7 = "6211"}
            Assert.True(acc.Save())
            Dim seen As String = Nothing
            ' The form is modal. This callback runs during DinhNghiaTaiKhoanChuyenDoi, which
            ' returns only after cmdClose, so seen is set by the time the asserts run.
            WhenShown("DMUC_CHTaiKhoanThongKe_FRM_COLL",
                      Sub(f)
                          Dim grid = Ctl(Of Xceed.Grid.GridControl)(f, "Grid")
                          ' Setting CurrentRow must load the row into the edit boxes. seen catches
                          ' the box before it is overwritten, proving it showed the stored 6211.
                          grid.CurrentRow = grid.DataRows.First(Function(r) CType(r.Tag, DMUC_CHTaiKhoanThongKe_Cls).Ma = "M" & Key)
                          seen = Ctl(Of TextBox)(f, "txtMaTK7").Text
                          Ctl(Of TextBox)(f, "txtMaTK7").Text = "6212"
                          ' OK writes the boxes to the current row; closing without it would leave
                          ' the table at 6211.
                          Ctl(Of Button)(f, "cmdOk").PerformClick()
                          Ctl(Of Button)(f, "cmdClose").PerformClick()
                      End Sub)
            Transfer().DinhNghiaTaiKhoanChuyenDoi(cn)
            Assert.Equal("6211", seen)
            ' The value is read from the table, not from acc, so the check proves the form wrote
            ' to the database.
            Assert.Equal("6212", Scalar(cn, "SELECT MaTK7 FROM DMUC_CHTaiKhoanThongKe WHERE ID = @i", "@i", acc.ID))
        End Using
    End Sub

    <Fact>
    Public Sub AccountMapping_ANumberClearedInTheGridFormIsSavedAsZero()
        Using cn = TestDb.Hotel(), msgs As New MessageCloser
            ' SoTK6 starts at 1, so a saved 0 can only come from the cleared box.
            Dim acc As New DMUC_CHTaiKhoanThongKe_Cls With {.DBWork = cn, .Ma = "Z" & Key, .Ten = "Spa", .MaTK7 = "6211", .SoTK6 = 1}
            Assert.True(acc.Save())
            WhenShown("DMUC_CHTaiKhoanThongKe_FRM_COLL",
                      Sub(f)
                          Dim grid = Ctl(Of Xceed.Grid.GridControl)(f, "Grid")
                          grid.CurrentRow = grid.DataRows.First(Function(r) CType(r.Tag, DMUC_CHTaiKhoanThongKe_Cls).Ma = "Z" & Key)
                          ' An empty numeric box must be taken as 0 rather than rejected, since
                          ' the assert below expects no message to be recorded.
                          Ctl(Of TextBox)(f, "txtSoTK6").Text = ""
                          Ctl(Of TextBox)(f, "txtMaTK7").Text = "6212"
                          Ctl(Of Button)(f, "cmdOk").PerformClick()
                          Ctl(Of Button)(f, "cmdClose").PerformClick()
                      End Sub)
            Transfer().DinhNghiaTaiKhoanChuyenDoi(cn)
            ' Both columns are joined into one string so a single query checks them: "6212 0".
            Assert.Equal("6212 0", Scalar(cn, "SELECT MaTK7 || ' ' || SoTK6 FROM DMUC_CHTaiKhoanThongKe WHERE ID = @i", "@i", acc.ID))
            Assert.Empty(msgs.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub PaymentList_TheFolioPaymentsOfTheAccountBetweenTwoDates()
        Using cn = TestDb.Hotel()
            ' 101 is paid by its guest, 102 on the group folio of Bo Tran's stay (the line has no room).
            Dim ann = CInt(Scalar(cn, "INSERT INTO DATA_FOGuest (FullName) VALUES ('Ann Lee') RETURNING ID"))
            Dim bo = CInt(Scalar(cn, "INSERT INTO DATA_FOGuest (FullName) VALUES ('Bo Tran') RETURNING ID"))
            ' The stay row carries room 102 and the group folio points at it. The folio line for
            ' 102 has an empty room, so the room the list shows must come through this chain.
            Dim stay = CInt(Scalar(cn, "INSERT INTO DATA_FOTransactRooms (So, Guest) VALUES ('102', @g) RETURNING ID", "@g", bo))
            Dim grp = CInt(Scalar(cn, "INSERT INTO DATA_FOGroupFolio (InHouse) VALUES (@s) RETURNING ID", "@s", stay))
            ' Each tuple is time, room and FlagParent. The window covers day one to day two, so
            ' 101 (day one) and 102 (day two, 18:00) qualify. 103 falls on day three and 104 has
            ' flag 0, so both are left out.
            For Each p In {({"2031-05-01 09:00", "101", "9"}), ({"2031-05-02 18:00", "102", "9"}), ({"2031-05-03 08:00", "103", "9"}), ({"2031-05-02 10:00", "104", "0"})}
                ' The folio account is the filter code plus "1". Room 101's row carries its guest
                ' ID and room 102's row carries the group folio as Parent; every other row has 0
                ' in both.
                Scalar(cn, "INSERT INTO DATA_FOFolio (NgayThang, FlagParent, MaTK, SoPhong, ThanhTien1, DienGiai, Guest, Parent) VALUES (@d, @f, @t, @r, 500000, 'Cash', @g, @p)",
                       "@d", CDate(p(0)), "@f", CInt(p(2)), "@t", "P" & Key & "1", "@r", If(p(1) = "102", "", p(1)), "@g", If(p(1) = "101", ann, 0), "@p", If(p(1) = "102", grp, 0))
            Next
            Dim col As New PRIRELOR_MELREMEX_TransferPayments_Coll With {.DBWork = cn}
            ' The end date has no time, yet the 18:00 row on that day is expected, so the end
            ' bound must cover the whole day.
            Assert.True(col.LoadAllBy_User(New BFOTaiKhoanThongKe With {.MaTK3 = "P" & Key}, #5/1/2031#, #5/2/2031#))
            Assert.Equal({"101", "102"}, col.Cast(Of PRIRELOR_MELREMEX_TransferPayments_Cls).Select(Function(x) x.SoPhong).OrderBy(Function(x) x).ToArray())
            ' Two rows of 500,000 each give 1,000,000.
            Assert.Equal(1000000.0, col.Cast(Of PRIRELOR_MELREMEX_TransferPayments_Cls).Sum(Function(x) x.TongSo))
            ' The list as the menu shows it: room, guest, amount.
            Dim lv As New ListView
            ' The headers are added before filling. The assert reads the item text as the room and
            ' sub-item 1 as the guest.
            lv.Columns.AddRange({New ColumnHeader, New ColumnHeader, New ColumnHeader})
            PRIRELOR_MELREMEX_TransferPayments_Ctrl.ShowToListView(col, lv)
            Assert.Equal({"101 Ann Lee", "102 Bo Tran"}, lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & " " & i.SubItems(1).Text).OrderBy(Function(x) x).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub DishNorms_TheDishPickedInTheTreeShowsItsMaterialsAndCost()
        Using cn = TestDb.Hotel(), erp = TestDb.Erp()
            ' The ERP material must already be listed by MELREMEX_VIEW_DM_NVL on the hotel
            ' connection, because the norm row below takes its ID from that view.
            Scalar(erp, "INSERT INTO tblDM_VT (ma_vt, ten_vt, dvt, tk_vt) VALUES (@m, 'Milk', 'l', '1521')", "@m", "N" & Key)
            Dim grp = CInt(Scalar(cn, "INSERT INTO DMUC_CHNhomHang (Ma, Ten) VALUES ('F', @t) RETURNING ID", "@t", "Food " & Key))
            Dim dish = CInt(Scalar(cn, "INSERT INTO DMUC_CHHangHoaDichVu (Ma, Ten, NhomHang) VALUES (@m, 'Latte', @g) RETURNING ID", "@m", "L" & Key, "@g", grp))
            ' The norm takes HangHoa from the view's ID and stores quantity 0.25 and amount 5000.
            ' The form title later reports that amount as the cost.
            Scalar(cn, "INSERT INTO DMUC_CHDinhMucSanPham (Parent, HangHoa, MaVT, SoLuong, ThanhTien) SELECT @d, ID, ma_vt, 0.25, 5000 FROM MELREMEX_VIEW_DM_NVL WHERE ma_vt = @m",
                   "@d", dish, "@m", "N" & Key)
            ' Both lists are loaded after the inserts and passed in. The tree below is expected to
            ' hold the group and dish just inserted.
            Dim nhom As New FentaNor.BLColMaTenParent("DMUC_CHNhomHang") With {.DBWork = cn}
            Dim monAn As New DorriVan.BLColVatTu1("DMUC_CHHangHoaDichVu") With {.DBWork = cn}
            nhom.LoadAll()
            monAn.LoadAll()
            ' With no user passed, the call returns with the form still open, so the test finds it
            ' in OpenForms rather than through WhenShown.
            Transfer().CreateInputDinhMucMELREMEX(cn, nhom, monAn, Nothing)
            Dim f = Application.OpenForms.Cast(Of Form).First(Function(x) x.GetType().Name = "frmTreeDinhMucSanPhamMELREMEX")
            Dim tv = Ctl(Of TreeView)(f, "tvTree")
            ' The group node is selected first, then its dish child; choosing the dish fills the
            ' list view.
            tv.SelectedNode = tv.Nodes.Cast(Of TreeNode).First(Function(n) n.Text.Contains("Food " & Key))
            tv.SelectedNode = tv.SelectedNode.Nodes.Cast(Of TreeNode).First(Function(n) n.Text.Contains("Latte"))
            Dim lv = Ctl(Of ListView)(f, "lvListview")
            ' The first list item is the fixed "Add New..." row, and material lines follow it.
            Assert.Equal({"Add New...", "N" & Key}, lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
            Assert.Equal({"Milk", "l", "0.25"}, {lv.Items(1).SubItems(1).Text, lv.Items(1).SubItems(2).Text, lv.Items(1).SubItems(3).Text})
            ' The single line's amount, 5000, is the whole cost.
            Assert.EndsWith("Cost: 5000", f.Text)
            ' The form stays open after the test unless closed here.
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub RoomAmenityNorms_LinesEnteredForARoomAreSavedAndListedOnce()
        Using cn = TestDb.Hotel(), erp = TestDb.Erp()
            Scalar(erp, "INSERT INTO tblDM_VT (ma_vt, ten_vt, dvt, tk_vt) VALUES (@m, 'Soap', 'pc', '1531')", "@m", "A" & Key)
            ' The room exists only in memory. Its ID (Key) ties the saved lines to it, and type
            ' DLX gives it a parent node in the tree.
            Dim room As New BLFOPhong05.BFOPhong With {.ID = CInt(Key), .So = "R" & Key}
            room.Loai.Ma = "DLX"
            Dim rooms As New BLFOPhong05.BFOColPhong
            rooms.Add(room)
            Dim t = Transfer()
            ' Tests that save through the tree form call InitTransder on the connection first.
            t.InitTransder(cn)
            t.CreateInputDinhMucAmenitiesMELREMEX(cn, rooms, New BNH_SECURYTY05.BSNguoiDung With {.ID = 1, .UserName = "admin"})
            Dim f = Application.OpenForms.Cast(Of Form).First(Function(x) x.GetType().Name = "frmTreeDinhMucAmenities")
            Dim tv = Ctl(Of TreeView)(f, "tvTree")
            ' Selects the first room under the first type node.
            tv.SelectedNode = tv.Nodes(0).Nodes(0)
            ' mnuAddObject opens this modal dialog. The callback saves two lines through the same
            ' open dialog, then leaves it with cmdNone.
            WhenShown("frmChiTietDinhMucAmenitiesMELREMEX",
                      Sub(d)
                          Dim cbo = Ctl(Of ComboBox)(d, "cboHangHoa")
                          cbo.SelectedItem = cbo.Items.Cast(Of MELREMEX_VIEW_DM_NVL).First(Function(x) x.ma_vt = "A" & Key)
                          ' OK saves and leaves the dialog open, so a second quantity can be typed
                          ' for the same material.
                          For Each q In {"2", "3"}
                              Ctl(Of TextBox)(d, "txtSoLuong").Text = q
                              Ctl(Of Button)(d, "cmdOk").PerformClick()
                          Next
                          Ctl(Of Button)(d, "cmdNone").PerformClick()
                      End Sub)
            CType(f, frmTreeDinhMucAmenities).mnuAddObject.PerformClick()
            Dim lv = Ctl(Of ListView)(f, "lvListview")
            ' Three items are "Add New..." plus the two lines, so the list must not repeat lines
            ' after the dialog closes.
            Assert.Equal(3, lv.Items.Count)
            ' Ordering by ID makes "2 3" also check the order of saving.
            Assert.Equal("2 3", Scalar(cn, "SELECT string_agg(SoLuong::text, ' ' ORDER BY ID) FROM DMUC_CHDoTieuHaoPhong WHERE Room = @r AND Ma_VT_MELREMEX = @m",
                                       "@r", room.ID, "@m", "A" & Key))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub RoomAmenityNorms_CopiedToTheOtherRoomsOfTheSameTypeOnly()
        Using cn = TestDb.Hotel()
            Dim rooms As New BLFOPhong05.BFOColPhong
            For i As Integer = 0 To 2
                ' IDs are Key*10, +1 and +2. Rooms 0 and 1 share type 1; room 2 has type 2.
                Dim r As New BLFOPhong05.BFOPhong With {.ID = CInt(Key) * 10 + i, .So = "C" & Key & i}
                r.Loai.ID = If(i = 2, 2, 1)
                rooms.Add(r)
            Next
            ' A single line, for room 0 only, is the source of the copy.
            Scalar(cn, "INSERT INTO DMUC_CHDoTieuHaoPhong (Parent, Room, RoomNo, Ma_VT_MELREMEX, SoLuong) VALUES (@r, @r, 'A', 'TOWEL', 2)", "@r", CInt(Key) * 10)
            ' No user is passed here; the form is still found in OpenForms afterwards.
            Transfer().CreateInputDinhMucAmenitiesMELREMEX(cn, rooms, Nothing)
            Dim f = CType(Application.OpenForms.Cast(Of Form).First(Function(x) TypeOf x Is frmTreeDinhMucAmenities), frmTreeDinhMucAmenities)
            Dim tv = Ctl(Of TreeView)(f, "tvTree")
            tv.SelectedNode = tv.Nodes(0).Nodes(0)
            ' mnuCopyAll is not public, so reflection reads the property before clicking it.
            CType(f.GetType().GetProperty("mnuCopyAll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), MenuItem).PerformClick()
            f.Close()
            ' Room +1 (same type) gets one line and room +2 (other type) gets none: "1 0".
            Assert.Equal("1 0", Scalar(cn, "SELECT count(*) FILTER (WHERE Room = @r + 1) || ' ' || count(*) FILTER (WHERE Room = @r + 2) FROM DMUC_CHDoTieuHaoPhong WHERE Ma_VT_MELREMEX = 'TOWEL'", "@r", CInt(Key) * 10))
        End Using
    End Sub

    ''' <summary>A workbook whose first sheet holds Rows from row 3 on (strings inline, numbers as values).</summary>
    Private Shared Function NewWorkbook(ByVal ParamArray Rows()() As Object) As String
        ' The GUID in the name keeps files from separate calls apart.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "norms" & Guid.NewGuid.ToString("N") & ".xlsx")
        Dim cells As String = ""
        For i As Integer = 0 To Rows.Length - 1
            ' Data start at row 3, leaving rows 1 and 2 empty as headers would be.
            cells &= "<row r=""" & (i + 3) & """>"
            For c As Integer = 0 To Rows(i).Length - 1
                ' Column letters start at A for c = 0. ChrW(65 + c) only reaches Z, so a row holds
                ' at most 26 cells.
                Dim ref = ChrW(65 + c) & (i + 3), v = Rows(i)(c)
                ' Strings are inline (t="inlineStr"), so no shared-strings part is needed. Numbers
                ' use the invariant culture, so 0.5 is written with a point whatever the machine
                ' culture.
                cells &= If(TypeOf v Is String, "<c r=""" & ref & """ t=""inlineStr""><is><t>" & CStr(v) & "</t></is></c>",
                            "<c r=""" & ref & """><v>" & CDbl(v).ToString(Globalization.CultureInfo.InvariantCulture) & "</v></c>")
            Next
            cells &= "</row>"
        Next
        ' These are the five parts of the smallest package: content types, the package
        ' relationship to the workbook, the workbook listing one sheet, its relationship to that
        ' sheet, and the sheet itself.
        Dim parts As New Dictionary(Of String, String) From {
            {"[Content_Types].xml", "<Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/><Override PartName=""/xl/worksheets/sheet1.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/></Types>"},
            {"_rels/.rels", "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"" Target=""xl/workbook.xml""/></Relationships>"},
            {"xl/workbook.xml", "<workbook xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main"" xmlns:r=""http://schemas.openxmlformats.org/officeDocument/2006/relationships""><sheets><sheet name=""Sheet1"" sheetId=""1"" r:id=""rId1""/></sheets></workbook>"},
            {"xl/_rels/workbook.xml.rels", "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/worksheet"" Target=""worksheets/sheet1.xml""/></Relationships>"},
            {"xl/worksheets/sheet1.xml", "<worksheet xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main""><sheetData>" & cells & "</sheetData></worksheet>"}}
        ' Each part is written as a zip entry. Leaving the Using closes the archive, finishing the
        ' file before its path is returned.
        Using zip = IO.Compression.ZipFile.Open(path, IO.Compression.ZipArchiveMode.Create)
            For Each p In parts
                Using w As New IO.StreamWriter(zip.CreateEntry(p.Key).Open())
                    w.Write(p.Value)
                End Using
            Next
        End Using
        Return path
    End Function

    <Fact>
    Public Sub DishNorms_ImportedFromTheWorkbookTheUserPicks()
        Using cn = TestDb.Hotel(), erp = TestDb.Erp()
            Scalar(erp, "INSERT INTO tblDM_VT (ma_vt, ten_vt, dvt, tk_vt) VALUES (@m, 'Sugar', 'kg', '1521')", "@m", "S" & Key)
            Dim grp = CInt(Scalar(cn, "INSERT INTO DMUC_CHNhomHang (Ma, Ten) VALUES ('F', @t) RETURNING ID", "@t", "Cakes " & Key))
            Dim dish = CInt(Scalar(cn, "INSERT INTO DMUC_CHHangHoaDichVu (Ma, Ten, NhomHang) VALUES (@m, 'Flan', @g) RETURNING ID", "@m", "K" & Key, "@g", grp))
            ' Row 3: a known material, row 4: an unknown code (skipped), row 5 empty: the end.
            Dim book = NewWorkbook({"S" & Key, "", "", 20000, 0.5, "caramel"}, {"NOPE" & Key, "", "", 1, 1, ""})
            Dim nhom As New FentaNor.BLColMaTenParent("DMUC_CHNhomHang") With {.DBWork = cn}
            Dim monAn As New DorriVan.BLColVatTu1("DMUC_CHHangHoaDichVu") With {.DBWork = cn}
            nhom.LoadAll()
            monAn.LoadAll()
            Dim t = Transfer()
            t.InitTransder(cn)
            ' With a user passed, the call still returns with the form open.
            t.CreateInputDinhMucMELREMEX(cn, nhom, monAn, New BNH_SECURYTY05.BSNguoiDung With {.ID = 1, .UserName = "admin"})
            Dim f = Application.OpenForms.Cast(Of Form).First(Function(x) TypeOf x Is frmTreeDinhMucSanPhamMELREMEX)
            Dim tv = Ctl(Of TreeView)(f, "tvTree")
            ' The dish must be selected so the import has a parent for its rows.
            tv.SelectedNode = tv.Nodes.Cast(Of TreeNode).First(Function(n) n.Text.Contains("Cakes " & Key))
            tv.SelectedNode = tv.SelectedNode.Nodes.Cast(Of TreeNode).First(Function(n) n.Text.Contains("Flan"))
            ' The file dialog: the file name typed, then Open.
            WhenShown("DialogForm",
                      Sub(d)
                          ' The dialog's controls are nested, so the search walks all of them. The
                          ' editable (DropDown) combo is the file-name box.
                          Dim all = AllControls(d).ToList()
                          all.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = book
                          all.OfType(Of Button).First(Function(b) b.Text.Contains("Open")).PerformClick()
                      End Sub)
            ' MenuItem2 is a non-public property. Clicking it opens the file dialog that the
            ' callback above answers.
            CType(f.GetType().GetProperty("MenuItem2", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), MenuItem).PerformClick()
            f.Close()
            ' One row only, because the unknown code was skipped. It holds price, quantity, amount
            ' (price × quantity) and note.
            Assert.Equal("1 20000 0.5 10000 caramel", Scalar(cn, "SELECT count(*) || ' ' || max(DonGia) || ' ' || max(SoLuong) || ' ' || max(ThanhTien) || ' ' || max(GhiChu) FROM DMUC_CHDinhMucSanPham WHERE Parent = @d", "@d", dish))
        End Using
    End Sub

    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        ' Walks depth-first: each child, then its own descendants, to any depth.
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    ''' <summary>Picks the grid row whose key (property KeyName) is Value, types Text into the box, saves and closes.</summary>
    Private Shared Sub EditViewRow(ByVal FormType As String, ByVal KeyName As String, ByVal Value As String, ByVal Box As String, ByVal Text As String)
        WhenShown(FormType,
                  Sub(f)
                      Dim grid = Ctl(Of Xceed.Grid.GridControl)(f, "Grid")
                      ' Tag holds the row's record. Its KeyName property is read late-bound by
                      ' name and compared as a string, so any record type works.
                      grid.CurrentRow = grid.DataRows.First(Function(r) CStr(CallByName(r.Tag, KeyName, CallType.Get)) = Value)
                      Ctl(Of TextBox)(f, Box).Text = Text
                      Ctl(Of Button)(f, "cmdOk").PerformClick()
                      Ctl(Of Button)(f, "cmdClose").PerformClick()
                  End Sub)
    End Sub

    <Fact>
    Public Sub RevenueView_ARowPickedInTheGridIsUpdated()
        Using cn = TestDb.Hotel()
            Scalar(cn, "INSERT INTO View_DOANH_THU (MaTK3, GhiChu, SoPhong, TongSo) VALUES (@k, 'Room', '101', 2500000)", "@k", "T" & Key)
            ' Loaded after the insert, so the collection holds the new row for the grid to show.
            Dim col As New View_DOANH_THU_COLL With {.DBWork = cn}
            col.LoadAll()
            EditViewRow("View_DOANH_THU_FRM_COLL", "MaTK3", "T" & Key, "txtGhiChu", "Room and breakfast")
            ' Shown modally in update mode. The callback armed by EditViewRow edits the row and
            ' closes the form, and only then does the call return.
            View_DOANH_THU_CTRL.ShowCollection(col, New View_DOANH_THU_Cls, View_DOANH_THU_CTRL.COLL_FORM_SHOW_Type.COLL_FORM_SHOW_To_Update, "Doanh thu")
            ' SoPhong is read as well, to show the row kept its other fields.
            Assert.Equal("Room and breakfast 101", Scalar(cn, "SELECT GhiChu || ' ' || SoPhong FROM View_DOANH_THU WHERE MaTK3 = @k", "@k", "T" & Key))
        End Using
    End Sub

    <Fact>
    Public Sub RevenueView_ALineTypedIntoTheEmptyBoxesIsAddedAsANewRow()
        Using cn = TestDb.Hotel(), msgs As New MessageCloser
            Dim col As New View_DOANH_THU_COLL With {.DBWork = cn}
            col.LoadAll()
            Dim rows As New List(Of Integer)
            WhenShown("View_DOANH_THU_FRM_COLL",
                      Sub(f)
                          Dim grid = Ctl(Of Xceed.Grid.GridControl)(f, "Grid")
                          ' The row count before adding, compared with the count after OK.
                          rows.Add(grid.DataRows.Count)
                          ' The File menu's insert item, reached through item names, puts the form
                          ' into adding a row, which the typed boxes then fill.
                          CType(Ctl(Of MenuStrip)(f, "MenuStrip").Items("mnuFile"), ToolStripMenuItem).DropDownItems("mnuFileInsertObject").PerformClick()
                          For Each b In {({"txtMaTK3", "N" & Key}), ({"txtGhiChu", "Doanh thu phong"}), ({"txtSoPhong", "101"}), ({"txtTongSo", "1500000"})}
                              Ctl(Of TextBox)(f, b(0)).Text = b(1)
                          Next
                          Ctl(Of Button)(f, "cmdOk").PerformClick()
                          rows.Add(grid.DataRows.Count)
                          Ctl(Of Button)(f, "cmdClose").PerformClick()
                      End Sub)
            View_DOANH_THU_CTRL.ShowCollection(col, New View_DOANH_THU_Cls, View_DOANH_THU_CTRL.COLL_FORM_SHOW_Type.COLL_FORM_SHOW_To_Update, "Doanh thu")
            Assert.Empty(msgs.Texts)
            ' OK must add exactly one grid row.
            Assert.Equal(rows(0) + 1, rows(1))
            Assert.Equal("Doanh thu phong 101 1500000", Scalar(cn, "SELECT GhiChu || ' ' || SoPhong || ' ' || TongSo FROM View_DOANH_THU WHERE MaTK3 = @k", "@k", "N" & Key))
        End Using
    End Sub

    <Fact>
    Public Sub CollectedMoneyView_ARowPickedInTheGridIsUpdated()
        Using cn = TestDb.Hotel()
            Scalar(cn, "INSERT INTO View_TIEN_THU_DUOC (SoPhong, FullName, MaTK3, GhiChu, TongSo, UserName) VALUES (@k, 'Ann Lee', '1111', 'Cash', 800000, 'admin')", "@k", "S" & Key)
            Dim col As New View_TIEN_THU_DUOC_COLL With {.DBWork = cn}
            col.LoadAll()
            ' Here rows are found by SoPhong, which holds the keyed value.
            EditViewRow("View_TIEN_THU_DUOC_FRM_COLL", "SoPhong", "S" & Key, "txtFullName", "Ann Lee-Smith")
            View_TIEN_THU_DUOC_CTRL.ShowCollection(col, New View_TIEN_THU_DUOC_Cls, View_TIEN_THU_DUOC_CTRL.COLL_FORM_SHOW_Type.COLL_FORM_SHOW_To_Update, "Tiền thu được")
            Assert.Equal("Ann Lee-Smith", Scalar(cn, "SELECT FullName FROM View_TIEN_THU_DUOC WHERE SoPhong = @k", "@k", "S" & Key))
        End Using
    End Sub

    <Fact>
    Public Sub DebtTransferVouchers_EnteredVoucherIsSavedAndFoundByItsDate()
        Using cn = TestDb.Hotel()
            ' Adding Key days to a fixed start gives each run its own date, so loading by date
            ' finds this voucher and not another run's.
            Dim d As Date = #1/1/2032#.AddDays(CInt(Key))
            WhenShown("DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_frm",
                      Sub(f)
                          Ctl(Of TextBox)(f, "txtNgayThang").Text = d.ToString("yyyy-MM-dd")
                          Ctl(Of TextBox)(f, "txtLoaiChungTu").Text = "PKT"
                          ' RecID is typed as Key and compared as text below.
                          Ctl(Of TextBox)(f, "txtRecID").Text = Key
                          Ctl(Of Button)(f, "cmdOk").PerformClick()
                          Ctl(Of Button)(f, "cmdNone").PerformClick()
                      End Sub)
            Dim col As New DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Col With {.DBWork = cn}
            ' Shown modally. The callback saves with OK and leaves with cmdNone, and the saved
            ' voucher ends up in col.
            DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Ctrl.InputData(cn, col, New BNH_SECURYTY05.BSNguoiDung With {.ID = 1}, "Phiếu chuyển công nợ")
            Assert.Equal(1, col.Count)
            Dim v As New DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Cls With {.DBWork = cn}
            ' Loaded back by date on a fresh object, which proves the database row exists.
            Assert.True(v.LoadBuNgayThang(d))
            Assert.Equal({"PKT", Key}, {v.LoaiChungTu, CStr(v.RecID)})
        End Using
    End Sub

    <Fact>
    Public Sub MelremexDepartments_EnteredDepartmentGoesIntoTheMelremexCatalogue()
        Using cn = TestDb.Hotel(), erp = TestDb.Erp()
            WhenShown("MELREMEX_VIEW_DM_BO_PHAN_frm",
                      Sub(f)
                          Ctl(Of TextBox)(f, "txtma_bo_phan").Text = "BP" & Key
                          Ctl(Of TextBox)(f, "txtten_bo_phan").Text = "Kitchen"
                          Ctl(Of Button)(f, "cmdOk").PerformClick()
                          Ctl(Of Button)(f, "cmdNone").PerformClick()
                      End Sub)
            Dim col As New MELREMEX_VIEW_DM_BO_PHAN_COLL With {.DBWork = cn}
            MELREMEX_VIEW_DM_BO_PHAN_Ctrl.InputData(cn, col, New BNH_SECURYTY05.BSNguoiDung With {.ID = 1}, "Bộ phận")
            ' The new item's ID is set by saving, and it is the ID of the row in the ERP table
            ' tblDM_BO_PHAN.
            Assert.NotEqual(0, col(0).ID)
            Assert.Equal("Kitchen", Scalar(erp, "SELECT ten_bo_phan FROM tblDM_BO_PHAN WHERE ID = @i AND ma_bo_phan = @m", "@i", col(0).ID, "@m", "BP" & Key))
        End Using
    End Sub

    <Fact>
    Public Sub InventoryTransferLine_ShownEditedAndSaved()
        Using cn = TestDb.Hotel()
            Dim l As New TRANGetInventoryTranser With {.DBWork = cn}
            ' The row is inserted with every column, but only its ID is put on the object before
            ' Load.
            l.ID = CInt(Scalar(cn, "INSERT INTO DATA_FOGetInventoryTranser (MaVT, TenVT, SoLuong, IDVatTu, DonGia, ThanhTien, MaTK, UserName) VALUES (@m, 'Rice', 5, 7, 20000, 100000, 'NH2', 'admin') RETURNING ID", "@m", "I" & Key))
            WhenShown("frmTRANGetInventoryTranser",
                      Sub(f)
                          Ctl(Of TextBox)(f, "txtSoLuong").Text = "7.5"
                          Ctl(Of Button)(f, "cmdOk").PerformClick()
                      End Sub)
            ' AndAlso stops at the first False: Load runs, then the modal edit form (OK makes Show
            ' return True), then Save.
            Assert.True(l.Load() AndAlso TRANGetInventoryTranser_Ctrl.Show(l, "Dòng chuyển kho") AndAlso l.Save())
            ' Only the quantity changes: price, amount, account and user, which the line never loaded, stay.
            Assert.Equal("I" & Key & " Rice 7.5 20000 100000 NH2 admin", Scalar(cn, "SELECT concat_ws(' ', MaVT, TenVT, SoLuong, DonGia, ThanhTien, MaTK, UserName) FROM DATA_FOGetInventoryTranser WHERE ID = @i", "@i", l.ID))
        End Using
    End Sub

    <Fact>
    Public Sub VoucherBuilder_AReceiptWrittenThenUpdatedInMelremex()
        Using erp = TestDb.Erp()
            Dim t = Transfer()
            ' One random ID addresses both header and detail, and the update statements use it
            ' again to reach the same voucher.
            Dim rec As Double = MELREMEX.Coms.funcs.RndID, q As New List(Of String)
            ' The insert methods only add SQL to q. Nothing reaches the database until ExecQuery
            ' runs the list.
            t.PhieuThuInsertHeader(q, rec, "PT" & Key, #6/1/2031#, #6/1/2031#, "", "Deposit", "")
            t.PhieuThuInsertDetail(q, rec, "1111", "131", 300000, "Deposit")
            Assert.True(t.ExecQuery(q, TestDb.ErpConnectionString))
            ' Clearing q makes the second ExecQuery run only the updates, not the inserts again.
            q.Clear()
            t.PhieuThuUpdateHeader(q, rec, "PT" & Key, #6/2/2031#, #6/2/2031#, "", "Deposit, room 101", "")
            t.PhieuThuUpdateDetail(q, rec, "1111", "131", 350000, "Deposit, room 101")
            Assert.True(t.ExecQuery(q, TestDb.ErpConnectionString))
            ' The header description and date and the detail amount must all carry the updated
            ' values.
            Assert.Equal("Deposit, room 101 2031-06-02 350000", Scalar(erp, "SELECT h.dien_giai || ' ' || h.ngay_ct::date::text || ' ' || round(d.tien)::text FROM PH1100 h JOIN PH1101 d ON d.RecID = h.RecID WHERE h.RecID = @r", "@r", rec))
        End Using
    End Sub

    ''' <summary>Warehouse (ma_kho) and debit account (tk_no) of the stock lines of material V&lt;key&gt;&lt;Sfx&gt;.</summary>
    Private Function IssuedTo(ByVal erp As SqlConnection, ByVal Sfx As String) As String
        ' Joins ma_kho/tk_no for each line of the material with spaces, for example "K1/6211".
        Return CStr(Scalar(erp, "SELECT string_agg(ma_kho || '/' || tk_no, ' ') FROM PH1501 WHERE ma_vt = @m", "@m", "V" & Key & Sfx))
    End Function

    <Fact>
    Public Sub NightlyStockIssue_SplitDebitAccountsSendFoodAndDrinksToTheirWarehouses()
        Using cn = TestDb.Hotel(), erp = TestDb.Erp()
            Dim d As New Date(2031, 7, 1 + CInt(Key) Mod 27)
            ' Bill "f" has a dish in group F; bill "d" has a dish with no group.
            NewBill(cn, erp, d, "f", "F")
            NewBill(cn, erp, d, "d")
            Dim tk = Account()
            ' The two debit accounts, split by ';', pair with warehouses MaTK9 and MaTK10. The
            ' grouped line gets the first pair and the ungrouped line the second.
            tk.MaTK7 = "6211;6212"
            tk.MaTK10 = "K2"
            Transfer().CreatePhieuXuatKho_POS_MELREMEX(cn, tk, d, d.AddDays(1).AddSeconds(-1), "", "", "admin", d)
            Assert.Equal({"K1/6211", "K2/6212"}, {IssuedTo(erp, "f"), IssuedTo(erp, "d")})
            ' With no drink warehouse every line goes to the food voucher.
            NewBill(cn, erp, d, "x")
            ' With MaTK10 empty, the ungrouped bill "x" goes to K1 with the first debit account.
            tk.MaTK10 = ""
            ' The first run already issued the earlier bills, so this run has only bill "x" left
            ' to issue.
            Transfer().CreatePhieuXuatKho_POS_MELREMEX(cn, tk, d, d.AddDays(1).AddSeconds(-1), "", "", "admin", d)
            Assert.Equal("K1/6211", IssuedTo(erp, "x"))
        End Using
    End Sub

    <Fact>
    Public Sub NightlyStockIssue_BillsBecomeOneVoucherAndAreStampedWithItsRecID()
        Using cn = TestDb.Hotel(), erp = TestDb.Erp()
            Dim d As New Date(2031, 3, 1 + CInt(Key) Mod 27)
            Dim bill = NewBill(cn, erp, d)
            Transfer().CreatePhieuXuatKho_POS_MELREMEX(cn, Account(), d, d.AddDays(1).AddSeconds(-1), "", "", "admin", d)
            ' The voucher's RecID is written back onto the bill.
            Dim recID = CDbl(Scalar(cn, "SELECT RecID_PH15 FROM DATA_FOGiaoDichNhaHang WHERE ID = @b", "@b", bill))
            Assert.NotEqual(0.0, recID)
            Assert.Equal("PXKTP", Scalar(erp, "SELECT ma_ct FROM PH1500 WHERE RecID = @r", "@r", recID))
            Using cmd As New SqlCommand("SELECT ma_vt, so_luong, ma_kho, tk_no, tk_co, ma_mon_an FROM PH1501 WHERE RecID = @r", erp)
                cmd.Parameters.AddWithValue("@r", recID)
                Using r = cmd.ExecuteReader()
                    Assert.True(r.Read())
                    ' The expected line holds the material, 3 × 0.2 = 0.6, warehouse MaTK9, debit
                    ' MaTK7, credit the material's tk_vt 1521, and the dish code.
                    Assert.Equal({"V" & Key, "0.6", "K1", "6211", "1521", "D" & Key},
                                 {r(0), CDbl(r(1)).ToString(Globalization.CultureInfo.InvariantCulture), r(2), r(3), r(4), r(5)})
                    Assert.False(r.Read())
                End Using
            End Using
            ' The bill's lines are issued: a second run finds nothing and writes no voucher.
            Dim n = CInt(Scalar(erp, "SELECT count(*) FROM PH1500"))
            Transfer().CreatePhieuXuatKho_POS_MELREMEX(cn, Account(), d, d.AddDays(1).AddSeconds(-1), "", "", "admin", d)
            Assert.Equal(n, CInt(Scalar(erp, "SELECT count(*) FROM PH1500")))
        End Using
    End Sub

    <Fact>
    Public Sub NightlyStockIssue_EachVoucherTakesTheNextNumber()
        Using cn = TestDb.Hotel(), erp = TestDb.Erp()
            Dim d As New Date(2031, 8, 1 + CInt(Key) Mod 27)
            ' Bills on two accounts, then one on the first account the next day.
            Dim bills = {NewBill(cn, erp, d, "a"), NewBill(cn, erp, d, "b"), NewBill(cn, erp, d.AddDays(1), "c")}
            Scalar(cn, "UPDATE DATA_FOGiaoDichNhaHang SET MaTK = MaTK || 'b' WHERE ID = @b", "@b", bills(1))
            Dim second = Account()
            second.Ma &= "b"
            ' One run per account and day gives three vouchers.
            For Each run In {({Account(), d}), ({second, d}), ({Account(), d.AddDays(1)})}
                Transfer().CreatePhieuXuatKho_POS_MELREMEX(cn, run(0), run(1), run(1).AddDays(1).AddSeconds(-1), "", "", "admin", run(1))
            Next
            ' Each bill's RecID_PH15 leads to its voucher number.
            Dim so = bills.Select(Function(b) CStr(Scalar(erp, "SELECT so_ct FROM PH1500 WHERE RecID = @r", "@r",
                                  Scalar(cn, "SELECT RecID_PH15 FROM DATA_FOGiaoDichNhaHang WHERE ID = @b", "@b", b)))).ToArray()
            ' Drops the "CT" prefix. The numbers must be consecutive in run order, e.g. CT41,
            ' CT42, CT43.
            Dim n = CInt(so(0).Substring(2))
            Assert.Equal({"CT" & n, "CT" & (n + 1), "CT" & (n + 2)}, so)
        End Using
    End Sub

    <Fact>
    Public Sub BillTransferMenu_ABillTransferredOnceIsRefusedTheSecondTime()
        Using cn = TestDb.Hotel(), erp = TestDb.Erp(), msgs As New MessageCloser
            NewBill(cn, erp, New Date(2031, 4, 3))
            ' The account is written to the hotel table, because this menu path reads it from
            ' there rather than taking an object.
            Scalar(cn, "INSERT INTO DMUC_CHTaiKhoanThongKe (Ma, Ten, MaTK5, MaTK6, MaTK7, MaTK8, MaTK9) VALUES (@m, 'Cafe', '1111', '5113', '6211', '1522', 'K1')", "@m", "R" & Key)
            ' Gives two counts in one string: all PH1100 rows, and the PH1500 rows whose
            ' description names the bill.
            Dim counts = Function() CStr(Scalar(erp, "SELECT (SELECT count(*) FROM PH1100) || ' ' || (SELECT count(*) FROM PH1500 WHERE dien_giai = @d)", "@d", "Xuất kho cho hoá đơn số B" & Key))
            ' The main form is created by type name through reflection. Its fields and BuildMenu
            ' are then reached late-bound.
            Dim frm = CType(Activator.CreateInstance(Type.GetType("HotelSystem.frmMain, HotelSystem")), Form)
            For Each v In {({"DBWork", cn}), ({"ErpConnectionString", TestDb.ErpConnectionString}), ({"NguoiDung", New BNH_SECURYTY05.BSNguoiDung With {.ID = 1, .UserName = "admin"}})}
                ' These public fields are set by name before BuildMenu builds the items.
                frm.GetType().GetField(CStr(v(0))).SetValue(frm, v(1))
            Next
            frm.GetType().GetMethod("BuildMenu").Invoke(frm, Nothing)
            ' The item is located by its visible text under the accounting menu.
            Dim item = frm.MainMenuStrip.Items.Cast(Of ToolStripMenuItem).Single(Function(x) x.Text = "Chuyển kế toán").DropDownItems.Cast(Of ToolStripItem).Single(Function(x) x.Text = "Chuyển một hóa đơn nhà hàng...")
            Dim seen As New List(Of String)
            For i As Integer = 1 To 2
                ' The item asks for the bill number in an input box. The callback types the number
                ' and presses the box's accept button.
                DorriVanTests.WhenShown("", Sub(box)
                                                box.Controls.OfType(Of TextBox).Single().Text = "B" & Key
                                                CType(box.AcceptButton, Button).PerformClick()
                                            End Sub)
                item.PerformClick()
                seen.Add(counts())
            Next
            ' The PH1100 total must not change on the second click, because the refused bill
            ' writes no receipt.
            Assert.Equal(CInt(seen(0).Split(" "c)(0)), CInt(seen(1).Split(" "c)(0)))
            ' After both clicks, only one stock issue names the bill.
            Assert.EndsWith(" 1", seen(1))
            ' There must be exactly one receipt whose header and line both name the bill.
            Assert.Equal(1, CInt(Scalar(erp, "SELECT count(*) FROM PH1100 h JOIN PH1101 l ON l.RecID = h.RecID WHERE h.dien_giai = @t AND l.dien_giai = @t", "@t", "Thu tiền theo bill số B" & Key)))
            ' The only recorded message is the refusal naming the bill, from the second click.
            Assert.Equal({"Hóa đơn B" & Key & " đã chuyển kế toán."}, msgs.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub BillTransfer_OneBillBecomesAStockIssueAndACashReceipt()
        Using cn = TestDb.Hotel(), erp = TestDb.Erp(), msgs As New MessageCloser
            Dim bill As New GiaoDichNhaHang.BFOGiaoDichNhaHang With {.DBWork = cn, .ID = NewBill(cn, erp, New Date(2031, 4, 2))}
            ' Set before Load, so the loaded bill carries 150000, which becomes the receipt
            ' amount.
            Scalar(cn, "UPDATE DATA_FOGiaoDichNhaHang SET TongSoThucThu_VND = 150000 WHERE ID = @b", "@b", bill.ID)
            bill.Load()
            Dim t = Transfer()
            ' Each call returns the RecID of the voucher it writes.
            Dim ph15 = t.CreatePhieuXuatKho_POS_MELREMEX(cn, Account(), bill, "", "", "admin")
            Dim ph11 = t.CreateHoaDonBanHang_FB_MELREMEX(cn, Account(), bill, "", "", "admin")
            ' The bill's own lines: its material (Seri) and dish (Pos), 3 of them.
            Assert.Equal(3.0, CDbl(Scalar(erp, "SELECT so_luong FROM PH1501 WHERE RecID = @r AND ma_vt = @m AND ma_mon_an = @d",
                                          "@r", ph15, "@m", "V" & Key, "@d", "D" & Key)))
            Assert.Equal("PTT", Scalar(erp, "SELECT ma_ct FROM PH1100 WHERE RecID = @r", "@r", ph11))
            ' Debit is MaTK5, credit is MaTK6, and the amount is 150000.
            Assert.Equal("1111 5113 150000", Scalar(erp, "SELECT tk_no || ' ' || tk_co || ' ' || round(tien)::text FROM PH1101 WHERE RecID = @r", "@r", ph11))
            ' The sum of both stamped IDs must equal the sum returned, which checks in one query
            ' that each was written back.
            Assert.Equal(ph11 + ph15, CDbl(Scalar(cn, "SELECT RecID_PH11 + RecID_PH15 FROM DATA_FOGiaoDichNhaHang WHERE ID = @b", "@b", bill.ID)))
            ' bool_and is true only if every line of the bill has DaDinhLuong set.
            Assert.Equal(True, Scalar(cn, "SELECT bool_and(DaDinhLuong) FROM DATA_FOChiTietGiaoDichNhaHang WHERE Parent = @b", "@b", bill.ID))
        End Using
    End Sub

    <Fact>
    Public Sub Material_LoadedByItsCode()
        Using cn = TestDb.Hotel(), erp = TestDb.Erp(), msgs As New MessageCloser
            Scalar(erp, "INSERT INTO tblDM_VT (ma_vt, ten_vt, dvt, tk_vt) VALUES (@m, 'Sugar', 'kg', '1521')", "@m", "C" & Key)
            Dim m As New MELREMEX_VIEW_DM_NVL With {.DBWork = cn}
            ' The view on the hotel connection must show the material just inserted in the ERP
            ' table.
            Assert.True(m.LoadByMa("C" & Key))
            Assert.Equal("Sugar", m.ten_vt)
        End Using
    End Sub

    <Fact>
    Public Sub RevenueTransfer_TheLatestRateKeepsItsFraction()
        Using cn = TestDb.Hotel()
            ' Stores a rate of 0.4 from currency Key to currency 1. TyGia must return 0.4, not a
            ' whole number.
            Scalar(cn, "INSERT INTO DATA_CHTheoDoiTyGia (TienTe1, TienTe2, GiaTri) VALUES (@a, 1, 0.4)", "@a", CInt(Key))
            Assert.Equal(0.4, New PRIRELOR_MELREMEX_TransferRevenue_Cls With {.DBWork = cn, .TienTeNgamDinh = CInt(Key)}.TyGia)
        End Using
    End Sub

    <Fact>
    Public Sub CaseCatalogue_ACopyLeavesTheOriginalItsID()
        Dim vv As New MELREMEX_VIEW_DM_VV_Cls With {.ID = 7, .ma_vv = "VV1"}
        ' Copy must give ID 0 and keep ma_vv, while the original keeps ID 7.
        Dim c = vv.Copy()
        Assert.Equal(7, vv.ID)
        Assert.Equal("0 VV1", c.ID & " " & c.ma_vv)
    End Sub

    <Fact>
    Public Sub RevenueView_DeleteEmptiesAListOfTwoRows()
        Using msgs As New MessageCloser
            ' No DBWork is set, so the collection lives in memory only.
            Dim col As New View_DOANH_THU_COLL
            col.Add(New View_DOANH_THU_Cls With {.MaTK3 = "A" & Key})
            col.Add(New View_DOANH_THU_Cls With {.MaTK3 = "B" & Key})
            ' Delete(False) must remove both items and return True.
            Assert.True(col.Delete(False))
            Assert.Equal(0, col.Count)
        End Using
    End Sub

    <Fact>
    Public Sub InventoryTransferLine_SaveOnAClosedConnectionReturnsFalse()
        ' The connection is never opened, and Save must return False on it.
        Using cn As New SqlConnection(TestDb.HotelConnectionString), msgs As New MessageCloser
            Dim l As New TRANGetInventoryTranser With {.DBWork = cn, .MaVT = "I" & Key}
            Assert.False(l.Save())
        End Using
    End Sub

    <Fact>
    Public Sub DishNorms_AMaterialPickedInTheComboIsSavedWithTheNoteTyped()
        Using cn = TestDb.Hotel(), erp = TestDb.Erp(), msgs As New MessageCloser
            Scalar(erp, "INSERT INTO tblDM_VT (ma_vt, ten_vt, dvt, tk_vt) VALUES (@m, 'Butter', 'kg', '1521')", "@m", "B" & Key)
            Dim grp = CInt(Scalar(cn, "INSERT INTO DMUC_CHNhomHang (Ma, Ten) VALUES ('F', @t) RETURNING ID", "@t", "Bakery " & Key))
            Dim dish = CInt(Scalar(cn, "INSERT INTO DMUC_CHHangHoaDichVu (Ma, Ten, NhomHang) VALUES (@m, 'Croissant', @g) RETURNING ID", "@m", "C" & Key, "@g", grp))
            Dim nhom As New FentaNor.BLColMaTenParent("DMUC_CHNhomHang") With {.DBWork = cn}
            Dim monAn As New DorriVan.BLColVatTu1("DMUC_CHHangHoaDichVu") With {.DBWork = cn}
            nhom.LoadAll()
            monAn.LoadAll()
            Dim t = Transfer()
            t.InitTransder(cn)
            t.CreateInputDinhMucMELREMEX(cn, nhom, monAn, New BNH_SECURYTY05.BSNguoiDung With {.ID = 1, .UserName = "admin"})
            Dim f = CType(Application.OpenForms.Cast(Of Form).First(Function(x) TypeOf x Is frmTreeDinhMucSanPhamMELREMEX), frmTreeDinhMucSanPhamMELREMEX)
            Dim tv = Ctl(Of TreeView)(f, "tvTree")
            tv.SelectedNode = tv.Nodes.Cast(Of TreeNode).First(Function(n) n.Text.Contains("Bakery " & Key))
            tv.SelectedNode = tv.SelectedNode.Nodes.Cast(Of TreeNode).First(Function(n) n.Text.Contains("Croissant"))
            WhenShown("frmChiTietDinhMucMELREMEX",
                      Sub(d)
                          Dim cbo = Ctl(Of ComboBox)(d, "cboHangHoa")
                          ' The combo lists view records, and SelectedItem is set to the keyed
                          ' material.
                          cbo.SelectedItem = cbo.Items.Cast(Of MELREMEX_VIEW_DM_NVL).First(Function(x) x.ma_vt = "B" & Key)
                          Ctl(Of TextBox)(d, "txtSoLuong").Text = "2"
                          Ctl(Of TextBox)(d, "txtGhiChu").Text = "unsalted"
                          Ctl(Of Button)(d, "cmdOk").PerformClick()
                          ' cmdNone leaves the dialog after OK has saved the line.
                          Ctl(Of Button)(d, "cmdNone").PerformClick()
                      End Sub)
            ' mnuAddObject is reached directly here, while MenuItem2 and mnuCopyAll need
            ' reflection.
            f.mnuAddObject.PerformClick()
            f.Close()
            Assert.Equal("B" & Key & " unsalted", Scalar(cn, "SELECT string_agg(MaVT || ' ' || GhiChu, ';') FROM DMUC_CHDinhMucSanPham WHERE Parent = @d", "@d", dish))
            Assert.Empty(msgs.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub DishNormsDialog_AGroupPickedAgainListsItsDishesOnceAndEditWithNoRowDoesNothing()
        Using cn = TestDb.Hotel(), msgs As New MessageCloser
            Dim grp = CInt(Scalar(cn, "INSERT INTO DMUC_CHNhomHang (Ma, Ten) VALUES ('F', @t) RETURNING ID", "@t", "Soups " & Key))
            Scalar(cn, "INSERT INTO DMUC_CHNhomHang (Ma, Ten) VALUES ('F', @t)", "@t", "Salads " & Key)
            Scalar(cn, "INSERT INTO DMUC_CHHangHoaDichVu (Ma, Ten, NhomHang) VALUES (@m, 'Pho', @g)", "@m", "P" & Key, "@g", grp)
            Dim monAn As New DorriVan.BLColVatTu1("DMUC_CHHangHoaDichVu") With {.DBWork = cn}
            monAn.LoadAll()
            Dim dishes As New List(Of String)
            WhenShown("frmTreeDinhMucSanPhamMELREMEX_Dialog",
                      Sub(f)
                          Dim tv = Ctl(Of TreeView)(f, "tvTree")
                          Dim g = tv.Nodes.Cast(Of TreeNode).First(Function(n) n.Text.Contains("Soups " & Key))
                          ' Selects Soups, then Salads, then Soups again. A group's dishes must
                          ' not be added a second time when it is selected again.
                          For Each n In {g, tv.Nodes.Cast(Of TreeNode).First(Function(x) x.Text.Contains("Salads " & Key)), g}
                              tv.SelectedNode = n
                          Next
                          dishes.AddRange(g.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                          ' A dish is selected but no list row is, so Edit must do nothing and
                          ' show no message.
                          tv.SelectedNode = g.Nodes(0)
                          CType(f, frmTreeDinhMucSanPhamMELREMEX_Dialog).mnuEditObject.PerformClick()
                          f.Close()
                      End Sub)
            ' The dialog is modal and the callback closes it, so the call returns before the
            ' asserts.
            Transfer().CreateInputDinhMucMELREMEX_Dialog(cn, monAn, Nothing, 900, 600)
            Assert.Equal({"Pho"}, dishes)
            Assert.Empty(msgs.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' Fails naming the visible controls of each form in Types, as it opens, that stick out of its client
    ''' area or cover more than the edge of another (two 80-wide buttons 79 apart share one pixel).
    ''' </summary>
    Friend Shared Sub AssertLaidOut(ByVal Types() As Type)
        Dim bad As New List(Of String)
        ' Only types derived from Form are checked. The True lets a non-public constructor be
        ' used.
        For Each t In Types.Where(Function(x) GetType(Form).IsAssignableFrom(x))
            Dim f = CType(Activator.CreateInstance(t, True), Form)
            f.Show()
            ' Only visible top-level controls are checked; controls inside containers are not
            ' compared.
            Dim c = f.Controls.Cast(Of Control).Where(Function(x) x.Visible).ToArray()
            ' A control fails if its bounds leave the client area, or if, shrunk by 2 pixels on
            ' each side, it still meets another control. For example, a at X 0, width 80, shrinks
            ' to columns 2..77: b at X 78 or 79 passes, b at X 77 fails. Overlaps of up to 2
            ' pixels are therefore allowed.
            bad.AddRange(c.Where(Function(a) Not f.ClientRectangle.Contains(a.Bounds) OrElse
                                     c.Any(Function(b) b IsNot a AndAlso Drawing.Rectangle.Inflate(a.Bounds, -2, -2).IntersectsWith(b.Bounds))).
                           Select(Function(a) t.Name & "." & a.Name))
            f.Close()
        Next
        ' A single failure lists every offending form.control name.
        Assert.True(bad.Count = 0, String.Join(" ", bad))
    End Sub

    <Fact>
    Public Sub Forms_OpenWithEachFieldAndButtonClearOfTheOthersInsideTheWindow()
        ' Passes every type in the transfer assembly; non-forms are filtered out inside.
        AssertLaidOut(GetType(PRIRELOR_MELREMEX_DataTransfer).Assembly.GetTypes())
    End Sub

    <Fact>
    Public Sub ListForms_OkPressedBeforeAnyRowIsCurrentShowsAnErrorAndKeepsTheFormOpen()
        Using msgs As New MessageCloser
            For Each n In {"View_TIEN_THU_DUOC_FRM_COLL", "View_DOANH_THU_FRM_COLL", "DMUC_CHTaiKhoanThongKe_FRM_COLL"}
                ' Each form is found by its full name in the NHTransferAccount namespace, with a
                ' non-public constructor allowed.
                Dim f = CType(Activator.CreateInstance(GetType(PRIRELOR_MELREMEX_DataTransfer).Assembly.GetType("NHTransferAccount." & n), True), Form)
                ' InputData is set through a late-bound property before the form is shown.
                CallByName(f, "InputData", CallType.Let, True)
                f.Show()
                Try
                    ' No row is current yet when OK is pressed.
                    Ctl(Of Button)(f, "cmdOk").PerformClick()
                    Assert.True(f.Visible, n)
                Finally
                    f.Close()
                End Try
            Next
            ' There must be one message per form.
            Assert.Equal(3, msgs.Texts.Count)
        End Using
    End Sub

    <Fact>
    Public Sub RoomAmenities_CopyToAllTwiceGivesEachRoomOneLinePerMaterial()
        Using cn = TestDb.Hotel(), msgs As New MessageCloser
            ' Two rooms of one type: the first has soap, the second soap of its own and towels.
            Dim n = CInt(Key) * 10
            Dim rooms As New BLFOPhong05.BFOColPhong
            For i As Integer = 1 To 2
                Dim r As New BLFOPhong05.BFOPhong With {.ID = n + i, .So = "A" & Key & i}
                r.Loai.ID = n
                rooms.Add(r, True)
            Next
            ' Room +1 is the source with SOAP 2. Room +2 has SOAP 1 and TOWEL 3.
            For Each l In {({n + 1, "SOAP", 2}), ({n + 2, "SOAP", 1}), ({n + 2, "TOWEL", 3})}
                Scalar(cn, "INSERT INTO DMUC_CHDoTieuHaoPhong (Parent, Room, Ma_VT_MELREMEX, SoLuong) VALUES (@r, @r, @m, @s)", "@r", l(0), "@m", l(1), "@s", l(2))
            Next
            Transfer().CreateInputDinhMucAmenitiesMELREMEX(cn, rooms, New BNH_SECURYTY05.BSNguoiDung With {.ID = 1, .UserName = "admin"})
            Dim f = Application.OpenForms.Cast(Of Form).First(Function(x) TypeOf x Is frmTreeDinhMucAmenities)
            Dim tv = Ctl(Of TreeView)(f, "tvTree")
            ' The source room is picked by its number prefix.
            tv.SelectedNode = tv.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(x) x.Text.StartsWith("A" & Key & "1"))
            Dim copyAll = CType(f.GetType().GetProperty("mnuCopyAll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), MenuItem)
            copyAll.PerformClick()
            ' The second click checks that copying again adds no lines.
            copyAll.PerformClick()
            f.Close()
            ' Room +2 must end with its soap set to the source's 2, its towel kept, and one line
            ' per material.
            Assert.Equal("SOAP 2;TOWEL 3", Scalar(cn, "SELECT string_agg(Ma_VT_MELREMEX || ' ' || SoLuong, ';' ORDER BY Ma_VT_MELREMEX) FROM DMUC_CHDoTieuHaoPhong WHERE Room = @r", "@r", n + 2))
            Assert.Empty(msgs.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub DeleteByParent_ANewObjectWithTheParentSetRemovesThatParentsRows()
        Using cn = TestDb.Hotel(), msgs As New MessageCloser
            Dim p = CInt(Key)
            ' Five record types sharing one base class, each naming its own table through
            ' TableName.
            For Each o As FentaNor.ZENLETECBaseDataClass In {New TRANGetMoneyTransferACC With {.Parent = p}, New DMUC_CHTaiKhoanThongKe_Cls With {.Parent = p},
                                                            New BFOTaiKhoanThongKe With {.Parent = p}, New BLDinhMucSanPhamMELREMEX With {.Parent = p},
                                                            New DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Cls With {.Parent = p}}
                o.DBWork = cn
                ' Writes one row with this Parent in the type's own table.
                Scalar(cn, "INSERT INTO " & o.TableName & " (Parent) VALUES (@p)", "@p", p)
                ' DeleteByParent is called by name, late-bound, on each object.
                Assert.True(CallByName(o, "DeleteByParent", CallType.Method))
                ' The table name is on both sides, so a failure names the table.
                Assert.Equal(o.TableName & " 0", o.TableName & " " & CStr(Scalar(cn, "SELECT count(*) FROM " & o.TableName & " WHERE Parent = @p", "@p", p)))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub NightlyStockIssue_AMaterialWithNoStockAccountIsCreditedToTheTransferAccount()
        Using cn = TestDb.Hotel(), erp = TestDb.Erp()
            Dim d As New Date(2031, 9, 1 + CInt(Key) Mod 27)
            NewBill(cn, erp, d)
            ' Removes the material's stock account in the ERP catalogue.
            Scalar(erp, "UPDATE tblDM_VT SET tk_vt = NULL WHERE ma_vt = @m", "@m", "V" & Key)
            Transfer().CreatePhieuXuatKho_POS_MELREMEX(cn, Account(), d, d.AddDays(1).AddSeconds(-1), "", "", "admin", d)
            ' The credit then falls back to the account's MaTK8, 1522.
            Assert.Equal("1522", Scalar(erp, "SELECT string_agg(tk_co, ' ') FROM PH1501 WHERE ma_vt = @m", "@m", "V" & Key))
        End Using
    End Sub
End Class
