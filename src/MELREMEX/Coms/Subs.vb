Namespace Coms
    Public Module Subs
        ''' <summary>Logs an error that a job caught, with the text it was running, and shows its message to the user unless show is False.</summary>
        Public Sub LogDefect(ByVal ex As Exception, Optional ByVal s As String = "", Optional ByVal show As Boolean = True)
            ' The log text is the timestamp and the full exception text (type, message and stack),
            ' plus the context s on an indented second line when s is not empty. Only ex.Message
            ' reaches the message box.
            Dim text As String = Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & ex.ToString() & If(s <> "", vbCrLf & "  " & s, "")
            Console.Error.WriteLine(text)
            Diagnostics.Trace.WriteLine(text)
            If show Then MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Sub

        ''' <summary>
        ''' Fills an .xlsx template: a text cell that matches pattern, "{column:key}", becomes the
        ''' sum of column over the rows of data whose keyCol is key. The filled workbook is saved
        ''' beside the template as name_yyyyMMddHHmmss.xlsx, whose path is returned.
        ''' </summary>
        Public Function OpenAndReplaceEXCEL(ByVal file As String, ByVal data As DataTable, ByVal pattern As String, ByVal keyCol As String, ByVal s5 As String, ByVal s6 As String) As String
            ' The comparison ignores case, so .XLSX is accepted. Any other extension throws before
            ' anything is copied.
            If Not IO.Path.GetExtension(file).Equals(".xlsx", StringComparison.OrdinalIgnoreCase) Then Throw New NotSupportedException("Only .xlsx templates can be filled: " & file)
            ' The name has a resolution of one second, so two calls within the same second share a
            ' target, and the overwrite flag lets the second copy replace the first.
            Dim target As String = IO.Path.Combine(IO.Path.GetDirectoryName(file), IO.Path.GetFileNameWithoutExtension(file) & "_" & Now.ToString("yyyyMMddHHmmss") & ".xlsx")
            IO.File.Copy(file, target, True)
            ' pattern is used as a regular expression anchored at both ends, so the whole cell
            ' text must match.
            Dim re As New Text.RegularExpressions.Regex("^" & pattern & "$")
            Dim ns As Xml.Linq.XNamespace = "http://schemas.openxmlformats.org/spreadsheetml/2006/main"
            Using zip As IO.Compression.ZipArchive = IO.Compression.ZipFile.Open(target, IO.Compression.ZipArchiveMode.Update)
                Dim strings As New List(Of String)
                Dim sst As IO.Compression.ZipArchiveEntry = zip.GetEntry("xl/sharedStrings.xml")
                ' A workbook with no shared-string part has no text cells to match, so the
                ' unchanged copy is returned.
                If sst Is Nothing Then Return target
                Using st As IO.Stream = sst.Open()
                    For Each si As Xml.Linq.XElement In Xml.Linq.XDocument.Load(st).Root.Elements(ns + "si")
                        ' The position in this list is the index that cells store in their v
                        ' element. Rich-text runs are joined, so a placeholder split across
                        ' formatting runs still reads as one string.
                        strings.Add(String.Concat(si.Descendants(ns + "t").Select(Function(t) t.Value)))
                    Next
                End Using
                For Each entry As IO.Compression.ZipArchiveEntry In zip.Entries.Where(Function(en) en.FullName.StartsWith("xl/worksheets/") AndAlso en.FullName.EndsWith(".xml")).ToList()
                    Dim doc As Xml.Linq.XDocument
                    Using st As IO.Stream = entry.Open()
                        doc = Xml.Linq.XDocument.Load(st)
                    End Using
                    ' Only cells typed as shared strings are examined. The query is materialized
                    ' with ToList because the loop changes these cells.
                    For Each c As Xml.Linq.XElement In doc.Descendants(ns + "c").Where(Function(x) CStr(x.Attribute("t")) = "s").ToList()
                        Dim text As String = strings(CInt(c.Element(ns + "v").Value))
                        If Not re.IsMatch(text) Then Continue For
                        ' Example: {so_tien:131} splits into so_tien and 131. A key that itself
                        ' contains a colon gives three parts and the cell is skipped.
                        Dim parts As String() = text.Trim("{"c, "}"c).Split(":"c)
                        If parts.Length <> 2 OrElse Not data.Columns.Contains(parts(0)) Then Continue For
                        ' The key is quoted with its quotes doubled. When no row matches, Compute
                        ' returns DBNull, which CDouble turns into 0.
                        Dim sum As Double = CDouble(data.Compute("sum(" & parts(0) & ")", keyCol & " = '" & parts(1).Replace("'", "''") & "'"), 0)
                        ' Removing t makes the cell numeric, so v now holds the sum rather than a
                        ' string index.
                        c.Attribute("t").Remove()
                        c.Element(ns + "v").Value = sum.ToString(Globalization.CultureInfo.InvariantCulture)
                    Next
                    Dim name As String = entry.FullName
                    ' A zip entry cannot be rewritten in place, so the part is deleted and
                    ' re-created under the same name. The entry list was copied at the loop head,
                    ' so this does not disturb the enumeration.
                    entry.Delete()
                    Using st As IO.Stream = zip.CreateEntry(name).Open()
                        doc.Save(st, Xml.Linq.SaveOptions.DisableFormatting)
                    End Using
                Next
            End Using
            Return target
        End Function

        Public Class templateFileSelector
            Public Enum templateTypeConstants
                Excel = 0
                Xml = 1
            End Enum
        End Class
    End Module
End Namespace
