Public Module PlateCalculations
    ''' <summary>
    ''' This is the number of strips per side of the integration grid. 30 gives 900 cells, and each
    ''' BasePlate_* call repeats the full grid.
    ''' </summary>
    Const m_intStep As Integer = 30
    ''' <summary>
    ''' Every ratio test accepts calculated over required between 1 and this value. Example: for a
    ''' requirement of 100, results from 100 to 100.5 pass.
    ''' </summary>
    Const dblM_tolerance As Double = 1.005
    Const dblP_tolerance As Double = 1.005

    Public e_1 As Double
    Public e_2 As Double
    Public e_3 As Double
    Public e_4 As Double
    Public A_factor As Double
    Public B_factor As Double
    Public D_factor As Double
    Public NA_x1 As Double
    Public NA_y1 As Double
    Public NA_x2 As Double
    Public NA_y2 As Double
    Public anchAllAnchors() As strAnchors
    Public anchshearBO() As strAnchors
    Public prntshearBO_x() As strAnchors
    Public prntshearBO_y() As strAnchors
    Public T_anchors As Double
    Public Tseis_All As Double
    Public Vxseis_All As Double
    Public Vyseis_All As Double
    Public T_anchors_seis As Double
    Public T_max_anc As Double
    Public T_max_ancid As Integer
    Public final_T_ex As Double
    Public final_T_ey As Double
    Public final_anc_ex As Double
    Public final_anc_ey As Double
    Public NinT As Integer
    Public Vxpos_max As Double
    Public Vxneg_max As Double
    Public Vypos_max As Double
    Public Vyneg_max As Double
    Public Vxpos_max_id As Integer
    Public Vxneg_max_id As Integer
    Public Vypos_max_id As Integer
    Public Vyneg_max_id As Integer
    Public Vxpos_tot As Double
    Public Vxneg_tot As Double
    Public Vypos_tot As Double
    Public Vyneg_tot As Double
    Public Vx_anchors As Double
    Public Vy_anchors As Double
    Public Vx_anchors_seis As Double
    Public Vy_anchors_seis As Double
    ''' <summary>
    ''' Any value other than "Linear" makes every step the fixed 0.00001 nudge.
    ''' </summary>
    Private m_IterationMethod As String = "Linear"

    Public Structure strConcrete
        Dim fp_c As Double 'cylinder strength
        Dim e_c0 As Double 'Strain at peak stress
        Dim e_cu As Double 'Ultimate strain of concrete
    End Structure
    Public Structure strSteel
        Dim Es As Double
        Dim Fy As Double
    End Structure
    ''' <summary>
    ''' T, f_s and e_stl are negative in tension and are overwritten by every BasePlate_*
    ''' evaluation. The V_* fields are filled by Calculate_shear_forces.
    ''' </summary>
    Public Structure strAnchors
        Dim x As Double
        Dim y As Double
        Dim A_s As Double
        Dim T As Double
        Dim f_s As Double
        Dim d As Double
        Dim e_stl As Double
        Dim intension As Boolean
        Dim V_angle As Double
        Dim V_dist As Double
        Dim V_x As Double
        Dim V_y As Double
        Dim V_trsn As Double
        Dim V_ttl As Double
        Dim V_xpos As Boolean
        Dim V_ypos As Boolean
    End Structure

    ''' <summary>
    ''' Builds the anchor layout from module settings, solves the strain plane, then fills the
    ''' module globals with the neutral axis, tension resultant, anchor shears, Apt and NinT. It
    ''' returns early with CompAbort set if the masonry crushes or an anchor exceeds Fy.
    ''' </summary>
    Public Sub BasePlateIteration()

        Dim intNumberOfAnchors As Integer
        Dim PLY As Double
        Dim PLX As Double

        'copied the proc below from Module_ACI
        PLX = SharedValues.PLX
        PLY = SharedValues.PLY
        Dim stlSteel_1 As strSteel
        stlSteel_1.Fy = Fy
        stlSteel_1.Es = 2.9 * 10 ^ 7
        If arrtype = "Grid" Then
            intNumberOfAnchors = NROW * NCOL
        ElseIf arrtype = "Perimeter" Then
            ' A perimeter layout drops the (NROW-2)*(NCOL-2) interior anchors, none when a side is
            ' 1. Example: 3 rows by 4 columns gives 12 - 1*2 = 10 anchors.
            intNumberOfAnchors = NROW * NCOL - Math.Max(NROW - 2, 0) * Math.Max(NCOL - 2, 0)
        End If
        ' ReDim to the count makes Count one larger. Slot 0 stays empty, and every loop runs from
        ' 1 to Count - 1.
        ReDim anchAllAnchors(intNumberOfAnchors)
        Dim intCount As Integer = 1
        If arrtype = "Perimeter" Then
            Dim intRow As Integer
            Dim intCol As Integer
            ' Anchors are stored row by row with x and y increasing, so anchor 1 is lowest-left
            ' and the last is highest-right while SX and SY are not negative. calculate_A_pt
            ' depends on that order for its box.
            For intRow = 1 To NROW
                For intCol = 1 To NCOL
                    If intRow = 1 Or intRow = NROW Then
                        'if it's an edge row
                        anchAllAnchors(intCount).x = LbeL - PLCLEFT - PLX / 2 + (intCol - 1) * SX
                        anchAllAnchors(intCount).y = LbeB - PLCBOTTOM - PLY / 2 + (intRow - 1) * SY
                    ElseIf intCol = 1 Or intCol = NCOL Then
                        'if it's an edge column
                        anchAllAnchors(intCount).x = LbeL - PLCLEFT - PLX / 2 + (intCol - 1) * SX
                        anchAllAnchors(intCount).y = LbeB - PLCBOTTOM - PLY / 2 + (intRow - 1) * SY
                    Else
                        'if it's NOT an edge column neither an edge row
                        Continue For
                    End If
                    anchAllAnchors(intCount).A_s = Ab
                    anchAllAnchors(intCount).d = D
                    intCount += 1
                Next
            Next
        Else 'arrtype = "Grid"
            Dim intRow As Integer
            Dim intCol As Integer
            For intRow = 1 To NROW
                For intCol = 1 To NCOL
                    anchAllAnchors(intCount).x = LbeL - PLCLEFT - PLX / 2 + (intCol - 1) * SX
                    anchAllAnchors(intCount).y = LbeB - PLCBOTTOM - PLY / 2 + (intRow - 1) * SY
                    anchAllAnchors(intCount).A_s = Ab
                    anchAllAnchors(intCount).d = D
                    intCount += 1
                Next
            Next
        End If

        Dim sumx As Double = 0
        Dim sumy As Double = 0
        Dim avgx As Double = 0
        Dim avgy As Double = 0

        For intloop As Integer = 1 To anchAllAnchors.Count - 1
            sumx += anchAllAnchors(intloop).x
            sumy += anchAllAnchors(intloop).y
        Next
        ' The centroid is rounded to 2 decimals before it serves as the moment reference.
        avgx = Math.Round(sumx / (anchAllAnchors.Count - 1), 2)
        avgy = Math.Round(sumy / (anchAllAnchors.Count - 1), 2)

        Dim cncConcrete As strConcrete
        cncConcrete.fp_c = Fm
        ' Peak and ultimate strain are equal, and Concrete_fc_from_ec hard-codes the same 1/900,
        ' so a change to one needs the same change in the other.
        cncConcrete.e_c0 = 1 / 900
        cncConcrete.e_cu = 1 / 900

        Dim e_1new, e_2new, e_3new As Double
        e_1 = 0
        e_2 = 0
        e_3 = 0
        e_4 = 0
        A_factor = 0
        B_factor = 0
        D_factor = 0

        ' P_0 negates Puz because the solver counts masonry compression as positive force. Mox and
        ' Moy add the moment of P_0 about the anchor centroid (avgx, avgy).
        Dim P_0 As Double = -Puz
        Dim Mox As Double = Mux + P_0 * (PRECCY - avgy)
        Dim Moy As Double = Muy + P_0 * (PRECCX - avgx)
        Dim Pux As Double = SharedValues.Pux
        Dim Puy As Double = SharedValues.Puy
        Dim Moz As Double

        ' When N > 1, the offset of the shears from the centroid adds torsion. Otherwise Moz is 0
        ' and Calculate_shear_forces adds no torsion shear.
        If N > 1 Then
            Moz = Muz - Pux * (PRECCY - avgy) + Puy * (PRECCX - avgx)
        Else
            Moz = 0
        End If

        ' PLY is passed as N and PLX as B. Throughout the solver, y runs over N and x over B.
        Find_e1_e2_e3(PLY, PLX, P_0, Mox, Moy, cncConcrete, anchAllAnchors, stlSteel_1, e_1, e_2, e_3, e_4, A_factor, B_factor, D_factor)
        If CompAbort = True Then Exit Sub
        Determine_NA(PLY, PLX, e_1, e_2, e_3, e_4, A_factor, B_factor, D_factor, NA_x1, NA_y1, NA_x2, NA_y2)

        'If anchor capacities govern the compression force, then distribute the anchor capcaities over area and
        'no need to iterate
        'calculate et and area to calculate shear capacity

        Final_ex_ey(anchAllAnchors, T_anchors, final_anc_ex, final_anc_ey, final_T_ex, final_T_ey)

        Calculate_shear_forces(anchAllAnchors, Moz, Pux, Puy)
        ' This must follow Final_ex_ey, because it resets final_T_ex and final_T_ey to 0 when no
        ' anchor is in tension. Final_ex_ey itself relies on the T and intension left by the last
        ' BasePlate_C call.
        calculate_A_pt()

        NinT = 0
        For i As Integer = 1 To anchAllAnchors.Count - 1
            If anchAllAnchors(i).intension = True Then
                NinT = NinT + 1
            End If
        Next

    End Sub


    Private Function Concrete_fc_from_ec(cncConcrete As strConcrete, e_conc As Double) As Double
        ' Stress is linear in strain up to Fm at a strain of 1/900, and tension gives zero stress.
        ' Example: a strain of 1/1800 gives 0.5*Fm.
        Concrete_fc_from_ec = Math.Max(e_conc * 900 * Fm, 0)
    End Function
    Private Function Steel_fs_from_es(stlSteel As strSteel, e_steel As Double)
        ' Tension is negative here, so the cap at -Fy limits tensile stress.
        Steel_fs_from_es = Math.Max(e_steel * stlSteel.Es, -stlSteel.Fy)
    End Function
    ''' <summary>
    ''' Returns the strain at (x, y) on the plane through (x_1, y_1, e_1), (x_2, y_2, e_2) and (x_3,
    ''' y_3, e_3). Example: with e_1 = e_2 = e_3 = k, a and b are 0 and D is -k*c, so every point
    ''' returns k.
    ''' </summary>
    Public Function z_plane(e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, x, y)
        Dim a As Double 'vertical offset from origin - rho in the plate equation
        Dim b As Double 'horizontal offset from origin - sigma for x component in plate equation
        Dim c As Double 'horizontal offset from origin - sigma for y component in plate equation
        Dim D As Double 'constant value in plate equation

        'alternative way to calculate 'D' constant (based on online Matrix Determinant calculator)
        a = (y_1 * (e_2 - e_3) + y_2 * (e_3 - e_1) + y_3 * (e_1 - e_2))
        b = (e_1 * (x_2 - x_3) + e_2 * (x_3 - x_1) + e_3 * (x_1 - x_2))
        ' c is twice the signed area of the reference triangle, so the three points must not be
        ' collinear or the division below is by zero.
        c = (x_1 * (y_2 - y_3) + x_2 * (y_3 - y_1) + x_3 * (y_1 - y_2))
        D = (-(x_1 * (y_2 * e_3 - y_3 * e_2) + x_2 * (y_3 * e_1 - y_1 * e_3) + x_3 * (y_1 * e_2 - y_2 * e_1)))
        z_plane = (-(a * x + b * y + D)) / c
    End Function
    Private Function BasePlate_C(cncConcrete As strConcrete, e_1 As Double, e_2 As Double, e_3 As Double, _
            x_1 As Double, y_1 As Double, x_2 As Double, y_2 As Double, x_3 As Double, y_3 As Double, _
            N As Double, B As Double, intStep As Integer, ByRef anchAnchors() As strAnchors, stlSteelMaterial As strSteel)
        Dim x_meters As Double
        Dim y_meters As Double
        Dim e As Double
        Dim sig_c As Double
        Dim P_c As Double = 0
        Dim strains As Double
        Dim i_steps As Double
        Dim j_steps As Double
        i_steps = B / intStep
        j_steps = N / intStep

        Dim intAnchor As Integer
        Dim stress As Double
        Dim force As Double
        ' The loop ends an eighth of a step short of B/2, so Double rounding in Step neither adds
        ' nor drops a strip. That gives exactly intStep columns, each sampled at its centre.
        For x_meters = -B / 2 To B / 2 - i_steps / 8 Step i_steps
            For y_meters = -N / 2 To N / 2 - j_steps / 8 Step j_steps
                e = z_plane(e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, x_meters + i_steps / 2, y_meters + j_steps / 2)
                ' Positive strain is compression. With e_c0 = e_cu = 1/900, stress reaches Fm at
                ' the crushing strain, and any cell beyond it stops the whole computation through
                ' CompAbort.
                If e > cncConcrete.e_cu Then
                    MessageBox.Show("Masonry crushes under the base plate. Computation aborted!")
                    CompAbort = True
                    Exit Function
                End If
                sig_c = Concrete_fc_from_ec(cncConcrete, e)
                ' Cell forces are divided by 1000, and anchor forces below get the same scaling,
                ' so P_c and T_anchors add in the same units.
                P_c = P_c + sig_c * i_steps * j_steps / 1000
            Next y_meters
        Next x_meters

        ' These module totals are reset on every call, so after the search they describe the last
        ' plane evaluated.
        T_anchors = 0
        T_max_anc = 0
        For intAnchor = 1 To anchAnchors.Count - 1
            ' Only tensile (negative) strain is kept, so anchors in the compression zone carry no
            ' force and any tension T is negative. Masonry compression is positive, so the
            ' returned sum is the net compression.
            stress = Math.Min(z_plane(e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, anchAnchors(intAnchor).x, anchAnchors(intAnchor).y), 0)
            If Math.Abs(stress * stlSteelMaterial.Es) > Fy Then
                MessageBox.Show("Tension in one (or more) of the anchors exceeds the anchor tensile strength. Computation aborted!")
                CompAbort = True
                Exit Function
            End If
            anchAnchors(intAnchor).e_stl = stress
            anchAnchors(intAnchor).f_s = Steel_fs_from_es(stlSteelMaterial, stress)
            force = anchAnchors(intAnchor).f_s * anchAnchors(intAnchor).A_s
            anchAnchors(intAnchor).T = force
            ' intension is set only here. BasePlate_Mx and BasePlate_My overwrite T, f_s and e_stl
            ' for the same plane but leave this flag alone.
            If anchAnchors(intAnchor).T < 0 Then
                anchAnchors(intAnchor).intension = True
            Else
                anchAnchors(intAnchor).intension = False
            End If
            T_anchors = T_anchors + force / 1000
            ' T_max_anc starts at 0 and tension forces are negative, so it tracks the largest
            ' tension. When no anchor is in tension, T_max_ancid keeps its previous value.
            If T_max_anc > force / 1000 Then
                T_max_anc = force / 1000
                T_max_ancid = intAnchor
            End If
        Next
        BasePlate_C = P_c + T_anchors
    End Function

    Private Function BasePlate_Mx(cncConcrete As strConcrete, e_1 As Double, e_2 As Double, e_3 As Double, _
            x_1 As Double, y_1 As Double, x_2 As Double, y_2 As Double, x_3 As Double, y_3 As Double, _
            N As Double, B As Double, intStep As Integer, ByRef anchAnchors() As strAnchors, stlSteelMaterial As strSteel)
        Dim x_meters As Double
        Dim y_meters As Double
        Dim e As Double
        Dim sig_c As Double
        Dim Mx_c As Double = 0
        Dim strains As Double
        Dim i_steps As Double
        Dim j_steps As Double
        i_steps = B / intStep
        j_steps = N / intStep

        Dim intAnchor As Integer
        Dim stress As Double
        Dim force As Double
        Dim toti As Double
        For x_meters = -B / 2 To B / 2 - i_steps / 8 Step i_steps
            For y_meters = -N / 2 To N / 2 - j_steps / 8 Step j_steps
                e = z_plane(e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, x_meters + i_steps / 2, y_meters + j_steps / 2)
                If e > cncConcrete.e_cu Then
                    MessageBox.Show("Masonry crushes under the base plate. Computation aborted!")
                    CompAbort = True
                    Exit Function
                End If
                sig_c = Concrete_fc_from_ec(cncConcrete, e)
                Mx_c = Mx_c + sig_c * i_steps * j_steps / 1000 * (y_meters + j_steps / 2)
            Next y_meters
        Next x_meters

        toti = 0
        For intAnchor = 1 To anchAnchors.Count - 1
            stress = Math.Min(z_plane(e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, anchAnchors(intAnchor).x, anchAnchors(intAnchor).y), 0)
            If Math.Abs(stress * stlSteelMaterial.Es) > Fy Then
                MessageBox.Show("Tension in one (or more) of the anchors exceeds the anchor tensile strength. Computation aborted!")
                CompAbort = True
                Exit Function
            End If
            anchAnchors(intAnchor).e_stl = stress
            anchAnchors(intAnchor).f_s = Steel_fs_from_es(stlSteelMaterial, stress)
            force = anchAnchors(intAnchor).f_s * anchAnchors(intAnchor).A_s
            anchAnchors(intAnchor).T = force
            ' With a single row, the anchor moment arm is PRECCY - y instead of y. Final_ex_ey
            ' uses the same rule for final_T_ey.
            If NROW = 1 Then
                toti = toti + force / 1000 * (PRECCY - anchAnchors(intAnchor).y)
            Else
                toti = toti + force / 1000 * (anchAnchors(intAnchor).y)
            End If
        Next
        BasePlate_Mx = Mx_c + toti
    End Function
    Private Function BasePlate_My(cncConcrete As strConcrete, e_1 As Double, e_2 As Double, e_3 As Double, _
           x_1 As Double, y_1 As Double, x_2 As Double, y_2 As Double, x_3 As Double, y_3 As Double, _
           N As Double, B As Double, intStep As Integer, ByRef anchAnchors() As strAnchors, stlSteelMaterial As strSteel)
        Dim x_meters As Double
        Dim y_meters As Double
        Dim e As Double
        Dim sig_c As Double
        Dim My_c As Double = 0
        Dim strains As Double
        Dim i_steps As Double
        Dim j_steps As Double
        i_steps = B / intStep
        j_steps = N / intStep

        Dim intAnchor As Integer
        Dim stress As Double
        Dim force As Double
        Dim toti As Double
        For x_meters = -B / 2 To B / 2 - i_steps / 8 Step i_steps
            For y_meters = -N / 2 To N / 2 - j_steps / 8 Step j_steps
                e = z_plane(e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, x_meters + i_steps / 2, y_meters + j_steps / 2)
                If e > cncConcrete.e_cu Then
                    MessageBox.Show("Masonry crushes under the base plate. Computation aborted!")
                    CompAbort = True
                    Exit Function
                End If
                sig_c = Concrete_fc_from_ec(cncConcrete, e)
                My_c = My_c + sig_c * i_steps * j_steps / 1000 * (x_meters + i_steps / 2)
            Next y_meters
        Next x_meters

        toti = 0
        For intAnchor = 1 To anchAnchors.Count - 1
            stress = Math.Min(z_plane(e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, anchAnchors(intAnchor).x, anchAnchors(intAnchor).y), 0)
            If Math.Abs(stress * stlSteelMaterial.Es) > Fy Then
                MessageBox.Show("Tension in one (or more) of the anchors exceeds the anchor tensile strength. Computation aborted!")
                CompAbort = True
                Exit Function
            End If
            anchAnchors(intAnchor).e_stl = stress
            anchAnchors(intAnchor).f_s = Steel_fs_from_es(stlSteelMaterial, stress)
            force = anchAnchors(intAnchor).f_s * anchAnchors(intAnchor).A_s
            anchAnchors(intAnchor).T = force
            ' With a single column, the arm is PRECCX - x, matching the rule for final_T_ex in
            ' Final_ex_ey.
            If NCOL = 1 Then
                toti = toti + force / 1000 * (PRECCX - anchAnchors(intAnchor).x)
            Else
                toti = toti + force / 1000 * (anchAnchors(intAnchor).x)
            End If
        Next
        BasePlate_My = My_c + toti
    End Function

    ''' <summary>
    ''' Solves for the strain plane whose masonry and anchor resultants match sngP_r, sngM_rx and
    ''' sngM_ry. The anchor array is passed ByVal, but an array is a reference type, so the T, f_s,
    ''' e_stl and intension written during the search land in the caller's array.
    ''' </summary>
    Public Sub Find_e1_e2_e3(ByVal sngN As Double, ByVal sngB As Double, ByVal sngP_r As Double, ByVal sngM_rx As Double, _
        ByVal sngM_ry As Double, ByVal cncConcrete As strConcrete, ByVal anchAllAnchors() As strAnchors, _
        ByVal stlSteel As strSteel, ByRef e_1 As Double, ByRef e_2 As Double, ByRef e_3 As Double, _
        ByRef e_4 As Double, ByRef A_factor As Double, ByRef B_factor As Double, ByRef D_factor As Double)

        'Estimate ordered pair {e1, e2, e3} for a given {x, y, z} that equals the capacity of the baseplate.

        Dim NA_x1 As Double 'X-coordinate to describe the neutral axis
        Dim NA_y1 As Double 'Y-coordinate to describe the neutral axis
        Dim NA_x2 As Double 'X-coordinate to describe the neutral axis
        Dim NA_y2 As Double 'Y-coordinate to describe the neutral axis

        'Calculate the capacity of the base plate in the current scenario.
        Dim x_1 = -sngB / 2
        ' Points 1, 2 and 3 are the bottom-left, bottom-right and top-right corners. The top-left
        ' corner (x_point, y_point) is the fourth, and its strain becomes e_4.
        Dim y_1 = -sngN / 2

        Dim x_2 = sngB / 2
        Dim y_2 = -sngN / 2

        Dim x_3 = sngB / 2
        Dim y_3 = sngN / 2

        e_1 = 0
        e_2 = 0
        e_3 = 0

        Dim sngP_calc As Double
        Dim sngM_calc_x As Double
        Dim sngM_calc_y As Double

        Dim x_point, y_point As Double
        Dim z_point As Double
        x_point = -sngB / 2
        y_point = sngN / 2
        e_4 = 0

        'Preventing division by zero error
        If sngP_r = 0 Then
            ' sngP_r is ByVal, so this 0.1 only affects the ratio tests inside this routine.
            sngP_r = 0.1
        End If

        ' The branches follow which moments are zero, since a required moment is the divisor in
        ' its ratio test. With both moments zero, only the axial shift runs.
        If sngM_ry = 0 And sngM_rx <> 0 Then
            'Iterate the value of e_1, e_2, and e_3 until ratios of calculated to
            'required values are satisfied.
            Do Until ((sngM_calc_x / sngM_rx <= dblM_tolerance And sngM_calc_x / sngM_rx >= 1) And _
                      (sngP_calc / sngP_r <= dblP_tolerance And sngP_calc / sngP_r >= 1))

                'Iterate over value of e_1, e_2, and e_3
                Find_e1_e2_e3_P(sngN, sngB, sngP_r, cncConcrete, anchAllAnchors, e_1, e_2, e_3, x_1, y_1, _
                                x_2, y_2, x_3, y_3, sngP_calc, sngM_calc_x, sngM_calc_y, stlSteel)
                If CompAbort = True Then Exit Sub
                ' Fitting Mx tilts the plane and disturbs P, so the loop repeats both fits until
                ' the last results satisfy both ratios together. The calc values start at 0, so
                ' the body always runs at least once.
                Find_e1_e2_e3_Mx(sngN, sngB, sngM_rx, cncConcrete, anchAllAnchors, e_1, e_2, e_3, x_1, y_1, _
                                 x_2, y_2, x_3, y_3, sngP_calc, sngM_calc_x, sngM_calc_y, stlSteel)
                If CompAbort = True Then Exit Sub
            Loop

            e_4 = z_plane(e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, x_point, y_point)
            ' These are z_plane's a, b and D for the final plane, so the neutral axis is the line
            ' A_factor*x + B_factor*y + D_factor = 0.
            A_factor = y_1 * (e_2 - e_3) + y_2 * (e_3 - e_1) + y_3 * (e_1 - e_2)
            B_factor = e_1 * (x_2 - x_3) + e_2 * (x_3 - x_1) + e_3 * (x_1 - x_2)
            D_factor = (-(x_1 * (y_2 * e_3 - y_3 * e_2) + x_2 * (y_3 * e_1 - y_1 * e_3) + x_3 * (y_1 * e_2 - y_2 * e_1)))
        ElseIf sngM_ry <> 0 And sngM_rx = 0 Then
            Do Until ((sngM_calc_y / sngM_ry <= dblM_tolerance And sngM_calc_y / sngM_ry >= 1) And _
                      (sngP_calc / sngP_r <= dblP_tolerance And sngP_calc / sngP_r >= 1))

                Find_e1_e2_e3_P(sngN, sngB, sngP_r, cncConcrete, anchAllAnchors, e_1, e_2, e_3, x_1, y_1, _
                                x_2, y_2, x_3, y_3, sngP_calc, sngM_calc_x, sngM_calc_y, stlSteel)
                If CompAbort = True Then Exit Sub
                Find_e1_e2_e3_My(sngN, sngB, sngM_ry, cncConcrete, anchAllAnchors, e_1, e_2, e_3, x_1, y_1, _
                                 x_2, y_2, x_3, y_3, sngP_calc, sngM_calc_x, sngM_calc_y, stlSteel)
                If CompAbort = True Then Exit Sub
            Loop

            e_4 = z_plane(e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, x_point, y_point)
            A_factor = y_1 * (e_2 - e_3) + y_2 * (e_3 - e_1) + y_3 * (e_1 - e_2)
            B_factor = e_1 * (x_2 - x_3) + e_2 * (x_3 - x_1) + e_3 * (x_1 - x_2)
            D_factor = (-(x_1 * (y_2 * e_3 - y_3 * e_2) + x_2 * (y_3 * e_1 - y_1 * e_3) + x_3 * (y_1 * e_2 - y_2 * e_1)))
        ElseIf sngM_ry = 0 And sngM_rx = 0 Then
            Find_e1_e2_e3_P(sngN, sngB, sngP_r, cncConcrete, anchAllAnchors, e_1, e_2, e_3, x_1, y_1, _
                            x_2, y_2, x_3, y_3, sngP_calc, sngM_calc_x, sngM_calc_y, stlSteel)
            If CompAbort = True Then Exit Sub

            e_4 = z_plane(e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, x_point, y_point)
            A_factor = y_1 * (e_2 - e_3) + y_2 * (e_3 - e_1) + y_3 * (e_1 - e_2)
            B_factor = e_1 * (x_2 - x_3) + e_2 * (x_3 - x_1) + e_3 * (x_1 - x_2)
            D_factor = (-(x_1 * (y_2 * e_3 - y_3 * e_2) + x_2 * (y_3 * e_1 - y_1 * e_3) + x_3 * (y_1 * e_2 - y_2 * e_1)))
        Else

            'Iterate the value of e_1, e_2, and e_3 until ratios of calculated to
            'required values are satisfied.
            Do Until ((sngM_calc_y / sngM_ry <= dblM_tolerance And sngM_calc_y / sngM_ry >= 1) And _
                      (sngM_calc_x / sngM_rx <= dblM_tolerance And sngM_calc_x / sngM_rx >= 1) And _
                      (sngP_calc / sngP_r <= dblP_tolerance And sngP_calc / sngP_r >= 1))
                ' The x fit and the y fit alternate inside the outer loop. The outer loop ends
                ' only when P, Mx and My from the last evaluation all fall inside their bands.
                Do Until ((sngM_calc_x / sngM_rx <= dblM_tolerance And sngM_calc_x / sngM_rx >= 1) And _
                          (sngP_calc / sngP_r <= dblP_tolerance And sngP_calc / sngP_r >= 1))

                    'Iterate over value of e_1, e_2, and e_3
                    Find_e1_e2_e3_P(sngN, sngB, sngP_r, cncConcrete, anchAllAnchors, e_1, e_2, e_3, x_1, y_1, _
                                    x_2, y_2, x_3, y_3, sngP_calc, sngM_calc_x, sngM_calc_y, stlSteel)
                    If CompAbort = True Then Exit Sub
                    Find_e1_e2_e3_Mx(sngN, sngB, sngM_rx, cncConcrete, anchAllAnchors, e_1, e_2, e_3, x_1, y_1, _
                                     x_2, y_2, x_3, y_3, sngP_calc, sngM_calc_x, sngM_calc_y, stlSteel)
                    If CompAbort = True Then Exit Sub
                Loop

                Do Until ((sngM_calc_y / sngM_ry <= dblM_tolerance And sngM_calc_y / sngM_ry >= 1) And _
                          (sngP_calc / sngP_r <= dblP_tolerance And sngP_calc / sngP_r >= 1))

                    'Iterate over value of e_1, e_2, and e_3
                    Find_e1_e2_e3_P(sngN, sngB, sngP_r, cncConcrete, anchAllAnchors, e_1, e_2, e_3, x_1, y_1, _
                                    x_2, y_2, x_3, y_3, sngP_calc, sngM_calc_x, sngM_calc_y, stlSteel)
                    If CompAbort = True Then Exit Sub
                    Find_e1_e2_e3_My(sngN, sngB, sngM_ry, cncConcrete, anchAllAnchors, e_1, e_2, e_3, x_1, y_1, _
                                    x_2, y_2, x_3, y_3, sngP_calc, sngM_calc_x, sngM_calc_y, stlSteel)
                    If CompAbort = True Then Exit Sub
                Loop

            Loop

            e_4 = z_plane(e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, x_point, y_point)
            A_factor = y_1 * (e_2 - e_3) + y_2 * (e_3 - e_1) + y_3 * (e_1 - e_2)
            B_factor = e_1 * (x_2 - x_3) + e_2 * (x_3 - x_1) + e_3 * (x_1 - x_2)
            D_factor = (-(x_1 * (y_2 * e_3 - y_3 * e_2) + x_2 * (y_3 * e_1 - y_1 * e_3) + x_3 * (y_1 * e_2 - y_2 * e_1)))
        End If

    End Sub

    ''' <summary>
    ''' Shifts the plane uniformly until P_calc/sngP_r is inside the band. The first step is a fixed
    ''' nudge and later steps are secant steps. Mx_calc and My_calc come back for the same final
    ''' plane.
    ''' </summary>
    Private Sub Find_e1_e2_e3_P(ByVal sngN As Double, ByVal sngB As Double, ByVal sngP_r As Double, _
                    ByVal cncConcrete As strConcrete, ByVal anchAllAnchors() As strAnchors, ByRef e_1 As Double, _
                    ByRef e_2 As Double, ByRef e_3 As Double, ByVal x_1 As Double, ByVal y_1 As Double, ByVal x_2 As Double, _
                    ByVal y_2 As Double, ByVal x_3 As Double, ByVal y_3 As Double, ByRef P_calc As Double, ByRef Mx_calc As Double, _
                    ByRef My_calc As Double, ByVal stlSteel As strSteel)

        'Calculate initial capacities
        P_calc = BasePlate_C(cncConcrete, e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, sngN, sngB, m_intStep, anchAllAnchors, stlSteel)
        If CompAbort = True Then Exit Sub
        Mx_calc = BasePlate_Mx(cncConcrete, e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, sngN, sngB, m_intStep, anchAllAnchors, stlSteel)
        My_calc = BasePlate_My(cncConcrete, e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, sngN, sngB, m_intStep, anchAllAnchors, stlSteel)

        If (P_calc / sngP_r <= dblP_tolerance And P_calc / sngP_r >= 1) Then
            'The combination of e_1, e_2, and e_3 result in the required capacity
            Exit Sub
        End If

        'The capacity from the combination of e_1, e_2, and e_3 does not produce the required capacity.
        'Iterate to find a combination of e_1, e_2, and e_3 that each improve the capacity.

        'Nudge values of e_1, e_2, and e_3 upward or downward by a small amount.
        'This incremental change is selected to insure that calculated capacity
        'increases.
        Dim e_delta_prev, e_1new, e_2new, e_3new As Double
        FindNew_e_P(e_1, e_2, e_3, e_delta_prev, e_1new, e_2new, e_3new, P_calc, _
                    0, sngP_r, dblP_tolerance, "Nudge")

        'Recalculate capacity under general method.
        Dim P_prev As Double
        P_prev = P_calc

        'Improve estimate of e_1, e_2, and e_3 until calculated capacity is in the desired range.
        Do Until (P_calc / sngP_r <= dblP_tolerance And P_calc / sngP_r >= 1)
            ' The pending step is applied at the top of the loop, so the nudge computed above is
            ' the first change evaluated.
            e_1 = e_1new
            e_2 = e_2new
            e_3 = e_3new

            P_calc = BasePlate_C(cncConcrete, e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, sngN, sngB, m_intStep, anchAllAnchors, stlSteel)
            If CompAbort = True Then Exit Sub
            Mx_calc = BasePlate_Mx(cncConcrete, e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, sngN, sngB, m_intStep, anchAllAnchors, stlSteel)
            If CompAbort = True Then Exit Sub
            My_calc = BasePlate_My(cncConcrete, e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, sngN, sngB, m_intStep, anchAllAnchors, stlSteel)
            If CompAbort = True Then Exit Sub

            'Iterate on variable representing displacement of NA.
            FindNew_e_P(e_1, e_2, e_3, e_delta_prev, e_1new, e_2new, e_3new, P_calc, P_prev, sngP_r, dblP_tolerance, m_IterationMethod)
            ' P_prev is saved after FindNew_e_P, because the secant needs the values before and
            ' after the step it has just sized.
            P_prev = P_calc
        Loop

    End Sub


    Private Sub FindNew_e_P(ByVal e_1 As Double, ByVal e_2 As Double, ByVal e_3 As Double, ByRef e_delta_prev As Double, _
                            ByRef e_1new As Double, ByRef e_2new As Double, ByRef e_3new As Double, ByVal P_calc As Double, _
                            ByVal P_calc_prev As Double, ByVal P_r As Double, ByVal dbP_tolerance As Double, _
                            ByVal strMethod As String)

        '------------------------------------------------------------------------------------------------------
        'PURPOSE - This procedure is used to improve the amplitude and/or orientation of the plane fit to the
        '       masonry stress block under the baseplate. This is accomplished by adjusting the values of the
        '       parameters ("e" values) a baseplate strains at the location of a triage of reference points.
        '       The sign of the "e" values determine which side of the baseplate that the masonry can
        '       be expected to act in compression (note that for the baseplate under appreciable compression
        '       force, the masonry under the back side of the plate in the same direction as the moment will be in tension.
        '
        'DATE    - Created: July 15, 2015
        '
        '------------------------------------------------------------------------------------------------------
        Dim e_delta As Double
        Select Case strMethod
            Case "Linear"
                ' This is a secant step. The last step e_delta_prev moved P from P_calc_prev to
                ' P_calc, and the new step is scaled to reach the middle of the band,
                ' P_r*(1+tol)/2. Example: with P_r = 100 and tol = 1.005 the target is 100.25; if
                ' a step of 0.00001 moved P from 90 to 92, the next step is 0.00001/2*(100.25-92)
                ' = 0.00004125. If two successive P values are equal, the Double division yields
                ' Infinity or NaN rather than an exception.
                e_delta = e_delta_prev / (P_calc - P_calc_prev) * (P_r * ((dbP_tolerance + 1) / 2) - P_calc)
            Case Else
                ' The "Nudge" call, and any method other than "Linear", takes a fixed 0.00001 step
                ' toward the target. It comes first because the secant needs a previous step and a
                ' previous value.
                If P_calc < P_r Then
                    e_delta = 0.00001
                Else
                    e_delta = -0.00001
                End If
        End Select

        ' Adding the same delta to all three reference strains shifts the plane without tilting
        ' it, so the step mainly changes the axial resultant.
        e_1new = e_1 + e_delta
        e_2new = e_2 + e_delta
        e_3new = e_3 + e_delta

        'Remember the value of e_delta for future iterations.
        e_delta_prev = e_delta
    End Sub

    ''' <summary>
    ''' Each call restarts with e_delta_prev = 0 and a fixed nudge before switching to secant steps.
    ''' </summary>
    Private Sub Find_e1_e2_e3_Mx(ByVal sngN As Double, ByVal sngB As Double, ByVal sngM_rx As Double, ByVal cncConcrete As strConcrete, ByVal anchAllAnchors() As strAnchors, ByRef e_1 As Double, _
                                 ByRef e_2 As Double, ByRef e_3 As Double, ByVal x_1 As Double, ByVal y_1 As Double, _
                                 ByVal x_2 As Double, ByVal y_2 As Double, ByVal x_3 As Double, ByVal y_3 As Double, _
                                 ByRef P_calc As Double, ByRef Mx_calc As Double, ByRef My_calc As Double, _
                                 ByVal stlSteel As strSteel)
        '------------------------------------------------------------------------------------------------------
        'PURPOSE - This procedure is used to find a combination of strains at the reference points under the baseplate
        '       that results in a capacity about the x axis that is equal to the actual loading about the x-axis.
        '       Note that the procedure essentially produces the plane fit the baseplate strain response, orients it,
        '       and tilts it until a combination of strains at the reference location produces an acceptable combination
        '       of forces and moments for the baseplate and anchors.
        '       Note that the x-direction for the purposes of computing this response is perpendicular to the applied moment
        '
        'DATE    - Created: July 15, 2015
        '
        '------------------------------------------------------------------------------------------------------
        Dim e_1new, e_2new, e_3new, e_delta_prev As Double

        'Calculate initial capacities
        P_calc = BasePlate_C(cncConcrete, e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, sngN, sngB, m_intStep, anchAllAnchors, stlSteel)
        Mx_calc = BasePlate_Mx(cncConcrete, e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, sngN, sngB, m_intStep, anchAllAnchors, stlSteel)
        My_calc = BasePlate_My(cncConcrete, e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, sngN, sngB, m_intStep, anchAllAnchors, stlSteel)

        If (Mx_calc / sngM_rx <= dblM_tolerance And Mx_calc / sngM_rx >= 1) Then
            'Baseplate strain response plane that results in adequate capacity has already been found.
            Exit Sub
        End If

        'The capacity from the combination of e_1, e_2, and e_3 is less that the required capacity.
        'Iterate to find a combination of e_1, e_2, and e_3 that each improve the capacity.

        'Nudge values of e_1, e_2, and e_3 upward or downward by a small amount.
        'This incremental change is selected to insure that calculated capacity
        'increases.
        FindNew_e_Mx(e_1, e_2, e_3, e_delta_prev, e_1new, e_2new, e_3new, Mx_calc, _
                     0, sngM_rx, dblM_tolerance, "Nudge")

        Dim M_prev As Double
        'Recalculate capacity under general method.
        M_prev = Mx_calc

        'Improve estimate of e_1, e_2, and e_3 until calculated capacity is in the desired range.
        Do Until (Mx_calc / sngM_rx <= dblM_tolerance And Mx_calc / sngM_rx >= 1)
            e_1 = e_1new
            e_2 = e_2new
            e_3 = e_3new

            ' BasePlate_C still runs on every pass, so P_calc, T_anchors and intension stay
            ' current for the caller's combined test.
            Mx_calc = BasePlate_Mx(cncConcrete, e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, sngN, sngB, m_intStep, anchAllAnchors, stlSteel)
            If CompAbort = True Then Exit Sub
            P_calc = BasePlate_C(cncConcrete, e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, sngN, sngB, m_intStep, anchAllAnchors, stlSteel)
            If CompAbort = True Then Exit Sub
            My_calc = BasePlate_My(cncConcrete, e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, sngN, sngB, m_intStep, anchAllAnchors, stlSteel)
            If CompAbort = True Then Exit Sub

            'Iterate on variable representing displacement of NA.
            FindNew_e_Mx(e_1, e_2, e_3, e_delta_prev, e_1new, e_2new, e_3new, Mx_calc, M_prev, sngM_rx, dblM_tolerance, m_IterationMethod)
            M_prev = Mx_calc
        Loop
    End Sub

    Private Sub FindNew_e_Mx(ByVal e_1 As Double, ByVal e_2 As Double, ByVal e_3 As Double, ByRef e_delta_prev As Double, _
                             ByRef e_1new As Double, ByRef e_2new As Double, ByRef e_3new As Double, ByVal Mx_calc As Double, _
                             ByVal Mx_calc_prev As Double, ByVal M_rx As Double, ByVal dbM_tolerance As Double, _
                             ByVal strMethod As String)

        '------------------------------------------------------------------------------------------------------
        'PURPOSE - This procedure is used to improve the amplitude and/or orientation of the plane fit to the
        '       masonry stress block under the baseplate. This is accomplished by adjusting the values of the
        '       parameters ("e" values) a baseplate strains at the location of a triage of reference points.
        '
        'DATE    - Created: July 15, 2015
        '
        '------------------------------------------------------------------------------------------------------

        Dim e_delta As Double
        Select Case strMethod
            Case "Linear"
                e_delta = e_delta_prev / (Mx_calc - Mx_calc_prev) * (M_rx * ((dbM_tolerance + 1) / 2) - Mx_calc)
            Case Else
                If Mx_calc < M_rx Then
                    e_delta = 0.00001
                Else
                    e_delta = -0.00001
                End If
        End Select

        ' The two strains on y = -N/2 go down and the one on y = +N/2 goes up by the same amount.
        ' That changes the strain by delta*2y/N, a rotation about the line y = 0. A positive delta
        ' adds compression where y > 0 and raises Mx_calc, which matches the sign the nudge picks.
        e_1new = e_1 - e_delta
        e_2new = e_2 - e_delta
        e_3new = e_3 + e_delta

        'Remember the value of e_delta for future iterations.
        e_delta_prev = e_delta
    End Sub
    Private Sub Find_e1_e2_e3_My(ByVal sngN As Double, ByVal sngB As Double, ByVal sngM_ry As Double, _
                                 ByVal cncConcrete As strConcrete, ByVal anchAllAnchors() As strAnchors, ByRef e_1 As Double, _
                                 ByRef e_2 As Double, ByRef e_3 As Double, ByVal x_1 As Double, ByVal y_1 As Double, _
                                 ByVal x_2 As Double, ByVal y_2 As Double, ByVal x_3 As Double, ByVal y_3 As Double, _
                                 ByRef P_calc As Double, ByRef Mx_calc As Double, ByRef My_calc As Double, _
                                 ByVal stlSteel As strSteel)
        '------------------------------------------------------------------------------------------------------
        'PURPOSE - This procedure is used to find a combination of strains at the reference points under the baseplate
        '       that results in a capacity about the y axis that is equal to the actual loading about the y-axis.
        '       Note that the procedure essentially produces the plane fit the baseplate strain response, orients it,
        '       and tilts it until a combination of strains at the reference location produces an acceptable combination
        '       of forces and moments for the baseplate and anchors.
        '       Note that the x-direction for the purposes of computing this response is perpendicular to the applied moment
        '
        'DATE    - Created: July 15, 2015
        '
        '------------------------------------------------------------------------------------------------------
        Dim e_1new, e_2new, e_3new, e_delta_prev As Double

        'Calculate initial capacities
        P_calc = BasePlate_C(cncConcrete, e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, sngN, sngB, m_intStep, anchAllAnchors, stlSteel)
        Mx_calc = BasePlate_Mx(cncConcrete, e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, sngN, sngB, m_intStep, anchAllAnchors, stlSteel)
        My_calc = BasePlate_My(cncConcrete, e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, sngN, sngB, m_intStep, anchAllAnchors, stlSteel)

        If (My_calc / sngM_ry <= dblM_tolerance And My_calc / sngM_ry >= 1) Then
            'Baseplate strain response plane that results in adequate capacity has already been found.
            Exit Sub
        End If

        'The capacity from the combination of e_1, e_2, and e_3 is less that the required capacity.
        'Iterate to find a combination of e_1, e_2, and e_3 that each improve the capacity.

        'Nudge values of e_1, e_2, and e_3 upward or downward by a small amount.
        'This incremental change is selected to insure that calculated capacity
        'increases.
        FindNew_e_My(e_1, e_2, e_3, e_delta_prev, e_1new, e_2new, e_3new, My_calc, _
                     0, sngM_ry, dblM_tolerance, "Nudge")

        Dim M_prev As Double
        'Recalculate capacity under general method.
        M_prev = My_calc

        'Improve estimate of e_1, e_2, and e_3 until calculated capacity is in the desired range.
        Do Until (My_calc / sngM_ry <= dblM_tolerance And My_calc / sngM_ry >= 1)
            e_1 = e_1new
            e_2 = e_2new
            e_3 = e_3new

            My_calc = BasePlate_My(cncConcrete, e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, sngN, sngB, m_intStep, anchAllAnchors, stlSteel)
            If CompAbort = True Then Exit Sub
            P_calc = BasePlate_C(cncConcrete, e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, sngN, sngB, m_intStep, anchAllAnchors, stlSteel)
            If CompAbort = True Then Exit Sub
            Mx_calc = BasePlate_Mx(cncConcrete, e_1, e_2, e_3, x_1, y_1, x_2, y_2, x_3, y_3, sngN, sngB, m_intStep, anchAllAnchors, stlSteel)
            If CompAbort = True Then Exit Sub

            'Iterate on variable representing displacement of NA.
            FindNew_e_My(e_1, e_2, e_3, e_delta_prev, e_1new, e_2new, e_3new, My_calc, M_prev, sngM_ry, dblM_tolerance, m_IterationMethod)
            M_prev = My_calc
        Loop
    End Sub
    Private Sub FindNew_e_My(ByVal e_1 As Double, ByVal e_2 As Double, ByVal e_3 As Double, ByRef e_delta_prev As Double, _
                             ByRef e_1new As Double, ByRef e_2new As Double, ByRef e_3new As Double, ByVal My_calc As Double, _
                             ByVal My_calc_prev As Double, ByVal M_ry As Double, ByVal dbM_tolerance As Double, _
                             ByVal strMethod As String)

        '------------------------------------------------------------------------------------------------------
        'PURPOSE - This procedure is used to improve the amplitude and/or orientation of the plane fit to the
        '       masonry stress block under the baseplate. This is accomplished by adjusting the values of the
        '       parameters ("e" values) a baseplate strains at the location of a triage of reference points.
        '
        'DATE    - Created: July 15, 2015
        '
        '------------------------------------------------------------------------------------------------------

        Dim e_delta As Double
        Select Case strMethod
            Case "Linear"
                e_delta = e_delta_prev / (My_calc - My_calc_prev) * (M_ry * ((dbM_tolerance + 1) / 2) - My_calc)
            Case Else
                If My_calc < M_ry Then
                    e_delta = 0.00001
                Else
                    e_delta = -0.00001
                End If
        End Select

        ' The strain at x = -B/2 goes down and both at x = +B/2 go up, changing the strain by
        ' delta*2x/B. That is a rotation about the line x = 0, and a positive delta raises
        ' My_calc.
        e_1new = e_1 - e_delta
        e_2new = e_2 + e_delta
        e_3new = e_3 + e_delta

        'Remember the value of e_delta for future iterations.
        e_delta_prev = e_delta
    End Sub

    ''' <summary>
    ''' Finds where the zero-strain line crosses the plate edges from the corner strains: e_1
    ''' bottom-left, e_2 bottom-right, e_3 top-right, e_4 top-left. On a vertical edge x = c, the
    ''' crossing is y = (-A*c - D)/B; on a horizontal edge y = c, it is x = (-B*c - D)/A.
    ''' </summary>
    Public Sub Determine_NA(ByVal sngN As Double, ByVal sngB As Double, ByRef e_1 As Double, ByRef e_2 As Double, _
                            ByRef e_3 As Double, ByRef e_4 As Double, ByRef A_factor As Double, ByRef B_factor As Double, _
                            ByRef D_factor As Double, ByRef NA_x1 As Double, ByRef NA_y1 As Double, _
                            ByRef NA_x2 As Double, ByRef NA_y2 As Double)
        'Calculate the capacity of the base plate in the current scenario.

        Dim x_1 = -sngB / 2
        Dim y_1 = -sngN / 2

        Dim x_2 = sngB / 2
        Dim y_2 = -sngN / 2

        Dim x_3 = sngB / 2
        Dim y_3 = sngN / 2

        Dim x_4 = -sngB / 2
        Dim y_4 = sngN / 2


        ' If all four corners share one sign, no neutral axis crosses the plate, and both ends are
        ' set to corner 1. Math.Sign returns 0 for an exactly zero strain, so such a corner forms
        ' its own group.
        If Math.Sign(e_1) = Math.Sign(e_2) And Math.Sign(e_1) = Math.Sign(e_3) And Math.Sign(e_1) = Math.Sign(e_4) Then
            NA_x1 = x_1
            NA_y1 = y_1
            NA_x2 = x_1
            NA_y2 = y_1
        ElseIf Math.Sign(e_1) = Math.Sign(e_2) And Math.Sign(e_1) = Math.Sign(e_3) Then
            NA_x1 = x_1
            NA_y1 = (-A_factor * x_1 - D_factor) / (B_factor)
            NA_x2 = (-B_factor * y_4 - D_factor) / (A_factor)
            NA_y2 = y_4
        ElseIf Math.Sign(e_1) = Math.Sign(e_2) And Math.Sign(e_1) = Math.Sign(e_4) Then
            NA_x1 = x_2
            NA_y1 = (-A_factor * x_2 - D_factor) / (B_factor)
            NA_x2 = (-B_factor * y_4 - D_factor) / (A_factor)
            NA_y2 = y_4
        ElseIf Math.Sign(e_1) = Math.Sign(e_4) And Math.Sign(e_1) = Math.Sign(e_3) Then
            NA_x1 = x_2
            NA_y1 = (-A_factor * x_2 - D_factor) / (B_factor)
            NA_x2 = (-B_factor * y_1 - D_factor) / (A_factor)
            NA_y2 = y_1
        ElseIf Math.Sign(e_1) = Math.Sign(e_2) Then
            NA_x1 = x_1
            NA_y1 = (-A_factor * x_1 - D_factor) / (B_factor)
            NA_x2 = x_2
            NA_y2 = (-A_factor * x_2 - D_factor) / (B_factor)
        ElseIf Math.Sign(e_1) = Math.Sign(e_4) Then
            NA_x1 = (-B_factor * y_4 - D_factor) / (A_factor)
            NA_y1 = y_4
            NA_x2 = (-B_factor * y_1 - D_factor) / (A_factor)
            NA_y2 = y_1
        Else
            NA_x1 = x_1
            NA_y1 = (-A_factor * x_1 - D_factor) / (B_factor)
            NA_x2 = (-B_factor * y_1 - D_factor) / (A_factor)
            NA_y2 = y_1
        End If

    End Sub
    Public Sub Final_ex_ey(ByRef anchAnchors() As strAnchors, ByRef T_anchors As Double, ByRef final_anc_ex As Double, _
                           ByRef final_anc_ey As Double, ByRef final_T_ex As Double, ByRef final_T_ey As Double)
        'these values occur when anchor tensile capacity governs the solution

        '------------------------------------------------------------------------------------------------------
        'PURPOSE:
        '       It determines the location of the resultant of the tensile forces on the anchors
        '
        'INPUT:
        '       anchAnchors = the anchor x,y coordinates and T forces
        '
        'RETURN:
        '       final_anc_ex, final_anc_ey = the eccentricity (from the anchor group c.g.) of the resultant of the anchor tension resultant
        '-----------------------------------------------------------------------------------------------------

        Dim intAnchor As Integer
        Dim intCount As Integer = 0
        Dim sumx As Double = 0
        Dim sumy As Double = 0
        Dim sumforcey As Double = 0
        Dim sumforcex As Double = 0

        For intAnchor = 1 To anchAnchors.Count - 1
            If anchAnchors(intAnchor).intension = True Then
                intCount += 1
                sumx = sumx + anchAnchors(intAnchor).x
                sumy = sumy + anchAnchors(intAnchor).y
                sumforcey = sumforcey + anchAnchors(intAnchor).T * anchAnchors(intAnchor).y
                sumforcex = sumforcex + anchAnchors(intAnchor).T * anchAnchors(intAnchor).x
            End If
        Next intAnchor
        ' With no anchor in tension, intCount is 0 and these Double divisions give NaN.
        ' calculate_A_pt later resets final_T_ex and final_T_ey to 0, but final_anc_ex and
        ' final_anc_ey stay NaN.
        final_anc_ex = sumx / intCount
        final_anc_ey = sumy / intCount
        ' T is raw force while T_anchors is summed in thousandths, so sumforcey / T_anchors / 1000
        ' is the force-weighted y of the tension anchors. Example: T = -2000 at y = 3 and -1000 at
        ' y = -3 give -3000 / -3 / 1000 = 1; with final_anc_ey = 0 the eccentricity is 1.
        If NROW = 1 Then
            final_T_ey = PRECCY - final_anc_ey
        Else
            'this is eccentricity from edge of base plate
            final_T_ey = sumforcey / T_anchors / 1000 - final_anc_ey
        End If

        If NCOL = 1 Then
            final_T_ex = PRECCX - final_anc_ex
        Else
            final_T_ex = sumforcex / T_anchors / 1000 - final_anc_ex
        End If

    End Sub
    ''' <summary>
    ''' Gives each anchor an equal share of direct shear plus a torsion share proportional to its
    ''' distance from the anchor centroid. The ByRef loads are only read.
    ''' </summary>
    Public Sub Calculate_shear_forces(ByRef anchAllAnchors() As strAnchors, ByRef sngM_rz As Double, _
                                      ByRef sngV_rx As Double, ByRef sngV_ry As Double)
        '------------------------------------------------------------------------------------------------------
        'PURPOSE:
        '       It calculates and stores the different values of shear in all the anchors
        'INPUT:
        '       anchAllAnchors = The structure that contains all the anchors properties
        '       sngM_rz, sngV_rx, sngV_ry = total moment and shears
        '
        'DATE:  18 Jan, 2019
        'RETURN:
        '-----------------------------------------------------------------------------------------------------
        Dim intAnchor As Integer
        Dim sngII As Double = 0
        Dim avgx, avgy, sumx, sumy As Double
        Dim cnt As Integer
        Dim totalr As Double 'the total distance of a an anchor from the others
        Dim aa, bb As Double 'for intermediate calculations

        sumx = 0
        sumy = 0
        'average values of the anchors
        For intAnchor = 1 To anchAllAnchors.Count - 1
            ' Direct shear is split equally among all anchors before torsion is added. Slot 0 of
            ' the array is empty, so Count - 1 is the anchor count.
            anchAllAnchors(intAnchor).V_x = sngV_rx / (anchAllAnchors.Count - 1)
            anchAllAnchors(intAnchor).V_y = sngV_ry / (anchAllAnchors.Count - 1)
            sumx = sumx + anchAllAnchors(intAnchor).x
            sumy = sumy + anchAllAnchors(intAnchor).y
        Next intAnchor
        avgx = sumx / (anchAllAnchors.Count - 1)
        avgy = sumy / (anchAllAnchors.Count - 1)

        totalr = 0
        For cnt = 1 To anchAllAnchors.Count - 1
            aa = Math.Abs(avgx - anchAllAnchors(cnt).x)
            bb = Math.Abs(avgy - anchAllAnchors(cnt).y)
            anchAllAnchors(cnt).V_dist = Math.Sqrt((aa ^ 2) + (bb ^ 2)) 'the distance of an anchor from the average position of the anchors
            ' A zero distance would divide by zero in the ratio to anchor 1's distance. The small
            ' floor keeps that ratio finite and gives an anchor on the centroid almost no torsion
            ' shear.
            If anchAllAnchors(cnt).V_dist = 0 Then
                anchAllAnchors(cnt).V_dist = 0.00000001
            End If
            ' totalr ends as the sum of d_i^2/d_1. Setting V_trsn_i = (M/totalr)*d_i/d_1 makes
            ' each torsion shear proportional to its distance, and the moments sum to M: Σ
            ' V_trsn_i*d_i = M*(Σ d_i^2/d_1)/totalr = M. Example: four anchors each 5 from the
            ' centroid give totalr = 20 and 0.05*M per anchor, and 4*0.05*M*5 = M.
            totalr = totalr + (anchAllAnchors(cnt).V_dist * (anchAllAnchors(cnt).V_dist / anchAllAnchors(1).V_dist)) 'the sum of the distances times the sum of the the distances of all anchors from each other
            'find the angle of the movement of the anchors to the average of all anchors
            '--- phi angle is increasing from positive x-axis to the positive y-axis
            If Math.Abs(avgy - anchAllAnchors(cnt).y) = 0 Then
                anchAllAnchors(cnt).V_angle = (Math.PI / 2) - Math.Atan(0.00000001 / Math.Abs(avgx - anchAllAnchors(cnt).x))
            Else
                ' Sin(V_angle) equals |dx|/d and Cos(V_angle) equals |dy|/d, so the torsion shear
                ' acts perpendicular to the line from the centroid. When dx is 0, |dy|/0 is
                ' +Infinity for Double, Atan gives π/2, and V_angle is 0, which puts all the
                ' torsion shear in x.
                anchAllAnchors(cnt).V_angle = (Math.PI / 2) - Math.Atan(Math.Abs(avgy - anchAllAnchors(cnt).y) / Math.Abs(avgx - anchAllAnchors(cnt).x))
            End If
        Next cnt

        Vxpos_tot = 0
        Vxneg_tot = 0
        Vypos_tot = 0
        Vyneg_tot = 0
        Vxpos_max = 0
        Vxneg_max = 0
        Vypos_max = 0
        Vyneg_max = 0
        For intAnchor = 1 To anchAllAnchors.Count - 1
            ' With zero torsion V_trsn is not written, and V_x and V_y keep the equal share.
            If sngM_rz = 0 Then
            Else
                'transverse shear from center of anchor group due to twisting or offset moment
                '--- how much the transverse shear is moved from its original value (in case there is shear
                If intAnchor = 1 Then
                    anchAllAnchors(intAnchor).V_trsn = sngM_rz / totalr 'only for the first anchor, to make it the base of comparison.
                Else
                    anchAllAnchors(intAnchor).V_trsn = anchAllAnchors(1).V_trsn * (anchAllAnchors(intAnchor).V_dist / anchAllAnchors(1).V_dist)
                End If
                ' These signs make a positive sngM_rz act counter-clockwise. Anchors right of the
                ' centroid gain V_y and those left lose it; anchors above lose V_x and those below
                ' gain it. An anchor exactly level with the centroid in one direction gets no
                ' torsion component from that test.
                If anchAllAnchors(intAnchor).x > avgx Then
                    anchAllAnchors(intAnchor).V_y = anchAllAnchors(intAnchor).V_y + (anchAllAnchors(intAnchor).V_trsn * Math.Sin(anchAllAnchors(intAnchor).V_angle))
                ElseIf anchAllAnchors(intAnchor).x < avgx Then
                    anchAllAnchors(intAnchor).V_y = anchAllAnchors(intAnchor).V_y - (anchAllAnchors(intAnchor).V_trsn * Math.Sin(anchAllAnchors(intAnchor).V_angle))
                End If
                If anchAllAnchors(intAnchor).y > avgy Then
                    anchAllAnchors(intAnchor).V_x = anchAllAnchors(intAnchor).V_x - (anchAllAnchors(intAnchor).V_trsn * Math.Cos(anchAllAnchors(intAnchor).V_angle))
                ElseIf anchAllAnchors(intAnchor).y < avgy Then
                    anchAllAnchors(intAnchor).V_x = anchAllAnchors(intAnchor).V_x + (anchAllAnchors(intAnchor).V_trsn * Math.Cos(anchAllAnchors(intAnchor).V_angle))
                End If
            End If

            anchAllAnchors(intAnchor).V_ttl = Math.Sqrt((anchAllAnchors(intAnchor).V_x ^ 2) + _
                     (anchAllAnchors(intAnchor).V_y ^ 2))

            'get the maximum and total values of shear
            If anchAllAnchors(intAnchor).V_x >= 0 Then
                Vxpos_tot = Vxpos_tot + anchAllAnchors(intAnchor).V_x
                If anchAllAnchors(intAnchor).V_x > Vxpos_max Then
                    Vxpos_max = anchAllAnchors(intAnchor).V_x
                    Vxpos_max_id = intAnchor
                End If
            End If
            If anchAllAnchors(intAnchor).V_x < 0 Then
                Vxneg_tot = Vxneg_tot + anchAllAnchors(intAnchor).V_x
                If anchAllAnchors(intAnchor).V_x < Vxneg_max Then
                    Vxneg_max = anchAllAnchors(intAnchor).V_x
                    Vxneg_max_id = intAnchor
                End If
            End If
            If anchAllAnchors(intAnchor).V_y >= 0 Then
                Vypos_tot = Vypos_tot + anchAllAnchors(intAnchor).V_y
                If anchAllAnchors(intAnchor).V_y > Vypos_max Then
                    Vypos_max = anchAllAnchors(intAnchor).V_y
                    Vypos_max_id = intAnchor
                End If
            End If
            If anchAllAnchors(intAnchor).V_y < 0 Then
                Vyneg_tot = Vyneg_tot + anchAllAnchors(intAnchor).V_y
                If anchAllAnchors(intAnchor).V_y < Vyneg_max Then
                    Vyneg_max = anchAllAnchors(intAnchor).V_y
                    Vyneg_max_id = intAnchor
                End If
            End If
        Next intAnchor
        Vx_anchors = Vxpos_tot + Vxneg_tot
        Vy_anchors = Vypos_tot + Vyneg_tot

    End Sub
    ''' <summary>
    ''' With no net anchor tension, Apt is the whole box around the group. Otherwise it is the union
    ''' of circles of radius Lb around the tension anchors, clipped to that box and counted on a
    ''' 0.05 grid.
    ''' </summary>
    Public Sub calculate_A_pt()
        Dim STP_INCR As Single = 0.05
        Dim STP_LEN As Single = STP_INCR
        ' The box extends past the first and last anchors by Lb or the edge distance, whichever is
        ' smaller.
        Dim x_left_edge As Single = anchAllAnchors(1).x - Math.Min(Lb, LbeL)
        Dim x_right_edge As Single = anchAllAnchors(anchAllAnchors.Count - 1).x + Math.Min(Lb, LbeR)
        Dim y_bottom_edge As Single = anchAllAnchors(1).y - Math.Min(Lb, LbeB)
        Dim y_top_edge As Single = anchAllAnchors(anchAllAnchors.Count - 1).y + Math.Min(Lb, LbeT)
        Dim x As Single
        Dim y As Single
        Dim cnt_x, cnt_y As Integer
        Dim NUM_STEP_X As Integer
        ' T_anchors is 0 when no anchor is in tension, which gives the full box.
        If T_anchors >= 0 Then
            Apt = (x_right_edge - x_left_edge) * (y_top_edge - y_bottom_edge)
            final_T_ex = 0
            final_T_ey = 0
        Else
            ' The flag grid is square on the larger side, so both indices fit. Example: a 2 by 1.5
            ' box gives 2/0.05 + 1 = 41 steps and 42 slots per index.
            NUM_STEP_X = Math.Max(x_right_edge - x_left_edge, y_top_edge - y_bottom_edge) / STP_INCR + 1
            Dim iArray(NUM_STEP_X, NUM_STEP_X, 1) As Integer
            Apt = 0
            For intAnchor As Integer = 1 To anchAllAnchors.Count - 1
                If anchAllAnchors(intAnchor).intension = True Then
                    cnt_x = 1
                    cnt_y = 1
                    ' Single-precision Step accumulates rounding, and the half-step margin on the
                    ' end keeps an extra row or column from being visited.
                    For x = x_left_edge To x_right_edge - STP_INCR / 2 Step STP_INCR
                        For y = y_bottom_edge To y_top_edge - STP_LEN / 2 Step STP_LEN
                            ' A cell is flagged the first time it lies within Lb of any tension
                            ' anchor, so overlapping circles count once. Each cell adds 0.05*0.05
                            ' = 0.0025.
                            If iArray(cnt_x - 1, cnt_y - 1, 0) <> 1 Then
                                If (((x + STP_INCR / 2 - anchAllAnchors(intAnchor).x) ^ 2 + (y + STP_LEN / 2 - anchAllAnchors(intAnchor).y) ^ 2) ^ 0.5) <= Lb Then
                                    Apt = Apt + STP_INCR * STP_LEN
                                    iArray(cnt_x - 1, cnt_y - 1, 0) = 1
                                End If
                            End If
                            cnt_y += 1
                        Next y
                        cnt_y = 1
                        cnt_x += 1
                    Next x
                End If
            Next intAnchor
        End If
    End Sub
End Module
