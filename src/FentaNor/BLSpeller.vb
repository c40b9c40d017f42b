' Spells a number out in Vietnamese words, for example 1234 becomes "Một nghìn hai trăm ba mươi
' tư". ReadNum is the entry point: it checks the input, and ConvertNumToString turns the value
' into a plain digit string with no exponent form. ReadFromString optionally rounds that string
' and has ReadToArray split it into three-digit groups in the shared a_sNumber array. It then
' walks the groups from the units group leftwards, spelling each one with ReadString and placing
' the scale words nghìn, triệu and tỷ between groups. ReadString calls Auto_Open first, so the
' digit word tables are filled before any lookup.
Option Explicit On 
Public Class BLSpeller
#Region "Declaration variables"
    Dim a_sTmp1(9) As String
    Dim a_sDigitAfterTen(9) As String
    Dim a_sDigitAfterTens(9) As String
    Dim a_sDigit(9) As String
    Dim a_sDigitAfterLinh(9) As String
    ''' <summary>
    ''' Written by ReadToArray and read by ReadFromString. Element 0 is unused, element 1 holds the
    ''' leftmost group, which may have fewer than three digits, and the last element holds the units
    ''' group.
    ''' </summary>
    Dim a_sNumber() As String
#End Region

    ''' <summary>
    ''' Fills the digit word tables. a_sDigit holds the plain words, and the other tables are copies
    ''' of it with the changes that depend on the word before the digit.
    ''' </summary>
    Private Function Auto_Open()
        a_sDigit(1) = "một"
        a_sDigit(2) = "hai"
        a_sDigit(3) = "ba"
        a_sDigit(4) = "bốn"
        a_sDigit(5) = "năm"
        a_sDigit(6) = "sáu"
        a_sDigit(7) = "bảy"
        a_sDigit(8) = "tám"
        a_sDigit(9) = "chín"
        a_sDigit(0) = "không"
        Dim i As Integer
        For i = 0 To 9
            a_sDigitAfterTen(i) = a_sDigit(i)
        Next
        a_sDigitAfterTen(5) = "lăm"
        ' A zero units digit after mười adds no word, so 10 reads "mười ". The tens table below
        ' does the same, so 20 reads "hai mươi ".
        a_sDigitAfterTen(0) = ""
        For i = 0 To 9
            a_sDigitAfterTens(i) = a_sDigit(i)
        Next
        ' After a tens word of twenty or more, 1 becomes "mốt", 4 becomes "tư" and 5 becomes
        ' "lăm", e.g. 21 reads "hai mươi mốt" and 45 reads "bốn mươi lăm".
        a_sDigitAfterTens(1) = "mốt"
        a_sDigitAfterTens(4) = "tư"
        a_sDigitAfterTens(5) = "lăm"
        a_sDigitAfterTens(0) = ""
        For i = 0 To 9
            a_sDigitAfterLinh(i) = a_sDigit(i)
        Next
        ' After linh only 4 changes, so 104 reads "một trăm linh tư" while 101 keeps "một".
        a_sDigitAfterLinh(4) = "tư"

    End Function
#Region "Utilities"
    ''' <summary>
    ''' Str writes large values in exponent form; this expands that form back into a run of digits
    ''' that can be split into groups. Text without "E+" is returned as Str gives it, after
    ''' trimming.
    ''' </summary>
    Private Function ConvertNumToString(ByVal iInput As Double) As String
        Dim sOutput As String = Trim(Str(iInput))
        Dim iIndex As Integer
        Dim iLen As Integer
        Dim i As Integer

        'Consider E+
        iIndex = InStr(sOutput, "E+")
        iLen = InStr(sOutput, ".")
        If iIndex <> 0 Then
            ' sRemain is the exponent text after "E+", read with Val below as the count of places
            ' to shift.
            Dim sRemain As String = Mid(sOutput, iIndex + 2, Len(sOutput) - iIndex + 2)

            If iLen <> 0 Then
                ' iCnt - 1 is the number of mantissa digits after the point; they move in front of
                ' the point, so that many fewer zeros are added. Example "1.5E+20": iIndex 4, iLen
                ' 2, iCnt 2, digits "15", then 20 - 2 + 1 = 19 zeros, giving 21 digits.
                Dim iCnt As Integer = iIndex - iLen
                sOutput = Left(sOutput, iLen - 1) & Mid(sOutput, iLen + 1, iCnt - 1)
                For i = 1 To CInt(Val(sRemain) - iCnt + 1)

                    sOutput &= "0"
                Next
            Else
                ' With no point the mantissa is kept as it is and the exponent gives the number of
                ' zeros, e.g. "1E+15" becomes "1" followed by 15 zeros.
                sOutput = Left(sOutput, iIndex - 1)
                For i = 1 To CInt(Val(sRemain))
                    sOutput &= "0"
                Next
            End If
        End If

        ConvertNumToString = sOutput
    End Function

    ''' <summary>
    ''' Returns the Integer form of the Boolean: -1 when Val of the text is zero, including empty
    ''' text, and 0 otherwise. Callers therefore test "= 0" to mean a non-zero group.
    ''' </summary>
    Private Function IsZero(ByVal sInput As String) As Integer
        If Val(sInput) = 0 Then
            IsZero = True
        Else
            IsZero = False
        End If
    End Function

    ''' <summary>
    ''' Builds the words right to left in sCharacter, which starts as one space and gains each
    ''' group's text and scale word at its front. Spaces at both ends are trimmed away at the end.
    ''' </summary>
    Private Function ReadFromString(ByVal sInput As String, ByVal bIsRound As Boolean) As String
        Dim iLoop_Array As Integer
        Dim iInx_Array As Integer
        Dim iLoop As Integer
        Dim iVar As Integer = 1
        Dim sOutput As String
        Dim sCharacter As String = " "
        Dim sTemp As String = ""
        Dim j As Integer = 0

        If sInput = "" Then ReadFromString = ""
        ' With rounding on, the text is reduced to a whole number by Round before it is split into
        ' groups.
        If bIsRound = True Then sInput = Trim(Round(sInput))

        'Call ReadToArray to save string to array
        Call ReadToArray(sInput)
        ' A zero value reads as the single word "không".
        If IsZero(sInput) Then
            sCharacter = "không"
        Else
            ' iInx_Array is the index of the units group and j counts the groups already passed,
            ' so iInx_Array - j always equals iLoop_Array.
            iInx_Array = UBound(a_sNumber)
            For iLoop_Array = iInx_Array To 1 Step -1
                'Call ReadString to read group 3 numbers

                iLoop = j Mod 3
                Select Case iLoop
                    Case 0 To 2
                        sTemp = ""
                        For lop As Integer = 0 To iLoop
                            ' sTemp joins the current group with the next iLoop groups to its
                            ' right (j Mod 3 of them). The group is spelled only when that joined
                            ' text is non-zero.
                            sTemp &= a_sNumber(iInx_Array - j + lop)
                        Next
                        If Val(sTemp) Then
                            ' iLoop_Array is passed as the order, so every group except the
                            ' leftmost gets the "không trăm" and "linh" padding in ReadString.
                            sCharacter = " " & ReadString(a_sNumber(iLoop_Array), iLoop_Array) & sCharacter
                        End If
                End Select

                'Increase variable iVar
                iVar += 1
                ' iVar runs 2, 3, 4, 2, 3, 4 … as groups pass, choosing nghìn, triệu and tỷ in
                ' turn. After tỷ the cycle restarts, so the next group gets nghìn again.
                If iVar = 5 Then iVar = 2

                'Insert thousand(s), million(s), billion(s)
                Select Case iLoop_Array
                    ' The scale word put in front here belongs to the group to the left, so none
                    ' follows the leftmost group. Example 1234: after "234" is spelled, iVar is 2
                    ' and " nghìn" goes in front, then "một", giving "một nghìn hai trăm ba mươi
                    ' tư".
                    Case Is = 1
                    Case Else
                        Select Case iVar
                            Case 2
                                ' nghìn is added only when the current group joined with the group
                                ' to its left is non-zero.
                                If IsZero(a_sNumber(iInx_Array - j) & a_sNumber(iInx_Array - j - 1)) = 0 Then sCharacter = " nghìn" & sCharacter
                            Case 3
                                ' triệu also joins the group to the right and is skipped only when
                                ' all three joined groups are zero. tỷ is added without any check.
                                If IsZero(a_sNumber(iInx_Array - j) & a_sNumber(iInx_Array - j + 1) & a_sNumber(iInx_Array - j - 1)) = 0 Then sCharacter = " triệu" & sCharacter
                            Case 4
                                sCharacter = " tỷ" & sCharacter
                        End Select
                End Select

                j += 1
            Next
        End If

        'Remove space
        sOutput = Trim(sCharacter)
        If sOutput <> "" Then
            'Makes the first char change to UPPER char
            Mid(sOutput, 1, 1) = UCase(Mid(sOutput, 1, 1))
        End If

        ReadFromString = sOutput
    End Function

    '   Function ReadNum
    '   Change number into string.
    '   Calls ReadFromString function
    Public Function ReadNum(ByVal numRead As Object, Optional ByVal bIsRound As Boolean = True) As String

        ReadNum = ""
        Select Case VarType(numRead)
            Case VariantType.Empty
                Exit Function
            Case VariantType.String
                If numRead = "" Then Exit Function
                Dim i As Integer

                ' Each character must be a digit, "+", "E", "e" or "."; anything else, such as a
                ' minus sign or a comma, leaves the result empty. Values that are neither Empty
                ' nor String go straight on to ConvertNumToString as a Double.
                For i = 1 To Len(numRead)
                    Dim sTemp As String = Mid(numRead, i, 1)
                    If (sTemp < "0" OrElse sTemp > "9") AndAlso (sTemp <> "+" AndAlso sTemp <> "E" AndAlso sTemp <> "e" AndAlso sTemp <> ".") Then
                        Exit Function
                    End If
                Next

                numRead = Val(numRead)
            Case Else

        End Select

        'Convert number to string
        Dim sTemp1 As String = ConvertNumToString(numRead)

        If Trim(sTemp1) <> "" Then
            ReadNum = ReadFromString(sTemp1, bIsRound)
        End If
    End Function

    ' Function ReadString
    Private Function ReadString(ByVal sInput As String, ByVal iOrder As Integer) As String
        ' The tables are refilled on every call, so they are always ready before the lookups
        ' below.
        Auto_Open()
        ' Short groups are left-padded, e.g. "5" becomes "005", so the hundreds, tens and units
        ' digits always sit at positions 1 to 3.
        Do While Len(sInput) < 3
            sInput = "0" + sInput
        Loop

        Dim sKQ As String
        Dim iTram As String = Mid(sInput, 1, 1)
        Dim TEMP As String
        Dim iChuc As String = Mid(sInput, 2, 1)
        Dim iDonVi As String = Mid(sInput, 3, 1)
        Dim sTemp As String

        Select Case iTram
            Case "0"	'Tram = 0
                Select Case iChuc
                    Case "0"	'Tram = 0, Chuc = 0
                        Select Case iDonVi
                            Case "0" To "9" 'Tram = 0, Chuc = 0, Donvi = 0 - 9
                                sKQ = a_sDigit(CInt(Val(iDonVi)))
                        End Select
                    Case "1"	'Tram = 0, Chuc = 1
                        sTemp = "mười "
                        Select Case iDonVi
                            Case "0" To "9"	 'Tram = 0, Chuc = 1, Donvi = 0 - 9
                                sKQ = sTemp & a_sDigitAfterTen(CInt(Val(iDonVi)))
                        End Select
                    ' Example "045": "bốn mươi " plus a_sDigitAfterTens(5) gives "bốn mươi lăm".
                    Case "2" To "9"	'Tram=0, Chuc = 2 - 9
                        sTemp = a_sDigit(CInt(Val(iChuc))) & " mươi "
                        Select Case iDonVi
                            Case "0" To "9"	'Tram = 0, Chuc = 2 - 9, Donvi = 0 - 9
                                sKQ = sTemp & a_sDigitAfterTens(CInt(Val(iDonVi)))
                        End Select
                End Select
            Case "1" To "9" 'Tram = 1 - 9
                sTemp = a_sDigit(CInt(Val(iTram))) & " trăm "
                Select Case iChuc
                    Case "2" To "9"	'Tram= 1 - 9, Chuc = 2 - 9
                        sTemp = sTemp & a_sDigit(CInt(Val(iChuc))) & " mươi "
                        Select Case iDonVi
                            Case "0" To "9"	'Tram= 1 - 9, Chuc = 2 - 9, Donvi = 0 - 9
                                sKQ = sTemp & a_sDigitAfterTens(CInt(Val(iDonVi)))
                        End Select
                    Case "0"	'Tram= 1 - 9, Chuc = 0
                        Select Case iDonVi
                            Case "1" To "9"	'Tram= 1 - 9, Chuc = 0, Donvi = 1 - 9
                                ' With a zero tens digit, linh joins the hundreds and units, e.g.
                                ' "305" reads "ba trăm linh năm".
                                sKQ = sTemp & "linh " & a_sDigitAfterLinh(CInt(Val(iDonVi)))
                            Case "0"	'Tram= 1 - 9, Chuc = 0, Donvi = 0
                                sKQ = sTemp
                        End Select
                    Case "1"	'Tram= 1 - 9, Chuc = 1
                        sTemp = sTemp & "mười "
                        Select Case iDonVi
                            Case "0" To "9"	'Tram= 1 - 9, Chuc = 1, Donvi = 0 - 9
                                sKQ = sTemp & a_sDigitAfterTen(CInt(Val(iDonVi)))
                        End Select
                End Select
        End Select

        ' Groups after the leftmost are read in full. In 1015, the group "015" becomes "không trăm
        ' mười lăm"; a group "005" becomes "không trăm linh năm". An all-zero group gets only a
        ' space in front.
        If iOrder > 1 Then
            If iTram = "0" Then
                TEMP = "không trăm "
                If iChuc = "0" Then
                    TEMP = TEMP & "linh "
                    If iDonVi = "0" Then
                        TEMP = " "
                    End If
                End If
            End If
            sKQ = TEMP & sKQ
        End If

        ReadString = sKQ
    End Function


    'Sub ReadToArray
    'Save number group(every 3 numbers) to array.
    Private Function ReadToArray(ByVal sInput As String)

        ' soCumm is the length divided by 3, rounded up. Groups are cut from the right, so only
        ' element 1 can be shorter than three digits. Example "1234567": 3 groups, stored as
        ' "567", "234", then "1".
        Dim iLen As Integer = Len(sInput)        'Get length of string needed processing
        Dim iTemp As Integer = iLen \ 3
        Dim soCumm As Integer
        If iLen - iTemp * 3 = 0 Then
            soCumm = iTemp
        Else
            soCumm = iTemp + 1
        End If

        ' ReDim discards the groups from the previous call.
        ReDim a_sNumber(soCumm)
        Dim iIncr As Integer
        For iIncr = soCumm To 1 Step -1
            If iLen >= 3 Then
                a_sNumber(iIncr) = Right(sInput, 3)
                'Get number group have to process by remove group have processed
                sInput = Left(sInput, iLen - 3)
                iLen = Len(sInput)
            Else
                a_sNumber(iIncr) = sInput
            End If
        Next
    End Function

    ''' <summary>
    ''' Rounds on the first digit after the point only: 0 to 4 drops the fraction, and 5 to 9 adds
    ''' one to the whole part with carry. Example: "12.7" gives "13" and "99.5" gives "100". Text
    ''' with no point is returned as it came.
    ''' </summary>
    Private Function Round(ByVal sInput As String) As String
        Dim sTemp As String = sInput
        Dim sTemp2 As String
        Dim iIndex As Integer = InStr(sTemp, ".")

        If iIndex <> Len(sTemp) Then
            If iIndex Then
                Select Case Mid(sTemp, iIndex + 1, 1)
                    Case "0" To "4"
                        sTemp = Left(sTemp, iIndex - 1)
                    Case "5" To "9"
                        sTemp = Left(sTemp, iIndex - 1)

                        'Round number
                        Dim iPos As Integer = Len(sTemp)
                        ' Trailing nines become zeros while the carry moves left. If every digit
                        ' was 9, a leading "1" is added.
                        Do While iPos > 0 AndAlso Mid(sTemp, iPos, 1) = "9"
                            Mid(sTemp, iPos, 1) = "0"
                            iPos -= 1
                        Loop
                        If iPos = 0 Then
                            sTemp = "1" & sTemp
                        Else
                            sTemp2 = Mid(sTemp, iPos, 1)
                            ' Asc + 1 moves the digit character to the next digit; this works
                            ' because the loop above stops on a digit that is not 9.
                            Mid(sTemp, iPos, 1) = Chr(Asc(sTemp2) + 1)
                        End If
                End Select
            End If

            Round = sTemp
        End If
    End Function
#End Region
End Class
