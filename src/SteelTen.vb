' Computes the steel tension strength of an anchor group and writes it to two reports: a detailed
' one through the plain Output calls and a summary through the simp_ calls. All inputs and results
' are shared module-level state. The code edition, design method and CB value pick the factor and
' the equation labels. The single-anchor strength is then scaled up by the share of tension on the
' most loaded anchor, and the result competes for gov_Ten_force. That variable must already hold a
' value before the call, because this routine can only lower it.
Imports System.Math

Module SteelTen
    Public Sub SteelTension()
        Dim PHIs As Single
        Dim Steel_Eq As String
        ' PHIs stays 1 for any Design other than "ASD", so strength design uses PHIst alone; under
        ' ASD it takes the edition- and anchor-specific factor set below.
        PHIs = 1

        If Design = "ASD" Then
            If code = "MSJC 2005" Then
                PHIs = 0.2
            End If
            If code = "MSJC 2008" Or code = "MSJC 2011" Or code = "MSJC 2013" Then
                PHIs = 0.6
            End If

            ' For "MSJC 2016" the factor depends on CB, and a CB value other than the two tested
            ' keeps the default of 1.
            If code = "MSJC 2016" And CB = "Headed Bolt" Then
                PHIs = 0.65
            End If
            If code = "MSJC 2016" And CB = "Bent Bar" Then
                PHIs = 0.6
            End If
            If code = "MSJC 2022" Then
                PHIs = 0.5
            End If
        End If

        Dim T_eq As String
        ' T_eq is only the section number printed in the headings: "2" for headed bolts or the
        ' 2005 ASD case, otherwise "3".
        If (code = "MSJC 2005" And Design = "ASD") Or CB = "Headed Bolt" Then
            T_eq = "2"
        Else
            T_eq = "3"
        End If
        ' Steel_Eq only labels the cited equation and takes no part in the arithmetic; apart from
        ' the 2005 ASD case, headed bolts get the "-2" equation and other anchors the "-5" one.
        If code = "MSJC 2005" Then
            If Design = "ASD" Then
                Steel_Eq = "2-2"
            Else
                If CB = "Headed Bolt" Then
                    Steel_Eq = "3-2"
                Else
                    Steel_Eq = "3-5"
                End If
            End If
        ElseIf code = "MSJC 2008" Or code = "MSJC 2011" Then
            If Design = "ASD" Then
                If CB = "Headed Bolt" Then
                    Steel_Eq = "2-2"
                Else
                    Steel_Eq = "2-5"
                End If
            Else
                If CB = "Headed Bolt" Then
                    Steel_Eq = "3-2"
                Else
                    Steel_Eq = "3-5"
                End If
            End If
        ElseIf code = "MSJC 2013" Or code = "MSJC 2016" Or code = "MSJC 2022" Then
            If Design = "ASD" Then
                If CB = "Headed Bolt" Then
                    Steel_Eq = "8-2"
                Else
                    Steel_Eq = "8-5"
                End If
            Else
                If CB = "Headed Bolt" Then
                    Steel_Eq = "9-2"
                Else
                    Steel_Eq = "9-5"
                End If
            End If
        End If

        ' Bas is shared state that ends this routine holding a group strength, so it is cleared
        ' before the new calculation.
        Bas = 0
        Output.CheckLine(3)
        Output.bold(T_eq + ". STEEL STRENGTH OF ANCHOR IN TENSION,")
        If Design = "ASD" Then
            Output.bold_regsubreg("nB", "as")
        Else
            Output.bold_regsubreg("ϕnB", "ans")
        End If

        Output.NewLine(2)

        ' The same heading is repeated into the summary report, which keeps its own line breaks
        ' through simp_NewLine.
        Output.simp_bold(T_eq + ". STEEL STRENGTH OF ANCHOR IN TENSION,")
        If Design = "ASD" Then
            Output.simp_bold_regsubreg("nB", "as")
        Else
            Output.simp_bold_regsubreg("ϕnB", "ans")
        End If

        Output.simp_NewLine(2)


        ' The /1000 scales the product to the kips shown in the report; for example Ab = 0.2, Fy =
        ' 60000, PHIs = 0.6 and PHIst = 1 give 0.2 × 60000 × 0.6 / 1000 = 7.2 kips.
        Bas = PHIst * PHIs * Ab * Fy / 1000

        Output.reg("Design strength of a single anchor: ")
        If Design = "ASD" Then
            If code = "MSJC 2005" Then
                Output.regsubreg("0.2A", "b")
            End If
            If code = "MSJC 2008" Or code = "MSJC 2011" Or code = "MSJC 2013" Then
                Output.regsubreg("0.6A", "b")
            End If
            If code = "MSJC 2016" And CB = "Headed Bolt" Then
                Output.regsubreg("0.65A", "b")
            End If
            If code = "MSJC 2016" And CB = "Bent Bar" Then
                Output.regsubreg("0.6A", "b")
            End If
            If code = "MSJC 2022" Then
                Output.regsubreg("0.5A", "b")
            End If
        Else
            Output.regsubreg("ϕA", "b")
        End If
        If code <> "MSJC 2022" Then
            Output.regsubreg("f", "y")
        End If

        If code = "MSJC 2022" Then
            Output.regsubreg("f", "u")
        End If

        Output.reg("     [" & code & " Equation " & Steel_Eq & "]")
        Output.NewLine(1)

        If Design = "ASD" Then
            Output.regsubreg("B", "as")
        Else
            Output.regsubreg("ϕB", "ans")
        End If

        If Design = "ASD" Then
            Output.reg(" = " & PHIs)
        Else
            Output.reg(" = " & PHIst)
        End If
        Output.reg("x" & Ab & "x" & Fy & " = " & Format(Bas, "############0.00") & " kips")

        Output.NewLine(2)
        Output.reg("Based on the most heavily loaded anchor:")
        Output.NewLine(1)

        Dim tavg As Single
        ' Tension totals are negative, which is why -T_max_anc is printed as a positive load; tavg
        ' is the worst anchor's share, e.g. T_max_anc = -3 and T_anchors = -12 give tavg = 0.25,
        ' printed as 25.00%.
        If T_anchors < 0 Then
            tavg = T_max_anc / T_anchors
            Output.reg("Anchor No. " & T_max_ancid & " carries " & Format(-T_max_anc, "##########0.00") & " kips which is equal to " & Format(tavg * 100, "##0.00") & "% of the total tension load.")
        Else
            ' With no net tension each of the N anchors is assumed to take an equal share, so four
            ' anchors give tavg = 0.25.
            tavg = 1 / N
            Output.reg("No applied tension. Assuming each anchor carries " & Format(tavg * 100, "##0.00") & "% of total tension load:")
        End If
        Output.NewLine(1)
        Output.reg("Design strength of the whole group = " & Format(Bas, "##########0.00") & "/" & Format(tavg, "##0.00") & " = " & Format(Bas / tavg, "###########0.00") & " kips")

        Output.NewLine(2)

        Output.simp_reg("Based on the tension in the most heavily loaded anchor, design strength of the whole group = " & Format(Bas / tavg, "###########0.00") & " kips")
        Output.simp_NewLine(2)


        ' Dividing by the worst share gives the group load at which that anchor reaches its
        ' strength: 7.2 / 0.25 = 28.8 kips.
        Bas = Bas / tavg
        ' The test is <=, so on a tie with an earlier check "Steel Strength" becomes the governing
        ' mode, and the order in which the tension checks run decides ties.
        If Bas <= gov_Ten_force Then
            gov_Ten_force = Bas
            gov_Ten_mode = "Steel Strength"
        End If
    End Sub
End Module
