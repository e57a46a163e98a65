''' <summary>
''' Asked on exit while the input has unsaved changes (indexchange > 0): Yes saves through Form1's
''' Save and closes the program once the file is written, No closes without saving, Cancel keeps
''' the program open.
''' </summary>
Public Class Form5

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
        Form1.SaveToolStripMenuItem_Click(Form1.SaveToolStripMenuItem, EventArgs.Empty)
        ' A cancelled save dialog leaves filepath empty and the program open.
        If filepath <> "" Then
            indexchange = 0
            Form1.Close()
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
        indexchange = 0
        Form1.Close()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.Close()
    End Sub
End Class
