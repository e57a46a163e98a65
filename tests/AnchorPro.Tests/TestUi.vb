Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test's work on one STA thread, because the program's default form instances belong
''' to the thread that made them, and answers the modal dialogs the program opens on the way.
''' </summary>
Public Module TestUi

    Private ReadOnly work As New BlockingCollection(Of Action)
    Private ReadOnly uiThread As Thread = StartUiThread()

    ''' <summary>Texts of the message boxes answered during the last Run.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>Names of the other modal forms answered during the last Run.</summary>
    Public ReadOnly Dialogs As New List(Of String)
    ''' <summary>What is done to the next modal forms other than message boxes; else they close.</summary>
    Public ReadOnly Answers As New Queue(Of Action(Of Form))

    Private Function StartUiThread() As Thread
        Dim t As New Thread(Sub()
                                For Each item As Action In work.GetConsumingEnumerable()
                                    item()
                                Next
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        Return t
    End Function

    Public Sub Run(ByVal action As Action)
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim()
        work.Add(Sub()
                     Messages.Clear()
                     Dialogs.Clear()
                     answered.Clear()
                     Dim timer As New System.Windows.Forms.Timer With {.Interval = 25}
                     AddHandler timer.Tick, AddressOf AnswerDialogs
                     timer.Start()
                     Try
                         action()
                         Application.DoEvents()
                     Catch ex As Exception
                         failure = ex
                     Finally
                         timer.Dispose()
                         Answers.Clear()
                         done.Set()
                     End Try
                 End Sub)
        If Not done.Wait(120000) Then Throw New TimeoutException("The program's window did not answer.")
        If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
    End Sub

    Private ReadOnly answered As New HashSet(Of Form)

    ''' <summary>
    ''' Answers each newly opened modal form once. The answer is posted rather than run in the tick,
    ''' so that a dialog it opens in turn is answered by a later tick.
    ''' </summary>
    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.IsDisposed OrElse Not f.Visible OrElse Not f.Modal OrElse Not answered.Add(f) Then Continue For
            Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim answer As Action(Of Form) = Sub(dialog) dialog.Close()
            If text IsNot Nothing Then
                Messages.Add(CStr(text.GetValue(f)))
            Else
                Dialogs.Add(f.Name)
                If Answers.Count > 0 Then answer = Answers.Dequeue()
            End If
            f.BeginInvoke(answer, f)
        Next
        answered.RemoveWhere(Function(f) f.IsDisposed OrElse Not f.Visible)
    End Sub

End Module
