' Computes the masonry breakout strength in shear for an anchor group, for positive and negative
' shear along X and Y, and writes it to a detailed report and a simplified one. The routine runs
' two passes over the four directions. The first pass computes each strength from a projected area
' built from circles around the anchors and stores the demand-to-strength ratio. The second pass
' keeps one direction per axis, recomputes it, prints it and may record it as the governing shear
' mode. Corner supplies the area added back where an edge cut and a thickness cut overlap.
Imports System.Math

Module ConcShNew
    ''' <summary>
    ''' Set in the second pass to "positive" or "negative" and copied into gov_ShX_dir or
    ''' gov_ShY_dir, so the direction label outlives the call.
    ''' </summary>
    Public x_sh_dir As String
    Public y_sh_dir As String
    Public zero_zero_X, zero_zero_Y As Boolean

    ''' <summary>
    ''' Results go through the shared BvbX, BvbY, ApvX and ApvY and the gov_Sh* fields, so anchor
    ''' data, loads and geometry must already be filled in before the call.
    ''' </summary>
    Public Sub MasonryShearBreakout()
        Dim phi As Single
        Dim shear_eq As String

        ' phi is the equation coefficient, 4 for strength design or 1.25 for ASD, and is applied
        ' together with PHIm when each strength is computed.
        phi = 4
        If Design = "ASD" Then phi = 1.25

        ' Only picks the equation number cited in the report header, and it is the same for every
        ' direction below.
        If code = "MSJC 2005" Then
            shear_eq = "3-8"
        ElseIf code = "MSJC 2008" Or code = "MSJC 2011" Then
            If Design = "ASD" Then shear_eq = "2-6" Else shear_eq = "3-6"
        ElseIf code = "MSJC 2013" Or code = "MSJC 2016" Or code = "MSJC 2022" Then
            If Design = "ASD" Then shear_eq = "8-6" Else shear_eq = "9-6"
        End If

        ' Both strengths start at zero, so a direction whose strength is never computed in the
        ' first pass leaves its ratio at zero.
        BvbX = 0
        BvbY = 0
        Output.CheckLine(3)
        Output.bold(ShSecNum & ". MASONRY BREAKOUT STRENGTH IN SHEAR,")
        If Design = "ASD" Then Output.bold_regsubreg("B", "vb") Else Output.bold_regsubreg("ϕB", "vnb")
        Output.NewLine(2)
        Output.reg("Design strength: ")
        If Design = "ASD" Then Output.regsubreg("1.25A", "pv") Else Output.regsubreg("ϕ4A", "pv")
        Output.reg("√")
        Output.regsubreg_sqrt("f'", "m")
        Output.reg("     [" & code & " Equation " & shear_eq & "]")
        Output.NewLine(2)

        ' The simp_ calls write the same heading into the simplified report, which later gets only
        ' the final numbers.
        Output.simp_bold(ShSecNum & ". MASONRY BREAKOUT STRENGTH IN SHEAR,")
        If Design = "ASD" Then Output.simp_bold_regsubreg("B", "vb") Else Output.simp_bold_regsubreg("ϕB", "vnb")
        Output.simp_NewLine(2)

        Dim dir_key As String
        Dim ratio_xpos, ratio_xneg, ratio_ypos, ratio_yneg As Single
        Dim Ncoli, Nrowi As Integer
        Dim lbe1i, rxx As Single
        Dim LteX, LbeX, LteXi As Single
        Dim AtxxX, AtxX, Ax, Atsx, hbasex, tsx, At_b_x, Abxx As Single
        Dim phix, AtxLbeX, phix2, Aa2x, Ac, Ah As Single
        Dim LteY, LbeY, LteYi As Single
        Dim AtxxY, AtxY, Ay, Atsy, hbasey, tsy, At_b_y, Abxy As Single
        Dim phiy, AtyLbeY, phiy2, Aa2y, Acy, Ahy As Single
        ' Pass k = 1 computes every direction that carries shear and records ratios. Pass k = 2
        ' reports one direction per axis and recomputes it first, because the shared BvbX and ApvX
        ' hold whichever direction was computed last.
        For k = 1 To 2
            For ifpos = 1 To 4
                If ifpos = 1 Then dir_key = "xpos"
                If ifpos = 2 Then dir_key = "xneg"
                If ifpos = 3 Then dir_key = "ypos"
                If ifpos = 4 Then dir_key = "yneg"

                If k = 1 Then
                    ' In the first pass a direction with zero total shear is skipped, so its ratio
                    ' keeps its default of zero.
                    If (ifpos = 1 And Vxpos_tot = 0) Then GoTo dothenext
                    If (ifpos = 2 And Vxneg_tot = 0) Then GoTo dothenext
                    If (ifpos = 3 And Vypos_tot = 0) Then GoTo dothenext
                    If (ifpos = 4 And Vyneg_tot = 0) Then GoTo dothenext
                End If

                If k = 2 Then
                    ' With a torsion moment the direction with the larger ratio is reported, and
                    ' ties go to the positive side. Without one the sign of Pux or Puy decides.
                    ' For example, ratios 0.3 for xpos and 0.5 for xneg skip xpos and report xneg.
                    If Muz <> 0 Then
                        If (ifpos = 1 And ratio_xpos < ratio_xneg) Then GoTo dothenext
                        If (ifpos = 2 And ratio_xpos >= ratio_xneg) Then GoTo dothenext
                        If (ifpos = 3 And ratio_ypos < ratio_yneg) Then GoTo dothenext
                        If (ifpos = 4 And ratio_ypos >= ratio_yneg) Then GoTo dothenext
                    Else
                        If (ifpos = 1 And Pux < 0) Then GoTo dothenext
                        If (ifpos = 2 And Pux >= 0) Then GoTo dothenext
                        If (ifpos = 3 And Puy < 0) Then GoTo dothenext
                        If (ifpos = 4 And Puy >= 0) Then GoTo dothenext
                    End If
                End If

                ' The -1000 start values let the first matching anchor set the extreme coordinate,
                ' as long as the anchor coordinates lie above -1000.
                Dim topAnchorY As Single = -1000
                Dim rightAnchorX As Single = -1000

                If ifpos = 1 Or ifpos = 2 Then
                    Ncoli = 0
                    Nrowi = NCOL
                    If ifpos = 1 Then
                        ' Counts the anchors in the matched column whose X shear has the loaded
                        ' sign, and keeps the highest Y among them as the top anchor.
                        For i = 1 To anchAllAnchors.Count - 1
                            If anchAllAnchors(i).V_x >= 0 Then
                                If anchAllAnchors(i).x = LbeL - PLCLEFT - PLX / 2 Then
                                    Ncoli += 1
                                    If anchAllAnchors(i).y >= topAnchorY Then topAnchorY = anchAllAnchors(i).y
                                End If
                            End If
                        Next
                        ' The breakout radius is the edge distance plus one X spacing for each
                        ' further column. For example, LbeR = 8, SX = 6 and NCOL = 3 give lbe1i =
                        ' 20.
                        lbe1i = LbeR + SX * (Nrowi - 1)
                    Else
                        For i = 1 To anchAllAnchors.Count - 1
                            If anchAllAnchors(i).V_x < 0 Then
                                If anchAllAnchors(i).x = PLCRIGHT + PLX / 2 - LbeR Then
                                    Ncoli += 1
                                    If anchAllAnchors(i).y >= topAnchorY Then topAnchorY = anchAllAnchors(i).y
                                End If
                            End If
                        Next
                        lbe1i = LbeL + SX * (Nrowi - 1)
                    End If

                    ' With one anchor in the column there is no spacing, which turns off the
                    ' overlap terms that follow.
                    If Ncoli = 1 Then LteX = 0 Else LteX = SY
                    ' For example, PLY = 12, PLCTOP = 6 and topAnchorY = 4 give
                    ' LbeX = 6 + 6 - 4 = 8.
                    ' With PLCBOTTOM = 6, Ncoli = 2 and SY = 6, LteXi = 24 - 8 - 6 = 10.
                    LbeX = PLY / 2 + PLCTOP - topAnchorY
                    LteXi = PLY + PLCTOP + PLCBOTTOM - LbeX - (Ncoli - 1) * SY

                    ' Each anchor contributes a half circle of radius lbe1i. rxx is its diameter,
                    ' so adjacent circles overlap only when LteX < rxx.
                    rxx = 2 * lbe1i
                    AtxxX = PI * lbe1i ^ 2
                    AtxX = 0
                    ' AtxX is the central angle of the chord where two circles whose centres are
                    ' LteX apart meet. Ax is one segment of that lens, which is half of the
                    ' overlap between two adjacent half circles.
                    If LteX <> 0 And LteX < rxx Then AtxX = 2 * Acos(LteX / rxx)
                    Ax = 0.5 * lbe1i ^ 2 * (AtxX - Sin(AtxX))
                    ' Atsx is used only when the thickness strip is merged across anchors, to
                    ' remove the curved part of the strip between two adjacent circles.
                    If LteX <> 0 Then Atsx = 0.5 * (2 * lbe1i * LteX - AtxxX + 2 * Ax)
                    hbasex = 0
                    ' hbasex is the depth at which adjacent circles intersect. If the thickness tm
                    ' reaches it, the segments cut off by the thickness stay separate.
                    If LteX < rxx Then hbasex = System.Math.Sqrt(lbe1i ^ 2 - (LteX / 2) ^ 2) 'Abasex
                    tsx = 0
                    If tm < lbe1i Then tsx = 2 * System.Math.Acos(tm / lbe1i)
                    At_b_x = 0.5 * lbe1i ^ 2 * (tsx - Sin(tsx))
                    ' Abxx is the area lost beyond the member thickness tm. Separate segments
                    ' count once per anchor, while merged ones become a band of depth lbe1i - tm
                    ' per spacing less Atsx, plus one end segment.
                    If tm >= hbasex Then Abxx = Ncoli * At_b_x
                    If tm < hbasex Then Abxx = (lbe1i - tm) * LteX * (Ncoli - 1) - Atsx * (Ncoli - 1) + At_b_x

                    phix = 0
                    ' The quarter factor takes half of the segment cut by the top edge at LbeX.
                    ' Aa2x does the same for the bottom edge at LteXi, and a zero angle makes the
                    ' term zero when the edge is beyond the radius.
                    If LbeX < lbe1i Then phix = 2 * Acos(LbeX / lbe1i)
                    AtxLbeX = 0.25 * lbe1i ^ 2 * (phix - Sin(phix)) 'AtXLbe
                    phix2 = 0
                    If LteXi < lbe1i Then phix2 = 2 * Acos(LteXi / lbe1i)
                    Aa2x = 0.25 * lbe1i ^ 2 * (phix2 - Sin(phix2)) 'AA2x

                    Ac = 0
                    Ah = 0
                    ' Where an edge cut and the thickness cut overlap, that corner was removed
                    ' twice, so Corner adds it back once. Both distances must be below lbe1i for
                    ' Sqrt and Acos to be valid.
                    If (LbeX < lbe1i And tm < lbe1i) Then Ac = Corner(LbeX, tm, lbe1i)
                    If (LteXi < lbe1i And tm < lbe1i) Then Ah = Corner(LteXi, tm, lbe1i)


                    ' Union of the half circles, less the thickness and edge deductions, plus the
                    ' doubly removed corners.
                    ApvX = 0.5 * Ncoli * AtxxX - (Ncoli - 1) * Ax
                    ApvX = ApvX - (Abxx + AtxLbeX + Aa2x) + (Ac + Ah)
                    ' The area times √f'm is divided by 1000 so that the strength matches the kips
                    ' shown in the report.
                    BvbX = PHIm * phi * ApvX * Fm ^ 0.5 / 1000
                End If

                If ifpos = 3 Or ifpos = 4 Then
                    ' Y shear mirrors the X case with the roles swapped. The count runs along the
                    ' row and the radius grows by SY for each further row.
                    Ncoli = NROW
                    Nrowi = 0
                    If ifpos = 3 Then
                        For i = 1 To anchAllAnchors.Count - 1
                            If anchAllAnchors(i).V_y >= 0 Then
                                If anchAllAnchors(i).y = LbeB - PLCBOTTOM - PLY / 2 Then
                                    Nrowi += 1
                                    If anchAllAnchors(i).x >= rightAnchorX Then rightAnchorX = anchAllAnchors(i).x
                                End If
                            End If
                        Next
                        lbe1i = LbeT + SY * (Ncoli - 1)
                    Else
                        For i = 1 To anchAllAnchors.Count - 1
                            If anchAllAnchors(i).V_y < 0 Then
                                If anchAllAnchors(i).y = PLCTOP + PLY / 2 - LbeT Then
                                    Nrowi += 1
                                    If anchAllAnchors(i).x >= rightAnchorX Then rightAnchorX = anchAllAnchors(i).x
                                End If
                            End If
                        Next
                        lbe1i = LbeB + SY * (Ncoli - 1)
                    End If

                    If Nrowi = 1 Then LteY = 0 Else LteY = SX
                    LbeY = PLX / 2 + PLCRIGHT - rightAnchorX
                    LteYi = PLX + PLCLEFT + PLCRIGHT - LbeY - (Nrowi - 1) * SX

                    rxx = 2 * lbe1i
                    AtxxY = PI * lbe1i ^ 2
                    AtxY = 0
                    ' The Y overlap uses SX as the spacing for every case, so a single anchor per
                    ' row still gets overlap terms when SX is not zero.
                    If SX <> 0 And SX < rxx Then AtxY = 2 * Acos(SX / rxx)
                    Ay = 0.5 * lbe1i ^ 2 * (AtxY - Sin(AtxY))
                    If SX <> 0 Then Atsy = 0.5 * (2 * lbe1i * SX - AtxxY + 2 * Ay)
                    hbasey = 0
                    If SX < rxx Then hbasey = System.Math.Sqrt(lbe1i ^ 2 - (SX / 2) ^ 2) 'Abasey
                    tsy = 0
                    If tm < lbe1i Then tsy = 2 * System.Math.Acos(tm / lbe1i)
                    At_b_y = 0.5 * lbe1i ^ 2 * (tsy - Sin(tsy))
                    ' The thickness deduction for Y counts NCOL anchors rather than the Nrowi
                    ' found above.
                    If tm >= hbasey Then Abxy = NCOL * At_b_y
                    If tm < hbasey Then Abxy = (lbe1i - tm) * SX * (NCOL - 1) - Atsy * (NCOL - 1) + At_b_y

                    phiy = 0
                    ' The side edges for Y come straight from LbeR and LbeL, using the same
                    ' quarter-segment and Corner logic as the X edges.
                    If LbeR < lbe1i Then phiy = 2 * Acos(LbeR / lbe1i)
                    AtyLbeY = 0.25 * lbe1i ^ 2 * (phiy - Sin(phiy)) 'AtYLbe
                    phiy2 = 0
                    If LbeL < lbe1i Then phiy2 = 2 * Acos(LbeL / lbe1i)
                    Aa2y = 0.25 * lbe1i ^ 2 * (phiy2 - Sin(phiy2)) 'AA2y

                    Acy = 0
                    Ahy = 0
                    If (LbeR < lbe1i And tm < lbe1i) Then Acy = Corner(LbeR, tm, lbe1i)
                    If (LbeL < lbe1i And tm < lbe1i) Then Ahy = Corner(LbeL, tm, lbe1i)

                    ApvY = 0.5 * NCOL * AtxxY - (NCOL - 1) * Ay
                    ApvY = ApvY - (Abxy + AtyLbeY + Aa2y) + (Acy + Ahy)
                    BvbY = PHIm * phi * ApvY * Fm ^ 0.5 / 1000
                End If

                If k = 1 Then
                    ' A ratio is stored only when the strength is not zero, which avoids division
                    ' by zero. It then drives the choice of direction in the second pass.
                    If ifpos = 1 And BvbX <> 0 Then ratio_xpos = Abs(Vxpos_tot / BvbX)
                    If ifpos = 2 And BvbX <> 0 Then ratio_xneg = Abs(Vxneg_tot / BvbX)
                    If ifpos = 3 And BvbY <> 0 Then ratio_ypos = Abs(Vypos_tot / BvbY)
                    If ifpos = 4 And BvbY <> 0 Then ratio_yneg = Abs(Vyneg_tot / BvbY)
                End If

                If k = 2 Then

                    If ifpos = 1 Or ifpos = 2 Then
                        Output.CheckLine(2)
                        Output.reg("Shear in X-Direction")
                        ' When only Y shear is present, the X heading gets a skip note and this
                        ' direction is left. Because the second pass reaches at most one X
                        ' direction, the note appears once.
                        If ifshearx = False And ifsheary = True Then
                            Output.NewLine(1)
                            Output.reg("------------------------------------------------")
                            Output.NewLine(1)
                            Output.reg("No applied shear in X-direction; masonry breakout strength calculation for shear in X-direction is skipped.")
                            Output.NewLine(2)

                            Output.simp_reg("No applied shear in X-direction; masonry breakout strength calculation for shear in X-direction is skipped.")
                            Output.simp_NewLine(2)

                            GoTo dothenext
                        End If
                        ' The sign label comes from the loop's direction key and is shown in the
                        ' heading and stored for the governing record.
                        If dir_key = "xpos" Then x_sh_dir = "positive" Else If dir_key = "xneg" Then x_sh_dir = "negative"
                        Output.reg(" (" + x_sh_dir + " direction)")
                        Output.NewLine(1)
                        Output.reg("------------------------------------------------")
                        Output.NewLine(1)
                        If Design = "ASD" Then Output.regsubreg("B", "vb") Else Output.regsubreg("ϕB", "vnb")
                        If Design = "ASD" Then Output.reg(" = 1.25") Else Output.reg(" = " & PHIm & "x4")
                        Output.reg("x" + Format(ApvX, "############0.00") + "x√")
                        Output.reg_sqrt(Fm)
                        Output.reg(" = " + Format(BvbX, "############0.00") + " kips")
                        Output.NewLine(2)

                        Output.simp_reg("Design strength for shear in X-Direction: ")
                        Output.simp_reg("= " + Format(BvbX, "##########0.00") + " kips")
                        Output.simp_NewLine(1)

                        ' The governing mode is replaced when this strength is not larger than the
                        ' stored one, so on a tie masonry breakout takes over.
                        If Abs(BvbX) <= gov_ShX_force Then
                            gov_ShX_force = Abs(BvbX)
                            gov_ShX_mode = "Masonry Breakout"
                            gov_ShX_dir = x_sh_dir
                        End If
                    Else
                        Output.CheckLine(2)
                        Output.reg("Shear in Y-Direction")
                        If ifshearx = True And ifsheary = False Then
                            Output.NewLine(1)
                            Output.reg("------------------------------------------------")
                            Output.NewLine(1)
                            Output.reg("No applied shear in Y-direction; masonry breakout strength calculation for shear in Y-direction is skipped.")
                            Output.NewLine(2)

                            Output.simp_reg("No applied shear in Y-direction; masonry breakout strength calculation for shear in Y-direction is skipped.")
                            Output.simp_NewLine(2)
                            ' Y directions come last in both loops, so leaving the loop ends the
                            ' second pass and the routine.
                            Exit For
                        End If
                        If dir_key = "ypos" Then y_sh_dir = "positive" Else If dir_key = "yneg" Then y_sh_dir = "negative"
                        Output.reg("(" + y_sh_dir + " direction)")
                        Output.NewLine(1)
                        Output.reg("------------------------------------------------")
                        Output.NewLine(1)
                        If Design = "ASD" Then Output.regsubreg("B", "vb") Else Output.regsubreg("ϕB", "vnb")
                        If Design = "ASD" Then Output.reg(" = 1.25") Else Output.reg(" = " & PHIm & "x4")
                        Output.reg("x" + Format(ApvY, "############0.00") + "x√")
                        Output.reg_sqrt(Fm)
                        Output.reg(" = " + Format(BvbY, "############0.00") + " kips")
                        Output.NewLine(2)

                        Output.simp_reg("Design strength for shear in Y-Direction: ")
                        Output.simp_reg("= " + Format(BvbY, "##########0.00") + " kips")
                        Output.simp_NewLine(2)

                        If Abs(BvbY) <= gov_ShY_force Then
                            gov_ShY_force = Abs(BvbY)
                            gov_ShY_mode = "Masonry Breakout"
                            gov_ShY_dir = y_sh_dir
                        End If
                    End If
                End If
