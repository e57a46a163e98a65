' Draws a scaled plan view of a rectangular anchor group into PictureBox1, with its edge
' distances, spacings, optional base plate, axis arrows and numbered anchors, and handles the form
' events that feed or trigger it. initial_image reads the text boxes and fills each empty one with
' a default derived from the row and column counts. It then converts every real dimension to
' pixels with one uniform scale and paints a fresh bitmap that replaces the picture box image. Its
' results live in form-level fields such as SCALER, XLOC, NSCOL and PR_XC, shared with the rest of
' the class. CheckBox151's handler switches the plate inputs, clears eccentricity that needs a
' plate, and then redraws through initial_image.
Imports Microsoft.VisualBasic
Imports System.Math
Imports System.Drawing.Drawing2D
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Form1_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Both limits are multiplied by dpiRATIO, so the cap grows with display scaling; the form
        ' can still shrink freely.
        If Me.Height > 654 * dpiRATIO Then Me.Height = 654 * dpiRATIO
        If Me.Width > 864 * dpiRATIO Then Me.Width = 864 * dpiRATIO
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim UserManual = "https://secure.vendor.example/product/download.php?isbn=520080623"
        ' On a Unix platform the address is handed to xdg-open; on any other platform it is passed
        ' straight to Process.Start.
        If Environment.OSVersion.Platform = PlatformID.Unix Then Process.Start("xdg-open", UserManual) Else Process.Start(UserManual)
    End Sub

