' Draws one output section onto a supplied Graphics: a scaled plan of the base plate with its
' shaded region, numbered anchors, axis arrows and resultant tension point, plus a table of
' per-anchor forces. All geometry and results are read from SharedValues and PlateCalculations, so
' those must already hold computed values before main_table runs. The vertical cursor
' SharedValues.dispYLOC is shared with other output code. main_table reads it for its starting
' position and leaves it below both the table and the plate drawing. The pens, brushes and fonts
' used are members of Output.
Partial Class Output
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the plate plan on the right and the anchor-force table on the left. Both start at the
    ''' current SharedValues.dispYLOC, which is then advanced past whichever of the two ends lower,
    ''' so later output follows both.
    ''' </summary>
    Public Sub main_table(ByRef g As Graphics)
        ' The plate is fitted into a fixed 250 by 250 box whose left edge is at 475 and whose top
        ' is 25 below the current cursor, so the plan sits beside the table rather than under it.
        Dim boxWidth As Single = 250
        Dim boxHeight As Single = 250
        Dim boxLeft As Single = 475
        Dim boxTop As Single = SharedValues.dispYLOC + 25
        Dim anchorDia As Single = 15
        Dim plateWidth As Single = SharedValues.PLX
        Dim plateHeight As Single = SharedValues.PLY
        ' Both factors are pixels per plate unit. The smaller one is used so the whole plate fits,
        ' and the plate is centred along the other axis. For PLX = 20 and PLY = 10, scaleX = 12.5
        ' and scaleY = 25, so scale = 12.5, the plate draws 250 by 125, and plateTop = boxTop +
        ' 62.5.
        Dim scaleX As Single = boxWidth / plateWidth
        Dim scaleY As Single = boxHeight / plateHeight
        Dim scale, plateLeft, plateTop As Single
        If scaleX < scaleY Then
            scale = scaleX
            plateLeft = boxLeft
            plateTop = boxTop + (boxHeight - scale * plateHeight) / 2
        ElseIf scaleX > scaleY Then
            scale = scaleY
            plateLeft = boxLeft + (boxWidth - scale * plateWidth) / 2
            plateTop = boxTop
        Else
            scale = scaleX
            plateLeft = boxLeft
            plateTop = boxTop
        End If
        Dim drawWidth As Single = plateWidth * scale
        Dim spacingX As Single = SharedValues.SX * scale
        Dim edgeLeft As Single = SharedValues.LbeL * scale
        Dim plcLeft As Single = SharedValues.PLCLEFT * scale
        Dim drawHeight As Single = plateHeight * scale
        Dim spacingY As Single = SharedValues.SY * scale
        Dim edgeBottom As Single = SharedValues.LbeB * scale
        Dim plcBottom As Single = SharedValues.PLCBOTTOM * scale
        ' The first anchor, at the bottom left, is placed at the edge distance minus the PLC
        ' offset from the left and bottom edges. Y is subtracted from the plate's bottom because
        ' screen Y grows downward while plate Y grows upward.
        Dim firstAnchorX As Single = plateLeft + (edgeLeft - plcLeft)
        Dim firstAnchorY As Single = plateTop + drawHeight - (edgeBottom - plcBottom)
        ' Assigning CustomEndCap replaces the plain arrow cap on the shared arrowPen, and the
        ' change stays on the pen after this method returns.
        arrowPen.EndCap = Drawing2D.LineCap.ArrowAnchor
        arrowPen.CustomEndCap = arrowcap
        g.DrawRectangle(TablePen2, plateLeft, plateTop, drawWidth, drawHeight)
        Dim poly() As Point
        ' Corner and neutral-axis coordinates are converted to integer Point values for
        ' FillPolygon, so they land on whole pixels.
        Dim bottomLeft As New Point(plateLeft, plateTop + drawHeight)
        Dim bottomRight As New Point(plateLeft + drawWidth, plateTop + drawHeight)
        Dim topRight As New Point(plateLeft + drawWidth, plateTop)
        Dim topLeft As New Point(plateLeft, plateTop)
        ' Neutral-axis endpoints are measured from the plate centre, hence the half-width and
        ' half-height offsets and the negated y.
        Dim naPoint1 As New Point(PlateCalculations.NA_x1 * scale + plateLeft + drawWidth / 2, -PlateCalculations.NA_y1 * scale + plateTop + drawHeight / 2)
        Dim naPoint2 As New Point(PlateCalculations.NA_x2 * scale + plateLeft + drawWidth / 2, -PlateCalculations.NA_y2 * scale + plateTop + drawHeight / 2)
        ' The branches pair e_1 with the bottom-left corner, e_2 with bottom-right, e_3 with
        ' top-right and e_4 with top-left. When all four signs agree, the whole plate is grayed
        ' only if they are +1. Otherwise the polygon is bounded by the neutral axis. It covers the
        ' corners grouped with e_4 when e_4 is +1, and the other corners when it is not. For
        ' example, only e_4 positive shades the top-left triangle.
        If Math.Sign(PlateCalculations.e_1) = Math.Sign(PlateCalculations.e_2) And Math.Sign(PlateCalculations.e_1) = Math.Sign(PlateCalculations.e_3) And Math.Sign(PlateCalculations.e_1) = Math.Sign(PlateCalculations.e_4) Then
            If Math.Sign(PlateCalculations.e_4) = 1 Then g.FillRectangle(Brushes.LightGray, plateLeft, plateTop, drawWidth, drawHeight)
        ElseIf Math.Sign(PlateCalculations.e_1) = Math.Sign(PlateCalculations.e_2) And Math.Sign(PlateCalculations.e_1) = Math.Sign(PlateCalculations.e_3) Then
            If Math.Sign(PlateCalculations.e_4) = 1 Then
                ' Each vertex list walks the corners and the two axis points around the region's
                ' outline, with naPoint1 and naPoint2 placed in the order that continues that
                ' walk.
                poly = {topLeft, naPoint1, naPoint2}
                g.FillPolygon(Brushes.LightGray, poly)
            Else
                poly = {bottomLeft, bottomRight, topRight, naPoint2, naPoint1}
                g.FillPolygon(Brushes.LightGray, poly)
            End If
        ElseIf Math.Sign(PlateCalculations.e_1) = Math.Sign(PlateCalculations.e_2) And Math.Sign(PlateCalculations.e_1) = Math.Sign(PlateCalculations.e_4) Then
            If Math.Sign(PlateCalculations.e_4) = 1 Then
                poly = {bottomLeft, bottomRight, naPoint1, naPoint2, topLeft}
                g.FillPolygon(Brushes.LightGray, poly)
            Else
                poly = {topRight, naPoint1, naPoint2}
                g.FillPolygon(Brushes.LightGray, poly)
            End If
        ElseIf Math.Sign(PlateCalculations.e_1) = Math.Sign(PlateCalculations.e_4) And Math.Sign(PlateCalculations.e_1) = Math.Sign(PlateCalculations.e_3) Then
            If Math.Sign(PlateCalculations.e_4) = 1 Then
                poly = {bottomLeft, naPoint2, naPoint1, topRight, topLeft}
                g.FillPolygon(Brushes.LightGray, poly)
            Else
                poly = {bottomRight, naPoint1, naPoint2}
                g.FillPolygon(Brushes.LightGray, poly)
            End If
        ElseIf Math.Sign(PlateCalculations.e_1) = Math.Sign(PlateCalculations.e_2) Then
            If Math.Sign(PlateCalculations.e_4) = 1 Then
                poly = {topRight, topLeft, naPoint1, naPoint2}
                g.FillPolygon(Brushes.LightGray, poly)
            Else
                poly = {bottomLeft, bottomRight, naPoint2, naPoint1}
                g.FillPolygon(Brushes.LightGray, poly)
            End If
        ElseIf Math.Sign(PlateCalculations.e_1) = Math.Sign(PlateCalculations.e_4) Then
            If Math.Sign(PlateCalculations.e_4) = 1 Then
                poly = {bottomLeft, topLeft, naPoint1, naPoint2}
                g.FillPolygon(Brushes.LightGray, poly)
            Else
                poly = {bottomRight, topRight, naPoint1, naPoint2}
                g.FillPolygon(Brushes.LightGray, poly)
            End If
        Else
            If Math.Sign(PlateCalculations.e_4) = 1 Then
                poly = {bottomRight, topRight, topLeft, naPoint1, naPoint2}
                g.FillPolygon(Brushes.LightGray, poly)
            Else
                poly = {bottomLeft, naPoint1, naPoint2}
                g.FillPolygon(Brushes.LightGray, poly)
            End If
        End If
        ' Anchors are numbered from 1 row by row, starting at the bottom row and moving up. Each
        ' dot is centred on its grid point by subtracting half of anchorDia, and its number is
        ' drawn 10 pixels right and down.
        Dim anchorNum As Integer = 1
        Dim anchorX, anchorY, originX, originY, lineX1, lineY1, lineX2, lineY2, labelX, labelY, tensionX, tensionY As Single
        If SharedValues.arrtype = "Grid" Then
            For row As Integer = 1 To SharedValues.NROW
                For col As Integer = 1 To SharedValues.NCOL
                    anchorX = firstAnchorX + (col - 1) * spacingX - anchorDia / 2
                    anchorY = firstAnchorY - (row - 1) * spacingY - anchorDia / 2
                    g.FillEllipse(Brushes.Black, anchorX, anchorY, anchorDia, anchorDia)
                    g.DrawString(anchorNum, regTBFont, Brushes.Black, anchorX + 10, anchorY + 10)
                    anchorNum += 1
                Next
            Next
        ElseIf SharedValues.arrtype = "Perimeter" Then
            ' Perimeter keeps only points in the first or last column or row. So NROW = 3 and NCOL
            ' = 3 draws 8 anchors and skips the centre, and numbering stays consecutive past the
            ' skipped points.
            For row As Integer = 1 To SharedValues.NROW
                For col As Integer = 1 To SharedValues.NCOL
                    If col = 1 Or col = SharedValues.NCOL Then
                        anchorX = firstAnchorX + (col - 1) * spacingX - anchorDia / 2
                        anchorY = firstAnchorY - (row - 1) * spacingY - anchorDia / 2
                        g.FillEllipse(Brushes.Black, anchorX, anchorY, anchorDia, anchorDia)
                        g.DrawString(anchorNum, regTBFont, Brushes.Black, anchorX + 10, anchorY + 10)
                        anchorNum += 1
                    ElseIf row = 1 Or row = SharedValues.NROW Then
                        anchorX = firstAnchorX + (col - 1) * spacingX - anchorDia / 2
                        anchorY = firstAnchorY - (row - 1) * spacingY - anchorDia / 2
                        g.FillEllipse(Brushes.Black, anchorX, anchorY, anchorDia, anchorDia)
                        g.DrawString(anchorNum, regTBFont, Brushes.Black, anchorX + 10, anchorY + 10)
                        anchorNum += 1
                    End If
                Next
            Next
        End If
        ' The x and y axis arrows cross at final_anc_ex, final_anc_ey, measured from the plate
        ' centre. Each arrow spans 20 percent of the drawn plate in its direction.
        originX = PlateCalculations.final_anc_ex * scale + plateLeft + drawWidth / 2
        originY = -PlateCalculations.final_anc_ey * scale + plateTop + drawHeight / 2
        lineX1 = originX - 0.1 * drawWidth
        lineY1 = originY
        lineX2 = originX + 0.1 * drawWidth
        lineY2 = originY
        labelX = lineX2
        labelY = lineY2
        g.DrawLine(arrowPen, lineX1, lineY1, lineX2, lineY2)
        g.DrawString("x", regTBFont, Brushes.Black, labelX, labelY)
        lineX1 = originX
        lineY1 = originY + 0.1 * drawHeight
        lineX2 = originX
        lineY2 = originY - 0.1 * drawHeight
        labelX = lineX2 + 5
        labelY = lineY2 - 10
        g.DrawLine(arrowPen, lineX1, lineY1, lineX2, lineY2)
        g.DrawString("y", regTBFont, Brushes.Black, labelX, labelY)
        ' The resultant tension point is offset from that axis origin, not from the plate centre,
        ' and is marked by a 10-pixel dot inside a 30-pixel ring.
        tensionX = PlateCalculations.final_T_ex * scale + originX
        tensionY = -PlateCalculations.final_T_ey * scale + originY
        g.FillEllipse(Brushes.DimGray, tensionX - 5, tensionY - 5, 10, 10)
        g.DrawEllipse(grayPen, tensionX - 15, tensionY - 15, 30, 30)
        ' The table starts at the original cursor, 25 above the plate box's top, and each row
        ' advances dispYLOC by a fixed 20.
        g.DrawString("ANCHOR FORCES (kips)", regFont_BL, blackBrush, SharedValues.dispLeftMarg, SharedValues.dispYLOC)
        SharedValues.dispYLOC += 25
        g.DrawString("Anchor", regTBFont, blackBrush, SharedValues.dispLeftMarg + 15, SharedValues.dispYLOC)
        g.DrawString("Tension", regTBFont, blackBrush, SharedValues.dispLeftMarg + 90, SharedValues.dispYLOC)
        g.DrawString("Shear x", regTBFont, blackBrush, SharedValues.dispLeftMarg + 190, SharedValues.dispYLOC)
        g.DrawString("Shear y", regTBFont, blackBrush, SharedValues.dispLeftMarg + 290, SharedValues.dispYLOC)
        SharedValues.dispYLOC += 20
        g.DrawLine(TablePen2, SharedValues.dispLeftMarg + 10, SharedValues.dispYLOC, SharedValues.dispLeftMarg + 360, SharedValues.dispYLOC)
        SharedValues.dispYLOC += 5
        ' Entries start at index 1, so element 0 of anchAllAnchors is never printed. The row label
        ' is the list index.
        For anchorIdx As Integer = 1 To PlateCalculations.anchAllAnchors.Count() - 1
            g.DrawString(anchorIdx, regTBFont, blackBrush, SharedValues.dispLeftMarg + 30, SharedValues.dispYLOC)
            ' Tension is shown only for anchors flagged intension, sign-flipped and divided by
            ' 1000. Shears are printed as stored, and only when that shear direction is active.
            ' "####0.00" gives two decimals and at least one integer digit, so 1234.5 prints as
            ' 1234.50 and 0.456 as 0.46.
            If PlateCalculations.anchAllAnchors(anchorIdx).intension Then
                g.DrawString(Format(-PlateCalculations.anchAllAnchors(anchorIdx).T / 1000, "####0.00"), regTB2Font, blackBrush, SharedValues.dispLeftMarg + 95, SharedValues.dispYLOC)
            Else
                g.DrawString("0.00", regTB2Font, blackBrush, SharedValues.dispLeftMarg + 95, SharedValues.dispYLOC)
            End If
            If SharedValues.ifshearx Then
                g.DrawString(Format(PlateCalculations.anchAllAnchors(anchorIdx).V_x, "####0.00"), regTB2Font, blackBrush, SharedValues.dispLeftMarg + 200, SharedValues.dispYLOC)
            Else
                g.DrawString("0.00", regTB2Font, blackBrush, SharedValues.dispLeftMarg + 200, SharedValues.dispYLOC)
            End If
            If SharedValues.ifsheary Then
                g.DrawString(Format(PlateCalculations.anchAllAnchors(anchorIdx).V_y, "####0.00"), regTB2Font, blackBrush, SharedValues.dispLeftMarg + 300, SharedValues.dispYLOC)
            Else
                g.DrawString("0.00", regTB2Font, blackBrush, SharedValues.dispLeftMarg + 300, SharedValues.dispYLOC)
            End If
            SharedValues.dispYLOC += 20
        Next
        g.DrawLine(TablePen2, SharedValues.dispLeftMarg + 10, SharedValues.dispYLOC, SharedValues.dispLeftMarg + 360, SharedValues.dispYLOC)
        SharedValues.dispYLOC += 5
        ' The summary uses T_anchors with its sign flipped and is split over two lines together
        ' with its location.
        g.DrawString("Resulting tension force = " & Format(-PlateCalculations.T_anchors, "####0.00") & " kips acting at (" & Format(PlateCalculations.final_T_ex, "####0.00") & " , " & Format(PlateCalculations.final_T_ey, "####0.00") & ") in.", regTBFont, blackBrush, SharedValues.dispLeftMarg + 15, SharedValues.dispYLOC)
        SharedValues.dispYLOC += 20
        g.DrawString("from the centroid of the tension anchors.", regTBFont, blackBrush, SharedValues.dispLeftMarg + 15, SharedValues.dispYLOC)
        SharedValues.dispYLOC += 20
        g.DrawLine(TablePen2, SharedValues.dispLeftMarg + 10, SharedValues.dispYLOC, SharedValues.dispLeftMarg + 360, SharedValues.dispYLOC)
        SharedValues.dispYLOC += 5
        ' If the table ended above the plate drawing, the cursor is moved to the plate's bottom
        ' edge, rounded by CInt, so later output does not overlap the drawing.
        If SharedValues.dispYLOC < plateTop + drawHeight Then SharedValues.dispYLOC = CInt(plateTop + drawHeight)
    End Sub
End Class
