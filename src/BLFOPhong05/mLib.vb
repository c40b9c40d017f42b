' Holds shared constants (date and number format strings, a -1 error code, a minimum date and
' database table names) and two helpers. One helper filters keystrokes for numeric entry. The
' other copies every row of a SqlDataReader into a one-table DataSet whose columns follow the
' reader's schema.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

Module mLib
    Public Const ADD_NEW_ITEM As String = "ZENLETEC_ADDNEW"
    Public Const FORMAT_DATE As String = "dd/MM/yyyy"
    Public Const FORMAT_DATE_TIME As String = "ddMMMyyyy hh:mm"
    Public Const FORMAT_NUMBER As String = "##################"
    Public Const FORMAT_CURRENTCY As String = "######.00"
    Public Const ZENLETEC_ERR_CODE As Integer = -1
    Public Const TABLE_TinhTrang As String = "DMUC_CHTinhTrang"
    Public Const TABLE_TrangThaiPhong As String = "DMUC_FOTrangThaiPhong"
    Public Const TABLE_LoaiPhong As String = "DMUC_FOLoaiPhong"
    Public Const TABLE_DonViTienTe As String = "DMUC_CHDonViTienTe"
    Public Const TABLE_PhanLoaiGiayTo As String = "DMUC_CHPhanLoaiGiayTo"
    Public Const TABLE_ChiTietDoDungTrongPhong As String = "DATA_FOChiTietDoDungTrongPhong"
    Public Const TABLE_HangHoaDichVu As String = "DMUC_CHHangHoaDichVu"
    Public Const TABLE_NhomHang As String = "DMUC_CHNhomHang"
    Public Const TABLE_DoDung As String = "DMUC_CHDoDung"

    Public Const ZENLETEC_MIN_DATE As Date = #1/1/1900#

    ''' <summary>
    ''' Returns True for backspace (8), line feed (10), escape (27), the characters + - . , and
    ''' digits 0 to 9, and False for any other key; e is only read, never changed.
    ''' </summary>
    Public Function IsNumber(ByRef e As System.Windows.Forms.KeyPressEventArgs) As Boolean

        IsNumber = (e.KeyChar = Chr(8) Or e.KeyChar = Chr(10) Or e.KeyChar = Chr(27)) OrElse (InStr("+-.,", e.KeyChar) <> 0 Or (e.KeyChar >= "0" And e.KeyChar <= "9"))

    End Function

    Public Function ConvertDataReaderToDataSet(ByVal reader As SqlDataReader) As DataSet
        Dim dataSet As DataSet = New DataSet()

        ' Get The Schema Table
        Dim schemaTable As DataTable = reader.GetSchemaTable()

        Dim dataTable As DataTable = New DataTable()

        ' 1. Create the Data Table Columns the the Schema Table

        For i As Integer = 0 To schemaTable.Rows.Count - 1
            Dim dataRow As DataRow = schemaTable.Rows(i)
            Dim columnName As String = System.Convert.ToString(dataRow("ColumnName"))
            ' Each schema row gives one column name and CLR type, so the table's columns appear in
            ' the same order as the reader's fields.
            Dim column As DataColumn = New DataColumn(columnName, CType(dataRow("DataType"), Type))
            dataTable.Columns.Add(column)
        Next

        dataSet.Tables.Add(dataTable)

        ' 2. Fill Data
        While reader.Read()
            ' The While condition has already read the first row, so this Do loop stores it before
            ' calling Read again; the outer loop therefore runs at most once and returns after the
            ' last row.
            Do
                Dim dataRow As DataRow = dataTable.NewRow()

                For j As Integer = 0 To reader.FieldCount - 1
                    ' Values are copied by ordinal, which relies on the column order built above.
                    dataRow(j) = reader.GetValue(j)
                Next

                dataTable.Rows.Add(dataRow)
            Loop While reader.Read()

            Return dataSet
        End While

        ' Reached only when the first Read finds no row: an empty result gives the empty DataSet.
        Return dataSet
    End Function
    
End Module
