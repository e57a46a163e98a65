Imports System.Drawing.Printing
Imports System.IO
Imports System.Reflection

''' <summary>
''' Covers the windows and menu items around the input: the thread-area helper, printing of both
''' reports, licence activation, About, and opening addresses in the browser.
''' </summary>
Public Class HelpTests

    <Fact>
    Public Sub AreaHelperGivesThreadsAndAreaAndCopiesThemIntoTheInput()
        Program.Start()
        TestUi.Run(Sub()
                       Dim f As WindowsApplication1.Form1 = Program.Form1
                       Program.TypeFourAnchors("2", "1")
                       f.Button1.PerformClick()
                       Dim helper As WindowsApplication1.Form6 = WindowsApplication1.My.MyProject.Forms.Form6
                       ' The main form stays disabled while the helper is open and is enabled
                       ' again after the helper's Button1.
                       Assert.False(f.Enabled)
                       helper.Combo2.Text = "Coarse Thread"
                       helper.Combo1.Text = "1/2"
                       Assert.Equal("13", helper.Text3.Text)
                       Assert.Equal("0.142", helper.Text2.Text)
                       helper.Button1.PerformClick()
                       Assert.Equal("0.5", f.Text2.Text)
                       Assert.Equal("0.142", f.Text3.Text)
                       Assert.True(f.Enabled)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ThreadTableAreaFormulaAndFineThreadLimit()
        Program.Start()
        TestUi.Run(Sub()
                       Dim helper As New WindowsApplication1.Form6()
                       helper.Show()
                       ' 0.7854 x (d - 0.9743 / n)^2: 3/4 in. fine, 16 threads: 0.7854 x 0.6891^2 = 0.373.
                       helper.Combo2.Text = "Fine Thread"
                       helper.Combo1.Text = "3/4"
                       Assert.Equal("16", helper.Text3.Text)
                       Assert.Equal("0.373", helper.Text2.Text)
                       ' A typed thread count is used as it is: 3/4 in. with 12 threads gives 0.351.
                       helper.Text3.Text = "12"
                       Assert.Equal("0.351", helper.Text2.Text)
                       ' Above 1-1/2 in. there is no fine thread: 2 in. goes back to coarse, 4.5.
                       helper.Combo2.Text = "Coarse Thread"
                       helper.Combo1.Text = "2"
                       ' Cleared so that the only message left is the one the fine-thread choice
                       ' raises.
                       TestUi.Messages.Clear()
                       helper.Combo2.Text = "Fine Thread"
                       Assert.Equal("Coarse Thread", helper.Combo2.Text)
                       Assert.Equal("4.5", helper.Text3.Text)
                       helper.Close()
                       Program.Form1.Enabled = True
                   End Sub)
        Assert.Equal({"Fine-threaded bolts do not go beyond 1.5-in. diameter!"}, TestUi.Messages)
    End Sub

    ''' <summary>Prints the report through the Output window's own PrintPage handler, on no paper.</summary>
    Private Shared Function PrintPages(ByVal o As WindowsApplication1.Output, ByVal simple As Boolean, ByVal first As Integer, ByVal last As Integer) As PreviewPageInfo()
        ' The prefix picks either the detailed report's handler and page fields or the simple
        ' report's simp_ ones. Both then go through the same steps.
        Dim prefix As String = If(simple, "simp_", "")
        ' PreviewPrintController renders each page to an image in memory, so no printer is needed
        ' and the pages can be counted and inspected.
        Dim doc As New PrintDocument With {.PrintController = New PreviewPrintController()}
        ' The handler is bound by name to this Output instance, so it draws from that window's
        ' report state as a real print would.
        AddHandler doc.PrintPage, CType([Delegate].CreateDelegate(GetType(PrintPageEventHandler), o, prefix & "outputprint"), PrintPageEventHandler)
        Dim fields As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        ' The handler reads its page range from these private fields, so they are set through
        ' reflection before printing. Pages outside first..last are not returned.
        GetType(WindowsApplication1.Output).GetField(prefix & "firstprntpage", fields).SetValue(o, first)
        GetType(WindowsApplication1.Output).GetField(prefix & "lastprntpage", fields).SetValue(o, last)
        doc.Print()
        ' Gives one PreviewPageInfo for each printed page.
        Return CType(doc.PrintController, PreviewPrintController).GetPreviewPageInfo()
    End Function

    <Fact>
    Public Sub PrintRendersBothReportsWholeAndAPageRange()
        Program.Start()
        TestUi.Run(Sub()
                       Program.TypeFourAnchors("2", "1")
                       Program.Form1.RunToolStripMenuItem.PerformClick()
                       Dim o As WindowsApplication1.Output = Program.Output
                       ' Set by Run while the report was laid out. More than two pages are needed
                       ' so that a range inside the report can be tried.
                       Dim pages As Integer = WindowsApplication1.SharedValues.prntpagenumber
                       Assert.True(pages > 2)
                       Assert.Equal(pages, PrintPages(o, False, 1, pages).Length)
                       ' Pages 2 to 3 must give exactly two images.
                       Assert.Equal(2, PrintPages(o, False, 2, 3).Length)
                       Dim simple As PreviewPageInfo() = PrintPages(o, True, 1, WindowsApplication1.SharedValues.simp_prntpagenumber)
                       Assert.Equal(WindowsApplication1.SharedValues.simp_prntpagenumber, simple.Length)
                       Dim page As Bitmap = CType(simple(0).Image, Bitmap)
                       Dim ink As Integer = 0
                       ' Every seventh pixel in both directions is sampled. More than 100 dark
                       ' samples show that the first simple page carries text and is not blank.
                       For y As Integer = 0 To page.Height - 1 Step 7
                           For x As Integer = 0 To page.Width - 1 Step 7
                               If page.GetPixel(x, y).GetBrightness() < 0.5 Then ink += 1
                           Next
                       Next
                       Assert.True(ink > 100)
                   End Sub)
    End Sub

    <Fact>
    Public Sub PrintRefusesAnOutOfRangePageSelection()
        Program.Start()
        ' Answers the print dialog by choosing Pages 5 to 9 and pressing OK, a range that the
        ' report is expected to refuse.
        TestUi.Answers.Enqueue(Sub(dialog)
                                   Dim range As Control = dialog.Controls.Cast(Of Control)().First(Function(c) c.Text = "Print range")
                                   range.Controls.OfType(Of RadioButton)().First(Function(r) r.Text = "Pa&ges").Checked = True
                                   Dim boxes As List(Of TextBox) = range.Controls.OfType(Of TextBox)().ToList()
                                   boxes(0).Text = "5" : boxes(1).Text = "9"
                                   dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                               End Sub)
        TestUi.Run(Sub()
                       Program.TypeFourAnchors("2", "1")
                       Program.Form1.RunToolStripMenuItem.PerformClick()
                       ' Selects the detailed report before printing.
                       Program.Output.DetailedOutputButton.PerformClick()
                       ' Cleared so that the print refusal is the only message compared.
                       TestUi.Messages.Clear()
                       Program.Output.PrintButton.PerformClick()
                   End Sub)
        Assert.Equal({"Out of range page selection for print!"}, TestUi.Messages)
    End Sub

    <Fact>
    Public Sub LicenceActivationRefusesAKeyAndStaysTheFreeEdition()
        Program.Start()
        Dim height As Integer
        Dim licenceFile As String = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "License.txt")
        ' Answers the KeyError dialog by typing a key, activating it and closing. The dialog's
        ' height is kept so it can be checked after the run.
        TestUi.Answers.Enqueue(Sub(dialog)
                                   Dim keyForm As WindowsApplication1.KeyError = CType(dialog, WindowsApplication1.KeyError)
                                   height = keyForm.Height
                                   keyForm.KeyBox.Text = "1012345-ABCDE"
                                   keyForm.ActivateButton.PerformClick()
                                   keyForm.CloseButton.PerformClick()
                               End Sub)
        TestUi.Run(Sub()
                       Program.Form1.LicenseActivationToolStripMenuItem.PerformClick()
                       ' A refused key leaves the free edition's title and banner in place.
                       Assert.Equal("Anchor Pro v2 Free Edition", Program.Form1.Text)
                       Assert.Equal("This Is an Unlicensed Demo Copy of Anchor Pro", Program.Form1.Label4.Text)
                   End Sub)
        Assert.Equal(320, height)
        ' The typed key is written to License.txt even though it is refused. The file is removed
        ' so that later starts do not read it.
        Assert.Equal("1012345-ABCDE", File.ReadAllText(licenceFile))
        File.Delete(licenceFile)
        Assert.Equal({"The licence key is not valid."}, TestUi.Messages)
    End Sub

    ''' <summary>
    ''' The About label must show the program's version in major.minor.build form.
    ''' </summary>
    <Fact>
    Public Sub AboutShowsTheProgramsVersion()
        Program.Start()
        Dim shown As String = Nothing
        TestUi.Answers.Enqueue(Sub(dialog)
                                   shown = CType(dialog, WindowsApplication1.FormAbout).Label1.Text
                                   dialog.Close()
                               End Sub)
        TestUi.Run(Sub() Program.Form1.AboutToolStripMenuItem1.PerformClick())
        Assert.Equal("Anchor Pro v2.0.0", shown)
    End Sub

    <Fact>
    Public Sub ManualAndLinkHandTheirAddressesToTheBrowser()
        Program.Start()
        ' The system's browser is opened through xdg-open; this one writes down what it is given.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "anchorpro-browser-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim opened As String = Path.Combine(folder, "opened.txt")
        ' The script appends its first argument as one line, so each opened address becomes one
        ' line of opened.txt.
        File.WriteAllText(Path.Combine(folder, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & opened & """" & vbLf)
        ' Made executable, since the shell runs the script only with the execute bit set.
        Process.Start(New ProcessStartInfo("chmod", "+x " & Path.Combine(folder, "xdg-open")) With {.UseShellExecute = False}).WaitForExit()
        ' Prepended so that this folder is searched before the one holding the system's xdg-open.
        Environment.SetEnvironmentVariable("PATH", folder & ":" & Environment.GetEnvironmentVariable("PATH"))
        TestUi.Run(Sub()
                       Program.Form1.ManualToolStripMenuItem.PerformClick()
                       Dim link As LinkLabel = Program.Form1.LinkLabel1
                       ' OnLinkClicked is protected, so it is called through reflection to act as
                       ' a click on the first link.
                       GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
                   End Sub)
        ' The browser runs as a separate process, so the file is polled up to 100 times at 50 ms
        ' each, about 5 seconds, until both lines are there.
        For i As Integer = 1 To 100
            If File.Exists(opened) AndAlso File.ReadAllLines(opened).Length = 2 Then Exit For
            Threading.Thread.Sleep(50)
        Next
        ' The manual's address comes first and the link's second, in click order.
        Assert.Equal({"http://www.downloads.example/product/download.php?isbn=520080609M",
                      "https://secure.vendor.example/product/download.php?isbn=520080623"}, File.ReadAllLines(opened))
        Directory.Delete(folder, True)
    End Sub

End Class
