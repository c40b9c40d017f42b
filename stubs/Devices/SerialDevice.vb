' Stand-in for the devices on the hotel's serial line: an Alcatel OmniPCX or Panasonic PABX and the
' key-card encoder (BCommunication). It is not the equipment: it reads what the program writes
' on a pseudo-terminal, answers ACK (or NAK for a frame it cannot take) and keeps what it was told.
Imports System.Text.RegularExpressions
Imports System.Threading

Public Class SerialDevice
    Implements IDisposable

    Public Class Room
        Public CheckedIn As Boolean
        Public GuestName As String = ""
        Public ClassOfService As String = ""
        Public MessageLamp As Boolean
        Public WakeUp As String = ""
    End Class

    Public Class KeyCard
        Public Room As String, Arrival As String, Departure As String, User As String
    End Class

    Private Const STX As Char = ChrW(2), ETX As Char = ChrW(3), ENQ As Char = ChrW(5), ACK As Char = ChrW(6), NAK As Char = ChrW(&H15), SEP As Char = ChrW(&HB3)
    Private Shared ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)

    ''' <summary>Rooms by number, as the PABX was told.</summary>
    Public ReadOnly Rooms As New Dictionary(Of String, Room)
    ''' <summary>Key cards the encoder holds as made (a check-out key frame removes a room's cards).</summary>
    Public ReadOnly Cards As New List(Of KeyCard)
    ''' <summary>Each frame as received (control characters kept), in order.</summary>
    Public ReadOnly Received As New List(Of String)
    ''' <summary>The serial line the program opens: /dev/pts/N, and LinkName pointing at it when one was given.</summary>
    Public ReadOnly PortName As String
    Public ReadOnly LinkName As String

    Private mMaster, mSlave As Integer
    Private mBuffer As String = ""
    Private mStop As Boolean
    Private mReader As Thread

    ''' <summary>LinkName (e.g. "COM7", relative to the current directory) is made a link to the line, for code that opens "COM" and a number.</summary>
    Public Sub New(Optional ByVal LinkName As String = Nothing)
        mMaster = Pty.Open(PortName, mSlave)
        If LinkName IsNot Nothing Then
            Me.LinkName = IO.Path.GetFullPath(LinkName)
            Pty.unlink(Me.LinkName)
            If Pty.symlink(PortName, Me.LinkName) <> 0 Then Throw New IO.IOException("Cannot link " & Me.LinkName)
        End If
        mReader = New Thread(AddressOf ReadLoop) With {.IsBackground = True}
        mReader.Start()
    End Sub

    ''' <summary>Waits until Count frames have been received; False after TimeoutMs.</summary>
    Public Function WaitFor(ByVal Count As Integer, Optional ByVal TimeoutMs As Integer = 3000) As Boolean
        Dim until As Date = Now.AddMilliseconds(TimeoutMs)
        Do
            SyncLock Me
                If Received.Count >= Count Then Return True
            End SyncLock
            Thread.Sleep(20)
        Loop While Now < until
        Return False
    End Function

    Public Function GetRoom(ByVal Number As String) As Room
        Number = Number.Trim
        If Not Rooms.ContainsKey(Number) Then Rooms(Number) = New Room
        Return Rooms(Number)
    End Function

    Private Sub ReadLoop()
        Dim buf(255) As Byte
        Do Until mStop
            Dim n As Integer = Pty.Read(mMaster, buf, New IntPtr(buf.Length)).ToInt32
            If mStop Then Exit Do
            If n <= 0 Then Thread.Sleep(20) : Continue Do
            SyncLock Me
                mBuffer &= Latin1.GetString(buf, 0, n)
                TakeFrames()
            End SyncLock
        Loop
    End Sub

    Private Sub Answer(ByVal Text As String)
        Dim b As Byte() = Latin1.GetBytes(Text)
        Pty.Write(mMaster, b, New IntPtr(b.Length))
    End Sub

    Private Shared Function XorOf(ByVal s As String) As Integer
        Dim x As Integer = 0
        For Each c As Char In s
            x = x Xor (AscW(c) And &HFF)
        Next
        Return x
    End Function

    ''' <summary>Takes every whole frame from the buffer: ENQ; STX..ETX (PABX record + hex checksum); STX ·field·…ETX + checksum byte (encoder); text lines ending in CR (Panasonic).</summary>
    Private Sub TakeFrames()
        Do
            mBuffer = mBuffer.TrimStart(ChrW(10), ChrW(13), ChrW(0))
            If mBuffer = "" Then Exit Sub
            If mBuffer(0) = ENQ Then
                Received.Add(ENQ)
                mBuffer = mBuffer.Substring(1)
                Answer(ACK)
            ElseIf mBuffer(0) = STX Then
                Dim e As Integer = mBuffer.IndexOf(ETX)
                If e < 0 Then Exit Sub
                If mBuffer.Length > 1 AndAlso mBuffer(1) = SEP Then
                    If mBuffer.Length < e + 2 Then Exit Sub
                    Dim data As String = mBuffer.Substring(1, e)
                    Received.Add(mBuffer.Substring(0, e + 2))
                    Answer(If(XorOf(data) = AscW(mBuffer(e + 1)) AndAlso EncoderFrame(data.TrimEnd(ETX).Split(SEP)), ACK, NAK))
                    mBuffer = mBuffer.Substring(e + 2)
                Else
                    Dim body As String = mBuffer.Substring(1, e - 1)
                    Received.Add(mBuffer.Substring(0, e + 1))
                    mBuffer = mBuffer.Substring(e + 1)
                    Answer(If(PabxRecord(body), ACK, NAK))
                End If
            Else
                ' A Panasonic command ends in CR; one sent without it ends where the next command starts.
                Dim e As Integer = mBuffer.IndexOf(ChrW(13))
                Dim nextCmd As Integer = mBuffer.IndexOf("FOS", 1, StringComparison.Ordinal)
                If nextCmd > 0 AndAlso (e < 0 OrElse nextCmd < e) Then e = nextCmd
                If e < 0 Then Exit Sub
                Dim line As String = mBuffer.Substring(0, e)
                Received.Add(line)
                mBuffer = mBuffer.Substring(e)
                If Not PanasonicCommand(line) Then Answer(NAK)
            End If
        Loop
    End Sub

    ''' <summary>Alcatel record with its hex checksum (one or two digits) at the end: A check-in, D check-out, H room change, F message lamp.</summary>
    Private Function PabxRecord(ByVal Body As String) As Boolean
        Dim rec As String = Nothing
        For Each n As Integer In {2, 1}
            If Body.Length > n AndAlso Hex(XorOf(Body.Substring(0, Body.Length - n))) = Body.Substring(Body.Length - n) Then rec = Body.Substring(0, Body.Length - n) : Exit For
        Next
        If rec Is Nothing OrElse rec.Length < 6 Then Return False
        Dim r As Room = GetRoom(Mid(rec, 2, 5))
        Select Case rec(0)
            Case "A"c
                r.CheckedIn = True
                r.GuestName = Mid(rec, 8, 20).Trim
            Case "D"c
                r.CheckedIn = False
            Case "H"c
                Dim newRoom As String = Mid(rec, 7, 5).Trim
                Rooms.Remove(Mid(rec, 2, 5).Trim)
                Rooms(newRoom) = r
            Case "F"c
                r.MessageLamp = (Mid(rec, 8, 1) = "1")
            Case Else
                Return False
        End Select
        Return True
    End Function

    ''' <summary>Encoder request fields (the first is empty): CN1 make a card, CO check-out key, LT read a card.</summary>
    Private Function EncoderFrame(ByVal f As String()) As Boolean
        If f.Length < 4 Then Return False
        Select Case f(1)
            Case "CN1"
                If f.Length < 13 Then Return False
                Cards.Add(New KeyCard With {.Room = f(4), .Arrival = f(10), .Departure = f(11), .User = f(12)})
            Case "CO"
                Cards.RemoveAll(Function(k) k.Room = f(3))
            Case "LT"
            Case Else
                Return False
        End Select
        Return True
    End Function

    Private Function PanasonicCommand(ByVal Line As String) As Boolean
        Dim m As Match
        m = Regex.Match(Line, "^FOSCHKIN (\S+) +\d +(.*)$")
        If m.Success Then GetRoom(m.Groups(1).Value).CheckedIn = True : GetRoom(m.Groups(1).Value).GuestName = m.Groups(2).Value.Trim : Return Accept()
        m = Regex.Match(Line, "^FOSCHKOUT (\S+) +\d+$")
        If m.Success Then GetRoom(m.Groups(1).Value).CheckedIn = False : Return Accept()
        m = Regex.Match(Line, "^FOSGN SET +(\S+) (.*)$")
        If m.Success Then GetRoom(m.Groups(1).Value).GuestName = m.Groups(2).Value.Trim : Return Accept()
        m = Regex.Match(Line, "^FOSCOS (\S+) +(\S+) *$")
        If m.Success Then GetRoom(m.Groups(1).Value).ClassOfService = m.Groups(2).Value : Return Accept()
        m = Regex.Match(Line, "^FOSMWL (ON|OFF) (\S+) +\S* *$")
        If m.Success Then GetRoom(m.Groups(2).Value).MessageLamp = (m.Groups(1).Value = "ON") : Return Accept()
        m = Regex.Match(Line, "^FOSWT SET (\S+) +(\d\d:\d\d):\d\d \d$")
        If m.Success Then GetRoom(m.Groups(1).Value).WakeUp = m.Groups(2).Value : Return Accept()
        m = Regex.Match(Line, "^FOSWT CLEAR *(\S+) *$")
        If m.Success Then GetRoom(m.Groups(1).Value).WakeUp = "" : Return Accept()
        If Line = "FOSGSDT" Then Answer("FOSGSDT " & Now.ToString("yyyy/MM/dd HH:mm:ss") & vbCr) : Return True
        Return False
    End Function

    Private Function Accept() As Boolean
        Answer(ACK)
        Return True
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If mStop Then Exit Sub
        mStop = True
        ' Wakes the reader, then closes the line.
        Pty.Write(mSlave, New Byte() {0}, New IntPtr(1))
        mReader.Join(1000)
        If LinkName IsNot Nothing Then Pty.unlink(LinkName)
        Pty.Close(mSlave)
        Pty.Close(mMaster)
    End Sub
End Class
