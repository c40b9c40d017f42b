<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTH_Bang_can_doi_ke_toan
    Inherits MELREMEX.Controls.BaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents madvcs As MELREMEX.Controls.ctlLookup
    Friend WithEvents BtnOK_Cancel1 As MELREMEX.Controls.btnOK_Cancel
    Friend WithEvents Release As MELREMEX.Controls.ctlRelease
    Friend WithEvents ngay_ct As MELREMEX.Controls.dtpBase
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ngay_ct = New MELREMEX.Controls.dtpBase()
        Me.madvcs = New MELREMEX.Controls.ctlLookup()
        Me.BtnOK_Cancel1 = New MELREMEX.Controls.btnOK_Cancel()
        Me.Release = New MELREMEX.Controls.ctlRelease()
        Me.SuspendLayout()
        '
        'ngay_ct
        '
        Me.ngay_ct.FormatDate = MELREMEX.Coms.Date_Type.DateOnly
        Me.ngay_ct.Location = New System.Drawing.Point(44, 38)
        Me.ngay_ct.Margin = New System.Windows.Forms.Padding(0)
        Me.ngay_ct.Name = "ngay_ct"
        Me.ngay_ct.Set_lblText = "Số liệu đến ngày"
        Me.ngay_ct.Setdtp_Style = MELREMEX.Controls.Dtp_Style.EndDate
        Me.ngay_ct.Setlbl_Width = 100
        Me.ngay_ct.Size = New System.Drawing.Size(202, 20)
        Me.ngay_ct.TabIndex = 1
        Me.ngay_ct.Value = New Date(2006, 8, 22, 0, 0, 0, 0)
        '
        'madvcs
        '
        Me.madvcs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.madvcs.Location = New System.Drawing.Point(44, 17)
        Me.madvcs.Name = "madvcs"
        Me.madvcs.Set_DefaultFilter = Nothing
        Me.madvcs.Set_Type = "madvcs"
        Me.madvcs.Setlbl_Text = "Mã đơn vị"
        Me.madvcs.Setlbl_Width = 100
        Me.madvcs.Size = New System.Drawing.Size(569, 20)
        Me.madvcs.TabIndex = 0
        Me.madvcs.TextBoxWidth = 120
        Me.madvcs.ty_gia = 0R
        '
        'BtnOK_Cancel1
        '
        Me.BtnOK_Cancel1.Location = New System.Drawing.Point(145, 173)
        Me.BtnOK_Cancel1.Name = "BtnOK_Cancel1"
        Me.BtnOK_Cancel1.Size = New System.Drawing.Size(144, 24)
        Me.BtnOK_Cancel1.TabIndex = 3
        '
        'Release
        '
        Me.Release.AutoSize = True
        Me.Release.Location = New System.Drawing.Point(141, 71)
        Me.Release.Name = "Release"
        Me.Release.Size = New System.Drawing.Size(343, 69)
        Me.Release.TabIndex = 2
        '
        'frmTH_Bang_can_doi_ke_toan
        '
        Me.ClientSize = New System.Drawing.Size(617, 215)
        Me.Controls.Add(Me.Release)
        Me.Controls.Add(Me.BtnOK_Cancel1)
        Me.Controls.Add(Me.madvcs)
        Me.Controls.Add(Me.ngay_ct)
        Me.Name = "frmTH_Bang_can_doi_ke_toan"
        Me.WindowStateShowDefault = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
