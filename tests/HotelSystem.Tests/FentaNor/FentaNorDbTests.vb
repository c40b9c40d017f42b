Imports FentaNor

''' <summary>FentaNor's catalogue classes against the database stand-in, as the start's menu items hand them DBWork.</summary>
Public Class FentaNorDbTests
    ''' <summary>
    ''' Passed as DataIOMethod where a test sets it; the reloading objects below leave it unset and
    ''' are still expected to load.
    ''' </summary>
    Private Const SQLServer As ZENLETECEnumData.ZENLETECDatabeseIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer

    <Fact>
    Public Sub IndexCatalogue_SavesLoadsListsAndDeletes()
        ' Every test opens its own connection and hands it to each catalogue object through
        ' DBWork; End Using disposes it after the last assertion.
        Using cn As SqlConnection = TestDb.Hotel()
            ' A GUID in Ten makes the row unique to this run, so the later Contains check over
            ' every loaded row can only match what this test wrote.
            Dim item As New BLIndex("DMUC_CHDonViTienTe") With {.DBWork = cn, .DataIOMethod = SQLServer, .Ten = "USD " & Guid.NewGuid.ToString("N")}
            Assert.True(item.Save())
            ' The first Save inserts the row and fills ID with the new key. With ID now set, the
            ' next Save has to update that same row.
            Assert.True(item.ID > 0)
            ' Only the prefix changes, so Ten keeps its GUID and stays unique.
            item.Ten = item.Ten.Replace("USD", "EUR")
            Assert.True(item.Save())
            ' This fresh object gets only ID and the connection, so the comparison reads what was
            ' stored, not the values held in item.
            Dim again As New BLIndex("DMUC_CHDonViTienTe") With {.DBWork = cn, .ID = item.ID}
            Assert.True(again.Load())
            Assert.Equal(item.Ten, again.Ten)
            Dim col As New BLColIndex("DMUC_CHDonViTienTe") With {.DBWork = cn, .DataIOMethod = SQLServer}
            Assert.True(col.LoadAll())
            Assert.Contains(col.Cast(Of BLIndex)(), Function(x) x.ID = item.ID AndAlso x.Ten = item.Ten)
            Assert.True(item.Delete())
            ' After Delete, Load of the same ID answers False rather than throwing.
            Assert.False(New BLIndex("DMUC_CHDonViTienTe") With {.DBWork = cn, .ID = item.ID}.Load())
        End Using
    End Sub

    <Fact>
    Public Sub TreeCatalogue_KeepsChildrenUnderTheirParent()
        Using cn As SqlConnection = TestDb.Hotel()
            ' Eight hex characters. The child codes append 1 and 11, forming a three-level chain
            ' of root, child and grandchild.
            Dim code As String = Guid.NewGuid.ToString("N").Substring(0, 8)
            Dim root As New BLMaTenParent("DMUC_CHNhomHang") With {.DBWork = cn, .Ma = code, .Ten = "Đồ uống"}
            Assert.True(root.Save())
            Dim child As New BLMaTenParent("DMUC_CHNhomHang") With {.DBWork = cn, .Parent = root.ID, .Ma = code & "1", .Ten = "Bia"}
            Assert.True(child.Save())
            Dim grandChild As New BLMaTenParent("DMUC_CHNhomHang") With {.DBWork = cn, .Parent = child.ID, .Ma = code & "11", .Ten = "Bia lon"}
            Assert.True(grandChild.Save())

            Dim direct As New BLColMaTenParent("DMUC_CHNhomHang") With {.DBWork = cn}
            ' LoadByParent returns only direct children, so the grandchild is absent.
            Assert.True(direct.LoadByParent(root.ID))
            Assert.Equal(New Integer() {child.ID}, direct.Cast(Of BLMaTenParent)().Select(Function(x) x.ID).ToArray())
            Dim all As New BLColMaTenParent("DMUC_CHNhomHang") With {.DBWork = cn}
            ' LoadAllChildrent follows the whole subtree below root, without root itself. The IDs
            ' are sorted because the load order isn't asserted.
            Assert.True(all.LoadAllChildrent(root.ID))
            Assert.Equal(New Integer() {child.ID, grandChild.ID}, all.Cast(Of BLMaTenParent)().Select(Function(x) x.ID).OrderBy(Function(x) x).ToArray())

            Dim byCode As New BLMaTenParent("DMUC_CHNhomHang") With {.DBWork = cn, .Ma = code & "11"}
            Assert.True(byCode.LoadByMa())
            Assert.Equal(child.ID, byCode.Parent)
            ' UpdateParent moves the grandchild straight under root, and Load rereads the row to
            ' show that the change was stored.
            Assert.True(byCode.UpdateParent(root.ID))
            Assert.True(byCode.Load())
            Assert.Equal(root.ID, byCode.Parent)

            Assert.True(child.DeleteByParent())
            ' Once DeleteByParent has run on child, its row no longer loads.
            Assert.False(New BLMaTenParent("DMUC_CHNhomHang") With {.DBWork = cn, .ID = child.ID}.Load())
            Assert.True(root.Delete())
        End Using
    End Sub

    <Fact>
    Public Sub TreeListCopy_AddsARowForTheCopyAndLeavesTheSelectedEntry()
        Using cn As SqlConnection = TestDb.Hotel()
            Dim code As String = Guid.NewGuid.ToString("N").Substring(0, 8)
            Dim root As New BLMaTenParent("DMUC_CHNhomHang") With {.DBWork = cn, .Ma = code, .Ten = "Đồ uống"}
            Assert.True(root.Save())
            Dim child As New BLMaTenParent("DMUC_CHNhomHang") With {.DBWork = cn, .Parent = root.ID, .Ma = code & "1", .Ten = "Bia"}
            Assert.True(child.Save())
            Dim nChild As Integer = child.ID
            Dim col As New BLColMaTenParent("DMUC_CHNhomHang") With {.DBWork = cn}
            col.Add(root)
            col.Add(child)
            Dim rows As Object() = Nothing
            ' The handler runs when ShowAndChoiseFromTreeList shows frmTreeList. It closes the
            ' form itself, which lets that call return with rows filled.
            DorriVanTests.WhenShown("frmTreeList", Sub(f)
                                                       Dim tv = CType(f.Controls.Find("tvTree", True)(0), TreeView)
                                                       tv.SelectedNode = tv.Nodes(0)
                                                       Dim lv = CType(f.Controls.Find("lvListview", True)(0), ListView)
                                                       ' The list's second item is the child. The first
                                                       ' item is skipped again when rows are collected.
                                                       lv.Items(1).Selected = True
                                                       ' Single fails the test unless exactly one menu item
                                                       ' has this text; the ampersand marks the access key.
                                                       lv.ContextMenu.MenuItems.Cast(Of MenuItem).Single(Function(m) m.Text = "Sao &chép").PerformClick()
                                                       rows = lv.Items.Cast(Of ListViewItem).Skip(1).Select(Function(it) it.Tag).ToArray()
                                                       f.Close()
                                                   End Sub)
            col.ShowAndChoiseFromTreeList()
            ' After the copy there are two rows: the selected child stays first, and the new row
            ' follows it with a different ID but the same code and name.
            Assert.Equal(2, rows.Length)
            Assert.Equal(nChild, rows(0).ID)
            Assert.NotEqual(nChild, rows(1).ID)
            Assert.Equal({code & "1", "Bia"}, {rows(1).Ma, rows(1).Ten})
        End Using
    End Sub

    <Fact>
    Public Sub IndexLoad_MissingProcedure_GivesSqlException()
        Using cn As SqlConnection = TestDb.Hotel()
            Dim item As New BLIndex("DMUC_KhongCo") With {.DBWork = cn, .ID = 1}
            ' Load lets the SqlException from the unknown procedure name through instead of
            ' returning False. 2812 is the number SQL Server gives when it can't find the stored
            ' procedure.
            Dim ex As SqlException = Assert.Throws(Of SqlException)(Function() item.Load())
            Assert.Equal(2812, ex.Number)
            Dim col As New BLColIndex("DMUC_CHDonViTienTe") With {.DBWork = cn}
            ' The same connection still serves another load after that failure.
            Assert.True(col.LoadAll())
        End Using
    End Sub
End Class