#Region "Initial image"
    Sub initial_image()
        Dim kk, JJ As Integer
        ' Each flag becomes True only when the matching value was typed by the user; the drawing
        ' code later prints the number for typed values and a symbolic label for defaulted ones.
        ' px_ch and py_ch start False like any Boolean local.
        Dim scolch, srowch, rtcach, ltcach, bmcach, tpcach, pcltch, pcrtch, pctpch, pcbmch, px_ch, py_ch As Boolean
        scolch = False
        srowch = False
        rtcach = False
        ltcach = False
        bmcach = False
        tpcach = False
        pcltch = False
        pcrtch = False
        pctpch = False
        pcbmch = False
        ' The drawable area is the picture box minus 20 px, leaving a 10 px margin on every side
        ' (XLOC0, YLOC0).
        XL0 = PictureBox1.Width - 20
        YL0 = PictureBox1.Height - 20
        XLOC0 = 10
        YLOC0 = 10
        ADIAM = 10
        ' Val reads the leading number and gives 0 for non-numeric text, and CInt rounds it; empty
        ' boxes default to 3 rows and 4 columns.
        If Text8.Text = "" Then
            NROW1 = 3
        Else
            NROW1 = CInt(Val(Text8.Text))
        End If
        If Text9.Text = "" Then
            NCOL1 = 4
        Else
            NCOL1 = CInt(Val(Text9.Text))
        End If

        If Text10.Text = "" Then
            ' With one column there is no spacing, which also avoids dividing by zero. Otherwise
            ' columns are spread over 6 units, e.g. NCOL1 = 4 gives SCOL1 = 2.
            If NCOL1 = 1 Then
                SCOL1 = 0
            Else
                SCOL1 = 6 / (NCOL1 - 1)
            End If
        Else
            SCOL1 = Val(Text10.Text)
            scolch = True
        End If
        If Text12.Text = "" Then
            ' Default edge distance is 2.5 times the column span over 6, but never below 2.5. With
            ' 4 columns at 2 the span is 6, so the result is 2.5; a span of 12 would give 5.
            LTCA1 = 2.5 * Max((NCOL1 - 1) * SCOL1 / 6, 1)
        Else
            LTCA1 = Val(Text12.Text)
            ltcach = True
        End If
        If Text13.Text = "" Then
            RTCA1 = 2.5 * Max((NCOL1 - 1) * SCOL1 / 6, 1)
        Else
            RTCA1 = Val(Text13.Text)
            rtcach = True
        End If
        If Text11.Text = "" Then
            ' Rows are spread over 4 units by default, e.g. NROW1 = 3 gives SROW1 = 2, and a
            ' single row gets zero spacing.
            If NROW1 = 1 Then
                SROW1 = 0
            Else
                SROW1 = 4 / (NROW1 - 1)
            End If
        Else
            SROW1 = Val(Text11.Text)
            srowch = True
        End If
        ' Top and bottom distances default independently, so filling in only one box still
        ' defaults the other. The default is 1.5 times the row span over 4, at least 1.5; for
        ' example 3 rows at 2 give a span of 4, hence 1.5.
        If Text14.Text = "" And Text15.Text = "" Then
            TPCA1 = 1.5 * Max((NROW1 - 1) * SROW1 / 4, 1)
            BMCA1 = 1.5 * Max((NROW1 - 1) * SROW1 / 4, 1)
        ElseIf Text14.Text <> "" And Text15.Text = "" Then
            TPCA1 = Val(Text14.Text)
            tpcach = True
            BMCA1 = 1.5 * Max((NROW1 - 1) * SROW1 / 4, 1)
        ElseIf Text14.Text = "" And Text15.Text <> "" Then
            BMCA1 = Val(Text15.Text)
            bmcach = True
            TPCA1 = 1.5 * Max((NROW1 - 1) * SROW1 / 4, 1)
        ElseIf Text14.Text <> "" And Text15.Text <> "" Then
            TPCA1 = Val(Text14.Text)
            BMCA1 = Val(Text15.Text)
            tpcach = True
            bmcach = True
        End If

        If TextBox151.Text = "" Then
            ' Default plate width is the column span plus 0.4 times the same span factor, e.g. 6 +
            ' 0.4 = 6.4 for 4 columns at spacing 2.
            P_LX0 = (NCOL1 - 1) * SCOL1 + 0.4 * Max((NCOL1 - 1) * SCOL1 / 6, 1)
        Else
            P_LX0 = Val(TextBox151.Text)
            px_ch = True
        End If
        ' If neither plate offset is typed, the left offset is the edge distance minus 0.2. If
        ' only the right one is typed, the left takes the remainder of the overall width: width
        ' 2.5 + 6 + 2.5 = 11, plate 6.4 and right offset 2.3 give a left offset of 2.3.
        If TextBox153.Text = "" Then
            If TextBox154.Text = "" Then
                PCLT0 = LTCA1 - 0.2
            Else
                PCLT0 = (NCOL1 - 1) * SCOL1 + LTCA1 + RTCA1 - P_LX0 - Val(TextBox154.Text)
            End If
        Else
            PCLT0 = Val(TextBox153.Text)
            pcltch = True
        End If
        ' Mirrors the left-offset rule, so typing one side always makes the plate span the
        ' footprint exactly.
        If TextBox154.Text = "" Then
            If TextBox153.Text = "" Then
                PCRT0 = RTCA1 - 0.2
            Else
                PCRT0 = (NCOL1 - 1) * SCOL1 + LTCA1 + RTCA1 - P_LX0 - Val(TextBox153.Text)
            End If
        Else
            PCRT0 = Val(TextBox154.Text)
            pcrtch = True
        End If
        If TextBox152.Text = "" Then
            P_LY0 = (NROW1 - 1) * SROW1 + 0.4 * Max((NROW1 - 1) * SROW1 / 4, 1)
        Else
            P_LY0 = Val(TextBox152.Text)
            py_ch = True
        End If
        ' Vertical plate offsets follow the same rules as the horizontal ones, using the row span,
        ' TPCA1 and BMCA1.
        If TextBox155.Text = "" Then
            If TextBox156.Text = "" Then
                PCTP0 = TPCA1 - 0.2
            Else
                PCTP0 = (NROW1 - 1) * SROW1 + TPCA1 + BMCA1 - P_LY0 - Val(TextBox156.Text)
            End If
        Else
            PCTP0 = Val(TextBox155.Text)
            pctpch = True
        End If
        If TextBox156.Text = "" Then
            If TextBox155.Text = "" Then
                PCBM0 = BMCA1 - 0.2
            Else
                PCBM0 = (NROW1 - 1) * SROW1 + TPCA1 + BMCA1 - P_LY0 - Val(TextBox155.Text)
            End If
        Else
            PCBM0 = Val(TextBox156.Text)
            pcbmch = True
        End If
        ' Typed eccentricities are used as entered only when both spacings were typed. Otherwise
        ' only the sign of each entry counts, and the size becomes a quarter spacing: with SCOL1 =
        ' 2, an entry of 5 yields 0.5 and -5 yields -0.5.
        If scolch = True And srowch = True Then
            PR_EX0 = Val(TextBox161.Text)
            PR_EY0 = Val(TextBox162.Text)

        Else
            If Val(TextBox161.Text) = 0 Then
                PR_EX0 = Val(TextBox161.Text)
            ElseIf Val(TextBox161.Text) > 0 Then
                PR_EX0 = SCOL1 / 4
            ElseIf Val(TextBox161.Text) < 0 Then
                PR_EX0 = -(SCOL1 / 4)
            End If
            If Val(TextBox162.Text) = 0 Then
                PR_EY0 = Val(TextBox162.Text)
            ElseIf Val(TextBox162.Text) > 0 Then
                PR_EY0 = SROW1 / 4
            ElseIf Val(TextBox162.Text) < 0 Then
                PR_EY0 = -(SROW1 / 4)
            End If
        End If


        ' Overall footprint in real units: the edge distances plus the span between the outer
        ' anchors.
        LX = LTCA1 + (NCOL1 - 1) * SCOL1 + RTCA1
        LY = TPCA1 + (NROW1 - 1) * SROW1 + BMCA1
        ' Pixels per unit on each axis; the smaller ratio wins so the whole footprint fits, and it
        ' is centred along the other axis. For example XL0 = 400, YL0 = 300, LX = 11 and LY = 7
        ' give 36.4 versus 42.9, so SCALER = 36.4 and YLOC is about 10 + (300 - 254.5) / 2 ≈ 32.7.
        LXR = XL0 / LX
        LYR = YL0 / LY
        If LXR < LYR Then
            SCALER = LXR
            XLOC = XLOC0
            YLOC = YLOC0 + (YL0 - SCALER * LY) / 2
        ElseIf LXR > LYR Then
            SCALER = LYR
            XLOC = XLOC0 + (XL0 - SCALER * LX) / 2
            YLOC = YLOC0
        Else
            SCALER = LXR
            XLOC = XLOC0
            YLOC = YLOC0
        End If
        ' Every N-prefixed value is the pixel equivalent of the matching real dimension, so all
        ' later drawing works in pixels only.
        NLX = LX * SCALER
        NSCOL = SCOL1 * SCALER
        NRTCA = RTCA1 * SCALER
        NLTCA = LTCA1 * SCALER
        NLY = LY * SCALER
        NSROW = SROW1 * SCALER
        NTPCA = TPCA1 * SCALER
        NBMCA = BMCA1 * SCALER
        ' Pixel position of the top-left anchor, used for the grid, the axis arrows and the
        ' centroid; the anchor loop later moves it to the bottom-left anchor.
        A1XLOC = XLOC + NLTCA
        A1YLOC = YLOC + NTPCA
        PR_EX = PR_EX0 * SCALER
        PR_EY = PR_EY0 * SCALER
        P_LX = P_LX0 * SCALER
        P_LY = P_LY0 * SCALER
        PCLT = PCLT0 * SCALER

        PCRT = PCRT0 * SCALER
        PCTP = PCTP0 * SCALER
        PCBM = PCBM0 * SCALER
        P_XLOC = XLOC + PCLT
        P_YLOC = YLOC + PCTP
        'PR_XC, PR_YC  COORDINATES OF CENTROID OF PROJECTED AREA WITH REFERENCE TO ANCHOR UPPER LEFT CORNER
        PR_XC = A1XLOC + (NCOL1 - 1) * NSCOL / 2 + PR_EX
        ' The y eccentricity is subtracted because screen y grows downward, so a positive PR_EY
        ' moves the centroid up the picture.
        PR_YC = A1YLOC + (NROW1 - 1) * NSROW / 2 - PR_EY
        Me.Refresh()
        ' A new bitmap sized to the current picture box is built on each call, so the drawing
        ' follows resizes; pic and g are form-level fields.
        pic = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        g = Graphics.FromImage(pic)
        g.SmoothingMode = SmoothingMode.AntiAlias
        ' arrowPen gets arrowheads on both ends for dimension lines, while arrowPen2 gets one only
        ' at the end for the axis arrows.
        gridPen.DashPattern = dashs1
        arrowPen.EndCap = LineCap.ArrowAnchor
        arrowPen.StartCap = LineCap.ArrowAnchor
        arrowPen.CustomEndCap = arrowcap
        arrowPen.CustomStartCap = arrowcap
        arrowPen2.EndCap = LineCap.ArrowAnchor
        arrowPen2.CustomEndCap = arrowcap

        ' The footprint is filled first so the plate, grid lines and dimensions are painted over
        ' it.
        g.FillRectangle(Brushes.DarkGray, XLOC, YLOC, NLX, NLY)
        If CheckBox151.Checked = True Then
            g.FillRectangle(Brushes.IndianRed, P_XLOC, P_YLOC, P_LX, P_LY)
        End If

        ' One dashed line per column, extended 10 px past the footprint top and bottom; the row
        ' loop that follows does the same horizontally.
        For kk = 1 To NCOL1
            GXLOC1 = XLOC + NLTCA + (kk - 1) * NSCOL
            GYLOC1 = YLOC - 10
            GXLOC2 = GXLOC1
            GYLOC2 = YLOC + NLY + 10
            g.DrawLine(gridPen, GXLOC1, GYLOC1, GXLOC2, GYLOC2)

        Next
        For JJ = 1 To NROW1

            GXLOC1 = XLOC - 10
            GYLOC1 = YLOC + NTPCA + (JJ - 1) * NSROW
            GXLOC2 = XLOC + NLX + 10
            GYLOC2 = GYLOC1
            g.DrawLine(gridPen, GXLOC1, GYLOC1, GXLOC2, GYLOC2)

        Next
        'LTCA1
        ARXLOC1 = XLOC
        ' The left edge dimension sits halfway into the top edge distance. A defaulted value is
        ' labelled with a symbol assembled from three offset strings; a typed one shows the number
        ' with two decimals.
        ARYLOC1 = YLOC + NTPCA / 2
        ARXLOC2 = XLOC + NLTCA
        ARYLOC2 = ARYLOC1
        TXTXLOC = (ARXLOC1 + ARXLOC2 - 20) / 2
        TXTYLOC = ARYLOC1 - 15
        g.DrawLine(arrowPen, ARXLOC1, ARYLOC1, ARXLOC2, ARYLOC2)
        If ltcach = False Then
            g.DrawString("ℓ", textfont, Brushes.Blue, TXTXLOC, TXTYLOC - 5)
            g.DrawString("be L", textfont2, Brushes.Blue, TXTXLOC + 6, TXTYLOC + 2)
            g.DrawString(",", textfont3, Brushes.Blue, TXTXLOC + 17, TXTYLOC - 3)
        Else
            g.DrawString(Str(Format(LTCA1, "############0.00")), textfont, Brushes.Blue, TXTXLOC, TXTYLOC)
        End If
        'RTCA1
        ARXLOC1 = XLOC + NLTCA + ((NCOL1 - 1) * NSCOL)
        ' The right edge dimension runs from the last column to the right edge, a quarter of the
        ' bottom distance above the bottom edge.
        ARYLOC1 = YLOC + NLY - (NBMCA / 4)
        ARXLOC2 = XLOC + NLX
        ARYLOC2 = ARYLOC1
        TXTXLOC = (ARXLOC1 + ARXLOC2 - 20) / 2
        TXTYLOC = ARYLOC1 - 15
        g.DrawLine(arrowPen, ARXLOC1, ARYLOC1, ARXLOC2, ARYLOC2)
        If rtcach = False Then
            g.DrawString("ℓ", textfont, Brushes.Blue, TXTXLOC, TXTYLOC - 5)
            g.DrawString("be R", textfont2, Brushes.Blue, TXTXLOC + 6, TXTYLOC + 2)
            g.DrawString(",", textfont3, Brushes.Blue, TXTXLOC + 17, TXTYLOC - 3)
        Else
            g.DrawString(Str(Format(RTCA1, "############0.00")), textfont, Brushes.Blue, TXTXLOC, TXTYLOC)
        End If
        'TPCA1
        ARXLOC1 = XLOC + NLX - (NRTCA / 3)
        ARYLOC1 = YLOC
        ARXLOC2 = ARXLOC1
        ARYLOC2 = YLOC + NTPCA
        TXTXLOC = ARXLOC1
        TXTYLOC = (ARYLOC1 + ARYLOC2 - 20) / 2
        g.DrawLine(arrowPen, ARXLOC1, ARYLOC1, ARXLOC2, ARYLOC2)
        If tpcach = False Then
            g.DrawString("ℓ", textfont, Brushes.Blue, TXTXLOC, TXTYLOC)
            g.DrawString("be T", textfont2, Brushes.Blue, TXTXLOC + 6, TXTYLOC + 7)
            g.DrawString(",", textfont3, Brushes.Blue, TXTXLOC + 17, TXTYLOC + 2)
        Else
            g.DrawString(Str(Format(TPCA1, "############0.00")), textfont, Brushes.Blue, TXTXLOC, TXTYLOC)
        End If
        'BMCA1
        ARXLOC1 = XLOC + NLTCA / 2
        ARYLOC1 = YLOC + NTPCA + ((NROW1 - 1) * NSROW)
        ARXLOC2 = ARXLOC1
        ARYLOC2 = YLOC + NLY
        TXTXLOC = ARXLOC1
        TXTYLOC = (ARYLOC1 + ARYLOC2 - 20) / 2
        g.DrawLine(arrowPen, ARXLOC1, ARYLOC1, ARXLOC2, ARYLOC2)
        If bmcach = False Then
            g.DrawString("ℓ", textfont, Brushes.Blue, TXTXLOC, TXTYLOC)
            g.DrawString("be B", textfont2, Brushes.Blue, TXTXLOC + 6, TXTYLOC + 7)
            g.DrawString(",", textfont3, Brushes.Blue, TXTXLOC + 17, TXTYLOC + 2)
        Else
            g.DrawString(Str(Format(BMCA1, "############0.00")), textfont, Brushes.Blue, TXTXLOC, TXTYLOC)
        End If


        ' Plate dimensions are only drawn when the plate itself is, offset 10 px below and to the
        ' right of the plate.
        If CheckBox151.Checked = True Then
            'P_LX0
            ARXLOC1 = P_XLOC
            ARYLOC1 = P_YLOC + P_LY + 10
            ARXLOC2 = P_XLOC + P_LX
            ARYLOC2 = ARYLOC1
            TXTXLOC = 0.5 * (ARXLOC1 + ARXLOC2 - 20)
            TXTYLOC = ARYLOC1
            g.DrawLine(arrowPen, ARXLOC1, ARYLOC1, ARXLOC2, ARYLOC2)
            If px_ch = False Then
                g.DrawString("L", textfont, Brushes.Blue, TXTXLOC, TXTYLOC)
                g.DrawString("p  x", textfont2, Brushes.Blue, TXTXLOC + 8, TXTYLOC + 5)
                g.DrawString(",", textfont3, Brushes.Blue, TXTXLOC + 14, TXTYLOC + 2)
            Else
                g.DrawString(Str(Format(P_LX0, "############0.00")), textfont, Brushes.Blue, TXTXLOC, TXTYLOC)
            End If
            'P_LY0
            ARXLOC1 = P_XLOC + P_LX + 10
            ARYLOC1 = P_YLOC
            ARXLOC2 = ARXLOC1
            ARYLOC2 = P_YLOC + P_LY
            TXTXLOC = ARXLOC1
            TXTYLOC = 0.5 * (ARYLOC1 + ARYLOC2 - 20)
            g.DrawLine(arrowPen, ARXLOC1, ARYLOC1, ARXLOC2, ARYLOC2)
            If py_ch = False Then
                g.DrawString("L", textfont, Brushes.Blue, TXTXLOC, TXTYLOC)
                g.DrawString("p  y", textfont2, Brushes.Blue, TXTXLOC + 8, TXTYLOC + 5)
                g.DrawString(",", textfont3, Brushes.Blue, TXTXLOC + 14, TXTYLOC + 2)
            Else
                g.DrawString(Str(Format(P_LY0, "############0.00")), textfont, Brushes.Blue, TXTXLOC, TXTYLOC)
            End If
        End If

        ' Axis arrows are centred on the geometric centre of the anchor group, ignoring
        ' eccentricity: x spans 30 px left to right, and y spans 60 px pointing up.
        ARXLOC1 = A1XLOC + (NCOL1 - 1) * NSCOL / 2 - 15
        ARYLOC1 = A1YLOC + (NROW1 - 1) * NSROW / 2
        ARXLOC2 = A1XLOC + (NCOL1 - 1) * NSCOL / 2 + 15
        ARYLOC2 = A1YLOC + (NROW1 - 1) * NSROW / 2
        TXTXLOC = ARXLOC2
        TXTYLOC = ARYLOC2
        g.DrawLine(arrowPen2, ARXLOC1, ARYLOC1, ARXLOC2, ARYLOC2)
        g.DrawString("x", textfont, Brushes.Navy, TXTXLOC, TXTYLOC)
        ARXLOC1 = A1XLOC + (NCOL1 - 1) * NSCOL / 2
        ARYLOC1 = A1YLOC + (NROW1 - 1) * NSROW / 2 + 30
        ARXLOC2 = A1XLOC + (NCOL1 - 1) * NSCOL / 2
        ARYLOC2 = A1YLOC + (NROW1 - 1) * NSROW / 2 - 30
        TXTXLOC = ARXLOC2 + 5
        TXTYLOC = ARYLOC2 - 10
        g.DrawLine(arrowPen2, ARXLOC1, ARYLOC1, ARXLOC2, ARYLOC2)
        g.DrawString("y", textfont, Brushes.Navy, TXTXLOC, TXTYLOC)

        ' A single column has no spacing to dimension, so the code jumps straight to the row
        ' spacing. Otherwise the spacing is drawn between the first two columns on the same line
        ' as the left edge dimension.
        If NCOL1 = 1 Then GoTo RowSpacing
        ARXLOC1 = XLOC + NLTCA
        ARYLOC1 = YLOC + NTPCA / 2
        ARXLOC2 = ARXLOC1 + NSCOL
        ARYLOC2 = ARYLOC1
        TXTXLOC = ARXLOC1 + 0.4 * NSCOL
        TXTYLOC = ARYLOC1 - 15
        g.DrawLine(arrowPen, ARXLOC1, ARYLOC1, ARXLOC2, ARYLOC2)
        If scolch = False Then
            g.DrawString("s", textfont, Brushes.Blue, TXTXLOC, TXTYLOC - 5)
            g.DrawString("x", textfont2, Brushes.Blue, TXTXLOC + 8, TXTYLOC)
        Else
            g.DrawString(Str(Format(SCOL1, "############0.00")), textfont, Brushes.Blue, TXTXLOC, TXTYLOC)
        End If

