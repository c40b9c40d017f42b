Imports FentaNor
Imports DorriVan

''' <summary>DorriVan's jobs through its own classes, as the start's menu drives them.</summary>
<Collection("Forms")>
Public Class DorriVanTests
    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so each test gets its own
    ''' 8-hex-digit prefix; it goes into codes and names so rows from other runs never match the
    ''' filters.
    ''' </summary>
    Private ReadOnly Tag As String = Guid.NewGuid.ToString("N").Substring(0, 8)

    Private Function NewGroup(ByVal cn As SqlConnection, ByVal Ten As String) As BLMaTenParent
        Dim g As New BLMaTenParent("DMUC_CHNhomHang") With {.DBWork = cn, .Ma = Tag & Ten, .Ten = Ten}
        Assert.True(g.Save())
        Return g
    End Function

    Private Function NewMaterial(ByVal cn As SqlConnection, ByVal Ma As String, ByVal Group As BLMaTenParent) As BLVatTu1
        ' The unit price 12.5 is checked again after a reload in the catalogue test.
        Dim m As New BLVatTu1("DMUC_CHVatTu") With {.DBWork = cn, .Ma = Tag & Ma, .Ten = Ma, .DonGia = 12.5, .NhomHang = Group}
        Assert.True(m.Save())
        Return m
    End Function

    ''' <summary>Runs Act on the open form named Name as soon as its dialog is shown.</summary>
    Friend Shared Sub WhenShown(ByVal Name As String, ByVal Act As Action(Of Form))
        ' A Windows Forms timer ticks on the UI thread while a modal dialog's message loop runs,
        ' so the dialog can be driven while the code that opened it is blocked. It polls every 50
        ' ms.
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms
                                     ' Visible is checked so Act waits until the dialog is
                                     ' actually on screen, not merely created.
                                     If f.Name = Name AndAlso f.Visible Then
                                         ' The timer is stopped before acting, so Act runs once
                                         ' even if the dialog stays open.
                                         tmr.Stop()
                                         Try
                                             Act(f)
                                         Catch ex As Exception
                                             ' A failing step closes the dialog, so the test ends and reports it.
                                             f.Close()
                                         End Try
                                         ' Leaving the loop at once matters because Act may close
                                         ' the form, which changes Application.OpenForms while it
                                         ' is still being enumerated.
                                         Exit For
                                     End If
                                 Next
                             End Sub
        ' The timer is started before the caller opens the dialog, because that call blocks until
        ' the dialog closes.
        tmr.Start()
    End Sub

    <Fact>
    Public Sub MaterialsCatalogue_SavesMaterialsAndLoadsThemByGoodsGroup()
        Using cn = TestDb.Hotel()
            Dim drinks = NewGroup(cn, "Drinks"), food = NewGroup(cn, "Food")
            Dim beer = NewMaterial(cn, "Beer", drinks)
            NewMaterial(cn, "Rice", food)
            Dim col As New BLColVatTu1 With {.DBWork = cn}
            ' The database filter by group ID returns Beer only, not Rice from the other group.
            Assert.True(col.LoadByNhomHang(drinks.ID))
            Assert.Equal({Tag & "Beer"}, col.Cast(Of BLVatTu1).Select(Function(x) x.Ma).ToArray())

            Dim all As New BLColVatTu1 With {.DBWork = cn}
            Assert.True(all.LoadAll())
            ' FindAllObjOfNhomHang filters an already loaded collection in memory by group object,
            ' so it must find the same kind of match without a query.
            Dim ofFood = BLColVatTu1.FindAllObjOfNhomHang(food, all)
            Assert.Equal({Tag & "Rice"}, ofFood.Cast(Of BLVatTu1).Select(Function(x) x.Ma).ToArray())
            Dim lv As New ListView
            lv.Columns.Add("Mã") : lv.Columns.Add("Tên")
            ' With True, ShowToListView puts a "<Thêm mới...>" row ahead of the data rows.
            ofFood.ShowToListView(lv, True)
            Assert.Equal({"<Thêm mới...>", Tag & "Rice"}, lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())

            Dim again As New BLVatTu1("DMUC_CHVatTu") With {.DBWork = cn, .ID = beer.ID}
            Assert.True(again.Load())
            Assert.Equal("Drinks", again.NhomHang.Ten)
            Assert.Equal(12.5, again.DonGia)
            ' A reload by ID brings back the group through its name, the unit price and a
            ' non-empty GUID assigned on save.
            Assert.NotEqual(Guid.Empty, again.GUID)
            Assert.True(again.Delete())
            Dim gone As New BLColVatTu1 With {.DBWork = cn}
            gone.LoadByNhomHang(drinks.ID)
            Assert.Equal(0, gone.Count)
        End Using
    End Sub

    <Fact>
    Public Sub MaterialsPickList_ReturnsTheChosenMaterial()
        Using cn = TestDb.Hotel()
            Dim g = NewGroup(cn, "Pick")
            NewMaterial(cn, "First", g)
            Dim second = NewMaterial(cn, "Second", g)
            Dim col As New BLColVatTu1 With {.DBWork = cn}
            col.LoadByNhomHang(g.ID)
            ' The handler is registered first because ChoiseItemFromList blocks in the dialog. It
            ' picks row 1, the second material in load order, and confirms with OK.
            WhenShown("frmListview", Sub(f)
                                         Dim lv = CType(f.Controls("lvListview"), ListView)
                                         lv.Items(1).Selected = True
                                         CType(f.Controls("cmdOK"), Button).PerformClick()
                                     End Sub)
            Dim chosen As BLVatTu1 = col.ChoiseItemFromList("Vật tư")
            Assert.NotNull(chosen)
            Assert.Equal(second.ID, chosen.ID)
        End Using
    End Sub

    <Fact>
    Public Sub LegacyMaterials_SavesComponentsUnderTheMaterialAndLoadsThemBack()
        Using cn = TestDb.Hotel()
            Dim g = NewGroup(cn, "Set")
            Dim menu As New BLVatTu With {.DBWork = cn, .Ma = Tag & "Menu", .Ten = "Menu", .NhomHang = g}
            For Each part In {"Soup", "Bread"}
                ' The components are only added to the collection here; the single Save of the
                ' menu below is what stores them, as the reload shows.
                menu.CacVatTuCauThanh.Add(New BLVatTu With {.DBWork = cn, .Ma = Tag & part, .Ten = part, .NhomHang = g})
            Next
            Assert.True(menu.Save())

            Dim again As New BLVatTu With {.DBWork = cn, .ID = menu.ID}
            Assert.True(again.Load())
            Assert.Equal("Set", again.NhomHang.Ten)
            ' The components load back in the order they were added.
            Assert.True(again.LoadAllCacVatTuCauThanh())
            Assert.Equal({"Soup", "Bread"}, again.CacVatTuCauThanh.Cast(Of BLVatTu).Select(Function(x) x.Ten).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub PriceHistory_SavesPricesOfAMaterialAndListsThem()
        Using cn = TestDb.Hotel()
            Dim m As New BLVatTu With {.DBWork = cn, .Ma = Tag & "Coffee", .Ten = "Coffee " & Tag, .NhomHang = NewGroup(cn, "Hot")}
            Assert.True(m.Save())
            ' TableName is set by hand on both the price and its collection, and the two must name
            ' the same table for the saved row to load back.
            Dim price As New BLDonGiaVatTu With {.DBWork = cn, .TableName = "DMUC_CHDonGiaVatTu", .VatTu = m,
                .NgayThang = #3/15/2020#, .DonGiaNhap = 10, .DonGiaXuat = 15, .GhiChu = Tag}
            Assert.True(price.Save())

            Dim col As New BLColDonGiaVatTu With {.DBWork = cn, .TableName = "DMUC_CHDonGiaVatTu"}
            Assert.True(col.LoadAll())
            Dim row = col.Cast(Of BLDonGiaVatTu).Single(Function(x) x.ID = price.ID)
            Assert.Equal("Coffee " & Tag, row.VatTu.Ten)
            Assert.Equal(15.0, row.DonGiaXuat)
            Dim lv As New ListView
            lv.Columns.Add("Ngày") : lv.Columns.Add("Vật tư")
            col.ShowToListView(lv)
            ' Sub-item 1 of each list row shows the material's name.
            Assert.Contains(lv.Items.Cast(Of ListViewItem), Function(i) i.SubItems(1).Text = "Coffee " & Tag)
            Assert.True(row.Delete())
        End Using
    End Sub

    <Fact>
    Public Sub PriceHistory_EntryDialogSavesEachDatedPriceOfTheTypedMaterial()
        Using cn = TestDb.Hotel()
            Dim m As New BLVatTu With {.DBWork = cn, .Ma = Tag & "Tea", .Ten = "Tea " & Tag, .NhomHang = NewGroup(cn, "Leaf")}
            Assert.True(m.Save())
            Dim col As New BLColDonGiaVatTu With {.DBWork = cn, .TableName = "DMUC_CHDonGiaVatTu"}
            ' The dialog opens with Ok disabled until data is typed. The material is entered by
            ' its ID and the date month first; Ok saves one price and None then ends the repeated
            ' entry. A failing Assert inside Act closes the dialog, so the test still ends.
            WhenShown("frmDonGiaVatTu", Sub(f)
                                            Dim ok = CType(f.Controls("cmdOk"), Button)
                                            Assert.False(ok.Enabled)
                                            f.Controls("txtVatTu").Text = m.ID.ToString
                                            f.Controls("txtNgayThang").Text = "03/15/2020"
                                            f.Controls("txtDonGiaNhap").Text = "10"
                                            f.Controls("txtGhiChu").Text = Tag
                                            ok.PerformClick()
                                            CType(f.Controls("cmdNone"), Button).PerformClick()
                                        End Sub)
            Assert.True(col.InputData("Đơn giá vật tư"))
            ' Single fails unless the dialog added exactly one price to the collection.
            Dim saved = col.Cast(Of BLDonGiaVatTu).Single()
            Dim again As New BLColDonGiaVatTu With {.DBWork = cn, .TableName = "DMUC_CHDonGiaVatTu"}
            again.LoadAll()
            Dim row = again.Cast(Of BLDonGiaVatTu).Single(Function(x) x.ID = saved.ID)
            Assert.Equal(#3/15/2020#, row.NgayThang)
            Assert.Equal(10.0, row.DonGiaNhap)
            Assert.Equal(Tag, row.GhiChu)
            Assert.Equal("Tea " & Tag, row.VatTu.Ten)
        End Using
    End Sub

    <Fact>
    Public Sub GoodsGroups_FindChildrenAndRootsByParent()
        Dim col As New DMUC_CHNhomHang_Coll
        ' No database is used here; the root keeps the default parent value, which the 0 lookup
        ' below finds.
        Dim root As New DMUC_CHNhomHang_Cls With {.ID = 1}
        For Each g In {New DMUC_CHNhomHang_Cls With {.ID = 2, .Parent = 1}, New DMUC_CHNhomHang_Cls With {.ID = 3, .Parent = 2},
                       New DMUC_CHNhomHang_Cls With {.ID = 4, .Parent = 9}, root}
            col.Add(g)
        Next
        ' FindChildOfObject returns direct children only, so group 3, a grandchild, is missing.
        Assert.Equal({2}, col.FindChildOfObject(root).Cast(Of DMUC_CHNhomHang_Cls).Select(Function(x) x.ID).ToArray())
        ' FindAllChildOfObject follows the tree down, giving 2 and then its child 3. Group 4 hangs
        ' under parent 9, which is not in the collection, so it is left out.
        Assert.Equal({2, 3}, col.FindAllChildOfObject(root).Cast(Of DMUC_CHNhomHang_Cls).Select(Function(x) x.ID).ToArray())
        ' Looking up parent 0 returns only the root; group 4 is not treated as a root even though
        ' its parent 9 is missing.
        Assert.Equal({1}, col.FindAllChildrent(0).Cast(Of DMUC_CHNhomHang_Cls).Select(Function(x) x.ID).ToArray())
    End Sub

    <Fact>
    Public Sub GoodsGroups_RepeatEntryAddsChildGroupsUnderTheGroup()
        Using cn = TestDb.Hotel()
            ' With IsSaveInput set, each group entered in the dialog is saved to the database, not
            ' just added to the collection.
            Dim col As New DMUC_CHNhomHang_Coll With {.DBWork = cn, .IsSaveInput = True,
                .DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer}
            ' The parent's outlet is 2 while the children are typed with 3. The check on Outlet
            ' below confirms the typed value is kept rather than the parent's.
            Dim parent As New DMUC_CHNhomHang_Cls With {.DBWork = cn, .Ma = Tag, .Ten = "Bar " & Tag, .Outlet = 2}
            Assert.True(parent.Save())
            WhenShown("DMUC_CHNhomHang_Frm", Sub(f)
                                                 For Each ten In {"Wine", "Beer"}
                                                     f.Controls("txtMa").Text = Tag & ten
                                                     f.Controls("txtTen").Text = ten
                                                     f.Controls("txtOutlet").Text = "3"
                                                     CType(f.Controls("cmdOk"), Button).PerformClick()
                                                 Next
                                                 CType(f.Controls("cmdNone"), Button).PerformClick()
                                             End Sub)
            ' Calling InputData on the parent files every group entered as its child, in entry
            ' order.
            Assert.True(parent.InputData(col, "Nhóm hàng"))
            Assert.Equal(2, col.Count)

            Dim saved As New DMUC_CHNhomHang_Coll With {.DBWork = cn,
                .DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer}
            Assert.True(saved.LoadByParent(parent.ID))
            Assert.Equal({"Wine", "Beer"}, saved.Cast(Of DMUC_CHNhomHang_Cls).Select(Function(x) x.Ten).ToArray())
            Assert.All(saved.Cast(Of DMUC_CHNhomHang_Cls), Sub(x) Assert.Equal(3, x.Outlet))
            ' Cleanup deletes both child groups; a reload by parent then finds none.
            Assert.True(saved.Delete())
            saved.LoadByParent(parent.ID)
            Assert.Equal(0, saved.Count)
        End Using
    End Sub

    <Fact>
    Public Sub GoodsGroups_AGroupAddedByCountAfterARemovalIsKept()
        Using msg As New MessageCloser
            Dim col As New DMUC_CHNhomHang_Coll
            Dim a As New DMUC_CHNhomHang_Cls With {.ID = 1}
            col.Add(a, 0)
            col.Add(New DMUC_CHNhomHang_Cls With {.ID = 2}, 0)
            col.Remove(a, 0)
            col.Add(New DMUC_CHNhomHang_Cls With {.ID = 3}, 0)
            ' After group 1 is removed, group 3 is still added after 2, and no message box was
            ' raised along the way.
            Assert.Equal({2, 3}, col.Cast(Of DMUC_CHNhomHang_Cls).Select(Function(x) x.ID).ToArray())
            Assert.Empty(msg.Texts)
        End Using
    End Sub
End Class
