' Keeps the anchor layout boxes consistent and sets the anchor material strength. When the column
' count changes, it checks that the count fits the total anchors as a grid or a perimeter ring,
' and then fills in the row count. Changing the arrangement recomputes the total from the rows and
' columns. A single column locks the spacing box at zero, and more than one column unlocks it.
' Both layout handlers end by redrawing through initial_image.
Imports System.Math
Imports System.Drawing.FontFamily
Imports System.Drawing.Drawing2D
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Text9_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text9.TextChanged


        If Val(Text9.Text) = 0 Then
            Text9.Text = ""
            GoTo ColumnLocks
        End If

        If ComboBox51.Text = "Perimeter" Then

            ' One or two columns, or a column count equal to the total or half of it, is checked
            ' as a grid instead of a ring.
            If Val(Text9.Text) = 1 Or Val(Text9.Text) = 2 Or Val(Text9.Text) = Val(Text1.Text) Or Val(Text9.Text) = Val(Text1.Text) / 2 Then
                GoTo GridCount
            End If

            ' A ring of c columns and r rows holds 2c+2r-4 anchors, so rows = (total-2c+4)/2, at
            ' least 2. For example, a total of 10 with 3 columns gives 4 rows, and 6+8-4 = 10
            ' passes the check below.
            Dim rows As Integer = Max(2, ((Val(Text1.Text) - 2 * Val(Text9.Text) + 4) / 2))
            If (2 * Val(Text9.Text) + 2 * rows - 4) <> Val(Text1.Text) Then


                MsgBox("For total " + Text1.Text + " anchors in a perimeter arrangement, number of columns cannot be  " + Text9.Text)
                Text9.Text = ""

            End If

            If (2 * Val(Text9.Text) + 2 * rows - 4) = Val(Text1.Text) Then
                Text8.Text = rows
            End If

            GoTo CountChecked
GridCount:


            ' A count that does not divide the total fails. For example, 12 anchors in 5 columns:
            ' 12/5 = 2.4 rounds to 2, and 5*2 = 10 is not 12, so the box is cleared.
            rows = Val(Text1.Text) / Val(Text9.Text)

            If Val(Text9.Text) * rows <> Val(Text1.Text) Then


                MsgBox("For total " + Text1.Text + " anchors in a grid arrangement, number of columns cannot be  " + Text9.Text)
                Text9.Text = ""

            End If


            If Val(Text9.Text) * rows = Val(Text1.Text) Then
                Text8.Text = rows
            End If
CountChecked:
        Else
            Dim rows As Integer = Val(Text1.Text) / Val(Text9.Text)

            If Val(Text9.Text) * rows <> Val(Text1.Text) Then


                MsgBox("For total " + Text1.Text + " anchors in a grid arrangement, number of columns cannot be  " + Text9.Text)
                Text9.Text = ""

            End If


            If Val(Text9.Text) * rows = Val(Text1.Text) Then
                Text8.Text = rows
            End If
        End If

