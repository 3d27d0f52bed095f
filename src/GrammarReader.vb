Option Compare Text

''' <summary>
''' Reads the grammar language into definitions, line by line: properties, character sets,
''' terminals, group parts, productions and @= attribute assignments. Names stay unresolved;
''' GrammarAnalyzer turns them into BuildTables. A definition ends at the end of its line, unless
''' the next line begins with | (or + and - for a set), and an attribute list in braces may span
''' lines. A definition with a syntax error is logged with its line and left out.
''' </summary>
Friend Class GrammarReader

    Public Properties As New List(Of PropertyBuild)
    Public Sets As New List(Of SetDefinition)
    Public Terminals As New List(Of TerminalDefinition)
    Public Productions As New List(Of ProductionDefinition)
    Public Attributes As New GrammarAttribAssignList

    ''' <summary>
    ''' A code point (&amp;hex or #decimal), or a name or bare text.
    ''' </summary>
    Private Shared ReadOnly WordPattern As New System.Text.RegularExpressions.Regex("\G(&[0-9A-Fa-f]+|#[0-9]+|[\w.]+)")

    Private m_Tokens As List(Of GrammarToken)
    Private m_Pos As Integer

    Private Class SyntaxError
        Inherits Exception
        Public Line As Integer
        Public Sub New(ByVal Message As String, ByVal Line As Integer)
            MyBase.New(Message)
            Me.Line = Line
        End Sub
    End Class

    Public Sub Read(ByVal Text As String)
        For Each Statement As List(Of GrammarToken) In Split(Tokenize(Text))
            m_Tokens = Statement
            m_Pos = 0
            Try
                ReadStatement()
            Catch ex As SyntaxError
                BuildTables.LogAdd(LogSeverity.Error, "Grammar", "Syntax error", ex.Message, ex.Line)
            End Try
        Next
    End Sub

