<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTH_Bao_cao_luu_chuyen_tien_GT
    Inherits MELREMEX.erp.Accounting.Reports.frmTH_Bao_cao_luu_chuyen_tien_TT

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'frmTH_Bao_cao_luu_chuyen_tien_GT
        '
        Me.ClientSize = New System.Drawing.Size(606, 284)
        Me.Name = "frmTH_Bao_cao_luu_chuyen_tien_GT"
        Me.WindowStateShowDefault = True
        Me.ResumeLayout(False)

    End Sub

End Class
