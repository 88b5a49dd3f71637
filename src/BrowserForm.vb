''' <summary>
''' Handlers that open the embedded WebBrowser control's own print and save-as dialogs for the page
''' it currently shows.
''' </summary>
Public Class BrowserForm

    Private Sub PrintButton_Click(sender As System.Object, e As System.EventArgs) Handles PrintButton.Click
        WebBrowser1.ShowPrintDialog()
    End Sub

    Private Sub SaveButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveButton.Click
        WebBrowser1.ShowSaveAsDialog()
    End Sub
End Class
