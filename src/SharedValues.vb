''' <summary>
''' Values shared by the input form, the calculation modules and the output window.
''' </summary>
Module SharedValues

    ' Licence state and the window title that the free-edition checks compare against.
    Public Title As String
    Public final_string As String
    Public perm_licns As Boolean
    Public temp_licns As Boolean
    Public licns_pending As Boolean

    ' Input file and form state.
    Public filepath As String = ""
    Public dirpath As String = ""
    Public filename As String = ""
    Public indexchange As Integer
    Public IChange As Integer
    Public IndexRevision As Integer
    Public indexsteel As Integer
    Public indexb As Integer
    Public OTHER_Fy As Double
    Public dpiRATIO As Single
    Public intX As Integer
    Public intY As Integer

    ' Project information.
    Public prep9 As String = ""
    Public phn9 As String = ""
    Public email9 As String = ""
    Public pro9 As String = ""
    Public comp9 As String = ""

    ' Anchor arrangement, plate, material and loads.
    Public arrtype As String
    Public N As Integer
    Public NROW As Integer
    Public NCOL As Integer
    Public SX As Double
    Public SY As Double
    Public LbeL As Double
    Public LbeR As Double
    Public LbeT As Double
    Public LbeB As Double
    Public CB As String
    Public D As Double
    Public Ab As Double
    Public Lb As Double
    Public Lbmin As Double
    Public Eb As Double
    Public tm As Double
    Public ifplate As String
    Public PLX As Double
    Public PLY As Double
    Public PLCLEFT As Double
    Public PLCRIGHT As Double
    Public PLCTOP As Double
    Public PLCBOTTOM As Double
    Public PRECCX As Double
    Public PRECCY As Double
    Public code As String
    Public Design As String
    Public ST As String
    Public Fm As Double
    Public Fy As Double
    Public Puz As Double
    Public Mux As Double
    Public Muy As Double
    Public Pux As Double
    Public Puy As Double
    Public Muz As Double
    Public iftension As Boolean
    Public ifshearx As Boolean
    Public ifsheary As Boolean
    Public PHIm As Double
    Public PHIp As Double
    Public PHIst As Double
    Public PHIsv As Double

    ' Results of the calculation modules.
    Public CompAbort As Boolean
    Public ShSecNum As Integer
    Public Apt As Double
    Public ApvX As Double
    Public ApvY As Double
    Public Bab As Double
    Public Bap As Double
    Public Bas As Double
    Public BvbX As Double
    Public BvbY As Double
    Public BvcX As Double
    Public BvcY As Double
    Public BvsX As Double
    Public BvsY As Double
    Public BvpryX As Double
    Public BvpryY As Double
    Public gov_Ten_force As Double
    Public gov_Ten_mode As String
    Public gov_ShX_force As Double
    Public gov_ShX_mode As String
    Public gov_ShX_dir As String
    Public gov_ShY_force As Double
    Public gov_ShY_mode As String
    Public gov_ShY_dir As String

    ' Report pages: margins, cursors, page numbers and the stored lines that printing replays.
    Public dispLeftMarg As Integer
    Public dispRightMarg As Integer
    Public dispTopMarg As Integer
    Public dispBotMarg As Integer
    ''' <summary>
    ''' The bottom limit of a page is dispTopMarg + dispallowedH - 15. Once the cursor's Y passes
    ''' it, the next run opens a new page. For example, a top margin of 40 and a height of 1000
    ''' break past Y 1025.
    ''' </summary>
    Public dispallowedH As Integer
    ''' <summary>
    ''' The right edge is dispLeftMarg + dispallowedL. A run stays on the current line only if X
    ''' plus its measured width is strictly below this edge.
    ''' </summary>
    Public dispallowedL As Integer
    ''' <summary>
    ''' This is the main report's cursor. Each run clamps it to at least 5 px inside the left and
    ''' top margins before drawing.
    ''' </summary>
    Public dispXLOC As Single
    Public dispYLOC As Single
    ''' <summary>
    ''' This is a separate cursor for the simplified report. simp_NewPage sets Y one dY above the
    ''' first line, and the next run lifts it back.
    ''' </summary>
    Public simp_dispXLOC As Single
    Public simp_dispYLOC As Single
    ''' <summary>
    ''' Pages count from 1 but the graphics array counts from 0, so page n draws on g(n - 1).
    ''' </summary>
    Public disppagenumber As Integer
    Public simp_disppagenumber As Integer
    ''' <summary>
    ''' This indexes linetag1 and linetag2, which hold the first and last stored-line index of each
    ''' print page.
    ''' </summary>
    Public prntpagenumber As Integer
    Public simp_prntpagenumber As Integer
    ''' <summary>
    ''' This is the next free row of forprint. Runs advance it before their page check, so the run
    ''' being drawn is at forprintcounter - 1.
    ''' </summary>
    Public forprintcounter As Integer
    Public simp_forprintcounter As Integer
    ''' <summary>
    ''' Column 0 holds the run's tag, column 1 its text, and column 2 any superscript or subscript
    ''' text.
    ''' </summary>
    Public forprint(50000, 2) As String
    Public simp_forprint(50000, 2) As String

End Module
