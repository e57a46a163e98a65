' Runs an anchor-group design check in masonry when the Run menu item is clicked. It reads the
' form's fields into shared fields, derives the base plate and load eccentricity, and rejects bad
' input with a message before anything is printed. It then writes an input summary to the Output
' form and runs the base plate iteration. Next come the tension and shear strength routines, in an
' order that gives each printed section its number through ShSecNum, and finally Check_Strength.
' The wait form is shown before the heavy work and closed on every exit from that point on.
Imports System.Math


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub RunToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunToolStripMenuItem.Click
        Dim i As Integer
        ' A created handle means the Output window from a previous run is still open, and the
        ' layout cursors reset below would restart under it, so the run is refused.
        If Output.IsHandleCreated Then
            MessageBox.Show("Please close the output window and then run the program again.")
            Exit Sub
        End If

        ' Resets page layout for both the detailed output and the simplified (simp_) output, which
        ' keep separate cursors, page numbers and print counters.
        dispLeftMarg = 75 : dispRightMarg = 75 : dispTopMarg = 145 : dispBotMarg = 75
        ' Usable area is 1056 - 145 - 75 - 10 = 826 high and 816 - 75 - 75 - 10 = 656 wide.
        dispallowedH = 1056 - dispTopMarg - dispBotMarg - 10
        dispallowedL = 816 - dispLeftMarg - dispRightMarg - 10

        dispYLOC = dispTopMarg + 5 : dispXLOC = dispLeftMarg + 5
        simp_dispYLOC = dispTopMarg + 5 : simp_dispXLOC = dispLeftMarg + 5

        disppagenumber = 1
        simp_disppagenumber = 1

        forprintcounter = 0 : simp_forprintcounter = 0
        prntpagenumber = 1
        simp_prntpagenumber = 1

        ' Called only after the cursors and page numbers above are reset to their first-page
        ' values.
        Output.simp_outputdisplay(1)
        Output.outputdisplay(1)

        ' From here on, any runtime error jumps to InputError, which closes the wait form and shows
        ' "CHECK INPUT!!". Errors in the two display calls above are not trapped.
        On Error GoTo InputError

        'INPUT VALUES HERE 
        arrtype = ComboBox51.Text

        ' Val returns 0 for blank or non-numeric text, so an empty box becomes zero and is caught
        ' by the range checks below instead of raising an error.
        N = Val(Text1.Text)
        NROW = Val(Text8.Text)
        NCOL = Val(Text9.Text)

        SX = Val(Text10.Text)
        SY = Val(Text11.Text)

        LbeL = Val(Text12.Text)
        LbeR = Val(Text13.Text)
        LbeT = Val(Text14.Text)
        LbeB = Val(Text15.Text)


        CB = Combo1.Text
        D = Val(Text2.Text)
        Ab = Val(Text3.Text)
        Lb = Val(Text4.Text)
        tm = Val(Text16.Text)

        If Combo1.Text = "Bent Bar" Then Eb = Val(Text5.Text)

        ' When the box is unchecked, the plate is sized from the anchor group, reaching 0.5 in.
        ' past the outer anchors. For example, NCOL = 3, SX = 6 and LbeL = 4 give PLX = 13 and
        ' PLCLEFT = 3.5.
        If CheckBox151.Checked = True Then
            PLX = Val(TextBox151.Text)
            PLY = Val(TextBox152.Text)
            PLCLEFT = Val(TextBox153.Text)
            PLCRIGHT = Val(TextBox154.Text)
            PLCTOP = Val(TextBox155.Text)
            PLCBOTTOM = Val(TextBox156.Text)
        Else
            PLX = (NCOL - 1) * SX + 1 'physical width of base plate
            PLY = (NROW - 1) * SY + 1 'physical height of base plate
            PLCLEFT = LbeL - 0.5 'distance from left rim of plate to anchor centerline
            PLCRIGHT = LbeR - 0.5 'distance from right rim of plate to anchor centerline
            PLCTOP = LbeT - 0.5 'distance from top rim of plate to anchor centerline
            PLCBOTTOM = LbeB - 0.5 'distance from bottom rim of plate to anchor centerline
        End If

        ' A zero entry puts the load at the anchor group centre, which is offset from the plate
        ' centre when the plate is.
        If Val(TextBox161.Text) = 0 Then
            ' PRECCX is measured from the plate centre: group centre from the left edge (LbeL +
            ' (NCOL-1)*SX/2) minus plate centre from the left edge (PLCLEFT + PLX/2). With the
            ' derived plate above, 4 + 6 - 3.5 - 6.5 = 0.
            PRECCX = LbeL + (NCOL - 1) * SX / 2 - PLCLEFT - PLX / 2
        Else
            PRECCX = LbeL + (NCOL - 1) * SX / 2 - PLCLEFT - PLX / 2 + Val(TextBox161.Text) 'eccentricity of axial load in x-direction
        End If

        If Val(TextBox162.Text) = 0 Then
            PRECCY = LbeB + (NROW - 1) * SY / 2 - PLCBOTTOM - PLY / 2
        Else
            PRECCY = LbeB + (NROW - 1) * SY / 2 - PLCBOTTOM - PLY / 2 + Val(TextBox162.Text)  'eccentricity of axial load in y-direction
        End If

        'SPECIFY OTHER INPUT
        code = Combo92.Text
        Design = Combo91.Text

        ST = Combo2.Text
        Fm = Val(Text6.Text)
        Fy = Val(Text17.Text)

        ' Each flag starts True and is cleared below when the entered loads produce no action of
        ' that kind, so later sections can be skipped.
        iftension = True 'these are ifs to avoid checking of certain action which do not exist
        ifshearx = True
        ifsheary = True
        'YOU CAN ADD A BENDING MOMENT ABOUT z-AXIS BUT NOT PRACTICAL

        Puz = Val(TextBox1013.Text)
        Mux = Val(TextBox1015.Text)
        Muy = Val(TextBox1017.Text)
        ' Zero or compressive axial load with no moment about x or y leaves nothing to check in
        ' tension.
        If Puz <= 0 And Mux = 0 And Muy = 0 Then iftension = False

        Pux = Val(TextBox1022.Text)
        Puy = Val(TextBox1024.Text)
        Muz = Val(TextBox1026.Text)
        ' Torsion Muz counts toward x shear only when there is more than one row, and toward y
        ' shear only when there is more than one column, so a single row with no Pux skips x shear
        ' even with torsion.
        If Pux = 0 And (NROW = 1 Or Muz = 0) Then ifshearx = False
        If Puy = 0 And (NCOL = 1 Or Muz = 0) Then ifsheary = False

        'SET DEFAULT SAFETY FACTORS
        PHIm = 1 : PHIst = 1 : PHIsv = 1 : PHIp = 1
        ' Any design type other than "Strength" keeps all factors at 1. The "MSJC 2022" selection
        ' then overrides only the two steel factors.
        If Design = "Strength" Then
            PHIm = 0.5
            PHIp = 0.65
            PHIst = 0.9
            PHIsv = 0.9
            If code = "MSJC 2022" Then

                'ALTERED STRENGTH REDUCTION FACTORS ACC. TO ACI 318-19 SECTIONS 17.4.1.2 AND 17.5.1.2
                '                               REF. CODE ACCORDING TO ACI 318-19 CODE SECTION 17.4.1.2
                'STEEL IN TENSION  
                PHIst = 0.75

                '                               REF. CODE ACCORDING TO ACI 318-19 CODE SECTION 17.5.1.2
                'STEEL IN SHEAR
                PHIsv = 0.65

                '17.4.1.2 and 17.5.1.2 for Headed Anchor and Post-installed Expansion and Screw anchors

            End If
        End If

        ' indexb encodes the anchor type for use outside this method. 2 means a bent bar, whose
        ' hook length Eb is read again here.
        If CB = "Headed Bolt" Then indexb = 1
        If CB = "Bent Bar" Then indexb = 2
        If indexb = 2 Then Eb = Val(Text5.Text)

        If N <= 0 Then MsgBox("Improper number of anchors!") : Exit Sub
        If NROW <= 0 Then MsgBox("Improper number of rows specified!") : Exit Sub
        If NCOL <= 0 Then MsgBox("Improper number of columns specified!") : Exit Sub

        ' Only "Grid" and "Perimeter" are count-checked. A 3 x 4 perimeter holds 12 - (1 x 2) = 10
        ' anchors, and a single row or column has no interior.
        If arrtype = "Grid" And NROW * NCOL <> N Then
            MsgBox("Wrong number of row/column specified!")
            Exit Sub
        ElseIf arrtype = "Perimeter" And NROW * NCOL - Math.Max(NROW - 2, 0) * Math.Max(NCOL - 2, 0) <> N Then
            MsgBox("Wrong number of row/column specified!")
            Exit Sub
        End If

        ' Spacing only matters in a direction that has more than one anchor, so zero spacing is
        ' accepted for a single row or column.
        If NCOL > 1 And SX <= 0 Then MsgBox("Improper column spacing!") : Exit Sub
        If NROW > 1 And SY <= 0 Then MsgBox("Improper row spacing!") : Exit Sub

        If LbeL < 1 Or LbeR < 1 Or LbeT < 1 Or LbeB < 1 Then MsgBox("Improper edge distance!") : Exit Sub

        If PLCLEFT < 0 Or PLCRIGHT < 0 Or PLCTOP < 0 Or PLCBOTTOM < 0 Then MsgBox("Improper base plate edge distance!") : Exit Sub

        ' The masonry width worked out from the anchors (edges plus spacing) must equal the one
        ' worked out from the plate (plate edges plus plate length) within 0.001 in. The derived
        ' plate always matches: 4 + 12 + 4 = 3.5 + 13 + 3.5 = 20.
        If LbeL + (NCOL - 1) * SX + LbeR > PLCLEFT + PLX + PLCRIGHT + 0.001 Or LbeL + (NCOL - 1) * SX + LbeR < PLCLEFT + PLX + PLCRIGHT - 0.001 Then
            MsgBox("Sum of edge distances and spacing for anchors incompatible with sum of edge distances and dimension for base plate in X-direction!")
            Exit Sub
        End If
        If LbeT + (NROW - 1) * SY + LbeB > PLCTOP + PLY + PLCBOTTOM + 0.001 Or LbeT + (NROW - 1) * SY + LbeB < PLCTOP + PLY + PLCBOTTOM - 0.001 Then
            MsgBox("Sum of edge distances and spacing for anchors incompatible with sum of edge distances and dimension for base plate in Y-direction!")
            Exit Sub
        End If

        ' Keeps at least 0.5 in. of plate beyond each outer anchor: (NCOL-1)*SX must not exceed
        ' PLX - 1.
        If (NCOL - 1) * SX > PLX - 1 Or (NROW - 1) * SY > PLY - 1 Then MsgBox("Anchor spacing incompatible with base plate dimension!") : Exit Sub

        ' The farthest anchor, measured from either masonry edge, must sit at least 0.5 in. inside
        ' the plate's far rim. In the example, 4 + 12 = 16 equals 3.5 + 13 - 0.5 and just passes.
        If LbeL + (NCOL - 1) * SX > PLCLEFT + PLX - 0.5 Or LbeR + (NCOL - 1) * SX > PLCRIGHT + PLX - 0.5 Then MsgBox("Edge distances incompatible with anchor spacing and/or base plate dimension in X-direction!") : Exit Sub
        If LbeT + (NROW - 1) * SY > PLCTOP + PLY - 0.5 Or LbeB + (NROW - 1) * SY > PLCBOTTOM + PLY - 0.5 Then MsgBox("Edge distances incompatible with anchor spacing and/or base plate dimension in Y-direction!") : Exit Sub
        ' The load point must stay at least 0.5 in. inside the plate. With PLX = 13, |PRECCX| may
        ' be at most 6.
        If Abs(PRECCX) > PLX / 2 - 0.5 Or Abs(PRECCY) > PLY / 2 - 0.5 Then
            MsgBox("Improper eccentricity values!")
            Exit Sub
        End If
        ' Without an entered plate, any nonzero eccentricity entry is refused when an axial load
        ' is given.
        If CheckBox151.Checked = False And Val(TextBox1013.Text) <> 0 Then
            If Val(TextBox161.Text) <> 0 Or Val(TextBox162.Text) <> 0 Then
                MsgBox("Eccentric axial load cannot be applied to the anchor arrangement w/o base plate!")
                Exit Sub
            End If

        End If
        If Fm <= 0 Then MsgBox("Improper masonry strength!") : Exit Sub
        If tm <= 0 Then MsgBox("Improper masonry depth!") : Exit Sub
        If Lb <= 0 Then MsgBox("Improper anchor embedment depth!") : Exit Sub
        If D <= 0 Then MsgBox("Improper anchor diameter!") : Exit Sub
        If Ab <= 0 Then MsgBox("Improper anchor effective area!") : Exit Sub
        If Combo1.Text = "Bent Bar" And Eb <= 0 Then MsgBox("Improper hook bearing length!") : Exit Sub
        ' Embedment may equal the masonry depth but not exceed it.
        If tm < Lb Then
            MsgBox("Masonry depth cannot be less than anchor embedment depth", MsgBoxStyle.OkOnly, "Input Error!!")
            Exit Sub
        End If

        ' With this Title, runs are limited to at most 4 anchors and f'm of exactly 2500.
        If Title = "Anchor Pro v2 Free Edition" Then
            If N > 4 Then
                MsgBox("Maximum number of anchors allowed in this free version is 4")
                Exit Sub
            End If
            If Fm <> 2500 Then
                MsgBox("Masonry strength of 2500 psi only allowed in this free version")
                Exit Sub
            End If
        End If
        ' Minimum embedment is the larger of four diameters and 2 in.: D = 0.75 gives 3, and D =
        ' 0.375 gives 2. The message cites the section for the selected code. Any other code exits
        ' with no message.
        Lbmin = Max(4 * D, 2)
        If Lb < Lbmin Then
            If code = "MSJC 2005" And Design = "ASD" Then MsgBox("Minimum effective embedment depth required = " & Lbmin & " in. (2005 MSJC Code Section 2.1.4.2.1)", MsgBoxStyle.OkOnly, "Input Error!!")
            If code = "MSJC 2005" And Design = "Strength" Then MsgBox("Minimum effective embedment depth required = " & Lbmin & " in. (2005 MSJC Code Section 3.1.6.1.2)", MsgBoxStyle.OkOnly, "Input Error!!")
            If code = "MSJC 2008" Then MsgBox("Minimum effective embedment depth required = " & Lbmin & " in. (2008 MSJC Code Section 1.16.6)", MsgBoxStyle.OkOnly, "Input Error!!")
            If code = "MSJC 2011" Then MsgBox("Minimum effective embedment depth required = " & Lbmin & " in. (2011 MSJC Code Section 1.17.6)", MsgBoxStyle.OkOnly, "Input Error!!")
            If code = "MSJC 2013" Then MsgBox("Minimum effective embedment depth required = " & Lbmin & " in. (2013 MSJC Code Section 6.2.6)", MsgBoxStyle.OkOnly, "Input Error!!")
            If code = "MSJC 2016" Then MsgBox("Minimum effective embedment depth required = " & Lbmin & " in. (2016 MSJC Code Section 6.3.6)", MsgBoxStyle.OkOnly, "Input Error!!")
            If code = "MSJC 2022" Then MsgBox("Minimum effective embedment depth required = " & Lbmin & " in. (2022 MSJC Code Section 6.3.6)", MsgBoxStyle.OkOnly, "Input Error!!")
            Exit Sub
        End If
        'PRINTING IN THE OUTPUT SCREEN STARTS HERE

        'PROJECT HEADING
        Output.bold("PROJECT INFORMATION")
        Output.NewLine(2)
        Output.CheckLine(2)
        Output.bold("Anchor arrangement")
        Output.NewLine(1)
        Output.bold("------------------------------------------------")
        Output.NewLine(1)
        Output.reg("Type of arrangement = " & arrtype)
        Output.NewLine(1)

        Output.reg("Number of anchors = " & N)
        Output.NewLine(1)
        Output.reg("Number of rows = " & NROW)
        If NROW > 1 Then Output.reg(" with spacing = " & Format(SY, "###0.0") & " in.")
        Output.NewLine(1)
        Output.reg("Number of columns = " & NCOL)
        If NCOL > 1 Then Output.reg(" with spacing = " & Format(SX, "###0.0") & " in.")
        Output.NewLine(1)

        ' Edge distances print in the order right, left, top, bottom, unlike the input order left,
        ' right, top, bottom.
        Output.regsubreg("ℓ", "be,right")
        Output.reg("= " & Format(LbeR, "###0.0") & " in., ")
        Output.regsubreg("ℓ", "be,left")
        Output.reg("= " & Format(LbeL, "###0.0") & " in., ")
        Output.regsubreg("ℓ", "be,top")
        Output.reg("= " & Format(LbeT, "###0.0") & " in., ")
        Output.regsubreg("ℓ", "be,bottom")
        Output.reg("= " & Format(LbeB, "###0.0") & " in.")
        Output.NewLine(1)

        'MASONRY PROPERTIES
        Output.reg("Masonry depth, ")
        Output.regsubreg(" t", "m")
        Output.reg("= " & Format(tm, "###0.0") & " in.")
        Output.NewLine(2)

        'OUTPUT BASE PLATE
        Output.CheckLine(2)
        Output.bold("Base plate properties")
        Output.NewLine(1)
        Output.bold("------------------------------------------------")
        Output.NewLine(1)
        ' ifplate is not assigned in this method, so which branch prints depends on state set
        ' elsewhere, not on CheckBox151.
        If ifplate = "YES" Then
            Output.reg("Length of plate in X-direction = " & Format(PLX, "###0.0") & " in.")
            Output.NewLine(1)
            Output.reg("Length of plate in Y-direction = " & Format(PLY, "###0.0") & " in.")
            Output.NewLine(1)
            Output.reg("Plates's right edge distance = " & Format(PLCRIGHT, "###0.0") & " in.")
            Output.NewLine(1)
            Output.reg("Plates's left edge distance = " & Format(PLCLEFT, "###0.0") & " in.")
            Output.NewLine(1)
            Output.reg("Plates's top edge distance = " & Format(PLCTOP, "###0.0") & " in.")
            Output.NewLine(1)
            Output.reg("Plates's bottom edge distance = " & Format(PLCBOTTOM, "###0.0") & " in.")
            Output.NewLine(2)
        Else
            Output.reg("No base plate provided.")
            Output.NewLine(2)
        End If
        Output.CheckLine(2)
        Output.bold("Loading point eccentricities from the center of the anchors")
        Output.NewLine(1)
        Output.bold("------------------------------------------------")
        Output.NewLine(1)
        ' The raw entries are printed, not PRECCX or PRECCY. A zero entry therefore prints 0.0
        ' even when the derived eccentricity from the plate centre is offset.
        Output.reg("Eccentricity in X-direction = " & Format(Val(TextBox161.Text), "###0.0") & " in.")
        Output.NewLine(1)
        Output.reg("Eccentricity in Y-direction = " & Format(Val(TextBox162.Text), "###0.0") & " in.")
        Output.NewLine(2)

        Output.CheckLine(2)
        Output.bold("Masonry and Anchor properties")
        Output.NewLine(1)
        Output.bold("------------------------------------------------")
        Output.NewLine(1)
        Output.regsubreg("f'", "m")
        Output.reg("= " & Fm & " psi")
        Output.NewLine(1)
        Output.reg("Anchor used: " & Combo1.Text & " of " & Combo2.Text & " steel")
        Output.NewLine(1)
        Output.regsubreg("f", "y")
        Output.reg("= " & Fy & " psi")
        Output.NewLine(1)
        Output.reg("Anchor diameter,")
        Output.regsubreg(" d", "b")
        Output.reg("= " & Format(D, "###0.00") & " in.")
        Output.NewLine(1)
        Output.reg("Anchor effective c/s area,")
        Output.regsubreg(" A", "b")
        Output.regsupreg("= " & Format(Ab, "###0.00") & " in.", "2")
        Output.NewLine(1)
        Output.reg("Anchor embedment depth, ")
        Output.regsubreg("ℓ", "b")
        Output.reg("= " & Format(Lb, "###0.0") & " in.")
        ' Only a bent bar has a hook bearing length, which matches the Eb validation above.
        If Combo1.Text = "Bent Bar" Then
            Output.NewLine(1)
            Output.reg("Anchor hook bearing length, ")
            Output.regsubreg("e", "b")
            Output.reg("= " & Format(Eb, "###0.0") & " in.")
        End If

        Output.NewLine(2)

        Output.CheckLine(2)
        Output.bold("Applied loads")
        Output.NewLine(1)
        Output.bold("------------------------------------------------")

        Output.NewLine(1)
        Output.CheckLine(2)
        ' Loads are echoed with the sign conventions that the routines below assume, so the labels
        ' must stay consistent with them.
        Output.reg("Tension (tension is positive):")
        Output.NewLine(1)
        Output.shift_x(100)
        Output.regsubreg("N", "u")
        Output.reg("= " & Puz & " kips")
        Output.NewLine(1)

        Output.CheckLine(2)
        Output.reg("Moment about x-axis (positive moment causes compression at the top edge of the plate):")
        Output.NewLine(1)
        Output.shift_x(100)
        Output.regsubreg("M", "ux")
        Output.reg("= " & Mux & " kips-in.")
        Output.NewLine(1)

        Output.CheckLine(2)
        Output.reg("Moment about y-axis (positive moment causes compression at the right edge of the plate):")
        Output.NewLine(1)
        Output.shift_x(100)
        Output.regsubreg("M", "uy")
        Output.reg("= " & Muy & " kips-in.")
        Output.NewLine(1)


        Output.CheckLine(2)
        Output.reg("Shear in x-direction (shear towards right edge is positive):")
        Output.NewLine(1)
        Output.shift_x(100)
        Output.regsubreg("V", "ux")
        Output.reg("= " & Pux & " kips")
        Output.NewLine(1)

        Output.CheckLine(2)
        Output.reg("Shear in y-directionv (shear towards top edge is positive):")
        Output.NewLine(1)
        Output.shift_x(100)
        Output.regsubreg("V", "uy")
        Output.reg("= " & Puy & " kips")
        Output.NewLine(1)

        Output.CheckLine(2)
        Output.reg("Moment about z-axis [pure torsion] (counterclockwise is positive):")
        Output.NewLine(1)
        Output.shift_x(100)
        Output.regsubreg("M", "uz")
        Output.reg("= " & Muz & " kips-in.")
        Output.NewLine(2)

        Output.CheckLine(2)
        Output.bold("Miscellaneous information")
        Output.NewLine(1)
        Output.bold("------------------------------------------------")
        Output.NewLine(1)
        Output.reg("Code used: " & code)
        Output.NewLine(1)
        Output.reg("Design type: " & Design)
        ' Reduction factors are listed only for strength design. Under other design types they
        ' stay at 1 and are not printed.
        If Design = "Strength" Then
            Output.NewLine(1)
            Output.reg("ϕ for steel strength in tension = " & PHIst)
            Output.NewLine(1)
            Output.reg("ϕ for steel strength in shear = " & PHIsv)
            Output.NewLine(1)
            Output.reg("ϕ for concrete pullout = " & PHIp)
            Output.NewLine(1)
            Output.reg("ϕ for concrete breakout, pryout, or crushing = " & PHIm)
            Output.NewLine(1)
        End If
        Output.NewLine(2)
        'THE MAIN OUTPUT TABLE GOES HERE
        WaitForm.Show()
        WaitForm.Refresh()
        ' Cleared before the call so that only this run's iteration can request an abort. A True
        ' left over from an earlier run would otherwise stop output at once.
        CompAbort = False
        BasePlateIteration()
        If CompAbort Then
            WaitForm.Close()
            Exit Sub
        End If

        Output.NewLine(1)
        ' Lines reserved for the main table grow with the anchor count, with a floor of 9. N = 4
        ' gives ceil(8*25/21) = ceil(9.52) = 10, then max(10, 9) + 1 = 11. N = 1 gives ceil(5.95)
        ' = 6, raised to 9, plus 1 = 10.
        Output.CheckLine(Math.Max(Math.Ceiling((N + 4) * 25 / 21), 9) + 1)

        Output.draw_main_table()
        Output.NewLine(2)


        ' Result fields are shared and survive between runs, so they are reset before the strength
        ' routines. The governing forces start at 100000 with mode "None".
        Bab = 0
        Bas = 0
        Bap = 0
        BvbX = 0
        BvbY = 0
        BvcX = 0
        BvcY = 0
        BvsX = 0
        BvsY = 0
        BvpryX = 0
        BvpryY = 0
        gov_Ten_force = 100000
        gov_Ten_mode = "None"
        gov_ShX_force = 100000
        gov_ShX_mode = "None"
        gov_ShY_force = 100000
        gov_ShY_mode = "None"
        ' The skip notice is written twice, to the simplified and the detailed output, under
        ' identical conditions so both list the same items.
        If iftension = False Then
            Output.simp_bold("NO APPLIED TENSION. THE FOLLOWING CALCULATIONS ARE SKIPPED:") : Output.simp_NewLine(1)
            Output.simp_bold("1. MASONRY BREAKOUT STRENGTH IN TENSION; ")
            ' And binds tighter than Or, so this reads (MSJC 2005 And ASD) Or Headed Bolt. Pullout
            ' is listed only for a bent bar under the other cases, which mirrors the pullout branch
            ' below. ShSecNum sets the number of the first shear section.
            If code = "MSJC 2005" And Design = "ASD" Or CB = "Headed Bolt" Then
                Output.simp_bold("AND") : Output.simp_NewLine(1)
                Output.simp_bold("2. STEEL STRENGTH OF ANCHOR IN TENSION.")
            Else
                Output.simp_NewLine(1) : Output.simp_bold("2. PULLOUT STRENGTH OF ANCHOR IN TENSION; AND") : Output.simp_NewLine(1)
                Output.simp_bold("3. STEEL STRENGTH OF ANCHOR IN TENSION.")
            End If
            Output.simp_NewLine(2)
            Output.NewLine(2) : Output.bold("NO APPLIED TENSION. THE FOLLOWING CALCULATIONS ARE SKIPPED:") : Output.NewLine(1)
            Output.bold("1. MASONRY BREAKOUT STRENGTH IN TENSION; ")
            If code = "MSJC 2005" And Design = "ASD" Or CB = "Headed Bolt" Then
                Output.bold("AND") : Output.NewLine(1)
                Output.bold("2. STEEL STRENGTH OF ANCHOR IN TENSION.")
                ShSecNum = 3
            Else
                Output.NewLine(1) : Output.bold("2. PULLOUT STRENGTH OF ANCHOR IN TENSION; AND") : Output.NewLine(1)
                Output.bold("3. STEEL STRENGTH OF ANCHOR IN TENSION.")
                ShSecNum = 4
            End If
            Output.NewLine(2)
        Else
            ' Tension checks run in printed order: masonry breakout, then pullout for a bent bar
            ' except under MSJC 2005 ASD, then steel. ShSecNum becomes 3 or 4 to match how many
            ' tension sections came first.
            Call MasonryTension()
            If CB = "Bent Bar" Then
                If code = "MSJC 2005" And Design = "Strength" Or code <> "MSJC 2005" Then
                    Call Tpullout()
                    ShSecNum = 4
                Else
                    ShSecNum = 3
                End If
            Else
                ShSecNum = 3
            End If

            Call SteelTension()
        End If

        If ifshearx = False And ifsheary = False Then
            ' The simplified listing advances ShSecNum, so the starting value is saved and
            ' restored before the detailed listing to repeat the same numbers. Starting at 3 under
            ' a code other than MSJC 2005, both lists print 3, 4, 5 and steel as 6.
            Dim firstShSecNum As Integer = ShSecNum
            Output.simp_NewLine(1) : Output.simp_bold("NO APPLIED SHEAR. THE FOLLOWING CALCULATIONS ARE SKIPPED:")
            ' These conditions must mirror the calls below so the section numbers match
            ' whether shear is checked or skipped. Breakout is skipped only for MSJC 2005 ASD,
            ' crushing only for MSJC 2005 Strength, and pryout for MSJC 2005.
            If code = "MSJC 2005" And Design = "Strength" Or code <> "MSJC 2005" Then
                Output.simp_NewLine(1) : Output.simp_bold(ShSecNum & ". MASONRY BREAKOUT STRENGTH IN SHEAR;") : ShSecNum = ShSecNum + 1
            End If
            If code = "MSJC 2005" And Design = "ASD" Or code <> "MSJC 2005" Then
                Output.simp_NewLine(1) : Output.simp_bold(ShSecNum & ". MASONRY CRUSHING STRENGTH; ") : ShSecNum = ShSecNum + 1
            End If
            If code <> "MSJC 2005" Then
                Output.simp_NewLine(1) : Output.simp_bold(ShSecNum & ". MASONRY PRYOUT STRENGTH OF ANCHOR IN SHEAR;") : ShSecNum = ShSecNum + 1
            End If

            Output.simp_bold(" AND") : Output.simp_NewLine(1)
            Output.simp_bold(ShSecNum & ". STEEL STRENGTH OF ANCHOR IN SHEAR.")
            Output.simp_NewLine(2)
            ShSecNum = firstShSecNum
            Output.NewLine(2) : Output.bold("NO APPLIED SHEAR. THE FOLLOWING CALCULATIONS ARE SKIPPED:")
            If code = "MSJC 2005" And Design = "Strength" Or code <> "MSJC 2005" Then
                Output.NewLine(1) : Output.bold(ShSecNum & ". MASONRY BREAKOUT STRENGTH IN SHEAR;") : ShSecNum = ShSecNum + 1
            End If
            If code = "MSJC 2005" And Design = "ASD" Or code <> "MSJC 2005" Then
                Output.NewLine(1) : Output.bold(ShSecNum & ". MASONRY CRUSHING STRENGTH; ") : ShSecNum = ShSecNum + 1
            End If
            If code <> "MSJC 2005" Then
                Output.NewLine(1) : Output.bold(ShSecNum & ". MASONRY PRYOUT STRENGTH OF ANCHOR IN SHEAR;") : ShSecNum = ShSecNum + 1
            End If

            Output.bold(" AND") : Output.NewLine(1)
            Output.bold(ShSecNum & ". STEEL STRENGTH OF ANCHOR IN SHEAR.")
            Output.NewLine(2)
        Else
            ' Each shear routine that runs moves ShSecNum on by one so the next section gets the
            ' following number, and SteelShear takes the last. These conditions are the same as in
            ' the skip branch above.
            If code = "MSJC 2005" And Design = "Strength" Or code <> "MSJC 2005" Then Call MasonryShearBreakout() : ShSecNum = ShSecNum + 1
            If code = "MSJC 2005" And Design = "ASD" Or code <> "MSJC 2005" Then Call MasonryCrushing() : ShSecNum = ShSecNum + 1
            If code <> "MSJC 2005" Then Call Pryout() : ShSecNum = ShSecNum + 1

            Call SteelShear()
        End If

        ' With no tension and no shear in either direction there is nothing to compare, so
        ' Check_Strength is bypassed.
        If iftension = False And ifshearx = False And ifsheary = False Then GoTo ShowOutput

        ' Runs only when at least one action exists. It relies on the gov_ fields and strength
        ' results set by the routines above.
        Call Check_Strength()

ShowOutput:
        If i = 1 Then
            WaitForm.Close()
        Else
            WaitForm.Close()
            ' Places the Output window at the main form's top-left corner before showing it.
            Output.StartPosition = FormStartPosition.Manual
            Output.Left = Me.Left
            Output.Top = Me.Top
            Output.Show()
        End If
        Exit Sub

' Reached from any runtime error after On Error, including errors inside the calculation routines.
' Closes the wait form so it is not left open, then reports a generic input error.
InputError:
        i = 1
        WaitForm.Close()
        MsgBox("CHECK INPUT!!")
        Exit Sub
    End Sub

End Class
