Imports WindowsApplication1.SharedValues

Public Class RunTests

    ''' <summary>
    ''' Types the standard four-anchor case with the given loads and presses Run. Messages is
    ''' cleared after typing, so a failure reports only the message-box texts Run raised.
    ''' </summary>
    Private Shared Sub Run(ByVal tension As String, ByVal shearX As String)
        Dim shown As Boolean
        TestUi.Run(Sub()
                       Program.TypeFourAnchors(tension, shearX)
                       TestUi.Messages.Clear()
                       Program.Form1.RunToolStripMenuItem.PerformClick()
                       shown = Program.Output.Visible
                   End Sub)
        Assert.True(shown, String.Join(" / ", TestUi.Messages))
    End Sub

    ''' <summary>
    ''' Sets the project and prepared-by names, runs tension 2 with shear 1 in X, and checks the
    ''' computed strengths, the report lines and the header ink.
    ''' </summary>
    <Fact>
    Public Sub RunComputesTheFourAnchorCaseAndOpensTheReportWithTheProjectHeader()
        Program.Start()
        TestUi.Run(Sub()
                       Program.Form1.tb95.Text = "Harbor Wall"
                       Program.Form1.tb91.Text = "A. Engineer"
                   End Sub)
        Run("2", "1")
        Assert.Empty(TestUi.Messages)
        ' Steel: 4 anchors x 0.65 x 0.142 sq. in. x 37000 psi = 13.66 kips. Breakout: 1.25 x Apt x
        ' sqrt(2500), Apt the union of four 4 in. cones at 6 in. = 4 x 16 pi - 4 lenses of 7.252 =
        ' 172.05 sq. in., so 10.75 kips governs.
        Assert.Equal(13.66, Bas, 2)
        ' Breakout, at about 10.75, is below the 13.66 steel strength, so breakout governs
        ' tension.
        Assert.Equal("Masonry Breakout", gov_Ten_mode)
        Assert.InRange(gov_Ten_force, 10.74, 10.77)
        ' Report joins the stored lines with "|", so a trailing bar checks that the text ends its
        ' line.
        Assert.Contains("Tension: 10.76 kips|", Program.Report(True))
        Assert.Contains("= 0.10|", Program.Report(True))
        Assert.Contains("Number of anchors = 4|", Program.Report(False))
        TestUi.Run(Sub()
                       ' The project and prepared-by values are drawn in the header rows of the page.
                       Dim page As Bitmap = CType(Program.Output.PictureBox1.Image, Bitmap)
                       ' The two 300 x 18 boxes at y 55 and 75 are the header rows; any dark pixel
                       ' there shows that the typed name was drawn.
                       Assert.True(Ink(page, 130, 55, 300, 18))
                       Assert.True(Ink(page, 160, 75, 300, 18))
                       ' The names are cleared so that later runs draw a blank header.
                       Program.Form1.tb95.Text = "" : Program.Form1.tb91.Text = ""
                   End Sub)
    End Sub

    ''' <summary>
    ''' Checks every other column and every row of the box, both edges included, and returns at the
    ''' first pixel under half brightness.
    ''' </summary>
    Private Shared Function Ink(ByVal page As Bitmap, ByVal x0 As Integer, ByVal y0 As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
        For x As Integer = x0 To x0 + w Step 2
            For y As Integer = y0 To y0 + h
                If page.GetPixel(x, y).GetBrightness() < 0.5 Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' The first Run leaves the report visible. Equal on the whole list proves that the second Run
    ''' raised this one message and no other.
    ''' </summary>
    <Fact>
    Public Sub SecondRunWhileTheReportIsOpenIsRefused()
        Program.Start()
        Run("2", "1")
        TestUi.Run(Sub() Program.Form1.RunToolStripMenuItem.PerformClick())
        Assert.Equal({"Please close the output window and then run the program again."}, TestUi.Messages)
    End Sub

    ''' <summary>
    ''' Each case spoils one box of the valid input: 0 anchors, 3 anchors that cannot fill a 2 x 2
    ''' grid, a 0.5 in. edge, masonry thinner than the 4 in. embedment, a 1.5 in. embedment, an
    ''' empty area, or eccentricity without a plate. Contains is used because other messages may
    ''' come with it.
    ''' </summary>
    <Theory>
    <InlineData("Text1", "0", "Improper number of anchors!")>
    <InlineData("Text1", "3", "Wrong number of row/column specified!")>
    <InlineData("Text12", "0.5", "Improper edge distance!")>
    <InlineData("Text16", "3", "Masonry depth cannot be less than anchor embedment depth")>
    <InlineData("Text4", "1.5", "Minimum effective embedment depth required = 2 in. (2016 MSJC Code Section 6.3.6)")>
    <InlineData("Text3", "", "Improper anchor effective area!")>
    <InlineData("TextBox161", "1", "Eccentric axial load cannot be applied to the anchor arrangement w/o base plate!")>
    Public Sub RunRefusesBadInputWithItsMessage(ByVal box As String, ByVal value As String, ByVal message As String)
        Program.Start()
        Dim shown As Boolean
        TestUi.Run(Sub()
                       Program.TypeFourAnchors("2", "1")
                       Dim f As WindowsApplication1.Form1 = Program.Form1
                       CType(f.Controls.Find(box, True)(0), TextBox).Text = value
                       TestUi.Messages.Clear()
                       f.RunToolStripMenuItem.PerformClick()
                       shown = Program.Output.Visible
                   End Sub)
        Assert.Contains(message, TestUi.Messages)
        Assert.False(shown)
    End Sub

    ''' <summary>
    ''' Six anchors as 2 x 3 form a consistent grid, so the free-edition limit is the only message
    ''' raised.
    ''' </summary>
    <Fact>
    Public Sub FreeEditionRefusesMoreThanFourAnchorsAtRun()
        Program.Start()
        TestUi.Run(Sub()
                       Program.TypeFourAnchors("2", "1")
                       Program.Form1.Text1.Text = "6"
                       Program.Form1.Text9.Text = "3"
                       TestUi.Messages.Clear()
                       Program.Form1.RunToolStripMenuItem.PerformClick()
                   End Sub)
        Assert.Equal({"Maximum number of anchors allowed in this free version is 4"}, TestUi.Messages)
    End Sub

    ''' <summary>
    ''' A blank load drops its sections while the rest keep their numbers. "|" separates stored
    ''' lines, so "||" is an empty line. The combined case must not mention SKIPPED, and section 6
    ''' appears in every case.
    ''' </summary>
    <Theory>
    <InlineData("2", "", "NO APPLIED SHEAR. THE FOLLOWING CALCULATIONS ARE SKIPPED:||3. MASONRY BREAKOUT STRENGTH IN SHEAR;||4. MASONRY CRUSHING STRENGTH; ||5. MASONRY PRYOUT STRENGTH OF ANCHOR IN SHEAR;| AND||6. STEEL STRENGTH OF ANCHOR IN SHEAR.", "IN SHEAR,")>
    <InlineData("", "1", "NO APPLIED TENSION. THE FOLLOWING CALCULATIONS ARE SKIPPED:||1. MASONRY BREAKOUT STRENGTH IN TENSION; |AND||2. STEEL STRENGTH OF ANCHOR IN TENSION.|||3. MASONRY BREAKOUT STRENGTH IN SHEAR,", "IN TENSION,")>
    <InlineData("2", "1", "2. STEEL STRENGTH OF ANCHOR IN TENSION,|nB|||Based on the tension in the most heavily loaded anchor, design strength of the whole group = 13.66 kips|||3. MASONRY BREAKOUT STRENGTH IN SHEAR,", "SKIPPED")>
    Public Sub TensionOnlyShearOnlyAndCombinedNumberTheirSections(ByVal tension As String, ByVal shearX As String, ByVal expected As String, ByVal absent As String)
        Program.Start()
        Run(tension, shearX)
        Dim simple As String = Program.Report(True)
        Assert.Contains(expected, simple)
        Assert.DoesNotContain(absent, simple)
        Assert.Contains("6. STEEL STRENGTH OF ANCHOR IN SHEAR", simple)
    End Sub

    ''' <summary>
    ''' A bent bar with Text5 at 1 adds pullout as section 2, pushing tension steel to 3 and shear
    ''' steel to 7.
    ''' </summary>
    <Fact>
    Public Sub BentBarAddsThePulloutSectionBeforeSteel()
        Program.Start()
        TestUi.Run(Sub()
                       Program.TypeFourAnchors("2", "1")
                       Program.Form1.Combo1.Text = "Bent Bar"
                       Program.Form1.Text2.Text = "0.5" : Program.Form1.Text3.Text = "0.142" : Program.Form1.Text5.Text = "1"
                       Program.Form1.RunToolStripMenuItem.PerformClick()
                   End Sub)
        Dim simple As String = Program.Report(True)
        Assert.Contains("2. PULLOUT STRENGTH OF ANCHOR IN TENSION,", simple)
        Assert.Contains("3. STEEL STRENGTH OF ANCHOR IN TENSION,", simple)
        Assert.Contains("7. STEEL STRENGTH OF ANCHOR IN SHEAR,", simple)
    End Sub

    ''' <summary>
    ''' Shear is applied in Y only, +1 then -1, with Text11 at 8 and 30 in. masonry. The equal 4 in.
    ''' edges make the group symmetric, so BvbY must match to three decimals.
    ''' </summary>
    <Fact>
    Public Sub ShearBreakoutInYIsTheSameEitherWayOnASymmetricGroup()
        Program.Start()
        Dim strengths As New List(Of Double)
        For Each shearY As String In {"1", "-1"}
            TestUi.Run(Sub()
                           Program.TypeFourAnchors("", "")
                           Program.Form1.Text11.Text = "8" : Program.Form1.Text16.Text = "30"
                           Program.Form1.TextBox1024.Text = shearY
                           Program.Form1.RunToolStripMenuItem.PerformClick()
                       End Sub)
            strengths.Add(BvbY)
        Next
        Assert.True(strengths(0) > 0)
        Assert.Equal(strengths(0), strengths(1), 3)
    End Sub

    <Fact>
    Public Sub LoadEccentricityIsTakenFromTheAnchorGroupCentre()
        Program.Start()
        TestUi.Run(Sub()
                       Dim f As WindowsApplication1.Form1 = Program.Form1
                       Program.TypeFourAnchors("2", "")
                       ' The plate sits 1.5 in. right of and above the 2 x 2 group's centre.
                       f.CheckBox151.Checked = True
                       f.TextBox151.Text = "10" : f.TextBox152.Text = "10"
                       f.TextBox153.Text = "3.5" : f.TextBox154.Text = "0.5"
                       f.TextBox155.Text = "0.5" : f.TextBox156.Text = "3.5"
                       f.TextBox161.Text = "0" : f.TextBox162.Text = "0.5"
                       f.RunToolStripMenuItem.PerformClick()
                       f.CheckBox151.Checked = False
                   End Sub)
        ' Each value is the plate's -1.5 offset plus its given eccentricity: -1.5 + 0 in X and
        ' -1.5 + 0.5 = -1.0 in Y.
        Assert.Equal(-1.5, PRECCX, 6)
        Assert.Equal(-1.0, PRECCY, 6)
    End Sub

    ''' <summary>
    ''' A tension of 100 on a centred 7 x 7 plate sets CompAbort, shows the abort message, and
    ''' leaves the report closed.
    ''' </summary>
    <Fact>
    Public Sub PlateSolutionAbortsWhenAnAnchorExceedsItsStrength()
        Program.Start()
        Dim shown As Boolean
        TestUi.Run(Sub()
                       Program.TypeFourAnchors("100", "")
                       Program.Form1.CheckBox151.Checked = True
                       Program.Form1.TextBox151.Text = "7" : Program.Form1.TextBox152.Text = "7"
                       Program.Form1.TextBox153.Text = "3.5" : Program.Form1.TextBox154.Text = "3.5"
                       Program.Form1.TextBox155.Text = "3.5" : Program.Form1.TextBox156.Text = "3.5"
                       TestUi.Messages.Clear()
                       Program.Form1.RunToolStripMenuItem.PerformClick()
                       shown = Program.Output.Visible
                   End Sub)
        Assert.True(CompAbort)
        Assert.Contains("Tension in one (or more) of the anchors exceeds the anchor tensile strength. Computation aborted!", TestUi.Messages)
        Assert.False(shown)
    End Sub

End Class
