Imports System.IO
Imports WindowsApplication1.SharedValues

''' <summary>
''' Each test starts a fresh program, queues its answers to file dialogs in TestUi.Answers before
''' the TestUi.Run that opens them, and reads the written file back through Tag.
''' </summary>
Public Class FileTests

    ''' <summary>
    ''' Only the name is built and no file is created. The 32-digit "N" form of a new Guid keeps
    ''' paths from different tests and runs apart, and the name suffix keeps them readable in the
    ''' temp folder.
    ''' </summary>
    Private Shared Function NewFile(ByVal name As String) As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "anchorpro-" & Guid.NewGuid().ToString("N") & "-" & name)
        Return path
    End Function

    ''' <summary>
    ''' Returns the value on the first line that starts with key, taken from character 39 on. The
    ''' key, label and padding fill that many characters, so in "NACH.  Number of Anchors =" plus
    ''' its spaces, only "6" is left. First throws when no line starts with the key.
    ''' </summary>
    Private Shared Function Tag(ByVal fileName As String, ByVal key As String) As String
        Dim line As String = File.ReadAllLines(fileName).First(Function(l) l.StartsWith(key))
        Return line.Substring(39).Trim()
    End Function

    ''' <summary>
    ''' Saves typed input, opens it again over changed fields, and checks that Save and Save As
    ''' write the same text.
    ''' </summary>
    <Fact>
    Public Sub SavedFileOpensBackIntoEveryFieldUnchanged()
        Program.Start()
        Dim saved As String = NewFile("saved.txt")
        Dim again As String = NewFile("again.txt")
        ' Queued before Run so that the save dialog opened by the Save click is answered with this
        ' path.
        TestUi.Answers.Enqueue(Program.ChooseFile(saved))
        TestUi.Run(Sub()
                       Dim f As WindowsApplication1.Form1 = Program.Form1
                       Program.TypeFourAnchors("2", "1")
                       f.CheckBox151.Checked = True
                       f.TextBox151.Text = "8" : f.TextBox153.Text = "3" : f.TextBox154.Text = "3"
                       f.TextBox152.Text = "7" : f.TextBox155.Text = "3.5" : f.TextBox156.Text = "3.5"
                       f.tb95.Text = "Harbor Wall" : f.tb93.Text = "a@b.example"
                       ' With no known file, a plain Save has to ask for a name, and that request
                       ' takes the queued answer.
                       filepath = ""
                       f.SaveToolStripMenuItem.PerformClick()
                   End Sub)
        Assert.Equal(saved, filepath)
        ' Messages starting with "Note:" may appear; any other message fails the save step.
        Assert.Empty(TestUi.Messages.Where(Function(m) Not m.StartsWith("Note:")))
        Assert.Equal("4", Tag(saved, "NACH"))
        Assert.Equal("8", Tag(saved, "PLLX"))
        Assert.Equal("Harbor Wall", Tag(saved, "PROJ"))
        ' The design code was never typed, so the file holds the form's starting choice.
        Assert.Equal("MSJC 2016", Tag(saved, "CODE"))

        TestUi.Answers.Enqueue(Program.ChooseFile(saved))
        TestUi.Run(Sub()
                       Dim f As WindowsApplication1.Form1 = Program.Form1
                       ' Each field is first set to something else, so the asserts below pass only
                       ' if Open read the value back from the file. "6" and "2" are the values the
                       ' form held when it saved.
                       f.Text10.Text = "9" : f.TextBox151.Text = "" : f.tb95.Text = "" : f.TextBox1013.Text = "5"
                       f.CheckBox151.Checked = False
                       f.OpenToolStripMenuItem.PerformClick()
                       Assert.Equal("6", f.Text10.Text)
                       Assert.True(f.CheckBox151.Checked)
                       Assert.Equal("8", f.TextBox151.Text)
                       Assert.Equal("3", f.TextBox153.Text)
                       Assert.Equal("Harbor Wall", f.tb95.Text)
                       Assert.Equal("a@b.example", f.tb93.Text)
                       Assert.Equal("2", f.TextBox1013.Text)
                       Assert.Equal("MSJC 2016", f.Combo92.Text)
                       ' In the free edition the code list stays locked after opening. indexchange
                       ' at 0 shows that freshly read input is not counted as an unsaved change.
                       Assert.False(f.Combo92.Enabled)
                       Assert.Equal(0, indexchange)
                   End Sub)
        Assert.Contains("Restrictions apply to maximum number of anchors, code preferences, and material properties in this free version.", TestUi.Messages)

        ' A plain Save to the known file says so; Save As asks for a new name.
        TestUi.Answers.Enqueue(Program.ChooseFile(again))
        TestUi.Run(Sub()
                       ' Saving to the file already known writes without a dialog and shows
                       ' FileSaved. Its Button1 closes it before Save As uses the queued name.
                       Program.Form1.SaveToolStripMenuItem.PerformClick()
                       Assert.True(WindowsApplication1.My.MyProject.Forms.FileSaved.Visible)
                       WindowsApplication1.My.MyProject.Forms.FileSaved.Button1.PerformClick()
                       Program.Form1.SaveAsToolStripMenuItem.PerformClick()
                   End Sub)
        Assert.Equal(again, filepath)
        ' The same unchanged input saved twice must give identical text.
        Assert.Equal(File.ReadAllText(saved), File.ReadAllText(again))
        File.Delete(saved) : File.Delete(again)
    End Sub

    ''' <summary>
    ''' A six-anchor 2 x 3 grid is more than the free edition takes. The count drops to 4, rows and
    ''' columns to 2 x 2, and the column spacing from the file is not kept, which leaves Text10
    ''' empty.
    ''' </summary>
    <Fact>
    Public Sub FileWithMoreThanFourAnchorsIsCutBackInTheFreeEdition()
        Program.Start()
        Dim six As String = NewFile("six.txt")
        ' Each value starts at character 39, where Tag and the saved layout put it.
        File.WriteAllLines(six, {"ARTY.  Type of Arrangement =           Grid",
                                 "NACH.  Number of Anchors =             6",
                                 "NROW.  Number of Rows =                2",
                                 "NCOL.  Number of Columnns =            3",
                                 "SCOL.  Column Spacing =                6",
                                 "MACH.  Anchor Material =               AWS D1.1 Grade B"})
        TestUi.Answers.Enqueue(Program.ChooseFile(six))
        TestUi.Run(Sub()
                       Dim f As WindowsApplication1.Form1 = Program.Form1
                       f.OpenToolStripMenuItem.PerformClick()
                       Assert.Equal("4", f.Text1.Text)
                       Assert.Equal("2", f.Text8.Text)
                       Assert.Equal("2", f.Text9.Text)
                       Assert.Equal("", f.Text10.Text)
                   End Sub)
        Assert.Contains("Maximum number of anchors allowed in this free version is 4", TestUi.Messages)
        ' The material in the file is not on the program's list, so it is replaced and the user is
        ' told.
        Assert.Contains("Anchor material updated to ASTM A 307 Grade A. Anchor Pro does not support the material listed in the input file anymore.", TestUi.Messages)
        File.Delete(six)
    End Sub

    ''' <summary>
    ''' A count of 1E+30 is too large to be read as a number of anchors, so reading stops with a
    ''' message and no file is recorded as open.
    ''' </summary>
    <Fact>
    Public Sub FilesThatCannotBeReadOrWrittenAreReported()
        Program.Start()
        Dim bad As String = NewFile("bad.txt")
        Dim good As String = NewFile("good.txt")
        File.WriteAllLines(bad, {"NACH.  Number of Anchors =             1E+30",
                                 "NROW.  Number of Rows =                2"})
        File.WriteAllLines(good, {"SCOL.  Column Spacing =                5"})
        TestUi.Answers.Enqueue(Program.ChooseFile(bad))
        TestUi.Run(Sub() Program.Form1.OpenToolStripMenuItem.PerformClick())
        Assert.Contains(TestUi.Messages, Function(m) m.StartsWith("The input file could not be read completely: "))
        ' filepath stays empty, so a later plain Save would still ask for a name.
        Assert.Equal("", filepath)
        ' The failed file is closed, so the next one opens.
        TestUi.Answers.Enqueue(Program.ChooseFile(good))
        TestUi.Run(Sub() Program.Form1.OpenToolStripMenuItem.PerformClick())
        TestUi.Run(Sub() Assert.Equal("5", Program.Form1.Text10.Text))

        ' Nothing can be created under /proc on Linux, so this save fails. filepath is then empty
        ' rather than naming the unwritten file.
        TestUi.Answers.Enqueue(Program.ChooseFile("/proc/anchorpro.txt"))
        TestUi.Run(Sub() Program.Form1.SaveAsToolStripMenuItem.PerformClick())
        Assert.Contains(TestUi.Messages, Function(m) m.StartsWith("The file could not be saved: "))
        Assert.Equal("", filepath)
        File.Delete(bad) : File.Delete(good)
    End Sub

    ''' <summary>
    ''' Save As Default writes DefaultInput.txt beside the executable, and the next Program.Start
    ''' loads it.
    ''' </summary>
    <Fact>
    Public Sub SaveAsDefaultIsLoadedAtTheNextStart()
        Program.Start()
        Dim defaultInput As String = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "DefaultInput.txt")
        TestUi.Run(Sub()
                       Program.TypeFourAnchors("2", "1")
                       Program.Form1.Text10.Text = "5"
                       Program.Form1.SaveAsDefaultToolStripMenuItem.PerformClick()
                       Assert.True(WindowsApplication1.My.MyProject.Forms.FileSavedAsDefault.Visible)
                       WindowsApplication1.My.MyProject.Forms.FileSavedAsDefault.Button1.PerformClick()
                       ' Cleared so that closing does not stop at the save-changes question.
                       indexchange = 0
                       Program.Form1.Close()
                   End Sub)
        Assert.Equal("5", Tag(defaultInput, "SCOL"))
        Program.Start()
        ' Deleted once the start has read it, so later tests start without it.
        File.Delete(defaultInput)
        Assert.Contains("Restrictions apply to maximum number of anchors, code preferences, and material properties in this free version.", TestUi.Messages)
        TestUi.Run(Sub()
                       Assert.Equal("5", Program.Form1.Text10.Text)
                       ' Input loaded from the default file does not count as a change.
                       Assert.Equal(0, indexchange)
                       ' Passing through the anchor count keeps the layout that was read.
                       Program.Form1.Text1.Focus()
                       Program.Form1.Text10.Focus()
                       Assert.Equal("2", Program.Form1.Text8.Text)
                       Assert.Equal("5", Program.Form1.Text10.Text)
                   End Sub)
    End Sub

    ''' <summary>
    ''' Form5 is the save-changes question: Button1 saves, Button2 closes without saving, and
    ''' Button3 cancels.
    ''' </summary>
    <Fact>
    Public Sub ExitWithChangesAsksFirstAndEachAnswerDoesWhatItSays()
        Program.Start()
        Dim saved As String = NewFile("exit.txt")
        ' Looked up on each use instead of kept, so every check sees whichever Form5 the My.Forms
        ' default instance holds at that moment.
        Dim form5 As Func(Of WindowsApplication1.Form5) = Function() WindowsApplication1.My.MyProject.Forms.Form5
        ' Cancel keeps the program open, from the menu and from the window's close box.
        TestUi.Run(Sub()
                       Program.TypeFourAnchors("2", "1")
                       Program.Form1.Text10.Text = "7"
                       Program.Form1.ExitToolStripMenuItem.PerformClick()
                       Assert.True(form5().Visible)
                       form5().Button3.PerformClick()
                       ' Closing the window, as the close box does, must raise the same question.
                       Program.Form1.Close()
                       Assert.True(form5().Visible)
                       form5().Button3.PerformClick()
                       Assert.True(Program.Form1.Visible)
                   End Sub)
        ' Yes saves, asking for a name the first time, and closes.
        TestUi.Answers.Enqueue(Program.ChooseFile(saved))
        TestUi.Run(Sub()
                       ' Emptied so that Yes must ask for a file name, which takes the queued
                       ' answer.
                       filepath = ""
                       Dim f As WindowsApplication1.Form1 = Program.Form1
                       f.ExitToolStripMenuItem.PerformClick()
                       form5().Button1.PerformClick()
                       Assert.True(f.IsDisposed)
                   End Sub)
        Assert.Equal("7", Tag(saved, "SCOL"))
        ' No closes without saving.
        Program.Start()
        TestUi.Run(Sub()
                       Dim f As WindowsApplication1.Form1 = Program.Form1
                       f.Text10.Text = "8"
                       f.ExitToolStripMenuItem.PerformClick()
                       form5().Button2.PerformClick()
                       Assert.True(f.IsDisposed)
                   End Sub)
        Assert.Equal("7", Tag(saved, "SCOL"))
        ' Without changes the program closes at once.
        Program.Start()
        TestUi.Run(Sub()
                       Dim f As WindowsApplication1.Form1 = Program.Form1
                       ' With no pending change, Exit closes without showing Form5.
                       indexchange = 0
                       f.ExitToolStripMenuItem.PerformClick()
                       Assert.True(f.IsDisposed)
                   End Sub)
        ' Leaves a live main form for whichever test runs next.
        Program.Start()
        File.Delete(saved)
    End Sub

End Class
