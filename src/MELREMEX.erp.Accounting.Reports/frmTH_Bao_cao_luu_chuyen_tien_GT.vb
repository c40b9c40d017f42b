''' <summary>
''' Takes all its behaviour from frmTH_Bao_cao_luu_chuyen_tien_TT and adds nothing.
''' </summary>
Public Class frmTH_Bao_cao_luu_chuyen_tien_GT
    Inherits frmTH_Bao_cao_luu_chuyen_tien_TT

End Class
