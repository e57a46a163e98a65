<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Output
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every pen and font below is created once for each form instance when the form is
    ''' constructed, so all drawing on this form shares the same objects. The arrow caps do nothing
    ''' until they are assigned to a pen's CustomStartCap or CustomEndCap.
    ''' </summary>
    Dim arrowPen As Pen = New Pen(Color.Black, 1)
    ''' <summary>
    ''' AdjustableArrowCap(4, 4) sets both the arrowhead width and height to 4, scaled by the width
    ''' of the pen that uses it. arrowcap2 matches this cap, and arrowcap1 is the smaller 3 by 3
    ''' variant.
    ''' </summary>
    Dim arrowcap As System.Drawing.Drawing2D.CustomLineCap = New System.Drawing.Drawing2D.AdjustableArrowCap(4, 4)
    Dim regTBFont As Font = New Font("Times New Roman", 10, FontStyle.Regular)
    Dim regTB2Font As Font = New Font("Times New Roman", 11, FontStyle.Regular)
    Dim grayPen As New Pen(Color.DimGray, 3)
    Dim TablePen As Pen = New Pen(Color.SlateGray, 1)
    Dim TablePen2 As Pen = New Pen(Color.Black, 1)
    Dim arrowPen1 As Pen = New Pen(Color.Red, 1)
    Dim arrowPen2 As Pen = New Pen(Color.Red, 2)
    Dim arrowPen_dash1 As Pen = New Pen(Color.Red, 1)
    Dim arrowPen_dash2 As Pen = New Pen(Color.Red, 2)
    ''' <summary>
    ''' Dash lengths are multiples of the pen width. On a 1-pixel pen this gives 3 pixels drawn, 1
    ''' gap, then repeat; on a 2-pixel pen every segment doubles to 6 drawn and 2 gap.
    ''' </summary>
    Dim dashValues() As Single = {3, 1, 3, 1}
    Dim measarrow As Pen = New Pen(Color.Green, 1)
    Dim arrowcap2 As System.Drawing.Drawing2D.CustomLineCap = New System.Drawing.Drawing2D.AdjustableArrowCap(4, 4)
    Dim arrowcap1 As System.Drawing.Drawing2D.CustomLineCap = New System.Drawing.Drawing2D.AdjustableArrowCap(3, 3)
    Dim regFont As Font = New Font("Times New Roman", 11, FontStyle.Regular)
    Dim regSPFont As Font = New Font("Times New Roman", 9, FontStyle.Regular)
    Dim regSPFont_sqrt As Font = New Font("Times New Roman", 7, FontStyle.Regular)
    ''' <summary>
    ''' The Symbol font is kept apart from the Times New Roman fonts, so text drawn with regSLFont
    ''' or regSLFont_BL renders in that face.
    ''' </summary>
    Dim regSLFont As Font = New Font("Symbol", 12, FontStyle.Regular)
    Dim regFont_BL As Font = New Font("Times New Roman", 12, FontStyle.Bold)
    Dim regSPFont_BL As Font = New Font("Times New Roman", 9, FontStyle.Bold)
    Dim regFont_UL As Font = New Font("Times New Roman", 11, FontStyle.Underline)
    Dim regSLFont_BL As Font = New Font("Symbol", 13, FontStyle.Bold)
    Dim HFFont As Font = New Font("Times New Roman", 11, FontStyle.Bold)
    Dim HFItalicFont As Font = New Font("Times New Roman", 11, FontStyle.Italic)
    Dim blackBrush As SolidBrush = New SolidBrush(Color.Black)
    ''' <summary>
    ''' One PrintDialog serves the whole form, so any settings it holds carry over between print
    ''' requests.
    ''' </summary>
    Dim prntDialog As New PrintDialog()



    ''' <summary>
    ''' The margins and allowedL/allowedH hold 0 until they are assigned, so any layout arithmetic
    ''' based on them before then works from zero.
    ''' </summary>
    Dim LeftMarg As Integer  'In pixels
    Dim RightMarg As Integer 'In Pixels
    Dim allowedL As Integer
    Dim TopMarg As Integer 'In pixels
    Dim BotMarg As Integer 'In Pixels
    ''' <summary>
    ''' The fixed 20-pixel vertical step gives a 1100-pixel-tall page at most 55 line positions
    ''' before the margins are taken off.
    ''' </summary>
    Dim dY As Integer = 20 'between lines
    Dim allowedH As Integer
    Dim XLOC As Integer
    Dim dX As Integer = 0
    Dim YLOC As Integer
    Dim dYincSub As Integer = 5
    Dim dYincSup As Integer = 1
    Dim dYincgrk As Integer = 2

    Dim prnttext As String
    Dim stringsize As SizeF
    Dim stringSPsize As SizeF

    ''' <summary>
    ''' The page counters start at 0, and detailed and simp_ keep separate first and last values, so
    ''' paging through one output leaves the other's range untouched.
    ''' </summary>
    Dim currentpage As Integer
    Dim firstprntpage As Integer
    Dim simp_firstprntpage As Integer
    Dim lastprntpage As Integer
    Dim simp_lastprntpage As Integer


    ''' <summary>
    ''' Each array declared with (100) holds 101 entries, indexes 0 to 100. The detailed arrays and
    ''' their simp_ twins run side by side, one index per page.
    ''' </summary>
    Dim linetag1(100) As Integer
    Dim linetag2(100) As Integer
    Dim simp_linetag1(100) As Integer
    Dim simp_linetag2(100) As Integer

    ''' <summary>
    ''' g(i) and simp_g(i) pair with pics(i) and simp_pics(i) at the same index, so keep the index
    ''' shared when adding or moving pages.
    ''' </summary>
    Dim g(100) As Drawing.Graphics
    Dim simp_g(100) As Drawing.Graphics
    Dim pics(100) As Bitmap
    Dim simp_pics(100) As Bitmap

    ''' <summary>
    ''' Integer arrays start with every entry at 0, so an entry that has not been set reads as 0.
    ''' </summary>
    Dim firsttimecheck(100) As Integer
    Dim simp_firsttimecheck(100) As Integer

    Dim VersionInfo As System.Version = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
    Dim PrVersion As String = VersionInfo.Major & "." & VersionInfo.Minor & "." & VersionInfo.Build

    ''' <summary>
    ''' The bounds are upper indexes, so (1, 5) gives 2 rows by 6 columns. By the same rule
    ''' drawwater is 2 by 3 and drawpassive is 2 by 5.
    ''' </summary>
    Dim drawbackfill(1, 5) As Single
    Dim drawwater(1, 2) As Single
    Dim drawpassive(1, 4) As Single
    Dim drawsurcharge As Single
    Dim XLOC0 As Single
    Dim YLOC0 As Single

    Dim SCALER As Single

    Dim licns_text As String

    ''' <summary>
    ''' VB runs the field initializers above, including the version lookup and the font creation,
    ''' before this body, so they are ready by the time InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base form dispose even when disposing the components throws.
        Try
            ' When disposing is False, as on the finalizer path, the component container is left
            ' alone, because only unmanaged cleanup is expected there.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Output))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.simp_LastIconButton = New System.Windows.Forms.Button()
        Me.simp_NextIconButton = New System.Windows.Forms.Button()
        Me.simp_PreviousIconButton = New System.Windows.Forms.Button()
        Me.simp_FirstIconButton = New System.Windows.Forms.Button()
        Me.LastIconButton = New System.Windows.Forms.Button()
        Me.NextIconButton = New System.Windows.Forms.Button()
        Me.PreviousIconButton = New System.Windows.Forms.Button()
        Me.FirstIconButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.FirstButton = New System.Windows.Forms.Button()
        Me.PreviousButton = New System.Windows.Forms.Button()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.LastButton = New System.Windows.Forms.Button()
        Me.PrintButton = New System.Windows.Forms.Button()
        Me.simp_PrintButton = New System.Windows.Forms.Button()
        Me.SimpleOutputButton = New System.Windows.Forms.Button()
        Me.DetailedOutputButton = New System.Windows.Forms.Button()
        Me.simp_LastButton = New System.Windows.Forms.Button()
        Me.simp_NextButton = New System.Windows.Forms.Button()
        Me.simp_PreviousButton = New System.Windows.Forms.Button()
        Me.simp_FirstButton = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.simp_LastIconButton)
        Me.Panel1.Controls.Add(Me.simp_NextIconButton)
        Me.Panel1.Controls.Add(Me.simp_PreviousIconButton)
        Me.Panel1.Controls.Add(Me.simp_FirstIconButton)
        Me.Panel1.Controls.Add(Me.LastIconButton)
        Me.Panel1.Controls.Add(Me.NextIconButton)
        Me.Panel1.Controls.Add(Me.PreviousIconButton)
        Me.Panel1.Controls.Add(Me.FirstIconButton)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Location = New System.Drawing.Point(12, 97)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(850, 543)
        Me.Panel1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(704, 1027)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 17)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "9"
        '
        'simp_LastIconButton
        '
        Me.simp_LastIconButton.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.simp_LastIconButton.Location = New System.Drawing.Point(680, 1074)
        Me.simp_LastIconButton.Name = "simp_LastIconButton"
        Me.simp_LastIconButton.Size = New System.Drawing.Size(40, 25)
        Me.simp_LastIconButton.TabIndex = 13
        Me.simp_LastIconButton.Text = ">>"
        Me.simp_LastIconButton.UseVisualStyleBackColor = True
        '
        'simp_NextIconButton
        '
        Me.simp_NextIconButton.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.simp_NextIconButton.Location = New System.Drawing.Point(634, 1074)
        Me.simp_NextIconButton.Name = "simp_NextIconButton"
        Me.simp_NextIconButton.Size = New System.Drawing.Size(40, 25)
        Me.simp_NextIconButton.TabIndex = 12
        Me.simp_NextIconButton.Text = ">"
        Me.simp_NextIconButton.UseVisualStyleBackColor = True
        '
        'simp_PreviousIconButton
        '
        Me.simp_PreviousIconButton.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.simp_PreviousIconButton.Location = New System.Drawing.Point(588, 1074)
        Me.simp_PreviousIconButton.Name = "simp_PreviousIconButton"
        Me.simp_PreviousIconButton.Size = New System.Drawing.Size(40, 25)
        Me.simp_PreviousIconButton.TabIndex = 11
        Me.simp_PreviousIconButton.Text = "<"
        Me.simp_PreviousIconButton.UseVisualStyleBackColor = True
        '
        'simp_FirstIconButton
        '
        Me.simp_FirstIconButton.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.simp_FirstIconButton.Location = New System.Drawing.Point(542, 1074)
        Me.simp_FirstIconButton.Name = "simp_FirstIconButton"
        Me.simp_FirstIconButton.Size = New System.Drawing.Size(40, 25)
        Me.simp_FirstIconButton.TabIndex = 10
        Me.simp_FirstIconButton.Text = "<<"
        Me.simp_FirstIconButton.UseVisualStyleBackColor = True
        '
        'LastIconButton
        '
        Me.LastIconButton.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LastIconButton.Location = New System.Drawing.Point(680, 1074)
        Me.LastIconButton.Name = "LastIconButton"
        Me.LastIconButton.Size = New System.Drawing.Size(40, 25)
        Me.LastIconButton.TabIndex = 5
        Me.LastIconButton.Text = ">>"
        Me.LastIconButton.UseVisualStyleBackColor = True
        Me.LastIconButton.Visible = False
        '
        'NextIconButton
        '
        Me.NextIconButton.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NextIconButton.Location = New System.Drawing.Point(634, 1074)
        Me.NextIconButton.Name = "NextIconButton"
        Me.NextIconButton.Size = New System.Drawing.Size(40, 25)
        Me.NextIconButton.TabIndex = 4
        Me.NextIconButton.Text = ">"
        Me.NextIconButton.UseVisualStyleBackColor = True
        Me.NextIconButton.Visible = False
        '
        'PreviousIconButton
        '
        Me.PreviousIconButton.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PreviousIconButton.Location = New System.Drawing.Point(588, 1074)
        Me.PreviousIconButton.Name = "PreviousIconButton"
        Me.PreviousIconButton.Size = New System.Drawing.Size(40, 25)
        Me.PreviousIconButton.TabIndex = 3
        Me.PreviousIconButton.Text = "<"
        Me.PreviousIconButton.UseVisualStyleBackColor = True
        Me.PreviousIconButton.Visible = False
        '
        'FirstIconButton
        '
        Me.FirstIconButton.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FirstIconButton.Location = New System.Drawing.Point(542, 1074)
        Me.FirstIconButton.Name = "FirstIconButton"
        Me.FirstIconButton.Size = New System.Drawing.Size(40, 25)
        Me.FirstIconButton.TabIndex = 2
        Me.FirstIconButton.Text = "<<"
        Me.FirstIconButton.UseVisualStyleBackColor = True
        Me.FirstIconButton.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(704, 1027)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "9"
        Me.Label1.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(816, 1100)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'FirstButton
        '
        Me.FirstButton.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FirstButton.Location = New System.Drawing.Point(417, 62)
        Me.FirstButton.Name = "FirstButton"
        Me.FirstButton.Size = New System.Drawing.Size(95, 30)
        Me.FirstButton.TabIndex = 1
        Me.FirstButton.Text = "First Page"
        Me.FirstButton.UseVisualStyleBackColor = True
        Me.FirstButton.Visible = False
        '
        'PreviousButton
        '
        Me.PreviousButton.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PreviousButton.Location = New System.Drawing.Point(519, 62)
        Me.PreviousButton.Name = "PreviousButton"
        Me.PreviousButton.Size = New System.Drawing.Size(110, 30)
        Me.PreviousButton.TabIndex = 2
        Me.PreviousButton.Text = "Previous Page"
        Me.PreviousButton.UseVisualStyleBackColor = True
        Me.PreviousButton.Visible = False
        '
        'NextButton
        '
        Me.NextButton.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NextButton.Location = New System.Drawing.Point(635, 62)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(95, 30)
        Me.NextButton.TabIndex = 3
        Me.NextButton.Text = "Next Page"
        Me.NextButton.UseVisualStyleBackColor = True
        Me.NextButton.Visible = False
        '
        'LastButton
        '
        Me.LastButton.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LastButton.Location = New System.Drawing.Point(736, 62)
        Me.LastButton.Name = "LastButton"
        Me.LastButton.Size = New System.Drawing.Size(95, 30)
        Me.LastButton.TabIndex = 4
        Me.LastButton.Text = "Last Page"
        Me.LastButton.UseVisualStyleBackColor = True
        Me.LastButton.Visible = False
        '
        'PrintButton
        '
        Me.PrintButton.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PrintButton.Location = New System.Drawing.Point(20, 62)
        Me.PrintButton.Name = "PrintButton"
        Me.PrintButton.Size = New System.Drawing.Size(95, 30)
        Me.PrintButton.TabIndex = 5
        Me.PrintButton.Text = "Print"
        Me.PrintButton.UseVisualStyleBackColor = True
        Me.PrintButton.Visible = False
        '
        'simp_PrintButton
        '
        Me.simp_PrintButton.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.simp_PrintButton.Location = New System.Drawing.Point(20, 62)
        Me.simp_PrintButton.Name = "simp_PrintButton"
        Me.simp_PrintButton.Size = New System.Drawing.Size(95, 30)
        Me.simp_PrintButton.TabIndex = 6
        Me.simp_PrintButton.Text = "Print"
        Me.simp_PrintButton.UseVisualStyleBackColor = True
        '
        'SimpleOutputButton
        '
        Me.SimpleOutputButton.Font = New System.Drawing.Font("Times New Roman", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SimpleOutputButton.Location = New System.Drawing.Point(155, 10)
        Me.SimpleOutputButton.Name = "SimpleOutputButton"
        Me.SimpleOutputButton.Size = New System.Drawing.Size(250, 35)
        Me.SimpleOutputButton.TabIndex = 8
        Me.SimpleOutputButton.Text = "Simple Output"
        Me.SimpleOutputButton.UseVisualStyleBackColor = True
        '
        'DetailedOutputButton
        '
        Me.DetailedOutputButton.Font = New System.Drawing.Font("Times New Roman", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DetailedOutputButton.Location = New System.Drawing.Point(457, 10)
        Me.DetailedOutputButton.Name = "DetailedOutputButton"
        Me.DetailedOutputButton.Size = New System.Drawing.Size(250, 35)
        Me.DetailedOutputButton.TabIndex = 7
        Me.DetailedOutputButton.Text = "Detailed Output"
        Me.DetailedOutputButton.UseVisualStyleBackColor = True
        '
        'simp_LastButton
        '
        Me.simp_LastButton.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.simp_LastButton.Location = New System.Drawing.Point(736, 62)
        Me.simp_LastButton.Name = "simp_LastButton"
        Me.simp_LastButton.Size = New System.Drawing.Size(95, 30)
        Me.simp_LastButton.TabIndex = 9
        Me.simp_LastButton.Text = "Last Page"
        Me.simp_LastButton.UseVisualStyleBackColor = True
        '
        'simp_NextButton
        '
        Me.simp_NextButton.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.simp_NextButton.Location = New System.Drawing.Point(635, 62)
        Me.simp_NextButton.Name = "simp_NextButton"
        Me.simp_NextButton.Size = New System.Drawing.Size(95, 30)
        Me.simp_NextButton.TabIndex = 8
        Me.simp_NextButton.Text = "Next Page"
        Me.simp_NextButton.UseVisualStyleBackColor = True
        '
        'simp_PreviousButton
        '
        Me.simp_PreviousButton.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.simp_PreviousButton.Location = New System.Drawing.Point(519, 62)
        Me.simp_PreviousButton.Name = "simp_PreviousButton"
        Me.simp_PreviousButton.Size = New System.Drawing.Size(110, 30)
        Me.simp_PreviousButton.TabIndex = 7
        Me.simp_PreviousButton.Text = "Previous Page"
        Me.simp_PreviousButton.UseVisualStyleBackColor = True
        '
        'simp_FirstButton
        '
        Me.simp_FirstButton.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.simp_FirstButton.Location = New System.Drawing.Point(417, 62)
        Me.simp_FirstButton.Name = "simp_FirstButton"
        Me.simp_FirstButton.Size = New System.Drawing.Size(95, 30)
        Me.simp_FirstButton.TabIndex = 6
        Me.simp_FirstButton.Text = "First Page"
        Me.simp_FirstButton.UseVisualStyleBackColor = True
        '
        'Output
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(874, 652)
        Me.Controls.Add(Me.SimpleOutputButton)
        Me.Controls.Add(Me.DetailedOutputButton)
        Me.Controls.Add(Me.PrintButton)
        Me.Controls.Add(Me.LastButton)
        Me.Controls.Add(Me.simp_LastButton)
        Me.Controls.Add(Me.NextButton)
        Me.Controls.Add(Me.simp_PrintButton)
        Me.Controls.Add(Me.simp_NextButton)
        Me.Controls.Add(Me.simp_PreviousButton)
        Me.Controls.Add(Me.simp_FirstButton)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.FirstButton)
        Me.Controls.Add(Me.PreviousButton)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(890, 1300)
        Me.Name = "Output"
        Me.Text = "Output"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' The 816 by 1100 picture is larger than the 850 by 543 panel, so AutoScroll supplies the
    ''' scroll bars. The page labels and icon buttons are panel children placed near the picture's
    ''' bottom, so they scroll with it.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Each detailed control and its simp_ twin share one location. Only Visible tells the two sets
    ''' apart, and the simple set is the one visible at start.
    ''' </summary>
    Friend WithEvents LastIconButton As System.Windows.Forms.Button
    Friend WithEvents NextIconButton As System.Windows.Forms.Button
    Friend WithEvents PreviousIconButton As System.Windows.Forms.Button
    Friend WithEvents FirstIconButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' The picture is 816 by 1100, and the form's MaximumSize of 890 by 1300 leaves a client area
    ''' of 874 by 652 at start, so the panel has to scroll vertically.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents FirstButton As System.Windows.Forms.Button
    Friend WithEvents PreviousButton As System.Windows.Forms.Button
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents LastButton As System.Windows.Forms.Button
    Friend WithEvents PrintButton As System.Windows.Forms.Button
    Friend WithEvents simp_PrintButton As System.Windows.Forms.Button
    Friend WithEvents SimpleOutputButton As System.Windows.Forms.Button
    Friend WithEvents DetailedOutputButton As System.Windows.Forms.Button
    Friend WithEvents simp_LastButton As System.Windows.Forms.Button
    Friend WithEvents simp_NextButton As System.Windows.Forms.Button
    Friend WithEvents simp_PreviousButton As System.Windows.Forms.Button
    Friend WithEvents simp_FirstButton As System.Windows.Forms.Button
    Friend WithEvents simp_LastIconButton As System.Windows.Forms.Button
    Friend WithEvents simp_NextIconButton As System.Windows.Forms.Button
    Friend WithEvents simp_PreviousIconButton As System.Windows.Forms.Button
    Friend WithEvents simp_FirstIconButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Label2 takes Label1's position, font and "9" text but stays visible while Label1 is hidden,
    ''' following the same twin pattern as the buttons.
    ''' </summary>
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
