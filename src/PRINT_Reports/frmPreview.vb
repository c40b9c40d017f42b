''' <summary>
''' Shows, prints or exports a Crystal Reports document held in oRpt through the CR_VIEW viewer,
''' driven by a late-bound parameter object set through mObjPara. That object supplies either a
''' ready report object or a report file name, a DataSet whose tables are bound to the report by
''' position, and a collection of named parameter values. ViewReport, its printing overload and the
''' two PDF exports each repeat the same sequence: load, bind tables, set parameters, refresh. Only
''' then do they display, print or export. mObjPara must be set before any of them runs, because
''' each reads it without first checking it.
''' </summary>
Public Class frmPreview
    Public WithEvents oRpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private mvarmObjPara As Object
    Public WriteOnly Property mObjPara() As Object
        Set(ByVal value)
            mvarmObjPara = value
            ' With late binding, a missing AllowGetPara member or a failed read skips the
            ' assignment, so enable keeps its default False and the Set Parameter menu stays
            ' disabled.
            On Error Resume Next
            Dim enable As Boolean
            If Not (mvarmObjPara Is Nothing) Then
                enable = mvarmObjPara.AllowGetPara
            Else
                enable = (False)
            End If
            mnuFilePara.Enabled = enable
        End Set
    End Property
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' One handler serves all six navigation items; Select Case True runs the first branch whose
    ''' menu item is the same object as sender.
    ''' </summary>
    Private Sub mnuReportAction_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuReportAction_MoveFirst.Click, mnuReportAction_MoveLast.Click, mnuReportAction_MoveNext.Click, mnuReportAction_GotoPage.Click, mnuReportAction_PrintReport.Click, mnuReportAction_MovePrevious.Click
        Select Case True
            Case sender Is mnuReportAction_MoveFirst
                CR_VIEW.ShowFirstPage()
            Case sender Is mnuReportAction_MovePrevious
                CR_VIEW.ShowPreviousPage()
            Case sender Is mnuReportAction_MoveNext
                CR_VIEW.ShowNextPage()
            Case sender Is mnuReportAction_MoveLast
                CR_VIEW.ShowLastPage()
            Case sender Is mnuReportAction_PrintReport
                CR_VIEW.PrintReport()
            Case sender Is mnuReportAction_GotoPage
                Dim iPage As Integer
                Try
                    ' The prompt defaults to the current page number, so accepting it unchanged
                    ' redisplays that page; Val turns non-numeric text into 0 instead of throwing.
                    iPage = Val(InputBox("Input Page Number To Display", "Show n Page", CR_VIEW.GetCurrentPageNumber, , ))
                    CR_VIEW.ShowNthPage(iPage)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
        End Select
    End Sub

    Private Sub mnuFileExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileExport.Click
        CR_VIEW.ExportReport()
    End Sub

    Private Sub mnuFileExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileExit.Click
        ' Hiding rather than closing keeps the form and its loaded report alive for a later call
        ' on the same instance.
        Me.Hide()
    End Sub

    Private Sub mnuFilePara_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFilePara.Click
        On Error Resume Next
        If Not (mvarmObjPara Is Nothing) Then
            ' The report is rebuilt only when GetPara returns True; under On Error Resume Next,
            ' any late-binding failure here just leaves the current view as it was.
            If mvarmObjPara.GetPara Then
                ViewReport()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The file is loaded only when no document exists yet; if oRpt is already set, FileName is
    ''' ignored and True is still returned. On an exception the result stays False after the
    ''' message.
    ''' </summary>
    Public Function NewReport(ByRef FileName As String) As Boolean
        Try
            If oRpt Is Nothing Then
                oRpt = New CrystalDecisions.CrystalReports.Engine.ReportDocument()
                oRpt.Load(FileName)
            End If
            NewReport = True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ' Dans la fenetre preview l'utilisateur peut changer d'état de parametre
    ' en cliquant sur Menu File -> Set Parameter
    Public Function ViewReport() As Boolean
        Try
            ' A ready report object on the parameter object takes precedence over its file name.
            If mvarmObjPara.ReportObject Is Nothing Then
                Dim FileName As String
                Try
                    FileName = mvarmObjPara.ReportFileName
                    If oRpt Is Nothing Then
                        oRpt = New CrystalDecisions.CrystalReports.Engine.ReportDocument()
                        oRpt.Load(FileName)
                    Else
                        ' An existing document is reloaded from the file, so a changed file name
                        ' replaces the previous layout.
                        oRpt.Load(FileName)
                    End If
                Catch ex As System.Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Function
                End Try
            Else
                Try
                    ' CType throws when ReportObject is not a ReportDocument; the message is shown
                    ' and the function returns False.
                    oRpt = CType(mvarmObjPara.ReportObject, CrystalDecisions.CrystalReports.Engine.ReportDocument)
                Catch ex As System.Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Function
                End Try
            End If
            Dim myDS As DataSet
            myDS = mvarmObjPara.LOADDATA
            Dim curTable As DataTable
            Dim TblIndex As Integer
            TblIndex = 0
            ' Tables are matched by position, not by name: with three DataSet tables, table 0
            ' feeds report table 0, table 1 feeds report table 1, and table 2 feeds report table
            ' 2. The DataSet order must therefore follow the report's table order.
            For Each curTable In myDS.Tables
                oRpt.Database.Tables(TblIndex).SetDataSource(curTable)
                curTable = Nothing
                TblIndex += 1
            Next
            ' Each Para_NAME must name a parameter defined in the loaded report; any failure here
            ' falls to the outer handler and the function returns False.
            For Each PCP As ClsBasePrintPreview.ClsCrystalParameter In mvarmObjPara.COLL_CRYSTALL_PARA.Values
                oRpt.SetParameterValue(PCP.Para_NAME, PCP.Para_VALUE)
                PCP = Nothing
            Next
            ' Data and parameters are applied before ReportSource is assigned, so the viewer's
            ' first render already uses them.
            oRpt.Refresh()
            CR_VIEW.DisplayBackgroundEdge = False
            CR_VIEW.ReportSource = oRpt
            ViewReport = True
            myDS.Clear()
            myDS = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' This printing overload ignores ReportObject and loads the file only when oRpt is Nothing. It
    ''' prints nCopies collated copies, and the page range 0 to 0 means all pages.
    ''' </summary>
    Public Function ViewReport(ByRef nCopies As Integer) As Boolean
        Try
            Dim FileName As String
            FileName = mvarmObjPara.ReportFileName
            If oRpt Is Nothing Then
                oRpt = New CrystalDecisions.CrystalReports.Engine.ReportDocument()
                oRpt.Load(FileName)
            End If
            Dim myDS As DataSet = mvarmObjPara.LOADDATA
            Dim curTable As DataTable
            Dim TblIndex As Integer = 0
            For Each curTable In myDS.Tables
                oRpt.Database.Tables(TblIndex).SetDataSource(curTable)
                curTable = Nothing
                TblIndex += 1
            Next
            For Each PCP As ClsBasePrintPreview.ClsCrystalParameter In mvarmObjPara.COLL_CRYSTALL_PARA.Values
                oRpt.SetParameterValue(PCP.Para_NAME, PCP.Para_VALUE)
                PCP = Nothing
            Next
            oRpt.Refresh()
            oRpt.PrintToPrinter(nCopies, True, 0, 0)
            ViewReport = True
            myDS.Clear()
            myDS = Nothing
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' oRpt must already be loaded. Because OpenSubreport sits outside the Try, its errors reach
    ''' the caller, while binding errors are shown in a message box. The DataSet tables are matched
    ''' to the subreport's tables by position, starting from the default index 0.
    ''' </summary>
    Public Overridable Sub ViewSubReport1(ByVal SubRptName As String, ByRef myDS As DataSet)
        Dim SubRpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
        SubRpt = oRpt.OpenSubreport(SubRptName)
        Dim curTable As DataTable
        Dim TblIndex As Integer
        Try
            For Each curTable In myDS.Tables
                SubRpt.Database.Tables(TblIndex).SetDataSource(curTable)
                curTable = Nothing
                TblIndex += 1
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the report the same way ViewReport does and writes it as a PDF to sFileName. Every
    ''' failure is swallowed without a message, so False is the only sign of an error.
    ''' </summary>
    Public Function ExportReportPDF(ByRef sFileName As String) As Boolean
        Try
            If mvarmObjPara.ReportObject Is Nothing Then
                Dim FileName As String
                Try
                    FileName = mvarmObjPara.ReportFileName
                    If oRpt Is Nothing Then
                        oRpt = New CrystalDecisions.CrystalReports.Engine.ReportDocument()
                        oRpt.Load(FileName)
                    Else
                        oRpt.Load(FileName)
                    End If
                Catch ex As System.Exception
                    Exit Function
                End Try
            Else
                Try
                    oRpt = CType(mvarmObjPara.ReportObject, CrystalDecisions.CrystalReports.Engine.ReportDocument)
                Catch ex As System.Exception
                    Exit Function
                End Try
            End If
            Dim myDS As DataSet
            myDS = mvarmObjPara.LOADDATA
            Dim curTable As DataTable
            Dim TblIndex As Integer
            TblIndex = 0
            For Each curTable In myDS.Tables
                oRpt.Database.Tables(TblIndex).SetDataSource(curTable)
                curTable = Nothing
                TblIndex += 1
            Next
            For Each PCP As ClsBasePrintPreview.ClsCrystalParameter In mvarmObjPara.COLL_CRYSTALL_PARA.Values
                oRpt.SetParameterValue(PCP.Para_NAME, PCP.Para_VALUE)
                PCP = Nothing
            Next
            oRpt.Refresh()
            ' The disk destination carries only the target path; the export format and destination
            ' type are set on the report's ExportOptions below.
            Dim dd As New CrystalDecisions.Shared.DiskFileDestinationOptions()
            dd.DiskFileName = sFileName
            With oRpt.ExportOptions
                .ExportDestinationType = CrystalDecisions.Shared.ExportDestinationType.DiskFile
                .ExportFormatType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                .DestinationOptions = dd
            End With
            Try
                oRpt.Export()
                ' True is set only after Export returns; an export exception leaves it False but
                ' still lets the DataSet be cleared.
                ExportReportPDF = True
            Catch ex As System.Exception

            End Try
            myDS.Clear()
            myDS = Nothing
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Builds the report the same way ViewReport does and hands the PDF back through the ByRef
    ''' FileReturn stream instead of a file. Failures are silent, so callers must check the Boolean
    ''' result before using FileReturn.
    ''' </summary>
    Public Function ExportReportPDFToStream(ByRef FileReturn As System.IO.Stream) As Boolean
        Try
            If mvarmObjPara.ReportObject Is Nothing Then
                Dim FileName As String
                Try
                    FileName = mvarmObjPara.ReportFileName
                    If oRpt Is Nothing Then
                        oRpt = New CrystalDecisions.CrystalReports.Engine.ReportDocument()
                        oRpt.Load(FileName)
                    Else
                        oRpt.Load(FileName)
                    End If
                Catch ex As System.Exception
                    Exit Function
                End Try
            Else
                Try
                    oRpt = CType(mvarmObjPara.ReportObject, CrystalDecisions.CrystalReports.Engine.ReportDocument)
                Catch ex As System.Exception
                    Exit Function
                End Try
            End If
            Dim myDS As DataSet
            myDS = mvarmObjPara.LOADDATA
            Dim curTable As DataTable
            Dim TblIndex As Integer
            TblIndex = 0
            For Each curTable In myDS.Tables
                oRpt.Database.Tables(TblIndex).SetDataSource(curTable)
                curTable = Nothing
                TblIndex += 1
            Next
            For Each PCP As ClsBasePrintPreview.ClsCrystalParameter In mvarmObjPara.COLL_CRYSTALL_PARA.Values
                oRpt.SetParameterValue(PCP.Para_NAME, PCP.Para_VALUE)
                PCP = Nothing
            Next
            oRpt.Refresh()
            With oRpt.ExportOptions
                .ExportDestinationType = CrystalDecisions.Shared.ExportDestinationType.NoDestination
                .ExportFormatType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
            End With
            Try
                ' ExportToStream takes the format directly and returns a new stream; the caller
                ' receives it and is responsible for reading and disposing of it.
                FileReturn = oRpt.ExportToStream(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat)
                ExportReportPDFToStream = True
            Catch ex As System.Exception
            End Try
            myDS.Clear()
            myDS = Nothing
        Catch ex As Exception
        End Try
    End Function
End Class
