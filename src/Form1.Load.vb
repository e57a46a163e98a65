Imports System.IO
Imports System.Security.Cryptography
Imports WindowsApplication1.PublicFunctions
Imports Microsoft.Win32
Imports System.Drawing.Drawing2D

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any edit of Text3 resets IndexRevision to 0, as the Text2 handler also does.
    ''' </summary>
    Private Sub Text3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text3.TextChanged
        IndexRevision = 0
    End Sub
    ''' <summary>
    ''' Returns True only when a request to the address gets a response. Empty input and about:blank
    ''' return False without sending a request, and any exception from GetResponse yields False.
    ''' </summary>
    Private Function CheckPageExists(ByVal url As String) As Boolean
        If String.IsNullOrEmpty(url) Then
            Return False
        End If
        If (url.Equals("about:blank")) Then
            Return False
        End If


        Dim request As System.Net.WebRequest = System.Net.WebRequest.Create(url)
        Try
            Dim response As System.Net.WebResponse = request.GetResponse()
            ' Only whether a response arrived matters, so it is closed at once to release the
            ' connection.
            response.Close()
            request = Nothing
            Return True
        Catch ex As Exception
            request = Nothing
            Return False
        End Try
    End Function


    ''' <summary>
    ''' With On Error Resume Next, a failing statement is skipped and the next one runs. The license
    ''' flags are cleared first, so a failed file read or download leaves them False and the free
    ''' title is chosen.
    ''' </summary>
    Public Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim temp_collab_file As String
        Dim temp_lic_file As String
        Dim fileReader As String
        MenuStrip1.Select()
        perm_licns = False
        temp_licns = False
        licns_pending = False

        temp_lic_file = appPath + "\License.txt"
        temp_collab_file = appPath + "\TempLicense.txt"

        ' The permanent license file is checked first. The temporary license file is read only if
        ' perm_licns is still False after that check.
        If My.Computer.FileSystem.FileExists(temp_lic_file) Then
            License.TestDecoding()
        End If

        If perm_licns = False Then
            If My.Computer.FileSystem.FileExists(temp_collab_file) Then
                FileOpen(1, temp_collab_file, OpenMode.Input)
                ' Only the first 10 characters of the file's first line are kept. They name the
                ' remote text file whose content is the expiry value.
                fileReader = Microsoft.VisualBasic.Mid(LineInput(1), 1, 10)
                FileClose(1)
                Dim client As New System.Net.WebClient
                Dim temp_license As String = "http://secure.vendor.example/product/AnchorPro/Temp_License/" + fileReader + ".txt"
                If CheckPageExists(temp_license) = True Then
                    Dim LicTest_expiry As String = client.DownloadString(temp_license)
                    Dim date_url As String = "http://secure.vendor.example/date.php"
                    Dim date_today As String = client.DownloadString(date_url)
                    ' Both downloaded strings go through Val, so they are compared as numbers. The
                    ' temporary license holds only while the expiry is strictly greater than
                    ' today's value, and non-numeric text counts as 0.
                    If (Val(LicTest_expiry) > Val(date_today)) Then
                        temp_licns = True
                    End If
                End If
            End If
        End If

        ' The title is chosen after this modal dialog closes, so it reflects the flags as they
        ' stand at that point.
        If perm_licns = False And temp_licns = False Then
            KeyError.ShowDialog()
        End If

        If temp_licns = True Or perm_licns = True Then
            Title = "Anchor Pro v2"
        Else
            Title = "Anchor Pro v2 Free Edition"
        End If
        ' Other handlers compare Title with the exact free-edition string, so the free-edition
        ' checks depend on this assignment.
        Me.Text = Title


        If perm_licns = True Then
            If final_string.Substring(1, 1) = "1" Then
                Label4.Text = "This Copy of Anchor Pro is Licensed To: " + final_string.TrimStart("11".ToCharArray())
            ElseIf final_string.Substring(1, 1) = "0" Then
                Label4.Text = "This Copy of Anchor Pro is Licensed To: " + final_string.TrimStart("10".ToCharArray())
            End If
        ElseIf perm_licns = False And temp_licns = True Then
            Label4.Text = "This Is a Temporarily Licensed Copy of Anchor Pro"
        ElseIf perm_licns = False And temp_licns = False Then
            Label4.Text = "This Is an Unlicensed Demo Copy of Anchor Pro"
        End If


        ' Combo1_SelectedIndexChanged computes the same ratio only while it is still 0. Whichever
        ' handler runs first sets the ratio for both.
        If dpiRATIO = 0 Then
            Dim dpi As Single
            Using graphics As System.Drawing.Graphics = CreateGraphics()
                dpi = graphics.DpiX
            End Using
            dpiRATIO = dpi / 96
        End If
        intX = Screen.PrimaryScreen.Bounds.Width
        intY = Screen.PrimaryScreen.Bounds.Height
        ' Form1_SizeChanged's cap. Under a window manager Mono reports the height with the title
        ' bar, and without this cap that handler sets the height again without end.
        MaximumSize = New Size(864 * dpiRATIO, 654 * dpiRATIO)
        ' The 864 by 654 layout is scaled by dpiRATIO. At 120 DPI the ratio is 1.25, which gives
        ' 1080 by 817.5, and the height is stored as the whole number 818.
        Height = 654 * dpiRATIO
        Width = 864 * dpiRATIO


        ' Each dimension is kept 50 pixels inside the primary screen. On a 1024 by 768 screen, a
        ' width of 1080 becomes 974 and a height of 818 becomes 718.
        If Width > intX - 50 Then
            Width = intX - 50
        End If

        If Height > intY - 50 Then
            Height = intY - 50
        End If


        ' The window is centred on the screen. With the numbers above, Top = 384 - 359 = 25 and
        ' Left = 512 - 487 = 25.
        Top = intY / 2 - Height / 2
        Left = intX / 2 - Width / 2


        Button1.Left = 210 * dpiRATIO
        Button1.Top = 210 * dpiRATIO

        ' Text2, Text3, Text16 and Text4 get the same positions as the Headed Bolt layout set in
        ' Combo1_SelectedIndexChanged.
        Text2.Left = 238 * dpiRATIO
        Text2.Top = 91 * dpiRATIO

        Text3.Left = 238 * dpiRATIO
        Text3.Top = 159 * dpiRATIO

        Text16.Left = 98 * dpiRATIO
        Text16.Top = 156 * dpiRATIO

        Text4.Left = 126 * dpiRATIO
        Text4.Top = 330 * dpiRATIO


        ' openfile(5) fills the controls from the default input. IChange = 1 lets the next known
        ' anchor type keep Text16.
        If My.Computer.FileSystem.FileExists(appPath + "\DefaultInput.txt") Then
            filepath = appPath + "\DefaultInput.txt"

            If Title = "Anchor Pro v2 Free Edition" Then
                MsgBox("Restrictions apply to maximum number of anchors, code preferences, and material properties in this free version.")
            End If

            openfile(5)
            IChange = 1
            indexchange = 0
        Else
            ' Without a default file, Text10 to Text15 stay read-only until the row and column
            ' handlers unlock them once counts are entered.
            indexsteel = 1
            Text10.ReadOnly = True
            Text11.ReadOnly = True
            Text12.ReadOnly = True
            Text13.ReadOnly = True
            Text14.ReadOnly = True
            Text15.ReadOnly = True
            TextBox151.ReadOnly = True
            TextBox152.ReadOnly = True
            TextBox153.ReadOnly = True
            TextBox154.ReadOnly = True
            TextBox155.ReadOnly = True
            TextBox156.ReadOnly = True
            IChange = 1
            indexchange = 0
        End If

        ' The free edition forces the same code, design method, Text6 value and steel as the Open
        ' handler does, overriding whatever the default file loaded. A count above 4 is reset to a
        ' 2 by 2 layout.
        If Title = "Anchor Pro v2 Free Edition" Then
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

            If Val(Text1.Text) > 4 Then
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
        VersionCheck()
        initial_image()

        ' Loading the default input fires Text_textchanged, which sets indexchange to 1, so it is
        ' cleared last to keep a fresh start from counting as unsaved.
        indexchange = 0

    End Sub

    ''' <summary>
    ''' Each symbol label is built from pieces at 96-DPI positions scaled by dpiRATIO. Smaller text
    ''' set lower and to the right forms a subscript, and the fonts are created on each paint and
    ''' disposed at the end.
    ''' </summary>
    Private Sub Panel5_Paint(sender As Object, e As PaintEventArgs) Handles Panel5.Paint
        Dim g As Graphics = e.Graphics
        Dim drawFontBold As New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        Dim drawFontBoldSmall As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        Dim drawFontBoldLarge As New Font("Microsoft Sans Serif", 11, FontStyle.Bold)
        ' Set the location for displaying the text.
        g.DrawString("ℓ", drawFontBold, Brushes.Black, 5 * dpiRATIO, 396 * dpiRATIO)
        g.DrawString("be  L", drawFontBoldSmall, Brushes.Black, 11 * dpiRATIO, 404 * dpiRATIO)
        g.DrawString(",", drawFontBoldLarge, Brushes.Black, 25 * dpiRATIO, 399 * dpiRATIO)
        g.DrawString("s", drawFontBold, Brushes.Black, 91 * dpiRATIO, 396 * dpiRATIO)
        g.DrawString("x", drawFontBoldSmall, Brushes.Black, 100 * dpiRATIO, 401 * dpiRATIO)
        g.DrawString("ℓ", drawFontBold, Brushes.Black, 160 * dpiRATIO, 396 * dpiRATIO)
        g.DrawString("be  R", drawFontBoldSmall, Brushes.Black, 166 * dpiRATIO, 404 * dpiRATIO)
        g.DrawString(",", drawFontBoldLarge, Brushes.Black, 180 * dpiRATIO, 399 * dpiRATIO)

        g.DrawString("ℓ", drawFontBold, Brushes.Black, 270 * dpiRATIO, 396 * dpiRATIO)
        g.DrawString("be  T", drawFontBoldSmall, Brushes.Black, 276 * dpiRATIO, 404 * dpiRATIO)
        g.DrawString(",", drawFontBoldLarge, Brushes.Black, 290 * dpiRATIO, 399 * dpiRATIO)
        g.DrawString("s", drawFontBold, Brushes.Black, 358 * dpiRATIO, 396 * dpiRATIO)
        g.DrawString("y", drawFontBoldSmall, Brushes.Black, 367 * dpiRATIO, 401 * dpiRATIO)
        g.DrawString("ℓ", drawFontBold, Brushes.Black, 427 * dpiRATIO, 396 * dpiRATIO)
        g.DrawString("be  B", drawFontBoldSmall, Brushes.Black, 433 * dpiRATIO, 404 * dpiRATIO)
        g.DrawString(",", drawFontBoldLarge, Brushes.Black, 447 * dpiRATIO, 399 * dpiRATIO)
        drawFontBold.Dispose() : drawFontBoldSmall.Dispose() : drawFontBoldLarge.Dispose()

    End Sub

End Class
