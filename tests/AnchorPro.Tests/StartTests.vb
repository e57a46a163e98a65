Public Class StartTests

    <Fact>
    Public Sub StartShowsTheLicenceNoticeThenTheFreeEditionWithThePlanDrawn()
        Program.Start()
        Assert.Equal({"KeyError"}, StartDialogs)
        TestUi.Run(Sub()
                       Dim f As WindowsApplication1.Form1 = Program.Form1
                       Assert.Equal("Anchor Pro v2 Free Edition", f.Text)
                       Assert.Equal("This Is an Unlicensed Demo Copy of Anchor Pro", f.Label4.Text)
                       Assert.Equal("MSJC 2016", f.Combo92.Text)
                       Assert.False(f.Combo92.Enabled)
                       Assert.Equal("37000", f.Text17.Text)
                       Dim plan As Bitmap = CType(f.PictureBox1.Image, Bitmap)
                       Dim colours As New HashSet(Of Integer)
                       For x As Integer = 0 To plan.Width - 1 Step 4
                           colours.Add(plan.GetPixel(x, plan.Height \ 2).ToArgb())
                       Next
                       Assert.Contains(Color.DarkGray.ToArgb(), colours)
                       Assert.Contains(Color.Black.ToArgb(), colours)
                   End Sub)
    End Sub

End Class
