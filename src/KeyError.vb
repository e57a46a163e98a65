Imports System.IO

''' <summary>
''' Says that no valid licence key was found and that the program runs as the free edition. Help >
''' License Activation opens it 320 high, which shows the key box below the notice: Activate writes
''' the key to License.txt beside the program, the file Form1_Load checks, and runs the licence
''' check on it.
''' </summary>
Public Class KeyError

    Private Sub ActivateButton_Click(sender As Object, e As EventArgs) Handles ActivateButton.Click
        File.WriteAllText(Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "License.txt"), KeyBox.Text)
        License.TestDecoding()
        If perm_licns = False Then
            MsgBox("The licence key is not valid.")
        Else
            Me.Close()
        End If
    End Sub
End Class
