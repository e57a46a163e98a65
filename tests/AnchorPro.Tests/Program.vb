''' <summary>
''' The program's main form as My.Application starts it: the default Form1 instance, shown once
''' for the whole test run.
''' </summary>
Public Module Program

    Public StartMessages As List(Of String)
    Public StartDialogs As List(Of String)

    Public ReadOnly Property Form1 As WindowsApplication1.Form1
        Get
            Return WindowsApplication1.My.MyProject.Forms.Form1
        End Get
    End Property

    Public Sub Start()
        If StartDialogs IsNot Nothing Then Exit Sub
        TestUi.Answers.Enqueue(Sub(f) CType(f, WindowsApplication1.KeyError).CloseButton.PerformClick())
        TestUi.Run(Sub() Form1.Show())
        StartMessages = New List(Of String)(TestUi.Messages)
        StartDialogs = New List(Of String)(TestUi.Dialogs)
    End Sub

End Module
