' Stand-in for CrystalDecisions.CrystalReports.Engine (Crystal Reports runtime, which cannot be had here).
' A plain renderer: the report's title, its parameter values, then every bound table (and the tables of
' its subreports) as text rows, cut into pages; export writes those pages as a PDF, printing draws them.
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Text

Namespace CrystalDecisions.CrystalReports.Engine
    Public Class ReportDocument
        Private Const LinesPerPage As Integer = 60
        Private Const LineWidth As Integer = 110
        Private mFileName As String = ""
        Private ReadOnly mDatabase As New Database
        Private ReadOnly mParameters As New List(Of KeyValuePair(Of String, Object))
        Private ReadOnly mSubreports As New Dictionary(Of String, ReportDocument)(StringComparer.OrdinalIgnoreCase)
        Private mPages As List(Of List(Of String))

        Public ReadOnly Property ExportOptions As New ExportOptions
        Public ReadOnly Property Database As Database
            Get
                Return mDatabase
            End Get
        End Property

        ''' <summary>Loads the report file; a new load drops the data and parameters of the last one.</summary>
        Public Sub Load(ByVal filename As String)
            If Not File.Exists(filename) Then Throw New IOException("Load report failed: " & filename)
            mFileName = filename
            mDatabase.Tables.Clear()
            mParameters.Clear()
            mSubreports.Clear()
            mPages = Nothing
        End Sub

        Public Sub SetParameterValue(ByVal name As String, ByVal value As Object)
            mParameters.RemoveAll(Function(p) String.Equals(p.Key, name, StringComparison.OrdinalIgnoreCase))
            mParameters.Add(New KeyValuePair(Of String, Object)(name, value))
            mPages = Nothing
        End Sub

        Public Function OpenSubreport(ByVal name As String) As ReportDocument
            ' An unknown subreport name gets a new, empty subreport here, which is then printed
            ' after the main tables. Crystal Reports instead throws for a name that the report
            ' file does not contain.
            If Not mSubreports.ContainsKey(name) Then
                Dim s As New ReportDocument
                s.mFileName = name
                mSubreports(name) = s
            End If
            Return mSubreports(name)
        End Function

        ''' <summary>Lays the report out again from the bound data and the parameter values.</summary>
        Public Sub Refresh()
            mPages = Nothing
        End Sub

        Friend ReadOnly Property Pages As List(Of List(Of String))
            Get
                If mPages Is Nothing Then
                    mPages = New List(Of List(Of String))
                    Dim page As List(Of String) = Nothing
                    For Each l As String In RenderLines()
                        If page Is Nothing OrElse page.Count = LinesPerPage Then
                            page = New List(Of String)
                            mPages.Add(page)
                        End If
                        page.Add(If(l.Length > LineWidth, l.Substring(0, LineWidth), l))
                    Next
                    If mPages.Count = 0 Then mPages.Add(New List(Of String))
                End If
                Return mPages
            End Get
        End Property

        Private Function RenderLines() As List(Of String)
            Dim lines As New List(Of String)
            lines.Add(Path.GetFileNameWithoutExtension(mFileName))
            For Each p In mParameters
                lines.Add(p.Key & ": " & Convert.ToString(p.Value))
            Next
            For Each t As Table In mDatabase.Tables
                If t.Data Is Nothing Then Continue For
                Dim cols = t.Data.Columns.Cast(Of DataColumn)().ToList()
                Dim cells = t.Data.Rows.Cast(Of DataRow)().Select(Function(r) cols.Select(Function(c) Convert.ToString(r(c))).ToArray()).ToList()
                Dim widths = cols.Select(Function(c, i) Math.Min(30, Math.Max(c.ColumnName.Length, If(cells.Count = 0, 0, cells.Max(Function(v) v(i).Length))))).ToArray()
                Dim fmt = Function(v As String(), i As Integer) As String
                              Return String.Join(" | ", v.Select(Function(s, j) If(s.Length > widths(j), s.Substring(0, widths(j)), s.PadRight(widths(j)))))
                          End Function
                lines.Add("")
                lines.Add(fmt(cols.Select(Function(c) c.ColumnName).ToArray(), 0))
                lines.Add(New String("-"c, Math.Min(LineWidth, widths.Sum() + 3 * Math.Max(0, widths.Length - 1))))
                For Each v In cells
                    lines.Add(fmt(v, 0))
                Next
            Next
            For Each s In mSubreports.Values
                lines.Add("")
                lines.AddRange(s.RenderLines())
            Next
            Return lines
        End Function

        Public Sub Export()
            If ExportOptions.ExportDestinationType <> ExportDestinationType.DiskFile Then Throw New InvalidOperationException("Export needs a disk file destination.")
            Dim dest = TryCast(ExportOptions.DestinationOptions, DiskFileDestinationOptions)
            If dest Is Nothing OrElse String.IsNullOrEmpty(dest.DiskFileName) Then Throw New InvalidOperationException("Export needs a file name.")
            Using s As Stream = ExportToStream(ExportOptions.ExportFormatType)
                Using f As New FileStream(dest.DiskFileName, FileMode.Create, FileAccess.Write)
                    s.CopyTo(f)
                End Using
            End Using
        End Sub

        Public Function ExportToStream(ByVal format As ExportFormatType) As Stream
            ' This stub produces only PDF. The Crystal Reports engine also exports other formats,
            ' such as Word, Excel and RTF.
            If format <> ExportFormatType.PortableDocFormat Then Throw New NotSupportedException("Only PDF export is available.")
            Return New MemoryStream(PlainPdf.Write(Pages))
        End Function

        ''' <summary>Prints the pages (startPage = endPage = 0: all) on the default printer.</summary>
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            ' This stub prints its own plain text pages of 60 lines each, not the designed layout,
            ' and always on the default printer. Crystal Reports prints the formatted report and
            ' uses PrintOptions.PrinterName when it is set.
            Dim pages = Me.Pages
            Dim first = If(startPageN > 0, startPageN - 1, 0)
            Dim last = If(endPageN > 0, Math.Min(endPageN, pages.Count) - 1, pages.Count - 1)
            Dim current = first
            Using doc As New PrintDocument, font As New Font(FontFamily.GenericMonospace, 7)
                doc.PrinterSettings.Copies = CShort(Math.Max(1, nCopies))
                doc.PrinterSettings.Collate = collated
                AddHandler doc.PrintPage, Sub(sender, e)
                                              Dim y As Single = e.MarginBounds.Top
                                              For Each l In pages(current)
                                                  e.Graphics.DrawString(l, font, Brushes.Black, e.MarginBounds.Left, y)
                                                  y += font.GetHeight(e.Graphics)
                                              Next
                                              current += 1
                                              e.HasMorePages = current <= last
                                          End Sub
                doc.Print()
            End Using
        End Sub
    End Class

    Public Class Database
        Public ReadOnly Property Tables As New Tables
    End Class

    ''' <summary>The report's tables; the report file gives no layout here, so a table exists once it is asked for.</summary>
    Public Class Tables
        Inherits List(Of Table)

        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As Table
            Get
                ' Here any index past the end adds empty tables, so no index fails. Crystal
                ' Reports takes its tables from the report file and throws for an index outside
                ' them.
                While Count <= index
                    Add(New Table)
                End While
                Return MyBase.Item(index)
            End Get
        End Property
    End Class

    Public Class Table
        Friend Data As DataTable

        ''' <summary>The report keeps its own copy of the rows, as the caller may clear its table afterwards.</summary>
        Public Sub SetDataSource(ByVal val As DataTable)
            Data = val.Copy()
        End Sub
    End Class

    ''' <summary>Writes text pages as a PDF in Courier (WinAnsi): marks are dropped from accented letters.</summary>
    Friend Module PlainPdf
        Public Function Write(ByVal pages As List(Of List(Of String))) As Byte()
            Dim ms As New MemoryStream
            Dim offsets As New List(Of Long)
            Dim put = Sub(s As String)
                          Dim b = Latin1(s)
                          ms.Write(b, 0, b.Length)
                      End Sub
            Dim obj = Sub(body As String)
                          offsets.Add(ms.Position)
                          put(offsets.Count & " 0 obj" & vbLf & body & vbLf & "endobj" & vbLf)
                      End Sub
            put("%PDF-1.4" & vbLf)
            obj("<< /Type /Catalog /Pages 2 0 R >>")
            Dim kids = String.Join(" ", Enumerable.Range(0, pages.Count).Select(Function(i) (4 + 2 * i) & " 0 R"))
            obj("<< /Type /Pages /Kids [" & kids & "] /Count " & pages.Count & " >>")
            obj("<< /Type /Font /Subtype /Type1 /BaseFont /Courier /Encoding /WinAnsiEncoding >>")
            For i = 0 To pages.Count - 1
                obj("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 3 0 R >> >> /Contents " & (5 + 2 * i) & " 0 R >>")
                Dim sb As New StringBuilder("BT /F1 8 Tf 12 TL 32 800 Td" & vbLf)
                For Each l In pages(i)
                    sb.Append("(" & Plain(l).Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") Tj T*" & vbLf)
                Next
                sb.Append("ET")
                obj("<< /Length " & Latin1(sb.ToString()).Length & " >>" & vbLf & "stream" & vbLf & sb.ToString() & vbLf & "endstream")
            Next
            Dim xref = ms.Position
            put("xref" & vbLf & "0 " & (offsets.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
            For Each o In offsets
                put(o.ToString("0000000000") & " 00000 n " & vbLf)
            Next
            put("trailer" & vbLf & "<< /Size " & (offsets.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
            Return ms.ToArray()
        End Function

        Private Function Plain(ByVal s As String) As String
            Dim sb As New StringBuilder
            ' Accents are stripped and characters outside Latin-1 become question marks, because
            ' only the built-in Courier font is referenced. Crystal Reports embeds fonts and keeps
            ' Unicode text in its PDF exports.
            For Each c In s.Replace("đ", "d").Replace("Đ", "D").Normalize(NormalizationForm.FormD)
                If Globalization.CharUnicodeInfo.GetUnicodeCategory(c) <> Globalization.UnicodeCategory.NonSpacingMark Then sb.Append(If(AscW(c) < 256, c, "?"c))
            Next
            Return sb.ToString()
        End Function

        Private Function Latin1(ByVal s As String) As Byte()
            Return s.Select(Function(c) CByte(AscW(c) And &HFF)).ToArray()
        End Function
    End Module
End Namespace