RowSpacing:
        ' A single row has no row spacing, so the code jumps straight to the anchors; otherwise
        ' the spacing is drawn between the top two rows.
        If NROW1 = 1 Then GoTo Anchors
        ARXLOC1 = XLOC + NLTCA / 2
        ARYLOC1 = YLOC + NTPCA
        ARXLOC2 = ARXLOC1
        ARYLOC2 = ARYLOC1 + NSROW
        TXTXLOC = ARXLOC1
        TXTYLOC = ARYLOC1 + 0.4 * NSROW
        g.DrawLine(arrowPen, ARXLOC1, ARYLOC1, ARXLOC2, ARYLOC2)
        If srowch = False Then
            g.DrawString("s", textfont, Brushes.Blue, TXTXLOC, TXTYLOC)
            g.DrawString("y", textfont2, Brushes.Blue, TXTXLOC + 8, TXTYLOC + 5)
        Else
            g.DrawString(Str(Format(SROW1, "############0.00")), textfont, Brushes.Blue, TXTXLOC, TXTYLOC)
        End If
Anchors:
        ' Anchors are numbered from the bottom-left, left to right, then upward row by row: in a 3
        ' × 4 grid the bottom row is 1–4 and the top row is 9–12.
        Dim II As Integer = 1
        A1XLOC = XLOC + NLTCA
        A1YLOC = YLOC + NLY - NBMCA
        ' "Grid" draws every position, while "Perimeter" draws only the first and last rows plus
        ' the end columns between them, e.g. 10 anchors for 3 × 4. Numbering counts only the
        ' anchors drawn, and any other selection draws none.
        If Me.ComboBox51.Text = "Grid" Then
            For kk = 1 To NROW1
                For JJ = 1 To NCOL1
                    AXLOC = A1XLOC + (JJ - 1) * NSCOL - ADIAM / 2
                    AYLOC = A1YLOC - (kk - 1) * NSROW - ADIAM / 2
                    g.FillEllipse(Brushes.Black, AXLOC, AYLOC, ADIAM, ADIAM)
                    ' The integer counter is converted implicitly to text; the label sits 7 px
                    ' right of and below the dot's bounding box.
                    g.DrawString(II, textfont2, Brushes.Black, AXLOC + 7, AYLOC + 7)
                    II = II + 1
                Next
            Next
        ElseIf Me.ComboBox51.Text = "Perimeter" Then
            For kk = 1 To NROW1
                For JJ = 1 To NCOL1
                    If kk = 1 Or kk = NROW1 Then
                        AXLOC = A1XLOC + (JJ - 1) * NSCOL - ADIAM / 2
                        AYLOC = A1YLOC - (kk - 1) * NSROW - ADIAM / 2
                        g.FillEllipse(Brushes.Black, AXLOC, AYLOC, ADIAM, ADIAM)
                        g.DrawString(II, textfont2, Brushes.Black, AXLOC + 7, AYLOC + 7)
                        II = II + 1
                    Else
                        If JJ = 1 Or JJ = NCOL1 Then
                            AXLOC = A1XLOC + (JJ - 1) * NSCOL - ADIAM / 2
                            AYLOC = A1YLOC - (kk - 1) * NSROW - ADIAM / 2
                            g.FillEllipse(Brushes.Black, AXLOC, AYLOC, ADIAM, ADIAM)
                            g.DrawString(II, textfont2, Brushes.Black, AXLOC + 7, AYLOC + 7)
                            II = II + 1
                        End If
                    End If
                Next
            Next

        End If

        ' The Graphics object is released first. The previous image is disposed before the new
        ' bitmap is assigned, so repeated redraws do not keep old bitmaps alive.
        g.Dispose()
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = pic
    End Sub


