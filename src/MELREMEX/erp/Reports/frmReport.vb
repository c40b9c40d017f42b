Imports MELREMEX.Coms
Imports MELREMEX.Controls

Namespace erp.Reports
    ''' <summary>Holds the report parameters; set_addParam is the method form of frmReport.addParam.</summary>
    Public Class frmReportParams
        Inherits Form

        Protected ReadOnly mParams As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Public Sub set_addParam(ByVal name As String, ByVal value As Object)
            mParams(name) = value
        End Sub
    End Class

    ''' <summary>
    ''' A report: the tables handed in and the queries registered, in that order, with the
    ''' report parameters. Show runs the queries on the sqlAdapter connection, one after the
    ''' other, before it returns, and shows the parameters and each table on its own tab; a
    ''' query that fails shows its error instead of the report.
    ''' </summary>
    Public Class frmReport
        Inherits frmReportParams

        ' Each entry is a DataTable, or a query {sql, table name} still to run.
        Private ReadOnly mEntries As New List(Of Object)
        Private ReadOnly mFixedRows As New List(Of Integer)
        Private ReadOnly tabs As New TabControl()

        Public Sub New()
            tabs.Name = "tabs"
            tabs.Dock = DockStyle.Fill
            Controls.Add(tabs)
            Size = New Size(900, 600)
        End Sub

        Public Sub AddTable(ByVal t As DataTable, Optional ByVal fixedRowsIfEmpty As Integer = -1)
            mEntries.Add(t)
            mFixedRows.Add(fixedRowsIfEmpty)
        End Sub

        Public Sub SetSQLQuery(ByVal sql As String, Optional ByVal tableName As String = "", Optional ByVal fixedRows As Integer = -1)
            mEntries.Add(New String() {sql, tableName})
            mFixedRows.Add(fixedRows)
        End Sub

        Public Property addParam(ByVal name As String) As Object
            Get
                Dim v As Object = Nothing
                mParams.TryGetValue(name, v)
                Return v
            End Get
            Set(ByVal value As Object)
                mParams(name) = value
            End Set
        End Property

        ''' <summary>Makes each input control in container a parameter named after it.</summary>
        Public Sub InitParamsControl(ByVal container As Control)
            For Each c As Control In container.Controls
                If TypeOf c Is ctlLookup Then
                    mParams(c.Name) = CType(c, ctlLookup).NText
                ElseIf TypeOf c Is dtpBase Then
                    mParams(c.Name) = CType(c, dtpBase).Value
                ElseIf TypeOf c Is CheckBox Then
                    mParams(c.Name) = CType(c, CheckBox).Checked
                ElseIf TypeOf c Is TextBox OrElse TypeOf c Is ComboBox Then
                    mParams(c.Name) = c.Text
                ElseIf Not TypeOf c Is ctlRelease AndAlso Not TypeOf c Is lstListView Then
                    InitParamsControl(c)
                End If
            Next
        End Sub

        ''' <summary>Runs the registered queries in order, then shows the report named reportName.</summary>
        Public Overloads Sub Show(ByVal reportName As String, Optional ByVal style As Report_ProcessStyle = Report_ProcessStyle.None, Optional ByVal b As Boolean = False)
            Name = reportName
            Text = reportName
            Dim tables As New List(Of DataTable)
            For i As Integer = 0 To mEntries.Count - 1
                Dim t As DataTable = TryCast(mEntries(i), DataTable)
                If TypeOf mEntries(i) Is String() Then
                    Dim q As String() = CType(mEntries(i), String())
                    Try
                        t = sqlAdapter.QueryTable(q(0))
                    Catch ex As Exception
                        LogDefect(ex, q(0))
                        Exit Sub
                    End Try
                    If q(1) <> "" Then t.TableName = q(1)
                End If
                If t Is Nothing Then Continue For
                If t.TableName = "" Then t.TableName = "Table" & (tables.Count + 1)
                For n As Integer = 1 To If(t.Rows.Count = 0, mFixedRows(i), 0)
                    t.Rows.Add(t.NewRow())
                Next
                tables.Add(t)
            Next
            Try
                Text = Get_Parameter(reportName, reportName)
            Catch ex As Exception
                LogDefect(ex, reportName)
            End Try
            Dim p As New DataTable("Params")
            p.Columns.Add("name")
            p.Columns.Add("value")
            For Each kv As KeyValuePair(Of String, Object) In mParams
                p.Rows.Add(kv.Key, CString(kv.Value))
            Next
            tabs.TabPages.Clear()
            AddPage(p)
            For Each t As DataTable In tables
                AddPage(t)
            Next
            MyBase.Show()
        End Sub

        Private Sub AddPage(ByVal t As DataTable)
            Dim page As New TabPage(t.TableName)
            page.Name = t.TableName
            Dim grid As New DataGridView()
            grid.Dock = DockStyle.Fill
            grid.ReadOnly = True
            grid.AllowUserToAddRows = False
            grid.DataSource = t
            page.Controls.Add(grid)
            tabs.TabPages.Add(page)
        End Sub
    End Class
End Namespace
