' Draws onto the given Graphics a scaled plan of the anchor layout, with a table listing the
' anchors whose shear has the sign named by x_sh_dir. The PLX by PLY model is fitted into a 200 by
' 200 box to the right of the table, keeping its aspect ratio. Anchors are placed from the
' first-anchor offsets and the SX and SY spacings. An anchor is drawn in black with an arrow when
' its coordinates match a prntshearBO_x entry whose V_x sign agrees with x_sh_dir, and the table
' applies the same test. dispYLOC is the shared vertical cursor: it is read at entry and left
' below both the table and the drawing.
Imports System.Math

Partial Public Class Output
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caller must set dispYLOC before the call, and later output should start from the
    ''' dispYLOC this method leaves.
    ''' </summary>
    Public Sub shear_x_table(ByRef g As Graphics)

        Dim image_model_width As Single = 200
        Dim image_model_height As Single = 200
        Dim image_model_left As Single = 275
        ' The picture starts 25 units below the heading that is written at dispYLOC further down.
        Dim image_model_top As Single = dispYLOC + 25
        Dim anchor_dia As Single = 15


        ' Keep the aspect ratio.
        Dim wid As Single = PLX
        Dim hgt As Single = PLY
        ' The smaller ratio wins so the whole model fits the box; for example PLX = 400 and PLY =
        ' 200 give scaleX 0.5 and scaleY 1, so scale is 0.5.
        Dim scaleX As Single = image_model_width / wid
        Dim scaleY As Single = image_model_height / hgt
        Dim scale As Single

        If scaleX < scaleY Then
            ' Scale in X to width; center in Y.
            scale = scaleX
            ' Continuing the example, height_model is 100, so the top moves down by (200 - 100) /
            ' 2 = 50 to center the model vertically.
            image_model_top += (image_model_height - scale * hgt) / 2
        ElseIf scaleX > scaleY Then
            ' Scale in Y to height; center in X.
            scale = scaleY
            image_model_left += (image_model_width - scale * wid) / 2
        Else
            ' Don't center in either direction.
            scale = scaleX
        End If

        ' Set variables to scaled sizes.
        Dim width_model As Single = wid * scale
        ' Every plan distance uses the one scale, so spacings and offsets stay in proportion to
        ' the outline.
        Dim spacing_x_scaled As Single = SX * scale
        Dim left_edge_to_first_anchor_x As Single = LbeL * scale
        Dim model_left_from_ccf As Single = PLCLEFT * scale
        Dim height_model As Single = hgt * scale
        Dim spacing_y_scaled As Single = SY * scale
        Dim bottom_edge_to_first_anchor_y As Single = LbeB * scale
        Dim model_bottom_from_ccf As Single = PLCBOTTOM * scale

        ' The first anchor sits right of the box's left edge by the scaled difference between LbeL
        ' and PLCLEFT.
        Dim first_anchor_x As Single = image_model_left + (left_edge_to_first_anchor_x - model_left_from_ccf)
        ' Screen y grows downward, so the measurement starts from the box's bottom edge and is
        ' subtracted; later rows move upward from here.
        Dim first_anchor_y As Single = image_model_top + height_model - (bottom_edge_to_first_anchor_y - model_bottom_from_ccf)

        ' Set the line cap style.
        arrowPen.EndCap = Drawing2D.LineCap.ArrowAnchor
        ' The arrow cap must be set before any DrawLine that uses arrowPen below.
        arrowPen.CustomEndCap = arrowcap


        g.DrawRectangle(TablePen2, image_model_left, image_model_top, width_model, height_model)

        ' Counts anchors in drawing order, row 1 first and left to right within a row; it serves
        ' as both label and index into anchAllAnchors, so that list must follow the same order.
        Dim anchornumber As Integer = 1
        Dim mainxloc As Single
        Dim mainyloc As Single

        ' arrtype is compared exactly, and any other value draws only the outline and the table.
        If arrtype = "Grid" Then
            For row As Integer = 1 To NROW
                For col As Integer = 1 To NCOL
                    ' FillEllipse takes the top-left corner, so half the diameter is subtracted to
                    ' center the dot on the anchor point.
                    mainxloc = first_anchor_x + ((col - 1) * spacing_x_scaled) - (anchor_dia / 2)
                    mainyloc = first_anchor_y - ((row - 1) * spacing_y_scaled) - (anchor_dia / 2)
                    g.FillEllipse(Brushes.LightGray, mainxloc, mainyloc, anchor_dia, anchor_dia)
                    ' Every anchor is first drawn gray and is overdrawn in black only if it
                    ' matches below.
                    g.DrawString(anchornumber, regTBFont, Brushes.Gray, mainxloc + 10, mainyloc + 10)

                    ' The loop starts at 1, so element 0 of prntshearBO_x is never compared;
                    ' matching needs exact equality of both coordinates.
                    For m = 1 To prntshearBO_x.Count - 1
                        If anchAllAnchors(anchornumber).x = prntshearBO_x(m).x Then
                            If anchAllAnchors(anchornumber).y = prntshearBO_x(m).y Then
                                ' An anchor at (0, 0) counts only when zero_zero_X is True; any
                                ' other position passes this test.
                                If anchAllAnchors(anchornumber).x <> 0 Or anchAllAnchors(anchornumber).y <> 0 Or (anchAllAnchors(anchornumber).x = 0 And anchAllAnchors(anchornumber).y = 0 And zero_zero_X = True) Then
                                    ' A V_x of exactly zero fails both sign tests and is never
                                    ' highlighted.
                                    If (x_sh_dir = "positive" And prntshearBO_x(m).V_x > 0) Or (x_sh_dir = "negative" And prntshearBO_x(m).V_x < 0) Then
                                        g.FillEllipse(Brushes.Black, mainxloc, mainyloc, anchor_dia, anchor_dia)
                                        g.DrawString(anchornumber, regTBFont, Brushes.Black, mainxloc + 10, mainyloc + 10)
                                        If x_sh_dir = "positive" Then
                                            ' The arrow starts at the dot's right edge (15 =
                                            ' anchor_dia) near its vertical middle and points 10
                                            ' units to the right.
                                            g.DrawLine(arrowPen, mainxloc + 15, mainyloc + 7, mainxloc + 25, mainyloc + 7)
                                        End If
                                        If x_sh_dir = "negative" Then
                                            ' The arrow starts at the dot's left edge and points
                                            ' 10 units to the left.
                                            g.DrawLine(arrowPen, mainxloc, mainyloc + 7, mainxloc - 10, mainyloc + 7)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next m
                    anchornumber += 1
                Next col
            Next row
        ElseIf arrtype = "Perimeter" Then
            For row As Integer = 1 To NROW
                For col As Integer = 1 To NCOL
                    ' Only first and last columns, plus first and last rows, are drawn; interior
                    ' anchors are skipped without advancing anchornumber, so a 3 by 3 layout draws
                    ' and numbers 8 anchors.
                    If col = 1 Or col = NCOL Then
                        mainxloc = first_anchor_x + ((col - 1) * spacing_x_scaled) - (anchor_dia / 2)
                        mainyloc = first_anchor_y - ((row - 1) * spacing_y_scaled) - (anchor_dia / 2)
                        g.FillEllipse(Brushes.LightGray, mainxloc, mainyloc, anchor_dia, anchor_dia)
                        g.DrawString(anchornumber, regTBFont, Brushes.Gray, mainxloc + 10, mainyloc + 10)
                        For m = 1 To prntshearBO_x.Count - 1
                            If anchAllAnchors(anchornumber).x = prntshearBO_x(m).x Then
                                If anchAllAnchors(anchornumber).y = prntshearBO_x(m).y Then
                                    If anchAllAnchors(anchornumber).x <> 0 Or anchAllAnchors(anchornumber).y <> 0 Or (anchAllAnchors(anchornumber).x = 0 And anchAllAnchors(anchornumber).y = 0 And zero_zero_X = True) Then
                                        If (x_sh_dir = "positive" And prntshearBO_x(m).V_x > 0) Or (x_sh_dir = "negative" And prntshearBO_x(m).V_x < 0) Then
                                            g.FillEllipse(Brushes.Black, mainxloc, mainyloc, anchor_dia, anchor_dia)
                                            g.DrawString(anchornumber, regTBFont, Brushes.Black, mainxloc + 10, mainyloc + 10)
                                            If x_sh_dir = "positive" Then
                                                g.DrawLine(arrowPen, mainxloc + 15, mainyloc + 7, mainxloc + 25, mainyloc + 7)
                                            End If
                                            If x_sh_dir = "negative" Then
                                                g.DrawLine(arrowPen, mainxloc, mainyloc + 7, mainxloc - 10, mainyloc + 7)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Next m
                        anchornumber += 1
                    ElseIf row = 1 Or row = NROW Then
                        mainxloc = first_anchor_x + ((col - 1) * spacing_x_scaled) - (anchor_dia / 2)
                        mainyloc = first_anchor_y - ((row - 1) * spacing_y_scaled) - (anchor_dia / 2)
                        g.FillEllipse(Brushes.LightGray, mainxloc, mainyloc, anchor_dia, anchor_dia)
                        g.DrawString(anchornumber, regTBFont, Brushes.Gray, mainxloc + 10, mainyloc + 10)
                        For m = 1 To prntshearBO_x.Count - 1
                            If anchAllAnchors(anchornumber).x = prntshearBO_x(m).x Then
                                If anchAllAnchors(anchornumber).y = prntshearBO_x(m).y Then
                                    If anchAllAnchors(anchornumber).x <> 0 Or anchAllAnchors(anchornumber).y <> 0 Or (anchAllAnchors(anchornumber).x = 0 And anchAllAnchors(anchornumber).y = 0 And zero_zero_X = True) Then
                                        If (x_sh_dir = "positive" And prntshearBO_x(m).V_x > 0) Or (x_sh_dir = "negative" And prntshearBO_x(m).V_x < 0) Then
                                            g.FillEllipse(Brushes.Black, mainxloc, mainyloc, anchor_dia, anchor_dia)
                                            g.DrawString(anchornumber, regTBFont, Brushes.Black, mainxloc + 10, mainyloc + 10)
                                            If x_sh_dir = "positive" Then
                                                g.DrawLine(arrowPen, mainxloc + 15, mainyloc + 7, mainxloc + 25, mainyloc + 7)
                                            End If
                                            If x_sh_dir = "negative" Then
                                                g.DrawLine(arrowPen, mainxloc, mainyloc + 7, mainxloc - 10, mainyloc + 7)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Next m
                        anchornumber += 1
                    End If
                Next col
            Next row


        End If
        ' The heading sits at the same dispYLOC that image_model_top was measured from.
        g.DrawString("Anchors carrying shear in " & x_sh_dir & " X-direction:", regFont_BL, blackBrush, dispLeftMarg, dispYLOC)
        dispYLOC += 25
        g.DrawString("Anchor", regTBFont, blackBrush, dispLeftMarg + 15, dispYLOC)
        g.DrawString("Shear x", regTBFont, blackBrush, dispLeftMarg + 90, dispYLOC)
        dispYLOC += 20
        g.DrawLine(TablePen2, dispLeftMarg + 10, dispYLOC, dispLeftMarg + 160, dispYLOC)
        dispYLOC += 5
        ' The table walks anchAllAnchors from index 1 whatever arrtype is, printing the list index
        ' j as the anchor number.
        For j = 1 To anchAllAnchors.Count - 1
            For k = 1 To prntshearBO_x.Count - 1
                If anchAllAnchors(j).x = prntshearBO_x(k).x Then
                    If anchAllAnchors(j).y = prntshearBO_x(k).y Then
                        If anchAllAnchors(j).x <> 0 Or anchAllAnchors(j).y <> 0 Or (anchAllAnchors(j).x = 0 And anchAllAnchors(j).y = 0 And zero_zero_X = True) Then
                            If (x_sh_dir = "positive" And prntshearBO_x(k).V_x > 0) Or (x_sh_dir = "negative" And prntshearBO_x(k).V_x < 0) Then
                                g.DrawString(j, regTBFont, blackBrush, dispLeftMarg + 30, dispYLOC)
                                ' Shear is shown with two decimals.
                                g.DrawString(Format((prntshearBO_x(k).V_x), "####0.00"), regTB2Font, blackBrush, dispLeftMarg + 95, dispYLOC)
                                ' Each matching pair adds a 20-unit row, so an anchor matching two
                                ' entries is listed twice.
                                dispYLOC += 20
                            End If
                        End If
                    End If
                End If
            Next k
        Next j
        g.DrawLine(TablePen2, dispLeftMarg + 10, dispYLOC, dispLeftMarg + 160, dispYLOC)

        ' If the table ends above the bottom of the model box, the cursor jumps there so later
        ' output does not overlap the drawing; for example, a top of 125 with a height of 200
        ' leaves dispYLOC at least 325.
        If dispYLOC < image_model_top + height_model Then
            dispYLOC = image_model_top + height_model
        End If
    End Sub

End Class
