Imports RalmeTix

''' <summary>The LAN messenger against the stand-ins of the Windows directory of computers and of `net send` (stubs/DirectoryServices, stubs/NetSend).</summary>
Public Class RalmeTixTests
    <Fact>
    Public Sub LanMessenger_ListsComputersAndSendsMessage()
        ' GetTempFileName creates the file empty, which is what the polling loop below waits on;
        ' its path is passed on through NETSEND_INBOX.
        Dim inbox As String = IO.Path.GetTempFileName()
        Environment.SetEnvironmentVariable("NETSEND_INBOX", inbox)
        ' Puts stubs/NetSend, found five levels above the test output folder, at the front of PATH
        ' with a ":" separator, so commands looked up on PATH are found there first.
        Environment.SetEnvironmentVariable("PATH", IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/NetSend")) & ":" & Environment.GetEnvironmentVariable("PATH"))
        Using frm As New BLLANMessage("vi-VN")
            frm.Show()
            Dim tree As TreeView = CType(frm.Controls("TreeView1"), TreeView)
            Assert.Equal("WORKGROUP", tree.Nodes(0).Text)
            ' First throws if this machine is not listed under the workgroup node.
            Dim computer As TreeNode = tree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = Environment.MachineName)
            tree.SelectedNode = computer
            Assert.Equal(Environment.MachineName, frm.Controls("txtcomputer").Text)
            ' Selecting the node must fill in the computer name and a parseable IP address.
            Assert.True(Net.IPAddress.TryParse(frm.Controls("TextBox1").Text, Nothing))
            frm.Controls("txtmessage").Text = "Phòng 101 cần dọn"
            CType(frm.Controls("CmdSend"), Button).PerformClick()
            Assert.Equal("", frm.Controls("txtmessage").Text)
        End Using
        Dim sent As String = ""
        ' Polls up to 50 times at 100 ms (about 5 s) because the inbox may still be empty when the
        ' form closes.
        For i As Integer = 1 To 50
            sent = IO.File.ReadAllText(inbox)
            If sent <> "" Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' Only the end of the line is checked: tab, machine name, tab, message, line feed;
        ' whatever precedes the first tab is not checked.
        Assert.EndsWith(vbTab & Environment.MachineName & vbTab & "Phòng 101 cần dọn" & vbLf, sent)
    End Sub

    <Fact>
    Public Sub GetComputerName_GivesThisMachine()
        Dim name As String = ""
        Assert.True(New BLSystem().GetComputerName(name))
        Assert.Equal(Environment.MachineName, name)
    End Sub
End Class
