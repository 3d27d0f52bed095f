Option Compare Text

''' <summary>
''' The DFA step and its window, on tables that a small fixture fills as Analyze would.
''' </summary>
Public Class DFATests
    Inherits TableFixture

    ''' <summary>
    ''' Empty tables as a successful Analyze leaves them: EOF and Error, then the given terminals.
    ''' </summary>
    Private Shared Sub Analyzed(ByVal CaseSensitive As Boolean)
        ' Analyzed resets the tables as a successful analysis would leave them, so that
        ' DFABuild.CreateTables runs on them without the grammar text being parsed.
        BuildTables.Clear()
        BuildTables.CaseSensitive = CaseSensitive
        ' CreateTables refuses to run while the state is Start or GrammarError (see the last
        ' test), so the fixture sets the state that a successful analysis sets.
        BuilderApp.State = BuilderApp.BuildState.GrammarReady
        ' EOF and Error take table indices 0 and 1, and neither has a regular expression, so each
        ' terminal a test adds starts at index 2.
        Add("EOF", SymbolType.EndOfFile, Nothing)
        Add("Error", SymbolType.Error, Nothing)
    End Sub

    ''' <summary>
    ''' Letter holds only the ASCII letters in both cases, and Digit is the code range from '0' to
    ''' '9', which the DFA window shows as "0..9".
    ''' </summary>
    Private Shared ReadOnly Letter As New CharacterSet("abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ")
    Private Shared ReadOnly Digit As New CharacterSet(AscW("0"), AscW("9"))

    ''' <summary>
    ''' A letter followed by zero or more letters or digits, so "x1" matches and "1a" does not.
    ''' </summary>
    Private Shared Function Identifier() As RegExpNode
        Return Node(RegExpKind.Sequence, "", New RegExpNode With {.Kind = RegExpKind.CharSet, .Chars = Letter},
                    Node(RegExpKind.Kleene, "*", New RegExpNode With {.Kind = RegExpKind.CharSet, .Chars = Letter.Union(Digit)}))
    End Function

    ''' <summary>
    ''' The terminal the DFA accepts after reading all of Text, or "" when it stops before the end
    ''' or ends in a state that accepts nothing.
    ''' </summary>
    Private Shared Function Accepts(ByVal Text As String) As String
        ' Accepts walks the DFA from the initial state, taking for each character the first edge
        ' whose set holds its code. The first edge is the only candidate, because the edges of a
        ' state are disjoint. For example, with Number, "1a" reads '1' into Number's state, finds
        ' no edge for 'a' and returns "".
        Dim State As DFAStateBuild = BuildTables.DFA(BuildTables.InitialDFAState)
        For Each Ch As Char In Text
            Dim Edge As DFAEdgeBuild = State.Edges.FirstOrDefault(Function(Item) Item.Chars.Contains(AscW(Ch)))
            If Edge Is Nothing Then Return ""
            State = BuildTables.DFA(Edge.Target)
        Next
        Return If(State.Accept Is Nothing, "", State.Accept.Name)
    End Function

    Private Shared Function DFAErrors() As List(Of LogEntry)
        ' Under Option Compare Text the section test ignores case, and both conditions are always
        ' evaluated.
        Return BuildTables.Log.Where(Function(Entry) Entry.Section = "DFA" And Entry.Severity = LogSeverity.Error).ToList()
    End Function

    <Fact>
    Public Sub CreateDFAMenuTokenizesAnAnalyzedGrammar()
        Dim Main As WindowMain = AnalyzeTests.StartMain()
        Try
            BuilderUI.frmGrammar.txtGrammar.Text = String.Join(vbCrLf, {
                """Start Symbol"" = <S>",
                """Case Sensitive"" = True",
                "Identifier = {Letter}{Alphanumeric}*",
                "Number = {Digit}+",
                "Comment Start = '/*'",
                "Comment End = '*/'",
                "<S> ::= 'if' Identifier 'then' <S> | Identifier '=' Number | Identifier '==' Number"})
            ' Analyze runs first, because Create DFA needs an analyzed grammar.
            Main.menuProjectAnalyzeGrammar.PerformClick()
            Main.menuProjectCreateDFA.PerformClick()

            Assert.Equal(BuilderApp.BuildState.DFAReady, BuilderApp.State)
            Assert.Empty(DFAErrors())
            ' The grammar is case sensitive, so "If" is read as an Identifier, while "iff" leaves
            ' the keyword's path. "  " reaches Whitespace, which the grammar never declares. "/",
            ' "1a" and "=+" either stop with no edge or end where nothing is accepted.
            Dim Read As String() = {"if", "iff", "i", "If", "x1", "then", "42", "  ", "=", "==", "/*", "*/", "/", "1a", "=+"}
            Assert.Equal({"if", "Identifier", "Identifier", "Identifier", "Identifier", "then", "Number", "Whitespace", "=", "==", "Comment Start", "Comment End", "", "", ""}, Read.Select(Function(Text) Accepts(Text)).ToArray())
            For Each State As DFAStateBuild In BuildTables.DFA
                Dim Seen As New CharacterSet
                For Each Edge As DFAEdgeBuild In State.Edges
                    ' Every edge's set must equal the shared character-set entry at its index.
                    Assert.True(Edge.Chars.IsEqual(BuildTables.DFACharSet(Edge.CharSetIndex)))
                    ' Seen collects the sets of the earlier edges, so any overlap between two
                    ' edges of one state fails here.
                    Assert.True(Seen.Intersect(Edge.Chars).IsEmpty())
                    Seen = Seen.Union(Edge.Chars)
                Next
                ' No two edges of a state may lead to the same target, so the characters for one
                ' target sit in one set.
                Assert.Equal(State.Edges.Select(Function(Edge) Edge.Target).Distinct().Count(), State.Edges.Count)
            Next

            ' With the LALR tables built as well, the step ends at Complete, its earlier log entries replaced.
            Main.menuProjectCreateLALR.PerformClick()
            ' The rerun at Complete leaves exactly one DFA entry in the log, because a new run
            ' replaces the section's earlier entries instead of adding to them.
            Main.menuProjectCreateDFA.PerformClick()
            Assert.Equal(BuilderApp.BuildState.Complete, BuilderApp.State)
            Assert.Single(BuildTables.Log.Where(Function(Entry) Entry.Section = "DFA"))

            Main.menuWindowDFA.PerformClick()
            ' The window gives each state one row per edge, and a state with no edges still gets
            ' one row. Three states with 3, 1 and 0 edges make 5 rows.
            Assert.Equal(BuildTables.DFA.Sum(Function(State) Math.Max(1, State.Edges.Count)), BuilderUI.frmDFA.tblStates.Rows.Count)

            Main.menuProjectReset.PerformClick()
            Assert.Empty(BuildTables.DFA)
            Assert.Empty(BuildTables.DFACharSet)
        Finally
            AnalyzeTests.CloseMain(Main)
        End Try
    End Sub

    <Fact>
    Public Sub CaseInsensitiveLettersMatchBothCasesAndKeywordsWin()
        ' Both case settings run on the same terminals. Analyzed clears the tables before each
        ' pass.
        For Each Sensitive As Boolean In {False, True}
            Analyzed(Sensitive)
            Add("Identifier", SymbolType.Content, Identifier())
            Add("if", SymbolType.Content, Literal("if"))
            Add("Hex", SymbolType.Content, Node(RegExpKind.Sequence, "", Chars("#"), Node(RegExpKind.Kleene, "+", Chars("abc"))))
            Assert.True(DFABuild.CreateTables())
            Dim Read As String() = {"if", "IF", "If", "iF", "ifx", "#abc", "#ABC", "#aBc"}
            ' When case is ignored, every casing of "if" reaches the keyword rather than
            ' Identifier, and Hex takes upper-case letters. When case matters, "IF" falls to
            ' Identifier, and "#ABC" and "#aBc" stop at their first capital.
            Dim Expected As String() = If(Sensitive,
                {"if", "Identifier", "Identifier", "Identifier", "Identifier", "Hex", "", ""},
                {"if", "if", "if", "if", "Identifier", "Hex", "Hex", "Hex"})
            Assert.Equal(Expected, Read.Select(Function(Text) Accepts(Text)).ToArray())
        Next
    End Sub

    <Fact>
    Public Sub TwoTerminalsAcceptingTheSameTextAreAConflict()
        Analyzed(True)
        Add("Number", SymbolType.Content, Node(RegExpKind.Kleene, "+", New RegExpNode With {.Kind = RegExpKind.CharSet, .Chars = Digit}))
        ' Integer is "0", or a non-zero digit followed by any digits. Number accepts every such
        ' text as well, so the two conflict.
        Add("Integer", SymbolType.Content, Node(RegExpKind.Alternation, "", Chars("0"), Node(RegExpKind.Sequence, "", Chars("123456789"), Node(RegExpKind.Kleene, "*", New RegExpNode With {.Kind = RegExpKind.CharSet, .Chars = Digit}))))
        ' Number also accepts "00", yet the expected reading of "00" below is Zero and only one
        ' conflict is logged.
        Add("Zero", SymbolType.Content, Literal("00"))
        ' An LALR state is present, yet the failure below still leaves the state at DFAError.
        BuildTables.LALR.Add(New LRStateBuild)

        Assert.False(DFABuild.CreateTables())
        Assert.Equal(BuilderApp.BuildState.DFAError, BuilderApp.State)
        Dim Conflict As LogEntry = Assert.Single(DFAErrors())
        Assert.Equal("Accept conflict", Conflict.Title)
        Assert.Contains("Number", Conflict.Description)
        Assert.Contains("Integer", Conflict.Description)
        ' The tables remain usable after the conflict. "7" and "0", which both terminals accept,
        ' read as Number, the terminal added first.
        Assert.Equal({"Number", "Number", "Zero", "Number"}, {"7", "0", "00", "007"}.Select(Function(Text) Accepts(Text)).ToArray())
    End Sub

    <Fact>
    Public Sub EmptyAcceptingTerminalOrNoAnalysisIsAnError()
        Analyzed(True)
        ' (a|b)* also accepts empty text, which is an error for a terminal.
        Add("Letters", SymbolType.Content, Node(RegExpKind.Kleene, "*", Chars("ab")))
        ' An optional '-' followed by one or more '1' never accepts empty text, so Sign is not
        ' reported.
        Add("Sign", SymbolType.Content, Node(RegExpKind.Sequence, "", Node(RegExpKind.Kleene, "?", Chars("-")), Node(RegExpKind.Kleene, "+", Chars("1"))))

        Assert.False(DFABuild.CreateTables())
        Assert.Equal(BuilderApp.BuildState.DFAError, BuilderApp.State)
        Dim Empty As LogEntry = Assert.Single(DFAErrors())
        Assert.Contains("Letters", Empty.Description)
        ' After the failure Letters is accepted nowhere, even for "a", while Sign still reads
        ' "-11".
        Assert.Equal("", Accepts("a"))
        Assert.Equal("Sign", Accepts("-11"))
        Assert.Null(BuildTables.DFA(BuildTables.InitialDFAState).Accept)

        For Each Before As BuilderApp.BuildState In {BuilderApp.BuildState.Start, BuilderApp.BuildState.GrammarError}
            BuilderApp.State = Before
            ' Without an analysis the step fails, leaves the state as it was, and replaces the
            ' earlier DFA error. Assert.Single would fail if the Letters error were still in the
            ' log.
            Assert.False(DFABuild.CreateTables())
            Assert.Equal(Before, BuilderApp.State)
            Assert.Equal("Grammar not analyzed", Assert.Single(DFAErrors()).Title)
        Next
    End Sub

    <Fact>
    Public Sub WindowShowsEachStateWithItsEdges()
        Analyzed(True)
        Add("Number", SymbolType.Content, Node(RegExpKind.Kleene, "+", New RegExpNode With {.Kind = RegExpKind.CharSet, .Chars = Digit}))
        Add("==", SymbolType.Content, Literal("=="))
        ' Symbols: EOF 0, Error 1, Number 2, '==' 3.
        DFABuild.CreateTables()

        Dim Window As New WindowDFA
        Window.Show()
        Window.UpdateData()
        Try
            Dim Rows = Window.tblStates.Rows
            Dim Shown As String() = Enumerable.Range(0, Rows.Count).Select(Function(Row) String.Join("|", Rows.Item(Row).ToArray())).ToArray()
            ' Each row is state|accept|characters|target. A second edge of the same state leaves
            ' the first two columns blank. State 3 accepts '==' and has no edges, so its row ends
            ' in two blank columns. There are 5 rows for 4 states.
            Assert.Equal({"0||0..9|1", "||=|2", "1|Number|0..9|1", "2||=|3", "3|'=='||"}, Shown)
            ' Tag holds the table index of the symbol the row's state accepts: 2 for Number, 3 for
            ' '=='. It stays Nothing where the state accepts nothing.
            Assert.Equal(2, Rows.Item(2).Tag)
            Assert.Equal(3, Rows.Item(4).Tag)
            Assert.Null(Rows.Item(0).Tag)
            Assert.StartsWith("DFA States: 4", Window.lblHeader.Text)
        Finally
            Window.Close()
        End Try
    End Sub

End Class
