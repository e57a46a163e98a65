' Stand-in for the maker's licence key check. The key scheme is the maker's and is not part of
' this program, so every key is refused: perm_licns stays False and the program runs as the free
' edition.
Module License

    ''' <summary>
    ''' Refuses whatever key License.txt beside the program holds.
    ''' </summary>
    Public Sub TestDecoding()
        perm_licns = False
    End Sub

End Module
