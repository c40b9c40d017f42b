Imports System.Windows.Forms

Public Class PRIRELOR_AlactelOmniPCX
    ''' <summary>
    ''' The serial port that every command frame in this class is written to; it is created up
    ''' front, so IsOpen can be checked before OpenPort has run.
    ''' </summary>
    Private mvarPort As New System.IO.Ports.SerialPort
    ''' <summary>
    ''' Stored and exposed through LengOfRoomNumber only; the room padding in this class always uses
    ''' a fixed width of five.
    ''' </summary>
    Private mvarLengOfRoomNumber As Integer
    ''' <summary>
    ''' Holds whatever SetOutput last received; every method that writes to the port, and
    ''' GetGuestName's decision to close it, compare this against one fixed value. While it does not
    ''' match, commands are built but never sent.
    ''' </summary>
    Private mvarIsOwner As String = ""
#Region "Property"

    ''' <summary>
    ''' Replacing the port does not close the previous one, so close it first with ClosePort if it
    ''' may still be open.
    ''' </summary>
    Public Property Port() As System.IO.Ports.SerialPort
        Get
            Return mvarPort
        End Get
        Set(ByVal value As System.IO.Ports.SerialPort)
            mvarPort = value
        End Set
    End Property

    Public Property LengOfRoomNumber() As Integer
        Get
            Return mvarLengOfRoomNumber
        End Get
        Set(ByVal value As Integer)
            mvarLengOfRoomNumber = value
        End Set
    End Property
#End Region

#Region "Function"

    ''' <summary>
    ''' Only stores the argument for the comparisons in the send methods and returns no value, so
    ''' callers always get False. It must be called with the matching value before any command goes
    ''' out.
    ''' </summary>
    Public Function SetOutput(ByVal sParam As String) As Boolean
        mvarIsOwner = sParam
    End Function

    ''' <summary>
    ''' The port number is turned into a name, so 3 becomes "COM3". Any failure in closing,
    ''' configuring or opening is swallowed and the function returns False; True means Open
    ''' succeeded.
    ''' </summary>
    Public Function OpenPort(ByVal PortName As Integer, ByVal BaudRate As Integer) As Boolean
        Try
            ' PortName cannot be changed while the port is open, so an already open port is closed
            ' before it is reconfigured.
            If mvarPort.IsOpen Then
                mvarPort.Close()
            End If
            mvarPort.PortName = "COM" & PortName
            mvarPort.BaudRate = BaudRate
            mvarPort.Open()
            Return True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Errors on close are swallowed, and the function never sets its result, so it returns False
    ''' even when the close succeeds.
    ''' </summary>
    Public Function ClosePort() As Boolean
        Try
            mvarPort.Close()
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Gives a fixed width of 20 characters. "Ann" gets 17 trailing spaces, and a 25-character name
    ''' keeps its first 20. A Nothing argument throws here, which the calling method's handler
    ''' reports.
    ''' </summary>
    Private Function GetGuestName(ByVal ge As String) As String
        If ge.Length < 20 Then
            Dim i As Integer
            For i = ge.Length To 19
                ge = ge + " "
            Next
        Else
            ge = ge.Substring(0, 20)
        End If

        ' When the stored value does not match, the port is closed as a side effect. In CheckIn
        ' this method is only reached after the same comparison has passed, so the close does not
        ' happen on that path.
        If mvarIsOwner <> "H5ZacPxkC1Vs+4vlYyeY8A==" Then
            Try
                mvarPort.Close()
            Catch ex As Exception

            End Try
        End If

        Return ge
    End Function

    ''' <summary>
    ''' Builds a key-creation frame from arrival and departure strings the caller has already
    ''' formatted, announces it with ENQ, then sends it as raw bytes. It returns True only when the
    ''' write ran. nCount and sGuetsName take no part in the frame, and sRoom is not changed.
    ''' </summary>
    Public Function CreateKey(ByRef sRoom As String, ByVal sArr As String, ByVal sDep As String, Optional ByVal nCount As Integer = 1, Optional ByVal sUser As String = "", Optional ByVal sGuetsName As String = "") As Boolean
        Try
            ' Nothing is sent unless the stored value matches and the port is open. In either case
            ' the function returns False without an error message.
            If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                If (mvarPort.IsOpen = True) Then
                    Dim aCommand As String = ""
                    If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then

                        If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                            ' Character code B3 hex separates every field and also opens and
                            ' closes the field list.
                            Dim aSeperator As Integer = &HB3

                            ' Encoding affects only the string WriteLine below, because Write with
                            ' a byte array sends the bytes unchanged.
                            mvarPort.Encoding = System.Text.Encoding.ASCII
                            If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                                Dim sData As String

                                ' The field order is fixed: command "CN1", "1", "E", room, five
                                ' single-space placeholders, arrival, departure, user. Empty
                                ' strings leave the separators in place, so positions never shift.
                                sData = Chr(aSeperator) & "CN1" & Chr(aSeperator) & "1" & Chr(aSeperator) & "E" & Chr(aSeperator) & sRoom & Chr(aSeperator) & " " & Chr(aSeperator) & " " & Chr(aSeperator) & " " & Chr(aSeperator) & " " & Chr(aSeperator) & " " & Chr(aSeperator) & sArr & Chr(aSeperator) & sDep & Chr(aSeperator) & sUser & Chr(aSeperator)

                                ' ETX is part of the checksummed data; the checksum is computed
                                ' over everything from the first separator through ETX, while STX
                                ' is left out.
                                sData = sData + Chr(&H3)

                                Dim crc As String
                                Dim lCRC As Long
                                Dim i As Integer

                                ' The checksum routine returns text that is read as hexadecimal on
                                ' the next line.
                                crc = NHCalculateCRC.Calulation_CRC(sData)

                                ' A returned "4F" becomes 79 here, and Chr(79) below appends the
                                ' single character "O". A result that is not valid hex throws and
                                ' goes to the error box.
                                lCRC = CInt("&H" + crc)

                                ' Final layout is STX, data, ETX, one checksum character.
                                aCommand = Chr(&H2) & sData & Chr(lCRC)
                                Dim bData(aCommand.Length - 1) As Byte

                                ' Each character is converted to one byte with Asc, so the
                                ' separators and control codes go out as single bytes without
                                ' passing through the port's Encoding.
                                For i = 0 To aCommand.Length - 1
                                    bData(i) = Asc(aCommand.Substring(i, 1))
                                Next
                                If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                                    ' The message box is modal, so the ENQ and the frame are
                                    ' written only after the user dismisses it.
                                    MessageBox.Show("Sent to port")
                                    ' WriteLine appends the port's NewLine string, so ENQ goes out
                                    ' followed by that terminator, ahead of the frame bytes.
                                    mvarPort.WriteLine(Chr(&H5))
                                    mvarPort.Write(bData, 0, bData.Length)
                                    Return True
                                End If

                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "Create Key Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Same frame and send order as the string overload, but it builds arrival and departure text
    ''' from an hour string plus a date. Unlike the other overload, it shows no message before
    ''' sending.
    ''' </summary>
    Public Function CreateKey(ByRef sRoom As String, ByVal sHourArr As String, ByVal dArr As Date, ByVal sHourDep As String, ByVal dDep As Date, Optional ByVal nCount As Integer = 1, Optional ByVal sUser As String = "", Optional ByVal sGuetsName As String = "") As Boolean
        Try
            Dim tmpDate As String
            If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                If (mvarPort.IsOpen = True) Then
                    Dim aCommand As String = ""
                    If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                        Dim sArr As String = ""
                        ' Day and month are zero-padded to two digits, so day 7 becomes "07".
                        tmpDate = dArr.Day
                        If tmpDate.Length = 1 Then tmpDate = "0" & tmpDate
                        Dim tmpM, tmpY As String
                        tmpM = dArr.Month
                        If tmpM.Length = 1 Then tmpM = "0" & tmpM
                        tmpY = dArr.Year
                        ' Only the third and fourth digits of the year are kept, which assumes a
                        ' four-digit year.
                        tmpY = tmpY.Substring(2, 2)
                        ' Hour text is trimmed and placed first, so the field reads hour, then
                        ' day, month and two-digit year, with nothing in between.
                        sArr = sHourArr.Trim + tmpDate + tmpM + tmpY

                        Dim sDep As String
                        tmpDate = dDep.Day
                        If tmpDate.Length = 1 Then tmpDate = "0" & tmpDate
                        tmpM = dDep.Month
                        If tmpM.Length = 1 Then tmpM = "0" & tmpM
                        tmpY = dDep.Year
                        tmpY = tmpY.Substring(2, 2)
                        sDep = sHourDep.Trim + tmpDate + tmpM + tmpY
                        If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                            Dim aSeperator As Integer = &HB3

                            mvarPort.Encoding = System.Text.Encoding.ASCII
                            If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                                Dim sData As String

                                ' This field list is identical to the other overload; only the way
                                ' sArr and sDep were produced differs.
                                sData = Chr(aSeperator) & "CN1" & Chr(aSeperator) & "1" & Chr(aSeperator) & "E" & Chr(aSeperator) & sRoom & Chr(aSeperator) & " " & Chr(aSeperator) & " " & Chr(aSeperator) & " " & Chr(aSeperator) & " " & Chr(aSeperator) & " " & Chr(aSeperator) & sArr & Chr(aSeperator) & sDep & Chr(aSeperator) & sUser & Chr(aSeperator)

                                sData = sData + Chr(&H3)

                                Dim crc As String
                                Dim lCRC As Long
                                Dim i As Integer

                                ' The checksum covers the separators and ETX but not STX, exactly
                                ' as in the first overload.
                                crc = NHCalculateCRC.Calulation_CRC(sData)

                                lCRC = CInt("&H" + crc)

                                ' The hex checksum is appended as a single character rather than
                                ' as its digits.
                                aCommand = Chr(&H2) & sData & Chr(lCRC)
                                Dim bData(aCommand.Length - 1) As Byte

                                For i = 0 To aCommand.Length - 1
                                    bData(i) = Asc(aCommand.Substring(i, 1))
                                Next
                                If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                                    ' ENQ is sent with WriteLine before the raw frame, with no
                                    ' wait for any reply in between.
                                    mvarPort.WriteLine(Chr(&H5))
                                    mvarPort.Write(bData, 0, bData.Length)
                                    Return True
                                End If

                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "Create Key Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Sends a "CO" frame for one room, using the same separator, ETX, checksum character and byte
    ''' conversion as CreateKey. The frame is built before the owner comparison; a mismatch or a
    ''' closed port returns False silently.
    ''' </summary>
    Public Function CheckOutKey(ByVal sRoom As String) As Boolean
        Try
            Dim aCommand As String = ""
            If (mvarPort.IsOpen = True) Then
                Dim sData As String

                ' The room is used exactly as passed, with no padding, unlike CheckOut.
                sData = Chr(&HB3) & "CO" & Chr(&HB3) & "1" & Chr(&HB3) & sRoom & Chr(&HB3)

                sData = sData + Chr(&H3)

                Dim crc As String
                Dim lCRC As Long
                Dim i As Integer

                crc = NHCalculateCRC.Calulation_CRC(sData)

                lCRC = CInt("&H" + crc)

                aCommand = Chr(&H2) & sData & Chr(lCRC)
                Dim bData(aCommand.Length - 1) As Byte

                For i = 0 To aCommand.Length - 1
                    bData(i) = Asc(aCommand.Substring(i, 1))
                Next
                ' Only the write is gated here. No ENQ precedes this frame, unlike CreateKey.
                If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                    mvarPort.Write(bData, 0, bData.Length)
                    Return True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "Check Out Key Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Sends an "LT" frame whose second field is nEncode written in decimal, followed by "E". Its
    ''' framing, checksum character and gating match CheckOutKey.
    ''' </summary>
    Public Function ReadCard(ByVal nEncode As Integer) As Boolean
        Try
            Dim aCommand As String = ""
            If (mvarPort.IsOpen = True) Then
                Dim sData As String

                ' Concatenating the Integer with & turns it into its decimal text, so 12 becomes
                ' "12".
                sData = Chr(&HB3) & "LT" & Chr(&HB3) & nEncode & Chr(&HB3) & "E" & Chr(&HB3)

                sData = sData + Chr(&H3)

                Dim crc As String
                Dim lCRC As Long
                Dim i As Integer

                crc = NHCalculateCRC.Calulation_CRC(sData)

                lCRC = CInt("&H" + crc)

                aCommand = Chr(&H2) & sData & Chr(lCRC)
                Dim bData(aCommand.Length - 1) As Byte

                For i = 0 To aCommand.Length - 1
                    bData(i) = Asc(aCommand.Substring(i, 1))
                Next
                ' Returns True once the bytes are written; no reply is read from the port here.
                If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                    mvarPort.Write(bData, 0, bData.Length)
                    Return True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "Read Card", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Builds an "A" record and sends it as text with a text checksum, not as the byte frame
    ''' CreateKey uses. After that it turns voicemail on for the same room. It returns False
    ''' silently when the stored value does not match or the port is closed.
    ''' </summary>
    Public Function CheckIn(ByRef sRoom As String, Optional ByVal sOCCMode As String = " ", Optional ByVal sGuetsName As String = "", Optional ByVal sLang As String = " ", Optional ByVal sVIP As String = " ", Optional ByVal sGroup As String = "   ", Optional ByVal sPass As String = "    ", Optional ByVal sDOD As String = "  ", Optional ByVal sDeposit As String = "         ", Optional ByVal sMess As String = " ", Optional ByVal sWalkUp As String = "     ", Optional ByVal sDND As String = "0") As Boolean
        Try
            If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                If (mvarPort.IsOpen = True) Then
                    Dim sendText As String
                    Dim sData As String = ""

                    ' Leading spaces are added up to five characters, so "123" becomes "  123".
                    ' sRoom is ByRef, so the padded value is written back to the caller.
                    If sRoom.Length < 5 Then sRoom = sRoom.PadLeft(5)

                    ' The room is padded before this comparison, so the caller's variable changes
                    ' even if nothing is sent.
                    If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                        Dim sGN As String = " "

                        ' The guest name is always exactly 20 characters here.
                        sGN = GetGuestName(sGuetsName)

                        If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                            ' Fields are concatenated without separators, so positions depend on
                            ' each argument's length. With every default the record is 54
                            ' characters long. A wider or narrower argument shifts all later
                            ' fields, since none is length-checked.
                            Dim strData As String = "A" + sRoom + sOCCMode + sGN + sLang + sVIP + sGroup + sPass + sDOD + sDeposit + sMess + sWalkUp + sDND
                            ' In this text protocol the checksum string is appended as it is,
                            ' rather than being parsed as hex and turned into one character.
                            Dim CRC As String = NHCalculateCRC.Calulation_CRC(strData)
                            sendText = strData & CRC

                            Dim STX As String = Chr(&H2)
                            Dim ETX As String = Chr(&H3)
                            ' STX and ETX wrap the record and checksum, so ETX comes after the
                            ' checksum here, the reverse of the CreateKey frames.
                            sData = STX & sendText & ETX
                            If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                                If (mvarPort.IsOpen = True) Then
                                    ' WriteLine encodes through the port's Encoding and appends
                                    ' NewLine after ETX.
                                    mvarPort.WriteLine(sData)
                                    ' Sent as a second, separate frame. Its result is ignored, so
                                    ' CheckIn returns True even if this send fails or is skipped.
                                    VoiceMailOn(sRoom)
                                    Return True
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Identical to CheckIn except that it shows the full frame in a modal box before writing, so
    ''' sending waits for the user.
    ''' </summary>
    Public Function CheckIn_TEST(ByRef sRoom As String, Optional ByVal sOCCMode As String = " ", Optional ByVal sGuetsName As String = "", Optional ByVal sLang As String = " ", Optional ByVal sVIP As String = " ", Optional ByVal sGroup As String = "   ", Optional ByVal sPass As String = "    ", Optional ByVal sDOD As String = "  ", Optional ByVal sDeposit As String = "         ", Optional ByVal sMess As String = " ", Optional ByVal sWalkUp As String = "     ", Optional ByVal sDND As String = "0") As Boolean
        Try
            If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                If (mvarPort.IsOpen = True) Then
                    Dim sendText As String
                    Dim sData As String = ""

                    If sRoom.Length < 5 Then sRoom = sRoom.PadLeft(5)

                    If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                        Dim sGN As String = " "

                        sGN = GetGuestName(sGuetsName)

                        If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                            Dim strData As String = "A" + sRoom + sOCCMode + sGN + sLang + sVIP + sGroup + sPass + sDOD + sDeposit + sMess + sWalkUp + sDND
                            Dim CRC As String = NHCalculateCRC.Calulation_CRC(strData)
                            sendText = strData & CRC

                            Dim STX As String = Chr(&H2)
                            Dim ETX As String = Chr(&H3)
                            sData = STX & sendText & ETX
                            If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                                If (mvarPort.IsOpen = True) Then
                                    MessageBox.Show("Text Send: " & sData)
                                    mvarPort.WriteLine(sData)
                                    VoiceMailOn(sRoom)
                                    Return True
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Sends a "D" record for the room, then turns its voicemail off. The room is padded and the
    ''' checksum computed before the owner comparison, so the ByRef room changes even when nothing
    ''' is sent.
    ''' </summary>
    Public Function CheckOut(ByRef sRoom As String) As Boolean
        Try
            If (mvarPort.IsOpen = True) Then
                Dim sendText, strData, CRC, sData As String
                Dim STX As String : STX = Chr(&H2)
                Dim ETX As String : ETX = Chr(&H3)

                sData = ""

                ' Rooms longer than five characters are left as they are, which lengthens the
                ' record.
                If sRoom.Length < 5 Then sRoom = sRoom.PadLeft(5)

                ' For room "12" the record becomes "D" followed by three spaces and "12", before
                ' the checksum text is appended.
                strData = "D" & sRoom
                CRC = NHCalculateCRC.Calulation_CRC(strData)
                sendText = strData & CRC
                If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                    sData = STX & sendText & ETX
                    ' The same STX, record, checksum, ETX layout as CheckIn, sent with a trailing
                    ' NewLine.
                    mvarPort.WriteLine(sData)
                    ' A failure here is reported by VoiceMailOff's own message box. CheckOut still
                    ' returns True.
                    VoiceMailOff(sRoom)
                    Return True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Behaves exactly like CheckOut and shows no extra message.
    ''' </summary>
    Public Function CheckOut_TEST(ByRef sRoom As String) As Boolean
        Try
            If (mvarPort.IsOpen = True) Then
                Dim sendText, strData, CRC, sData As String
                Dim STX As String : STX = Chr(&H2)
                Dim ETX As String : ETX = Chr(&H3)

                sData = ""

                If sRoom.Length < 5 Then sRoom = sRoom.PadLeft(5)

                strData = "D" & sRoom
                CRC = NHCalculateCRC.Calulation_CRC(strData)
                sendText = strData & CRC
                If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                    sData = STX & sendText & ETX
                    mvarPort.WriteLine(sData)
                    VoiceMailOff(sRoom)
                    Return True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Sends one "H" record moving a guest from the old room to the new one, then switches
    ''' voicemail off on the old room and on for the new. Only sOldRoom is ByRef, so only its
    ''' padding reaches the caller.
    ''' </summary>
    Public Function ChangeRoom(ByRef sOldRoom As String, ByVal sNewRoom As String) As Boolean
        Try
            If (mvarPort.IsOpen = True) Then
                Dim sendText, strData, CRC, sData As String
                Dim STX As String : STX = Chr(&H2)
                Dim ETX As String : ETX = Chr(&H3)

                sData = ""
                ' Both rooms get leading spaces up to five characters before the record is built,
                ' giving "H" followed by two five-character rooms.
                If sOldRoom.Length < 5 Then sOldRoom = sOldRoom.PadLeft(5)
                If sNewRoom.Length < 5 Then sNewRoom = sNewRoom.PadLeft(5)

                ' For old "12" and new "305" the record is "H" followed by three spaces and "12",
                ' then two spaces and "305".
                strData = "H" & sOldRoom & sNewRoom
                CRC = NHCalculateCRC.Calulation_CRC(strData)
                sendText = strData & CRC
                If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                    sData = STX & sendText & ETX
                    mvarPort.WriteLine(sData)
                    ' Voicemail is switched off on the old room before it is switched on for the
                    ' new one, each as its own frame. Their results are ignored.
                    VoiceMailOff(sOldRoom)
                    VoiceMailOn(sNewRoom)
                    Return True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Sends an "F" record with "P1" for the room. CheckIn and ChangeRoom call it after their own
    ''' frame, and callers may also use it directly. It returns False silently unless the stored
    ''' value matches.
    ''' </summary>
    Public Function VoiceMailOn(ByRef sRoom As String) As Boolean
        Try
            Dim strData, CRC, sData, sendText As String

            Dim STX As String : STX = Chr(&H2)
            Dim ETX As String : ETX = Chr(&H3)

            sData = ""

            ' Padding happens before the owner comparison, so a ByRef room is padded even when
            ' nothing is sent.
            If sRoom.Length < 5 Then sRoom = sRoom.PadLeft(5)

            If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                ' The record is "F", the five-character room, "P1" and five spaces, 13 characters
                ' in all for a room of five or fewer.
                strData = "F" & sRoom & "P1     "

                CRC = NHCalculateCRC.Calulation_CRC(strData)
                If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                    sendText = strData & CRC

                    sData = STX & sendText & ETX
                    If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                        mvarPort.WriteLine(sData)
                        Return True
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Mirror of VoiceMailOn with "P0" instead of "P1". CheckOut and ChangeRoom call it after their
    ''' own frames.
    ''' </summary>
    Public Function VoiceMailOff(ByRef sRoom As String) As Boolean
        Try
            Dim strData, CRC, sData, sendText As String

            Dim STX As String : STX = Chr(&H2)
            Dim ETX As String : ETX = Chr(&H3)

            sData = ""

            ' As in VoiceMailOn, the caller's room is padded whether or not the frame is sent.
            If sRoom.Length < 5 Then sRoom = sRoom.PadLeft(5)

            ' This record is built before the owner comparison, but the checksum and the write
            ' only happen once it matches.
            strData = "F" & sRoom & "P0     "
            If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                CRC = NHCalculateCRC.Calulation_CRC(strData)
                sendText = strData & CRC
                If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                    sData = STX & sendText & ETX

                    mvarPort.WriteLine(sData)
                    Return True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

End Class
