''' <summary>
''' Finds the pryout shear strength of an anchor group by measuring, on a 0.05-unit grid, the area
''' covered by circles of radius Lb around the anchors loaded in a given direction, then multiplying
''' that area by PHIm, k0 and the square root of Fm. The single routine makes two passes over four
''' signed shear directions. The first pass fills BvpryX, BvpryY and the demand-to-strength ratios
''' w, x, y and z without printing. The second pass uses those ratios, or the signs of Pux and Puy,
''' to keep one direction per axis, repeats the area sum, and writes the result to both the detailed
''' and the simplified report.
''' </summary>
Public Module Pry
    ''' <summary>
    ''' Reads module-level inputs (Design, code, anchAllAnchors, Lb and the Lbe edge distances,
    ''' PHIm, Fm, the V*_tot totals, Muz, Pux, Puy, ifshearx, ifsheary) and writes BvpryX, BvpryY,
    ''' x_sh_dir, y_sh_dir and the gov_Sh* fields; gov_ShX_force and gov_ShY_force are compared
    ''' against, so they need a starting value before the call.
    ''' </summary>
    Sub Pryout()
        'Calculate strength of anchor bolt in shear

        Dim k0 As Single
        Dim n As String
        Dim D As String
        ' Each grid cell whose centre lies within Lb of a selected anchor adds grid*grid2 = 0.0025
        ' square units of area, so a smaller grid trades speed for accuracy.
        Dim grid As Single = 0.05
        Dim grid2 As Single = grid

        ' k0 is the strength coefficient: 2.5 for ASD and 8 for any other Design value; n is used
        ' only for the equation label printed in the report.
        If Design = "ASD" Then k0 = 2.5 Else k0 = 8
        If code = "MSJC 2008" Or code = "MSJC 2011" Then
            If Design = "ASD" Then n = "2-8" Else n = "3-8"
        ElseIf code = "MSJC 2013" Or code = "MSJC 2016" Or code = "MSJC 2022" Then
            If Design = "ASD" Then n = "8-8" Else n = "9-8"
        End If

        ' Cleared so that no strength left over from an earlier call feeds the first pass.
        BvpryX = 0
        BvpryY = 0
        ' The heading and the general equation go to the detailed report; the simp_ calls send
        ' only the heading to the simplified report.
        Output.CheckLine(3)
        Output.bold(ShSecNum & ". PRYOUT STRENGTH OF ANCHOR IN SHEAR,")
        If Design = "ASD" Then Output.bold_regsubreg("B", "vpry") Else Output.bold_regsubreg("ϕB", "vpry")
        Output.NewLine(2)
        Output.reg("Design strength: ")
        If Design = "ASD" Then
            Output.regsubreg("2B", "ab")
            Output.regsubreg("= 2.5A", "pt")
        Else
            Output.regsubreg("ϕ2B", "anb")
            Output.regsubreg("= ϕ8A", "pt")
        End If
        Output.reg("√")
        Output.regsubreg_sqrt("f'", "m")
        Output.reg("     [" & code & " Equation " & n & "]")
        Output.NewLine(2)
        Output.simp_bold(ShSecNum & ". PRYOUT STRENGTH OF ANCHOR IN SHEAR,")
        If Design = "ASD" Then Output.simp_bold_regsubreg("B", "vpry") Else Output.simp_bold_regsubreg("ϕB", "vpry")
        Output.simp_NewLine(2)

        Dim TQx As Single

        Dim TQy As Single
        Dim w As Single, x As Single, y As Single, z As Single

        Dim Xmin As Single
        Dim Xmax As Single
        Dim Ymin As Single
        Dim Ymax As Single

        Dim TQ As Integer
        Dim VD As Integer

        'Finding the overall extent of anchors for faster computation

        Xmin = anchAllAnchors(1).x - Math.Min(Lb, LbeL)
        ' The box is taken from the anchors at index 1 and at the last index, each pushed outward
        ' by the smaller of Lb and the edge distance on that side, so the grid reaches Lb beyond
        ' those anchors but no farther than a nearer edge; index 0 is not read here or in the
        ' loops below.
        Xmax = anchAllAnchors(anchAllAnchors.Count - 1).x + Math.Min(Lb, LbeR)
        Ymin = anchAllAnchors(1).y - Math.Min(Lb, LbeB)
        Ymax = anchAllAnchors(anchAllAnchors.Count - 1).y + Math.Min(Lb, LbeT)

        'If anchors are in tension or anchors have bending moment due to surface forces then calculate the shear strength along X and Y sep.
        For TQ = 1 To 2
            ' TQ = 1 only computes strengths and the ratios w, x, y, z; TQ = 2 selects and
            ' reports. VD maps to a signed direction held in D: 1 is +x, 2 is -x, 3 is +y, 4 is
            ' -y.
            For VD = 1 To 4
                If VD = 1 Then D = "xpos"
                If VD = 2 Then D = "xneg"
                If VD = 3 Then D = "ypos"
                If VD = 4 Then D = "yneg"
                If TQ = 1 Then 'Only for tension in anchors only
                    ' In the first pass a direction with zero total applied shear is skipped,
                    ' which leaves its ratio at 0.
                    If VD = 1 And Vxpos_tot = 0 Then GoTo A Else If VD = 2 And Vxneg_tot = 0 Then GoTo A Else If VD = 3 And Vypos_tot = 0 Then GoTo A Else If VD = 4 And Vyneg_tot = 0 Then GoTo A
                End If
                If TQ = 2 Then 'Only if surface forces cause moment in anchors
                    If Muz <> 0 Then 'Muz <> 0 means strength is from bending and does not depend on direction
                        ' With Muz nonzero, only the direction of each axis with the larger
                        ' first-pass ratio is kept: for example w = 0.4 and x = 0.7 skips VD 1 and
                        ' keeps VD 2, and a tie (w = x) keeps the positive direction.
                        If VD = 1 And w < x Then GoTo A Else If VD = 2 And w >= x Then GoTo A Else If VD = 3 And y < z Then GoTo A Else If VD = 4 And y >= z Then GoTo A
                    Else 'If Muz = 0 then strength is based on the direction
                        ' Otherwise the sign of Pux or Puy picks the direction, with zero counting
                        ' as positive; in both branches exactly one direction per axis gets past
                        ' this filter.
                        If VD = 1 And Pux < 0 Then GoTo A Else If VD = 2 And Pux >= 0 Then GoTo A Else If VD = 3 And Puy < 0 Then GoTo A Else If VD = 4 And Puy >= 0 Then GoTo A
                    End If
                End If

                ' The anchor counter and both area totals restart for each direction.
                Dim B As Integer = 0
                TQx = 0
                TQy = 0
                Dim XInc As Integer

                ' XInc sizes a square marker array from the longer side of the box. Example: a box
                ' 3 by 2 gives 3/0.05 + 1 = 61, so indices 0 to 61 hold the 60 by 40 cells scanned
                ' below; assigning to Integer rounds the Single result.
                XInc = (Math.Max(Xmax - Xmin, Ymax - Ymin) / grid) + 1
                Dim x_yCheck As Integer
                Dim y_yCheck As Integer
                Dim x_v As Single
                Dim y_v As Single
                ' Dim with bounds inside the loop allocates a new zeroed array on every pass
                ' through it, so cells marked for one direction never carry over to the next.
                Dim Shear_mark(XInc, XInc, 1) As Integer
                If VD = 1 Or VD = 2 Then
                    If VD = 1 Then


                        ' Each anchor with V_x >= 0 adds the cells within Lb of it. A cell already
                        ' marked by an earlier anchor is not counted again, so TQx is the area of
                        ' the union of overlapping circles, clipped to the box. Example: a lone
                        ' anchor with Lb = 2 and edges at least 2 away gives about π·2² ≈ 12.57.
                        For k As Integer = 1 To anchAllAnchors.Count - 1
                            If anchAllAnchors(k).V_x >= 0 Then
                                B = B + 1
                                x_yCheck = 1
                                y_yCheck = 1
                                ' The outer variable y_v steps along X and the inner x_v along Y;
                                ' x_yCheck counts X steps and y_yCheck counts Y steps from 1,
                                ' hence the minus 1 in the index. Ending half a cell short of Xmax
                                ' drops a cell starting at Xmax, which would lie wholly outside
                                ' the box, even when Single rounding lands the counter slightly
                                ' off.
                                For y_v = Xmin To Xmax - grid / 2 Step grid
                                    For x_v = Ymin To Ymax - grid2 / 2 Step grid2
                                        If Shear_mark(x_yCheck - 1, y_yCheck - 1, 0) <> 1 Then
                                            ' The distance is measured from the cell centre, half
                                            ' a step in from the cell's corner.
                                            If ((Math.Pow(Math.Pow((y_v + (grid / 2)) - anchAllAnchors(k).x, 2) + Math.Pow((x_v + (grid2 / 2)) - anchAllAnchors(k).y, 2), 0.5)) <= Lb) Then
                                                TQx = TQx + ((grid) * (grid2))
                                                Shear_mark(x_yCheck - 1, y_yCheck - 1, 0) = 1
                                            End If
                                        End If
                                        y_yCheck = y_yCheck + 1
                                    Next
                                    ' Resetting the Y counter and advancing the X counter keeps
                                    ' the marker indices in step with the loop positions.
                                    y_yCheck = 1
                                    x_yCheck = x_yCheck + 1
                                Next
                            End If

                        Next
                    Else


                        For k As Integer = 1 To anchAllAnchors.Count - 1
                            ' Same sum for VD = 2 but over anchors with negative V_x, so each x
                            ' direction counts only the anchors loaded that way.
                            If anchAllAnchors(k).V_x < 0 Then
                                B = B + 1
                                x_yCheck = 1
                                y_yCheck = 1
                                For y_v = Xmin To Xmax - grid / 2 Step grid 'Creating a grid of (Xmax-Xmin)/grid
                                    For x_v = Ymin To Ymax - grid2 / 2 Step grid2
                                        If Shear_mark(x_yCheck - 1, y_yCheck - 1, 0) <> 1 Then
                                            If ((Math.Pow(Math.Pow((y_v + (grid / 2)) - anchAllAnchors(k).x, 2) + Math.Pow((x_v + (grid2 / 2)) - anchAllAnchors(k).y, 2), 0.5)) <= Lb) Then
                                                TQx = TQx + ((grid) * (grid2))
                                                Shear_mark(x_yCheck - 1, y_yCheck - 1, 0) = 1
                                            End If
                                        End If
                                        y_yCheck = y_yCheck + 1
                                    Next
                                    y_yCheck = 1
                                    x_yCheck = x_yCheck + 1
                                Next
                            End If

                        Next
                    End If
                    ' Example with PHIm = 0.5, k0 = 8, TQx = 12.57 and Fm = 1500: 0.5 × 8 × 12.57
                    ' × 38.73 / 1000 ≈ 1.95, reported in kips. If no anchor qualifies, TQx stays 0
                    ' and so does the strength.
                    BvpryX = PHIm * k0 * TQx * Math.Sqrt(Fm) / 1000
                End If
                If VD = 3 Or VD = 4 Then
                    If VD = 3 Then


                        ' The y directions repeat the scan with V_y, accumulating TQy: VD 3 takes
                        ' V_y >= 0 and VD 4 takes V_y < 0.
                        For k As Integer = 1 To anchAllAnchors.Count - 1
                            If anchAllAnchors(k).V_y >= 0 Then
                                B = B + 1
                                x_yCheck = 1
                                y_yCheck = 1
                                For y_v = Xmin To Xmax - grid / 2 Step grid
                                    For x_v = Ymin To Ymax - grid2 / 2 Step grid2
                                        If Shear_mark(x_yCheck - 1, y_yCheck - 1, 0) <> 1 Then
                                            If ((Math.Pow(Math.Pow((y_v + (grid / 2)) - anchAllAnchors(k).x, 2) + Math.Pow((x_v + (grid2 / 2)) - anchAllAnchors(k).y, 2), 0.5)) <= Lb) Then
                                                TQy = TQy + ((grid) * (grid2))
                                                Shear_mark(x_yCheck - 1, y_yCheck - 1, 0) = 1
                                            End If
                                        End If
                                        y_yCheck = y_yCheck + 1
                                    Next
                                    y_yCheck = 1
                                    x_yCheck = x_yCheck + 1
                                Next
                            End If

                        Next
                    Else


                        For k As Integer = 1 To anchAllAnchors.Count - 1
                            If anchAllAnchors(k).V_y < 0 Then
                                B = B + 1
                                x_yCheck = 1
                                y_yCheck = 1
                                For y_v = Xmin To Xmax - grid / 2 Step grid
                                    For x_v = Ymin To Ymax - grid2 / 2 Step grid2
                                        If Shear_mark(x_yCheck - 1, y_yCheck - 1, 0) <> 1 Then
                                            If ((Math.Pow(Math.Pow((y_v + (grid / 2)) - anchAllAnchors(k).x, 2) + Math.Pow((x_v + (grid2 / 2)) - anchAllAnchors(k).y, 2), 0.5)) <= Lb) Then
                                                TQy = TQy + ((grid) * (grid2))
                                                Shear_mark(x_yCheck - 1, y_yCheck - 1, 0) = 1
                                            End If
                                        End If
                                        y_yCheck = y_yCheck + 1
                                    Next
                                    y_yCheck = 1
                                    x_yCheck = x_yCheck + 1
                                Next
                            End If

                        Next
                    End If
                    ' Same formula as for X, using the y-direction area TQy.
                    BvpryY = PHIm * k0 * TQy * Math.Sqrt(Fm) / 1000
                End If

                If TQ = 1 Then 'In tension
                    ' Absolute ratios of applied total to strength. A zero strength leaves the
                    ' ratio unchanged instead of dividing by zero. w, x, y and z are declared
                    ' outside both loops, so they persist into the second pass, where the Muz
                    ' branch compares them.
                    If VD = 1 And BvpryX <> 0 Then w = Math.Abs(Vxpos_tot / BvpryX) 'only if BvpryX<>0
                    If VD = 2 And BvpryX <> 0 Then x = Math.Abs(Vxneg_tot / BvpryX) 'only if BvpryX<>0
                    If VD = 3 And BvpryY <> 0 Then y = Math.Abs(Vypos_tot / BvpryY) 'only if BvpryY<>0
                    If VD = 4 And BvpryY <> 0 Then z = Math.Abs(Vyneg_tot / BvpryY) 'only if BvpryY<>0

                    'ϕBv from only tension

                End If

                If TQ = 2 Then ' applied forces due to surface forces causing moments
                    If VD = 1 Or VD = 2 Then 'shear in x-direction

                        ' Only the second pass prints, and only for the direction the filters kept
                        ' on each axis.
                        Output.CheckLine(2)
                        Output.reg("Shear in X-Direction")

                        ' When only y shear is applied, the x section prints a note instead of a
                        ' strength and jumps to the next direction.
                        If ifshearx = False And ifsheary = True Then 'shear only based on corresponding direction
                            Output.NewLine(1)
                            Output.reg("------------------------------------------------")
                            Output.NewLine(1)
                            Output.reg("No applied shear in X-direction; masonry crushing strength calculation for shear in X-direction is skipped.")
                            Output.NewLine(2)
                            Output.simp_reg("No applied shear in X-direction; masonry crushing strength calculation for shear in X-direction is skipped.")
                            Output.simp_NewLine(2)
                            GoTo A
                        End If

                        ' x_sh_dir is module-level and is also copied to gov_ShX_dir when pryout
                        ' governs.
                        If D = "xpos" Then x_sh_dir = "positive" Else If D = "xneg" Then x_sh_dir = "negative"
                        Output.reg("(" & x_sh_dir & " direction)")

                        Output.NewLine(1)
                        Output.reg("------------------------------------------------")

                        Output.NewLine(1)
                        If Design = "ASD" Then
                            Output.regsubreg("B", "vpry")
                            Output.reg(" = 2.5")
                        Else
                            Output.regsubreg("ϕB", "vpry")
                            Output.reg(" = " & PHIm & "x8")
                        End If

                        ' The detailed line substitutes area TQx and √Fm into the equation; both
                        ' reports format strengths to two decimals.
                        Output.reg("x" & Format(TQx, "############0.00") & "x" & "√")
                        Output.reg_sqrt(Fm)


                        Output.reg(" = " & Format(BvpryX, "############0.00") & " kips")

                        Output.NewLine(2)

                        Output.simp_reg("Design strength for shear in X-Direction: " & Format(BvpryX, "###########0.00") & " kips")
                        Output.simp_NewLine(1)
                        ' gov_ShX_force keeps the smallest shear strength seen; because the test
                        ' is <=, a pryout strength equal to the current governing value takes over
                        ' its mode and direction.
                        If Math.Abs(BvpryX) <= gov_ShX_force Then gov_ShX_force = Math.Abs(BvpryX) : gov_ShX_mode = "Anchor Pryout" : gov_ShX_dir = x_sh_dir
                    Else

                        Output.CheckLine(2)
                        Output.reg("Shear in Y-Direction")

                        ' Exit For leaves the VD loop, and since this is the last TQ pass the
                        ' routine ends without checking the other y direction.
                        If ifshearx = True And ifsheary = False Then 'shear only based on corresponding direction
                            Output.NewLine(1)
                            Output.reg("------------------------------------------------")
                            Output.NewLine(1)
                            Output.reg("No applied shear in Y-direction; masonry crushing strength calculation for shear in Y-direction is skipped.")
                            Output.NewLine(2)
                            Output.simp_reg("No applied shear in Y-direction; masonry crushing strength calculation for shear in Y-direction is skipped.")
                            Output.simp_NewLine(2)
                            Exit For
                        End If

                        ' y_sh_dir is module-level and is also copied to gov_ShY_dir when pryout
                        ' governs.
                        If D = "ypos" Then y_sh_dir = "positive" Else If D = "yneg" Then y_sh_dir = "negative"
                        Output.reg("(" & y_sh_dir & " direction)")

                        Output.NewLine(1)
                        Output.reg("------------------------------------------------")

                        Output.NewLine(1)
                        If Design = "ASD" Then
                            Output.regsubreg("B", "vpry")
                            Output.reg(" = 2.5")
                        Else
                            Output.regsubreg("ϕB", "vpry")
                            Output.reg(" = " & PHIm & "x8")
                        End If


                        Output.reg("x" & Format(TQy, "############0.00") & "x" & "√")
                        Output.reg_sqrt(Fm)


                        Output.reg(" = " & Format(BvpryY, "############0.00") & " kips")
                        Output.NewLine(2)

                        Output.simp_reg("Design strength for shear in Y-Direction: " & Format(BvpryY, "###########0.00") & " kips")
                        Output.simp_NewLine(2)
                        ' Same smallest-wins rule as for X, ties going to pryout.
                        If Math.Abs(BvpryY) <= gov_ShY_force Then gov_ShY_force = Math.Abs(BvpryY) : gov_ShY_mode = "Anchor Pryout" : gov_ShY_dir = y_sh_dir

                    End If
                End If
' Every skipped direction jumps here to continue with the next VD value.
A:
            Next
        Next
    End Sub
End Module
