' Fetches the latest exchange rate between two currency IDs via a stored procedure on the caller's
' connection, writing it into Value and returning True; on any error it shows a message box and
' returns False with Value unchanged.
Imports System.Windows.Forms

Public Class SOLVIZASubFunctions
    Const Title As String = "System Options"
    Public Shared Function GetLastesExchangeRate(ByRef Value As Double, ByRef SQLOpen As SqlClient.SqlConnection, ByRef IDCurrency1 As Integer, ByRef IDCurrency2 As Integer) As Boolean
        Try
            Dim Comm As New SqlClient.SqlCommand
            Dim StrSql As String
            StrSql = "DATA_CHTheoDoiTyGia_LoadLastes"
            Comm.CommandText = StrSql
            ' The caller must supply an already open connection.
            Comm.Connection = SQLOpen
            Comm.CommandType = CommandType.StoredProcedure
            Comm.Parameters.AddWithValue("@mvarTienTe1", IDCurrency1)
            Comm.Parameters.AddWithValue("@mvarTienTe2", IDCurrency2)
            ' A database null result throws here and lands in the Catch.
            Value = CDbl(Comm.ExecuteScalar())
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class
