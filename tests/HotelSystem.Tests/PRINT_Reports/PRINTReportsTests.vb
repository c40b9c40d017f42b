Imports System.IO
Imports PRINT_Reports

Public Class PRINTReportsTests
    ''' <summary>
    ''' Builds the print parameters around a freshly created empty .rpt in the temp folder, named
    ''' with a dash-free Guid so parallel tests never share a file; the query yields exactly the two
    ''' rows P101/2 and P102/3 and the single parameter tu_ngay that the export assertions look for.
    ''' </summary>
    Private Shared Function NewPara(ByVal cn As SqlConnection) As ClsBasePrintPreview
        Dim rpt As String = Path.Combine(Path.GetTempPath(), "DanhSachPhong_" & Guid.NewGuid().ToString("N") & ".rpt")
        ' The file has to exist for the export to run; the missing-file test deletes it to take
        ' the other path.
        File.WriteAllText(rpt, "")
        Dim para As New ClsBasePrintPreview(rpt, cn)
        para.SQLQueries.Add("SELECT N'P101' AS ma_phong, 2 AS so_khach UNION ALL SELECT N'P102', 3")
        para.COLL_CRYSTALL_PARA.Add("tu_ngay", New ClsBasePrintPreview.ClsCrystalParameter("tu_ngay", "2026-12-01"))
        Return para
    End Function

    <Fact>
    Public Sub ExportReportPDF_WritesBoundRowsAndParameters()
        Using cn = TestDb.Hotel(), frm As New frmPreview
            Dim para = NewPara(cn)
            frm.mObjPara = para
            ' The PDF goes next to the report with the same base name, e.g.
            ' DanhSachPhong_<guid>.rpt becomes DanhSachPhong_<guid>.pdf.
            Dim pdf As String = Path.ChangeExtension(para.ReportFileName, "pdf")
            Assert.True(frm.ExportReportPDF(pdf))
            Dim text As String = File.ReadAllText(pdf, System.Text.Encoding.ASCII)
            Assert.StartsWith("%PDF-", text)
            ' Each row appears as a parenthesized PDF string (code, padding, a bar, the guest
            ' count), so the patterns allow any padding width rather than a fixed column layout.
            Assert.Matches("\(P101 +\| 2 *\)", text)
            Assert.Matches("\(P102 +\| 3 *\)", text)
            Assert.Contains("(tu_ngay: 2026-12-01)", text)
        End Using
    End Sub

    <Fact>
    Public Sub ExportReportPDFToStream_KeepsSubreportOfLoadedReport()
        Using cn = TestDb.Hotel(), frm As New frmPreview
            Dim para = NewPara(cn)
            ' The subreport is attached to the report loaded here and then handed over as
            ' ReportObject; the Minibar assertion passes only if the export uses this object
            ' instead of reloading the file.
            frm.NewReport(para.ReportFileName)
            Dim sub1 As New DataSet
            sub1.Tables.Add("ChiTiet").Columns.Add("dich_vu")
            sub1.Tables(0).Rows.Add("Minibar")
            frm.ViewSubReport1("ChiTiet", sub1)
            para.ReportObject = frm.oRpt
            frm.mObjPara = para
            ' s is read straight after the call, so the test depends on the call assigning it.
            Dim s As Stream = Nothing
            frm.ExportReportPDFToStream(s)
            Dim text As String = New StreamReader(s, System.Text.Encoding.ASCII).ReadToEnd()
            Assert.Matches("\(P101 +\| 2 *\)", text)
            Assert.Matches("\(Minibar *\)", text)
        End Using
    End Sub

    <Fact>
    Public Sub ExportReportPDF_MissingReportFile_WritesNothing()
        Using cn = TestDb.Hotel(), frm As New frmPreview
            Dim para = NewPara(cn)
            ' With the .rpt gone, only the absence of the PDF is checked; the return value is
            ' ignored.
            File.Delete(para.ReportFileName)
            frm.mObjPara = para
            Dim pdf As String = Path.ChangeExtension(para.ReportFileName, "pdf")
            frm.ExportReportPDF(pdf)
            Assert.False(File.Exists(pdf))
        End Using
    End Sub
End Class
