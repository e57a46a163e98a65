' Draws onto the given Graphics a scaled plan of the base plate and its anchors, then a two-column
' table of the anchors whose Y shear has the sign named by y_sh_dir. The plate is fitted into a
' 200 by 200 box beside the table, and anchors are placed from the shared spacings and edge
' distances. Each drawn anchor is matched to prntshearBO_y entries by its coordinates in
' anchAllAnchors. The image top is read from dispYLOC before the table moves that cursor down, and
' the method leaves dispYLOC below both the table and the image. Index 0 of both lists is skipped.
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.Drawing.Printing
Imports System.Drawing.Text

Partial Public Class Output
    Inherits System.Windows.Forms.Form

    Public Sub shear_y_table(ByRef g As Graphics)
        Dim image_model_width As Single = 200, image_model_height As Single = 200
        Dim image_model_left As Single = 275, image_model_top As Single = dispYLOC + 25
        Dim anchor_dia As Single = 15
        Dim plate_left As Single, scale As Single
        Dim PLX As Single = SharedValues.PLX
        Dim PLY As Single = SharedValues.PLY
        Dim scaleX As Single, scaleY As Single
        Dim width_model As Single, height_model As Single, plate_top As Single
        Dim spacing_x_scaled As Single, edge_left_scaled As Single, plate_edge_left_scaled As Single
        Dim spacing_y_scaled As Single, edge_bottom_scaled As Single, plate_edge_bottom_scaled As Single
        Dim first_anchor_x As Single, first_anchor_y As Single
        ' A scale is found for each axis, in pixels per plate unit. Single division by a zero PLX
        ' or PLY gives Infinity rather than an error, so the other axis then wins the comparison
        ' below.
        scaleX = (image_model_width / PLX)
        scaleY = (image_model_height / PLY)

        ' The smaller scale is used so that the plate fits the box in both directions, and the
        ' shorter side is centred.
        If scaleX < scaleY Then
            scale = scaleX
            plate_left = image_model_left
            ' The width fills the box, so the plate is centred vertically. For example, PLX = 20
            ' and PLY = 10 give a scale of 10, a 200 by 100 plate, and
            ' plate_top = image_model_top + 50.
            plate_top = image_model_top + (image_model_height - (scale * PLY)) / 2
        ElseIf scaleX > scaleY Then
            ' Here the height fills the box, so the plate is centred horizontally. For example,
            ' PLX = 10 and PLY = 20 give a scale of 10, a 100 by 200 plate, and plate_left =
            ' image_model_left + 50.
            scale = scaleY
            plate_left = image_model_left + (image_model_width - (scale * PLX)) / 2
            plate_top = image_model_top
        Else
            ' Equal scales mean a square plate, which fills the box exactly with no offset.
            scale = scaleX
            plate_left = image_model_left
            plate_top = image_model_top
        End If

        ' Every plan length uses the same scale, so spacings and edge distances keep their
        ' proportions on screen.
        width_model = PLX * scale
        spacing_x_scaled = SX * scale
        edge_left_scaled = LbeL * scale
        ' The anchor offset is LbeL minus PLCLEFT. For example, LbeL = 4, PLCLEFT = 1 and a scale
        ' of 10 put the first anchor column 30 pixels right of plate_left.
        plate_edge_left_scaled = PLCLEFT * scale
        height_model = PLY * scale
        spacing_y_scaled = SY * scale
        edge_bottom_scaled = LbeB * scale
        plate_edge_bottom_scaled = PLCBOTTOM * scale

        ' This is the screen position of anchor 1. Y is measured up from the plate's bottom edge
        ' (plate_top + height_model) because screen Y grows downward, so later rows are drawn
        ' above it.
        first_anchor_x = plate_left + (edge_left_scaled - plate_edge_left_scaled)
        first_anchor_y = plate_top + height_model - (edge_bottom_scaled - plate_edge_bottom_scaled)

        ' The arrow pen's end cap is set once here and is used by all of the shear arrows drawn
        ' below.
        arrowPen.EndCap = LineCap.ArrowAnchor
        arrowPen.CustomEndCap = arrowcap

        g.DrawRectangle(TablePen2, plate_left, plate_top, width_model, height_model)

        Dim ii As Integer, jj As Integer
        ' anch_no counts anchors in drawing order: the bottom row first, then left to right along
        ' each row. It is used directly as the index into anchAllAnchors, so that list has to be
        ' stored in the same order, starting at index 1.
        Dim anch_no As Integer = 1

        If arrtype = "Grid" Then
            For rowNo As Integer = 1 To NROW Step 1
                For colNo As Integer = 1 To NCOL Step 1
                    ' Half the diameter is subtracted because FillEllipse takes the top-left
                    ' corner of the bounding square, not the centre.
                    Dim anchor_x As Single = first_anchor_x + (colNo - 1) * spacing_x_scaled - anchor_dia / 2
                    Dim anchor_y As Single = first_anchor_y - (rowNo - 1) * spacing_y_scaled - (anchor_dia / 2)

                    ' Every anchor is first drawn grey and is drawn over in black only if it
                    ' matches a qualifying shear entry.
                    g.FillEllipse(Brushes.LightGray, anchor_x, anchor_y, anchor_dia, anchor_dia)
                    g.DrawString(anch_no, regTBFont, Brushes.Gray, anchor_x + 10, anchor_y + 10)

                    ' All shear entries are scanned, so a coordinate that matches more than one
                    ' qualifying entry is simply drawn again.
                    For ii = 1 To prntshearBO_y.Count - 1
                        If anchAllAnchors(anch_no).x = prntshearBO_y(ii).x Then
                            If anchAllAnchors(anch_no).y = prntshearBO_y(ii).y Then
                                ' An anchor at exactly (0, 0) only qualifies when zero_zero_X is
                                ' True. Any other position qualifies on the coordinate match
                                ' alone.
                                If anchAllAnchors(anch_no).x <> 0 Or anchAllAnchors(anch_no).y <> 0 Or
                            (anchAllAnchors(anch_no).x = 0 And anchAllAnchors(anch_no).y = 0 And zero_zero_X = True) Then
                                    ' Only shear with the sign chosen by y_sh_dir counts. A zero
                                    ' V_y never qualifies in either direction.
                                    If (y_sh_dir = "positive" And prntshearBO_y(ii).V_y > 0) Or
                               (y_sh_dir = "negative" And prntshearBO_y(ii).V_y < 0) Then

                                        g.FillEllipse(Brushes.Black, anchor_x, anchor_y, anchor_dia, anchor_dia)
                                        g.DrawString(anch_no, regTBFont, Brushes.Black, anchor_x + 10, anchor_y + 10)
                                        ' A positive arrow rises 10 pixels from the circle's top
                                        ' edge. A negative one starts at anchor_y + 15, the bottom
                                        ' of the 15-pixel circle, and points down.
                                        If y_sh_dir = "positive" Then g.DrawLine(arrowPen, anchor_x + 7, anchor_y, anchor_x + 7, anchor_y - 10)
                                        If y_sh_dir = "negative" Then g.DrawLine(arrowPen, anchor_x + 7, anchor_y + 15, anchor_x + 7, anchor_y + 25)

                                    End If
                                End If
                            End If
                        End If

                    Next ii
                    anch_no = anch_no + 1
                Next colNo
            Next rowNo
        ElseIf arrtype = "Perimeter" Then

            For rowNo As Integer = 1 To NROW Step 1
                For colNo As Integer = 1 To NCOL Step 1
                    ' In the perimeter layout, the first and last columns are drawn in every row,
                    ' and inner columns only in the first and last rows. With NROW = 3 and NCOL =
                    ' 3, that makes 8 anchors: the centre is skipped and gets no number.
                    If colNo = 1 Or colNo = NCOL Then
                        Dim anchor_x As Single = first_anchor_x + (colNo - 1) * spacing_x_scaled - anchor_dia / 2
                        Dim anchor_y As Single = first_anchor_y - (rowNo - 1) * spacing_y_scaled - (anchor_dia / 2)
                        g.FillEllipse(Brushes.LightGray, anchor_x, anchor_y, anchor_dia, anchor_dia)
                        g.DrawString(anch_no, regTBFont, Brushes.Gray, anchor_x + 10, anchor_y + 10)

                        For jj = 1 To prntshearBO_y.Count - 1
                            If anchAllAnchors(anch_no).x = prntshearBO_y(jj).x Then
                                If anchAllAnchors(anch_no).y = prntshearBO_y(jj).y Then
                                    If anchAllAnchors(anch_no).x <> 0 Or anchAllAnchors(anch_no).y <> 0 Or
                            (anchAllAnchors(anch_no).x = 0 And anchAllAnchors(anch_no).y = 0 And zero_zero_X = True) Then

                                        If (y_sh_dir = "positive" And prntshearBO_y(jj).V_y > 0) Or
                               (y_sh_dir = "negative" And prntshearBO_y(jj).V_y < 0) Then
                                            g.FillEllipse(Brushes.Black, anchor_x, anchor_y, anchor_dia, anchor_dia)
                                            g.DrawString(anch_no, regTBFont, Brushes.Black, anchor_x + 10, anchor_y + 10)
                                            If y_sh_dir = "positive" Then g.DrawLine(arrowPen, anchor_x + 7, anchor_y, anchor_x + 7, anchor_y - 10)
                                            If y_sh_dir = "negative" Then g.DrawLine(arrowPen, anchor_x + 7, anchor_y + 15, anchor_x + 7, anchor_y + 25)

                                        End If
                                    End If
                                End If
                            End If
                        Next jj
                        anch_no = anch_no + 1
                    ElseIf rowNo = 1 Or rowNo = NROW Then
                        Dim anchor_x As Single = first_anchor_x + (colNo - 1) * spacing_x_scaled - anchor_dia / 2
                        Dim anchor_y As Single = first_anchor_y - (rowNo - 1) * spacing_y_scaled - (anchor_dia / 2)

                        g.FillEllipse(Brushes.LightGray, anchor_x, anchor_y, anchor_dia, anchor_dia)
                        g.DrawString(anch_no, regTBFont, Brushes.Gray, anchor_x + 10, anchor_y + 10)

                        For jj = 1 To prntshearBO_y.Count - 1
                            If anchAllAnchors(anch_no).x = prntshearBO_y(jj).x Then
                                If anchAllAnchors(anch_no).y = prntshearBO_y(jj).y Then
                                    If anchAllAnchors(anch_no).x <> 0 Or anchAllAnchors(anch_no).y <> 0 Or
                            (anchAllAnchors(anch_no).x = 0 And anchAllAnchors(anch_no).y = 0 And zero_zero_X = True) Then

                                        If (y_sh_dir = "positive" And prntshearBO_y(jj).V_y > 0) Or
                               (y_sh_dir = "negative" And prntshearBO_y(jj).V_y < 0) Then
                                            g.FillEllipse(Brushes.Black, anchor_x, anchor_y, anchor_dia, anchor_dia)
                                            g.DrawString(anch_no, regTBFont, Brushes.Black, anchor_x + 10, anchor_y + 10)
                                            If y_sh_dir = "positive" Then g.DrawLine(arrowPen, anchor_x + 7, anchor_y, anchor_x + 7, anchor_y - 10)
                                            If y_sh_dir = "negative" Then g.DrawLine(arrowPen, anchor_x + 7, anchor_y + 15, anchor_x + 7, anchor_y + 25)

                                        End If
                                    End If
                                End If
                            End If
                        Next jj
                        anch_no = anch_no + 1
                    End If
                Next colNo
            Next rowNo
        End If

        'guide
        g.DrawString("Anchors carrying shear in " & y_sh_dir & " Y-direction:", regFont_BL, blackBrush, dispLeftMarg, dispYLOC)
        ' The table starts at the incoming dispYLOC, level with the heading, while the image was
        ' placed 25 pixels lower at image_model_top.
        dispYLOC = dispYLOC + 25
        g.DrawString("Anchor", regTBFont, blackBrush, dispLeftMarg + 15, dispYLOC)
        g.DrawString("Shear y", regTBFont, blackBrush, dispLeftMarg + 90, dispYLOC)
        dispYLOC = dispYLOC + 20
        g.DrawLine(TablePen2, dispLeftMarg + 10, dispYLOC, dispLeftMarg + 160, dispYLOC)
        dispYLOC = dispYLOC + 5

        ' The table walks the whole of anchAllAnchors rather than the drawn layout, so its rows
        ' follow the list order and come from the same match tests as the highlighting.
        For anch_no = 1 To anchAllAnchors.Count - 1 Step 1
            For ii = 1 To prntshearBO_y.Count - 1
                If anchAllAnchors(anch_no).x = prntshearBO_y(ii).x Then
                    If anchAllAnchors(anch_no).y = prntshearBO_y(ii).y Then
                        If anchAllAnchors(anch_no).x <> 0 Or anchAllAnchors(anch_no).y <> 0 Or
                            (anchAllAnchors(anch_no).x = 0 And anchAllAnchors(anch_no).y = 0 And zero_zero_X = True) Then     '3/2023

                            If (y_sh_dir = "positive" And prntshearBO_y(ii).V_y > 0) Or
                               (y_sh_dir = "negative" And prntshearBO_y(ii).V_y < 0) Then
                                g.DrawString(anch_no, regTBFont, blackBrush, dispLeftMarg + 30, dispYLOC)
                                ' Shear is printed with two decimals, and leading digits are
                                ' dropped when the value is below 1. For example, 0.5 prints as
                                ' .50.
                                g.DrawString(Format(prntshearBO_y(ii).V_y, "####0.00"), regTB2Font, blackBrush, dispLeftMarg + 95, dispYLOC)
                                ' Each listed anchor takes a 20-pixel row. With no matches, only
                                ' the header and the two rules are drawn.
                                dispYLOC = dispYLOC + 20
                            End If
                        End If
                    End If
                End If

            Next ii
        Next anch_no
        g.DrawLine(TablePen2, dispLeftMarg + 10, dispYLOC, dispLeftMarg + 160, dispYLOC)

        ' The image sits beside the table, so the cursor is pushed below the plate's bottom edge
        ' whenever the table ends above it. This keeps later output from overlapping the drawing.
        If dispYLOC < plate_top + height_model Then dispYLOC = plate_top + height_model

    End Sub

End Class
