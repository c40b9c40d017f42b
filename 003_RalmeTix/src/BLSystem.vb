Imports System
Imports System.DirectoryServices

#Region " BLSystem Class "
Public Class BLSystem
	Public Function GetComputerName(ByRef sComputerName As String) As Boolean
	End Function
End Class
#End Region
