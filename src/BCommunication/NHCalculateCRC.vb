' Computes an XOR checksum of a string's character codes and returns it as uppercase hex text.
' CharToBinary turns each character into an eight-digit binary string, XOR_CRC folds those strings
' together digit by digit, and BinaryToLong converts the result back to a number for Hex. For
' example, "AB" gives 01000001 Xor 01000010 = 00000011, which returns "3", with no zero padding.
' Errors in the main path and in XOR_CRC are shown in a message box instead of being thrown.
Imports Microsoft.VisualBasic
Imports System
Public Class NHCalculateCRC
    ''' <summary>
    ''' Calculation CRC for string
    ''' </summary>
    ''' <param name="sParam">String to calculation(example string "H1202")</param>
    ''' <returns>String CRC(example string "58")</returns>
    ''' <remarks></remarks>
    Shared Function Calulation_CRC(ByVal sParam As String) As String
        Try
            Dim i As Integer
            Dim sCRC As String = ""
            Dim c As Char
            Dim carr(sParam.Length - 1) As String
            For i = 0 To sParam.Length - 1
                c = sParam.Substring(i, 1)
                carr(i) = CharToBinary(c)
            Next
            ' The fold starts from the first character's bits, so a one-character input returns
            ' its own code. An empty input fails at carr(0), and the function returns Nothing
            ' after the message.
            Dim j As Integer = 0
            Dim sXor As String = carr(0)
            While j < sParam.Length - 1
                sXor = XOR_CRC(sXor, carr(j + 1))
                j = j + 1
            End While
            Return Hex(BinaryToLong(sXor))
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function
    Shared Function CharToBinary(ByVal CharStr As String) As String
        Dim Temp As Integer = Microsoft.VisualBasic.Asc(CharStr)
        Dim C1 As Integer = 0
        Dim Temp_arr(C1) As String
        ' The bits are collected least significant first, so 65 ("A") gives 1,0,0,0,0,0,1.
        ' Reversing them below and left-padding to eight digits gives "01000001".
        While Temp <> 0
            ReDim Preserve Temp_arr(C1)
            Temp_arr(C1) = Temp Mod 2
            Temp \= 2
            C1 = C1 + 1
        End While
        Dim Char_Binary As String
        ' A zero code never enters the loop. Its single empty slot then pads to eight zeros.
        If (UBound(Temp_arr) >= 0) Then
            For C1 = 0 To UBound(Temp_arr)
                Char_Binary = Temp_arr(C1) & Char_Binary
            Next
            For C1 = 1 To 8 - Char_Binary.Length
                Char_Binary = "0" & Char_Binary
            Next
        End If
        Return Char_Binary
    End Function
    Shared Private Function XOR_CRC(ByVal s1 As String, ByVal s2 As String) As String
        Try
            Dim c1, c2 As Byte
            Dim result As Byte
            Dim sResult As String
            ' Only the first eight digits are compared. Each "0" or "1" character converts to the
            ' Byte 0 or 1 before the Xor.
            For i1 As Integer = 0 To 7
                c1 = s1.Substring(i1, 1)
                c2 = s2.Substring(i1, 1)
                result = c1 Xor c2
                sResult = sResult & result
            Next
            Return sResult
        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show(ex.Message, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Function
    Shared Function BinaryToLong(ByVal binary_value As String) As Long
        ' Remove trailing and leading spaces.
        binary_value = binary_value.Trim().ToUpper()

        ' Remove a leading "&B".
        If (binary_value.StartsWith("&B")) Then _
            binary_value = binary_value.Substring(2)

        ' Remove all spaces.
        binary_value = binary_value.Replace(" ", "")

        ' Pad to 64 bits.
        binary_value = New String("0", 64 - binary_value.Length) _
            & binary_value

        ' Convert into a hexadecimal number.
        Dim hex_string As String

        hex_string = ""
        Dim bit_place As Integer
        ' The padded 64-digit string is read as sixteen groups of four. Within each group, the
        ' last digit has weight 1 and the first has weight 8, so the string is most significant
        ' first.
        For group As Integer = 0 To 15
            bit_place = 1
            Dim value As Integer = 0
            For bit As Integer = 3 To 0 Step -1
                If (binary_value.Substring(group * 4 + bit, 1).Equals("1")) Then
                    value += bit_place
                End If
                bit_place *= 2
            Next bit
            hex_string &= value.ToString("X")
        Next group

        Return Long.Parse(hex_string, Globalization.NumberStyles.HexNumber)
    End Function
End Class
