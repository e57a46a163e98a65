' Computes the pullout strength of a single anchor in tension, prints it in a detailed and a
' summary report, and converts it to a group strength using the share of tension on the most
' loaded anchor. The design method picks the coefficients and printed symbols, while the code
' edition picks only the cited equation number. The group value lowers gov_Ten_force and makes
' "Anchor Pullout" the governing mode when it is no larger than the current governing value.
Imports System.Math

Module Tensionpullout

    Public Sub Tpullout()
        Dim FmCoef, LoRDr As Single

        Dim Tensile_Eq As String

        ' These are the strength-design coefficients; only "ASD" replaces them with 0.6 and 120,
        ' so any other Design value uses 1.5 and 300.
        FmCoef = 1.5
        LoRDr = 300.0


        If Design = "ASD" Then
            FmCoef = 0.6
            LoRDr = 120.0
        End If

        ' Tensile_Eq only labels the cited equation; the 2005 edition cites "3-6" for both design
        ' methods.
        If code = "MSJC 2005" Then
            Tensile_Eq = "3-6"
        ElseIf code = "MSJC 2008" Or code = "MSJC 2011" Then
            If Design = "ASD" Then
                Tensile_Eq = "2-4"
            Else
                Tensile_Eq = "3-4"
            End If
        ElseIf code = "MSJC 2013" Or code = "MSJC 2016" Or code = "MSJC 2022" Then
            If Design = "ASD" Then
                Tensile_Eq = "8-4"
            Else
                Tensile_Eq = "9-4"
            End If
        End If

        ' Bap is shared state that ends this routine holding a group strength, so it is cleared
        ' first.
        Bap = 0


        Output.CheckLine(3)

        Output.bold("2. PULLOUT STRENGTH OF ANCHOR IN TENSION,")

        If Design = "ASD" Then
            Output.bold_regsubreg("nB", "ap")
        Else
            Output.bold_regsubreg("ϕnB", "ap")
        End If

        Output.NewLine(2)

        Output.simp_bold("2. PULLOUT STRENGTH OF ANCHOR IN TENSION,")
        If Design = "ASD" Then
            Output.simp_bold_regsubreg("nB", "ap")
        Else
            Output.simp_bold_regsubreg("ϕnB", "anp")
        End If
        Output.simp_NewLine(2)

        ' The strength is a term in Fm·Eb·D plus a term in π(Lb+Eb+D)·D, scaled by PHIp and
        ' divided by 1000 to give kips; e.g. strength design with PHIp = 0.65, Fm = 1500, Eb = 1,
        ' D = 0.5 and Lb = 6 gives (1125 + 3534.3) × 0.65 / 1000 ≈ 3.03 kips.
        Bap = PHIp * (FmCoef * Fm * Eb * D + LoRDr * PI * (Lb + Eb + D) * D) / 1000

        Output.reg("Design strength of a single anchor: ")
        If Design = "ASD" Then
            Output.regsubreg("0.6f'", "m")
        Else
            Output.regsubreg("ϕ[1.5f'", "m")
        End If

        Output.regsubreg("e", "b")
        Output.regsubreg("d", "b")
        If Design = "ASD" Then
            Output.reg("+ 120π(")
        Else
            Output.reg("+ 300π(")
        End If
        Output.regsubreg("ℓ", "b")
        Output.regsubreg("+e", "b")
        Output.regsubreg("+d", "b")
        Output.regsubreg(")d", "b")
        ' This bracket closes the "ϕ[" opened for non-ASD design and is written only when Design
        ' is "Strength".
        If Design = "Strength" Then
            Output.reg("]")
        End If
        Output.reg("     [" & code & " Equation " & Tensile_Eq & "]")
        Output.NewLine(1)

        If Design = "ASD" Then
            Output.regsubreg("B", "ap")
        Else
            Output.regsubreg("ϕB", "anp")
        End If

        ' Under ASD the numeric line shows the literal 0.6 and no PHIp, while strength design
        ' prints PHIp ahead of the bracket.
        If Design = "ASD" Then
            Output.reg(" = 0.6")
        Else
            Output.reg(" = " & PHIp & "x[1.5")
        End If
        Output.reg("x" & Fm & "x" & Eb & "x" & D)

        If Design = "ASD" Then
            Output.reg(" + 120π(")
        Else
            Output.reg(" + 300π(")
        End If


        Output.reg(Lb & "+" & Eb & "+" & D & ")x" & D)
        If Design = "Strength" Then
            Output.reg("]")
        End If
        Output.reg(" = " & Format(Bap, "############0.00") & " kips")
        Output.NewLine(2)

        Output.reg("Based on the most heavily loaded anchor:")
        Output.NewLine(1)

        Dim tavg As Single
        ' Negative totals mean tension, and tavg is the worst anchor's share of it, or an equal
        ' 1/N share when there is no tension.
        If T_anchors < 0 Then
            tavg = T_max_anc / T_anchors
            Output.reg("Anchor No. " & T_max_ancid & " carries " & Format(-T_max_anc, "##########0.00") & " kips which is equal to " & Format(tavg * 100, "##0.00") & "% of the total tension load.")
        Else
            tavg = 1 / N
            Output.reg("No applied tension. Assuming each anchor carries " & Format(tavg * 100, "##0.00") & "% of total tension load:")
        End If
        Output.NewLine(1)
        Output.reg("Design strength of the whole group = " & Format(Bap, "##########0.00") & "/" & Format(tavg, "##0.00") & " = " & Format(Bap / tavg, "###########0.00") & " kips")

        Output.NewLine(2)

        Output.simp_reg("Based on the tension in the most heavily loaded anchor, design strength of the whole group = " & Format(Bap / tavg, "###########0.00") & " kips")
        Output.simp_NewLine(2)


        ' Group strength is the single-anchor value divided by that share, e.g. 3.03 / 0.25 ≈ 12.1
        ' kips when the worst anchor carries a quarter of the load.
        Bap = Bap / tavg
        ' Because the test is <=, a tie with an earlier check also makes "Anchor Pullout" the
        ' governing mode.
        If Bap <= gov_Ten_force Then
            gov_Ten_force = Bap
            gov_Ten_mode = "Anchor Pullout"
        End If
    End Sub
End Module