#End Region

#Region "Validating data"

    ''' <summary>
    ''' These handlers copy the text into form-level fields on every change, so the fields always
    ''' match the boxes.
    ''' </summary>
    Private Sub tb91_TextChanged(sender As Object, e As EventArgs) Handles tb91.TextChanged
        prep9 = tb91.Text

    End Sub
    Private Sub tb95_TextChanged(sender As Object, e As EventArgs) Handles tb95.TextChanged
        pro9 = tb95.Text
    End Sub
    Private Sub tb92_TextChanged(sender As Object, e As EventArgs) Handles tb92.TextChanged
        phn9 = tb92.Text
    End Sub
    Private Sub tb96_TextChanged(sender As Object, e As EventArgs) Handles tb96.TextChanged
        comp9 = tb96.Text
    End Sub
    Private Sub tb93_TextChanged(sender As Object, e As EventArgs) Handles tb93.TextChanged

        email9 = tb93.Text
    End Sub

    Private Sub Combo92_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo92.SelectedIndexChanged

        ' The panel repaint and Anchor_Strength run before the comparison, so every selection
        ' triggers them; the branches that follow change nothing after that call.
        code = Combo92.Text
        Panel3.Invalidate()
        Anchor_Strength()
        If code = "MSJC 2005" Then
        ElseIf code = "MSJC 2008" Then
            Exit Sub
        ElseIf code = "MSJC 2011" Then
            Exit Sub
        ElseIf code = "MSJC 2013" Then
        Else
        End If
    End Sub

    Private Sub Combo91_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo91.SelectedIndexChanged
        Design = Combo91.Text
    End Sub

