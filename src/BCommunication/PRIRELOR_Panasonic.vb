Imports BCommunication.NHCalculateCRC
Imports System.IO.Ports
''' <summary>
''' Sends text commands that end in a carriage return. CheckIn, ChangeGuestName, ChangeCoS, the
''' message-lamp and wake-up methods, and ChangeRoom write only when SetOutput was given the value
''' they compare against and the port is open. Otherwise they return False without writing anything.
''' </summary>
Public Class PRIRELOR_Panasonic
    ''' <summary>
    ''' Backing field for LengOfRoomNumber. The command builders below pad rooms to five characters
    ''' on their own, without reading it.
    ''' </summary>
    Dim mvarLengOfRoomNumber As Integer
    ''' <summary>
    ''' The port object is created with the class, so IsOpen can be tested safely before OpenPort
    ''' runs. The Port setter replaces this object, and OpenPort, ClosePort and every command then
    ''' use the replacement.
    ''' </summary>
    Dim mvarPort As New SerialPort
    ''' <summary>
    ''' Holds whatever SetOutput stored. The gated commands compare it with one fixed string, so
    ''' until SetOutput stores that exact value they return False and nothing is written.
    ''' </summary>
    Dim mvarIsOwner As String = ""

    ''' <summary>
    ''' Assigning Port swaps the object behind every read and write in this class. A port passed in
    ''' keeps its own settings and its open or closed state.
    ''' </summary>
    Public Property Port() As SerialPort
        Get
            Port = mvarPort
        End Get
        Set(ByVal Value As SerialPort)
            mvarPort = Value
        End Set
    End Property


    ''' <summary>
    ''' Stored and returned as given. No range check is made on the value.
    ''' </summary>
    Public Property LengOfRoomNumber() As Integer
        Get
            LengOfRoomNumber = mvarLengOfRoomNumber
        End Get
        Set(ByVal Value As Integer)
            mvarLengOfRoomNumber = Value
        End Set
    End Property
    '#################################################################
    '#################################################################
    ' set option
    Function SetOutput(ByVal sParam As String) As Boolean
        ' Nothing is returned, so the result is always False.
        mvarIsOwner = sParam
    End Function
    '#################################################################
    '#################################################################
    Function OpenPort(ByVal PortName As Integer, ByVal BaudRate As Integer) As Boolean
        ' Any failure while closing, renaming or opening is caught without a message. Execution
        ' then falls off the end, so the result is False, unlike the command methods, which show a
        ' dialog.
        Try

            ' SerialPort refuses a PortName change while open, so an already open port is closed
            ' before being renamed.
            If mvarPort.IsOpen Then _
                mvarPort.Close()
            ' The number becomes the name, so 3 gives "COM3". Only the name and baud rate are set
            ' here, and parity, data bits and stop bits keep the values the object already has.
            mvarPort.PortName = "COM" & PortName
            mvarPort.BaudRate = BaudRate
            ' If Open throws, for example because the port is missing or already in use, the catch
            ' swallows it and the port stays closed.
            mvarPort.Open()
            ' True is returned only after Open has succeeded.
            Return True
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Close errors are swallowed, and the result is always False.
    ''' </summary>
    Function ClosePort() As Boolean
        Try

            ' Any error from Close is swallowed by the empty catch, so callers cannot tell whether
            ' the port actually closed.
            mvarPort.Close()

        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Pads or cuts the name to exactly 20 characters. For example, "Smith" becomes "Smith"
    ''' followed by 15 spaces. It closes the port when the stored option does not match.
    ''' </summary>
    Private Function GetGuestName(ByVal ge As String) As String
        Dim i As Integer
        ' Names shorter than 20 characters take the loop, which runs from the current length up to
        ' 19 and adds one space per pass. A 20-character name goes to the Else branch, where
        ' Substring(0, 20) returns it unchanged.
        If ge.Length < 20 Then
            For i = ge.Length To 19
                ge = ge & " "
            Next
        Else
            ge = ge.Substring(0, 20)
        End If

        ' When the stored option differs from the fixed string, the port is closed as a side
        ' effect. After that, the gated and ungated commands all find it closed until OpenPort
        ' runs again.
        If mvarIsOwner <> "H5ZacPxkC1Vs+4vlYyeY8A==" Then
            Try
                mvarPort.Close()
            Catch ex As Exception

            End Try
        End If

        ' The padded name is returned whether or not the port was just closed.
        Return ge
    End Function    '##################################################################
    ''' <summary>
    ''' sRoom is ByRef, so the caller's variable comes back padded to at least 5 characters. Longer
    ''' rooms are not cut. The guest name is sent as given.
    ''' </summary>
    Function CheckIn(ByRef sRoom As String, Optional ByVal sGuetsName As String = "") As Boolean
        Try
            ' The option is checked first and IsOpen second. If either check fails, the method
            ' returns False with no message.
            If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                If mvarPort.IsOpen Then

                    Dim s1 As String = ""
                    ' err serves only as the loop counter for the room padding.
                    Dim err As Integer
                    ' Appends spaces until the length is 5. For example, "101" becomes "101  ".
                    For err = sRoom.Length To 4
                        sRoom = sRoom & " "
                    Next
                    If sRoom.Length < 5 Then
                        sRoom = sRoom & " "
                    End If
                    If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                        ' ss holds the frame without its terminator, and s1 holds the finished
                        ' frame.
                        Dim ss As String = ""
                        If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                            ' For example, room "101" and name "Smith" produce "FOSCHKIN 101   1
                            ' Smith".
                            ss = "FOSCHKIN " & sRoom & " 1" & "   " & sGuetsName
                            ' Each text command ends with a single carriage return and no line
                            ' feed, because Write, unlike WriteLine, adds nothing of its own.
                            s1 = ss & vbCr
                            If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                                If mvarPort.IsOpen Then
                                    ' Write encodes the text with the port's Encoding, which is
                                    ' ASCII unless it has been changed. Characters outside that
                                    ' set in the guest name are not sent as typed.
                                    mvarPort.Write(s1)
                                    ' True means the frame was handed to the port. No reply is
                                    ' read, so it does not show that the other end accepted the
                                    ' check-in.
                                    Return True
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors show the full exception text, and the result is False.
            System.Windows.Forms.MessageBox.Show(ex.ToString, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function

    Function ChangeGuestName(ByRef sRoom As String, Optional ByVal sNewGuestname As String = "") As Boolean
        ' An exception anywhere in building or writing the frame shows a dialog with its text, and
        ' the result is False.
        Try
            If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                If mvarPort.IsOpen Then
                    Dim ss2 As String = ""
                    Dim sss As String = ""
                    Dim err As Integer
                    ' Same five-character trailing padding as CheckIn. Because sRoom is ByRef, the
                    ' caller's variable is changed.
                    For err = sRoom.Length To 4
                        sRoom = sRoom & " "
                    Next
                    If sRoom.Length < 5 Then
                        sRoom = sRoom & " "
                    End If
                    ss2 = ""
                    If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                        ' For example, room "101" and name "Smith" produce "FOSGN SET  101
                        ' Smith", with two spaces after SET.
                        ss2 = "FOSGN SET  " & sRoom & " " & sNewGuestname
                        ' The new name is sent as given, without the 20-character padding that
                        ' GetGuestName applies.
                        ss2 = ss2 & vbCr
                        If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                            If mvarPort.IsOpen Then
                                ' Returns True after the write. The method does not check whether
                                ' a guest is checked in to the room.
                                mvarPort.Write(ss2)
                                Return True
                            End If
                        End If

                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors show their text under the same dialog title the lamp methods use, and the
            ' result is False.
            System.Windows.Forms.MessageBox.Show(ex.ToString, "Error Message Lamp On", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Function
    '##################################################################
    '##################################################################
    '##################################################################
    Function ChangeCoS(ByRef sRoom As String, ByVal nNewCos As Integer) As Boolean
        Try
            If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                If mvarPort.IsOpen Then
                    Dim ss2 As String = ""
                    Dim sss As String = ""
                    Dim err As Integer
                    ' sRoom is padded to at least five characters, so "101" becomes "101  ".
                    For err = sRoom.Length To 4
                        sRoom = sRoom & " "
                    Next
                    If sRoom.Length < 5 Then
                        sRoom = sRoom & " "
                    End If
                    ' The loop bound is taken once from the starting digit count. A one-digit
                    ' class of service gives two passes, a two-digit one gives one pass, and three
                    ' or more digits give none.
                    For err = nNewCos.ToString.Length To 2
                        nNewCos = nNewCos & " "
                    Next

                    ss2 = ""
                    If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                        ' The class of service is sent as its decimal digits. For example, room
                        ' "101" and 5 give "FOSCOS 101   5".
                        ss2 = "FOSCOS " & sRoom & " " & nNewCos
                        ' Only the carriage return terminates the frame. No fixed width is
                        ' enforced on the class of service after the room.
                        ss2 = ss2 & vbCr
                        If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                            If mvarPort.IsOpen Then
                                ' Returns True after the write. No answer from the other end is
                                ' awaited.
                                mvarPort.Write(ss2)
                                Return True
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' A failure during padding or writing shows the exception text, and the result is
            ' False.
            System.Windows.Forms.MessageBox.Show(ex.ToString, "Error Message Lamp On", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function
    '#################################################################
    '##################################################################
    '##################################################################
    Function MessageLampOn(ByRef sRoom As String, ByVal sRoomCallBack As String) As Boolean
        Try
            If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                If mvarPort.IsOpen Then
                    Dim ss2 As String = ""
                    Dim sss As String = ""
                    Dim err As Integer
                    ' The room that owns the lamp is padded first. Because it is ByRef, the
                    ' caller's variable changes.
                    For err = sRoom.Length To 4
                        sRoom = sRoom & " "
                    Next
                    If sRoom.Length < 5 Then
                        sRoom = sRoom & " "
                    End If
                    ' The callback room gets the same five-character space padding. It is ByVal,
                    ' so the caller's value stays as it was.
                    For err = sRoomCallBack.Length To 4
                        sRoomCallBack = sRoomCallBack & " "
                    Next

                    If sRoomCallBack.Length < 5 Then
                        sRoomCallBack = sRoomCallBack & " "
                    End If

                    ss2 = ""
                    ' With both rooms padded, the frame has a fixed layout for short rooms: a
                    ' five-character room, a space, then a five-character callback room.
                    If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                        ' For example, rooms "101" and "102" give "FOSMWL ON 101   102  ".
                        ss2 = "FOSMWL ON " & sRoom & " " & sRoomCallBack
                        ss2 = ss2 & vbCr
                        If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                            If mvarPort.IsOpen Then
                                ' The frame is written once, and True is returned without reading
                                ' an acknowledgement.
                                mvarPort.Write(ss2)
                                Return True
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception, including one from Write, shows a dialog and leads to False.
            System.Windows.Forms.MessageBox.Show(ex.ToString, "Error Message Lamp On", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Function
    '#################################################################
    '###################################################################
    Function MessageLampOff(ByRef sRoom As String, ByVal sRoomCallBack As String) As Boolean
        Try
            If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                If mvarPort.IsOpen Then
                    Dim ss2 As String = ""
                    Dim sss As String = ""
                    Dim err As Integer
                    ' Padding matches MessageLampOn, so an on frame and an off frame for the same
                    ' rooms differ only in ON versus OFF.
                    For err = sRoom.Length To 4
                        sRoom = sRoom & " "
                    Next
                    If sRoom.Length < 5 Then
                        sRoom = sRoom & " "
                    End If
                    ' The callback room is padded even though the lamp is being switched off, so
                    ' the two frames keep the same field layout.
                    For err = sRoomCallBack.Length To 4
                        sRoomCallBack = sRoomCallBack & " "
                    Next

                    If sRoomCallBack.Length < 5 Then
                        sRoomCallBack = sRoomCallBack & " "
                    End If

                    ss2 = ""
                    ' The frame is built only after the option check passes.
                    If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                        ' For example, rooms "101" and "102" give "FOSMWL OFF 101   102  ".
                        ss2 = "FOSMWL OFF " & sRoom & " " & sRoomCallBack
                        ss2 = ss2 & vbCr
                        If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                            If mvarPort.IsOpen Then
                                ' True is returned right after the write, with nothing read back.
                                mvarPort.Write(ss2)
                                Return True
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' A failure shows the exception text under the wake-up-free lamp-off title, and the
            ' result is False.
            System.Windows.Forms.MessageBox.Show(ex.ToString, "Error Message Lamp Off", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Function
    '#################################################################
    '##################################################################
    Function SetWakeUpCall(ByRef sRoom As String, ByVal dTime As Date) As Boolean
        ' MWTime and MWTimeMin are Strings, so assigning Hour and Minute stores their decimal
        ' text, which the length checks then pad.
        Dim MWTime, MWTimeMin, sss As String
        Dim err As Integer
        Try
            If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                If mvarPort.IsOpen Then

                    Dim ss2 As String = ""
                    Dim ss3 As String = ""
                    ' The room is padded exactly as in the other gated commands before the frame
                    ' is built.
                    For err = sRoom.Length To 4
                        sRoom = sRoom & " "
                    Next
                    If sRoom.Length < 5 Then
                        sRoom = sRoom & " "
                    End If
                    If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                        ss2 = ""
                        If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                            MWTime = ""
                            MWTimeMin = ""
                            ' Only the hour and minute of dTime are used. The date part and the
                            ' seconds are ignored, and the seconds field is sent as "00".
                            MWTime = dTime.Hour
                            ' Zero-padding keeps each field at two digits. For example, 7:05
                            ' becomes "07:05:00".
                            If MWTime.Length = 1 Then MWTime = "0" & MWTime


                            MWTimeMin = dTime.Minute
                            ' Minutes 0 to 9 gain a leading zero. For example, 30 stays "30" and 5
                            ' becomes "05".
                            If MWTimeMin.Length = 1 Then MWTimeMin = "0" & MWTimeMin

                            sss = ""
                            ' Hour values run from 0 to 23, so the result is a 24-hour "HH:MM:00"
                            ' string. For example, 19:30 gives "19:30:00".
                            sss = MWTime & ":" & MWTimeMin & ":00"

                            ' For example, room "101" at 7:05 gives "FOSWT SET 101   07:05:00 0".
                            ss2 = "FOSWT SET " & sRoom & " " & sss & " " & "0"
                            ' The frame ends with " 0" and then the carriage return.
                            ss2 = ss2 & vbCr
                            If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                                If mvarPort.IsOpen Then
                                    ' Returns True once written. Setting a time that has already
                                    ' passed today is not checked here.
                                    mvarPort.Write(ss2)
                                    Return True
                                End If
                            End If   '### mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A=="
                        End If  '### mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A=="
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors show their text under the wake-up title, and the result is False.
            System.Windows.Forms.MessageBox.Show(ex.ToString, "Error WakeUp Call", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function
    '#################################################################
    '#################################################################
    Function ClearWakeUpCall(ByRef sRoom As String) As Boolean
        Try
            If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                If mvarPort.IsOpen Then
                    Dim ss2 As String = ""
                    Dim err As Integer
                    ' The room is padded to five characters before it is joined straight onto
                    ' CLEAR.
                    For err = sRoom.Length To 4
                        sRoom = sRoom & " "
                    Next
                    If sRoom.Length < 5 Then
                        sRoom = sRoom & " "
                    End If
                    If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                        ss2 = ""
                        If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then

                            ' The room follows CLEAR directly. For example, "101" gives "FOSWT
                            ' CLEAR101  ".
                            ss2 = "FOSWT CLEAR" & sRoom
                            ' No time is sent, so the frame carries only the room.
                            ss2 = ss2 & vbCr
                            If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                                If mvarPort.IsOpen Then
                                    ' Returns True after the write, with no acknowledgement read.
                                    mvarPort.Write(ss2)
                                    Return True
                                End If
                            End If

                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' A failure shows a dialog, and the method returns False.
            System.Windows.Forms.MessageBox.Show(ex.ToString, "Error Clear WakeUp Call", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Function
    '#################################################################

    '#################################################################
    Function PABX_GetSystemDate() As Boolean
        Try
            ' Only an open port is required here. The SetOutput value is not checked.
            If mvarPort.IsOpen Then


                Dim s1, s2, Status, sr As String
                s1 = ""
                s2 = ""
                Status = ""
                sr = " "
                ' The request is just the command word and a carriage return. It carries no
                ' parameters.
                s1 = "FOSGSDT"
                s1 = s1 & vbCr


                ' No reply is read here, so whatever the other end sends back stays in the port's
                ' input buffer.
                mvarPort.Write(s1)
                ' Only the date request is sent. The test frames for fixed rooms below are not reached.
                Return True

                s1 = "FOSCHKIN " & "1222" & "  " & 1 & "   " & "Mr Test Guest"
                s1 = s1 & vbCr

                mvarPort.Write(s1)

                s1 = "FOSCHKOUT " & "1222" & "  " & 7
                s1 = s1 & vbCr
                mvarPort.Write(s1)
                s1 = "FOSWT SET " & "1222" & "  " & "11:03:00" & " 0"
                s1 = s1 & vbCr
                mvarPort.Write(s1)
                s1 = "FOSMWL ON " & "1183" & "  " & "1182" & " "
                s1 = s1 & vbCr
                mvarPort.Write(s1)
                s1 = "FOSCOS " & "1222" & "  " & 7
                s1 = s1 & vbCr
                mvarPort.Write(s1)
                s1 = s1 & Chr(3)
                Return True

            End If
        Catch ex As Exception
            ' An exception from Write shows its text, and the result is False.
            System.Windows.Forms.MessageBox.Show(ex.ToString, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' This method does not check the SetOutput value. It writes whenever the port is open.
    ''' </summary>
    Function CheckOut(ByRef sRoom As String) As Boolean

        Try

            ' If the port is closed, nothing is written and the result is False without a message.
            If mvarPort.IsOpen Then


                Dim s1 As String = ""
                Dim sr As Integer
                ' sRoom gets trailing spaces up to five characters. Because it is ByRef, the
                ' caller sees the padded value.
                For sr = sRoom.Length To 4
                    sRoom = sRoom & " "
                Next
                If sRoom.Length < 5 Then
                    sRoom = " " & sRoom
                End If
                ' For example, room "101" gives "FOSCHKOUT 101   7".
                s1 = "FOSCHKOUT " & sRoom & " " & 7
                ' Seven is fixed in the frame and follows the padded room after a single space.
                s1 = s1 & vbCr
                mvarPort.Write(s1)
                ' True means the frame was written. It does not confirm that the check-out was
                ' accepted.
                Return True
            End If
        Catch ex As Exception
            ' Errors show their full text, and the result is False.
            System.Windows.Forms.MessageBox.Show(ex.ToString, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' This method uses a different framing from the other commands: STX, then "H" with the payload
    ''' and its checksum, then ETX. WriteLine also appends the port's NewLine. sOldRoom is ByRef and
    ''' may come back with leading spaces.
    ''' </summary>
    Function ChangeRoom(ByRef sOldRoom As String, ByVal sNewRoom As String) As Boolean
        Try

            If mvarPort.IsOpen Then
                Dim s1, s2, s3 As String
                Dim s5 As String = ""
                ' Leading spaces are added up to five characters, so "123" becomes "  123".
                If sOldRoom.Length < 5 Then
                    ' Rooms longer than five characters pass through whole, so the payload length
                    ' grows with them.
                    sOldRoom = sOldRoom.PadLeft(5)
                End If
                ' sNewRoom is ByVal, so its padding stays local. Only the old room's padding
                ' reaches the caller.
                If sNewRoom.Length < 5 Then
                    sNewRoom = sNewRoom.PadLeft(5)
                End If
                ' For a move from 101 to 102, s1 becomes "H  101  102".
                s1 = "H" & sOldRoom & sNewRoom
                ' The checksum is computed over the whole payload, including the leading "H", and
                ' appended directly with no separator.
                s2 = NHCalculateCRC.Calulation_CRC(s1)
                s3 = s1 & s2
                ' The message and its checksum are built before this check, but they are written
                ' only when the option matches.
                If mvarIsOwner = "H5ZacPxkC1Vs+4vlYyeY8A==" Then
                    ' Chr(2) is STX and Chr(3) is ETX. They wrap the payload and checksum, while
                    ' the text commands use only a carriage return.
                    s5 = Chr(2) & s3 & Chr(3)
                    mvarPort.WriteLine(s5)
                    ' These calls run only after the frame is written. They receive the padded
                    ' room strings, and their results are not checked.
                    VoiceMailOff(sOldRoom)
                    VoiceMailOn(sNewRoom)
                    ' True is returned even if the follow-up calls report False.
                    Return True
                End If
            End If

        Catch ex As Exception
            ' A failure in padding, the checksum or the write shows a dialog, and the result is
            ' False.
            System.Windows.Forms.MessageBox.Show(ex.ToString, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Function
    Function VoiceMailOn(ByRef sRoom As String) As Boolean

    End Function
    Function VoiceMailOff(ByRef sRoom As String) As Boolean

    End Function
End Class
