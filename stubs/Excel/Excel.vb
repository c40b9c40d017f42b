' Stand-in for Microsoft.Office.Interop.Excel (Excel through COM, which cannot be had here).
' Application.Workbooks.Open reads the whole workbook (.xls or .xlsx) with ExcelDataReader; a
' worksheet then gives each cell's value by row and column, both counted from 1, as Excel does.
Imports ExcelDataReader

Namespace Microsoft.Office.Interop.Excel
    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks
        Public Sub Quit()
            Workbooks.Items.Clear()
        End Sub
    End Class

    Public Class Workbooks
        Friend ReadOnly Items As New List(Of Workbook)
        ''' <summary>Reads every sheet of the file; the file stays free for others to open.</summary>
        Public Function Open(ByVal Filename As String) As Workbook
            Dim wb As New Workbook(Me)
            Using stream = File.Open(Filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Using reader = ExcelReaderFactory.CreateReader(stream)
                    Do
                        Dim sheet As New Worksheet
                        Do While reader.Read()
                            Dim row(reader.FieldCount - 1) As Object
                            For c As Integer = 0 To reader.FieldCount - 1
                                row(c) = reader.GetValue(c)
                            Next
                            sheet.Rows.Add(row)
                        Loop
                        wb.Worksheets.Items.Add(sheet)
                    Loop While reader.NextResult()
                End Using
            End Using
            Items.Add(wb)
            Return wb
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly mOwner As Workbooks
        Friend Sub New(ByVal owner As Workbooks)
            mOwner = owner
        End Sub
        Public ReadOnly Property Worksheets As New Sheets
        Public Sub Close()
            mOwner.Items.Remove(Me)
        End Sub
    End Class

    Public Class Sheets
        Friend ReadOnly Items As New List(Of Worksheet)
        ''' <summary>A sheet by its number, counted from 1.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Integer) As Worksheet
            Get
                Return Items(Index - 1)
            End Get
        End Property
    End Class

    Public Class Worksheet
        Friend ReadOnly Rows As New List(Of Object())
        Public ReadOnly Property Cells As New CellRange(Me)
        Public Sub Activate()
        End Sub
    End Class

    ''' <summary>The sheet's cells; Cells(row, column) is one cell.</summary>
    Public Class CellRange
        Private ReadOnly mSheet As Worksheet
        Friend Sub New(ByVal sheet As Worksheet)
            mSheet = sheet
        End Sub
        Default Public ReadOnly Property Item(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As Range
            Get
                Return New Range(mSheet, RowIndex, ColumnIndex)
            End Get
        End Property
    End Class

    Public Class Range
        Private ReadOnly mSheet As Worksheet
        Private ReadOnly mRow As Integer
        Private ReadOnly mColumn As Integer
        Friend Sub New(ByVal sheet As Worksheet, ByVal row As Integer, ByVal column As Integer)
            mSheet = sheet
            mRow = row
            mColumn = column
        End Sub
        ''' <summary>The cell's value; an empty cell, or one past the used range, gives Nothing.</summary>
        Public ReadOnly Property Value As Object
            Get
                If mRow < 1 OrElse mRow > mSheet.Rows.Count Then Return Nothing
                Dim r = mSheet.Rows(mRow - 1)
                If mColumn < 1 OrElse mColumn > r.Length Then Return Nothing
                Return If(IsDBNull(r(mColumn - 1)), Nothing, r(mColumn - 1))
            End Get
        End Property
    End Class
End Namespace
