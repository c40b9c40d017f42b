' Text box that limits typing to a fixed-width mask. Each mask position is either an input code (9
' digit, A upper, a lower, @ and ! letter or digit with ! stored upper case, & letter), shown as
' "_" until filled, or a literal. The Mask setter builds two parallel arrays: the mask codes and
' the current characters. Every edit path (key press, Backspace, Delete, SetValue) changes one
' array or Text and then resyncs the other with MaskToText or TextToMask, so both arrays and Text
' keep the mask's length. The arrays are created only by the Mask setter, so it has to run before
' the other members.
Imports System.ComponentModel

Public Class PicTextBox
    Inherits TextBox

#Region " INTRODUCTION "
    'Introduction: All keyword of Input key is PicTextBox with some special events like event KeyDown
    'a bool flag to storage status of user.Using flag you can handle smart errors.
#End Region

#Region " Declare variables "
    ''' <summary>
    ''' Mask code per position, e.g. "99/99" gives 9,9,/,9,9. It is the fixed layout every edit
    ''' checks against and does not change while typing.
    ''' </summary>
    Dim aMskMask() As Char
    ''' <summary>
    ''' Current character per position: "_" for an empty input slot and the literal itself
    ''' elsewhere. Text is rebuilt from it by MaskToText and read back into it by TextToMask.
    ''' </summary>
    Dim aMask() As Char
    Dim tmpMask As String
    Dim stbName As StatusBar
    Dim bFlag As Boolean = False
    ''' <summary>
    ''' Input codes. Each is shown as "_" in an empty box and is checked in OnKeyPress and
    ''' IsSlotChar.
    ''' </summary>
    Dim MaskItems As String = "9Aa@!&"
    ''' <summary>
    ''' Separator characters. Only these are skipped by the caret and stripped by GetValue and
    ''' DelString; a mask literal not in this list is kept in GetValue's result and moved like typed
    ''' text by DelString.
    ''' </summary>
    Dim ArrKeys As String = "/-.,;'}]{[%$#"
#End Region

#Region " Customise some developer properties "
    <Category("Appearance"), Description("Ban hay go ten cua thanh statusbar, noi se hien len huong dan object.tag khi con tro gotfocus.")> _
    Public Property StatusbarName() As StatusBar
        Get
            Return stbName
        End Get
        Set(ByVal Value As StatusBar)
            stbName = Value
        End Set
    End Property
    '---Define mask property
    <Description(ChrW(9) + "Mask to display value. Ex:9999.99.99.9999 that's mean seperator is '.' and all of input values is number." + ChrW(13) + ChrW(10) + "    NOTE: 9-Number,A-Upper,a-Lower,@-Num and char,&-Upper and Lower.")> Public Shadows Property Mask() As String
        Get
            Return (tmpMask)
        End Get
        Set(ByVal Value As String)
            tmpMask = Value
            SetMask()
        End Set
    End Property
    ' ---owing flag property
    <Description("Dùng để xử lý lỗi của người dùng,Ví dụ khi nhập liệu có lỗi xảy ra :" + ChrW(13) + ChrW(10) + "if me.flag=false then <thông báo, me.flag=true> endif")> _
    Public Property Flag() As Boolean
        Get
            Return bFlag
        End Get
        Set(ByVal Value As Boolean)
            bFlag = Value
        End Set
    End Property
#End Region

#Region " Function Convert Mask to Array "
    ''' <summary>
    ''' Builds the blank display and both arrays from tmpMask. E.g. "99/99" shows "__/__", aMask
    ''' holds _,_,/,_,_ and aMskMask holds 9,9,/,9,9. Text already typed is replaced, and On Error
    ''' Resume Next makes a failing step be skipped rather than raised.
    ''' </summary>
    Private Sub SetMask()
        On Error Resume Next
        Dim iIdx As Integer
        Dim sValue As String

        Text = tmpMask
        Text = Text.Replace("9", "_")
        Text = Text.Replace("A", "_")
        Text = Text.Replace("a", "_")
        Text = Text.Replace("@", "_")
        Text = Text.Replace("!", "_")
        Text = Text.Replace("&", "_")

        ReDim aMask(Text.Length - 1)
        ReDim aMskMask(Text.Length - 1)

        For iIdx = 0 To tmpMask.Length - 1
            sValue = tmpMask.Substring(iIdx, 1)

            If sValue = "9" Or sValue = "A" Or sValue = "a" Or sValue = "@" Or sValue = "!" Or sValue = "&" Then
                aMask.SetValue("_"c, iIdx)
            Else
                aMask.SetValue(CChar(sValue), iIdx)
            End If
        Next

        For iIdx = 0 To tmpMask.Length - 1
            aMskMask.SetValue(CChar(tmpMask.Substring(iIdx, 1)), iIdx)
        Next
    End Sub
