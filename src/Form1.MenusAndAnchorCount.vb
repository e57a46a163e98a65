' Handles the main form's file and help menus and keeps the anchor-count inputs consistent with
' each other. The open and save handlers set the shared filepath, dirpath and filename fields,
' then call openfile or filesave, then check Err, because On Error Resume Next lets a failed read
' or write carry on silently. The change handlers set indexchange to 1, a load resets it to 0, and
' Exit reads it to choose between showing Form5 and closing. Title switches between free and full
' settings; the free edition locks the code and material controls and caps the count at 4 as 2 x
' 2. Validating Text1 and editing Text8 work out rows and columns from the total for a grid or
' perimeter layout, then call initial_image to redraw.
Imports System.IO
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub OpenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        ' Errors from the dialog or from openfile do not stop this handler; Err.Number is checked
        ' once the load returns.
        On Error Resume Next

        Dim i As Integer

        OpenFileDialog1.FileName = ""

        OpenFileDialog1.InitialDirectory = "C:\"
        ' dirpath keeps the folder of the last file opened or saved, so the dialog starts there;
        ' C:\ is used only before any file has been chosen.
        If dirpath <> "" Then OpenFileDialog1.InitialDirectory = dirpath
        OpenFileDialog1.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            filepath = OpenFileDialog1.FileName
            dirpath = Path.GetDirectoryName(filepath)
            filename = Path.GetFileName(filepath)
            ' The argument is the file number that openfile reads through; FileClose(3) below
            ' closes that same number if the read fails.
            openfile(3)
            ' A file that fails part way is closed and reported, and a plain Save then asks for a
            ' name rather than writing over it.
            If Err.Number <> 0 Then MsgBox("The input file could not be read completely: " & Err.Description) : FileClose(3) : filepath = ""

            ' A single anchor has no spacing to enter, so these boxes are set to zero and
            ' disabled; any larger count enables them again.
            If Val(Text1.Text) = 1 Then
                TextBox1026.Text = 0
                TextBox161.Text = 0
                TextBox162.Text = 0
                TextBox161.Enabled = False
                TextBox162.Enabled = False
            Else
                TextBox161.Enabled = True
                TextBox162.Enabled = True
            End If

            If code = "MSJC 2005" Then
            ElseIf code = "MSJC 2008" Then
            ElseIf code = "MSJC 2011" Then
            ElseIf code = "MSJC 2013" Then
            End If

            ' The free edition overrides whatever the file loaded with fixed code, method and
            ' material values and disables those controls;
            ' LicenseActivationToolStripMenuItem_Click enables them again once a licence is
            ' present.
            If Title = "Anchor Pro v2 Free Edition" Then

                i = MsgBox("Restrictions apply to maximum number of anchors, code preferences, and material properties in this free version.")
                Combo92.Text = "MSJC 2016"
                Combo91.Text = "ASD"
                Text6.Text = "2500"
                Combo2.Text = "ASTM A307 Grade A"
                Text17.Text = 37000
                Combo92.Enabled = False
                Combo91.Enabled = False
                Text6.Enabled = False
                Combo2.Enabled = False
                Text17.Enabled = False

                ' A loaded count above 4 is cut to 4 as a 2 x 2 layout, and the spacing and edge
                ' boxes are cleared because they belonged to the larger layout.
                If Val(Text1.Text) > 4 Then
                    i = MsgBox("Maximum number of anchors allowed in this free version is 4")
                    Text1.Text = "4"
                    Text8.Text = "2"
                    Text9.Text = "2"
                    Text10.Text = ""
                    Text11.Text = ""
                    Text12.Text = ""
                    Text13.Text = ""
                    Text14.Text = ""
                    Text15.Text = ""
                    TextBox151.Text = ""
                    TextBox152.Text = ""
                    TextBox153.Text = ""
                    TextBox154.Text = ""
                    TextBox155.Text = ""
                    TextBox156.Text = ""
                End If
            End If

            ' Filling the controls from the file fires the TextChanged handlers, which set
            ' indexchange to 1; resetting it here means a form that was just loaded is not treated
            ' as edited when Exit is chosen.
            indexchange = 0

        End If
        ' Runs whether or not the dialog was accepted, so the drawing is refreshed after a cancel
        ' as well.
        initial_image()
    End Sub

    Public Sub SaveAsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        TabControl1.SelectedIndex = 0
        On Error Resume Next

        SaveFileDialog1.InitialDirectory = "C:\"
        If dirpath <> "" Then SaveFileDialog1.InitialDirectory = dirpath
        If filename <> "" Then SaveFileDialog1.FileName = filename
        SaveFileDialog1.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            filepath = SaveFileDialog1.FileName
            dirpath = Path.GetDirectoryName(filepath)
            filename = Path.GetFileName(filepath)
            filesave(2)
            ' Clearing filepath after a failed write makes the next plain Save ask for a name
            ' instead of trying the same path again.
            If Err.Number <> 0 Then MsgBox("The file could not be saved: " & Err.Description) : FileClose(2) : filepath = ""

        End If
    End Sub

    Public Sub SaveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        Dim x As Integer
        x = 0
        ' The default-input file is treated as unnamed, so a plain Save never writes user data
        ' over the defaults.
        If filepath = appPath + "\DefaultInput.txt" Then filepath = ""

        If filepath = "" Then
            TabControl1.SelectedIndex = 0
            On Error Resume Next

            SaveFileDialog1.InitialDirectory = "C:\"
            SaveFileDialog1.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"

            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            filepath = SaveFileDialog1.FileName
            dirpath = Path.GetDirectoryName(filepath)
            filename = Path.GetFileName(filepath)
            ' x records that the user has just picked the name in the dialog; the FileSaved
            ' confirmation is shown only for a save that went straight to an existing path.
            x = 1
        End If

        filesave(1)
        If Err.Number <> 0 Then MsgBox("The file could not be saved: " & Err.Description) : FileClose(1) : filepath = ""

        If x = 0 Then
            FileSaved.Show()
        End If

    End Sub

    Private Sub SaveAsDefaultToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveAsDefaultToolStripMenuItem.Click
        ' The old default file is deleted before filesave writes it again with file number 4.
        ' filepath is left pointing at it, so a later plain Save asks for a new name because of
        ' the check in SaveToolStripMenuItem_Click.
        If My.Computer.FileSystem.FileExists(appPath + "\DefaultInput.txt") Then System.IO.File.Delete(appPath + "\DefaultInput.txt")
        filepath = appPath + "\DefaultInput.txt"
        filesave(4)
        FileSavedAsDefault.Show()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' indexchange is 1 after any edit made through the handlers below and 0 after a load, so
        ' Form5 is shown in place of closing only when something has changed.
        If indexchange > 0 Then
            Form5.Show()
        Else
            Me.Close()
        End If
    End Sub

    Private Sub AboutToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem1.Click
        FormAbout.ShowDialog(Me)
    End Sub

    Private Sub LicenseActivationToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LicenseActivationToolStripMenuItem.Click
        KeyError.Height = 320
        KeyError.ShowDialog(Me)

        ' KeyError is modal, so the licence flags read here are the ones it left behind. Either
        ' flag gives the full title and unlocks the controls that the free edition disabled.
        If temp_licns Or perm_licns = True Then
            Title = "Anchor Pro v2"
            Combo92.Enabled = True
            Combo91.Enabled = True
            Text6.Enabled = True
            Combo2.Enabled = True
            Text17.Enabled = True
        Else
            Title = "Anchor Pro v2 Free Edition"
        End If

        If perm_licns = True Then
            ' The second character of final_string chooses the prefix. TrimStart then strips every
            ' leading '1' character, or every leading '1' and '0' character, not just a prefix of
            ' two characters.
            If final_string.Substring(1, 1) = "1" Then
                Label4.Text = "This Copy of Anchor Pro is Licensed To: " _
                          & final_string.TrimStart("11".ToCharArray())
            ElseIf final_string.Substring(1, 1) = "0" Then
                Label4.Text = "This Copy of Anchor Pro is Licensed To: " _
                          & final_string.TrimStart("10".ToCharArray())
            End If
        ElseIf perm_licns = False And temp_licns = True Then
            Label4.Text = "This Is a Temporarily Licensed Copy of Anchor Pro"
        ElseIf perm_licns = False And temp_licns = False Then
            Label4.Text = "This Is an Unlicensed Demo Copy of Anchor Pro"
        End If
        Me.Text = Title
    End Sub

    Private Sub ManualToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ManualToolStripMenuItem.Click
        Dim Manual = "http://www.downloads.example/product/download.php?isbn=520080609M"
        ' Mono cannot hand an address to the browser itself on Linux; xdg-open does it there.
        If Environment.OSVersion.Platform = PlatformID.Unix Then Process.Start("xdg-open", Manual) Else Process.Start(Manual)
    End Sub


    Private Sub Text_textchanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb91.TextChanged, Text14.TextChanged, Text10.TextChanged, Text12.TextChanged, Text15.TextChanged, Text11.TextChanged, Text13.TextChanged, Text1.TextChanged, Text16.TextChanged, Text4.TextChanged, Text3.TextChanged, Text2.TextChanged, Text5.TextChanged, _
    TextBox1026.TextChanged, TextBox1024.TextChanged, TextBox1022.TextChanged, TextBox1017.TextChanged, TextBox1015.TextChanged, TextBox1013.TextChanged, tb96.TextChanged, tb95.TextChanged, tb93.TextChanged, tb92.TextChanged
        indexchange = 1
    End Sub

    Private Sub Combo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo91.SelectedIndexChanged, Combo92.SelectedIndexChanged
        indexchange = 1
    End Sub

    Private Sub Check_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox151.CheckedChanged
        indexchange = 1
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form6.Show()
    End Sub

    Private Sub Combo1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo1.SelectedIndexChanged
        Dim screenDPIx As Single
        Dim x As Integer

        ' The screen DPI is read only once. Positions below are given at 96 DPI and scaled by the
        ' ratio; at 144 DPI the ratio is 1.5, so Button1.Left becomes 220 * 1.5 = 330.
        If dpiRATIO = 0 Then
            Using grfx As Graphics = Me.CreateGraphics
                screenDPIx = grfx.DpiX
            End Using
            dpiRATIO = screenDPIx / 96
        End If

        ' Changing the anchor type empties the dimension boxes; Text5 is shown only for the
        ' bent-bar type.
        Text2.Clear()
        Text3.Clear()
        Text5.Clear()
        If Combo1.Text = "Headed Bolt" Then
            Picture1.Visible = True
            ToolTip2.Active = True
            ToolTip3.Active = False
            Picture2.Visible = False
            Text5.Visible = False
            Button1.Left = (220 * dpiRATIO)
            Button1.Top = (210 * dpiRATIO)
            Text2.Left = (238 * dpiRATIO)
            Text2.Top = (91 * dpiRATIO)
            Text3.Left = (238 * dpiRATIO)
            Text3.Top = (159 * dpiRATIO)
            Text16.Left = (98 * dpiRATIO)
            Text16.Top = (156 * dpiRATIO)
            Text4.Left = (126 * dpiRATIO)
            Text4.Top = (330 * dpiRATIO)
            x = 1
        End If
        If Combo1.Text = "Bent Bar" Then
            Picture2.Visible = True
            ToolTip2.Active = True
            ToolTip3.Active = False
            Picture1.Visible = False
            Text5.Visible = True
            Button1.Left = (220 * dpiRATIO)
            Button1.Top = (210 * dpiRATIO)
            Text2.Left = (238 * dpiRATIO)
            Text2.Top = (91 * dpiRATIO)
            Text3.Left = (238 * dpiRATIO)
            Text3.Top = (157 * dpiRATIO)
            Text16.Left = (98 * dpiRATIO)
            Text16.Top = (154 * dpiRATIO)
            Text4.Left = (126 * dpiRATIO)
            Text4.Top = (386 * dpiRATIO)
            Text5.Left = (241 * dpiRATIO)
            Text5.Top = (270 * dpiRATIO)
            x = 1
        End If

        ' x is 1 only for the two known types. Text16 is kept when both the previous and the new
        ' selection are known types (IChange / x = 1 / 1); otherwise, for example 0 / 1 on the
        ' first pick, the ratio is not 1 and the box is cleared.
        If IChange / x <> 1 Then Text16.Text = ""
        IChange = x

    End Sub

    Private Sub Text1_Validating(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text1.[Validating]
        Dim i As Integer

        ' A count below one, including blank or non-numeric text, which Val reads as 0, empties
        ' the count and every layout box.
        If Val(Text1.Text) < 1 Then
            MessageBox.Show("Total number of anchors must be greater than or equal to one!")
            Text1.Text = ""
            Text8.Text = ""
            Text9.Text = ""
            Text10.Text = ""
            Text11.Text = ""
            Text12.Text = ""
            Text13.Text = ""
            Text14.Text = ""
            Text15.Text = ""
            TextBox151.Text = ""
            TextBox152.Text = ""
            TextBox153.Text = ""
            TextBox154.Text = ""
            TextBox155.Text = ""
            TextBox156.Text = ""
        End If

        ' One anchor means a 1 x 1 layout, so rows and columns are fixed and made read-only, and
        ' the spacing boxes are zeroed and disabled.
        If Val(Text1.Text) = 1 Then
            Text8.Text = 1
            Text9.Text = 1
            Text8.ReadOnly = True
            Text9.ReadOnly = True
            TextBox1026.Text = 0
            TextBox1026.Enabled = False
            TextBox161.Text = 0
            TextBox162.Text = 0
            TextBox161.Enabled = False
            TextBox162.Enabled = False
        End If

        If Val(Text1.Text) > 1 Then
            ' Read-only rows and columns mean the form was in the single-anchor state; moving to a
            ' larger count unlocks them and clears the layout so that it is entered again.
            If Text8.ReadOnly = True And Text9.ReadOnly = True Then
                Text8.ReadOnly = False
                Text9.ReadOnly = False
                Text8.Text = ""
                Text9.Text = ""
                Text10.Text = ""
                Text12.Text = ""
                Text13.Text = ""
                Text14.Text = ""
                Text15.Text = ""
                TextBox151.Text = ""
                TextBox152.Text = ""
                TextBox153.Text = ""
                TextBox154.Text = ""
                TextBox155.Text = ""
                TextBox156.Text = ""
            Else
                ' A perimeter layout counts only the outer ring: rows*cols - (rows-2)*(cols-2),
                ' with no interior when a side is 1. For example, 3 x 4 gives 12 - 1*2 = 10 and
                ' 1 x 4 gives 4. A mismatch clears the whole layout.
                If ComboBox51.Text = "Perimeter" And (Val(Text1.Text) <> Val(Text8.Text) * Val(Text9.Text) - Math.Max(Val(Text8.Text) - 2, 0) * Math.Max(Val(Text9.Text) - 2, 0)) Then
                    Text8.Text = ""
                    Text9.Text = ""
                    Text10.Text = ""
                    Text12.Text = ""
                    Text13.Text = ""
                    Text14.Text = ""
                    Text15.Text = ""
                    TextBox151.Text = ""
                    TextBox152.Text = ""
                    TextBox153.Text = ""
                    TextBox154.Text = ""
                    TextBox155.Text = ""
                    TextBox156.Text = ""
                ElseIf ComboBox51.Text = "Grid" And (Val(Text1.Text) <> Val(Text8.Text) * Val(Text9.Text)) Then
                    Text8.Text = ""
                    Text9.Text = ""
                    Text10.Text = ""
                    Text12.Text = ""
                    Text13.Text = ""
                    Text14.Text = ""
                    Text15.Text = ""
                    TextBox151.Text = ""
                    TextBox152.Text = ""
                    TextBox153.Text = ""
                    TextBox154.Text = ""
                    TextBox155.Text = ""
                    TextBox156.Text = ""
                End If
            End If
            TextBox1026.Enabled = True
            TextBox161.Enabled = True
            TextBox162.Enabled = True
        End If

        ' The same free-edition cap as on load: any count above 4 becomes a 2 x 2 layout with the
        ' spacing boxes emptied.
        If Title = "Anchor Pro v2 Free Edition" Then
            If Val(Text1.Text) > 4 Then
                i = MsgBox("Maximum number of anchors allowed in this free version is 4")
                Text1.Text = "4"
                Text8.Text = "2"
                Text9.Text = "2"
                Text10.Text = ""
                Text11.Text = ""
                Text12.Text = ""
                Text13.Text = ""
                Text14.Text = ""
                Text15.Text = ""
                TextBox151.Text = ""
                TextBox152.Text = ""
                TextBox153.Text = ""
                TextBox154.Text = ""
                TextBox155.Text = ""
                TextBox156.Text = ""
            End If
        End If
    End Sub

    Private Sub Text8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8.TextChanged
        Dim columns As Integer

        ' A rows value of zero or non-numeric text is blanked. Setting Text8.Text re-enters this
        ' handler, which then only blanks it again.
        If Val(Text8.Text) <> 0 Then
            ' Rows of 1, 2, the total or half the total leave no interior, so the grid rule count
            ' / rows gives the columns there. Any other perimeter row count goes through the ring
            ' formula instead.
            If ComboBox51.Text = "Perimeter" AndAlso Not (Val(Text8.Text) = 1 Or Val(Text8.Text) = 2 Or Val(Text8.Text) = Val(Text1.Text) Or Val(Text8.Text) = Val(Text1.Text) / 2) Then
                ' From count = 2*rows + 2*cols - 4, cols = (count - 2*rows + 4) / 2, with at least
                ' 2. For example, 10 anchors with 3 rows gives (10 - 6 + 4) / 2 = 4, and the check
                ' gives 6 + 8 - 4 = 10.
                columns = Math.Max(2, (Val(Text1.Text) - 2 * Val(Text8.Text) + 4) / 2)
                If 2 * (Val(Text8.Text)) + 2 * columns - 4 <> Val(Text1.Text) Then
                    MsgBox("For total " + Text1.Text + " anchors in a perimeter arrangement, number of rows cannot be  " + Text8.Text)
                    Text8.Text = ""
                End If
                If 2 * (Val(Text8.Text)) + 2 * columns - 4 = Val(Text1.Text) Then Text9.Text = columns
            Else
                ' The division is rounded into an Integer, so an uneven split fails the check
                ' below. For example, 10 anchors in 3 rows gives 3 columns, 3 * 3 = 9, and the
                ' rows value is rejected.
                columns = Val(Text1.Text) / Val(Text8.Text)
                If Val(Text8.Text) * (columns) <> Val(Text1.Text) Then
                    MsgBox("For total " + Text1.Text + " anchors in a grid arrangement, number of rows cannot be  " + Text8.Text)
                    Text8.Text = ""
                End If
                If Val(Text8.Text) * columns = Val(Text1.Text) Then Text9.Text = columns
            End If
        Else
            Text8.Text = ""
        End If

        ' One row forces Text11 to 0 and makes it read-only, and TextBox162 is disabled for as
        ' long as there is only one row.
        If Val(Text8.Text) = 1 Then
            Text11.Text = 0
            Text11.ReadOnly = True
            TextBox162.Text = "0.0"
            TextBox162.Enabled = False
            ' Focus moves on only when the count was not typed in the rows or columns box,
            ' so that a count of more than one digit is not cut off.
            If Not (Text8.Focused Or Text9.Focused) Then Text11.Focus()
        End If

        ' A 0 left over from the single-row case is cleared along with its related boxes so a real
        ' value must be entered; any other value is kept.
        If Val(Text8.Text) > 1 Then
            Dim current As String = Text11.Text
            Select Case current
                Case "0"
                    Text11.Text = ""
                    TextBox152.Text = ""
                    TextBox155.Text = ""
                    TextBox156.Text = ""
                Case Else
                    Text11.Text = current
            End Select
            If Not (Text8.Focused Or Text9.Focused) Then Text11.Focus()
            Text11.ReadOnly = False
            TextBox162.Enabled = True
        End If

        ' The remaining layout boxes are unlocked only once both rows and columns hold at least 1.
        If Val(Text8.Text) >= 1 And Val(Text9.Text) >= 1 Then
            Text12.ReadOnly = False
            Text13.ReadOnly = False
            Text14.ReadOnly = False
            Text15.ReadOnly = False
        End If

        ' The drawing is redrawn only while a rows value is present; a rejected or cleared value
        ' leaves the last image in place.
        If Val(Text8.Text) <> 0 Then initial_image()
    End Sub
End Class
