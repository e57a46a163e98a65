''' <summary>
''' Computes the steel strength in shear of an anchor group for the selected design method and code
''' edition, writes the derivation to both the detailed report and the simplified (simp_) report,
''' and records it as governing when it is no greater than the stored strength. A single-anchor
''' strength is built from PHIsv, a factor that depends on the code edition, Ab and Fy. It is then
''' divided by the fraction of the directional total carried by the most heavily loaded anchor. Two
''' passes run over the four directions. The first finds the demand-to-strength ratio of each loaded
''' direction. The second reports one direction per axis, chosen by those ratios when Muz is nonzero
''' and otherwise by the sign of Pux or Puy, and results land in the shared BvsX, BvsY and gov_Sh*
''' variables.
''' </summary>
Module SteelSh
    Public Sub SteelShear()
        ' Factor applied to Ab times Fy: 0.6 for strength design, replaced per edition under ASD;
        ' an ASD code not listed below keeps 0.6.
        Dim PHIV As Single = 0.6
        If Design = "ASD" Then
            If code = "MSJC 2005" Then PHIV = 0.12
            If code = "MSJC 2008" Or code = "MSJC 2011" Or code = "MSJC 2013" Or code = "MSJC 2016" Then PHIV = 0.36
            If code = "MSJC 2022" Then PHIV = 0.25
        End If

        ' Equation number cited in the report; it depends on both edition and method, and a code
        ' not matched below leaves it unassigned.
        Dim Equation As String
        If code = "MSJC 2005" Then
            If Design = "ASD" Then Equation = "2-6" Else Equation = "3-9"
        ElseIf code = "MSJC 2008" Or code = "MSJC 2011" Then
            If Design = "ASD" Then Equation = "2-9" Else Equation = "3-9"
        ElseIf code = "MSJC 2013" Or code = "MSJC 2016" Then
            If Design = "ASD" Then Equation = "8-9" Else Equation = "9-9"
        ElseIf code = "MSJC 2022" Then
            If Design = "ASD" Then Equation = "8-7" Else Equation = "9-7"
        End If
        Dim dir As String
        'initialize anchor shear strengths
        BvsX = 0 : BvsY = 0

        Output.CheckLine(3)
        Output.bold(ShSecNum & ". " & "STEEL STRENGTH OF ANCHOR IN SHEAR,")
        If Design = "ASD" Then Output.bold_regsubreg("nB", "vs") Else Output.bold_regsubreg("ϕnB", "vs")
        Output.NewLine(2)
        Output.simp_bold(ShSecNum & ". " & "STEEL STRENGTH OF ANCHOR IN SHEAR,")
        If Design = "ASD" Then Output.simp_bold_regsubreg("nB", "vs") Else Output.simp_bold_regsubreg("ϕnB", "vns")
        Output.simp_NewLine(2)

        ' Formula line: the coefficient follows method and edition, and MSJC 2022 prints f_u where
        ' the earlier editions print f_y.
        Output.reg("Design strength of a single anchor: ")
        If Design = "ASD" Then
            If code = "MSJC 2005" Then Output.regsubreg("0.12A", "b")
            If code = "MSJC 2008" Or code = "MSJC 2011" Or code = "MSJC 2013" Or code = "MSJC 2016" Then Output.regsubreg("0.36A", "b")
            If code = "MSJC 2022" Then Output.regsubreg("0.25A", "b")
        Else : Output.regsubreg("ϕ0.6A", "b")
        End If
        If code <> "MSJC 2022" Then Output.regsubreg("f", "y")
        If code = "MSJC 2022" Then Output.regsubreg("f", "u")
        Output.reg("     [" & code & " Equation " & Equation & "]")

        Output.NewLine(1)
        If Design = "ASD" Then Output.regsubreg("B", "vs") Else Output.regsubreg("ϕB", "vns")
        If Design = "ASD" Then
            If code = "MSJC 2005" Then Output.reg(" = 0.12")
            If code = "MSJC 2008" Or code = "MSJC 2011" Or code = "MSJC 2013" Or code = "MSJC 2016" Then Output.reg(" = 0.36")
            If code = "MSJC 2022" Then Output.reg(" = 0.25")
        Else
            ' Strength design shows PHIsv times 0.6, while the ASD branches above print only their
            ' allowable coefficient.
            Output.reg(" = " & PHIsv & "x0.6")
        End If
        ' Single-anchor value uses the same product as BvsX and BvsY below, divided by 1000 so it
        ' prints in kips; e.g. PHIsv 0.9, PHIV 0.6, Ab 0.2, Fy 60000 gives 6.48 kips.
        Output.reg("x" & Ab & "x" & Fy & " = " & Format(PHIsv * PHIV * Ab * Fy / 1000, "############0.00") & " kips")

        Output.NewLine(2)

        ' Ratios are filled on pass 1 and read on pass 2; a direction skipped on pass 1 keeps its
        ' ratio at zero.
        Dim dirNo As Integer, ratioXpos, ratioXneg, ratioYpos, ratioYneg, share As Single, pass As Integer
        ' Pass 1 only computes strengths and ratios; pass 2 recomputes the chosen directions and
        ' writes them to the report.
        For pass = 1 To 2
            For dirNo = 1 To 4
                If dirNo = 1 Then dir = "xpos"
                If dirNo = 2 Then dir = "xneg"
                If dirNo = 3 Then dir = "ypos"
                If dirNo = 4 Then dir = "yneg"

                'Continue if there is no shear in the direction of interest
                If pass = 1 Then
                    ' A direction with zero total shear gets no strength or ratio on pass 1.
                    If dirNo = 1 And Vxpos_tot = 0 Then Continue For
                    If dirNo = 2 And Vxneg_tot = 0 Then Continue For
                    If dirNo = 3 And Vypos_tot = 0 Then Continue For
                    If dirNo = 4 And Vyneg_tot = 0 Then Continue For
                End If
                If pass = 2 Then
                    ' With Muz nonzero, each axis reports the direction with the larger ratio,
                    ' positive on a tie; e.g. ratioXpos 0.4 and ratioXneg 0.7 keeps only xneg.
                    If Muz <> 0 Then
                        If dirNo = 1 And ratioXpos < ratioXneg Then Continue For
                        If dirNo = 2 And ratioXpos >= ratioXneg Then Continue For
                        If dirNo = 3 And ratioYpos < ratioYneg Then Continue For
                        If dirNo = 4 And ratioYpos >= ratioYneg Then Continue For
                    ElseIf dirNo = 1 And Pux < 0 Then
                        Continue For
                    ElseIf dirNo = 2 And Pux >= 0 Then
                        Continue For
                    ElseIf dirNo = 3 And Puy < 0 Then
                        Continue For
                    ElseIf dirNo = 4 And Puy >= 0 Then
                        Continue For
                    End If
                End If

                ' Index stays 1 when no anchor qualifies; the scans start at position 1, so entry
                ' 0 of anchAllAnchors is never examined.
                Dim Index As Integer = 1
                Dim g As Integer = 0
                Dim sumVn As Single = 0.0
                If dirNo = 1 Or dirNo = 2 Then
                    If dirNo = 1 Then
                        For x As Integer = 1 To anchAllAnchors.Count - 1
                            If anchAllAnchors(x).V_x >= 0 Then
                                g = g + 1
                                ' The >= test lets a later anchor with an equal force replace an
                                ' earlier one, so ties report the higher-numbered anchor; an
                                ' anchor with V_x exactly 0 belongs to the positive scan.
                                If anchAllAnchors(x).V_x >= sumVn Then
                                    sumVn = anchAllAnchors(x).V_x
                                    Index = x
                                End If
                            End If
                        Next x
                        ' share is the share of the total carried by the governing anchor. For
                        ' example, 4 kips out of 10 gives 0.4, and a single-anchor strength of 8
                        ' kips becomes a group strength of 8/0.4 = 20 kips.
                        share = sumVn / Vxpos_tot
                    Else
                        For x As Integer = 1 To anchAllAnchors.Count - 1
                            If anchAllAnchors(x).V_x < 0 Then
                                g = g + 1
                                ' For the negative direction the most negative V_x wins, again
                                ' favouring the later anchor on ties.
                                If anchAllAnchors(x).V_x <= sumVn Then
                                    sumVn = anchAllAnchors(x).V_x
                                    Index = x
                                End If
                            End If
                        Next x
                        ' When Vxneg_tot is negative both values share a sign and share is
                        ' positive, e.g. -3 of -12 gives 0.25.
                        share = sumVn / Vxneg_tot
                    End If
                    ' Group strength is the single-anchor strength divided by share; BvsX holds
                    ' the result of whichever X direction ran last.
                    BvsX = PHIsv * PHIV * Ab * Fy / 1000 / share
                End If
                ' The Y directions mirror the X logic, using V_y and the Y totals.
                If dirNo = 3 Or dirNo = 4 Then
                    If dirNo = 3 Then
                        For x As Integer = 1 To anchAllAnchors.Count - 1
                            If anchAllAnchors(x).V_y >= 0 Then
                                g = g + 1
                                If anchAllAnchors(x).V_y >= sumVn Then
                                    sumVn = anchAllAnchors(x).V_y
                                    Index = x
                                End If
                            End If
                        Next x
                        share = sumVn / Vypos_tot
                    Else
                        For x As Integer = 1 To anchAllAnchors.Count - 1
                            If anchAllAnchors(x).V_y < 0 Then
                                g = g + 1
                                If anchAllAnchors(x).V_y <= sumVn Then
                                    sumVn = anchAllAnchors(x).V_y
                                    Index = x
                                End If
                            End If
                        Next x
                        share = sumVn / Vyneg_tot
                    End If
                    BvsY = PHIsv * PHIV * Ab * Fy / 1000 / share
                End If

                If pass = 1 Then
                    ' Demand-to-strength ratio is taken as an absolute value so negative totals
                    ' compare by magnitude; the zero guard leaves the ratio at 0.
                    If dirNo = 1 And BvsX <> 0 Then ratioXpos = Math.Abs(Vxpos_tot / BvsX)
                    If dirNo = 2 And BvsX <> 0 Then ratioXneg = Math.Abs(Vxneg_tot / BvsX)
                    If dirNo = 3 And BvsY <> 0 Then ratioYpos = Math.Abs(Vypos_tot / BvsY)
                    If dirNo = 4 And BvsY <> 0 Then ratioYneg = Math.Abs(Vyneg_tot / BvsY)
                End If
                If pass = 2 Then
                    If dirNo = 1 Or dirNo = 2 Then
                        Output.CheckLine(2) : Output.reg("Shear in X-Direction")
                        ' When only Y shear exists, the X section prints a notice and moves to the
                        ' next direction without reporting a strength or touching the governing
                        ' values.
                        If ifshearx = False And ifsheary = True Then
                            Output.NewLine(1) : Output.reg("------------------------------------------------")
                            Output.NewLine(1) : Output.reg("No applied shear in X-direction; masonry crushing strength calculation for shear in X-direction is skipped.")
                            Output.NewLine(2) : Output.simp_reg("No applied shear in X-direction; masonry crushing strength calculation for shear in X-direction is skipped.")
                            Output.simp_NewLine(2) : Continue For
                        End If
                        If dir = "xpos" Then
                            x_sh_dir = "positive"
                        ElseIf dir = "xneg" Then
                            x_sh_dir = "negative"
                        End If
                        Output.reg("(" & x_sh_dir & " direction)")
                        Output.NewLine(1) : Output.reg("------------------------------------------------")
                        Output.NewLine(1) : Output.reg("Based on the most heavily loaded anchor:")
                        ' Force and percentage refer to the governing anchor found in this pass,
                        ' with the force shown by magnitude.
                        Output.NewLine(1) : Output.reg("Anchor No. " & Index & " carries " & Format(Math.Abs(sumVn), "##########0.00") & " kips which is equal to " & Format(share * 100, "##0.00") & "% of the total shear load.")
                        ' BvsX times share recovers the single-anchor strength, so the division
                        ' shown matches the printed group value.
                        Output.NewLine(1) : Output.reg("Design strength of the whole group = " & Format(BvsX * share, "##########0.00") & "/" & Format(share, "##0.00") & " = " & Format(BvsX, "###########0.00") & " kips")
                        Output.NewLine(2) : Output.simp_reg("Design strength for shear in X-Direction: ")
                        Output.simp_NewLine(1) : Output.simp_reg("Based on the shear in the most heavily loaded anchor, design strength of the whole group = " & Format(BvsX, "###########0.00") & " kips")
                        Output.simp_NewLine(1)
                        ' Steel strength becomes the governing X mode when its magnitude is no
                        ' greater than the stored force, so a tie also replaces the stored mode.
                        If Math.Abs(BvsX) <= gov_ShX_force Then gov_ShX_force = Math.Abs(BvsX) : gov_ShX_mode = "Steel Strength" : gov_ShX_dir = x_sh_dir
                    Else
                        Output.CheckLine(2) : Output.reg("Shear in Y-Direction")
                        If ifshearx = True And ifsheary = False Then
                            Output.NewLine(1) : Output.reg("------------------------------------------------")
                            Output.NewLine(1) : Output.reg("No applied shear in Y-direction; masonry crushing strength calculation for shear in Y-direction is skipped.")
                            Output.NewLine(2) : Output.simp_reg("No applied shear in Y-direction; masonry crushing strength calculation for shear in Y-direction is skipped.")
                            ' Exit For leaves the direction loop for this pass; the Y directions
                            ' are the last two, so only the remaining Y direction is skipped.
                            Output.simp_NewLine(2) : Exit For
                        End If

                        If dir = "ypos" Then
                            y_sh_dir = "positive"
                        ElseIf dir = "yneg" Then
                            y_sh_dir = "negative"
                        End If

                        Output.reg("(" & y_sh_dir & " direction)")
                        Output.NewLine(1) : Output.reg("------------------------------------------------")
                        Output.NewLine(1) : Output.reg("Based on the most heavily loaded anchor:")
                        Output.NewLine(1) : Output.reg("Anchor No. " & Index & " carries " & Format(Math.Abs(sumVn), "##########0.00") & " kips which is equal to " & Format(share * 100, "##0.00") & "% of the total shear load.")
                        Output.NewLine(1) : Output.reg("Design strength of the whole group = " & Format(BvsY * share, "##########0.00") & "/" & Format(share, "##0.00") & " = " & Format(BvsY, "###########0.00") & " kips")
                        Output.NewLine(2) : Output.simp_reg("Design strength for shear in Y-Direction: ")
                        Output.simp_NewLine(1) : Output.simp_reg("Based on the shear in the most heavily loaded anchor, design strength of the whole group = " & Format(BvsY, "###########0.00") & " kips")
                        Output.simp_NewLine(2)
                        ' Same governing update as for X, applied to the Y force, mode and
                        ' direction.
                        If Math.Abs(BvsY) <= gov_ShY_force Then gov_ShY_force = Math.Abs(BvsY) : gov_ShY_mode = "Steel Strength" : gov_ShY_dir = y_sh_dir
                    End If
                End If
            Next dirNo
        Next pass
    End Sub
End Module
