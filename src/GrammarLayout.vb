Option Compare Text

Imports System.Text.RegularExpressions

''' <summary>
''' The layout of grammar text that Edit &gt; Auto Align gives.
''' </summary>
Module GrammarLayout

    Private ReadOnly ProductionLine As New Regex("^\s*(<[^>]*>)\s*::=\s*(.*)$")
    Private ReadOnly DefinitionLine As New Regex("^\s*(""[^""]*""|\{[^}]*\}|[A-Za-z_][A-Za-z0-9_.\- ]*?)\s*=\s*(.*)$")
    Private ReadOnly AlternativeLine As New Regex("^\s*\|\s*(.*)$")

    ''' <summary>
    ''' The lines with the ::= of every production in one column and the = of every definition
    ''' (property, set, terminal) in another. A | line goes under the operator of the production or
    ''' definition above it, so each alternative's text starts where the first one's does.
    ''' Comments, blank lines, @= assignments, lines within !* *! and | lines with no production or
    ''' definition above them in Lines stay as they are.
    ''' </summary>
    Public Function AutoAlign(ByVal Lines() As String) As String()
        Dim Kind(Lines.Length - 1) As Char
        Dim Head(Lines.Length - 1) As String, Rest(Lines.Length - 1) As String
        Dim Width As New Dictionary(Of Char, Integer) From {{"P"c, 0}, {"D"c, 0}}
        Dim Above As Char = " "c, InBlock As Boolean = False
        Dim Found As Match

        For i As Integer = 0 To Lines.Length - 1
            Dim Text As String = Lines(i).Trim
            Kind(i) = " "c
            If InBlock Then
                InBlock = Not Text.Contains("*!")
            ElseIf Text.StartsWith("!*") Then
                InBlock = Not Text.Substring(2).Contains("*!")
            ElseIf Not Text.StartsWith("!") Then
                Found = ProductionLine.Match(Lines(i))
                If Found.Success Then
                    Kind(i) = "P"c
                Else
                    Found = DefinitionLine.Match(Lines(i))
                    If Found.Success Then Kind(i) = "D"c
                End If
                If Found.Success Then
                    Above = Kind(i)
                    Head(i) = Found.Groups(1).Value
                    Width(Above) = Math.Max(Width(Above), Head(i).Length)
                Else
                    Found = AlternativeLine.Match(Lines(i))
                    If Found.Success And Above <> " "c Then Kind(i) = Char.ToLower(Above)
                End If
                Rest(i) = Found.Groups(Found.Groups.Count - 1).Value.TrimEnd
            End If
        Next

        Dim Result(Lines.Length - 1) As String
        For i As Integer = 0 To Lines.Length - 1
            Dim Tail As String = If(Rest(i) = "", "", " " & Rest(i))
            Select Case Kind(i)
                Case "P"c : Result(i) = Head(i).PadRight(Width("P"c)) & " ::=" & Tail
                Case "p"c : Result(i) = Space(Width("P"c) + 3) & "|" & Tail
                Case "D"c : Result(i) = Head(i).PadRight(Width("D"c)) & " =" & Tail
                Case "d"c : Result(i) = Space(Width("D"c) + 1) & "|" & Tail
                Case Else : Result(i) = Lines(i)
            End Select
        Next
        Return Result
    End Function

End Module
