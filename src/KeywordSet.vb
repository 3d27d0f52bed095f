Option Compare Text

Partial Public Class KeywordSet

    ''' <summary>
    ''' Splits a line into consecutive pieces. At each position every keyword is tried and the
    ''' longest match wins (the first keyword on a tie); text that no keyword matches is gathered
    ''' into pieces whose Type is Nothing. The pieces joined give the line back unchanged.
    ''' </summary>
    Friend Function Parse(ByVal Text As String) As Match()
        Dim Result As New List(Of Match)
        Dim Start As Integer = 0
        Dim Plain As Integer = 0
        Dim Best As Keyword, BestLength As Integer, Length As Integer

        If Text Is Nothing Then Text = ""
        Do While Start < Text.Length
            Best = Nothing
            BestLength = 0
            For k As Integer = 0 To Count - 1
                Length = MatchLength(Item(k), Text, Start)
                If Length > BestLength Then
                    Best = Item(k)
                    BestLength = Length
                End If
            Next

            If Best Is Nothing Then
                Start += 1
            Else
                If Plain < Start Then Result.Add(NewMatch(Text, Plain, Start - Plain, Nothing))
                Result.Add(NewMatch(Text, Start, BestLength, Best))
                Start += BestLength
                Plain = Start
            End If
        Loop
        If Plain < Text.Length Then Result.Add(NewMatch(Text, Plain, Text.Length - Plain, Nothing))

        Return Result.ToArray
    End Function

    Private Function NewMatch(ByVal Text As String, ByVal Start As Integer, ByVal Length As Integer, ByVal [Type] As Keyword) As Match
        Dim Piece As New Match(Text.Substring(Start, Length), [Type])
        Piece.Index = Start
        Return Piece
    End Function

    ''' <summary>
    ''' The length of the longest text from Start that the keyword accepts, or 0.
    ''' </summary>
    Private Function MatchLength(ByVal Word As Keyword, ByVal Text As String, ByVal Start As Integer) As Integer
        MatchLength = 0
        Word.Reset()
        For i As Integer = Start To Text.Length - 1
            Select Case Word.MatchChar(Text.Chars(i))
                Case MatchStatus.Match
                    MatchLength = i - Start + 1
                Case MatchStatus.Mismatch
                    Exit For
            End Select
        Next
    End Function

End Class