#End Region

#Region " Function and argument of custom event keydown is different of system "
    ''' <summary>
    ''' Handles only Delete; other keys go to the base class unchanged. The caret position is read
    ''' before the base handler runs.
    ''' </summary>
    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        Dim iIdx As Integer = SelectionStart
        Dim iSelLen As Integer
        MyBase.OnKeyDown(e)

        On Error Resume Next
        Select Case e.KeyCode
            Case Keys.Delete
                iSelLen = SelectionLength

                ' A full selection resets the box to the blank mask; a partial one is removed and
                ' the rest shifted left by DelString.
                If iSelLen = Text.Length Then
                    ReplaceText()
                ElseIf iSelLen > 0 Then
                    DelString(iIdx, iSelLen)
                End If

                ' After a selection delete, or when the caret sits on a separator, nothing more is
                ' removed; on a separator the caret only moves past it, e.g. caret 2 in "12/34"
                ' goes to 3. Otherwise one character at the caret is deleted and later ones shift
                ' left.
                If Me.IsSeperatorKey(aMskMask.GetValue(iIdx).ToString) Or iSelLen > 0 Then
                    If iSelLen = 0 Then SelectionStart += 1

                    e.Handled = True
                    Exit Sub
                End If

                DelString(iIdx, 1)
                e.Handled = True
        End Select
    End Sub

    Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)
        MyBase.OnKeyUp(e)
        e.Handled = True
    End Sub
#End Region

