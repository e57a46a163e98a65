Imports WindowsApplication1.SharedValues

Public Class OutputTests

    ''' <summary>
    ''' Runs a tension-and-shear case, then checks that the simple and detailed views keep their own
    ''' page images and that both the text buttons and the icon buttons page through the detailed
    ''' set. Images are compared by reference, so each page must be its own Image object, and the
    ''' same object must come back when that page is shown again.
    ''' </summary>
    <Fact>
    Public Sub ReportWindowSwitchesViewsAndPagesThroughBothButtonSets()
        Program.Start()
        TestUi.Run(Sub()
                       Program.TypeFourAnchors("2", "1")
                       Program.Form1.RunToolStripMenuItem.PerformClick()
                       Dim o As WindowsApplication1.Output = Program.Output
                       Assert.True(o.Visible)
                       Dim simpleFirst As Image = o.PictureBox1.Image
                       ' The page label on the simple view shows the shared count disppagenumber,
                       ' and this case must produce more than two pages.
                       Assert.True(disppagenumber > 2)
                       Assert.Equal(CStr(disppagenumber), o.Label1.Text)

                       o.DetailedOutputButton.PerformClick()
                       Dim detailedFirst As Image = o.PictureBox1.Image
                       Assert.NotSame(simpleFirst, detailedFirst)
                       Dim pages As New List(Of Image) From {detailedFirst}
                       ' Next is pressed until it disables on the last page, collecting every
                       ' detailed page. Distinct counts distinct Image references, so the total
                       ' equals disppagenumber only if no two pages share one image.
                       While o.NextButton.Enabled
                           o.NextButton.PerformClick()
                           pages.Add(o.PictureBox1.Image)
                       End While
                       Assert.Equal(disppagenumber, pages.Distinct().Count())
                       ' From the first page the Previous icon is disabled, and one press of the
                       ' Next icon lands on the second collected page, pages(1).
                       o.FirstIconButton.PerformClick()
                       Assert.Same(detailedFirst, o.PictureBox1.Image)
                       Assert.False(o.PreviousIconButton.Enabled)
                       o.NextIconButton.PerformClick()
                       Assert.Same(pages(1), o.PictureBox1.Image)
                       o.LastButton.PerformClick()
                       Assert.Same(pages.Last(), o.PictureBox1.Image)
                       ' With 5 pages, for example, Previous from the last page shows index 5 - 2
                       ' = 3, the page before the last.
                       o.PreviousButton.PerformClick()
                       Assert.Same(pages(pages.Count - 2), o.PictureBox1.Image)
                       o.FirstButton.PerformClick()
                       Assert.Same(detailedFirst, o.PictureBox1.Image)

                       ' Switching back shows the very image captured before the detailed view was
                       ' opened, not a redrawn one.
                       o.SimpleOutputButton.PerformClick()
                       Assert.Same(simpleFirst, o.PictureBox1.Image)
                   End Sub)
    End Sub

    <Fact>
    Public Sub BothReportsShowTheLicenceLineBesideTheFrame()
        Program.Start()
        TestUi.Run(Sub()
                       Program.TypeFourAnchors("2", "1")
                       Program.Form1.RunToolStripMenuItem.PerformClick()
                       Dim o As WindowsApplication1.Output = Program.Output
                       ' The simple page is copied before the switch, so the loop below scans two
                       ' independent bitmaps.
                       Dim simple As New Bitmap(o.PictureBox1.Image)
                       o.DetailedOutputButton.PerformClick()
                       For Each page As Bitmap In {simple, New Bitmap(o.PictureBox1.Image)}
                           ' The strip right of the frame holds only the licence line.
                           Dim dark As Integer = 0
                           ' The strip runs from 7 to 30 px right of the frame's right edge
                           ' (dispLeftMarg + dispallowedL) over the frame's full height. More than
                           ' 200 pixels under half brightness count as drawn text.
                           For x As Integer = dispLeftMarg + dispallowedL + 7 To dispLeftMarg + dispallowedL + 30
                               For y As Integer = dispTopMarg To dispTopMarg + dispallowedH
                                   If page.GetPixel(x, y).GetBrightness() < 0.5 Then dark += 1
                               Next
                           Next
                           Assert.True(dark > 200, "dark pixels beside the frame: " & dark)
                       Next
                       o.Close()
                   End Sub)
    End Sub

    ''' <summary>
    ''' Drives NewLine, CheckLine, reg and simp_regsubreg directly with the cursor set near the
    ''' bottom, to check where each one breaks to a new page.
    ''' </summary>
    <Fact>
    Public Sub LinesThatWouldPassTheBottomMarginStartANewPage()
        Program.Start()
        TestUi.Run(Sub()
                       Program.TypeFourAnchors("2", "1")
                       Program.Form1.RunToolStripMenuItem.PerformClick()
                       Dim o As WindowsApplication1.Output = Program.Output
                       Dim pages As Integer = disppagenumber
                       Dim printPages As Integer = prntpagenumber
                       ' bottom is the lowest y a line may reach: the frame's bottom edge,
                       ' dispTopMarg + dispallowedH, less 15.
                       Dim bottom As Single = dispallowedH + dispTopMarg - 15
                       ' One more line fits exactly at the bottom; the next one starts a new page.
                       dispYLOC = bottom - 20
                       o.NewLine(1)
                       Assert.Equal(bottom, dispYLOC)
                       Assert.Equal(pages, disppagenumber)
                       o.NewLine(1)
                       Assert.Equal(pages + 1, disppagenumber)
                       Assert.Equal(CSng(dispTopMarg + 5 - 20), dispYLOC)
                       ' CheckLine keeps a block of lines together on the next page.
                       dispYLOC = bottom - 40
                       o.CheckLine(2)
                       Assert.Equal(pages + 1, disppagenumber)
                       o.CheckLine(3)
                       Assert.Equal(pages + 2, disppagenumber)
                       ' A text that wraps past the bottom opens a print page with the new page.
                       dispYLOC = bottom : dispXLOC = dispLeftMarg + 5
                       o.reg(String.Join(" ", Enumerable.Repeat("anchor", 40)))
                       Assert.Equal(pages + 3, disppagenumber)
                       Assert.Equal(printPages + 3, prntpagenumber)
                       ' An entry made with the cursor already past the bottom opens the next print
                       ' page, which is where it is drawn.
                       simp_dispYLOC = bottom + 20
                       o.simp_regsubreg("B", "a")
                       ' simp_linetag1 is private, so it is read by reflection. Its entry for the
                       ' current simplified print page must be the index of the line just stored,
                       ' simp_forprintcounter - 1, which shows the entry starts the new print
                       ' page.
                       Dim firstEntry As Integer = CType(GetType(WindowsApplication1.Output).GetField("simp_linetag1", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(o), Integer())(simp_prntpagenumber)
                       Assert.Equal(simp_forprintcounter - 1, firstEntry)
                       o.Close()
                   End Sub)
    End Sub

    ''' <summary>
    ''' A 10 x 10 plate with 2 in. edges on every side, an axial load of -10, and moments about one
    ''' axis or both; each sign combination lifts a single corner.
    ''' </summary>
    <Theory>
    <InlineData("-20", "-20")>
    <InlineData("20", "-20")>
    <InlineData("-20", "20")>
    Public Sub PlateDrawingShadesTheCompressedCornersWhenOneCornerLifts(ByVal momentX As String, ByVal momentY As String)
        Program.Start()
        TestUi.Run(Sub()
                       Dim f As WindowsApplication1.Form1 = Program.Form1
                       Program.TypeFourAnchors("-10", "")
                       f.CheckBox151.Checked = True
                       f.TextBox151.Text = "10" : f.TextBox152.Text = "10"
                       f.TextBox153.Text = "2" : f.TextBox154.Text = "2" : f.TextBox155.Text = "2" : f.TextBox156.Text = "2"
                       f.TextBox1015.Text = momentX : f.TextBox1017.Text = momentY
                       f.RunToolStripMenuItem.PerformClick()
                       f.CheckBox151.Checked = False
                       ' main_table is drawn into a white 800 x 300 bitmap from dispYLOC 0, so the
                       ' plate lands in the fixed box sampled below.
                       Using page As New Bitmap(800, 300), g As Graphics = Graphics.FromImage(page)
                           g.Clear(Color.White)
                           dispYLOC = 0
                           Program.Output.main_table(g)
                           ' The square plate fills the 250 px box at (475, 25); three of its corners
                           ' press on the masonry and only the lifted one is left white.
                           Dim shaded As Integer = 0
                           ' Sampling every 4 px from 480 to 720 gives 61 points per axis, 3721 in
                           ' all. Points under 0.9 brightness count as shaded, and three of four
                           ' corners shaded gives a share near 75%.
                           For x As Integer = 480 To 720 Step 4
                               For y As Integer = 30 To 270 Step 4
                                   If page.GetPixel(x, y).GetBrightness() < 0.9 Then shaded += 1
                               Next
                           Next
                           Assert.InRange(shaded / (61 * 61), 0.7, 0.8)
                       End Using
                       Program.Output.Close()
                   End Sub)
    End Sub

End Class
