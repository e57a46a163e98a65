Imports System.Net

Public Class UpdateTests

    ''' <summary>
    ''' Checks for an update from the Help menu while the test's update server (the app.config
    ''' address) answers with the given newest version; Nothing leaves the server stopped.
    ''' </summary>
    Private Shared Function CheckFor(ByVal newest As String) As List(Of String)
        ' A listener runs only when a newest version is given, and it answers a single request
        ' with that version as ASCII text. With Nothing, no server runs, so the check cannot
        ' connect.
        Dim listener As HttpListener = Nothing
        If newest IsNot Nothing Then
            listener = New HttpListener()
            listener.Prefixes.Add("http://127.0.0.1:8766/")
            listener.Start()
            listener.BeginGetContext(Sub(result)
                                         Dim context As HttpListenerContext = listener.EndGetContext(result)
                                         Dim body As Byte() = Text.Encoding.ASCII.GetBytes(newest)
                                         context.Response.OutputStream.Write(body, 0, body.Length)
                                         context.Response.Close()
                                     End Sub, Nothing)
        End If
        ' Closing the listener in Finally frees the port for the next case even when Run throws.
        Try
            TestUi.Run(Sub() Program.Form1.CheckForUpdateToolStripMenuItem.PerformClick())
        Finally
            If listener IsNot Nothing Then listener.Close()
        End Try
        ' Messages is copied because the next Run clears it.
        Return New List(Of String)(TestUi.Messages)
    End Function

    ''' <summary>
    ''' A newer, an equal and an older version, plus an unreachable server, must each give exactly
    ''' one message, and CheckUpdate must stay 0 in every case.
    ''' </summary>
    <Theory>
    <InlineData("2.1.0", "A newer version of Anchor Pro (v2.1.0) is available.")>
    <InlineData("2.0.0", "This version of Anchor Pro (v2.0.0) is current.")>
    <InlineData("1.9.5", "This version of Anchor Pro (v2.0.0) is current.")>
    <InlineData(Nothing, "The update server could not be reached. Please try again later.")>
    Public Sub CheckForUpdateComparesTheNewestVersionWithThisOne(ByVal newest As String, ByVal message As String)
        Program.Start()
        Assert.Equal({message}, CheckFor(newest))
        Assert.Equal(0, WindowsApplication1.Web_update.CheckUpdate)
    End Sub

End Class