#Region " Function implemnets of mask and custom event keypress "
    ''' <summary>
    ''' Checks each typed character against the mask and places it. Backspace blanks a slot instead
    ''' of removing it, and the paste and cut shortcuts are dropped.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        Dim iIdx As Integer = SelectionStart
        Dim iCnt As Integer
        Dim iSelLen As Integer = SelectionLength
        Dim sMyIdx As String
        Dim bFound As Boolean
        bFound = False
        MyBase.OnKeyPress(e)

        On Error Resume Next
        If Asc(e.KeyChar) = 8 Then
            'for Backspace key
            If iIdx = 0 Then
                e.Handled = True
                Return
            End If

            ' Backspace looks at the mask code left of the caret. If it is a separator, the slot
            ' before that separator is blanked; otherwise the slot just left of the caret is. E.g.
            ' in "12/34" with caret 3, aMask(1) becomes "_", giving "1_/34" with caret 1; caret 2
            ' blanks the same slot. Nothing is shifted.
            sMyIdx = aMskMask.GetValue(iIdx - 1)

            For iCnt = 0 To ArrKeys.Length - 1
                If sMyIdx = Mid(ArrKeys, iCnt + 1, 1) Then
                    iIdx -= 2
                    aMask.SetValue("_"c, iIdx)
                    iIdx -= 1
                    bFound = True
                    Exit For
                End If
            Next

            If Not bFound Then
                iIdx -= 1
                aMask.SetValue("_"c, iIdx)
                iIdx -= 1
            End If

            e.Handled = True
            MaskToText()
            SelectionStart = iIdx + 1
        ElseIf Char.IsControl(e.KeyChar) Then
            'for control keys
            ' Ctrl+V and Ctrl+X would change the text outside the mask, so they are dropped.
            If e.KeyChar = ChrW(22) Or e.KeyChar = ChrW(24) Then e.Handled = True
        Else
            ' At the end of the mask no more characters fit.
            If iIdx = aMskMask.Length Then
                e.Handled = True
                Exit Sub
            End If

            ' Handled is set before the checks so the base control never inserts the key itself;
            ' each Exit Sub in the Select below rejects the key.
            e.Handled = True
            ' On a separator position the key is checked against the slot after it, where it
            ' is written.
            Dim iSlot As Integer = iIdx
            If iIdx + 1 < aMskMask.Length AndAlso IsSeperatorKey(aMskMask.GetValue(iIdx).ToString()) Then iSlot = iIdx + 1
            ' A code with no Case here, such as a separator at the last position, accepts any key.
            Select Case aMskMask.GetValue(iSlot).ToString()
                Case "9"
                    If e.KeyChar >= "0"c And e.KeyChar <= "9"c Then
                    Else
                        Exit Sub
                    End If
                Case "A"
                    If e.KeyChar >= "A"c And e.KeyChar <= "Z"c Then
                    Else
                        Exit Sub
                    End If
                Case "a"
                    If e.KeyChar >= "a"c And e.KeyChar <= "z"c Then
                    Else
                        Exit Sub
                    End If
                Case "@"
                    If e.KeyChar >= "A"c And e.KeyChar <= "Z"c Or e.KeyChar >= "a"c And e.KeyChar <= "z"c Or e.KeyChar >= "0"c And e.KeyChar <= "9"c Then
                    Else
                        Exit Sub
                    End If
                Case "!"
                    If e.KeyChar >= "A"c And e.KeyChar <= "Z"c Or e.KeyChar >= "a"c And e.KeyChar <= "z"c Or e.KeyChar >= "0"c And e.KeyChar <= "9"c Then
                    Else
                        Exit Sub
                    End If
                Case "&"
                    If e.KeyChar >= "A"c And e.KeyChar <= "Z"c Or e.KeyChar >= "a"c And e.KeyChar <= "z"c Then
                    Else
                        Exit Sub
                    End If
            End Select

            'for Replace all text if select all text
            If iSelLen = Text.Length Then
                ReplaceText()
                iIdx = 0
            End If

            Dim sTmpText As String
            Dim TmpKeyChar As Char
            sTmpText = Text
            TmpKeyChar = e.KeyChar
            ' The ! code accepts letters and digits and stores letters in upper case.
            If aMskMask.GetValue(iSlot) = "!" Then
                TmpKeyChar = CStr(e.KeyChar).ToUpper
            End If

            ' An empty slot is simply filled. An occupied slot goes through InsertKey, which
            ' shifts later entries right. Text is passed ByRef, so VB writes the rebuilt string
            ' back to the property after the call, and TextToMask then reloads aMask from it.
            If Mid(sTmpText, iIdx + 1, 1) = "_" Then
                aMask.SetValue(TmpKeyChar, iIdx)
                MaskToText()
            Else
                InsertKey(TmpKeyChar, iIdx, Text)
                TextToMask()
            End If

            e.Handled = True

            ' The caret moves past the written character, and past a separator it was on, then
            ' past a separator that follows, judged on the text from before the key. E.g. in
            ' "__/__" typing at 1 puts the caret on 2, which is "/", so it ends at 3.
            If IsSeperatorKey(Mid(sTmpText, iIdx + 1, 1).ToString) Then
                SelectionStart = iIdx + 2
            Else
                SelectionStart = iIdx + 1
            End If

            iIdx = SelectionStart

            If IsSeperatorKey(Mid(sTmpText, iIdx + 1, 1).ToString) Then
                SelectionStart = iIdx + 1
            End If
        End If
    End Sub
#End Region

#Region " Inner functions "
    ''' <summary>
    ''' Rebuilds Text from aMask and pads it with "_" to the array's length.
    ''' </summary>
    Private Sub MaskToText()
        Dim iIdx As Integer
        Text = ""
        For iIdx = 0 To aMask.Length - 1
            Text &= CStr(aMask.GetValue(iIdx))
        Next
        Text = Text.PadRight(aMask.Length, "_"c)
    End Sub
    '---convent Text -> Masks
    Private Sub TextToMask()
        ' Copies Text back into aMask one character per mask position; Text is expected to have
        ' the mask's length.
        Dim iIdx As Integer

        For iIdx = 0 To aMskMask.Length - 1
            aMask.SetValue(CChar(Mid(Text, iIdx + 1, 1)), iIdx)
        Next
    End Sub
    ''' <summary>
    ''' Resets Text to the blank mask built from aMskMask (every code turned to "_", literals kept)
    ''' and reloads aMask, the same state SetMask leaves.
    ''' </summary>
    Private Sub ReplaceText()
        Dim iCnt As Integer

        Text = New String(aMskMask)
        For iCnt = 0 To MaskItems.Length - 1
            Text = Text.Replace(Mid(MaskItems, iCnt + 1, 1), "_")
        Next
        TextToMask()
    End Sub
    ''' <summary>
    ''' Removes every separator character from str in place.
    ''' </summary>
    Private Sub ReplaceKeyToNull(ByRef str As String)
        Dim iCnt As Integer
        For iCnt = 0 To ArrKeys.Length - 1
            str = str.Replace(Mid(ArrKeys, iCnt + 1, 1), "")
        Next
    End Sub
    '---check character is continue
    Private Function IsSeperatorKey(ByVal str As String) As Boolean
        ' True only when str is exactly one separator character.
        Dim iCnt As Integer
        For iCnt = 0 To ArrKeys.Length - 1
            If str = Mid(ArrKeys, iCnt + 1, 1) Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' Checks c against a mask code by the same rules as OnKeyPress; any other code, i.e. a
    ''' literal, accepts every character, so literal positions are never blanked.
    ''' </summary>
    Private Function IsSlotChar(ByVal c As Char, ByVal sCode As String) As Boolean
        Select Case sCode
            Case "9"
                Return c >= "0"c And c <= "9"c
            Case "A"
                Return c >= "A"c And c <= "Z"c
            Case "a"
                Return c >= "a"c And c <= "z"c
            Case "@", "!"
                Return c >= "A"c And c <= "Z"c Or c >= "a"c And c <= "z"c Or c >= "0"c And c <= "9"c
            Case "&"
                Return c >= "A"c And c <= "Z"c Or c >= "a"c And c <= "z"c
        End Select
        Return True
    End Function
    ''' <summary>
    ''' True when str is exactly one of the input codes.
    ''' </summary>
    Private Function IsMaskKey(ByVal str As String) As Boolean
        Dim iCnt As Integer
        For iCnt = 0 To MaskItems.Length - 1
            If str = Mid(MaskItems, iCnt + 1, 1) Then Return True
        Next
        Return False
    End Function
    '---insert character into List and Move elements
    '---Repare(26-11-2002): InsertKey will insert the character key into before the curent character key if it's item and a seperator key otherwise.
    Private Sub InsertKey(ByVal sKey As String, ByVal idx As Integer, ByRef str As String)
        '---eg: aMskMask contain 99/99 mean that aMask can contain 5 items
        Dim iIdx As Integer

        ' Shifts entries one input slot right, from the end down to idx, jumping over separator
        ' positions so they keep their literal; the entry in the last input slot is dropped. E.g.
        ' mask "99/99", aMask "12/34", key "5" at idx 0: position 4 takes "3", position 3 takes
        ' "2" from across the separator, position 1 takes "1", then "5" goes to 0, giving "51/23".
        iIdx = aMskMask.Length - 1

        If IsSeperatorKey(aMskMask.GetValue(iIdx).ToString) Then iIdx -= 1

        For iIdx = iIdx To idx + 1 Step -1
            ' Changing iIdx inside the For makes the next pass skip the separator position.
            If IsSeperatorKey(aMskMask.GetValue(iIdx - 1).ToString) AndAlso iIdx > 1 Then
                aMask.SetValue(aMask.GetValue(iIdx - 2), iIdx)
                iIdx -= 1
            Else
                aMask.SetValue(aMask.GetValue(iIdx - 1), iIdx)
            End If
        Next

        ' On a separator position the key goes into the slot after it.
        If IsSeperatorKey(aMskMask.GetValue(idx).ToString) Then
            aMask.SetValue(CChar(sKey), idx + 1)
        Else
            aMask.SetValue(CChar(sKey), idx)
        End If

        ' A moved entry that does not suit its new slot is blanked.
        For iIdx = idx + 1 To aMask.Length - 1
            If Not IsSlotChar(CChar(aMask.GetValue(iIdx)), aMskMask.GetValue(iIdx).ToString) Then aMask.SetValue("_"c, iIdx)
        Next

        ' str is rebuilt from aMask; the caller passes Text here.
        str = ""
        For iIdx = 0 To aMask.Length - 1
            str &= aMask.GetValue(iIdx).ToString
        Next
    End Sub
