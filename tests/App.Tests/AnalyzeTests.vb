Option Compare Text

''' <summary>
''' Analyze the Grammar: the reader, the checks, the set arithmetic and the state panel that
''' runs it.
''' </summary>
Public Class AnalyzeTests

    Public Shared ReadOnly Calc As String = String.Join(vbCrLf, {
        "! A small expression language",
        """Name"" = 'Calc'",
        """Start Symbol"" = <Program>",
        "{Id Head} = {Letter} + [_]",
        "{Id Tail} = {Id Head} + {Digit}",
        "Identifier = {Id Head}{Id Tail}*",
        "Number = {Digit}+ ('.' {Digit}+)?",
        "Comment Line = '//'",
        "Comment Start = '/*'",
        "Comment End = '*/'",
        "Comment @= { Nesting = {Comment}, Advance = Character }",
        "!* two lines",
        "   of comment *!",
        "<Program> ::= <Statement> <Program>",
        "            |",
        "<Statement> ::= Identifier '=' <Expr> ';'",
        "<Expr> ::= <Expr> '+' <Term> | <Term>",
        "<Term> ::= Identifier | Number | '(' <Expr> ')'"})

    ''' <summary>
    ''' Analyzes Text from a fresh start and returns the log's errors and warnings as
    ''' "Severity Title @Line".
    ''' </summary>
    Public Shared Function Analyze(ByVal Text As String) As List(Of String)
        ' State is put back to Start before each analysis so that the log and the state reflect
        ' only this text; the tests run one after another against the same shared BuilderApp and
        ' BuildTables.
        BuilderApp.State = BuilderApp.BuildState.Start
        BuilderApp.AnalyzeGrammar(Text)
        ' Details entries are dropped, so each item reads like "Error Undefined nonterminal @3"; a
        ' check with no source line reports @0.
        Return BuildTables.Log.Where(Function(E) E.Severity <> LogSeverity.Details).Select(Function(E) E.Severity.ToString() & " " & E.Title & " @" & E.Line).ToList()
    End Function

    ''' <summary>
    ''' State is reset and the tables cleared before the window is created, so symbols left by an
    ''' earlier test do not show in this one.
    ''' </summary>
    Public Shared Function StartMain() As WindowMain
        BuilderApp.State = BuilderApp.BuildState.Start
        BuildTables.Clear()
        Dim Main As New WindowMain
        Main.Show()
        Return Main
    End Function

    Public Shared Sub CloseMain(ByVal Main As WindowMain)
        ' The modified flag is cleared before Close, so the window closes with the grammar marked
        ' unmodified.
        BuilderUI.GrammarModified = False
        Main.Close()
    End Sub

    <Fact>
    Public Sub AnalyzeMenuReadsASmallCompleteGrammar()
        Dim Main As WindowMain = StartMain()
        Try
            BuilderUI.frmGrammar.txtGrammar.Text = Calc
            Main.menuProjectAnalyzeGrammar.PerformClick()

            Assert.Equal(BuilderApp.BuildState.GrammarReady, BuilderApp.State)
            Assert.Equal("Grammar Analyzed", Main.lblStateTitle.Text)
            Assert.Equal(0, BuildTables.LogCount(LogSeverity.Error) + BuildTables.LogCount(LogSeverity.Warning))

            ' Expected order: EOF and Error first, then the terminals in order of definition (with
            ' Whitespace, which the grammar never defines, after Number), the Comment container,
            ' the group start and end symbols, the literals in order of first use, and the
            ' nonterminals last.
            Assert.Equal("(EOF) (Error) Identifier Number Whitespace Comment 'Comment Line' 'Comment Start' 'Comment End' '=' ';' '+' '(' ')' <Program> <Statement> <Expr> <Term>",
                         String.Join(" ", BuildTables.Symbol.Select(Function(S) S.Text())))
            Assert.Equal("EndOfFile Error Content Content Noise Noise GroupStart GroupStart GroupEnd Content",
                         String.Join(" ", BuildTables.Symbol.Take(10).Select(Function(S) S.Type.ToString())))
            ' Each symbol's TableIndex equals its position in the list, which the symbol windows
            ' use when they pass a row index as a symbol index.
            Assert.True(BuildTables.Symbol.All(Function(S) S.TableIndex = BuildTables.Symbol.IndexOf(S)))
            ' Every terminal the tokenizer reads has its expression; EOF, Error and the container have none.
            Assert.Equal("Identifier Number Whitespace 'Comment Line' 'Comment Start' 'Comment End' '=' ';' '+' '(' ')'",
                         String.Join(" ", BuildTables.Symbol.Where(Function(S) S.Expression IsNot Nothing).Select(Function(S) S.Text())))
            ' A literal such as '=' becomes a Sequence with a single child whose set holds just
            ' that character.
            Dim Equals As RegExpNode = BuildTables.FindSymbol("=", SymbolType.Content).Expression
            Assert.Equal(RegExpKind.Sequence, Equals.Kind)
            Assert.Equal("=", Equals.Children.Single().Chars.ToString())

            ' Eight productions: two for Program, one for Statement, two for Expr and three for
            ' Term.
            Assert.Equal(8, BuildTables.Production.Count)
            Assert.Equal("<Program> ::=", BuildTables.Production(1).Text())
            ' Production 1 is the empty alternative on the lone "|" line.
            Assert.Equal(15, BuildTables.Production(1).Line)
            Assert.Equal("<Term> ::= '(' <Expr> ')'", BuildTables.Production(7).Text())
            Assert.Same(BuildTables.FindSymbol("Program", SymbolType.Nonterminal), BuildTables.StartSymbol)
            Assert.Equal("Calc", BuildTables.PropertyValue("Name"))

            ' Only the sets the grammar defines are listed; predefined sets such as Letter and
            ' Digit are not. Id Tail is Id Head plus Digit, so it holds the digits, the letters
            ' and the underscore, printed in code point order.
            Assert.Equal("Id Head|Id Tail", String.Join("|", BuildTables.CharSet.Select(Function(C) C.Name)))
            Assert.Equal("0..9, A..Z, _, a..z", BuildTables.CharSet(1).Chars.ToString())

            ' The line group has no end symbol and an Open ending, while the block group ends
            ' Closed at Comment End; Nesting {Comment} yields indices 0 and 1, the two groups
            ' whose container is Comment, and the end symbol records the group it closes.
            Assert.Equal(2, BuildTables.Group.Count)
            Dim LineGroup As GroupBuild = BuildTables.Group(0), Block As GroupBuild = BuildTables.Group(1)
            Assert.Equal("Comment Line", LineGroup.Start.Name)
            Assert.Null(LineGroup.End)
            Assert.Equal(EndingMode.Open, LineGroup.Ending)
            Assert.Equal("Comment End", Block.End.Name)
            Assert.Equal(EndingMode.Closed, Block.Ending)
            Assert.Same(BuildTables.FindSymbol("Comment", SymbolType.Noise), Block.Container)
            Assert.Equal(AdvanceMode.Character, Block.Advance)
            Assert.Equal(New Integer() {0, 1}, Block.Nesting.ToArray())
            Assert.Equal(1, Block.End.GroupIndex)
        Finally
            CloseMain(Main)
        End Try
    End Sub

    <Fact>
    Public Sub EachCheckLogsItsLine()
        Const Base As String = """Start Symbol"" = <S>" & vbCrLf & "<S> ::= 'a' <S> |" & vbCrLf
        Assert.Empty(Analyze(Base))
        Assert.Equal(BuilderApp.BuildState.GrammarReady, BuilderApp.State)

        Dim Cases As New Dictionary(Of String, String) From {
            {"<S> ::= <T>", "Error Undefined nonterminal @3"},
            {"<S> ::= Name", "Error Undefined terminal @3"},
            {"Name = {Nothing}", "Error Undefined set @3"},
            {"{A} = [a] - {B}", "Error Undefined set @3"},
            {"{A} = {A} + [a]", "Error Set defined through itself @3"},
            {"Comment Start = '/*'", "Error Group without an end @3"},
            {"Comment End = '*/'", "Error Group without a start @3"},
            {"""Case Sensitive"" = Perhaps", "Error Unknown property value @3"},
            {"""Colour"" = 'Red'", "Warning Unknown property @3"},
            {"Name = {Letter}+", "Warning Unused terminal @3"},
            {"<T> ::= 'b'", "Warning Unused nonterminal @3"},
            {"Str Line = '#'" & vbCrLf & "Str @= { Advance = Sideways }", "Error Unknown attribute value @4"},
            {"Str Line = '#'" & vbCrLf & "Str @= { Nesting = {Str, Nowhere} }", "Error Unknown attribute value @4"},
            {"Str Line = '#'" & vbCrLf & "Str @= { Colour = Red }", "Error Unknown attribute @4"},
            {"Str @= { Ending = Open }", "Error Unknown group @3"},
            {"X = 'x'" & vbCrLf & "X = 'y'", "Error Terminal defined twice @4"},
            {"{A} = [a]" & vbCrLf & "{A} = [b]", "Error Set defined twice @4"},
            {"Comment Line = '//'" & vbCrLf & "Comment = 'c'", "Error Terminal defined twice @3"},
            {"<S> ::= 'open", "Error Syntax error @3"},
            {"<S> ::= {Letter}", "Error Syntax error @3"},
            {"{A} = [a]" & vbCrLf & vbCrLf & "  + ]", "Error Syntax error @5"},
            {"X = 'x' | ", "Error Syntax error @3"},
            {"!* never closed", "Error Syntax error @3"}}
        ' Each case is analyzed on its own; the expected entry only has to appear among those
        ' logged, and only error cases must leave the state at GrammarError.
        For Each Item As KeyValuePair(Of String, String) In Cases
            Dim Logged As List(Of String) = Analyze(Base & Item.Key)
            Assert.True(Logged.Contains(Item.Value), Item.Key & " gave: " & String.Join("; ", Logged))
            If Item.Value.StartsWith("Error") Then Assert.Equal(BuilderApp.BuildState.GrammarError, BuilderApp.State)
        Next

        ' Only the first entry is compared, since further entries may follow the unknown start
        ' symbol error.
        Assert.Equal({"Error Unknown start symbol @1"}, Analyze("""Start Symbol"" = <Nowhere>" & vbCrLf & "<S> ::= 'a'").Take(1))
        Assert.Equal({"Error No start symbol @0"}, Analyze("<S> ::= 'a'"))

        ' A definition continues on lines that begin with |, and a comment may sit between them.
        Assert.Empty(Analyze(Base & "<S> ::= 'b'" & vbCrLf & "! more" & vbCrLf & "   | 'c' <S>"))
        ' The continuation after the comment line adds a production whose Line is that of its own
        ' "|" line (5), not that of the head's line.
        Assert.Equal("<S> ::= c <S>", BuildTables.Production.Last().Text())
        Assert.Equal(5, BuildTables.Production.Last().Line)
    End Sub

    <Fact>
    Public Sub SetArithmeticGivesCodePointRanges()
        ' {Later} uses {Vowel} before it is defined. &61..&66 is hex for a..f and #65..#70 decimal
        ' for A..F. Mixed takes the letters, removes the vowels and j..z, adds the hyphen and
        ' underscore, then adds Whitespace without CR and LF.
        Dim Logged As List(Of String) = Analyze(String.Join(vbCrLf, {
            """Start Symbol"" = <S>",
            "<S> ::= Word Hex",
            "{Later} = {Vowel} + [xyz]",
            "{Vowel} = [aeiou]",
            "{Hex Digit} = {Digit} + {&61 .. &66} + {#65 .. #70}",
            "{Mixed} = {Letter} - [aeiouAEIOU] - {&6A .. &7A} + &2D + #95 + {Whitespace} - {CR} - {LF}",
            "Word = {Later}+ [-]",
            "Hex = '0x' {Hex Digit}+"}))
        Assert.Empty(Logged)
        ' Sets are indexed in order of definition, so Later is 0, Vowel 1, Hex Digit 2 and Mixed
        ' 3.
        Assert.Equal("a, e, i, o, u, x..z", BuildTables.CharSet(0).Chars.ToString())
        Assert.Equal("0..9, A..F, a..f", BuildTables.CharSet(2).Chars.ToString())
        Assert.Equal("&9, &B, &C, &20, -, B..D, F..H, J..N, P..T, V..Z, _, b..d, f..h, &A0, &2028, &2029", BuildTables.CharSet(3).Chars.ToString())

        Dim Word As RegExpNode = BuildTables.FindSymbol("Word", SymbolType.Content).Expression
        Assert.Equal(RegExpKind.Sequence, Word.Kind)
        ' {Later}+ becomes a Kleene node with quantifier "+" around the set, and [-] a set holding
        ' only the hyphen.
        Assert.Equal(RegExpKind.Kleene, Word.Children(0).Kind)
        Assert.Equal("+", Word.Children(0).Quantifier)
        Assert.Equal("a, e, i, o, u, x..z", Word.Children(0).Children(0).Chars.ToString())
        Assert.Equal("-", Word.Children(1).Chars.ToString())

        Assert.Equal("0..9", PredefinedSets.Find("Digit").Chars.ToString())
        ' The lookup finds Letter when given "letter".
        Assert.Equal("A..Z, a..z", PredefinedSets.Find("letter").Chars.ToString())

        ' &110000 lies just above the highest Unicode code point &10FFFF.
        Assert.Equal({"Error Code point out of range @3"}, Analyze("""Start Symbol"" = <S>" & vbCrLf & "<S> ::= 'a'" & vbCrLf & "{Big} = &110000"))
    End Sub

    <Fact>
    Public Sub NextMovesThePanelThroughWarningAndError()
        Dim Main As WindowMain = StartMain()
        Try
            ' The added terminal is never used, which gives exactly one warning.
            BuilderUI.frmGrammar.txtGrammar.Text = Calc & vbCrLf & "Unused = 'u'"
            Main.btnContinue.PerformClick()
            Assert.Equal(BuilderApp.BuildState.GrammarWarning, BuilderApp.State)
            Assert.Equal("Grammar Analyzed with Warnings", Main.lblStateTitle.Text)
            Assert.Same(Main, BuilderUI.frmLog.MdiParent)
            Assert.Equal("0 errors, 1 warnings", BuilderUI.frmLog.lblHeader.Text)

            ' Next on a warning is the LALR step, then the DFA step.
            Main.btnContinue.PerformClick()
            Assert.Equal(BuilderApp.BuildState.LALRReady, BuilderApp.State)
            Assert.Equal("LALR Tables Created", Main.lblStateTitle.Text)
            Main.btnContinue.PerformClick()
            Assert.Equal(BuilderApp.BuildState.Complete, BuilderApp.State)
            Assert.Equal("Complete", Main.lblStateTitle.Text)
            ' Without its start symbol line the grammar gives a single error, No start symbol,
            ' once it is analyzed again.
            BuilderUI.frmGrammar.txtGrammar.Text = Calc.Replace("""Start Symbol"" = <Program>", "")

            ' An edit sends the panel back to its first step, and Next analyzes again.
            BuilderUI.frmGrammar.txtGrammar.Insert("!")
            Assert.Equal(BuilderApp.BuildState.Start, BuilderApp.State)
            Assert.Equal("Analyze the Grammar", Main.lblStateTitle.Text)
            Main.btnContinue.PerformClick()
            Assert.Equal(BuilderApp.BuildState.GrammarError, BuilderApp.State)
            Assert.Equal("Grammar Errors", Main.lblStateTitle.Text)
            ' Apart from detail rows the log holds only that one error.
            Assert.Equal(1, BuilderUI.frmLog.tblLog.Rows.Count - BuildTables.LogCount(LogSeverity.Details))

            ' Next on an error analyzes the mended grammar.
            BuilderUI.frmGrammar.txtGrammar.Text = Calc
            Main.btnContinue.PerformClick()
            Assert.Equal(BuilderApp.BuildState.GrammarReady, BuilderApp.State)

            ' Reset empties both the symbol table and the log window.
            Main.menuProjectReset.PerformClick()
            Assert.Equal(BuilderApp.BuildState.Start, BuilderApp.State)
            Assert.Empty(BuildTables.Symbol)
            Assert.Equal(0, BuilderUI.frmLog.tblLog.Rows.Count)
        Finally
            CloseMain(Main)
        End Try
    End Sub

    <Fact>
    Public Sub TheTableStepsInAnyOrderEndCompleteOrKeepTheirErrors()
        Dim Main As WindowMain = StartMain()
        Try
            ' DFA first: Next then creates the LALR tables, and the build is complete.
            BuilderUI.frmGrammar.txtGrammar.Text = Calc
            Main.menuProjectAnalyzeGrammar.PerformClick()
            Main.menuProjectCreateDFA.PerformClick()
            ' After the DFA step alone the panel asks for the LALR step that is still missing.
            Assert.Equal("Click Next to create the LALR parse tables.", Main.lblStateDescription.Text)
            Main.btnContinue.PerformClick()
            Assert.Equal(BuilderApp.BuildState.Complete, BuilderApp.State)
            Main.menuProjectCreateLALR.PerformClick()
            Assert.Equal(BuilderApp.BuildState.Complete, BuilderApp.State)
            ' An empty string from Missing means nothing stands in the way of saving.
            Assert.Equal("", Export.Missing(True))

            ' A reduce-reduce conflict stays through the DFA step, and the tables are not saved.
            BuilderUI.frmGrammar.txtGrammar.Text = String.Join(vbCrLf, {
                """Start Symbol"" = <S>",
                "<S> ::= 'a' <A> 'd' | 'b' <B> 'd' | 'a' <B> 'e' | 'b' <A> 'e'",
                "<A> ::= 'c'",
                "<B> ::= 'c'"})
            Main.menuProjectAnalyzeGrammar.PerformClick()
            Main.menuProjectCreateLALR.PerformClick()
            Main.menuProjectCreateDFA.PerformClick()
            ' The DFA step succeeds, yet the state stays at LALRError, and Missing still reports
            ' both steps.
            Assert.Equal(BuilderApp.BuildState.LALRError, BuilderApp.State)
            Assert.Equal("Create the LALR parse tables and the DFA lexer tables without errors first.", Export.Missing(True))
        Finally
            CloseMain(Main)
        End Try
    End Sub

End Class
