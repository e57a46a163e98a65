Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Label100 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TextBox162 = New System.Windows.Forms.TextBox()
        Me.TextBox161 = New System.Windows.Forms.TextBox()
        Me.TextBox156 = New System.Windows.Forms.TextBox()
        Me.TextBox155 = New System.Windows.Forms.TextBox()
        Me.TextBox154 = New System.Windows.Forms.TextBox()
        Me.TextBox153 = New System.Windows.Forms.TextBox()
        Me.TextBox152 = New System.Windows.Forms.TextBox()
        Me.TextBox151 = New System.Windows.Forms.TextBox()
        Me.Text4 = New System.Windows.Forms.TextBox()
        Me.Text3 = New System.Windows.Forms.TextBox()
        Me.Text2 = New System.Windows.Forms.TextBox()
        Me.Text5 = New System.Windows.Forms.TextBox()
        Me.Combo1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox51 = New System.Windows.Forms.ComboBox()
        Me.Text9 = New System.Windows.Forms.TextBox()
        Me.Text8 = New System.Windows.Forms.TextBox()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.Text14 = New System.Windows.Forms.TextBox()
        Me.Text10 = New System.Windows.Forms.TextBox()
        Me.Text12 = New System.Windows.Forms.TextBox()
        Me.Text15 = New System.Windows.Forms.TextBox()
        Me.Text11 = New System.Windows.Forms.TextBox()
        Me.Text13 = New System.Windows.Forms.TextBox()
        Me.TextBox1026 = New System.Windows.Forms.TextBox()
        Me.TextBox1024 = New System.Windows.Forms.TextBox()
        Me.TextBox1022 = New System.Windows.Forms.TextBox()
        Me.TextBox1017 = New System.Windows.Forms.TextBox()
        Me.TextBox1015 = New System.Windows.Forms.TextBox()
        Me.TextBox1013 = New System.Windows.Forms.TextBox()
        Me.Text17 = New System.Windows.Forms.TextBox()
        Me.Combo2 = New System.Windows.Forms.ComboBox()
        Me.Text6 = New System.Windows.Forms.TextBox()
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Text16 = New System.Windows.Forms.TextBox()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.ToolTip3 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsDefaultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RunToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LicenseActivationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckForUpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabControl1 = New WindowsApplication1.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.GroupBox151 = New System.Windows.Forms.GroupBox()
        Me.CheckBox151 = New System.Windows.Forms.CheckBox()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Picture1 = New System.Windows.Forms.PictureBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Picture2 = New System.Windows.Forms.PictureBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Combo91 = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Combo92 = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.Label157 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label150 = New System.Windows.Forms.Label()
        Me.Label147 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.tb96 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tb95 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tb93 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tb92 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tb91 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.GroupBox151.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(490, 0)
        Me.Label100.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(0, 16)
        Me.Label100.TabIndex = 2
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(712, 5)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(132, 13)
        Me.Label21.TabIndex = 65
        Me.Label21.Text = "UNITS: INCH and PSI"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.BackColor = System.Drawing.Color.White
        Me.ToolTip1.ForeColor = System.Drawing.Color.Black
        Me.ToolTip1.InitialDelay = 20
        Me.ToolTip1.ReshowDelay = 20
        '
        'TextBox162
        '
        Me.TextBox162.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TextBox162.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox162.ForeColor = System.Drawing.Color.Black
        Me.TextBox162.Location = New System.Drawing.Point(210, 67)
        Me.TextBox162.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox162.Name = "TextBox162"
        Me.TextBox162.Size = New System.Drawing.Size(36, 20)
        Me.TextBox162.TabIndex = 24
        Me.TextBox162.Text = "0.0"
        Me.TextBox162.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox162, "Loading point y-eccentricity")
        '
        'TextBox161
        '
        Me.TextBox161.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TextBox161.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox161.ForeColor = System.Drawing.Color.Black
        Me.TextBox161.Location = New System.Drawing.Point(110, 67)
        Me.TextBox161.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox161.Name = "TextBox161"
        Me.TextBox161.Size = New System.Drawing.Size(36, 20)
        Me.TextBox161.TabIndex = 23
        Me.TextBox161.Text = "0.0"
        Me.TextBox161.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox161, "Loading point x-eccentricity")
        '
        'TextBox156
        '
        Me.TextBox156.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TextBox156.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox156.ForeColor = System.Drawing.Color.Black
        Me.TextBox156.Location = New System.Drawing.Point(404, 42)
        Me.TextBox156.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox156.Name = "TextBox156"
        Me.TextBox156.Size = New System.Drawing.Size(36, 20)
        Me.TextBox156.TabIndex = 16
        Me.TextBox156.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox156, "Base plate's bottom edge distance")
        '
        'TextBox155
        '
        Me.TextBox155.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TextBox155.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox155.ForeColor = System.Drawing.Color.Black
        Me.TextBox155.Location = New System.Drawing.Point(304, 42)
        Me.TextBox155.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox155.Name = "TextBox155"
        Me.TextBox155.Size = New System.Drawing.Size(36, 20)
        Me.TextBox155.TabIndex = 15
        Me.TextBox155.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox155, "Base plate's top edge distance")
        '
        'TextBox154
        '
        Me.TextBox154.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TextBox154.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox154.ForeColor = System.Drawing.Color.Black
        Me.TextBox154.Location = New System.Drawing.Point(204, 42)
        Me.TextBox154.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox154.Name = "TextBox154"
        Me.TextBox154.Size = New System.Drawing.Size(36, 20)
        Me.TextBox154.TabIndex = 14
        Me.TextBox154.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox154, "Base plate's right edge distance")
        '
        'TextBox153
        '
        Me.TextBox153.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TextBox153.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox153.ForeColor = System.Drawing.Color.Black
        Me.TextBox153.Location = New System.Drawing.Point(104, 42)
        Me.TextBox153.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox153.Name = "TextBox153"
        Me.TextBox153.Size = New System.Drawing.Size(36, 20)
        Me.TextBox153.TabIndex = 13
        Me.TextBox153.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox153, "Base plate's left edge distance")
        '
        'TextBox152
        '
        Me.TextBox152.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TextBox152.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox152.ForeColor = System.Drawing.Color.Black
        Me.TextBox152.Location = New System.Drawing.Point(304, 12)
        Me.TextBox152.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox152.Name = "TextBox152"
        Me.TextBox152.Size = New System.Drawing.Size(36, 20)
        Me.TextBox152.TabIndex = 12
        Me.TextBox152.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox152, "Base plate's dimension along y-axis")
        '
        'TextBox151
        '
        Me.TextBox151.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TextBox151.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox151.ForeColor = System.Drawing.Color.Black
        Me.TextBox151.Location = New System.Drawing.Point(204, 12)
        Me.TextBox151.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox151.Name = "TextBox151"
        Me.TextBox151.Size = New System.Drawing.Size(36, 20)
        Me.TextBox151.TabIndex = 11
        Me.TextBox151.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox151, "Base plate's dimension along x-axis")
        '
        'Text4
        '
        Me.Text4.BackColor = System.Drawing.Color.White
        Me.Text4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text4.Location = New System.Drawing.Point(126, 330)
        Me.Text4.Name = "Text4"
        Me.Text4.Size = New System.Drawing.Size(45, 20)
        Me.Text4.TabIndex = 21
        Me.Text4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.Text4, "Effective embedment depth of anchor")
        '
        'Text3
        '
        Me.Text3.BackColor = System.Drawing.Color.White
        Me.Text3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text3.Location = New System.Drawing.Point(238, 159)
        Me.Text3.Name = "Text3"
        Me.Text3.Size = New System.Drawing.Size(45, 20)
        Me.Text3.TabIndex = 19
        Me.Text3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.Text3, "Effective cross-sectional area of anchor")
        '
        'Text2
        '
        Me.Text2.BackColor = System.Drawing.Color.White
        Me.Text2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text2.Location = New System.Drawing.Point(238, 91)
        Me.Text2.Name = "Text2"
        Me.Text2.Size = New System.Drawing.Size(45, 20)
        Me.Text2.TabIndex = 18
        Me.Text2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.Text2, "Outside diameter of anchor or shaft diameter of " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "headed stud, headed bolt, or hooked bolt")
        '
        'Text5
        '
        Me.Text5.BackColor = System.Drawing.Color.White
        Me.Text5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text5.Location = New System.Drawing.Point(239, 311)
        Me.Text5.Name = "Text5"
        Me.Text5.Size = New System.Drawing.Size(45, 20)
        Me.Text5.TabIndex = 20
        Me.Text5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.Text5, "Thickness of member in which an anchor is located, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "measured parallel to anchor axis")
        '
        'Combo1
        '
        Me.Combo1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Combo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Combo1.FormattingEnabled = True
        Me.Combo1.Items.AddRange(New Object() {"Headed Bolt", "Bent Bar"})
        Me.Combo1.Location = New System.Drawing.Point(52, 30)
        Me.Combo1.Name = "Combo1"
        Me.Combo1.Size = New System.Drawing.Size(119, 21)
        Me.Combo1.TabIndex = 17
        Me.Combo1.Text = "Headed Bolt"
        Me.ToolTip1.SetToolTip(Me.Combo1, "Select from the list of Cast-in-place and Post-installed anchors")
        '
        'ComboBox51
        '
        Me.ComboBox51.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ComboBox51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox51.FormattingEnabled = True
        Me.ComboBox51.Items.AddRange(New Object() {"Grid", "Perimeter"})
        Me.ComboBox51.Location = New System.Drawing.Point(114, 30)
        Me.ComboBox51.Name = "ComboBox51"
        Me.ComboBox51.Size = New System.Drawing.Size(81, 21)
        Me.ComboBox51.TabIndex = 1
        Me.ComboBox51.Text = "Grid"
        Me.ToolTip1.SetToolTip(Me.ComboBox51, "Select type of anchors arrangement: grid or perimeter")
        '
        'Text9
        '
        Me.Text9.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Text9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text9.ForeColor = System.Drawing.Color.Black
        Me.Text9.Location = New System.Drawing.Point(466, 30)
        Me.Text9.Margin = New System.Windows.Forms.Padding(4)
        Me.Text9.Name = "Text9"
        Me.Text9.ReadOnly = True
        Me.Text9.Size = New System.Drawing.Size(36, 20)
        Me.Text9.TabIndex = 4
        Me.Text9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.Text9, "Number of columns in the group")
        '
        'Text8
        '
        Me.Text8.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Text8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text8.ForeColor = System.Drawing.Color.Black
        Me.Text8.Location = New System.Drawing.Point(370, 30)
        Me.Text8.Margin = New System.Windows.Forms.Padding(4)
        Me.Text8.Name = "Text8"
        Me.Text8.ReadOnly = True
        Me.Text8.Size = New System.Drawing.Size(36, 20)
        Me.Text8.TabIndex = 3
        Me.Text8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.Text8, "Number of rows in the group")
        '
        'Text1
        '
        Me.Text1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Text1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text1.ForeColor = System.Drawing.Color.Black
        Me.Text1.Location = New System.Drawing.Point(289, 30)
        Me.Text1.Margin = New System.Windows.Forms.Padding(4)
        Me.Text1.Name = "Text1"
        Me.Text1.Size = New System.Drawing.Size(36, 20)
        Me.Text1.TabIndex = 2
        Me.Text1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.Text1, "Total number of anchors in the group")
        '
        'Text14
        '
        Me.Text14.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Text14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text14.Location = New System.Drawing.Point(308, 396)
        Me.Text14.Name = "Text14"
        Me.Text14.Size = New System.Drawing.Size(32, 20)
        Me.Text14.TabIndex = 8
        Me.Text14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.Text14, "Top edge distance")
        '
        'Text10
        '
        Me.Text10.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Text10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text10.Location = New System.Drawing.Point(114, 396)
        Me.Text10.Name = "Text10"
        Me.Text10.Size = New System.Drawing.Size(31, 20)
        Me.Text10.TabIndex = 6
        Me.Text10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.Text10, "Anchor column spacing")
        '
        'Text12
        '
        Me.Text12.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Text12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text12.Location = New System.Drawing.Point(43, 396)
        Me.Text12.Name = "Text12"
        Me.Text12.Size = New System.Drawing.Size(32, 20)
        Me.Text12.TabIndex = 5
        Me.Text12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.Text12, "Left edge distance")
        '
        'Text15
        '
        Me.Text15.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Text15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text15.Location = New System.Drawing.Point(465, 396)
        Me.Text15.Name = "Text15"
        Me.Text15.Size = New System.Drawing.Size(32, 20)
        Me.Text15.TabIndex = 10
        Me.Text15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.Text15, "Bottom edge distance")
        '
        'Text11
        '
        Me.Text11.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Text11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text11.Location = New System.Drawing.Point(380, 396)
        Me.Text11.Name = "Text11"
        Me.Text11.Size = New System.Drawing.Size(32, 20)
        Me.Text11.TabIndex = 9
        Me.Text11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.Text11, "Anchor row spacing")
        '
        'Text13
        '
        Me.Text13.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Text13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text13.Location = New System.Drawing.Point(198, 396)
        Me.Text13.Name = "Text13"
        Me.Text13.Size = New System.Drawing.Size(32, 20)
        Me.Text13.TabIndex = 7
        Me.Text13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.Text13, "Right edge distance")
        '
        'TextBox1026
        '
        Me.TextBox1026.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1026.Location = New System.Drawing.Point(363, 187)
        Me.TextBox1026.Name = "TextBox1026"
        Me.TextBox1026.Size = New System.Drawing.Size(76, 20)
        Me.TextBox1026.TabIndex = 35
        Me.ToolTip1.SetToolTip(Me.TextBox1026, "Factored torsion (momenty about z-axis)")
        '
        'TextBox1024
        '
        Me.TextBox1024.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1024.Location = New System.Drawing.Point(464, 153)
        Me.TextBox1024.Name = "TextBox1024"
        Me.TextBox1024.Size = New System.Drawing.Size(76, 20)
        Me.TextBox1024.TabIndex = 34
        Me.ToolTip1.SetToolTip(Me.TextBox1024, "Factored shear force in y-direction")
        '
        'TextBox1022
        '
        Me.TextBox1022.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1022.Location = New System.Drawing.Point(473, 122)
        Me.TextBox1022.Name = "TextBox1022"
        Me.TextBox1022.Size = New System.Drawing.Size(76, 20)
        Me.TextBox1022.TabIndex = 33
        Me.ToolTip1.SetToolTip(Me.TextBox1022, "Factored shear force in x-direction")
        '
        'TextBox1017
        '
        Me.TextBox1017.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1017.Location = New System.Drawing.Point(693, 92)
        Me.TextBox1017.Name = "TextBox1017"
        Me.TextBox1017.Size = New System.Drawing.Size(76, 20)
        Me.TextBox1017.TabIndex = 32
        Me.ToolTip1.SetToolTip(Me.TextBox1017, "Factored momenty about y-axis")
        '
        'TextBox1015
        '
        Me.TextBox1015.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1015.Location = New System.Drawing.Point(685, 61)
        Me.TextBox1015.Name = "TextBox1015"
        Me.TextBox1015.Size = New System.Drawing.Size(76, 20)
        Me.TextBox1015.TabIndex = 31
        Me.ToolTip1.SetToolTip(Me.TextBox1015, "Factored momenty about x-axis")
        '
        'TextBox1013
        '
        Me.TextBox1013.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1013.Location = New System.Drawing.Point(295, 34)
        Me.TextBox1013.Name = "TextBox1013"
        Me.TextBox1013.Size = New System.Drawing.Size(76, 20)
        Me.TextBox1013.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.TextBox1013, "Factored axial force")
        '
        'Text17
        '
        Me.Text17.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Text17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text17.Location = New System.Drawing.Point(703, 30)
        Me.Text17.Margin = New System.Windows.Forms.Padding(4)
        Me.Text17.Name = "Text17"
        Me.Text17.Size = New System.Drawing.Size(58, 20)
        Me.Text17.TabIndex = 29
        Me.Text17.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.Text17, "Specified yield strength  of anchor steel")
        '
        'Combo2
        '
        Me.Combo2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Combo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Combo2.FormattingEnabled = True
        Me.Combo2.Items.AddRange(New Object() {"ASTM A307 Grade A", "ASTM A36", "ASTM F1554 Grade 36", "ASTM F1554 Grade 55", "OTHER"})
        Me.Combo2.Location = New System.Drawing.Point(420, 30)
        Me.Combo2.Name = "Combo2"
        Me.Combo2.Size = New System.Drawing.Size(169, 21)
        Me.Combo2.TabIndex = 28
        Me.Combo2.Text = "ASTM A307 Grade A"
        Me.ToolTip1.SetToolTip(Me.Combo2, "Select the anchor material or click ""OTHER""")
        '
        'Text6
        '
        Me.Text6.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Text6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text6.ForeColor = System.Drawing.Color.Black
        Me.Text6.Location = New System.Drawing.Point(145, 30)
        Me.Text6.Margin = New System.Windows.Forms.Padding(4)
        Me.Text6.Name = "Text6"
        Me.Text6.Size = New System.Drawing.Size(53, 20)
        Me.Text6.TabIndex = 27
        Me.Text6.Tag = ""
        Me.Text6.Text = "2500"
        Me.Text6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.Text6, "Specified compressive strength of concrete")
        '
        'ToolTip2
        '
        Me.ToolTip2.AutomaticDelay = 100
        Me.ToolTip2.AutoPopDelay = 10000
        Me.ToolTip2.BackColor = System.Drawing.Color.White
        Me.ToolTip2.ForeColor = System.Drawing.Color.Black
        Me.ToolTip2.InitialDelay = 20
        Me.ToolTip2.ReshowDelay = 20
        '
        'Text16
        '
        Me.Text16.BackColor = System.Drawing.Color.White
        Me.Text16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text16.Location = New System.Drawing.Point(98, 156)
        Me.Text16.Name = "Text16"
        Me.Text16.Size = New System.Drawing.Size(45, 20)
        Me.Text16.TabIndex = 22
        Me.Text16.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip2.SetToolTip(Me.Text16, "Net bearing area of the headed stud or headed bolt")
        Me.ToolTip3.SetToolTip(Me.Text16, "Distance from the inner surface of the shaft of a J- or L- bolt to the outer tip " &
        "of the J- or L-bolt")
        '
        'PrintDialog1
        '
        Me.PrintDialog1.AllowSomePages = True
        Me.PrintDialog1.Document = Me.PrintDocument1
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintDocument1
        '
        Me.PrintDocument1.DocumentName = "Quick Anchor"
        '
        'ToolTip3
        '
        Me.ToolTip3.AutomaticDelay = 100
        Me.ToolTip3.AutoPopDelay = 10000
        Me.ToolTip3.BackColor = System.Drawing.Color.White
        Me.ToolTip3.ForeColor = System.Drawing.Color.Black
        Me.ToolTip3.InitialDelay = 20
        Me.ToolTip3.ReshowDelay = 20
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.MenuStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.GripMargin = New System.Windows.Forms.Padding(2)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.SaveAsDefaultToolStripMenuItem, Me.RunToolStripMenuItem, Me.AboutToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(9, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(848, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpenToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(51, 20)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveAsToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(70, 20)
        Me.SaveAsToolStripMenuItem.Text = "Save As"
        '
        'SaveAsDefaultToolStripMenuItem
        '
        Me.SaveAsDefaultToolStripMenuItem.Name = "SaveAsDefaultToolStripMenuItem"
        Me.SaveAsDefaultToolStripMenuItem.Size = New System.Drawing.Size(115, 20)
        Me.SaveAsDefaultToolStripMenuItem.Text = "Save As Default"
        '
        'RunToolStripMenuItem
        '
        Me.RunToolStripMenuItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RunToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.RunToolStripMenuItem.Name = "RunToolStripMenuItem"
        Me.RunToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.RunToolStripMenuItem.Text = "Run"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LicenseActivationToolStripMenuItem, Me.CheckForUpdateToolStripMenuItem, Me.ManualToolStripMenuItem, Me.AboutToolStripMenuItem1})
        Me.AboutToolStripMenuItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AboutToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.AboutToolStripMenuItem.Text = "Help"
        '
        'LicenseActivationToolStripMenuItem
        '
        Me.LicenseActivationToolStripMenuItem.Name = "LicenseActivationToolStripMenuItem"
        Me.LicenseActivationToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.LicenseActivationToolStripMenuItem.Text = "License Activation"
        '
        'CheckForUpdateToolStripMenuItem
        '
        Me.CheckForUpdateToolStripMenuItem.Name = "CheckForUpdateToolStripMenuItem"
        Me.CheckForUpdateToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.CheckForUpdateToolStripMenuItem.Text = "Check for Update"
        '
        'ManualToolStripMenuItem
        '
        Me.ManualToolStripMenuItem.Name = "ManualToolStripMenuItem"
        Me.ManualToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.ManualToolStripMenuItem.Text = "Manual"
        '
        'AboutToolStripMenuItem1
        '
        Me.AboutToolStripMenuItem1.Name = "AboutToolStripMenuItem1"
        Me.AboutToolStripMenuItem1.Size = New System.Drawing.Size(182, 22)
        Me.AboutToolStripMenuItem1.Text = "About"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Calisto MT", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Maroon
        Me.Label4.Location = New System.Drawing.Point(15, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(513, 20)
        Me.Label4.TabIndex = 66
        Me.Label4.Text = "This Copy of Anchor Pro is Licensed To: Sample Design Group"
        '
        'TabControl1
        '
        Me.TabControl1.AllowDrop = True
        Me.TabControl1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(0, 57)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(16, 6)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(848, 588)
        Me.TabControl1.TabIndex = 64
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Goldenrod
        Me.TabPage1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.TabPage1.Controls.Add(Me.Panel16)
        Me.TabPage1.Controls.Add(Me.Panel15)
        Me.TabPage1.Controls.Add(Me.Panel6)
        Me.TabPage1.Controls.Add(Me.Panel5)
        Me.TabPage1.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage1.ForeColor = System.Drawing.Color.Black
        Me.TabPage1.Location = New System.Drawing.Point(4, 35)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(840, 549)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Anchor Arrangement"
        '
        'Panel16
        '
        Me.Panel16.BackColor = System.Drawing.Color.Bisque
        Me.Panel16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel16.Controls.Add(Me.TextBox162)
        Me.Panel16.Controls.Add(Me.TextBox161)
        Me.Panel16.Controls.Add(Me.Label121)
        Me.Panel16.Controls.Add(Me.Label118)
        Me.Panel16.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel16.Location = New System.Drawing.Point(520, 448)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(313, 99)
        Me.Panel16.TabIndex = 8
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.BackColor = System.Drawing.Color.Transparent
        Me.Label121.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label121.ForeColor = System.Drawing.Color.Black
        Me.Label121.Location = New System.Drawing.Point(4, 30)
        Me.Label121.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(301, 26)
        Me.Label121.TabIndex = 129
        Me.Label121.Text = "Loading point (profile) eccentricities from the center" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of the anchors:"
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label118.ForeColor = System.Drawing.Color.Blue
        Me.Label118.Location = New System.Drawing.Point(6, 8)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(123, 15)
        Me.Label118.TabIndex = 126
        Me.Label118.Text = "ECCENTRECITIES"
        '
        'Panel15
        '
        Me.Panel15.BackColor = System.Drawing.Color.Bisque
        Me.Panel15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel15.Controls.Add(Me.GroupBox151)
        Me.Panel15.Controls.Add(Me.CheckBox151)
        Me.Panel15.Controls.Add(Me.Label116)
        Me.Panel15.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel15.Location = New System.Drawing.Point(6, 448)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(507, 99)
        Me.Panel15.TabIndex = 7
        '
        'GroupBox151
        '
        Me.GroupBox151.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox151.Controls.Add(Me.TextBox156)
        Me.GroupBox151.Controls.Add(Me.TextBox155)
        Me.GroupBox151.Controls.Add(Me.TextBox154)
        Me.GroupBox151.Controls.Add(Me.TextBox153)
        Me.GroupBox151.Controls.Add(Me.TextBox152)
        Me.GroupBox151.Controls.Add(Me.TextBox151)
        Me.GroupBox151.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox151.ForeColor = System.Drawing.SystemColors.InfoText
        Me.GroupBox151.Location = New System.Drawing.Point(3, 25)
        Me.GroupBox151.Name = "GroupBox151"
        Me.GroupBox151.Size = New System.Drawing.Size(499, 69)
        Me.GroupBox151.TabIndex = 169
        Me.GroupBox151.TabStop = False
        Me.GroupBox151.Text = "Base plate's dimensions:"
        '
        'CheckBox151
        '
        Me.CheckBox151.AutoSize = True
        Me.CheckBox151.Checked = True
        Me.CheckBox151.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox151.Location = New System.Drawing.Point(5, 8)
        Me.CheckBox151.Name = "CheckBox151"
        Me.CheckBox151.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox151.TabIndex = 168
        Me.CheckBox151.UseVisualStyleBackColor = True
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label116.ForeColor = System.Drawing.Color.Blue
        Me.Label116.Location = New System.Drawing.Point(20, 7)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(88, 15)
        Me.Label116.TabIndex = 126
        Me.Label116.Text = "BASE PLATE"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Bisque
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.Text16)
        Me.Panel6.Controls.Add(Me.Text4)
        Me.Panel6.Controls.Add(Me.Text3)
        Me.Panel6.Controls.Add(Me.Text2)
        Me.Panel6.Controls.Add(Me.Text5)
        Me.Panel6.Controls.Add(Me.Button1)
        Me.Panel6.Controls.Add(Me.Picture1)
        Me.Panel6.Controls.Add(Me.LinkLabel1)
        Me.Panel6.Controls.Add(Me.Label15)
        Me.Panel6.Controls.Add(Me.Label33)
        Me.Panel6.Controls.Add(Me.Combo1)
        Me.Panel6.Controls.Add(Me.Picture2)
        Me.Panel6.Location = New System.Drawing.Point(520, 6)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(313, 435)
        Me.Panel6.TabIndex = 6
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(210, 210)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(65, 30)
        Me.Button1.TabIndex = 122
        Me.Button1.Text = "HELP"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Picture1
        '
        Me.Picture1.Image = CType(resources.GetObject("Picture1.Image"), System.Drawing.Image)
        Me.Picture1.Location = New System.Drawing.Point(10, 65)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(292, 350)
        Me.Picture1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture1.TabIndex = 121
        Me.Picture1.TabStop = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.LinkColor = System.Drawing.Color.RoyalBlue
        Me.LinkLabel1.Location = New System.Drawing.Point(218, 6)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(84, 17)
        Me.LinkLabel1.TabIndex = 120
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "LinkLabel1"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LinkLabel1.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(6, 33)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(35, 13)
        Me.Label15.TabIndex = 79
        Me.Label15.Text = "Type"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Blue
        Me.Label33.Location = New System.Drawing.Point(5, 7)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(73, 15)
        Me.Label33.TabIndex = 114
        Me.Label33.Text = "ANCHORS"
        '
        'Picture2
        '
        Me.Picture2.Image = CType(resources.GetObject("Picture2.Image"), System.Drawing.Image)
        Me.Picture2.InitialImage = Nothing
        Me.Picture2.Location = New System.Drawing.Point(10, 65)
        Me.Picture2.Name = "Picture2"
        Me.Picture2.Size = New System.Drawing.Size(293, 350)
        Me.Picture2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture2.TabIndex = 116
        Me.Picture2.TabStop = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Bisque
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.Label117)
        Me.Panel5.Controls.Add(Me.ComboBox51)
        Me.Panel5.Controls.Add(Me.Text9)
        Me.Panel5.Controls.Add(Me.Text8)
        Me.Panel5.Controls.Add(Me.Text1)
        Me.Panel5.Controls.Add(Me.Label27)
        Me.Panel5.Controls.Add(Me.Label22)
        Me.Panel5.Controls.Add(Me.Label26)
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.PictureBox1)
        Me.Panel5.Controls.Add(Me.Text14)
        Me.Panel5.Controls.Add(Me.Text10)
        Me.Panel5.Controls.Add(Me.Text12)
        Me.Panel5.Controls.Add(Me.Text15)
        Me.Panel5.Controls.Add(Me.Text11)
        Me.Panel5.Controls.Add(Me.Text13)
        Me.Panel5.Location = New System.Drawing.Point(6, 6)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(507, 435)
        Me.Panel5.TabIndex = 5
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.BackColor = System.Drawing.Color.Transparent
        Me.Label117.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label117.ForeColor = System.Drawing.Color.Black
        Me.Label117.Location = New System.Drawing.Point(3, 33)
        Me.Label117.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(110, 13)
        Me.Label117.TabIndex = 156
        Me.Label117.Text = "Arrangement Type"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(409, 33)
        Me.Label27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(58, 13)
        Me.Label27.TabIndex = 80
        Me.Label27.Text = "Columns "
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Blue
        Me.Label22.Location = New System.Drawing.Point(5, 7)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(111, 15)
        Me.Label22.TabIndex = 81
        Me.Label22.Text = "ARRANGEMENT"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(331, 33)
        Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(38, 13)
        Me.Label26.TabIndex = 78
        Me.Label26.Text = "Rows"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(198, 33)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(91, 13)
        Me.Label8.TabIndex = 74
        Me.Label8.Text = "No. of anchors"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Location = New System.Drawing.Point(-1, 66)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(507, 319)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 142
        Me.PictureBox1.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Goldenrod
        Me.TabPage2.Controls.Add(Me.Panel1)
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage2.Controls.Add(Me.Panel9)
        Me.TabPage2.Controls.Add(Me.Panel3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 35)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(840, 549)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Load and Other Information"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Bisque
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Combo91)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Controls.Add(Me.Combo92)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(6, 7)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(828, 43)
        Me.Panel1.TabIndex = 15
        '
        'Combo91
        '
        Me.Combo91.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Combo91.FormattingEnabled = True
        Me.Combo91.Items.AddRange(New Object() {"Strength", "ASD"})
        Me.Combo91.Location = New System.Drawing.Point(663, 11)
        Me.Combo91.Name = "Combo91"
        Me.Combo91.Size = New System.Drawing.Size(99, 21)
        Me.Combo91.TabIndex = 26
        Me.Combo91.Text = "ASD"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(571, 12)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(86, 15)
        Me.Label29.TabIndex = 124
        Me.Label29.Text = "Design Type"
        '
        'Combo92
        '
        Me.Combo92.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Combo92.FormattingEnabled = True
        Me.Combo92.Items.AddRange(New Object() {"MSJC 2005", "MSJC 2008", "MSJC 2011", "MSJC 2013", "MSJC 2016", "MSJC 2022"})
        Me.Combo92.Location = New System.Drawing.Point(354, 11)
        Me.Combo92.Name = "Combo92"
        Me.Combo92.Size = New System.Drawing.Size(101, 21)
        Me.Combo92.TabIndex = 25
        Me.Combo92.Text = "MSJC 2016"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(276, 14)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(75, 15)
        Me.Label12.TabIndex = 123
        Me.Label12.Text = "Code used"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(10, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(165, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "CODE PREFERENCES"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Bisque
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.TextBox1026)
        Me.Panel2.Controls.Add(Me.Label160)
        Me.Panel2.Controls.Add(Me.TextBox1024)
        Me.Panel2.Controls.Add(Me.Label157)
        Me.Panel2.Controls.Add(Me.TextBox1022)
        Me.Panel2.Controls.Add(Me.Label68)
        Me.Panel2.Controls.Add(Me.TextBox1017)
        Me.Panel2.Controls.Add(Me.Label150)
        Me.Panel2.Controls.Add(Me.TextBox1015)
        Me.Panel2.Controls.Add(Me.Label147)
        Me.Panel2.Controls.Add(Me.TextBox1013)
        Me.Panel2.Controls.Add(Me.Label69)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.ForeColor = System.Drawing.Color.White
        Me.Panel2.Location = New System.Drawing.Point(6, 128)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(828, 222)
        Me.Panel2.TabIndex = 13
        '
        'Label160
        '
        Me.Label160.AutoSize = True
        Me.Label160.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label160.ForeColor = System.Drawing.Color.Black
        Me.Label160.Location = New System.Drawing.Point(9, 188)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(317, 15)
        Me.Label160.TabIndex = 197
        Me.Label160.Text = "Torsion (kips-in.)  - Counterclockwise is positive:"
        '
        'Label157
        '
        Me.Label157.AutoSize = True
        Me.Label157.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label157.ForeColor = System.Drawing.Color.Black
        Me.Label157.Location = New System.Drawing.Point(9, 156)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(413, 15)
        Me.Label157.TabIndex = 195
        Me.Label157.Text = "Shear in Y-direction (kips)  - shear towards top edge is positive:"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.ForeColor = System.Drawing.Color.Black
        Me.Label68.Location = New System.Drawing.Point(9, 123)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(423, 15)
        Me.Label68.TabIndex = 193
        Me.Label68.Text = "Shear in X-direction (kips)  - shear towards right edge is positive:"
        '
        'Label150
        '
        Me.Label150.AutoSize = True
        Me.Label150.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label150.ForeColor = System.Drawing.Color.Black
        Me.Label150.Location = New System.Drawing.Point(9, 93)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(646, 15)
        Me.Label150.TabIndex = 177
        Me.Label150.Text = "Moment about Y-axis (kips-in.) - Positive moment causes compression at the right " &
    "edge of the plate:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label147
        '
        Me.Label147.AutoSize = True
        Me.Label147.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label147.ForeColor = System.Drawing.Color.Black
        Me.Label147.Location = New System.Drawing.Point(9, 62)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(638, 15)
        Me.Label147.TabIndex = 175
        Me.Label147.Text = "Moment about X-axis (kips-in.) - Positive moment causes compression at the top ed" &
    "ge of the plate:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.ForeColor = System.Drawing.Color.Black
        Me.Label69.Location = New System.Drawing.Point(9, 35)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(254, 15)
        Me.Label69.TabIndex = 173
        Me.Label69.Text = "Axial Force (kips) - Tension is positive:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(9, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(212, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "FROM LOAD COMBINATIONS"
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.Bisque
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Controls.Add(Me.tb96)
        Me.Panel9.Controls.Add(Me.Label3)
        Me.Panel9.Controls.Add(Me.tb95)
        Me.Panel9.Controls.Add(Me.Label5)
        Me.Panel9.Controls.Add(Me.tb93)
        Me.Panel9.Controls.Add(Me.Label7)
        Me.Panel9.Controls.Add(Me.tb92)
        Me.Panel9.Controls.Add(Me.Label9)
        Me.Panel9.Controls.Add(Me.tb91)
        Me.Panel9.Controls.Add(Me.Label10)
        Me.Panel9.Controls.Add(Me.Label32)
        Me.Panel9.ForeColor = System.Drawing.Color.White
        Me.Panel9.Location = New System.Drawing.Point(6, 358)
        Me.Panel9.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(828, 192)
        Me.Panel9.TabIndex = 14
        '
        'tb96
        '
        Me.tb96.BackColor = System.Drawing.Color.White
        Me.tb96.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb96.Location = New System.Drawing.Point(87, 100)
        Me.tb96.MaxLength = 200
        Me.tb96.Name = "tb96"
        Me.tb96.Size = New System.Drawing.Size(735, 21)
        Me.tb96.TabIndex = 38
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(9, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 15)
        Me.Label3.TabIndex = 130
        Me.Label3.Text = "Company"
        '
        'tb95
        '
        Me.tb95.BackColor = System.Drawing.Color.White
        Me.tb95.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb95.Location = New System.Drawing.Point(87, 39)
        Me.tb95.MaxLength = 200
        Me.tb95.Name = "tb95"
        Me.tb95.Size = New System.Drawing.Size(735, 21)
        Me.tb95.TabIndex = 36
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(9, 42)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(71, 15)
        Me.Label5.TabIndex = 129
        Me.Label5.Text = "Project Title"
        '
        'tb93
        '
        Me.tb93.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb93.Location = New System.Drawing.Point(87, 160)
        Me.tb93.MaxLength = 60
        Me.tb93.Name = "tb93"
        Me.tb93.Size = New System.Drawing.Size(735, 21)
        Me.tb93.TabIndex = 40
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(9, 164)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 15)
        Me.Label7.TabIndex = 126
        Me.Label7.Text = "Email"
        '
        'tb92
        '
        Me.tb92.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb92.Location = New System.Drawing.Point(87, 130)
        Me.tb92.MaxLength = 20
        Me.tb92.Name = "tb92"
        Me.tb92.Size = New System.Drawing.Size(735, 21)
        Me.tb92.TabIndex = 39
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(9, 134)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(43, 15)
        Me.Label9.TabIndex = 123
        Me.Label9.Text = "Phone"
        '
        'tb91
        '
        Me.tb91.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb91.Location = New System.Drawing.Point(87, 70)
        Me.tb91.MaxLength = 100
        Me.tb91.Name = "tb91"
        Me.tb91.Size = New System.Drawing.Size(735, 21)
        Me.tb91.TabIndex = 37
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(9, 74)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(73, 15)
        Me.Label10.TabIndex = 121
        Me.Label10.Text = "Prepared by"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Blue
        Me.Label32.Location = New System.Drawing.Point(9, 11)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(185, 16)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "PROJECT INFORMATION"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Bisque
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Label16)
        Me.Panel3.Controls.Add(Me.Text17)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.Label34)
        Me.Panel3.Controls.Add(Me.Combo2)
        Me.Panel3.Controls.Add(Me.Text6)
        Me.Panel3.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel3.Location = New System.Drawing.Point(6, 56)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(828, 64)
        Me.Panel3.TabIndex = 4
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(40, 33)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(58, 13)
        Me.Label16.TabIndex = 134
        Me.Label16.Text = "Masonry:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(379, 33)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 131
        Me.Label1.Text = "Steel:"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Blue
        Me.Label34.Location = New System.Drawing.Point(6, 8)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(74, 15)
        Me.Label34.TabIndex = 126
        Me.Label34.Text = "MATERIAL"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(848, 646)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Label100)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximumSize = New System.Drawing.Size(864, 685)
        Me.MinimumSize = New System.Drawing.Size(864, 685)
        Me.Name = "Form1"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Anchor Pro v2"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel16.ResumeLayout(False)
        Me.Panel16.PerformLayout()
        Me.Panel15.ResumeLayout(False)
        Me.Panel15.PerformLayout()
        Me.GroupBox151.ResumeLayout(False)
        Me.GroupBox151.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
