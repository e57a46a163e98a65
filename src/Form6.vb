''' <summary>
''' Computes a bolt's stress area from a nominal size and a thread count per inch, with the owning
''' Form1 disabled while it is open. Picking a size in Combo1 sets D and writes it to Text1, whose
''' change handler recalculates; picking a thread series in Combo2 recalculates from a lookup table.
''' Typing into Text3 sets the indexthread flag so Calculate uses the typed count instead of the
''' table. Button1 copies the size and area back into Form1's Text2 and Text3.
''' </summary>
Public Class Form6
    ''' <summary>
    ''' D mirrors Text1 and nt mirrors Text3; indexthread is 1 only between a Text3 edit and the
    ''' next pass through AreaFromThreads.
    ''' </summary>
    Dim D, nt, Area As Double, indexthread As Integer

    Private Sub Form6_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Form1 is re-enabled by both Deactivate and Button1, so any exit path restores it.
        Form1.Enabled = False
        D = Val(Text1.Text)
        nt = Val(Text3.Text)
        Call Calculate()
    End Sub

    Private Sub Form6_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        Form1.Enabled = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form1.Text2.Text = Text1.Text
        Form1.Text3.Text = Text2.Text
        Form1.Enabled = True
        Me.Close()
    End Sub
    Private Sub Combo1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Combo1.SelectedIndexChanged
        If Combo1.Text = "1/4" Then D = 0.25
        If Combo1.Text = "5/16" Then D = 5 / 16
        If Combo1.Text = "3/8" Then D = 0.375
        If Combo1.Text = "7/16" Then D = 7 / 16
        If Combo1.Text = "1/2" Then D = 0.5
        If Combo1.Text = "9/16" Then D = 9 / 16
        If Combo1.Text = "5/8" Then D = 5 / 8
        If Combo1.Text = "3/4" Then D = 0.75
        If Combo1.Text = "7/8" Then D = 7 / 8
        If Combo1.Text = "1" Then D = 1
        If Combo1.Text = "1-1/8" Then D = 1.125
        If Combo1.Text = "1-1/4" Then D = 1.25
        If Combo1.Text = "1-3/8" Then D = 1.375
        If Combo1.Text = "1-1/2" Then D = 1.5
        ' From 1-3/4 upward only the coarse series is tabulated, so the series is forced to coarse
        ' before D changes.
        If Combo1.Text = "1-3/4" Then
            Combo2.Text = "Coarse Thread"
            D = 1.75
        End If
        If Combo1.Text = "2" Then
            Combo2.Text = "Coarse Thread"
            D = 2
        End If
        If Combo1.Text = "2-1/4" Then
            Combo2.Text = "Coarse Thread"
            D = 2.25
        End If
        If Combo1.Text = "2-1/2" Then
            Combo2.Text = "Coarse Thread"
            D = 2.5
        End If
        If Combo1.Text = "2-3/4" Then
            Combo2.Text = "Coarse Thread"
            D = 2.75
        End If
        If Combo1.Text = "3" Then
            Combo2.Text = "Coarse Thread"
            D = 3
        End If
        If Combo1.Text = "3-1/4" Then
            Combo2.Text = "Coarse Thread"
            D = 3.25
        End If
        If Combo1.Text = "3-1/2" Then
            Combo2.Text = "Coarse Thread"
            D = 3.5
        End If
        If Combo1.Text = "3-3/4" Then
            Combo2.Text = "Coarse Thread"
            D = 3.75
        End If
        If Combo1.Text = "4" Then
            Combo2.Text = "Coarse Thread"
            D = 4
        End If
        ' Writing Text1 raises Text1_TextChanged when the text changes, which reparses D and runs
        ' Calculate. A text matching no size leaves D as it was.
        Text1.Text = D
    End Sub
    Private Sub Combo2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Combo2.SelectedIndexChanged
        ' This rejects fine thread at 1.75 and above, matching the fine table, which stops at
        ' 1-1/2.
        If Combo2.Text = "Fine Thread" And D >= 1.75 Then
            Call MessageBox.Show("Fine-threaded bolts do not go beyond 1.5-in. diameter!")
            Combo2.Text = "Coarse Thread"
        End If
        Call Calculate()
    End Sub
    Sub Calculate()
        ' Both values must be nonzero before anything is computed. This guards the division by nt,
        ' and it means the table lookup runs only once Text3 already holds a nonzero count.
        If D = 0 Then Exit Sub
        If nt = 0 Then Exit Sub
        ' A count typed into Text3 skips the table so the table does not overwrite it.
        If indexthread = 1 Then GoTo AreaFromThreads
        If Combo2.Text = "Coarse Thread" Then
            If Combo1.Text = "1/4" Then nt = 20
            If Combo1.Text = "5/16" Then nt = 18
            If Combo1.Text = "3/8" Then nt = 16
            If Combo1.Text = "7/16" Then nt = 14
            If Combo1.Text = "1/2" Then nt = 13
            If Combo1.Text = "9/16" Then nt = 12
            If Combo1.Text = "5/8" Then nt = 11
            If Combo1.Text = "3/4" Then nt = 10
            If Combo1.Text = "7/8" Then nt = 9
            If Combo1.Text = "1" Then nt = 8
            If Combo1.Text = "1-1/8" Then nt = 7
            If Combo1.Text = "1-1/4" Then nt = 7
            If Combo1.Text = "1-3/8" Then nt = 6
            If Combo1.Text = "1-1/2" Then nt = 6
            If Combo1.Text = "1-3/4" Then nt = 5
            If Combo1.Text = "2" Then nt = 4.5
            If Combo1.Text = "2-1/4" Then nt = 4.5
            If Combo1.Text = "2-1/2" Then nt = 4
            If Combo1.Text = "2-3/4" Then nt = 4
            If Combo1.Text = "3" Then nt = 4
            If Combo1.Text = "3-1/4" Then nt = 4
            If Combo1.Text = "3-1/2" Then nt = 4
            If Combo1.Text = "3-3/4" Then nt = 4
            If Combo1.Text = "4" Then nt = 4
        End If
        If Combo2.Text = "Fine Thread" Then
            If Combo1.Text = "1/4" Then nt = 28
            If Combo1.Text = "5/16" Then nt = 24
            If Combo1.Text = "3/8" Then nt = 24
            If Combo1.Text = "7/16" Then nt = 20
            If Combo1.Text = "1/2" Then nt = 20
            If Combo1.Text = "9/16" Then nt = 18
            If Combo1.Text = "5/8" Then nt = 18
            If Combo1.Text = "3/4" Then nt = 16
            If Combo1.Text = "7/8" Then nt = 14
            If Combo1.Text = "1" Then nt = 12
            If Combo1.Text = "1-1/8" Then nt = 12
            If Combo1.Text = "1-1/4" Then nt = 12
            If Combo1.Text = "1-3/8" Then nt = 12
            If Combo1.Text = "1-1/2" Then nt = 12
        End If
        ' If the text changes, this fires Text3_TextChanged, which sets indexthread and reenters
        ' Calculate at AreaFromThreads. The outer call then finishes with the same nt.
        Text3.Text = nt
AreaFromThreads:
        ' Clearing the flag here lets the next size or series change use the table again.
        indexthread = 0
        ' 0.7854 is about pi/4. For example, 1/2 coarse gives nt 13: 0.5 - 0.9743/13 = 0.42505,
        ' squared is 0.18067, and times 0.7854 that is 0.1419, shown as 0.142.
        Area = 0.7854 * (D - (0.9743 / nt)) ^ 2
        Text2.Text = Format(Area, "##0.000")
    End Sub
    Private Sub Text1_TextChanged(sender As Object, e As EventArgs) Handles Text1.TextChanged
        D = Val(Text1.Text)
        Call Calculate()
    End Sub
    Private Sub Text3_TextChanged(sender As Object, e As EventArgs) Handles Text3.TextChanged
        nt = Val(Text3.Text)
        ' Marks the count as user-supplied, so the Calculate call below uses it without looking it
        ' up.
        indexthread = 1
        Call Calculate()
    End Sub

End Class
