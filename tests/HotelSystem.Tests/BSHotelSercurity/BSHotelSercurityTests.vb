Imports FentaNor
Imports BNH_SECURYTY05
Imports BSHotelSercurity

Public Class BSHotelSercurityTests
    ''' <summary>
    ''' IO method handed to the audit entry's DataIOMethod in AuditEntry_WrittenAndListed, so that
    ''' entry saves through the SQL Server path.
    ''' </summary>
    Private Const SQL As ZENLETECEnumData.ZENLETECDatabeseIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer

    ' A new right in the catalogue, saved through FentaNor's class.
    Private Function NewRight(ByVal cn As SqlConnection) As BLMaTenParent
        Dim q As New BLMaTenParent("BS_DMUC_Quyen")
        q.DBWork = cn
        ' The code is "T" plus the first 8 hex digits of a fresh GUID, so repeated runs against
        ' the same database add distinct rights rather than clashing on the code.
        q.Ma = "T" & Guid.NewGuid().ToString("N").Substring(0, 8)
        q.Ten = "Test right"
        q.Save()
        Return q
    End Function

    ' Sets a rights form up as the BSHotelSercurity menu does, shows it and picks the user or group and the right.
    Private Sub OpenAndPick(ByVal frm As Object, ByVal cn As SqlConnection, ByVal IsNhom As Boolean, ByVal Who As String, ByVal q As BLMaTenParent)
        ' The form is typed Object, so every property and control access below is late-bound by
        ' name; one helper therefore drives both frmPhanQuyenNguoiDung and frmPhanQuyenNhom. All
        ' three catalogues are loaded in full from the test connection before the form sees them.
        Dim colQuyen As New BLColMaTenParent("BS_DMUC_Quyen")
        colQuyen.DBWork = cn
        colQuyen.LoadAll()
        Dim colNhom As New BSColNhom
        colNhom.DBWork = cn
        colNhom.LoadAll()
        Dim colNguoiDung As New BSColNguoiDung
        colNguoiDung.DBWork = cn
        colNguoiDung.LoadAll()
        ' The admin user is loaded and set as UserLogin, the signed-in user the form runs under.
        Dim login As New BSNguoiDung
        login.DBWork = cn
        login.UserName = "admin"
        login.LoadByUserName()
        frm.ColQuyen = colQuyen
        frm.ColNhom = colNhom
        frm.ColNguoiDung = colNguoiDung
        frm.UserLogin = login
        frm.mObject = New BSPhanQuyenNguoiDung
        frm.IsNhom = IsNhom
        frm.Show()
        Assert.True(frm.PrepareControls())
        Dim cbo As ComboBox = frm.cboNguoiDung
        ' FindStringExact returns -1 when no entry matches Who, and that index clears the
        ' selection, so a wrong name leaves nothing picked.
        cbo.SelectedIndex = cbo.FindStringExact(Who)
        Dim lv As ListView = frm.lvRightsAvaible
        For Each it As ListViewItem In lv.Items
            ' Each item's selection is set explicitly, true only for the one whose tagged right
            ' has q's ID, so cmdAdd moves exactly that right.
            it.Selected = (CType(it.Tag, BLMaTenParent).ID = q.ID)
        Next
        ' Add moves the selected right into the granted list, and Ok then saves it; the order
        ' matters because Ok only saves what has already been added.
        frm.cmdAdd.PerformClick()
        frm.cmdOk.PerformClick()
    End Sub

    <Fact>
    Public Sub UserRights_GrantedAndReadBackByCheckRight()
        Using cn = TestDb.Hotel()
            Dim q = NewRight(cn)
            Dim frm As New frmPhanQuyenNguoiDung
            OpenAndPick(frm, cn, False, "admin", q)
            frm.Close()
            Dim u As New BSNguoiDung
            u.DBWork = cn
            u.UserName = "admin"
            Assert.True(u.LoadByUserName())
            ' With True the new right is reported and with False it is not, so the second argument
            ' changes the answer for the same right.
            Assert.True(u.CheckRight(q.ID, True))
            Assert.False(u.CheckRight(q.ID, False))
            ' An ID that no right has gives False.
            Assert.False(u.CheckRight(-1, True))
            ' Cleanup deletes only the grant of the test right. The following check shows
            ' CheckRight no longer reports the right once its row is gone.
            For Each r As BSPhanQuyenNguoiDung In u.Rights
                If r.Quyen.ID = q.ID Then r.Delete()
            Next
            Assert.False(u.CheckRight(q.ID, True))
        End Using
    End Sub

    <Fact>
    Public Sub GroupRights_GrantedThenRemoveAllDeletesThem()
        Using cn = TestDb.Hotel()
            Dim q = NewRight(cn)
            Dim name As String = "G" & Guid.NewGuid().ToString("N").Substring(0, 8)
            ' The group is inserted with plain SQL. Its name is the only handle the helper needs,
            ' because OpenAndPick picks it by text in the combo.
            Dim cmd As New SqlCommand("INSERT INTO BS_DMUC_Nhom (Ten, Description) VALUES (@ten, '')", cn)
            cmd.Parameters.AddWithValue("@ten", name)
            cmd.ExecuteNonQuery()
            Dim frm As New frmPhanQuyenNhom
            OpenAndPick(frm, cn, True, name, q)
            ' The combo's selected item is the BSNhom of the inserted group; its ID lets a
            ' separate object read the saved rights back from the database.
            Dim g As BSNhom = frm.cboNguoiDung.SelectedItem
            Dim saved As New BSNhom
            saved.DBWork = cn
            saved.ID = g.ID
            saved.LoadRight()
            Assert.Equal(1, saved.Rights.Count)
            Assert.Equal(q.Ma, saved.Rights(0).Quyen.Ma)
            ' Remove all is clicked before Close, and the reload after Close finds no rights, so
            ' the removal reaches the database.
            frm.cmdRemoveAll.PerformClick()
            frm.Close()
            saved.LoadRight()
            Assert.Equal(0, saved.Rights.Count)
        End Using
    End Sub

    ''' <summary>In user mode the combo lists users; Ok writes the history entry of the chosen user.</summary>
    <Fact>
    Public Sub GroupRightsForm_InUserMode_OkWritesHistoryOfTheUser()
        Using cn = TestDb.Hotel(), msgs As New MessageCloser
            Dim u As New BSNguoiDung
            u.DBWork = cn
            u.UserName = "admin"
            u.LoadByUserName()
            ' Counts audit rows whose ObjectID is the admin's ID, taken before the form runs so
            ' the change can be measured.
            Dim count As New SqlCommand("SELECT COUNT(*) FROM BS_DATA_TheoDoiHoatDong WHERE ObjectID = @a", cn)
            count.Parameters.AddWithValue("@a", u.ID)
            Dim before As Integer = CInt(count.ExecuteScalar())
            Dim frm As New frmPhanQuyenNhom
            OpenAndPick(frm, cn, False, "admin", NewRight(cn))
            ' After Ok has saved, the Ok button is disabled.
            Assert.False(frm.cmdOk.Enabled)
            frm.Close()
            ' Exactly one new audit row for the chosen user comes from a single Ok.
            Assert.Equal(before + 1, CInt(count.ExecuteScalar()))
        End Using
    End Sub

    <Fact>
    Public Sub AuditEntry_WrittenAndListed()
        Using cn = TestDb.Hotel()
            Dim u As New BSNguoiDung
            u.DBWork = cn
            u.UserName = "admin"
            u.LoadByUserName()
            Dim a As New BSTheoDoiHanhDong
            a.DBWork = cn
            a.DataIOMethod = SQL
            a.Parent = u
            a.ActionID = BSTheoDoiHanhDong.TypePerformAction.Grant_SecurityUsers_For_User
            a.TableID = BSTheoDoiHanhDong.TypeTableIDReference.PhanQuyenNguoiDung
            ' Random.Next excludes its upper bound, so the ObjectID falls in 100000 to 999998; the
            ' row is later matched by its own ID, not by this value.
            a.ObjectID = New Random().Next(100000, 999999)
            ' GetServeDate fills NgayThang by reference with the database server's current time.
            GetServeDate(a.NgayThang, cn)
            Assert.True(a.Save())
            Assert.True(a.ID > 0)

            Dim col As New BSColTheoDoiHanhDong
            col.DBWork = cn
            col.LoadAll()
            Dim frm As New frmListviewBS
            frm.TypeClass = BSSubFunction.TypePhanLoaiObejctBS.FunctionLogBS
            frm.mColActions = col
            Assert.True(frm.ShowCollectionToListview(False))
            Dim row As ListViewItem = Nothing
            ' The list view is looked up by its control name; rows are matched through the
            ' BSTheoDoiHanhDong each one carries in its Tag.
            For Each it As ListViewItem In CType(frm.Controls("lvListview"), ListView).Items
                If CType(it.Tag, BSTheoDoiHanhDong).ID = a.ID Then row = it
            Next
            Assert.NotNull(row)
            ' Column layout: the row text is the parent user's name, sub-item 1 the action label,
            ' sub-item 2 the referenced table and sub-item 4 the ObjectID.
            Assert.Equal("admin", row.Text)
            Assert.Equal("Set Right", row.SubItems(1).Text)
            Assert.Equal("BS_DMUC_NguoiDung", row.SubItems(2).Text)
            Assert.Equal(a.ObjectID.ToString(), row.SubItems(4).Text)
            frm.Dispose()
            ' Cleanup removes the audit row this test wrote.
            Assert.True(a.Delete())
        End Using
    End Sub

    <Fact>
    Public Sub GetServeDate_ReturnsTheServersTime()
        Using cn = TestDb.Hotel()
            ' 1900-01-01 is a sentinel that shows whether the call overwrote the date.
            Dim d As Date = #1/1/1900#
            Assert.True(GetServeDate(d, cn))
            ' Compared with the local clock, so this holds only while the test machine and the
            ' database server agree to within a minute.
            Assert.True(Math.Abs((d - Now).TotalMinutes) < 1)
            ' With the connection closed the query cannot run; the call then returns False and
            ' leaves the date it was given unchanged.
            cn.Close()
            Dim d2 As Date = #1/1/1900#
            Assert.False(GetServeDate(d2, cn))
            Assert.Equal(#1/1/1900#, d2)
        End Using
    End Sub

    <Fact>
    Public Sub DeleteByParent_ANewEntryWithTheUserSetRemovesThatUsersEntries()
        Using cn = TestDb.Hotel(), msgs As New MessageCloser
            Dim a As New BSTheoDoiHanhDong
            a.DBWork = cn
            ' Parent already holds an object on a new entry, so only its ID is set here.
            a.Parent.ID = New Random().Next(100000, 999999)
            Dim cmd As New SqlCommand("INSERT INTO BS_DATA_TheoDoiHoatDong (Parent) VALUES (@p)", cn)
            cmd.Parameters.AddWithValue("@p", a.Parent.ID)
            cmd.ExecuteNonQuery()
            ' DeleteByParent removes every row with the entry's Parent ID, including the row
            ' inserted directly by SQL just above, not only rows saved through the class.
            Assert.True(a.DeleteByParent())
            ' The command is reused, so the @p parameter still holds the same parent ID.
            cmd.CommandText = "SELECT COUNT(*) FROM BS_DATA_TheoDoiHoatDong WHERE Parent = @p"
            Assert.Equal(0, CInt(cmd.ExecuteScalar()))
        End Using
    End Sub
End Class
