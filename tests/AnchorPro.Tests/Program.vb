''' <summary>
''' The program's main form as My.Application starts it: the default Form1 instance, shown once
''' for the whole test run, and what the start left on it.
''' </summary>
Public Module Program

    Public StartDialogs As List(Of String)
    Public StartTitle, StartLabel4, StartCode, StartFy As String
    Public StartPlan As Bitmap

    Public ReadOnly Property Form1 As WindowsApplication1.Form1
        Get
            Return WindowsApplication1.My.MyProject.Forms.Form1
        End Get
    End Property

    Public ReadOnly Property Output As WindowsApplication1.Output
        Get
            Return WindowsApplication1.My.MyProject.Forms.Output
        End Get
    End Property

    ''' <summary>Shows the program's main form, unless it is open, answering the licence notice.</summary>
    Public Sub Start()
        Dim open As Boolean
        TestUi.Run(Sub() open = Form1.Visible)
        If open Then Exit Sub
        TestUi.Answers.Enqueue(Sub(f) CType(f, WindowsApplication1.KeyError).CloseButton.PerformClick())
        TestUi.Run(Sub()
                       Form1.Show()
                       If StartTitle IsNot Nothing Then Exit Sub
                       StartTitle = Form1.Text
                       StartLabel4 = Form1.Label4.Text
                       StartCode = Form1.Combo92.Text
                       StartFy = Form1.Text17.Text
                       StartPlan = New Bitmap(Form1.PictureBox1.Image)
                   End Sub)
        If StartDialogs Is Nothing Then StartDialogs = New List(Of String)(TestUi.Dialogs)
    End Sub

    ''' <summary>
    ''' Types a 4-anchor grid (2 x 2 at 6 in., 4 in. edges, no plate) of 1/2 in. headed bolts 4 in.
    ''' into 7.625 in. masonry, with the loads given, as a user types them.
    ''' </summary>
    Public Sub TypeFourAnchors(ByVal tension As String, ByVal shearX As String)
        Dim f As WindowsApplication1.Form1 = Form1
        If Output.Visible Then Output.Close()
        f.TabControl1.SelectedIndex = 0
        f.ComboBox51.Text = "Grid"
        f.Text1.Focus()
        f.Text1.Text = "4"
        f.Text8.Focus()
        f.Text8.Text = "2" : f.Text9.Text = "2"
        f.Text10.Text = "6" : f.Text11.Text = "6"
        f.Text12.Text = "4" : f.Text13.Text = "4" : f.Text14.Text = "4" : f.Text15.Text = "4"
        f.Combo1.Text = "Headed Bolt"
        f.Text2.Text = "0.5" : f.Text3.Text = "0.142" : f.Text4.Text = "4" : f.Text16.Text = "7.625"
        If f.CheckBox151.Checked Then f.CheckBox151.Checked = False
        f.TextBox161.Text = "0" : f.TextBox162.Text = "0"
        f.TextBox1013.Text = tension : f.TextBox1022.Text = shearX
        f.TextBox1015.Text = "" : f.TextBox1017.Text = "" : f.TextBox1024.Text = "" : f.TextBox1026.Text = ""
    End Sub

    ''' <summary>Answers an open or save dialog as a user does: types the path, presses Open or Save.</summary>
    Public Function ChooseFile(ByVal path As String) As Action(Of Form)
        Return Sub(dialog)
                   Dim controls As List(Of Control) = dialog.Controls.Cast(Of Control)().ToList()
                   controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   controls.OfType(Of Button)().First(Function(b) b.Text = "Open" Or b.Text = "Save").PerformClick()
               End Sub
    End Function

    ''' <summary>The simplified (simp = True) or detailed report's stored lines, one string.</summary>
    Public Function Report(ByVal simp As Boolean) As String
        Dim lines As New System.Text.StringBuilder()
        Dim count As Integer = If(simp, WindowsApplication1.SharedValues.simp_forprintcounter, WindowsApplication1.SharedValues.forprintcounter)
        For i As Integer = 0 To count - 1
            lines.Append(If(simp, WindowsApplication1.SharedValues.simp_forprint(i, 1), WindowsApplication1.SharedValues.forprint(i, 1))).Append("|")
        Next
        Return lines.ToString()
    End Function

End Module
