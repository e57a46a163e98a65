''' <summary>
''' Computes the masonry breakout tension strength of an anchor from shared design settings and
''' section values, prints it as a detailed and a simplified report block, and lowers the shared
''' governing tension force and mode when this strength is no larger. It reads Design, code, CB,
''' PHIm, Apt and Fm, writes Bab, and relies on gov_Ten_force already holding the current governing
''' value before the call.
''' </summary>
Public Module ConcTen
    Public Sub MasonryTension()
        'COMPUTE B
        Dim psit As Single = 4
        If Design = "ASD" Then
            If code = "MSJC 2005" Then '' MSJC-05 ASD
                psit = 0.5
            Else '' MSJC-08, 11, 13, 16 & 22 ASD
                psit = 1.25
            End If
        End If
        ' The equation number only labels the report; a code string outside the listed ones leaves
        ' it unset, so the bracket prints no number.
        Dim tension_eq As String
        If code = "MSJC 2005" Then '' MSJC-05 ASD & LRFD
            If Design = "ASD" Then
                tension_eq = "2-1"
            Else
                If CB = "Headed Bolt" Then tension_eq = "3-1" Else tension_eq = "3-4"
            End If
        ElseIf code = "MSJC 2008" Or code = "MSJC 2011" Then '' MSJC-08 & 11 ASD & LRFD
            If Design = "ASD" Then
                If CB = "Headed Bolt" Then tension_eq = "2-1" Else tension_eq = "2-3"
            Else
                If CB = "Headed Bolt" Then tension_eq = "3-1" Else tension_eq = "3-3"
            End If
        ElseIf code = "MSJC 2013" Or code = "MSJC 2016" Or code = "MSJC 2022" Then  '' MSJC-13, 16 & 22 ASD & LRFD
            If Design = "ASD" Then
                If CB = "Headed Bolt" Then tension_eq = "8-1" Else tension_eq = "8-3"
            Else
                If CB = "Headed Bolt" Then tension_eq = "9-1" Else tension_eq = "9-3"
            End If
        End If
        ' Bab is later computed as PHIm x psit x Apt x √Fm / 1000 and reported in kips, e.g. PHIm
        ' 0.5, psit 4, Apt 100, Fm 2000 gives 0.5x4x100x44.72/1000 = 8.94.
        Bab = 0
        Output.CheckLine(3)
        Output.bold("1. MASONRY BREAKOUT STRENGTH IN TENSION,")
        If Design = "ASD" Then Output.bold_regsubreg("B", "ab") Else Output.bold_regsubreg("ϕB", "ab")
        Output.NewLine(2)
        'SIMP
        Output.simp_bold("1. MASONRY BREAKOUT STRENGTH IN TENSION,")
        If Design = "ASD" Then Output.simp_bold_regsubreg("B", "ab") Else Output.simp_bold_regsubreg("ϕB", "anb")
        Output.simp_NewLine(2)
        'DATA
        Bab = PHIm * psit * Apt * Fm ^ 0.5 / 1000
        'OUTPUT
        Output.reg("Design strength: ")
        ' The printed coefficient follows the same Design and code tests as psit, so the text
        ' matches the factor used.
        If Design = "ASD" Then
            If code = "MSJC 2005" Then
                Output.regsubreg("0.5A", "p")
            Else
                Output.regsubreg("1.25A", "pt")
            End If
        Else
            Output.regsubreg("ϕ4A", "pt")
        End If
        Output.reg("√")
        Output.regsubreg_sqrt("f'", "m")
        Output.reg("     [" & code & " Equation " & tension_eq & "]")
        Output.NewLine(1)
        If Design = "ASD" Then Output.regsubreg("B", "ab") Else Output.regsubreg("ϕB", "anb")
        If Design = "ASD" Then
            If code = "MSJC 2005" Then
                Output.reg(" = 0.5")
            Else
                Output.reg(" = 1.25")
            End If
        Else
            Output.reg(" = " & PHIm & "x4")
        End If
        Output.reg("x" & Format(Apt, "############0.00") & "x√")
        Output.reg_sqrt(Fm)
        Output.reg(" = " & Format(Bab, "############0.00") & " kips")
        Output.NewLine(2)
        'SIMP
        Output.simp_reg("Design strength of the anchor formation = " & Format(Bab, "###########0.00") & " kips")
        Output.simp_NewLine(2)
        'CHECK
        If Bab <= gov_Ten_force Then
            gov_Ten_force = Bab
            gov_Ten_mode = "Masonry Breakout"
        End If
    End Sub
End Module
