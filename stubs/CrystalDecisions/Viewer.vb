' Stand-in for CrystalDecisions.Windows.Forms (Crystal Reports viewer, which cannot be had here):
' shows the pages of the ReportDocument given as ReportSource as plain text, one page at a time.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.Windows.Forms
    Public Enum ToolPanelViewType
        None = 0
    End Enum

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly txtPage As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Dock = DockStyle.Fill, .Font = New Font(FontFamily.GenericMonospace, 9)}
        Private mSource As Object
        Private mPage As Integer = 1

        ''' <summary>
        ''' The properties below are only stored and change nothing shown here, unlike the Crystal
        ''' viewer, where they hide its buttons or turn off drill-down and tooltips.
        ''' </summary>
        Public Property DisplayBackgroundEdge As Boolean = True
        Public Property ActiveViewIndex As Integer
        Public Property EnableDrillDown As Boolean = True
        Public Property EnableToolTips As Boolean = True
        Public Property ShowCloseButton As Boolean = True
        Public Property ShowExportButton As Boolean = True
        Public Property ShowRefreshButton As Boolean = True
        Public Property ToolPanelView As ToolPanelViewType

        Public Sub New()
            Controls.Add(txtPage)
        End Sub

        Public Property ReportSource As Object
            Get
                Return mSource
            End Get
            Set(ByVal value As Object)
                mSource = value
                ShowNthPage(1)
            End Set
        End Property

        Private ReadOnly Property Report As ReportDocument
            Get
                ' A source that is not a ReportDocument, such as a report file path the Crystal
                ' viewer would load, gives an empty page here.
                Return TryCast(mSource, ReportDocument)
            End Get
        End Property

        Public Function GetCurrentPageNumber() As Integer
            Return mPage
        End Function

        ''' <summary>Shows page n, kept within the first and the last page.</summary>
        Public Sub ShowNthPage(ByVal pageNumber As Integer)
            If Report Is Nothing Then
                txtPage.Text = ""
                Return
            End If
            mPage = Math.Max(1, Math.Min(pageNumber, Report.Pages.Count))
            txtPage.Text = String.Join(vbCrLf, Report.Pages(mPage - 1))
            txtPage.Select(0, 0)
        End Sub

        Public Sub ShowFirstPage()
            ShowNthPage(1)
        End Sub

        Public Sub ShowPreviousPage()
            ShowNthPage(mPage - 1)
        End Sub

        Public Sub ShowNextPage()
            ShowNthPage(mPage + 1)
        End Sub

        Public Sub ShowLastPage()
            ShowNthPage(Integer.MaxValue)
        End Sub

        Public Sub PrintReport()
            If Report IsNot Nothing Then Report.PrintToPrinter(1, True, 0, 0)
        End Sub

        ''' <summary>Asks for a file name and exports the report to it as a PDF.</summary>
        Public Sub ExportReport()
            If Report Is Nothing Then Return
            Using dlg As New SaveFileDialog With {.Filter = "PDF (*.pdf)|*.pdf", .DefaultExt = "pdf"}
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                Report.ExportOptions.ExportDestinationType = ExportDestinationType.DiskFile
                Report.ExportOptions.ExportFormatType = ExportFormatType.PortableDocFormat
                Report.ExportOptions.DestinationOptions = New DiskFileDestinationOptions With {.DiskFileName = dlg.FileName}
                Report.Export()
            End Using
        End Sub
    End Class
End Namespace
