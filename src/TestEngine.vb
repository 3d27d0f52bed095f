Option Compare Text

''' <summary>
''' The engine that runs the built tables on test input: a tokenizer over BuildTables.DFA with the
''' lexical groups, and a parser over BuildTables.LALR that builds the parse tree. The options of
''' the Test window's action list and tree are kept here.
''' </summary>
Module TestEngine

    Public ShowTokens As Boolean = True
    Public ShowShifts As Boolean = True
    Public ShowReductions As Boolean = True
    ''' <summary>
    ''' Whether token reads of noise (whitespace, comments) are listed.
    ''' </summary>
    Public ShowNoise As Boolean = True
    ''' <summary>
    ''' Whether the tree leaves out the node of a production whose right side is a single nonterminal.
    ''' </summary>
    Public TrimReductions As Boolean = False

    ''' <summary>
    ''' Whether the built tables can be run: both the LALR and the DFA tables exist.
    ''' </summary>
    Public Function TablesBuilt() As Boolean
        Return BuildTables.LALR.Count > 0 And BuildTables.DFA.Count > 0
    End Function

    ''' <summary>
    ''' Whether the options say the action list shows this action. Accept and errors always show.
    ''' </summary>
    Public Function Shows(ByVal Action As TestAction) As Boolean
        Select Case Action.Kind
            Case TestActionKind.TokenRead
                Return If(Action.Symbol.Type = SymbolType.Noise, ShowNoise, ShowTokens)
            Case TestActionKind.Shift : Return ShowShifts
            Case TestActionKind.Reduce : Return ShowReductions
            Case Else : Return True
        End Select
    End Function

    ''' <summary>
    ''' Parses the whole text with the built tables and returns the last action: Accept, or the
    ''' lexical or syntax error with its position.
    ''' </summary>
    Public Function ParseText(ByVal Text As String) As TestAction
        Dim Parser As New TestParser(Text)
        Dim Action As TestAction
        Do
            Action = Parser.Parse()
        Loop Until Parser.Done
        Return Action
    End Function

    ''' <summary>
    ''' Parses every file of the folder whose extension is Extension (with or without its dot), in
    ''' name order, and returns each file's path with its last action: Accept or the error.
    ''' </summary>
    Public Function ParseFolder(ByVal Folder As String, ByVal Extension As String) As List(Of KeyValuePair(Of String, TestAction))
        Dim Result As New List(Of KeyValuePair(Of String, TestAction))
        Dim Files As String() = IO.Directory.GetFiles(Folder, "*." & Extension.TrimStart("."c))
        Array.Sort(Files, StringComparer.OrdinalIgnoreCase)
        For Each File As String In Files
            Result.Add(New KeyValuePair(Of String, TestAction)(File, ParseText(IO.File.ReadAllText(File))))
        Next
        Return Result
    End Function

    ''' <summary>
    ''' The node the tree shows in Node's place: with TrimReductions, a node of a production whose
    ''' right side is one nonterminal gives way to that child.
    ''' </summary>
    Public Function Shown(ByVal Node As ParseNode) As ParseNode
        Do While TrimReductions AndAlso Node.Production IsNot Nothing AndAlso Node.Production.Handle.Count = 1 AndAlso Node.Production.Handle(0).Type = SymbolType.Nonterminal
            Node = Node.Children(0)
        Loop
        Return Node
    End Function

    ''' <summary>
    ''' The nodes the tree shows, in order, each with its depth (0 for the root).
    ''' </summary>
    Public Function TreeNodes(ByVal Root As ParseNode) As List(Of KeyValuePair(Of Integer, ParseNode))
        Dim Result As New List(Of KeyValuePair(Of Integer, ParseNode))
        Dim Pending As New Stack(Of KeyValuePair(Of Integer, ParseNode))
        Pending.Push(New KeyValuePair(Of Integer, ParseNode)(0, Root))
        Do While Pending.Count > 0
            Dim Item As KeyValuePair(Of Integer, ParseNode) = Pending.Pop()
            Dim Node As ParseNode = Shown(Item.Value)
            Result.Add(New KeyValuePair(Of Integer, ParseNode)(Item.Key, Node))
            For n As Integer = Node.Children.Count - 1 To 0 Step -1
                Pending.Push(New KeyValuePair(Of Integer, ParseNode)(Item.Key + 1, Node.Children(n)))
            Next
        Loop
        Return Result
    End Function

    ''' <summary>
    ''' The tree as indented text, one node a line, two spaces a level: nonterminals as
    ''' &lt;Name&gt;, terminals as their symbol and their text in double quotes.
    ''' </summary>
    Public Function TreeText(ByVal Root As ParseNode) As IEnumerable(Of String)
        Return TreeNodes(Root).Select(Function(Item) New String(" "c, Item.Key * 2) & Item.Value.Label())
    End Function

