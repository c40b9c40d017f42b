''' <summary>
''' Shows one audit entry (BSTheoDoiHanhDong.Show). The entry hooks its own handlers to the boxes
''' and buttons; OK takes the edited codes back into the entry.
''' </summary>
Public Class frmTheoDoiHoatDong
    Private mvarObject As BSTheoDoiHanhDong
    Public Property mObject() As BSTheoDoiHanhDong
        Get
            mObject = mvarObject
        End Get
        Set(ByVal Value As BSTheoDoiHanhDong)
            mvarObject = Value
        End Set
    End Property

    Public Function PrepareControls() As Boolean
        cmdOK.Enabled = False
        Return True
    End Function

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        If mvarObject.TakeObject() Then Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdNone_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNone.Click
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
