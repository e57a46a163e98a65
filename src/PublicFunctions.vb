''' <summary>
''' Saves and restores an anchor design as a plain text file of tagged lines, moving values between
''' module-level variables and the controls on Form1. filesave writes each value after a four-letter
''' tag and a label, with the value starting at column 40. openfile reads the file at filepath line
''' by line, matches on the first four characters and takes the value from column 40 onward. Loading
''' depends on the order the save writes: NACH before NROW and NCOL, IFPL before the plate tags, and
''' MACH before FSTR. When Title equals the limited-edition title, loading restricts the anchor
''' count, the row and column counts, the diameter and the masonry strength.
''' </summary>
Module PublicFunctions
    Sub openfile(i As Integer)
        ' File number 3 is used whatever i is. OTHER_Fy is reset here, so it stays 0 unless an
        ' FSTR or FYTA line is read while the material is "OTHER".
        FileOpen(3, filepath, OpenMode.Input)
        OTHER_Fy = 0
        Dim line As String
        Dim tag As String
        Dim mach_text As String
        ' nr starts at 0 and is set only by a nonzero NACH value, so the row and column limits
        ' below see 0 when NACH is missing or comes later in the file.
        Dim nr As Integer
        ' Every line passes through every check. Lines with unknown tags still refresh the header
        ' boxes, CheckBox151, Combo91 and Combo92, and the "Headed Bar" test.
        Do Until EOF(3)
            line = LineInput(3)
            ' For example, "NACH.  Number of Anchors = " padded to column 39 and followed by "6"
            ' gives the tag "NACH" and the value "6" from Mid(line, 40, 60).
            tag = Mid(line, 1, 4)
            If tag = "PREP" Then prep9 = Mid(line, 40, 75)
            If tag = "PHNE" Then phn9 = Mid(line, 40, 65)
            If tag = "MAIL" Then email9 = Mid(line, 40, 75)
            If tag = "PROJ" Then pro9 = Mid(line, 40, 75)
            If tag = "COMP" Then comp9 = Mid(line, 40, 75)
            ' This runs on every line, so the boxes show whatever the module-level header
            ' variables hold so far. That includes values left over from an earlier load when a
            ' tag is absent.
            With Form1
                .tb91.Text = prep9
                .tb92.Text = phn9
                .tb93.Text = email9
                .tb95.Text = pro9
                .tb96.Text = comp9
            End With
            If tag = "ARTY" Then
                Form1.ComboBox51.Text = Mid(line, 40, 60)
            End If
            If tag = "NACH" Then
                ' Val returns 0 for blank or non-numeric text, so with this guard such a value
                ' leaves the current box unchanged. The same pattern holds for every guarded
                ' numeric tag below.
                If Val(Mid(line, 40, 60)) <> 0 Then
                    Form1.Text1.Text = Val(Mid(line, 40, 60))
                    nr = Val(Form1.Text1.Text)
                    ' As Text1_Validating leaves them, so that leaving Text1 keeps the layout read.
                    Form1.Text8.ReadOnly = (nr = 1) : Form1.Text9.ReadOnly = (nr = 1)
                End If
                ' The limit is checked against nr after the read-only flags are already set.
                ' Exiting here closes the file, empties Text1 and leaves all later lines unread.
                If Title = "AnchorPro v2 Free Edition" Then
                    If nr > 4 Then
                        Form1.Text1.Text = ""
                        MsgBox("Maximum number of anchors allowed in this free version is 4")
                        FileClose(3)
                        Exit Sub
                    End If
                End If
            End If
            If tag = "NROW" Then
                If Val(Mid(line, 40, 60)) <> 0 Then
                    ' Under the limited title the row count is taken only when nr is at most 4. If
                    ' NACH has not been read yet, nr is 0 and the value is accepted.
                    If Title <> "AnchorPro v2 Free Edition" Then Form1.Text8.Text = Val(Mid(line, 40, 60))
                    If Title = "AnchorPro v2 Free Edition" Then
                        If nr <= 4 Then
                            Form1.Text8.Text = Val(Mid(line, 40, 60))
                        End If
                    End If
                End If
            End If
            If tag = "NCOL" Then
                If Val(Mid(line, 40, 60)) <> 0 Then
                    If Title <> "AnchorPro v2 Free Edition" Then Form1.Text9.Text = Val(Mid(line, 40, 60))
                    If Title = "AnchorPro v2 Free Edition" Then
                        If nr <= 4 Then
                            Form1.Text9.Text = Val(Mid(line, 40, 60))
                        End If
                    End If
                End If
            End If
            If tag = "SCOL" Then
                If Val(Mid(line, 40, 60)) <> 0 Then Form1.Text10.Text = Val(Mid(line, 40, 60))
            End If
            If tag = "SROW" Then
                If Val(Mid(line, 40, 60)) <> 0 Then Form1.Text11.Text = Val(Mid(line, 40, 60))
            End If
            If tag = "RTCA" Then
                If Val(Mid(line, 40, 60)) <> 0 Then Form1.Text13.Text = Val(Mid(line, 40, 60))
            End If
            If tag = "LTCA" Then
                If Val(Mid(line, 40, 60)) <> 0 Then Form1.Text12.Text = Val(Mid(line, 40, 60))
            End If
            If tag = "TPCA" Then
                If Val(Mid(line, 40, 60)) <> 0 Then Form1.Text14.Text = Val(Mid(line, 40, 60))
            End If
            If tag = "BMCA" Then
                If Val(Mid(line, 40, 60)) <> 0 Then Form1.Text15.Text = Val(Mid(line, 40, 60))
            End If
            If tag = "IFPL" Then
                ifplate = Mid(line, 40, 60)
            End If
            ' ifplate is module state and keeps its previous value until an IFPL line arrives.
            ' CheckBox151 is set again on every line, so it ends up matching ifplate after the
            ' last line. Plate tags are read only once ifplate is "YES".
            If ifplate = "YES" Then
                Form1.CheckBox151.Checked = True
                If tag = "PLLX" Then
                    If Val(Mid(line, 40, 60)) <> 0 Then Form1.TextBox151.Text = Val(Mid(line, 40, 60))
                End If
                If tag = "PLLY" Then
                    If Val(Mid(line, 40, 60)) <> 0 Then Form1.TextBox152.Text = Val(Mid(line, 40, 60))
                End If
                If tag = "PLCL" Then
                    If Val(Mid(line, 40, 60)) <> 0 Then Form1.TextBox153.Text = Val(Mid(line, 40, 60))
                End If
                If tag = "PLCR" Then
                    If Val(Mid(line, 40, 60)) <> 0 Then Form1.TextBox154.Text = Val(Mid(line, 40, 60))
                End If
                If tag = "PLCT" Then
                    If Val(Mid(line, 40, 60)) <> 0 Then Form1.TextBox155.Text = Val(Mid(line, 40, 60))
                End If
                If tag = "PLCB" Then
                    If Val(Mid(line, 40, 60)) <> 0 Then Form1.TextBox156.Text = Val(Mid(line, 40, 60))
                End If
            Else
                Form1.CheckBox151.Checked = False
            End If
            If tag = "PREX" Then
                If Val(Mid(line, 40, 60)) <> 0 Then Form1.TextBox161.Text = Val(Mid(line, 40, 60))
            End If
            If tag = "PREY" Then
                If Val(Mid(line, 40, 60)) <> 0 Then Form1.TextBox162.Text = Val(Mid(line, 40, 60))
            End If
            If tag = "TACH" Then
                Form1.Combo1.Text = Mid(line, 40, 60)
            End If
            ' This compares the value field of every line, whatever its tag.
            If Mid(line, 40, 60) = "Headed Bar" Then
                Form1.Combo1.Text = "Headed Bolt"
            End If
            If tag = "MACH" Then
                ST = Mid(line, 40, 60)
                ' Any of these six grades is replaced by the one grade below, and a message is
                ' shown for each MACH line that matches.
                If ST = "AWS D1.1 Grade B" Or ST = "ASTM A 307 Grade C" Or ST = "ASTM A 354 Grade BC" Or ST = "ASTM A 354 Grade BD" Or ST = "ASTM A 449 Grade 1" Or ST = "ASTM F 1554 Grade 105" Then
                    ST = "ASTM A 307 Grade A"
                    MsgBox("Anchor material updated to ASTM A 307 Grade A. Anchor Pro does not support the material listed in the input file anymore.", MsgBoxStyle.OkOnly, "Input Updated!")
                End If
                Form1.Combo2.Text = ST
                If Title <> "AnchorPro v2 Free Edition" Then mach_text = Form1.Combo2.Text
            End If
            ' ST comes from an earlier MACH line, or from an earlier load if there has been none
            ' yet. The strength is loaded without a zero guard, so a blank value writes "0".
            If (tag = "FYTA" Or tag = "FSTR") And ST = "OTHER" Then
                Form1.Text17.Text = Val(Mid(line, 40, 60))
                OTHER_Fy = Form1.Text17.Text
            End If
            If tag = "DACH" Then
                If Val(Mid(line, 40, 60)) <> 0 Then Form1.Text2.Text = Val(Mid(line, 40, 60))
                ' The nonzero value is loaded first and then overridden. For example, 0.75 becomes
                ' "0.5" and shows the message.
                If Title = "AnchorPro v2 Free Edition" And Val(Mid(line, 40, 60)) > 0.5 Then
                    Form1.Text2.Text = "0.5"
                    MsgBox("Maximum diameter of anchors allowed in this free version is 0.5 inch")
                End If
            End If
            If tag = "ANAB" Then
                If Val(Mid(line, 40, 60)) <> 0 Then Form1.Text3.Text = Val(Mid(line, 40, 60))
            End If
            If tag = "MSTM" Then
                If Val(Mid(line, 40, 60)) <> 0 Then Form1.Text16.Text = Val(Mid(line, 40, 60))
            End If
            If tag = "ANLB" Then
                If Val(Mid(line, 40, 60)) <> 0 Then Form1.Text4.Text = Val(Mid(line, 40, 60))
            End If
            If tag = "ANEB" Then
                If Val(Mid(line, 40, 60)) <> 0 Then Form1.Text5.Text = Val(Mid(line, 40, 60))
            End If
            If tag = "MSFM" Then
                ' Under the limited title Text6 is never loaded from the file. A value other than
                ' 1500 only produces the warning.
                If Title <> "AnchorPro v2 Free Edition" Then Form1.Text6.Text = Val(Mid(line, 40, 60))
                If Title = "AnchorPro v2 Free Edition" Then
                    If Val(Mid(line, 40, 60)) <> 1500 Then
                        MsgBox("Masonry strength of 1500 psi only allowed in this free version")
                    End If
                End If
            End If
            If tag = "CODE" Then
                code = Mid(line, 40, 60)
            End If
            If tag = "DSGN" Then
                Design = Mid(line, 40, 60)
            End If
            ' These are refreshed on every line from the module-level Design and code. A file
            ' without CODE or DSGN therefore shows the values from an earlier load.
            Form1.Combo91.Text = Design
            Form1.Combo92.Text = code
            If tag = "NUTL" Then
                ' The load tags have no zero guard, so a blank or zero value sets the box to "0".
                Form1.TextBox1013.Text = Val(Mid(line, 40, 60))
            End If
            If tag = "MXTL" Then
                Form1.TextBox1015.Text = Val(Mid(line, 40, 60))
            End If
            If tag = "MYTL" Then
                Form1.TextBox1017.Text = Val(Mid(line, 40, 60))
            End If
            If tag = "VXTL" Then
                Form1.TextBox1022.Text = Val(Mid(line, 40, 60))
            End If
            If tag = "VYTL" Then
                Form1.TextBox1024.Text = Val(Mid(line, 40, 60))
            End If
            If tag = "MZTL" Then
                Form1.TextBox1026.Text = Val(Mid(line, 40, 60))
            End If
        Loop
        ' This is reached only when the end of the file is hit. The limit exit above closes the
        ' file on its own path.
        FileClose(3)
    End Sub
    '*      *       *       *       *       *       *       *       *       *       *       *       *       *       * 
    Sub filesave(i As Integer)
        ' OpenMode.Output replaces any existing content at filepath. i is the file number supplied
        ' by the caller and is used for every write and for the close.
        FileOpen(i, filepath, OpenMode.Output)
        ' TAB(40) moves output to column 40, which is where openfile starts reading values. Only
        ' the first four characters of the label text matter when loading.
        PrintLine(i, "PREP.  Prepared by: ", TAB(40), prep9)
        PrintLine(i, "PHNE.  Phone: ", TAB(40), phn9)
        PrintLine(i, "MAIL.  Email: ", TAB(40), email9)
        PrintLine(i, "PROJ.  Project: ", TAB(40), pro9)
        PrintLine(i, "COMP.  Company: ", TAB(40), comp9)
        PrintLine(i, "")
        PrintLine(i, "-- ANCHOR ARRANGEMENT --")
        PrintLine(i, "ARTY.  Type of Arrangement = ", TAB(40), Form1.ComboBox51.Text)
        PrintLine(i, "NACH.  Number of Anchors = ", TAB(40), Form1.Text1.Text)
        PrintLine(i, "NROW.  Number of Rows = ", TAB(40), Form1.Text8.Text)
        PrintLine(i, "NCOL.  Number of Columnns = ", TAB(40), Form1.Text9.Text)
        PrintLine(i, "SCOL.  Column Spacing = ", TAB(40), Form1.Text10.Text)
        PrintLine(i, "SROW.  Row Spacing = ", TAB(40), Form1.Text11.Text)
        PrintLine(i, "RTCA.  Right Edge Distance = ", TAB(40), Form1.Text13.Text)
        PrintLine(i, "LTCA.  Left Edge Distance = ", TAB(40), Form1.Text12.Text)
        PrintLine(i, "TPCA.  Top Edge Distance = ", TAB(40), Form1.Text14.Text)
        PrintLine(i, "BMCA.  Bottom Edge Distance = ", TAB(40), Form1.Text15.Text)
        PrintLine(i, "")
        PrintLine(i, "-- BASE PLATE PROPERTIES --")
        ' The flag written here is the ifplate variable, not CheckBox151. The plate lines are
        ' written only when it is "YES", and openfile reads them only in that case.
        PrintLine(i, "IFPL.  Base Plate ?? = ", TAB(40), ifplate)
        If ifplate = "YES" Then
            PrintLine(i, "PLLX.  Base Plate Lx = ", TAB(40), Form1.TextBox151.Text)
            PrintLine(i, "PLLY.  Base Plate Ly = ", TAB(40), Form1.TextBox152.Text)
            PrintLine(i, "PLCL.  Base Plate CL = ", TAB(40), Form1.TextBox153.Text)
            PrintLine(i, "PLCR.  Base Plate CR = ", TAB(40), Form1.TextBox154.Text)
            PrintLine(i, "PLCT.  Base Plate CT = ", TAB(40), Form1.TextBox155.Text)
            PrintLine(i, "PLCB.  Base Plate CB = ", TAB(40), Form1.TextBox156.Text)
        End If
        PrintLine(i, "")
        PrintLine(i, "-- LOAD ECCENTRICITIES --")
        PrintLine(i, "PREX.  Profile X-eccentrity = ", TAB(40), Form1.TextBox161.Text)
        PrintLine(i, "PREY.  Profile Y-eccentrity = ", TAB(40), Form1.TextBox162.Text)
        PrintLine(i, "")
        PrintLine(i, "-- ANCHOR PROPERTIES --")
        PrintLine(i, "TACH.  Type of Anchor = ", TAB(40), Form1.Combo1.Text)
        PrintLine(i, "MACH.  Anchor Material: ", TAB(40), Form1.Combo2.Text)
        ' FSTR is always written, but openfile uses it only when the MACH value above it is
        ' "OTHER". That is why MACH has to be written first.
        PrintLine(i, "FSTR.  Steel Strength = ", TAB(40), Form1.Text17.Text)
        PrintLine(i, "DACH.  Anchor Diameter = ", TAB(40), Form1.Text2.Text)
        PrintLine(i, "ANAB.  Anchor C/S Area = ", TAB(40), Form1.Text3.Text)
        PrintLine(i, "ANLB.  Anchor Embedment Depth = ", TAB(40), Form1.Text4.Text)
        PrintLine(i, "ANEB.  Anchor HOOK LENGTH = ", TAB(40), Form1.Text5.Text)
        PrintLine(i, "")
        PrintLine(i, "-- MASONRY PROPERTIES --")
        PrintLine(i, "MSFM.  Masonry Strength = ", TAB(40), Form1.Text6.Text)
        PrintLine(i, "MSTM.  Masonry Depth = ", TAB(40), Form1.Text16.Text)
        PrintLine(i, "")
        PrintLine(i, "-- MISCELLANEOUS INFORMATION --")
        ' Combo92 is saved under CODE and Combo91 under DSGN, matching how openfile fills code and
        ' Design and shows them in those boxes.
        PrintLine(i, "CODE.  Code Used for Design: ", TAB(40), Form1.Combo92.Text)
        PrintLine(i, "DSGN.  Design Type: ", TAB(40), Form1.Combo91.Text)
        PrintLine(i, "")
        PrintLine(i, "-- LOAD INFORMATION --")
        PrintLine(i, "NUTL.  Total Tension = ", TAB(40), Form1.TextBox1013.Text)
        PrintLine(i, "MXTL.  Total X-Moment = ", TAB(40), Form1.TextBox1015.Text)
        PrintLine(i, "MYTL.  Total Y-Moment = ", TAB(40), Form1.TextBox1017.Text)
        PrintLine(i, "VXTL.  Total X-Shear = ", TAB(40), Form1.TextBox1022.Text)
        PrintLine(i, "VYTL.  Total Y-Shear = ", TAB(40), Form1.TextBox1024.Text)
        PrintLine(i, "MZTL.  Total Z-Moment = ", TAB(40), Form1.TextBox1026.Text)
        FileClose(i)
        ' indexchange is cleared only after the file has been closed. If a write fails first, it
        ' keeps its previous value.
        indexchange = 0
    End Sub

End Module
