' Holds the form's shared drawing resources (fonts, pens, dash patterns, arrow cap) and the
' executable's folder, and supplies the constructor that builds the designer controls and the
' Dispose override that releases them.
Imports System.Drawing.Drawing2D
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Field initializers run during construction, so this folder is fixed once per form instance.
    ''' </summary>
    Dim appPath As String = Path.GetDirectoryName(Application.ExecutablePath)

    Dim ANC_LABLE As Integer = 1
    ' Fonts for the plan drawing
    Dim textfont As New Font("Microsoft Sans Serif", 10)
    Dim textfont2 As New Font("Microsoft Sans Serif", 8)
    Dim textfont3 As New Font("Microsoft Sans Serif", 11)

    ''' <summary>
    ''' Dash arrays alternate dash and gap lengths scaled by pen width, so this one draws dash, gap,
    ''' dot, gap.
    ''' </summary>
    Dim dashs1() As Single = {5, 5, 1, 5}
    Dim dashs2() As Single = {5, 5, 5, 5}
    Dim gridPen As Pen = New Pen(Color.White, 1)

    Dim arrowPen As Pen = New Pen(Color.Blue, 1)
    Dim arrowPen2 As Pen = New Pen(Color.Navy, 2)
    Dim arrowPenVx As Pen = New Pen(Color.DarkGreen, 1)
    Dim arrowPenVy As Pen = New Pen(Color.DarkRed, 1)
    Dim arrowPenV As Pen = New Pen(Color.DarkBlue, 1)

    Dim blackPen As Pen = New Pen(Color.Black, 2)
    Dim grayPen As Pen = New Pen(Color.DimGray, 2)

    ''' <summary>
    ''' Cap width and height are both 3, multiplied by the width of the pen it is attached to.
    ''' </summary>
    Dim arrowcap As CustomLineCap = New AdjustableArrowCap(3, 3)

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit Dispose, not when called from
            ' finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally so base cleanup still runs if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
