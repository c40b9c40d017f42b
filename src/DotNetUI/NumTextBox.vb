Option Strict Off
Imports System.ComponentModel
Public Class NumTextBox
    Inherits System.Windows.Forms.TextBox
    Dim tmpMask As String
    ''' <summary>
    ''' Only stored here; the control itself never reads it.
    ''' </summary>
    Dim stbName As StatusBar
    ''' <summary>
    ''' Only stored here; the control never sets it itself.
    ''' </summary>
    Dim bFlag As Boolean = False
    <Category("Appearance"), Description("Ban hay go ten cua thanh statusbar, noi se hien len huong dan object.tag khi con tro gotfocus.")> Public Property StatusbarName() As StatusBar
        Get
            Return stbName
        End Get
        Set(ByVal Value As StatusBar)
            stbName = Value
        End Set
    End Property

    <Description("Định dạng cho giá trị kiểu số" & ControlChars.CrLf & "Ví dụ: 9,999.## có nghĩa là ký tự phân cách bằng dấu ',' và ký tự thập phân bằng dấu '.'" & ControlChars.CrLf & "Lưu ý : định dạng sau dấu thập phân luôn là '#'."), Category("Design")> _
Public Property Mask() As String
        Get
            Return tmpMask
        End Get
        Set(ByVal Value As String)
            ' An empty mask falls back to "9,999", which has no decimals.
            If Value = "" Then Value = "9,999"
            tmpMask = Value
            SetMask()
        End Set
    End Property

    <Description("Dùng để xử lý lỗi của người dùng,Ví dụ khi nhập liệu có lỗi xảy ra :" & ControlChars.CrLf & _
        "if me.flag=false then <thông báo, me.flag=true> endif"), Category("Behavior"), DefaultValue(False)> Public Property Flag() As Boolean
        Get
            Return bFlag
        End Get
        Set(ByVal Value As Boolean)
            bFlag = Value
        End Set
    End Property
    <Description("Xác định control có chứa dấu trừ '-' hay không, nếu false thì không thể nhập dấu trừ"), Category("Design"), DefaultValue(False)> Public Property MinusSign() As Boolean
        Get
            Return bMinus
        End Get
        Set(ByVal Value As Boolean)
            bMinus = Value
        End Set
    End Property


    Private _Seperator As String
    Private DecSymbol As String
    Private NumOfDec As Integer      'numbers of user need for decimal places
    Private bMinus As Boolean ' allow negative number
    Private MaxNum As Long

    Public Sub New()
        ' Upper bound applied by GetValue.
        MaxNum = 999000000000000
    End Sub

    ''' <summary>
    ''' Set up the object NumTextBox
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetMask()
        On Error Resume Next
        Dim LocalMask As String = tmpMask
        Dim intPos As Integer
        intPos = LocalMask.IndexOf("#")
        SelectionStart = 0

        Me.TextAlign = HorizontalAlignment.Right

        If intPos > 0 Then
            ' IndexOf is zero-based and Mid is one-based, so this reads the character just
            ' before the first '#'. For "9,999.##", '#' is at 6, giving "." and NumOfDec = 8 -
            ' 6 = 2.
            DecSymbol = Mid(LocalMask, intPos, 1)
            NumOfDec = Len(LocalMask) - intPos

            ' The separator is read four characters before the decimal symbol, so the integer
            ' pattern must end in a separator and three digits, as in "9,999.##".
            _Seperator = Mid(LocalMask, intPos - 4, 1)
            ' If the decimal symbol and the separator come out equal, "." and "," are used
            ' instead.
            If (NumOfDec > 0 And DecSymbol = _Seperator) Then
                DecSymbol = "."
                _Seperator = ","
            End If
            ResetValue()
        Else
            Me.Text = ""
            DecSymbol = ""
            NumOfDec = 0
            ' Without '#', the separator is the fourth character from the end, e.g. "," in
            ' "9,999".
            _Seperator = Mid(LocalMask, Len(LocalMask) - 3, 1)
        End If
    End Sub
    ''' <summary>
    ''' remove the separator in the text --> cast to double number
    ''' </summary>
    ''' <returns>double number, default: 0</returns>
    Public Function GetValue() As Double
        Dim sTemp As String
        Dim dDec, dInt As Double
        Dim Pos As Integer
        Dim sDec As String

        Try
            ' Val stops at the first non-numeric character, so empty text, "-" and "0" all
            ' return 0 here.
            If NumOfDec = 0 AndAlso Val(Me.Text) = 0.0 Then
                Return 0
            End If

            If NumOfDec = 0 Then
                sTemp = Me.Text.Replace(_Seperator, "")
                If sTemp = "" Then
                    dInt = 0.0
                Else
                    dInt = CLng(sTemp)
                End If
                Return dInt
            End If

            ' Pos is the count of characters before the decimal symbol. For "1,234.56", Pos =
            ' 8 - 2 - 1 = 5, giving "1234" and then "56" as 0.56.
            Pos = Me.Text.Length - NumOfDec - 1
            sTemp = Mid(Me.Text, 1, Pos)
            sTemp = sTemp.Replace(_Seperator, "")

            sDec = Mid(Me.Text, Pos + 2)

            If sTemp = "" Or sTemp = "-" Then
                dInt = 0.0
            Else
                dInt = CLng(sTemp)
            End If
            dDec = CLng(sDec)
            dDec = dDec / (10 ^ NumOfDec)
            ' The fraction takes the sign of the integer part, so "-1,234.56" gives -1234 -
            ' 0.56.
            If dInt < 0 Then dDec = dDec * -1
            dInt = dInt + dDec
            ' "-0.56" and "-.56" give an integer part of 0, so the sign is lost above; it is
            ' restored here from the leading minus.
            If Mid(Me.Text, 1, 1) = "-" And dInt > 0 Then dInt *= -1
            ' Values are capped above at MaxNum; there is no lower cap.
            If dInt > MaxNum Then dInt = MaxNum

        Catch
            ' Any text that CLng cannot convert returns 0.
            Return 0.0
        End Try

        Return dInt

    End Function
    ''' <summary>
    ''' Format (add separator) & print out
    ''' </summary>
    ''' <param name="dValue"></param>
    ''' <remarks></remarks>
    Public Sub SetValue(ByVal dValue As Double)
        Me.Text = NumToText(dValue)

    End Sub
    ''' <summary>
    ''' Handle the Delete key
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim Pos As Integer
        Dim sTemp As String
        Dim sValue As String
        Dim iSelectionStart As Integer

        iSelectionStart = SelectionStart
        Dim iLenInt As Integer = Me.Text.Length - NumOfDec - 1
        Dim bAdd As Boolean = False
        Dim bSeperator As Boolean = False
        MyBase.OnKeyDown(e)

        On Error Resume Next
        Select Case e.KeyCode
            Case Keys.Delete
                Dim lenPressed As Integer = SelectionLength
                If lenPressed = Text.Length Then
                    ResetValue()
                ElseIf lenPressed > 0 Then
                    DelString(iSelectionStart, lenPressed)
                End If

                'if at the decimal symbol or past the last character then skip over it
                If IsDecSymbol(Mid(Me.Text, iSelectionStart + 1, 1)) Or lenPressed > 0 Or iSelectionStart >= Me.Text.Length Then
                    e.Handled = True
                    If lenPressed = 0 Then Me.SelectionStart += 1
                    Exit Sub
                End If

                '33.33 : if press Delete key between the decimal positions : decrease
                If NumOfDec > 0 AndAlso iSelectionStart + 1 > iLenInt Then
                    sTemp = Me.Text.Remove(iSelectionStart, 1)
                    sTemp = sTemp.PadRight(Me.Text.Length, "0")
                    Me.Text = sTemp
                    SelectionStart = iSelectionStart
                    e.Handled = True
                    Exit Sub
                End If

                ' remove the minus symbol at the first position
                If iSelectionStart = 0 And Mid(Me.Text, 1, 1) = "-" Then
                    Me.Text = Mid(Me.Text, 2)
                    e.Handled = True
                    Exit Sub
                End If

                If IsSeperator(Mid(Me.Text, iSelectionStart + 1, 1)) Then
                    bSeperator = True
                End If

                ' if at a separator then delete the digit after it
                If bSeperator Then
                    sTemp = Me.Text.Remove(iSelectionStart + 1, 1)
                Else
                    sTemp = Me.Text.Remove(iSelectionStart, 1)
                End If
                sTemp = sTemp.Replace(_Seperator, "")
                'remove (-) minus symbol if any
                sTemp = IIf(Mid(sTemp, 1, 1) = "-", sTemp.Remove(0, 1), sTemp)

                'split decimal part
                sValue = IIf(NumOfDec > 0, Mid(sTemp, sTemp.Length - NumOfDec), "")
                sTemp = IIf(NumOfDec > 0, Mid(sTemp, 1, sTemp.Length - NumOfDec - 1), sTemp)

                'checking if decrease to normal int value
                If sTemp.Length Mod 3 = 0 Then bAdd = True

                'rebuild text with seperator
                For Pos = sTemp.Length - 3 To 1 Step -3
                    sTemp = sTemp.Insert(Pos, _Seperator)
                Next

                'rebuild decimal & negative value if any
                sTemp = IIf(Mid(Me.Text, 1, 1) = "-", sTemp.Insert(0, "-"), sTemp)
                sTemp += sValue
                Me.Text = sTemp

                'identify cursor position
                If bAdd = True And bSeperator = False Then
                    SelectionStart = IIf(iSelectionStart - 1 >= 0, iSelectionStart - 1, 0)
                Else
                    SelectionStart = iSelectionStart

                    If bSeperator = True And bAdd = False Then
                        SelectionStart += 1
                    End If
                End If

                ' The cursor is never left in front of the minus sign.
                If SelectionStart = 0 And Mid(Me.Text, 1, 1) = "-" Then
                    SelectionStart = 1
                End If

                e.Handled = True

            Case Else
                e.Handled = False
        End Select

    End Sub
    ''' <summary>
    ''' Control what is user can enter into the textbox
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnKeyUp(ByVal e As System.Windows.Forms.KeyEventArgs)
        MyBase.OnKeyUp(e)
        e.Handled = True
    End Sub
    ''' <summary>
    ''' key press event
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim dSelectionStart As Integer
        Dim Pos As Integer
        Dim sTemp As String
        Dim sValue As String
        Dim iLenInt As Integer
        Dim iLenSelect As Integer
        Dim bAdd As Boolean = False         ' add new item or not
        Dim bSeperator As Boolean = False   ' is key pressed seperator ?
        MyBase.OnKeyPress(e)

        dSelectionStart = SelectionStart
        iLenInt = Me.Text.Length - NumOfDec - 1
        iLenSelect = SelectionLength

        On Error Resume Next

        ' Handled starts as True, so every character is swallowed unless a branch sets it back
        ' to False; only the minus sign does, and all other edits are made by rewriting Text
        ' directly.
        e.Handled = True
        'press back space
        If Asc(e.KeyChar) = 8 Then
            ' if (selection_Start = 0) then no back space, skip that key
            If dSelectionStart = 0 Then
                Exit Sub
            End If

            ' Backspace right after the decimal symbol or a separator deletes the integer
            ' digit before that symbol instead.
            If IsDecSymbol(Mid(Me.Text, dSelectionStart, 1)) Then
                bSeperator = True
            End If

            If IsSeperator(Mid(Me.Text, dSelectionStart, 1)) Then bSeperator = True

            '33.33 : if press back space key between the decimal positions : decrease last decimal
            If NumOfDec > 0 AndAlso dSelectionStart > iLenInt + 1 Then
                sTemp = Me.Text.Remove(dSelectionStart - 1, 1)
                sTemp = sTemp.PadRight(Me.Text.Length, "0")
                Me.Text = sTemp
                SelectionStart = dSelectionStart - 1
                Exit Sub
            End If

            'remove the minus symbol at the first position
            If dSelectionStart = 1 AndAlso Mid(Me.Text, 1, 1) = "-" Then
                Me.Text = Me.Text.Remove(0, 1)
                Exit Sub
            End If

            If bSeperator Then
                'remove it before iTempInt and itemp Dec
                If dSelectionStart - 2 >= 0 Then
                    sTemp = Me.Text.Remove(dSelectionStart - 2, 1)
                Else
                    sTemp = Me.Text
                End If
            Else
                'remove it before iTempInt and itemp Dec
                sTemp = Me.Text.Remove(dSelectionStart - 1, 1)
            End If

            sTemp = sTemp.Replace(_Seperator, "")
            sTemp = IIf(Mid(sTemp, 1, 1) = "-", sTemp.Remove(0, 1), sTemp)

            sValue = IIf(NumOfDec > 0, Mid(sTemp, sTemp.Length - NumOfDec), "")
            sTemp = IIf(NumOfDec > 0, Mid(sTemp, 1, sTemp.Length - NumOfDec - 1), sTemp)

            'bAdd use for set cursor after format text
            If sTemp.Length Mod 3 = 0 Then bAdd = True

            'Add text
            Pos = sTemp.Length - 3
            While Pos >= 1
                sTemp = sTemp.Insert(Pos, _Seperator)
                Pos = Pos - 3
            End While
            sTemp = IIf(Mid(Me.Text, 1, 1) = "-", sTemp.Insert(0, "-"), sTemp)
            sTemp += sValue
            Me.Text = sTemp

            If bSeperator Then
                dSelectionStart -= 1
            End If

            If bAdd Then
                SelectionStart = IIf(dSelectionStart - 2 >= 0, dSelectionStart - 2, 0)
            Else
                SelectionStart = dSelectionStart - 1
            End If

        Else
            'press Enter
            If Char.IsControl(e.KeyChar) Then
            ElseIf e.KeyChar = "-" Then
                'minus symbol, only allow typing at 1st pos
                If (Not bMinus) Or dSelectionStart <> 0 Or Mid(Text, 1, 1) = "-" Then Exit Sub
                e.Handled = False
            ElseIf NumOfDec > 0 AndAlso AscW(e.KeyChar) = AscW(DecSymbol) Then
                ' if KeyPress is "." symbol --> default position ".##"
                SelectionStart = iLenInt + 1
                'if already at the end of the decimal point symbol then skip
            Else
                ' With the cursor after the last decimal digit the key is ignored, since the
                ' decimal width is fixed.
                If NumOfDec > 0 AndAlso dSelectionStart = Text.Length Then Exit Sub

                '33.33 if press  key between the decimal positions: increase last decimal
                If (e.KeyChar >= "0" And e.KeyChar <= "9") Or (NumOfDec > 0 AndAlso e.KeyChar = CChar(DecSymbol)) Then
                    ' Digits cannot be typed in front of a minus sign unless the whole text is
                    ' selected.
                    If dSelectionStart = 0 AndAlso Mid(Me.Text, 1, 1) = "-" AndAlso iLenSelect < Me.Text.Length Then Exit Sub

                    'whole text selected: start over
                    If iLenSelect = Me.Text.Length AndAlso Me.Text.Length > 0 Then
                        ResetValue()
                        dSelectionStart = 0
                        ' After ResetValue the text is the decimal symbol plus zeros, so the
                        ' integer length is 0.
                        iLenInt = 0
                    End If

                    ' Cursor at or before the decimal symbol: insert into the integer part and
                    ' regroup.
                    If DecSymbol = "" Or dSelectionStart < Me.Text.Length - NumOfDec Then
                        If DecSymbol = "" Then
                            sTemp = Me.Text
                        Else
                            sTemp = Mid(Me.Text, 1, iLenInt)
                        End If

                        'add current selected key to string
                        sTemp = sTemp.Insert(dSelectionStart, e.KeyChar)
                        ' remove separate out num
                        sTemp = sTemp.Replace(_Seperator, "")

                        '1 entry : 1,111 (current) -> 11,111 (new entry)
                        If (sTemp.Length Mod 3 = 1) AndAlso Mid(sTemp, 1, 1) <> "-" AndAlso Len(sTemp) <> 1 Then
                            bAdd = True
                            '-1 entry : -11,111 (current) -> -111,111 (new entry)
                        ElseIf (Len(sTemp) Mod 3 = 2) AndAlso Mid(sTemp, 1, 1) = "-" AndAlso Len(sTemp) <> 2 Then
                            bAdd = True
                        End If

                        ' Add Text
                        Dim ilen As Integer
                        Dim imin As Integer
                        ilen = 3
                        If NumOfDec > 0 Then
                            sValue = Mid(Me.Text, iLenInt + 1)
                            ' ilen counts the decimal symbol, so the first separator goes
                            ' three digits left of it: "12345.56" gets one at 2.
                            ilen += 1
                        Else
                            sValue = ""
                        End If

                        sTemp += sValue
                        imin = 1
                        ' imin keeps a separator from being placed right after the minus sign.
                        If Mid(sTemp, 1, 1) = "-" Then imin += 1

                        Pos = sTemp.Length - NumOfDec - ilen

                        While Pos >= imin
                            sTemp = sTemp.Insert(Pos, _Seperator)
                            Pos = Pos - 3
                        End While
                        Me.Text = sTemp
                    Else
                        ' In the decimals a typed digit overwrites: the text is cut back to
                        ' its old length, so "1,234.56" with '9' at 6 becomes "1,234.95".
                        sTemp = Text.Insert(dSelectionStart, e.KeyChar)
                        sTemp = Mid(sTemp, 1, Me.Text.Length)
                        Me.Text = sTemp
                    End If


                    If bAdd Then
                        SelectionStart = IIf(dSelectionStart + 2 <= Text.Length, dSelectionStart + 2, Text.Length)
                    Else
                        SelectionStart = dSelectionStart + 1
                    End If

                End If
            End If
        End If

        If SelectionStart = 0 And Mid(Me.Text, 1, 1) = "-" Then
            SelectionStart = 1
        End If

    End Sub
    ''' <summary>
    ''' Delete the selected text and rebuild the value with separators
    ''' </summary>
    ''' <param name="iStart">Selection start</param>
    ''' <param name="len">Selection length</param>
    ''' <remarks></remarks>
    Private Sub DelString(ByVal iStart As Integer, ByVal len As Integer)
        On Error Resume Next
        Dim iPos, iDec As Integer
        Dim iLenInt As Integer = Me.Text.Length - NumOfDec - 1
        Dim sRight As String
        Dim sLeft As String = Mid(Me.Text, 1, iStart)
        sLeft = sLeft.Replace(_Seperator, "")
        sRight = Mid(Me.Text, iStart + len + 1)
        ' When the selection spans the decimal symbol, the symbol is put back and the
        ' remaining decimals are right-padded with "0".
        If iStart <= iLenInt And iStart + len > iLenInt Then
            sRight = sRight.PadRight(NumOfDec, "0"c)
            sLeft = sLeft & DecSymbol & sRight
        Else
            sLeft += sRight
        End If
        ' An integer mask has no decimal symbol: the whole text is the integer part.
        iDec = IIf(DecSymbol = "", sLeft.Length, sLeft.IndexOf(CChar(DecSymbol)))
        sRight = Mid(sLeft, iDec + 1)
        sRight = sRight.PadRight(IIf(DecSymbol = "", 0, NumOfDec + 1), "0"c)
        sLeft = Mid(sLeft, 1, iDec)
        sLeft = sLeft.Replace(_Seperator, "")
        For iPos = sLeft.Length - 3 To 1 Step -3
            sLeft = sLeft.Insert(iPos, _Seperator)
        Next
        sLeft += sRight
        Me.Text = sLeft
        iDec = Me.Text.IndexOf(DecSymbol)
        ' With no integer digits before the decimal symbol the cursor goes to the end instead.
        If iDec = 0 Then
            iDec = Me.Text.Length
        End If
        SelectionStart = iDec
    End Sub
    ''' <summary>
    ''' Identify if sValue is the separator symbol or not
    ''' </summary>
    ''' <param name="sValue">Selected text</param>
    ''' <returns>True: if selected text is the separator symbol</returns>
    ''' <remarks></remarks>
    Private Function IsSeperator(ByVal sValue As String) As Boolean
        On Error Resume Next
        If (sValue = _Seperator) Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Identify if sValue is the decimal symbol or not
    ''' </summary>
    ''' <param name="sValue">Selected text</param>
    ''' <returns>True: if selected text is the decimal symbol</returns>
    ''' <remarks></remarks>
    Private Function IsDecSymbol(ByVal sValue As String) As Boolean
        On Error Resume Next
        If sValue = DecSymbol Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Reset value of the object
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetValue()
        On Error Resume Next
        If NumOfDec = 0 Then
            Me.Text = ""
        Else
            Dim intLocation As Integer
            Dim sLocal_Mask As String

            sLocal_Mask = tmpMask
            intLocation = sLocal_Mask.IndexOf("#")
            Me.Text = DecSymbol
            ' This gives the decimal symbol plus NumOfDec zeros: "9,999.##" gives 8 - 6 + 1 =
            ' 3 characters, ".00".
            Me.Text = Me.Text.PadRight(Len(sLocal_Mask) - intLocation + 1, "0")
        End If
    End Sub

    Private Sub NumTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        On Error Resume Next
        ' A single leading "0" is dropped so typed integer digits do not follow it: "0.50"
        ' becomes ".50".
        If Me.Text.Trim() <> "" AndAlso Mid(Me.Text, 1, 1) = "0" Then Me.Text = Me.Text.Remove(0, 1)
        Me.SelectionStart = 0
    End Sub
    ''' <summary>
    ''' Cast double number to string
    ''' "1234.5" will return to string "1,234.5"
    ''' </summary>
    ''' <param name="num"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function NumToText(ByVal num As Double) As String
        Dim iPos As Integer
        Dim uTemp As Double
        Dim sTemp As String = ""
        Dim sValue As String = ""


        Try

            Dim sTem As String = ""
            Dim ishort As Short

            ' The value is first rounded to the mask's decimals, so no digit follows them.
            num = Math.Round(num, NumOfDec)
            sTem = num.ToString
            ishort = sTem.IndexOf(DecSymbol)
            ' The integer part is cut at DecSymbol in the text of num. For 1234.5 this gives
            ' "1234", then "5" padded to "50", and "1,234.50".
            If (DecSymbol <> "" And ishort > 0) Then sTem = sTem.Substring(0, ishort)
            uTemp = CType(sTem, Long)

            sTemp = uTemp.ToString
            ' A value between -1 and 0 keeps its minus, which the integer part 0 has lost.
            If num < 0 AndAlso uTemp = 0 Then sTemp = "-0"

            If NumOfDec > 0 Then
                sValue = num.ToString
                sValue = Mid(sValue, sTemp.Length + 2)
            End If

            ' The minus is removed before grouping and added back at the end, so no separator
            ' follows it.
            If num < 0 Then sTemp = sTemp.Remove(0, 1)

            iPos = sTemp.Length - 3

            While iPos >= 1
                sTemp = sTemp.Insert(iPos, _Seperator)
                iPos = iPos - 3
            End While

            sValue = sValue.PadRight(NumOfDec, "0")
            sTemp += DecSymbol
            sTemp += sValue

            If num < 0 Then sTemp = sTemp.Insert(0, "-")

        Catch
        End Try

        Return sTemp

    End Function

    Private Sub NumTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
        Try
            Dim sValue As Double
            sValue = GetValue()

            'cast to num & text
            Me.Text = NumToText(sValue)

        Catch
        End Try
    End Sub
End Class
