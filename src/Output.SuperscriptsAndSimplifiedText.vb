' Records and draws formatted runs of text (plain, bold, underlined, symbol-font, superscripted,
' subscripted and overlined) onto page images held by the Output form, in two parallel streams.
' One stream uses g, forprint and the other unprefixed fields; the "simp_" stream has its own
' graphics, log and counters but shares the margins, fonts and line height. Every drawing routine
' appends a tagged entry (kind name plus its strings) to its stream's forprint log before drawing,
' advances the counter and moves the current print page's end marker in linetag2, so linetag1 and
' linetag2 mark which log entries belong to which print page. The routines then move the shared
' cursor (dispXLOC/dispYLOC or their simp_ twins) across the page, opening a new display page
' through outputdisplay or simp_outputdisplay when the cursor passes the bottom limit. Layout is
' driven purely by call order: text routines advance X, simp_NewLine and simp_NewPage advance Y,
' and simp_shift_x jumps X to an absolute position.
Imports System.Drawing.Printing
Imports System.Drawing.Imaging


Partial Public Class Output
    Inherits Form

    ''' <summary>
    ''' Draws base text followed by a raised superscript in regSPFont, wrapping the pair together to
    ''' a new line when it would reach the right limit dispallowedL + dispLeftMarg; the log entry
    ''' keeps the two strings in columns 1 and 2.
    ''' </summary>
    Sub regsupreg(ByVal prnttext As String, ByVal prntSPtext As String)
        'displays the given text in a regular font and the superscript in a smaller size
        forprint(forprintcounter, 0) = "regsupreg"
        forprint(forprintcounter, 1) = prnttext
        forprint(forprintcounter, 2) = prntSPtext
        forprintcounter = forprintcounter + 1
        linetag2(prntpagenumber) = forprintcounter
        ' Clamping keeps the cursor at least 5 units inside the top and left margins even when a
        ' caller left it above or left of them.
        dispYLOC = Math.Max(dispYLOC, dispTopMarg + 5)
        dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 5)
        ' The bottom limit sits 15 units above dispTopMarg + dispallowedH; a cursor below it means
        ' the page is full, so this run starts the next display page.
        If (dispYLOC > (dispallowedH + dispTopMarg - 15)) Then
            disppagenumber = disppagenumber + 1
            ' forprintcounter has already been advanced, so forprintcounter - 1 is the index of
            ' the run just recorded. The previous print page's range closes just before it.
            linetag2(prntpagenumber) = forprintcounter - 2
            prntpagenumber = prntpagenumber + 1
            linetag1(prntpagenumber) = forprintcounter - 1
            ' firsttimecheck is indexed from 0 by page number minus 1 and set to 1 once this path
            ' has rendered a page through outputdisplay, so this path renders each page number
            ' only once.
            If (firsttimecheck(disppagenumber - 1) <> 1) Then
                outputdisplay(disppagenumber)
                firsttimecheck(disppagenumber - 1) = 1
            End If
            dispYLOC = dispTopMarg + 5
        End If
        ' Both widths are measured on the page's own Graphics after any page change, with the
        ' fonts they will be drawn in; stringsize and stringSPsize are shared fields overwritten
        ' on every call.
        stringsize = g(disppagenumber - 1).MeasureString(prnttext, regFont)
        stringSPsize = g(disppagenumber - 1).MeasureString(prntSPtext, regSPFont)
        ' The test is strict, so a pair ending exactly on the limit also wraps. Example: X=480
        ' with widths 100 and 20 against a limit of 600 gives 600, which is not below 600, so the
        ' pair goes to the next line.
        If dispXLOC + stringsize.Width + stringSPsize.Width < dispallowedL + dispLeftMarg Then
            g(disppagenumber - 1).DrawString(prnttext, regFont, blackBrush, dispXLOC, dispYLOC)
            ' The superscript starts 4 units back over the end of the base text's measured box, so
            ' it sits tight against the base text.
            dispXLOC = dispXLOC + stringsize.Width - 4
            ' The superscript is lifted by a fifth of the base text's height, rounded by CInt.
            ' With a height of 22 it is drawn 4 units higher, because 22/5 = 4.4 rounds to 4.
            g(disppagenumber - 1).DrawString(prntSPtext, regSPFont, blackBrush, dispXLOC, dispYLOC - CInt(stringsize.Height / 5))
            dispXLOC = dispXLOC + stringSPsize.Width
        Else
            ' Wrapping moves down one line height dY and back to the left edge; if that line is
            ' past the bottom limit, a fresh display page is opened and drawing restarts at its
            ' top.
            dispYLOC = dispYLOC + dY
            If (dispYLOC > (dispallowedH + dispTopMarg - 15)) Then
                disppagenumber = disppagenumber + 1
                outputdisplay(disppagenumber)
                dispYLOC = dispTopMarg + 5
            End If
            dispXLOC = dispLeftMarg + 5
            g(disppagenumber - 1).DrawString(prnttext, regFont, blackBrush, dispXLOC, dispYLOC)
            dispXLOC = dispXLOC + stringsize.Width - 4
            g(disppagenumber - 1).DrawString(prntSPtext, regSPFont, blackBrush, dispXLOC, dispYLOC - CInt(stringsize.Height / 5))
            dispXLOC = dispXLOC + stringSPsize.Width
        End If
    End Sub

    ''' <summary>
    ''' Works like regsupreg, but draws the superscript in regSPFont_sqrt lifted by a sixth of the
    ''' base height and then rules a line over the whole pair. There is no right-edge wrap, so the
    ''' pair is drawn from the current X however far it extends.
    ''' </summary>
    Sub regsupreg_sqrt(ByVal prnttext As String, ByVal prntSPtext As String)
        'displays the given text in a regular font and the superscript in a smaller size
        forprint(forprintcounter, 0) = "regsupreg_sqrt"
        forprint(forprintcounter, 1) = prnttext
        forprint(forprintcounter, 2) = prntSPtext
        forprintcounter = forprintcounter + 1
        linetag2(prntpagenumber) = forprintcounter
        dispYLOC = Math.Max(dispYLOC, dispTopMarg + 5)
        dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 5)
        If (dispYLOC > (dispallowedH + dispTopMarg - 15)) Then
            disppagenumber = disppagenumber + 1
            linetag2(prntpagenumber) = forprintcounter - 2
            prntpagenumber = prntpagenumber + 1
            linetag1(prntpagenumber) = forprintcounter - 1
            If (firsttimecheck(disppagenumber - 1) <> 1) Then
                outputdisplay(disppagenumber)
                firsttimecheck(disppagenumber - 1) = 1
            End If
            dispYLOC = dispTopMarg + 5
        End If
        stringsize = g(disppagenumber - 1).MeasureString(prnttext, regFont)
        stringSPsize = g(disppagenumber - 1).MeasureString(prntSPtext, regSPFont_sqrt)
        g(disppagenumber - 1).DrawString(prnttext, regFont, blackBrush, dispXLOC, dispYLOC)
        Dim tempxloc As Single
        ' The rule starts 4 units left of where the base text begins, so it reaches slightly past
        ' the text's left end.
        tempxloc = dispXLOC - 4
        dispXLOC = dispXLOC + stringsize.Width - 4
        g(disppagenumber - 1).DrawString(prntSPtext, regSPFont_sqrt, blackBrush, dispXLOC, dispYLOC - CInt(stringsize.Height / 6))
        dispXLOC = dispXLOC + stringSPsize.Width
        ' The line is drawn after both strings so that its right end, the updated dispXLOC, covers
        ' the superscript too; at dispYLOC - 2 it sits just above the top of the text's layout
        ' box.
        g(disppagenumber - 1).DrawLine(Pens.Black, tempxloc, dispYLOC - 2, dispXLOC, dispYLOC - 2)

    End Sub

    ''' <summary>
    ''' Starts a new simp display page unconditionally: renders it, parks the cursor at the left
    ''' margin, and closes the current print range at the last logged entry so that the next logged
    ''' entry opens the new range.
    ''' </summary>
    Sub simp_NewPage()
        simp_disppagenumber = simp_disppagenumber + 1
        simp_outputdisplay(simp_disppagenumber)
        ' Y is set one line height above the top position. A following simp_NewLine step of dY
        ' lands exactly on dispTopMarg + 5, and if text comes first, the drawing routines'
        ' Math.Max clamp raises Y to that same value.
        simp_dispYLOC = dispTopMarg + 5 - dY
        simp_dispXLOC = dispLeftMarg + 5
        ' No log entry is written here, so simp_forprintcounter - 1 is the last entry already
        ' recorded and simp_forprintcounter is the index the next entry will take.
        simp_linetag2(simp_prntpagenumber) = simp_forprintcounter - 1
        simp_prntpagenumber = simp_prntpagenumber + 1
        simp_linetag1(simp_prntpagenumber) = simp_forprintcounter
    End Sub

    ''' <summary>
    ''' Moves the simp cursor down n lines, logging one "new" entry per line. If the n lines would
    ''' pass the bottom limit, it starts a new page instead and logs nothing. An n of 0 or less only
    ''' returns X to the left margin.
    ''' </summary>
    Sub simp_NewLine(ByVal n As Integer)
        simp_dispXLOC = dispLeftMarg + 5
        ' The test uses the whole drop n * dY. Example: Y=700, dY=20 and n=3 against a limit of
        ' 750 gives 760, which is over the limit, so simp_NewPage runs and none of the three lines
        ' is logged.
        If simp_dispYLOC + (n * dY) > (dispallowedH + dispTopMarg - 15) Then
            simp_NewPage()
        Else
            For i = 1 To n
                simp_dispYLOC = simp_dispYLOC + dY
                ' The entry carries an empty text column, and linetag2 is advanced with each line
                ' so the break entries stay inside the current print page's range.
                simp_forprint(simp_forprintcounter, 0) = "new"
                simp_forprint(simp_forprintcounter, 1) = ""
                simp_forprintcounter = simp_forprintcounter + 1
                simp_linetag2(simp_prntpagenumber) = simp_forprintcounter
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Jumps the simp cursor to the absolute X position n rather than an offset, with no margin
    ''' clamp or page test. The logged value comes from Str, which puts a leading space before
    ''' non-negative numbers (Str(40) gives " 40"). A following drawing routine still raises an n
    ''' below dispLeftMarg + 5 to that value.
    ''' </summary>
    Sub simp_shift_x(ByVal n As Integer)
        simp_dispXLOC = n
        simp_forprint(simp_forprintcounter, 0) = "shift_x"
        simp_forprint(simp_forprintcounter, 1) = Str(n)
        simp_forprintcounter = simp_forprintcounter + 1
    End Sub


    ''' <summary>
    ''' Draws plain text on the simp page as a single string when it fits the rest of the line;
    ''' otherwise it draws word by word, with line and page wraps between words.
    ''' </summary>
    Sub simp_reg(ByVal prnttext As String)
        'displays text in a regular font provided it fits in the page,  else moves to the next page       
        stringsize = simp_g(simp_disppagenumber - 1).MeasureString(prnttext, regFont)
        ' The tag records how the text measured at entry: "reg1" when it fits from the current X,
        ' "regn" when it does not. This test runs before the clamp and page check below, so its
        ' outcome can differ from the drawing test further down.
        If simp_dispXLOC + stringsize.Width < dispallowedL + dispLeftMarg Then
            simp_forprint(simp_forprintcounter, 0) = "reg1"
        Else
            simp_forprint(simp_forprintcounter, 0) = "regn"
        End If
        simp_forprint(simp_forprintcounter, 1) = prnttext
        simp_forprintcounter = simp_forprintcounter + 1
        simp_linetag2(simp_prntpagenumber) = simp_forprintcounter
        simp_dispYLOC = Math.Max(simp_dispYLOC, dispTopMarg + 5)
        simp_dispXLOC = Math.Max(simp_dispXLOC, dispLeftMarg + 5)
        If (simp_dispYLOC > (dispallowedH + dispTopMarg - 15)) Then
            simp_disppagenumber = simp_disppagenumber + 1
            simp_linetag2(simp_prntpagenumber) = simp_forprintcounter - 2
            simp_prntpagenumber = simp_prntpagenumber + 1
            simp_linetag1(simp_prntpagenumber) = simp_forprintcounter - 1
            If (simp_firsttimecheck(simp_disppagenumber - 1) <> 1) Then
                simp_outputdisplay(simp_disppagenumber)
                simp_firsttimecheck(simp_disppagenumber - 1) = 1
            End If
            simp_dispYLOC = dispTopMarg + 5
        End If

        ' The fit test is repeated with the clamped and possibly reset cursor; text drawn whole
        ' advances X by its full width with no word gap added.
        If (simp_dispXLOC + stringsize.Width < dispallowedL + dispLeftMarg) Then
            simp_g(simp_disppagenumber - 1).DrawString(prnttext, regFont, blackBrush, simp_dispXLOC, simp_dispYLOC)
            simp_dispXLOC = simp_dispXLOC + stringsize.Width
        Else
            ' Splitting on single spaces drops them from the pieces, and consecutive spaces yield
            ' empty pieces, each of which still passes through the fit test and advances X.
            Dim actext() As String = prnttext.Split(" "c)
            Dim i As Integer

            For i = 0 To actext.Count - 1
                ' stringsize is reused for each word, so after the loop it holds the last word's
                ' size rather than the whole text's.
                stringsize = simp_g(simp_disppagenumber - 1).MeasureString(actext(i), regFont)
                If simp_dispXLOC + stringsize.Width < dispallowedL + dispLeftMarg Then
                    simp_g(simp_disppagenumber - 1).DrawString(actext(i), regFont, blackBrush, simp_dispXLOC, simp_dispYLOC)
                    ' dX stands in for the removed space, so each drawn word moves X by its width
                    ' plus that gap.
                    simp_dispXLOC = simp_dispXLOC + (dX + stringsize.Width)
                Else
                    simp_dispYLOC = simp_dispYLOC + dY
                    ' The entry began on the old page, so it stays in that page's print range.
                    If (simp_dispYLOC > (dispallowedH + dispTopMarg - 15)) Then
                        simp_disppagenumber = simp_disppagenumber + 1
                        simp_linetag2(simp_prntpagenumber) = simp_forprintcounter - 1
                        simp_prntpagenumber = simp_prntpagenumber + 1
                        simp_linetag1(simp_prntpagenumber) = simp_forprintcounter
                        If (simp_firsttimecheck(simp_disppagenumber - 1) <> 1) Then
                            simp_outputdisplay(simp_disppagenumber)
                            simp_firsttimecheck(simp_disppagenumber - 1) = 1
                        End If
                        simp_dispYLOC = dispTopMarg + 5
                    End If
                    ' The word that did not fit starts the new line at the left margin; a word
                    ' wider than the whole line is still drawn there unsplit.
                    simp_dispXLOC = dispLeftMarg + 5
                    simp_g(simp_disppagenumber - 1).DrawString(actext(i), regFont, blackBrush, simp_dispXLOC, simp_dispYLOC)
                    simp_dispXLOC = simp_dispXLOC + (dX + stringsize.Width)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Draws plain text with a line over it and no wrapping. The text is measured on the page
    ''' current at entry, before any page change below.
    ''' </summary>
    Sub simp_reg_sqrt(ByVal prnttext As String)
        'displays text in a regular font provided it fits in the page,  else moves to the next page       
        stringsize = simp_g(simp_disppagenumber - 1).MeasureString(prnttext, regFont)

        simp_forprint(simp_forprintcounter, 0) = "reg_sqrt"
        simp_forprint(simp_forprintcounter, 1) = prnttext
        simp_forprintcounter = simp_forprintcounter + 1
        simp_linetag2(simp_prntpagenumber) = simp_forprintcounter
        simp_dispYLOC = Math.Max(simp_dispYLOC, dispTopMarg + 5)
        simp_dispXLOC = Math.Max(simp_dispXLOC, dispLeftMarg + 5)
        If (simp_dispYLOC > (dispallowedH + dispTopMarg - 15)) Then
            simp_disppagenumber = simp_disppagenumber + 1
            simp_linetag2(simp_prntpagenumber) = simp_forprintcounter - 2
            simp_prntpagenumber = simp_prntpagenumber + 1
            simp_linetag1(simp_prntpagenumber) = simp_forprintcounter - 1
            If (simp_firsttimecheck(simp_disppagenumber - 1) <> 1) Then
                simp_outputdisplay(simp_disppagenumber)
                simp_firsttimecheck(simp_disppagenumber - 1) = 1
            End If
            simp_dispYLOC = dispTopMarg + 5
        End If
        simp_g(simp_disppagenumber - 1).DrawString(prnttext, regFont, blackBrush, simp_dispXLOC, simp_dispYLOC)
        Dim tempxloc As Single
        ' The overline begins 4 units left of the text and ends at its measured right edge, 2
        ' units above the text's top.
        tempxloc = simp_dispXLOC - 4
        simp_dispXLOC = simp_dispXLOC + stringsize.Width
        simp_g(simp_disppagenumber - 1).DrawLine(Pens.Black, tempxloc, simp_dispYLOC - 2, simp_dispXLOC, simp_dispYLOC - 2)

    End Sub

    ''' <summary>
    ''' Draws bold text in regFont_BL at the cursor with no right-edge wrap, advancing X by the bold
    ''' width measured after any page change.
    ''' </summary>
    Sub simp_bold(ByVal prnttext As String)
        'displays the given text in a bold font
        simp_forprint(simp_forprintcounter, 0) = "bold"
        simp_forprint(simp_forprintcounter, 1) = prnttext
        simp_forprintcounter = simp_forprintcounter + 1
        simp_linetag2(simp_prntpagenumber) = simp_forprintcounter
        simp_dispYLOC = Math.Max(simp_dispYLOC, dispTopMarg + 5)
        simp_dispXLOC = Math.Max(simp_dispXLOC, dispLeftMarg + 5)

        If (simp_dispYLOC > (dispallowedH + dispTopMarg - 15)) Then
            simp_disppagenumber = simp_disppagenumber + 1
            simp_linetag2(simp_prntpagenumber) = simp_forprintcounter - 2
            simp_prntpagenumber = simp_prntpagenumber + 1
            simp_linetag1(simp_prntpagenumber) = simp_forprintcounter - 1
            If simp_firsttimecheck(simp_disppagenumber - 1) <> 1 Then
                simp_outputdisplay(simp_disppagenumber)
                simp_firsttimecheck(simp_disppagenumber - 1) = 1
            End If
            simp_dispYLOC = dispTopMarg + 5
        End If
        stringsize = simp_g(simp_disppagenumber - 1).MeasureString(prnttext, regFont_BL)
        simp_g(simp_disppagenumber - 1).DrawString(prnttext, regFont_BL, blackBrush, simp_dispXLOC, simp_dispYLOC)
        simp_dispXLOC = simp_dispXLOC + stringsize.Width
    End Sub

    ''' <summary>
    ''' Follows the same sequence as simp_bold but uses regFont_UL, so any underline comes from the
    ''' font rather than from a drawn line.
    ''' </summary>
    Sub simp_under(ByVal prnttext As String)
        'displays the given text in an underlined font
        simp_forprint(simp_forprintcounter, 0) = "under"
        simp_forprint(simp_forprintcounter, 1) = prnttext
        simp_forprintcounter = simp_forprintcounter + 1
        simp_linetag2(simp_prntpagenumber) = simp_forprintcounter
        simp_dispYLOC = Math.Max(simp_dispYLOC, dispTopMarg + 5)
        simp_dispXLOC = Math.Max(simp_dispXLOC, dispLeftMarg + 5)

        If (simp_dispYLOC > (dispallowedH + dispTopMarg - 15)) Then
            simp_disppagenumber = simp_disppagenumber + 1
            simp_linetag2(simp_prntpagenumber) = simp_forprintcounter - 2
            simp_prntpagenumber = simp_prntpagenumber + 1
            simp_linetag1(simp_prntpagenumber) = simp_forprintcounter - 1
            If simp_firsttimecheck(simp_disppagenumber - 1) <> 1 Then
                simp_outputdisplay(simp_disppagenumber)
                simp_firsttimecheck(simp_disppagenumber - 1) = 1
            End If
            simp_dispYLOC = dispTopMarg + 5
        End If
        stringsize = simp_g(simp_disppagenumber - 1).MeasureString(prnttext, regFont_UL)
        simp_g(simp_disppagenumber - 1).DrawString(prnttext, regFont_UL, blackBrush, simp_dispXLOC, simp_dispYLOC)
        simp_dispXLOC = simp_dispXLOC + stringsize.Width
    End Sub

    ''' <summary>
    ''' Draws a string in regSLFont as one unit, wrapping the whole unit to a new line when it would
    ''' reach the right limit; the string goes unchanged to both the log and the drawing call.
    ''' </summary>
    Sub simp_symb(ByVal prntSLtext As String)
        'displays given text in symbol font SL as one unit
        'symbols are in decimal representation inclusive of font specifying code
        simp_forprint(simp_forprintcounter, 0) = "sym"
        simp_forprint(simp_forprintcounter, 1) = prntSLtext
        simp_forprintcounter = simp_forprintcounter + 1
        simp_linetag2(simp_prntpagenumber) = simp_forprintcounter
        simp_dispYLOC = Math.Max(simp_dispYLOC, dispTopMarg + 5)
        simp_dispXLOC = Math.Max(simp_dispXLOC, dispLeftMarg + 5)
        If (simp_dispYLOC > (dispallowedH + dispTopMarg - 15)) Then
            simp_disppagenumber = simp_disppagenumber + 1
            simp_linetag2(simp_prntpagenumber) = simp_forprintcounter - 2
            simp_prntpagenumber = simp_prntpagenumber + 1
            simp_linetag1(simp_prntpagenumber) = simp_forprintcounter - 1
            If simp_firsttimecheck(simp_disppagenumber - 1) <> 1 Then
                simp_outputdisplay(simp_disppagenumber)
                simp_firsttimecheck(simp_disppagenumber - 1) = 1
            End If
            simp_dispYLOC = dispTopMarg + 5
        End If
        stringsize = simp_g(simp_disppagenumber - 1).MeasureString(prntSLtext, regSLFont)
        If simp_dispXLOC + stringsize.Width < dispallowedL + dispLeftMarg Then
            ' The unit is drawn 3 units left of and above the cursor, and X advances by its width
            ' less 4, so consecutive units overlap their measured boxes slightly.
            simp_g(simp_disppagenumber - 1).DrawString(prntSLtext, regSLFont, blackBrush, simp_dispXLOC - 3, simp_dispYLOC - 3)
            simp_dispXLOC = simp_dispXLOC + stringsize.Width - 4
        Else
            ' The wrap branch resets X before drawing, so the -3 offsets apply from the left
            ' margin as well.
            simp_dispYLOC = simp_dispYLOC + dY
            If (simp_dispYLOC > (dispallowedH + dispTopMarg - 15)) Then
                simp_disppagenumber = simp_disppagenumber + 1
                simp_outputdisplay(simp_disppagenumber)
                simp_dispYLOC = dispTopMarg + 5
            End If
            simp_dispXLOC = dispLeftMarg + 5
            simp_g(simp_disppagenumber - 1).DrawString(prntSLtext, regSLFont, blackBrush, simp_dispXLOC - 3, simp_dispYLOC - 3)
            simp_dispXLOC = simp_dispXLOC + stringsize.Width - 4
        End If
    End Sub

    ''' <summary>
    ''' Symbol-font counterpart of simp_reg_sqrt: draws the unit with the same -3 offsets as
    ''' simp_symb, rules a line over it, and does not wrap.
    ''' </summary>
    Sub simp_symb_sqrt(ByVal prntSLtext As String)
        'displays given text in symbol font SL as one unit
        'symbols are in decimal representation inclusive of font specifying code
        simp_forprint(simp_forprintcounter, 0) = "sym_sqrt"
        simp_forprint(simp_forprintcounter, 1) = prntSLtext
        simp_forprintcounter = simp_forprintcounter + 1
        simp_linetag2(simp_prntpagenumber) = simp_forprintcounter
        simp_dispYLOC = Math.Max(simp_dispYLOC, dispTopMarg + 5)
        simp_dispXLOC = Math.Max(simp_dispXLOC, dispLeftMarg + 5)
        If (simp_dispYLOC > (dispallowedH + dispTopMarg - 15)) Then
            simp_disppagenumber = simp_disppagenumber + 1
            simp_linetag2(simp_prntpagenumber) = simp_forprintcounter - 2
            simp_prntpagenumber = simp_prntpagenumber + 1
            simp_linetag1(simp_prntpagenumber) = simp_forprintcounter - 1
            If simp_firsttimecheck(simp_disppagenumber - 1) <> 1 Then
                simp_outputdisplay(simp_disppagenumber)
                simp_firsttimecheck(simp_disppagenumber - 1) = 1
            End If
            simp_dispYLOC = dispTopMarg + 5
        End If
        stringsize = simp_g(simp_disppagenumber - 1).MeasureString(prntSLtext, regSLFont)
        simp_g(simp_disppagenumber - 1).DrawString(prntSLtext, regSLFont, blackBrush, simp_dispXLOC - 3, simp_dispYLOC - 3)
        Dim tempxloc As Single
        ' The rule starts 4 units left of the drawn unit's left edge (the cursor minus 3) and ends
        ' at the advanced X, which is the unit's measured right edge minus 4.
        tempxloc = simp_dispXLOC - 3 - 4
        simp_dispXLOC = simp_dispXLOC + stringsize.Width - 4
        simp_g(simp_disppagenumber - 1).DrawLine(Pens.Black, tempxloc, simp_dispYLOC - 2, simp_dispXLOC, simp_dispYLOC - 2)
    End Sub

    ''' <summary>
    ''' Draws text in regSLFont_BL with the same -3 offsets and width-less-4 advance as simp_symb,
    ''' but without wrapping.
    ''' </summary>
    Sub simp_boldsymb(ByVal prnttext As String)
        'displays given text in a bold font as one unit    
        simp_forprint(simp_forprintcounter, 0) = "boldsym"
        simp_forprint(simp_forprintcounter, 1) = prnttext
        simp_forprintcounter = simp_forprintcounter + 1
        simp_linetag2(simp_prntpagenumber) = simp_forprintcounter
        simp_dispYLOC = Math.Max(simp_dispYLOC, dispTopMarg + 5)
        simp_dispXLOC = Math.Max(simp_dispXLOC, dispLeftMarg + 5)
        If (simp_dispYLOC > (dispallowedH + dispTopMarg - 15)) Then
            simp_disppagenumber = simp_disppagenumber + 1
            simp_linetag2(simp_prntpagenumber) = simp_forprintcounter - 2
            simp_prntpagenumber = simp_prntpagenumber + 1
            simp_linetag1(simp_prntpagenumber) = simp_forprintcounter - 1
            If simp_firsttimecheck(simp_disppagenumber - 1) <> 1 Then
                simp_outputdisplay(simp_disppagenumber)
                simp_firsttimecheck(simp_disppagenumber - 1) = 1
            End If
            simp_dispYLOC = dispTopMarg + 5
        End If
        stringsize = simp_g(simp_disppagenumber - 1).MeasureString(prnttext, regSLFont_BL)
        simp_g(simp_disppagenumber - 1).DrawString(prnttext, regSLFont_BL, blackBrush, simp_dispXLOC - 3, simp_dispYLOC - 3)
        simp_dispXLOC = simp_dispXLOC + stringsize.Width - 4
    End Sub

    ''' <summary>
    ''' Draws a symbol-font unit followed by a lowered subscript in regSPFont, wrapping both
    ''' together when their combined width would reach the right limit.
    ''' </summary>
    Sub simp_symbsubreg(ByVal prntSLtext As String, ByVal prntSBtext As String)
        'displays the given symbolic text and subscript in regular form
        simp_forprint(simp_forprintcounter, 0) = "symsubreg"
        simp_forprint(simp_forprintcounter, 1) = prntSLtext
        simp_forprint(simp_forprintcounter, 2) = prntSBtext
        simp_forprintcounter = simp_forprintcounter + 1
        simp_linetag2(simp_prntpagenumber) = simp_forprintcounter
        simp_dispYLOC = Math.Max(simp_dispYLOC, dispTopMarg + 5)
        simp_dispXLOC = Math.Max(simp_dispXLOC, dispLeftMarg + 5)
        If (simp_dispYLOC > (dispallowedH + dispTopMarg - 15)) Then
            simp_disppagenumber = simp_disppagenumber + 1
            simp_linetag2(simp_prntpagenumber) = simp_forprintcounter - 2
            simp_prntpagenumber = simp_prntpagenumber + 1
            simp_linetag1(simp_prntpagenumber) = simp_forprintcounter - 1
            If simp_firsttimecheck(simp_disppagenumber - 1) <> 1 Then
                simp_outputdisplay(simp_disppagenumber)
                simp_firsttimecheck(simp_disppagenumber - 1) = 1
            End If
            simp_dispYLOC = dispTopMarg + 5
        End If
        stringsize = simp_g(simp_disppagenumber - 1).MeasureString(prntSLtext, regSLFont)
        stringSPsize = simp_g(simp_disppagenumber - 1).MeasureString(prntSBtext, regSPFont)
        If simp_dispXLOC + stringsize.Width + stringSPsize.Width < dispallowedL + dispLeftMarg Then
            ' Unlike simp_symb, only Y is shifted up by 3; the unit's left edge stays at the
            ' cursor.
            simp_g(simp_disppagenumber - 1).DrawString(prntSLtext, regSLFont, blackBrush, simp_dispXLOC, simp_dispYLOC - 3)
            simp_dispXLOC = simp_dispXLOC + stringsize.Width - 4
            ' The subscript starts 4 units back over the unit's box and is lowered by a third of
            ' the unit's height, rounded by CInt, less 3. With a height of 24 it is drawn at Y + 8
            ' - 3 = Y + 5.
            simp_g(simp_disppagenumber - 1).DrawString(prntSBtext, regSPFont, blackBrush, simp_dispXLOC, simp_dispYLOC + CInt(stringsize.Height / 3) - 3)
            simp_dispXLOC = simp_dispXLOC + stringSPsize.Width
        Else
            simp_dispYLOC = simp_dispYLOC + dY
            If (simp_dispYLOC > (dispallowedH + dispTopMarg - 15)) Then
                simp_disppagenumber = simp_disppagenumber + 1
                simp_outputdisplay(simp_disppagenumber)
                simp_dispYLOC = dispTopMarg + 5
            End If
            simp_dispXLOC = dispLeftMarg + 5
            simp_g(simp_disppagenumber - 1).DrawString(prntSLtext, regSLFont, blackBrush, simp_dispXLOC, simp_dispYLOC - 3)
            simp_dispXLOC = simp_dispXLOC + stringsize.Width - 4
            simp_g(simp_disppagenumber - 1).DrawString(prntSBtext, regSPFont, blackBrush, simp_dispXLOC, simp_dispYLOC + CInt(stringsize.Height / 3) - 3)
            simp_dispXLOC = simp_dispXLOC + stringSPsize.Width
        End If
    End Sub

End Class
