''' <summary>
''' Notice shown after Save As Default; the saved input is loaded at the next start. It has the
''' layout of the FileSaved notice.
''' </summary>
Public Class FileSavedAsDefault
    Inherits FileSaved

    Private Sub FileSavedAsDefault_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label1.Text = "The input has been saved as the default input."
    End Sub
End Class
