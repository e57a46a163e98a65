' Writes the closing summary of an anchor design check: the governing design strengths for tension
' and for shear in X and Y, then the combined interaction ratio with a pass or fail verdict. Each
' piece of text goes out twice, once through the plain Output calls and once through their simp_
' counterparts, so both outputs carry the same summary. Check_Strength decides which load
' directions are active from the governing mode strings and passes a case number to interaction.
' Those mode strings, the governing forces, the demand totals, code and Design must already be set
' before it runs.
Imports System.Math

Public Module Strength
    ''' <summary>
    ''' The heading says ANCHOR when N is 1 and ANCHOR GROUP otherwise. A direction whose governing
    ''' mode is "None" is left out of both the strength list and the interaction.
    ''' </summary>
    Public Sub Check_Strength()
        Call Output.CheckLine(3)
        Call Output.bold("SUMMARY OF DESIGN STRENGTH CALCULATIONS OF THE")
        If N = 1 Then
            Call Output.bold("ANCHOR:")
        Else
            Call Output.bold("ANCHOR GROUP:")
        End If
        Call Output.NewLine(2)
        Call Output.simp_bold("SUMMARY OF DESIGN STRENGTH CALCULATIONS OF THE")
        If N = 1 Then
            Call Output.simp_bold("ANCHOR:")
        Else
            Call Output.simp_bold("ANCHOR GROUP:")
        End If
        Call Output.simp_NewLine(2)
        ' Only directions that have a governing mode get a strength line, printed with two
        ' decimals in kips.
        If gov_Ten_mode <> "None" Then
            Call Output.reg("Tension: " & Format(gov_Ten_force, "##0.00") & " kips")
            Call Output.NewLine(1)
            Call Output.simp_reg("Tension: " & Format(gov_Ten_force, "##0.00") & " kips")
            Call Output.simp_NewLine(1)
        End If
        If gov_ShX_mode <> "None" Then
            Call Output.reg("Shear in X-direction: " & Format(gov_ShX_force, "##0.00") & " kips")
            Call Output.NewLine(1)
            Call Output.simp_reg("Shear in X-direction: " & Format(gov_ShX_force, "##0.00") & " kips")
            Call Output.simp_NewLine(1)
        End If
        If gov_ShY_mode <> "None" Then
            Call Output.reg("Shear in Y-direction: " & Format(gov_ShY_force, "##0.00") & " kips")
            Call Output.NewLine(1)
            Call Output.simp_reg("Shear in Y-direction: " & Format(gov_ShY_force, "##0.00") & " kips")
            Call Output.simp_NewLine(1)
        End If
        Call Output.NewLine(1)
        Call Output.simp_NewLine(1)

        ' Interaction needs at least two active directions. Case 1 is all three, 2 is tension with
        ' X shear, 3 is tension with Y shear, and 4 is both shears; with one or no active
        ' direction nothing is printed.
        If gov_Ten_mode <> "None" And gov_ShX_mode <> "None" And gov_ShY_mode <> "None" Then
            Call interaction(1)
        ElseIf gov_Ten_mode <> "None" And gov_ShX_mode <> "None" And gov_ShY_mode = "None" Then
            Call interaction(2)
        ElseIf gov_Ten_mode <> "None" And gov_ShX_mode = "None" And gov_ShY_mode <> "None" Then
            Call interaction(3)
        ElseIf gov_Ten_mode = "None" And gov_ShX_mode <> "None" And gov_ShY_mode <> "None" Then
            Call interaction(4)
        End If

    End Sub
    ''' <summary>
    ''' Prints three lines: the symbolic sum of demand-over-strength ratios, the same sum with
    ''' numbers, and the total checked against 1.0. kk says which term is dropped: 2 drops Y shear,
    ''' 3 drops X shear, 4 drops tension, and 1 drops none.
    ''' </summary>
    Public Sub interaction(kk As Integer)
        Dim Eq_no As String

        ' f is the exponent applied to every ratio. It stays 1 except under MSJC 2016 and 2022,
        ' where each term is raised to 5/3 and the printed terms gain parentheses and a 5/3
        ' superscript.
        Dim f As Single = 1

        If code = "MSJC 2016" Or code = "MSJC 2022" Then
            f = 5 / 3
        End If
        ' The cited equation number depends on the code edition and on whether Design is ASD or
        ' the strength method. An edition not listed here leaves Eq_no unset.
        If code = "MSJC 2005" Then
            If Design = "ASD" Then
                Eq_no = "2-7"
            Else
                Eq_no = "3-11"
            End If
        ElseIf code = "MSJC 2008" Or code = "MSJC 2011" Then
            If Design = "ASD" Then
                Eq_no = "2-10"
            Else
                Eq_no = "3-10"
            End If
        ElseIf code = "MSJC 2013" Or code = "MSJC 2016" Or code = "MSJC 2022" Then
            If Design = "ASD" Then
                Eq_no = "8-10"
            Else
                Eq_no = "9-10"
            End If
        End If
        ' Terms for dropped directions stay 0, so the later sum only counts the active ones.
        Dim X_t As Single = 0
        Dim x_shx As Single = 0
        Dim x_shy As Single = 0
        '-----------
        Call Output.reg("Interaction:")
        Call Output.NewLine(1)
        Call Output.shift_x(150)
        Call Output.simp_reg("Interaction:")
        Call Output.simp_NewLine(1)
        Call Output.simp_shift_x(150)

        Call Output.CheckLine(3)
        ' The plus after the tension term is written unconditionally, because every case that
        ' keeps tension also keeps at least one shear term.
        If kk <> 4 Then
            If f <> 1 Then Call Output.reg("(")
            If f <> 1 Then Call Output.simp_reg("(")
            ' ASD shows demand over allowable strength, b_a/B_a. Otherwise the formula shows
            ' factored demand over ϕ times nominal strength, b_af/ϕB_an.
            If Design = "ASD" Then
                Call Output.regsubreg("b", "a")
                Call Output.regsubreg("/B", "a")
                Call Output.simp_regsubreg("b", "a")
                Call Output.simp_regsubreg("/B", "a")
            Else
                Call Output.regsubreg("b", "af")
                Call Output.regsubreg("/ϕB", "an")
                Call Output.simp_regsubreg("b", "af")
                Call Output.simp_regsubreg("/ϕB", "an")
            End If
            If f <> 1 Then Call Output.regsupreg(")", "5/3")
            If f <> 1 Then Call Output.simp_regsupreg(")", "5/3")
            Call Output.reg(" + ")
            Call Output.simp_reg(" + ")
        End If
        If kk <> 3 Then
            If f <> 1 Then Call Output.reg("(")
            If f <> 1 Then Call Output.simp_reg("(")
            If Design = "ASD" Then
                Call Output.regsubreg("b", "vx")
                Call Output.regsubreg("/B", "vx")
                Call Output.simp_regsubreg("b", "vx")
                Call Output.simp_regsubreg("/B", "vx")
            Else
                Call Output.regsubreg("b", "vfx")
                Call Output.regsubreg("/ϕB", "vnx")
                Call Output.simp_regsubreg("b", "vfx")
                Call Output.simp_regsubreg("/ϕB", "vnx")
            End If
            If f <> 1 Then Call Output.regsupreg(")", "5/3")
            If f <> 1 Then Call Output.simp_regsupreg(")", "5/3")
            ' A plus follows the X shear term only when a Y shear term comes after it, which is
            ' when kk is not 2.
            If kk <> 2 Then
                Call Output.reg(" + ")
                Call Output.simp_reg(" + ")
            End If
        End If
        If kk <> 2 Then
            If f <> 1 Then Call Output.reg("(")
            If f <> 1 Then Call Output.simp_reg("(")
            If Design = "ASD" Then
                Call Output.regsubreg("b", "vy")
                Call Output.regsubreg("/B", "vy")
                Call Output.simp_regsubreg("b", "vy")
                Call Output.simp_regsubreg("/B", "vy")
            Else
                Call Output.regsubreg("b", "vfy")
                Call Output.regsubreg("/ϕB", "vny")
                Call Output.simp_regsubreg("b", "vfy")
                Call Output.simp_regsubreg("/ϕB", "vny")
            End If
            If f <> 1 Then Call Output.regsupreg(")", "5/3")
            If f <> 1 Then Call Output.simp_regsupreg(")", "5/3")
        End If
        '-----------
        Call Output.NewLine(1)
        ' Each of the three formula lines starts after the same shift of 150, so the symbols,
        ' values and total line up.
        Call Output.shift_x(150)
        Call Output.simp_NewLine(1)
        Call Output.simp_shift_x(150)

        Call Output.reg("= ")
        Call Output.simp_reg("= ")
        If kk <> 4 Then
            Call Output.reg("(" & Format(Abs(T_anchors), "###0.00") & "/" & Format(Abs(gov_Ten_force), "###0.00") & ")")
            Call Output.simp_reg("(" & Format(Abs(T_anchors), "###0.00") & "/" & Format(Abs(gov_Ten_force), "###0.00") & ")")
            If f <> 1 Then Call Output.regsupreg("", "5/3")
            If f <> 1 Then Call Output.simp_regsupreg("", "5/3")


            Call Output.reg(" + ")
            Call Output.simp_reg(" + ")
            ' Example: T_anchors 2.0 over a strength of 4.0 gives 0.5. With f = 1 the term is 0.5,
            ' and with f = 5/3 it is about 0.315. Abs makes the sign of the demand irrelevant.
            X_t = (Abs(T_anchors / gov_Ten_force)) ^ ((f))
        End If



        If kk <> 3 Then

            ' The governing X direction chooses whether the positive or the negative shear total
            ' is the demand. The printed numerator and the computed ratio use the same total.
            If gov_ShX_dir = "positive" Then
                Call Output.reg("(" & Format(Abs(Vxpos_tot), "###0.00"))
                Call Output.simp_reg("(" & Format(Abs(Vxpos_tot), "###0.00"))
                x_shx = (Abs(Vxpos_tot / gov_ShX_force)) ^ ((f))

            Else
                Call Output.reg("(" & Format(Abs(Vxneg_tot), "###0.00"))
                Call Output.simp_reg("(" & Format(Abs(Vxneg_tot), "###0.00"))
                x_shx = (Abs(Vxneg_tot / gov_ShX_force)) ^ ((f))

            End If
            Call Output.reg("/" & Format(Abs(gov_ShX_force), "###0.00") & ")")
            Call Output.simp_reg("/" & Format(Abs(gov_ShX_force), "###0.00") & ")")

            If f <> 1 Then Call Output.regsupreg("", "5/3")
            If f <> 1 Then Call Output.simp_regsupreg("", "5/3")
            If kk <> 2 Then
                Call Output.reg(" + ")
                Call Output.simp_reg(" + ")

            End If
        End If
        If kk <> 2 Then

            ' Y shear follows the same rule, with gov_ShY_dir choosing between Vypos_tot and
            ' Vyneg_tot.
            If gov_ShY_dir = "positive" Then
                Call Output.reg("(" & Format(Abs(Vypos_tot), "###0.00"))
                Call Output.simp_reg("(" & Format(Abs(Vypos_tot), "###0.00"))
                x_shy = (Abs(Vypos_tot / gov_ShY_force)) ^ ((f))

            Else
                Call Output.reg("(" & Format(Abs(Vyneg_tot), "###0.00"))
                Call Output.simp_reg("(" & Format(Abs(Vyneg_tot), "###0.00"))
                x_shy = (Abs(Vyneg_tot / gov_ShY_force)) ^ ((f))

            End If
            Call Output.reg("/" & Format(Abs(gov_ShY_force), "###0.00") & ")")
            Call Output.simp_reg("/" & Format(Abs(gov_ShY_force), "###0.00") & ")")
            If f <> 1 Then Call Output.regsupreg("", "5/3")
            If f <> 1 Then Call Output.simp_regsupreg("", "5/3")
        End If
        '-----------
        Call Output.NewLine(1)
        Call Output.shift_x(150)
        Call Output.simp_NewLine(1)
        Call Output.simp_shift_x(150)

        ' Example: 0.5 + 0.3 + 0.1 gives 0.90 and passes, while 0.6 + 0.5 gives 1.10 and fails.
        ' The verdict tests the unrounded sum, so a total printed as 1.00 can still be reported as
        ' above 1.0.
        Call Output.reg("= " & Format(Abs(X_t + x_shx + x_shy), "###0.00"))
        Call Output.simp_reg("= " & Format(Abs(X_t + x_shx + x_shy), "###0.00"))
        If (X_t + x_shx + x_shy) <= 1.0 Then
            Call Output.reg("≤ 1.0 ....... OK")
            Call Output.simp_reg("≤ 1.0 ....... OK")
        Else
            Call Output.reg("> 1.0 ....... NOT OK")
            Call Output.simp_reg("> 1.0 ....... NOT OK")
        End If

        ' The equation reference goes only to the main output; the simp_ line ends with the
        ' verdict.
        Call Output.reg("     [" & code & " Equation " & Eq_no & "]")
    End Sub


End Module