#Region "Tokens"

    ''' <summary>
    ''' The text as tokens, comments left out, each line ending in a NewLine token. A piece the
    ''' language has no token for becomes an Invalid token whose Text says why.
    ''' </summary>
    Private Function Tokenize(ByVal Text As String) As List(Of GrammarToken)
        Dim Tokens As New List(Of GrammarToken)
        Dim Line As Integer = 1
        Dim Pos As Integer = 0
        Dim Close As Integer

        Do While Pos < Text.Length
            Dim Ch As Char = Text(Pos)
            Dim Rest As String = Text.Substring(Pos, Math.Min(3, Text.Length - Pos))
            If Ch = vbCr Or Ch = vbLf Then
                If Ch = vbCr And Rest.StartsWith(vbCrLf, StringComparison.Ordinal) Then Pos += 1
                Tokens.Add(New GrammarToken(GrammarTokenKind.NewLine, "", "", Line))
                Line += 1
                Pos += 1
            ElseIf Ch = " " Or Ch = vbTab Then
                Pos += 1
            ElseIf Rest.StartsWith("!*", StringComparison.Ordinal) Then
                Close = Text.IndexOf("*!", Pos + 2, StringComparison.Ordinal)
                If Close < 0 Then
                    Tokens.Add(New GrammarToken(GrammarTokenKind.Invalid, "The block comment that begins here has no *! to end it.", "!*", Line))
                    Close = Text.Length
                End If
                Line += System.Text.RegularExpressions.Regex.Matches(Text.Substring(Pos, Close - Pos), "\r\n|\r|\n").Count
                Pos = Close + 2
            ElseIf Ch = "!" Then
                Pos = LineEnd(Text, Pos)
            ElseIf Ch = """" Or Ch = "[" Or Ch = "<" Then
                Dim Kind As GrammarTokenKind = If(Ch = """", GrammarTokenKind.PropertyName, If(Ch = "[", GrammarTokenKind.SetLiteral, GrammarTokenKind.Nonterminal))
                Dim Closer As String = If(Ch = """", """", If(Ch = "[", "]", ">"))
                Close = Text.IndexOf(Closer, Pos + 1, LineEnd(Text, Pos) - Pos - 1, StringComparison.Ordinal)
                If Close < 0 Then
                    Tokens.Add(New GrammarToken(GrammarTokenKind.Invalid, Ch & " has no " & Closer & " to end it on its line.", Ch, Line))
                    Pos = LineEnd(Text, Pos)
                Else
                    Tokens.Add(New GrammarToken(Kind, Text.Substring(Pos + 1, Close - Pos - 1), Text.Substring(Pos, Close - Pos + 1), Line))
                    Pos = Close + 1
                End If
            ElseIf Ch = "'" Then
                Pos = ReadLiteral(Text, Pos, Line, Tokens)
            ElseIf Ch = "{" Then
                ' {Name} and {&61 .. &7A} are one token; a brace whose contents hold = , or { opens
                ' an attribute list or a set of values.
                Close = Text.IndexOf("}", Pos + 1, LineEnd(Text, Pos) - Pos - 1, StringComparison.Ordinal)
                If Close >= 0 AndAlso Text.IndexOfAny("{=,".ToCharArray(), Pos + 1, Close - Pos - 1) < 0 Then
                    Tokens.Add(New GrammarToken(GrammarTokenKind.SetName, Text.Substring(Pos + 1, Close - Pos - 1).Trim(), Text.Substring(Pos, Close - Pos + 1), Line))
                    Pos = Close + 1
                Else
                    Tokens.Add(New GrammarToken(GrammarTokenKind.Operator, "{", "{", Line))
                    Pos += 1
                End If
            ElseIf Rest = "::=" Or Rest.StartsWith("@=", StringComparison.Ordinal) Then
                Dim Op As String = If(Rest = "::=", "::=", "@=")
                Tokens.Add(New GrammarToken(GrammarTokenKind.Operator, Op, Op, Line))
                Pos += Op.Length
            ElseIf "=|+-*?()},".IndexOf(Ch) >= 0 Then
                Tokens.Add(New GrammarToken(GrammarTokenKind.Operator, Ch, Ch, Line))
                Pos += 1
            Else
                Dim Found As System.Text.RegularExpressions.Match = WordPattern.Match(Text, Pos)
                If Found.Success Then
                    Dim Kind As GrammarTokenKind = If(Ch = "&" Or Ch = "#", GrammarTokenKind.CodePoint, GrammarTokenKind.Word)
                    Tokens.Add(New GrammarToken(Kind, Found.Value, Found.Value, Line))
                    Pos += Found.Length
                Else
                    Tokens.Add(New GrammarToken(GrammarTokenKind.Invalid, "The character " & Ch & " cannot stand here; put text in quotes: '" & Ch & "'.", Ch, Line))
                    Pos += 1
                End If
            End If
        Loop
        Tokens.Add(New GrammarToken(GrammarTokenKind.NewLine, "", "", Line))
        Return Tokens
    End Function

    Private Shared Function LineEnd(ByVal Text As String, ByVal Pos As Integer) As Integer
        Dim Index As Integer = Text.IndexOfAny(New Char() {vbCr, vbLf}, Pos)
        Return If(Index < 0, Text.Length, Index)
    End Function

    ''' <summary>
    ''' A 'literal', in which '' stands for one quote. Returns the position after it.
    ''' </summary>
    Private Shared Function ReadLiteral(ByVal Text As String, ByVal Pos As Integer, ByVal Line As Integer, ByVal Tokens As List(Of GrammarToken)) As Integer
        Dim Value As New System.Text.StringBuilder
        Dim Index As Integer = Pos + 1
        Do While Index < LineEnd(Text, Pos)
            If Text(Index) = "'" Then
                If Index + 1 < Text.Length AndAlso Text(Index + 1) = "'" Then
                    Value.Append("'")
                    Index += 2
                Else
                    Tokens.Add(New GrammarToken(GrammarTokenKind.Literal, Value.ToString(), Text.Substring(Pos, Index - Pos + 1), Line))
                    Return Index + 1
                End If
            Else
                Value.Append(Text(Index))
                Index += 1
            End If
        Loop
        Tokens.Add(New GrammarToken(GrammarTokenKind.Invalid, "The literal has no ' to end it on its line.", "'", Line))
        Return Index
    End Function

    ''' <summary>
    ''' The tokens cut into definitions: a definition ends at a line's end unless the next line
    ''' begins with | + or -, or an attribute list's brace is still open.
    ''' </summary>
    Private Function Split(ByVal Tokens As List(Of GrammarToken)) As List(Of List(Of GrammarToken))
        Dim Statements As New List(Of List(Of GrammarToken))
        Dim Current As New List(Of GrammarToken)
        Dim Depth As Integer = 0
        For Index As Integer = 0 To Tokens.Count - 1
            Dim Token As GrammarToken = Tokens(Index)
            If Token.Kind <> GrammarTokenKind.NewLine Then
                If Token.IsOperator("{") Then Depth += 1
                If Token.IsOperator("}") Then Depth -= 1
                Current.Add(Token)
                Continue For
            End If
            Dim NextToken As GrammarToken = Tokens.Skip(Index + 1).FirstOrDefault(Function(T) T.Kind <> GrammarTokenKind.NewLine)
            Dim Continues As Boolean = NextToken IsNot Nothing AndAlso (NextToken.IsOperator("|") Or NextToken.IsOperator("+") Or NextToken.IsOperator("-"))
            If Current.Count > 0 And Depth <= 0 And Not Continues Then
                Statements.Add(Current)
                Current = New List(Of GrammarToken)
                Depth = 0
            End If
        Next
        If Current.Count > 0 Then Statements.Add(Current)
        Return Statements
    End Function

    Private Function Peek(Optional ByVal Offset As Integer = 0) As GrammarToken
        If m_Pos + Offset < m_Tokens.Count Then Return m_Tokens(m_Pos + Offset)
        Return Nothing
    End Function

    Private Function AtOperator(ByVal Op As String) As Boolean
        Return Peek() IsNot Nothing AndAlso Peek().IsOperator(Op)
    End Function

    Private Function AtKind(ByVal ParamArray Kinds() As GrammarTokenKind) As Boolean
        Return Peek() IsNot Nothing AndAlso Kinds.Contains(Peek().Kind)
    End Function

    Private Function Take() As GrammarToken
        m_Pos += 1
        Return m_Tokens(m_Pos - 1)
    End Function

    ''' <summary>
    ''' A syntax error at the current token (or at the end of the definition), saying what was
    ''' expected there.
    ''' </summary>
    Private Function Unexpected(ByVal Expected As String) As SyntaxError
        If Peek() Is Nothing Then
            Return New SyntaxError(Expected & " was expected at the end of the line.", m_Tokens(m_Tokens.Count - 1).Line)
        End If
        Return New SyntaxError(Expected & " was expected, not " & Peek().Raw & ".", Peek().Line)
    End Function

    Private Sub Expect(ByVal Op As String)
        If Not AtOperator(Op) Then Throw Unexpected(Op)
        Take()
    End Sub

    Private Sub ExpectEnd()
        If Peek() IsNot Nothing Then Throw Unexpected("The end of the definition")
    End Sub

#End Region

#Region "Definitions"

    Private Sub ReadStatement()
        Dim Bad As GrammarToken = m_Tokens.FirstOrDefault(Function(T) T.Kind = GrammarTokenKind.Invalid)
        If Bad IsNot Nothing Then Throw New SyntaxError(Bad.Text, Bad.Line)

        Dim First As GrammarToken = Peek()
        Select Case First.Kind
            Case GrammarTokenKind.PropertyName
                ReadProperty()
            Case GrammarTokenKind.SetName
                ReadSet()
            Case GrammarTokenKind.Nonterminal
                ReadProduction()
            Case GrammarTokenKind.Word
                If Peek(1) IsNot Nothing AndAlso Peek(1).IsOperator("@=") Then
                    ReadAttributes()
                Else
                    ReadTerminal()
                End If
            Case Else
                Throw New SyntaxError("A definition begins with a ""property"", a {set}, a terminal's name or a <nonterminal>, not " & First.Raw & ".", First.Line)
        End Select
    End Sub

    ''' <summary>
    ''' "Name" = value | value ...; the values (identifiers, 'literals' or &lt;nonterminals&gt;) are
    ''' joined by spaces.
    ''' </summary>
    Private Sub ReadProperty()
        Dim Item As New PropertyBuild
        Item.Name = Take().Text
        Item.Line = m_Tokens(0).Line
        Expect("=")
        Dim Values As New List(Of String)
        Do
            If Not AtKind(GrammarTokenKind.Word, GrammarTokenKind.Literal, GrammarTokenKind.Nonterminal) Then Throw Unexpected("A value")
            Dim Value As GrammarToken = Take()
            Values.Add(If(Value.Kind = GrammarTokenKind.Nonterminal, Value.Raw, Value.Text))
            If Not AtOperator("|") Then Exit Do
            Take()
        Loop
        ExpectEnd()
        Item.Value = String.Join(" ", Values)
        Properties.Add(Item)
    End Sub

    ''' <summary>
    ''' {Name} = term + term - term ..., each term a {set}, a {&amp;61 .. &amp;7A} range, a [set
    ''' literal] or a &amp;hex / #decimal code point.
    ''' </summary>
    Private Sub ReadSet()
        Dim Item As New SetDefinition
        Item.Name = Take().Text
        Item.Line = m_Tokens(0).Line
        Expect("=")
        Do
            If Not AtKind(GrammarTokenKind.SetName, GrammarTokenKind.SetLiteral, GrammarTokenKind.CodePoint) Then Throw Unexpected("A {set}, [set literal] or code point")
            Item.Items.Add(Take())
            If Not (AtOperator("+") Or AtOperator("-")) Then Exit Do
            Item.Items.Add(Take())
        Loop
        ExpectEnd()
        Sets.Add(Item)
    End Sub

    ''' <summary>
    ''' Name = expression, or Name Line / Start / End = expression for a group's parts.
    ''' </summary>
    Private Sub ReadTerminal()
        Dim Item As New TerminalDefinition
        Item.Name = Take().Text
        Item.Line = m_Tokens(0).Line
        If AtKind(GrammarTokenKind.Word) Then
            Item.Part = Take().Text
            If Not (Item.Part = "Line" Or Item.Part = "Start" Or Item.Part = "End") Then
                m_Pos -= 1
                Throw Unexpected("= (or Line, Start or End for a group)")
            End If
            Item.Part = StrConv(Item.Part, VbStrConv.ProperCase)
        End If
        Expect("=")
        Item.Expression = ReadAlternation()
        ExpectEnd()
        Terminals.Add(Item)
    End Sub

    Private Function ReadAlternation() As GrammarExpression
        Dim Node As New GrammarExpression With {.Kind = RegExpKind.Alternation}
        Node.Children.Add(ReadSequence())
        Do While AtOperator("|")
            Take()
            Node.Children.Add(ReadSequence())
        Loop
        Return If(Node.Children.Count = 1, Node.Children(0), Node)
    End Function

    Private Function ReadSequence() As GrammarExpression
        Dim Node As New GrammarExpression With {.Kind = RegExpKind.Sequence}
        Do While AtKind(GrammarTokenKind.SetName, GrammarTokenKind.SetLiteral, GrammarTokenKind.Literal, GrammarTokenKind.Word, GrammarTokenKind.CodePoint) Or AtOperator("(")
            Dim Item As GrammarExpression
            If AtOperator("(") Then
                Take()
                Item = ReadAlternation()
                Expect(")")
            Else
                Item = New GrammarExpression With {.Kind = RegExpKind.CharSet, .Token = Take()}
            End If
            Do While AtOperator("*") Or AtOperator("+") Or AtOperator("?")
                Dim Repeat As New GrammarExpression With {.Kind = RegExpKind.Kleene, .Quantifier = Take().Text}
                Repeat.Children.Add(Item)
                Item = Repeat
            Loop
            Node.Children.Add(Item)
        Loop
        If Node.Children.Count = 0 Then Throw Unexpected("A {set}, [set literal], 'literal' or (")
        Return If(Node.Children.Count = 1, Node.Children(0), Node)
    End Function

    ''' <summary>
    ''' &lt;Head&gt; ::= symbols | symbols ...; an alternative may be empty.
    ''' </summary>
    Private Sub ReadProduction()
        Dim Head As GrammarToken = Take()
        Dim Item As New ProductionDefinition With {.Head = Head, .Line = Head.Line}
        Expect("::=")
        Do
            Do While AtKind(GrammarTokenKind.Nonterminal, GrammarTokenKind.Word, GrammarTokenKind.Literal)
                Item.Handle.Add(Take())
            Loop
            If Peek() Is Nothing Then Exit Do
            If Not AtOperator("|") Then Throw Unexpected("A <nonterminal>, terminal, 'literal' or |")
            Productions.Add(Item)
            Item = New ProductionDefinition With {.Head = Head, .Line = Take().Line}
        Loop
        Productions.Add(Item)
    End Sub

    ''' <summary>
    ''' Name @= { Attribute = value, ... }, a value being a name, a 'literal' or a set {a, b}.
    ''' Assignments to the same name add up.
    ''' </summary>
    Private Sub ReadAttributes()
        Dim Item As New GrammarAttribAssign
        Item.Name = Take().Text
        Item.Line = m_Tokens(0).Line
        Expect("@=")
        Expect("{")
        Do
            If Not AtKind(GrammarTokenKind.Word) Then Throw Unexpected("An attribute's name")
            Dim Attrib As New GrammarAttrib
            Attrib.Name = Take().Text
            Expect("=")
            If AtKind(GrammarTokenKind.Word, GrammarTokenKind.Literal) Then
                Attrib.List.Add(Take().Text)
            ElseIf AtKind(GrammarTokenKind.SetName) Then
                Attrib.IsSet = True
                If Peek().Text <> "" Then Attrib.List.Add(Peek().Text)
                Take()
            ElseIf AtOperator("{") Then
                Take()
                Attrib.IsSet = True
                Do While AtKind(GrammarTokenKind.Word, GrammarTokenKind.Literal)
                    Attrib.List.Add(Take().Text)
                    If Not AtOperator(",") Then Exit Do
                    Take()
                Loop
                Expect("}")
            Else
                Throw Unexpected("A value")
            End If
            Item.Values.Add(Attrib)
            If AtOperator("}") Then Exit Do
            Expect(",")
        Loop
        Take()
        ExpectEnd()

        Dim Index As Integer = Attributes.ItemIndex(Item)
        If Index >= 0 Then
            Attributes(Index).Values.AddRange(Item.Values)
        Else
            Attributes.Add(Item)
        End If
    End Sub

#End Region

End Class

Friend Enum GrammarTokenKind
    NewLine
    ''' <summary>"Name"; Text without the quotes.</summary>
    PropertyName
    ''' <summary>{Name} or {&amp;61 .. &amp;7A}; Text is what the braces hold.</summary>
    SetName
    ''' <summary>[abc]; Text is what the brackets hold.</summary>
    SetLiteral
    ''' <summary>'text'; Text without the quotes.</summary>
    Literal
    ''' <summary>&lt;Name&gt;; Text without the brackets.</summary>
    Nonterminal
    ''' <summary>A name or bare text.</summary>
    Word
    ''' <summary>&amp;hex or #decimal.</summary>
    CodePoint
    ''' <summary>::= @= = | + - * ? ( ) { } ,</summary>
    [Operator]
    ''' <summary>Text that is no token; Text says why.</summary>
    Invalid
End Enum

Friend Class GrammarToken
    Public Kind As GrammarTokenKind
    Public Text As String
    ''' <summary>
    ''' The token as written, for messages.
    ''' </summary>
    Public Raw As String
    Public Line As Integer

    Public Sub New(ByVal Kind As GrammarTokenKind, ByVal Text As String, ByVal Raw As String, ByVal Line As Integer)
        Me.Kind = Kind
        Me.Text = Text
        Me.Raw = Raw
        Me.Line = Line
    End Sub

    Public Function IsOperator(ByVal Op As String) As Boolean
        Return Kind = GrammarTokenKind.Operator AndAlso Text = Op
    End Function
End Class

Friend Class SetDefinition
    Public Name As String
    ''' <summary>
    ''' Terms and the + or - between them: term, op, term, op, term ...
    ''' </summary>
    Public Items As New List(Of GrammarToken)
    Public Line As Integer
End Class

Friend Class TerminalDefinition
    Public Name As String
    ''' <summary>
    ''' "" for a terminal; "Line", "Start" or "End" for a part of the group Name.
    ''' </summary>
    Public Part As String = ""
    Public Expression As GrammarExpression
    Public Line As Integer
End Class

''' <summary>
''' A terminal's expression as written; a CharSet node holds a token: a {set}, [set literal],
''' code point, 'literal' or bare text.
''' </summary>
Friend Class GrammarExpression
    Public Kind As RegExpKind
    Public Token As GrammarToken
    Public Children As New List(Of GrammarExpression)
    Public Quantifier As String = ""
End Class

''' <summary>
''' One alternative of a production: its head, its symbols and its line.
''' </summary>
Friend Class ProductionDefinition
    Public Head As GrammarToken
    Public Handle As New List(Of GrammarToken)
    Public Line As Integer
End Class
