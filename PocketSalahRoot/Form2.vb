''' <summary>
''' Shows a web browser page, with a menu item that returns to the main form by showing the default
''' Form1 instance and hiding this one.
''' </summary>
Public Class Form2

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Try
            Form1.Show()
            Me.Hide()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted


    End Sub
End Class
