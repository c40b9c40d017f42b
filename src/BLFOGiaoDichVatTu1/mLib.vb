' Shared constants and helpers: a key filter for numeric text input, a copy of an open
' SqlDataReader into a new DataSet, and a query for the largest value of a column over a
' connection the caller supplies. Neither database helper opens or closes the connection, so it
' must already be open. ConvertDataReaderToDataSet reads the reader to its end. Both GetMaxID
' overloads show errors in a message box and return BNH_ERR_CODE (-1) instead of throwing, so
' callers must check for it.
Option Explicit On

Imports System.Data.SqlClient
Imports System.Windows.Forms

Module mLib
    Public Const ADD_NEW_ITEM As String = "BNH_ADDNEW"
    Public Const BNH_ERR_CODE As Integer = -1
    Public Const TABLE_HangHoaDichVu As String = "DMUC_CHHangHoaDichVu"
    Public Const BNH_MIN_DATE As Date = #1/1/1900#
    Public mOptServicesCharge As Double = 5
    Public mOptVATCharge As Double = 10
    Public mChongLenThue As Boolean = True

    ''' <summary>
    ''' The default holds 2, which is the same value as mOptTienUSD.
    ''' </summary>
    Public mOptTienTeNgamDinh As Integer = 2
    Public mOptTienVND As Integer = 1
    Public mOptTienUSD As Integer = 2

    ''' <summary>
    ''' Accepts backspace, line feed, escape, the characters + - . , and the digits 0 to 9. For
    ''' example, "7" returns True and "a" returns False.
    ''' </summary>
    Public Function IsNumber(ByRef e As System.Windows.Forms.KeyPressEventArgs) As Boolean
        IsNumber = e.KeyChar = ChrW(System.Windows.Forms.Keys.Back) Or _
        e.KeyChar = ChrW(System.Windows.Forms.Keys.LineFeed) Or _
        e.KeyChar = ChrW(System.Windows.Forms.Keys.Escape) OrElse _
        InStr("+-.,", e.KeyChar) <> 0 Or e.KeyChar >= "0" And e.KeyChar <= "9"
    End Function

    ''' <summary>
    ''' Builds one DataTable whose columns copy the names and CLR types in the reader's schema, then
    ''' copies every row by position.
    ''' </summary>
    Public Function ConvertDataReaderToDataSet(ByVal reader As SqlDataReader) As DataSet
        Dim dataSet As DataSet = New DataSet
        Dim schemaTable As DataTable = reader.GetSchemaTable()
        Dim dataTable As DataTable = New DataTable
        Dim i As Integer

        For i = 0 To schemaTable.Rows.Count - 1
            Dim dataRow As DataRow = schemaTable.Rows(i)
            Dim colName As String = CStr(dataRow("ColumnName"))
            Dim column As DataColumn = New DataColumn(colName, CType(dataRow("DataType"), Type))
            dataTable.Columns.Add(column)
        Next

        dataSet.Tables.Add(dataTable)
        ' With no rows, this loop body never runs and the empty data set is returned.
        Do While reader.Read
            ' The first row is added here, and the inner loop takes every remaining row. The outer
            ' loop therefore runs at most once before returning at 55.
            Dim firstRow As DataRow = dataTable.NewRow
            For i = 0 To reader.FieldCount - 1
                firstRow(i) = reader.GetValue(i)
            Next
            dataTable.Rows.Add(firstRow)
            Do While reader.Read
                Dim dataRow As DataRow = dataTable.NewRow
                For i = 0 To reader.FieldCount - 1
                    dataRow(i) = reader.GetValue(i)
                Next
                dataTable.Rows.Add(dataRow)
            Loop
            Return dataSet
        Loop
        Return dataSet
    End Function

    Public Function GetMaxID(ByVal sTable As String, ByRef SQLOpen As SqlConnection) As Integer
        Dim SQLCommand As SqlCommand
        Dim xStr As String
        Dim xObj As Object
        Try
            SQLCommand = New SqlCommand
            xStr = "SELECT Max(ID) FROM " & sTable
            SQLCommand.CommandText = xStr
            SQLCommand.Connection = SQLOpen
            SQLCommand.CommandType = CommandType.Text
            xObj = SQLCommand.ExecuteScalar
            ' On an empty table MAX gives DBNull, so the result stays at its default of 0. With
            ' IDs 3 and 7 it returns 7.
            If Not IsDBNull(xObj) Then GetMaxID = CInt(xObj)
            GetMaxID = GetMaxID
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Get Max ID", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Callers can tell a failure (-1) from an empty table (0).
            GetMaxID = BNH_ERR_CODE
        End Try
    End Function

    ''' <summary>
    ''' Works like the overload above, but on a column the caller names. The table and column names
    ''' go into the SQL text exactly as given.
    ''' </summary>
    Public Function GetMaxID(ByVal sTable As String, ByVal sColumNane As String, ByRef SQLOpen As SqlConnection) As Integer
        Dim SQLCommand As SqlCommand
        Dim xStr As String
        Dim xObj As Object
        Try
            SQLCommand = New SqlCommand
            xStr = "SELECT Max(" & sColumNane & ") FROM " & sTable
            SQLCommand.CommandText = xStr
            SQLCommand.Connection = SQLOpen
            SQLCommand.CommandType = CommandType.Text
            xObj = SQLCommand.ExecuteScalar
            If Not IsDBNull(xObj) Then GetMaxID = CInt(xObj)
            GetMaxID = GetMaxID
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Get Max ID", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetMaxID = BNH_ERR_CODE
        End Try
    End Function

    Public Const FORMAT_DATE As String = "MM/dd/yyyy"
    Public Const FORMAT_DATE_TIME As String = "ddMMMyyyy hh:mm"
    ''' <summary>
    ''' For example, 1234.5 formats as "1,234.50" under a culture that uses a comma for grouping.
    ''' </summary>
    Public Const FORMAT_NUMBER As String = "###,###,###,##0.00"
    Public Const FORMAT_CURRENTCY As String = "### ###.00"
End Module
