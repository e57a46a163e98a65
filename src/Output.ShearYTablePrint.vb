' Draws a scaled plan of the plate with its anchor layout and highlights the anchors whose Y shear
' has the sign named by y_sh_dir. It then prints a two-column table of those anchors and their V_y
' values on the same page. Anchors are matched to entries in prntshearBO_y by equal x and y
' coordinates, and index 0 of both lists is never read. The figure is placed from YLOC before the
' table advances YLOC. On exit, YLOC is left below whichever of the table or the figure ends
' lower, so the next output does not overlap either.
Partial Public Class Output
    Inherits Form

    Sub prnt_shear_y_table(ByRef g As Graphics)

        Dim boxWidth As Single = 200
        Dim boxHeight As Single = 200
        Dim startX As Single = 275
        ' The figure sits 25 units below the cursor and 275 units across, beside the table that
        ' starts at LeftMarg.
        Dim startY As Single = YLOC + 25

        ' Anchor Diameter 
        Dim Diameter As Single = 15

        ' Get RESULTS plate length and width
        Dim plateLength As Single = PLX
        Dim plateWidth As Single = PLY

        ' Scaling factors needed to fit each plate dimension into the box
        Dim widthScale As Single = boxWidth / plateLength
        Dim heightScale As Single = boxHeight / plateWidth

        ' Calculate the scaling factor to fit the plate within the box
        Dim scale As Single
        Dim xOffset As Single
        Dim yOffset As Single

        ' Only the smaller scale lets both sides fit in the box, and the other axis is centred.
        ' Example: a 400 by 200 plate gives widthScale 0.5 and heightScale 1, so scale is 0.5, the
        ' drawing is 200 by 100, and yOffset becomes startY + 50.
        If widthScale < heightScale Then
            ' Fit to width, center vertically
            scale = widthScale
            xOffset = startX
            yOffset = startY + (boxHeight - (scale * plateWidth)) / 2
        ElseIf widthScale > heightScale Then
            ' Fit to height, center horizontally
            scale = heightScale
            xOffset = startX + (boxWidth - (scale * plateLength)) / 2
            yOffset = startY
        Else
            ' Perfect fit
            scale = widthScale
            xOffset = startX
            yOffset = startY
        End If

        ' Calculate scaled plate dimensions
        Dim scaledPlateLength As Single = plateLength * scale
        Dim scaledPlateWidth As Single = plateWidth * scale

        ' Scale the coordinates
        Dim ScledSX As Single = SX * scale
        Dim ScledLbeL As Single = LbeL * scale
        Dim ScledPLCLEFT As Single = PLCLEFT * scale
        Dim ScledSY As Single = SY * scale
        Dim ScledLbeB As Single = LbeB * scale
        Dim ScledPLCBOTTOM As Single = PLCBOTTOM * scale


        ' Screen X of the first anchor column, measured from the plate's left edge.
        Dim offsetColl = xOffset + (ScledLbeL - ScledPLCLEFT)


        ' Screen Y grows downward, so the first anchor row is measured up from the plate's bottom
        ' edge (yOffset + scaledPlateWidth), and later rows subtract their spacing.
        Dim offsetROW = yOffset + scaledPlateWidth - (ScledLbeB - ScledPLCBOTTOM)


        ' The pen must be set up before any arrow is drawn below.
        arrowPen.EndCap = Drawing2D.LineCap.ArrowAnchor
        arrowPen.CustomEndCap = arrowcap

        g.DrawRectangle(TablePen2, xOffset, yOffset, scaledPlateLength, scaledPlateWidth)
        ' Running anchor number, used both as the label and as the index into anchAllAnchors. It
        ' therefore has to follow the same row-by-row, column-by-column order in which
        ' anchAllAnchors was filled.
        Dim ToAnch As Integer = 1
        If arrtype = "Grid" Then
            For i = 1 To NROW
                For j = 1 To NCOL
                    ' Subtracting half the diameter centres the circle on the grid point. Example:
                    ' j = 2, SX = 100 and scale 0.5 give offsetColl + 50 - 7.5.
                    Dim x As Single = offsetColl + (j - 1) * ScledSX - (Diameter / 2)
                    Dim y As Single = (offsetROW - (i - 1) * ScledSY - (Diameter / 2))
                    ' Draw the anchor (a small circle at the center of the box)
                    g.FillEllipse(Brushes.LightGray, x, y, Diameter, Diameter)

                    g.DrawString(ToAnch, regTBFont, Brushes.Gray, x + 10, y + 10)


                    ' Every shear result is compared with this anchor, so a result with a matching
                    ' position recolours it.
                    For ik = 1 To prntshearBO_y.Count - 1


                        If anchAllAnchors(ToAnch).x = prntshearBO_y(ik).x Then
                            If anchAllAnchors(ToAnch).y = prntshearBO_y(ik).y Then
                                ' An anchor at the origin counts only when zero_zero_X is True;
                                ' otherwise a (0,0) position is treated as no match.
                                If anchAllAnchors(ToAnch).x <> 0 Or anchAllAnchors(ToAnch).y <> 0 Or (anchAllAnchors(ToAnch).x = 0 And anchAllAnchors(ToAnch).y = 0 And zero_zero_X = True) Then

                                    ' A V_y of exactly zero never matches either direction, so
                                    ' that anchor stays grey.
                                    If (y_sh_dir = "positive" And prntshearBO_y(ik).V_y > 0) Or (y_sh_dir = "negative" And prntshearBO_y(ik).V_y < 0) Then

                                        ' Black is painted over the grey circle and label, so
                                        ' highlighted anchors stand out.
                                        g.FillEllipse(Brushes.Black, x, y, Diameter, Diameter)
                                        g.DrawString(ToAnch, regTBFont, Brushes.Black, x + 10, y + 10)


                                        If y_sh_dir = "positive" Then
                                            ' Positive shear: a 10-unit arrow points up from the
                                            ' circle's top edge. The x + 7 offset is close to the
                                            ' centre of the 15-unit circle.
                                            g.DrawLine(arrowPen, x + 7, y, x + 7, y - 10)
                                        End If

                                        If y_sh_dir = "negative" Then
                                            ' Negative shear: the arrow starts at the circle's
                                            ' bottom edge (y + 15) and points down.
                                            g.DrawLine(arrowPen, x + 7, y + 15, x + 7, y + 25)
                                        End If

                                    End If
                                End If
                            End If
                        End If
                    Next

                    'get next anchor
                    ToAnch += 1
                Next
            Next
        ElseIf arrtype = "Perimeter" Then
            ' Only edge positions are drawn and numbered. Example: NROW = 3 and NCOL = 3 give
            ' anchors 1 to 8, and the centre position gets no number.
            For i = 1 To NROW
                For j = 1 To NCOL

                    ' Left and right columns: Draw anchors for every row in these columns
                    If j = 1 Or j = NCOL Then
                        Dim x As Single = offsetColl + (j - 1) * ScledSX - (Diameter / 2)
                        Dim y As Single = (offsetROW - (i - 1) * ScledSY - (Diameter / 2))
                        g.FillEllipse(Brushes.LightGray, x, y, Diameter, Diameter)

                        g.DrawString(ToAnch, regTBFont, Brushes.Gray, x + 10, y + 10)

                        For ik = 1 To prntshearBO_y.Count - 1

                            If anchAllAnchors(ToAnch).x = prntshearBO_y(ik).x Then
                                If anchAllAnchors(ToAnch).y = prntshearBO_y(ik).y Then
                                    If anchAllAnchors(ToAnch).x <> 0 Or anchAllAnchors(ToAnch).y <> 0 Or (anchAllAnchors(ToAnch).x = 0 And anchAllAnchors(ToAnch).y = 0 And zero_zero_X = True) Then

                                        If (y_sh_dir = "positive" And prntshearBO_y(ik).V_y > 0) Or (y_sh_dir = "negative" And prntshearBO_y(ik).V_y < 0) Then

                                            g.FillEllipse(Brushes.Black, x, y, Diameter, Diameter)
                                            g.DrawString(ToAnch, regTBFont, Brushes.Black, x + 10, y + 10)
                                            If y_sh_dir = "positive" Then
                                                g.DrawLine(arrowPen, x + 7, y, x + 7, y - 10)
                                            End If

                                            If y_sh_dir = "negative" Then
                                                g.DrawLine(arrowPen, x + 7, y + 15, x + 7, y + 25)
                                            End If


                                        End If
                                    End If
                                End If
                            End If

                        Next

                        'get next anchor
                        ToAnch += 1

                        ' Bottom and top rows: Draw anchors for every column in these rows
                    ElseIf i = 1 Or i = NROW Then
                        ' Same placement formula as the grid case, applied to top and bottom rows
                        ' between the end columns.
                        Dim x As Single = offsetColl + (j - 1) * ScledSX - (Diameter / 2)
                        Dim y As Single = (offsetROW - (i - 1) * ScledSY - (Diameter / 2))
                        g.FillEllipse(Brushes.LightGray, x, y, Diameter, Diameter)

                        g.DrawString(ToAnch, regTBFont, Brushes.Gray, x + 10, y + 10)

                        For ik = 1 To prntshearBO_y.Count - 1

                            If anchAllAnchors(ToAnch).x = prntshearBO_y(ik).x Then
                                If anchAllAnchors(ToAnch).y = prntshearBO_y(ik).y Then
                                    If anchAllAnchors(ToAnch).x <> 0 Or anchAllAnchors(ToAnch).y <> 0 Or (anchAllAnchors(ToAnch).x = 0 And anchAllAnchors(ToAnch).y = 0 And zero_zero_X = True) Then

                                        If (y_sh_dir = "positive" And prntshearBO_y(ik).V_y > 0) Or (y_sh_dir = "negative" And prntshearBO_y(ik).V_y < 0) Then

                                            g.FillEllipse(Brushes.Black, x, y, Diameter, Diameter)
                                            g.DrawString(ToAnch, regTBFont, Brushes.Black, x + 10, y + 10)


                                            If y_sh_dir = "positive" Then
                                                g.DrawLine(arrowPen, x + 7, y, x + 7, y - 10)
                                            End If

                                            If y_sh_dir = "negative" Then
                                                g.DrawLine(arrowPen, x + 7, y + 15, x + 7, y + 25)
                                            End If


                                        End If
                                    End If
                                End If
                            End If
                        Next

                        'get next anchor
                        ToAnch += 1
                    End If
                Next
            Next

        End If
        ' The heading sits at the original cursor, 25 units above the top of the figure.
        g.DrawString("Anchors carrying shear in " + y_sh_dir + " Y-direction:", regFont_BL, blackBrush, LeftMarg, YLOC)
        YLOC += 25

        g.DrawString("Anchor", regTBFont, blackBrush, LeftMarg + 15, YLOC)
        g.DrawString("Shear y", regTBFont, blackBrush, LeftMarg + 90, YLOC)

        YLOC += 20
        ' Rule under the column headings.
        g.DrawLine(TablePen2, LeftMarg + 10, YLOC, LeftMarg + 160, YLOC)

        YLOC += 5

        ' Loop through the max number of anchors
        For i = 1 To anchAllAnchors.Count - 1

            ' The table walks every anchor in anchAllAnchors, so the number printed here is the
            ' same index shown on the figure's label.
            For ik = 1 To prntshearBO_y.Count - 1

                If anchAllAnchors(i).x = prntshearBO_y(ik).x Then
                    If anchAllAnchors(i).y = prntshearBO_y(ik).y Then
                        If anchAllAnchors(i).x <> 0 Or anchAllAnchors(i).y <> 0 Or (anchAllAnchors(i).x = 0 And anchAllAnchors(i).y = 0 And zero_zero_X = True) Then
                            If (y_sh_dir = "positive" And prntshearBO_y(ik).V_y > 0) Or (y_sh_dir = "negative" And prntshearBO_y(ik).V_y < 0) Then
                                ' Print the anchor
                                g.DrawString(i, regTBFont, blackBrush, LeftMarg + 30, YLOC)

                                ' Format "####0.00" prints two decimals, for example 1234.5
                                ' becomes "1234.50".
                                g.DrawString(Format(prntshearBO_y(ik).V_y, "####0.00"), regTB2Font, blackBrush, LeftMarg + 95, YLOC)


                                ' Each matching shear entry prints its own row, so two entries at
                                ' the same coordinates list that anchor twice.
                                YLOC += 20

                            End If
                        End If
                    End If
                End If

            Next
        Next

        ' Closing rule under the last row.
        g.DrawLine(TablePen2, LeftMarg + 10, YLOC, LeftMarg + 160, YLOC)

        ' If the table is shorter than the figure, the cursor is moved to the plate's bottom so
        ' the caller's next output clears the drawing.
        If YLOC < (yOffset + scaledPlateWidth) Then
            YLOC = yOffset + scaledPlateWidth
        End If

    End Sub

End Class
