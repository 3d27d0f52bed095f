Option Compare Text

''' <summary>
''' Helpers for file paths.
''' </summary>
Module FileUtility

    ''' <summary>
    ''' The file's name without its folder: "/home/a/Expr.grm" gives "Expr.grm". Both slash kinds
    ''' separate folders.
    ''' </summary>
    Public Function GetFileName(ByVal Path As String) As String
        Dim Index As Integer = Path.LastIndexOfAny(New Char() {"/"c, "\"c})
        Return Path.Substring(Index + 1)
    End Function

End Module
