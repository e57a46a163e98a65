' Stand-in for the maker's licence key check. The key scheme is the maker's and is not part of
' this program, so every key is refused: perm_licns stays False and the program runs as the free
' edition.
Module License

    ''' <summary>
    ''' Reads License.txt beside the program and refuses whatever key it holds.
    ''' </summary>
    Public Sub TestDecoding()
        Dim key As String = ""
        Dim keyFile As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(Application.ExecutablePath), "License.txt")
        If System.IO.File.Exists(keyFile) Then key = System.IO.File.ReadAllText(keyFile).Trim()
        perm_licns = False
    End Sub

End Module
