Imports System
Imports System.DirectoryServices

#Region " BLSystem Class "
Public Class BLSystem
	''' <summary>
	''' Returns True with the local machine's name in sComputerName, or False if reading it throws.
	''' </summary>
	Public Function GetComputerName(ByRef sComputerName As String) As Boolean
		Try
			sComputerName = Environment.MachineName
			Return True
		Catch
			' On failure sComputerName keeps the caller's value.
			Return False
		End Try
	End Function
End Class
#End Region
