' Stand-in for the Windows directory of computers (ADSI "WinNT:" provider of System.DirectoryServices),
' which no machine here has. "WinNT:" holds one domain, the workgroup named by the WORKGROUP variable
' (default WORKGROUP); "WinNT://<domain>" holds the computers of this network that this machine knows:
' itself and the names in its hosts file. Only the members RalmeTix calls.
Namespace System.DirectoryServices
    Public Class DirectoryEntry
        Implements IDisposable
        Private mvarPath As String = ""
        Private mvarName As String = ""
        Private mvarSchemaClassName As String = ""

        Public Sub New()
        End Sub

        Private Sub New(ByVal Path As String, ByVal Name As String, ByVal SchemaClassName As String)
            mvarPath = Path
            mvarName = Name
            mvarSchemaClassName = SchemaClassName
        End Sub

        Public Property Path() As String
            Get
                Return mvarPath
            End Get
            Set(ByVal Value As String)
                mvarPath = Value
            End Set
        End Property

        Public ReadOnly Property Name() As String
            Get
                Return mvarName
            End Get
        End Property

        Public ReadOnly Property SchemaClassName() As String
            Get
                Return mvarSchemaClassName
            End Get
        End Property

        Private Shared ReadOnly Property Workgroup() As String
            Get
                Dim s As String = Environment.GetEnvironmentVariable("WORKGROUP")
                Return If(String.IsNullOrEmpty(s), "WORKGROUP", s)
            End Get
        End Property

        Public ReadOnly Property Children() As IEnumerable(Of DirectoryEntry)
            Get
                Dim list As New List(Of DirectoryEntry)
                If mvarPath.Equals("WinNT:", StringComparison.OrdinalIgnoreCase) Then
                    list.Add(New DirectoryEntry("WinNT://" & Workgroup, Workgroup, "Domain"))
                ElseIf mvarPath.Equals("WinNT://" & Workgroup, StringComparison.OrdinalIgnoreCase) Then
                    For Each computer As String In Computers()
                        list.Add(New DirectoryEntry(mvarPath & "/" & computer, computer, "Computer"))
                    Next
                Else
                    Throw New Runtime.InteropServices.COMException("The network path was not found: " & mvarPath)
                End If
                Return list
            End Get
        End Property

        Private Shared Function Computers() As List(Of String)
            Dim names As New List(Of String) From {Environment.MachineName}
            If IO.File.Exists("/etc/hosts") Then
                For Each line As String In IO.File.ReadAllLines("/etc/hosts")
                    Dim f As String() = line.Split("#"c)(0).Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                    For i As Integer = 1 To f.Length - 1
                        If Not f(i).StartsWith("localhost") AndAlso Not f(i).Contains("ip6") AndAlso Not names.Contains(f(i)) Then names.Add(f(i))
                    Next
                Next
            End If
            Return names
        End Function

        ' Holds no directory handle, so there is nothing to free.
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