End Module

Public Enum TestActionKind
    TokenRead
    Shift
    Reduce
    Accept
    LexicalError
    SyntaxError
End Enum

''' <summary>
''' One thing the engine did. Line and Column count from 0, as the editor's margin numbers lines.
''' </summary>
Public Class TestAction
    Public Kind As TestActionKind
    ''' <summary>
    ''' The token's symbol; the production's head for a reduction; Nothing for a lexical error.
    ''' </summary>
    Public Symbol As SymbolBuild
    ''' <summary>
    ''' The token's text; for a lexical error the character or the unterminated group's text.
    ''' </summary>
    Public Text As String = ""
    Public Line, Column As Integer
    Public Production As ProductionBuild
    ''' <summary>
    ''' The LALR state the parser is in after the action.
    ''' </summary>
    Public State As Integer
    ''' <summary>
    ''' A syntax error's expected terminals.
    ''' </summary>
    Public Expected As New List(Of SymbolBuild)
    ''' <summary>
    ''' A lexical error's cause.
    ''' </summary>
    Public Message As String = ""

    Public Function KindName() As String
        Select Case Kind
            Case TestActionKind.TokenRead : Return "Token Read"
            Case TestActionKind.LexicalError : Return "Lexical Error"
            Case TestActionKind.SyntaxError : Return "Syntax Error"
            Case Else : Return Kind.ToString()
        End Select
    End Function

    ''' <summary>
    ''' What the action is about: the symbol, the production reduced, or the error.
    ''' </summary>
    Public Function Detail() As String
        Select Case Kind
            Case TestActionKind.Reduce : Return Production.Text()
            Case TestActionKind.LexicalError : Return Message
            Case TestActionKind.SyntaxError : Return "Read " & Symbol.Text() & ", expected " & String.Join(", ", Expected.Select(Function(Item) Item.Text()))
            Case Else : Return Symbol.Text()
        End Select
    End Function

    ''' <summary>
    ''' The action as one sentence, with its position where it has one.
    ''' </summary>
    Public Overrides Function ToString() As String
        Select Case Kind
            Case TestActionKind.TokenRead, TestActionKind.LexicalError, TestActionKind.SyntaxError
                Return KindName() & " at line " & Line & ", column " & Column & ": " & Detail()
            Case Else
                Return KindName() & " " & Detail()
        End Select
    End Function
End Class

