Imports ChiTietSoLuongVatTu1
''' <summary>The mini-bar dialog: the goods lines of one mini bar, with OK and Cancel.</summary>
Friend Class frmMiniBar
    Inherits System.Windows.Forms.Form

    Friend WithEvents lvHangHoa As New ListView
    Friend WithEvents cmdOk As New Button
    Friend WithEvents cmdCancel As New Button

    ''' <summary>
    ''' mObject must be set before ShowHangHoa or a double click, because both read its HangHoa.
    ''' ColHangHoa supplies the goods to choose from.
    ''' </summary>
    Public mObject As BFOMiniBar
    Public ColHangHoa As DorriVan.BLColVatTu1

    Public Sub New()
        Me.Name = "frmMiniBar"
        Me.Text = "Mini bar"
        lvHangHoa.Name = "lvHangHoa"
        cmdOk.Name = "cmdOk"
        cmdCancel.Name = "cmdCancel"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(420, 300)
        lvHangHoa.SetBounds(12, 12, 396, 240)
        lvHangHoa.View = View.Details
        lvHangHoa.FullRowSelect = True
        lvHangHoa.Columns.Add("Ngày tháng", 100)
        lvHangHoa.Columns.Add("Tên", 200)
        lvHangHoa.Columns.Add("Số lượng", 90, HorizontalAlignment.Right)
        cmdOk.Text = "&OK" : cmdOk.Location = New Point(252, 264)
        cmdOk.DialogResult = DialogResult.OK
        cmdCancel.Text = "&Cancel" : cmdCancel.Location = New Point(333, 264)
        cmdCancel.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {lvHangHoa, cmdOk, cmdCancel})
        Me.AcceptButton = cmdOk
        Me.CancelButton = cmdCancel
    End Sub

    Friend Sub ShowHangHoa()
        ' The list is cleared first, so a refill after adding goods does not repeat rows.
        lvHangHoa.Items.Clear()
        mObject.HangHoa.ShowToListView(lvHangHoa, True)
    End Sub

    Private Sub lvHangHoa_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvHangHoa.DoubleClick
        If lvHangHoa.SelectedItems.Count = 0 Then Exit Sub
        Dim mTag As Object = lvHangHoa.SelectedItems(0).Tag
        ' A String tag marks the add row. The goods chosen are added to the collection, and the
        ' whole list is rebuilt. Any other tag is a goods line, and its row is redrawn in place
        ' only when that line's own dialog returns True.
        If TypeOf mTag Is String Then
            mObject.HangHoa.InputData(ColHangHoa, Text, False)
            ShowHangHoa()
        ElseIf CType(mTag, BLChiTietSoLuongVatTu1).Show(ColHangHoa, Text) Then
            CType(mTag, BLChiTietSoLuongVatTu1).ShowToListView(lvHangHoa.SelectedItems(0))
        End If
    End Sub
End Class
