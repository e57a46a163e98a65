''' <summary>
''' Works out the masonry crushing shear strength of an anchor group and writes it to both a
''' detailed and a condensed report. A coefficient lambda is chosen from the code edition and design
''' method and used in the single-anchor strength PHIm*lambda*(Fm*Ab)^0.25. The group strength for a
''' direction is that value divided by the share of the total shear taken by the most loaded anchor.
''' Two passes run over four shear directions: pass 1 computes strengths and MaxF ratios, and pass 2
''' picks one X and one Y direction, prints them and updates the module-level governing shear
''' values.
''' </summary>
Module Crushing
    Public Sub MasonryCrushing()

        'masonry crushing strength of anchor
        Dim eq_num_pf As Integer = 0
        ' Only the 2016 and 2022 editions set eq_num_pf to 1, and that selects the larger lambda
        ' for either design method.
        If code = "MSJC 2016" Or code = "MSJC 2022" Then eq_num_pf = 1
        ' Lambda is 1050 or 1750 here, and 350 or 580 under ASD. The printed coefficients further
        ' down repeat these literals, so any change must be made in both places.
        Dim lambda As Single = 1050
        If eq_num_pf = 1 Then lambda = 1750
        If Design = "ASD" Then
            lambda = 350
            If eq_num_pf = 1 Then lambda = 580
        End If

        ' This is only the equation label printed in brackets after the formula, chosen by edition
        ' and design method.
        Dim eq_num_mc As String
        If code = "MSJC 2005" Then
            eq_num_mc = "2-5"
        ElseIf code = "MSJC 2008" Or code = "MSJC 2011" Then
            If Design = "ASD" Then eq_num_mc = "2-7" Else eq_num_mc = "3-7"
        ElseIf code = "MSJC 2013" Or code = "MSJC 2016" Or code = "MSJC 2022" Then
            If Design = "ASD" Then eq_num_mc = "8-7" Else eq_num_mc = "9-7"
        End If

        ' Both start at zero, and pass 1 computes them for each loaded direction.
        BvcX = 0 : BvcY = 0   
        Output.CheckLine(3)
        Output.bold(ShSecNum & ". MASONRY CRUSHING STRENGTH IN SHEAR,")
        If Design = "ASD" Then Output.bold_regsubreg("nB", "vc") Else Output.bold_regsubreg("ϕnB", "vnc")
        Output.NewLine(2)
        Output.reg("Design strength of a single anchor: ")
        If Design = "ASD" Then
            If eq_num_pf = 0 Then Output.regsubreg("350(f'", "m")
            If eq_num_pf = 1 Then Output.regsubreg("580(f'", "m")
        Else
            If eq_num_pf = 0 Then Output.regsubreg("ϕ1050(f'", "m")
            If eq_num_pf = 1 Then Output.regsubreg("ϕ1750(f'", "m")
        End If
        Output.regsubreg("A", "b")
        Output.regsupreg(")", "1/4")
        Output.reg("     [" & code & " Equation " & eq_num_mc & "]")
        Output.NewLine(1)
        If Design = "ASD" Then Output.regsubreg("B", "vc") Else Output.regsubreg("ϕB", "vnc")

        If Design = "ASD" Then
            If eq_num_pf = 0 Then Output.reg("= 350")
            If eq_num_pf = 1 Then Output.reg("= 580")
        Else
            If eq_num_pf = 0 Then Output.reg("= " & PHIm & "x1050")
            If eq_num_pf = 1 Then Output.reg("= " & PHIm & "x1750")
        End If
        Output.reg("x(" & Fm & "x" & Ab)
        Output.regsupreg(")", "1/4")
        ' Worked example: Fm=1500, Ab=0.2, PHIm=0.6, lambda=1050 gives 300^0.25≈4.162, then
        ' ×1050≈4370, then ×0.6≈2622, then /1000, which prints 2.62 kips.
        Output.reg(" = " & Format(PHIm * lambda * (Fm * Ab) ^ 0.25 / 1000, "############0.00") & " kips")
        Output.NewLine(2)

        ' The simp_ calls build the condensed report, which runs alongside the detailed one.
        Output.simp_bold(ShSecNum & ". MASONRY CRUSHING STRENGTH IN SHEAR,")
        If Design = "ASD" Then Output.simp_bold_regsubreg("nB", "vc") Else Output.simp_bold_regsubreg("ϕnB", "vnc")
        Output.simp_NewLine(2)

        Dim strDir As String
        ' These are declared outside both loops, so ratios stored in pass 1 are still there for
        ' pass 2. A direction skipped in pass 1 keeps its default of 0.
        Dim MaxF_xpos, MaxF_xneg, MaxF_ypos, MaxF_yneg As Single
        ' These keep their last value from earlier iterations until they are reassigned inside the
        ' anchor scans.
        Dim LbeG, V_ratio As Single

        ' Pass x=1 only computes strengths and ratios. Pass x=2 repeats the same calculation for
        ' the chosen directions, then prints the results and updates the governing values.
        For x = 1 To 2
            For direction = 1 To 4
                If direction = 1 Then strDir = "xpos"
                If direction = 2 Then strDir = "xneg"
                If direction = 3 Then strDir = "ypos"
                If direction = 4 Then strDir = "yneg"

                If x = 1 Then
                    ' A direction with zero total shear is left out of pass 1, so its MaxF stays 0
                    ' and BvcX or BvcY is not touched for it.
                    If direction = 1 And Vxpos_tot = 0 Then Continue For
                    If direction = 2 And Vxneg_tot = 0 Then Continue For
                    If direction = 3 And Vypos_tot = 0 Then Continue For
                    If direction = 4 And Vyneg_tot = 0 Then Continue For
                End If

                If x = 2 Then
                    ' Exactly one X direction and one Y direction survive pass 2. With Muz
                    ' nonzero, the direction with the larger MaxF is kept, and ties go to
                    ' positive. For example, MaxF_xpos=0.8 and MaxF_xneg=1.1 keeps only direction
                    ' 2. Otherwise the sign of Pux or Puy decides, and zero counts as positive.
                    If Muz <> 0 Then
                        If direction = 1 And MaxF_xpos < MaxF_xneg Then Continue For
                        If direction = 2 And MaxF_xpos >= MaxF_xneg Then Continue For
                        If direction = 3 And MaxF_ypos < MaxF_yneg Then Continue For
                        If direction = 4 And MaxF_ypos >= MaxF_yneg Then Continue For
                    Else
                        If direction = 1 And Pux < 0 Then Continue For
                        If direction = 2 And Pux >= 0 Then Continue For
                        If direction = 3 And Puy < 0 Then Continue For
                        If direction = 4 And Puy >= 0 Then Continue For
                    End If
                End If

                ' If no anchor passes the sign test, the report still names anchor 1 and maxV
                ' stays 0.
                Dim governing_anchor As Integer = 1
                Dim num As Integer = 0
                Dim maxV As Single = 0

                If direction = 1 Or direction = 2 Then
                    If direction = 1 Then
                        ' Anchors are scanned from index 1 to Count-1. Because the test is >=, a
                        ' tie in V_x goes to the later anchor.
                        For i = 1 To anchAllAnchors.Count - 1
                            If anchAllAnchors(i).V_x >= 0 Then
                                num = num + 1
                                If anchAllAnchors(i).V_x >= maxV Then
                                    maxV = anchAllAnchors(i).V_x
                                    governing_anchor = i
                                End If
                                ' LbeG takes the edge distance on the side the shear pushes
                                ' toward. It is used only by the 2005 reduction below.
                                LbeG = LbeR
                            End If
                        Next
                        ' V_ratio is the most loaded anchor's share of the total. For example, 1.5
                        ' kips out of 6 kips gives 0.25, so the group strength is four times the
                        ' single-anchor strength.
                        V_ratio = maxV / Vxpos_tot
                    Else
                        For i = 1 To anchAllAnchors.Count - 1
                            ' For negative shear, maxV starts at 0 and moves toward the most
                            ' negative V_x. The printout therefore shows Math.Abs(maxV).
                            If anchAllAnchors(i).V_x < 0 Then
                                num = num + 1
                                If anchAllAnchors(i).V_x <= maxV Then
                                    maxV = anchAllAnchors(i).V_x
                                    governing_anchor = i
                                End If
                                LbeG = LbeL
                            End If
                        Next
                        V_ratio = maxV / Vxneg_tot
                    End If

                    ' Under MSJC 2005 with LbeG below 12*D, the strength is scaled linearly by
                    ' LbeG/(12*D) and drops to 0 at 1 in. or less. For example, D=0.5 gives
                    ' 12*D=6, and LbeG=3 halves the strength.
                    If code = "MSJC 2005" And LbeG < 12 * D Then
                        If LbeG <= 1 Then BvcX = 0 Else BvcX = LbeG / (12 * D) * (PHIm * lambda * (Fm * Ab) ^ 0.25) / V_ratio / 1000
                    Else
                        ' In every other case the group strength is the single-anchor strength
                        ' divided by V_ratio, in kips.
                        BvcX = PHIm * lambda * (Fm * Ab) ^ 0.25 / V_ratio / 1000
                    End If
                End If

                ' This mirrors the X branch using V_y, with LbeT for positive and LbeB for
                ' negative shear.
                If direction = 3 Or direction = 4 Then
                    If direction = 3 Then
                        For i = 1 To anchAllAnchors.Count - 1
                            If anchAllAnchors(i).V_y >= 0 Then
                                num = num + 1
                                If anchAllAnchors(i).V_y >= maxV Then
                                    maxV = anchAllAnchors(i).V_y
                                    governing_anchor = i
                                End If
                                LbeG = LbeT
                            End If
                        Next
                        V_ratio = maxV / Vypos_tot
                    Else
                        For i = 1 To anchAllAnchors.Count - 1
                            If anchAllAnchors(i).V_y < 0 Then
                                num = num + 1
                                If anchAllAnchors(i).V_y <= maxV Then
                                    maxV = anchAllAnchors(i).V_y
                                    governing_anchor = i
                                End If
                                LbeG = LbeB
                            End If
                        Next
                        V_ratio = maxV / Vyneg_tot
                    End If

                    If code = "MSJC 2005" And LbeG < 12 * D Then
                        If LbeG <= 1 Then BvcY = 0 Else BvcY = LbeG / (12 * D) * (PHIm * lambda * (Fm * Ab) ^ 0.25) / V_ratio / 1000
                    Else
                        BvcY = PHIm * lambda * (Fm * Ab) ^ 0.25 / V_ratio / 1000
                    End If
                End If

                ' Ratio of total shear to group strength, used by pass 2. A zero strength gives an
                ' infinite ratio, so that direction wins the torsion comparison.
                If x = 1 Then
                    'max force
                    If direction = 1 Then MaxF_xpos = Math.Abs(Vxpos_tot / BvcX)
                    If direction = 2 Then MaxF_xneg = Math.Abs(Vxneg_tot / BvcX)
                    If direction = 3 Then MaxF_ypos = Math.Abs(Vypos_tot / BvcY)
                    If direction = 4 Then MaxF_yneg = Math.Abs(Vyneg_tot / BvcY)
                End If

                ' Only pass 2 writes output. The ifshearx and ifsheary flags are checked only
                ' here, so pass 1 still computes strengths for both axes.
                If x = 2 Then
                    If direction = 1 Or direction = 2 Then
                        'check line
                        Output.CheckLine(2)

                        'print label
                        Output.reg("Shear in X-Direction")

                        'no applied force
                        If ifshearx = False And ifsheary = True Then
                            ' When only Y shear is applied, the X section prints a skip message.
                            ' Continue For then moves on to the next direction without updating
                            ' the governing values.
                            Output.NewLine(1)
                            Output.reg("------------------------------------------------")
                            Output.NewLine(1)
                            Output.reg("No applied shear in X-direction; masonry crushing strength calculation for shear in X-direction is skipped.")

                            'condensed version
                            Output.NewLine(2)
                            Output.simp_reg("No applied shear in X-direction; masonry crushing strength calculation for shear in X-direction is skipped.")
                            Output.simp_NewLine(2)
                            Continue For
                        End If

                        'print case
                        If strDir = "xpos" Then x_sh_dir = "positive" Else If strDir = "xneg" Then x_sh_dir = "negative"
                        Output.reg("(" & x_sh_dir & " direction)")
                        Output.NewLine(1)
                        Output.reg("------------------------------------------------")
                        Output.NewLine(1)

                        Output.reg("Based on the most heavily loaded anchor:")
                        Output.NewLine(1)
                        ' The percentage is V_ratio*100. With the earlier example (1.5 of 6 kips)
                        ' it prints 25.00%.
                        Output.reg("Anchor No. " & governing_anchor & " carries " & Format(Math.Abs(maxV), "##########0.00") & " kips which is equal to " & Format(V_ratio * 100, "##0.00") & "% of the total shear load.")
                        Output.NewLine(1)
                        ' This line recomputes the unreduced group strength. When the 2005 edge
                        ' reduction applies, the reduced BvcX appears only in the note below and
                        ' in the condensed line.
                        Output.reg("Design strength of the whole group = " & Format(PHIm * lambda * (Fm * Ab) ^ 0.25 / 1000, "##########0.00") & "/" & Format(V_ratio, "##0.00") & " = " & Format(PHIm * lambda * (Fm * Ab) ^ 0.25 / V_ratio / 1000, "###########0.00") & " kips")

                        ' This uses the same test as the calculation, so the reduction note
                        ' appears exactly when BvcX was reduced.
                        If code = "MSJC 2005" And LbeG < 12 * D Then
                            Output.NewLine(1)
                            If LbeG <= 1 Then
                                Output.reg("Because the edge distance towards the governing direction (" & LbeG & " in.) is less than or equal to 1.0 in., strength in masonry crushing is reduced to zero.")
                            Else
                                Output.reg("Because the edge distance towards the governing direction (" & LbeG & " in.) is less than ")
                                Output.regsubreg("12d", "b")
                                Output.reg(", strength in masonry crushing is reduced to " & Format(BvcX, "############0.00") & " kips.")
                            End If
                        End If

                        'condensed version
                        Output.NewLine(2)
                        Output.simp_reg("Design strength for shear in X-Direction: ")
                        Output.simp_NewLine(1)
                        Output.simp_reg("Based on the shear in the most heavily loaded anchor, design strength of the whole group = " & Format(BvcX, "###########0.00") & " kips")
                        Output.simp_NewLine(1)

                        'govern?
                        If Math.Abs(BvcX) <= gov_ShX_force Then
                            gov_ShX_force = Math.Abs(BvcX)
                            gov_ShX_mode = "Masonry Crushing"
                            gov_ShX_dir = x_sh_dir
                        End If
                    End If

                    If direction = 3 Or direction = 4 Then
                        'check line
                        Output.CheckLine(2)

                        'print label
                        Output.reg("Shear in Y-Direction")

                        'no applied force
                        If ifshearx = True And ifsheary = False Then
                            ' When only X shear is applied, the Y section prints a skip message
                            ' and leaves the governing Y values unchanged.
                            Output.NewLine(1)
                            Output.reg("------------------------------------------------")
                            Output.NewLine(1)
                            Output.reg("No applied shear in Y-direction; masonry crushing strength calculation for shear in Y-direction is skipped.")

                            'condensed version
                            Output.NewLine(2)
                            Output.simp_reg("No applied shear in Y-direction; masonry crushing strength calculation for shear in Y-direction is skipped.")
                            Output.simp_NewLine(2)
                            ' Exit For leaves the direction loop. Y is handled last, so this ends
                            ' pass 2 the same way Continue For would.
                            Exit For
                        End If

                        'print case
                        If strDir = "ypos" Then y_sh_dir = "positive" Else If strDir = "yneg" Then y_sh_dir = "negative"
                        Output.reg("(" & y_sh_dir & " direction)")
                        Output.NewLine(1)
                        Output.reg("------------------------------------------------")
                        Output.NewLine(1)

                        Output.reg("Based on the most heavily loaded anchor:")
                        Output.NewLine(1)
                        Output.reg("Anchor No. " & governing_anchor & " carries " & Format(Math.Abs(maxV), "##########0.00") & " kips which is equal to " & Format(V_ratio * 100, "##0.00") & "% of the total shear load.")
                        Output.NewLine(1)
                        ' As with X, the unreduced value is recomputed here, and any 2005 edge
                        ' reduction is shown only in BvcY below.
                        Output.reg("Design strength of the whole group = " & Format(PHIm * lambda * (Fm * Ab) ^ 0.25 / 1000, "##########0.00") & "/" & Format(V_ratio, "##0.00") & " = " & Format(PHIm * lambda * (Fm * Ab) ^ 0.25 / V_ratio / 1000, "###########0.00") & " kips")

                        If code = "MSJC 2005" And LbeG < 12 * D Then
                            Output.NewLine(1)
                            If LbeG <= 1 Then
                                Output.reg("Because the edge distance towards the governing direction (" & LbeG & " in.) is less than or equal to 1.0 in., strength in masonry crushing is reduced to zero.")
                            Else
                                Output.reg("Because the edge distance towards the governing direction (" & LbeG & " in.) is less than ")
                                Output.regsubreg("12d", "b")
                                Output.reg(", strength in masonry crushing is reduced to " & Format(BvcY, "############0.00") & " kips.")
                            End If
                        End If

                        'condensed version
                        Output.NewLine(2)
                        Output.simp_reg("Design strength for shear in Y-Direction: ")
                        Output.simp_NewLine(1)
                        ' The condensed report gives only BvcY, which already includes any 2005
                        ' edge reduction.
                        Output.simp_reg("Based on the shear in the most heavily loaded anchor, design strength of the whole group = " & Format(BvcY, "###########0.00") & " kips")
                        Output.simp_NewLine(2)

                        'govern?
                        If Math.Abs(BvcY) <= gov_ShY_force Then
                            gov_ShY_force = Math.Abs(BvcY)
                            gov_ShY_mode = "Masonry Crushing"
                            gov_ShY_dir = y_sh_dir
                        End If
                    End If
                End If
            Next
        Next

    End Sub
End Module
