' Prints the simplified output report and starts both the simplified and the detailed print jobs.
' Each print button builds a new PrintDocument, shows the shared print dialog, turns the chosen
' range into first and last page numbers held in form fields, and calls Print; the document then
' raises PrintPage once per page. For the simplified report, simp_outputprint draws the frame,
' page number, licence line, header and footer. It then walks the rows of simp_forprint that
' simp_linetag1 and simp_linetag2 assign to the current page, drawing each tagged fragment at a
' moving XLOC/YLOC cursor. The page counter simp_firstprntpage advances after each page and is
' compared with simp_lastprntpage to decide whether another PrintPage call follows.
Imports System.Drawing.Printing
Imports WindowsApplication1.SharedValues

Partial Public Class Output
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles one PrintPage event for the simplified report and prints the page whose number is in
    ''' simp_firstprntpage, so simp_firstprntpage and simp_lastprntpage must be set before Print is
    ''' called. Each row of simp_forprint holds a tag in column 0, the main text in column 1 and,
    ''' for sub- and superscript tags, the smaller text in column 2. A tag that matches no branch
    ''' draws nothing and leaves the cursor where it was.
    ''' </summary>
    Private Sub simp_outputprint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim hyphenX As Single
        Dim breaksum As Integer
        Dim line_ctr As Integer = 0
        breaksum = 0
        ' Margins are fixed here on every page, replacing the values the click handler computed
        ' from the printer's printable area; allowedH and allowedL come from the disp margin
        ' fields instead.
        LeftMarg = 75
        RightMarg = 75
        TopMarg = 165
        BotMarg = 75
        allowedH = 1100 - dispTopMarg - dispBotMarg - 10
        allowedL = 850 - dispLeftMarg - dispRightMarg - 10
        ' The text cursor starts 5 units inside the top-left margin corner; YLOC moves down by dY
        ' per line, and XLOC returns to LeftMarg + 5 on each line break.
        YLOC = TopMarg + 5
        XLOC = LeftMarg + 5

        ' As in outputprint: Mono's printer page takes points scaled to hundredths of an inch.
        If Environment.OSVersion.Platform = PlatformID.Unix AndAlso Not CType(sender, PrintDocument).PrintController.IsPreview Then
            e.Graphics.PageUnit = GraphicsUnit.Point
            ' ResetTransform first restores an identity matrix, so the scale is applied once and
            ' is not compounded onto any transform the page arrived with.
            e.Graphics.ResetTransform()
            e.Graphics.ScaleTransform(0.72, 0.72)
        End If
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
        e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
        e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.High


        ' Paints the whole 850 by 1100 area white before anything else is drawn.
        e.Graphics.FillRectangle(Brushes.White, 0, 0, 850, 1100)

        ' The total page count is drawn with HFFont at y = 1100 - 75 + 10 = 1035, below the bottom
        ' margin. Its x is LeftMarg plus the measured widths of two fixed strings plus 130, so it
        ' moves with HFFont's metrics rather than sitting at a fixed coordinate.
        e.Graphics.DrawString(simp_prntpagenumber, HFFont, blackBrush, LeftMarg + e.Graphics.MeasureString("Example Engineering Associates Inc. | 100 Main Street, Anytown, ST 00000", HFFont).Width + 130 + e.Graphics.MeasureString("Page Xof", HFFont).Width, 1100 - BotMarg + 10)
        ' The frame around the text area starts 5 units left of LeftMarg and 10 above TopMarg, and
        ' is 10 units larger than allowedL by allowedH.
        e.Graphics.DrawRectangle(TablePen, LeftMarg - 5, TopMarg - 10, allowedL + 10, allowedH + 10)
        ' The licence text's measured width is used as its vertical extent: it is placed just
        ' right of the frame at TopMarg + allowedH/2 - width/2, so its midpoint sits halfway down
        ' the frame.
        Dim lic_size = CInt(e.Graphics.MeasureString(licns_text, HFFont).Width)
        DrawLicenceLine(e.Graphics, LeftMarg + allowedL + 10, TopMarg + 0.5 * allowedH - 0.5 * lic_size)


        ' The header and footer are drawn before the body, and the footer receives the current
        ' page number.
        simp_HeaderPrint(e.Graphics)
        simp_FooterPrint(e.Graphics, simp_firstprntpage)
        ' simp_linetag1 and simp_linetag2, indexed by page, give the first and last simp_forprint
        ' rows of that page, both inclusive. The cursor carries across rows, so consecutive
        ' fragments on one line join end to end.
        Dim FirstLine = simp_linetag1(simp_firstprntpage)
        Dim FinalLine = simp_linetag2(simp_firstprntpage)
        For line_ctr = FirstLine To FinalLine
            ' Running text is split on single spaces and wrapped word by word: a word stays on the
            ' current line only if its right edge is left of allowedL + LeftMarg. With LeftMarg 75
            ' and allowedL 690 the limit is 765, so a 30-wide word at XLOC 740 reaches 770 and
            ' moves to a new line at X 80. Each drawn word advances XLOC by its width plus dX.
            If simp_forprint(line_ctr, 0) = "regn" Then
                Dim words = simp_forprint(line_ctr, 1).Split(" ")
                Dim word_ctr, nwords As Integer
                nwords = words.Count - 1
                For word_ctr = 0 To nwords
                    stringsize = e.Graphics.MeasureString(words(word_ctr), regFont)
                    If XLOC + stringsize.Width < allowedL + LeftMarg Then
                        e.Graphics.DrawString(words(word_ctr), regFont, blackBrush, XLOC, YLOC)
                        XLOC = XLOC + dX + stringsize.Width
                    Else
                        YLOC = YLOC + dY
                        XLOC = LeftMarg + 5
                        e.Graphics.DrawString(words(word_ctr), regFont, blackBrush, XLOC, YLOC)
                        XLOC = XLOC + dX + stringsize.Width
                    End If
                Next

            ElseIf simp_forprint(line_ctr, 0) = "reg1" Then
                ' The reg1, bold and under tags draw at the cursor without a width check. They
                ' advance by the measured width only, with no dX gap, so the next fragment abuts
                ' them.
                stringsize = e.Graphics.MeasureString(simp_forprint(line_ctr, 1), regFont)
                e.Graphics.DrawString(simp_forprint(line_ctr, 1), regFont, blackBrush, XLOC, YLOC)
                XLOC = XLOC + stringsize.Width
            ElseIf simp_forprint(line_ctr, 0) = "reg_sqrt" Then
                stringsize = e.Graphics.MeasureString(simp_forprint(line_ctr, 1), regFont)
                e.Graphics.DrawString(simp_forprint(line_ctr, 1), regFont, blackBrush, XLOC, YLOC)
                hyphenX = XLOC - 4
                XLOC = XLOC + stringsize.Width
                e.Graphics.DrawLine(Pens.Black, hyphenX, YLOC - 1, XLOC, YLOC - 1)

            ElseIf simp_forprint(line_ctr, 0) = "bold" Then
                stringsize = e.Graphics.MeasureString(simp_forprint(line_ctr, 1), regFont_BL)
                e.Graphics.DrawString(simp_forprint(line_ctr, 1), regFont_BL, blackBrush, XLOC, YLOC)
                XLOC = XLOC + stringsize.Width

            ElseIf simp_forprint(line_ctr, 0) = "under" Then
                stringsize = e.Graphics.MeasureString(simp_forprint(line_ctr, 1), regFont_UL)
                e.Graphics.DrawString(simp_forprint(line_ctr, 1), regFont_UL, blackBrush, XLOC, YLOC)
                XLOC = XLOC + stringsize.Width

            ElseIf simp_forprint(line_ctr, 0) = "new" Then
                ' An explicit line break moves down one dY and back to the left start.
                YLOC = YLOC + dY
                XLOC = LeftMarg + 5

            ElseIf simp_forprint(line_ctr, 0) = "shift_x" Then
                ' Sets an absolute X, not one relative to LeftMarg. Val reads the leading number,
                ' so text that does not start with one yields 0.
                XLOC = Val(simp_forprint(line_ctr, 1))

            ElseIf simp_forprint(line_ctr, 0) = "sym" Then
                ' Symbol-font text is drawn 3 units up and left of the cursor and advances by its
                ' width minus 4, which tightens the gap; the wrap test uses the full measured
                ' width.
                stringsize = e.Graphics.MeasureString(simp_forprint(line_ctr, 1), regSLFont)
                If XLOC + stringsize.Width < allowedL + LeftMarg Then
                    e.Graphics.DrawString(simp_forprint(line_ctr, 1), regSLFont, blackBrush, XLOC - 3, YLOC - 3)
                    XLOC = XLOC + (stringsize.Width - 4)
                Else
                    YLOC = YLOC + dY
                    XLOC = LeftMarg + 5
                    e.Graphics.DrawString(simp_forprint(line_ctr, 1), regSLFont, blackBrush, XLOC - 3, YLOC - 3)
                    XLOC = XLOC + (stringsize.Width - 4)
                End If

            ElseIf simp_forprint(line_ctr, 0) = "sym_sqrt" Then
                stringsize = e.Graphics.MeasureString(simp_forprint(line_ctr, 1), regSLFont)
                e.Graphics.DrawString(simp_forprint(line_ctr, 1), regSLFont, blackBrush, XLOC - 3, YLOC - 3)
                ' The bar starts 4 units left of where the symbol was drawn (XLOC - 3). Unlike
                ' sym, the advance here is the full width.
                hyphenX = XLOC - 3 - 4
                XLOC = XLOC + stringsize.Width
                e.Graphics.DrawLine(Pens.Black, hyphenX, YLOC - 1, XLOC, YLOC - 1)

            ElseIf simp_forprint(line_ctr, 0) = "boldsym" Then
                ' boldsym has no wrap check and advances by its width minus 4, like sym.
                stringsize = e.Graphics.MeasureString(simp_forprint(line_ctr, 1), regSLFont_BL)
                e.Graphics.DrawString(simp_forprint(line_ctr, 1), regSLFont_BL, blackBrush, XLOC - 3, YLOC - 3)
                XLOC = XLOC + (stringsize.Width - 4)

            ElseIf simp_forprint(line_ctr, 0) = "symsubreg" Then
                ' The base and its subscript are kept together: the wrap test adds both widths, so
                ' the pair moves to a new line as a unit. The subscript starts 4 units before the
                ' end of the base's measured width and drops by CInt(Height / 3) - 3; for a base
                ' height of 18 that is 6 - 3 = 3 units below YLOC.
                stringsize = e.Graphics.MeasureString(simp_forprint(line_ctr, 1), regSLFont)
                stringSPsize = e.Graphics.MeasureString(simp_forprint(line_ctr, 2), regSPFont)
                If XLOC + stringsize.Width + stringSPsize.Width < allowedL + LeftMarg Then
                    e.Graphics.DrawString(simp_forprint(line_ctr, 1), regSLFont, blackBrush, XLOC, YLOC - 3)
                    XLOC = XLOC + (stringsize.Width - 4)
                    e.Graphics.DrawString(simp_forprint(line_ctr, 2), regSPFont, blackBrush, XLOC, YLOC + CInt(stringsize.Height / 3) - 3)
                    XLOC = XLOC + stringSPsize.Width
                Else
                    YLOC = YLOC + dY
                    XLOC = LeftMarg + 5
                    e.Graphics.DrawString(simp_forprint(line_ctr, 1), regSLFont, blackBrush, XLOC, YLOC - 3)
                    XLOC = XLOC + (stringsize.Width - 4)
                    e.Graphics.DrawString(simp_forprint(line_ctr, 2), regSPFont, blackBrush, XLOC, YLOC + CInt(stringsize.Height / 3) - 3)
                    XLOC = XLOC + stringSPsize.Width
                End If

            ElseIf simp_forprint(line_ctr, 0) = "regsubreg" Then
                ' Same layout as symsubreg, but with the regular base font and a drop of
                ' CInt(Height / 5) with no extra offset. CInt rounds halves to even, so a height
                ' of 17.5 gives 3.5, which becomes 4.
                stringsize = e.Graphics.MeasureString(simp_forprint(line_ctr, 1), regFont)
                stringSPsize = e.Graphics.MeasureString(simp_forprint(line_ctr, 2), regSPFont)
                If XLOC + stringsize.Width + stringSPsize.Width < allowedL + LeftMarg Then
                    e.Graphics.DrawString(simp_forprint(line_ctr, 1), regFont, blackBrush, XLOC, YLOC)
                    XLOC = XLOC + (stringsize.Width - 4)
                    e.Graphics.DrawString(simp_forprint(line_ctr, 2), regSPFont, blackBrush, XLOC, YLOC + CInt(stringsize.Height / 5))
                    XLOC = XLOC + stringSPsize.Width
                Else
                    YLOC = YLOC + dY
                    XLOC = LeftMarg + 5
                    e.Graphics.DrawString(simp_forprint(line_ctr, 1), regFont, blackBrush, XLOC, YLOC)
                    XLOC = XLOC + (stringsize.Width - 4)
                    e.Graphics.DrawString(simp_forprint(line_ctr, 2), regSPFont, blackBrush, XLOC, YLOC + CInt(stringsize.Height / 5))
                    XLOC = XLOC + stringSPsize.Width
                End If


            ElseIf simp_forprint(line_ctr, 0) = "bold_regsubreg" Then
                ' Matches regsubreg step for step, but measures and draws with the bold fonts, so
                ' the widths and the drop come from regFont_BL and regSPFont_BL.
                stringsize = e.Graphics.MeasureString(simp_forprint(line_ctr, 1), regFont_BL)
                stringSPsize = e.Graphics.MeasureString(simp_forprint(line_ctr, 2), regSPFont_BL)
                If XLOC + stringsize.Width + stringSPsize.Width < allowedL + LeftMarg Then
                    e.Graphics.DrawString(simp_forprint(line_ctr, 1), regFont_BL, blackBrush, XLOC, YLOC)
                    XLOC = XLOC + (stringsize.Width - 4)
                    e.Graphics.DrawString(simp_forprint(line_ctr, 2), regSPFont_BL, blackBrush, XLOC, YLOC + CInt(stringsize.Height / 5))
                    XLOC = XLOC + stringSPsize.Width
                Else
                    YLOC = YLOC + dY
                    XLOC = LeftMarg + 5
                    e.Graphics.DrawString(simp_forprint(line_ctr, 1), regFont_BL, blackBrush, XLOC, YLOC)
                    XLOC = XLOC + (stringsize.Width - 4)
                    e.Graphics.DrawString(simp_forprint(line_ctr, 2), regSPFont_BL, blackBrush, XLOC, YLOC + CInt(stringsize.Height / 5))
                    XLOC = XLOC + stringSPsize.Width
                End If

            ElseIf simp_forprint(line_ctr, 0) = "regsubreg_sqrt" Then
                ' There is no wrap check here. The bar runs from 4 units left of the base to the
                ' end of the subscript, covering both parts.
                stringsize = e.Graphics.MeasureString(simp_forprint(line_ctr, 1), regFont)
                stringSPsize = e.Graphics.MeasureString(simp_forprint(line_ctr, 2), regSPFont)
                e.Graphics.DrawString(simp_forprint(line_ctr, 1), regFont, blackBrush, XLOC, YLOC)
                hyphenX = XLOC - 4
                XLOC = XLOC + (stringsize.Width - 4)
                e.Graphics.DrawString(simp_forprint(line_ctr, 2), regSPFont, blackBrush, XLOC, YLOC + CInt(stringsize.Height / 5))
                XLOC = XLOC + stringSPsize.Width
                e.Graphics.DrawLine(Pens.Black, hyphenX, YLOC - 1, XLOC, YLOC - 1)

            ElseIf simp_forprint(line_ctr, 0) = "symsupreg" Then
                ' Superscript form of symsubreg: the smaller text rises by CInt(Height / 3) - 3
                ' instead of dropping.
                stringsize = e.Graphics.MeasureString(simp_forprint(line_ctr, 1), regSLFont)
                stringSPsize = e.Graphics.MeasureString(simp_forprint(line_ctr, 2), regSPFont)
                If XLOC + stringsize.Width + stringSPsize.Width < allowedL + LeftMarg Then
                    e.Graphics.DrawString(simp_forprint(line_ctr, 1), regSLFont, blackBrush, XLOC, YLOC - 3)
                    XLOC = XLOC + (stringsize.Width - 4)
                    e.Graphics.DrawString(simp_forprint(line_ctr, 2), regSPFont, blackBrush, XLOC, YLOC - CInt(stringsize.Height / 3) + 3)
                    XLOC = XLOC + stringSPsize.Width
                Else
                    YLOC = YLOC + dY
                    XLOC = LeftMarg + 5
                    e.Graphics.DrawString(simp_forprint(line_ctr, 1), regSLFont, blackBrush, XLOC, YLOC - 3)
                    XLOC = XLOC + (stringsize.Width - 4)
                    e.Graphics.DrawString(simp_forprint(line_ctr, 2), regSPFont, blackBrush, XLOC, YLOC - CInt(stringsize.Height / 3) + 3)
                    XLOC = XLOC + stringSPsize.Width
                End If

            ElseIf simp_forprint(line_ctr, 0) = "regsupreg" Then
                ' The superscript is raised by CInt(Height / 5), for example 4 units for a base
                ' height of 20.
                stringsize = e.Graphics.MeasureString(simp_forprint(line_ctr, 1), regFont)
                stringSPsize = e.Graphics.MeasureString(simp_forprint(line_ctr, 2), regSPFont)
                If XLOC + stringsize.Width + stringSPsize.Width < allowedL + LeftMarg Then
                    e.Graphics.DrawString(simp_forprint(line_ctr, 1), regFont, blackBrush, XLOC, YLOC)
                    XLOC = XLOC + (stringsize.Width - 4)
                    e.Graphics.DrawString(simp_forprint(line_ctr, 2), regSPFont, blackBrush, XLOC, YLOC - CInt(stringsize.Height / 5))
                    XLOC = XLOC + stringSPsize.Width
                Else
                    YLOC = YLOC + dY
                    XLOC = LeftMarg + 5
                    e.Graphics.DrawString(simp_forprint(line_ctr, 1), regFont, blackBrush, XLOC, YLOC)
                    XLOC = XLOC + (stringsize.Width - 4)
                    e.Graphics.DrawString(simp_forprint(line_ctr, 2), regSPFont, blackBrush, XLOC, YLOC - CInt(stringsize.Height / 5))
                    XLOC = XLOC + stringSPsize.Width
                End If

            ElseIf simp_forprint(line_ctr, 0) = "regsupreg_sqrt" Then
                ' Uses regSPFont_sqrt for the superscript, raises it only Height / 8, and draws
                ' one bar over base and superscript together, without a wrap check.
                stringsize = e.Graphics.MeasureString(simp_forprint(line_ctr, 1), regFont)
                stringSPsize = e.Graphics.MeasureString(simp_forprint(line_ctr, 2), regSPFont_sqrt)
                e.Graphics.DrawString(simp_forprint(line_ctr, 1), regFont, blackBrush, XLOC, YLOC)
                hyphenX = XLOC - 4
                XLOC = XLOC + (stringsize.Width - 4)
                e.Graphics.DrawString(simp_forprint(line_ctr, 2), regSPFont_sqrt, blackBrush, XLOC, YLOC - CInt(stringsize.Height / 8))
                XLOC = XLOC + stringSPsize.Width
                e.Graphics.DrawLine(Pens.Black, hyphenX, YLOC - 1, XLOC, YLOC - 1)
            End If
        Next

        ' After the page is drawn the counter moves on, and printing continues until it passes
        ' simp_lastprntpage. For pages 2 to 3, the first call prints page 2 and sets 3 (3 >= 4 is
        ' false, so more pages follow); the second prints page 3, sets 4, and 4 >= 4 ends the job.
        simp_firstprntpage += 1
        e.HasMorePages = True
        If simp_firstprntpage >= simp_lastprntpage + 1 Then e.HasMorePages = False

    End Sub

    ''' <summary>
    ''' Starts the detailed report with the same dialog flow as the simplified button below, but
    ''' pages are drawn by outputprint. The range goes into firstprntpage and lastprntpage and is
    ''' checked against prntpagenumber.
    ''' </summary>
    Private Sub PrintButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintButton.Click
        Dim prntDoc As New PrintDocument

        AddHandler prntDoc.PrintPage, AddressOf outputprint
        prntDialog.Document = prntDoc
        prntDoc.DocumentName = "Anchor Pro Detailed Output"
        ' Page-range selection is offered only when the report has more than one page.
        If prntpagenumber = 1 Then
            prntDialog.AllowSomePages = False
        Else
            prntDialog.AllowSomePages = True
        End If

        ' The range fields are reset to 1 to 1 each time the dialog opens.
        prntDialog.PrinterSettings.FromPage = 1
        prntDialog.PrinterSettings.ToPage = 1
        If prntDialog.ShowDialog() = DialogResult.OK Then
            ' Margins are shifted by the printer's hard margins from PrintableArea: with a 25-unit
            ' left hard margin, LeftMarg is 55 and allowedL is 770 - 55 - 25 = 690.
            LeftMarg = 80 - prntDialog.PrinterSettings.DefaultPageSettings.PrintableArea.Left
            RightMarg = 770
            allowedL = RightMarg - LeftMarg - prntDialog.PrinterSettings.DefaultPageSettings.PrintableArea.Left
            TopMarg = 170 - prntDialog.PrinterSettings.DefaultPageSettings.PrintableArea.Top
            BotMarg = 1025
            allowedH = BotMarg - TopMarg - prntDialog.PrinterSettings.DefaultPageSettings.PrintableArea.Top
            prntDoc.DefaultPageSettings.Margins.Left = 0
            prntDoc.DefaultPageSettings.Margins.Top = 0
            prntDoc.DefaultPageSettings.Margins.Right = 0
            prntDoc.DefaultPageSettings.Margins.Bottom = 0
            prntDialog.PrinterSettings.DefaultPageSettings.Margins.Left = 0
            prntDialog.PrinterSettings.DefaultPageSettings.Margins.Top = 0
            prntDialog.PrinterSettings.DefaultPageSettings.Margins.Right = 0
            prntDialog.PrinterSettings.DefaultPageSettings.Margins.Bottom = 0
            If prntDialog.PrinterSettings.PrintRange = Printing.PrintRange.SomePages Then
                ' A custom range whose end lies past prntpagenumber, or whose start is below 1 or
                ' past it, shows a message and prints nothing.
                If prntDialog.PrinterSettings.ToPage > prntpagenumber Or prntDialog.PrinterSettings.FromPage > prntpagenumber Or prntDialog.PrinterSettings.FromPage < 1 Then
                    MessageBox.Show("Out of range page selection for print!")
                    Exit Sub
                End If
                firstprntpage = prntDialog.PrinterSettings.FromPage
                lastprntpage = prntDialog.PrinterSettings.ToPage
                prntDoc.Print()
            Else
                ' When all pages are chosen, printing runs from 1 through prntpagenumber.
                firstprntpage = 1
                lastprntpage = prntpagenumber
                prntDoc.Print()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts the simplified report. simp_outputprint reads simp_firstprntpage and
    ''' simp_lastprntpage, so both are set here before Print is called.
    ''' </summary>
    Private Sub simp_PrintButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles simp_PrintButton.Click
        Dim prntDoc As New PrintDocument

        AddHandler prntDoc.PrintPage, AddressOf simp_outputprint
        prntDialog.Document = prntDoc
        prntDoc.DocumentName = "Anchor Pro Simple Output"
        If simp_prntpagenumber = 1 Then
            prntDialog.AllowSomePages = False
        Else
            prntDialog.AllowSomePages = True
        End If

        prntDialog.PrinterSettings.FromPage = 1
        prntDialog.PrinterSettings.ToPage = 1
        If prntDialog.ShowDialog() = DialogResult.OK Then
            ' These margins are computed as for the detailed report. simp_outputprint reassigns
            ' the margins, allowedL and allowedH at the start of each page, so the values set here
            ' are replaced before any text is drawn.
            LeftMarg = 80 - prntDialog.PrinterSettings.DefaultPageSettings.PrintableArea.Left
            RightMarg = 770
            allowedL = RightMarg - LeftMarg - prntDialog.PrinterSettings.DefaultPageSettings.PrintableArea.Left
            TopMarg = 170 - prntDialog.PrinterSettings.DefaultPageSettings.PrintableArea.Top
            BotMarg = 1025
            allowedH = BotMarg - TopMarg - prntDialog.PrinterSettings.DefaultPageSettings.PrintableArea.Top
            prntDoc.DefaultPageSettings.Margins.Left = 0
            prntDoc.DefaultPageSettings.Margins.Top = 0
            prntDoc.DefaultPageSettings.Margins.Right = 0
            prntDoc.DefaultPageSettings.Margins.Bottom = 0
            prntDialog.PrinterSettings.DefaultPageSettings.Margins.Left = 0
            prntDialog.PrinterSettings.DefaultPageSettings.Margins.Top = 0
            prntDialog.PrinterSettings.DefaultPageSettings.Margins.Right = 0
            prntDialog.PrinterSettings.DefaultPageSettings.Margins.Bottom = 0
            If prntDialog.PrinterSettings.PrintRange = Printing.PrintRange.SomePages Then
                ' A range whose end exceeds simp_prntpagenumber, or whose start is below 1 or past
                ' it, shows a message and prints nothing.
                If prntDialog.PrinterSettings.ToPage > simp_prntpagenumber Or prntDialog.PrinterSettings.FromPage > simp_prntpagenumber Or prntDialog.PrinterSettings.FromPage < 1 Then
                    MessageBox.Show("Out of range page selection for print!")
                    Exit Sub
                End If
                simp_firstprntpage = prntDialog.PrinterSettings.FromPage
                simp_lastprntpage = prntDialog.PrinterSettings.ToPage
                ' Print raises PrintPage on this thread once per page until simp_outputprint sets
                ' HasMorePages to False.
                prntDoc.Print()
            Else
                ' When all pages are chosen, the counter starts at 1 and runs through
                ' simp_prntpagenumber.
                simp_firstprntpage = 1
                simp_lastprntpage = simp_prntpagenumber
                prntDoc.Print()
            End If
        End If
    End Sub

End Class
