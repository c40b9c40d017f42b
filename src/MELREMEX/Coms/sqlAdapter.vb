Namespace Coms
    ''' <summary>
    ''' The one connection to the accounting database. It stays open between calls, so the
    ''' #temp tables one call creates are still there for the calls that read or drop them.
    ''' </summary>
    Public Module sqlAdapter
        Private mConnection As SqlConnection

        Public Function ConnectionState() As System.Data.ConnectionState
            If mConnection Is Nothing Then Return System.Data.ConnectionState.Closed
            Return mConnection.State
        End Function

        ''' <summary>Opens the shared connection; an open one to the same database is kept.</summary>
        Public Function ConnectDatabase(ByVal connStr As String) As Boolean
            Try
                If mConnection IsNot Nothing AndAlso mConnection.State = System.Data.ConnectionState.Open Then
                    If mConnection.ConnectionString = connStr OrElse String.IsNullOrEmpty(connStr) Then Return True
                    mConnection.Close()
                End If
                If Not String.IsNullOrEmpty(connStr) Then mConnection = New SqlConnection(connStr)
                If mConnection Is Nothing Then Return False
                mConnection.Open()
                Return True
            Catch ex As Exception
                LogDefect(ex, "ConnectDatabase")
                Return False
            End Try
        End Function

        Friend Function Connection() As SqlConnection
            If mConnection Is Nothing Then Throw New InvalidOperationException("sqlAdapter: ConnectDatabase was not called.")
            If mConnection.State <> System.Data.ConnectionState.Open Then mConnection.Open()
            Return mConnection
        End Function

        Friend Function NewCommand(ByVal sql As String) As SqlCommand
            Dim cmd As New SqlCommand(sql, Connection())
            cmd.CommandTimeout = 0
            Return cmd
        End Function

        ''' <summary>The first result set of sql; errors are thrown to the caller.</summary>
        Friend Function QueryTable(ByVal sql As String) As DataTable
            Dim dt As New DataTable
            Using da As New SqlDataAdapter(NewCommand(sql))
                da.Fill(dt)
            End Using
            Return dt
        End Function

        ''' <summary>Runs a batch. Errors are logged, shown where ShowError asks, and give False.</summary>
        Public Function sqlClientQuery(ByVal sql As String) As Boolean
            Return sqlClientQuery(sql, True, False)
        End Function

        Public Function sqlClientQuery(ByVal sql As String, ByVal ShowError As Boolean, ByVal IgnoreError As Boolean) As Boolean
            Try
                NewCommand(sql).ExecuteNonQuery()
                Return True
            Catch ex As Exception
                If Not IgnoreError Then LogDefect(ex, sql, ShowError)
                Return False
            End Try
        End Function

        ''' <summary>Fills dt with the first result set of the batch.</summary>
        Public Function sqlClientQuery(ByVal dt As DataTable, ByVal sql As String, ByVal ShowError As Boolean) As Boolean
            Try
                Using da As New SqlDataAdapter(NewCommand(sql))
                    da.Fill(dt)
                End Using
                Return True
            Catch ex As Exception
                LogDefect(ex, sql, ShowError)
                Return False
            End Try
        End Function

        Public Function sqlClientQuery(ByVal list As List(Of String)) As Boolean
            Return sqlClientQuery(list, True, False, True)
        End Function

        ''' <summary>Runs the statements in order as one unit: all of them or none.</summary>
        Public Function sqlClientQuery(ByVal list As List(Of String), ByVal ShowError As Boolean, ByVal IgnoreError As Boolean, ByVal UseTransaction As Boolean) As Boolean
            Dim tran As SqlTransaction = Nothing
            Try
                If UseTransaction Then tran = Connection().BeginTransaction()
                For Each s As String In list
                    If String.IsNullOrWhiteSpace(s) Then Continue For
                    Dim cmd As SqlCommand = NewCommand(s)
                    cmd.Transaction = tran
                    cmd.ExecuteNonQuery()
                Next
                If tran IsNot Nothing Then tran.Commit()
                Return True
            Catch ex As Exception
                If tran IsNot Nothing Then
                    Try : tran.Rollback() : Catch : End Try
                End If
                If Not IgnoreError Then LogDefect(ex, String.Join(vbCrLf, list), ShowError)
                Return False
            End Try
        End Function

        Public Function sqlClientQueryDttbl(ByVal sql As String, ByVal ShowError As Boolean) As DataTable
            Dim dt As New DataTable
            If Not sqlClientQuery(dt, sql, ShowError) Then Return Nothing
            Return dt
        End Function

        Public Function sqlClientExecScalar(ByVal sql As String, ByVal ShowError As Boolean) As Object
            Try
                Return NewCommand(sql).ExecuteScalar()
            Catch ex As Exception
                LogDefect(ex, sql, ShowError)
                Return Nothing
            End Try
        End Function

        Public Function sqlClientQueryReturnDataRow(ByVal sql As String, Optional ByVal x As Object = Nothing, Optional ByVal ShowError As Boolean = True) As DataRow
            Dim dt As DataTable = sqlClientQueryDttbl(sql, ShowError)
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return Nothing
            Return dt.Rows(0)
        End Function

        ''' <summary>
        ''' Fills the global temp table ##Gen_Groups (idx 0) or ##Gen_Groups1s (idx 1) with the
        ''' members (ma_so) of group groupCode, for the queries that read it. Returns sql.
        ''' </summary>
        Public Function GenGroup(ByVal sql As String, ByVal groupCode As String, Optional ByVal idx As Integer = 0) As String
            Dim table As String = If(idx = 0, "##Gen_Groups", "##Gen_Groups" & idx & "s")
            sqlClientQuery("drop table " & table, False, True)
            Dim cmd As SqlCommand = NewCommand("select ma_so into " & table & " from tblDM_NHOM_CHI_TIET where ma_nhom = @ma_nhom")
            cmd.Parameters.AddWithValue("@ma_nhom", If(groupCode, ""))
            cmd.ExecuteNonQuery()
            Return sql
        End Function

        ''' <summary>Group membership of one group type: ParentID, ma_nhom, ten_nhom, ma_so.</summary>
        Public Function QueryMa_Nhom(ByVal loai As String) As String
            ' The group types are stored by the lookups' names; "nhom_vt" is short for nhom_vat_tu.
            If loai = "nhom_vt" Then loai = "nhom_vat_tu"
            Return "select n.ParentID, n.ma_nhom, n.ten_nhom, c.ma_so from tblDM_NHOM n inner join tblDM_NHOM_CHI_TIET c on n.ma_nhom = c.ma_nhom where n.loai_nhom = N'" & Replace(loai, "'", "''") & "'"
        End Function
    End Module
End Namespace
