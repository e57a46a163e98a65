' Draws a scaled sketch of a plate with its anchors onto a Graphics surface, and beside it a table
' of anchor forces, all keyed to the shared vertical cursor YLOC. The sketch is fitted into a 250
' by 250 box at x 475. Part of the plate is shaded from the signs of PlateCalculations.e_1 to e_4
' and the line between the NA points. Anchors are marked by layout type, and x and y arrows plus a
' tension marker are placed from PlateCalculations offsets. The table is read from
' PlateCalculations.anchAllAnchors, and YLOC ends below whichever of table or sketch is lower.
Imports System.Drawing.Drawing2D
Partial Public Class Output
    Inherits Form

    ''' <summary>
    ''' Expects YLOC at the row for the table heading; the sketch top is taken from YLOC before the
    ''' table advances it, so both start side by side.
    ''' </summary>
    Sub prnt_main_table(ByRef g As Graphics)
        Dim boxWidth As Single = 250
        Dim boxHeight As Single = 250
        Dim boxLeft As Single = 475
        Dim boxTop As Single = YLOC + 25
        Dim RectPadding As Single = 15
        Dim XDIM As Single = PLX
        Dim YDIM As Single = PLY
        Dim ScaleWidth As Single = boxWidth / XDIM
        Dim ScaleHeight As Single = boxHeight / YDIM
        Dim ResScale As Single
        Dim plateLeft As Single
        Dim plateTop As Single
        ' The smaller ratio fits the plate inside the box and the gap on the other axis is split
        ' evenly; e.g. PLX 20, PLY 10 gives ratios 12.5 and 25, so ResScale 12.5, a 250 by 125
        ' plate, and plateTop moved down by 62.5.
        If ScaleWidth < ScaleHeight Then
            ResScale = ScaleWidth
            plateLeft = boxLeft
            plateTop = boxTop + (boxHeight - ResScale * YDIM) / 2
        ElseIf ScaleWidth > ScaleHeight Then
            ResScale = ScaleHeight
            plateLeft = boxLeft + (boxWidth - ResScale * XDIM) / 2
            plateTop = boxTop
        Else
            ' Equal ratios mean the plate fills the box exactly, so no centring offset is needed.
            ResScale = ScaleWidth
            plateLeft = boxLeft
            plateTop = boxTop
        End If
        ' Every plate-unit length is multiplied by the same ResScale so spacings and edge
        ' distances keep their proportions in the sketch.
        Dim drwWidth As Single = XDIM * ResScale
        Dim SXS As Single = SX * ResScale
        Dim LbelS As Single = LbeL * ResScale
        Dim PLCLEFTS As Single = PLCLEFT * ResScale
        Dim drwHeight As Single = YDIM * ResScale
        Dim SYS As Single = SY * ResScale
        Dim LBEBS As Single = LbeB * ResScale
        Dim PLCBOTS As Single = PLCBOTTOM * ResScale
        ' StartX and StartY locate the first anchor, measured from the bottom-left plate corner;
        ' StartY counts up from the bottom edge because screen y grows downward.
        Dim StartX As Single = plateLeft + (LbelS - PLCLEFTS)
        Dim StartY As Single = plateTop + drwHeight - (LBEBS - PLCBOTS)
        ' These caps are set on the shared arrowPen and stay on it after this method returns.
        arrowPen.EndCap = LineCap.ArrowAnchor
        arrowPen.CustomEndCap = arrowcap
        g.DrawRectangle(TablePen2, plateLeft, plateTop, drwWidth, drwHeight)
        ' The plate's corners as drawn.
        ' Single values are rounded to whole pixels here.
        Dim bottomLeft As New Point(plateLeft, plateTop + drwHeight)
        Dim bottomRight As New Point(plateLeft + drwWidth, plateTop + drwHeight)
        Dim topRight As New Point(plateLeft + drwWidth, plateTop)
        Dim topLeft As New Point(plateLeft, plateTop)
        ' naPoint1 and naPoint2 are the ends of the line NA_x1, NA_y1 to NA_x2, NA_y2, which are
        ' given from the plate center with y up. That is why y is negated.
        Dim naPoint1 As New Point(PlateCalculations.NA_x1 * ResScale + plateLeft + drwWidth / 2, -PlateCalculations.NA_y1 * ResScale + plateTop + drwHeight / 2)
        Dim naPoint2 As New Point(PlateCalculations.NA_x2 * ResScale + plateLeft + drwWidth / 2, -PlateCalculations.NA_y2 * ResScale + plateTop + drwHeight / 2)
        ' When all four signs agree, the plate is shaded in full if they are positive and left
        ' blank otherwise. Every other case fills a polygon bounded by naPoint1 and naPoint2.
        If Math.Sign(PlateCalculations.e_1) = Math.Sign(PlateCalculations.e_2) And Math.Sign(PlateCalculations.e_1) = Math.Sign(PlateCalculations.e_3) And Math.Sign(PlateCalculations.e_1) = Math.Sign(PlateCalculations.e_4) Then
            If Math.Sign(PlateCalculations.e_4) = 1 Then
                g.FillRectangle(Brushes.LightGray, plateLeft, plateTop, drwWidth, drwHeight)
            End If
        ElseIf (Math.Sign(PlateCalculations.e_1) = Math.Sign(PlateCalculations.e_2) And Math.Sign(PlateCalculations.e_1) = Math.Sign(PlateCalculations.e_3)) Then
            If Math.Sign(PlateCalculations.e_4) = 1 Then
                Dim arrPoints() As Point = {topLeft, naPoint1, naPoint2}
                g.FillPolygon(Brushes.LightGray, arrPoints)
            Else
                Dim arrPoints() As Point = {bottomLeft, bottomRight, topRight, naPoint1, naPoint2}
                g.FillPolygon(Brushes.LightGray, arrPoints)
            End If
        ElseIf (Math.Sign(PlateCalculations.e_1) = Math.Sign(PlateCalculations.e_2) And Math.Sign(PlateCalculations.e_1) = Math.Sign(PlateCalculations.e_4)) Then
            If Math.Sign(PlateCalculations.e_4) = 1 Then
                Dim arrPoints() As Point = {bottomLeft, bottomRight, topLeft, naPoint1, naPoint2}
                g.FillPolygon(Brushes.LightGray, arrPoints)
            Else
                Dim arrPoints() As Point = {topRight, naPoint1, naPoint2}
                g.FillPolygon(Brushes.LightGray, arrPoints)
            End If
        ElseIf (Math.Sign(PlateCalculations.e_1) = Math.Sign(PlateCalculations.e_4) And Math.Sign(PlateCalculations.e_1) = Math.Sign(PlateCalculations.e_3)) Then
            If Math.Sign(PlateCalculations.e_4) = 1 Then
                Dim arrPoints() As Point = {bottomLeft, topRight, topLeft, naPoint1, naPoint2}
                g.FillPolygon(Brushes.LightGray, arrPoints)
            Else
                Dim arrPoints() As Point = {bottomRight, naPoint1, naPoint2}
                g.FillPolygon(Brushes.LightGray, arrPoints)
            End If
        ElseIf Math.Sign(PlateCalculations.e_1) = Math.Sign(PlateCalculations.e_2) Then
            If Math.Sign(PlateCalculations.e_4) = 1 Then
                Dim arrPoints() As Point = {topRight, topLeft, naPoint1, naPoint2}
                g.FillPolygon(Brushes.LightGray, arrPoints)
            Else
                Dim arrPoints() As Point = {bottomLeft, bottomRight, naPoint2, naPoint1}
                g.FillPolygon(Brushes.LightGray, arrPoints)
            End If
        ElseIf Math.Sign(PlateCalculations.e_1) = Math.Sign(PlateCalculations.e_4) Then
            If Math.Sign(PlateCalculations.e_4) = 1 Then
                Dim arrPoints() As Point = {bottomLeft, topLeft, naPoint1, naPoint2}
                g.FillPolygon(Brushes.LightGray, arrPoints)
            Else
                Dim arrPoints() As Point = {bottomRight, topRight, naPoint1, naPoint2}
                g.FillPolygon(Brushes.LightGray, arrPoints)
            End If
        Else
            If Math.Sign(PlateCalculations.e_4) = 1 Then
                Dim arrPoints() As Point = {bottomRight, topRight, topLeft, naPoint1, naPoint2}
                g.FillPolygon(Brushes.LightGray, arrPoints)
            Else
                Dim arrPoints() As Point = {bottomLeft, naPoint1, naPoint2}
                g.FillPolygon(Brushes.LightGray, arrPoints)
            End If
        End If
        ' One counter runs across the whole layout, so labels go row by row from the bottom row,
        ' left to right within each row.
        Dim anchorNum As Integer = 1
        Dim x As Single
        Dim y As Single
        ' Any arrtype other than these two strings draws no anchors.
        If arrtype = "Grid" Then
            For j = 1 To NROW
                For i = 1 To NCOL
                    ' Subtracting half of RectPadding centres the 15-unit dot on the anchor point;
                    ' its label sits 10 units right and below.
                    x = StartX + (i - 1) * SXS - RectPadding / 2
                    y = StartY - (j - 1) * SYS - RectPadding / 2
                    g.FillEllipse(Brushes.Black, x, y, RectPadding, RectPadding)
                    g.DrawString(anchorNum, regTBFont, Brushes.Black, x + 10, y + 10)
                    anchorNum = anchorNum + 1
                Next i
            Next j
        ElseIf arrtype = "Perimeter" Then
            For j = 1 To NROW
                For i = 1 To NCOL
                    ' Only the first and last column and row are drawn; a 3 by 3 layout gives 8
                    ' dots, skipping the middle, still numbered row by row rather than around the
                    ' edge.
                    If i = 1 Or i = NCOL Then
                        x = StartX + (i - 1) * SXS - RectPadding / 2
                        y = StartY - (j - 1) * SYS - RectPadding / 2
                        g.FillEllipse(Brushes.Black, x, y, RectPadding, RectPadding)
                        g.DrawString(anchorNum, regTBFont, Brushes.Black, x + 10, y + 10)
                        anchorNum = anchorNum + 1
                    ElseIf j = 1 Or j = NROW Then
                        x = StartX + (i - 1) * SXS - RectPadding / 2
                        y = StartY - (j - 1) * SYS - RectPadding / 2
                        g.FillEllipse(Brushes.Black, x, y, RectPadding, RectPadding)
                        g.DrawString(anchorNum, regTBFont, Brushes.Black, x + 10, y + 10)
                        anchorNum = anchorNum + 1
                    End If
                Next i
            Next j
        End If
        ' The arrows' origin is final_anc_ex, final_anc_ey from the plate centre with y up,
        ' negated like the NA points; each arrow spans 10% of the drawn width or height either
        ' side.
        Dim xNA As Single = PlateCalculations.final_anc_ex * ResScale + plateLeft + drwWidth / 2
        Dim yNA As Single = -PlateCalculations.final_anc_ey * ResScale + plateTop + drwHeight / 2
        Dim x11 As Single = xNA - 0.1 * drwWidth
        Dim y11 As Single = yNA
        Dim x12 As Single = xNA + 0.1 * drwWidth
        Dim y12 As Single = yNA
        Dim xx As Single = x12
        Dim yy As Single = y12
        g.DrawLine(arrowPen, x11, y11, x12, y12)
        g.DrawString("x", regTBFont, Brushes.Black, xx, yy)
        x11 = xNA
        y11 = yNA + 0.1 * drwHeight
        x12 = xNA
        y12 = yNA - 0.1 * drwHeight
        xx = x12 + 5
        yy = y12 - 10
        g.DrawLine(arrowPen, x11, y11, x12, y12)
        g.DrawString("y", regTBFont, Brushes.Black, xx, yy)
        ' The tension marker is offset from the arrows' origin, not the plate centre, matching the
        ' printed line that measures it from the centroid of the tension anchors.
        Dim xT As Single = PlateCalculations.final_T_ex * ResScale + xNA
        Dim yT As Single = -PlateCalculations.final_T_ey * ResScale + yNA
        g.FillEllipse(Brushes.DimGray, xT - 5, yT - 5, 10, 10)
        g.DrawEllipse(grayPen, xT - 15, yT - 15, 30, 30)

        ' The table is written at the left margin while the sketch sits at x 475, so the two share
        ' rows.
        g.DrawString("Anchor Forces (kips)", regFont_BL, blackBrush, LeftMarg, YLOC)
        YLOC += 25

        g.DrawString("Anchor", regTBFont, blackBrush, LeftMarg + 15, YLOC)
        g.DrawString("Tension", regTBFont, blackBrush, LeftMarg + 90, YLOC)
        g.DrawString("Shear x", regTBFont, blackBrush, LeftMarg + 190, YLOC)
        g.DrawString("Shear y", regTBFont, blackBrush, LeftMarg + 290, YLOC)
        YLOC += 20

        g.DrawLine(TablePen2, LeftMarg + 10, YLOC, LeftMarg + 360, YLOC)
        YLOC += 5
        Dim anch_cont As Integer
        ' Entry 0 of anchAllAnchors is never printed; a list of zero or one entry prints no rows.
        For anch_cont = 1 To PlateCalculations.anchAllAnchors.Count - 1
            g.DrawString(anch_cont, regTBFont, blackBrush, LeftMarg + 30, YLOC)
            If PlateCalculations.anchAllAnchors(anch_cont).intension Then
                ' T is negated and divided by 1000 for display; e.g. -2500 prints as 2.50, and
                ' anchors not in tension print 0.00.
                g.DrawString(Format(-PlateCalculations.anchAllAnchors(anch_cont).T / 1000, "####0.00"), regTB2Font, blackBrush, LeftMarg + 95, YLOC)
            Else
                g.DrawString("0.00", regTB2Font, blackBrush, LeftMarg + 95, YLOC)
            End If

            ' Each shear column shows the stored value only when its ifshearx or ifsheary flag is
            ' set, otherwise 0.00.
            If ifshearx Then g.DrawString(Format(PlateCalculations.anchAllAnchors(anch_cont).V_x, "####0.00"), regTB2Font, blackBrush, LeftMarg + 200, YLOC) Else g.DrawString("0.00", regTB2Font, blackBrush, LeftMarg + 200, YLOC)
            If ifsheary Then g.DrawString(Format(PlateCalculations.anchAllAnchors(anch_cont).V_y, "####0.00"), regTB2Font, blackBrush, LeftMarg + 300, YLOC) Else g.DrawString("0.00", regTB2Font, blackBrush, LeftMarg + 300, YLOC)

            YLOC += 20
        Next

        g.DrawLine(TablePen2, LeftMarg + 10, YLOC, LeftMarg + 360, YLOC)
        YLOC += 5

        g.DrawString("Resulting tension force = " + Format(-PlateCalculations.T_anchors, "####0.00") + " kips acting at (" + Format(PlateCalculations.final_T_ex, "####0.00") + " , " + Format(PlateCalculations.final_T_ey, "####0.00") + ") in.", regTBFont, blackBrush, LeftMarg + 15, YLOC)
        YLOC += 20
        g.DrawString("from the centroid of the tension anchors.", regTBFont, blackBrush, LeftMarg + 15, YLOC)
        YLOC += 20

        g.DrawLine(TablePen2, LeftMarg + 10, YLOC, LeftMarg + 360, YLOC)
        YLOC += 5

        ' Raises YLOC to the bottom of the sketch when the table ends above it, so whatever prints
        ' next starts below both.
        If YLOC < drwHeight + plateTop Then YLOC = drwHeight + plateTop
    End Sub

End Class
