' Lays out formatted text pieces on a series of page Graphics objects held in g, one call per
' piece: plain, bold, underlined, symbol-font, lowered and raised pieces, and some with a line
' drawn just above them. Each method first adds its tag and text to the forprint table and
' advances forprintcounter, then runs the same page-full test on dispYLOC, then measures and draws
' at the shared cursor dispXLOC/dispYLOC and moves dispXLOC right by the drawn width.
' disppagenumber selects g(disppagenumber - 1). prntpagenumber, linetag1 and linetag2 mark which
' forprint entries belong to each page, and firsttimecheck lets outputdisplay run once for each
' newly reached page. Methods with a right-edge test start a new line themselves; the others never
' wrap.
Partial Public Class Output
    Inherits System.Windows.Forms.Form

    Public Sub reg_sqrt(ByVal prnttext As String)
        ' This measurement happens before the page-full test, so the width comes from the current
        ' page's Graphics even when the text is then drawn on the next page.
        stringsize = g(disppagenumber - 1).MeasureString(prnttext, regFont)

        ' Each piece is logged as a row of forprint: column 0 is a tag naming the drawing routine,
        ' column 1 the text, and column 2 the second text in the two-part routines.
        forprint(forprintcounter, 0) = "reg_sqrt"
        forprint(forprintcounter, 1) = prnttext
        forprintcounter += 1
        ' linetag2 for the current print page follows the counter, so after every call it sits one
        ' past the index of the piece just logged.
        linetag2(prntpagenumber) = forprintcounter
        ' Clamping keeps the cursor at least 5 units inside the top and left margins, so a cursor
        ' left at zero starts at the first writing position.
        dispYLOC = Math.Max(dispYLOC, dispTopMarg + 5)
        dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 5)

        ' The page is full once dispYLOC passes a point 15 units above the bottom of the writing
        ' area. With dispTopMarg 50 and dispallowedH 700 that limit is 735, so a cursor at 740
        ' moves to the next page and restarts at 55.
        If dispYLOC > dispallowedH + dispTopMarg - 15 Then
            disppagenumber += 1
            ' The item just recorded is drawn on the new page, so the old page ends just before it.
            ' With forprintcounter at 10 after recording, the item is 9, the old page ends at 8
            ' and the new page's linetag1 is 9.
            linetag2(prntpagenumber) = forprintcounter - 2
            prntpagenumber += 1
            linetag1(prntpagenumber) = forprintcounter - 1
            ' firsttimecheck is indexed by the new page's zero-based slot. Setting it to 1 after
            ' outputdisplay stops a later break onto the same page from preparing that page again.
            If firsttimecheck(disppagenumber - 1) <> 1 Then
                outputdisplay(disppagenumber)
                firsttimecheck(disppagenumber - 1) = 1
            End If
            ' Only Y is reset here. dispXLOC keeps its value, so the piece continues at the same
            ' horizontal position on the new page.
            dispYLOC = dispTopMarg + 5

        End If

        ' Drawing uses g(disppagenumber - 1) because page numbers start at 1 while the Graphics
        ' array starts at 0.
        g(disppagenumber - 1).DrawString(prnttext, regFont, blackBrush, dispXLOC, dispYLOC)
        ' The line's start is taken before dispXLOC advances, 4 units left of the text. The line
        ' then runs to the new dispXLOC at 2 units above the text's top.
        Dim tmp As Single = dispXLOC - 4
        dispXLOC += stringsize.Width
        g(disppagenumber - 1).DrawLine(Pens.Black, tmp, dispYLOC - 2, dispXLOC, dispYLOC - 2)
    End Sub
    ''' <summary>
    ''' Follows the same logging and page-full steps as reg_sqrt, but it measures after the break
    ''' and uses regFont_BL. It has no right-edge test and never wraps to a new line.
    ''' </summary>
    Public Sub bold(ByVal prnttext As String)
        forprint(forprintcounter, 0) = "bold"
        forprint(forprintcounter, 1) = prnttext
        forprintcounter += 1
        linetag2(prntpagenumber) = forprintcounter
        dispYLOC = Math.Max(dispYLOC, dispTopMarg + 5)
        dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 5)
        If dispYLOC > dispallowedH + dispTopMarg - 15 Then
            disppagenumber += 1
            linetag2(prntpagenumber) = forprintcounter - 2
            prntpagenumber += 1
            linetag1(prntpagenumber) = forprintcounter - 1
            If firsttimecheck(disppagenumber - 1) <> 1 Then
                outputdisplay(disppagenumber)
                firsttimecheck(disppagenumber - 1) = 1
            End If
            dispYLOC = dispTopMarg + 5

        End If

        stringsize = g(disppagenumber - 1).MeasureString(prnttext, regFont_BL)

        g(disppagenumber - 1).DrawString(prnttext, regFont_BL, blackBrush, dispXLOC, dispYLOC)
        dispXLOC += stringsize.Width
    End Sub
    ''' <summary>
    ''' Has the same flow as bold and differs only in the font, regFont_UL, that it measures and
    ''' draws with.
    ''' </summary>
    Public Sub under(ByVal prnttext As String)
        forprint(forprintcounter, 0) = "under"
        forprint(forprintcounter, 1) = prnttext
        forprintcounter += 1
        linetag2(prntpagenumber) = forprintcounter
        dispYLOC = Math.Max(dispYLOC, dispTopMarg + 5)
        dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 5)
        If dispYLOC > dispallowedH + dispTopMarg - 15 Then
            disppagenumber += 1
            linetag2(prntpagenumber) = forprintcounter - 2
            prntpagenumber += 1
            linetag1(prntpagenumber) = forprintcounter - 1
            If firsttimecheck(disppagenumber - 1) <> 1 Then
                outputdisplay(disppagenumber)
                firsttimecheck(disppagenumber - 1) = 1
            End If
            dispYLOC = dispTopMarg + 5

        End If

        stringsize = g(disppagenumber - 1).MeasureString(prnttext, regFont_UL)

        g(disppagenumber - 1).DrawString(prnttext, regFont_UL, blackBrush, dispXLOC, dispYLOC)
        dispXLOC += stringsize.Width
    End Sub

    ''' <summary>
    ''' Draws one piece in regSLFont. Unlike the plain routines, it wraps to a new line when the
    ''' piece would reach the right edge.
    ''' </summary>
    Public Sub symb(ByVal prntSLtext As String)
        forprint(forprintcounter, 0) = "sym"
        forprint(forprintcounter, 1) = prntSLtext
        forprintcounter += 1
        linetag2(prntpagenumber) = forprintcounter
        dispYLOC = Math.Max(dispYLOC, dispTopMarg + 5)
        dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 5)
        If dispYLOC > dispallowedH + dispTopMarg - 15 Then
            disppagenumber += 1
            linetag2(prntpagenumber) = forprintcounter - 2
            prntpagenumber += 1
            linetag1(prntpagenumber) = forprintcounter - 1
            If firsttimecheck(disppagenumber - 1) <> 1 Then
                outputdisplay(disppagenumber)
                firsttimecheck(disppagenumber - 1) = 1
            End If
            dispYLOC = dispTopMarg + 5

        End If
        stringsize = g(disppagenumber - 1).MeasureString(prntSLtext, regSLFont)
        ' The right edge is dispLeftMarg + dispallowedL. With dispLeftMarg 40 and dispallowedL
        ' 500, a piece 45 wide at dispXLOC 500 reaches 545, which fails the test and goes to the
        ' next line at X 45.
        If dispXLOC + stringsize.Width < dispallowedL + dispLeftMarg Then
            ' Symbol-font text is drawn 3 units up and left of the cursor. The advance is 4 less
            ' than its width, so neighbouring pieces sit closer together.
            g(disppagenumber - 1).DrawString(prntSLtext, regSLFont, blackBrush, dispXLOC - 3, dispYLOC - 3)
            dispXLOC += stringsize.Width - 4
        Else
            ' A wrap moves down by one line height, dY, and repeats the page-full test against the
            ' new Y.
            dispYLOC += dY
            If dispYLOC > dispallowedH + dispTopMarg - 15 Then
                disppagenumber += 1
                ' This inner break changes only disppagenumber. prntpagenumber, linetag1, linetag2
                ' and firsttimecheck keep the values set before the wrap.
                outputdisplay(disppagenumber)
                dispYLOC = dispTopMarg + 5

            End If
            dispXLOC = dispLeftMarg + 5
            g(disppagenumber - 1).DrawString(prntSLtext, regSLFont, blackBrush, dispXLOC - 3, dispYLOC - 3)
            dispXLOC += stringsize.Width - 4
        End If
    End Sub
    ''' <summary>
    ''' Symbol-font form of reg_sqrt. It has no right-edge test, and the line above the text is
    ''' drawn after the text.
    ''' </summary>
    Public Sub symb_sqrt(ByVal prntSLtext As String)
        forprint(forprintcounter, 0) = "sym_sqrt"
        forprint(forprintcounter, 1) = prntSLtext
        forprintcounter += 1
        linetag2(prntpagenumber) = forprintcounter
        dispYLOC = Math.Max(dispYLOC, dispTopMarg + 5)
        dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 5)
        If dispYLOC > dispallowedH + dispTopMarg - 15 Then
            disppagenumber += 1
            linetag2(prntpagenumber) = forprintcounter - 2
            prntpagenumber += 1
            linetag1(prntpagenumber) = forprintcounter - 1
            If firsttimecheck(disppagenumber - 1) <> 1 Then
                outputdisplay(disppagenumber)
                firsttimecheck(disppagenumber - 1) = 1
            End If
            dispYLOC = dispTopMarg + 5

        End If

        stringsize = g(disppagenumber - 1).MeasureString(prntSLtext, regSLFont)
        g(disppagenumber - 1).DrawString(prntSLtext, regSLFont, blackBrush, dispXLOC - 3, dispYLOC - 3)
        ' The text is drawn at dispXLOC - 3, so starting the line at dispXLOC - 7 puts it 4 units
        ' left of the drawn glyphs, the same lead as in reg_sqrt.
        Dim tmp As Single = dispXLOC - 3 - 4
        dispXLOC += stringsize.Width - 4
        g(disppagenumber - 1).DrawLine(Pens.Black, tmp, dispYLOC - 2, dispXLOC, dispYLOC - 2)
    End Sub
    ''' <summary>
    ''' Draws a bold symbol-font piece with the same 3-unit offset and 4-unit tighter advance as
    ''' symb, but without wrapping.
    ''' </summary>
    Public Sub boldsymb(ByVal prnttext As String)
        forprint(forprintcounter, 0) = "boldsym"
        forprint(forprintcounter, 1) = prnttext
        forprintcounter += 1
        linetag2(prntpagenumber) = forprintcounter
        dispYLOC = Math.Max(dispYLOC, dispTopMarg + 5)
        dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 5)
        If dispYLOC > dispallowedH + dispTopMarg - 15 Then
            disppagenumber += 1
            linetag2(prntpagenumber) = forprintcounter - 2
            prntpagenumber += 1
            linetag1(prntpagenumber) = forprintcounter - 1
            If firsttimecheck(disppagenumber - 1) <> 1 Then
                outputdisplay(disppagenumber)
                firsttimecheck(disppagenumber - 1) = 1
            End If
            dispYLOC = dispTopMarg + 5

        End If

        stringsize = g(disppagenumber - 1).MeasureString(prnttext, regSLFont_BL)
        g(disppagenumber - 1).DrawString(prnttext, regSLFont_BL, blackBrush, dispXLOC - 3, dispYLOC - 3)
        dispXLOC += stringsize.Width - 4
    End Sub

    ''' <summary>
    ''' Draws a symbol-font piece followed by a smaller regSPFont piece set lower. Both stay on one
    ''' line: if they do not fit together, both move to the next line.
    ''' </summary>
    Public Sub symbsubreg(ByVal prntSLtext As String, ByVal prntSBtext As String)
        forprint(forprintcounter, 0) = "symsubreg"
        forprint(forprintcounter, 1) = prntSLtext
        forprint(forprintcounter, 2) = prntSBtext
        forprintcounter += 1
        linetag2(prntpagenumber) = forprintcounter
        dispYLOC = Math.Max(dispYLOC, dispTopMarg + 5)
        dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 5)
        If dispYLOC > dispallowedH + dispTopMarg - 15 Then
            disppagenumber += 1
            linetag2(prntpagenumber) = forprintcounter - 2
            prntpagenumber += 1
            linetag1(prntpagenumber) = forprintcounter - 1
            If firsttimecheck(disppagenumber - 1) <> 1 Then
                outputdisplay(disppagenumber)
                firsttimecheck(disppagenumber - 1) = 1
            End If
            dispYLOC = dispTopMarg + 5

        End If

        stringsize = g(disppagenumber - 1).MeasureString(prntSLtext, regSLFont)
        stringSPsize = g(disppagenumber - 1).MeasureString(prntSBtext, regSPFont)
        ' The fit test adds both full widths, while the real advance is 4 less because of the
        ' overlap after the first piece. The test therefore asks for 4 units more room than is
        ' used.
        If dispXLOC + stringsize.Width + stringSPsize.Width < dispallowedL + dispLeftMarg Then
            g(disppagenumber - 1).DrawString(prntSLtext, regSLFont, blackBrush, dispXLOC, dispYLOC - 3)
            dispXLOC += stringsize.Width - 4
            ' The second piece is lowered by a third of the first piece's height, minus 3. A
            ' height of 18 gives 6 - 3 = 3 units below dispYLOC. CInt rounds half to even, so a
            ' height of 19.5 gives 6.5, which becomes 6.
            g(disppagenumber - 1).DrawString(prntSBtext, regSPFont, blackBrush, dispXLOC, dispYLOC + CInt(stringsize.Height / 3) - 3)
            dispXLOC += stringSPsize.Width
        Else
            dispYLOC += dY
            If dispYLOC > dispallowedH + dispTopMarg - 15 Then
                disppagenumber += 1
                outputdisplay(disppagenumber)
                dispYLOC = dispTopMarg + 5

            End If
            dispXLOC = dispLeftMarg + 5
            g(disppagenumber - 1).DrawString(prntSLtext, regSLFont, blackBrush, dispXLOC, dispYLOC - 3)
            dispXLOC += stringsize.Width - 4
            g(disppagenumber - 1).DrawString(prntSBtext, regSPFont, blackBrush, dispXLOC, dispYLOC + CInt(stringsize.Height / 3) - 3)
            dispXLOC += stringSPsize.Width
        End If
    End Sub
    ''' <summary>
    ''' Works like symbsubreg but with a regular-font first piece. That first piece has no 3-unit
    ''' offset, and the second piece drops by a fifth of the first piece's height.
    ''' </summary>
    Public Sub regsubreg(ByVal prnttext As String, ByVal prntSBtext As String)
        forprint(forprintcounter, 0) = "regsubreg"
        forprint(forprintcounter, 1) = prnttext
        forprint(forprintcounter, 2) = prntSBtext
        forprintcounter += 1
        linetag2(prntpagenumber) = forprintcounter
        dispYLOC = Math.Max(dispYLOC, dispTopMarg + 5)
        dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 5)
        If dispYLOC > dispallowedH + dispTopMarg - 15 Then
            disppagenumber += 1
            linetag2(prntpagenumber) = forprintcounter - 2
            prntpagenumber += 1
            linetag1(prntpagenumber) = forprintcounter - 1
            If firsttimecheck(disppagenumber - 1) <> 1 Then
                outputdisplay(disppagenumber)
                firsttimecheck(disppagenumber - 1) = 1
            End If
            dispYLOC = dispTopMarg + 5

        End If

        stringsize = g(disppagenumber - 1).MeasureString(prnttext, regFont)
        stringSPsize = g(disppagenumber - 1).MeasureString(prntSBtext, regSPFont)

        If dispXLOC + stringsize.Width + stringSPsize.Width < dispallowedL + dispLeftMarg Then
            g(disppagenumber - 1).DrawString(prnttext, regFont, blackBrush, dispXLOC, dispYLOC)
            dispXLOC += stringsize.Width - 4
            ' With a first-piece height of 20, the lowered piece starts 4 units below dispYLOC. A
            ' height of 17 gives 3.4, which CInt rounds to 3.
            g(disppagenumber - 1).DrawString(prntSBtext, regSPFont, blackBrush, dispXLOC, dispYLOC + CInt(stringsize.Height / 5))
            dispXLOC += stringSPsize.Width
        Else
            dispYLOC += dY
            If dispYLOC > dispallowedH + dispTopMarg - 15 Then
                disppagenumber += 1
                outputdisplay(disppagenumber)
                dispYLOC = dispTopMarg + 5

            End If
            dispXLOC = dispLeftMarg + 5
            g(disppagenumber - 1).DrawString(prnttext, regFont, blackBrush, dispXLOC, dispYLOC)
            dispXLOC += stringsize.Width - 4
            g(disppagenumber - 1).DrawString(prntSBtext, regSPFont, blackBrush, dispXLOC, dispYLOC + CInt(stringsize.Height / 5))
            dispXLOC += stringSPsize.Width
        End If
    End Sub
    ''' <summary>
    ''' Bold form of regsubreg that measures and draws both pieces with the _BL fonts. The offsets
    ''' and the fit test are unchanged.
    ''' </summary>
    Public Sub bold_regsubreg(ByVal prnttext As String, ByVal prntSBtext As String)
        forprint(forprintcounter, 0) = "bold_regsubreg"
        forprint(forprintcounter, 1) = prnttext
        forprint(forprintcounter, 2) = prntSBtext
        forprintcounter += 1
        linetag2(prntpagenumber) = forprintcounter
        dispYLOC = Math.Max(dispYLOC, dispTopMarg + 5)
        dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 5)
        If dispYLOC > dispallowedH + dispTopMarg - 15 Then
            disppagenumber += 1
            linetag2(prntpagenumber) = forprintcounter - 2
            prntpagenumber += 1
            linetag1(prntpagenumber) = forprintcounter - 1
            If firsttimecheck(disppagenumber - 1) <> 1 Then
                outputdisplay(disppagenumber)
                firsttimecheck(disppagenumber - 1) = 1
            End If
            dispYLOC = dispTopMarg + 5

        End If

        stringsize = g(disppagenumber - 1).MeasureString(prnttext, regFont_BL)
        stringSPsize = g(disppagenumber - 1).MeasureString(prntSBtext, regSPFont_BL)

        If dispXLOC + stringsize.Width + stringSPsize.Width < dispallowedL + dispLeftMarg Then
            g(disppagenumber - 1).DrawString(prnttext, regFont_BL, blackBrush, dispXLOC, dispYLOC)
            dispXLOC += stringsize.Width - 4
            g(disppagenumber - 1).DrawString(prntSBtext, regSPFont_BL, blackBrush, dispXLOC, dispYLOC + CInt(stringsize.Height / 5))
            dispXLOC += stringSPsize.Width
        Else
            dispYLOC += dY
            If dispYLOC > dispallowedH + dispTopMarg - 15 Then
                disppagenumber += 1
                outputdisplay(disppagenumber)
                dispYLOC = dispTopMarg + 5

            End If
            dispXLOC = dispLeftMarg + 5
            g(disppagenumber - 1).DrawString(prnttext, regFont_BL, blackBrush, dispXLOC, dispYLOC)
            dispXLOC += stringsize.Width - 4
            g(disppagenumber - 1).DrawString(prntSBtext, regSPFont_BL, blackBrush, dispXLOC, dispYLOC + CInt(stringsize.Height / 5))
            dispXLOC += stringSPsize.Width
        End If
    End Sub
    ''' <summary>
    ''' Draws the regsubreg pair without a fit test, then draws a line from 4 units left of the
    ''' first piece to the end of the second, so the line spans both pieces.
    ''' </summary>
    Public Sub regsubreg_sqrt(ByVal prnttext As String, ByVal prntSBtext As String)
        forprint(forprintcounter, 0) = "regsubreg_sqrt"
        forprint(forprintcounter, 1) = prnttext
        forprint(forprintcounter, 2) = prntSBtext
        forprintcounter += 1
        linetag2(prntpagenumber) = forprintcounter
        dispYLOC = Math.Max(dispYLOC, dispTopMarg + 5)
        dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 5)
        If dispYLOC > dispallowedH + dispTopMarg - 15 Then
            disppagenumber += 1
            linetag2(prntpagenumber) = forprintcounter - 2
            prntpagenumber += 1
            linetag1(prntpagenumber) = forprintcounter - 1
            If firsttimecheck(disppagenumber - 1) <> 1 Then
                outputdisplay(disppagenumber)
                firsttimecheck(disppagenumber - 1) = 1
            End If
            dispYLOC = dispTopMarg + 5

        End If

        stringsize = g(disppagenumber - 1).MeasureString(prnttext, regFont)
        stringSPsize = g(disppagenumber - 1).MeasureString(prntSBtext, regSPFont)
        g(disppagenumber - 1).DrawString(prnttext, regFont, blackBrush, dispXLOC, dispYLOC)
        Dim tmp As Single = dispXLOC - 4
        dispXLOC += stringsize.Width - 4
        g(disppagenumber - 1).DrawString(prntSBtext, regSPFont, blackBrush, dispXLOC, dispYLOC + CInt(stringsize.Height / 5))
        dispXLOC += stringSPsize.Width
        ' The line is drawn last because its right end is the cursor position after both advances.
        g(disppagenumber - 1).DrawLine(Pens.Black, tmp, dispYLOC - 2, dispXLOC, dispYLOC - 2)

    End Sub
    ''' <summary>
    ''' Works like symbsubreg, except that the second piece is raised instead of lowered.
    ''' </summary>
    Public Sub symbsupreg(ByVal prntSLtext As String, ByVal prntSPtext As String)
        forprint(forprintcounter, 0) = "symsupreg"
        forprint(forprintcounter, 1) = prntSLtext
        forprint(forprintcounter, 2) = prntSPtext
        forprintcounter += 1
        linetag2(prntpagenumber) = forprintcounter
        dispYLOC = Math.Max(dispYLOC, dispTopMarg + 5)
        dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 5)
        If dispYLOC > dispallowedH + dispTopMarg - 15 Then
            disppagenumber += 1
            linetag2(prntpagenumber) = forprintcounter - 2
            prntpagenumber += 1
            linetag1(prntpagenumber) = forprintcounter - 1
            If firsttimecheck(disppagenumber - 1) <> 1 Then
                outputdisplay(disppagenumber)
                firsttimecheck(disppagenumber - 1) = 1
            End If
            dispYLOC = dispTopMarg + 5

        End If

        stringsize = g(disppagenumber - 1).MeasureString(prntSLtext, regSLFont)
        stringSPsize = g(disppagenumber - 1).MeasureString(prntSPtext, regSPFont)
        If dispXLOC + stringsize.Width + stringSPsize.Width < dispallowedL + dispLeftMarg Then
            g(disppagenumber - 1).DrawString(prntSLtext, regSLFont, blackBrush, dispXLOC, dispYLOC - 3)
            dispXLOC += stringsize.Width - 4
            ' The raise is a third of the first piece's height, minus 3. A height of 18 gives 6 -
            ' 3, so the second piece starts 3 units above dispYLOC, at the same height as the
            ' first piece, which is drawn at dispYLOC - 3.
            g(disppagenumber - 1).DrawString(prntSPtext, regSPFont, blackBrush, dispXLOC, dispYLOC - CInt(stringsize.Height / 3) + 3)
            dispXLOC += stringSPsize.Width
        Else
            ' Wrapping moves both pieces together, so the raised piece is never split onto a
            ' different line from the piece it follows.
            dispYLOC += dY
            If dispYLOC > dispallowedH + dispTopMarg - 15 Then
                disppagenumber += 1
                outputdisplay(disppagenumber)
                dispYLOC = dispTopMarg + 5

            End If
            dispXLOC = dispLeftMarg + 5
            g(disppagenumber - 1).DrawString(prntSLtext, regSLFont, blackBrush, dispXLOC, dispYLOC - 3)
            dispXLOC += stringsize.Width - 4
            g(disppagenumber - 1).DrawString(prntSPtext, regSPFont, blackBrush, dispXLOC, dispYLOC - CInt(stringsize.Height / 3) + 3)
            dispXLOC += stringSPsize.Width
        End If
    End Sub
End Class