#End Region

    Private Sub TextBox1013_TextChanged(sender As Object, e As EventArgs) Handles TextBox1013.TextChanged
        ' A nonzero value is rejected while there is no plate and either eccentricity is nonzero.
        ' Resetting the box to 0 fires this handler again, and that second run passes because the
        ' value is now 0.
        If CheckBox151.Checked = False And Val(TextBox1013.Text) <> 0 And (Val(TextBox161.Text) <> 0 Or Val(TextBox162.Text) <> 0) Then
            MsgBox("Eccentric axial load cannot be applied to the anchor arrangement w/o base plate!")
            TextBox1013.Text = 0
        End If
    End Sub

    Private Sub CheckBox151_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox151.CheckedChanged
        ' Checking the box stores "YES" and enables the plate group and both plate-related boxes;
        ' the redraw at the end then shows the plate.
        If CheckBox151.Checked = True Then
            ifplate = "YES"
            GroupBox151.Enabled = True
            TextBox1015.Enabled = True
            TextBox1017.Enabled = True
        Else
            ' Unchecking clears and disables the plate boxes. It zeroes the eccentricities only
            ' when TextBox1013 is nonzero, keeping the same rule as the TextBox1013 handler. The
            ' note appears on every uncheck, and both paths end with a redraw.
            ifplate = "NO"
            GroupBox151.Enabled = False
            TextBox1015.Text = ""
            TextBox1015.Enabled = False
            TextBox1017.Text = ""
            TextBox1017.Enabled = False
            If Val(TextBox1013.Text) <> 0 Then
                If Val(TextBox161.Text) <> 0 Or Val(TextBox162.Text) <> 0 Then
                    TextBox161.Text = 0
                    TextBox162.Text = 0
                End If
            End If
            MessageBox.Show("Note: base plate will be required if there is bending moment or eccentrically applied axial load acting on the anchor(s).")
        End If
        initial_image()
    End Sub

#Region "Checking user inputs"

    Private Sub Text1_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Text1.Validating
    End Sub

    Private Sub Text_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Text4.Validating, Text5.Validating
        'generic function assigned to the "Validating" event of multiple textbox controls.
    End Sub
    Private Sub Text_Validating2(sender As Object, e As System.ComponentModel.CancelEventArgs)
    End Sub
    Private Sub Text_Validating1(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Text14.Validating, Text10.Validating, Text12.Validating, Text15.Validating, Text11.Validating, Text13.Validating, Text16.Validating
        'generic function assigned to the "Validating" event of multiple textbox controls.

    End Sub
#End Region

    Private Sub CheckForUpdateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CheckForUpdateToolStripMenuItem.Click
        ' CheckUpdate is set before the call, so it already holds 1 while VersionCheck runs.
        CheckUpdate = 1
        Web_update.VersionCheck()
    End Sub

End Class
