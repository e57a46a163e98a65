''' <summary>
''' Notice shown after Save As Default; the saved input is loaded at the next start.
''' </summary>
Public Class FileSavedAsDefault

    Private Sub FileSavedAsDefault_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label1.Text = "The input has been saved as the default input."
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
