Imports MELREMEX.Controls
Imports System.ComponentModel
Imports MELREMEX.Controls.forms.ctlValue
Imports MELREMEX.Coms
Imports MELREMEX.Coms.Subs
Imports MELREMEX.eInvoices
Imports MELREMEX.erp.Reports

Partial Class frmTH_To_khai_thue
    Inherits MELREMEX.Controls.BaseForm
    
    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents BtnOK_Cancel1 As MELREMEX.Controls.btnOK_Cancel
    Friend WithEvents madvcs As MELREMEX.Controls.ctlLookup
    Friend WithEvents tu_ngay As MELREMEX.Controls.dtpBase
    Friend WithEvents Release As MELREMEX.Controls.ctlRelease
    Friend WithEvents den_ngay As MELREMEX.Controls.dtpBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BtnOK_Cancel1 = New MELREMEX.Controls.btnOK_Cancel
        Me.madvcs = New MELREMEX.Controls.ctlLookup
        Me.tu_ngay = New MELREMEX.Controls.dtpBase
        Me.den_ngay = New MELREMEX.Controls.dtpBase
        Me.Release = New MELREMEX.Controls.ctlRelease
        Me.SuspendLayout()
        '
        'BtnOK_Cancel1
        '
        Me.BtnOK_Cancel1.Location = New System.Drawing.Point(391, 183)
        Me.BtnOK_Cancel1.Name = "BtnOK_Cancel1"
        Me.BtnOK_Cancel1.Size = New System.Drawing.Size(128, 24)
        Me.BtnOK_Cancel1.TabIndex = 4
        '
        'madvcs
        '
        Me.madvcs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.madvcs.Location = New System.Drawing.Point(12, 12)
        Me.madvcs.Name = "madvcs"
        Me.madvcs.Set_AllowEmpty = True
        Me.madvcs.Set_DefaultFilter = Nothing
        Me.madvcs.Set_Select_tk_tonghop = False
        Me.madvcs.Set_Type = "madvcs"
        Me.madvcs.Setlbl_Text = "Mã đơn vị cơ sở"
        Me.madvcs.Setlbl_Width = 95
        Me.madvcs.Size = New System.Drawing.Size(518, 20)
        Me.madvcs.TabIndex = 0
        Me.madvcs.TextBoxWidth = 100
        Me.madvcs.ty_gia = 0R
        '
        'tu_ngay
        '
        Me.tu_ngay.FormatDate = MELREMEX.Coms.Date_Type.Date
        Me.tu_ngay.Location = New System.Drawing.Point(12, 33)
        Me.tu_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.tu_ngay.Name = "tu_ngay"
        Me.tu_ngay.Set_lblText = "Từ tháng"
        Me.tu_ngay.Setdtp_Style = 2
        Me.tu_ngay.Setlbl_Width = 95
        Me.tu_ngay.Size = New System.Drawing.Size(193, 20)
        Me.tu_ngay.TabIndex = 1
        Me.tu_ngay.Value = New Date(2006, 10, 1, 0, 0, 0, 0)
        '
        'den_ngay
        ' 
        Me.den_ngay.FormatDate = MELREMEX.Coms.Date_Type.Date
        Me.den_ngay.Location = New System.Drawing.Point(12, 54)
        Me.den_ngay.Margin = New System.Windows.Forms.Padding(0)
        Me.den_ngay.Name = "den_ngay"
        Me.den_ngay.Set_lblText = "Đến tháng"
        Me.den_ngay.Setdtp_Style = 3
        Me.den_ngay.Setlbl_Width = 95
        Me.den_ngay.Size = New System.Drawing.Size(193, 20)
        Me.den_ngay.TabIndex = 2
        Me.den_ngay.Value = New Date(2006, 10, 17, 0, 0, 0, 0)
        '
        'Release
        '
        Me.Release.AutoSize = True
        Me.Release.Location = New System.Drawing.Point(103, 87)
        Me.Release.Name = "Release"
        Me.Release.Size = New System.Drawing.Size(335, 69)
        Me.Release.TabIndex = 3
        '
        'frmTH_To_khai_thue
        '
        Me.ClientSize = New System.Drawing.Size(531, 221)
        Me.Controls.Add(Me.Release)
        Me.Controls.Add(Me.BtnOK_Cancel1)
        Me.Controls.Add(Me.madvcs)
        Me.Controls.Add(Me.tu_ngay)
        Me.Controls.Add(Me.den_ngay)
        Me.Name = "frmTH_To_khai_thue"
        Me.WindowStateShowDefault = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
