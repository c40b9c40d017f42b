''' <summary>
''' Functions shared by the hotel parts.
''' </summary>
Public Module BSHSubFunctions
    ''' <summary>
    ''' Puts the database server's current date and time into dValue. Returns False, leaving dValue
    ''' as it was, when the server cannot be asked.
    ''' </summary>
    Public Function GetServeDate(ByRef dValue As Date, ByVal cn As SqlClient.SqlConnection) As Boolean
        Try
            Dim cmd As New SqlClient.SqlCommand("SELECT getdate()", cn)
            dValue = cmd.ExecuteScalar()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Module
