' Builds the paged output preview. outputdisplay and simp_outputdisplay each create a white page
' bitmap with a bordered text area and a vertical licence line, stored in pics/g and
' simp_pics/simp_g. NewLine, CheckLine, NewPage, shift_x and reg lay detailed text onto page
' g(disppagenumber - 1) through the shared cursor dispXLOC/dispYLOC. They open a page when the
' cursor passes the bottom limit, and append each step to forprint, with each print page's index
' range tracked in linetag1 and linetag2. The load handler stamps headers and footers on every
' page already built, and the two mode buttons switch which page set and navigation controls
' PictureBox1 shows.
Partial Public Class Output
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The page counts decide how many headers and footers are drawn, and the form then opens in
    ''' simplified mode on its first page.
    ''' </summary>
    Private Sub Output_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Dim pageIndex As Integer
        ' Footer page numbers are 1-based, so index 0 is labelled page 1.
        For pageIndex = 0 To disppagenumber - 1
            Call HeaderDisplay(g(pageIndex))
            Call FooterDisplay(g(pageIndex), pageIndex + 1)
        Next

        Dim simp_pageIndex As Integer
        For simp_pageIndex = 0 To simp_disppagenumber - 1
            Call simp_HeaderDisplay(simp_g(simp_pageIndex))
            Call simp_FooterDisplay(simp_g(simp_pageIndex), simp_pageIndex + 1)
        Next

        ' Green marks the active mode; the mode buttons set the same colours when clicked.
        DetailedOutputButton.BackColor = Color.LightGray
        SimpleOutputButton.BackColor = Color.LightGreen

        ' The first page has nothing before it, so First and Previous start disabled.
        currentpage = 0
        PictureBox1.Image = simp_pics(currentpage)
        simp_PreviousButton.Enabled = False
        simp_FirstButton.Enabled = False
        simp_PreviousIconButton.Enabled = False
        simp_FirstIconButton.Enabled = False

        ' A single page leaves Next and Last nowhere to go; with 3 pages, index 0 enables both.
        If simp_disppagenumber = 1 Then
            simp_NextButton.Enabled = False
            simp_LastIconButton.Enabled = False
            simp_NextIconButton.Enabled = False
            simp_LastButton.Enabled = False
        Else
            simp_NextButton.Enabled = True
            simp_LastIconButton.Enabled = True
            simp_NextIconButton.Enabled = True
            simp_LastButton.Enabled = True
        End If

        ' Scrolls the panel back to its top-left so the page is shown from its start.
        Panel1.Focus()
        Panel1.AutoScrollPosition = New Drawing.Point(0, 0)

        PrintButton.Enabled = True
    End Sub

    Private Sub SimpleOutput_Click(sender As Object, e As EventArgs) Handles SimpleOutputButton.Click

        '*****************************************************************
        'Code to make the appropriate buttons invisible
        '*****************************************************************

        FirstButton.Visible = False
        ' Hides the detailed navigation, print button and Label1, then shows the simplified
        ' counterparts, so only one set is visible at a time.
        PreviousButton.Visible = False
        NextButton.Visible = False
        LastButton.Visible = False

        FirstIconButton.Visible = False
        PreviousIconButton.Visible = False
        NextIconButton.Visible = False
        LastIconButton.Visible = False
        PrintButton.Visible = False
        Label1.Visible = False
        DetailedOutputButton.BackColor = Color.LightGray

        simp_FirstButton.Visible = True
        simp_PreviousButton.Visible = True
        simp_NextButton.Visible = True
        simp_LastButton.Visible = True

        simp_FirstIconButton.Visible = True
        simp_PreviousIconButton.Visible = True
        simp_NextIconButton.Visible = True
        simp_LastIconButton.Visible = True
        simp_PrintButton.Visible = True
        Label2.Visible = True
        SimpleOutputButton.BackColor = Color.LightGreen

        ' Switching mode returns to the first page, and currentpage now indexes simp_pics.
        currentpage = 0
        PictureBox1.Image = simp_pics(currentpage)
        simp_PreviousButton.Enabled = False
        simp_FirstButton.Enabled = False
        simp_PreviousIconButton.Enabled = False
        simp_FirstIconButton.Enabled = False

        If simp_disppagenumber = 1 Then
            simp_NextButton.Enabled = False
            simp_LastIconButton.Enabled = False
            simp_NextIconButton.Enabled = False
            simp_LastButton.Enabled = False
        Else
            simp_NextButton.Enabled = True
            simp_LastIconButton.Enabled = True
            simp_NextIconButton.Enabled = True
            simp_LastButton.Enabled = True
        End If

        Panel1.Focus()
        Panel1.AutoScrollPosition = New Drawing.Point(0, 0)

        PrintButton.Enabled = True

        ' Forces an immediate repaint so the swapped controls and image appear at once.
        Me.Refresh()

    End Sub

    Private Sub DetailedOutput_Click(sender As Object, e As EventArgs) Handles DetailedOutputButton.Click
        '*****************************************************************
        'Code to make the appropriate buttons invisible
        '*****************************************************************

        FirstButton.Visible = True
        PreviousButton.Visible = True
        NextButton.Visible = True
        LastButton.Visible = True

        FirstIconButton.Visible = True
        PreviousIconButton.Visible = True
        NextIconButton.Visible = True
        LastIconButton.Visible = True
        PrintButton.Visible = True
        Label1.Visible = True
        DetailedOutputButton.BackColor = Color.LightGreen

        simp_FirstButton.Visible = False
        simp_PreviousButton.Visible = False
        simp_NextButton.Visible = False
        simp_LastButton.Visible = False

        simp_FirstIconButton.Visible = False
        simp_PreviousIconButton.Visible = False
        simp_NextIconButton.Visible = False
        simp_LastIconButton.Visible = False
        simp_PrintButton.Visible = False
        Label2.Visible = False
        SimpleOutputButton.BackColor = Color.LightGray

        ' Here currentpage indexes pics, and the Next/Last rule uses disppagenumber instead of
        ' simp_disppagenumber.
        currentpage = 0
        PictureBox1.Image = pics(currentpage)
        PreviousButton.Enabled = False
        FirstButton.Enabled = False
        PreviousIconButton.Enabled = False
        FirstIconButton.Enabled = False

        If disppagenumber = 1 Then
            NextButton.Enabled = False
            LastIconButton.Enabled = False
            NextIconButton.Enabled = False
            LastButton.Enabled = False
        Else
            NextButton.Enabled = True
            LastIconButton.Enabled = True
            NextIconButton.Enabled = True
            LastButton.Enabled = True
        End If

        Panel1.Focus()
        Panel1.AutoScrollPosition = New Drawing.Point(0, 0)

        PrintButton.Enabled = True

        Me.Refresh()

    End Sub


    ''' <summary>
    ''' Builds simplified page simp_disppagenumber (1-based, stored at index simp_disppagenumber -
    ''' 1) and chooses licns_text; the parameter shadows the field of the same name.
    ''' </summary>
    Public Sub simp_outputdisplay(ByRef simp_disppagenumber As Integer) 'Sets up Page Display For New Page

        '*****************************************************************
        'Code for setting up the simplified output of the minimum code
        '*****************************************************************

        simp_pics(simp_disppagenumber - 1) = New Bitmap(PictureBox1.Width, PictureBox1.Height) 'Create Bitmap Object Of New Page
        ' The bitmap takes PictureBox1's size at the moment of the call.
        simp_g(simp_disppagenumber - 1) = Graphics.FromImage(simp_pics(simp_disppagenumber - 1)) 'Create Graphics Object For Bitmap Object Of Page
        simp_g(simp_disppagenumber - 1).SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        simp_g(simp_disppagenumber - 1).TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
        simp_g(simp_disppagenumber - 1).CompositingQuality = Drawing2D.CompositingQuality.HighQuality
        simp_g(simp_disppagenumber - 1).InterpolationMode = Drawing2D.InterpolationMode.High
        ' Paints an 816 by 1056 pixel white background (24*34 by 24*44); any part of the bitmap
        ' beyond that keeps its initial transparent pixels.
        simp_g(simp_disppagenumber - 1).FillRectangle(Brushes.White, 0, 0, 24 * 34, 24 * 44)

        ' The border sits 5 pixels left of and 10 above the text area and is 10 wider and 15
        ' taller; margins 50/50 with a 700 by 900 area give a rectangle at (45, 40) sized 710 by
        ' 915.
        simp_g(simp_disppagenumber - 1).DrawRectangle(TablePen, dispLeftMarg - 5, dispTopMarg - 10, dispallowedL + 10, dispallowedH + 15)

        If perm_licns = True Then
            ' The second character of final_string selects which leading characters TrimStart
            ' strips before the name; any other second character leaves licns_text as it was.
            If final_string.Substring(1, 1) = "1" Then
                licns_text = "This Copy of Anchor Pro is Licensed To: " & final_string.TrimStart("11".ToCharArray)
            ElseIf final_string.Substring(1, 1) = "0" Then
                licns_text = "This Copy of Anchor Pro is Licensed To: " & final_string.TrimStart("10".ToCharArray)
            End If
        ElseIf perm_licns = False And temp_licns = True Then
            licns_text = "This Is a Temporarily Licensed Copy of Anchor Pro"
        ElseIf perm_licns = False And temp_licns = False Then
            licns_text = "This Is an Unlicensed Demo Copy of Anchor Pro"
        End If

        Dim LicnsBoxWidth As Integer = CInt(simp_g(simp_disppagenumber - 1).MeasureString(licns_text, HFFont).Width)
        ' Places the line just right of the border and centres it vertically: with dispTopMarg 50,
        ' dispallowedH 900 and text width 300, y = 50 + 450 - 150 = 350, so the rotated text spans
        ' 350 to 650 around the midpoint 500.
        DrawLicenceLine(simp_g(simp_disppagenumber - 1), CSng((dispLeftMarg) + dispallowedL + 10), CSng((dispTopMarg) + (0.5 * dispallowedH) - (0.5 * LicnsBoxWidth)))

    End Sub

    ''' <summary>
    ''' Detailed counterpart writing into pics and g; it draws whatever licns_text already holds and
    ''' does not set it.
    ''' </summary>
    Public Sub outputdisplay(ByRef disppagenumber As Integer) 'Sets up Page Display For New Page

        '*****************************************************************
        'Code for setting up the detailed output of the minimum code
        '*****************************************************************

        pics(disppagenumber - 1) = New Bitmap(PictureBox1.Width, PictureBox1.Height) 'Create Bitmap Object Of New Page
        g(disppagenumber - 1) = Graphics.FromImage(pics(disppagenumber - 1)) 'Create Graphics Object For Bitmap Object Of Page
        g(disppagenumber - 1).SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        g(disppagenumber - 1).TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
        g(disppagenumber - 1).CompositingQuality = Drawing2D.CompositingQuality.HighQuality
        g(disppagenumber - 1).InterpolationMode = Drawing2D.InterpolationMode.High
        g(disppagenumber - 1).FillRectangle(Brushes.White, 0, 0, 24 * 34, 24 * 44)

        g(disppagenumber - 1).DrawRectangle(TablePen, dispLeftMarg - 5, dispTopMarg - 10, dispallowedL + 10, dispallowedH + 15)

        Dim LicnsBoxWidth As Integer = CInt(g(disppagenumber - 1).MeasureString(licns_text, HFFont).Width)
        DrawLicenceLine(g(disppagenumber - 1), CSng((dispLeftMarg) + dispallowedL + 10), CSng((dispTopMarg) + (0.5 * dispallowedH) - (0.5 * LicnsBoxWidth)))

    End Sub

    ''' <summary>
    ''' Draws licns_text reading top to bottom, its left edge at x and its top at y. It is turned
    ''' by a 90 degree rotation, because Mono draws nothing for StringFormatFlags.DirectionVertical.
    ''' </summary>
    Private Sub DrawLicenceLine(ByVal gr As Graphics, ByVal x As Single, ByVal y As Single)
        ' The Transform getter returns a copy, so this snapshot can be restored and then disposed.
        Dim before As Drawing2D.Matrix = gr.Transform
        ' After a 90-degree turn the text's line height extends toward negative x, so shifting the
        ' origin right by that height puts the text's left edge at x.
        gr.TranslateTransform(x + gr.MeasureString(licns_text, HFFont).Height, y)
        gr.RotateTransform(90)
        gr.DrawString(licns_text, HFFont, blackBrush, 0, 0)
        ' Restoring the saved matrix keeps later drawing on this Graphics unrotated.
        gr.Transform = before
        before.Dispose()
    End Sub

    Public Sub NewPage()
        '*****************************************************************
        'Code for Generating New Pages In Output
        '*****************************************************************

        disppagenumber = disppagenumber + 1 'Increments Total Pages Count
        Call outputdisplay(disppagenumber) 'Generates New Page
        ' Y starts one line height above the first row: a following reg clamps it to dispTopMarg +
        ' 5, and a NewLine adding dY lands on that same row.
        dispYLOC = dispTopMarg + 5 - dY
        dispXLOC = dispLeftMarg + 5
        ' The old print page ends at the last stored entry and the new one begins at the next
        ' entry to be stored.
        linetag2(prntpagenumber) = forprintcounter - 1
        prntpagenumber = prntpagenumber + 1
        linetag1(prntpagenumber) = forprintcounter

    End Sub

    ''' <summary>
    ''' Moves the cursor down n lines, recording one "new" entry per line so printing can replay the
    ''' breaks.
    ''' </summary>
    Public Sub NewLine(ByVal n As Integer) 'Generates New Line Command For Discontinuous Display

        '*****************************************************************
        'Code for Generating New Lines In Output
        '*****************************************************************
        dispXLOC = dispLeftMarg + 5 'Lists New Location In Output
        ' The limit is 15 pixels above the area's end; with dispTopMarg 50, dispallowedH 900 and
        ' dY 20, Y 920 and n 1 give 940 > 935, so a page break replaces the lines and no "new"
        ' entries are recorded.
        If (dispYLOC + n * dY) > (dispallowedH + dispTopMarg - 15) Then 'Checks For Page Overflow
            Call NewPage()
        Else 'Shifts YLOC to Generate New Line 'Generates and Stores New Line Command
            Dim i As Integer
            For i = 1 To n
                dispYLOC = dispYLOC + dY
                forprint(forprintcounter, 0) = "new"
                forprint(forprintcounter, 1) = ""
                forprintcounter = forprintcounter + 1
                ' Keeps the current print page's end index moving with the counter.
                linetag2(prntpagenumber) = forprintcounter
            Next
        End If

    End Sub

    ''' <summary>
    ''' Same overflow test as NewLine but records nothing, so passing a block's line count moves the
    ''' whole block to a fresh page when it would not fit.
    ''' </summary>
    Public Sub CheckLine(ByVal n As Integer)

        '*****************************************************************
        'Code to Check Space Availablility
        '*****************************************************************
        If (dispYLOC + (n * dY)) > (dispallowedH + dispTopMarg - 15) Then
            Call NewPage()
        End If

    End Sub

    ''' <summary>
    ''' n is an absolute X position, not an offset; it is stored as text for replay when printing.
    ''' </summary>
    Public Sub shift_x(ByVal n As Integer)

        '*****************************************************************
        'Code to shift Position in Output    
        '*****************************************************************

        dispXLOC = n
        forprint(forprintcounter, 0) = "shift_x"
        forprint(forprintcounter, 1) = Str(n)
        forprintcounter = forprintcounter + 1

    End Sub

    ''' <summary>
    ''' Draws prnttext at the cursor, word-wrapping if needed, and records it once in forprint as
    ''' "reg1" (fits on the current line) or "regn" (must wrap).
    ''' </summary>
    Public Sub reg(ByVal prnttext As String)

        '*****************************************************************
        'Code to list text             
        '*****************************************************************

        stringsize = g(disppagenumber - 1).MeasureString(prnttext, regFont)
        If dispXLOC + stringsize.Width < dispallowedL + dispLeftMarg Then
            forprint(forprintcounter, 0) = "reg1"
        Else
            forprint(forprintcounter, 0) = "regn"
        End If
        forprint(forprintcounter, 1) = prnttext
        forprintcounter = forprintcounter + 1
        linetag2(prntpagenumber) = forprintcounter
        ' These clamps lift a cursor that NewPage left above the first row, or an X left of the
        ' margin, to the first printable position.
        dispYLOC = Math.Max(dispYLOC, dispTopMarg + 5)
        dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 5)

        ' On overflow before drawing, the entry just stored moves to the new page, so the old
        ' range ends two back and the new one starts at that entry.
        If dispYLOC > dispallowedH + dispTopMarg - 15 Then
            disppagenumber = disppagenumber + 1
            linetag2(prntpagenumber) = forprintcounter - 2
            prntpagenumber = prntpagenumber + 1
            linetag1(prntpagenumber) = forprintcounter - 1
            ' firsttimecheck ensures each page's bitmap is created only once, so text already
            ' drawn on an existing page is not wiped.
            If firsttimecheck(disppagenumber - 1) <> 1 Then
                Call outputdisplay(disppagenumber)
                firsttimecheck(disppagenumber - 1) = 1
            End If
            ' X is not reset, so the text keeps its horizontal position on the new page.
            dispYLOC = dispTopMarg + 5
        End If

        '*****************************************************************
        'Code to check for fit of text within line; draw; or move to next
        '*****************************************************************

        If dispXLOC + stringsize.Width < dispallowedL + dispLeftMarg Then
            '*****************************************************************
            'If prospective string of text will fit within line......
            '*****************************************************************
            g(disppagenumber - 1).DrawString(prnttext, regFont, blackBrush, dispXLOC, dispYLOC)
            ' No dX gap follows a whole string, unlike the words in the wrapping path.
            dispXLOC = dispXLOC + stringsize.Width
        Else
            '*****************************************************************
            'If prospective string of text will NOT fit within current line.....
            '*****************************************************************

            Dim arNames As String()
            Dim i As Integer
            Dim splittext As String = prnttext
            ' Split string based on spaces.
            arNames = splittext.Split(New Char() {" "c})
            ' Each space-separated word is placed separately; a run of spaces yields empty words.
            For i = 0 To arNames.Count - 1
                stringsize = g(disppagenumber - 1).MeasureString(arNames(i), regFont)
                If dispXLOC + stringsize.Width < dispallowedL + dispLeftMarg Then
                    g(disppagenumber - 1).DrawString(arNames(i), regFont, blackBrush, dispXLOC, dispYLOC)
                    ' The dX gap stands in for the space that Split removed.
                    dispXLOC = dispXLOC + (dX + stringsize.Width)
                Else
                    ' A word that does not fit moves down one line and restarts at the left
                    ' margin.
                    dispYLOC = dispYLOC + dY
                    ' The entry began on the old page, so it stays in that page's print range.
                    If dispYLOC > dispallowedH + dispTopMarg - 15 Then
                        disppagenumber = disppagenumber + 1
                        linetag2(prntpagenumber) = forprintcounter - 1
                        prntpagenumber = prntpagenumber + 1
                        linetag1(prntpagenumber) = forprintcounter
                        If firsttimecheck(disppagenumber - 1) <> 1 Then
                            Call outputdisplay(disppagenumber)
                            firsttimecheck(disppagenumber - 1) = 1
                        End If
                        dispYLOC = dispTopMarg + 5
                    End If
                    dispXLOC = dispLeftMarg + 5
                    ' Drawn on whichever page the cursor is now on, which may be the one just
                    ' opened.
                    g(disppagenumber - 1).DrawString(arNames(i), regFont, blackBrush, dispXLOC, dispYLOC)
                    dispXLOC = dispXLOC + (dX + stringsize.Width)
                End If
            Next

        End If

    End Sub

End Class