''' <summary>
''' A token the tokenizer read; Symbol is Nothing for a lexical error, whose cause is in Message.
''' </summary>
Public Class TestToken
    Public Symbol As SymbolBuild
    Public Text As String
    Public Line, Column As Integer
    Public Message As String = ""
End Class

Public Class ParseNode
    Public Symbol As SymbolBuild
    ''' <summary>
    ''' A terminal's text.
    ''' </summary>
    Public Text As String = ""
    ''' <summary>
    ''' The production a nonterminal was reduced by; Nothing for a terminal.
    ''' </summary>
    Public Production As ProductionBuild
    Public Children As New List(Of ParseNode)

    ''' <summary>
    ''' &lt;Name&gt; for a nonterminal, the symbol and its text in double quotes for a terminal.
    ''' </summary>
    Public Function Label() As String
        If Production IsNot Nothing Then Return Symbol.Text()
        Return Symbol.Text() & " """ & Text.Replace(vbCr, "\r").Replace(vbLf, "\n") & """"
    End Function
End Class

''' <summary>
''' Reads tokens from the text with BuildTables.DFA, taking the longest match. A group's start
''' token reads the whole group (with the groups its Nesting allows inside) as one token of its
''' container.
''' </summary>
Public Class TestTokenizer
    Private m_Text As String
    Private m_Pos As Integer
    Private m_Line, m_Column As Integer

    Public Sub New(ByVal Text As String)
        m_Text = Text
    End Sub

    ''' <summary>
    ''' The next token; the EOF symbol at the end of the text, again on every call after.
    ''' </summary>
    Public Function NextToken() As TestToken
        Dim Token As New TestToken With {.Line = m_Line, .Column = m_Column}
        If m_Pos >= m_Text.Length Then
            Token.Symbol = BuildTables.Symbol.First(Function(Item) Item.Type = SymbolType.EndOfFile)
            Token.Text = ""
            Return Token
        End If
        Dim Length As Integer
        Dim Found As SymbolBuild = Match(Length)
        If Found Is Nothing Then
            Token.Text = m_Text.Substring(m_Pos, CharLength(m_Pos))
            Token.Message = "Unexpected character '" & CharacterSet.CharText(CodeAt(m_Pos)) & "'"
            Advance(Token.Text.Length)
            Return Token
        End If
        Dim Opened As GroupBuild = GroupStarted(Found)
        If Opened Is Nothing Then
            Token.Symbol = Found
            Token.Text = m_Text.Substring(m_Pos, Length)
            Advance(Length)
        Else
            Dim Start As Integer = m_Pos
            Token.Symbol = Opened.Container
            Token.Message = ReadGroup(Opened, Length)
            Token.Text = m_Text.Substring(Start, m_Pos - Start)
            If Token.Message <> "" Then Token.Symbol = Nothing
        End If
        Return Token
    End Function

    ''' <summary>
    ''' Reads the group whose start token (StartLength characters) is at the position, up to its
    ''' end; "" when it ended, the error when the text ended first.
    ''' </summary>
    Private Function ReadGroup(ByVal Opened As GroupBuild, ByVal StartLength As Integer) As String
        Dim Open As New Stack(Of GroupBuild)
        Open.Push(Opened)
        Advance(StartLength)
        Do While Open.Count > 0
            Dim Top As GroupBuild = Open.Peek()
            If m_Pos >= m_Text.Length Then
                If Top.End IsNot Nothing Then Return "Unterminated group " & Top.Name & ": the text ends before its end " & Top.End.Text()
                Open.Pop()
                Continue Do
            End If
            If Top.End Is Nothing AndAlso (m_Text(m_Pos) = vbCr OrElse m_Text(m_Pos) = vbLf) Then
                Open.Pop()
                Continue Do
            End If
            Dim Length As Integer
            Dim Found As SymbolBuild = Match(Length)
            Dim Inner As GroupBuild = GroupStarted(Found)
            If Inner IsNot Nothing AndAlso Top.Nesting.Contains(Inner.TableIndex) Then
                Open.Push(Inner)
                Advance(Length)
            ElseIf Found IsNot Nothing AndAlso Found Is Top.End Then
                If Top.Ending = EndingMode.Closed Then Advance(Length)
                Open.Pop()
            ElseIf Found IsNot Nothing AndAlso Top.Advance = AdvanceMode.Token Then
                If Top.End Is Nothing Then
                    Dim Break As Integer = m_Text.IndexOfAny(New Char() {ControlChars.Cr, ControlChars.Lf}, m_Pos, Length)
                    If Break >= 0 Then Length = Break - m_Pos
                End If
                Advance(Length)
            Else
                Advance(CharLength(m_Pos))
            End If
        Loop
        Return ""
    End Function

    Private Function GroupStarted(ByVal Found As SymbolBuild) As GroupBuild
        If Found Is Nothing OrElse Found.Type <> SymbolType.GroupStart Then Return Nothing
        Return BuildTables.Group.FirstOrDefault(Function(Item) Item.Start Is Found)
    End Function

    ''' <summary>
    ''' The terminal of the longest text from the position that the DFA accepts, and its length in
    ''' characters; Nothing when no text does.
    ''' </summary>
    Private Function Match(ByRef Length As Integer) As SymbolBuild
        Dim State As DFAStateBuild = BuildTables.DFA(BuildTables.InitialDFAState)
        Dim Found As SymbolBuild = Nothing
        Dim Pos As Integer = m_Pos
        Do While Pos < m_Text.Length
            Dim Code As Integer = CodeAt(Pos)
            Dim Edge As DFAEdgeBuild = State.Edges.FirstOrDefault(Function(Item) Item.Chars.Contains(Code))
            If Edge Is Nothing Then Exit Do
            State = BuildTables.DFA(Edge.Target)
            Pos += CharLength(Pos)
            If State.Accept IsNot Nothing Then
                Found = State.Accept
                Length = Pos - m_Pos
            End If
        Loop
        Return Found
    End Function

    Private Function CodeAt(ByVal Pos As Integer) As Integer
        If CharLength(Pos) = 2 Then Return Char.ConvertToUtf32(m_Text, Pos)
        Return AscW(m_Text(Pos))
    End Function

    ''' <summary>
    ''' 2 at a surrogate pair, which is one code point; 1 elsewhere.
    ''' </summary>
    Private Function CharLength(ByVal Pos As Integer) As Integer
        If Pos + 1 < m_Text.Length AndAlso Char.IsSurrogatePair(m_Text(Pos), m_Text(Pos + 1)) Then Return 2
        Return 1
    End Function

    ''' <summary>
    ''' Moves past Count characters, counting lines at LF, at CR not followed by LF.
    ''' </summary>
    Private Sub Advance(ByVal Count As Integer)
        For n As Integer = 1 To Count
            Dim Ch As Char = m_Text(m_Pos)
            m_Pos += 1
            If Ch = vbLf OrElse (Ch = vbCr AndAlso (m_Pos >= m_Text.Length OrElse m_Text(m_Pos) <> vbLf)) Then
                m_Line += 1
                m_Column = 0
            ElseIf Ch <> vbCr Then
                m_Column += 1
            End If
        Next
    End Sub
End Class

''' <summary>
''' Drives BuildTables.LALR over the tokens of a text, one action a call, and builds the parse tree.
''' Noise tokens are reported and not given to the parser.
''' </summary>
Public Class TestParser
    Private m_Tokenizer As TestTokenizer
    Private m_States As New List(Of Integer)
    Private m_Nodes As New List(Of ParseNode)
    Private m_Token As TestToken
    Private m_LALR As LRStateBuild
    Private m_DFA As DFAStateBuild

    ''' <summary>
    ''' True once the text was accepted or an error ended the run.
    ''' </summary>
    Public Done As Boolean
    ''' <summary>
    ''' The parse tree, set when the text is accepted.
    ''' </summary>
    Public Tree As ParseNode

    Public Sub New(ByVal Text As String)
        m_Tokenizer = New TestTokenizer(Text)
        m_States.Add(BuildTables.InitialLALRState)
        m_LALR = BuildTables.LALR(0)
        m_DFA = BuildTables.DFA(0)
    End Sub

    ''' <summary>
    ''' Whether the tables were rebuilt or dropped since the run began.
    ''' </summary>
    Public Function TablesChanged() As Boolean
        Return Not TestEngine.TablesBuilt() OrElse BuildTables.LALR(0) IsNot m_LALR OrElse BuildTables.DFA(0) IsNot m_DFA
    End Function

    Private Function Top() As Integer
        Return m_States(m_States.Count - 1)
    End Function

    ''' <summary>
    ''' Performs one action and reports it: reads a token when the parser needs one, else shifts,
    ''' reduces, accepts or stops at an error.
    ''' </summary>
    Public Function Parse() As TestAction
        Dim Action As New TestAction With {.State = Top()}
        If m_Token Is Nothing Then
            Dim Token As TestToken = m_Tokenizer.NextToken()
            Action.Symbol = Token.Symbol
            Action.Text = Token.Text
            Action.Line = Token.Line
            Action.Column = Token.Column
            If Token.Symbol Is Nothing Then
                Action.Kind = TestActionKind.LexicalError
                Action.Message = Token.Message
                Done = True
            Else
                Action.Kind = TestActionKind.TokenRead
                If Token.Symbol.Type <> SymbolType.Noise Then m_Token = Token
            End If
            Return Action
        End If

        Action.Symbol = m_Token.Symbol
        Action.Text = m_Token.Text
        Action.Line = m_Token.Line
        Action.Column = m_Token.Column
        Dim Table As LRActionBuild = BuildTables.LALR(Top()).Actions.FirstOrDefault(Function(Item) Item.Symbol Is m_Token.Symbol)
        If Table Is Nothing Then
            Action.Kind = TestActionKind.SyntaxError
            Action.Expected.AddRange(BuildTables.LALR(Top()).Actions.Where(Function(Item) Item.Type <> LRActionType.Goto).Select(Function(Item) Item.Symbol))
            Done = True
        ElseIf Table.Type = LRActionType.Shift Then
            Action.Kind = TestActionKind.Shift
            m_States.Add(Table.Value)
            m_Nodes.Add(New ParseNode With {.Symbol = m_Token.Symbol, .Text = m_Token.Text})
            m_Token = Nothing
        ElseIf Table.Type = LRActionType.Reduce Then
            Dim Rule As ProductionBuild = BuildTables.Production(Table.Value)
            Dim Node As New ParseNode With {.Symbol = Rule.Head, .Production = Rule}
            Dim Count As Integer = Rule.Handle.Count
            Node.Children.AddRange(m_Nodes.GetRange(m_Nodes.Count - Count, Count))
            m_Nodes.RemoveRange(m_Nodes.Count - Count, Count)
            m_States.RemoveRange(m_States.Count - Count, Count)
            m_States.Add(BuildTables.LALR(Top()).Actions.First(Function(Item) Item.Symbol Is Rule.Head).Value)
            m_Nodes.Add(Node)
            Action.Kind = TestActionKind.Reduce
            Action.Symbol = Rule.Head
            Action.Production = Rule
        Else
            Action.Kind = TestActionKind.Accept
            Action.Symbol = BuildTables.StartSymbol
            Tree = m_Nodes(m_Nodes.Count - 1)
            Done = True
        End If
        Action.State = Top()
        Return Action
    End Function
End Class