ColumnLocks:
        ' One column leaves no column spacing, so the spacing is fixed at 0 and cannot be edited.
        If Val(Text9.Text) = 1 Then
            Text10.Text = 0
            Text10.ReadOnly = True
            TextBox161.Text = "0.0"
            TextBox161.Enabled = False
            ' Focus moves on only when the count was not typed in the rows or columns box,
            ' so that a count of more than one digit is not cut off.
            If Not (Text8.Focused Or Text9.Focused) Then Text10.Focus()
        End If

        If Val(Text9.Text) > 1 Then
            Dim mystring As String = Text10.Text
            Select Case mystring
                ' A 0 left over from the single-column case is cleared along with its dependent
                ' boxes, so that a real spacing must be entered.
                Case "0"
                    Text10.Text = ""
                    TextBox151.Text = ""
                    TextBox153.Text = ""
                    TextBox154.Text = ""
                Case Else
                    Text10.Text = mystring
            End Select

            If Not (Text8.Focused Or Text9.Focused) Then Text10.Focus()
            Text10.ReadOnly = False
            TextBox161.Enabled = True
        End If

        ' The dimension boxes unlock only once both the rows and the columns are at least 1.
        If Val(Text9.Text) >= 1 And Val(Text8.Text) >= 1 Then
            Text12.ReadOnly = False
            Text13.ReadOnly = False
            Text14.ReadOnly = False
            Text15.ReadOnly = False
        End If
        If Not (Val(Text9.Text) = 0) Then

            Call initial_image()
        End If
    End Sub

    Private Sub ComboBox51_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox51.SelectedIndexChanged
        ' A perimeter total is the full grid minus its interior. For example, 4 rows by 5 columns
        ' gives 20 - 2*3 = 14. With 2 or fewer in either direction every anchor lies on the edge,
        ' so the plain product is used.
        If Val(Text8.Text) > 0 And Val(Text9.Text) > 0 Then
            If ComboBox51.Text = "Perimeter" And Val(Text8.Text) > 2 And Val(Text9.Text) > 2 Then
                Text1.Text = Val(Text8.Text) * Val(Text9.Text) - (Val(Text8.Text) - 2) * (Val(Text9.Text) - 2)
            Else
                Text1.Text = Val(Text8.Text) * Val(Text9.Text)

            End If
        Else
            ' A missing count clears all three boxes rather than leaving a stale total.
            Text1.Text = ""
            Text8.Text = ""
            Text9.Text = ""
        End If


        Call initial_image()
    End Sub

    Private Sub Combo2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo2.SelectedIndexChanged
        Call Anchor_Strength()
    End Sub
    ''' <summary>
    ''' Under the MSJC 2022 code each listed grade gets the higher of its two values. OTHER makes
    ''' the box editable, restores OTHER_Fy or leaves it blank, and sets indexsteel to 0. Any other
    ''' selection leaves the box and indexsteel unchanged.
    ''' </summary>
    Public Sub Anchor_Strength()
        Text17.ReadOnly = True
        If Combo2.Text = "ASTM A307 Grade A" Then
            Text17.Text = 37000
            If code = "MSJC 2022" Then Text17.Text = 60000
            indexsteel = 1
        End If
        If Combo2.Text = "ASTM A36" Then
            Text17.Text = 36000
            If code = "MSJC 2022" Then Text17.Text = 58000
            indexsteel = 1
        End If

        ' PRO VERSION

        If Title <> "Anchor Pro v2 Free Edition" Then

            ' These grades and OTHER are matched only when Title differs from the free-edition
            ' string. Otherwise the previous value stays.
            If Combo2.Text = "ASTM F1554 Grade 36" Then
                Text17.Text = 36000
                If code = "MSJC 2022" Then Text17.Text = 58000
                indexsteel = 1
            End If


            If Combo2.Text = "ASTM F1554 Grade 55" Then
                Text17.Text = 55000
                If code = "MSJC 2022" Then Text17.Text = 75000
                indexsteel = 1
            End If

            If Combo2.Text = "OTHER" Then
                Text17.ReadOnly = False
                If OTHER_Fy <> 0 Then Text17.Text = OTHER_Fy
                If OTHER_Fy = 0 Then Text17.Text = ""
                indexsteel = 0
            End If

        End If

    End Sub
    Private Sub Text2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text2.TextChanged
        If Title = "Anchor Pro v2 Free Edition" Then

            ' After the cap, setting the text raises this handler again, and 0.5 then passes the
            ' check.
            If Val(Text2.Text) > 0.5 Then
                MsgBox("Maximum anchor diameter allowed in this free version is 0.5 in.")
                Text2.Text = 0.5
            End If

        End If
        ' Every diameter edit resets IndexRevision to 0.
        IndexRevision = 0
    End Sub

End Class
