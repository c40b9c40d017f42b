Imports FentaNor
Imports CheckBreakfast

''' <summary>Breakfast checks (CheckBreakfast): its public calls are its job.</summary>
Public Class CheckBreakfastTests
    <Fact>
    Public Sub BreakfastChecks_SavedLoadedByRoomAndDateAndDeleted()
        ' A fresh 8-hex-digit room number keeps these checks apart from any other rows in the
        ' table.
        Dim so As String = Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim day As New Date(2032, 1, 7)
        Using cn = TestDb.Hotel()
            For Each d In {day, day.AddDays(1)}
                Dim check As New BFOCheckBreakfast With {.DBWork = cn, .So = so, .NgayThang = d, .InHouse = 7, .GhiChu = "2 pax"}
                ' The user is set through NguoiDung, but the assertion below reads the ID back
                ' through NguoiDung2.
                check.NguoiDung.ID = 1
                Assert.True(check.Save())
                Assert.NotEqual(0, check.ID)
            Next
            Dim byRoom As New BFOColCheckBreakfast With {.DBWork = cn, .DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer}
            Assert.True(byRoom.LoadBySo(so))
            ' LoadBySo returns both days in date order.
            Assert.Equal({day, day.AddDays(1)}, byRoom.Cast(Of BFOCheckBreakfast).Select(Function(c) c.NgayThang).ToArray())
            Assert.All(byRoom.Cast(Of BFOCheckBreakfast), Sub(c) Assert.Equal({"7", "2 pax", "1"}, {c.InHouse.ToString, c.GhiChu, c.NguoiDung2.ID.ToString}))

            Dim byDate As New BFOColCheckBreakfast With {.DBWork = cn}
            ' The range runs from midnight to 23:00 of the second day, so only that day's check is
            ' found and the first day's is excluded.
            Assert.True(byDate.LoadByNgayThang(day.AddDays(1), day.AddDays(1).AddHours(23)))
            Assert.Contains(so, byDate.Cast(Of BFOCheckBreakfast).Select(Function(c) c.So))
            Assert.DoesNotContain(day, byDate.Cast(Of BFOCheckBreakfast).Select(Function(c) c.NgayThang))

            ' Deleting the room's collection removes both saved checks, as the fresh load below
            ' confirms.
            Assert.True(byRoom.Delete())
            Dim gone As New BFOColCheckBreakfast With {.DBWork = cn}
            gone.LoadBySo(so)
            Assert.Equal(0, gone.Count)
        End Using
    End Sub
End Class
