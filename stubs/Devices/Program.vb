' Runs the device stand-in on its own: `mono Devices.exe COM7` makes ./COM7 a link to a new serial
' line (what the program opens for port number 7) and prints each frame and what the device keeps.
Module Program
    Sub Main(ByVal args As String())
        Using dev As New SerialDevice(If(args.Length > 0, args(0), "COM1"))
            Console.WriteLine("Serial line " & dev.PortName & If(dev.LinkName Is Nothing, "", " (" & dev.LinkName & ")") & "; Enter stops.")
            Dim shown As Integer = 0
            Do Until Console.KeyAvailable AndAlso Console.ReadKey(True).Key = ConsoleKey.Enter
                If dev.WaitFor(shown + 1, 200) Then
                    SyncLock dev
                        For Each f As String In dev.Received.GetRange(shown, dev.Received.Count - shown)
                            Console.WriteLine("<- " & System.Text.RegularExpressions.Regex.Replace(f, "[^\x20-\x7E]", Function(m) "<" & Hex(AscW(m.Value(0))) & ">"))
                        Next
                        shown = dev.Received.Count
                        For Each r In dev.Rooms
                            Console.WriteLine("   room " & r.Key & ": in=" & r.Value.CheckedIn & " guest=" & r.Value.GuestName & " cos=" & r.Value.ClassOfService & " lamp=" & r.Value.MessageLamp & " wake=" & r.Value.WakeUp)
                        Next
                        For Each k In dev.Cards
                            Console.WriteLine("   card room " & k.Room & " " & k.Arrival & "-" & k.Departure & " by " & k.User)
                        Next
                    End SyncLock
                End If
            Loop
        End Using
    End Sub
End Module
