Imports System.Threading
Imports BCommunication
Imports Devices

''' <summary>PABX and key-card jobs against the stand-in device on a serial line; the code opens it as "COM" and PortNumber.</summary>
Public Class BCommunicationTests
    ''' <summary>
    ''' The same number names the device's line ("COM71") and is passed to OpenPort, so both ends
    ''' meet.
    ''' </summary>
    Private Const PortNumber As Integer = 71

    <Fact>
    Public Sub Panasonic_CheckOut_ChecksTheRoomOut()
        Using dev As New SerialDevice("COM" & PortNumber)
            ' The room is marked checked in first, so the check-out has a change to show.
            dev.GetRoom("1201").CheckedIn = True
            Dim pbx As New PRIRELOR_Panasonic
            pbx.OpenPort(PortNumber, 9600)
            ' Room is kept in a variable because the commands take it ByRef and may pad it, as a
            ' later test shows.
            Dim room As String = "1201"
            Assert.True(pbx.CheckOut(room))
            pbx.ClosePort()
            Assert.True(dev.WaitFor(1))
            ' The check-out frame has the room, two spaces, then 7.
            Assert.Equal("FOSCHKOUT 1201  7", dev.Received(0))
            Assert.False(dev.Rooms("1201").CheckedIn)
        End Using
    End Sub

    <Fact>
    Public Sub Panasonic_GetSystemDate_SendsOnlyTheDateRequest()
        Using dev As New SerialDevice("COM" & PortNumber)
            Dim pbx As New PRIRELOR_Panasonic
            pbx.OpenPort(PortNumber, 9600)
            Assert.True(pbx.PABX_GetSystemDate())
            pbx.ClosePort()
            Assert.True(dev.WaitFor(1))
            ' The pause gives any further frame time to arrive, so the exact-array check proves
            ' that only the date request went out.
            Thread.Sleep(200)
            Assert.Equal(New String() {"FOSGSDT"}, dev.Received.ToArray())
            Assert.Empty(dev.Rooms)
        End Using
    End Sub

    ''' <summary>Every other command waits for SetOutput's owner token, which no caller here has: the device hears nothing from them.</summary>
    <Fact>
    Public Sub PabxAndKeyCommands_WithoutOwnerToken_SendNothing()
        Using dev As New SerialDevice("COM" & PortNumber)
            Dim alc As New PRIRELOR_AlactelOmniPCX
            alc.OpenPort(PortNumber, 9600)
            ' The port is shown to be open, so the False results below are not caused by a closed
            ' line.
            Assert.True(alc.Port.IsOpen)
            Assert.False(alc.CheckIn("1201", " ", "Nguyen Van A"))
            Assert.False(alc.ChangeRoom("1201", "1202"))
            Assert.False(alc.VoiceMailOn("1202"))
            Assert.False(alc.CheckOut("1202"))
            Assert.False(alc.CreateKey("1202", "12", Today, "12", Today.AddDays(2), 1, "admin"))
            ' CheckOutKey and ReadCard return nothing that is checked here; only the device's
            ' silence at the end tests them.
            alc.CheckOutKey("1202")
            alc.ReadCard(1)
            alc.ClosePort()
            Dim pbx As New PRIRELOR_Panasonic
            pbx.OpenPort(PortNumber, 9600)
            Assert.False(pbx.CheckIn("1201", "Nguyen Van A"))
            Assert.False(pbx.ChangeGuestName("1201", "Tran Thi B"))
            Assert.False(pbx.ChangeCoS("1201", 3))
            Assert.False(pbx.ChangeRoom("1201", "1202"))
            Assert.False(pbx.MessageLampOn("1201", "1202"))
            Assert.False(pbx.SetWakeUpCall("1201", #6:30:00 AM#))
            Assert.False(pbx.ClearWakeUpCall("1201"))
            Dim room As String = "1201"
            ' On the Panasonic, check-out is the one command in this test that does not need the
            ' token, which is why it alone is heard.
            Assert.True(pbx.CheckOut(room))
            pbx.ClosePort()
            Assert.True(dev.WaitFor(1))
            Thread.Sleep(200)
            Assert.Equal(New String() {"FOSCHKOUT 1201  7"}, dev.Received.ToArray())
            Assert.Empty(dev.Cards)
        End Using
    End Sub

    ''' <summary>The switch reads the room as five characters; the padded room comes back through ByRef before the owner token is checked.</summary>
    <Fact>
    Public Sub PabxRecords_ThreeCharacterRoom_IsPaddedToFiveCharacters()
        Using dev As New SerialDevice("COM" & PortNumber)
            Dim alc As New PRIRELOR_AlactelOmniPCX
            alc.OpenPort(PortNumber, 9600)
            ' Both ByRef variables start as the three-character room "123".
            Dim room As String = "123", oldRoom As String = "123"
            alc.CheckOut(room)
            alc.ChangeRoom(oldRoom, "124")
            alc.ClosePort()
            ' Two leading spaces make "123" five characters long, even though the command itself
            ' sent nothing.
            Assert.Equal("  123", room)
            Assert.Equal("  123", oldRoom)
            Dim pbx As New PRIRELOR_Panasonic
            pbx.OpenPort(PortNumber, 9600)
            Dim pbxOldRoom As String = "123"
            ' The Panasonic pads the old room the same way before its own token check.
            pbx.ChangeRoom(pbxOldRoom, "124")
            pbx.ClosePort()
            Assert.Equal("  123", pbxOldRoom)
        End Using
    End Sub

    <Fact>
    Public Sub CalculateCRC_GivesXorOfTheFrameAsHex()
        ' The CRC XORs the character codes and writes the result in hex without a leading zero:
        ' for "AB", 0x41 xor 0x42 = 0x03, giving "3"; for "D 1201", 0x44^0x20^0x31^0x32^0x30^0x31
        ' = 0x66.
        Assert.Equal("66", NHCalculateCRC.Calulation_CRC("D 1201"))
        Assert.Equal("4B", NHCalculateCRC.Calulation_CRC("H 1201 1202"))
        Assert.Equal("3", NHCalculateCRC.Calulation_CRC("AB"))
        ' CharToBinary writes a character's code as eight binary digits, and BinaryToLong turns
        ' those digits back into 65.
        Assert.Equal("01000001", NHCalculateCRC.CharToBinary("A"))
        Assert.Equal(65L, NHCalculateCRC.BinaryToLong("01000001"))
    End Sub
End Class
