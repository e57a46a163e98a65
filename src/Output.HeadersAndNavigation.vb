' Draws the header and footer of report pages onto a supplied Graphics, in one layout for preview
' pages and one for printed pages, each with a detailed and a simple variant. Only the title text
' differs between the variants. Headers place a logo, a title and the date, then a bordered
' four-row box filled from the shared fields pro9, prep9, comp9, phn9 and email9, all at negative
' offsets above the top margin. Preview footers also move a form label holding the total page
' count over the PictureBox image. The navigation handlers move the zero-based currentpage index
' through pics, show that image and set which of the eight buttons are enabled.
Partial Public Class Output
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the preview header of the detailed output into the band above dispTopMarg. It uses the
    ''' dispLeftMarg, dispTopMarg and dispallowedL fields, so those must be set before page images
    ''' are rendered.
    ''' </summary>
    Private Sub HeaderDisplay(ByVal headergraph As Graphics)

        ' My.Resources.Logo and its copy lg are both disposed when the Using block ends;
        ' SetResolution below changes only lg.
        Using logo As Bitmap = My.Resources.Logo, lg As New Bitmap(logo)
            ' DrawImage at a point draws the bitmap at its physical size, so raising its DPI
            ' shrinks it; scaling by DpiX/96 keeps the on-page size constant. For example, DpiX 96
            ' gives 150 and DpiX 144 gives 225, and both draw the logo at 64% of its pixel size.
            lg.SetResolution(150 * (headergraph.DpiX / 96), (150 * (headergraph.DpiX / 96)))
            ' The logo's left edge is dispLeftMarg+dispallowedL-77, four units right of the box's
            ' right border at dispLeftMarg+dispallowedL-81, so it sits beside the bordered box
            ' rather than inside it.
            headergraph.DrawImage(lg, dispLeftMarg + dispallowedL + 8 - 85, dispTopMarg - 96)
        End Using



        ' The title row is 114 units above the top margin, above the box whose top border is at
        ' -95.
        headergraph.DrawString("Anchor Pro v" & PrVersion & " Detailed Output", HFFont, blackBrush, dispLeftMarg, dispTopMarg - 114)

        ' In a custom format the "/" is replaced by the current culture's date separator, so the
        ' text can differ between machines.
        headergraph.DrawString("DATE: " & Date.Today.ToString("MM/dd/yyyy"), HFFont, blackBrush, dispLeftMarg + 445, dispTopMarg - 114)

        ' The horizontal rules at -95, -75, -55, -35 and -15 form four 20-unit rows; each label is
        ' drawn one unit below its rule.
        headergraph.DrawLine(TablePen, dispLeftMarg - 5, dispTopMarg - 95, dispLeftMarg + dispallowedL + 5 - 86, dispTopMarg - 95)

        headergraph.DrawString("Project:", HFFont, blackBrush, dispLeftMarg, dispTopMarg - 94)
        ' The value starts where the measured label width ends, so it follows the label in the
        ' italic font whatever the label's length.
        headergraph.DrawString(pro9, HFItalicFont, blackBrush, dispLeftMarg + headergraph.MeasureString("Project:", HFFont).Width, dispTopMarg - 94)
        headergraph.DrawLine(TablePen, dispLeftMarg - 5, dispTopMarg - 75, dispLeftMarg + dispallowedL + 5 - 86, dispTopMarg - 75)

        headergraph.DrawString("Prepared by:", HFFont, blackBrush, dispLeftMarg, dispTopMarg - 74)
        headergraph.DrawString(prep9, HFItalicFont, blackBrush, dispLeftMarg + headergraph.MeasureString("Prepared by:", HFFont).Width, dispTopMarg - 74)
        headergraph.DrawLine(TablePen, dispLeftMarg - 5, dispTopMarg - 55, dispLeftMarg + dispallowedL + 5 - 86, dispTopMarg - 55)

        headergraph.DrawString("Company:", HFFont, blackBrush, dispLeftMarg, dispTopMarg - 54)
        headergraph.DrawString(comp9, HFItalicFont, blackBrush, dispLeftMarg + headergraph.MeasureString("Company:", HFFont).Width, dispTopMarg - 54)
        headergraph.DrawLine(TablePen, dispLeftMarg - 5, dispTopMarg - 35, dispLeftMarg + dispallowedL + 5 - 86, dispTopMarg - 35)

        headergraph.DrawString("Phone:", HFFont, blackBrush, dispLeftMarg, dispTopMarg - 34)
        headergraph.DrawString(phn9, HFItalicFont, blackBrush, dispLeftMarg + headergraph.MeasureString("Phone:", HFFont).Width, dispTopMarg - 34)

        ' The last row holds two cells, and Email starts 200 units in from the left margin next to
        ' Phone.
        headergraph.DrawString("Email:", HFFont, blackBrush, dispLeftMarg + 200, dispTopMarg - 34)
        headergraph.DrawString(email9, HFItalicFont, blackBrush, (dispLeftMarg + 200) + headergraph.MeasureString("Email:", HFFont).Width, dispTopMarg - 34)

        headergraph.DrawLine(TablePen, dispLeftMarg - 5, dispTopMarg - 15, dispLeftMarg + dispallowedL + 5 - 86, dispTopMarg - 15)

        ' These three verticals close the box at the left and right and split the bottom row
        ' between Phone and Email; the middle line spans only -34 to -15.
        headergraph.DrawLine(TablePen, dispLeftMarg - 5, dispTopMarg - 95, dispLeftMarg - 5, dispTopMarg - 15)
        headergraph.DrawLine(TablePen, (dispLeftMarg - 5) + 200, dispTopMarg - 34, (dispLeftMarg - 5) + 200, dispTopMarg - 15)
        headergraph.DrawLine(TablePen, dispLeftMarg + dispallowedL + 5 - 86, dispTopMarg - 95, dispLeftMarg + dispallowedL + 5 - 86, dispTopMarg - 15)
    End Sub

    ''' <summary>
    ''' Same layout and coordinates as HeaderDisplay; only the title text differs, so a change to
    ''' one preview header usually needs the same change here.
    ''' </summary>
    Private Sub simp_HeaderDisplay(ByVal headergraph As Graphics)

        Using logo As Bitmap = My.Resources.Logo, lg As New Bitmap(logo)
            lg.SetResolution(150 * (headergraph.DpiX / 96), (150 * (headergraph.DpiX / 96)))
            headergraph.DrawImage(lg, dispLeftMarg + dispallowedL + 8 - 85, dispTopMarg - 96)
        End Using



        headergraph.DrawString("Anchor Pro v" & PrVersion & " Simple Output", HFFont, blackBrush, dispLeftMarg, dispTopMarg - 114)

        headergraph.DrawString("DATE: " & Date.Today.ToString("MM/dd/yyyy"), HFFont, blackBrush, dispLeftMarg + 445, dispTopMarg - 114)

        headergraph.DrawLine(TablePen, dispLeftMarg - 5, dispTopMarg - 95, dispLeftMarg + dispallowedL + 5 - 86, dispTopMarg - 95)

        headergraph.DrawString("Project:", HFFont, blackBrush, dispLeftMarg, dispTopMarg - 94)
        headergraph.DrawString(pro9, HFItalicFont, blackBrush, dispLeftMarg + headergraph.MeasureString("Project:", HFFont).Width, dispTopMarg - 94)
        headergraph.DrawLine(TablePen, dispLeftMarg - 5, dispTopMarg - 75, dispLeftMarg + dispallowedL + 5 - 86, dispTopMarg - 75)

        headergraph.DrawString("Prepared by:", HFFont, blackBrush, dispLeftMarg, dispTopMarg - 74)
        headergraph.DrawString(prep9, HFItalicFont, blackBrush, dispLeftMarg + headergraph.MeasureString("Prepared by:", HFFont).Width, dispTopMarg - 74)
        headergraph.DrawLine(TablePen, dispLeftMarg - 5, dispTopMarg - 55, dispLeftMarg + dispallowedL + 5 - 86, dispTopMarg - 55)

        headergraph.DrawString("Company:", HFFont, blackBrush, dispLeftMarg, dispTopMarg - 54)
        headergraph.DrawString(comp9, HFItalicFont, blackBrush, dispLeftMarg + headergraph.MeasureString("Company:", HFFont).Width, dispTopMarg - 54)
        headergraph.DrawLine(TablePen, dispLeftMarg - 5, dispTopMarg - 35, dispLeftMarg + dispallowedL + 5 - 86, dispTopMarg - 35)

        headergraph.DrawString("Phone:", HFFont, blackBrush, dispLeftMarg, dispTopMarg - 34)
        headergraph.DrawString(phn9, HFItalicFont, blackBrush, dispLeftMarg + headergraph.MeasureString("Phone:", HFFont).Width, dispTopMarg - 34)

        headergraph.DrawString("Email:", HFFont, blackBrush, dispLeftMarg + 200, dispTopMarg - 34)
        headergraph.DrawString(email9, HFItalicFont, blackBrush, (dispLeftMarg + 200) + headergraph.MeasureString("Email:", HFFont).Width, dispTopMarg - 34)

        headergraph.DrawLine(TablePen, dispLeftMarg - 5, dispTopMarg - 15, dispLeftMarg + dispallowedL + 5 - 86, dispTopMarg - 15)

        headergraph.DrawLine(TablePen, dispLeftMarg - 5, dispTopMarg - 95, dispLeftMarg - 5, dispTopMarg - 15)
        headergraph.DrawLine(TablePen, (dispLeftMarg - 5) + 200, dispTopMarg - 34, (dispLeftMarg - 5) + 200, dispTopMarg - 15)
        headergraph.DrawLine(TablePen, dispLeftMarg + dispallowedL + 5 - 86, dispTopMarg - 95, dispLeftMarg + dispallowedL + 5 - 86, dispTopMarg - 15)
    End Sub

    ''' <summary>
    ''' Printed counterpart of HeaderDisplay, using LeftMarg, TopMarg and allowedL instead of the
    ''' preview margins. Its rows are 22 units tall (rules at -103, -81, -59, -37, -15), and the
    ''' title sits at -123.
    ''' </summary>
    Private Sub HeaderPrint(ByVal headergraph As Graphics)

        Using logo As Bitmap = My.Resources.Logo, lg As New Bitmap(logo)
            ' A fixed 145 DPI is used here rather than one derived from the Graphics DPI, so the
            ' logo's printed size does not depend on the device resolution.
            lg.SetResolution(145, 145)
            ' The logo's left edge is LeftMarg+allowedL-85, five units right of the right border
            ' at LeftMarg+allowedL-90.
            headergraph.DrawImage(lg, LeftMarg + allowedL + 5 - 90, TopMarg - 104)
        End Using

        headergraph.DrawString("Anchor Pro v" & PrVersion & " Detailed Output", HFFont, blackBrush, LeftMarg, TopMarg - 123)

        headergraph.DrawString("DATE: " & Date.Today.ToString("MM/dd/yyyy"), HFFont, blackBrush, LeftMarg + 470, TopMarg - 123)

        headergraph.DrawLine(TablePen, LeftMarg - 5, TopMarg - 103, LeftMarg + allowedL + 5 - 95, TopMarg - 103)

        headergraph.DrawString("Project:", HFFont, blackBrush, LeftMarg, TopMarg - 101)
        headergraph.DrawString(pro9, HFItalicFont, blackBrush, LeftMarg + headergraph.MeasureString("Project:", HFFont).Width, TopMarg - 101)
        headergraph.DrawLine(TablePen, LeftMarg - 5, TopMarg - 81, LeftMarg + allowedL + 5 - 95, TopMarg - 81)

        headergraph.DrawString("Prepared by:", HFFont, blackBrush, LeftMarg, TopMarg - 79)
        headergraph.DrawString(prep9, HFItalicFont, blackBrush, LeftMarg + headergraph.MeasureString("Prepared by:", HFFont).Width, TopMarg - 79)
        headergraph.DrawLine(TablePen, LeftMarg - 5, TopMarg - 59, LeftMarg + allowedL + 5 - 95, TopMarg - 59)

        headergraph.DrawString("Company:", HFFont, blackBrush, LeftMarg, TopMarg - 57)
        headergraph.DrawString(comp9, HFItalicFont, blackBrush, LeftMarg + headergraph.MeasureString("Company:", HFFont).Width, TopMarg - 57)
        headergraph.DrawLine(TablePen, LeftMarg - 5, TopMarg - 37, LeftMarg + allowedL + 5 - 95, TopMarg - 37)

        headergraph.DrawString("Phone:", HFFont, blackBrush, LeftMarg, TopMarg - 35)
        headergraph.DrawString(phn9, HFItalicFont, blackBrush, LeftMarg + headergraph.MeasureString("Phone:", HFFont).Width, TopMarg - 35)

        headergraph.DrawString("Email:", HFFont, blackBrush, LeftMarg + 200, TopMarg - 35)
        headergraph.DrawString(email9, HFItalicFont, blackBrush, (LeftMarg + 200) + headergraph.MeasureString("Email:", HFFont).Width, TopMarg - 35)

        headergraph.DrawLine(TablePen, LeftMarg - 5, TopMarg - 15, LeftMarg + allowedL + 5 - 95, TopMarg - 15)

        headergraph.DrawLine(TablePen, LeftMarg - 5, TopMarg - 103, LeftMarg - 5, TopMarg - 15)
        ' The Phone/Email divider spans only the bottom row, from -37 to -15.
        headergraph.DrawLine(TablePen, (LeftMarg - 5) + 200, TopMarg - 37, (LeftMarg - 5) + 200, TopMarg - 15)
        headergraph.DrawLine(TablePen, LeftMarg + allowedL + 5 - 95, TopMarg - 103, LeftMarg + allowedL + 5 - 95, TopMarg - 15)
    End Sub

    ''' <summary>
    ''' Same as HeaderPrint except for the title text; keep the two in step when changing
    ''' coordinates.
    ''' </summary>
    Private Sub simp_HeaderPrint(ByVal headergraph As Graphics)

        Using logo As Bitmap = My.Resources.Logo, lg As New Bitmap(logo)
            lg.SetResolution(145, 145)
            headergraph.DrawImage(lg, LeftMarg + allowedL + 5 - 90, TopMarg - 104)
        End Using

        headergraph.DrawString("Anchor Pro v" & PrVersion & " Simple Output", HFFont, blackBrush, LeftMarg, TopMarg - 123)

        headergraph.DrawString("DATE: " & Date.Today.ToString("MM/dd/yyyy"), HFFont, blackBrush, LeftMarg + 470, TopMarg - 123)

        headergraph.DrawLine(TablePen, LeftMarg - 5, TopMarg - 103, LeftMarg + allowedL + 5 - 95, TopMarg - 103)

        headergraph.DrawString("Project:", HFFont, blackBrush, LeftMarg, TopMarg - 101)
        headergraph.DrawString(pro9, HFItalicFont, blackBrush, LeftMarg + headergraph.MeasureString("Project:", HFFont).Width, TopMarg - 101)
        headergraph.DrawLine(TablePen, LeftMarg - 5, TopMarg - 81, LeftMarg + allowedL + 5 - 95, TopMarg - 81)

        headergraph.DrawString("Prepared by:", HFFont, blackBrush, LeftMarg, TopMarg - 79)
        headergraph.DrawString(prep9, HFItalicFont, blackBrush, LeftMarg + headergraph.MeasureString("Prepared by:", HFFont).Width, TopMarg - 79)
        headergraph.DrawLine(TablePen, LeftMarg - 5, TopMarg - 59, LeftMarg + allowedL + 5 - 95, TopMarg - 59)

        headergraph.DrawString("Company:", HFFont, blackBrush, LeftMarg, TopMarg - 57)
        headergraph.DrawString(comp9, HFItalicFont, blackBrush, LeftMarg + headergraph.MeasureString("Company:", HFFont).Width, TopMarg - 57)
        headergraph.DrawLine(TablePen, LeftMarg - 5, TopMarg - 37, LeftMarg + allowedL + 5 - 95, TopMarg - 37)

        headergraph.DrawString("Phone:", HFFont, blackBrush, LeftMarg, TopMarg - 35)
        headergraph.DrawString(phn9, HFItalicFont, blackBrush, LeftMarg + headergraph.MeasureString("Phone:", HFFont).Width, TopMarg - 35)

        headergraph.DrawString("Email:", HFFont, blackBrush, LeftMarg + 200, TopMarg - 35)
        headergraph.DrawString(email9, HFItalicFont, blackBrush, (LeftMarg + 200) + headergraph.MeasureString("Email:", HFFont).Width, TopMarg - 35)

        headergraph.DrawLine(TablePen, LeftMarg - 5, TopMarg - 15, LeftMarg + allowedL + 5 - 95, TopMarg - 15)

        headergraph.DrawLine(TablePen, LeftMarg - 5, TopMarg - 103, LeftMarg - 5, TopMarg - 15)
        headergraph.DrawLine(TablePen, (LeftMarg - 5) + 200, TopMarg - 37, (LeftMarg - 5) + 200, TopMarg - 15)
        headergraph.DrawLine(TablePen, LeftMarg + allowedL + 5 - 95, TopMarg - 103, LeftMarg + allowedL + 5 - 95, TopMarg - 15)
    End Sub


    ''' <summary>
    ''' Draws the preview footer below the bottom margin of a page 1056 units tall and 816 wide,
    ''' with number as the page shown. The total page count is not drawn into the image; it is
    ''' written into Label1, which floats over PictureBox1.
    ''' </summary>
    Private Sub FooterDisplay(ByVal footergraph As Graphics, ByVal number As Integer)
        Dim i As Integer

        ' Every call overwrites the label with the current disppagenumber, so it shows the value
        ' held at the most recent footer drawing.
        Label1.Text = disppagenumber
        ' A two-digit page number is wider, so its text starts 9 units further left (84 rather
        ' than 75) to end near the same point. For example, "Page 9 of " starts at
        ' 816-dispRightMarg-75 and "Page 12 of " at 816-dispRightMarg-84.
        If number < 10 Then
            i = 75
        Else
            i = 84
        End If

        footergraph.DrawString("Sample Structural Group LLC | 12 Harbor Road, Lakeview, ZZ 00000", HFFont, blackBrush, dispLeftMarg, 1056 - dispBotMarg + 10)
        footergraph.DrawString("Page " & number & " of ", HFFont, blackBrush, 816 - dispRightMarg - i, 1056 - dispBotMarg + 10)
        ' Label coordinates are relative to the form, not the image, so the PictureBox location is
        ' added to align the label with the footer baseline drawn at 1056-dispBotMarg+10.
        Label1.Top = 1056 - dispBotMarg + 10 + PictureBox1.Location.Y
        ' The label's x is the start used for one-digit pages plus the measured width of "Page
        ' Xof", which places it just after the drawn "of ".
        Label1.Left = 816 - dispRightMarg - 75 + footergraph.MeasureString("Page Xof", HFFont).Width + PictureBox1.Location.X

    End Sub

    ''' <summary>
    ''' Same as FooterDisplay, but it writes simp_disppagenumber into Label2, so the simple and
    ''' detailed previews each keep their own total label.
    ''' </summary>
    Private Sub simp_FooterDisplay(ByVal footergraph As Graphics, ByVal number As Integer)
        Dim i As Integer

        Label2.Text = simp_disppagenumber
        If number < 10 Then
            i = 75
        Else
            i = 84
        End If

        footergraph.DrawString("Sample Structural Group LLC | 12 Harbor Road, Lakeview, ZZ 00000", HFFont, blackBrush, dispLeftMarg, 1056 - dispBotMarg + 10)
        footergraph.DrawString("Page " & number & " of ", HFFont, blackBrush, 816 - dispRightMarg - i, 1056 - dispBotMarg + 10)
        Label2.Top = 1056 - dispBotMarg + 10 + PictureBox1.Location.Y
        Label2.Left = 816 - dispRightMarg - 75 + footergraph.MeasureString("Page Xof", HFFont).Width + PictureBox1.Location.X

    End Sub

    ''' <summary>
    ''' Printed footer on a page 1100 units tall, using LeftMarg and BotMarg. Unlike the preview, it
    ''' positions no label and draws only "Page N of ".
    ''' </summary>
    Private Sub FooterPrint(ByVal footergraph As Graphics, ByVal number As Integer)
        Dim i As Integer

        ' The page text is placed relative to the end of the measured company line, plus a gap of
        ' 130 for one digit or 121 for two, so it ends at about the same x.
        If number < 10 Then
            i = 130
        Else
            i = 121
        End If

        footergraph.DrawString("Sample Structural Group LLC | 12 Harbor Road, Lakeview, ZZ 00000", HFFont, blackBrush, LeftMarg, 1100 - BotMarg + 10)
        ' The x position is LeftMarg plus the measured width of the same company string, plus the
        ' gap i; editing the company text must change both strings to keep them aligned.
        footergraph.DrawString("Page " & number & " of ", HFFont, blackBrush, LeftMarg + footergraph.MeasureString("Sample Structural Group LLC | 12 Harbor Road, Lakeview, ZZ 00000", HFFont).Width + i, 1100 - BotMarg + 10)

    End Sub

    ''' <summary>
    ''' Identical to FooterPrint; it exists so the simple printout has its own footer routine.
    ''' </summary>
    Private Sub simp_FooterPrint(ByVal footergraph As Graphics, ByVal number As Integer)
        Dim i As Integer

        If number < 10 Then
            i = 130
        Else
            i = 121
        End If

        footergraph.DrawString("Sample Structural Group LLC | 12 Harbor Road, Lakeview, ZZ 00000", HFFont, blackBrush, LeftMarg, 1100 - BotMarg + 10)
        footergraph.DrawString("Page " & number & " of ", HFFont, blackBrush, LeftMarg + footergraph.MeasureString("Sample Structural Group LLC | 12 Harbor Road, Lakeview, ZZ 00000", HFFont).Width + i, 1100 - BotMarg + 10)

    End Sub

    ''' <summary>
    ''' Each navigation handler changes currentpage, shows pics(currentpage) in PictureBox1, then
    ''' recomputes the enabled state of all eight buttons. Text and icon buttons are kept in pairs,
    ''' so a pair is always enabled or disabled together.
    ''' </summary>
    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click

        ' pics is indexed from 0, so valid pages are 0 through disppagenumber-1.
        currentpage += 1

        ' Assigning the stored image swaps the page shown; no page is redrawn here.
        PictureBox1.Image = pics(currentpage)

        ' Checked first, so when a page is both first and last (disppagenumber 1), this branch
        ' sets the state: Next and Last are disabled, and Previous and First are enabled.
        If currentpage = disppagenumber - 1 Then
            NextButton.Enabled = False
            LastIconButton.Enabled = False
            NextIconButton.Enabled = False
            LastButton.Enabled = False
            PreviousButton.Enabled = True
            FirstButton.Enabled = True
            PreviousIconButton.Enabled = True
            FirstIconButton.Enabled = True
        ElseIf currentpage = 0 Then
            PreviousButton.Enabled = False
            FirstButton.Enabled = False
            PreviousIconButton.Enabled = False
            FirstIconButton.Enabled = False
            NextButton.Enabled = True
            LastIconButton.Enabled = True
            NextIconButton.Enabled = True
            LastButton.Enabled = True
        ElseIf (0 < currentpage) < disppagenumber - 1 Then
            NextButton.Enabled = True
            LastIconButton.Enabled = True
            NextIconButton.Enabled = True
            LastButton.Enabled = True

            PreviousButton.Enabled = True
            FirstButton.Enabled = True
            PreviousIconButton.Enabled = True
            FirstIconButton.Enabled = True
        End If


        ' Returns the scrolled panel to its top-left, so each newly shown page starts at its
        ' header.
        Panel1.AutoScrollPosition = New Point(0, 0)
        ' Moves focus from the clicked button to the panel, so wheel and keyboard scrolling act on
        ' the page just shown.
        Panel1.Focus()
    End Sub

    ''' <summary>
    ''' Jumps to index 0; the state block then takes the currentpage = 0 branch unless that page is
    ''' also the last.
    ''' </summary>
    Private Sub FirstButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        currentpage = 0

        PictureBox1.Image = pics(currentpage)

        If currentpage = disppagenumber - 1 Then
            NextButton.Enabled = False
            LastIconButton.Enabled = False
            NextIconButton.Enabled = False
            LastButton.Enabled = False
            PreviousButton.Enabled = True
            FirstButton.Enabled = True
            PreviousIconButton.Enabled = True
            FirstIconButton.Enabled = True
        ElseIf currentpage = 0 Then
            PreviousButton.Enabled = False
            FirstButton.Enabled = False
            PreviousIconButton.Enabled = False
            FirstIconButton.Enabled = False
            NextButton.Enabled = True
            LastIconButton.Enabled = True
            NextIconButton.Enabled = True
            LastButton.Enabled = True
        ElseIf (0 < currentpage) < disppagenumber - 1 Then
            NextButton.Enabled = True
            LastIconButton.Enabled = True
            NextIconButton.Enabled = True
            LastButton.Enabled = True

            PreviousButton.Enabled = True
            FirstButton.Enabled = True
            PreviousIconButton.Enabled = True
            FirstIconButton.Enabled = True
        End If

        ' Like the other handlers, it scrolls back to the top and gives the panel focus after the
        ' page changes.
        Panel1.AutoScrollPosition = New Point(0, 0)
        Panel1.Focus()

    End Sub

    ''' <summary>
    ''' Steps back one page; the index stays in range only because Previous is disabled on page 0.
    ''' </summary>
    Private Sub PreviousButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        ' Going from index 1 to 0 takes the first-page branch and disables Previous and First.
        currentpage -= 1

        PictureBox1.Image = pics(currentpage)

        If currentpage = disppagenumber - 1 Then
            NextButton.Enabled = False
            LastIconButton.Enabled = False
            NextIconButton.Enabled = False
            LastButton.Enabled = False
            PreviousButton.Enabled = True
            FirstButton.Enabled = True
            PreviousIconButton.Enabled = True
            FirstIconButton.Enabled = True
        ElseIf currentpage = 0 Then
            PreviousButton.Enabled = False
            FirstButton.Enabled = False
            PreviousIconButton.Enabled = False
            FirstIconButton.Enabled = False
            NextButton.Enabled = True
            LastIconButton.Enabled = True
            NextIconButton.Enabled = True
            LastButton.Enabled = True
        ElseIf (0 < currentpage) < disppagenumber - 1 Then
            NextButton.Enabled = True
            LastIconButton.Enabled = True
            NextIconButton.Enabled = True
            LastButton.Enabled = True

            PreviousButton.Enabled = True
            FirstButton.Enabled = True
            PreviousIconButton.Enabled = True
            FirstIconButton.Enabled = True
        End If

        Panel1.AutoScrollPosition = New Point(0, 0)
        Panel1.Focus()
    End Sub

    ''' <summary>
    ''' Jumps to the last index, disppagenumber-1; for example, with 5 pages this shows pics(4) and
    ''' always takes the first branch.
    ''' </summary>
    Private Sub LastIconButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LastIconButton.Click
        ' disppagenumber is a count, so subtracting 1 converts it to the zero-based index used by
        ' pics.
        currentpage = disppagenumber - 1

        PictureBox1.Image = pics(currentpage)

        If currentpage = disppagenumber - 1 Then
            NextButton.Enabled = False
            LastIconButton.Enabled = False
            NextIconButton.Enabled = False
            LastButton.Enabled = False
            PreviousButton.Enabled = True
            FirstButton.Enabled = True
            PreviousIconButton.Enabled = True
            FirstIconButton.Enabled = True
        ElseIf currentpage = 0 Then
            PreviousButton.Enabled = False
            FirstButton.Enabled = False
            PreviousIconButton.Enabled = False
            FirstIconButton.Enabled = False
            NextButton.Enabled = True
            LastIconButton.Enabled = True
            NextIconButton.Enabled = True
            LastButton.Enabled = True
        ElseIf (0 < currentpage) < disppagenumber - 1 Then
            NextButton.Enabled = True
            LastIconButton.Enabled = True
            NextIconButton.Enabled = True
            LastButton.Enabled = True

            PreviousButton.Enabled = True
            FirstButton.Enabled = True
            PreviousIconButton.Enabled = True
            FirstIconButton.Enabled = True
        End If

        Panel1.AutoScrollPosition = New Point(0, 0)
        Panel1.Focus()
    End Sub

    ''' <summary>
    ''' Same behaviour as NextButton_Click for the icon version of the button; both advance one page
    ''' and apply identical button states.
    ''' </summary>
    Private Sub NextIconButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextIconButton.Click
        currentpage += 1

        PictureBox1.Image = pics(currentpage)

        ' Reaching index disppagenumber-1 disables forward movement, which keeps currentpage from
        ' passing the end of pics.
        If currentpage = disppagenumber - 1 Then
            NextButton.Enabled = False
            LastIconButton.Enabled = False
            NextIconButton.Enabled = False
            LastButton.Enabled = False
            PreviousButton.Enabled = True
            FirstButton.Enabled = True
            PreviousIconButton.Enabled = True
            FirstIconButton.Enabled = True
        ElseIf currentpage = 0 Then
            PreviousButton.Enabled = False
            FirstButton.Enabled = False
            PreviousIconButton.Enabled = False
            FirstIconButton.Enabled = False
            NextButton.Enabled = True
            LastIconButton.Enabled = True
            NextIconButton.Enabled = True
            LastButton.Enabled = True
        ElseIf (0 < currentpage) < disppagenumber - 1 Then
            NextButton.Enabled = True
            LastIconButton.Enabled = True
            NextIconButton.Enabled = True
            LastButton.Enabled = True

            PreviousButton.Enabled = True
            FirstButton.Enabled = True
            PreviousIconButton.Enabled = True
            FirstIconButton.Enabled = True
        End If

        Panel1.AutoScrollPosition = New Point(0, 0)
        Panel1.Focus()
    End Sub


End Class
