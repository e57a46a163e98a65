' Draws the load labels on Panel2, decides whether the form may close, and checks the anchor and
' base-plate geometry typed into the text boxes. Text_Validating1 checks edge distances and
' eccentricities and fills in default plate sizes from the anchor layout. Text_Validating2 then
' checks plate values the user edits against that same layout. Each handler checks the X-direction
' fields (Text9, Text10, Text12, Text13 and TextBox151, TextBox153, TextBox154) before the
' Y-direction ones. After its checks pass, each calls initial_image, and a failed check returns
' early without it. The handlers share the form fields indexchange, ifplate and dpiRATIO.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each label is a 10 pt letter with an optional 8 pt subscript drawn 12 right and 5 down, all
    ''' scaled by dpiRATIO; with dpiRATIO 1.5 the N lands at (405, 51). The fonts are made on every
    ''' paint, so they are disposed at the end.
    ''' </summary>
    Private Sub Panel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint

        Dim g As Graphics = e.Graphics

        Dim letterFont As New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        Dim subscriptFont As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        g.DrawString("N", letterFont, Brushes.Black, 270 * dpiRATIO, 34 * dpiRATIO)
        g.DrawString("M", letterFont, Brushes.Black, 653 * dpiRATIO, 61 * dpiRATIO)
        g.DrawString("x", subscriptFont, Brushes.Black, 665 * dpiRATIO, 66 * dpiRATIO)
        g.DrawString("M", letterFont, Brushes.Black, 661 * dpiRATIO, 92 * dpiRATIO)
        g.DrawString("y", subscriptFont, Brushes.Black, 673 * dpiRATIO, 97 * dpiRATIO)
        g.DrawString("V", letterFont, Brushes.Black, 436 * dpiRATIO, 122 * dpiRATIO)
        g.DrawString("x", subscriptFont, Brushes.Black, 448 * dpiRATIO, 127 * dpiRATIO)
        g.DrawString("V", letterFont, Brushes.Black, 426 * dpiRATIO, 153 * dpiRATIO)
        g.DrawString("y", subscriptFont, Brushes.Black, 438 * dpiRATIO, 158 * dpiRATIO)
        g.DrawString("M", letterFont, Brushes.Black, 324 * dpiRATIO, 187 * dpiRATIO)
        g.DrawString("z", subscriptFont, Brushes.Black, 336 * dpiRATIO, 192 * dpiRATIO)
        letterFont.Dispose() : subscriptFont.Dispose()

    End Sub

    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A positive indexchange cancels the close and shows Form5 instead; Exit Sub keeps the
        ' form from being disposed while that happens.
        If indexchange > 0 Then
            e.Cancel = True
            Form5.Show()
            Exit Sub
        End If
        Me.Dispose()

    End Sub
    ''' <summary>
    ''' Mono validates every input box before the form closes, where Windows checks only the focused
    ''' one; each box is checked when it is left, so closing runs none of those checks again.
    ''' </summary>
    Public Overrides Function ValidateChildren() As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Runs when leaving Text4 or Text5 but only compares Text4 with Text16, and only when both are
    ''' positive, since Val of a blank box is 0. Text4 = 12 with Text16 = 10 clears Text4 and
    ''' refocuses it. The event is not cancelled.
    ''' </summary>
    Private Sub Text_Validating(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text4.Validating, Text5.Validating
        If Val(Text4.Text) > 0 And Val(Text16.Text) > 0 And Val(Text4.Text) > Val(Text16.Text) Then
            MsgBox("Improper embedment length!")
            Text4.Text = ""
            Text4.Focus()
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Any of the seven boxes re-runs every check below, so one edit can reset fields the user did
    ''' not touch.
    ''' </summary>
    Private Sub Text_Validating1(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text14.Validating, Text10.Validating, Text12.Validating, Text15.Validating, Text11.Validating, Text13.Validating, Text16.Validating
        ' Blank boxes are skipped; a value under 1 is replaced by 1, which the Double-to-String
        ' assignment shows as "1".
        If Text12.Text <> "" And Val(Text12.Text) < 1 Then
            MsgBox("At least 1.0 inch edge distance is required on each side!")
            Text12.Text = 1.0
            Text12.Focus()
        End If
        If Text13.Text <> "" And Val(Text13.Text) < 1 Then
            MsgBox("At least 1.0 inch edge distance is required on each side!")
            Text13.Text = 1.0
            Text13.Focus()
        End If
        If Text14.Text <> "" And Val(Text14.Text) < 1 Then
            MsgBox("At least 1.0 inch edge distance is required on each side!")
            Text14.Text = 1.0
            Text14.Focus()
        End If
        If Text15.Text <> "" And Val(Text15.Text) < 1 Then
            MsgBox("At least 1.0 inch edge distance is required on each side!")
            Text15.Text = 1.0
            Text15.Focus()
        End If
        ' The layout counts as consistent for one anchor with zero spacing, or several anchors
        ' with positive spacing, and both edge distances must be positive.
        If ((Val(Text9.Text) = 1 And Val(Text10.Text) = 0) Or (Val(Text9.Text) > 1 And Val(Text10.Text) > 0)) And Val(Text12.Text) > 0 And Val(Text13.Text) > 0 Then
            If ifplate = "YES" And (TextBox151.ReadOnly) Then
                TextBox151.ReadOnly = False
                TextBox153.ReadOnly = False
                TextBox154.ReadOnly = False
            End If
            ' If the anchor total (edge + (count-1)*spacing + edge) differs from the plate total,
            ' defaults are written. Example: Text9 3, Text10 6, Text12 4, Text13 4 gives 20; the
            ' plate becomes 13 with edges 3.5 and 3.5, also 20.
            If (Val(Text12.Text) + (Val(Text9.Text) - 1) * Val(Text10.Text) + Val(Text13.Text) <> Val(TextBox153.Text) + Val(TextBox151.Text) + Val(TextBox154.Text)) Then
                TextBox151.Text = Val(Text10.Text) * (Val(Text9.Text) - 1) + 1
                TextBox153.Text = Val(Text12.Text) - 0.5
                TextBox154.Text = Val(Text13.Text) - 0.5
            End If
        End If


        ' Same logic for the Y-direction with Text8, Text11, Text14, Text15 and TextBox152,
        ' TextBox155, TextBox156.
        If ((Val(Text8.Text) = 1 And Val(Text11.Text) = 0) Or (Val(Text8.Text) > 1 And Val(Text11.Text) > 0)) And Val(Text14.Text) > 0 And Val(Text15.Text) > 0 Then
            If ifplate = "YES" And (TextBox152.ReadOnly) Then
                TextBox152.ReadOnly = False
                TextBox155.ReadOnly = False
                TextBox156.ReadOnly = False
            End If
            If (Val(Text14.Text) + (Val(Text8.Text) - 1) * Val(Text11.Text) + Val(Text15.Text) <> Val(TextBox155.Text) + Val(TextBox152.Text) + Val(TextBox156.Text)) Then
                TextBox152.Text = Val(Text11.Text) * (Val(Text8.Text) - 1) + 1
                TextBox155.Text = Val(Text14.Text) - 0.5
                TextBox156.Text = Val(Text15.Text) - 0.5
            End If
        End If
        ' The eccentricity magnitude may not exceed half the anchor span: 3 anchors at 6 allow up
        ' to 6. A single anchor (spacing 0) skips this check. Exit Sub also skips the redraw.
        If Val(Text9.Text) > 0 And Val(Text10.Text) > 0 And Math.Abs(Val(TextBox161.Text)) > (Val(Text9.Text) - 1) * Val(Text10.Text) / 2.0 Then
            MsgBox("Improper X-eccentricity value!")
            TextBox161.Text = ""
            TextBox161.Focus()
            Exit Sub
        End If
        If Val(Text8.Text) > 0 And Val(Text11.Text) > 0 And Math.Abs(Val(TextBox162.Text)) > (Val(Text8.Text) - 1) * Val(Text11.Text) / 2.0 Then
            MsgBox("Improper Y-eccentricity value!")
            TextBox162.Text = ""
            TextBox162.Focus()
            Exit Sub
        End If
        ' With CheckBox151 unchecked and a nonzero TextBox1013, any eccentricity is reset to 0
        ' rather than rejected, and the handler continues.
        If Not CheckBox151.Checked And Val(TextBox1013.Text) <> 0 Then
            If Val(TextBox161.Text) <> 0 Or Val(TextBox162.Text) <> 0 Then
                MsgBox("Eccentric axial load cannot be applied to the anchor arrangement w/o base plate!")
                TextBox161.Text = 0
                TextBox162.Text = 0
            End If
        End If
        ' Reached only when neither eccentricity check returned early.
        Call initial_image()


    End Sub
    ''' <summary>
    ''' Checks the X plate boxes before the Y ones; the first failure clears fields, refocuses and
    ''' exits, so the Y checks and the redraw are skipped.
    ''' </summary>
    Private Sub Text_Validating2(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox151.Validating, TextBox152.Validating, TextBox153.Validating, TextBox154.Validating, TextBox155.Validating, TextBox156.Validating
        If ((Val(Text9.Text) = 1 And Val(Text10.Text) = 0) Or (Val(Text9.Text) > 1 And Val(Text10.Text) > 0)) And Val(Text12.Text) > 0 And Val(Text13.Text) > 0 Then
            If Val(TextBox151.Text) > 0 Then
                ' The plate dimension must be at least the anchor span plus 1. A span of 12 with a
                ' plate of 12.5 fails, because 12 > 11.5, and the message asks for 13.0.
                If (Val(Text9.Text) - 1) * Val(Text10.Text) > Val(TextBox151.Text) - 1 Then
                    MsgBox("Regarding the anchor spacing, base plate dimension in X-direction should be at least " & Format((Val(Text9.Text) - 1) * Val(Text10.Text) + 1, "####.0") & " in.")
                    TextBox151.Text = ""
                    TextBox153.Text = ""
                    TextBox154.Text = ""
                    TextBox151.Focus()
                    Exit Sub
                End If
                If Val(TextBox153.Text) > 0 And Val(TextBox154.Text) > 0 Then
                    ' The anchor and plate totals must agree within 0.001, which absorbs rounding
                    ' from decimal inputs without demanding exact equality.
                    If (Val(Text12.Text) + (Val(Text9.Text) - 1) * Val(Text10.Text) + Val(Text13.Text) > Val(TextBox153.Text) + Val(TextBox151.Text) + Val(TextBox154.Text) + 0.001) Or (Val(Text12.Text) + (Val(Text9.Text) - 1) * Val(Text10.Text) + Val(Text13.Text) < Val(TextBox153.Text) + Val(TextBox151.Text) + Val(TextBox154.Text) - 0.001) Then
                        MsgBox("Sum of edge distances and spacing for anchors incompatible with sum of edge distances and dimension for base plate in X-direction!")
                        TextBox153.Text = ""
                        TextBox154.Text = ""
                        TextBox153.Focus()
                        Exit Sub
                    Else
                        ' Once the totals match, these two tests reduce to each anchor edge
                        ' distance being at least 0.5 larger than the plate edge on the same side.
                        ' The defaults from Text_Validating1 (4 against 3.5) meet this exactly.
                        If (Val(Text12.Text) + (Val(Text9.Text) - 1) * Val(Text10.Text) > Val(TextBox153.Text) + Val(TextBox151.Text) - 0.5) Or ((Val(Text9.Text) - 1) * Val(Text10.Text) + Val(Text13.Text) > Val(TextBox151.Text) + Val(TextBox154.Text) - 0.5) Then
                            MsgBox("Edge distances incompatible with anchor spacing and/or base plate dimension in X-direction!")
                            TextBox153.Text = ""
                            TextBox154.Text = ""
                            TextBox153.Focus()
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If
        ' Same three checks for the Y-direction, applied only when the Y layout is consistent.
        If ((Val(Text8.Text) = 1 And Val(Text11.Text) = 0) Or (Val(Text8.Text) > 1 And Val(Text11.Text) > 0)) And Val(Text14.Text) > 0 And Val(Text15.Text) > 0 Then
            If Val(TextBox152.Text) > 0 Then
                If (Val(Text8.Text) - 1) * Val(Text11.Text) > Val(TextBox152.Text) - 1 Then
                    MsgBox("Regarding the anchor spacing, base plate dimension in Y-direction should be at least " & Format((Val(Text8.Text) - 1) * Val(Text11.Text) + 1, "####.0") & " in.")
                    TextBox152.Text = ""
                    TextBox155.Text = ""
                    TextBox156.Text = ""
                    TextBox152.Focus()
                    Exit Sub
                End If
                If Val(TextBox155.Text) > 0 And Val(TextBox156.Text) > 0 Then
                    If (Val(Text14.Text) + (Val(Text8.Text) - 1) * Val(Text11.Text) + Val(Text15.Text) > Val(TextBox155.Text) + Val(TextBox152.Text) + Val(TextBox156.Text) + 0.001) Or (Val(Text14.Text) + (Val(Text8.Text) - 1) * Val(Text11.Text) + Val(Text15.Text) < Val(TextBox155.Text) + Val(TextBox152.Text) + Val(TextBox156.Text) - 0.001) Then
                        MsgBox("Sum of edge distances and spacing for anchors incompatible with sum of edge distances and dimension for base plate in Y-direction!")
                        TextBox155.Text = ""
                        TextBox156.Text = ""
                        TextBox155.Focus()
                        Exit Sub
                    Else
                        If (Val(Text14.Text) + (Val(Text8.Text) - 1) * Val(Text11.Text) > Val(TextBox155.Text) + Val(TextBox152.Text) - 0.5) Or ((Val(Text8.Text) - 1) * Val(Text11.Text) + Val(Text15.Text) > Val(TextBox152.Text) + Val(TextBox156.Text) - 0.5) Then
                            MsgBox("Edge distances incompatible with anchor spacing and/or base plate dimension in Y-direction!")
                            TextBox155.Text = ""
                            TextBox156.Text = ""
                            TextBox155.Focus()
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If
        ' Reached only when every applicable check passed or was skipped.
        Call initial_image()
    End Sub
    ''' <summary>
    ''' The Run menu item only switches TabControl1 back to its first tab.
    ''' </summary>
    Private Sub RunToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunToolStripMenuItem.Click
        Me.TabControl1.SelectedIndex = 0
    End Sub
End Class
