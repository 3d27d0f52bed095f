Option Compare Text

''' <summary>
''' The Test window and its engine, on an expression grammar whose tables a fixture fills as Analyze
''' would and the LALR and DFA steps build.
''' </summary>
Public Class TestGrammarTests
    Inherits TableFixture

    ''' <summary>
    ''' Builds to Complete: Expr ::= Expr '+' Term | Term; Term ::= Term '*' Value | Value; Value ::=
    ''' Identifier | Number | String | '(' Expr ')'; whitespace and the comments /* */ (group 0) and
    ''' // (group 1, a line group) are noise. The block comment's Advance and Ending are given; it
    ''' nests in itself unless Nests is False.
    ''' </summary>
    Private Shared Sub BuildExpressionGrammar(Optional ByVal Advance As AdvanceMode = AdvanceMode.Character, Optional ByVal Ending As EndingMode = EndingMode.Closed, Optional ByVal Nests As Boolean = True)
        ' Called again within one test with other group settings, so each call starts from an
        ' empty build.
        BuilderApp.ResetBuild()
        BuildTables.CaseSensitive = True
        Dim Letter As New CharacterSet("abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ")
        ' The digits are given as a code point range, '0' to '9'.
        Dim Digit As New CharacterSet(AscW("0"), AscW("9"))
        ' EOF and Error take indexes 0 and 1, as Analyze gives them.
        Add("EOF", SymbolType.EndOfFile)
        Add("Error", SymbolType.Error)
        Add("Whitespace", SymbolType.Noise, Node(RegExpKind.Kleene, "+", Chars(New CharacterSet(" " & vbTab & vbCr & vbLf))))
        Dim Identifier = Add("Identifier", SymbolType.Content, Node(RegExpKind.Sequence, "", Chars(Letter), Node(RegExpKind.Kleene, "*", Chars(Letter.Union(Digit)))))
        Dim Number = Add("Number", SymbolType.Content, Node(RegExpKind.Kleene, "+", Chars(Digit)))
        ' The body is any character from 32 to 126 except the quote, with no escape. So "x y" is
        ' one String token, and a string cannot hold a quote.
        Dim Text = Add("String", SymbolType.Content, Node(RegExpKind.Sequence, "", Literal(""""), Node(RegExpKind.Kleene, "*", Chars(New CharacterSet(32, 126).Difference(New CharacterSet("""")))), Literal("""")))
        Dim Plus = Add("+", SymbolType.Content, Literal("+"))
        Dim Times = Add("*", SymbolType.Content, Literal("*"))
        Dim Open = Add("(", SymbolType.Content, Literal("("))
        Dim Close = Add(")", SymbolType.Content, Literal(")"))
        ' Comment has no expression of its own. Both groups use it as their container, so a whole
        ' comment, nested parts included, is read as one Comment token.
        Dim Comment = Add("Comment", SymbolType.Noise)
        ' Nesting holds group indexes. Adding 0, this group's own TableIndex, lets a block comment
        ' open inside another.
        Dim Block As New GroupBuild With {.TableIndex = 0, .Name = "Comment Block", .Container = Comment, .Advance = Advance, .Ending = Ending,
            .Start = Add("Comment Start", SymbolType.GroupStart, Literal("/*")), .End = Add("Comment End", SymbolType.GroupEnd, Literal("*/"))}
        If Nests Then Block.Nesting.Add(0)
        BuildTables.Group.Add(Block)
        ' The line group has no End symbol. The tokenizer ends it before the line break, which
        ' then goes to Whitespace.
        BuildTables.Group.Add(New GroupBuild With {.TableIndex = 1, .Name = "Comment Line", .Container = Comment, .Start = Add("Comment Line", SymbolType.GroupStart, Literal("//"))})
        Dim Expr = Add("Expr", SymbolType.Nonterminal), Term = Add("Term", SymbolType.Nonterminal), Value = Add("Value", SymbolType.Nonterminal)
        ' Production indexes run from 0 (Expr ::= Expr '+' Term) to 7 (Value ::= '(' Expr ')').
        Rule(Expr, Expr, Plus, Term)
        Rule(Expr, Term)
        Rule(Term, Term, Times, Value)
        Rule(Term, Value)
        Rule(Value, Identifier)
        Rule(Value, Number)
        Rule(Value, Text)
        Rule(Value, Open, Expr, Close)
        BuildTables.StartSymbol = Expr
        BuilderApp.State = BuilderApp.BuildState.GrammarReady
        ' LALR must come before DFA. The state reaches Complete only after both succeed.
        Assert.True(LALRBuild.CreateTables())
        Assert.True(DFABuild.CreateTables())
        Assert.Equal(BuilderApp.BuildState.Complete, BuilderApp.State)
    End Sub

    ''' <summary>
    ''' The TestEngine options are shared and outlive a test, so they are set back each time.
    ''' Clearing frmTest drops a Test window left by an earlier test.
    ''' </summary>
    Private Shared Sub ResetOptions()
        TestEngine.ShowTokens = True
        TestEngine.ShowNoise = True
        TestEngine.ShowShifts = True
        TestEngine.ShowReductions = True
        TestEngine.TrimReductions = False
        BuilderUI.frmTest = Nothing
    End Sub

    Private Shared Function StartMain() As WindowMain
        ResetOptions()
        Dim Main As New WindowMain
        Main.Show()
        Return Main
    End Function

    ''' <summary>
    ''' DoEvents lets a Parse All run go on while the test waits. The 20-second limit keeps a run
    ''' that never ends from hanging the test; the assertions that follow then fail instead.
    ''' </summary>
    Private Shared Sub WaitWhileRunning()
        Dim Limit As Date = Now.AddSeconds(20)
        Do While BuilderUI.frmTest.Running() AndAlso Now < Limit
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
    End Sub

    Private Shared Function Rows() As String()
        Dim Table = BuilderUI.frmTest.tblActions.Rows
        ' Cells are joined with "|": kind, line, column, state, symbol, text. For example,
        ' "Shift|0|0|4|Identifier|a".
        Return Enumerable.Range(0, Table.Count).Select(Function(Row) String.Join("|", Table.Item(Row).ToArray())).ToArray()
    End Function

    ''' <summary>
    ''' The nodes of the tree the window shows, each followed by "|".
    ''' </summary>
    Private Shared Function TreeRows() As String
        Dim Table = BuilderUI.frmTest.tblTree.Rows
        ' Column 1 holds each node's text, indented two spaces per level of depth.
        Return String.Concat(Enumerable.Range(0, Table.Count).Select(Function(Row) Table(Row, 1) & "|"))
    End Function

    ''' <summary>
    ''' The tokens the tokenizer reads up to EOF or an error, as "Symbol:Text" (the error's message
    ''' in place of a symbol).
    ''' </summary>
    Private Shared Function Tokens(ByVal Text As String) As String
        Dim Reader As New TestTokenizer(Text)
        Dim Found As New List(Of String)
        Do
            Dim Token As TestToken = Reader.NextToken()
            ' A token with no symbol is an error. Its message is added and reading stops; EOF
            ' stops the loop without being added.
            If Token.Symbol Is Nothing Then Found.Add(Token.Message) : Exit Do
            If Token.Symbol.Type = SymbolType.EndOfFile Then Exit Do
            Found.Add(Token.Symbol.Name & ":" & Token.Text)
        Loop
        Return String.Join(" ", Found)
    End Function

    ''' <summary>
    ''' The left button pressed on a CodeTable's picture, 10 pixels in and Y down.
    ''' </summary>
    Private Shared Sub Press(ByVal Table As CodeTable, ByVal Y As Integer)
        ' The press goes straight to the private MouseDown handler through reflection, with no
        ' sender. X is 10 and Y is measured from the top of the picture.
        GetType(CodeTable).GetMethod("picTable_MouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Table, New Object() {Nothing, New MouseEventArgs(MouseButtons.Left, 1, 10, Y, 0)})
    End Sub

    ''' <summary>
    ''' Where a CodeTable draws: "m_HeaderHeight" (rows start below it) or "m_RowHeight".
    ''' </summary>
    Private Shared Function Pixels(ByVal Table As CodeTable, ByVal Name As String) As Integer
        Return CInt(GetType(CodeTable).GetField(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Table))
    End Function

    ''' <summary>
    ''' The tree for "a + 2 * (b)". Each reduction is a node, including the one-child chains such as
    ''' Expr, Term, Value.
    ''' </summary>
    Private Const ExpectedTree As String = "<Expr>|  <Expr>|    <Term>|      <Value>|        Identifier ""a""|  '+' ""+""|  <Term>|    <Term>|      <Value>|        Number ""2""|    '*' ""*""|    <Value>|      '(' ""(""|      <Expr>|        <Term>|          <Value>|            Identifier ""b""|      ')' "")""|"

    <Fact>
    Public Sub StepThenParseAllFromTheMiddleAcceptsAndShowsTheTree()
        Dim Main As WindowMain = StartMain()
        Try
            BuilderUI.frmGrammar.txtGrammar.Text = String.Join(vbCrLf, {
                """Start Symbol"" = <Expr>",
                """Case Sensitive"" = True",
                "{String Char} = {Printable} - [""]",
                "Identifier = {Letter}{Alphanumeric}*",
                "Number = {Digit}+",
                "String = '""' {String Char}* '""'",
                "Comment Start = '/*'",
                "Comment End = '*/'",
                "Comment Line = '//'",
                "<Expr> ::= <Expr> '+' <Term> | <Term>",
                "<Term> ::= <Term> '*' <Value> | <Value>",
                "<Value> ::= Identifier | Number | String | '(' <Expr> ')'"})
            ' The three build steps run in the order they need: Analyze, LALR, DFA.
            For Each Click As ToolStripItem In {Main.menuProjectAnalyzeGrammar, Main.menuProjectCreateLALR, Main.menuProjectCreateDFA}
                Click.PerformClick()
            Next
            Assert.Equal(BuilderApp.BuildState.Complete, BuilderApp.State)
            Main.menuWindowTest.PerformClick()
            Assert.Same(Main, BuilderUI.frmTest.MdiParent)
            BuilderUI.frmTest.txtTest.Text = "a + 2" & vbCrLf & "  * (b)"

            Main.menuTestStep.PerformClick()
            Main.menuTestStep.PerformClick()
            Main.menuTestStep.PerformClick()
            Assert.Equal({"Token Read|0|0|0|Identifier|a", "Shift|0|0|4|Identifier|a", "Token Read|0|1|4|Whitespace| "}, Rows())
            Assert.True(Main.menuTestAbort.Enabled)

            Main.menuTestParseAll.PerformClick()
            Assert.True(Main.menuTestPause.Enabled)
            Assert.False(Main.menuTestStep.Enabled)
            WaitWhileRunning()
            ' The rows without their states.
            Dim Shown As String() = Rows().Select(Function(Row) String.Join("|", Row.Split("|"c).Where(Function(Part, Index) Index <> 3))).ToArray()
            ' The reduction of a to Value comes after '+' is read, because the parser needs the
            ' lookahead to choose it.
            Assert.Equal({"Token Read|0|2|'+'|+", "Reduce|||<Value> ::= Identifier|"}, Shown.Skip(3).Take(2))
            Assert.Contains("Token Read|0|5|Whitespace|\r\n  ", Shown)
            Assert.Contains("Shift|1|2|'*'|*", Shown)
            Assert.Equal("Accept|||<Expr>|", Shown.Last())
            ' Only one row reads the end of input, though several reductions and the Accept follow
            ' it.
            Assert.Equal(1, Shown.Count(Function(Row) Row = "Token Read|2|0|(EOF)|"))
            Assert.Equal(ExpectedTree, TreeRows())
            Assert.EndsWith("Accepted", BuilderUI.frmTest.lblHeader.Text)
            Assert.False(Main.menuTestAbort.Enabled)
            Assert.True(Main.menuTestExportTree.Enabled)
        Finally
            ' The grammar text was typed in this test, so its modified flag is cleared before the
            ' main window closes.
            BuilderUI.GrammarModified = False
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ErrorsReportTheirPositionAndTheExpectedSymbols()
        BuildExpressionGrammar()
        Dim Lexical As TestAction = TestEngine.ParseText("a +" & vbCrLf & " b $ c")
        Assert.Equal(TestActionKind.LexicalError, Lexical.Kind)
        Assert.Equal({1, 3}, {Lexical.Line, Lexical.Column})
        Assert.Equal("Lexical Error at line 1, column 3: Unexpected character '$'", Lexical.ToString())

        Dim Syntax As TestAction = TestEngine.ParseText("(a +" & vbCrLf & vbCrLf & "   * b)")
        Assert.Equal(TestActionKind.SyntaxError, Syntax.Kind)
        Assert.Equal({2, 3}, {Syntax.Line, Syntax.Column})
        ' The expected symbols are those that can start a Value, the only thing allowed after '+'.
        Assert.Equal("Syntax Error at line 2, column 3: Read '*', expected Identifier, Number, String, '('", Syntax.ToString())
        ' At EOF, "a" is first reduced up to Expr. The expected list therefore comes from the
        ' state after "( <Expr>", which is why '*' is not in it.
        Assert.Equal("Read (EOF), expected '+', ')'", TestEngine.ParseText("(a").Detail())
        Assert.Equal(TestActionKind.Accept, TestEngine.ParseText("(a) * ""x y""").Kind)

        Dim Unterminated As TestAction = TestEngine.ParseText("a /* b" & vbCrLf & "c")
        Assert.Equal(TestActionKind.LexicalError, Unterminated.Kind)
        Assert.Equal({0, 2}, {Unterminated.Line, Unterminated.Column})
        Assert.StartsWith("Unterminated group Comment Block", Unterminated.Message)

        ' The window ends the run at the error and marks it in the editor.
        Dim Main As WindowMain = StartMain()
        Try
            BuilderUI.ShowWindow(BuilderUI.frmTest)
            BuilderUI.frmTest.txtTest.Text = "a + )"
            BuilderUI.frmTest.ParseAll()
            WaitWhileRunning()
            Assert.StartsWith("Syntax Error|0|4|", Rows().Last())
            Assert.EndsWith("|Read ')', expected Identifier, Number, String, '('|)", Rows().Last())
            Assert.EndsWith("Syntax Error at line 0, column 4: Read ')', expected Identifier, Number, String, '('", BuilderUI.frmTest.lblHeader.Text)
            ' A run that ends in an error leaves no tree.
            Assert.Null(BuilderUI.frmTest.Tree)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub GroupsNestAdvanceEndAndBecomeOneNoiseToken()
        BuildExpressionGrammar()
        Assert.Equal("Identifier:a Whitespace:  Comment:/* x /* y */ z */ Whitespace:  +:+", Tokens("a /* x /* y */ z */ +"))
        Assert.Equal("Identifier:a Whitespace:  Comment:// c */ Whitespace:" & vbCrLf & "  +:+", Tokens("a // c */" & vbCrLf & " +"))
        Assert.Equal("Comment:// end", Tokens("// end"))
        Assert.Equal(TestActionKind.Accept, TestEngine.ParseText("a /* x /* y */ */ + // z" & vbCrLf & "b").Kind)
        ' One character at a time, the end inside the string is seen; by tokens, it is not.
        Assert.Equal("Comment:/* ""*/ Unexpected character '""'", Tokens("/* ""*/"" */ 1"))

        BuildExpressionGrammar(AdvanceMode.Token)
        Assert.Equal("Comment:/* ""*/"" */ Whitespace:  Number:1", Tokens("/* ""*/"" */ 1"))

        BuildExpressionGrammar(Ending:=EndingMode.Open, Nests:=False)
        Assert.Equal("Comment:/* x /* y  Comment End:*/ Whitespace:  Comment End:*/", Tokens("/* x /* y */ */"))
        ' A Comment End token reaches the parser, which has no action for it.
        Assert.Equal(TestActionKind.SyntaxError, TestEngine.ParseText("a /* x */ + b").Kind)
    End Sub

    <Fact>
    Public Sub PauseHaltsParseAllWhereItIsAndStopEndsTheRun()
        BuildExpressionGrammar()
        Dim Main As WindowMain = StartMain()
        Try
            Main.menuTest.PerformClick()
            Assert.False(Main.menuTestSave.Enabled)
            ' Showing the Test window turns on Save, which is off while the window is not shown.
            Main.tsbTestShow.PerformClick()
            Assert.True(Main.tsbTestSave.Enabled)
            BuilderUI.frmTest.txtTest.Text = "a * b"

            Main.tsbTestParseAll.PerformClick()
            ' Pause comes before Parse All has read anything, so the list is empty and Abort, Step
            ' and Save are available again.
            Main.tsbTestPause.PerformClick()
            Assert.False(BuilderUI.frmTest.Running())
            Assert.Empty(Rows())
            Assert.True(Main.menuTestAbort.Enabled And Main.menuTestStep.Enabled And Main.menuTestSave.Enabled)
            Assert.False(Main.menuTestPause.Enabled)
            ' Step carries on the paused run from its start.
            Main.tsbTestStep.PerformClick()
            Assert.Equal({"Token Read|0|0|0|Identifier|a"}, Rows())
            Main.tsbTestParseAll.PerformClick()
            WaitWhileRunning()
            Assert.StartsWith("Accept", Rows().Last())

            ' After Accept, Step starts a new run, so the list holds just its first row.
            Main.tsbTestStep.PerformClick()
            Assert.Single(Rows())
            Main.tsbTestAbort.PerformClick()
            Assert.Null(BuilderUI.frmTest.Parser)
            Assert.EndsWith("Stopped", BuilderUI.frmTest.lblHeader.Text)

            ' A run ends when the input is edited or the tables are dropped; then Step waits for tables.
            Main.tsbTestStep.PerformClick()
            ' Editing the input ends the run.
            BuilderUI.frmTest.txtTest.Insert("x")
            Assert.Null(BuilderUI.frmTest.Parser)
            Main.tsbTestStep.PerformClick()
            ' Dropping the tables also ends the run and turns off Step and Parse All.
            BuilderApp.ResetBuild()
            Assert.Null(BuilderUI.frmTest.Parser)
            Assert.False(Main.menuTestStep.Enabled Or Main.tsbTestParseAll.Enabled)
            BuilderUI.frmTest.StepOnce()
            Assert.EndsWith("Build the tables (Analyze, LALR, DFA) before testing", BuilderUI.frmTest.lblHeader.Text)
        Finally
            Main.Close()
        End Try
    End Sub

    ''' <summary>
    ''' On a long input, a batch of Parse All and its refresh stay short however long the list is,
    ''' so a Pause that comes as the list passes 60,000 rows (from a timer, as a key would) halts
    ''' the run within a second, well before its end.
    ''' </summary>
    <Fact>
    Public Sub PauseTakesEffectSoonOnALongInput()
        BuildExpressionGrammar()
        Dim Main As WindowMain = StartMain()
        ' Ticks every 10 ms. The longest gap between ticks is how long the window went without
        ' handling messages.
        Dim Clock As New Timer With {.Interval = 10}
        Try
            Main.menuWindowTest.PerformClick()
            ' 3000 lines of "a + 12 * (b + 3) +" and a last "a": a valid expression of about
            ' 40,000 tokens.
            BuilderUI.frmTest.txtTest.Text = String.Concat(Enumerable.Repeat("a + 12 * (b + 3) +" & vbCrLf, 3000)) & "a"
            Dim Last As Date = Now, Longest As TimeSpan = TimeSpan.Zero
            AddHandler Clock.Tick, Sub()
                                       If Now - Last > Longest Then Longest = Now - Last
                                       Last = Now
                                       If BuilderUI.frmTest.tblActions.Rows.Count >= 60000 Then Main.menuTestPause.PerformClick()
                                   End Sub
            Clock.Start()
            Main.menuTestParseAll.PerformClick()
            WaitWhileRunning()
            ' Parser is still set, so the run was paused rather than stopped.
            Assert.NotNull(BuilderUI.frmTest.Parser)
            Assert.InRange(Longest.TotalMilliseconds, 0, 1000)
        Finally
            Clock.Dispose()
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub OptionsChooseWhatTheActionListShows()
        BuildExpressionGrammar()
        Dim Main As WindowMain = StartMain()
        Try
            Using Options As New WindowTestOptions
                Options.Show()
                Options.chkNoise.Checked = False
                Options.chkShifts.Checked = False
                ' OK writes the boxes into the shared TestEngine options.
                Options.btnOK.PerformClick()
            End Using
            Assert.False(TestEngine.ShowNoise Or TestEngine.ShowShifts)
            Assert.True(TestEngine.ShowTokens And TestEngine.ShowReductions)

            Main.menuWindowTest.PerformClick()
            BuilderUI.frmTest.txtTest.Text = "a /* c */ + 1"
            Main.menuTestStep.PerformClick()
            Main.menuTestStep.PerformClick()
            ' Noise and shifts are hidden. The second step's row is therefore '+' at column 10,
            ' read in state 4 after the hidden shift of a.
            Assert.Equal({"Token Read|0|0|0|Identifier|a", "Token Read|0|10|4|'+'|+"}, Rows())
            Main.menuTestParseAll.PerformClick()
            WaitWhileRunning()
            Assert.DoesNotContain(Rows(), Function(Row) Row.StartsWith("Shift") Or Row.Contains("Whitespace") Or Row.Contains("Comment"))
            Assert.StartsWith("Accept", Rows().Last())
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TrimReductionsAndExportTheParseTree()
        BuildExpressionGrammar()
        Dim Main As WindowMain = StartMain()
        Dim Path As String = IO.Path.GetTempFileName()
        Try
            Main.menuWindowTest.PerformClick()
            BuilderUI.frmTest.txtTest.Text = "a + 2 * (b)"
            Main.menuTestParseAll.PerformClick()
            WaitWhileRunning()
            ' The exported file has the same lines as the tree window.
            Main.ExportParseTree(Path)
            Assert.Equal(ExpectedTree, String.Concat(IO.File.ReadAllLines(Path).Select(Function(Line) Line & "|")))

            Main.tsbTestTrim.PerformClick()
            Assert.True(Main.menuTestTrim.Checked And TestEngine.TrimReductions)
            Main.ExportParseTree(Path)
            ' Trimming drops one-child reductions: the chain Expr ::= Term ::= Value over a keeps
            ' only <Value>.
            Assert.Equal("<Expr>|  <Value>|    Identifier ""a""|  '+' ""+""|  <Term>|    <Value>|      Number ""2""|    '*' ""*""|    <Value>|      '(' ""(""|      <Value>|        Identifier ""b""|      ')' "")""|", String.Concat(IO.File.ReadAllLines(Path).Select(Function(Line) Line & "|")))
            Assert.Equal({"1", "  <Value>"}, {BuilderUI.frmTest.tblTree.Rows(1, 0), BuilderUI.frmTest.tblTree.Rows(1, 1)})

            Main.menuTestTrim.PerformClick()
            Assert.False(Main.tsbTestTrim.Checked Or TestEngine.TrimReductions)
            Assert.Equal(ExpectedTree, TreeRows())

            ' A press lands on the row drawn there: the tree's header is not as tall as its rows,
            ' the action list is brought back to its first row, and a table given no font or
            ' padding still has a header. A toggled row whose cell changes is held once.
            Dim Tree As CodeTable = BuilderUI.frmTest.tblTree
            ' Rows are drawn from the bottom of the header down, each m_RowHeight tall.
            Dim Header As Integer = Pixels(Tree, "m_HeaderHeight"), Height As Integer = Pixels(Tree, "m_RowHeight")
            ' Header + Height is the first pixel of row 1, and Header + 2 * Height - 1 is its
            ' last.
            Press(Tree, Header + Height)
            Assert.Same(Tree.Rows.Item(1), Tree.SelectedRows.Item(0))
            Press(Tree, Header + 2 * Height - 1)
            Assert.Same(Tree.Rows.Item(1), Tree.SelectedRows.Item(0))
            Dim Actions As CodeTable = BuilderUI.frmTest.tblActions
            Actions.EnsureRowVisible(0)
            ' After scrolling to the top, the first pixel under the header lands in row 0.
            Press(Actions, Pixels(Actions, "m_HeaderHeight") + 1)
            Assert.Same(Actions.Rows.Item(0), Actions.SelectedRows.Item(0))
            Using Table As New CodeTable
                Table.Columns.Add(New CodeTable.Column("Name"))
                Table.Add("a")
                ' Y = 2 lies in the header of a table with default sizes, so no row is selected.
                Press(Table, 2)
                Assert.Equal(0, Table.SelectedRows.Count)
            End Using
            Tree.Mode = CodeTable.SelectionMode.Toggle
            ' Toggle mode with at most two rows selected. Pressing row 0 selects it, then its cell
            ' is rewritten.
            Tree.SelectMax = 2
            Press(Tree, Header + 1)
            Tree.Rows.Item(0).Item(1) = "<Expr>"
            Assert.Equal(1, Tree.SelectedRows.Count)
        Finally
            Main.Close()
            IO.File.Delete(Path)
        End Try
    End Sub

    <Fact>
    Public Sub TestFilesOpenAndSaveAndTheEditMenuFollowsTheFocus()
        BuildExpressionGrammar()
        Dim Main As WindowMain = StartMain()
        ' A folder under the temp path, removed with everything in it in Finally.
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "TestGrammarTests")
        IO.Directory.CreateDirectory(Folder)
        Try
            IO.File.WriteAllText(IO.Path.Combine(Folder, "Input.txt"), "a +" & vbLf & vbTab & "b")
            Assert.True(Main.OpenTestFile(IO.Path.Combine(Folder, "Input.txt")))
            Assert.True(Main.tsbTestSave.Enabled)
            ' The loaded text has CRLF line breaks, the tab as four spaces, and a final CRLF.
            Assert.Equal("a +" & vbCrLf & "    b" & vbCrLf, BuilderUI.frmTest.txtTest.Text)
            Assert.StartsWith("Input.txt - Ready", BuilderUI.frmTest.lblHeader.Text)
            ' A missing file returns False and leaves the recent-file entry and FileName on
            ' Input.txt.
            Assert.False(Main.OpenTestFile(IO.Path.Combine(Folder, "Missing.txt")))
            Assert.Equal(IO.Path.Combine(Folder, "Input.txt"), Main.menuTestMRU0.Tag)
            Assert.Equal(IO.Path.Combine(Folder, "Input.txt"), BuilderUI.frmTest.FileName)

            Assert.Same(BuilderUI.frmTest.txtTest, Main.FocusedEditor())
            ' The insert lands at the start of the text, so the first line is saved as "c * a +".
            Main.FocusedEditor().Insert("c * ")
            Main.tsbTestSave.PerformClick()
            Assert.Equal({"c * a +", "    b"}, IO.File.ReadAllLines(IO.Path.Combine(Folder, "Input.txt")))
            ' Saving under a new name also renames the window's header.
            Assert.True(Main.SaveTestFile(IO.Path.Combine(Folder, "Saved.txt")))
            Assert.Equal({"c * a +", "    b"}, IO.File.ReadAllLines(IO.Path.Combine(Folder, "Saved.txt")))
            Assert.StartsWith("Saved.txt", BuilderUI.frmTest.lblHeader.Text)

            BuilderUI.frmGrammar.Activate()
            ' FocusedEditor follows the active window, here the grammar editor.
            Assert.Same(BuilderUI.frmGrammar.txtGrammar, Main.FocusedEditor())
        Finally
            Main.Close()
            IO.Directory.Delete(Folder, True)
        End Try
    End Sub

End Class
