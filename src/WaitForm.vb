''' <summary>
''' Form class whose Load handler is empty, so loading adds no behavior.
''' </summary>
Public Class WaitForm

    Private Sub WaitForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
