''' <summary>
''' Checks what the first Start left: only the licence dialog, the free-edition title and notice,
''' the code and Fy defaults, and both dark gray and black in the plan's middle row.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartShowsTheLicenceNoticeThenTheFreeEditionWithThePlanDrawn()
        Program.Start()
        Assert.Equal({"KeyError"}, StartDialogs)
        Assert.Equal("Anchor Pro v2 Free Edition", StartTitle)
        Assert.Equal("This Is an Unlicensed Demo Copy of Anchor Pro", StartLabel4)
        Assert.Equal("MSJC 2016", StartCode)
        Assert.Equal("37000", StartFy)
        Dim colours As New HashSet(Of Integer)
        For x As Integer = 0 To StartPlan.Width - 1 Step 4
            colours.Add(StartPlan.GetPixel(x, StartPlan.Height \ 2).ToArgb())
        Next
        Assert.Contains(Color.DarkGray.ToArgb(), colours)
        Assert.Contains(Color.Black.ToArgb(), colours)
    End Sub

End Class
