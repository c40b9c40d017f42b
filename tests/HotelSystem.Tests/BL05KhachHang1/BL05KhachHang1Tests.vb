Imports FentaNor
Imports BL05KhachHang1

''' <summary>The customer job of BL05KhachHang1 through frmKhachHang1, as the start's menu drives it.</summary>
<Collection("Forms")>
Public Class BL05KhachHang1Tests
    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so each test gets its own
    ''' eight-hex-character tag, and the codes and names that carry it pick out only that test's
    ''' rows in the shared database.
    ''' </summary>
    Private ReadOnly Tag As String = Guid.NewGuid.ToString("N").Substring(0, 8)

    ''' <summary>
    ''' Saves one tagged row in the given lookup table, then loads the whole table, so the returned
    ''' list holds the new name among the combo box choices; a failed save stops the test here.
    ''' </summary>
    Private Function NewColIndex(ByVal cn As SqlConnection, ByVal Table As String, ByVal Ten As String) As BLColIndex
        Dim item As New BLIndex(Table) With {.DBWork = cn, .Ten = Ten}
        Assert.True(item.Save())
        Dim col As New BLColIndex(Table) With {.DBWork = cn}
        col.LoadAll()
        Return col
    End Function

    ''' <summary>
    ''' FindStringExact gives -1 when no entry matches, and SelectedIndex -1 just clears the combo,
    ''' so a wrong name leaves nothing picked and does not throw.
    ''' </summary>
    Private Shared Sub Pick(ByVal f As Form, ByVal Combo As String, ByVal Text As String)
        Dim cbo = CType(f.Controls(Combo), ComboBox)
        cbo.SelectedIndex = cbo.FindStringExact(Text)
    End Sub

    <Fact>
    Public Sub Customers_RepeatEntrySavesEachCustomerWithFlagTypeAndRateCode()
        Using cn = TestDb.Hotel()
            Dim flags = NewColIndex(cn, "DMUC_CHFlagType", "Agent " & Tag)
            Dim rates = NewColIndex(cn, "DMUC_FORateCode", "Rack " & Tag)
            ' IsSaveInput is on, so the customer entered below must reach the table; the fresh
            ' load further down checks that it did.
            Dim col As New BLColKhachHang1 With {.DBWork = cn, .IsSaveInput = True,
                .DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer}
            ' The handler is registered before InputData opens the form, so it runs once the form
            ' is shown.
            DorriVanTests.WhenShown("frmKhachHang1", Sub(f)
                                                         f.Controls("txtMa").Text = Tag
                                                         f.Controls("txtTen").Text = "Travel " & Tag
                                                         Pick(f, "cboFlagType", "Agent " & Tag)
                                                         Pick(f, "cboRateCode", "Rack " & Tag)
                                                         CType(f.Controls("chkIsRateNet"), CheckBox).Checked = True
                                                         ' OK takes one customer and leaves the form open for
                                                         ' the next; Close then ends the repeat entry, so
                                                         ' exactly one customer is expected.
                                                         CType(f.Controls("cmdOk"), Button).PerformClick()
                                                         CType(f.Controls("cmdNone"), Button).PerformClick()
                                                     End Sub)
            ' The two lists passed here are the combo sources, which is why the tagged names
            ' picked above can be found.
            Assert.True(col.InputData(flags, rates, "Khách hàng"))
            Assert.Equal(1, col.Count)

            Dim saved As New BLColKhachHang1 With {.DBWork = cn}
            Assert.True(saved.LoadAll())
            ' Single also proves the save wrote only one row with this code.
            Dim c = saved.Cast(Of BLKhachHang1).Single(Function(x) x.Ma = Tag)
            Assert.Equal("Travel " & Tag, c.Ten)
            Assert.Equal("Agent " & Tag, c.FlagType.Ten)
            ' The customer keeps only the rate code's ID, so the rate is loaded to compare its
            ' name.
            Dim rate As New BFORateCode_A With {.DBWork = cn, .ID = c.RateCode}
            rate.Load()
            Assert.Equal("Rack " & Tag, rate.Ten)
            Assert.True(c.IsRateNet)
            Assert.NotEqual(Nothing, c.TGTN)
        End Using
    End Sub

    <Fact>
    Public Sub Customers_EditChangesTheCustomerAndKeepsItsOtherFields()
        Using cn = TestDb.Hotel()
            Dim flags = NewColIndex(cn, "DMUC_CHFlagType", "Corp " & Tag)
            ' RateCode, SalesID and Store4 are not on the dialog; they are set here so the test
            ' can show that editing leaves them as they were.
            Dim c As New BLKhachHang1 With {.DBWork = cn, .Ma = Tag, .Ten = "Old", .RateCode = 7, .SalesID = "S1", .Store4 = 2.75}
            Assert.True(c.Save())
            ' The edit goes through a second object loaded by ID, so it starts from the stored row
            ' and not from c's in-memory values.
            Dim company As New BLKhachHang1("DMUC_CHKhachHang") With {.DBWork = cn, .ID = c.ID}
            Assert.True(company.Load())
            DorriVanTests.WhenShown("frmKhachHang1", Sub(f)
                                                         f.Controls("txtTen").Text = "New"
                                                         Pick(f, "cboFlagType", "Corp " & Tag)
                                                         CType(f.Controls("cmdOk"), Button).PerformClick()
                                                     End Sub)
            ' The rate list is Nothing here; the test saves explicitly after Show returns true
            ' from OK.
            Assert.True(company.Show(flags, Nothing, "Khách hàng"))
            Assert.True(company.Save())

            Dim again As New BLKhachHang1 With {.DBWork = cn, .ID = c.ID}
            Assert.True(again.Load())
            Assert.Equal("New", again.Ten)
            Assert.Equal("Corp " & Tag, again.FlagType.Ten)
            Assert.Equal(7, again.RateCode)
            Assert.Equal("S1", again.SalesID)
            Assert.Equal(2.75, again.Store4)
            ' The customer row is deleted at the end, and the delete must succeed.
            Assert.True(again.Delete())
        End Using
    End Sub
End Class
