' Draws two-part text runs (base text followed by a subscript or superscript, some in bold, some
' with a line above them) onto the simp_g page surfaces, and places three kinds of table on the g
' surfaces. Each simp_ method first appends a record of its kind and strings to simp_forprint and
' updates the simp_linetag1/simp_linetag2 record ranges for the current print page. It then clamps
' the cursor (simp_dispXLOC, simp_dispYLOC) to the margins and starts a new display page if the
' cursor is past the bottom limit. Finally it measures both parts, draws them and advances
' simp_dispXLOC, so calls must run in reading order because each one continues from the cursor the
' previous call left. The draw_ table methods reserve height for a whole table before recording it
' and passing the current page's surface to a same-named drawing method.
Partial Public Class Output
    Inherits Form

    Public Sub simp_regsubreg(prnttext As String, ByVal prntSBtext As String)
        ' for 2 regular wordings --> same font & subscript.
        ' starts with regular words and ends with subscript.
        simp_forprint(simp_forprintcounter, 0) = "regsubreg"
        ' Columns 1 and 2 keep both strings beside the kind tag in column 0, so each row holds
        ' everything needed to redraw this run later. After the increment, simp_forprintcounter is
        ' the next free row.
        simp_forprint(simp_forprintcounter, 1) = prnttext
        simp_forprint(simp_forprintcounter, 2) = prntSBtext
        simp_forprintcounter += 1

        ' Moves the end of the current print page's record range to one past the newest record, so
        ' the range includes this run unless the page break below rewrites it.
        simp_linetag2(simp_prntpagenumber) = simp_forprintcounter

        ' The cursor is clamped to at least 5 units inside the top and left margins, so a cursor
        ' still at 0 starts at the margin.
        simp_dispYLOC = Math.Max(simp_dispYLOC, dispTopMarg + 5)
        simp_dispXLOC = Math.Max(simp_dispXLOC, dispLeftMarg + 5)

        ' Page-break test: for example, with dispallowedH = 1000 and dispTopMarg = 50, a new page
        ' starts once simp_dispYLOC exceeds 1035, leaving a 15-unit strip unused at the bottom.
        If simp_dispYLOC > (dispallowedH + dispTopMarg - 15) Then
            simp_disppagenumber += 1
            ' The old page's range is closed two records back and the new page's range opens at
            ' the record just added (simp_forprintcounter - 1), because this run is drawn on the
            ' new page.
            simp_linetag2(simp_prntpagenumber) = simp_forprintcounter - 2
            simp_prntpagenumber += 1
            simp_linetag1(simp_prntpagenumber) = simp_forprintcounter - 1
            ' here write the logic for next outputdisplay.
            If simp_firsttimecheck(simp_disppagenumber - 1) <> 1 Then
                ' simp_outputdisplay runs for a page only the first time a break reaches it;
                ' simp_firsttimecheck, indexed by page number minus one, is set to 1 so a later
                ' break onto the same page skips it.
                simp_outputdisplay(simp_disppagenumber)
                simp_firsttimecheck(simp_disppagenumber - 1) = 1
            End If
            ' A new page always starts at the top margin plus 5, but simp_dispXLOC is kept, so the
            ' run continues at the same horizontal position.
            simp_dispYLOC = dispTopMarg + 5
        End If

        ' Measuring happens after the page break so it uses the surface of the page the run is
        ' drawn on; both widths feed the fit test below.
        stringsize = simp_g(simp_disppagenumber - 1).MeasureString(prnttext, regFont)
        stringSPsize = simp_g(simp_disppagenumber - 1).MeasureString(prntSBtext, regSPFont)

        ' Fit test for the whole run: for example, at simp_dispXLOC = 400 with widths 60 and 20,
        ' the run is drawn on this line only if 480 is less than dispallowedL + dispLeftMarg;
        ' otherwise it wraps.
        If (simp_dispXLOC + stringsize.Width + stringSPsize.Width < (dispallowedL + dispLeftMarg)) Then
            ' here text portion    
            simp_g(simp_disppagenumber - 1).DrawString(prnttext, regFont, blackBrush, simp_dispXLOC, simp_dispYLOC)
            ' The cursor moves back 4 units from the measured width so the script sits close to
            ' the base text. The subscript is then drawn a fifth of the base height lower: a
            ' height of 20 drops it by CInt(4) = 4 units.
            simp_dispXLOC = simp_dispXLOC + (stringsize.Width - 4)
            ' here subscript portion
            simp_g(simp_disppagenumber - 1).DrawString(prntSBtext, regSPFont, blackBrush, simp_dispXLOC, simp_dispYLOC + CInt(stringsize.Height / 5))
            simp_dispXLOC = simp_dispXLOC + stringSPsize.Width
        Else
            ' Wrapping moves down by dY. This second bottom check calls simp_outputdisplay
            ' directly, without the simp_firsttimecheck test or the linetag updates done above.
            simp_dispYLOC = simp_dispYLOC + dY
            If simp_dispYLOC > (dispallowedH + dispTopMarg - 15) Then
                simp_disppagenumber += 1
                simp_outputdisplay(simp_disppagenumber)
                simp_dispYLOC = dispTopMarg + 5
            End If
            ' After a wrap, the run starts at the left margin plus 5, the same position the clamp
            ' at the top gives.
            simp_dispXLOC = dispLeftMarg + 5
            ' here text portion    
            simp_g(simp_disppagenumber - 1).DrawString(prnttext, regFont, blackBrush, simp_dispXLOC, simp_dispYLOC)
            simp_dispXLOC = simp_dispXLOC + (stringsize.Width - 4)
            ' here subscript portion
            simp_g(simp_disppagenumber - 1).DrawString(prntSBtext, regSPFont, blackBrush, simp_dispXLOC, simp_dispYLOC + CInt(stringsize.Height / 5))
            simp_dispXLOC = simp_dispXLOC + stringSPsize.Width
        End If
    End Sub

    ''' <summary>
    ''' Same flow as simp_regsubreg, but it records "bold_regsubreg" and measures and draws with
    ''' regFont_BL and regSPFont_BL. Because the fit test uses the bold widths, a bold run can wrap
    ''' where the regular version would not.
    ''' </summary>
    Public Sub simp_bold_regsubreg(prnttext As String, ByVal prntSBtext As String)
        ' for 2 regular wordings --> same font & subscript.
        ' starts with regular words and ends with subscript.

        simp_forprint(simp_forprintcounter, 0) = "bold_regsubreg"
        simp_forprint(simp_forprintcounter, 1) = prnttext
        simp_forprint(simp_forprintcounter, 2) = prntSBtext
        simp_forprintcounter += 1

        simp_linetag2(simp_prntpagenumber) = simp_forprintcounter

        simp_dispYLOC = Math.Max(simp_dispYLOC, dispTopMarg + 5)
        simp_dispXLOC = Math.Max(simp_dispXLOC, dispLeftMarg + 5)

        If simp_dispYLOC > (dispallowedH + dispTopMarg - 15) Then
            simp_disppagenumber += 1
            simp_linetag2(simp_prntpagenumber) = simp_forprintcounter - 2
            simp_prntpagenumber += 1
            simp_linetag1(simp_prntpagenumber) = simp_forprintcounter - 1
            ' here write the logic for next outputdisplay.
            If simp_firsttimecheck(simp_disppagenumber - 1) <> 1 Then
                simp_outputdisplay(simp_disppagenumber)
                simp_firsttimecheck(simp_disppagenumber - 1) = 1
            End If
            simp_dispYLOC = dispTopMarg + 5
        End If

        ' Both measurements must use the bold fonts; mixing them with the regular ones would make
        ' the fit test disagree with what is drawn.
        stringsize = simp_g(simp_disppagenumber - 1).MeasureString(prnttext, regFont_BL)
        stringSPsize = simp_g(simp_disppagenumber - 1).MeasureString(prntSBtext, regSPFont_BL)

        If (simp_dispXLOC + stringsize.Width + stringSPsize.Width < (dispallowedL + dispLeftMarg)) Then
            ' here text portion    
            simp_g(simp_disppagenumber - 1).DrawString(prnttext, regFont_BL, blackBrush, simp_dispXLOC, simp_dispYLOC)
            simp_dispXLOC = simp_dispXLOC + (stringsize.Width - 4)
            ' here subscript portion
            simp_g(simp_disppagenumber - 1).DrawString(prntSBtext, regSPFont_BL, blackBrush, simp_dispXLOC, simp_dispYLOC + CInt(stringsize.Height / 5))
            simp_dispXLOC = simp_dispXLOC + stringSPsize.Width
        Else
            simp_dispYLOC = simp_dispYLOC + dY
            If simp_dispYLOC > (dispallowedH + dispTopMarg - 15) Then
                simp_disppagenumber += 1
                simp_outputdisplay(simp_disppagenumber)
                simp_dispYLOC = dispTopMarg + 5
            End If
            simp_dispXLOC = dispLeftMarg + 5
            ' here text portion    
            simp_g(simp_disppagenumber - 1).DrawString(prnttext, regFont_BL, blackBrush, simp_dispXLOC, simp_dispYLOC)
            simp_dispXLOC = simp_dispXLOC + (stringsize.Width - 4)
            ' here subscript portion
            simp_g(simp_disppagenumber - 1).DrawString(prntSBtext, regSPFont_BL, blackBrush, simp_dispXLOC, simp_dispYLOC + CInt(stringsize.Height / 5))
            simp_dispXLOC = simp_dispXLOC + stringSPsize.Width
        End If
    End Sub

    ''' <summary>
    ''' Unlike simp_regsubreg, there is no width test or wrap here: the run is drawn at the cursor
    ''' even if it passes the right edge, and a horizontal line is then drawn over it.
    ''' </summary>
    Public Sub simp_regsubreg_sqrt(prnttext As String, ByVal prntSBtext As String)
        ' for 2 regular wordings --> same font & subscript.
        ' starts with regular words and ends with subscript.

        simp_forprint(simp_forprintcounter, 0) = "regsubreg_sqrt"
        simp_forprint(simp_forprintcounter, 1) = prnttext
        simp_forprint(simp_forprintcounter, 2) = prntSBtext
        simp_forprintcounter += 1

        simp_linetag2(simp_prntpagenumber) = simp_forprintcounter

        simp_dispYLOC = Math.Max(simp_dispYLOC, dispTopMarg + 5)
        simp_dispXLOC = Math.Max(simp_dispXLOC, dispLeftMarg + 5)

        If simp_dispYLOC > (dispallowedH + dispTopMarg - 15) Then
            simp_disppagenumber += 1
            simp_linetag2(simp_prntpagenumber) = simp_forprintcounter - 2
            simp_prntpagenumber += 1
            simp_linetag1(simp_prntpagenumber) = simp_forprintcounter - 1
            ' here write the logic for next outputdisplay.
            If simp_firsttimecheck(simp_disppagenumber - 1) <> 1 Then
                simp_outputdisplay(simp_disppagenumber)
                simp_firsttimecheck(simp_disppagenumber - 1) = 1
            End If
            simp_dispYLOC = dispTopMarg + 5
        End If

        stringsize = simp_g(simp_disppagenumber - 1).MeasureString(prnttext, regFont)
        stringSPsize = simp_g(simp_disppagenumber - 1).MeasureString(prntSBtext, regSPFont)
        ' here text portion    
        simp_g(simp_disppagenumber - 1).DrawString(prnttext, regFont, blackBrush, simp_dispXLOC, simp_dispYLOC)
        ' The line's start is captured before the cursor advances, 4 units left of the base text,
        ' so the line begins slightly before the run.
        Dim x As Single = simp_dispXLOC - 4
        simp_dispXLOC = simp_dispXLOC + (stringsize.Width - 4)
        ' here subscript portion
        simp_g(simp_disppagenumber - 1).DrawString(prntSBtext, regSPFont, blackBrush, simp_dispXLOC, simp_dispYLOC + CInt(stringsize.Height / 5))
        simp_dispXLOC = simp_dispXLOC + stringSPsize.Width

        ' The line runs 2 units above the cursor's y, from x to the cursor position after the
        ' subscript, so it spans both parts of the run.
        simp_g(simp_disppagenumber - 1).DrawLine(Pens.Black, x, simp_dispYLOC - 2, simp_dispXLOC, simp_dispYLOC - 2)

    End Sub

    ''' <summary>
    ''' Symbol-plus-superscript run, recorded with the tag "symsupreg". The base part uses regSLFont
    ''' and is lifted 3 units, while the wrap and page logic matches simp_regsubreg.
    ''' </summary>
    Public Sub simp_symbsupreg(prntSLtext As String, ByVal prntSPtext As String)
        simp_forprint(simp_forprintcounter, 0) = "symsupreg"
        simp_forprint(simp_forprintcounter, 1) = prntSLtext
        simp_forprint(simp_forprintcounter, 2) = prntSPtext
        simp_forprintcounter += 1

        simp_linetag2(simp_prntpagenumber) = simp_forprintcounter

        simp_dispYLOC = Math.Max(simp_dispYLOC, dispTopMarg + 5)
        simp_dispXLOC = Math.Max(simp_dispXLOC, dispLeftMarg + 5)

        If simp_dispYLOC > (dispallowedH + dispTopMarg - 15) Then
            simp_disppagenumber += 1
            simp_linetag2(simp_prntpagenumber) = simp_forprintcounter - 2
            simp_prntpagenumber += 1
            simp_linetag1(simp_prntpagenumber) = simp_forprintcounter - 1
            ' here write the logic for next outputdisplay.
            If simp_firsttimecheck(simp_disppagenumber - 1) <> 1 Then
                simp_outputdisplay(simp_disppagenumber)
                simp_firsttimecheck(simp_disppagenumber - 1) = 1
            End If
            simp_dispYLOC = dispTopMarg + 5
        End If

        stringsize = simp_g(simp_disppagenumber - 1).MeasureString(prntSLtext, regSLFont)
        stringSPsize = simp_g(simp_disppagenumber - 1).MeasureString(prntSPtext, regSPFont)

        If simp_dispXLOC + stringsize.Width + stringSPsize.Width < dispallowedL + dispLeftMarg Then
            ' here symbol portion    
            simp_g(simp_disppagenumber - 1).DrawString(prntSLtext, regSLFont, blackBrush, simp_dispXLOC, simp_dispYLOC - 3)
            simp_dispXLOC = simp_dispXLOC + (stringsize.Width - 4)
            ' here superscript portion
            simp_g(simp_disppagenumber - 1).DrawString(prntSPtext, regSPFont, blackBrush, simp_dispXLOC, simp_dispYLOC - CInt(stringsize.Height / 3) + 3)
            simp_dispXLOC = simp_dispXLOC + stringSPsize.Width
        Else
            simp_dispYLOC = simp_dispYLOC + dY
            If simp_dispYLOC > (dispallowedH + dispTopMarg - 15) Then
                simp_disppagenumber += 1
                simp_outputdisplay(simp_disppagenumber)
                simp_dispYLOC = dispTopMarg + 5
            End If
            simp_dispXLOC = dispLeftMarg + 5

            ' here symbol portion    
            simp_g(simp_disppagenumber - 1).DrawString(prntSLtext, regSLFont, blackBrush, simp_dispXLOC, simp_dispYLOC - 3)
            simp_dispXLOC = simp_dispXLOC + (stringsize.Width - 4)
            ' here superscript portion
            simp_g(simp_disppagenumber - 1).DrawString(prntSPtext, regSPFont, blackBrush, simp_dispXLOC, simp_dispYLOC - CInt(stringsize.Height / 3) + 3)
            simp_dispXLOC = simp_dispXLOC + stringSPsize.Width
        End If
    End Sub

    ''' <summary>
    ''' Base text followed by a superscript, with the same recording, paging and wrap rules as
    ''' simp_regsubreg. The only change is that the second part is raised rather than lowered.
    ''' </summary>
    Public Sub simp_regsupreg(prnttext As String, ByVal prntSPtext As String)
        ' for 2 regular wordings --> same font & superscript.
        ' starts with regular words and ends with superscript.
        simp_forprint(simp_forprintcounter, 0) = "regsupreg"
        simp_forprint(simp_forprintcounter, 1) = prnttext
        simp_forprint(simp_forprintcounter, 2) = prntSPtext
        simp_forprintcounter += 1

        simp_linetag2(simp_prntpagenumber) = simp_forprintcounter

        simp_dispYLOC = Math.Max(simp_dispYLOC, dispTopMarg + 5)
        simp_dispXLOC = Math.Max(simp_dispXLOC, dispLeftMarg + 5)

        If simp_dispYLOC > (dispallowedH + dispTopMarg - 15) Then
            simp_disppagenumber += 1
            simp_linetag2(simp_prntpagenumber) = simp_forprintcounter - 2
            simp_prntpagenumber += 1
            simp_linetag1(simp_prntpagenumber) = simp_forprintcounter - 1
            ' here write the logic for next outputdisplay.
            If simp_firsttimecheck(simp_disppagenumber - 1) <> 1 Then
                simp_outputdisplay(simp_disppagenumber)
                simp_firsttimecheck(simp_disppagenumber - 1) = 1
            End If
            simp_dispYLOC = dispTopMarg + 5
        End If

        stringsize = simp_g(simp_disppagenumber - 1).MeasureString(prnttext, regFont)
        stringSPsize = simp_g(simp_disppagenumber - 1).MeasureString(prntSPtext, regSPFont)

        If (simp_dispXLOC + stringsize.Width + stringSPsize.Width < (dispallowedL + dispLeftMarg)) Then
            ' here text portion    
            simp_g(simp_disppagenumber - 1).DrawString(prnttext, regFont, blackBrush, simp_dispXLOC, simp_dispYLOC)
            ' The superscript that follows is raised by a fifth of the base height (a height of 20
            ' raises it 4 units), mirroring the subscript drop in simp_regsubreg.
            simp_dispXLOC = simp_dispXLOC + (stringsize.Width - 4)
            ' here superscript portion
            simp_g(simp_disppagenumber - 1).DrawString(prntSPtext, regSPFont, blackBrush, simp_dispXLOC, simp_dispYLOC - CInt(stringsize.Height / 5))
            simp_dispXLOC = simp_dispXLOC + stringSPsize.Width
        Else
            simp_dispYLOC = simp_dispYLOC + dY
            If simp_dispYLOC > (dispallowedH + dispTopMarg - 15) Then
                simp_disppagenumber += 1
                simp_outputdisplay(simp_disppagenumber)
                simp_dispYLOC = dispTopMarg + 5
            End If
            simp_dispXLOC = dispLeftMarg + 5

            ' here text portion    
            simp_g(simp_disppagenumber - 1).DrawString(prnttext, regFont, blackBrush, simp_dispXLOC, simp_dispYLOC)
            simp_dispXLOC = simp_dispXLOC + (stringsize.Width - 4)
            ' here superscript portion
            simp_g(simp_disppagenumber - 1).DrawString(prntSPtext, regSPFont, blackBrush, simp_dispXLOC, simp_dispYLOC - CInt(stringsize.Height / 5))
            simp_dispXLOC = simp_dispXLOC + stringSPsize.Width
        End If
    End Sub

    ''' <summary>
    ''' Superscript version of simp_regsubreg_sqrt: there is no width test or wrap, and the script
    ''' uses regSPFont_sqrt and is raised by only a sixth of the base height before the line is
    ''' drawn over the run.
    ''' </summary>
    Public Sub simp_regsupreg_sqrt(prnttext As String, ByVal prntSPtext As String)
        ' for 2 regular wordings --> same font & superscript.
        ' starts with regular words and ends with superscript.
        simp_forprint(simp_forprintcounter, 0) = "regsupreg_sqrt"
        simp_forprint(simp_forprintcounter, 1) = prnttext
        simp_forprint(simp_forprintcounter, 2) = prntSPtext
        simp_forprintcounter += 1

        simp_linetag2(simp_prntpagenumber) = simp_forprintcounter

        simp_dispYLOC = Math.Max(simp_dispYLOC, dispTopMarg + 5)
        simp_dispXLOC = Math.Max(simp_dispXLOC, dispLeftMarg + 5)

        If simp_dispYLOC > (dispallowedH + dispTopMarg - 15) Then
            simp_disppagenumber += 1
            simp_linetag2(simp_prntpagenumber) = simp_forprintcounter - 2
            simp_prntpagenumber += 1
            simp_linetag1(simp_prntpagenumber) = simp_forprintcounter - 1
            ' here write the logic for next outputdisplay.
            If simp_firsttimecheck(simp_disppagenumber - 1) <> 1 Then
                simp_outputdisplay(simp_disppagenumber)
                simp_firsttimecheck(simp_disppagenumber - 1) = 1
            End If
            simp_dispYLOC = dispTopMarg + 5
        End If

        stringsize = simp_g(simp_disppagenumber - 1).MeasureString(prnttext, regFont)
        stringSPsize = simp_g(simp_disppagenumber - 1).MeasureString(prntSPtext, regSPFont_sqrt)

        ' here text portion    
        simp_g(simp_disppagenumber - 1).DrawString(prnttext, regFont, blackBrush, simp_dispXLOC, simp_dispYLOC)
        ' Start of the over-line, taken before the cursor moves: 4 units left of the base text.
        Dim x As Single = simp_dispXLOC - 4
        simp_dispXLOC = simp_dispXLOC + (stringsize.Width - 4)
        ' here superscript portion
        simp_g(simp_disppagenumber - 1).DrawString(prntSPtext, regSPFont_sqrt, blackBrush, simp_dispXLOC, simp_dispYLOC - CInt(stringsize.Height / 6))
        simp_dispXLOC = simp_dispXLOC + stringSPsize.Width
        ' The line ends at the cursor after the superscript, so its length covers the base text,
        ' the script and the 4-unit lead-in.
        simp_g(simp_disppagenumber - 1).DrawLine(Pens.Black, x, simp_dispYLOC - 2, simp_dispXLOC, simp_dispYLOC - 2)

    End Sub

    ''' <summary>
    ''' Places the main table on the g surfaces, using the non-simp_ cursor and tag state (dispYLOC,
    ''' forprint, linetag1/linetag2, firsttimecheck) rather than the simp_ set.
    ''' </summary>
    Public Sub draw_main_table()
        ' Reserved row count: for example, N = 10 gives Ceiling(14 * 25 / 21) = Ceiling(16.67) =
        ' 17, while N = 0 gives Ceiling(4.76) = 5, raised to the minimum of 9.
        Dim table_rows As Integer = Math.Max(Math.Ceiling((N + 4) * 25 / 21), 9)
        ' The whole table's height (table_rows times dY) is tested against the bottom limit up
        ' front, so a table that would not fit starts on a new page instead of being split.
        If dispYLOC + table_rows * dY > dispallowedH + dispTopMarg - 15 Then
            disppagenumber += 1
            ' Because the table's record is written after this break, the old page's range ends at
            ' the last existing record and the new page's range starts at forprintcounter, the row
            ' the table will occupy. This is one index later than the offsets in the simp_
            ' methods.
            linetag2(prntpagenumber) = forprintcounter - 1
            prntpagenumber += 1
            linetag1(prntpagenumber) = forprintcounter
            ' here write the logic for next outputdisplay.
            If (firsttimecheck(disppagenumber - 1) <> 1) Then
                outputdisplay(disppagenumber)
                firsttimecheck(disppagenumber - 1) = 1
            End If
            dispYLOC = dispTopMarg + 5
        End If
        ' Only the kind tag is stored; the record carries no strings, so redrawing it depends on
        ' main_table alone.
        forprint(forprintcounter, 0) = "main_table"
        forprintcounter += 1
        ' Drawing goes to the surface of the current display page, after any break above. dispYLOC
        ' is not advanced here.
        main_table(g(disppagenumber - 1))


    End Sub
    ''' <summary>
    ''' Same reserve-and-record flow as draw_main_table, but it stores the tag "shear_x_table" and
    ''' draws with shear_x_table.
    ''' </summary>
    Public Sub draw_shear_x_table()
        Dim table_rows As Integer = Math.Max(Math.Ceiling((N + 4) * 25 / 21), 9)
        If dispYLOC + table_rows * dY > dispallowedH + dispTopMarg - 15 Then
            disppagenumber += 1
            linetag2(prntpagenumber) = forprintcounter - 1
            prntpagenumber += 1
            linetag1(prntpagenumber) = forprintcounter
            ' here write the logic for next outputdisplay.
            If (firsttimecheck(disppagenumber - 1) <> 1) Then
                outputdisplay(disppagenumber)
                firsttimecheck(disppagenumber - 1) = 1
            End If
            dispYLOC = dispTopMarg + 5
        End If
        forprint(forprintcounter, 0) = "shear_x_table"
        forprintcounter += 1
        shear_x_table(g(disppagenumber - 1))
    End Sub
    ''' <summary>
    ''' Same reserve-and-record flow as draw_main_table, but it stores the tag "shear_y_table" and
    ''' draws with shear_y_table.
    ''' </summary>
    Public Sub draw_shear_y_table()
        Dim table_rows As Integer = Math.Max(Math.Ceiling((N + 4) * 25 / 21), 9)
        If dispYLOC + table_rows * dY > dispallowedH + dispTopMarg - 15 Then
            disppagenumber += 1
            linetag2(prntpagenumber) = forprintcounter - 1
            prntpagenumber += 1
            linetag1(prntpagenumber) = forprintcounter
            ' here write the logic for next outputdisplay.
            If (firsttimecheck(disppagenumber - 1) <> 1) Then
                outputdisplay(disppagenumber)
                firsttimecheck(disppagenumber - 1) = 1
            End If
            dispYLOC = dispTopMarg + 5
        End If
        forprint(forprintcounter, 0) = "shear_y_table"
        forprintcounter += 1
        shear_y_table(g(disppagenumber - 1))
    End Sub

End Class
