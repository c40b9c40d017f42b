' Stand-in for a serial line: a pseudo-terminal whose slave side a SerialPort opens (Linux libc).
Imports System.Runtime.InteropServices

Friend Module Pty
    <DllImport("libc", SetLastError:=True)> Private Function posix_openpt(ByVal flags As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function grantpt(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function unlockpt(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function ptsname_r(ByVal fd As Integer, ByVal buf As Byte(), ByVal len As IntPtr) As Integer
    End Function
    <DllImport("libc", EntryPoint:="open", SetLastError:=True)> Private Function open_(ByVal path As String, ByVal flags As Integer) As Integer
    End Function
    <DllImport("libc", EntryPoint:="read", SetLastError:=True)> Friend Function Read(ByVal fd As Integer, ByVal buf As Byte(), ByVal count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", EntryPoint:="write", SetLastError:=True)> Friend Function Write(ByVal fd As Integer, ByVal buf As Byte(), ByVal count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", EntryPoint:="close")> Friend Function Close(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Friend Function symlink(ByVal target As String, ByVal linkpath As String) As Integer
    End Function
    <DllImport("libc")> Friend Function unlink(ByVal path As String) As Integer
    End Function

    Private Const O_RDWR As Integer = 2, O_NOCTTY As Integer = &H100

    ''' <summary>Opens a new pseudo-terminal; returns the master fd and sets SlaveName (/dev/pts/N) and SlaveFd.</summary>
    Friend Function Open(ByRef SlaveName As String, ByRef SlaveFd As Integer) As Integer
        Dim master As Integer = posix_openpt(O_RDWR Or O_NOCTTY)
        If master < 0 OrElse grantpt(master) <> 0 OrElse unlockpt(master) <> 0 Then Throw New System.ComponentModel.Win32Exception(Marshal.GetLastWin32Error())
        Dim buf(127) As Byte
        ptsname_r(master, buf, New IntPtr(buf.Length))
        SlaveName = Encoding.ASCII.GetString(buf).TrimEnd(ChrW(0))
        ' Kept open so the line does not hang up while the program has its port closed.
        SlaveFd = open_(SlaveName, O_RDWR Or O_NOCTTY)
        Return master
    End Function
End Module
