''' <summary>
''' Types into the main form's input boxes and checks what the form derives from them, what it
''' refuses and what it redraws. Each test calls Program.Start for a new form and works inside
''' TestUi.Run, where setting Text, Checked or focus fires the form's own event handlers at once.
''' Messages the form shows are gathered in TestUi.Messages, which is cleared just before the step
''' whose messages are compared, so earlier notices do not count. The private Painted helper turns a
''' control's drawing into pixels so that labels drawn in paint code can be checked.
''' </summary>
Public Class InputTests

    <Fact>
    Public Sub TypingTheArrangementDerivesRowsAndColumnsAndRedrawsThePlan()
        Program.Start()
        TestUi.Run(Sub()
                       Dim f As WindowsApplication1.Form1 = Program.Form1
                       Program.TypeFourAnchors("2", "1")
                       f.TabControl1.SelectedIndex = 0
                       Dim before As Image = f.PictureBox1.Image
                       f.Text8.Focus()
                       f.Text8.Text = "4"
                       Assert.Equal("1", f.Text9.Text)
                       Assert.NotSame(before, f.PictureBox1.Image)
                       ' The box being typed in keeps the focus, so a second digit lands there too.
                       Assert.True(f.Text8.Focused)

                       ' A bent bar shows its own picture and the extra Text5 box. A headed bolt
                       ' hides both and shows its own picture.
                       f.Combo1.Text = "Bent Bar"
                       Assert.True(f.Picture2.Visible And f.Text5.Visible And Not f.Picture1.Visible)
                       f.Combo1.Text = "Headed Bolt"
                       Assert.True(f.Picture1.Visible And Not f.Text5.Visible And Not f.Picture2.Visible)

                       ' Choosing a material fills in its yield strength in psi: 36000 for A36 and
                       ' 37000 for A307 Grade A.
                       f.Combo2.Text = "ASTM A36"
                       Assert.Equal("36000", f.Text17.Text)
                       f.Combo2.Text = "ASTM A307 Grade A"
                       Assert.Equal("37000", f.Text17.Text)

                       TestUi.Messages.Clear()
                       ' 0.75 in. is above the free edition's limit, so the box is set back to 0.5
                       ' and the user is told.
                       f.Text2.Text = "0.75"
                       Assert.Equal("0.5", f.Text2.Text)
                       Assert.Equal({"Maximum anchor diameter allowed in this free version is 0.5 in."}, TestUi.Messages)
                   End Sub)
    End Sub

    ''' <summary>
    ''' With 4 anchors in a grid, rows and columns must divide 4, so 3 is refused and the box is
    ''' emptied.
    ''' </summary>
    <Fact>
    Public Sub GridAndPerimeterCountsAcceptOnlyRowsAndColumnsThatFit()
        Program.Start()
        TestUi.Run(Sub()
                       Dim f As WindowsApplication1.Form1 = Program.Form1
                       Program.TypeFourAnchors("2", "1")
                       TestUi.Messages.Clear()
                       f.Text8.Text = "3"
                       Assert.Equal("", f.Text8.Text)
                       f.Text9.Text = "3"
                       Assert.Equal("", f.Text9.Text)

                       ' The expected perimeter counts fit 2 x (rows + columns) - 4: 10 anchors
                       ' with 4 columns give 3 rows, since 2 x (3 + 4) - 4 = 10.
                       f.ComboBox51.Text = "Perimeter"
                       f.Text1.Text = "10"
                       f.Text9.Text = "4"
                       Assert.Equal("3", f.Text8.Text)
                       ' Switching to a grid of 3 x 4 makes the count 12. Switching back to
                       ' perimeter makes it 10 again.
                       f.ComboBox51.Text = "Grid"
                       Assert.Equal("12", f.Text1.Text)
                       f.ComboBox51.Text = "Perimeter"
                       Assert.Equal("10", f.Text1.Text)

                       f.Text1.Text = "9"
                       ' Emptied first because Text8 already holds 3, and setting the same text
                       ' raises no change. Nine anchors with 3 rows would need 3.5 columns, so 3
                       ' is refused. Eight anchors with 3 rows give 3 columns.
                       f.Text8.Text = ""
                       f.Text8.Text = "3"
                       Assert.Equal("", f.Text8.Text)
                       f.Text1.Text = "8"
                       f.Text8.Text = "3"
                       Assert.Equal("3", f.Text9.Text)
                       f.ComboBox51.Text = "Grid"
                   End Sub)
        Assert.Equal({"For total 4 anchors in a grid arrangement, number of rows cannot be  3",
                      "For total 4 anchors in a grid arrangement, number of columns cannot be  3",
                      "For total 9 anchors in a perimeter arrangement, number of rows cannot be  3"}, TestUi.Messages)
    End Sub

    <Fact>
    Public Sub PerimeterOfOneRowHoldsItsCountAndRuns()
        Program.Start()
        TestUi.Run(Sub()
                       Dim f As WindowsApplication1.Form1 = Program.Form1
                       ' A perimeter that is a single row holds all four anchors, so the row has 4
                       ' columns.
                       Program.TypeFourAnchors("", "1")
                       f.ComboBox51.Text = "Perimeter"
                       f.Text8.Text = "1"
                       Assert.Equal("4", f.Text9.Text)
                       TestUi.Messages.Clear()
                       ' Leaving the anchor count must not derive the rows again, so the single
                       ' row stays.
                       f.Text1.Focus()
                       f.Text10.Focus()
                       Assert.Equal("1", f.Text8.Text)
                       f.RunToolStripMenuItem.PerformClick()
                       ' If the run refuses the input, the collected messages become the failure
                       ' text.
                       Assert.True(Program.Output.Visible, String.Join(" / ", TestUi.Messages))
                   End Sub)
        ' Four anchors in one row share the shear equally.
        Assert.Contains("carries 0.25 kips which is equal to 25.00% of the total shear load.", Program.Report(False))
    End Sub

    ''' <summary>
    ''' A 5 in. plate in X is smaller than the 7.0 in. that the spacing needs. The check runs when
    ''' focus leaves the box, and the box is then emptied.
    ''' </summary>
    <Fact>
    Public Sub PlateSizeIsCheckedAgainstTheAnchorsWhenItsBoxIsLeft()
        Program.Start()
        TestUi.Run(Sub()
                       Dim f As WindowsApplication1.Form1 = Program.Form1
                       Program.TypeFourAnchors("2", "1")
                       f.TabControl1.SelectedIndex = 0
                       f.CheckBox151.Checked = True
                       TestUi.Messages.Clear()
                       f.TextBox151.Focus()
                       f.TextBox151.Text = "5"
                       f.TextBox152.Focus()
                       Assert.Equal("", f.TextBox151.Text)
                   End Sub)
        Assert.Equal({"Regarding the anchor spacing, base plate dimension in X-direction should be at least 7.0 in."}, TestUi.Messages)
    End Sub

    ''' <summary>
    ''' Each point lies on a symbol drawn by paint code. Tab 1 is selected first so that its panels
    ''' are shown before they are drawn.
    ''' </summary>
    <Fact>
    Public Sub SymbolLabelsArePaintedOnThePanels()
        Program.Start()
        TestUi.Run(Sub()
                       Dim f As WindowsApplication1.Form1 = Program.Form1
                       f.TabControl1.SelectedIndex = 0
                       Assert.True(Painted(f.Panel5, 5, 396))
                       Assert.True(Painted(f.GroupBox151, 170, 12))
                       Assert.True(Painted(f.Panel16, 88, 67))
                       f.TabControl1.SelectedIndex = 1
                       Assert.True(Painted(f.Panel3, 120, 30))
                       Assert.True(Painted(f.Panel2, 270, 34))
                       f.TabControl1.SelectedIndex = 0
                   End Sub)
    End Sub

    ''' <summary>Whether the control, drawn as it paints itself, has a dark letter at (x, y).</summary>
    Private Shared Function Painted(ByVal c As Control, ByVal x As Integer, ByVal y As Integer) As Boolean
        ' The control is rendered, as it paints itself, into a bitmap of its own size. An 11 x 17
        ' pixel area starting at (x, y) is then searched for any pixel darker than 0.3 brightness.
        ' GetPixel throws if that area runs past the bitmap.
        Using picture As New Bitmap(c.Width, c.Height)
            c.DrawToBitmap(picture, New Rectangle(0, 0, c.Width, c.Height))
            For px As Integer = x To x + 10
                For py As Integer = y To y + 16
                    If picture.GetPixel(px, py).GetBrightness() < 0.3 Then Return True
                Next
            Next
        End Using
        Return False
    End Function

End Class
