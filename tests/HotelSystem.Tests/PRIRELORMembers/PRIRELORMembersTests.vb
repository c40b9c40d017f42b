Imports System.Drawing
Imports BNH_SECURYTY05
Imports PRIRELORMembers

''' <summary>Loyalty members (PRIRELORMembers) with their type and photo, as its menu drives them.</summary>
Public Class PRIRELORMembersTests
    Implements IDisposable

    ''' <summary>
    ''' Eight hex characters of a new Guid per test instance serve as the member type code and as
    ''' the prefix of every member code, so LoadAll results can be narrowed to this test's rows.
    ''' </summary>
    Private ReadOnly Tag As String = Guid.NewGuid.ToString("N").Substring(0, 8)
    Private ReadOnly Msg As New MessageCloser

    ''' <summary>The member classes show their errors in message boxes; none may have been shown.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Texts is checked only after disposal, so it covers every message box raised during the
        ' whole test.
        Msg.Dispose()
        Assert.Empty(Msg.Texts)
    End Sub

    Private Function NewMember(ByVal cn As SqlConnection, ByVal Code As String, ByVal Photo As Image) As DATA_FOMember_Cls
        ' The type is saved first, because the member refers to it and later loads expect its name
        ' Gold.
        Dim type As New DMUC_CHMemberType_Cls With {.DBWork = cn, .Ma = Tag, .Ten = "Gold"}
        Assert.True(type.Save())
        Dim admin As New BSNguoiDung With {.DBWork = cn, .UserName = "admin"}
        ' The admin user is set as NguoiDung; the load test expects to read it back through
        ' NguoiDung2.
        admin.LoadByUserName()
        Dim m As New DATA_FOMember_Cls With {.DBWork = cn, .DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer,
                                             .Code = Code, .Name = "An", .FullName = "Nguyen Van An", .MemberType = type, .NguoiDung = admin, .Avatar = Photo}
        Assert.True(m.Save())
        Return m
    End Function

    Private Function Audits(ByVal cn As SqlConnection, ByVal ID As Integer) As Integer()
        ' Ordering by ID makes the array follow save order, one row per save of this member.
        Using cmd As New SqlCommand("SELECT ActionID FROM BS_DATA_TheoDoiHoatDong WHERE TableID = 120 AND ObjectID = @id ORDER BY ID", cn)
            cmd.Parameters.AddWithValue("@id", ID)
            Dim l As New List(Of Integer)
            Using r = cmd.ExecuteReader()
                While r.Read()
                    l.Add(r.GetInt32(0))
                End While
            End Using
            Return l.ToArray()
        End Using
    End Function

    <Fact>
    Public Sub Member_WithPhotoSavedAndLoadedByCodeWithItsTypeAndAudit()
        Using cn = TestDb.Hotel()
            ' A non-square 8×6 bitmap lets the size check catch swapped width and height.
            Dim m = NewMember(cn, Tag & "P", New Bitmap(8, 6))
            Dim loaded As New DATA_FOMember_Cls With {.DBWork = cn}
            Assert.True(loaded.LoadByCode(Tag & "P"))
            ' Packing four fields into one string array lets a single assertion compare them all.
            Assert.Equal({m.ID.ToString, "Nguyen Van An", "Gold", "admin"}, {loaded.ID.ToString, loaded.FullName, loaded.MemberType.Ten, loaded.NguoiDung2.UserName})
            Assert.Equal(m.Guid, loaded.Guid)
            Assert.Equal(New Size(8, 6), CType(loaded.Avatar, Image).Size)
            Assert.Equal({1}, Audits(cn, m.ID))
        End Using
    End Sub

    <Fact>
    Public Sub Member_WithoutPhotoSavedUpdatedListedAndDeleted()
        Using cn = TestDb.Hotel()
            NewMember(cn, Tag & "P", New Bitmap(4, 4))
            ' One member with a photo and one without, so a single LoadAll exercises both avatar
            ' cases.
            Dim m = NewMember(cn, Tag & "N", Nothing)
            m.TotalPoint2 = 12
            Assert.True(m.Save())
            ' Two saves of the same member give two audit rows: 1 from the first save, then 4 from
            ' the re-save.
            Assert.Equal({1, 4}, Audits(cn, m.ID))
            ' Birthday is set to NULL directly in SQL, bypassing the class, so the next assertions
            ' show that the loader turns NULL into 1/1/1900.
            Using cmd As New SqlCommand("UPDATE DATA_FOMember SET Birthday = NULL WHERE ID = @id", cn)
                cmd.Parameters.AddWithValue("@id", m.ID)
                cmd.ExecuteNonQuery()
            End Using

            Dim col As New DATA_FOMember_Coll With {.DBWork = cn}
            Assert.True(col.LoadAll())
            ' Ordering by code puts Tag+"N" before Tag+"P", so mine(0) is the member without a
            ' photo and mine(1) the one with it.
            Dim mine = col.Cast(Of DATA_FOMember_Cls).Where(Function(x) x.Code.StartsWith(Tag)).OrderBy(Function(x) x.Code).ToList()
            Assert.Equal({Tag & "N", Tag & "P"}, mine.Select(Function(x) x.Code))
            Assert.Null(mine(0).Avatar)
            Assert.Equal(New Size(4, 4), CType(mine(1).Avatar, Image).Size)
            ' Only the re-saved member carries 12 points; the other keeps 0.
            Assert.Equal({12.0, 0.0}, mine.Select(Function(x) x.TotalPoint2))
            Assert.Equal(#1/1/1900#, mine(0).Birthday)
            Assert.All(mine, Sub(x) Assert.Equal("Gold", x.MemberType.Ten))

            ' A new collection is loaded after the delete so the check reads the database, not the
            ' earlier list.
            Assert.True(m.Delete())
            Dim again As New DATA_FOMember_Coll With {.DBWork = cn}
            again.LoadAll()
            Assert.DoesNotContain(Tag & "N", again.Cast(Of DATA_FOMember_Cls).Select(Function(x) x.Code))
        End Using
    End Sub
End Class
