''' <summary>
''' Displays an HTML e-invoice in an embedded browser and offers three print paths; callers must
''' invoke the load method with a file path, as it is not tied to the form's Load event.
''' </summary>
Public Class frmEinvoice_htmlViewer

    Public Sub frmEinvoice_htmlViewer_Load(ByVal fileName As String)
        'Load self
        Me.Show()
        Me.WebBrowser1.Navigate(fileName)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Prints straight away with the browser's current settings, without showing a dialog.
        WebBrowser1.Print()
    End Sub

    Private Sub btnPrintDialog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintDialog.Click
        WebBrowser1.ShowPrintDialog()
    End Sub

    Private Sub btnPrintSetups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintSetups.Click
        ' This button opens print preview, not page setup.
        WebBrowser1.ShowPrintPreviewDialog()
    End Sub
End Class
