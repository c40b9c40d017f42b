''' <summary>
''' Asks for one item from a combo box; the caller fills cboCombo1 and reads its SelectedItem
''' after OK.
''' </summary>
Public Class frmInputData1Combo
    Public Function PrepareData() As Boolean
        If cboCombo1.Items.Count > 0 Then cboCombo1.SelectedIndex = 0
        cmdOK.Enabled = cboCombo1.SelectedItem IsNot Nothing
        Return True
    End Function

    Private Sub cboCombo1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboCombo1.SelectedIndexChanged
        cmdOK.Enabled = cboCombo1.SelectedItem IsNot Nothing
    End Sub
End Class
