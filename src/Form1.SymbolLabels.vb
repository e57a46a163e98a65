' Draws subscripted engineering symbol labels onto several panels and a group box, because plain
' labels cannot show subscripts. Each paint handler draws a base letter in a 10 pt bold font, then
' a smaller 8 pt subscript shifted right and down. Every coordinate is multiplied by the form's
' dpiRATIO field so positions scale together. Fonts are created on each paint and disposed at the
' end of the same handler.
Imports System.Windows.Forms
Imports System.Windows.Forms.ComboBox
Imports System.Drawing.Drawing2D

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Paint drawings"

    ''' <summary>
    ''' Draws e with subscript x at 88 and e with subscript y at 188, with each subscript 10 units
    ''' right and 5 units down; with dpiRATIO 1.5, the first e lands at (132, 100.5).
    ''' </summary>
    Private Sub Panel16_Paint(sender As Object, e As PaintEventArgs) Handles Panel16.Paint
        Dim G As Graphics = e.Graphics

        Dim myFont3 As New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        Dim myFontdbelow As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)

        G.DrawString("e", myFont3, Brushes.Black, 88 * dpiRATIO, 67 * dpiRATIO)
        G.DrawString("x", myFontdbelow, Brushes.Black, 98 * dpiRATIO, 72 * dpiRATIO)

        G.DrawString("e", myFont3, Brushes.Black, 188 * dpiRATIO, 67 * dpiRATIO)
        G.DrawString("y", myFontdbelow, Brushes.Black, 198 * dpiRATIO, 72 * dpiRATIO)
        ' Only the fonts are disposed, because Brushes.Black is a shared stock brush.
        myFont3.Dispose() : myFontdbelow.Dispose()


    End Sub

    ''' <summary>
    ''' Each subscript has two spaces between its letters, and a larger comma is drawn 7 units to
    ''' its right into that gap, so the drawn text reads like p,x.
    ''' </summary>
    Private Sub GroupBox151_Paint(sender As Object, e As PaintEventArgs) Handles GroupBox151.Paint
        Dim G As Graphics = e.Graphics

        Dim myFont3 As New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        Dim myFontdbelow As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        Dim myFontcomma As New Font("Microsoft Sans Serif", 11, FontStyle.Bold)

        G.DrawString("L", myFont3, Brushes.Black, 170 * dpiRATIO, 12 * dpiRATIO)
        G.DrawString("p  x", myFontdbelow, Brushes.Black, 178 * dpiRATIO, 17 * dpiRATIO)
        G.DrawString(",", myFontcomma, Brushes.Black, 185 * dpiRATIO, 14 * dpiRATIO)

        G.DrawString("L", myFont3, Brushes.Black, 270 * dpiRATIO, 12 * dpiRATIO)
        G.DrawString("p  y", myFontdbelow, Brushes.Black, 278 * dpiRATIO, 17 * dpiRATIO)
        G.DrawString(",", myFontcomma, Brushes.Black, 285 * dpiRATIO, 14 * dpiRATIO)

        ' The second row of labels sits 30 units lower, with labels spaced 100 units apart
        ' horizontally, starting at 70.
        G.DrawString("c", myFont3, Brushes.Black, 70 * dpiRATIO, 42 * dpiRATIO)
        G.DrawString("p  L", myFontdbelow, Brushes.Black, 78 * dpiRATIO, 47 * dpiRATIO)
        G.DrawString(",", myFontcomma, Brushes.Black, 85 * dpiRATIO, 44 * dpiRATIO)

        G.DrawString("c", myFont3, Brushes.Black, 170 * dpiRATIO, 42 * dpiRATIO)
        G.DrawString("p  R", myFontdbelow, Brushes.Black, 178 * dpiRATIO, 47 * dpiRATIO)
        G.DrawString(",", myFontcomma, Brushes.Black, 185 * dpiRATIO, 44 * dpiRATIO)

        G.DrawString("c", myFont3, Brushes.Black, 270 * dpiRATIO, 42 * dpiRATIO)
        G.DrawString("p  T", myFontdbelow, Brushes.Black, 278 * dpiRATIO, 47 * dpiRATIO)
        G.DrawString(",", myFontcomma, Brushes.Black, 285 * dpiRATIO, 44 * dpiRATIO)

        G.DrawString("c", myFont3, Brushes.Black, 370 * dpiRATIO, 42 * dpiRATIO)
        G.DrawString("p  B", myFontdbelow, Brushes.Black, 378 * dpiRATIO, 47 * dpiRATIO)
        G.DrawString(",", myFontcomma, Brushes.Black, 385 * dpiRATIO, 44 * dpiRATIO)
        myFont3.Dispose() : myFontdbelow.Dispose() : myFontcomma.Dispose()


    End Sub

    Private Sub Panel3_Paint(sender As Object, e As PaintEventArgs) Handles Panel3.Paint
        Dim G As Graphics = e.Graphics

        Dim myFont3 As New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        Dim myFontdbelow As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)

        G.DrawString("f'", myFont3, Brushes.Black, 120 * dpiRATIO, 30 * dpiRATIO)
        G.DrawString("m", myFontdbelow, Brushes.Black, 128 * dpiRATIO, 37 * dpiRATIO)

        G.DrawString("f", myFont3, Brushes.Black, 685 * dpiRATIO, 33 * dpiRATIO)
        ' The subscript is u only when Combo92's text is exactly "MSJC 2022"; any other text gives
        ' y. The text is read during painting, so the label changes only when Panel3 repaints.
        Dim value As String = "y"
        If Combo92.Text = "MSJC 2022" Then
            value = "u"
        End If
        G.DrawString(value, myFontdbelow, Brushes.Black, 690 * dpiRATIO, 40 * dpiRATIO)
        myFont3.Dispose() : myFontdbelow.Dispose()

    End Sub

#End Region

End Class
