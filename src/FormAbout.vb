''' <summary>
''' About box: the product name and the program's version, in the layout of the FileSaved notice.
''' </summary>
Public Class FormAbout
    Inherits FileSaved

    Private Sub FormAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim v As System.Version = My.Application.Info.Version
        Me.Text = "About Anchor Pro"
        Label1.Text = My.Application.Info.ProductName & " v" & v.Major & "." & v.Minor & "." & v.Build
    End Sub
End Class
