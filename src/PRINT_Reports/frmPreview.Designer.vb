<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreview
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents CR_VIEW As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Public WithEvents mnuFile As System.Windows.Forms.MenuItem
    Public WithEvents mnuFilePara As System.Windows.Forms.MenuItem
    Public WithEvents mnuFileSep0 As System.Windows.Forms.MenuItem
    Public WithEvents mnuFileSep1 As System.Windows.Forms.MenuItem
    Public WithEvents mnuFileExit As System.Windows.Forms.MenuItem
    Public WithEvents mnuReport As System.Windows.Forms.MenuItem
    Public WithEvents mnuReports As System.Windows.Forms.MainMenu
    Public WithEvents mnuReportAction_MoveFirst As System.Windows.Forms.MenuItem
    Public WithEvents mnuReportAction_MovePrevious As System.Windows.Forms.MenuItem
    Public WithEvents mnuReportAction_MoveNext As System.Windows.Forms.MenuItem
    Public WithEvents mnuReportAction_MoveLast As System.Windows.Forms.MenuItem
    Public WithEvents mnuReportAction_Sep0 As System.Windows.Forms.MenuItem
    Public WithEvents mnuReportAction_GotoPage As System.Windows.Forms.MenuItem
    Public WithEvents mnuReportAction_Sep1 As System.Windows.Forms.MenuItem
    Public WithEvents mnuReportAction_PrintReport As System.Windows.Forms.MenuItem
    Public WithEvents mnuFileExport As System.Windows.Forms.MenuItem

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPreview))
        Me.CR_VIEW = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.mnuReports = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        Me.mnuFilePara = New System.Windows.Forms.MenuItem()
        Me.mnuFileSep0 = New System.Windows.Forms.MenuItem()
        Me.mnuFileExport = New System.Windows.Forms.MenuItem()
        Me.mnuFileSep1 = New System.Windows.Forms.MenuItem()
        Me.mnuFileExit = New System.Windows.Forms.MenuItem()
        Me.mnuReport = New System.Windows.Forms.MenuItem()
        Me.mnuReportAction_MoveFirst = New System.Windows.Forms.MenuItem()
        Me.mnuReportAction_MovePrevious = New System.Windows.Forms.MenuItem()
        Me.mnuReportAction_MoveNext = New System.Windows.Forms.MenuItem()
        Me.mnuReportAction_MoveLast = New System.Windows.Forms.MenuItem()
        Me.mnuReportAction_Sep0 = New System.Windows.Forms.MenuItem()
        Me.mnuReportAction_GotoPage = New System.Windows.Forms.MenuItem()
        Me.mnuReportAction_Sep1 = New System.Windows.Forms.MenuItem()
        Me.mnuReportAction_PrintReport = New System.Windows.Forms.MenuItem()
        Me.SuspendLayout()
        '
        'CR_VIEW
        '
        Me.CR_VIEW.ActiveViewIndex = -1
        Me.CR_VIEW.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CR_VIEW.Cursor = System.Windows.Forms.Cursors.Default
        Me.CR_VIEW.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CR_VIEW.EnableDrillDown = False
        Me.CR_VIEW.EnableToolTips = False
        Me.CR_VIEW.Location = New System.Drawing.Point(0, 0)
        Me.CR_VIEW.Name = "CR_VIEW"
        Me.CR_VIEW.ShowCloseButton = False
        Me.CR_VIEW.ShowExportButton = False
        Me.CR_VIEW.ShowRefreshButton = False
        Me.CR_VIEW.Size = New System.Drawing.Size(789, 351)
        Me.CR_VIEW.TabIndex = 0
        Me.CR_VIEW.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'mnuReports
        '
        Me.mnuReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuReport})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFilePara, Me.mnuFileSep0, Me.mnuFileExport, Me.mnuFileSep1, Me.mnuFileExit})
        Me.mnuFile.Text = "File"
        '
        'mnuFilePara
        '
        Me.mnuFilePara.Index = 0
        Me.mnuFilePara.Shortcut = System.Windows.Forms.Shortcut.CtrlT
        Me.mnuFilePara.Text = "Set Parameter..."
        '
        'mnuFileSep0
        '
        Me.mnuFileSep0.Index = 1
        Me.mnuFileSep0.Text = "-"
        '
        'mnuFileExport
        '
        Me.mnuFileExport.Index = 2
        Me.mnuFileExport.Text = "Export ..."
        '
        'mnuFileSep1
        '
        Me.mnuFileSep1.Index = 3
        Me.mnuFileSep1.Text = "-"
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Index = 4
        Me.mnuFileExit.Shortcut = System.Windows.Forms.Shortcut.CtrlQ
        Me.mnuFileExit.Text = "Close"
        '
        'mnuReport
        '
        Me.mnuReport.Index = 1
        Me.mnuReport.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuReportAction_MoveFirst, Me.mnuReportAction_MovePrevious, Me.mnuReportAction_MoveNext, Me.mnuReportAction_MoveLast, Me.mnuReportAction_Sep0, Me.mnuReportAction_GotoPage, Me.mnuReportAction_Sep1, Me.mnuReportAction_PrintReport})
        Me.mnuReport.Text = "Report"
        '
        'mnuReportAction_MoveFirst
        '
        Me.mnuReportAction_MoveFirst.Index = 0
        Me.mnuReportAction_MoveFirst.Shortcut = System.Windows.Forms.Shortcut.CtrlK
        Me.mnuReportAction_MoveFirst.Text = "Move First"
        '
        'mnuReportAction_MovePrevious
        '
        Me.mnuReportAction_MovePrevious.Index = 1
        Me.mnuReportAction_MovePrevious.Shortcut = System.Windows.Forms.Shortcut.CtrlM
        Me.mnuReportAction_MovePrevious.Text = "Move Previous"
        '
        'mnuReportAction_MoveNext
        '
        Me.mnuReportAction_MoveNext.Index = 2
        Me.mnuReportAction_MoveNext.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.mnuReportAction_MoveNext.Text = "Move Next"
        '
        'mnuReportAction_MoveLast
        '
        Me.mnuReportAction_MoveLast.Index = 3
        Me.mnuReportAction_MoveLast.Shortcut = System.Windows.Forms.Shortcut.CtrlL
        Me.mnuReportAction_MoveLast.Text = "Move Last"
        '
        'mnuReportAction_Sep0
        '
        Me.mnuReportAction_Sep0.Index = 4
        Me.mnuReportAction_Sep0.Text = "-"
        '
        'mnuReportAction_GotoPage
        '
        Me.mnuReportAction_GotoPage.Index = 5
        Me.mnuReportAction_GotoPage.Shortcut = System.Windows.Forms.Shortcut.CtrlG
        Me.mnuReportAction_GotoPage.Text = "Goto Page ..."
        '
        'mnuReportAction_Sep1
        '
        Me.mnuReportAction_Sep1.Index = 6
        Me.mnuReportAction_Sep1.Text = "-"
        '
        'mnuReportAction_PrintReport
        '
        Me.mnuReportAction_PrintReport.Index = 7
        Me.mnuReportAction_PrintReport.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.mnuReportAction_PrintReport.Text = "Print Report"
        '
        'frmPreview
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(789, 351)
        Me.Controls.Add(Me.CR_VIEW)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.mnuReports
        Me.Name = "frmPreview"
        Me.Text = "Preview"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
End Class
