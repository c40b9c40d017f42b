Imports FentaNor

Public Class FentaNorTests
    <Theory>
    <InlineData(1234567, "Một triệu hai trăm ba mươi tư nghìn năm trăm sáu mươi bảy")>
    <InlineData(1000000000, "Một tỷ")>
    <InlineData(15, "Mười lăm")>
    <InlineData(105, "Một trăm linh năm")>
    <InlineData(21, "Hai mươi mốt")>
    <InlineData(0, "Không")>
    <InlineData("129.6", "Một trăm ba mươi")>
    <InlineData("12a", "")>
    Public Sub ReadNum_SpellsAmountInWords(ByVal Value As Object, ByVal Expected As String)
        ' ReadNum takes any object. The text 129.6 is rounded to 130 before it is spelled, and
        ' text that isn't a number yields an empty string.
        Assert.Equal(Expected, New BLSpeller().ReadNum(Value))
    End Sub

    <Fact>
    Public Sub ListViewColumnSorter_SortsByColumnIgnoringCase()
        Dim a As New ListViewItem(New String() {"1", "banana"})
        Dim b As New ListViewItem(New String() {"2", "Apple"})
        Dim sorter As New ListViewColumnSorter
        ' With no order set, Compare gives 0 even though column 0 holds different text, "1"
        ' against "2".
        Assert.Equal(0, sorter.Compare(a, b))
        sorter.SortColumn = 1
        sorter.Order = System.Windows.Forms.SortOrder.Ascending
        Assert.True(sorter.Compare(a, b) > 0)
        sorter.Order = System.Windows.Forms.SortOrder.Descending
        ' Descending flips the sign of the same case-insensitive comparison of "banana" and
        ' "Apple".
        Assert.True(sorter.Compare(a, b) < 0)
    End Sub
End Class
