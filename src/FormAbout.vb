''' <summary>
''' About box: the product name and the program's version.
''' </summary>
Public Class FormAbout

    Private Sub FormAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim v As System.Version = My.Application.Info.Version
        Label1.Text = My.Application.Info.ProductName & " v" & v.Major & "." & v.Minor & "." & v.Build
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
