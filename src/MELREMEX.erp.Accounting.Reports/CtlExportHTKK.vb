' Builds the XML files that the HTKK software reads for VAT output (VATType 1) or input invoice
' lists. ExportHTKK picks the file-name template and the target folder, then hands a copy of the
' rows to ExportDauRa or ExportDauVao. Each of those splits the rows by ma_thue into section views
' and turns each view into numbered cell rows with LoadData. It then adds a summary section and
' writes the Sections object through FTXmlSerializer. The numbering lives in the shared field
' CurrentCellIndex, which each exporter resets and then advances in section order: by one per row
' inside LoadData, and by TaxStep between sections, so the sections must be built in the order
' shown.
Option Compare Text

Imports MELREMEX.Coms.Subs
Imports MELREMEX.Coms.Subs.templateFileSelector
Imports MELREMEX.Coms.funcs
Imports MELREMEX.Coms.sqlAdapter

Imports MELREMEX.erp.Reports.PublicSubAndFunc
Imports MELREMEX.Coms
Imports MELREMEX.Coms.Subs.templateFileSelector.templateTypeConstants
Imports MELREMEX.erp.Reports.CaculateRpt


Public Class CtlExportHTKK

    Dim TableCell As String = "Cell"
    ''' <summary>
    ''' Row number given to the first data row. Each exporter starts CurrentCellIndex one below it
    ''' because LoadData increments before use.
    ''' </summary>
    Dim FirstCellIndex As Integer = 8
    ''' <summary>
    ''' Offset added to a row's number to form its CellID2 row; for example, row 8 gets CellID2
    ''' values ending in 18.
    ''' </summary>
    Dim CellID2Step As Int16 = 10
    ''' <summary>
    ''' Running row number shared by the exporters and LoadData. It carries over from one section to
    ''' the next and ends where the summary cells are placed.
    ''' </summary>
    Dim CurrentCellIndex As Integer


    ''' <summary>
    ''' Gap added to CurrentCellIndex after each of the first four sections, so a section's rows
    ''' start TaxStep + 1 numbers after the previous section's last row.
    ''' </summary>
    Dim TaxStep As Integer = 4

    ''' <summary>
    ''' Does nothing when RadioButton1 is checked or the folder dialog is cancelled. Errors raised
    ''' while naming or exporting are passed to LogDefect rather than rethrown; ExportDauRa shows
    ''' its own errors, while ExportDauVao's reach this handler.
    ''' </summary>
    Public Overloads Sub ExportHTKK(ByVal madvcs As String, ByVal tu_ngay As Date, ByVal den_ngay As Date, ByVal dtb As DataTable, ByVal VATType As Integer)

        If Me.RadioButton1.Checked Then Exit Sub
        Dim FileTemplate As String
        ' VATType 1 picks the 01_1 template family and any other value picks the 01_2 family,
        ' while the quarterly check box picks the Q variant. Each template is read from a stored
        ' parameter with the shown default and is filled through its {0} slot with the period.
        If VATType = 1 Then
            If Me.ExportQuately.Checked Then
                FileTemplate = Get_Parameter("common%HTKK_VAT_Daura_Quately", "01_1_GTGT_Q{0}.xml", Nothing, True, True, "")
            Else
                FileTemplate = Get_Parameter("common%HTKK_VAT_Daura", "01_1_GTGT_{0}.xml", Nothing, True, True, "")
            End If
        Else
            If Me.ExportQuately.Checked Then
                FileTemplate = Get_Parameter("common%HTKK_VAT_Dauvao_Quately", "01_2_GTGT_Q{0}.xml", Nothing, True, True, "")
            Else
                FileTemplate = Get_Parameter("common%HTKK_VAT_Dauvao", "01_2_GTGT_{0}.xml", Nothing, True, True, "")
            End If
        End If

        'Kiểm tra thư mục Export HTKK
        Dim MaSoThue = CString(sqlClientExecScalar("select ms_thue from tblDM_DVCS where madvcs=N'" & CString(madvcs, True).Replace("'", "''") & "'", True), False)

        ' The unit's tax code is read first, with quotes doubled in the SQL literal, because the
        ' folder search below looks for a subfolder named after it. The last chosen folder is kept
        ' as a parameter and offered as the dialog's starting path.
        Dim DataFilesLocation = Get_Parameter("common%HTKKDefaultLocation", "C:\Program Files\HTKK300\DataFiles", Nothing, True, True, "")
        Dim FolderBrowserDlg As New System.Windows.Forms.FolderBrowserDialog() With {.Description = "Xin hãy chỉ đến thư mục mà bạn đã cài đặt phần mềm HTKK, hoặc thư mục lưu trữ dữ liệu HTKK của bạn", .SelectedPath = DataFilesLocation}
        If FolderBrowserDlg.ShowDialog(Me.FindForm()) = System.Windows.Forms.DialogResult.OK Then
            DataFilesLocation = FolderBrowserDlg.SelectedPath
            ' The chosen path is saved before any subfolder search, so the next run starts from
            ' what the user picked, not from the tax-code folder found below.
            Set_Parameter("common%HTKKDefaultLocation", True, True, "") = DataFilesLocation
            ' When the chosen folder does not already end with the tax code, the first subfolder
            ' at any depth whose name matches MaSoThue replaces it. If none is found, the chosen
            ' folder is kept.
            If Not DataFilesLocation.EndsWith(MaSoThue) Then
                Try
                    For Each s In IO.Directory.GetDirectories(DataFilesLocation, MaSoThue, IO.SearchOption.AllDirectories)
                        If s.EndsWith(MaSoThue) Then
                            DataFilesLocation = s
                            Exit For
                        End If
                    Next
                Catch ex As UnauthorizedAccessException
                    ' A subfolder that cannot be read stops the search, and the chosen folder is used.
                End Try
            End If
        Else
            ' Cancelling the dialog ends the export without writing anything.
            Exit Sub
        End If

        Try

            ' The monthly name part is the two-digit month of tu_ngay followed by its year;
            ' den_ngay is not used for naming. For the quarterly option it becomes the two-digit
            ' quarter: month 11 gives (11 - 1) \ 3 + 1 = 4, so "04" followed by the year.
            Dim FileName = String.Concat(tu_ngay.Month.ToString.PadLeft(2, "0"c), tu_ngay.Year)
            Dim FullFileName = String.Format(FileTemplate, FileName)
            If Me.ExportQuately.Checked Then
                FileName = ((tu_ngay.Month - 1) \ 3 + 1).ToString.PadLeft(2, "0"c) & tu_ngay.Year
                FullFileName = String.Format(FileTemplate, FileName)
            End If
            ' The file is written inside the chosen or found folder, replacing any file of that
            ' name.
            FullFileName = IO.Path.Combine(DataFilesLocation, FullFileName)
            ' Taking the current rows into a new table leaves out deleted rows and gives the
            ' exporters a separate table to filter.
            Dim dtv As New DataView(dtb, "", "", DataViewRowState.CurrentRows)

            ' Any VATType other than 1 goes to the input-VAT exporter.
            If VATType = 1 Then ExportDauRa(FullFileName, dtv.ToTable) Else ExportDauVao(FullFileName, dtv.ToTable)

        Catch ex As Exception
            LogDefect(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Writes the output-VAT file as four invoice sections chosen by ma_thue (other codes, then 0,
    ''' 5 and 10), a fifth for rows whose ma_thue is 'xxx-xxx', and a summary section. The VAT
    ''' percent passed to LoadData only fills the placeholder row used when a section is empty.
    ''' </summary>
    Private Sub ExportDauRa(ByVal FileName As String, ByVal dtbSource As DataTable)

        ' VAT Dau ra
        Try

            ' Reset so that the first row of section one is numbered FirstCellIndex (8).
            CurrentCellIndex = FirstCellIndex - 1
            If Me.RadioButton3.Checked = True Then
            Else
            End If

            Dim xiSections As New Sections
            Dim xiaSectionsSection(6) As SectionsSection
            xiSections.Section = xiaSectionsSection
            'Phần 1: Thông tin thuế
            Dim xiSectionsSection1 As New SectionsSection()
            ' Every section is sorted by invoice date and then by invoice number, which fixes the
            ' row order and so the cell numbers in the file.
            Dim dtv As New DataView(dtbSource, "ma_thue <> '0' and ma_thue <>'5' and ma_thue <> '10'", "ngay_hd,so_hd", DataViewRowState.CurrentRows)

            xiSectionsSection1.Cells = LoadData(dtv, 0)
            xiaSectionsSection(0) = xiSectionsSection1
            ' Advance by TaxStep after the section's last row. With one row in section one, the
            ' index goes from 8 to 12 and section two starts at 13.
            CurrentCellIndex += TaxStep

            Dim xiSectionsSection2 As New SectionsSection()
            dtv = New DataView(dtbSource, "ma_thue = '0'", "ngay_hd,so_hd", DataViewRowState.CurrentRows)
            xiSectionsSection2.Cells = LoadData(dtv, 0)
            xiaSectionsSection(1) = xiSectionsSection2
            CurrentCellIndex += TaxStep

            Dim xiSectionsSection3 As New SectionsSection()
            dtv = New DataView(dtbSource, "ma_thue = '5'", "ngay_hd,so_hd", DataViewRowState.CurrentRows)
            xiSectionsSection3.Cells = LoadData(dtv, 5)
            xiaSectionsSection(2) = xiSectionsSection3
            CurrentCellIndex += TaxStep

            Dim xiSectionsSection4 As New SectionsSection()
            dtv = New DataView(dtbSource, "ma_thue = '10'", "ngay_hd,so_hd", DataViewRowState.CurrentRows)
            xiSectionsSection4.Cells = LoadData(dtv, 10)
            xiaSectionsSection(3) = xiSectionsSection4
            CurrentCellIndex += TaxStep

            Dim xiSectionsSection5 As New SectionsSection()
            dtv = New DataView(dtbSource, "ma_thue = 'xxx-xxx'", "ngay_hd,so_hd", DataViewRowState.CurrentRows)
            xiSectionsSection5.Cells = LoadData(dtv, 0)
            ' No TaxStep is added after this section; the summary cells below are placed relative
            ' to its last row.
            xiaSectionsSection(4) = xiSectionsSection5

            'Phan HTKK 2: Chi tieu tong hop

            Dim xiSectionsSection6 As New SectionsSection()
            Dim xiaSectionsSectionCell(3) As SectionsSectionCellsCell

            xiaSectionsSectionCell(0) = New SectionsSectionCellsCell()
            ' Summary cells sit 4, 5 and 6 past the last detail row, with CellID2 shifted a
            ' further 10, 11 and 12. With one row per section the last row is 28, giving
            ' H_32/V_42, H_33/V_44 and H_34/V_46.
            xiaSectionsSectionCell(0).CellID = "H_" & (CurrentCellIndex + 4).ToString
            xiaSectionsSectionCell(0).CellID2 = "V_" & (CurrentCellIndex + 4 + 10).ToString
            xiaSectionsSectionCell(0).Encode = "1"
            xiaSectionsSectionCell(0).Receive = Nothing
            xiaSectionsSectionCell(0).StatusID = Nothing
            ' GetSum gets tien_dt with no filter here, so all rows count. The next two cells pass
            ' filters for rates 5 and 10, and for 0, 5 and 10.
            xiaSectionsSectionCell(0).Value = GetSum(dtbSource, "tien_dt", "").ToString

            xiaSectionsSectionCell(1) = New SectionsSectionCellsCell()
            xiaSectionsSectionCell(1).CellID = "H_" & (CurrentCellIndex + 5).ToString
            xiaSectionsSectionCell(1).CellID2 = "V_" & (CurrentCellIndex + 5 + 11).ToString
            xiaSectionsSectionCell(1).Encode = "1"
            xiaSectionsSectionCell(1).Receive = Nothing
            xiaSectionsSectionCell(1).StatusID = Nothing
            xiaSectionsSectionCell(1).Value = GetSum(dtbSource, "tien", "ma_thue = '5' or ma_thue='10'").ToString

            xiaSectionsSectionCell(2) = New SectionsSectionCellsCell()
            xiaSectionsSectionCell(2).CellID = "H_" & (CurrentCellIndex + 6).ToString
            xiaSectionsSectionCell(2).CellID2 = "V_" & (CurrentCellIndex + 6 + 12).ToString
            xiaSectionsSectionCell(2).Encode = "1"
            xiaSectionsSectionCell(2).Receive = Nothing
            xiaSectionsSectionCell(2).StatusID = Nothing
            xiaSectionsSectionCell(2).Value = GetSum(dtbSource, "tien_dt", "ma_thue = '0' or ma_thue = '5' or ma_thue='10'").ToString

            Dim xiaSectionsSectionCells As New Cells
            xiaSectionsSectionCells.Cell = xiaSectionsSectionCell

            ' The summary section holds a single Cells entry containing these cells.
            xiSectionsSection6.Cells = New Cells() {xiaSectionsSectionCells}

            xiaSectionsSection(5) = xiSectionsSection6

            Dim ser As New FTXmlSerializer(Of Sections)
            ser.SaveObjectToFile(FileName, xiSections)


        Catch ex As Exception
            ' Errors here are shown to the user and not rethrown, so they do not reach
            ' ExportHTKK's LogDefect handler.
            Msg(ex.Message, MsgBoxStyle.Information, "")
        End Try

    End Sub

    ''' <summary>
    ''' Writes the input-VAT file with the same layout as ExportDauRa. Section one holds rates 0, 5
    ''' and 10, section three holds all other codes except 'xxx-xxx', and sections two, four and
    ''' five each hold the 'xxx-xxx' rows, followed by the summary. It has no handler of its own, so
    ''' errors surface in ExportHTKK.
    ''' </summary>
    Private Sub ExportDauVao(ByVal FileName As String, ByVal dtbSource As DataTable)

        'VAT Dau Vao
        CurrentCellIndex = FirstCellIndex - 1

        If Me.RadioButton3.Checked = True Then
        Else
        End If

        Dim xiSections As New Sections
        Dim xiaSectionsSection(7) As SectionsSection
        xiSections.Section = xiaSectionsSection
        'Phần 1: Thông tin thuế
        Dim xiSectionsSection1 As New SectionsSection()
        Dim dtv As New DataView(dtbSource, "(ma_thue = '0' or ma_thue ='5' or ma_thue = '10')", "ngay_hd,so_hd", DataViewRowState.CurrentRows)

        xiSectionsSection1.Cells = LoadData(dtv, 0)
        xiaSectionsSection(0) = xiSectionsSection1
        CurrentCellIndex += TaxStep

        Dim xiSectionsSection2 As New SectionsSection()
        dtv = New DataView(dtbSource, "ma_thue ='xxx-xxx'", "ngay_hd,so_hd", DataViewRowState.CurrentRows)
        xiSectionsSection2.Cells = LoadData(dtv, 0)
        xiaSectionsSection(1) = xiSectionsSection2

        ' Between sections the index advances by TaxStep, just as in ExportDauRa.
        CurrentCellIndex += TaxStep
        Dim xiSectionsSection3 As New SectionsSection()

        dtv = New DataView(dtbSource, "ma_thue <> '0' and ma_thue <>'5' and ma_thue <> '10' and ma_thue <>'xxx-xxx'", "ngay_hd,so_hd", DataViewRowState.CurrentRows)
        xiSectionsSection3.Cells = LoadData(dtv, 0)
        xiaSectionsSection(2) = xiSectionsSection3
        CurrentCellIndex += TaxStep

        Dim xiSectionsSection4 As New SectionsSection()
        dtv = New DataView(dtbSource, "ma_thue ='xxx-xxx'", "ngay_hd,so_hd", DataViewRowState.CurrentRows)
        xiSectionsSection4.Cells = LoadData(dtv, 0)
        xiaSectionsSection(3) = xiSectionsSection4
        CurrentCellIndex += TaxStep

        Dim xiSectionsSection5 As New SectionsSection()
        dtv = New DataView(dtbSource, "ma_thue ='xxx-xxx'", "ngay_hd,so_hd", DataViewRowState.CurrentRows)
        xiSectionsSection5.Cells = LoadData(dtv, 0)
        xiaSectionsSection(4) = xiSectionsSection5

        'Phan HTKK 2: Chi tieu tong hop

        Dim xiSectionsSection6 As New SectionsSection()
        Dim xiaSectionsSectionCell(2) As SectionsSectionCellsCell

        xiaSectionsSectionCell(0) = New SectionsSectionCellsCell()
        ' Summary cells sit 13 and 14 past the last detail row, with CellID2 at 19 and 21 past it.
        ' With one row per section the last row is 28, giving H_41/V_47 and H_42/V_49.
        xiaSectionsSectionCell(0).CellID = "H_" & (CurrentCellIndex + 13).ToString
        xiaSectionsSectionCell(0).CellID2 = "V_" & (CurrentCellIndex + 19).ToString
        xiaSectionsSectionCell(0).Encode = "1"
        xiaSectionsSectionCell(0).Receive = Nothing
        xiaSectionsSectionCell(0).StatusID = Nothing
        ' Both summary cells pass no filter, so they cover all rows of dtbSource: tien_dt here,
        ' and tien in the next cell.
        xiaSectionsSectionCell(0).Value = GetSum(dtbSource, "tien_dt", "").ToString

        xiaSectionsSectionCell(1) = New SectionsSectionCellsCell()
        xiaSectionsSectionCell(1).CellID = "H_" & (CurrentCellIndex + 14).ToString
        xiaSectionsSectionCell(1).CellID2 = "V_" & (CurrentCellIndex + 21).ToString
        xiaSectionsSectionCell(1).Encode = "1"
        xiaSectionsSectionCell(1).Receive = Nothing
        xiaSectionsSectionCell(1).StatusID = Nothing
        xiaSectionsSectionCell(1).Value = GetSum(dtbSource, "tien", "").ToString

        Dim xiaSectionsSectionCells As New Cells
        xiaSectionsSectionCells.Cell = xiaSectionsSectionCell

        xiSectionsSection6.Cells = New Cells() {xiaSectionsSectionCells}

        xiaSectionsSection(5) = xiSectionsSection6


        Dim ser As New FTXmlSerializer(Of Sections)
        ser.SaveObjectToFile(FileName, xiSections)

    End Sub

    ''' <summary>
    ''' Fills the placeholder row that LoadData adds to an empty section. Setting ngay_hd to
    ''' DefaultDate makes the date cell come out empty, and pt_thue carries the section's rate.
    ''' </summary>
    Private Sub InitEmptyData(ByVal dtr As DataRow, ByVal VATPercent As Integer)
        dtr("pt_thue") = VATPercent
        dtr("ngay_hd") = DefaultDate
    End Sub

    ''' <summary>
    ''' Turns each kept row of the view into one Cells entry of 12 cells, in view order, advancing
    ''' CurrentCellIndex once per emitted row. An empty view still yields one row from a
    ''' placeholder, so every section appears in the file.
    ''' </summary>
    Private Function LoadData(ByVal dtvSource As DataView, ByVal VATPercent As Integer) As Cells()
        Dim result As New List(Of Cells)
        Dim FirstCell = "0"
        Dim dtbDetailData As DataTable = dtvSource.ToTable
        ' Nếu ko có dòng dữ liệu nào thì tạo 1 dòng rỗng để nhét dữ liệu mặc định vào
        If dtbDetailData.Rows.Count = 0 Then
            Dim dtr = dtbDetailData.NewRow
            InitEmptyData(dtr, VATPercent)
            dtbDetailData.Rows.Add(dtr)
        End If


        ' The template-symbol column is optional; when the table lacks KyHieuMauHoaDon, the second
        ' cell is left empty.
        Dim xlsColumnName = "KyHieuMauHoaDon"
        If Not dtbDetailData.Columns.Contains(xlsColumnName) Then
            xlsColumnName = ""
        End If

        For Each dtr As DataRow In dtbDetailData.Rows
            ' After the first emitted row, rows with neither an invoice number nor a tax code are
            ' dropped and use no row number. The first row is always kept, which is what lets the
            ' placeholder through.
            If (result.Count > 0) AndAlso CString(dtr("so_hd"), False) = "" AndAlso CString(dtr("ms_thue"), False) = "" Then
                Continue For
            End If

            Dim xisCells As New Cells
            Dim xiaCell(12) As SectionsSectionCellsCell
            xisCells.Cell = xiaCell

            ' Incremented before the cells are built, so a section's first row gets the number
            ' after the value left by the previous section.
            CurrentCellIndex += 1
            For i As Integer = 1 To 12
                Dim xisCell As SectionsSectionCellsCell = New SectionsSectionCellsCell
                'Mã bậc dữ liệu
                xisCell.CellID = Chr(66 + i) & "_" & CurrentCellIndex
                ' CellID letters come from Chr(66 + i), giving C through N for i = 1 to 12, so row
                ' 8's cells are C_8 to N_8. CellID2 uses a fixed letter per column plus the row
                ' number and CellID2Step.
                Select Case i

                    Case 1  'Dòng ko có thuế suất
                        ' Only the first emitted row of this call gets FirstCell "0"; later rows
                        ' get "1".
                        xisCell.FirstCell = FirstCell
                        If FirstCell = "0" Then FirstCell = "1"
                        xisCell.Value = ""
                        xisCell.CellID2 = "AU_" & (CurrentCellIndex + CellID2Step).ToString

                    Case 2  'Cột ký hiệu mẫu
                        xisCell.Value = If(xlsColumnName = "", "", CString(dtr(xlsColumnName), False))
                        xisCell.CellID2 = "C_" & (CurrentCellIndex + CellID2Step).ToString

                    Case 3  'Cột ký hiệu hóa đơn
                        xisCell.Value = CString(dtr("so_serial"), False)
                        xisCell.CellID2 = "E_" & (CurrentCellIndex + CellID2Step).ToString

                    Case 4  'Số hóa đơn
                        xisCell.Value = CString(dtr("so_hd"), False)
                        xisCell.CellID2 = "G_" & (CurrentCellIndex + CellID2Step).ToString

                    Case 5  'Ngày hóa đơn
                        ' DefaultDate marks a missing date, as in the placeholder row, and is
                        ' written as an empty value instead of a formatted date.
                        Dim invoiceDate = C_Date(dtr("ngay_hd"), False)
                        If invoiceDate = DefaultDate Then
                            xisCell.Value = String.Empty
                        Else
                            xisCell.Value = invoiceDate.ToString("dd/MM/yyyy")
                        End If
                        xisCell.CellID2 = "M_" & (CurrentCellIndex + CellID2Step).ToString

                    Case 6  'Tên người hoặc đơn vị bán
                        ' The alternate name ten_kh1 is used when it has non-blank text, otherwise
                        ' ten_kh. The tax code and item name below use the same fallback, though
                        ' the item check does not trim.
                        xisCell.Value = IIf(CString(dtr("ten_kh1"), False).Trim <> "", CString(dtr("ten_kh1"), False), CString(dtr("ten_kh"), False))
                        xisCell.CellID2 = "R_" & (CurrentCellIndex + CellID2Step).ToString

                    Case 7  'Mã số thuế
                        xisCell.Value = IIf(CString(dtr("ms_thue1"), False).Trim <> "", CString(dtr("ms_thue1"), False), CString(dtr("ms_thue"), False))
                        xisCell.CellID2 = "X_" & (CurrentCellIndex + CellID2Step).ToString

                    Case 8  'Mặt hàng
                        xisCell.Value = IIf(CString(dtr("ten_hh_dv"), False) <> "", CString(dtr("ten_hh_dv"), False), CString(dtr("ten_vt"), False))
                        xisCell.CellID2 = "AB_" & (CurrentCellIndex + CellID2Step).ToString

                    Case 9  'Doanh thu chưa thuế
                        xisCell.Value = CString(CDouble(dtr("tien_dt"), 0), False)
                        xisCell.CellID2 = "AF_" & (CurrentCellIndex + CellID2Step).ToString

                    Case 10 'Phần trăm thuế suất GTGT
                        xisCell.Value = CString(dtr("pt_thue"), False)
                        xisCell.CellID2 = "AJ_" & (CurrentCellIndex + CellID2Step).ToString

                    Case 11 'Thuế GTGT
                        xisCell.Value = CString(CDouble(dtr("tien"), 0), False)
                        xisCell.CellID2 = "AN_" & (CurrentCellIndex + CellID2Step).ToString

                    Case 12 'Diễn giải
                        xisCell.Value = CString(dtr("dien_giai"), False)
                        xisCell.CellID2 = "AR_" & (CurrentCellIndex + CellID2Step).ToString
                End Select
                ' Cell i goes into slot i - 1, filling slots 0 to 11.
                xisCells.Cell.SetValue(xisCell, i - 1)
            Next
            result.Add(xisCells)
        Next
        Return result.ToArray
    End Function

End Class