#End Region

#Region " Interface implemnets of outside productor "
    ''' <summary>
    ''' Returns only the typed characters: separators and "_" are removed, e.g. "12/_4" gives "124".
    ''' </summary>
    Public Function GetValue() As String
        Dim iIdx As Integer
        Dim sText As String

        sText = Me.Text

        For iIdx = 0 To ArrKeys.Length - 1
            sText = sText.Replace(Mid(ArrKeys, iIdx + 1, 1), "")
        Next
        sText = sText.Replace("_", "")

        Return sText
    End Function
    ''' <summary>
    ''' Fills input slots from sValue in order, while separator positions get their separator. E.g.
    ''' mask "99/99" and "123" give "12/3_". Missing characters become "_", extra ones are ignored,
    ''' and characters are not checked against the codes.
    ''' </summary>
    Public Sub SetValue(ByVal sValue As String)
        Dim iIdx As Integer = 1
        Dim jIdx As Integer
        Dim sTmpChar As String

        For jIdx = 0 To aMskMask.Length - 1
            If IsSeperatorKey(aMskMask.GetValue(jIdx).ToString()) Then aMask.SetValue(aMskMask.GetValue(jIdx), jIdx) : Continue For
            sTmpChar = Mid(sValue, iIdx, 1)
            If sTmpChar = "" Then sTmpChar = "_"
            aMask.SetValue(CChar(sTmpChar), jIdx)
            iIdx = iIdx + 1
        Next

        MaskToText()
    End Sub
