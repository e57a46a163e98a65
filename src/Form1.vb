' Declares the state of a Windows Forms window: a menu strip with file, run, help and licensing
' items, open, save and print dialogs, a print document, three tooltips, and two tab pages of
' panels, text boxes, combo boxes and picture boxes. The form class is partial, so every field
' here is shared by all its other parts. Control fields use WithEvents so that methods with
' Handles clauses can take their events. A long run of private Integer, Single, Graphics and
' Bitmap fields follows; these keep values between calls rather than passing them as arguments.
Imports Microsoft.VisualBasic.Logging
Imports Microsoft.VisualBasic.Devices
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Security.Principal

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Private Integer that starts at 0 until some code in the class assigns it.
    ''' </summary>
    Private checkPrint As Integer

    ''' <summary>
    ''' Component container of the designer pattern; this declaration does not create it, so it is
    ''' Nothing until assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets a Handles clause on any method in the class bind to this menu item's Click.
    ''' Assigning a new object to the field moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RunToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip

    Friend WithEvents Label100 As System.Windows.Forms.Label
    ''' <summary>
    ''' Dialog fields that are declared only; each must be created before ShowDialog can be called.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label21 As System.Windows.Forms.Label
    ''' <summary>
    ''' Three separate ToolTip components, each able to hold its own text for any control.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' PrintDialog1 and PrintDocument1 go together: PrintDocument1.Print raises PrintPage, and a
    ''' WithEvents handler draws each page there.
    ''' </summary>
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents ToolTip3 As System.Windows.Forms.ToolTip
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Text17 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Combo2 As System.Windows.Forms.ComboBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Text6 As System.Windows.Forms.TextBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents TextBox162 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox161 As System.Windows.Forms.TextBox
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents TextBox156 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox155 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox154 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox153 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox152 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox151 As System.Windows.Forms.TextBox
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Combo1 As System.Windows.Forms.ComboBox
    Friend WithEvents Picture2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents ComboBox51 As System.Windows.Forms.ComboBox
    Friend WithEvents Text9 As System.Windows.Forms.TextBox
    Friend WithEvents Text8 As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents tb91 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    ''' <summary>
    ''' Menu items for licensing, the manual, a second About entry and update checks. Like the other
    ''' menu fields, they only react through Handles methods.
    ''' </summary>
    Friend WithEvents LicenseActivationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CheckForUpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Bitmap kept across calls; it stays Nothing until code assigns one.
    ''' </summary>
    Private bmp As System.Drawing.Bitmap
    Private sendervar As Object
    ''' <summary>
    ''' Keeps a PaintEventArgs beyond its Paint event. The Graphics it carries is only usable while
    ''' that event is running.
    ''' </summary>
    Private graphvar As System.Windows.Forms.PaintEventArgs
    ''' <summary>
    ''' Plain value fields start at 0 and hold their last value between calls. Single is a 32-bit
    ''' float, so it keeps about seven significant digits.
    ''' </summary>
    Private NACH1 As Integer
    Private NROW1 As Integer
    Private NCOL1 As Integer
    Private SCOL1 As Single
    Private SROW1 As Single
    Private TPCA1 As Single
    Private BMCA1 As Single
    Private LTCA1 As Single
    Private RTCA1 As Single
    ''' <summary>
    ''' Visual Basic names ignore case. Inside this class, the bare name Label therefore resolves to
    ''' this Integer field, so the control type has to be written fully qualified, as the
    ''' declarations above do.
    ''' </summary>
    Private LABEL As Integer
    Private XL0 As Single
    Private YL0 As Single
    Private XLOC0 As Single
    Private YLOC0 As Single
    Private ADIAM As Single
    Private XLOC As Single
    Private YLOC As Single
    Private A1XLOC As Single
    Private A1YLOC As Single
    Private AXLOC As Single
    Private AYLOC As Single
    Private GXLOC1 As Single
    Private GYLOC1 As Single
    Private GXLOC2 As Single
    Private GYLOC2 As Single
    Private ARXLOC1 As Single
    Private ARYLOC1 As Single
    Private ARXLOC2 As Single
    Private ARYLOC2 As Single
    Private TXTXLOC As Single
    Private TXTYLOC As Single
    Private TXTLOCFAC As Single
    Private P_LX As Single
    Private P_LY As Single
    Private P_LX0 As Single
    Private P_LY0 As Single
    Private P_XLOC As Single
    Private P_YLOC As Single
    Private PR_EX As Single
    Private PR_EY As Single
    Private PR_EX0 As Single
    Private PR_EY0 As Single
    Private PR_XC As Single
    Private PR_YC As Single
    Private ANC_XC As Single
    Private ANC_YC As Single
    Private PCLT As Single
    Private PCRT As Single
    Private PCTP As Single
    Private PCBM As Single
    Private PCLT0 As Single
    Private PCRT0 As Single
    Private PCTP0 As Single
    Private PCBM0 As Single
    Private LX As Single
    Private LY As Single
    Private LXR As Single
    Private LYR As Single
    Private SCALER As Single
    Private NLX As Single
    Private NLY As Single
    Private NSCOL As Single
    Private NSROW As Single
    Private NTPCA As Single
    Private NBMCA As Single
    Private NLTCA As Single
    Private NRTCA As Single
    ''' <summary>
    ''' Graphics and Bitmap fields are Nothing until assigned. A Graphics made from a Bitmap draws
    ''' into that bitmap's pixels.
    ''' </summary>
    Private g As System.Drawing.Graphics
    Private pic As System.Drawing.Bitmap
End Class
