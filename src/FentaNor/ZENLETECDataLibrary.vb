Imports System.Windows.Forms

Public Class ZENLETECDataLibrary
    '/*
    '** Name:        ConvertDataReaderToDataSet
    '** Description: Convert DataReader object to System.DataSet object
    '*/
    Public Shared Function ConvertDataReaderToDataSet(ByVal reader As SqlClient.SqlDataReader) As DataSet
        ' Builds one table whose columns take the name and .NET type of each field in the reader's
        ' schema.
        Dim ds As New System.Data.DataSet

        ' use table to hold schema information
        Dim schema As DataTable = reader.GetSchemaTable()
        Dim tbl As New DataTable

        ' create columns in our table
        Dim i As Integer

        Dim row As DataRow
        Dim t As System.Type
        Dim col As DataColumn
        Dim colName As String
        ' Create data table
        For i = 0 To schema.Rows.Count - 1

            row = schema.Rows(i)
            ' add the new column
            colName = CStr(row("ColumnName"))
            t = CType(row("DataType"), System.Type)

            ' Duplicate column names from the query make Columns.Add throw.
            col = New DataColumn(colName, t)
            tbl.Columns.Add(col)
        Next

        ' declare this before loop for better performance
        Dim valueRow As DataRow
        ' add the Table to our DataSet
        ds.Tables.Add(tbl)

        ' The first Read consumes a row, which the inner loop copies before reading again. With no
        ' rows the body never runs and the empty DataSet is returned.
        While reader.Read()
            ' create new row for each record, starting with the one just read
            Do
                valueRow = tbl.NewRow()
                For i = 0 To reader.FieldCount - 1
                    valueRow(i) = reader.GetValue(i)
                Next
                ' add the new row with data to the DataTable
                tbl.Rows.Add(valueRow)
            Loop While reader.Read()
            Return ds
        End While
        Return ds
    End Function

    '/*
    '** Name:        IsNumber
    '** Parameters:  KeyPressEventArgs
    '** Returns:     Boolean
    '*/
    Public Shared Function IsNumber(ByRef e As KeyPressEventArgs) As Boolean
        Dim ret As Boolean
        ' Lets backspace (8), line feed (10) and escape (27) through, along with the characters
        ' below. The event args are not changed.
        ret = e.KeyChar = Chr(8) Or e.KeyChar = Chr(10) Or e.KeyChar = Convert.ToChar(27)

        If Not ret Then
            ' Signs, the dot and the comma are accepted anywhere and any number of times. Only
            ' single characters are checked.
            ret = InStr("+-.,", e.KeyChar) <> 0 Or (e.KeyChar >= "0" And e.KeyChar <= "9")
        End If

        Return ret
    End Function
End Class
