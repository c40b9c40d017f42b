Imports SyviVex

''' <summary>Exchange rates and hotel settings (SyviVex) as its menu drives them.</summary>
Public Class SyviVexTests
    ''' <summary>Rates from currency A to B, inserted out of date order; returns A.</summary>
    Private Function NewRates(ByVal cn As SqlConnection, ByVal B As Integer) As Integer
        ' A random currency number keeps this run's rows apart from rows left by earlier runs,
        ' since the inserted rates are never deleted.
        Dim a As Integer = New Random().Next(100000, 900000)
        ' The latest date, 2031-05-09 08:00, is inserted second, so neither the first nor the last
        ' inserted row holds the newest rate.
        For Each r In {({"2031-05-02", "24000"}), ({"2031-05-09 08:00", "25500"}), ({"2031-05-05", "25000"})}
            Using cmd As New SqlCommand("INSERT INTO DATA_CHTheoDoiTyGia (NgayThang, TienTe1, TienTe2, GiaTri) VALUES (@d, @a, @b, @g)", cn)
                cmd.Parameters.AddWithValue("@d", CDate(r(0)))
                cmd.Parameters.AddWithValue("@a", a)
                cmd.Parameters.AddWithValue("@b", B)
                cmd.Parameters.AddWithValue("@g", CDbl(r(1)))
                cmd.ExecuteNonQuery()
            End Using
        Next
        Return a
    End Function

    <Fact>
    Public Sub ExchangeRate_LatestByDateBetweenTheTwoCurrencies()
        Using cn = TestDb.Hotel(), msg As New MessageCloser
            Dim a As Integer = NewRates(cn, 1)
            Dim rate As New BLTheoDoiTyGia With {.DBWork = cn, .DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer}
            ' LoadLast must pick by date: 25500 from May 9, not 25000, the last row inserted.
            Assert.True(rate.LoadLast(a, 1))
            Assert.Equal(25500.0, rate.GiaTri)
            ' No rate the other way round.
            Assert.True(rate.LoadLast(1, a))
            Assert.Equal(0.0, rate.GiaTri)
            ' Neither load should have produced any message text.
            Assert.Empty(msg.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub HotelSettings_ChangedSettingIsSavedToBHM05()
        Dim ini As New BLHotelINI
        ' A fresh folder per test keeps each Save writing its own BHM05.INI.
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "bhm05-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        ' Save writes BHM05.INI under PathApp, which therefore ends with a separator.
        ini.PathApp = dir & IO.Path.DirectorySeparatorChar
        ini.CURRENCY_CODE = "USD"
        Assert.True(ini.Save())
        ' Assert.Contains compares whole lines, so the line must read exactly KEY=value.
        Assert.Contains("CURRENCY_CODE=USD", IO.File.ReadAllLines(IO.Path.Combine(dir, "BHM05.INI")))
        IO.Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub HotelSettings_ValueHoldingEqualsSignIsReadWholeAndSavedBack()
        Dim ini As New BLHotelINI
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "bhm05-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        ' Load reads BHM05.INI from the running program's folder, so the line goes in as Load passes each one.
        Dim getKeyValue As Reflection.MethodInfo = GetType(BLHotelINI).GetMethod("GetKeyValue", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' The line is split at its first equals sign only, so "pa=ss" stays whole as the value.
        getKeyValue.Invoke(ini, New Object() {"DEF_PASSWORD=pa=ss"})
        Assert.Equal("pa=ss", ini.DEF_PassWord)
        ini.PathApp = dir & IO.Path.DirectorySeparatorChar
        Assert.True(ini.Save())
        ' Save writes the value back unchanged, completing the round trip.
        Assert.Contains("DEF_PASSWORD=pa=ss", IO.File.ReadAllLines(IO.Path.Combine(dir, "BHM05.INI")))
        IO.Directory.Delete(dir, True)
    End Sub
End Class
