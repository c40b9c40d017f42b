Imports MELREMEX.Controls
Imports MELREMEX.Coms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFailedPH
    Inherits MELREMEX.Controls.BaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents tbc As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lst1 As MELREMEX.Controls.lstListView
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents lst2 As MELREMEX.Controls.lstListView

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tbc = New System.Windows.Forms.TabControl
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lst1 = New MELREMEX.Controls.lstListView
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.lst2 = New MELREMEX.Controls.lstListView
        Me.tbc.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbc
        '
        Me.tbc.Controls.Add(Me.TabPage2)
        Me.tbc.Controls.Add(Me.TabPage3)
        Me.tbc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbc.Location = New System.Drawing.Point(0, 0)
        Me.tbc.Name = "tbc"
        Me.tbc.SelectedIndex = 0
        Me.tbc.Size = New System.Drawing.Size(722, 541)
        Me.tbc.TabIndex = 2
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lst1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(714, 515)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Danh sách chứng từ vật tư hàng hóa khai báo sai"
        Me.TabPage2.UseVisualStyleBackColor = True
        Me.TabPage2.Visible = False
        '
        'lst1
        '
        Me.lst1.AllowColumnReorder = True
        Me.lst1.AutoArrange = False
        Me.lst1.BackgroundImageTiled = True
        Me.lst1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lst1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst1.FullRowSelect = True
        Me.lst1.Get_SetFormatDate = MELREMEX.Coms.Date_Type.Date
        Me.lst1.GridLines = True
        Me.lst1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Clickable
        Me.lst1.HideSelection = False
        Me.lst1.Location = New System.Drawing.Point(0, 0)
        Me.lst1.Margin = New System.Windows.Forms.Padding(0)
        Me.lst1.Name = "lst1"
        Me.lst1.ShowGroups = False
        Me.lst1.ShowID = True
        Me.lst1.ShowItemToolTips = True
        Me.lst1.Size = New System.Drawing.Size(714, 515)
        Me.lst1.Strikeout_FielName = ""
        Me.lst1.TabIndex = 1
        Me.lst1.UseCompatibleStateImageBehavior = False
        Me.lst1.View = System.Windows.Forms.View.Details
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lst2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(714, 515)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Danh sách các chứng từ, định khoản, hạch toán không hợp lệ"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'lst2
        '
        Me.lst2.AllowColumnReorder = True
        Me.lst2.AutoArrange = False
        Me.lst2.BackgroundImageTiled = True
        Me.lst2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lst2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst2.FullRowSelect = True
        Me.lst2.Get_SetFormatDate = MELREMEX.Coms.Date_Type.Date
        Me.lst2.GridLines = True
        Me.lst2.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Clickable
        Me.lst2.HideSelection = False
        Me.lst2.Location = New System.Drawing.Point(0, 0)
        Me.lst2.Margin = New System.Windows.Forms.Padding(0)
        Me.lst2.Name = "lst2"
        Me.lst2.ShowGroups = False
        Me.lst2.ShowID = True
        Me.lst2.ShowItemToolTips = True
        Me.lst2.Size = New System.Drawing.Size(714, 515)
        Me.lst2.Strikeout_FielName = ""
        Me.lst2.TabIndex = 2
        Me.lst2.UseCompatibleStateImageBehavior = False
        Me.lst2.View = System.Windows.Forms.View.Details
        '
        'frmFailedPH
        '
        Me.ClientSize = New System.Drawing.Size(722, 541)
        Me.Controls.Add(Me.tbc)
        Me.Get_Set_ReportForm = True
        Me.Name = "frmFailedPH"
        Me.tbc.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
