Imports FentaNor
Imports BNH_SECURYTY05
Imports BFOInHouseRoom05
Imports AlviLio

''' <summary>
''' Key cards (AlviLio) as its menu drives them: a card encoded for an in-house stay through the
''' encoder's library (stubs/hunerf, the card kept in HUNERF_DIR), read back and logged, and the
''' lock system told of check-in and check-out.
''' </summary>
Public Class AlviLioTests
    Implements IDisposable

    ''' <summary>
    ''' Every test instance opens its own hotel database connection, and Dispose closes it after the
    ''' message timer stops.
    ''' </summary>
    Private ReadOnly cn As SqlConnection = TestDb.Hotel()
    ''' <summary>
    ''' Room is "K" plus the first six hex digits of a new GUID (for example "K3f9a1c"), so this
    ''' test's rows can be picked out of the shared tables by room number.
    ''' </summary>
    Private ReadOnly Room As String = "K" & Guid.NewGuid.ToString("N").Substring(0, 6)
    Private ReadOnly Msg As New MessageCloser

    Public Sub New()
        ' HUNERF_DIR is set to the temp folder in the constructor, so it is in place before any
        ' card is encoded or read back.
        Environment.SetEnvironmentVariable("HUNERF_DIR", IO.Path.GetTempPath())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Msg.Dispose()
        cn.Dispose()
    End Sub

    ''' <summary>
    ''' Admin loads the "admin" user over this connection; it is passed as the acting user, and its
    ''' name reappears in the log's UserName.
    ''' </summary>
    Private Function Admin() As BSNguoiDung
        Dim u As New BSNguoiDung With {.DBWork = cn, .UserName = "admin"}
        u.LoadByUserName()
        Return u
    End Function

    ''' <summary>An in-house stay of Room (a room assignment with its guest); returns its in-house ID.</summary>
    Private Function NewStay(ByVal Arr As Date, ByVal Dep As Date) As Integer
        ' The guest row goes in first because the room row stores its ID; RETURNING ID makes
        ' ExecuteScalar give back the new key.
        Using cmd As New SqlCommand("INSERT INTO DATA_FOGuest (FullName) VALUES ('Nguyen Van A') RETURNING ID", cn)
            Dim guest As Integer = cmd.ExecuteScalar()
            ' The same command is reused, so the parameters are added only after the first insert
            ' has run without any.
            cmd.CommandText = "INSERT INTO DATA_FOTransactRooms (So, NgayDen, NgayDi, Status, Guest, FullName) VALUES (@so, @a, @d, 1, @g, 'Mr A') RETURNING ID"
            cmd.Parameters.AddWithValue("@so", Room)
            cmd.Parameters.AddWithValue("@a", Arr)
            cmd.Parameters.AddWithValue("@d", Dep)
            cmd.Parameters.AddWithValue("@g", guest)
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Private Function LockList() As BLColMaTenParent
        ' The lock list maps Room to "0A" plus Room without its leading "K" (for example "K3f9a1c"
        ' becomes "0A3f9a1c"), and that address is expected back from the card.
        Dim l As New BLMaTenParent("DMUC_FOPhongLock") With {.DBWork = cn, .Ma = Room, .Ten = "0A" & Room.Substring(1)}
        Assert.True(l.Save())
        Dim col As New BLColMaTenParent("DMUC_FOPhongLock") With {.DBWork = cn}
        col.LoadAll()
        Return col
    End Function

    ''' <summary>
    ''' Every key-card log row is loaded, and only those for this test's room are kept, so rows from
    ''' other tests do not count.
    ''' </summary>
    Private Function Logged() As List(Of DATA_FOLogKeyCard_CLS)
        Dim col As New DATA_FOLogKeyCard_COLL With {.DBWork = cn, .DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer}
        Assert.True(col.LoadAll())
        Return col.Cast(Of DATA_FOLogKeyCard_CLS).Where(Function(x) x.SoPhong = Room).ToList()
    End Function

    <Fact>
    Public Sub KeyCard_EncodedForTheStayReadBackFromTheEncoderAndLogged()
        Dim arr As New Date(2031, 3, 5, 14, 0, 0), dep As New Date(2031, 3, 8, 12, 0, 0)
        Dim inHouse As Integer = NewStay(arr, dep)
        Dim stay As New BFOInHouseMini With {.DBWork = cn}
        ' The stay is found again by room, which checks that the in-house row just inserted is the
        ' one the lock code will see.
        stay.LoadByRoom(Room, BFOInHouseMini.TypeStatusRoom.InHouse)
        Assert.Equal(inHouse, stay.ID)

        ' The 7 here is the same value ReadMessage is given below, while the failing test passes 0
        ' and gets no encoder.
        Assert.True(PRIRELORLockInterface.CreatKeyCard(cn, LockList(), Room, stay.ArrivalDate, stay.DepartureDate, stay.ID, 7, "SYS1", "HOTEL1", Admin()))
        ' Exactly one message box is shown, and it holds the success text.
        Assert.Equal({"Issued card success! Room No: " & Room}, Msg.Texts)
        Dim log = Logged().Single()
        Assert.Equal({inHouse, 0}, {log.InHouse, CInt(log.Parent)})
        Assert.Equal({arr, dep}, {log.DateIn, log.DateOut})

        Dim cardNo, cardType, level As Integer
        ' The buffers are filled with spaces to fixed lengths of 16 and 64 characters before the
        ' library writes into them.
        Dim pass As String = Space(16), sys As String = Space(16), address As String = Space(16), times As String = Space(64)
        Assert.Equal(0, mHUNE_RF.ReadMessage(7, 4, 1, cardNo, cardType, level, pass, sys, address, times))
        Assert.Equal({log.CardNo, mHUNE_RF.LEV_ROOM_PASS}, {cardNo, level})
        ' The library writes C strings into the callers' buffers.
        Assert.Equal({"82A094FFFFFF", "SYS1", "0A" & Room.Substring(1)}, {pass, sys, address}.Select(Function(s) s.Split(ChrW(0))(0)))
        ' The times text is cut at its first NUL and split on spaces: the arrival date as
        ' "31-03-05", a clock time checked only by its pattern, the departure date, and
        ' "13:00:00".
        Dim t As String() = times.Split(ChrW(0))(0).Split(" "c)
        Assert.Equal({"31-03-05", "31-03-08", "13:00:00"}, {t(0), t(2), t(3)})
        Assert.Matches("^\d\d:\d\d:\d\d$", t(1))
    End Sub

    <Fact>
    Public Sub KeyCard_NotLoggedWhenNoEncoderAnswersOnThePort()
        NewStay(Date.Today, Date.Today.AddDays(1))
        ' With 0 there is no card: the call returns False, shows the failure code, and writes no
        ' log row.
        Assert.False(PRIRELORLockInterface.CreatKeyCard(cn, LockList(), Room, Date.Today, Date.Today.AddDays(1), 1, 0, "SYS1", "HOTEL1", Admin()))
        Assert.Equal({"Issued card failed! Code: 1"}, Msg.Texts)
        Assert.Empty(Logged())
    End Sub

    <Fact>
    Public Sub LockSystem_ToldOfCheckInAndCheckOutAndTheLogListsThem()
        Dim inHouse As Integer = NewStay(New Date(2031, 4, 1), New Date(2031, 4, 3))
        Dim stay As New BFOInHouseRoom With {.DBWork = cn, .ID = inHouse}
        Assert.True(stay.Load())
        Assert.Equal("True", PRIRELORLockInterface.SendInfoCheckInToLockDB(cn, stay, Admin(), True))
        ' Cast(True) gives the mini form of the stay, which the check-out call takes.
        Dim mini As BFOInHouseMini = stay.Cast(True)
        Assert.Equal("True", PRIRELORLockInterface.SendInfoCheckOutToLockDB(cn, mini, Admin()))

        Assert.Empty(Msg.Texts)
        Dim log = Logged()
        ' Check-in and check-out each log one row in this order; only the check-in row carries the
        ' guest name and IsCopyKey 1.
        Assert.Equal({DATA_FOLogKeyCard_CLS.LockStatus.CreateKey, DATA_FOLogKeyCard_CLS.LockStatus.CheckOutKey}, log.Select(Function(x) x.Parent).ToArray())
        Assert.Equal({"Nguyen Van A", ""}, log.Select(Function(x) x.GuestName).ToArray())
        Assert.Equal({1, 0}, log.Select(Function(x) x.IsCopyKey).ToArray())
        Assert.All(log, Sub(x) Assert.Equal({inHouse.ToString, "admin"}, {x.InHouse.ToString, x.UserName}))

        ' LoadByParent brings back check-out rows from every room, so the row is picked below by
        ' its room text.
        Dim outs As New DATA_FOLogKeyCard_COLL With {.DBWork = cn}
        Assert.True(outs.LoadByParent(DATA_FOLogKeyCard_CLS.LockStatus.CheckOutKey))
        ' The ListView is given six columns before it is filled, and the user name is read from
        ' SubItems(4).
        Dim lv As New ListView
        For i As Integer = 1 To 6
            lv.Columns.Add("")
        Next
        DATA_FOLogKeyCard_Ctrl.ShowToListView(outs, lv)
        Dim row = lv.Items.Cast(Of ListViewItem).Single(Function(it) it.Text = Room)
        Assert.Equal("admin", row.SubItems(4).Text)
    End Sub

    <Fact>
    Public Sub KeyLog_ListsACardWithNoCheckoutDate()
        ' The row is inserted with no DateOut, to see how a card without a check-out date is read.
        Using cmd As New SqlCommand("INSERT INTO DATA_FOLogKeyCard (SoPhong, DateIn, GuestName) VALUES (@so, @a, 'Mr B')", cn)
            cmd.Parameters.AddWithValue("@so", Room)
            cmd.Parameters.AddWithValue("@a", New Date(2031, 5, 1))
            cmd.ExecuteNonQuery()
        End Using
        Dim log = Logged().Single()
        Assert.Equal("Mr B", log.GuestName)
        ' A missing DateOut comes back as 1 January 1900.
        Assert.Equal(#1/1/1900#, log.DateOut)
        Assert.Empty(Msg.Texts)
    End Sub
End Class
