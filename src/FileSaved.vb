''' <summary>
''' Notice shown after a plain Save to a file that was already known.
''' </summary>
Public Class FileSaved

    Private Sub FileSaved_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label1.Text = "The input file has been saved."
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
