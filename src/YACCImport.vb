Option Compare Text

''' <summary>
''' File > Import a YACC / Bison Grammar: a .y file's tokens and rules as grammar text.
''' </summary>
''' <remarks>
''' Read: %token, %left, %right, %nonassoc and %precedence names (and Bison's "string" aliases
''' after them), %start, and the rules between the two %% lines. Skipped: /* */ and // comments,
''' %{ ... %} blocks, actions { ... } with their nested braces, &lt;type&gt; tags, %prec and its
''' symbol, %empty, [named] references, other directives, everything after the second %%, and
''' the alternatives that use yacc's error token. A 'c' character token becomes the literal 'c',
''' an aliased "string" its token, another "string" a literal. A token with a "string" alias is
''' defined by it (EQ = '=='); any other becomes a terminal that reads its own name
''' (NUMBER = 'NUMBER'): every such terminal is a distinct fixed string, so the
''' grammar analyzes and builds cleanly, and the user writes each real definition in its place.
''' The character tokens '\n', '\t' and '\r' become the terminals LF, HT and CR.
''' </remarks>
Module YACCImport

    ''' <summary>
    ''' The grammar text for the .y file's Text, named Name, or Nothing when it has no rules.
    ''' </summary>
    Public Function ToGrammar(ByVal Text As String, ByVal Name As String) As String
        Dim Tokens As List(Of String) = Scan(Text)
        Dim Terminals As New List(Of String)
        Dim Aliases As New Dictionary(Of String, String)(StringComparer.Ordinal)
        Dim Start As String = ""
        Dim n As Integer = 0, Directive As String = ""
        Do While n < Tokens.Count AndAlso Tokens(n) <> "%%"
            Dim Token As String = Tokens(n)
            If Token.StartsWith("%") Then
                Directive = Token
            ElseIf IsName(Token) And Directive = "%start" Then
                Start = Token
            ElseIf IsName(Token) And {"%token", "%left", "%right", "%nonassoc", "%precedence"}.Contains(Directive) Then
                If Not Terminals.Contains(Token) Then Terminals.Add(Token)
            ElseIf Token.StartsWith("""") And Directive = "%token" AndAlso IsName(Tokens(n - 1)) Then
                Aliases(Token) = Tokens(n - 1)
            End If
            n += 1
        Loop

        Dim Rules As New List(Of String)
        Dim Alternatives As New Dictionary(Of String, List(Of List(Of String)))
        For k As Integer = n + 1 To Tokens.Count - 2
            If IsName(Tokens(k)) And Tokens(k + 1) = ":" Then
                If Not Alternatives.ContainsKey(Tokens(k)) Then Rules.Add(Tokens(k)) : Alternatives(Tokens(k)) = New List(Of List(Of String))
            End If
        Next
        If Rules.Count = 0 Then Return Nothing

        Dim Current As List(Of String) = Nothing, Head As String = ""
        n += 1
        Do While n < Tokens.Count AndAlso Tokens(n) <> "%%"
            Dim Token As String = Tokens(n)
            If IsName(Token) And n + 1 < Tokens.Count AndAlso Tokens(n + 1) = ":" Then
                Head = Token
                Current = New List(Of String)
                Alternatives(Head).Add(Current)
                n += 1
            ElseIf Current Is Nothing Then
            ElseIf Token = "|" Then
                Current = New List(Of String)
                Alternatives(Head).Add(Current)
            ElseIf Token = ";" Then
                Current = Nothing
            ElseIf Token = "%prec" Then
                n += 1
            ElseIf String.Equals(Token, "error") Then
                Alternatives(Head).Remove(Current)
                Current = New List(Of String)
            ElseIf IsName(Token) Then
                If Alternatives.ContainsKey(Token) Then
                    Current.Add("<" & Token & ">")
                Else
                    Current.Add(Token)
                    If Not Terminals.Contains(Token) Then Terminals.Add(Token)
                End If
            ElseIf Token.StartsWith("""") AndAlso Aliases.ContainsKey(Token) Then
                Current.Add(Aliases(Token))
            ElseIf Token.StartsWith("'") Or Token.StartsWith("""") Then
                Dim Control As Integer = Array.IndexOf({vbLf, vbTab, vbCr}, Unescape(Token.Substring(1, Token.Length - 2)))
                If Control >= 0 Then
                    Current.Add(ControlNames(Control))
                    If Not Terminals.Contains(ControlNames(Control)) Then Terminals.Add(ControlNames(Control))
                Else
                    Current.Add(Literal(Token))
                End If
            End If
            n += 1
        Loop

        Dim Result As New System.Text.StringBuilder
        Result.Append("! Imported from the YACC / Bison grammar " & Name & vbCrLf)
        Result.Append("""Name"" = '" & Name.Replace("'", "''") & "'" & vbCrLf)
        Result.Append("""Start Symbol"" = <" & If(Start = "", Rules(0), Start) & ">" & vbCrLf)
        Result.Append("""Case Sensitive"" = True" & vbCrLf)
        If Terminals.Count > 0 Then
            Result.Append(vbCrLf)
            Result.Append("! Each token without a definition reads its own name until one replaces it." & vbCrLf)
            For Each Terminal As String In Terminals
                Dim Definition As String = "'" & Terminal & "'"
                If ControlNames.Contains(Terminal) Then Definition = "{" & Terminal & "}"
                If Aliases.ContainsValue(Terminal) Then Definition = Literal(Aliases.First(Function(Pair) String.Equals(Pair.Value, Terminal)).Key)
                Result.Append(Terminal & " = " & Definition & vbCrLf)
            Next
        End If
        For Each Rule As String In Rules
            Result.Append(vbCrLf)
            Dim Lead As String = "<" & Rule & "> ::="
            For Each Handle As List(Of String) In Alternatives(Rule).OrderBy(Function(Item) If(Item.Count = 0, 1, 0))
                Result.Append((Lead & " " & String.Join(" ", Handle)).TrimEnd() & vbCrLf)
                Lead = New String(" "c, Lead.Length - 1) & "|"
            Next
        Next
        Return Result.ToString()
    End Function

    ''' <summary>
    ''' The terminals that the character tokens '\n', '\t' and '\r' become, each defined by the
    ''' predefined set of its name.
    ''' </summary>
    Private ReadOnly ControlNames As String() = {"LF", "HT", "CR"}

    ''' <summary>
    ''' A 'c' or "string" token of the .y file as a grammar literal.
    ''' </summary>
    Private Function Literal(ByVal Token As String) As String
        Return "'" & Unescape(Token.Substring(1, Token.Length - 2)).Replace("'", "''") & "'"
    End Function

    Private Function IsName(ByVal Token As String) As Boolean
        Return System.Text.RegularExpressions.Regex.IsMatch(Token, "^[A-Za-z_.][A-Za-z0-9_.]*$")
    End Function

    ''' <summary>
    ''' The literal's text with its backslash escapes read: \n, \t and \r as those characters, any
    ''' other escaped character as itself.
    ''' </summary>
    Private Function Unescape(ByVal Text As String) As String
        Return System.Text.RegularExpressions.Regex.Replace(Text, "\\(.)",
            Function(Found)
                Select Case Found.Groups(1).Value
                    Case "n" : Return vbLf
                    Case "t" : Return vbTab
                    Case "r" : Return vbCr
                    Case Else : Return Found.Groups(1).Value
                End Select
            End Function)
    End Function

    ''' <summary>
    ''' The file as tokens: names, numbers, 'c' and "string" literals with their quotes,
    ''' directives (%token), %%, and single characters. Comments, %{ %} blocks, actions (given as
    ''' "{}"), &lt;type&gt; tags and [named] references are dropped, and so is everything after
    ''' the second %%.
    ''' </summary>
    Private Function Scan(ByVal Text As String) As List(Of String)
        Dim Result As New List(Of String)
        Dim Found = System.Text.RegularExpressions.Regex.Matches(Text,
            "/\*.*?\*/|//[^\n]*|%\{.*?%\}|%%|%[A-Za-z_-]+|'(\\.|[^'\\])*'|""(\\.|[^""\\])*""|<[A-Za-z_][A-Za-z0-9_.:* ]*>|\[[A-Za-z_.0-9]*\]|[A-Za-z_.][A-Za-z0-9_.]*|[0-9]+|\{|\S",
            System.Text.RegularExpressions.RegexOptions.Singleline)
        Dim Sections As Integer = 0, Index As Integer = 0
        Do While Index < Found.Count
            Dim Token As String = Found(Index).Value
            If Token = "{" Then
                Index = SkipAction(Found, Index)
                Token = "{}"
            ElseIf Token.StartsWith("/*") Or Token.StartsWith("//") Or Token.StartsWith("%{") Or Token.StartsWith("<") Or Token.StartsWith("[") Then
                Token = ""
            ElseIf Token = "%%" Then
                Sections += 1
                If Sections = 2 Then Exit Do
            End If
            If Token <> "" Then Result.Add(Token)
            Index += 1
        Loop
        Return Result
    End Function

    ''' <summary>
    ''' The index of the "}" that closes the action opened at Open, counting nested braces (those
    ''' inside comments and literals are whole tokens and do not count).
    ''' </summary>
    Private Function SkipAction(ByVal Found As System.Text.RegularExpressions.MatchCollection, ByVal Open As Integer) As Integer
        Dim Depth As Integer = 0
        For Index As Integer = Open To Found.Count - 1
            If Found(Index).Value = "{" Then Depth += 1
            If Found(Index).Value = "}" Then Depth -= 1
            If Depth = 0 Then Return Index
        Next
        Return Found.Count
    End Function

End Module
