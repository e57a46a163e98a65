' Draws the X-shear anchor printout: a scaled plan of the anchor layout on the right and a table
' of anchor numbers with their X shear on the left. A drawn anchor is highlighted when an entry in
' prntshearBO_x has exactly its coordinates and a V_x whose sign matches x_sh_dir. Anchors at
' (0,0) count only when zero_zero_X is True. Both the plan and the table start from the current
' YLOC, and YLOC ends below whichever of the two is lower.
Partial Public Class Output
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The plan is fitted into a 200 by 200 box at x = 275, just below the table heading line.
    ''' Anchors are numbered in row-major order from the bottom row up, and that number indexes
    ''' anchAllAnchors.
    ''' </summary>
    Public Sub prnt_shear_x_table(ByRef g As Graphics)
        Dim pMaxWidth As Single = 200
        Dim pMaxHeight As Single = 200
        Dim pX As Single = 275
        Dim pY As Single = YLOC + 25
        Dim gap As Single = 15

        Dim plOrgWidth As Single = PLX
        Dim plOrgHeight As Single = PLY

        ' The smaller of the two scales keeps the whole plan inside the box. For example, PLX =
        ' 400 and PLY = 200 give ScaleX = 0.5 and ScaleY = 1.
        Dim ScaleX As Single = pMaxWidth / plOrgWidth
        Dim ScaleY As Single = pMaxHeight / plOrgHeight

        Dim Ratio As Single
        Dim NewX As Single
        Dim NewY As Single

        If ScaleX < ScaleY Then
            'Width is the limiting factor
            'so ScaleX is smaller. Use that scale.
            Ratio = ScaleX
            NewX = pX
            ' The plan is centred on the spare axis. With the example above, the scaled height is
            ' 100, so NewY = pY + (200 - 100) / 2 = pY + 50.
            NewY = pY + (pMaxHeight - Ratio * plOrgHeight) / 2
        ElseIf ScaleX > ScaleY Then
            'Height is the limiting factor
            'so ScaleY is smaller. Use that scale.
            Ratio = ScaleY
            NewX = pX + (pMaxWidth - Ratio * plOrgWidth) / 2
            NewY = pY
        Else
            'both scales are the same
            Ratio = ScaleX
            NewX = pX
            NewY = pY
        End If

        ' Every plan dimension and the anchor spacings SX and SY get the same Ratio, so the anchor
        ' grid keeps its proportions inside the rectangle.
        Dim NewWidth As Single = plOrgWidth * Ratio
        Dim SX As Single = SharedValues.SX * Ratio
        Dim LbeL As Single = SharedValues.LbeL * Ratio
        Dim PLCLEFT As Single = SharedValues.PLCLEFT * Ratio
        Dim NewHeight As Single = plOrgHeight * Ratio
        Dim SY As Single = SharedValues.SY * Ratio
        Dim LbeB As Single = SharedValues.LbeB * Ratio
        Dim PLCBOTTOM As Single = SharedValues.PLCBOTTOM * Ratio
        ' This is the screen position of anchor row 1, column 1, offset from the plan's
        ' bottom-left corner. Screen Y grows downward, so later rows are drawn by subtracting from
        ' locy.
        Dim locx As Single = NewX + (LbeL - PLCLEFT)
        Dim locy As Single = NewY + NewHeight - (LbeB - PLCBOTTOM)

        ' The arrow cap is set before the loops, since every highlighted anchor's arrow uses this
        ' pen.
        arrowPen.EndCap = Drawing2D.LineCap.ArrowAnchor
        arrowPen.CustomEndCap = arrowcap
        g.DrawRectangle(TablePen2, NewX, NewY, NewWidth, NewHeight)

        ' Numbering starts at 1, so index 0 of anchAllAnchors is never used for a drawn anchor.
        Dim counter As Integer = 1

        If arrtype = "Grid" Then
            For i = 1 To NROW
                For j = 1 To NCOL
                    ' Subtracting gap / 2 centres the 15-unit circle on the grid point. The number
                    ' label sits 10 units right of and below the circle's corner.
                    Dim locx_a As Single = locx + (j - 1) * SX - gap / 2
                    Dim locy_a As Single = locy - (i - 1) * SY - gap / 2
                    g.FillEllipse(Brushes.LightGray, locx_a, locy_a, gap, gap)
                    g.DrawString(counter, regTBFont, Brushes.Gray, locx_a + 10, locy_a + 10)
                    ' Index 0 of prntshearBO_x is skipped. Coordinates must be exactly equal to
                    ' match. If several entries match, the anchor is redrawn once per entry.
                    For myindex As Integer = 1 To prntshearBO_x.Count - 1
                        If anchAllAnchors(counter).x = prntshearBO_x(myindex).x Then
                            If anchAllAnchors(counter).y = prntshearBO_x(myindex).y Then
                                ' An anchor at the origin is excluded unless zero_zero_X is True.
                                If anchAllAnchors(counter).x <> 0 Or anchAllAnchors(counter).y <> 0 Or (anchAllAnchors(counter).x = 0 And anchAllAnchors(counter).y = 0 And zero_zero_X = True) Then
                                    ' A V_x of exactly zero is never highlighted. Any x_sh_dir
                                    ' other than "positive" or "negative" highlights nothing.
                                    If (x_sh_dir = "positive" And prntshearBO_x(myindex).V_x > 0) Or (x_sh_dir = "negative" And prntshearBO_x(myindex).V_x < 0) Then
                                        g.FillEllipse(Brushes.Black, locx_a, locy_a, gap, gap)
                                        g.DrawString(counter, regTBFont, Brushes.Black, locx_a + 10, locy_a + 10)
                                        ' A positive arrow runs from the circle's right edge (+15)
                                        ' to +25. A negative arrow runs from its left edge
                                        ' leftward by 10. Both are at y + 7, roughly the circle's
                                        ' centre.
                                        If x_sh_dir = "positive" Then g.DrawLine(arrowPen, locx_a + 15, locy_a + 7, locx_a + 25, locy_a + 7)
                                        If x_sh_dir = "negative" Then g.DrawLine(arrowPen, locx_a, locy_a + 7, locx_a - 10, locy_a + 7)
                                    End If
                                End If
                            End If
                        End If
                    Next
                    counter = counter + 1
                Next
            Next
        ElseIf arrtype = "Perimeter" Then
            For i = 1 To NROW
                For j = 1 To NCOL
                    ' Only edge positions are drawn and numbered. In a 3 by 3 layout, the centre
                    ' anchor is skipped, so the numbers run 1 to 8 instead of 1 to 9.
                    If j = 1 Or j = NCOL Then
                        Dim locx_a As Single = locx + (j - 1) * SX - gap / 2
                        Dim locy_a As Single = locy - (i - 1) * SY - gap / 2
                        g.FillEllipse(Brushes.LightGray, locx_a, locy_a, gap, gap)
                        g.DrawString(counter, regTBFont, Brushes.Gray, locx_a + 10, locy_a + 10)
                        For myindex As Integer = 1 To prntshearBO_x.Count - 1
                            If anchAllAnchors(counter).x = prntshearBO_x(myindex).x Then
                                If anchAllAnchors(counter).y = prntshearBO_x(myindex).y Then
                                    If anchAllAnchors(counter).x <> 0 Or anchAllAnchors(counter).y <> 0 Or (anchAllAnchors(counter).x = 0 And anchAllAnchors(counter).y = 0 And zero_zero_X = True) Then
                                        If (x_sh_dir = "positive" And prntshearBO_x(myindex).V_x > 0) Or (x_sh_dir = "negative" And prntshearBO_x(myindex).V_x < 0) Then
                                            g.FillEllipse(Brushes.Black, locx_a, locy_a, gap, gap)
                                            g.DrawString(counter, regTBFont, Brushes.Black, locx_a + 10, locy_a + 10)
                                            If x_sh_dir = "positive" Then g.DrawLine(arrowPen, locx_a + 15, locy_a + 7, locx_a + 25, locy_a + 7)
                                            If x_sh_dir = "negative" Then g.DrawLine(arrowPen, locx_a, locy_a + 7, locx_a - 10, locy_a + 7)
                                        End If
                                    End If
                                End If
                            End If
                        Next
                        counter = counter + 1
                    Else
                        ' Interior columns count only on the first and last rows. Here counter
                        ' advances only inside this branch.
                        If i = 1 Or i = NROW Then
                            Dim locx_a As Single = locx + (j - 1) * SX - gap / 2
                            Dim locy_a As Single = locy - (i - 1) * SY - gap / 2
                            g.FillEllipse(Brushes.LightGray, locx_a, locy_a, gap, gap)
                            g.DrawString(counter, regTBFont, Brushes.Gray, locx_a + 10, locy_a + 10)
                            For myindex As Integer = 1 To prntshearBO_x.Count - 1
                                If anchAllAnchors(counter).x = prntshearBO_x(myindex).x Then
                                    If anchAllAnchors(counter).y = prntshearBO_x(myindex).y Then
                                        If anchAllAnchors(counter).x <> 0 Or anchAllAnchors(counter).y <> 0 Or (anchAllAnchors(counter).x = 0 And anchAllAnchors(counter).y = 0 And zero_zero_X = True) Then
                                            If (x_sh_dir = "positive" And prntshearBO_x(myindex).V_x > 0) Or (x_sh_dir = "negative" And prntshearBO_x(myindex).V_x < 0) Then
                                                g.FillEllipse(Brushes.Black, locx_a, locy_a, gap, gap)
                                                g.DrawString(counter, regTBFont, Brushes.Black, locx_a + 10, locy_a + 10)
                                                If x_sh_dir = "positive" Then g.DrawLine(arrowPen, locx_a + 15, locy_a + 7, locx_a + 25, locy_a + 7)
                                                If x_sh_dir = "negative" Then g.DrawLine(arrowPen, locx_a, locy_a + 7, locx_a - 10, locy_a + 7)
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                            counter = counter + 1
                        End If
                    End If

                Next
            Next
        End If

        ' The table is drawn at LeftMarg from the original YLOC, side by side with the plan drawn
        ' above.
        g.DrawString("Anchors carrying shear in " & x_sh_dir & " X-direction:", regFont_BL, blackBrush, LeftMarg, YLOC) : YLOC += 25
        g.DrawString("Anchor", regTBFont, blackBrush, LeftMarg + 15, YLOC) : g.DrawString("Shear x", regTBFont, blackBrush, LeftMarg + 90, YLOC)
        YLOC += 20
        g.DrawLine(TablePen2, LeftMarg + 10, YLOC, LeftMarg + 160, YLOC)
        YLOC += 5
        ' Rows follow anchor index order and use the same match rules as the drawing. One row is
        ' written per matching prntshearBO_x entry, and each row advances YLOC by 20.
        For i = 1 To anchAllAnchors.Count - 1
            For myindex As Integer = 1 To prntshearBO_x.Count - 1
                If anchAllAnchors(i).x = prntshearBO_x(myindex).x Then
                    If anchAllAnchors(i).y = prntshearBO_x(myindex).y Then
                        If anchAllAnchors(i).x <> 0 Or anchAllAnchors(i).y <> 0 Or (anchAllAnchors(i).x = 0 And anchAllAnchors(i).y = 0 And zero_zero_X = True) Then
                            If (x_sh_dir = "positive" And prntshearBO_x(myindex).V_x > 0) Or (x_sh_dir = "negative" And prntshearBO_x(myindex).V_x < 0) Then
                                ' The format gives two decimals with the sign kept. For example,
                                ' -3.1 prints as "-3.10" and 12.345 as "12.35".
                                g.DrawString(i, regTBFont, blackBrush, LeftMarg + 30, YLOC) : g.DrawString(Format(prntshearBO_x(myindex).V_x, "####0.00"), regTB2Font, blackBrush, LeftMarg + 95, YLOC) : YLOC += 20
                            End If
                        End If
                    End If
                End If
            Next
        Next
        g.DrawLine(TablePen2, LeftMarg + 10, YLOC, LeftMarg + 160, YLOC)
        ' When the table is shorter than the plan, YLOC is pushed to the plan's bottom edge so
        ' that later output does not overlap the drawing.
        If YLOC < NewY + NewHeight Then YLOC = NewY + NewHeight

    End Sub

End Class