#End Region

    ''' <summary>
    ''' Removes len characters at iStart, strips separators from the rest, pads with spaces,
    ''' reinserts each separator at its mask position, cuts to the mask length and turns spaces into
    ''' "_", so later characters shift left across separators. E.g. "12/34", iStart 0, len 1: "2/34"
    ''' becomes "234", then "23/4_".
    ''' </summary>
    Private Sub DelString(ByVal iStart As Integer, ByVal len As Integer)
        Dim jdx As Integer
        Dim sValue As String

        sValue = Mid(Text, 1, iStart)
        sValue &= Mid(Text, iStart + len + 1)

        ReplaceKeyToNull(sValue)

        sValue = sValue.PadRight(aMskMask.Length)
        For jdx = 0 To aMskMask.Length - 1
            Dim sTemp As String
            sTemp = aMskMask.GetValue(jdx).ToString()
            If IsSeperatorKey(sTemp) Then
                sValue = sValue.Insert(jdx, sTemp)
            End If
        Next

        sValue = Mid(sValue, 1, aMskMask.Length)
        Text = sValue.Replace(" ", "_")

        ' The caret is placed after a separator that lands at iStart; aMask is then reloaded from
        ' the new Text.
        If IsSeperatorKey(Mid(sValue, iStart + 1, 1)) Then
            SelectionStart = iStart + 1
        Else
            SelectionStart = iStart
        End If

        TextToMask()
    End Sub
End Class
