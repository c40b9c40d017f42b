' A Windows Forms dialog for sending messages to machines on the local network. On load it reads
' the WinNT directory provider and adds each domain as a tree node, with that domain's computers
' as child nodes. Selecting a node copies its name into the computer box and looks it up in DNS to
' fill the address box, which the ping button then uses. The send buttons run "net send", either
' to the named computer or to ALL.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.DirectoryServices
Public Class BLLANMessage
    Public Sub New(ByVal sLanguage As String)
        MyBase.New()
        'lay thong tin cua local language, = local language, general la Gb
        ' vi du nhu tieng viet thi  "vi-VN", con mac dinh cua My la "en-US"
        sPreferredUICulture = sLanguage
        ' Try/catch, code robustly to handle invalid language argument.
        Try
            ' An unknown culture name makes CultureInfo throw, so the catch falls back to the
            ' invariant culture (empty name) instead of failing construction, and
            ' InitializeComponent still runs under a valid UI culture.
            Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(sPreferredUICulture)
        Catch
            'gan thong tin, lay cai mac dinh
            Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("", False)
        End Try

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Holds the culture name passed to the language constructor.
    ''' </summary>
    Private sPreferredUICulture As String
    Private Sub BLLANMessage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim myEntry As DirectoryServices.DirectoryEntry
        Dim myDE As New DirectoryServices.DirectoryEntry
        Dim DomainNode, nd As TreeNode
        Dim myDEComp, myDEChild As DirectoryServices.DirectoryEntry
        Dim NewNode As TreeNode
        Try
            myDE.Path = "WinNT:"
            For Each myEntry In myDE.Children
                nd = New TreeNode(myEntry.Name)
                Select Case myEntry.SchemaClassName
                    Case ("Domain")

                        DomainNode = New TreeNode(myEntry.Name)
                        Me.TreeView1.Nodes.AddRange(New TreeNode() {DomainNode})

                        myDEComp = New DirectoryServices.DirectoryEntry()
                        myDEComp.Path = "WinNT://" + myEntry.Name

                        For Each myDEChild In myDEComp.Children()
                            NewNode = New TreeNode(myDEChild.Name)
                            Select Case myDEChild.SchemaClassName
                                Case ("Computer")
                                    DomainNode.Nodes.Add(NewNode)
                            End Select
                            ' Each child entry is disposed once its name has been copied into a
                            ' node.
                            myDEChild.Dispose()
                        Next
                        myDEComp.Dispose()

                End Select
            Next
        Catch exc As Exception
            ' Any failure stops the walk, but nodes added before it stay in the tree.
            MsgBox("Error While Reading Directories")
        Finally
            If Not myDEComp Is Nothing Then myDEComp.Dispose()
            myDE = Nothing
        End Try
    End Sub

    Private Sub CmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSend.Click
        ' Both boxes must be filled in, and the computer name may not contain a space, tab, double
        ' quote or slash, because it is joined into the command line unquoted. If any check fails,
        ' the click does nothing.
        If txtcomputer.Text <> "" And txtmessage.Text <> "" And txtcomputer.Text.IndexOfAny(New Char() {" "c, ControlChars.Tab, """"c, "/"c}) < 0 Then
            Shell("net send " & txtcomputer.Text & " " & txtmessage.Text)
            txtmessage.Text = ""
            txtmessage.Focus()
        End If
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        txtcomputer.Text = Me.TreeView1.SelectedNode.Text
        Dim b As Boolean
        ' The success flag is not checked; if the lookup fails the function returns Nothing, so
        ' the address box ends up empty.
        Me.TextBox1.Text = GetIPAddress(txtcomputer.Text, b)
    End Sub
    Function GetIPAddress(ByVal CompName As String, ByRef bSuccess As Boolean) As String
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Try

            ' Only the first address in the host entry is shown: a name that resolves to two
            ' addresses displays the first one.
            Dim HE As System.Net.IPHostEntry = System.Net.Dns.GetHostByName(CompName)
            Dim IP As System.Net.IPAddress = New System.Net.IPAddress(HE.AddressList(0).Address)
            Dim sAddress As String = IP.ToString
            HE = Nothing

            GetIPAddress = sAddress
            bSuccess = True
            Me.Cursor = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            bSuccess = False
            Me.Cursor = System.Windows.Forms.Cursors.Default

        Finally
            ' Resetting the cursor here restores it whether the lookup succeeds or throws.
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Function


    Private Sub CmdPing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPing.Click
        Dim sTarget As String = TextBox1.Text
        ' The target is rejected if it contains whitespace or a quote, or if it starts with "-",
        ' so it cannot be read as a ping option.
        If sTarget.IndexOfAny(New Char() {" "c, ControlChars.Tab, """"c}) < 0 And Not sTarget.StartsWith("-") Then
            Shell("PING " & sTarget)
        End If
    End Sub

    Private Sub CmdSendAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSendAll.Click
        Shell("net send ALL " & txtmessage.Text)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Setting DialogResult closes the form when it is shown modally.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdXoa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdXoa.Click
        Me.txtmessage.Text = ""
    End Sub
End Class
