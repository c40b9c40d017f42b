Imports System.ComponentModel
Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports DotNetUI

Public Class DotNetUITests
    ''' <summary>Types Keys into the control as the user would: its OnKeyPress runs, and a key it leaves unhandled goes into the text.</summary>
    Private Shared Sub Type(ByVal Box As TextBoxBase, ByVal Keys As String)
        ' OnKeyPress is protected on Control, so it is reached through reflection. The derived
        ' box's override still runs, as the call is virtual.
        Dim onKeyPress As MethodInfo = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
        For Each ch As Char In Keys
            Dim e As New KeyPressEventArgs(ch)
            onKeyPress.Invoke(Box, New Object() {e})
            ' Setting SelectedText replaces the selection or inserts at the caret, which is what
            ' the default handling of an unhandled key would do.
            If Not e.Handled Then Box.SelectedText = ch
        Next
    End Sub

    Private Shared Sub LeaveFocus(ByVal Box As Control)
        ' OnLostFocus raises LostFocus, which is where the boxes reformat their text.
        GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Box, New Object() {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub NumTextBox_FormatsAmountWithSeparatorsAndSign()
        Dim culture As CultureInfo = Thread.CurrentThread.CurrentCulture
        ' The invariant culture fixes "," as the group separator and "." as the decimal point for
        ' the asserted strings; the Finally block restores the thread's culture.
        Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
        Try
            Dim box As New NumTextBox With {.Mask = "9,999.##"}
            ' The mask "9,999.##" groups thousands and shows two decimals, so 1234567.5 is shown
            ' as 1,234,567.50.
            box.SetValue(1234567.5)
            Assert.Equal("1,234,567.50", box.Text)
            Assert.Equal(1234567.5, box.GetValue())
            box.SetValue(-1234.56)
            Assert.Equal("-1,234.56", box.Text)
            Assert.Equal(-1234.56, box.GetValue())
            ' A value whose integer part is 0 still keeps its minus sign: -0.5 is shown as -0.50.
            box.SetValue(-0.5)
            Assert.Equal("-0.50", box.Text)
            Assert.Equal(-0.5, box.GetValue())
            ' Decimals past the mask's are rounded off.
            box.SetValue(1234.567)
            Assert.Equal("1,234.57", box.Text)
            Assert.Equal(1234.57, box.GetValue())
            ' A typed fraction below zero keeps its sign on leave.
            Dim typed As New NumTextBox With {.Mask = "9,999.##", .MinusSign = True}
            ' The keys "-", "." and "5" are typed one by one; the leading zero is only filled in
            ' when the box loses focus.
            Type(typed, "-.5")
            LeaveFocus(typed)
            Assert.Equal("-0.50", typed.Text)
            Assert.Equal(-0.5, typed.GetValue())
        Finally
            Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub NumTextBox_MinusSignSetInTheDesignerIsWrittenOut()
        Dim box As New NumTextBox With {.Mask = "9,999", .MinusSign = True}
        ' ShouldSerializeValue returning True means the designer writes MinusSign = True into
        ' generated code.
        Assert.True(TypeDescriptor.GetProperties(box)("MinusSign").ShouldSerializeValue(box))
    End Sub

    <Fact>
    Public Sub NumTextBox_GroupsTypedDigitsAndTakesMinusOnlyWhenAllowed()
        Dim box As New NumTextBox With {.Mask = "9,999", .MinusSign = True}
        ' Grouping runs every three digits from the right, so five digits fit a four-digit mask:
        ' -12345 is shown as -12,345.
        Type(box, "-12345")
        Assert.Equal("-12,345", box.Text)
        Assert.Equal(-12345, box.GetValue())
        Dim noMinus As New NumTextBox With {.Mask = "9,999.##"}
        ' Without MinusSign the "-" is dropped, and the text is shown with the mask's two decimals
        ' even without leaving focus.
        Type(noMinus, "-12.5")
        Assert.Equal("12.50", noMinus.Text)
    End Sub

    <Fact>
    Public Sub NumTextBox_DeleteKeyAtTheEndOrOnASelectionKeepsTheOtherDigits()
        ' OnKeyDown is protected, like OnKeyPress, so it is invoked through reflection.
        Dim onKeyDown As MethodInfo = GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim amount As New NumTextBox With {.Mask = "9,999.##"}
        Type(amount, "1234.56")
        amount.SelectionStart = amount.Text.Length
        ' Delete with the caret at the end has nothing to its right to remove, so the amount stays
        ' as it was.
        onKeyDown.Invoke(amount, New Object() {New KeyEventArgs(Keys.Delete)})
        Assert.Equal("1,234.56", amount.Text)
        Dim count As New NumTextBox With {.Mask = "9,999"}
        Type(count, "12345")
        ' In "12,345" the span of 3 characters from index 1 covers "2,3". Deleting it leaves the
        ' digits 1, 4 and 5, and three digits need no separator: "145".
        count.Select(1, 3)
        onKeyDown.Invoke(count, New Object() {New KeyEventArgs(Keys.Delete)})
        Assert.Equal("145", count.Text)
    End Sub

    <Fact>
    Public Sub MaskEdit_ExpandsTwoDigitYears()
        Dim box As New MaskEdit With {.Mask = "99/99/9999"}
        Assert.True(box.IsEmpty())
        ' "050387" fills day and month, and the two-digit year 87 is widened to 1987 on leave; the
        ' later "25" becomes 2025.
        Type(box, "050387")
        LeaveFocus(box)
        Assert.Equal("05/03/1987", box.Text)
        box.SelectAll()
        Type(box, "050325")
        LeaveFocus(box)
        Assert.Equal("05/03/2025", box.Text)
        box.SelectAll()
        Type(box, "5")
        box.SelectionStart = 3
        ' Typing resumes at index 3, the start of the month, leaving the day half filled as "5_".
        ' The year 87 is still widened to 1987 although the day is incomplete.
        Type(box, "0387")
        LeaveFocus(box)
        Assert.Equal("5_/03/1987", box.Text)
        box.SetValue(New Date(2025, 3, 5))
        Dim culture As CultureInfo = Thread.CurrentThread.CurrentCulture
        ' Is_Date and GetValue are checked under vi-VN, which reads dates day first, so the stored
        ' 05/03/2025 must come back as 5 March 2025.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("vi-VN")
        Try
            Assert.True(box.Is_Date())
            Assert.Equal(New Date(2025, 3, 5), box.GetValue())
        Finally
            Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub PicTextBox_TakesOnlyWhatEachSlotAllows()
        Dim box As New PicTextBox With {.Mask = "AA-9999-a!"}
        ' Trace: "a" and "b" are refused by the A slots, which then take "A" and "B"; "1" and "2"
        ' go to digit slots and "x" is refused; "3" and "4" follow. The "a" slot refuses "A" and
        ' takes "x", and the "!" slot turns "q" into "Q". The literal dashes are put in
        ' automatically.
        Type(box, "abAB12x34Axq")
        Assert.Equal("AB-1234-xQ", box.Text)
        ' GetValue strips the literal dashes.
        Assert.Equal("AB1234xQ", box.GetValue())
        box.SetValue("XY98")
        ' SetValue fills the slots from the left, and unfilled slots show "_".
        Assert.Equal("XY-98__-__", box.Text)
    End Sub

    <Fact>
    Public Sub DNetComboBox_FindsItemByItemData()
        Dim cbo As New DNetComboBox
        cbo.Items.AddRange(New Object() {"VND", "USD", "EUR"})
        ' ItemData is set out of index order. GetIndex returns, as a Short, the index whose data
        ' matches, and -1 when none does.
        cbo.ItemData(0) = "1"
        cbo.ItemData(2) = "3"
        cbo.ItemData(1) = "2"
        Assert.Equal(2S, cbo.GetIndex("3"))
        Assert.Equal(-1S, cbo.GetIndex("9"))
        Assert.Equal("2", cbo.ItemData(1))
        Dim fresh As New DNetComboBox
        fresh.Items.Add("VND")
        ' A combo whose items have no ItemData also returns -1.
        Assert.Equal(-1S, fresh.GetIndex("1"))
    End Sub

    <Fact>
    Public Sub DNetComboBox_LetsTheUserTypeButTakesEnter()
        Dim cbo As New DNetComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Dim onKeyPress As MethodInfo = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim key As New KeyPressEventArgs("v"c)
        onKeyPress.Invoke(cbo, New Object() {key})
        ' A typed letter is left unhandled, so the list's own keyboard search still gets it.
        Assert.False(key.Handled)
        Dim enter As New KeyPressEventArgs(ChrW(13))
        onKeyPress.Invoke(cbo, New Object() {enter})
        ' Enter (character 13) is marked handled, so the combo consumes it.
        Assert.True(enter.Handled)
    End Sub
End Class