dothenext:
            Next
        Next
    End Sub
    ''' <summary>
    ''' Returns the area of a circle of radius r lying beyond the line at Lbe1 and beyond the
    ''' perpendicular line at Lbe2 within one quadrant, or 0 when they do not overlap inside the
    ''' circle.
    ''' </summary>
    Public Function Corner(Lbe1, Lbe2, r)
        Corner = 0
        Dim a1, y1, x1, a2, y2, x2 As Single
        ' x1 is where the line at depth Lbe2 meets the circle. For example, r = 10 and Lbe2 = 6
        ' give x1 = 8.
        y1 = Lbe1 : x1 = Sqrt(r ^ 2 - Lbe2 ^ 2)
        ' Only when x1 exceeds Lbe1 does the strip beyond Lbe2 reach past the edge line. With x1 =
        ' 8 and Lbe1 = 5 the corner spans widths 5 to 8.
        If x1 > y1 Then
            a1 = 2 * Acos(y1 / r)
            y2 = 0.5 * r ^ 2 * (a1 - Sin(a1))
            a2 = 2 * Acos(x1 / r)
            x2 = 0.5 * r ^ 2 * (a2 - Sin(a2))
            ' Half the difference of the two full segments is the area under the arc between Lbe1
            ' and x1. Taking away the rectangle (x1 - Lbe1) × Lbe2 leaves only the part beyond
            ' Lbe2.
            Corner = 0.5 * ((y2 - x2) - ((x1 - y1) * 2) * Lbe2)
        End If
    End Function
End Module
