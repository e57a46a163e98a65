' Draws one page of a detailed printed report each time the print page event fires, reading tagged
' entries from the forprint table. Each call renders the rows linetag1(firstprntpage) through
' linetag2(firstprntpage), then moves firstprntpage forward, so the counter and the class-level
' pen position XLOC and YLOC carry state from one call to the next. Each row's first column holds
' a tag that picks a font, a subscript or superscript offset, an overline, a line break, a column
' jump or a table routine. Every drawing step advances XLOC by the measured width, and the
' wrapping tags also move YLOC down by dY when a fragment would pass the right text edge.
Partial Class Output
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "


#End Region

    ''' <summary>
    ''' Runs once per page, and the printing system keeps calling it while HasMorePages is True. All
    ''' positions and sizes are in the page's units, on a 850 by 1100 sheet.
    ''' </summary>
    Private Sub outputprint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim XX As Integer = 0
        Dim C As Integer = 0
        Dim ydwn As Single
        Dim slashXLOC As Single

        ' Print margins are fixed here. The printable width and height below come from the
        ' separate display margins.
        LeftMarg = 75
        RightMarg = 75
        TopMarg = 165
        BotMarg = 75

        ' The usable area is the page minus both display margins minus 10. For example, with
        ' display top and bottom margins of 75 each, allowedH = 1100 - 75 - 75 - 10 = 940.
        allowedH = 1100 - dispTopMarg - dispBotMarg - 10
        allowedL = 850 - dispLeftMarg - dispRightMarg - 10

        ' The text pen starts 5 units inside the top-left margin corner, and every line break
        ' returns XLOC to this same left edge.
        YLOC = TopMarg + 5
        XLOC = LeftMarg + 5

        ' Mono's printer page draws text 100/72 too large against lines in hundredths of an inch;
        ' points scaled by 0.72 give both the same unit. Its Graphics goes on from page to page, so
        ' the scale is set afresh rather than compounded. A preview already draws right.
        If Environment.OSVersion.Platform = PlatformID.Unix AndAlso Not CType(sender, Printing.PrintDocument).PrintController.IsPreview Then
            e.Graphics.PageUnit = GraphicsUnit.Point
            e.Graphics.ResetTransform()
            e.Graphics.ScaleTransform(0.72, 0.72)
        End If
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
        e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
        e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.High

        ' Painting the whole sheet white gives the page a plain background before anything else is
        ' drawn.
        e.Graphics.FillRectangle(Brushes.White, 0, 0, 850, 1100)
        ' The page number's x position is LeftMarg plus the measured width of the footer text,
        ' plus 130, plus the width of "Page Xof". If those widths were 400 and 50, x = 75 + 400 +
        ' 130 + 50 = 655, and y = 1100 - 75 + 10 = 1035, which is below the bottom margin.
        e.Graphics.DrawString(prntpagenumber, HFFont, blackBrush, (LeftMarg + e.Graphics.MeasureString("Sample Design Group LLC | 100 Example Avenue, Springfield, ST 00000", HFFont).Width + 130 + e.Graphics.MeasureString("Page Xof", HFFont).Width), 1100 - BotMarg + 10)

        ' The frame reaches 5 units left of and 10 units above the text area, so text starting at
        ' LeftMarg + 5 sits inside it.
        e.Graphics.DrawRectangle(TablePen, LeftMarg - 5, TopMarg - 10, allowedL + 10, allowedH + 10)

        ' The width is measured unturned, so it gives the length of the text along its vertical
        ' run.
        Dim w As Integer = e.Graphics.MeasureString(licns_text, HFFont).Width
        ' The line sits just right of the text area and is centred vertically on it. With allowedH
        ' = 900 and w = 300, y = 165 + 450 - 150 = 465, so the text spans 465 to 765 around the
        ' midpoint 615.
        DrawLicenceLine(e.Graphics, LeftMarg + allowedL + 10, TopMarg + 0.5 * allowedH - 0.5 * w)

        ' The header and the footer are drawn before the body, and the footer is given the current
        ' page index.
        HeaderPrint(e.Graphics)
        FooterPrint(e.Graphics, firstprntpage)

        ' Each page owns a contiguous range of forprint rows, and linetag1 and linetag2 must both
        ' have an entry for every page up to lastprntpage.
        For i1 = linetag1(firstprntpage) To linetag2(firstprntpage)
            If forprint(i1, 1) = "Main Table" Or forprint(i1, 1) = "Shear X Table" Or forprint(i1, 1) = "Shear Y Table" Then
                ydwn = YLOC
            End If

            If forprint(i1, 0) = "regn" Then
                ' A "regn" row is split on single spaces and laid out word by word. The spaces
                ' themselves are never drawn; a gap of dX replaces them. Consecutive spaces give
                ' empty words that still add dX.
                Dim linein_arr() As String = forprint(i1, 1).Split(" ")
                For i2 = 0 To linein_arr.Count - 1
                    stringsize = e.Graphics.MeasureString(linein_arr(i2), regFont)

                    ' The test is strict. With allowedL = 680 the limit is 755, so a word 60 wide
                    ' at XLOC = 700 ends at 760 and wraps. A word wider than the whole line is
                    ' still drawn on the new line and runs past the edge.
                    If XLOC + stringsize.Width < allowedL + LeftMarg Then
                        e.Graphics.DrawString(linein_arr(i2), regFont, blackBrush, XLOC, YLOC)
                        XLOC += dX + stringsize.Width
                    Else
                        YLOC += dY
                        XLOC = LeftMarg + 5
                        e.Graphics.DrawString(linein_arr(i2), regFont, blackBrush, XLOC, YLOC)
                        XLOC += dX + stringsize.Width
                    End If
                Next i2

            ElseIf forprint(i1, 0) = "reg1" Then
                ' Unlike "regn", the fragments below (except "sym" and the sub and superscript
                ' pairs) never wrap and add no gap, so consecutive rows join with no space between
                ' them.
                stringsize = e.Graphics.MeasureString(forprint(i1, 1), regFont)
                e.Graphics.DrawString(forprint(i1, 1), regFont, blackBrush, XLOC, YLOC)
                XLOC += stringsize.Width

            ElseIf forprint(i1, 0) = "reg_sqrt" Then
                stringsize = e.Graphics.MeasureString(forprint(i1, 1), regFont)
                e.Graphics.DrawString(forprint(i1, 1), regFont, blackBrush, XLOC, YLOC)
                ' The root overline starts 4 units left of the text and is drawn 1 unit above
                ' YLOC. It runs to the advanced XLOC, so it covers the whole fragment.
                slashXLOC = XLOC - 4
                XLOC += stringsize.Width
                e.Graphics.DrawLine(Pens.Black, slashXLOC, YLOC - 1, XLOC, YLOC - 1)

            ElseIf forprint(i1, 0) = "bold" Then
                stringsize = e.Graphics.MeasureString(forprint(i1, 1), regFont_BL)
                e.Graphics.DrawString(forprint(i1, 1), regFont_BL, blackBrush, XLOC, YLOC)
                XLOC += stringsize.Width
            ElseIf forprint(i1, 0) = "under" Then
                stringsize = e.Graphics.MeasureString(forprint(i1, 1), regFont_UL)
                e.Graphics.DrawString(forprint(i1, 1), regFont_UL, blackBrush, XLOC, YLOC)
                XLOC += stringsize.Width
            ElseIf forprint(i1, 0) = "new" Then
                YLOC += dY
                XLOC = LeftMarg + 5
            ElseIf forprint(i1, 0) = "shift_x" Then
                ' This is an absolute x position, not an offset. Val returns 0 for text that does
                ' not start with a number, which would put the pen at the page's left edge.
                XLOC = Val(forprint(i1, 1))
            ElseIf forprint(i1, 0) = "sym" Then
                stringsize = e.Graphics.MeasureString(forprint(i1, 1), regSLFont)

                ' Symbol-font text is drawn 3 units up and left to line up with the regular font.
                ' Its advance is trimmed by 4 so the next fragment sits closer.
                If XLOC + stringsize.Width < allowedL + LeftMarg Then
                    e.Graphics.DrawString(forprint(i1, 1), regSLFont, blackBrush, XLOC - 3, YLOC - 3)
                    XLOC += stringsize.Width - 4
                Else
                    YLOC += dY
                    XLOC = LeftMarg + 5
                    e.Graphics.DrawString(forprint(i1, 1), regSLFont, blackBrush, XLOC - 3, YLOC - 3)
                    XLOC += stringsize.Width - 4
                End If

            ElseIf forprint(i1, 0) = "sym_sqrt" Then
                stringsize = e.Graphics.MeasureString(forprint(i1, 1), regSLFont)
                e.Graphics.DrawString(forprint(i1, 1), regSLFont, blackBrush, XLOC - 3, YLOC - 3)
                slashXLOC = XLOC - 3 - 4
                XLOC += stringsize.Width
                e.Graphics.DrawLine(Pens.Black, slashXLOC, YLOC - 1, XLOC, YLOC - 1)

            ElseIf forprint(i1, 0) = "boldsym" Then
                stringsize = e.Graphics.MeasureString(forprint(i1, 1), regSLFont_BL)
                e.Graphics.DrawString(forprint(i1, 1), regSLFont_BL, blackBrush, XLOC - 3, YLOC - 3)
                XLOC += stringsize.Width - 4
            ElseIf forprint(i1, 0) = "symsubreg" Then
                stringsize = e.Graphics.MeasureString(forprint(i1, 1), regSLFont)
                stringSPsize = e.Graphics.MeasureString(forprint(i1, 2), regSPFont)
                ' The fit test covers the symbol and its subscript together, so the pair always
                ' wraps as one unit. The subscript drops by a third of the symbol height minus 3:
                ' a height of 30 gives YLOC + 10 - 3 = YLOC + 7.
                If XLOC + stringsize.Width + stringSPsize.Width < allowedL + LeftMarg Then
                    e.Graphics.DrawString(forprint(i1, 1), regSLFont, blackBrush, XLOC, YLOC - 3)
                    XLOC += stringsize.Width - 4
                    e.Graphics.DrawString(forprint(i1, 2), regSPFont, blackBrush, XLOC, YLOC + CInt(stringsize.Height / 3) - 3)
                    XLOC += stringSPsize.Width
                Else
                    YLOC += dY
                    XLOC = LeftMarg + 5
                    e.Graphics.DrawString(forprint(i1, 1), regSLFont, blackBrush, XLOC, YLOC - 3)
                    XLOC += stringsize.Width - 4
                    e.Graphics.DrawString(forprint(i1, 2), regSPFont, blackBrush, XLOC, YLOC + CInt(stringsize.Height / 3) - 3)
                    XLOC += stringSPsize.Width
                End If

            ElseIf forprint(i1, 0) = "regsubreg" Then
                stringsize = e.Graphics.MeasureString(forprint(i1, 1), regFont)
                stringSPsize = e.Graphics.MeasureString(forprint(i1, 2), regSPFont)
                ' Regular text uses a smaller drop of one fifth of its height. With a height of
                ' 25, the subscript is drawn at YLOC + 5.
                If XLOC + stringsize.Width + stringSPsize.Width < allowedL + LeftMarg Then
                    e.Graphics.DrawString(forprint(i1, 1), regFont, blackBrush, XLOC, YLOC)
                    XLOC += stringsize.Width - 4
                    e.Graphics.DrawString(forprint(i1, 2), regSPFont, blackBrush, XLOC, YLOC + CInt(stringsize.Height / 5))
                    XLOC += stringSPsize.Width
                Else
                    YLOC += dY
                    XLOC = LeftMarg + 5
                    e.Graphics.DrawString(forprint(i1, 1), regFont, blackBrush, XLOC, YLOC)
                    XLOC += stringsize.Width - 4
                    e.Graphics.DrawString(forprint(i1, 2), regSPFont, blackBrush, XLOC, YLOC + CInt(stringsize.Height / 5))
                    XLOC += stringSPsize.Width
                End If
            ElseIf forprint(i1, 0) = "bold_regsubreg" Then
                stringsize = e.Graphics.MeasureString(forprint(i1, 1), regFont_BL)
                stringSPsize = e.Graphics.MeasureString(forprint(i1, 2), regSPFont_BL)
                ' This is the same layout as "regsubreg", but with bold fonts for both the base
                ' and the subscript.
                If XLOC + stringsize.Width + stringSPsize.Width < allowedL + LeftMarg Then
                    e.Graphics.DrawString(forprint(i1, 1), regFont_BL, blackBrush, XLOC, YLOC)
                    XLOC += stringsize.Width - 4
                    e.Graphics.DrawString(forprint(i1, 2), regSPFont_BL, blackBrush, XLOC, YLOC + CInt(stringsize.Height / 5))
                    XLOC += stringSPsize.Width
                Else
                    YLOC += dY
                    XLOC = LeftMarg + 5
                    e.Graphics.DrawString(forprint(i1, 1), regFont_BL, blackBrush, XLOC, YLOC)
                    XLOC += stringsize.Width - 4
                    e.Graphics.DrawString(forprint(i1, 2), regSPFont_BL, blackBrush, XLOC, YLOC + CInt(stringsize.Height / 5))
                    XLOC += stringSPsize.Width
                End If

            ElseIf forprint(i1, 0) = "regsubreg_sqrt" Then
                ' The root variants have no wrap test, so a fragment near the right edge is drawn
                ' past it.
                stringsize = e.Graphics.MeasureString(forprint(i1, 1), regFont)
                stringSPsize = e.Graphics.MeasureString(forprint(i1, 2), regSPFont)

                e.Graphics.DrawString(forprint(i1, 1), regFont, blackBrush, XLOC, YLOC)
                slashXLOC = XLOC - 4
                XLOC += stringsize.Width - 4
                e.Graphics.DrawString(forprint(i1, 2), regSPFont, blackBrush, XLOC, YLOC + CInt(stringsize.Height / 5))
                XLOC += stringSPsize.Width
                e.Graphics.DrawLine(Pens.Black, slashXLOC, YLOC - 1, XLOC, YLOC - 1)

            ElseIf forprint(i1, 0) = "symsupreg" Then
                stringsize = e.Graphics.MeasureString(forprint(i1, 1), regSLFont)
                stringSPsize = e.Graphics.MeasureString(forprint(i1, 2), regSPFont)
                ' The superscript rises by a third of the symbol height, less 3. With a height of
                ' 30 it is drawn at YLOC - 7.
                If XLOC + stringsize.Width + stringSPsize.Width < allowedL + LeftMarg Then
                    e.Graphics.DrawString(forprint(i1, 1), regSLFont, blackBrush, XLOC, YLOC - 3)
                    XLOC += stringsize.Width - 4
                    e.Graphics.DrawString(forprint(i1, 2), regSPFont, blackBrush, XLOC, YLOC - CInt(stringsize.Height / 3) + 3)
                    XLOC += stringSPsize.Width
                Else
                    YLOC += dY
                    XLOC = LeftMarg + 5
                    e.Graphics.DrawString(forprint(i1, 1), regSLFont, blackBrush, XLOC, YLOC - 3)
                    XLOC += stringsize.Width - 4
                    e.Graphics.DrawString(forprint(i1, 2), regSPFont, blackBrush, XLOC, YLOC - CInt(stringsize.Height / 3) + 3)
                    XLOC += stringSPsize.Width
                End If
            ElseIf forprint(i1, 0) = "regsupreg" Then
                stringsize = e.Graphics.MeasureString(forprint(i1, 1), regFont)
                stringSPsize = e.Graphics.MeasureString(forprint(i1, 2), regSPFont)
                ' A regular-font superscript rises by one fifth of the base height, so a height of
                ' 25 puts it at YLOC - 5.
                If XLOC + stringsize.Width + stringSPsize.Width < allowedL + LeftMarg Then
                    e.Graphics.DrawString(forprint(i1, 1), regFont, blackBrush, XLOC, YLOC)
                    XLOC += stringsize.Width - 4
                    e.Graphics.DrawString(forprint(i1, 2), regSPFont, blackBrush, XLOC, YLOC - CInt(stringsize.Height / 5))
                    XLOC += stringSPsize.Width
                Else
                    YLOC += dY
                    XLOC = LeftMarg + 5
                    e.Graphics.DrawString(forprint(i1, 1), regFont, blackBrush, XLOC, YLOC)
                    XLOC += stringsize.Width - 4
                    e.Graphics.DrawString(forprint(i1, 2), regSPFont, blackBrush, XLOC, YLOC - CInt(stringsize.Height / 5))
                    XLOC += stringSPsize.Width
                End If
            ElseIf forprint(i1, 0) = "regsupreg_sqrt" Then
                stringsize = e.Graphics.MeasureString(forprint(i1, 1), regFont)
                ' Under a root, the superscript uses its own font and rises only one eighth of the
                ' base height. This keeps it below the overline drawn at YLOC - 1.
                stringSPsize = e.Graphics.MeasureString(forprint(i1, 2), regSPFont_sqrt)

                e.Graphics.DrawString(forprint(i1, 1), regFont, blackBrush, XLOC, YLOC)
                slashXLOC = XLOC - 4
                XLOC += stringsize.Width - 4
                e.Graphics.DrawString(forprint(i1, 2), regSPFont_sqrt, blackBrush, XLOC, YLOC - CInt(stringsize.Height / 8))
                XLOC += stringSPsize.Width
                e.Graphics.DrawLine(Pens.Black, slashXLOC, YLOC - 1, XLOC, YLOC - 1)

            ElseIf forprint(i1, 0) = "main_table" Then
                ' Tables are drawn by separate routines on the same Graphics, and this handler
                ' adds no vertical advance for them.
                Call prnt_main_table(e.Graphics)
            ElseIf forprint(i1, 0) = "shear_x_table" Then
                Call prnt_shear_x_table(e.Graphics)
            ElseIf forprint(i1, 0) = "shear_y_table" Then
                Call prnt_shear_y_table(e.Graphics)
            End If

        Next i1

        ' The page counter moves forward only after the page is drawn. With firstprntpage = 3 and
        ' lastprntpage = 3, it becomes 4, 4 >= 4 is true, and printing stops after this page.
        firstprntpage += 1
        e.HasMorePages = True
        If firstprntpage >= lastprntpage + 1 Then e.HasMorePages = False

    End Sub
End Class
