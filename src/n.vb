' The program hides some of its own strings behind an encoded lookup, ft(id). That lookup is not
' part of these files and is not rebuilt: this placeholder returns String.Empty for every id, so
' what rests on those strings (the active-notes list's data and layout, the recurrences window)
' does not work.
Module n

    Function ft(ByVal id As Integer) As String
        Return String.Empty
    End Function

End Module
