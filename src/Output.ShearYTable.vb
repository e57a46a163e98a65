Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.Drawing.Printing
Imports System.Drawing.Text

Partial Public Class Output
    Inherits System.Windows.Forms.Form

    Public Sub shear_y_table(ByRef g As Graphics)
        Dim owrng As Single = 200, ohrng As Single = 200
        Dim shN2lx As Single = 275, shG2Y As Single = dispYLOC + 25
        Dim dia2 As Single = 15
        Dim scalar_x2 As Single, scalar_y2 As Single
        Dim PLX As Single = SharedValues.PLX
        Dim PLY As Single = SharedValues.PLY
        Dim fltOXrng As Single, fltOYrng As Single
        Dim ix As Single, iy As Single, r2y As Single
        Dim sx2y As Single, lbel2 As Single, pxmin As Single
        Dim sy2y As Single, lbeb2 As Single, pymin As Single
        Dim llx2y As Single, lly2y As Single
        ' Fit the plate into a 200 by 200 box while keeping its aspect ratio. The smaller of the
        ' two ratios becomes the single scale for both axes.
        fltOXrng = (owrng / PLX)
        fltOYrng = (ohrng / PLY)

        If fltOXrng < fltOYrng Then
            scalar_y2 = fltOXrng
            scalar_x2 = shN2lx
            ' The width fills the box, so the plate is centred vertically. For example, PLX = 20
            ' and PLY = 10 give a scale of 10, a 200 by 100 plate, and r2y = shG2Y + 50.
            r2y = shG2Y + (ohrng - (scalar_y2 * PLY)) / 2
        ElseIf fltOXrng > fltOYrng Then
            scalar_y2 = fltOYrng
            ' The height fills the box, so the plate is centred horizontally instead.
            scalar_x2 = shN2lx + (owrng - (scalar_y2 * PLX)) / 2
            r2y = shG2Y
        Else
            scalar_y2 = fltOXrng
            scalar_x2 = shN2lx
            r2y = shG2Y
        End If

        ' Every plate dimension and spacing uses the same scale, so the drawing does not distort.
        ix = PLX * scalar_y2
        sx2y = SX * scalar_y2
        lbel2 = LbeL * scalar_y2
        pxmin = PLCLEFT * scalar_y2
        iy = PLY * scalar_y2
        sy2y = SY * scalar_y2
        lbeb2 = LbeB * scalar_y2
        pymin = PLCBOTTOM * scalar_y2

        ' This is the screen position of anchor 1. Y is measured up from the plate's bottom edge
        ' (r2y + iy) because screen Y grows downward, so later rows are drawn above it.
        llx2y = scalar_x2 + (lbel2 - pxmin)
        lly2y = r2y + iy - (lbeb2 - pymin)

        arrowPen.EndCap = LineCap.ArrowAnchor
        arrowPen.CustomEndCap = arrowcap

        g.DrawRectangle(TablePen2, scalar_x2, r2y, ix, iy)

        Dim ii As Integer, jj As Integer
        ' anch_no indexes anchAllAnchors. The order in which anchors are drawn here must match the
        ' order of that list, or labels and shear lookups go to the wrong anchor.
        Dim anch_no As Integer = 1

        If arrtype = "Grid" Then
            For rowNo As Integer = 1 To NROW Step 1
                For colNo As Integer = 1 To NCOL Step 1
                    Dim tlx2 As Single = llx2y + (colNo - 1) * sx2y - dia2 / 2
                    Dim tly2 As Single = lly2y - (rowNo - 1) * sy2y - (dia2 / 2)

                    ' Every anchor is drawn in gray first. Anchors that carry shear are drawn over
                    ' in black below.
                    g.FillEllipse(Brushes.LightGray, tlx2, tly2, dia2, dia2)
                    g.DrawString(anch_no, regTBFont, Brushes.Gray, tlx2 + 10, tly2 + 10)

                    ' Index 0 is skipped in both lists. An anchor is matched to a shear entry only
                    ' by exact equality of x and y.
                    For ii = 1 To prntshearBO_y.Count - 1
                        If anchAllAnchors(anch_no).x = prntshearBO_y(ii).x Then
                            If anchAllAnchors(anch_no).y = prntshearBO_y(ii).y Then
                                ' An anchor at (0,0) counts only when zero_zero_X is True.
                                If anchAllAnchors(anch_no).x <> 0 Or anchAllAnchors(anch_no).y <> 0 Or
                            (anchAllAnchors(anch_no).x = 0 And anchAllAnchors(anch_no).y = 0 And zero_zero_X = True) Then
                                    ' Zero shear is never highlighted. Only strictly positive or
                                    ' strictly negative V_y matches the chosen direction.
                                    If (y_sh_dir = "positive" And prntshearBO_y(ii).V_y > 0) Or
                               (y_sh_dir = "negative" And prntshearBO_y(ii).V_y < 0) Then

                                        g.FillEllipse(Brushes.Black, tlx2, tly2, dia2, dia2)
                                        g.DrawString(anch_no, regTBFont, Brushes.Black, tlx2 + 10, tly2 + 10)
                                        ' For positive shear, the arrow points up from the top of
                                        ' the circle. For negative shear, it points down from
                                        ' below the circle.
                                        If y_sh_dir = "positive" Then g.DrawLine(arrowPen, tlx2 + 7, tly2, tlx2 + 7, tly2 - 10)
                                        If y_sh_dir = "negative" Then g.DrawLine(arrowPen, tlx2 + 7, tly2 + 15, tlx2 + 7, tly2 + 25)

                                    Else
                                    End If
                                Else
                                End If
                            Else
                            End If
                        Else
                        End If

                    Next ii
                    anch_no = anch_no + 1
                Next colNo
            Next rowNo
        ElseIf arrtype = "Perimeter" Then
            '                         **'ROW 1               '   **'trow
            '                         **'ROW 2           sy2y    **'trow
            'scalar_x2--llx2y--/\^/\   **'ROW 3           sy2y    **'trow
            'scalar_r2--lly2y----------**'ROW 4  '        sy2y    **'trow
            '                         **'ROW 5  '        sy2y    **'trow
            '                              sx2y           

            For rowNo As Integer = 1 To NROW Step 1
                For colNo As Integer = 1 To NCOL Step 1
                    ' The side columns take every row. The top and bottom rows take only the inner
                    ' columns, so corners are drawn and numbered once.
                    If colNo = 1 Or colNo = NCOL Then
                        Dim tlx2 As Single = llx2y + (colNo - 1) * sx2y - dia2 / 2
                        Dim tly2 As Single = lly2y - (rowNo - 1) * sy2y - (dia2 / 2)
                        g.FillEllipse(Brushes.LightGray, tlx2, tly2, dia2, dia2)
                        g.DrawString(anch_no, regTBFont, Brushes.Gray, tlx2 + 10, tly2 + 10)

                        For jj = 1 To prntshearBO_y.Count - 1
                            If anchAllAnchors(anch_no).x = prntshearBO_y(jj).x Then
                                If anchAllAnchors(anch_no).y = prntshearBO_y(jj).y Then
                                    If anchAllAnchors(anch_no).x <> 0 Or anchAllAnchors(anch_no).y <> 0 Or
                            (anchAllAnchors(anch_no).x = 0 And anchAllAnchors(anch_no).y = 0 And zero_zero_X = True) Then

                                        If (y_sh_dir = "positive" And prntshearBO_y(jj).V_y > 0) Or
                               (y_sh_dir = "negative" And prntshearBO_y(jj).V_y < 0) Then
                                            g.FillEllipse(Brushes.Black, tlx2, tly2, dia2, dia2)
                                            g.DrawString(anch_no, regTBFont, Brushes.Black, tlx2 + 10, tly2 + 10)
                                            If y_sh_dir = "positive" Then g.DrawLine(arrowPen, tlx2 + 7, tly2, tlx2 + 7, tly2 - 10)
                                            If y_sh_dir = "negative" Then g.DrawLine(arrowPen, tlx2 + 7, tly2 + 15, tlx2 + 7, tly2 + 25)

                                        Else
                                        End If
                                    Else
                                    End If
                                Else
                                End If
                            Else
                            End If
                        Next jj
                        ' In perimeter layouts only edge anchors advance anch_no, so interior grid
                        ' positions get no number.
                        anch_no = anch_no + 1
                    ElseIf rowNo = 1 Or rowNo = NROW Then
                        Dim tlx2 As Single = llx2y + (colNo - 1) * sx2y - dia2 / 2
                        Dim tly2 As Single = lly2y - (rowNo - 1) * sy2y - (dia2 / 2)

                        g.FillEllipse(Brushes.LightGray, tlx2, tly2, dia2, dia2)
                        g.DrawString(anch_no, regTBFont, Brushes.Gray, tlx2 + 10, tly2 + 10)

                        For jj = 1 To prntshearBO_y.Count - 1
                            If anchAllAnchors(anch_no).x = prntshearBO_y(jj).x Then
                                If anchAllAnchors(anch_no).y = prntshearBO_y(jj).y Then
                                    If anchAllAnchors(anch_no).x <> 0 Or anchAllAnchors(anch_no).y <> 0 Or
                            (anchAllAnchors(anch_no).x = 0 And anchAllAnchors(anch_no).y = 0 And zero_zero_X = True) Then

                                        If (y_sh_dir = "positive" And prntshearBO_y(jj).V_y > 0) Or
                               (y_sh_dir = "negative" And prntshearBO_y(jj).V_y < 0) Then
                                            g.FillEllipse(Brushes.Black, tlx2, tly2, dia2, dia2)
                                            g.DrawString(anch_no, regTBFont, Brushes.Black, tlx2 + 10, tly2 + 10)
                                            If y_sh_dir = "positive" Then g.DrawLine(arrowPen, tlx2 + 7, tly2, tlx2 + 7, tly2 - 10)
                                            If y_sh_dir = "negative" Then g.DrawLine(arrowPen, tlx2 + 7, tly2 + 15, tlx2 + 7, tly2 + 25)

                                        Else
                                        End If
                                    Else
                                    End If
                                Else
                                End If
                            Else
                            End If
                        Next jj
                        anch_no = anch_no + 1
                    End If
                Next colNo
            Next rowNo
        End If

        'guide
        g.DrawString("Anchors carrying shear in " & y_sh_dir & " Y-direction:", regFont_BL, blackBrush, dispLeftMarg, dispYLOC)
        ' The table starts at the same height as the drawing, which began at dispYLOC + 25 on
        ' entry.
        dispYLOC = dispYLOC + 25
        g.DrawString("Anchor", regTBFont, blackBrush, dispLeftMarg + 15, dispYLOC)
        g.DrawString("Shear y", regTBFont, blackBrush, dispLeftMarg + 90, dispYLOC)
        dispYLOC = dispYLOC + 20
        g.DrawLine(TablePen2, dispLeftMarg + 10, dispYLOC, dispLeftMarg + 160, dispYLOC)
        dispYLOC = dispYLOC + 5

        ' An anchor that matches several shear entries gets one table row for each match.
        For anch_no = 1 To anchAllAnchors.Count - 1 Step 1
            For ii = 1 To prntshearBO_y.Count - 1
                If anchAllAnchors(anch_no).x = prntshearBO_y(ii).x Then
                    If anchAllAnchors(anch_no).y = prntshearBO_y(ii).y Then
                        If anchAllAnchors(anch_no).x <> 0 Or anchAllAnchors(anch_no).y <> 0 Or
                            (anchAllAnchors(anch_no).x = 0 And anchAllAnchors(anch_no).y = 0 And zero_zero_X = True) Then     '3/2023

                            If (y_sh_dir = "positive" And prntshearBO_y(ii).V_y > 0) Or
                               (y_sh_dir = "negative" And prntshearBO_y(ii).V_y < 0) Then
                                g.DrawString(anch_no, regTBFont, blackBrush, dispLeftMarg + 30, dispYLOC)
                                ' Shear is printed with two decimals.
                                g.DrawString(Format(prntshearBO_y(ii).V_y, "####0.00"), regTB2Font, blackBrush, dispLeftMarg + 95, dispYLOC)
                                dispYLOC = dispYLOC + 20
                            Else
                            End If
                        Else
                        End If
                    Else
                    End If
                Else
                End If

            Next ii
        Next anch_no
        g.DrawLine(TablePen2, dispLeftMarg + 10, dispYLOC, dispLeftMarg + 160, dispYLOC)

        ' Move dispYLOC past the bottom of the plate drawing when it is taller than the table, so
        ' that later output does not overlap it.
        If dispYLOC < r2y + iy Then dispYLOC = r2y + iy

    End Sub

End Class
