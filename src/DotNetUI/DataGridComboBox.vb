''' <summary>
''' A combo box that adds only a public mode flag, which defaults to True.
''' </summary>
Public Class DataGridComboBox
    Inherits System.Windows.Forms.ComboBox

    Public isInEditOrNavigateMode As Boolean = True
End Class
